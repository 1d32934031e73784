' Gives read-only, bounds-checked access to one loaded DAL table. The counts come from the
' underlying DataTable, while rows and cells are read through its default DataView, so they follow
' any filter or sort set on it. The indexers only forward to GetRow and GetItem.
Namespace Library
Friend Class ResultSetList
	Protected m_table As DAL.ITable
	Public Sub New(ByVal table As DAL.ITable)
		m_table = table
	End Sub
	''' <summary>
	''' Counts every row in the table, so the result can exceed the number of rows visible through
	''' the view when a filter is set.
	''' </summary>
	Public ReadOnly Property RowsCount() As Integer
		Get
			Return m_table.DefaultDataTable.Rows.Count
		End Get
	End Property
	Public ReadOnly Property ColumnsCount() As Integer
		Get
			Return m_table.DefaultDataTable.Columns.Count
		End Get
	End Property
	Public ReadOnly Property DataTable() As DataTable
		Get
			Return m_table.DefaultDataTable
		End Get
	End Property
	Public ReadOnly Property BindingSource() As BindingSource
		Get
			Return m_table.DefaultBindingSource
		End Get
	End Property
	Public ReadOnly Property DataView() As DataView
		Get
			Return m_table.DefaultDataView
		End Get
	End Property
	''' <summary>
	''' A row index at or past the end of the view gives Nothing rather than throwing.
	''' </summary>
	Public Function GetRow(ByVal nRowIndex As Integer) As DataRowView
		If nRowIndex >= m_table.DefaultDataView.Count Then
			Return Nothing
		End If
		Return m_table.DefaultDataView.Item(nRowIndex)
	End Function
	Default Public ReadOnly Property Item(ByVal nRowIndex As Integer) As DataRowView
		Get
			Return GetRow(nRowIndex)
		End Get
	End Property
	Public Function GetItem(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object
		If nRowIndex >= m_table.DefaultDataView.Count OrElse nColumnIndex >= m_table.DefaultDataTable.Columns.Count Then
			Return Nothing
		End If
		Return m_table.DefaultDataView.Item(nRowIndex).Item(nColumnIndex)
	End Function
	''' <summary>
	''' A column name the table lacks gives Nothing, as does a row past the end of the view.
	''' </summary>
	Public Function GetItem(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object
		If nRowIndex >= m_table.DefaultDataView.Count OrElse Not m_table.DefaultDataTable.Columns.Contains(strColumnName) Then
			Return Nothing
		End If
		Return m_table.DefaultDataView.Item(nRowIndex).Item(strColumnName)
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
	Public Sub Clear()
		m_table.Clear()
	End Sub
End Class
End Namespace
