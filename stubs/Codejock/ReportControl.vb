' Stand-in for the Codejock ReportControl ActiveX suite that frmDlgBooks uses (rcBooks): a grid of
' records, shown in a ListView in Details view. Columns are added by the index of the record item
' they show; hidden columns are not shown but their items stay in the records. Populate shows the
' records that pass FilterText (any visible item containing the text, ignoring case), grouped and
' sorted by the GroupsOrder columns' values. Rows are the shown records in display order.

Namespace XtremeReportControl

    Public Enum XTPReportGridStyle
        xtpGridSolid = 1
    End Enum

    Public Class ReportColumn
        Friend ReadOnly Index As Integer
        Friend ReadOnly Caption As String
        Friend ReadOnly Width As Integer

        Friend Sub New(ByVal index As Integer, ByVal caption As String, ByVal width As Integer)
            Me.Index = index
            Me.Caption = caption
            Me.Width = width
        End Sub

        Public Property Visible() As Boolean = True
    End Class

    Public Class ReportColumns
        Friend ReadOnly List As New List(Of ReportColumn)

        ''' <summary>Adds a column showing the record item at index. Columns are always resizable here.</summary>
        Public Function Add(ByVal index As Integer, ByVal caption As String, ByVal width As Integer, ByVal resizable As Boolean) As ReportColumn
            Dim col As New ReportColumn(index, caption, width)
            List.Add(col)
            Return col
        End Function

        ''' <summary>The column at this position (in the order the columns were added).</summary>
        Public Function Column(ByVal position As Integer) As ReportColumn
            Return List(position)
        End Function
    End Class

    Public Class ReportRecordItem
        Private ReadOnly m_value As Object

        Friend Sub New(ByVal value As Object)
            m_value = value
        End Sub

        Public ReadOnly Property Value() As Object
            Get
                Return m_value
            End Get
        End Property

        Friend ReadOnly Property Text() As String
            Get
                If m_value Is Nothing OrElse TypeOf m_value Is DBNull Then Return ""
                Return m_value.ToString()
            End Get
        End Property
    End Class

    Public Class ReportRecord
        Private ReadOnly m_items As New List(Of ReportRecordItem)

        Public Function AddItem(ByVal value As Object) As ReportRecordItem
            Dim item As New ReportRecordItem(value)
            m_items.Add(item)
            Return item
        End Function

        Public ReadOnly Property Item(ByVal index As Integer) As ReportRecordItem
            Get
                Return m_items(index)
            End Get
        End Property

        Friend Function Text(ByVal index As Integer) As String
            If index < 0 OrElse index >= m_items.Count Then Return ""
            Return m_items(index).Text
        End Function
    End Class

    Public Class ReportRecords
        Friend ReadOnly List As New List(Of ReportRecord)

        Public Function Add() As ReportRecord
            Dim record As New ReportRecord()
            List.Add(record)
            Return record
        End Function
    End Class

    ''' <summary>A shown record: one line of the grid.</summary>
    Public Class ReportRow
        Friend ReadOnly ListItem As ListViewItem
        Private ReadOnly m_record As ReportRecord

        Friend Sub New(ByVal listItem As ListViewItem, ByVal record As ReportRecord)
            Me.ListItem = listItem
            m_record = record
        End Sub

        Public ReadOnly Property Record() As ReportRecord
            Get
                Return m_record
            End Get
        End Property

        Public Property Selected() As Boolean
            Get
                Return ListItem.Selected
            End Get
            Set(ByVal value As Boolean)
                ListItem.Selected = value
                If value Then
                    ListItem.Focused = True
                    If ListItem.ListView IsNot Nothing Then ListItem.EnsureVisible()
                End If
            End Set
        End Property
    End Class

    Public Class ReportRows
        Friend ReadOnly List As New List(Of ReportRow)

        Public ReadOnly Property Count() As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function Row(ByVal index As Integer) As ReportRow
            Return List(index)
        End Function
    End Class

    Public Class ReportGroupsOrder
        Friend ReadOnly List As New List(Of ReportColumn)

        Public Sub Add(ByVal column As ReportColumn)
            List.Add(column)
        End Sub

        Public Sub DeleteAll()
            List.Clear()
        End Sub
    End Class

    Public Class ReportPaintManager
        Private ReadOnly m_list As ListView
        Private ReadOnly m_empty As Label
        Private m_style As XTPReportGridStyle

        Friend Sub New(ByVal list As ListView, ByVal empty As Label)
            m_list = list
            m_empty = empty
        End Sub

        Public Property VerticalGridStyle() As XTPReportGridStyle
            Get
                Return m_style
            End Get
            Set(ByVal value As XTPReportGridStyle)
                m_style = value
                m_list.GridLines = (value = XTPReportGridStyle.xtpGridSolid)
            End Set
        End Property

        ''' <summary>Shown in the grid while it has no rows.</summary>
        Public Property NoItemsText() As String
            Get
                Return m_empty.Text
            End Get
            Set(ByVal value As String)
                m_empty.Text = value
            End Set
        End Property
    End Class

End Namespace

Namespace AxXtremeReportControl

    ''' <summary>
    ''' These event arguments carry no data in this stub, while the generated wrapper for
    ''' RowDblClick exposes the double-clicked row and item; here a handler can only find the row
    ''' through SelectedRows.
    ''' </summary>
    Public Class _DReportControlEvents_RowDblClickEvent
        Inherits EventArgs

        Friend Sub New()
        End Sub
    End Class

    Public Class AxReportControl
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly m_list As New ListView()
        Private ReadOnly m_empty As New Label()
        Private ReadOnly m_columns As New XtremeReportControl.ReportColumns
        Private ReadOnly m_records As New XtremeReportControl.ReportRecords
        Private ReadOnly m_rows As New XtremeReportControl.ReportRows
        Private ReadOnly m_groupsOrder As New XtremeReportControl.ReportGroupsOrder
        Private ReadOnly m_paintManager As XtremeReportControl.ReportPaintManager
        Private m_shownColumns As New List(Of XtremeReportControl.ReportColumn)
        Private m_bPopulating As Boolean

        Public Event SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        Public Event RowDblClick(ByVal sender As Object, ByVal e As _DReportControlEvents_RowDblClickEvent)

        Public Sub New()
            m_list.View = View.Details
            m_list.FullRowSelect = True
            m_list.MultiSelect = False
            m_list.HideSelection = False
            m_list.Dock = DockStyle.Fill
            m_empty.AutoSize = False
            m_empty.Dock = DockStyle.Fill
            m_empty.TextAlign = ContentAlignment.MiddleCenter
            m_empty.Visible = False
            Controls.Add(m_list)
            Controls.Add(m_empty)
            m_empty.BringToFront()
            m_paintManager = New XtremeReportControl.ReportPaintManager(m_list, m_empty)
            AddHandler m_list.SelectedIndexChanged, AddressOf OnListSelectionChanged
            AddHandler m_list.MouseDoubleClick, AddressOf OnListDoubleClick
        End Sub

        ''' <summary>
        ''' OcxState is only stored here and nothing reads it, whereas AxHost uses it to restore the
        ''' control's saved designer properties.
        ''' </summary>
        Public Property OcxState() As AxHost.State

        Public ReadOnly Property Columns() As XtremeReportControl.ReportColumns
            Get
                Return m_columns
            End Get
        End Property

        Public ReadOnly Property Records() As XtremeReportControl.ReportRecords
            Get
                Return m_records
            End Get
        End Property

        Public ReadOnly Property Rows() As XtremeReportControl.ReportRows
            Get
                Return m_rows
            End Get
        End Property

        Public ReadOnly Property SelectedRows() As XtremeReportControl.ReportRows
            Get
                Dim selected As New XtremeReportControl.ReportRows
                selected.List.AddRange(m_rows.List.Where(Function(r) r.Selected))
                Return selected
            End Get
        End Property

        Public ReadOnly Property GroupsOrder() As XtremeReportControl.ReportGroupsOrder
            Get
                Return m_groupsOrder
            End Get
        End Property

        Public ReadOnly Property PaintManager() As XtremeReportControl.ReportPaintManager
            Get
                Return m_paintManager
            End Get
        End Property

        Public Property FilterText() As String = ""

        Public ReadOnly Property PopulatedRecordsCount() As Integer
            Get
                Return m_rows.Count
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Shows the records that pass FilterText, grouped and sorted by the GroupsOrder columns.
        ''' The selected record stays selected while it is still shown.
        ''' </summary>
        Public Sub Populate()
            Dim selectedBefore As XtremeReportControl.ReportRecord = SelectedRecord()
            Dim visible As List(Of XtremeReportControl.ReportColumn) = m_columns.List.Where(Function(c) c.Visible).ToList()
            Dim groupBy As List(Of XtremeReportControl.ReportColumn) = m_groupsOrder.List.ToList()
            Dim strFilter As String = If(FilterText, "")

            Dim shown As IEnumerable(Of XtremeReportControl.ReportRecord) = m_records.List.Where( _
                Function(r) strFilter.Length = 0 OrElse visible.Any(Function(c) r.Text(c.Index).IndexOf(strFilter, StringComparison.CurrentCultureIgnoreCase) >= 0))
            Dim groupKey As Func(Of XtremeReportControl.ReportRecord, String) = _
                Function(r) String.Join(" - ", groupBy.Select(Function(c) r.Text(c.Index)))
            If groupBy.Count > 0 Then shown = shown.OrderBy(groupKey, StringComparer.CurrentCulture)

            m_bPopulating = True
            m_list.BeginUpdate()
            m_list.Items.Clear()
            m_list.Groups.Clear()
            If Not visible.SequenceEqual(m_shownColumns) Then
                m_list.Columns.Clear()
                For Each col As XtremeReportControl.ReportColumn In visible
                    m_list.Columns.Add(col.Caption, col.Width)
                Next
                m_shownColumns = visible
            End If
            m_list.ShowGroups = groupBy.Count > 0
            m_rows.List.Clear()
            Dim groups As New Dictionary(Of String, ListViewGroup)
            For Each record As XtremeReportControl.ReportRecord In shown.ToList()
                Dim item As New ListViewItem(visible.Select(Function(c) record.Text(c.Index)).ToArray())
                item.Tag = record
                If groupBy.Count > 0 Then
                    Dim strKey As String = groupKey(record)
                    If Not groups.ContainsKey(strKey) Then
                        groups(strKey) = New ListViewGroup(strKey, String.Join(" - ", groupBy.Select(Function(c) c.Caption)) & ": " & strKey)
                        m_list.Groups.Add(groups(strKey))
                    End If
                    item.Group = groups(strKey)
                End If
                m_list.Items.Add(item)
                m_rows.List.Add(New XtremeReportControl.ReportRow(item, record))
                If record Is selectedBefore Then item.Selected = True
            Next
            m_list.EndUpdate()
            m_bPopulating = False
            m_empty.Visible = (m_rows.Count = 0)

            If SelectedRecord() IsNot selectedBefore Then RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        Private Function SelectedRecord() As XtremeReportControl.ReportRecord
            Dim row As XtremeReportControl.ReportRow = m_rows.List.FirstOrDefault(Function(r) r.Selected)
            Return If(row Is Nothing, Nothing, row.Record)
        End Function

        Private Sub OnListSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Not m_bPopulating Then RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub OnListDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            If m_list.GetItemAt(e.X, e.Y) IsNot Nothing Then RaiseEvent RowDblClick(Me, New _DReportControlEvents_RowDblClickEvent())
        End Sub
    End Class

End Namespace
