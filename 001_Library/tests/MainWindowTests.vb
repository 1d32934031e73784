''' <summary>
''' Checks the main window's start-up state and the first step a reader takes. The first test
''' compares the top-level menu captions, requires every listed command ID to map to an item, and
''' expects docking pane 40200 to be closed. The second sends command 10201, presses Display in the
''' dialog that appears, and expects one MDI child showing the first book's opening text. Finally
''' closes the main window even when an assertion fails.
''' </summary>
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

Public Class BooksWindowTests
    <Fact>
    Public Sub OpensTheChosenBookAtItsFirstParagraph()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            TestEnv.WithDialogs(Sub() Ui.Click(frm, 10201),
                                Sub(dlg)
                                    Application.DoEvents()
                                    ' Display is pressed while the dialog's first book is still
                                    ' the chosen one.
                                    CType(dlg.Controls.Find("btnDisplay", True)(0), Button).PerformClick()
                                End Sub)
            Assert.Single(frm.MdiChildren)
            Dim wb As WebBrowser = Ui.Find(Of WebBrowser)(frm.MdiChildren(0), "wbContent")
            Assert.Equal("جامع الآداب", frm.MdiChildren(0).Text)
            Assert.Contains("هذا كتاب جمعنا فيه أحاديث في العلم", wb.Document.Body.InnerText)
        Finally
            frm.Close()
        End Try
    End Sub
End Class
