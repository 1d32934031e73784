Imports System.Drawing
Imports System.IO

''' <summary>
''' Exercises the books dialog against the four-book test data: the count label, the name filter,
''' the grouping modes, the details box and Display.
''' </summary>
Public Class ReadingBooksDialogTests
    <Fact>
    Public Sub FiltersGroupsShowsDetailsAndOpensTheChosenBook()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Ui.InDialog(Sub() Ui.Click(frm, 10201),
                Sub(dlg)
                    ' Rows and groups are read from the ListView hosted inside the report control,
                    ' while the report's own Rows collection is used only to change the selection.
                    Dim rc As AxXtremeReportControl.AxReportControl = Ui.Find(Of AxXtremeReportControl.AxReportControl)(dlg, "rcBooks")
                    Dim lv As ListView = rc.Controls.OfType(Of ListView)().First()
                    Dim lblCount As Label = Ui.Find(Of Label)(dlg, "lblCount")
                    Dim txtInfo As TextBox = Ui.Find(Of TextBox)(dlg, "txtBookInfo")
                    Dim txtSearch As TextBox = Ui.Find(Of TextBox)(dlg, "txtBooksSearch")
                    Dim btnUnsearch As Button = Ui.Find(Of Button)(dlg, "btnBooksUnsearch")
                    ' Re-evaluated on every call, so each assertion sees the list as it stands
                    ' after the last action.
                    Dim names As Func(Of String()) = Function() lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()

                    ' The count label holds the number of listed books as text and follows the
                    ' filter, going from 4 to 2 and back to 4 below.
                    Assert.Equal("4", lblCount.Text)
                    Assert.Equal(New String() {"جامع الآداب", "مختصر السنن", "تفسير الآيات الميسر", "شرح جامع الآداب"}, names())
                    ' The first book is chosen and its details shown, hidden columns (parts, publisher) included.
                    Assert.Equal("اسم االمرجع: جامع الآداب" & vbCrLf & "اسم المؤلف: عبد الله بن محمد الأمثل" & vbCrLf &
                                 "موضوع المرجع: متون الحديث" & vbCrLf & "عدد الأجزاء: 2" & vbCrLf & "الناشر: دار الأمثلة", txtInfo.Text)

                    ' An empty name is refused; a part of a name keeps the books that hold it.
                    Assert.Equal(New String() {"معذرة، يجب ادخال نص البحث اولاً"}, TestEnv.Messages(Sub() Ui.Find(Of Button)(dlg, "btnBooksSearch").PerformClick()).ToArray())
                    ' Filtering is by substring: "جامع" keeps the first and fourth names, which
                    ' both contain it, and drops the other two.
                    txtSearch.Text = "جامع"
                    Ui.Find(Of Button)(dlg, "btnBooksSearch").PerformClick()
                    Assert.Equal(New String() {"جامع الآداب", "شرح جامع الآداب"}, names())
                    Assert.Equal("2", lblCount.Text)
                    ' The unsearch button is visible only while a filter is applied; pressing it
                    ' restores all four rows and hides the button again.
                    Assert.True(btnUnsearch.Visible)
                    btnUnsearch.PerformClick()
                    Assert.Equal(4, lv.Items.Count)
                    Assert.Equal("4", lblCount.Text)
                    Assert.False(btnUnsearch.Visible)

                    ' Subject grouping gives three headers for four books, so two books share one
                    ' subject; each header carries the "التصنيف: " prefix.
                    Ui.Find(Of RadioButton)(dlg, "rbtnGroupingSubject").Checked = True
                    Assert.Equal(New String() {"التصنيف: التفسير", "التصنيف: شروح الحديث", "التصنيف: متون الحديث"},
                                 lv.Groups.Cast(Of ListViewGroup)().Select(Function(g) g.Header).ToArray())
                    ' Author grouping gives one group per book and reorders the rows, moving the
                    ' second book to the top, so the row order follows the groups.
                    Ui.Find(Of RadioButton)(dlg, "rbtnGroupingAuthor").Checked = True
                    Assert.Equal(New String() {"مختصر السنن", "جامع الآداب", "تفسير الآيات الميسر", "شرح جامع الآداب"}, names())
                    Assert.Equal(4, lv.Groups.Count)

                    ' Choosing another book shows its details; Display opens it.
                    rc.Rows.Row(3).Selected = True
                    ' Selection is changed through the report control, and DoEvents lets the
                    ' selection handling refresh the details box before it is read.
                    Application.DoEvents()
                    Assert.StartsWith("اسم االمرجع: شرح جامع الآداب" & vbCrLf & "اسم المؤلف: يحيى بن عمر الشارح", txtInfo.Text)
                    ' Display opens the chosen book, and the checks after InDialog inspect the
                    ' child window it created.
                    Ui.Find(Of Button)(dlg, "btnDisplay").PerformClick()
                End Sub)
            ' Single also fails unless exactly one child window was opened.
            Dim child As Form = frm.MdiChildren.Single()
            Assert.Equal("شرح جامع الآداب", child.Text)
            Assert.Contains("قوله: يلتمس، أي يطلب", Ui.BodyText(child))
        Finally
            frm.Close()
        End Try
    End Sub
End Class

''' <summary>
''' Covers the reading window of the first book: stepping between paragraphs, part and page jumps,
''' the index tree, the diacritics toggle, copying, comments and favorites. Each test reaches the
''' book through the same dialog path a user takes.
''' </summary>
Public Class ReadingBookWindowTests
    ''' <summary>Opens the first book of the books dialog, as a user does.</summary>
    Private Shared Function OpenFirstBook(ByVal frm As LibraryApp.frmMain) As Form
        TestEnv.WithDialogs(Sub() Ui.Click(frm, 10201),
                            Sub(dlg)
                                Application.DoEvents()
                                Ui.Find(Of Button)(dlg, "btnDisplay").PerformClick()
                            End Sub)
        ' Single makes the helper itself fail if the dialog did not open exactly one child.
        Return frm.MdiChildren.Single()
    End Function


    ''' <summary>
    ''' Items(name) returns Nothing for an unknown name, so a misspelt item name surfaces as a
    ''' NullReferenceException in the caller.
    ''' </summary>
    Private Shared Function Item(ByVal child As Form, ByVal strName As String) As ToolStripItem
        Return Ui.Find(Of ToolStrip)(child, "tsParagraph").Items(strName)
    End Function

    ''' <summary>Clicks a button of the book window's toolbar; gives the messages it shows.</summary>
    Private Shared Function Press(ByVal child As Form, ByVal strName As String) As List(Of String)
        Return TestEnv.Messages(Sub()
                                    ' DoEvents runs inside the recorded action so that the work
                                    ' the click triggers, including any message box, has finished
                                    ' before recording stops.
                                    Item(child, strName).PerformClick()
                                    Application.DoEvents()
                                End Sub)
    End Function

    ''' <summary>
    ''' Both boxes are filled as raw text with no checking, so invalid input reaches the window, and
    ''' the messages it shows are returned.
    ''' </summary>
    Private Shared Function JumpTo(ByVal child As Form, ByVal strPart As String, ByVal strPage As String) As List(Of String)
        Item(child, "tstbPart").Text = strPart
        Item(child, "tstbPage").Text = strPage
        Return Press(child, "tsbDocSearchPartPage")
    End Function

    <Fact>
    Public Sub StepsThroughParagraphsAndStopsAtEitherEnd()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim child As Form = OpenFirstBook(frm)
            Assert.Contains("هذا كتاب جمعنا فيه أحاديث في العلم", Ui.BodyText(child))
            ' At the first paragraph, Prev shows one message instead of moving.
            Assert.Equal(New String() {"هذه أول وثيقة لا يوجد سابق لها"}, Press(child, "tsbDocPrev").ToArray())
            ' The text stays in place while the message is shown and after it.
            Assert.Contains("هذا كتاب جمعنا فيه", Ui.BodyText(child))
            ' An empty message list means the step happened without complaint.
            Assert.Empty(Press(child, "tsbDocNext"))
            Assert.Contains("باب فضل العلم", Ui.BodyText(child))
            Assert.Empty(Press(child, "tsbDocPrev"))
            Assert.Contains("هذا كتاب جمعنا فيه", Ui.BodyText(child))

            ' Part 2, page 2 holds the last paragraph, so Next then reports the end and the text
            ' stays put.
            Assert.Empty(JumpTo(child, "2", "2"))
            Assert.Contains("باب الصدق", Ui.BodyText(child))
            Assert.Equal(New String() {"هذه آخر وثيقة لا يوجد تالي لها"}, Press(child, "tsbDocNext").ToArray())
            Assert.Contains("باب الصدق", Ui.BodyText(child))
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub JumpsToPartAndPage()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim child As Form = OpenFirstBook(frm)
            ' A newly opened book shows part 1, page 1 in the jump boxes.
            Assert.Equal("1", Item(child, "tstbPart").Text)
            Assert.Equal("1", Item(child, "tstbPage").Text)
            ' Each rejected jump yields exactly one message: a non-digit part, an empty page, and
            ' part 3 in a book whose details list 2 parts.
            Assert.Equal(New String() {"معذرة، يجب إدخال رقم فى خانة الجزء"}, JumpTo(child, "أ", "1").ToArray())
            Assert.Equal(New String() {"معذرة، يجب إدخال رقم فى خانة الصفحة"}, JumpTo(child, "1", "").ToArray())
            Assert.Equal(New String() {"معذرة، لا يوجد جزء او صفحة بهذه الأرقام فى هذا الكتاب"}, JumpTo(child, "3", "1").ToArray())
            ' The rejected jumps leave the opening paragraph on display.
            Assert.Contains("هذا كتاب جمعنا فيه", Ui.BodyText(child))

            ' A page shows its first paragraph; a page inside a paragraph's span shows that paragraph.
            Assert.Empty(JumpTo(child, "1", "3"))
            Assert.Contains("فصل في النية", Ui.BodyText(child))
            ' Page 4 lies within the span of the paragraph that begins on page 3, so that
            ' paragraph is shown and the page box is set back to 3, its first page.
            Assert.Empty(JumpTo(child, "1", "4"))
            Assert.Contains("فصل في الذكر", Ui.BodyText(child))
            Assert.Equal("3", Item(child, "tstbPage").Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub HidesDiacriticsAndCopiesTheText()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim child As Form = OpenFirstBook(frm)
            Press(child, "tsbDocNext")
            ' Diacritics are shown by default, and the toggle displays the same words with the
            ' marks removed.
            Assert.Contains("مَنْ سَلَكَ طَرِيقًا", Ui.BodyText(child))
            Press(child, "tsbDocShowHideDiac")
            Assert.Contains("من سلك طريقا", Ui.BodyText(child))
            ' It stays off for the next paragraph, and comes back when the button is clicked again.
            Press(child, "tsbDocNext")
            Assert.Contains("طلب العلم فريضة على كل مسلم", Ui.BodyText(child))
            Press(child, "tsbDocShowHideDiac")
            Assert.Contains("طَلَبُ الْعِلْمِ فَرِيضَةٌ", Ui.BodyText(child))

            ' Clearing first ensures the text compared afterwards comes from this copy, which must
            ' equal the body's plain text exactly.
            Clipboard.Clear()
            Press(child, "tsbDocCopy")
            Assert.Equal(Ui.BodyText(child), Clipboard.GetText())
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub IndexTreeFollowsTheTextAndOpensTheChosenItem()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim child As Form = OpenFirstBook(frm)
            Dim tree As TreeView = Ui.Find(Of TreeView)(child, "tvIndex")
            ' At start only the two top-level entries are present.
            Assert.Equal(New String() {"كتاب العلم", "كتاب الأدب"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            ' The deepest item that holds the paragraph is selected.
            Assert.Equal("باب فضل العلم", tree.SelectedNode.Text)
            JumpTo(child, "1", "4")
            ' The tree follows jumps as well as the first display, selecting the item that holds
            ' the paragraph on page 4.
            Assert.Equal("فصل في الذكر", tree.SelectedNode.Text)

            ' A closed branch loads its items when it opens.
            tree.Nodes(1).Expand()
            Assert.Equal(New String() {"باب الرفق", "باب الكلمة الطيبة", "باب الصدق"}, tree.Nodes(1).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
            ' Setting SelectedNode from code raises the same selection events as a user click;
            ' DoEvents lets the window load that item's paragraph before the body and part box are
            ' read.
            tree.SelectedNode = tree.Nodes(1).Nodes(1)
            Application.DoEvents()
            Assert.Contains("باب الكلمة الطيبة", Ui.BodyText(child))
            ' The chosen item belongs to part 2, so the part box follows the displayed paragraph.
            Assert.Equal("2", Item(child, "tstbPart").Text)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SavesCancelsAndDeletesAComment()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim child As Form = OpenFirstBook(frm)
            ' Comments are saved in this XML file under the application folder and read back here
            ' to check what was written.
            Dim strFile As String = Path.Combine(Application.StartupPath, "Data", "Comments.xml")
            ' The comment pane starts hidden; the toolbar toggle shows it, empty for the opening
            ' paragraph.
            Press(child, "tsbDocShowHideComment")
            Dim pane As Form = Ui.Find(Of Form)(child, "frmPaneComment")
            Assert.True(pane.Visible)
            Dim txt As TextBox = Ui.Find(Of TextBox)(pane, "txtComment")
            Dim ts As ToolStrip = Ui.Find(Of ToolStrip)(pane, "tsComment")
            Assert.Equal("", txt.Text)

            txt.Text = "تعليق على المقدمة"
            ts.Items("tsbSave").PerformClick()
            ' Saving writes to the file straight away, so it can be read with no further step.
            Assert.Contains("<Comment>تعليق على المقدمة</Comment>", File.ReadAllText(strFile))
            txt.Text = "تعليق لم يحفظ"
            ' Cancel discards the unsaved edit and brings back the last saved text.
            ts.Items("tsbCancel").PerformClick()
            Assert.Equal("تعليق على المقدمة", txt.Text)
            txt.Text = ""
            ' Saving an empty text removes the earlier comment from the file.
            ts.Items("tsbSave").PerformClick()
            Assert.DoesNotContain("تعليق على المقدمة", File.ReadAllText(strFile))

            ' The next paragraph brings its stored comment, and the toolbar button shows that it has one.
            Press(child, "tsbDocNext")
            Assert.Equal("حديث جامع في فضل طلب العلم", txt.Text)
            ' Yellow on the toggle marks that the current paragraph has a stored comment.
            Assert.Equal(Color.Yellow, Item(child, "tsbDocShowHideComment").BackColor)
        Finally
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AddsTheParagraphToAFavoritesList()
        Dim frm As LibraryApp.frmMain = Ui.StartMainWindow()
        Try
            Dim child As Form = OpenFirstBook(frm)
            ' Two steps forward reach paragraph 3, the one whose favorite entry is checked below.
            Press(child, "tsbDocNext")
            Press(child, "tsbDocNext")
            Ui.InDialog(Sub() Item(child, "tsbFavoritesAdd").PerformClick(),
                                Sub(dlg)
                                    Dim lst As ListBox = Ui.Find(Of ListBox)(dlg, "lstFavorites")
                                    ' The list named "عام" comes first and is the one chosen.
                                    Assert.Equal("عام", lst.GetItemText(lst.Items(0)))
                                    lst.SelectedIndex = 0
                                    Ui.Find(Of Button)(dlg, "btnOk").PerformClick()
                                End Sub)
            Dim ds As New DataSet()
            ds.ReadXml(Path.Combine(Application.StartupPath, "Data", "Favorites.xml"))
            ' The saved entry is found by its key and must record list 1, book 1, paragraph 3,
            ' with the section heading and the paragraph text stored beside it.
            Dim row As DataRow = ds.Tables("FavoritesDetails").Rows.Find("1,1,3")
            Assert.Equal(New Object() {1, 1, 3, "باب طلب العلم"}, New Object() {row("FavoriteID"), row("BookID"), row("ParagraphID"), row("Section")})
            Assert.StartsWith("باب طلب العلم عن أنس بن مالك", CStr(row("Paragraph")))
        Finally
            frm.Close()
        End Try
    End Sub
End Class
