' Reads the library's XML settings once into a read-only XPath document and answers queries about
' it: which database to open, where engine files and user data live, which tables and columns back
' books, book trees, documents and subjects, and which analyzers and indices to build. Each getter
' creates its own navigator, selects a fixed child of the Library root, and copies attributes into
' ByRef strings or return values. The getters share only the loaded document, so they can be
' called in any order. Relative paths are joined onto the application's startup folder, and
' per-book settings have the book ID inserted into table names or queries.
Imports System.Xml.XPath
Imports System.Windows.Forms
Namespace Library
Friend Class Configuration
    ''' <summary>
    ''' Set once in the constructor and only read afterwards. Every method builds a fresh navigator
    ''' from it, so no cursor position carries over between calls.
    ''' </summary>
    Protected m_xpathdoc As XPathDocument

    ''' <summary>
    ''' The whole stream is parsed here, so malformed XML raises from the constructor rather than
    ''' from a later getter.
    ''' </summary>
    Public Sub New(ByVal oConfigStream As System.IO.Stream)
        m_xpathdoc = New XPathDocument(oConfigStream)
    End Sub

    ''' <summary>
    ''' Chooses a database implementation from the Type attribute of the first Library/Database
    ''' element.
    ''' </summary>
    Public Function CreateDatabase() As DAL.IDatabase
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        ' The path is relative to the document root, so it matches a Database child of the
        ' top-level Library element.
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/Database")

        ' MoveNext positions the iterator on the first match. Only that element is read even if
        ' the tag repeats, and the same holds for every single-element getter below.
        xpathnodeiter.MoveNext()

        ' Assigned first so that an unrecognized type returns Nothing, which callers must handle.
        CreateDatabase = Nothing
        ' The type is lowercased before matching, so Access and ACCESS both select the same
        ' branch.
        Select Case xpathnodeiter.Current.GetAttribute("Type", "").ToLower()
            Case "access"
                ' DataSource is taken relative to the startup folder: StartupPath C:\App with
                ' DataSource data\lib.mdb gives C:\App\data\lib.mdb. The password is passed
                ' exactly as read, and is empty if the attribute is absent.
                CreateDatabase = New DAL.DatabaseAccess(Application.StartupPath & "\" & xpathnodeiter.Current.GetAttribute("DataSource", ""), xpathnodeiter.Current.GetAttribute("DatabasePassword", ""))
        End Select
    End Function

    ''' <summary>
    ''' Fills three engine file paths from Library/Engine, each prefixed with the startup folder and
    ''' a backslash. A missing attribute gives an empty string from GetAttribute, leaving just the
    ''' folder with a trailing backslash.
    ''' </summary>
    Public Sub GetEnginePaths(ByRef strBooksPagesPath As String, ByRef strBooksTreePath As String, ByRef strSubjectsTreePath As String)
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/Engine")

        xpathnodeiter.MoveNext()

        strBooksPagesPath = Application.StartupPath & "\" & xpathnodeiter.Current.GetAttribute("BooksPagesPath", "")
        strBooksTreePath = Application.StartupPath & "\" & xpathnodeiter.Current.GetAttribute("BooksTreePath", "")
        strSubjectsTreePath = Application.StartupPath & "\" & xpathnodeiter.Current.GetAttribute("SubjectsTreePath", "")
    End Sub

    ''' <summary>
    ''' The comments, scopes and favorites paths all follow one pattern: the Path attribute of a
    ''' single element joined onto the startup folder.
    ''' </summary>
    Public Function GetCommentsPath() As String
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/Comments")

        xpathnodeiter.MoveNext()

        GetCommentsPath = Application.StartupPath & "\" & xpathnodeiter.Current.GetAttribute("Path", "")
    End Function

    Public Function GetScopesPath() As String
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/Scopes")

        xpathnodeiter.MoveNext()

        GetScopesPath = Application.StartupPath & "\" & xpathnodeiter.Current.GetAttribute("Path", "")
    End Function

    Public Function GetFavoritesPath() As String
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/Favorites")

        xpathnodeiter.MoveNext()

        GetFavoritesPath = Application.StartupPath & "\" & xpathnodeiter.Current.GetAttribute("Path", "")
    End Function

    ''' <summary>
    ''' Returns the raw query parts for the book list. Unlike the path getters, these strings are
    ''' neither prefixed nor altered.
    ''' </summary>
    Public Sub GetBooks(ByRef strTable As String, ByRef strColumns As String, ByRef strCondition As String, ByRef strOrder As String)
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/Books")

        xpathnodeiter.MoveNext()

        strTable = xpathnodeiter.Current.GetAttribute("Table", "")
        strColumns = xpathnodeiter.Current.GetAttribute("Columns", "")
        strCondition = xpathnodeiter.Current.GetAttribute("Condition", "")
        strOrder = xpathnodeiter.Current.GetAttribute("Order", "")
    End Sub

    ''' <summary>
    ''' Returns the same query parts as GetBooks plus the DisplayMember and ValueMember values, but
    ''' reads them from a separate BooksTable element, so the two can differ.
    ''' </summary>
    Public Sub GetBooksTable(ByRef strTable As String, ByRef strColumns As String, ByRef strCondition As String, ByRef strOrder As String, ByRef strDisplayMember As String, ByRef strValueMember As String)
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/BooksTable")

        xpathnodeiter.MoveNext()

        strTable = xpathnodeiter.Current.GetAttribute("Table", "")
        strColumns = xpathnodeiter.Current.GetAttribute("Columns", "")
        strCondition = xpathnodeiter.Current.GetAttribute("Condition", "")
        strOrder = xpathnodeiter.Current.GetAttribute("Order", "")
        strDisplayMember = xpathnodeiter.Current.GetAttribute("DisplayMember", "")
        strValueMember = xpathnodeiter.Current.GetAttribute("ValueMember", "")
    End Sub

    ' params:   nBookID -> Book ID
    Public Sub GetBookTree(ByVal nBookID As Integer, ByRef strTable As String, ByRef strColumns As String, ByRef strCondition As String, ByRef strOrder As String, ByRef strColID As String, ByRef strColText As String, ByRef strColParentID As String, ByRef strColIsLeaf As String, ByRef strParentIDValue As String, ByRef strIsLeafValue As String, ByRef strEngineFixedQuery As String)
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/BookTree")

        xpathnodeiter.MoveNext()

        strTable = xpathnodeiter.Current.GetAttribute("Table", "")
        ' Each # in the table name becomes the book ID padded to at least three digits: 7 gives
        ' 007, 42 gives 042, and 1234 stays 1234. So a template b# becomes b007.
        strTable = strTable.Replace("#", String.Format("{0,3:000}", nBookID))
        strColumns = xpathnodeiter.Current.GetAttribute("Columns", "")
        strCondition = xpathnodeiter.Current.GetAttribute("Condition", "")
        strOrder = xpathnodeiter.Current.GetAttribute("Order", "")
        strColID = xpathnodeiter.Current.GetAttribute("ColumnID", "")
        strColText = xpathnodeiter.Current.GetAttribute("ColumnText", "")
        strColParentID = xpathnodeiter.Current.GetAttribute("ColumnParentID", "")
        strColIsLeaf = xpathnodeiter.Current.GetAttribute("ColumnIsLeaf", "")
        strParentIDValue = xpathnodeiter.Current.GetAttribute("ParentIDValue", "")
        strIsLeafValue = xpathnodeiter.Current.GetAttribute("IsLeafValue", "")
        ' Every occurrence of P1 in the fixed engine query is replaced by the unpadded ID, so ID 7
        ' gives 7, not 007. String.Replace also rewrites P1 inside longer text such as P10.
        strEngineFixedQuery = xpathnodeiter.Current.GetAttribute("EngineFixedQuery", "").Replace("P1", nBookID.ToString())
    End Sub

    ' params:   nBookID -> Book ID
    Public Sub GetDocument(ByVal nBookID As Integer, ByRef strTable As String, ByRef strColumns As String, ByRef strCondition As String, ByRef strOrder As String, ByRef strColumnID As String, ByRef strColumnText As String, ByRef strColumnParagraphID As String, ByRef strColumnPart As String, ByRef strColumnPageFrom As String, ByRef strColumnPageTo As String, ByRef strXSLFile As String)
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/Document")

        xpathnodeiter.MoveNext()

        strTable = xpathnodeiter.Current.GetAttribute("Table", "")
        ' Uses the same three-digit padding as GetBookTree, so a book's tree table and document
        ' table carry the same numeric suffix.
        strTable = strTable.Replace("#", String.Format("{0,3:000}", nBookID))
        strColumns = xpathnodeiter.Current.GetAttribute("Columns", "")
        strCondition = xpathnodeiter.Current.GetAttribute("Condition", "")
        strOrder = xpathnodeiter.Current.GetAttribute("Order", "")
        strColumnID = xpathnodeiter.Current.GetAttribute("ColumnID", "")
        strColumnText = xpathnodeiter.Current.GetAttribute("ColumnText", "")
        strColumnParagraphID = xpathnodeiter.Current.GetAttribute("ColumnParagraphID", "")
        strColumnPart = xpathnodeiter.Current.GetAttribute("ColumnPart", "")
        strColumnPageFrom = xpathnodeiter.Current.GetAttribute("ColumnPageFrom", "")
        strColumnPageTo = xpathnodeiter.Current.GetAttribute("ColumnPageTo", "")
        ' Only the XSL file becomes a full path under the startup folder; the column names are
        ' returned as given.
        strXSLFile = Application.StartupPath & "\" & xpathnodeiter.Current.GetAttribute("XSLFile", "")
    End Sub

    ''' <summary>
    ''' Builds one analyzer per Library/Analyzers/Analyzer element, in document order, from eight
    ''' attributes. The Type text is compared with enum member names. Elements whose type matches no
    ''' branch are skipped without error, so the array may be shorter than the element count, or
    ''' empty.
    ''' </summary>
    Public Function GetAnalyzers(ByVal db As DAL.IDatabase, ByVal etBooksPages As EngineShellComLib.HECTable, ByVal etSubjectsTree As EngineShellComLib.HECTable) As IAnalyzer()
        Dim cAnalyzers As New List(Of IAnalyzer)
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/Analyzers/Analyzer")
        Dim strName As String
        Dim strXPathCondition As String
        Dim strType As String

        ' Unlike the single-element getters, this loop visits every matching element until
        ' MoveNext returns False. The per-element strings are overwritten on each pass.
        While xpathnodeiter.MoveNext()
            Dim strAttribute As String
            Dim strTable As String
            Dim strColumns As String
            Dim strCondition As String
            Dim strOrder As String

            strName = xpathnodeiter.Current.GetAttribute("Name", "")
            strType = xpathnodeiter.Current.GetAttribute("Type", "")
            strXPathCondition = xpathnodeiter.Current.GetAttribute("XPathCondition", "")
            strAttribute = xpathnodeiter.Current.GetAttribute("Attribute", "")
            strTable = xpathnodeiter.Current.GetAttribute("Table", "")
            strColumns = xpathnodeiter.Current.GetAttribute("Columns", "")
            strCondition = xpathnodeiter.Current.GetAttribute("Condition", "")
            strOrder = xpathnodeiter.Current.GetAttribute("Order", "")

            ' Matching is against the enum's ToString text, without the lowercasing used in
            ' CreateDatabase.
            Select Case strType
                Case AnalyzersTypes.AyatTafseer.ToString()
                    cAnalyzers.Add(New AnalyzerAyatTafseer(db, strName, AnalyzersTypes.AyatTafseer, strXPathCondition, strAttribute, strTable, strColumns, strCondition, strOrder, etBooksPages))
                Case AnalyzersTypes.HadithTakhreej.ToString()
                    cAnalyzers.Add(New AnalyzerHadithTakhreej(db, strName, AnalyzersTypes.HadithTakhreej, strXPathCondition, strAttribute, strTable, strColumns, strCondition, strOrder, etBooksPages))
                Case AnalyzersTypes.Famous.ToString()
                    cAnalyzers.Add(New AnalyzerFamous(db, strName, AnalyzersTypes.Famous, strXPathCondition, strAttribute, strTable, strColumns, strCondition, strOrder, etBooksPages))
                Case AnalyzersTypes.Ghareeb.ToString()
                    cAnalyzers.Add(New AnalyzerGhareeb(db, strName, AnalyzersTypes.Ghareeb, strXPathCondition, strAttribute, strTable, strColumns, strCondition, strOrder, etBooksPages))
                Case AnalyzersTypes.Subjects.ToString()
                    ' Subjects analyzers receive the subjects-tree table; every other analyzer
                    ' type receives the books-pages table.
                    cAnalyzers.Add(New AnalyzerSubjects(db, strName, AnalyzersTypes.Subjects, strXPathCondition, strAttribute, strTable, strColumns, strCondition, strOrder, etSubjectsTree))
                Case AnalyzersTypes.HadithSharkh.ToString()
                    cAnalyzers.Add(New AnalyzerHadithSharkh(db, strName, AnalyzersTypes.HadithSharkh, strXPathCondition, strAttribute, strTable, strColumns, strCondition, strOrder, etBooksPages))
            End Select
        End While

        ' Each call constructs new analyzer instances and returns them as a fixed-length array.
        GetAnalyzers = cAnalyzers.ToArray()
    End Function

    ''' <summary>
    ''' Builds indices the same way from Library/Indices/Index, reading name, type, load query and
    ''' search query. All three index types receive the books-pages table, and unrecognized types
    ''' are dropped.
    ''' </summary>
    Public Function GetIndices(ByVal db As DAL.IDatabase, ByVal etBooksPages As EngineShellComLib.HECTable) As IIndex()
        Dim cIndices As New List(Of IIndex)
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/Indices/Index")
        Dim strName As String
        Dim strLoadQuery As String
        Dim strSearchQuery As String
        Dim strType As String

        While xpathnodeiter.MoveNext()
            strName = xpathnodeiter.Current.GetAttribute("Name", "")
            strType = xpathnodeiter.Current.GetAttribute("Type", "")
            strLoadQuery = xpathnodeiter.Current.GetAttribute("LoadQuery", "")
            strSearchQuery = xpathnodeiter.Current.GetAttribute("SearchQuery", "")

            Select Case strType
                Case IndicesTypes.Verses.ToString()
                    cIndices.Add(New IndexVerses(db, strName, IndicesTypes.Verses, strLoadQuery, strSearchQuery, etBooksPages))
                Case IndicesTypes.Men.ToString()
                    cIndices.Add(New IndexMen(db, strName, IndicesTypes.Men, strLoadQuery, strSearchQuery, etBooksPages))
                Case IndicesTypes.Women.ToString()
                    cIndices.Add(New IndexWomen(db, strName, IndicesTypes.Women, strLoadQuery, strSearchQuery, etBooksPages))
            End Select
        End While

        GetIndices = cIndices.ToArray()
    End Function

    ''' <summary>
    ''' Reads the same attribute set as GetBookTree but takes no book ID. The table name and queries
    ''' are therefore returned unchanged, with no # or P1 substitution.
    ''' </summary>
    Public Sub GetSubjectsTree(ByRef strTable As String, ByRef strColumns As String, ByRef strCondition As String, ByRef strOrder As String, ByRef strColID As String, ByRef strColText As String, ByRef strColParentID As String, ByRef strColIsLeaf As String, ByRef strParentIDValue As String, ByRef strIsLeafValue As String, ByRef strEngineFixedQuery As String)
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/SubjectsTree")

        xpathnodeiter.MoveNext()

        strTable = xpathnodeiter.Current.GetAttribute("Table", "")
        strColumns = xpathnodeiter.Current.GetAttribute("Columns", "")
        strCondition = xpathnodeiter.Current.GetAttribute("Condition", "")
        strOrder = xpathnodeiter.Current.GetAttribute("Order", "")
        strColID = xpathnodeiter.Current.GetAttribute("ColumnID", "")
        strColText = xpathnodeiter.Current.GetAttribute("ColumnText", "")
        strColParentID = xpathnodeiter.Current.GetAttribute("ColumnParentID", "")
        strColIsLeaf = xpathnodeiter.Current.GetAttribute("ColumnIsLeaf", "")
        strParentIDValue = xpathnodeiter.Current.GetAttribute("ParentIDValue", "")
        strIsLeafValue = xpathnodeiter.Current.GetAttribute("IsLeafValue", "")
        ' The fixed query comes from an attribute literally named strEngineFixedQuery, not
        ' EngineFixedQuery as in GetBookTree, so the SubjectsTree element must use that exact
        ' name.
        strEngineFixedQuery = xpathnodeiter.Current.GetAttribute("strEngineFixedQuery", "")
    End Sub

    ''' <summary>
    ''' Returns the four query parts for subject search, copied as read from the first
    ''' SubjectsSearch element.
    ''' </summary>
    Public Sub GetSubjectsSearch(ByRef strTable As String, ByRef strColumns As String, ByRef strCondition As String, ByRef strOrder As String)
        Dim xpathnav As XPathNavigator = m_xpathdoc.CreateNavigator()
        Dim xpathnodeiter As XPathNodeIterator = xpathnav.Select("Library/SubjectsSearch")

        xpathnodeiter.MoveNext()

        strTable = xpathnodeiter.Current.GetAttribute("Table", "")
        strColumns = xpathnodeiter.Current.GetAttribute("Columns", "")
        strCondition = xpathnodeiter.Current.GetAttribute("Condition", "")
        strOrder = xpathnodeiter.Current.GetAttribute("Order", "")
    End Sub
End Class
End Namespace
