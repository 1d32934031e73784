Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgScopes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.dgvScopes = New System.Windows.Forms.DataGridView()
        Me.dgvcScopesID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcScopesName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcScopesIsFixed = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvScopeDetails = New System.Windows.Forms.DataGridView()
        Me.dgvcScopeDetailsID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcScopeDetailsScopeID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcScopeDetailsBookID = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.label1 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.btnScopesAdd = New System.Windows.Forms.Button()
        Me.btnScopesUpdate = New System.Windows.Forms.Button()
        Me.btnScopesDelete = New System.Windows.Forms.Button()
        Me.cmbBooks = New System.Windows.Forms.ComboBox()
        Me.btnScopeDetailsAdd = New System.Windows.Forms.Button()
        Me.btnScopeDetailsDelete = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.ttScopes = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgvScopes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvScopeDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvScopes
        '
        Me.dgvScopes.AllowUserToAddRows = False
        Me.dgvScopes.AllowUserToDeleteRows = False
        Me.dgvScopes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvScopes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvScopes.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcScopesID, Me.dgvcScopesName, Me.dgvcScopesIsFixed})
        Me.dgvScopes.Location = New System.Drawing.Point(10, 43)
        Me.dgvScopes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvScopes.MultiSelect = False
        Me.dgvScopes.Name = "dgvScopes"
        Me.dgvScopes.ReadOnly = True
        Me.dgvScopes.RowHeadersWidth = 25
        Me.dgvScopes.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvScopes.Size = New System.Drawing.Size(338, 114)
        Me.dgvScopes.TabIndex = 3
        '
        'dgvcScopesID
        '
        Me.dgvcScopesID.HeaderText = "ID"
        Me.dgvcScopesID.Name = "dgvcScopesID"
        Me.dgvcScopesID.ReadOnly = True
        Me.dgvcScopesID.Visible = False
        '
        'dgvcScopesName
        '
        Me.dgvcScopesName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvcScopesName.HeaderText = "اسم المجال"
        Me.dgvcScopesName.Name = "dgvcScopesName"
        Me.dgvcScopesName.ReadOnly = True
        '
        'dgvcScopesIsFixed
        '
        Me.dgvcScopesIsFixed.HeaderText = "IsFixed"
        Me.dgvcScopesIsFixed.Name = "dgvcScopesIsFixed"
        Me.dgvcScopesIsFixed.ReadOnly = True
        Me.dgvcScopesIsFixed.Visible = False
        '
        'dgvScopeDetails
        '
        Me.dgvScopeDetails.AllowUserToAddRows = False
        Me.dgvScopeDetails.AllowUserToDeleteRows = False
        Me.dgvScopeDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvScopeDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvScopeDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcScopeDetailsID, Me.dgvcScopeDetailsScopeID, Me.dgvcScopeDetailsBookID})
        Me.dgvScopeDetails.Location = New System.Drawing.Point(10, 195)
        Me.dgvScopeDetails.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvScopeDetails.MultiSelect = False
        Me.dgvScopeDetails.Name = "dgvScopeDetails"
        Me.dgvScopeDetails.ReadOnly = True
        Me.dgvScopeDetails.RowHeadersWidth = 25
        Me.dgvScopeDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvScopeDetails.Size = New System.Drawing.Size(338, 226)
        Me.dgvScopeDetails.TabIndex = 8
        '
        'dgvcScopeDetailsID
        '
        Me.dgvcScopeDetailsID.HeaderText = "ID"
        Me.dgvcScopeDetailsID.Name = "dgvcScopeDetailsID"
        Me.dgvcScopeDetailsID.ReadOnly = True
        Me.dgvcScopeDetailsID.Visible = False
        '
        'dgvcScopeDetailsScopeID
        '
        Me.dgvcScopeDetailsScopeID.HeaderText = "ScopeID"
        Me.dgvcScopeDetailsScopeID.Name = "dgvcScopeDetailsScopeID"
        Me.dgvcScopeDetailsScopeID.ReadOnly = True
        Me.dgvcScopeDetailsScopeID.Visible = False
        '
        'dgvcScopeDetailsBookID
        '
        Me.dgvcScopeDetailsBookID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvcScopeDetailsBookID.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.dgvcScopeDetailsBookID.HeaderText = "المرجع"
        Me.dgvcScopeDetailsBookID.Name = "dgvcScopeDetailsBookID"
        Me.dgvcScopeDetailsBookID.ReadOnly = True
        Me.dgvcScopeDetailsBookID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 17)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(50, 13)
        Me.label1.TabIndex = 9
        Me.label1.Text = "المجالات:"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(12, 167)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(106, 13)
        Me.label2.TabIndex = 10
        Me.label2.Text = "مراجع المجال الحالي:"
        '
        'btnScopesAdd
        '
        Me.btnScopesAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScopesAdd.Image = Global.My.Resources.Resources.Add
        Me.btnScopesAdd.Location = New System.Drawing.Point(107, 12)
        Me.btnScopesAdd.Name = "btnScopesAdd"
        Me.btnScopesAdd.Size = New System.Drawing.Size(30, 28)
        Me.btnScopesAdd.TabIndex = 0
        Me.ttScopes.SetToolTip(Me.btnScopesAdd, "إضافة مجال جديد")
        Me.btnScopesAdd.UseVisualStyleBackColor = True
        '
        'btnScopesUpdate
        '
        Me.btnScopesUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScopesUpdate.Image = Global.My.Resources.Resources.Update
        Me.btnScopesUpdate.Location = New System.Drawing.Point(143, 12)
        Me.btnScopesUpdate.Name = "btnScopesUpdate"
        Me.btnScopesUpdate.Size = New System.Drawing.Size(30, 28)
        Me.btnScopesUpdate.TabIndex = 1
        Me.ttScopes.SetToolTip(Me.btnScopesUpdate, "تعديل اسم المجال الحالي")
        Me.btnScopesUpdate.UseVisualStyleBackColor = True
        '
        'btnScopesDelete
        '
        Me.btnScopesDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScopesDelete.Image = Global.My.Resources.Resources.Remove
        Me.btnScopesDelete.Location = New System.Drawing.Point(179, 12)
        Me.btnScopesDelete.Name = "btnScopesDelete"
        Me.btnScopesDelete.Size = New System.Drawing.Size(30, 28)
        Me.btnScopesDelete.TabIndex = 2
        Me.ttScopes.SetToolTip(Me.btnScopesDelete, "حذف المجال الحالي")
        Me.btnScopesDelete.UseVisualStyleBackColor = True
        '
        'cmbBooks
        '
        Me.cmbBooks.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbBooks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBooks.FormattingEnabled = True
        Me.cmbBooks.Location = New System.Drawing.Point(124, 166)
        Me.cmbBooks.Name = "cmbBooks"
        Me.cmbBooks.Size = New System.Drawing.Size(152, 21)
        Me.cmbBooks.TabIndex = 5
        '
        'btnScopeDetailsAdd
        '
        Me.btnScopeDetailsAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScopeDetailsAdd.Image = Global.My.Resources.Resources.Add
        Me.btnScopeDetailsAdd.Location = New System.Drawing.Point(282, 162)
        Me.btnScopeDetailsAdd.Name = "btnScopeDetailsAdd"
        Me.btnScopeDetailsAdd.Size = New System.Drawing.Size(30, 28)
        Me.btnScopeDetailsAdd.TabIndex = 6
        Me.ttScopes.SetToolTip(Me.btnScopeDetailsAdd, "إضافة المرجع المختار إلى المجال الحالي")
        Me.btnScopeDetailsAdd.UseVisualStyleBackColor = True
        '
        'btnScopeDetailsDelete
        '
        Me.btnScopeDetailsDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnScopeDetailsDelete.Image = Global.My.Resources.Resources.Remove
        Me.btnScopeDetailsDelete.Location = New System.Drawing.Point(318, 162)
        Me.btnScopeDetailsDelete.Name = "btnScopeDetailsDelete"
        Me.btnScopeDetailsDelete.Size = New System.Drawing.Size(30, 28)
        Me.btnScopeDetailsDelete.TabIndex = 7
        Me.ttScopes.SetToolTip(Me.btnScopeDetailsDelete, "حذف المرجع الحالي من المجال")
        Me.btnScopeDetailsDelete.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(148, 430)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 24)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "إغلاق"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmDlgScopes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(359, 465)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnScopeDetailsDelete)
        Me.Controls.Add(Me.btnScopeDetailsAdd)
        Me.Controls.Add(Me.cmbBooks)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.btnScopesDelete)
        Me.Controls.Add(Me.btnScopesUpdate)
        Me.Controls.Add(Me.btnScopesAdd)
        Me.Controls.Add(Me.dgvScopeDetails)
        Me.Controls.Add(Me.dgvScopes)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDlgScopes"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "المجالات"
        CType(Me.dgvScopes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvScopeDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private dgvScopes As System.Windows.Forms.DataGridView
    Private WithEvents dgvScopeDetails As System.Windows.Forms.DataGridView
    Private dgvcScopesID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcScopesName As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcScopesIsFixed As System.Windows.Forms.DataGridViewCheckBoxColumn
    Private dgvcScopeDetailsID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcScopeDetailsScopeID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcScopeDetailsBookID As System.Windows.Forms.DataGridViewComboBoxColumn
    Private label1 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private WithEvents btnScopesAdd As System.Windows.Forms.Button
    Private WithEvents btnScopesUpdate As System.Windows.Forms.Button
    Private WithEvents btnScopesDelete As System.Windows.Forms.Button
    Private cmbBooks As System.Windows.Forms.ComboBox
    Private WithEvents btnScopeDetailsAdd As System.Windows.Forms.Button
    Private WithEvents btnScopeDetailsDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Private ttScopes As System.Windows.Forms.ToolTip
End Class
End Namespace
