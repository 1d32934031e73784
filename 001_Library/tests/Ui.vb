Imports System.Reflection
Imports XtremeCommandBars

''' <summary>
''' The program as Main starts it once the licence is granted: the library made from
''' Program.ConfigurationFileStream and handed to Program, then the main window, driven by clicks.
''' </summary>
Friend Module Ui
    Private Sub SetProgramField(ByVal strName As String, ByVal value As Object)
        GetType(LibraryApp.Program).GetField(strName, BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, value)
    End Sub

    ''' <summary>Each window test starts on fresh shipped data.</summary>
    Public Function StartMainWindow() As LibraryApp.frmMain
        TestEnv.Reset()
        SetProgramField("m_library", New Library.LibraryFacade(LibraryApp.Program.ConfigurationFileStream()))
        Dim frm As New LibraryApp.frmMain()
        SetProgramField("m_frmMain", frm)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>The menu items and toolbar buttons that the command bars made for a command id.</summary>
    Public Function CommandItems(ByVal frm As Form, ByVal nID As Integer) As List(Of ToolStripItem)
        Dim items As New List(Of ToolStripItem)
        For Each ts As ToolStrip In frm.Controls.OfType(Of ToolStrip)()
            CollectItems(ts.Items, nID, items)
        Next
        Return items
    End Function

    Private Sub CollectItems(ByVal tsic As ToolStripItemCollection, ByVal nID As Integer, ByVal items As List(Of ToolStripItem))
        For Each tsi As ToolStripItem In tsic
            Dim cbc As CommandBarControl = TryCast(tsi.Tag, CommandBarControl)
            If cbc IsNot Nothing AndAlso cbc.Id = nID Then items.Add(tsi)
            If TypeOf tsi Is ToolStripDropDownItem Then CollectItems(CType(tsi, ToolStripDropDownItem).DropDownItems, nID, items)
        Next
    End Sub

    ''' <summary>Clicks the first item of a command, as a user does.</summary>
    Public Sub Click(ByVal frm As Form, ByVal nID As Integer)
        CommandItems(frm, nID)(0).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The first control of a type and name inside a form.</summary>
    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal strName As String) As T
        For Each c As Control In parent.Controls
            If c.Name = strName AndAlso TypeOf c Is T Then Return CType(c, T)
            Dim found As T = Find(Of T)(c, strName)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs action and works the dialog it opens; a failure inside the dialog closes it and is
    ''' thrown once the action has returned.
    ''' </summary>
    Public Sub InDialog(ByVal action As Action, ByVal work As Action(Of Form))
        Dim failure As Exception = Nothing
        TestEnv.WithDialogs(action, Sub(dlg)
                                        Try
                                            Application.DoEvents()
                                            work(dlg)
                                        Catch ex As Exception
                                            failure = ex
                                            dlg.DialogResult = DialogResult.Cancel
                                        End Try
                                    End Sub)
        If failure IsNot Nothing Then Throw New Exception("In the dialog", failure)
    End Sub

    ''' <summary>The text that a browser of a window shows (the book's text by default).</summary>
    Public Function BodyText(ByVal parent As Control, Optional ByVal strName As String = "wbContent") As String
        Return Find(Of WebBrowser)(parent, strName).Document.Body.InnerText
    End Function
End Module
