Imports System.IO

''' <summary>
''' Under the test host, Application.StartupPath is the host's folder, and the program reads its
''' data from there; the program's shipped Data folder is copied there once per run.
''' </summary>
Friend Module TestEnv
    Private m_bPrepared As Boolean

    Public Sub Prepare()
        If m_bPrepared Then Return
        CopyFolder(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data"), Path.Combine(Application.StartupPath, "Data"))
        m_bPrepared = True
    End Sub

    ''' <summary>Copies the shipped data again, for a test that starts the program afresh.</summary>
    Public Sub Reset()
        m_bPrepared = False
        Prepare()
    End Sub

    Private Sub CopyFolder(ByVal strFrom As String, ByVal strTo As String)
        Directory.CreateDirectory(strTo)
        For Each strFile As String In Directory.GetFiles(strFrom)
            File.Copy(strFile, Path.Combine(strTo, Path.GetFileName(strFile)), True)
        Next
        For Each strDir As String In Directory.GetDirectories(strFrom)
            CopyFolder(strDir, Path.Combine(strTo, Path.GetFileName(strDir)))
        Next
    End Sub

    Private m_library As Global.Library.LibraryFacade

    ''' <summary>The library as Program.Main creates it once the licence check has passed.</summary>
    Public ReadOnly Property Library() As Global.Library.LibraryFacade
        Get
            If m_library Is Nothing Then
                Prepare()
                m_library = New Global.Library.LibraryFacade(LibraryApp.Program.ConfigurationFileStream())
            End If
            Return m_library
        End Get
    End Property

    ''' <summary>A column of every row of a search result, joined by commas.</summary>
    Public Function Column(ByVal search As Global.Library.ISearch, Optional ByVal strColumn As String = "ID") As String
        Return String.Join(",", Enumerable.Range(0, search.RowsCount).Select(Function(i) search.ItemGet(i, strColumn).ToString()))
    End Function

    ''' <summary>A fresh copy of a shipped data file, for a test that changes it.</summary>
    Public Function CopyOfData(ByVal strName As String) As String
        Dim strCopy As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & "-" & strName)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", strName), strCopy)
        Return strCopy
    End Function

    ''' <summary>
    ''' Runs action; every modal window it opens, message boxes included, is handed once to
    ''' handler, which closes it.
    ''' </summary>
    Public Sub WithDialogs(ByVal action As Action, ByVal handler As Action(Of Form))
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If frm.Visible AndAlso (frm.Modal OrElse MessageText(frm) IsNot Nothing) AndAlso seen.Add(frm) Then handler(frm)
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>The text of a message box, or Nothing for another window.</summary>
    Public Function MessageText(ByVal frm As Form) As String
        Dim fi = frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If fi Is Nothing Then Return Nothing
        Return CStr(fi.GetValue(frm))
    End Function

    ''' <summary>Runs action, answering each message box it shows; gives their texts.</summary>
    Public Function Messages(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim texts As New List(Of String)
        WithDialogs(action, Sub(frm)
                                If MessageText(frm) IsNot Nothing Then texts.Add(MessageText(frm))
                                frm.DialogResult = answer
                            End Sub)
        Return texts
    End Function
End Module
