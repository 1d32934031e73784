' Presents search results from one of two sources, an engine recordset or a DAL table. The
' constructor used sets one source and clears the other. Each accessor checks m_table and then
' either moves the recordset to the requested row before reading a field, or reads the row through
' the table's default view. Typed helpers read the book, paragraph and text columns named by
' ColumnsDocsPages, and the brief paragraph has a fixed set of characters stripped out.
Imports EngineShellComLib
Namespace Library
Public Class ResultSetListSearch
	''' <summary>
	''' Neither constructor sets this value, so it stays Nothing until a caller assigns it.
	''' </summary>
	Protected m_strDescription As String
	Protected m_table As DAL.ITable
	Protected m_engrs As HECRecordset
	Public Sub New(ByVal engrs As HECRecordset)
		m_table = Nothing
		m_engrs = engrs
	End Sub
	Public Sub New(ByVal table As DAL.ITable)
		m_table = table
		m_engrs = Nothing
	End Sub
	''' <summary>
	''' True only when the object was built from a recordset.
	''' </summary>
	Public ReadOnly Property IsEngine() As Boolean
		Get
			Return m_engrs IsNot Nothing
		End Get
	End Property
	Public ReadOnly Property RowsCount() As Integer
		Get
			If m_table Is Nothing Then
				Return m_engrs.GetRecordCount()
			Else
				Return m_table.DefaultDataTable.Rows.Count
			End If
		End Get
	End Property
	Public Property Description() As String
		Get
			Return m_strDescription
		End Get
		Set(ByVal value As String)
			m_strDescription = value
		End Set
	End Property
	Public Function GetItem(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object
		If m_table Is Nothing Then
			If nRowIndex >= m_engrs.GetRecordCount() Then Return Nothing
			' Each engine read first moves the recordset's current position. Reading any row
			' therefore changes where the shared recordset points.
			m_engrs.MoveTo(nRowIndex)
			Return m_engrs.GetFieldValue(nColumnIndex)
		Else
			If nRowIndex >= m_table.DefaultDataView.Count OrElse nColumnIndex >= m_table.DefaultDataTable.Columns.Count Then
				Return Nothing
			End If
			Return m_table.DefaultDataView(nRowIndex)(nColumnIndex)
		End If
	End Function
	Public Function GetItem(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object
		If m_table Is Nothing Then
			If nRowIndex >= m_engrs.GetRecordCount() Then Return Nothing
			m_engrs.MoveTo(nRowIndex)
			Return m_engrs.GetFieldValue2(strColumnName)
		Else
			If nRowIndex >= m_table.DefaultDataView.Count OrElse Not m_table.DefaultDataTable.Columns.Contains(strColumnName) Then
				Return Nothing
			End If
			Return m_table.DefaultDataView(nRowIndex)(strColumnName)
		End If
	End Function
	Public Function GetBookID(ByVal nRowIndex As Integer) As Integer
		' Fix drops any fraction before the Integer conversion, so 12.7 comes back as 12.
		Return CInt(Fix(GetItem(nRowIndex, ColumnsDocsPages.BookID.ToString)))
	End Function
	Public Function GetBookName(ByVal nRowIndex As Integer) As String
		' A row past the end gives Nothing, which becomes an empty name.
		Return Convert.ToString(GetItem(nRowIndex, ColumnsDocsPages.BookName.ToString))
	End Function
	Public Function GetParagraphID(ByVal nRowIndex As Integer) As Integer
		Return CInt(Fix(GetItem(nRowIndex, ColumnsDocsPages.ParagraphID.ToString)))
	End Function
	Public Function GetParagraph(ByVal nRowIndex As Integer) As String
		If m_table Is Nothing Then
			If nRowIndex >= m_engrs.GetRecordCount() Then Return ""
			m_engrs.MoveTo(nRowIndex)
			' The engine is asked for the text field with <HighlightOnly> and </HighlightOnly> as
			' markers and the arguments 0 and 1. A table source returns the stored text unchanged.
			Return m_engrs.GetFieldValue4(ColumnsDocsPages.TextData.ToString, "<HighlightOnly>", "</HighlightOnly>", 0, 1)
		Else
			If nRowIndex >= m_table.DefaultDataView.Count OrElse Not m_table.DefaultDataTable.Columns.Contains(ColumnsDocsPages.TextData.ToString) Then
				Return ""
			End If
			Return m_table.DefaultDataView.Item(nRowIndex).Item(ColumnsDocsPages.TextData.ToString).ToString
		End If
	End Function
	Public Function GetParagraphBrief(ByVal nRowIndex As Integer) As String
		If m_table Is Nothing Then
			If nRowIndex >= m_engrs.GetRecordCount() Then Return ""
			m_engrs.MoveTo(nRowIndex)
			' The brief form asks the engine with empty markers and the arguments 15 and 0, then
			' strips the listed characters. With a table source, the brief and the full paragraph
			' are the same stored text.
			Return RemoveDiac(m_engrs.GetFieldValue4(ColumnsDocsPages.TextData.ToString, "", "", 15, 0))
		Else
			If nRowIndex >= m_table.DefaultDataView.Count OrElse Not m_table.DefaultDataTable.Columns.Contains(ColumnsDocsPages.TextData.ToString) Then
				Return ""
			End If
			Return m_table.DefaultDataView.Item(nRowIndex).Item(ColumnsDocsPages.TextData.ToString).ToString
		End If
	End Function
	''' <summary>
	''' Removes each of the eight listed characters wherever it appears and leaves the rest of the
	''' text unchanged.
	''' </summary>
	Private Function RemoveDiac(ByVal strText As String) As String
		strText = strText.Replace("َ", "")
		strText = strText.Replace("ً", "")
		strText = strText.Replace("ُ", "")
		strText = strText.Replace("ٌ", "")
		strText = strText.Replace("ِ", "")
		strText = strText.Replace("ٍ", "")
		strText = strText.Replace("ْ", "")
		strText = strText.Replace("ّ", "")
		Return strText
	End Function
	Default Public ReadOnly Property Item(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object
		Get
			Return GetItem(nRowIndex, nColumnIndex)
		End Get
	End Property
	Default Public ReadOnly Property Item(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object
		Get
			Return GetItem(nRowIndex, strColumnName)
		End Get
	End Property
End Class
End Namespace
