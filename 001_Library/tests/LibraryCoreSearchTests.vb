Imports Library

''' <summary>Text, subject and index searches as frmDlgSearch and frmDlgIndices drive them.</summary>
Public Class LibraryCoreSearchTests
    ''' <summary>The books of a shipped scope, chosen as the dialogs' scope combo chooses it.</summary>
    Private Shared Function ScopeBooks(ByVal nScopeID As Integer) As Integer()
        ' Scopes is shared through TestEnv.Library. The position is moved to the scope's row to
        ' read its books, then put back at 0 so later tests find the first scope current.
        Dim scopes As Scopes = TestEnv.Library.Scopes
        scopes.ScopesBindingSource.Position = scopes.ScopesFindByID(nScopeID)
        ' Assigning to the function name sets the result but lets the next line still run, so the
        ' position is reset before returning.
        ScopeBooks = scopes.GetCurrentScopeBooks()
        scopes.ScopesBindingSource.Position = 0
    End Function

    ''' <summary>
    ''' Each row runs one unscoped search, with an empty book array, and compares the matching IDs
    ''' joined by commas; an empty string means nothing matched. For Ordered and Semiordered, the
    ''' same two words swapped find nothing. For Exact, the plain word finds 403 while its voweled
    ''' form finds 103, and Semiexact finds both.
    ''' </summary>
    <Theory>
    <InlineData("الحجر", EngineSearchOrder.Disordered, EngineSearchTypes.Exact, "102,206,404")>
    <InlineData("فريضة", EngineSearchOrder.Disordered, EngineSearchTypes.Exact, "403")>
    <InlineData("فريضة", EngineSearchOrder.Disordered, EngineSearchTypes.Semiexact, "103,403")>
    <InlineData("فَرِيضَةٌ", EngineSearchOrder.Disordered, EngineSearchTypes.Exact, "103")>
    <InlineData("ذكر", EngineSearchOrder.Disordered, EngineSearchTypes.Exact, "")>
    <InlineData("ذكر", EngineSearchOrder.Disordered, EngineSearchTypes.Stem, "105,301")>
    <InlineData("ذكر", EngineSearchOrder.Disordered, EngineSearchTypes.Root, "105,301")>
    <InlineData("ذكر", EngineSearchOrder.Disordered, EngineSearchTypes.Affix, "105,301")>
    <InlineData("طلب العلم", EngineSearchOrder.Ordered, EngineSearchTypes.Exact, "103,201,402,403")>
    <InlineData("العلم طلب", EngineSearchOrder.Ordered, EngineSearchTypes.Exact, "")>
    <InlineData("العلم طلب", EngineSearchOrder.Disordered, EngineSearchTypes.Exact, "103,201,402,403")>
    <InlineData("الحث العلم", EngineSearchOrder.Semiordered, EngineSearchTypes.Exact, "402")>
    <InlineData("العلم الحث", EngineSearchOrder.Semiordered, EngineSearchTypes.Exact, "")>
    <InlineData("خير الأمور أوسطها", EngineSearchOrder.Ordered, EngineSearchTypes.Semiexact, "206,406")>
    <InlineData("الحث على الصبر", EngineSearchOrder.Ordered, EngineSearchTypes.Exact, "")>
    Public Sub TextSearchFindsTheRecordsHoldingTheWords(ByVal strText As String, ByVal order As EngineSearchOrder, ByVal type As EngineSearchTypes, ByVal strIDs As String)
        ' TestEnv.Column joins the result's IDs with commas, in the order the search gives them.
        Assert.Equal(strIDs, TestEnv.Column(TestEnv.Library.TextSearch(strText, order, type, New Integer() {})))
    End Sub

    <Fact>
    Public Sub TextSearchKeepsToTheScopeGivesBriefsAndHighlightsTheDocument()
        ' ScopeBooks(2) limits the search to that scope's books, which drops record 404 found by
        ' the unscoped search above.
        Dim search As ISearch = TestEnv.Library.TextSearch("الحجر", EngineSearchOrder.Disordered, EngineSearchTypes.Exact, ScopeBooks(2))
        Assert.Equal("102,206", TestEnv.Column(search))
        Assert.Contains("الحجر", search.Description)
        ' Row 0 is record 102, which the getters give as book 1, its name, and paragraph 2.
        Assert.Equal(New Object() {1, "جامع الآداب", 2}, New Object() {search.GetBookID(0), search.GetBookName(0), search.GetParagraphID(0)})
        ' 15 words, without markup or diacritics.
        Dim strBrief As String = search.GetTextDataBrief(0)
        Assert.Equal("باب فضل العلم في هذا الباب فضل العلم وفيه آداب الطلب. عن أبي هريرة رضي", strBrief)
        Assert.Equal("قال المصنف: قولهم العلم في الصغر كالنقش على الحجر وقولهم خير الأمور أوسطها كلمتان مشهورتان", search.GetTextDataBrief(1))

        ' frmChildBook.LoadBySearch: the document highlights the words in the texts that hold them.
        Dim doc As Document = TestEnv.Library.CreateDocument(search.GetBookID(0), LibraryApp.Program.LibraryXSLTransform)
        ' Search is set before LoadParagraph, so the loaded text marks the searched word with
        ' Highlight.
        doc.Search = search
        Assert.True(doc.LoadParagraph(search.GetParagraphID(0)))
        Assert.Contains("كالنقش على <Highlight>الحجر</Highlight></Famous>", doc.GetTextXML())
        Assert.Contains("<span class=""Highlight"" id=""Highlight"">الحجر</span>", doc.GetTextHTML())
        ' Paragraph 1 doesn't hold the word, so the same document with the same Search adds no
        ' Highlight there.
        Assert.True(doc.LoadParagraph(1))
        Assert.Contains("كتاب العلم", doc.GetTextXML())
        Assert.DoesNotContain("Highlight", doc.GetTextXML())
    End Sub

    <Fact>
    Public Sub SubjectsSearchFindsThePassagesBetweenASubjectsValues()
        ' The tree gets its nodes through a TreeDataProvider over the subjects result set;
        ' TreeLoad builds the top-level nodes from it.
        Dim tree As New TreeViewCustom.TreeViewStrategy
        Dim provider As New TreeDataProvider With {.ResultSetTree = TestEnv.Library.SubjectsTreeLoad()}
        tree.DataSource = provider
        tree.TreeLoad()
        Assert.Equal(New String() {"العلم", "العبادات", "الأخلاق"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        ' A subject is searched by its title together with the LeftValue and RightValue read from
        ' its node; the passages between those two values belong to it.
        Dim search = Function(node As TreeNode, books As Integer()) TestEnv.Library.SubjectsSearch(node.Text, _
            tree.TreeGetNodeData(node, "LeftValue")(0), tree.TreeGetNodeData(node, "RightValue")(0), books)

        ' Node 2 is the third top-level subject. Its rows are compared in the order the search
        ' gives them, which is not sorted by paragraph.
        Dim result As ISearch = search(tree.Nodes(2), New Integer() {})
        Assert.Equal("203,106,204,405", TestEnv.Column(result, "ParagraphID"))
        Assert.Contains("الأخلاق", result.Description)
        ' The row holds the pages-table id; its book's table gives the paragraph.
        Assert.Equal(New Object() {4, "شرح جامع الآداب", 5}, New Object() {result.GetBookID(3), result.GetBookName(3), result.GetParagraphID(3)})
        ' Limited to scope 2, the fourth row, the one from book 4, drops out.
        Assert.Equal("203,106,204", TestEnv.Column(search(tree.Nodes(2), ScopeBooks(2)), "ParagraphID"))
        ' Node 5 is reached through the provider's FindByID. A subject with no passages gives a
        ' result with zero rows, not Nothing.
        Assert.Equal(0, search(provider.FindByID(tree, 5), New Integer() {}).RowsCount)

        ' A document given the result highlights the title, without its bracketed part, in headings only.
        result = search(tree.Nodes(0), New Integer() {})
        Assert.Equal("102,401,103,201", TestEnv.Column(result, "ParagraphID"))
        ' Position marks the row that the document is then loaded from: row 3, paragraph 201.
        result.Position = 3
        Dim doc As Document = TestEnv.Library.CreateDocument(result.GetBookID(3), LibraryApp.Program.LibraryXSLTransform)
        doc.Search = result
        Assert.True(doc.LoadParagraph(result.GetParagraphID(3)))
        Dim strXML As String = doc.GetTextXML()
        ' The heading carries the highlighted title, while the same words in the body still read
        ' as one unbroken run, with no Highlight inserted.
        Assert.Contains("<رأس><Highlight>كتاب العلم</Highlight></رأس>", strXML)
        Assert.Contains("طلب العلم والرحلة", strXML)
    End Sub

    <Fact>
    Public Sub IndexSearchFindsThePassagesCitingTheEntry()
        ' GetIndices gives the three index types in this order, which the positions 0, 1 and 2
        ' used below rely on.
        Dim indices As IIndex() = TestEnv.Library.GetIndices()
        Assert.Equal(New IndicesTypes() {IndicesTypes.Verses, IndicesTypes.Men, IndicesTypes.Women}, indices.Select(Function(i) i.Type).ToArray())
        Assert.Equal("الآيات", indices(0).Name)

        Dim verses As IIndex = indices(0)
        ' Load returns the number of entries, 5 for the verses index.
        Assert.Equal(5, verses.Load())
        ' The filtered view is what the dialog's grid shows and Position points into.
        Assert.Equal(2, verses.Filter("رب"))
        ' Position 0 is the first of the two filtered entries, not the first of all five.
        verses.Position = 0
        Assert.Equal("وقل رب زدني علما", verses.SelectedItemGetText())
        ' An empty book array searches every book; scope 2 keeps only record 101.
        Assert.Equal("101,302", TestEnv.Column(verses.SelectedItemSearch(New Integer() {})))
        Assert.Equal("101", TestEnv.Column(verses.SelectedItemSearch(ScopeBooks(2))))
        ' An empty filter shows all five entries again and returns their count.
        Assert.Equal(5, verses.Filter(""))
        verses.Position = 1
        ' Entry 1 is cited nowhere, so its search has no rows.
        Assert.Equal(0, verses.SelectedItemSearch(New Integer() {}).RowsCount)

        ' Men and women: the two reference templates of an entry.
        indices(1).Load()
        ' Position is set after Load; SelectedItemSearch searches for the entry at that position.
        indices(1).Position = 0
        Assert.Equal("102,107,202,205,402", TestEnv.Column(indices(1).SelectedItemSearch(New Integer() {})))
        indices(2).Load()
        ' The filter leaves one entry of this index, cited only by record 108.
        Assert.Equal(1, indices(2).Filter("أم"))
        indices(2).Position = 0
        Assert.Equal("108", TestEnv.Column(indices(2).SelectedItemSearch(New Integer() {})))
    End Sub
End Class
