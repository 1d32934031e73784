Imports Library

''' <summary>
''' The text services as frmChildBook and frmPaneAnalysis drive them: Analyze the loaded text,
''' ItemLoad the item of a link (Type$n, n from 1), step, read the rows, select for highlighting.
''' </summary>
Public Class LibraryCoreAnalyzerTests
    Private Shared Function Analyzers(ByVal nBookID As Integer, ByVal nParagraphID As Integer, ByRef doc As Document) As IAnalyzer()
        doc = TestEnv.Library.CreateDocument(nBookID, LibraryApp.Program.LibraryXSLTransform)
        Assert.True(doc.LoadParagraph(nParagraphID))
        Return doc.Analyze()
    End Function

    Private Shared Function Rows(ByVal analyzer As IAnalyzer, ByVal strColumn As String) As String
        Return String.Join(",", Enumerable.Range(0, analyzer.ItemRowsCount).Select(Function(i) analyzer.ItemGet(i, strColumn).ToString()))
    End Function

    <Fact>
    Public Sub AnalyzeFindsTheServicesThatTheTextCites()
        Dim doc As Document = Nothing
        Dim types = Function(a As IAnalyzer()) a.Select(Function(x) x.Type).ToArray()
        Assert.Equal(New AnalyzersTypes() {AnalyzersTypes.AyatTafseer, AnalyzersTypes.HadithTakhreej, AnalyzersTypes.Famous, _
                     AnalyzersTypes.Ghareeb, AnalyzersTypes.Subjects, AnalyzersTypes.HadithSharkh}, types(Analyzers(1, 2, doc)))
        ' Sharkh only for the paragraphs that book 4 explains; nothing where no reference is made.
        Assert.Equal(New AnalyzersTypes() {AnalyzersTypes.HadithTakhreej}, types(Analyzers(1, 4, doc)))
        Assert.Equal(New AnalyzersTypes() {AnalyzersTypes.HadithTakhreej}, types(Analyzers(2, 2, doc)))
        Assert.Empty(Analyzers(4, 2, doc))
    End Sub

    <Fact>
    Public Sub ItemsLoadStepAndFillTheirTextFromTheEngine()
        Dim doc As Document = Nothing
        Dim all As IAnalyzer() = Analyzers(1, 2, doc)
        Dim find = Function(t As AnalyzersTypes) all.First(Function(a) a.Type = t)

        ' The pane shows an item's text when the item's position changes, once per load.
        Dim ghareeb As IAnalyzer = find(AnalyzersTypes.Ghareeb)
        Dim nChanges As Integer = 0
        AddHandler ghareeb.Item_PositionChanged, Sub() nChanges += 1
        Assert.False(ghareeb.ItemLoad(0))
        Assert.False(ghareeb.ItemLoad(3))
        Assert.True(ghareeb.ItemLoad("1"))
        Assert.True(ghareeb.ItemLoad(1))
        Assert.Equal(1, nChanges)
        Assert.Equal("402", Rows(ghareeb, "ID"))
        ' The selected row opens the source book at its paragraph.
        Assert.Equal(New Object() {4, 2}, New Object() {ghareeb.SelectedItemPositionGet("BookID"), ghareeb.SelectedItemPositionGet("ParagraphID")})
        Assert.Contains("سلك، أي دخل ومشى", ghareeb.ItemGet(0, "TextData").ToString())
        Assert.False(ghareeb.IsItemHasPrevious)
        Assert.True(ghareeb.ItemLoadNext())
        Assert.Equal("401", Rows(ghareeb, "ID"))
        Assert.Contains("يلتمس، أي يطلب", ghareeb.ItemGet(0, ColumnsAnalyzerGhareeb.TextData).ToString())
        Assert.False(ghareeb.ItemLoadNext())
        Assert.True(ghareeb.ItemLoadPrevious())
        Assert.Equal("402", Rows(ghareeb, "ID"))
        Assert.False(ghareeb.ItemLoadPrevious())

        Dim tafseer As IAnalyzer = find(AnalyzersTypes.AyatTafseer)
        Assert.True(tafseer.ItemLoad(1))
        Assert.Equal("303", Rows(tafseer, "ID"))
        Assert.Contains("نفي للمساواة", tafseer.ItemGet(0, "TextData").ToString())
        Assert.False(tafseer.ItemLoadNext())

        Dim famous As IAnalyzer = find(AnalyzersTypes.Famous)
        Assert.True(famous.ItemLoad(1))
        ' The rows come in the analyzer's order, by ID.
        Assert.Equal("206,404", Rows(famous, "ID"))
        Assert.Contains("كلمتان مشهورتان", famous.ItemGet(0, "TextData").ToString())
        Assert.Contains("من كلام الحكماء", famous.ItemGet(1, "TextData").ToString())

        ' Takhreej: one query per book of its list, each row's text from its own book.
        Dim takhreej As IAnalyzer = find(AnalyzersTypes.HadithTakhreej)
        Assert.True(takhreej.ItemLoad(1))
        Assert.Equal("102,202", Rows(takhreej, "ID"))
        Assert.Equal("1,2", Rows(takhreej, "SourceNumber"))
        Assert.Equal(New Object() {1, 2}, New Object() {takhreej.SelectedItemPositionGet("SourceNumber"), takhreej.SelectedItemPositionGet("ParagraphID")})
        Assert.Contains("أن رسول الله ﷺ قال", takhreej.ItemGet(1, "TextData").ToString())
        Assert.False(takhreej.ItemLoadNext())

        ' Subjects: an item is a list of subject ids, their titles read from the subjects engine.
        Dim subjects As IAnalyzer = find(AnalyzersTypes.Subjects)
        Assert.True(subjects.ItemLoad(1))
        Assert.Equal("العلم,فضل العلم", Rows(subjects, "Title"))
        Assert.True(subjects.ItemLoadNext())
        Assert.Equal("آداب طالب العلم", Rows(subjects, "Title"))

        ' Sharkh: one row per explaining book, its paragraphs' texts joined under one root.
        Dim sharkh As IAnalyzer = find(AnalyzersTypes.HadithSharkh)
        Assert.True(sharkh.ItemLoad(1))
        Assert.Equal("4", Rows(sharkh, "BookID"))
        Assert.Equal("شرح جامع الآداب", Rows(sharkh, "BookName"))
        Assert.Equal(New Object() {4, 1}, New Object() {sharkh.SelectedItemPositionGet("BookID"), sharkh.SelectedItemPositionGet("ParagraphID")})
        Dim strText As String = sharkh.ItemGet(0, "TextData").ToString()
        Assert.StartsWith("<Root>", strText)
        Assert.True(strText.IndexOf("يلتمس، أي يطلب") < strText.IndexOf("سلك، أي دخل"))
        Assert.False(sharkh.ItemLoadNext())
        Assert.False(sharkh.ItemLoadPrevious())

        ' A paragraph cited by two hadith: stepping reaches the second.
        Dim second As IAnalyzer = Analyzers(2, 5, doc).First(Function(a) a.Type = AnalyzersTypes.HadithTakhreej)
        Assert.True(second.ItemLoad(1))
        Assert.Equal("205", Rows(second, "ID"))
        Assert.True(second.ItemLoadNext())
        Assert.Equal("107,205", Rows(second, "ID"))
    End Sub

    <Fact>
    Public Sub SelectedAnalyzerMarksItsItemsAsLinks()
        Dim doc As Document = Nothing
        Dim ghareeb As IAnalyzer = Analyzers(1, 2, doc).First(Function(a) a.Type = AnalyzersTypes.Ghareeb)
        ghareeb.ItemLoad(2)
        doc.SelectedAnalyzer = ghareeb
        Dim strXML As String = doc.GetTextXML()
        Assert.Contains("<Ghareeb ID=""3""><Analyzer Type=""Ghareeb"" ID=""1"">سَلَكَ</Analyzer></Ghareeb>", strXML)
        Assert.Contains("<AnalyzerSelected Type=""Ghareeb"" ID=""2"">يَلْتَمِسُ</AnalyzerSelected>", strXML)
        ' frmChildBook.wbContent_Navigating reads Type$ID from the link's last path segment.
        Dim strHTML As String = doc.GetTextHTML()
        Assert.Contains("/Ghareeb$1""", strHTML)
        Assert.Contains("class=""AnalyzerSelected"" href=""analyzer:/Ghareeb$2""", strHTML)

        ' Loading other text clears the selection; Sharkh marks nothing.
        doc.LoadParagraph(3)
        Assert.DoesNotContain("Analyzer", doc.GetTextXML())
        Dim sharkh As IAnalyzer = doc.Analyze().First(Function(a) a.Type = AnalyzersTypes.HadithSharkh)
        doc.SelectedAnalyzer = sharkh
        Assert.DoesNotContain("Analyzer", doc.GetTextHTML())
    End Sub
End Class
