Imports System.Xml
Imports System.Xml.XPath

Namespace Library
  ''' <summary>
  ''' Finds items in a text's XML by an XPath and keeps one attribute value per match. For a chosen
  ''' item it runs one query whose condition receives the item's value as a list, then fills every
  ''' loaded row's Title from the engine recordset before reporting the new rows. Item IDs start at
  ''' 1, while m_nSelectedItemIndex counts from 0 and is -1 while nothing is selected.
  ''' </summary>
  Friend Class AnalyzerSubjects
    Implements IAnalyzer

    Protected m_table As DAL.ITable

    Protected m_strName As String
    Protected m_type As AnalyzersTypes
    Protected m_strXPathCondition As String

    Protected m_strAttribute As String
    Protected m_strTable As String
    Protected m_strColumns As String
    Protected m_strCondition As String

    ''' <summary>
    ''' Attribute values in document order; entry i belongs to the node that Highlight marks with ID
    ''' i + 1.
    ''' </summary>
    Protected m_lstItems As List(Of Object)
    Protected m_nSelectedItemIndex As Integer
    ''' <summary>
    ''' Set for the whole of ItemLoad's load and Title fill, so neither the load nor the Title
    ''' writes raise Item_PositionChanged.
    ''' </summary>
    Protected m_bIsLoading As Boolean

    Protected m_engtable As EngineShellComLib.HECTable
    Protected m_engrs As EngineShellComLib.HECRecordset

    ''' <summary>
    ''' strTable is used as given, with no "$" parts and no book query.
    ''' </summary>
    Public Sub New(ByVal db As DAL.IDatabase, ByVal strName As String, ByVal type As AnalyzersTypes, ByVal strXPathCondition As String, ByVal strAttribute As String, ByVal strTable As String, ByVal strColumns As String, ByVal strCondition As String, ByVal strOrder As String, ByVal engtable As EngineShellComLib.HECTable)
      m_table = db.CreateTable()
      AddHandler m_table.DefaultBindingSource.PositionChanged, AddressOf DefaultBindingSource_PositionChanged

      m_strName = strName
      m_type = type
      m_strXPathCondition = strXPathCondition

      m_strAttribute = strAttribute
      m_strTable = strTable
      m_strColumns = strColumns
      m_strCondition = strCondition

      m_lstItems = New List(Of Object)
      m_nSelectedItemIndex = -1
      m_bIsLoading = False

      m_engtable = engtable
      m_engrs = New EngineShellComLib.HECRecordset
      m_engrs.Attach(m_engtable)
    End Sub

    Public ReadOnly Property Name() As String Implements IAnalyzer.Name
      Get
        Return m_strName
      End Get
    End Property

    Public ReadOnly Property Type() As AnalyzersTypes Implements IAnalyzer.Type
      Get
        Return m_type
      End Get
    End Property

    Public ReadOnly Property ItemRowsCount() As Integer Implements IAnalyzer.ItemRowsCount
      Get
        Return m_table.DefaultDataTable.Rows.Count
      End Get
    End Property

    Public ReadOnly Property ItemColumnsCount() As Integer Implements IAnalyzer.ItemColumnsCount
      Get
        Return m_table.DefaultDataTable.Columns.Count
      End Get
    End Property

    Public Property ItemPosition() As Integer Implements IAnalyzer.ItemPosition
      Get
        Return m_table.DefaultBindingSource.Position
      End Get
      Set(ByVal Value As Integer)
        m_table.DefaultBindingSource.Position = Value
      End Set
    End Property

    Public ReadOnly Property IsItemHasNext() As Boolean Implements IAnalyzer.IsItemHasNext
      Get
        ' At -1 this is true if any item exists, so ItemLoadNext then loads the first item.
        Return ((m_nSelectedItemIndex + 1) < m_lstItems.Count)
      End Get
    End Property

    Public ReadOnly Property IsItemHasPrevious() As Boolean Implements IAnalyzer.IsItemHasPrevious
      Get
        Return ((m_nSelectedItemIndex - 1) >= 0)
      End Get
    End Property

    Public ReadOnly Property ItemDataTable() As DataTable Implements IAnalyzer.ItemDataTable
      Get
        Return m_table.DefaultDataTable
      End Get
    End Property

    Public ReadOnly Property ItemBindingSource() As BindingSource Implements IAnalyzer.ItemBindingSource
      Get
        Return m_table.DefaultBindingSource
      End Get
    End Property

    Public ReadOnly Property ItemDataView() As DataView Implements IAnalyzer.ItemDataView
      Get
        Return m_table.DefaultDataView
      End Get
    End Property

    ''' <summary>
    ''' Resets the selection, keeps the loaded rows, and returns whether the XPath matched any node.
    ''' A node lacking the attribute still adds an empty string, which keeps indexes aligned with
    ''' Highlight.
    ''' </summary>
    Public Function Analyze(ByVal oaInfo() As Object, ByVal strTextXML As String) As Boolean Implements IAnalyzer.Analyze
      m_lstItems.Clear()
      m_nSelectedItemIndex = -1

      Dim doc As New XmlDocument
      doc.XmlResolver = Nothing
      doc.LoadXml(strTextXML)
      Dim nav As XPathNavigator = doc.CreateNavigator()
      Dim iterator As XPathNodeIterator = nav.Select(m_strXPathCondition)
      While iterator.MoveNext()
        m_lstItems.Add(iterator.Current.GetAttribute(m_strAttribute, ""))
      End While

      Return iterator.Count <> 0
    End Function

    ''' <summary>
    ''' Wraps each matched node's content in an Analyzer element with the type and 1-based ID, or in
    ''' AnalyzerSelected for the selected index. The IDs match m_lstItems only when this is given
    ''' the XML that Analyze read.
    ''' </summary>
    Public Function Highlight(ByVal strTextXML As String) As String Implements IAnalyzer.Highlight
      Dim doc As New XmlDocument
      doc.XmlResolver = Nothing
      doc.LoadXml(strTextXML)
      Dim nav As XPathNavigator = doc.CreateNavigator()
      Dim iterator As XPathNodeIterator = nav.Select(m_strXPathCondition)
      While iterator.MoveNext()
        If iterator.CurrentPosition - 1 = m_nSelectedItemIndex Then
          iterator.Current.InnerXml = "<AnalyzerSelected Type=""" & m_type.ToString() & """ ID=""" & iterator.CurrentPosition.ToString() & """>" & iterator.Current.InnerXml & "</AnalyzerSelected>"
        Else
          iterator.Current.InnerXml = "<Analyzer Type=""" & m_type.ToString() & """ ID=""" & iterator.CurrentPosition.ToString() & """>" & iterator.Current.InnerXml & "</Analyzer>"
        End If
      End While

      Return doc.InnerXml
    End Function

    ''' <summary>
    ''' An ID outside 1 to the item count returns False without changes, and the current ID returns
    ''' True without reloading. A query that returns zero rows still selects the item and returns
    ''' True.
    ''' </summary>
    Public Function ItemLoad(ByVal oItemID As Object) As Boolean Implements IAnalyzer.ItemLoad
      Dim nItemIndex As Integer = Convert.ToInt32(oItemID) - 1
      If nItemIndex < 0 OrElse nItemIndex >= m_lstItems.Count Then Return False
      If nItemIndex = m_nSelectedItemIndex Then Return True

      ' Spaces in the item value become ", " before it replaces P1: the value "3 8 15" with the
      ' condition "ID IN (P1)" gives "ID IN (3, 8, 15)".
      Dim strSQL As String = "SELECT " & m_strColumns & " FROM " & m_strTable & " WHERE " & m_strCondition.Replace("P1", m_lstItems(nItemIndex).ToString().Replace(" ", ", "))
      m_nSelectedItemIndex = nItemIndex
      m_bIsLoading = True
      m_table.Load(strSQL, False)
      ' Every row's Title is overwritten from the engine while the flag is still set, so each load
      ' costs one engine lookup per row.
      For iRow As Integer = 0 To m_table.DefaultDataView.Count - 1
        m_table.DefaultDataView(iRow)(ColumnsAnalyzerSubjects.Title.ToString()) = EngineLoadTitle(iRow)
      Next
      m_bIsLoading = False

      DefaultBindingSource_PositionChanged(m_table.DefaultBindingSource, EventArgs.Empty)
      Return True
    End Function

    Public Function ItemLoadNext() As Boolean Implements IAnalyzer.ItemLoadNext
      ' ItemLoad is 1-based, so index + 1 is passed as m_nSelectedItemIndex + 2; likewise
      ' ItemLoadPrevious passes index - 1 as m_nSelectedItemIndex.
      If Not IsItemHasNext Then Return False Else Return ItemLoad(m_nSelectedItemIndex + 2)
    End Function

    Public Function ItemLoadPrevious() As Boolean Implements IAnalyzer.ItemLoadPrevious
      If Not IsItemHasPrevious Then Return False Else Return ItemLoad(m_nSelectedItemIndex)
    End Function

    Public Function ItemGet(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object Implements IAnalyzer.ItemGet
      ' Returns Nothing past the last row or column. There is no lazy loading here, because
      ' ItemLoad has already filled Title.
      If nRowIndex >= m_table.DefaultDataView.Count OrElse nColumnIndex >= m_table.DefaultDataTable.Columns.Count Then Return Nothing

      Return m_table.DefaultDataView(nRowIndex)(nColumnIndex)
    End Function

    Public Function ItemGet(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object Implements IAnalyzer.ItemGet
      If nRowIndex >= m_table.DefaultDataView.Count OrElse Not m_table.DefaultDataTable.Columns.Contains(strColumnName) Then Return Nothing

      Return m_table.DefaultDataView(nRowIndex)(strColumnName)
    End Function

    Public Sub ItemClear() Implements IAnalyzer.ItemClear
      m_table.Clear()
    End Sub

    Public Function SelectedItemPositionGet(ByVal nColumnIndex As Integer) As Object Implements IAnalyzer.SelectedItemPositionGet
      ' -1 means there is no current row, for example when the load returned nothing.
      If m_table.DefaultBindingSource.Position = -1 Then Return Nothing

      Return m_table.DefaultDataView(m_table.DefaultBindingSource.Position)(nColumnIndex)
    End Function

    Public Function SelectedItemPositionGet(ByVal strColumnName As String) As Object Implements IAnalyzer.SelectedItemPositionGet
      If m_table.DefaultBindingSource.Position = -1 Then Return Nothing

      Return m_table.DefaultDataView(m_table.DefaultBindingSource.Position)(strColumnName)
    End Function

    ''' <summary>
    ''' Looks up the engine record whose ID equals the row's ID, e.g. "(ID = 57)", and returns its
    ''' Title field. When that field is Nothing, an Error element with the table name and the
    ''' condition is returned and stored as the title.
    ''' </summary>
    Private Function EngineLoadTitle(ByVal nRowIndex As Integer) As String
      Dim strCond As String
      Dim oTitle As Object
      strCond = "(" & ColumnsAnalyzerSubjects.ID.ToString() & " = " & m_table.DefaultDataView(nRowIndex)(ColumnsAnalyzerSubjects.ID.ToString()).ToString() & ")"

      m_engrs.Execute(strCond)
      m_engrs.MoveFirst()

      oTitle = m_engrs.GetFieldValue2(ColumnsAnalyzerSubjects.Title.ToString())
      If oTitle Is Nothing Then Return "<Error>لم نتمكن من تحميل السجل " & vbNewLine & "SubTree Table" & vbNewLine & strCond & "</Error>"

      Return oTitle.ToString()
    End Function

    Public Event Item_PositionChanged As EventHandler Implements IAnalyzer.Item_PositionChanged

    ''' <summary>
    ''' Hands binding source position changes to listeners unless a load is running; ItemLoad calls
    ''' this once itself afterwards.
    ''' </summary>
    Private Sub DefaultBindingSource_PositionChanged(ByVal sender As Object, ByVal e As EventArgs)
      If m_bIsLoading Then Return

      RaiseEvent Item_PositionChanged(sender, e)
    End Sub
  End Class
End Namespace
