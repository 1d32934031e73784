Namespace LibraryApp
''' <summary>
''' Lists the search scopes and the books of the current one; adds, renames and deletes scopes
''' and adds and removes their books through the Scopes class. The scope grid shares the Scopes
''' binding source with the search and indices dialogs, so the scope chosen here is theirs too.
''' The fixed scope (all books) cannot be renamed or deleted and has no books to edit.
''' </summary>
Public Class frmDlgScopes
    Private m_bsScopes, m_bsScopeDetails As BindingSource


#Region "#Helper method/function#"
    Private Sub UpdateState()
        Dim bIsEditable As Boolean = Not (m_bsScopes.Position = -1 OrElse Program.LibraryFacade.Scopes.ScopesGetIsFixed(m_bsScopes.Position))

        Me.btnScopesDelete.Enabled = bIsEditable
        Me.btnScopesUpdate.Enabled = bIsEditable

        Me.cmbBooks.Enabled = bIsEditable
        Me.btnScopeDetailsAdd.Enabled = bIsEditable AndAlso cmbBooks.Items.Count <> 0
        Me.btnScopeDetailsDelete.Enabled = bIsEditable AndAlso m_bsScopeDetails.Count <> 0
    End Sub
#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim strDisplayMember, strValueMember As String

        ' Set column name of Scopes grid control.
        dgvcScopesID.DataPropertyName = Library.Scopes.ColumnsScopes.ID.ToString()
        dgvcScopesName.DataPropertyName = Library.Scopes.ColumnsScopes.Name.ToString()
        dgvcScopesIsFixed.DataPropertyName = Library.Scopes.ColumnsScopes.IsFixed.ToString()

        ' Set DataSource of Scopes grid control.
        m_bsScopes = Program.LibraryFacade.Scopes.ScopesBindingSource
        AddHandler m_bsScopes.PositionChanged, AddressOf Scopes_PositionChanged
        dgvScopes.DataSource = m_bsScopes

        ' Set column name and DataSource of the detail level of Scopes grid control.
        dgvcScopeDetailsID.DataPropertyName = Library.Scopes.ColumnsScopesDetails.ID.ToString()
        dgvcScopeDetailsScopeID.DataPropertyName = Library.Scopes.ColumnsScopesDetails.ScopeID.ToString()
        dgvcScopeDetailsBookID.DataPropertyName = Library.Scopes.ColumnsScopesDetails.BookID.ToString()
        strDisplayMember = ""
        strValueMember = ""
        dgvcScopeDetailsBookID.DataSource = Program.LibraryFacade.BooksLoadTable(strDisplayMember, strValueMember)
        dgvcScopeDetailsBookID.DisplayMember = strDisplayMember
        dgvcScopeDetailsBookID.ValueMember = strValueMember

        m_bsScopeDetails = Program.LibraryFacade.Scopes.ScopesDetailsBindingSource
        dgvScopeDetails.DataSource = m_bsScopeDetails

        ' The books that can be added: a table of their own, so that the combo's position is not
        ' shared with the grid column.
        strDisplayMember = ""
        strValueMember = ""
        cmbBooks.DataSource = Program.LibraryFacade.BooksLoadTable(strDisplayMember, strValueMember)
        cmbBooks.DisplayMember = strDisplayMember
        cmbBooks.ValueMember = strValueMember

        Scopes_PositionChanged(Nothing, Nothing)
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If Me.Visible Then frmMain.skinFramework.ApplyWindow(Me.Handle.ToInt32())
    End Sub

    Private Sub frmDlgScopes_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The binding sources outlive this dialog, so it lets go of them.
        RemoveHandler m_bsScopes.PositionChanged, AddressOf Scopes_PositionChanged
        dgvScopes.DataSource = Nothing
        dgvScopeDetails.DataSource = Nothing
    End Sub

    Private Sub dgvScopeDetails_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgvScopeDetails.CellFormatting
        General.Functions.ComboColumnCellFormatting(dgvcScopeDetailsBookID, e)
    End Sub

#Region "#Scopes Operations#"

    Private Sub Scopes_PositionChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Filtering by -1 empties the details grid while no scope is selected.
        If m_bsScopes.Position = -1 Then
            Program.LibraryFacade.Scopes.ScopesDetailsFilterByScopeID(-1)
        Else
            Program.LibraryFacade.Scopes.ScopesDetailsFilterByScopeID(Program.LibraryFacade.Scopes.ScopesGetID(m_bsScopes.Position))
        End If
        Me.UpdateState()
    End Sub

    Private Sub btnScopesAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnScopesAdd.Click
        Dim frmDlg As New General.frmDlgInputText()
        frmDlg.Text = "أدخل اسم المجال الجديد"

        If frmDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim id As Integer = Program.LibraryFacade.Scopes.ScopesAdd(frmDlg.InputText)
            m_bsScopes.Position = Program.LibraryFacade.Scopes.ScopesFindByID(id)
            Scopes_PositionChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub btnScopesUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnScopesUpdate.Click
        If m_bsScopes.Position = -1 Then
            Return
        End If

        Dim frmDlg As New General.frmDlgInputText()
        frmDlg.Text = "تعديل اسم المجال الحالي"
        frmDlg.InputText = Program.LibraryFacade.Scopes.ScopesGetName(m_bsScopes.Position)
        If frmDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Program.LibraryFacade.Scopes.ScopesUpdate(m_bsScopes.Position, frmDlg.InputText)
            Me.UpdateState()
        End If
    End Sub

    Private Sub btnScopesDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnScopesDelete.Click
        If m_bsScopes.Position = -1 Then
            Return
        End If

        If MessageBox.Show("هل تريد حذف المجال الحالي ؟", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.RightAlign) = System.Windows.Forms.DialogResult.Yes Then
            Program.LibraryFacade.Scopes.ScopesDelete(m_bsScopes.Position)
            ' The row now at the position may be another scope without the position changing.
            Scopes_PositionChanged(Nothing, Nothing)
        End If
    End Sub

#End Region

    Private Sub btnScopeDetailsAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnScopeDetailsAdd.Click
        If m_bsScopes.Position = -1 OrElse cmbBooks.SelectedIndex = -1 Then
            Return
        End If

        ' The details are filtered by the current scope, so a book already in it is not added twice.
        Dim id As Integer = Program.LibraryFacade.Scopes.ScopesDetailsAdd(Program.LibraryFacade.Scopes.ScopesGetID(m_bsScopes.Position), CInt(cmbBooks.SelectedValue))
        m_bsScopeDetails.Position = Program.LibraryFacade.Scopes.ScopesDetailsFindByID(id)
        Me.UpdateState()
    End Sub

    Private Sub btnScopeDetailsDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnScopeDetailsDelete.Click
        If m_bsScopeDetails.Position = -1 Then
            Return
        End If

        If MessageBox.Show("هل تريد حذف المرجع الحالي من المجال ؟", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.RightAlign) = System.Windows.Forms.DialogResult.Yes Then
            Program.LibraryFacade.Scopes.ScopesDetailsDelete(m_bsScopeDetails.Position)
            Me.UpdateState()
        End If
    End Sub
End Class
End Namespace
