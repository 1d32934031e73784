' Builds everything the library needs from one configuration stream and hands out result objects
' built from the configured tables and queries. The constructor reads the configuration, creates
' the database and the comments, scopes and favorites stores, and opens three engine tables for
' book pages, the books tree and the subjects tree; every later call shares these. Each load or
' search method asks the configuration for table names, fields, conditions and orders through
' ByRef arguments, assembles a query string, and wraps the loaded table or executed engine
' recordset in a result type. The tree methods only build a ResultSetTree; its rows arrive when
' the caller runs one of its load methods.
Imports EngineShellComLib
Namespace Library
Friend Class LibraryFacade
	Protected m_configfile As Configuration
	Protected m_db As DAL.IDatabase
	Protected m_comments As Comments
	Protected m_scopes As Scopes
	Protected m_favorites As Favorites
	Private m_etBooksPages As HECTable
	Private m_etBooksTree As HECTable
	Private m_etSubjectsTree As HECTable
	''' <summary>
	''' The configuration must be built first, since every later step reads paths or settings from
	''' it.
	''' </summary>
	Public Sub New(ByVal oConfigStream As IO.Stream)
		m_configfile = New Configuration(oConfigStream)
		m_db = m_configfile.CreateDatabase()
		m_comments = New Comments(m_configfile.GetCommentsPath())
		m_scopes = New Scopes(m_configfile.GetScopesPath())
		m_favorites = New Favorites(m_configfile.GetFavoritesPath())
		' GetEnginePaths fills these three variables through ByRef arguments. They start empty so
		' that they are assigned before being passed.
		Dim strBooksPagesPath, strBooksTreePath, strSubjectsTreePath As String
		strBooksPagesPath = ""
		strBooksTreePath = ""
		strSubjectsTreePath = ""
		m_configfile.GetEnginePaths(strBooksPagesPath, strBooksTreePath, strSubjectsTreePath)
		m_etBooksPages = New HECTable
		m_etBooksTree = New HECTable
		m_etSubjectsTree = New HECTable
		' The three tables stay open for the life of the facade and are attached to recordsets in
		' the search and tree objects it creates.
		m_etBooksPages.Open(strBooksPagesPath, 1)
		m_etBooksTree.Open(strBooksTreePath, 1)
		m_etSubjectsTree.Open(strSubjectsTreePath, 1)
	End Sub
	Public ReadOnly Property Comments() As Comments
		Get
			Return m_comments
		End Get
	End Property
	Public ReadOnly Property Scopes() As Scopes
		Get
			Return m_scopes
		End Get
	End Property
	Public ReadOnly Property Favorites() As Favorites
		Get
			Return m_favorites
		End Get
	End Property
	''' <summary>
	''' strDisplayMember and strValueMember are outputs. The configuration fills them so that a
	''' caller can bind the returned table to a list control.
	''' </summary>
	Public Function BooksLoadTable(ByRef strDisplayMember As String, ByRef strValueMember As String) As DataTable
		Dim strBookTables As String
		Dim strFields As String
		Dim strCondition As String
		Dim strOrder As String
		Dim strQuery As String
		strBookTables = ""
		strFields = ""
		strCondition = ""
		strOrder = ""
		m_configfile.GetBooksTable(strBookTables, strFields, strCondition, strOrder, strDisplayMember, strValueMember)
		' WHERE and ORDER BY are added only when the configuration gives text for them. With
		' fields id, name, table Books, no condition and order name, the query is SELECT id, name
		' FROM Books ORDER BY name.
		strQuery = "SELECT " + strFields + " FROM " + strBookTables
		If strCondition.Length <> 0 Then strQuery += " WHERE " + strCondition
		If strOrder.Length <> 0 Then strQuery += " ORDER BY " + strOrder

		Return m_db.LoadTable(strQuery, False).DefaultDataTable
	End Function
	Public Function BooksLoad() As ResultSetList
		Dim strBookTables As String
		Dim strFields As String
		Dim strCondition As String
		Dim strOrder As String
		Dim strQuery As String
		strBookTables = ""
		strFields = ""
		strCondition = ""
		strOrder = ""
		m_configfile.GetBooks(strBookTables, strFields, strCondition, strOrder)
		' The configured condition is replaced here by a fixed exclusion of three IDs. As a result
		' the WHERE clause is always added, and any condition read from the configuration is not
		' used.
		strCondition = " id not in (49,60,121)"
		strQuery = "SELECT " + strFields + " FROM " + strBookTables
		If strCondition.Length <> 0 Then strQuery += " WHERE " + strCondition
		If strOrder.Length <> 0 Then strQuery += " ORDER BY " + strOrder

		Return New ResultSetList(m_db.LoadTable(strQuery, False))
	End Function
	Public Sub BooksBindingSourceFilterCustom(ByVal bsBooks As BindingSource, ByVal strBookName As String)
		Dim strFilter As String
		strFilter = ""
		' Wildcards and brackets are put in brackets and quotes are doubled, so the name matches as
		' typed and stays inside the filter literal. An empty name gives an empty filter, which
		' clears any filtering.
		If strBookName.Length <> 0 Then strFilter += "(" + ColumnsBooks.BookName.ToString() + " LIKE '%" + General.Functions.LikePatternText(strBookName) + "%') AND "
		' Cuts the trailing five-character " AND ", so (BookName LIKE '%x%') AND becomes (BookName
		' LIKE '%x%').
		If (strFilter.Length <> 0) Then strFilter = strFilter.Remove(strFilter.Length - 5)
		bsBooks.Filter = strFilter
	End Sub
	Public Function BookTreeLoad(ByVal nBookID As Integer) As ResultSetTree
		Dim strBookTreeTable As String
		Dim strColID As String
		Dim strColText As String
		Dim strColParentID As String
		Dim strColIsLeaf As String
		Dim strBookTreeFields As String
		Dim strBookTreeCondition As String
		Dim strBookTreeOrder As String
		Dim strParentIDValue As String
		Dim strIsLeafValue As String
		Dim strEngineFixedQuery As String
		strBookTreeTable = ""
		strColID = ""
		strColText = ""
		strColParentID = ""
		strColIsLeaf = ""
		strBookTreeFields = ""
		strBookTreeCondition = ""
		strBookTreeOrder = ""
		strParentIDValue = ""
		strIsLeafValue = ""
		strEngineFixedQuery = ""
		' Tree settings are read per book, so each book may use its own table, columns and fixed
		' engine query.
		m_configfile.GetBookTree(nBookID, strBookTreeTable, strBookTreeFields, strBookTreeCondition, strBookTreeOrder, strColID, strColText, strColParentID, strColIsLeaf, strParentIDValue, strIsLeafValue, strEngineFixedQuery)
		' The tree gets a fresh DAL table but the shared books-tree engine table. It holds no rows
		' until one of its load methods runs.
		Return New ResultSetTree(m_db.CreateTable(), strColID, strColText, strColParentID, strColIsLeaf, strBookTreeTable, strBookTreeFields, strBookTreeCondition, strBookTreeOrder, strParentIDValue, strIsLeafValue, m_etBooksTree, strEngineFixedQuery)
	End Function
	Public Function CreateDocument(ByVal nBookID As Integer, ByVal xsltrans As Xml.Xsl.XslCompiledTransform) As Document
		Dim strDocumentTable As String
		Dim strColID As String
		Dim strColText As String
		Dim strColParagraphID As String
		Dim strColPart As String
		Dim strDocumentFields As String
		Dim strDocumentCondition As String
		Dim strDocumentOrder As String
		Dim strColPageFrom As String
		Dim strColPageTo As String
		Dim strXSLFile As String
		Dim analyzers() As IAnalyzer
		strDocumentTable = ""
		strColID = ""
		strColText = ""
		strColParagraphID = ""
		strColPart = ""
		strDocumentFields = ""
		strDocumentCondition = ""
		strDocumentOrder = ""
		strColPageFrom = ""
		strColPageTo = ""
		strXSLFile = ""
		m_configfile.GetDocument(nBookID, strDocumentTable, strDocumentFields, strDocumentCondition, strDocumentOrder, strColID, strColText, strColParagraphID, strColPart, strColPageFrom, strColPageTo, strXSLFile)
		' Analyzers are built again on each call from the configuration, with the database and the
		' pages and subjects engine tables passed to them.
		analyzers = m_configfile.GetAnalyzers(m_db, m_etBooksPages, m_etSubjectsTree)
		' The document receives the caller's XSL transform and the shared book-pages engine table.
		Return New Document(m_db, nBookID, strColID, strColText, strColParagraphID, strColPart, strColPageFrom, strColPageTo, strDocumentTable, strDocumentFields, strDocumentCondition, strDocumentOrder, xsltrans, analyzers, m_etBooksPages)
	End Function
	Public Function GetIndices() As IIndex()
		' Each call builds new index objects from the configuration, sharing the database and the
		' book-pages engine table. None of them is loaded yet.
		Return m_configfile.GetIndices(m_db, m_etBooksPages)
	End Function
	Public Function SubjectsTreeLoad() As ResultSetTree
		Dim strSubjectsTreeTable As String
		Dim strColID As String
		Dim strColText As String
		Dim strColParentID As String
		Dim strColIsLeaf As String
		Dim strSubjectsTreeFields As String
		Dim strSubjectsTreeCondition As String
		Dim strSubjectsTreeOrder As String
		Dim strParentIDValue As String
		Dim strIsLeafValue As String
		Dim strEngineFixedQuery As String
		strSubjectsTreeTable = ""
		strColID = ""
		strColText = ""
		strColParentID = ""
		strColIsLeaf = ""
		strSubjectsTreeFields = ""
		strSubjectsTreeCondition = ""
		strSubjectsTreeOrder = ""
		strParentIDValue = ""
		strIsLeafValue = ""
		strEngineFixedQuery = ""
		m_configfile.GetSubjectsTree(strSubjectsTreeTable, strSubjectsTreeFields, strSubjectsTreeCondition, strSubjectsTreeOrder, strColID, strColText, strColParentID, strColIsLeaf, strParentIDValue, strIsLeafValue, strEngineFixedQuery)
		' Unlike the book tree, the subjects tree has one configuration for all books and uses the
		' subjects engine table.
		Return New ResultSetTree(m_db.CreateTable(), strColID, strColText, strColParentID, strColIsLeaf, strSubjectsTreeTable, strSubjectsTreeFields, strSubjectsTreeCondition, strSubjectsTreeOrder, strParentIDValue, strIsLeafValue, m_etSubjectsTree, strEngineFixedQuery)
	End Function
	Public Function SubjectsSearch(ByVal strSubjectTitle As String, ByVal oLeftValue As Object, ByVal oRightValue As Object, ByVal naBooksIDs() As Integer) As ISearch
		Dim strSubjectsTreeTable As String
		Dim strSubjectsTreeFields As String
		Dim strSubjectsTreeCondition As String
		Dim strSubjectsTreeOrder As String
		Dim strResultTitle As String
		Dim strDBQuery As String
		Dim i As Integer
		strSubjectsTreeTable = ""
		strSubjectsTreeFields = ""
		strSubjectsTreeCondition = ""
		strSubjectsTreeOrder = ""
		' The configured condition is a template in which P1 and P2 are replaced by the ToString
		' of the left and right values. With 10 and 20, a condition of L >= P1 AND R <= P2 becomes
		' L >= 10 AND R <= 20. The condition is used as given, so WHERE is always present.
		m_configfile.GetSubjectsSearch(strSubjectsTreeTable, strSubjectsTreeFields, strSubjectsTreeCondition, strSubjectsTreeOrder)
		' **** __CUSTOMIZE_RESULT_TITLE__ ****
		strResultTitle = "بحث موضوعي عن : " + strSubjectTitle
		' **** __CUSTOMIZE_RESULT_TITLE__ ****
		strDBQuery = "SELECT " + strSubjectsTreeFields + _
		 " FROM " + strSubjectsTreeTable + _
		 " WHERE " + strSubjectsTreeCondition.Replace("P1", oLeftValue.ToString()).Replace("P2", oRightValue.ToString)
		' Books are restricted by the ColumnsBookTree DocID column, not by BookID. IDs 4 and 9 add
		' AND (DocID IN (4,9)).
		If naBooksIDs.Length <> 0 Then
			strDBQuery += " AND (" + ColumnsBookTree.DocID.ToString + " IN ("
			For i = 0 To naBooksIDs.Length - 1
				strDBQuery += naBooksIDs(i).ToString + ","
			Next i
			strDBQuery = strDBQuery.Remove(strDBQuery.Length - 1)
			strDBQuery += "))"
		End If
		' The subject search runs on the database rather than the engine, and the database is also
		' passed on to the result.
		Return New SearchSubjects(SearchTypes.Subjects, m_db.LoadTable(strDBQuery, False), strResultTitle, m_db)
	End Function
	''' <summary>
	''' Builds one engine query from the text, word order and search type, runs it on the book-pages
	''' table, and builds a display title in step with it.
	''' </summary>
	Public Function TextSearch(ByVal strText As String, ByVal engsearchorder As EngineSearchOrder, ByVal engsearchtype As EngineSearchTypes, ByVal naBooksIDs() As Integer) As ISearch
		Dim engrs As HECRecordset
		Dim strResultTitle As String
		Dim strDBOrderQuery As String
		Dim strQueryWords As String
		Dim i As Integer
		engrs = New HECRecordset
		engrs.Attach(m_etBooksPages)
		strQueryWords = ""
		' **** __CUSTOMIZE_RESULT_TITLE__ ****
		strResultTitle = "بحث نصي عن : " + strText + "، ترتيب الكلمات: "
		' **** __CUSTOMIZE_RESULT_TITLE__ ****
		Select Case engsearchorder
			' Word order sets the quoting. Disordered leaves the words bare, Ordered wraps them in
			' double quotes and Semiordered in single quotes, so abc becomes abc, "abc" or 'abc'.
			Case EngineSearchOrder.Disordered
				strQueryWords = strText
				strResultTitle += "كلمات مبعثرة"
			Case EngineSearchOrder.Ordered
				strQueryWords = """" + strText + """"
				strResultTitle += "كلمات متتالية"
			Case EngineSearchOrder.Semiordered
				strQueryWords = "'" + strText + "'"
				strResultTitle += "كلمات متباعدة مرتبة"
		End Select
		' **** __CUSTOMIZE_RESULT_TITLE__ ****
		strResultTitle += "، نوع البحث: "
		' **** __CUSTOMIZE_RESULT_TITLE__ ****
		Select Case engsearchtype
			' Exact keeps the quoted words as they are. Every other type wraps them in a function
			' name, so Ordered abc with Root becomes root("abc").
			Case EngineSearchTypes.Exact
				strResultTitle += "مطابق"
			Case EngineSearchTypes.Root
				strQueryWords = "root(" + strQueryWords + ")"
				strResultTitle += "على مستوى الجذر"
			Case EngineSearchTypes.Stem
				strQueryWords = "stem(" + strQueryWords + ")"
				strResultTitle += "على مستوى الجذر والوزن"
			Case EngineSearchTypes.Semiexact
				strQueryWords = "semiexact(" + strQueryWords + ")"
				strResultTitle += "على مستوى الجذر والوزن واللواصق"
			Case EngineSearchTypes.Affix
				strQueryWords = "affix(" + strQueryWords + ")"
				strResultTitle += "على مستوى اللواصق"
		End Select
		' **** __CUSTOMIZE_RESULT_TITLE__ ****
		strDBOrderQuery = ColumnsDocsPages.TextData.ToString + "=" + strQueryWords
		strQueryWords = ColumnsDocsPages.TextData.ToString + "=" + strQueryWords
		' An empty book list searches every book. Otherwise AND (BookID IN (...)) is appended
		' after the last comma is cut.
		If naBooksIDs.Length <> 0 Then
			strQueryWords += " AND (" + ColumnsDocsPages.BookID.ToString + " IN ("
			For i = 0 To naBooksIDs.Length - 1
				strQueryWords += naBooksIDs(i).ToString + ","
			Next i
			strQueryWords = strQueryWords.Remove(strQueryWords.Length - 1)
			strQueryWords += "))"
		End If
		engrs.Execute(strQueryWords)
		Return New SearchText(SearchTypes.Text, engrs, strResultTitle, strDBOrderQuery)
	End Function
End Class
End Namespace
