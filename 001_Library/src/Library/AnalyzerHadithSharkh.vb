Option Explicit On
Option Strict On

Imports EngineShellComLib

Namespace Library
    ''' <summary>
    ''' For a book and a lookup value it builds a UNION ALL query over the book's configured rows
    ''' into m_table; ItemLoad then merges consecutive rows of one BookID into a single m_dt row
    ''' whose text is wrapped in Root. There is no next or previous navigation.
    ''' </summary>
    Friend Class AnalyzerHadithSharkh
        Implements IAnalyzer

#Region "Members"

        Protected m_table As DAL.ITable
        Protected m_strName As String
        Protected m_type As AnalyzersTypes
        Protected m_strTable As String
        Protected m_strColumns As String
        ''' <summary>
        ''' Key is a comma-delimited list of book IDs, and the value is a condition template using
        ''' P1, P2 and P3; Add throws on a duplicate key.
        ''' </summary>
        Protected m_slstCondition As SortedList(Of String, String)
        ''' <summary>
        ''' Book ID mapped to the rows returned by db.GetData; elements 0 and 1 of each row fill P1
        ''' and P2. Books whose query returns no rows are left out.
        ''' </summary>
        Protected m_slstBooks As SortedList(Of Integer, Object()())
        Protected m_bIsLoading As Boolean
        ''' <summary>
        ''' Merged output with one row per run of equal BookID; m_bs binds it, and its position
        ''' changes feed Item_PositionChanged.
        ''' </summary>
        Protected m_dt As DataTable
        Protected m_bs As BindingSource

        Protected m_engtable As HECTable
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
            ' Items Table
            m_table = db.CreateTable

            ' Properties
            m_strName = strName
            m_type = type

            ' Columns
            m_strColumns = strColumns

            ' Memories Init
            m_slstCondition = New SortedList(Of String, String)
            ' Entries are separated by '$' and each has the form "keys|condition"; for example
            ' ",12,15,|A$,20,|B" gives the keys ",12,15," and ",20,". An entry without '|' throws
            ' when part 1 is read, and any parts after it are ignored.
            Dim arrConditions() As String = strCondition.Split("$"c)
            Dim arrConditionParts() As String
            For x As Integer = 0 To arrConditions.Length - 1
                arrConditionParts = arrConditions(x).Split("|"c)
                m_slstCondition.Add(arrConditionParts(0), arrConditionParts(1))
            Next
            Dim arrTableInfo() As String
            m_bIsLoading = False

            ' Table Init
            m_dt = New DataTable
            ' The merged table's columns; it has no ID column, which exists only in m_table's
            ' rows.
            m_dt.Columns.Add(ColumnsAnalyzerHadithSharkh.BookID.ToString, GetType(Integer))
            m_dt.Columns.Add(ColumnsAnalyzerHadithSharkh.BookName.ToString, GetType(String))
            m_dt.Columns.Add(ColumnsAnalyzerHadithSharkh.TextData.ToString, GetType(String))
            m_dt.Columns.Add(ColumnsAnalyzerHadithSharkh.ParagraphID.ToString, GetType(Integer))
            m_dt.Columns.Add(ColumnsAnalyzerHadithSharkh.Part.ToString, GetType(Integer))
            m_dt.Columns.Add(ColumnsAnalyzerHadithSharkh.PageFrom.ToString, GetType(Integer))
            m_bs = New BindingSource
            m_bs.DataSource = m_dt
            ' Position changes come from m_bs, not from m_table's own binding source.
            AddHandler m_bs.PositionChanged, AddressOf Me.DefaultBindingSource_PositionChanged

            ' Destination Table Booksets
            m_slstBooks = New SortedList(Of Integer, Object()())
            ' At least six '$'-separated fields are read: 0 target table template, 1 source
            ' columns, 2 source table, 3 condition with P2, 4 order, 5 book list. Fewer fields
            ' throw here.
            arrTableInfo = strTable.Split("$"c)
            m_strTable = arrTableInfo(0)
            ' The book list has the form "id*value|id*value": the value replaces P2 in that book's
            ' query, and the id is parsed as the integer key.
            Dim arrBooks() As String = arrTableInfo(5).Split("|"c)
            Dim arrRows As Object()()
            Dim arrBookInfo() As String
            For x As Integer = 0 To arrBooks.Length - 1
                arrBookInfo = arrBooks(x).Split("*"c)
                arrRows = db.GetData("SELECT " + arrTableInfo(1) + " FROM " + arrTableInfo(2) + " WHERE " + arrTableInfo(3).Replace("P2", arrBookInfo(1)) + " ORDER BY " + arrTableInfo(4))
                ' Books with no rows are skipped, so Analyze returns False for them because
                ' IndexOfKey finds nothing.
                If arrRows.Length <> 0 Then
                    m_slstBooks.Add(Integer.Parse(arrBookInfo(0)), arrRows)
                End If
            Next

            ' Engine Table Init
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
                Return m_dt.Rows.Count
            End Get
        End Property

        Public ReadOnly Property ItemColumnsCount() As Integer Implements IAnalyzer.ItemColumnsCount
            Get
                Return m_dt.Columns.Count
            End Get
        End Property

        Public Property ItemPosition() As Integer Implements IAnalyzer.ItemPosition
            Get
                Return m_bs.Position
            End Get
            Set(ByVal value As Integer)
                m_bs.Position = value
            End Set
        End Property

        Public ReadOnly Property IsItemHasNext() As Boolean Implements IAnalyzer.IsItemHasNext
            Get
                ' Navigation is not supported; ItemLoadNext and ItemLoadPrevious also return
                ' False.
                Return False
            End Get
        End Property

        Public ReadOnly Property IsItemHasPrevious() As Boolean Implements IAnalyzer.IsItemHasPrevious
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property ItemDataTable() As DataTable Implements IAnalyzer.ItemDataTable
            Get
                Return m_dt
            End Get
        End Property

        Public ReadOnly Property ItemBindingSource() As BindingSource Implements IAnalyzer.ItemBindingSource
            Get
                Return m_bs
            End Get
        End Property

        Public ReadOnly Property ItemDataView() As DataView Implements IAnalyzer.ItemDataView
            Get
                Return m_dt.DefaultView
            End Get
        End Property

        ''' <summary>
        ''' oaInfo(0) is the book ID and oaInfo(1) is the text substituted for P3.
        ''' </summary>
        Public Function Analyze(ByVal oaInfo() As Object, ByVal strTextXML As String) As Boolean Implements IAnalyzer.Analyze
            ' Validations and Initializations
            ' Check Info
            If oaInfo Is Nothing Then
                Return False
            End If
            ' Check Book ID Index 0
            Dim nBookIndex As Integer = m_slstBooks.IndexOfKey(CInt(Fix(oaInfo(0))))
            If nBookIndex = -1 Then
                Return False
            End If

            ' Query
            ' Get valid condition
            Dim strCondition As String = ""
            For x As Integer = 0 To m_slstCondition.Count - 1
                ' The commas stop partial matches: book 12 matches ",12,15," but not ",112,", so
                ' every key needs leading and trailing commas. The first match in sorted key order
                ' wins.
                If m_slstCondition.Keys(x).Contains("," + m_slstBooks.Keys(nBookIndex).ToString() + ",") Then
                    ' The format pads to three digits: 7 becomes "007" and 12 becomes "012", while
                    ' 1234 stays "1234".
                    strCondition = m_slstCondition.Values(x).Replace("P2", String.Format("{0,3:000}", m_slstBooks.Keys(nBookIndex)))
                    Exit For
                End If
            Next
            ' Check Condition
            If strCondition.Length = 0 Then
                Return False
            End If

            ' Reset Select
            Dim strSelect As String = ""
            ' One SELECT per stored row: element 0 fills P1 as is in the columns but zero-padded
            ' in the table name and condition, element 1 fills P2 in the columns, and oaInfo(1)
            ' fills P3.
            For x As Integer = 0 To m_slstBooks.Values(nBookIndex).Length - 1
                strSelect += _
                    "SELECT " + m_strColumns.Replace("P1", m_slstBooks.Values(nBookIndex)(x)(0).ToString()).Replace("P2", m_slstBooks.Values(nBookIndex)(x)(1).ToString()) + _
                    " FROM " + m_strTable.Replace("P1", String.Format("{0,3:000}", m_slstBooks.Values(nBookIndex)(x)(0))) + _
                    " WHERE " + strCondition.Replace("P1", String.Format("{0,3:000}", m_slstBooks.Values(nBookIndex)(x)(0))).Replace("P3", oaInfo(1).ToString()) + _
                    " UNION ALL "
            Next
            ' Check Select
            If strSelect.Length = 0 Then
                Return False
            End If
            ' Remove " UNION ALL "
            strSelect = strSelect.Remove(strSelect.Length - 11)

            ' Analyze
            m_bIsLoading = True
            ' The trailing 11-character " UNION ALL " was removed above; this replaces m_table's
            ' rows only, and m_dt keeps its old content until ItemLoad runs.
            m_table.Load(strSelect, False)
            m_bIsLoading = False

            ' True when the combined query returned at least one row.
            Return m_table.DefaultDataView.Count <> 0
        End Function

        Public Function Highlight(ByVal strTextXML As String) As String Implements IAnalyzer.Highlight
            Return strTextXML
        End Function

        ''' <summary>
        ''' oItemID is not read; m_dt is rebuilt from all m_table rows. Only consecutive rows are
        ''' grouped, so BookIDs 3, 3, 5, 3 give three merged rows.
        ''' </summary>
        Public Function ItemLoad(ByVal oItemID As Object) As Boolean Implements IAnalyzer.ItemLoad
            ' Validation and Initialization
            ' Paragraphs
            m_bIsLoading = True
            Dim nBookID, nPrevBookID As Integer
            nPrevBookID = -1
            Dim dr As DataRow = Nothing
            ' m_bIsLoading keeps the changes to m_bs during the clear and the adds from being
            ' relayed one by one.
            m_dt.Clear()

            For x As Integer = 0 To m_table.DefaultDataTable.Rows.Count - 1
                nBookID = CInt(Fix(m_table.DefaultDataTable.Rows(x)(ColumnsAnalyzerHadithSharkh.BookID.ToString)))
                If nBookID <> nPrevBookID Then
                    ' If Not the first
                    If dr IsNot Nothing Then
                        ' Add the root closing node
                        dr(ColumnsAnalyzerHadithSharkh.TextData.ToString) = dr(ColumnsAnalyzerHadithSharkh.TextData.ToString).ToString + "</Root>"
                        ' Add the row
                        m_dt.Rows.Add(dr)
                    End If

                    ' Create New Row for next Paragraph
                    nPrevBookID = nBookID
                    dr = m_dt.NewRow
                    dr(ColumnsAnalyzerHadithSharkh.BookID.ToString) = nPrevBookID
                    ' Name, paragraph, part and page come from the first row of each run.
                    dr(ColumnsAnalyzerHadithSharkh.BookName.ToString) = m_table.DefaultDataTable.Rows(x)(ColumnsAnalyzerHadithSharkh.BookName.ToString)
                    dr(ColumnsAnalyzerHadithSharkh.ParagraphID.ToString) = m_table.DefaultDataTable.Rows(x)(ColumnsAnalyzerHadithSharkh.ParagraphID.ToString)
                    dr(ColumnsAnalyzerHadithSharkh.Part.ToString) = m_table.DefaultDataTable.Rows(x)(ColumnsAnalyzerHadithSharkh.Part.ToString)
                    dr(ColumnsAnalyzerHadithSharkh.PageFrom.ToString) = m_table.DefaultDataTable.Rows(x)(ColumnsAnalyzerHadithSharkh.PageFrom.ToString)
                    dr(ColumnsAnalyzerHadithSharkh.TextData.ToString) = "<Root>" ' Add the root opening node
                End If
                If m_table.DefaultDataTable.Rows(x)(ColumnsAnalyzerHadithSharkh.TextData.ToString).ToString.Length = 0 Then
                    ' Missing text is fetched from the engine and written back into m_table, so a
                    ' later ItemLoad reuses it.
                    m_table.DefaultDataTable.Rows(x)(ColumnsAnalyzerHadithSharkh.TextData.ToString) = EngineLoadTextData(x)
                End If
                ' Texts are appended in row order with no separator, giving "<Root>" + t1 + t2 +
                ' "</Root>".
                dr(ColumnsAnalyzerHadithSharkh.TextData.ToString) = dr(ColumnsAnalyzerHadithSharkh.TextData.ToString).ToString + m_table.DefaultDataTable.Rows(x)(ColumnsAnalyzerHadithSharkh.TextData.ToString).ToString
            Next

            ' Flushes the last open group, which the loop only closes when a new BookID appears.
            If dr IsNot Nothing Then
                ' Add the root closing node
                dr(ColumnsAnalyzerHadithSharkh.TextData.ToString) = dr(ColumnsAnalyzerHadithSharkh.TextData.ToString).ToString + "</Root>"
                ' Add the row
                m_dt.Rows.Add(dr)
            End If
            m_bIsLoading = False

            ' With no rows in m_table, nothing is added and no event is raised.
            If m_dt.Rows.Count = 0 Then
                Return False
            End If

            ' Update Other Contents
            DefaultBindingSource_PositionChanged(m_bs, EventArgs.Empty)

            Return True
        End Function

        Public Function ItemLoadNext() As Boolean Implements IAnalyzer.ItemLoadNext
            Return False
        End Function

        Public Function ItemLoadPrevious() As Boolean Implements IAnalyzer.ItemLoadPrevious
            Return False
        End Function

        Public Function ItemGet(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Object Implements IAnalyzer.ItemGet
            ' Row Index in View
            If nRowIndex >= m_dt.Rows.Count OrElse _
            nColumnIndex >= m_dt.Columns.Count Then
                Return Nothing
            End If

            ' The bound is checked against Rows.Count but the value is read through DefaultView;
            ' the two agree unless the view is filtered.
            Return m_dt.DefaultView(nRowIndex)(nColumnIndex)
        End Function

        Public Function ItemGet(ByVal nRowIndex As Integer, ByVal strColumnName As String) As Object Implements IAnalyzer.ItemGet
            ' Row Index in View
            If nRowIndex >= m_dt.Rows.Count OrElse _
            Not m_dt.Columns.Contains(strColumnName) Then
                Return Nothing
            End If

            Return m_dt.DefaultView(nRowIndex)(strColumnName)
        End Function

        Public Sub ItemClear() Implements IAnalyzer.ItemClear
            ' Only the merged rows are cleared; m_table is kept, so ItemLoad can rebuild m_dt.
            m_dt.Clear()
        End Sub

        Public Function SelectedItemPositionGet(ByVal nColumnIndex As Integer) As Object Implements IAnalyzer.SelectedItemPositionGet
            If m_bs.Position = -1 Then
                Return Nothing
            End If

            Return m_dt.DefaultView(m_bs.Position)(nColumnIndex)
        End Function

        Public Function SelectedItemPositionGet(ByVal strColumnName As String) As Object Implements IAnalyzer.SelectedItemPositionGet
            If m_bs.Position = -1 Then
                Return Nothing
            End If

            Return m_dt.DefaultView(m_bs.Position)(strColumnName)
        End Function

        ''' <summary>
        ''' ItemLoad passes an index into DefaultDataTable.Rows, but this method reads
        ''' DefaultDataView at that index; the two refer to the same row unless the view is sorted
        ''' or filtered.
        ''' </summary>
        Private Function EngineLoadTextData(ByVal nRowIndex As Integer) As String
            ' Validation and Initializations
            Dim strCriteria As String
            ' For example, BookID 4 and ID 10 produce "(BookID = 4) AND (ID = 10)", using the enum
            ' member names.
            strCriteria = "(" + ColumnsDocsPages.BookID.ToString + " = " & _
                    m_table.DefaultDataView(nRowIndex)(ColumnsAnalyzerHadithSharkh.BookID.ToString).ToString + _
                    ") AND (" + ColumnsDocsPages.ID.ToString + " = " & _
                    m_table.DefaultDataView(nRowIndex)(ColumnsAnalyzerHadithSharkh.ID.ToString).ToString + _
                    ")"
            Dim oTextData As Object

            ' Load Record from Engine Direct Table
            m_engrs.Execute(strCriteria)
            m_engrs.MoveFirst()

            ' Get the value of the unbound column
            oTextData = m_engrs.GetFieldValue2(ColumnsAnalyzerHadithSharkh.TextData.ToString)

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
        ''' Reached from m_bs and directly from ItemLoad, after m_bIsLoading has been cleared.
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
