Option Explicit On
Option Strict On

Imports EngineShellComLib

Namespace Library
    Friend Class AnalyzerGhareeb
        Implements IAnalyzer

#Region "Members"

        ''' <summary>
        ''' Holds the rows for the currently loaded item; changes to its binding-source position are
        ''' relayed through Item_PositionChanged.
        ''' </summary>
        Protected m_table As DAL.ITable
        Protected m_strName As String
        Protected m_type As AnalyzersTypes
        Protected m_strXPathCondition As String
        Protected m_strAttribute As String
        Protected m_strTable As String
        Protected m_strColumns As String
        Protected m_strCondition As String
        Protected m_strOrder As String
        ''' <summary>
        ''' Attribute values gathered by Analyze in document order; index i is item ID i+1 and
        ''' matches the (i+1)th node that Highlight visits.
        ''' </summary>
        Protected m_lstItems As List(Of Object)
        ''' <summary>
        ''' Zero-based index into m_lstItems of the loaded item, or -1 when none is loaded;
        ''' Highlight uses it to choose which node is wrapped as AnalyzerSelected.
        ''' </summary>
        Protected m_nSelectedItemIndex As Integer
        ''' <summary>
        ''' Set while m_table.Load refills the rows so that position changes fired during the refill
        ''' are not relayed.
        ''' </summary>
        Protected m_bIsLoading As Boolean

        Protected m_engtable As HECTable
        ''' <summary>
        ''' Recordset attached to m_engtable once in the constructor and reused by every
        ''' EngineLoadTextData lookup.
        ''' </summary>
        Protected m_engrs As HECRecordset

#End Region

        Public Sub New(ByVal db As DAL.IDatabase, _
                       ByVal strName As String, _
                       ByVal type As AnalyzersTypes, _
                       ByVal strXPathCondition As String, _
                       ByVal strAttribute As String, _
                       ByVal strTable As String, _
                       ByVal strColumns As String, _
                       ByVal strCondition As String, _
                       ByVal strOrder As String, _
                       ByVal engtable As HECTable)
            ' Members Init
            m_table = db.CreateTable
            ' Binding-source position changes reach DefaultBindingSource_PositionChanged, which
            ' relays them unless m_bIsLoading is set.
            AddHandler m_table.DefaultBindingSource.PositionChanged, AddressOf Me.DefaultBindingSource_PositionChanged
            m_strName = strName
            m_type = type
            m_strXPathCondition = strXPathCondition
            m_strAttribute = strAttribute
            m_strTable = strTable
            m_strColumns = strColumns
            m_strCondition = strCondition
            m_strOrder = strOrder
            m_lstItems = New List(Of Object)
            ' With -1, IsItemHasNext reduces to "the list is not empty" and IsItemHasPrevious is
            ' False, so the first ItemLoadNext loads ID 1.
            m_nSelectedItemIndex = -1
            m_bIsLoading = False
            m_engtable = engtable
            m_engrs = New HECRecordset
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
            Set(ByVal value As Integer)
                m_table.DefaultBindingSource.Position = value
            End Set
        End Property

        Public ReadOnly Property IsItemHasNext() As Boolean Implements IAnalyzer.IsItemHasNext
            Get
                ' Example with 3 items: at index -1, 0 < 3 is True; at index 2, 3 < 3 is False, so
                ' the last item has no next.
                Return m_nSelectedItemIndex + 1 < m_lstItems.Count
            End Get
        End Property

        Public ReadOnly Property IsItemHasPrevious() As Boolean Implements IAnalyzer.IsItemHasPrevious
            Get
                ' True only from index 1 upward, so neither the first item nor the unloaded state
                ' has a previous item.
                Return m_nSelectedItemIndex - 1 >= 0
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

        Public Function Analyze(ByVal oaInfo() As Object, ByVal strTextXML As String) As Boolean Implements IAnalyzer.Analyze
            ' The list and the selection are reset, but the rows already in m_table are kept.
            m_lstItems.Clear()
            m_nSelectedItemIndex = -1

            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.LoadXml(strTextXML)

            Dim navDoc As Xml.XPath.XPathNavigator
            navDoc = xmlDoc.CreateNavigator()

            Dim itrReferences As Xml.XPath.XPathNodeIterator
            ' Each matched node adds its m_strAttribute value, or an empty string if it lacks the
            ' attribute; duplicate values are kept as separate items.
            itrReferences = navDoc.Select(m_strXPathCondition)

            While itrReferences.MoveNext()
                m_lstItems.Add(itrReferences.Current.GetAttribute(m_strAttribute, ""))
            End While

            ' Count reports the total number of matches regardless of the iterator's position, so
            ' this is True when at least one node matched.
            Return itrReferences.Count <> 0
        End Function

        ''' <summary>
        ''' Re-runs the same XPath on the given XML and wraps each match's content with its 1-based
        ''' position as ID, the same ID that ItemLoad accepts; the nodes must come in the same order
        ''' as when Analyze ran.
        ''' </summary>
        Public Function Highlight(ByVal strTextXML As String) As String Implements IAnalyzer.Highlight
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.LoadXml(strTextXML)

            Dim navDoc As Xml.XPath.XPathNavigator
            navDoc = xmlDoc.CreateNavigator()

            Dim itrReferences As Xml.XPath.XPathNodeIterator
            itrReferences = navDoc.Select(m_strXPathCondition)

            While itrReferences.MoveNext()
                ' CurrentPosition is 1-based: with m_nSelectedItemIndex = 1, the second node is
                ' marked AnalyzerSelected with ID="2".
                If (itrReferences.CurrentPosition - 1) = m_nSelectedItemIndex Then
                    ' Setting InnerXml through a navigator over an XmlDocument edits that
                    ' document, which is why xmlDoc.InnerXml is returned at the end.
                    itrReferences.Current.InnerXml = "<AnalyzerSelected Type=""" + _
                    m_type.ToString + _
                    """ ID=""" + _
                    itrReferences.CurrentPosition.ToString() + _
                    """>" + itrReferences.Current.InnerXml + "</AnalyzerSelected>"
                Else
                    itrReferences.Current.InnerXml = "<Analyzer Type=""" + _
                    m_type.ToString + _
                    """ ID=""" + _
                    itrReferences.CurrentPosition.ToString() + _
                    """>" + itrReferences.Current.InnerXml + "</Analyzer>"
                End If
            End While

            Return xmlDoc.InnerXml
        End Function

        ''' <summary>
        ''' oItemID is the 1-based ID written by Highlight, or the one computed by ItemLoadNext or
        ''' ItemLoadPrevious; a non-numeric value makes Convert.ToInt32 throw.
        ''' </summary>
        Public Function ItemLoad(ByVal oItemID As Object) As Boolean Implements IAnalyzer.ItemLoad
            ' Validations and Initializations
            ' Check ID
            Dim nIndex As Integer = Convert.ToInt32(oItemID) - 1 'Cause lstAnalysis begins with zero based..()
            ' Example with 2 items: ID 3 gives index 2, which is >= 2, so False is returned and
            ' the state is left unchanged.
            If nIndex < 0 Or nIndex >= m_lstItems.Count Then
                Return False
            End If

            ' Check if previously already loaded
            If nIndex = m_nSelectedItemIndex Then
                ' Reloading the same item is skipped, and no position event is raised.
                Return True
            End If

            Dim strSelect As String
            ' Every "P1" in the condition template is replaced by the item's attribute value,
            ' inserted as text; the selection index is updated before the load runs.
            strSelect = "SELECT " + m_strColumns + " FROM " + m_strTable + " WHERE " + m_strCondition.Replace("P1", m_lstItems(nIndex).ToString()) + " ORDER BY " + m_strOrder
            ' Initialize member vars
            m_nSelectedItemIndex = nIndex

            ' hide the child related behavior of binding source
            m_bIsLoading = True
            ' If Load throws, m_nSelectedItemIndex already points at the new item and m_bIsLoading
            ' stays True.
            m_table.Load(strSelect, False)
            ' After the flag is cleared, one position event is raised by hand so that listeners
            ' react once to the new rows.
            m_bIsLoading = False

            ' Update Other Contents
            DefaultBindingSource_PositionChanged(m_table.DefaultBindingSource, EventArgs.Empty)

            Return True
        End Function

        Public Function ItemLoadNext() As Boolean Implements IAnalyzer.ItemLoadNext
            ' Load item with ID = m_nSelectedItemIndex + 2
            If Not Me.IsItemHasNext Then
                Return False
            End If
            ' IDs are 1-based, so the next ID is index + 2: from index 0, ID 2 loads index 1.
            Return ItemLoad(m_nSelectedItemIndex + 2)
        End Function

        Public Function ItemLoadPrevious() As Boolean Implements IAnalyzer.ItemLoadPrevious
            ' Load item with ID = m_nSelectedItemIndex
            If Not Me.IsItemHasPrevious Then
                Return False
            End If
            ' Passing the index itself as an ID selects index - 1: from index 2, ID 2 loads index
            ' 1.
            Return ItemLoad(m_nSelectedItemIndex)
        End Function

        ''' <summary>
        ''' Rows are addressed through DefaultDataView, so any sort or filter on the view decides
        ''' which row an index means; only upper bounds are checked.
        ''' </summary>
        Public Function ItemGet(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object Implements IAnalyzer.ItemGet
            ' Row Index in View
            If nRowIndex >= m_table.DefaultDataView.Count OrElse _
            nColumnIndex >= m_table.DefaultDataTable.Columns.Count Then
                Return Nothing
            End If

            ' عند استدعاء أي منشطة لإعطاء المعلومة في التنقيب
            ' فإن تغيير مضمون الجدول الإفتراضي للتحليل من خلال كائن آخر لا يعترف بتفاصيل هذا الربط
            ' عندها سيظهر مضمون فارغ و لن يتمكن التنقيب من تحميل نفسه
            ' لذلك أهم أنواع التنقيب هو تحميل القيم في الجدول السفلي ليتمكن التنقيب في مرات 
            ' استدعائه اللاحقة من رؤية أن القيم موجودة مسبقا فقط للحصول على المعلومة
            If nColumnIndex = ColumnsAnalyzerGhareeb.TextData AndAlso _
            m_table.DefaultDataView(nRowIndex)(nColumnIndex).ToString.Length = 0 Then
                ' An empty text cell is fetched from the engine and written back, so later calls
                ' read the stored value; an error text is stored the same way. The integer test
                ' relies on the enum value of TextData equalling that column's position.
                m_table.DefaultDataView(nRowIndex)(nColumnIndex) = EngineLoadTextData(nRowIndex)
            End If

            Return m_table.DefaultDataView(nRowIndex)(nColumnIndex)
        End Function

        Public Function ItemGet(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object Implements IAnalyzer.ItemGet
            ' Row Index in View
            If nRowIndex >= m_table.DefaultDataView.Count OrElse _
            Not m_table.DefaultDataTable.Columns.Contains(strColumnName) Then
                Return Nothing
            End If

            ' عند استدعاء أي منشطة لإعطاء المعلومة في التنقيب
            ' فإن تغيير مضمون الجدول الإفتراضي للتحليل من خلال كائن آخر لا يعترف بتفاصيل هذا الربط
            ' عندها سيظهر مضمون فارغ و لن يتمكن التنقيب من تحميل نفسه
            ' لذلك أهم أنواع التنقيب هو تحميل القيم في الجدول السفلي ليتمكن التنقيب في مرات 
            ' استدعائه اللاحقة من رؤية أن القيم موجودة مسبقا فقط للحصول على المعلومة
            If strColumnName = ColumnsAnalyzerGhareeb.TextData.ToString AndAlso _
            m_table.DefaultDataView(nRowIndex)(strColumnName).ToString.Length = 0 Then
                ' The column name is compared with the enum member's name, so the name must match
                ' exactly.
                m_table.DefaultDataView(nRowIndex)(strColumnName) = EngineLoadTextData(nRowIndex)
            End If

            Return m_table.DefaultDataView(nRowIndex)(strColumnName)
        End Function

        Public Sub ItemClear() Implements IAnalyzer.ItemClear
            ' Only the rows are cleared; m_lstItems and m_nSelectedItemIndex stay, so ItemLoad
            ' with the current ID returns True without reloading.
            m_table.Clear()
        End Sub

        Public Function SelectedItemPositionGet(ByVal nColumnIndex As Integer) As Object Implements IAnalyzer.SelectedItemPositionGet
            ' Position is -1 when the binding source has no current row.
            If m_table.DefaultBindingSource.Position = -1 Then
                Return Nothing
            End If

            Return m_table.DefaultDataView(m_table.DefaultBindingSource.Position)(nColumnIndex)
        End Function

        Public Function SelectedItemPositionGet(ByVal strColumnName As String) As Object Implements IAnalyzer.SelectedItemPositionGet
            If m_table.DefaultBindingSource.Position = -1 Then
                Return Nothing
            End If

            Return m_table.DefaultDataView(m_table.DefaultBindingSource.Position)(strColumnName)
        End Function

        ''' <summary>
        ''' Builds a criteria string from the view row's BookID and ID, runs it on the engine
        ''' recordset and reads TextData from the first record; a Nothing value becomes an
        ''' &lt;Error&gt; element that contains the criteria.
        ''' </summary>
        Private Function EngineLoadTextData(ByVal nRowIndex As Integer) As String
            ' Validation and Initializations
            Dim strCriteria As String
            ' Enum ToString gives the member name; for example, BookID 12 and ID 345 produce
            ' "(BookID = 12) AND (ID = 345)".
            strCriteria = "(" + ColumnsDocsPages.BookID.ToString + " = " & _
                    m_table.DefaultDataView(nRowIndex)(ColumnsAnalyzerGhareeb.BookID.ToString).ToString + _
                    ") AND (" + ColumnsDocsPages.ID.ToString + " = " & _
                    m_table.DefaultDataView(nRowIndex)(ColumnsAnalyzerGhareeb.ID.ToString).ToString + _
                    ")"
            Dim oTextData As Object

            ' Load Record from Engine Direct Table
            m_engrs.Execute(strCriteria)
            ' Only the first matching record is read.
            m_engrs.MoveFirst()

            ' Get the value of the unbound column
            oTextData = m_engrs.GetFieldValue2(ColumnsAnalyzerGhareeb.TextData.ToString)

            If oTextData Is Nothing Then
                Return "<Error>لم نتمكن من تحميل السجل " + vbNewLine + _
                "Docs_Pages Table" + vbNewLine + _
                strCriteria + _
                "</Error>"
            Else
                Return oTextData.ToString
            End If
        End Function

        Public Event Item_PositionChanged(ByVal sender As Object, ByVal e As EventArgs) Implements IAnalyzer.Item_PositionChanged

        ''' <summary>
        ''' Called both by the binding source and directly by ItemLoad; it stays silent while a Load
        ''' is in progress.
        ''' </summary>
        Private Sub DefaultBindingSource_PositionChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' Validations and Initializations
            ' In case of Refilling the Default DataView to increase performance..
            If m_bIsLoading Then
                Return
            End If

            RaiseEvent Item_PositionChanged(sender, e)
        End Sub

    End Class
End Namespace
