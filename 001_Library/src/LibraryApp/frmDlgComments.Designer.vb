Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgComments
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.btnSearch = New System.Windows.Forms.Button
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtComment = New System.Windows.Forms.TextBox
        Me.btnCopy = New System.Windows.Forms.Button
        Me.btnCopyAll = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.dgvComments = New System.Windows.Forms.DataGridView
        Me.dgvcCommentsID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvcCommentsBookID = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.dgvcCommentsParagraphID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvcCommentsParagraph = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvcCommentsComment = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.label3 = New System.Windows.Forms.Label
        Me.btnUnsearch = New System.Windows.Forms.Button
        CType(Me.dgvComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(289, 364)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "إلغاء الأمر"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDisplay
        '
        Me.btnDisplay.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDisplay.Location = New System.Drawing.Point(219, 364)
        Me.btnDisplay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(64, 24)
        Me.btnDisplay.TabIndex = 11
        Me.btnDisplay.Text = "عرض"
        Me.btnDisplay.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(247, 10)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(47, 19)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "بحث"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(103, 10)
        Me.txtSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(139, 20)
        Me.txtSearch.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "التعليق:"
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCount.Location = New System.Drawing.Point(455, 10)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(39, 19)
        Me.lblCount.TabIndex = 4
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "بحث فى التعليق:"
        '
        'txtComment
        '
        Me.txtComment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComment.BackColor = System.Drawing.Color.White
        Me.txtComment.Location = New System.Drawing.Point(11, 184)
        Me.txtComment.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtComment.Size = New System.Drawing.Size(483, 172)
        Me.txtComment.TabIndex = 6
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopy.Location = New System.Drawing.Point(499, 33)
        Me.btnCopy.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(64, 24)
        Me.btnCopy.TabIndex = 7
        Me.btnCopy.Text = "نسخ"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'btnCopyAll
        '
        Me.btnCopyAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyAll.Location = New System.Drawing.Point(499, 62)
        Me.btnCopyAll.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCopyAll.Name = "btnCopyAll"
        Me.btnCopyAll.Size = New System.Drawing.Size(64, 24)
        Me.btnCopyAll.TabIndex = 8
        Me.btnCopyAll.Text = "نسخ الكل"
        Me.btnCopyAll.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(499, 90)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(64, 24)
        Me.btnDelete.TabIndex = 9
        Me.btnDelete.Text = "حذف"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.Location = New System.Drawing.Point(499, 119)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(64, 24)
        Me.btnUpdate.TabIndex = 10
        Me.btnUpdate.Text = "تعديل"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'dgvComments
        '
        Me.dgvComments.AllowUserToAddRows = False
        Me.dgvComments.AllowUserToDeleteRows = False
        Me.dgvComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvComments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvComments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcCommentsID, Me.dgvcCommentsBookID, Me.dgvcCommentsParagraphID, Me.dgvcCommentsParagraph, Me.dgvcCommentsComment})
        Me.dgvComments.Location = New System.Drawing.Point(11, 33)
        Me.dgvComments.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvComments.MultiSelect = False
        Me.dgvComments.Name = "dgvComments"
        Me.dgvComments.ReadOnly = True
        Me.dgvComments.RowHeadersWidth = 25
        Me.dgvComments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvComments.Size = New System.Drawing.Size(483, 132)
        Me.dgvComments.TabIndex = 3
        '
        'dgvcCommentsID
        '
        Me.dgvcCommentsID.DataPropertyName = "ID"
        Me.dgvcCommentsID.HeaderText = "ID"
        Me.dgvcCommentsID.Name = "dgvcCommentsID"
        Me.dgvcCommentsID.ReadOnly = True
        Me.dgvcCommentsID.Visible = False
        '
        'dgvcCommentsBookID
        '
        Me.dgvcCommentsBookID.DataPropertyName = "BookID"
        Me.dgvcCommentsBookID.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.[Nothing]
        Me.dgvcCommentsBookID.HeaderText = "المرجع"
        Me.dgvcCommentsBookID.Name = "dgvcCommentsBookID"
        Me.dgvcCommentsBookID.ReadOnly = True
        Me.dgvcCommentsBookID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvcCommentsBookID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dgvcCommentsBookID.Width = 125
        '
        'dgvcCommentsParagraphID
        '
        Me.dgvcCommentsParagraphID.DataPropertyName = "ParagraphID"
        Me.dgvcCommentsParagraphID.HeaderText = "ParagraphID"
        Me.dgvcCommentsParagraphID.Name = "dgvcCommentsParagraphID"
        Me.dgvcCommentsParagraphID.ReadOnly = True
        Me.dgvcCommentsParagraphID.Visible = False
        '
        'dgvcCommentsParagraph
        '
        Me.dgvcCommentsParagraph.DataPropertyName = "Paragraph"
        Me.dgvcCommentsParagraph.HeaderText = "المسألة"
        Me.dgvcCommentsParagraph.Name = "dgvcCommentsParagraph"
        Me.dgvcCommentsParagraph.ReadOnly = True
        Me.dgvcCommentsParagraph.Width = 350
        '
        'dgvcCommentsComment
        '
        Me.dgvcCommentsComment.DataPropertyName = "Comment"
        Me.dgvcCommentsComment.HeaderText = "Comment"
        Me.dgvcCommentsComment.Name = "dgvcCommentsComment"
        Me.dgvcCommentsComment.ReadOnly = True
        Me.dgvcCommentsComment.Visible = False
        '
        'label3
        '
        Me.label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(375, 12)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(74, 13)
        Me.label3.TabIndex = 13
        Me.label3.Text = "عدد التعليقات:"
        '
        'btnUnsearch
        '
        Me.btnUnsearch.Location = New System.Drawing.Point(299, 10)
        Me.btnUnsearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnUnsearch.Name = "btnUnsearch"
        Me.btnUnsearch.Size = New System.Drawing.Size(70, 19)
        Me.btnUnsearch.TabIndex = 2
        Me.btnUnsearch.Text = "إلغاء البحث"
        Me.btnUnsearch.UseVisualStyleBackColor = True
        '
        'frmDlgComments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(573, 397)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.dgvComments)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnCopyAll)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.btnUnsearch)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtComment)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDlgComments"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "التعليقات"
        CType(Me.dgvComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend Label2 As System.Windows.Forms.Label
    Friend lblCount As System.Windows.Forms.Label
    Friend Label1 As System.Windows.Forms.Label
    Private WithEvents btnCopy As System.Windows.Forms.Button
    Private WithEvents btnCopyAll As System.Windows.Forms.Button
    Private WithEvents btnDelete As System.Windows.Forms.Button
    Private WithEvents btnUpdate As System.Windows.Forms.Button
    Private label3 As System.Windows.Forms.Label
    Friend WithEvents btnUnsearch As System.Windows.Forms.Button
    Private WithEvents txtComment As System.Windows.Forms.TextBox
    Private WithEvents dgvComments As System.Windows.Forms.DataGridView
    Private dgvcCommentsID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcCommentsBookID As System.Windows.Forms.DataGridViewComboBoxColumn
    Private dgvcCommentsParagraphID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcCommentsParagraph As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcCommentsComment As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
