Imports System.Text.RegularExpressions
Imports Library

''' <summary>The library core on the sample data, through the facade as Program creates it.</summary>
Public Class LibraryCoreTests
    ''' <summary>
    ''' Matches the Arabic diacritic marks from U+064B to U+0652. It is used to show that the text
    ''' comes out with none of them.
    ''' </summary>
    Private Shared ReadOnly s_reDiacs As New Regex("[\u064B-\u0652]")

    <Fact>
    Public Sub LicenceRefusesEveryKeyWithAStatusText()
        ' Three keys are tried, each on a fresh HELicense, so nothing from one check carries into
        ' the next.
        For Each strKey As String In New String() {"YOUR_ENGINE_LICENSE_KEY", "", "1"}
            Dim license As New EngineShellComLib.HELicense
            Assert.NotEqual(1, license.CheckLicense(strKey))
            Assert.NotEqual("", license.StatusText)
        Next
    End Sub

    <Fact>
    Public Sub BooksAreListedWithoutTheHiddenOnesAndFilteredByName()
        Dim books As ResultSetList = TestEnv.Library.BooksLoad()
        ' BooksLoad leaves the hidden books out, so only IDs 1 to 4 are listed, in this row order.
        Assert.Equal(New Integer() {1, 2, 3, 4}, books.DataTable.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToArray())
        ' frmDlgBooks reads the columns by position: name 1, author 2, subject 7, parts 8.
        Assert.Equal("جامع الآداب", books(0, 1))
        Assert.Equal("متون الحديث", books(0, 7))
        ' The parts count goes through CInt, so the column's stored numeric type does not affect
        ' the compare.
        Assert.Equal(2, CInt(books(0, 8)))

        ' The filter is set on the list's BindingSource; a name holding the text keeps books 1 and
        ' 4.
        TestEnv.Library.BooksBindingSourceFilterCustom(books.BindingSource, "جامع")
        Assert.Equal(New Integer() {1, 4}, books.BindingSource.Cast(Of DataRowView)().Select(Function(r) CInt(r("ID"))).ToArray())
        ' A quote stays inside the filter's literal, and a wildcard matches only itself.
        TestEnv.Library.BooksBindingSourceFilterCustom(books.BindingSource, "جامع'")
        Assert.Equal(0, books.BindingSource.Count)
        TestEnv.Library.BooksBindingSourceFilterCustom(books.BindingSource, "جامع*الآداب")
        Assert.Equal(0, books.BindingSource.Count)
        ' An empty text removes the filter, and all four books show again.
        TestEnv.Library.BooksBindingSourceFilterCustom(books.BindingSource, "")
        Assert.Equal(4, books.BindingSource.Count)

        Dim strDisplay As String = "", strValue As String = ""
        ' BooksLoadTable gives back the display and value column names through its ByRef
        ' arguments, for a list control to bind by.
        Dim table As DataTable = TestEnv.Library.BooksLoadTable(strDisplay, strValue)
        Assert.Equal("BookName", strDisplay)
        Assert.Equal("ID", strValue)
        ' This table comes in another order than BooksLoad, 3, 1, 4, 2, read through the value
        ' column name it returned.
        Assert.Equal(New Integer() {3, 1, 4, 2}, table.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(strValue))).ToArray())
    End Sub

    <Fact>
    Public Sub BookTreeLoadsOnExpandAndFindsItsNodes()
        Dim tree As New TreeViewCustom.TreeViewStrategy
        ' The provider wraps book 1's tree result set. TreeLoad builds only the top level and
        ' leaves a dummy child under each node that has children, to be loaded on expand.
        Dim provider As New TreeDataProvider With {.ResultSetTree = TestEnv.Library.BookTreeLoad(1)}
        tree.DataSource = provider
        tree.TreeLoad()
        Assert.Equal(New String() {"كتاب العلم", "كتاب الأدب"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        Dim root As TreeViewCustom.TreeNodeBase = tree.Nodes(0)
        Assert.True(root.HasDummyNode)
        ' Top-level nodes use image 0 and their children image 1.
        Assert.Equal(0, root.ImageIndex)

        ' Expand replaces the dummy with the children read for this node; a child that has
        ' children of its own gets a dummy in turn.
        root.Expand()
        Assert.Equal(New String() {"باب فضل العلم", "باب طلب العلم", "باب النية والذكر"}, root.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        Assert.Equal(1, root.Nodes(0).ImageIndex)
        Assert.True(CType(root.Nodes(2), TreeViewCustom.TreeNodeBase).HasDummyNode)

        ' A node under a branch not yet expanded: the branch is loaded on the way.
        Dim node As TreeNode = provider.FindByID(tree, 6)
        Assert.Equal("فصل في الذكر", node.Text)
        ' Node 6 sits under node 4, whose IDFrom and IDTo are 4 and 5.
        Assert.Equal(4, CInt(node.Parent.Tag))
        ' An ID in no node gives Nothing.
        Assert.Null(provider.FindByID(tree, 99))
        ' TreeGetNodeData reads several named columns at once, in the order asked.
        Assert.Equal(New Object() {4, 5}, tree.TreeGetNodeData(node.Parent, "IDFrom", "IDTo"))

        ' FindByText goes on after the given node; TreeFindByText after the selected one, then from the top.
        Assert.Equal(2, CInt(provider.FindByText(tree, "باب", Nothing).Tag))
        ' Searching after the root's third child skips every earlier match and gives the next one,
        ' node 8.
        Assert.Equal(8, CInt(provider.FindByText(tree, "باب", root.Nodes(2)).Tag))
        tree.SelectedNode = tree.TreeFindByText("فصل")
        Assert.Equal(5, CInt(tree.SelectedNode.Tag))
        tree.SelectedNode = tree.TreeFindByText("فصل")
        Assert.Equal(6, CInt(tree.SelectedNode.Tag))
        ' After node 6 there is no further match, so the search starts again from the top and
        ' finds 5.
        Assert.Equal(5, CInt(tree.TreeFindByText("فصل").Tag))
        ' A text found in no node gives Nothing.
        Assert.Null(provider.FindByText(tree, "غائب", Nothing))

        ' The deepest node whose paragraph range holds the paragraph.
        Assert.Same(node, provider.FindByParagraphID(tree, 5))
        ' Paragraph 6 lies outside node 4's range of 4 to 5, so the deepest node holding it is 8.
        Assert.Equal(8, CInt(provider.FindByParagraphID(tree, 6).Tag))
        Assert.Null(provider.FindByParagraphID(tree, 99))

        ' Each book's titles come from its own engine records.
        provider.ResultSetTree = TestEnv.Library.BookTreeLoad(3)
        ' The same provider and tree are reused; TreeLoad rebuilds the nodes from the new result
        ' set.
        tree.TreeLoad()
        Assert.Equal(New String() {"الجزء الأول", "الجزء الثاني"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
    End Sub

    <Fact>
    Public Sub DocumentReadsParagraphsAndStopsAtTheEnds()
        Dim doc As Document = TestEnv.Library.CreateDocument(1, LibraryApp.Program.LibraryXSLTransform)
        ' A new document has nothing loaded: ID is -1, and neither LoadNext nor LoadPrevious can
        ' move.
        Assert.Equal(-1, doc.ID)
        Assert.False(doc.LoadNext())
        Assert.False(doc.LoadPrevious())

        Assert.True(doc.LoadParagraph(2))
        ' Record 102 is book 1's paragraph 2, on part 1, page 1.
        Assert.Equal(New Integer() {102, 2, 1, 1}, New Integer() {doc.ID, doc.ParagraphID, doc.Part, doc.Page})
        Dim strHTML As String = doc.GetTextHTML()
        Assert.Contains("<p class=""Para"">", strHTML)
        Assert.Contains("باب فضل العلم", strHTML)
        Assert.Contains("مَنْ", strHTML)
        ' The HTML is the transform's output, so the root element of the source XML does not
        ' appear in it.
        Assert.DoesNotContain("<DocRoot", strHTML)
        Assert.False(doc.LoadParagraph(99))
        ' A failed load leaves the document on the paragraph it had.
        Assert.Equal(2, doc.ParagraphID)

        ' Setting IsDiacRemoved changes the next GetTextHTML without a reload.
        doc.IsDiacRemoved = True
        strHTML = doc.GetTextHTML()
        Assert.Contains("فيه علما سهل الله له به طريقا", strHTML)
        Assert.False(s_reDiacs.IsMatch(strHTML))
        ' The brief: the first 50 of the paragraph's 55 words, without markup or diacritics.
        Dim strBrief As String = doc.ParagraphBrief
        Assert.StartsWith("باب فضل العلم في هذا الباب فضل العلم", strBrief)
        Assert.Contains("من سلك طريقا", strBrief)
        Assert.DoesNotContain("لا يعلمون", strBrief)
        Assert.DoesNotContain("<", strBrief)

        ' Paragraph 1 is the book's first, so a second LoadPrevious fails; paragraph 8 is its
        ' last, so LoadNext fails there.
        Assert.True(doc.LoadPrevious())
        Assert.Equal(1, doc.ParagraphID)
        Assert.False(doc.LoadPrevious())
        Assert.True(doc.LoadParagraph(7))
        Assert.True(doc.LoadNext())
        Assert.Equal(8, doc.ParagraphID)
        Assert.False(doc.LoadNext())

        ' A page gives its first paragraph; a page that the book lacks loads nothing.
        Assert.True(doc.LoadPartPage(1, 3))
        ' Page 3 of part 1 starts with paragraph 4.
        Assert.Equal(4, doc.ParagraphID)
        Assert.False(doc.LoadPartPage(1, 9))
        ' The book has no part 3. As with the missing page, the failed loads keep paragraph 4.
        Assert.False(doc.LoadPartPage(3, 1))
        Assert.Equal(4, doc.ParagraphID)

        ' The same document reads another book (frmChildBook.LoadByBookandParagraph).
        doc.BookID = 2
        ' After BookID changes, the paragraph number is read in book 2, which gives record 201.
        Assert.True(doc.LoadParagraph(1))
        Assert.Equal(201, doc.ID)
        Assert.Contains("باب ما جاء في طلب العلم", doc.GetTextHTML())
    End Sub

    <Fact>
    Public Sub DocumentInPageModeReadsWholePages()
        Dim doc As Document = TestEnv.Library.CreateDocument(1, LibraryApp.Program.LibraryXSLTransform)
        ' A mode set while nothing is loaded holds for the first load: page 3 of part 1 holds
        ' paragraphs 4 and 5.
        doc.Mode = Document.Modes.Page
        Assert.True(doc.LoadPartPage(1, 3))
        ' doc(1, "ParagraphID") reads the second row of the loaded page, since a load in page mode
        ' can hold several rows.
        Assert.Equal(New Object() {4, 5}, New Object() {doc.ParagraphID, doc(1, "ParagraphID")})
        doc.Mode = Document.Modes.Paragraph
        ' Loaded here in paragraph mode, paragraph 5 becomes the whole of page 3, starting at
        ' paragraph 4, when the mode changes below.
        doc.LoadParagraph(5)
        ' Changing the mode reloads the current place.
        doc.Mode = Document.Modes.Page
        Assert.Equal(New Object() {4, 5}, New Object() {doc.ParagraphID, doc(1, "ParagraphID")})
        Dim strHTML As String = doc.GetTextHTML()
        Assert.Contains("فصل في النية", strHTML)
        Assert.Contains("فصل في الذكر", strHTML)

        ' In page mode LoadNext moves a whole page: after part 1, page 3 comes part 2, page 1,
        ' starting at paragraph 6.
        Assert.True(doc.LoadNext())
        Assert.Equal(New Integer() {2, 1, 6}, New Integer() {doc.Part, doc.Page, doc.ParagraphID})
        Assert.True(doc.LoadPrevious())
        Assert.Equal(New Integer() {1, 3}, New Integer() {doc.Part, doc.Page})
        ' Page 4 exists only through paragraph 5, which runs on to it.
        Assert.True(doc.LoadPartPage(1, 4))
        Assert.Equal(5, doc.ParagraphID)
        ' Page 4 gives paragraph 5 alone, so there is no second row.
        Assert.Null(doc(1, "ParagraphID"))
        Assert.False(doc.LoadPartPage(1, 9))

        Assert.True(doc.LoadParagraph(3))
        ' LoadParagraph in page mode loads the page holding the paragraph, part 1, page 2, where 3
        ' is the first row.
        Assert.Equal(New Integer() {1, 2, 3}, New Integer() {doc.Part, doc.Page, doc.ParagraphID})
        Assert.False(doc.LoadParagraph(99))
        Assert.True(doc.LoadPartPage(1, 1))
        Assert.False(doc.LoadPrevious())
        Assert.True(doc.LoadPartPage(2, 2))
        ' Part 2, page 2 is the last page, just as part 1, page 1 is the first.
        Assert.False(doc.LoadNext())

        doc.Mode = Document.Modes.Paragraph
        ' Back in paragraph mode, only paragraph 8, the first row of the last page, stays loaded.
        Assert.Equal(8, doc.ParagraphID)
        Assert.Null(doc(1, "ParagraphID"))
    End Sub
End Class
