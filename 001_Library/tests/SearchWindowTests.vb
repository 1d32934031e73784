''' <summary>
''' Searches as a user starts them from the main window (10401 text, 10402 subjects, 10301/10304/10305
''' indices): the dialog's own controls, then the book window that lists the results (pane 40600).
''' </summary>
Public MustInherit Class SearchWindowBase
    ''' <summary>
    ''' Book names in the order the books dialog lists them; result lists are compared against
    ''' these.
    ''' </summary>
    Protected Const Book1 As String = "جامع الآداب"
    Protected Const Book2 As String = "مختصر السنن"
    Protected Const Book3 As String = "تفسير الآيات الميسر"
    Protected Const Book4 As String = "شرح جامع الآداب"
    ''' <summary>
    ''' Opening tag placed just before each highlighted match, so InnerHtml checks look for it
    ''' directly followed by the word.
    ''' </summary>
    Protected Const Hit As String = "<span class=""Highlight"" id=""Highlight"">"

    ''' <summary>
    ''' Clicks a command and hands its dialog to work, which must close it; the message boxes shown
    ''' meanwhile are answered and their texts returned.
    ''' </summary>
    Protected Shared Function RunDialog(ByVal frm As Form, ByVal nID As Integer, ByVal work As Action(Of Form)) As List(Of String)
        ' Message texts are gathered in the watching callback and a failure in the posted work,
        ' then returned or rethrown once the dialog is gone.
        Dim texts As New List(Of String)
        Dim failure As Exception = Nothing
        ' The work runs from the dialog's own message loop, not inside the watching timer's tick,
        ' so that the message boxes it raises are seen and answered.
        TestEnv.WithDialogs(Sub() Ui.Click(frm, nID),
            Sub(dlg)
                ' A window carrying message text is recorded and answered with OK rather than
                ' handed to work.
                If TestEnv.MessageText(dlg) IsNot Nothing Then
                    texts.Add(TestEnv.MessageText(dlg))
                    dlg.DialogResult = DialogResult.OK
                    Return
                End If
                ' BeginInvoke posts the work to run after the current callback returns, on the
                ' dialog's thread.
                dlg.BeginInvoke(New MethodInvoker(
                    Sub()
                        Try
                            Application.DoEvents()
                            work(dlg)
                        Catch ex As Exception
                            ' Setting DialogResult closes the modal dialog so the test cannot
                            ' hang; the exception is kept and rethrown after the dialog has
                            ' closed.
                            failure = ex
                            dlg.DialogResult = DialogResult.Cancel
                        End Try
                    End Sub))
            End Sub)
        ' DoEvents lets whatever the dialog's closing set off, such as opening a book window,
        ' finish before the caller inspects the main window.
        Application.DoEvents()
        ' The original exception stays as InnerException, keeping its stack, while the message
        ' marks it as raised inside the dialog.
        If failure IsNot Nothing Then Throw New Exception("In the dialog: " & failure.Message, failure)
        Return texts
    End Function

    Protected Shared Sub Press(ByVal parent As Control, ByVal strName As String)
        ' DoEvents after the click makes its effects visible to the next check.
        Ui.Find(Of Button)(parent, strName).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The results grid of a book window's search pane.</summary>
    Protected Shared Function Results(ByVal child As Form) As DataGridView
        Return Ui.Find(Of DataGridView)(child, "dgvResults")
    End Function

    ''' <summary>The book names of the listed results, in order.</summary>
    Protected Shared Function ResultBooks(ByVal child As Form) As String()
        ' Column 0 holds the book name; column 1 holds the passage text, read directly in a later
        ' test.
        Return Results(child).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
    End Function

    Protected Shared Function Body(ByVal child As Form) As HtmlElement
        ' InnerText gives the shown passage's words and InnerHtml the highlight markup around
        ' them.
        Return Ui.Find(Of WebBrowser)(child, "wbContent").Document.Body
    End Function
End Class

Public Class SearchTextWindowTests
    Inherits SearchWindowBase

    ''' <summary>
    ''' Radio buttons are chosen by name; Nothing leaves that group at its default, which is in
    ''' order and exact.
    ''' </summary>
    Private Shared Sub Search(ByVal dlg As Form, ByVal strPhrase As String, Optional ByVal strOrder As String = Nothing, Optional ByVal strLevel As String = Nothing)
        Ui.Find(Of ComboBox)(dlg, "cmbSearchText").Text = strPhrase
        If strOrder IsNot Nothing Then Ui.Find(Of RadioButton)(dlg, strOrder).Checked = True
        If strLevel IsNot Nothing Then Ui.Find(Of RadioButton)(dlg, strLevel).Checked = True
        Press(dlg, "btnSearch")
    End Sub

    <Fact>
    Public Sub AnEmptyPhraseOrOneFoundNowhereKeepsTheDialogOpen()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim bStaysOpen As Boolean
            Dim texts As List(Of String) = RunDialog(frm, 10401,
                Sub(dlg)
                    ' An empty phrase and a phrase with no match each give one message and leave
                    ' the dialog open, so both run in the same dialog.
                    Search(dlg, "")
                    ' The words in the other order are not found in order.
                    Search(dlg, "العلم طلب")
                    ' Visibility is read inside the work, before Cancel closes the dialog.
                    bStaysOpen = dlg.Visible
                    Press(dlg, "btnCancel")
                End Sub)
            Assert.Equal(New String() {"معذرة، يجب إدخال عبارة البحث اولاً", "معذرة، لا توجد نتائج لهذا البحث"}, texts.ToArray())
            Assert.True(bStaysOpen)
            ' No book window is opened when nothing is found.
            Assert.Empty(frm.MdiChildren)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EachOrderAndLevelListsItsPassages()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            ' Phrase, order, level, the books of the passages found (in the defaults, in order and
            ' exact, "العلم طلب" and "ذكر" find nothing, and "فريضة" only 403).
            Dim cases As Object()() = {
                New Object() {"طلب العلم", Nothing, Nothing, New String() {Book1, Book2, Book4, Book4}},
                New Object() {"العلم طلب", "rbnSearchTextWordsDisordered", Nothing, New String() {Book1, Book2, Book4, Book4}},
                New Object() {"الحث العلم", "rbnSearchTextWordsSemiordered", Nothing, New String() {Book4}},
                New Object() {"فريضة", Nothing, "rbnSearchTextSemiexact", New String() {Book1, Book4}},
                New Object() {"ذكر", Nothing, "rbnSearchTextStem", New String() {Book1, Book3}},
                New Object() {"ذكر", Nothing, "rbnSearchTextRoot", New String() {Book1, Book3}},
                New Object() {"ذكر", Nothing, "rbnSearchTextAffix", New String() {Book1, Book3}}}
            ' Each case opens a new dialog and closes its result window before the next, so
            ' ActiveMdiChild refers to this case's window.
            For Each c As Object() In cases
                ' No messages means the search succeeded; CStr of a Nothing element gives Nothing,
                ' which leaves that radio group unchanged.
                Assert.Empty(RunDialog(frm, 10401, Sub(dlg) Search(dlg, CStr(c(0)), CStr(c(1)), CStr(c(2)))))
                Dim child As Form = frm.ActiveMdiChild
                Assert.Equal("بحث: " & CStr(c(0)), child.Text)
                ' Results are passages, one row each, so a book appears twice when two of its
                ' passages match, as Book4 does in the first two cases.
                Assert.Equal(CType(c(3), String()), ResultBooks(child))
                child.Close()
                Application.DoEvents()
            Next
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AScopeKeepsOnlyItsBooks()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            RunDialog(frm, 10401,
                Sub(dlg)
                    Dim cmb As ComboBox = Ui.Find(Of ComboBox)(dlg, "cmbScopes")
                    ' The scope is chosen by position, and its name is checked so that a change in
                    ' scope order fails here rather than in the results.
                    cmb.SelectedIndex = 1
                    Assert.Equal("كتب الحديث", cmb.Text)
                    Search(dlg, "الحجر")
                End Sub)
            ' Without the scope, book 4 has it too.
            Assert.Equal(New String() {Book1, Book2}, ResultBooks(frm.ActiveMdiChild))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TheResultsPaneListsThePassagesAndOpensTheChosenOne()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            ' A successful search closes the dialog by itself, so the work presses nothing else.
            RunDialog(frm, 10401, Sub(dlg) Search(dlg, "الحجر"))
            Dim child As Form = frm.ActiveMdiChild
            Dim dgv As DataGridView = Results(child)
            Assert.Equal("بحث: الحجر", child.Text)
            ' The description lists the phrase, order and level, with the number of results in
            ' parentheses, 3 here, matching the three rows.
            Assert.Equal("بحث نصي عن : الحجر، ترتيب الكلمات: كلمات متتالية، نوع البحث: مطابق (3)", Ui.Find(Of Label)(child, "lblDescription").Text)
            Assert.Equal(New String() {Book1, Book2, Book4}, ResultBooks(child))
            Assert.Contains("الحجر", CStr(dgv.Rows(2).Cells(1).Value))
            ' The first result is open, its words highlighted; moving to another opens that one.
            Assert.Contains("باب فضل العلم", Body(child).InnerText)
            Assert.Contains(Hit & "الحجر</span>", Body(child).InnerHtml)
            ' Moving CurrentCell is the change the grid's handler reacts to; DoEvents lets the new
            ' passage load before the body is read.
            dgv.CurrentCell = dgv.Rows(2).Cells(0)
            Application.DoEvents()
            Assert.Contains("من كلام الحكماء", Body(child).InnerText)
            Assert.Contains(Hit & "الحجر</span>", Body(child).InnerHtml)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TheDialogKeepsTheLastPhrases()
        ' The history lives under the current user's registry key; deleting it first, with no
        ' error if it is missing, makes the expected list exact.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\RestoreState\IslamicLibrary\Search", False)
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            ' The phrases searched before, the last first.
            RunDialog(frm, 10401, Sub(dlg) Search(dlg, "النصيحة"))
            RunDialog(frm, 10401, Sub(dlg) Search(dlg, "الحجر"))
            Dim items As Object() = Nothing
            RunDialog(frm, 10401,
                Sub(dlg)
                    items = Ui.Find(Of ComboBox)(dlg, "cmbSearchText").Items.Cast(Of Object)().ToArray()
                    Press(dlg, "btnCancel")
                End Sub)
            ' Most recent first, with nothing else kept.
            Assert.Equal(New Object() {"الحجر", "النصيحة"}, items)
        Finally
            frm.Close()
        End Try
    End Sub
End Class

Public Class SearchSubjectsWindowTests
    Inherits SearchWindowBase
    <Fact>
    Public Sub FindsASubjectByItsWordsAndOpensItsPassages()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            ' Records the selected subject after each find.
            Dim nodes As New List(Of String)
            RunDialog(frm, 10402,
                Sub(dlg)
                    Dim txt As TextBox = Ui.Find(Of TextBox)(dlg, "txtSearchSubjectsText")
                    ' Each find goes on after the chosen subject (the first, at the start), then
                    ' from the top; a subject inside a closed branch is found too.
                    For Each strWords As String In New String() {"العلم", "العلم", "العلم", "الرفق"}
                        txt.Text = strWords
                        Press(dlg, "btnSearchSubjects")
                        nodes.Add(Ui.Find(Of TreeView)(dlg, "tvSubjects").SelectedNode.Text)
                    Next
                    ' Search opens the passages of the subject selected last, "الرفق".
                    Press(dlg, "btnSearch")
                End Sub)
            Assert.Equal(New String() {"فضل العلم", "آداب طالب العلم", "العلم", "الرفق"}, nodes.ToArray())
            Dim child As Form = frm.ActiveMdiChild
            Assert.Equal("موضوع: الرفق", child.Text)
            Assert.Equal(New String() {Book1, Book2, Book4}, ResultBooks(child))
            ' The passage opens at its heading, the subject's words highlighted.
            Assert.StartsWith("باب الرفق عن عائشة", Body(child).InnerText)
            Assert.Contains(Hit & "باب الرفق</span>", Body(child).InnerHtml)
            ' Each result opens with its own heading highlighted.
            Dim dgv As DataGridView = Results(child)
            Dim shown As New List(Of String)
            For nRow As Integer = 1 To 2
                dgv.CurrentCell = dgv.Rows(nRow).Cells(0)
                Application.DoEvents()
                ' Both attribute names are tried so the class matches whichever one the browser
                ' reports; the texts of all highlighted spans are joined with "|".
                shown.Add(String.Join("|", Body(child).Document.GetElementsByTagName("span").Cast(Of HtmlElement)().Where(Function(e) e.GetAttribute("className") = "Highlight" OrElse e.GetAttribute("class") = "Highlight").Select(Function(e) e.InnerText)))
            Next
            ' The highlighted text differs by passage, following each one's own heading.
            Assert.Equal(New String() {"كتاب الأدب", "شرح باب الرفق"}, shown.ToArray())
        Finally
            frm.Close()
        End Try
    End Sub
End Class

Public Class SearchIndicesWindowTests
    Inherits SearchWindowBase
    ' The entry is chosen in the filtered list, where its row is not the one it has in the whole list.
    <Theory>
    <InlineData(10301, "Verses", 5, "قل", 2, 1, "فهرس الآيات: قل هل يستوي الذين يعلمون والذين لا يعلمون", "جامع الآداب|تفسير الآيات الميسر")>
    <InlineData(10304, "Men", 6, "بن", 4, 2, "فهرس الرجال: عبد الله بن مسعود", "جامع الآداب")>
    <InlineData(10305, "Women", 3, "بنت", 2, 0, "فهرس النساء: عائشة بنت أبي بكر", "جامع الآداب|مختصر السنن")>
    Public Sub LoadsFiltersAndOpensThePassagesCitingTheEntry(ByVal nID As Integer, ByVal strIndex As String, ByVal nCount As Integer, ByVal strFilter As String, ByVal nFiltered As Integer, ByVal nRow As Integer, ByVal strTitle As String, ByVal strBooks As String)
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim counts As New List(Of String)
            Dim strTab As String = Nothing
            Dim strCell As String = Nothing
            Dim texts As List(Of String) = RunDialog(frm, nID,
                Sub(dlg)
                    ' Control names are built from the index name, for example dgvMen,
                    ' lblMenCount, txtMenSearch and btnMenSearch.
                    Dim dgv As DataGridView = Ui.Find(Of DataGridView)(dlg, "dgv" & strIndex)
                    Dim lbl As Label = Ui.Find(Of Label)(dlg, "lbl" & strIndex & "Count")
                    ' Each snapshot reads "label/rows", so the label and the grid must agree.
                    Dim count As Action = Sub() counts.Add(lbl.Text & "/" & dgv.Rows.Count)
                    ' The dialog opens on the tab of the command that was clicked.
                    strTab = Ui.Find(Of TabControl)(dlg, "tabIndices").SelectedTab.Name
                    count()
                    ' A wildcard in the text matches only itself, so nothing is left to display.
                    Ui.Find(Of TextBox)(dlg, "txt" & strIndex & "Search").Text = "ب*ن"
                    Press(dlg, "btn" & strIndex & "Search")
                    count()
                    ' Display with the grid empty gives the single message asserted below, and the
                    ' dialog stays open for the next steps.
                    Press(dlg, "btnDisplay")
                    Ui.Find(Of TextBox)(dlg, "txt" & strIndex & "Search").Text = strFilter
                    Press(dlg, "btn" & strIndex & "Search")
                    count()
                    ' Unsearch restores the whole index; the filter is applied again so that nRow
                    ' refers to a row of the filtered list.
                    Press(dlg, "btn" & strIndex & "Unsearch")
                    count()
                    Press(dlg, "btn" & strIndex & "Search")
                    dgv.CurrentCell = dgv.Rows(nRow).Cells(1)
                    ' The text column is read through FormattedValue, the text the user sees in
                    ' the grid.
                    strCell = CStr(dgv.CurrentRow.Cells("dgvc" & strIndex & "Text").FormattedValue)
                    Application.DoEvents()
                    Press(dlg, "btnDisplay")
                End Sub)
            Assert.Equal("tpIndices" & strIndex, strTab)
            ' The grid shows the entry's text: the title ends with it.
            Assert.Equal(strTitle.Substring(strTitle.IndexOf(": ") + 2), strCell)
            ' Snapshots in order: whole index, after the wildcard filter (0/0), after the real
            ' filter, after unsearch.
            Assert.Equal(New String() {nCount & "/" & nCount, "0/0", nFiltered & "/" & nFiltered, nCount & "/" & nCount}, counts.ToArray())
            Assert.Equal(New String() {"معذرة، لا توجد نتائج لهذا العنصر"}, texts.ToArray())
            Dim child As Form = frm.ActiveMdiChild
            Assert.Equal(strTitle, child.Text)
            Assert.Equal(strBooks.Split("|"c), ResultBooks(child))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TheOtherIndicesLoadWhenTheirTabIsChosen()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim counts As New List(Of String)
            RunDialog(frm, 10301,
                Sub(dlg)
                    Dim tab As TabControl = Ui.Find(Of TabControl)(dlg, "tabIndices")
                    For Each strIndex As String In New String() {"Men", "Women"}
                        ' Selecting a tab is what loads that index; DoEvents lets the loading
                        ' finish before counting.
                        tab.SelectedTab = tab.TabPages("tpIndices" & strIndex)
                        Application.DoEvents()
                        counts.Add(tab.SelectedTab.Text & " " & Ui.Find(Of Label)(dlg, "lbl" & strIndex & "Count").Text & "/" & Ui.Find(Of DataGridView)(dlg, "dgv" & strIndex).Rows.Count)
                    Next
                    Press(dlg, "btnCancel")
                End Sub)
            Assert.Equal(New String() {"الرجال 6/6", "النساء 3/3"}, counts.ToArray())
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AnEntryCitedNowhereShowsTheMessage()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim texts As List(Of String) = RunDialog(frm, 10305,
                Sub(dlg)
                    Dim dgv As DataGridView = Ui.Find(Of DataGridView)(dlg, "dgvWomen")
                    ' Row 2 of the women's index is an entry no passage cites, so Display gives
                    ' the message and opens nothing.
                    dgv.CurrentCell = dgv.Rows(2).Cells(1)
                    Application.DoEvents()
                    Press(dlg, "btnDisplay")
                    ' The dialog stays open after the message, so Cancel closes it.
                    Press(dlg, "btnCancel")
                End Sub)
            Assert.Equal(New String() {"معذرة، لا توجد نتائج لهذا العنصر"}, texts.ToArray())
            Assert.Empty(frm.MdiChildren)
        Finally
            frm.Close()
        End Try
    End Sub
End Class
