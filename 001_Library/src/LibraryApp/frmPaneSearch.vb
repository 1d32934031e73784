Namespace LibraryApp
''' <summary>
''' The search results of a book window (pane 40600): one row per result, with its book and a
''' brief of its text. Moving to a row (click, arrow keys, Enter) or double-clicking it opens that
''' result in the parent book window; the first result opens as soon as the list is set.
''' </summary>
Public Class frmPaneSearch
    Private m_frmParentCustom As Form
    Private m_search As Library.ISearch
    ' True while the rows are being filled, so that moving the current row opens nothing.
    Private m_bIsFilling As Boolean
    ' The row last opened, so that the same row is not opened again by each move.
    Private m_nOpenedIndex As Integer
    ' True after the grid cleared its current cell. Mono's grid does so, then moves back to the
    ' first row, each time it makes its window or is bound again; that move is not the user's.
    Private m_bIsCleared As Boolean

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_frmParentCustom = Nothing
        m_search = Nothing
        m_bIsFilling = False
        m_nOpenedIndex = -1
        m_bIsCleared = False
    End Sub

    Public Property ParentCustom() As Form
        Get
            Return m_frmParentCustom
        End Get
        Set(ByVal value As Form)
            m_frmParentCustom = value
        End Set
    End Property

    Public Property SearchList() As Library.ISearch
        Get
            Return m_search
        End Get
        Set(ByVal value As Library.ISearch)
            m_search = value

            m_bIsFilling = True
            m_nOpenedIndex = -1
            dgvResults.Rows.Clear()
            lblDescription.Text = ""
            If m_search IsNot Nothing Then
                lblDescription.Text = String.Format("{0} ({1})", m_search.Description, m_search.RowsCount)
                For i As Integer = 0 To m_search.RowsCount - 1
                    dgvResults.Rows.Add(m_search.GetBookName(i), m_search.GetTextDataBrief(i))
                Next
            End If
            If dgvResults.Rows.Count <> 0 Then dgvResults.CurrentCell = dgvResults.Rows(0).Cells(0)
            m_bIsFilling = False

            If dgvResults.Rows.Count <> 0 Then OpenResult(0)
        End Set
    End Property

    Private Sub OpenResult(ByVal nIndex As Integer)
        m_nOpenedIndex = nIndex
        ' The search's Query, which the book highlights, is read at its Position.
        m_search.Position = nIndex
        CType(m_frmParentCustom, frmChildBook).LoadByBookandParagraph(m_search.GetBookID(nIndex), m_search.GetParagraphID(nIndex))
    End Sub

    Private Sub dgvResults_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvResults.CurrentCellChanged
        If dgvResults.CurrentRow Is Nothing Then
            m_bIsCleared = True
            Return
        End If
        If m_bIsFilling OrElse m_bIsCleared Then
            m_bIsCleared = False
            Return
        End If

        If dgvResults.CurrentRow.Index <> m_nOpenedIndex Then OpenResult(dgvResults.CurrentRow.Index)
    End Sub

    Private Sub dgvResults_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvResults.CellDoubleClick
        ' Opens the row again, e.g. after reading on in the book from it.
        If e.RowIndex < 0 Then Return
        OpenResult(e.RowIndex)
    End Sub

End Class
End Namespace
