''' <summary>
''' What the tests of comments, scopes and favourites share. Each Run handles the windows its own
''' action opens (a nested Run those of its action): a confirmation asked inside a dialog is
''' answered by its own Run. The tests change the stored lists and put the shipped ones back.
''' </summary>
Public MustInherit Class ListsWindow
    ''' <summary>
    ''' Counts the Run calls now active. Each Run keeps the depth it started at, so its handler can
    ''' tell the windows of a nested Run from its own.
    ''' </summary>
    Private Shared m_nDepth As Integer

    ''' <summary>
    ''' Runs action: the window of type T it opens goes to work and is closed after it unless work
    ''' closed it; message boxes are answered Yes. Gives the messages' texts.
    ''' </summary>
    Protected Shared Function Run(Of T As Form)(ByVal action As Action, Optional ByVal work As Action(Of T) = Nothing) As List(Of String)
        ' texts collects the message box texts. err holds an exception from work, so it can be
        ' thrown after the dialog has closed instead of inside the dialog handler.
        Dim texts As New List(Of String), err As Exception = Nothing
        ' Raised before WithDialogs and lowered again in Finally, so a failing action still leaves
        ' the depth right for the next Run.
        m_nDepth += 1
        Dim nDepth As Integer = m_nDepth
        Try
            TestEnv.WithDialogs(action, Sub(frm)
                                            ' When m_nDepth differs from this Run's depth, a
                                            ' nested Run is active, and the window is left to that
                                            ' Run's handler.
                                            If m_nDepth <> nDepth Then Return
                                            ' A window that has a message text is a message box.
                                            ' Its text is kept and it is answered Yes, which
                                            ' confirms any deletion it asks about.
                                            If TestEnv.MessageText(frm) IsNot Nothing Then
                                                texts.Add(TestEnv.MessageText(frm))
                                                frm.DialogResult = DialogResult.Yes
                                                Return
                                            End If
                                            Try
                                                ' Lets pending window messages run before work reads
                                                ' the window's controls.
                                                Application.DoEvents()
                                                ' work runs only on a window of type T; any other
                                                ' window goes straight to the cancel step below.
                                                If work IsNot Nothing AndAlso TypeOf frm Is T Then work(CType(frm, T))
                                            Catch ex As Exception
                                                ' The exception is held rather than thrown here, so
                                                ' the window still gets a result and closes.
                                                err = ex
                                            End Try
                                            ' A window that work left open, or that failed, is
                                            ' closed with Cancel. A DialogResult that work already
                                            ' set, for example through an Ok button, is kept.
                                            If err IsNot Nothing OrElse frm.DialogResult = DialogResult.None Then frm.DialogResult = DialogResult.Cancel
                                        End Sub)
        Finally
            m_nDepth -= 1
        End Try
        ' Thrown with the original as its inner exception, after Finally has restored the depth,
        ' so the test fails with work's message.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        ' The texts come in the order the message boxes appeared; the list is empty when none
        ' appeared.
        Return texts
    End Function

    ''' <summary>Clicks a button that asks for a name: checks the name offered, gives the new one.</summary>
    Protected Shared Sub EnterName(ByVal btn As Button, ByVal strOffered As String, ByVal strName As String)
        ' The offered text can only be read while the dialog is open, so it is kept for the
        ' compare after Run returns.
        Dim strSeen As String = Nothing
        Run(Of General.frmDlgInputText)(Sub() btn.PerformClick(),
                                        Sub(dlg)
                                            strSeen = dlg.InputText
                                            ' A blank name is not accepted.
                                            dlg.InputText = "  "
                                            ' Ok stays disabled while the text is only blanks.
                                            Assert.False(dlg.btnOk.Enabled)
                                            dlg.InputText = strName
                                            ' Ok gives the dialog its result, so Run keeps that
                                            ' result instead of cancelling.
                                            dlg.btnOk.PerformClick()
                                        End Sub)
        ' Lets the owning form take in the entered name before the caller reads its grid.
        Application.DoEvents()
        Assert.Equal(strOffered, strSeen)
    End Sub

    Protected Shared Function Btn(ByVal frm As Control, ByVal strName As String) As Button
        Return Ui.Find(Of Button)(frm, strName)
    End Function

    ''' <summary>Moves a grid to a row, as a click on it does.</summary>
    Protected Shared Sub Choose(ByVal grid As DataGridView, ByVal nRow As Integer)
        ' The current cell is set to the row's first visible cell, since a DataGridView does not
        ' accept a hidden cell as current.
        grid.CurrentCell = grid.Rows(nRow).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
        ' Lets the change of current row reach the form's handlers, as a real click would.
        Application.DoEvents()
    End Sub

    ''' <summary>A column's shown values, row by row.</summary>
    Protected Shared Function Shown(ByVal grid As DataGridView, ByVal strColumn As String) As String()
        ' FormattedValue gives what the grid displays, so a looked-up column shows the book name
        ' and not the stored ID.
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(strColumn).FormattedValue)).ToArray()
    End Function

    Protected Shared Function DataFile(ByVal strName As String) As String
        ' The lists are read from the Data folder under the startup path, the files the windows
        ' write to.
        Return IO.Path.Combine(Application.StartupPath, "Data", strName)
    End Function

End Class

Public Class ListsCommentsWindowTests
    Inherits ListsWindow

    <Fact>
    Public Sub SaysSoWhenThereAreNoComments()
        ' The window is closed and TestEnv.Reset called in Finally, so a failed assert still
        ' restores the stored lists for the next test.
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim comments = LibraryApp.Program.LibraryFacade.Comments
            ' Deletes at index 0 until the view is empty, since each delete moves the rest up.
            While comments.CommentsDataView.Count <> 0
                comments.Delete(0)
            End While
            ' With no comments, the click shows only a message box and no dialog; Run(Of Form)
            ' answers it and returns its text.
            Assert.Equal(New String() {"معذرة، لا توجد تعليقات للمستخدم حاليا"}, Run(Of Form)(Sub() Ui.Click(frm, 10202)).ToArray())
            ' No book window is opened either.
            Assert.Empty(frm.MdiChildren)
        Finally
            frm.Close()
            TestEnv.Reset()
        End Try
    End Sub

    <Fact>
    Public Sub ListsFiltersCopiesEditsDeletesAndOpensComments()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            ' The first line of every copy: the column headers separated by tabs and ended by
            ' CRLF.
            Dim strHeader As String = "مرجع" & vbTab & "فقرة" & vbTab & "تعليق" & vbCrLf
            Run(Of LibraryApp.frmDlgComments)(
                Sub() Ui.Click(frm, 10202),
                Sub(dlg)
                    Dim grid As DataGridView = Ui.Find(Of DataGridView)(dlg, "dgvComments")
                    Dim txtComment As TextBox = Ui.Find(Of TextBox)(dlg, "txtComment")
                    ' The three comments come in stored order. The first is current, so its text
                    ' is in the edit box.
                    Assert.Equal(New String() {"جامع الآداب", "جامع الآداب", "تفسير الآيات الميسر"}, Shown(grid, "dgvcCommentsBookID"))
                    Assert.Equal("3", Ui.Find(Of Label)(dlg, "lblCount").Text)
                    Assert.Equal("حديث جامع في فضل طلب العلم", txtComment.Text)

                    ' Filter: an empty text is refused; a word keeps the comments that hold it.
                    Assert.Equal(New String() {"معذرة، يجب ادخال نص البحث اولاً"}, Run(Of Form)(Sub() dlg.btnSearch.PerformClick()).ToArray())
                    ' A word found in one comment leaves one row and makes it current.
                    dlg.txtSearch.Text = "الرفق"
                    dlg.btnSearch.PerformClick()
                    Application.DoEvents()
                    Assert.Equal(1, grid.Rows.Count)
                    Assert.Equal("يرجع إلى شرح الرفق في الجزء الثاني", txtComment.Text)
                    ' Copy puts the header and the current row on the clipboard: book name,
                    ' paragraph text and comment, tab separated.
                    Btn(dlg, "btnCopy").PerformClick()
                    Assert.Equal(strHeader & "جامع الآداب" & vbTab & "باب الرفق عن عائشة رضي الله عنها قالت: قال رسول الله ﷺ: إن الله رفيق يحب الرفق في الأمر كله. وهو أصل في الرفق." & vbTab & "يرجع إلى شرح الرفق في الجزء الثاني" & vbCrLf, Clipboard.GetText())
                    ' Unsearch brings back all three rows.
                    dlg.btnUnsearch.PerformClick()
                    Application.DoEvents()
                    Assert.Equal(3, grid.Rows.Count)
                    Btn(dlg, "btnCopyAll").PerformClick()
                    ' Copy all gives the header line plus one line per comment, 4 in all; empty
                    ' entries after the final CRLF are dropped.
                    Dim lines() As String = Clipboard.GetText().Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                    Assert.Equal(4, lines.Length)
                    Assert.StartsWith("تفسير الآيات الميسر" & vbTab & "سورة البقرة", lines(3))

                    ' Edit the third, delete the first (after its confirmation).
                    Choose(grid, 2)
                    ' Choosing a row loads its comment into the edit box.
                    Assert.Equal("تفسير مختصر لآية الذكر", txtComment.Text)
                    txtComment.Text = "تفسير معدل"
                    ' Update writes the edited text to the current comment.
                    Btn(dlg, "btnUpdate").PerformClick()
                    Choose(grid, 0)
                    ' Delete asks first; the nested Run answers Yes, so the first comment goes and
                    ' the count drops to 2.
                    Assert.Equal(New String() {"هل تريد حذف التعليق الحالي ؟"}, Run(Of Form)(Sub() Btn(dlg, "btnDelete").PerformClick()).ToArray())
                    Application.DoEvents()
                    Assert.Equal("2", Ui.Find(Of Label)(dlg, "lblCount").Text)

                    ' Row 1 is now the edited comment of book 3; Display opens it and ends the
                    ' dialog.
                    Choose(grid, 1)
                    dlg.btnDisplay.PerformClick()
                End Sub)

            ' A new Comments over the same file reads what the dialog stored, apart from the open
            ' window.
            Dim stored As New Library.Comments(DataFile("Comments.xml"))
            ' Book 1's paragraph 2 lost its comment, so GetComment gives an empty string; book 3's
            ' paragraph 1 holds the edit.
            Assert.Equal("", stored.GetComment(1, 2))
            Assert.Equal("تفسير معدل", stored.GetComment(3, 1))
            ' Opened at the comment's paragraph.
            Assert.Single(frm.MdiChildren)
            ' The book window is titled with the book's name.
            Assert.Equal("تفسير الآيات الميسر", frm.MdiChildren(0).Text)
            Assert.Contains("سورة البقرة", Ui.BodyText(frm.MdiChildren(0)))
        Finally
            frm.Close()
            TestEnv.Reset()
        End Try
    End Sub

    <Fact>
    Public Sub AFilterAfterAChangeActsOnTheCommentItShows()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Run(Of LibraryApp.frmDlgComments)(
                Sub() Ui.Click(frm, 10202),
                Sub(dlg)
                    Dim grid As DataGridView = Ui.Find(Of DataGridView)(dlg, "dgvComments")
                    Dim txtComment As TextBox = Ui.Find(Of TextBox)(dlg, "txtComment")
                    ' The update writes the file before the filter.
                    Choose(grid, 2)
                    txtComment.Text = "تفسير معدل"
                    ' Saves the third comment before the filter changes the rows shown.
                    Btn(dlg, "btnUpdate").PerformClick()
                    dlg.txtSearch.Text = "الرفق"
                    dlg.btnSearch.PerformClick()
                    Application.DoEvents()
                    ' The filter leaves only the book 1 comment, and the edit box follows it
                    ' instead of keeping the edited row's text.
                    Assert.Equal(New String() {"جامع الآداب"}, Shown(grid, "dgvcCommentsBookID"))
                    Assert.Equal("يرجع إلى شرح الرفق في الجزء الثاني", txtComment.Text)
                    txtComment.Text = "رفق معدل"
                    ' This update goes to the comment shown, book 1's paragraph 6, not to the row
                    ' edited before the filter.
                    Btn(dlg, "btnUpdate").PerformClick()
                    ' Cancel closes the dialog; both updates were already written.
                    Btn(dlg, "btnCancel").PerformClick()
                End Sub)

            Dim stored As New Library.Comments(DataFile("Comments.xml"))
            ' The first comment is untouched, and the other two hold their new texts.
            Assert.Equal("حديث جامع في فضل طلب العلم", stored.GetComment(1, 2))
            Assert.Equal("رفق معدل", stored.GetComment(1, 6))
            ' Each new dialog opens with no message and starts unfiltered, even after one closed on a
            ' filter that matches nothing.
            Dim all As String() = {"حديث جامع في فضل طلب العلم", "رفق معدل", "تفسير معدل"}
            ' Run gives an empty list, so no message box appeared while the dialog was open.
            Assert.Empty(Run(Of LibraryApp.frmDlgComments)(
                Sub() Ui.Click(frm, 10202),
                Sub(dlg)
                    Assert.Equal(all, Shown(Ui.Find(Of DataGridView)(dlg, "dgvComments"), "dgvcCommentsComment"))
                    ' A filter that matches nothing, left in place when the dialog is cancelled.
                    dlg.txtSearch.Text = "الصيام"
                    dlg.btnSearch.PerformClick()
                    Btn(dlg, "btnCancel").PerformClick()
                End Sub))
            Assert.Empty(Run(Of LibraryApp.frmDlgComments)(
                Sub() Ui.Click(frm, 10202),
                Sub(dlg)
                    ' The next dialog still lists all three comments.
                    Assert.Equal(all, Shown(Ui.Find(Of DataGridView)(dlg, "dgvComments"), "dgvcCommentsComment"))
                    Btn(dlg, "btnCancel").PerformClick()
                End Sub))
        Finally
            frm.Close()
            TestEnv.Reset()
        End Try
    End Sub
End Class

Public Class ListsScopesWindowTests
    Inherits ListsWindow

    <Fact>
    Public Sub CreatesRenamesDeletesScopesAndTheirBooksAndSearchesInOne()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Run(Of LibraryApp.frmDlgScopes)(
                Sub() Ui.Click(frm, 10203),
                Sub(dlg)
                    Dim grid As DataGridView = Ui.Find(Of DataGridView)(dlg, "dgvScopes")
                    Dim details As DataGridView = Ui.Find(Of DataGridView)(dlg, "dgvScopeDetails")
                    Dim cmbBooks As ComboBox = Ui.Find(Of ComboBox)(dlg, "cmbBooks")
                    ' Two stored scopes, the first of them fixed.
                    Assert.Equal(New String() {"كل المراجع", "كتب الحديث"}, Shown(grid, "dgvcScopesName"))
                    ' The fixed scope can be neither renamed nor deleted.
                    Assert.False(Btn(dlg, "btnScopesDelete").Enabled)
                    ' Choosing the second scope shows its two books.
                    Choose(grid, 1)
                    Assert.Equal(New String() {"جامع الآداب", "مختصر السنن"}, Shown(details, "dgvcScopeDetailsBookID"))
                    ' Deleting asks once; Yes removes the scope, and its books leave the details
                    ' grid.
                    Assert.Equal(New String() {"هل تريد حذف المجال الحالي ؟"}, Run(Of Form)(Sub() Btn(dlg, "btnScopesDelete").PerformClick()).ToArray())
                    Application.DoEvents()
                    Assert.Equal(New String() {"كل المراجع"}, Shown(grid, "dgvcScopesName"))

                    ' Add offers an empty name; Update offers the current name, which is then
                    ' replaced.
                    EnterName(Btn(dlg, "btnScopesAdd"), "", "مجال مؤقت")
                    EnterName(Btn(dlg, "btnScopesUpdate"), "مجال مؤقت", "مجال الشروح")
                    Assert.Equal(New String() {"كل المراجع", "مجال الشروح"}, Shown(grid, "dgvcScopesName"))
                    ' The new scope starts with no books.
                    Assert.Empty(Shown(details, "dgvcScopeDetailsBookID"))
                    ' A book already in the scope is not added again.
                    For Each nBook As Integer In New Integer() {3, 4, 4}
                        ' Book 4 is given twice; the second add leaves the list as it was.
                        cmbBooks.SelectedValue = nBook
                        Btn(dlg, "btnScopeDetailsAdd").PerformClick()
                        Application.DoEvents()
                    Next
                    Assert.Equal(New String() {"تفسير الآيات الميسر", "شرح جامع الآداب"}, Shown(details, "dgvcScopeDetailsBookID"))
                    Choose(details, 0)
                    ' Removing a book from the scope asks its own confirmation.
                    Assert.Equal(New String() {"هل تريد حذف المرجع الحالي من المجال ؟"}, Run(Of Form)(Sub() Btn(dlg, "btnScopeDetailsDelete").PerformClick()).ToArray())
                    Application.DoEvents()
                    Assert.Equal(New String() {"شرح جامع الآداب"}, Shown(details, "dgvcScopeDetailsBookID"))
                    ' Close keeps the changes stored, as the read below shows.
                    dlg.btnClose.PerformClick()
                End Sub)

            ' Read back from the file: the fixed scope and the renamed new one.
            Dim stored As New Library.Scopes(DataFile("Scopes.xml"))
            Assert.Equal(2, stored.ScopesDataView.Count)
            Assert.Equal("مجال الشروح", stored.ScopesGetName(1))

            ' "الحجر" is in books 1, 2 and 4; the new scope holds book 4 only.
            Run(Of LibraryApp.frmDlgSearch)(
                Sub() Ui.Click(frm, 10401),
                Sub(dlg)
                    ' The search dialog takes the text and the scope at index 1, the new scope.
                    Ui.Find(Of ComboBox)(dlg, "cmbSearchText").Text = "الحجر"
                    Ui.Find(Of ComboBox)(dlg, "cmbScopes").SelectedIndex = 1
                    Btn(dlg, "btnSearch").PerformClick()
                End Sub)
            Application.DoEvents()
            ' The results window is the only MDI child, so index 0 reaches it; column 0 shows the
            ' book name.
            Dim results As DataGridView = Ui.Find(Of DataGridView)(frm.MdiChildren(0), "dgvResults")
            Assert.Equal(New String() {"شرح جامع الآداب"}, results.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
        Finally
            frm.Close()
            TestEnv.Reset()
        End Try
    End Sub
End Class

Public Class ListsFavoritesWindowTests
    Inherits ListsWindow

    <Fact>
    Public Sub ShowsThePaneManagesListsOpensAndDeletesEntries()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            ' The same command shows the pane here and closes it when clicked again at the end;
            ' its menu item's check follows.
            Ui.Click(frm, 10204)
            Dim pane = frm.MDIDockingPaneManager.FindPane(40200)
            Assert.False(pane.Closed)
            Assert.True(Ui.CommandItems(frm, 10204).OfType(Of ToolStripMenuItem)().First().Checked)
            ' The favorites form is hosted inside the pane, not shown as a top-level window.
            Dim fav As LibraryApp.frmPaneFavorites = Ui.Find(Of LibraryApp.frmPaneFavorites)(frm, "frmPaneFavorites")
            Assert.False(fav.TopLevel)
            Assert.True(fav.Visible)

            Dim lists As DataGridView = Ui.Find(Of DataGridView)(fav, "dgvFavorites")
            Dim entries As DataGridView = Ui.Find(Of DataGridView)(fav, "dgvFavoriteDetails")
            Assert.Equal(New String() {"عام"}, Shown(lists, "dgvcFavoritesName"))
            ' The first list can't be deleted.
            Assert.False(Btn(fav, "btnFavoritesDelete").Enabled)
            Assert.Equal(New String() {"جامع الآداب", "مختصر السنن"}, Shown(entries, "dgvcFavoriteDetailsBookID"))

            ' Open the second entry, then delete the first.
            Choose(entries, 1)
            ' Display opens the second entry's book in a new MDI child at its paragraph.
            Btn(fav, "btnFavoriteDetailsDisplay").PerformClick()
            Application.DoEvents()
            Assert.Equal("مختصر السنن", frm.MdiChildren(0).Text)
            Assert.Contains("باب حفظ اللسان", Ui.BodyText(frm.MdiChildren(0)))
            Choose(entries, 0)
            ' Deleting the first entry asks first; the answer Yes removes it.
            Assert.Equal(New String() {"هل تريد حذف العنصر الحالي ؟"}, Run(Of Form)(Sub() Btn(fav, "btnFavoriteDetailsDelete").PerformClick()).ToArray())
            Application.DoEvents()
            Assert.Equal(New String() {"مختصر السنن"}, Shown(entries, "dgvcFavoriteDetailsBookID"))

            EnterName(Btn(fav, "btnFavoritesAdd"), "", "قائمة الأدب")
            EnterName(Btn(fav, "btnFavoritesUpdate"), "قائمة الأدب", "قائمة المطالعة")
            Assert.Equal(New String() {"عام", "قائمة المطالعة"}, Shown(lists, "dgvcFavoritesName"))
            ' A new list starts with no entries.
            Assert.Empty(Shown(entries, "dgvcFavoriteDetailsBookID"))
            ' The rename is already in the file while the pane is still open.
            Dim stored As New Library.Favorites(DataFile("Favorites.xml"))
            Assert.Equal("قائمة المطالعة", stored.FavoritesGetName(1))
            ' Deleting the new list asks first and leaves only the first list.
            Assert.Equal(New String() {"هل تريد حذف عنوان المفضلة الحالية ؟"}, Run(Of Form)(Sub() Btn(fav, "btnFavoritesDelete").PerformClick()).ToArray())
            Application.DoEvents()
            Assert.Equal(New String() {"عام"}, Shown(lists, "dgvcFavoritesName"))

            Ui.Click(frm, 10204)
            Assert.True(pane.Closed)
            Assert.False(Ui.CommandItems(frm, 10204).OfType(Of ToolStripMenuItem)().First().Checked)
        Finally
            frm.Close()
            TestEnv.Reset()
        End Try
    End Sub

    <Fact>
    Public Sub AParagraphAlreadyInAListIsNotAddedAgain()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            ' The pane shows a new list, not the list that holds book 1's paragraph 2.
            Ui.Click(frm, 10204)
            ' Adding a new list makes it the one the pane shows, so the list holding the paragraph
            ' is not on screen.
            EnterName(Btn(Ui.Find(Of LibraryApp.frmPaneFavorites)(frm, "frmPaneFavorites"), "btnFavoritesAdd"), "", "قائمة الأدب")
            ' ServicesPaneTests.OpenBook gives a book window, and tsbDocNext then moves it on by
            ' one paragraph.
            Dim book As Form = ServicesPaneTests.OpenBook(frm)
            Dim tools As ToolStrip = Ui.Find(Of ToolStrip)(book, "tsParagraph")
            tools.Items("tsbDocNext").PerformClick()
            Application.DoEvents()
            ' InDialog handles the add dialog: list 0 is chosen and Ok pressed.
            Ui.InDialog(Sub() tools.Items("tsbFavoritesAdd").PerformClick(),
                        Sub(dlg)
                            Ui.Find(Of ListBox)(dlg, "lstFavorites").SelectedIndex = 0
                            Ui.Find(Of Button)(dlg, "btnOk").PerformClick()
                        End Sub)
            ' The file is read into a plain DataSet, so the check sees the stored rows and not the
            ' pane's view.
            Dim ds As New DataSet()
            ds.ReadXml(DataFile("Favorites.xml"))
            ' Still two rows, so adding a paragraph already in list 0 wrote no new row.
            Assert.Equal(New Object() {"1,1,2", "1,2,5"}, ds.Tables("FavoritesDetails").Rows.Cast(Of DataRow)().Select(Function(r) r("ID")).ToArray())
        Finally
            frm.Close()
            TestEnv.Reset()
        End Try
    End Sub
End Class
