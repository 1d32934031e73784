Public Class MainWindowTests
    <Fact>
    Public Sub OpensWithMenusToolbarAndHiddenFavoritesPane()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Assert.Equal(New String() {"عرض", "فهارس", "بحث", "نوافذ", "مساعدة"}, frm.MainMenuStrip.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
            For Each nID As Integer In New Integer() {10201, 10202, 10203, 10204, 10205, 10206, 10301, 10304, 10305, 10401, 10402, 10501, 10502, 10503, 10504, 10505, 35000, 10601, 10602}
                Assert.NotEmpty(Ui.CommandItems(frm, nID))
            Next
            ' The toolbar repeats the main commands.
            Assert.Equal(2, Ui.CommandItems(frm, 10201).Count)
            Assert.True(frm.MDIDockingPaneManager.FindPane(40200).Closed)
        Finally
            frm.Close()
        End Try
    End Sub
End Class
