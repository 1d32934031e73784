Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaneFavorites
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
        Me.dgvFavorites = New System.Windows.Forms.DataGridView()
        Me.dgvcFavoritesID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcFavoritesName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcFavoritesIsFixed = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvFavoriteDetails = New System.Windows.Forms.DataGridView()
        Me.dgvcFavoriteDetailsID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcFavoriteDetailsFavoriteID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcFavoriteDetailsBookID = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.dgvcFavoriteDetailsParagraphID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcFavoriteDetailsSection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcFavoriteDetailsParagraph = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.label1 = New System.Windows.Forms.Label()
        Me.btnFavoriteDetailsDelete = New System.Windows.Forms.Button()
        Me.label2 = New System.Windows.Forms.Label()
        Me.btnFavoritesDelete = New System.Windows.Forms.Button()
        Me.btnFavoriteDetailsDisplay = New System.Windows.Forms.Button()
        Me.btnFavoritesUpdate = New System.Windows.Forms.Button()
        Me.btnFavoritesAdd = New System.Windows.Forms.Button()
        Me.ttFavorites = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.dgvFavorites, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvFavoriteDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvFavorites
        '
        Me.dgvFavorites.AllowUserToAddRows = False
        Me.dgvFavorites.AllowUserToDeleteRows = False
        Me.dgvFavorites.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFavorites.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFavorites.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcFavoritesID, Me.dgvcFavoritesName, Me.dgvcFavoritesIsFixed})
        Me.dgvFavorites.Location = New System.Drawing.Point(10, 43)
        Me.dgvFavorites.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvFavorites.MultiSelect = False
        Me.dgvFavorites.Name = "dgvFavorites"
        Me.dgvFavorites.ReadOnly = True
        Me.dgvFavorites.RowHeadersWidth = 25
        Me.dgvFavorites.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFavorites.Size = New System.Drawing.Size(338, 114)
        Me.dgvFavorites.TabIndex = 4
        '
        'dgvcFavoritesID
        '
        Me.dgvcFavoritesID.HeaderText = "ID"
        Me.dgvcFavoritesID.Name = "dgvcFavoritesID"
        Me.dgvcFavoritesID.ReadOnly = True
        Me.dgvcFavoritesID.Visible = False
        '
        'dgvcFavoritesName
        '
        Me.dgvcFavoritesName.HeaderText = "عنوان المفضلة"
        Me.dgvcFavoritesName.Name = "dgvcFavoritesName"
        Me.dgvcFavoritesName.ReadOnly = True
        Me.dgvcFavoritesName.Width = 150
        '
        'dgvcFavoritesIsFixed
        '
        Me.dgvcFavoritesIsFixed.HeaderText = "IsFixed"
        Me.dgvcFavoritesIsFixed.Name = "dgvcFavoritesIsFixed"
        Me.dgvcFavoritesIsFixed.ReadOnly = True
        Me.dgvcFavoritesIsFixed.Visible = False
        '
        'dgvFavoriteDetails
        '
        Me.dgvFavoriteDetails.AllowUserToAddRows = False
        Me.dgvFavoriteDetails.AllowUserToDeleteRows = False
        Me.dgvFavoriteDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvFavoriteDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFavoriteDetails.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcFavoriteDetailsID, Me.dgvcFavoriteDetailsFavoriteID, Me.dgvcFavoriteDetailsBookID, Me.dgvcFavoriteDetailsParagraphID, Me.dgvcFavoriteDetailsSection, Me.dgvcFavoriteDetailsParagraph})
        Me.dgvFavoriteDetails.Location = New System.Drawing.Point(10, 195)
        Me.dgvFavoriteDetails.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvFavoriteDetails.MultiSelect = False
        Me.dgvFavoriteDetails.Name = "dgvFavoriteDetails"
        Me.dgvFavoriteDetails.ReadOnly = True
        Me.dgvFavoriteDetails.RowHeadersWidth = 25
        Me.dgvFavoriteDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFavoriteDetails.Size = New System.Drawing.Size(338, 226)
        Me.dgvFavoriteDetails.TabIndex = 28
        '
        'dgvcFavoriteDetailsID
        '
        Me.dgvcFavoriteDetailsID.HeaderText = "ID"
        Me.dgvcFavoriteDetailsID.Name = "dgvcFavoriteDetailsID"
        Me.dgvcFavoriteDetailsID.ReadOnly = True
        Me.dgvcFavoriteDetailsID.Visible = False
        '
        'dgvcFavoriteDetailsFavoriteID
        '
        Me.dgvcFavoriteDetailsFavoriteID.HeaderText = "FavoriteID"
        Me.dgvcFavoriteDetailsFavoriteID.Name = "dgvcFavoriteDetailsFavoriteID"
        Me.dgvcFavoriteDetailsFavoriteID.ReadOnly = True
        Me.dgvcFavoriteDetailsFavoriteID.Visible = False
        '
        'dgvcFavoriteDetailsBookID
        '
        Me.dgvcFavoriteDetailsBookID.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.dgvcFavoriteDetailsBookID.HeaderText = "المرجع"
        Me.dgvcFavoriteDetailsBookID.Name = "dgvcFavoriteDetailsBookID"
        Me.dgvcFavoriteDetailsBookID.ReadOnly = True
        Me.dgvcFavoriteDetailsBookID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvcFavoriteDetailsBookID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dgvcFavoriteDetailsBookID.Width = 75
        '
        'dgvcFavoriteDetailsParagraphID
        '
        Me.dgvcFavoriteDetailsParagraphID.HeaderText = "ParagraphID"
        Me.dgvcFavoriteDetailsParagraphID.Name = "dgvcFavoriteDetailsParagraphID"
        Me.dgvcFavoriteDetailsParagraphID.ReadOnly = True
        Me.dgvcFavoriteDetailsParagraphID.Visible = False
        '
        'dgvcFavoriteDetailsSection
        '
        Me.dgvcFavoriteDetailsSection.HeaderText = "التبويب"
        Me.dgvcFavoriteDetailsSection.Name = "dgvcFavoriteDetailsSection"
        Me.dgvcFavoriteDetailsSection.ReadOnly = True
        Me.dgvcFavoriteDetailsSection.Width = 75
        '
        'dgvcFavoriteDetailsParagraph
        '
        Me.dgvcFavoriteDetailsParagraph.HeaderText = "المسألة"
        Me.dgvcFavoriteDetailsParagraph.Name = "dgvcFavoriteDetailsParagraph"
        Me.dgvcFavoriteDetailsParagraph.ReadOnly = True
        Me.dgvcFavoriteDetailsParagraph.Width = 150
        '
        'label1
        '
        Me.label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(12, 17)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(89, 13)
        Me.label1.TabIndex = 30
        Me.label1.Text = "عناوين المفضلات:"
        '
        'btnFavoriteDetailsDelete
        '
        Me.btnFavoriteDetailsDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFavoriteDetailsDelete.Image = Global.My.Resources.Resources.Remove
        Me.btnFavoriteDetailsDelete.Location = New System.Drawing.Point(160, 162)
        Me.btnFavoriteDetailsDelete.Name = "btnFavoriteDetailsDelete"
        Me.btnFavoriteDetailsDelete.Size = New System.Drawing.Size(30, 28)
        Me.btnFavoriteDetailsDelete.TabIndex = 29
        Me.ttFavorites.SetToolTip(Me.btnFavoriteDetailsDelete, "حذف العنصر الحالي")
        Me.btnFavoriteDetailsDelete.UseVisualStyleBackColor = True
        '
        'label2
        '
        Me.label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(12, 167)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(106, 13)
        Me.label2.TabIndex = 30
        Me.label2.Text = "عناصر العنوان الحالي:"
        '
        'btnFavoritesDelete
        '
        Me.btnFavoritesDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFavoritesDelete.Image = Global.My.Resources.Resources.Remove
        Me.btnFavoritesDelete.Location = New System.Drawing.Point(179, 12)
        Me.btnFavoritesDelete.Name = "btnFavoritesDelete"
        Me.btnFavoritesDelete.Size = New System.Drawing.Size(30, 28)
        Me.btnFavoritesDelete.TabIndex = 29
        Me.ttFavorites.SetToolTip(Me.btnFavoritesDelete, "حذف عنوان المفضلة الحالية")
        Me.btnFavoritesDelete.UseVisualStyleBackColor = True
        '
        'btnFavoriteDetailsDisplay
        '
        Me.btnFavoriteDetailsDisplay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFavoriteDetailsDisplay.Image = Global.My.Resources.Resources.View
        Me.btnFavoriteDetailsDisplay.Location = New System.Drawing.Point(124, 162)
        Me.btnFavoriteDetailsDisplay.Name = "btnFavoriteDetailsDisplay"
        Me.btnFavoriteDetailsDisplay.Size = New System.Drawing.Size(30, 28)
        Me.btnFavoriteDetailsDisplay.TabIndex = 29
        Me.ttFavorites.SetToolTip(Me.btnFavoriteDetailsDisplay, "عرض العنصر الحالي")
        Me.btnFavoriteDetailsDisplay.UseVisualStyleBackColor = True
        '
        'btnFavoritesUpdate
        '
        Me.btnFavoritesUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFavoritesUpdate.Image = Global.My.Resources.Resources.Update
        Me.btnFavoritesUpdate.Location = New System.Drawing.Point(143, 12)
        Me.btnFavoritesUpdate.Name = "btnFavoritesUpdate"
        Me.btnFavoritesUpdate.Size = New System.Drawing.Size(30, 28)
        Me.btnFavoritesUpdate.TabIndex = 29
        Me.ttFavorites.SetToolTip(Me.btnFavoritesUpdate, "تعديل عنوان المفضلة الحالية")
        Me.btnFavoritesUpdate.UseVisualStyleBackColor = True
        '
        'btnFavoritesAdd
        '
        Me.btnFavoritesAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFavoritesAdd.Image = Global.My.Resources.Resources.Add
        Me.btnFavoritesAdd.Location = New System.Drawing.Point(107, 12)
        Me.btnFavoritesAdd.Name = "btnFavoritesAdd"
        Me.btnFavoritesAdd.Size = New System.Drawing.Size(30, 28)
        Me.btnFavoritesAdd.TabIndex = 29
        Me.ttFavorites.SetToolTip(Me.btnFavoritesAdd, "إضافة عنوان مفضلة جديدة")
        Me.btnFavoritesAdd.UseVisualStyleBackColor = True
        '
        'frmPaneFavorites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(359, 431)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.btnFavoriteDetailsDelete)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.btnFavoritesDelete)
        Me.Controls.Add(Me.btnFavoriteDetailsDisplay)
        Me.Controls.Add(Me.btnFavoritesUpdate)
        Me.Controls.Add(Me.btnFavoritesAdd)
        Me.Controls.Add(Me.dgvFavoriteDetails)
        Me.Controls.Add(Me.dgvFavorites)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPaneFavorites"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.Text = "frmPaneFavorites"
        CType(Me.dgvFavorites, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvFavoriteDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private dgvFavorites As System.Windows.Forms.DataGridView
    Private WithEvents dgvFavoriteDetails As System.Windows.Forms.DataGridView
    Private dgvcFavoritesID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcFavoritesName As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcFavoritesIsFixed As System.Windows.Forms.DataGridViewCheckBoxColumn
    Private dgvcFavoriteDetailsID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcFavoriteDetailsFavoriteID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcFavoriteDetailsBookID As System.Windows.Forms.DataGridViewComboBoxColumn
    Private dgvcFavoriteDetailsParagraphID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcFavoriteDetailsSection As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcFavoriteDetailsParagraph As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnFavoritesAdd As System.Windows.Forms.Button
    Private WithEvents btnFavoritesUpdate As System.Windows.Forms.Button
    Private WithEvents btnFavoritesDelete As System.Windows.Forms.Button
    Private label1 As System.Windows.Forms.Label
    Private WithEvents btnFavoriteDetailsDisplay As System.Windows.Forms.Button
    Private WithEvents btnFavoriteDetailsDelete As System.Windows.Forms.Button
    Private label2 As System.Windows.Forms.Label
    Private ttFavorites As System.Windows.Forms.ToolTip
End Class
End Namespace
