' Wraps one configured index as a DAL table whose rows are loaded by a fixed query and shown
' through the table's default binding source and data view. Load runs the load query and marks the
' index loaded. Filter narrows the binding source by text. The item getters read through the
' filtered view, and the Selected members read the row at the binding source's current position.
' SelectedItemSearch turns the current row's ID into a query on the shared engine table and hands
' the executed recordset to a SearchIndices result.
Imports EngineShellComLib
Namespace Library
Friend Class IndexWomen
	Implements IIndex
	Protected m_table As DAL.ITable
	Protected m_strName As String
	Protected m_type As IndicesTypes
	Protected m_strLoadQuery As String
	Protected m_strSearchQuery As String
	Protected m_bIsLoaded As Boolean
	Protected m_engtable As HECTable
	''' <summary>
	''' The table is created empty here. Nothing is read until Load runs, and IsLoaded stays False
	''' until then.
	''' </summary>
	Public Sub New(ByVal db As DAL.IDatabase, ByVal strName As String, ByVal type As IndicesTypes, ByVal strLoadQuery As String, ByVal strSearchQuery As String, ByVal engtable As HECTable)
		m_table = db.CreateTable()
		m_strName = strName
		m_type = type
		m_strLoadQuery = strLoadQuery
		m_strSearchQuery = strSearchQuery
		m_bIsLoaded = False
		m_engtable = engtable
	End Sub
	Public ReadOnly Property Name() As String Implements IIndex.Name
		Get
			Return m_strName
		End Get
	End Property
	Public ReadOnly Property Type() As IndicesTypes Implements IIndex.Type
		Get
			Return m_type
		End Get
	End Property
	Public ReadOnly Property DataTable() As DataTable Implements IIndex.DataTable
		Get
			Return m_table.DefaultDataTable
		End Get
	End Property
	Public ReadOnly Property BindingSource() As BindingSource Implements IIndex.BindingSource
		Get
			Return m_table.DefaultBindingSource
		End Get
	End Property
	Public ReadOnly Property DataView() As DataView Implements IIndex.DataView
		Get
			Return m_table.DefaultDataView
		End Get
	End Property
	Public ReadOnly Property RowsCount() As Integer Implements IIndex.RowsCount
		Get
			Return m_table.DefaultDataTable.Rows.Count
		End Get
	End Property
	Public ReadOnly Property ColumnsCount() As Integer Implements IIndex.ColumnsCount
		Get
			Return m_table.DefaultDataTable.Columns.Count
		End Get
	End Property
	Public Property Position() As Integer Implements IIndex.Position
		Get
			Return m_table.DefaultBindingSource.Position
		End Get
		Set(ByVal value As Integer)
			m_table.DefaultBindingSource.Position = value
		End Set
	End Property
	Public ReadOnly Property IsLoaded() As Boolean Implements IIndex.IsLoaded
		Get
			Return m_bIsLoaded
		End Get
	End Property
	''' <summary>
	''' The return value is whatever the table's Load reports. The flag is set after that call, so
	''' Clear does nothing on an index that was never loaded.
	''' </summary>
	Public Function Load() As Integer Implements IIndex.Load
		Load = m_table.Load(m_strLoadQuery, False)
		m_bIsLoaded = True
	End Function
	Public Function Filter(ByVal strText As String) As Integer Implements IIndex.Filter
		' Wildcards and brackets are put in brackets, quotes are doubled, and the text is wrapped
		' in * wildcards, so it matches anywhere in the entry. The return value is the number of
		' rows still visible after filtering.
		m_table.DefaultBindingSource.Filter = ColumnsIndexWomen.Text.ToString + " LIKE '*" + General.Functions.LikePatternText(strText) + "*'"
		Return m_table.DefaultBindingSource.Count
	End Function
	Public Sub Clear() Implements IIndex.Clear
		If m_bIsLoaded Then m_table.Clear()
	End Sub
	''' <summary>
	''' Rows are counted in the data view, so indexes follow the current filter and sort. An index
	''' at or past the end gives Nothing instead of throwing.
	''' </summary>
	Public Function ItemGet(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object Implements IIndex.ItemGet
		If nRowIndex >= m_table.DefaultDataView.Count OrElse nColumnIndex >= m_table.DefaultDataTable.Columns.Count Then
			Return Nothing
		End If
		Return m_table.DefaultDataView.Item(nRowIndex).Item(nColumnIndex)
	End Function
	Public Function ItemGet(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object Implements IIndex.ItemGet
		If nRowIndex >= m_table.DefaultDataView.Count OrElse Not m_table.DefaultDataTable.Columns.Contains(strColumnName) Then
			Return Nothing
		End If
		Return m_table.DefaultDataView.Item(nRowIndex).Item(strColumnName)
	End Function
	Public Function SelectedItemGetText() As String Implements IIndex.SelectedItemGetText
		' Position -1 means the binding source has no current row, as when nothing is loaded or
		' the filter hides every row.
		If (m_table.DefaultBindingSource.Position = -1) Then Return ""
		Return m_table.DefaultDataView.Item(m_table.DefaultBindingSource.Position).Item(ColumnsIndexWomen.Text.ToString).ToString()

	End Function
	Public Function SelectedItemGet(ByVal nColumnIndex As Integer) As Object Implements IIndex.SelectedItemGet
		If (m_table.DefaultBindingSource.Position = -1) Then Return Nothing
		Return m_table.DefaultDataView.Item(m_table.DefaultBindingSource.Position).Item(nColumnIndex)
	End Function
	Public Function SelectedItemGet(ByVal strColumnName As String) As Object Implements IIndex.SelectedItemGet
		If (m_table.DefaultBindingSource.Position = -1) Then Return Nothing
		Return m_table.DefaultDataView.Item(m_table.DefaultBindingSource.Position).Item(strColumnName)
	End Function
	Public Function SelectedItemSearch(ByVal naBooksIDs() As Integer) As ISearch Implements IIndex.SelectedItemSearch
		' No current item, as after a filter that matches nothing, gives no search.
		If (m_table.DefaultBindingSource.Position = -1) Then Return Nothing
		Dim strID As String = m_table.DefaultDataView.Item(m_table.DefaultBindingSource.Position).Item(ColumnsIndexWomen.ID.ToString).ToString
		Dim engrec As HECRecordset = New HECRecordset
		engrec.Attach(m_engtable)

		' The search query must hold two templates separated by $, because part 1 is read without
		' a check. In each part, P1 is replaced by the current row's ID.
		Dim straQueryParts() As String = m_strSearchQuery.Split("$"c)

		Dim strEngAttr1 As String = ColumnsDocsPages.TextData.ToString + " = Attributes(" + straQueryParts(0).Replace("P1", strID) + "))"
		Dim strEngAttr2 As String = ColumnsDocsPages.TextData.ToString + " = Attributes(" + straQueryParts(1).Replace("P1", strID) + ")))"

		Dim strEngQuery As String
		Dim strEngAttr As String

		' The two parts are joined by OR with balanced brackets. For ID 5 the text becomes
		' ((TextData = Attributes(A)) OR (TextData = Attributes(B))), where A and B are the two
		' templates with P1 set to 5.
		strEngQuery = "((" + strEngAttr1
		strEngQuery += " OR (" + strEngAttr2

		' The attribute condition is kept before the book filter is added, so SearchIndices
		' receives it without the book restriction.
		strEngAttr = strEngQuery

		Dim i As Integer
		' An empty book list searches every book. Otherwise each ID is followed by a comma and the
		' last comma is cut, so IDs 3 and 7 add AND (BookID IN (3,7)).
		If (naBooksIDs.Length <> 0) Then
			strEngQuery += " AND (" + ColumnsDocsPages.BookID.ToString + " IN ("
			For i = 0 To naBooksIDs.Length - 1
				strEngQuery += naBooksIDs(i).ToString + ","
			Next i
			strEngQuery = strEngQuery.Remove(strEngQuery.Length - 1)
			strEngQuery += "))"
		End If

		engrec.Execute(strEngQuery)

		Return New SearchIndices(SearchTypes.Indices, engrec, strEngAttr)

	End Function
End Class
End Namespace
