' Holds one level or selection of a configured tree in a DAL table and keeps an engine recordset
' on the matching IDs. The database supplies IDs, parent links and leaf flags, while the engine
' supplies the display text. Every load method builds a SELECT from the configured columns, table,
' condition and order, loads the table, and then calls EngineLoad, which rebuilds the recordset
' from the loaded IDs. GetText depends on that step, because it reads row n of the recordset for
' row n of the table, so any new load path must call EngineLoad afterwards.
Imports EngineShellComLib
Namespace Library
Friend Class ResultSetTree
	Protected m_table As DAL.ITable
	Protected m_strColID As String
	Protected m_strColText As String
	Protected m_strColParentID As String
	Protected m_strColIsLeaf As String
	Protected m_strTable As String
	Protected m_strColumns As String
	Protected m_strCondition As String
	Protected m_strOrder As String
	''' <summary>
	''' These two values are only handed back to callers through ParentIDValue and IsLeafValue; the
	''' class never compares anything with them.
	''' </summary>
	Protected m_oParentIDValue As Object
	Protected m_oIsLeafValue As Object
	Protected m_strEngineFixedQuery As String
	Protected m_engtable As HECTable
	Protected m_engrs As HECRecordset
	Public Sub New(ByVal table As DAL.ITable, ByVal strColID As String, ByVal strColText As String, _
				   ByVal strColParentID As String, ByVal strColIsLeaf As String, ByVal strTable As String, _
				   ByVal strColumns As String, ByVal strCondition As String, ByVal strOrder As String, _
				   ByVal oParentIDValue As Object, ByVal oIsLeafValue As Object, ByVal engtable As HECTable, ByVal strEngineFixedQuery As String)
		m_table = table
		m_strColID = strColID
		m_strColText = strColText
		m_strColParentID = strColParentID
		m_strColIsLeaf = strColIsLeaf
		m_strTable = strTable
		m_strColumns = strColumns
		m_strCondition = strCondition
		m_strOrder = strOrder
		m_oParentIDValue = oParentIDValue
		m_oIsLeafValue = oIsLeafValue
		m_strEngineFixedQuery = strEngineFixedQuery
		m_engtable = engtable
		' The recordset is attached once here and run again by every load.
		m_engrs = New HECRecordset
		m_engrs.Attach(m_engtable)
	End Sub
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
	Public ReadOnly Property ParentIDValue() As Object
		Get
			Return m_oParentIDValue
		End Get
	End Property
	Public ReadOnly Property IsLeafValue() As Object
		Get
			Return m_oIsLeafValue
		End Get
	End Property
	''' <summary>
	''' Loads the children of one node. With parent column P, ID 5, condition C and order O, the
	''' query ends WHERE (P = 5) AND C ORDER BY O. The ID is inserted through ToString without
	''' quotes.
	''' </summary>
	Public Sub LoadByParentID(ByVal oParentID As Object)
		Dim strQuery As String
		strQuery = "SELECT " + m_strColumns + _
		" FROM " + m_strTable + _
		" WHERE (" + m_strColParentID + " = " + oParentID.ToString + ")"
		If (m_strCondition.Length <> 0) Then strQuery += " AND " + m_strCondition
		If (m_strOrder.Length <> 0) Then strQuery += " ORDER BY " + m_strOrder
		m_table.Load(strQuery, False)
		EngineLoad()
	End Sub
	Public Sub LoadByID(ByVal oID As Object)
		Dim strQuery As String
		strQuery = "SELECT " + m_strColumns + _
		" FROM " + m_strTable + _
		" WHERE (" + m_strColID + " = " + oID.ToString + ")"
		If (m_strCondition.Length <> 0) Then strQuery += " AND " + m_strCondition
		If (m_strOrder.Length <> 0) Then strQuery += " ORDER BY " + m_strOrder
		m_table.Load(strQuery, False)
		EngineLoad()
	End Sub
	Public Sub LoadByText(ByVal strText As String, ByVal bIsPartial As Boolean, _
						  ByVal bIsFirstResultOnly As Boolean, ByVal oStartAfterID As Object)
		Dim strQuery As String
		' Quotes are doubled so that the text stays inside the LIKE literals.
		strText = Replace(strText, "'", "''")
		strQuery = "SELECT "
		' Top 1 keeps only the first match. Combined with oStartAfterID, this lets a caller step
		' through matches one at a time.
		If bIsFirstResultOnly Then strQuery += " Top 1 "
		strQuery += m_strColumns + " FROM " + m_strTable
		If bIsPartial Then
			strQuery += " WHERE (" + m_strColText + " LIKE '%" + strText + "%')"
		Else
			' Whole-word mode looks for the word at the start, in the middle, at the end, or as
			' the entire text, with spaces as separators. So cat matches "cat toy", "a cat toy",
			' "a cat" and "cat", but not "cats".
			strQuery += " WHERE ((" + m_strColText + " LIKE '" + strText + " %') OR (" + m_strColText + " LIKE '% " + strText + " %') OR (" + m_strColText + " LIKE '% " + strText + "') OR (" + m_strColText + " LIKE '" + strText + "'))"
		End If
		' Only IDs greater than oStartAfterID are kept, so passing the last found ID moves on to
		' the next match.
		If (oStartAfterID IsNot Nothing) Then strQuery += " AND (" + m_strColID + " > " + oStartAfterID.ToString + ")"
		If (m_strCondition.Length <> 0) Then strQuery += " AND " + m_strCondition
		If (m_strOrder.Length <> 0) Then strQuery += " ORDER BY " + m_strOrder
		m_table.Load(strQuery, False)
		EngineLoad()
	End Sub
	''' <summary>
	''' Finds the first engine match for the text, then loads just that row from the database by its
	''' ID. The text goes into the engine expression as given, without quoting. No engine match puts
	''' ID -1 in the query, and the configured condition and order are not added here.
	''' </summary>
	Public Sub LoadByText(ByVal strText As String, ByVal oStartAfterID As Object)
		Dim strFoundID As String
		Dim strEngineQuery As String
		strEngineQuery = ""
		If (m_strEngineFixedQuery.Length <> 0) Then strEngineQuery = m_strEngineFixedQuery + " AND "
		strEngineQuery += "(" + m_strColText + "=(" + strText + "))"
		If (oStartAfterID IsNot Nothing) Then strEngineQuery += " AND (" + m_strColID + ">" + oStartAfterID.ToString + ")"
		m_engrs.Execute(strEngineQuery)
		If m_engrs.GetRecordCount = 0 Then
			strFoundID = "-1"
		Else
			m_engrs.MoveFirst()
			strFoundID = m_engrs.GetFieldValue2(m_strColID).ToString
		End If
		Dim strQuery As String
		strQuery = "SELECT "
		strQuery += m_strColumns + " FROM " + m_strTable
		strQuery += " WHERE (" + m_strColID + " = " + strFoundID + ")"
		m_table.Load(strQuery, False)
		EngineLoad()
	End Sub
	''' <summary>
	''' The caller's condition comes first and the configured condition is joined to it with AND, so
	''' the caller must pass a condition that is not empty.
	''' </summary>
	Public Sub LoadByCondition(ByVal bIsFirstResultOnly As Boolean, ByVal strCondition As String)
		Dim strQuery As String
		strQuery = "SELECT "
		If bIsFirstResultOnly Then strQuery += " Top 1 "
		strQuery += m_strColumns + _
		" FROM " + m_strTable + _
		" WHERE " + strCondition
		If (m_strCondition.Length <> 0) Then strQuery += " AND " + m_strCondition
		If (m_strOrder.Length <> 0) Then strQuery += " ORDER BY " + m_strOrder
		m_table.Load(strQuery, False)
		EngineLoad()
	End Sub
	Public Sub Clear()
		m_table.Clear()
		' Running EngineLoad on the now-empty table resets the recordset with the ID -1 query,
		' which keeps it in step with the table.
		EngineLoad()
	End Sub
	Public Function GetID(ByVal nRowIndex As Integer) As Object
		If nRowIndex >= m_table.DefaultDataTable.Rows.Count Then
			Return Nothing
		End If
		Return m_table.DefaultDataTable.Rows.Item(nRowIndex).Item(m_strColID)
	End Function
	Public Function GetText(ByVal nRowIndex As Integer) As String
		If nRowIndex >= m_table.DefaultDataTable.Rows.Count Then
			Return ""
		End If
		' The text comes from the engine recordset, not from the table, although the bounds check
		' uses the table's row count.
		m_engrs.MoveTo(nRowIndex)
		Return m_engrs.GetFieldValue2(m_strColText).ToString
	End Function
	Public Function GetParentID(ByVal nRowIndex As Integer) As Object
		If nRowIndex >= m_table.DefaultDataTable.Rows.Count Then
			Return Nothing
		End If
		Return m_table.DefaultDataTable.Rows.Item(nRowIndex).Item(m_strColParentID)
	End Function
	Public Function GetIsLeaf(ByVal nRowIndex As Integer) As Object
		If nRowIndex >= m_table.DefaultDataTable.Rows.Count Then
			Return Nothing
		End If
		Return m_table.DefaultDataTable.Rows.Item(nRowIndex).Item(m_strColIsLeaf)
	End Function
	Public Function GetRow(ByVal nRowIndex As Integer) As DataRow
		If nRowIndex >= m_table.DefaultDataTable.Rows.Count Then
			Return Nothing
		End If
		Return m_table.DefaultDataTable.Rows.Item(nRowIndex)
	End Function
	Public Function GetItem(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object
		If nRowIndex >= m_table.DefaultDataTable.Rows.Count OrElse nColumnIndex >= m_table.DefaultDataTable.Columns.Count Then
			Return Nothing
		End If
		Return m_table.DefaultDataTable.Rows.Item(nRowIndex).Item(nColumnIndex)
	End Function
	Public Function GetItem(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object
		If nRowIndex >= m_table.DefaultDataTable.Rows.Count OrElse Not m_table.DefaultDataTable.Columns.Contains(strColumnName) Then
			Return Nothing
		End If
		Return m_table.DefaultDataTable.Rows.Item(nRowIndex).Item(strColumnName)
	End Function
	Default Public ReadOnly Property Item(ByVal nRowIndex As Integer) As DataRow
		Get
			Return GetRow(nRowIndex)
		End Get
	End Property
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
	''' <summary>
	''' Turns the loaded IDs into an engine query. No rows give (ID = -1) instead of an empty IN
	''' list. Otherwise, IDs 3, 8 and 12 with fixed query F give F AND (ID IN (3,8,12)). The engine
	''' column is always named ID here, whatever m_strColID holds.
	''' </summary>
	Private Sub EngineLoad()
		Dim strEngineQuery As String
		strEngineQuery = ""
		If (m_table.DefaultDataTable.Rows.Count = 0) Then
			strEngineQuery = "(ID = -1)"
		Else
			If (m_strEngineFixedQuery.Length <> 0) Then strEngineQuery = m_strEngineFixedQuery + " AND "
			strEngineQuery += "(ID IN ("
			Dim nRow As Integer
			For nRow = 0 To m_table.DefaultDataTable.Rows.Count - 1
				strEngineQuery += m_table.DefaultDataTable.Rows.Item(nRow).Item(m_strColID).ToString() + ","
			Next nRow
			strEngineQuery = strEngineQuery.Remove(strEngineQuery.Length - 1) + "))"
		End If
		m_engrs.Execute(strEngineQuery)
	End Sub
End Class
End Namespace
