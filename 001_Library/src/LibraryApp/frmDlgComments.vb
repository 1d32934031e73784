' Lets the user browse, search, edit, delete and copy book comments shown in a grid, and pick one
' to return to the caller. The grid and the form share one BindingSource taken from the library
' facade, so its Position serves as both the facade's record index and the grid row index. Each
' change of position, sort or filter reloads the comment text box through
' Comments_PositionChanged, and UpdateState then recomputes the count and which controls are
' usable. After the dialog closes with OK, the caller reads BookID, ParagraphID and BookName from
' the current row.
Imports System.Windows.Forms

Namespace LibraryApp
Public Class frmDlgComments
    ''' <summary>
    ''' Comes from the facade's comment store; the form reads only its Position and Count and
    ''' listens to PositionChanged.
    ''' </summary>
    Private m_bsComments As BindingSource             ' Binding Source

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Bind the book column to the books table
        Dim sDisplay As String = "", _
            sValueMember As String = ""
        ' The book column is a combo column fed by the books table, with the two strings given to
        ' BooksLoadTable set as its display and value members, so a stored book ID is shown as a
        ' book name.
        dgvcCommentsBookID.DataSource = Program.LibraryFacade.BooksLoadTable(sDisplay, sValueMember)
        dgvcCommentsBookID.DisplayMember = sDisplay
        dgvcCommentsBookID.ValueMember = sValueMember

        ' Load tables
        m_bsComments = Program.LibraryFacade.Comments.CommentsBindingSource
        ' Attached before the grid is bound so that later position moves refresh the text box;
        ' Load does the first refresh explicitly.
        AddHandler m_bsComments.PositionChanged, _
                                        AddressOf Comments_PositionChanged
        dgvComments.DataSource = m_bsComments
        btnUnsearch.Visible = False
    End Sub
    ' Properties
    Public ReadOnly Property BookName() As String
        Get
            ' Reads the formatted value, so it returns the displayed book name rather than the
            ' stored ID.
            Return (dgvComments.Rows(m_bsComments.Position). _
                    Cells("dgvcCommentsBookID").FormattedValue.ToString())
        End Get
    End Property
    Public ReadOnly Property BookID() As Integer
        Get
            ' Fix truncates toward zero before CInt, so a stored 12.7 gives 12 instead of CInt's
            ' rounding to 13.
            Return (CInt(Fix(dgvComments.Rows(m_bsComments.Position). _
                    Cells("dgvcCommentsBookID").Value)))
        End Get
    End Property
    Public ReadOnly Property ParagraphID() As Integer
        Get
            Return (CInt(Fix(dgvComments.Rows(m_bsComments.Position). _
                    Cells("dgvcCommentsParagraphID").Value)))
        End Get
    End Property
    ' Private helpers
    Private Sub UpdateState()
        ' Enable or disable controls according to state
        lblCount.Text = m_bsComments.Count.ToString()
        ' Each following line copies the previous control's state, so all six controls are enabled
        ' exactly when at least one comment is listed.
        btnDelete.Enabled = m_bsComments.Count <> 0
        btnCopyAll.Enabled = btnDelete.Enabled
        btnCopy.Enabled = btnCopyAll.Enabled
        btnSearch.Enabled = btnCopy.Enabled
        txtComment.Enabled = btnSearch.Enabled
        btnDisplay.Enabled = txtComment.Enabled

        ' Disable update button, It will be enabled only after text change
        btnUpdate.Enabled = False
    End Sub
    ''' <summary>
    ''' Builds one clipboard row of book name, paragraph and comment separated by tabs and ending in
    ''' CRLF, matching the header used by the copy buttons.
    ''' </summary>
    Private Function GetComment(ByVal nIndex As Integer) As String
        Dim sText As String = _
            dgvComments.Rows(nIndex). _
            Cells("dgvcCommentsBookID").FormattedValue.ToString() & vbTab
        sText = sText & _
            Norm(dgvComments.Rows(nIndex). _
                Cells("dgvcCommentsParagraph").Value.ToString()) & vbTab
        sText = sText & _
            Norm(dgvComments.Rows(nIndex). _
                Cells("dgvcCommentsComment").Value.ToString()) & vbCrLf
        Return (sText)
    End Function
    ''' <summary>
    ''' Flattens text to one line so embedded breaks don't split a clipboard row. Example: "x" CR LF
    ''' " y" becomes "x   y" after the two break replacements, the three-space pass turns it into "x
    ''' y", and Trim removes outer spaces.
    ''' </summary>
    Private Function Norm(ByVal str As String) As String
        ' remove line feed
        str = str.Replace(vbCr, " ")
        str = str.Replace(vbLf, " ")

        ' remove sequence of spaces
        str = str.Replace("    ", " ")
        str = str.Replace("   ", " ")
        str = str.Replace("  ", " ").Trim()

        Return (str)
    End Function

    ' Event handlers
    Private Sub frmDlgComments_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
                                            Handles MyBase.Load
        ' Load tables
        Comments_PositionChanged(Nothing, Nothing)
        UpdateState()
    End Sub
    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnVisibleChanged(e)
        If Visible Then
            ' Each time the form becomes visible, its window handle as a 32-bit integer is passed
            ' to the main form's skin framework.
            frmMain.skinFramework.ApplyWindow(Handle.ToInt32())
        End If
    End Sub
    Private Sub dgvComments_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) _
                                            Handles dgvComments.Sorted
        ' Reload text
        Comments_PositionChanged(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Also called with Nothing arguments from Load, sorting, searching and unsearching. A Position
    ''' of -1 means nothing is listed, so the text box is just cleared.
    ''' </summary>
    Private Sub Comments_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Reload text
        If (m_bsComments.Position = -1) Then
            txtComment.Text = ""
            Return
        End If

        ' Setting the text fires TextChanged, which enables btnUpdate; the next step turns it off
        ' again so only user edits enable saving.
        txtComment.Text = Program.LibraryFacade.Comments.GetComment(m_bsComments.Position)

        ' Disable update button
        btnUpdate.Enabled = False
    End Sub
    Private Sub dgvComments_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgvComments.CellFormatting
        ' The book's name in the book column, which BookName reads.
        General.Functions.ComboColumnCellFormatting(dgvcCommentsBookID, e)
    End Sub
    Private Sub txtSearch_KeyUp(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyUp
        If e.KeyCode = Keys.Enter Then
            btnSearch_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                                        Handles btnSearch.Click
        ' Make sure name is there
        If (txtSearch.Text.Length = 0) Then
            MessageBox.Show("معذرة، يجب ادخال نص البحث اولاً", Text, MessageBoxButtons.OK, MessageBoxIcon.None, _
                        MessageBoxDefaultButton.Button1, _
                        MessageBoxOptions.RightAlign)
            txtSearch.Focus()
            Return
        End If
        ' Filtering can change the current record, so the text box and counts are refreshed
        ' afterwards and the unsearch button is shown.
        Program.LibraryFacade.Comments.FilterByComment(txtSearch.Text)
        Comments_PositionChanged(Nothing, Nothing)
        btnUnsearch.Visible = True
        UpdateState()
    End Sub
    Private Sub btnUnsearch_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles btnUnsearch.Click
        Program.LibraryFacade.Comments.FilterByComment("")
        Comments_PositionChanged(Nothing, Nothing)
        btnUnsearch.Visible = False
        UpdateState()
    End Sub
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        ' Only current row, with Arabic header
        If m_bsComments.Position = -1 Then Return

        Dim sText As String = "مرجع" & vbTab & "فقرة" & vbTab & "تعليق" & vbCrLf
        sText = sText & GetComment(m_bsComments.Position)

        ' Passing True keeps the text on the clipboard after the application exits.
        Clipboard.SetDataObject(sText, True)
    End Sub
    Private Sub btnCopyAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyAll.Click
        ' All filtered comments, with Arabic header
        If m_bsComments.Count = -1 Then Return

        Dim sText As String = "مرجع" & vbTab & "فقرة" & vbTab & "تعليق" & vbCrLf
        ' Indexes 0 to Count - 1 follow the binding source's current sort and filter, so only
        ' listed comments are copied, in grid order.
        For nIndex As Integer = 0 To m_bsComments.Count - 1
            sText = sText & GetComment(nIndex)
        Next

        Clipboard.SetDataObject(sText, True)
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Confirm first
        If m_bsComments.Position = -1 Then Return

        ' The second button (No) is the default, so pressing Enter does not delete.
        If (MessageBox.Show("هل تريد حذف التعليق الحالي ؟", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button2, _
                            MessageBoxOptions.RightAlign) = DialogResult.Yes) Then
            ' Deletes by list position; UpdateState then refreshes the count and disables controls
            ' if the list became empty.
            Program.LibraryFacade.Comments.Delete(m_bsComments.Position)
            UpdateState()
        End If
    End Sub
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        If m_bsComments.Position = -1 Then Return
        Program.LibraryFacade.Comments.Update(m_bsComments.Position, txtComment.Text)
    End Sub
    Private Sub txtComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged
        btnUpdate.Enabled = True
    End Sub
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        If m_bsComments.Position = -1 Then
            MessageBox.Show("معذرة، يجب اختيار احد التعليقات اولاً", _
                            Text, MessageBoxButtons.OK, _
                            MessageBoxIcon.None, _
                            MessageBoxDefaultButton.Button1, _
                            MessageBoxOptions.RightAlign)
            Return
        End If
        ' Setting DialogResult closes the modal dialog with OK; a selected comment was required
        ' above so the caller's property reads have a current row.
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    End Sub
End Class
End Namespace
