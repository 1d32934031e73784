Imports System.Drawing
Imports RestoreState

Public Class RealStateTests
    ''' <summary>
    ''' Builds a bare form holding a combo named as in the search dialog and attaches a RealState
    ''' for the given registry path, with a history limit of 2 and location restore, all set before
    ''' Show.
    ''' </summary>
    Private Shared Function OpenForm(ByVal strRegistryPath As String, ByRef cmb As ComboBox) As Form
        Dim frm As New Form With {.Name = "frmTest", .StartPosition = FormStartPosition.Manual}
        Dim components As New System.ComponentModel.Container()
        cmb = New ComboBox With {.Name = "cmbSearchText"}
        frm.Controls.Add(cmb)
        Dim rs As New RealState(components)
        rs.SetRestoreComboBoxItemsHistory(cmb, 2)
        rs.Parent = frm
        rs.RegistryPath = strRegistryPath
        rs.SetRestoreLocation(frm, True)
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub KeepsLocationAndComboHistoryAcrossReopen()
        ' A fresh GUID subkey keeps each run from seeing state saved by another.
        Dim strPath As String = "Software\RestoreState\Tests\" & Guid.NewGuid().ToString("N")
        Dim cmb As ComboBox = Nothing
        Dim frm As Form = OpenForm(strPath, cmb)
        ' The location and three items are set after the first Show, so only saving on Close can
        ' bring them back on reopen.
        frm.Location = New Point(123, 77)
        cmb.Items.AddRange(New Object() {"الصلاة", "الزكاة", "الصوم"})
        Application.DoEvents()
        frm.Close()

        frm = OpenForm(strPath, cmb)
        Assert.Equal(New Point(123, 77), frm.Location)
        ' The history keeps at most the number of items it was given, from the top.
        Assert.Equal(New Object() {"الصلاة", "الزكاة"}, cmb.Items.Cast(Of Object)().ToArray())
        frm.Close()
    End Sub
End Class
