Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgIndices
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDlgIndices))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ilDlgIndices = New System.Windows.Forms.ImageList(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDisplay = New System.Windows.Forms.Button()
        Me.cmbScopes = New System.Windows.Forms.ComboBox()
        Me.btnScopes = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabIndices = New System.Windows.Forms.TabControl()
        Me.tpIndicesVerses = New System.Windows.Forms.TabPage()
        Me.label1 = New System.Windows.Forms.Label()
        Me.btnVersesUnsearch = New System.Windows.Forms.Button()
        Me.btnVersesSearch = New System.Windows.Forms.Button()
        Me.txtVersesSearch = New System.Windows.Forms.TextBox()
        Me.lblVersesCount = New System.Windows.Forms.Label()
        Me.dgvVerses = New System.Windows.Forms.DataGridView()
        Me.dgvcVersesID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcVersesText = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcVersesSuraNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcVersesSuraName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcVersesAyaNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpIndicesAngels = New System.Windows.Forms.TabPage()
        Me.dgvAngels = New System.Windows.Forms.DataGridView()
        Me.tpIndicesProphets = New System.Windows.Forms.TabPage()
        Me.dgvProphets = New System.Windows.Forms.DataGridView()
        Me.tpIndicesMen = New System.Windows.Forms.TabPage()
        Me.label4 = New System.Windows.Forms.Label()
        Me.btnMenUnsearch = New System.Windows.Forms.Button()
        Me.btnMenSearch = New System.Windows.Forms.Button()
        Me.txtMenSearch = New System.Windows.Forms.TextBox()
        Me.lblMenCount = New System.Windows.Forms.Label()
        Me.dgvMen = New System.Windows.Forms.DataGridView()
        Me.dgvcMenID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcMenText = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpIndicesWomen = New System.Windows.Forms.TabPage()
        Me.label5 = New System.Windows.Forms.Label()
        Me.btnWomenUnsearch = New System.Windows.Forms.Button()
        Me.btnWomenSearch = New System.Windows.Forms.Button()
        Me.txtWomenSearch = New System.Windows.Forms.TextBox()
        Me.lblWomenCount = New System.Windows.Forms.Label()
        Me.dgvWomen = New System.Windows.Forms.DataGridView()
        Me.dgvcWomenID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcWomenText = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tpIndicesPlaces = New System.Windows.Forms.TabPage()
        Me.dgvPlaces = New System.Windows.Forms.DataGridView()
        Me.tpIndicesTribesGroups = New System.Windows.Forms.TabPage()
        Me.dgvTribesGroups = New System.Windows.Forms.DataGridView()
        Me.tpIndicesHadiths = New System.Windows.Forms.TabPage()
        Me.dgvHadiths = New System.Windows.Forms.DataGridView()
        Me.tpIndicesPoetry = New System.Windows.Forms.TabPage()
        Me.dgvPoetry = New System.Windows.Forms.DataGridView()
        Me.tabIndices.SuspendLayout()
        Me.tpIndicesVerses.SuspendLayout()
        CType(Me.dgvVerses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpIndicesAngels.SuspendLayout()
        CType(Me.dgvAngels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpIndicesProphets.SuspendLayout()
        CType(Me.dgvProphets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpIndicesMen.SuspendLayout()
        CType(Me.dgvMen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpIndicesWomen.SuspendLayout()
        CType(Me.dgvWomen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpIndicesPlaces.SuspendLayout()
        CType(Me.dgvPlaces, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpIndicesTribesGroups.SuspendLayout()
        CType(Me.dgvTribesGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpIndicesHadiths.SuspendLayout()
        CType(Me.dgvHadiths, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpIndicesPoetry.SuspendLayout()
        CType(Me.dgvPoetry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 336)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "مجال البحث:"
        '
        'ilDlgIndices
        '
        Me.ilDlgIndices.ImageStream = CType(resources.GetObject("ilDlgIndices.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilDlgIndices.TransparentColor = System.Drawing.Color.Transparent
        Me.ilDlgIndices.Images.SetKeyName(0, "data-management-icon.png")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(218, 358)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "إلغاء الأمر"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDisplay
        '
        Me.btnDisplay.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDisplay.Location = New System.Drawing.Point(149, 358)
        Me.btnDisplay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(64, 24)
        Me.btnDisplay.TabIndex = 4
        Me.btnDisplay.Text = "عرض"
        Me.btnDisplay.UseVisualStyleBackColor = True
        '
        'cmbScopes
        '
        Me.cmbScopes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbScopes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScopes.FormattingEnabled = True
        Me.cmbScopes.Location = New System.Drawing.Point(81, 333)
        Me.cmbScopes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbScopes.Name = "cmbScopes"
        Me.cmbScopes.Size = New System.Drawing.Size(236, 21)
        Me.cmbScopes.TabIndex = 2
        '
        'btnScopes
        '
        Me.btnScopes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnScopes.Location = New System.Drawing.Point(323, 333)
        Me.btnScopes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnScopes.Name = "btnScopes"
        Me.btnScopes.Size = New System.Drawing.Size(45, 22)
        Me.btnScopes.TabIndex = 3
        Me.btnScopes.Text = "المجال"
        Me.btnScopes.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "عناصر القائمة"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Width = 250
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "م"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Width = 50
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "عناصر القائمة"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.Width = 250
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "م"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.Width = 50
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "عناصر القائمة"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.Width = 250
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "م"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Width = 50
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "عناصر القائمة"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 250
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "م"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 50
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "عناصر القائمة"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 250
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "م"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 50
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "عناصر القائمة"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 250
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "م"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 50
        '
        'tabIndices
        '
        Me.tabIndices.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabIndices.Controls.Add(Me.tpIndicesVerses)
        Me.tabIndices.Controls.Add(Me.tpIndicesAngels)
        Me.tabIndices.Controls.Add(Me.tpIndicesProphets)
        Me.tabIndices.Controls.Add(Me.tpIndicesMen)
        Me.tabIndices.Controls.Add(Me.tpIndicesWomen)
        Me.tabIndices.Controls.Add(Me.tpIndicesPlaces)
        Me.tabIndices.Controls.Add(Me.tpIndicesTribesGroups)
        Me.tabIndices.Controls.Add(Me.tpIndicesHadiths)
        Me.tabIndices.Controls.Add(Me.tpIndicesPoetry)
        Me.tabIndices.HotTrack = True
        Me.tabIndices.Location = New System.Drawing.Point(12, 11)
        Me.tabIndices.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabIndices.Multiline = True
        Me.tabIndices.Name = "tabIndices"
        Me.tabIndices.RightToLeftLayout = True
        Me.tabIndices.SelectedIndex = 0
        Me.tabIndices.Size = New System.Drawing.Size(402, 318)
        Me.tabIndices.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabIndices.TabIndex = 0
        '
        'tpIndicesVerses
        '
        Me.tpIndicesVerses.Controls.Add(Me.label1)
        Me.tpIndicesVerses.Controls.Add(Me.btnVersesUnsearch)
        Me.tpIndicesVerses.Controls.Add(Me.btnVersesSearch)
        Me.tpIndicesVerses.Controls.Add(Me.txtVersesSearch)
        Me.tpIndicesVerses.Controls.Add(Me.lblVersesCount)
        Me.tpIndicesVerses.Controls.Add(Me.dgvVerses)
        Me.tpIndicesVerses.Location = New System.Drawing.Point(4, 58)
        Me.tpIndicesVerses.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesVerses.Name = "tpIndicesVerses"
        Me.tpIndicesVerses.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesVerses.Size = New System.Drawing.Size(394, 256)
        Me.tpIndicesVerses.TabIndex = 0
        Me.tpIndicesVerses.Text = "آيات"
        Me.tpIndicesVerses.UseVisualStyleBackColor = True
        '
        'label1
        '
        Me.label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(341, 8)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(47, 13)
        Me.label1.TabIndex = 0
        Me.label1.Text = "الفهرس:"
        '
        'btnVersesUnsearch
        '
        Me.btnVersesUnsearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVersesUnsearch.Location = New System.Drawing.Point(68, 4)
        Me.btnVersesUnsearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnVersesUnsearch.Name = "btnVersesUnsearch"
        Me.btnVersesUnsearch.Size = New System.Drawing.Size(70, 21)
        Me.btnVersesUnsearch.TabIndex = 3
        Me.btnVersesUnsearch.Text = "إلغاء البحث"
        Me.btnVersesUnsearch.UseVisualStyleBackColor = True
        Me.btnVersesUnsearch.Visible = False
        '
        'btnVersesSearch
        '
        Me.btnVersesSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVersesSearch.Location = New System.Drawing.Point(144, 4)
        Me.btnVersesSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnVersesSearch.Name = "btnVersesSearch"
        Me.btnVersesSearch.Size = New System.Drawing.Size(47, 21)
        Me.btnVersesSearch.TabIndex = 2
        Me.btnVersesSearch.Text = "بحث"
        Me.btnVersesSearch.UseVisualStyleBackColor = True
        '
        'txtVersesSearch
        '
        Me.txtVersesSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtVersesSearch.Location = New System.Drawing.Point(197, 5)
        Me.txtVersesSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtVersesSearch.Name = "txtVersesSearch"
        Me.txtVersesSearch.Size = New System.Drawing.Size(138, 20)
        Me.txtVersesSearch.TabIndex = 1
        '
        'lblVersesCount
        '
        Me.lblVersesCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVersesCount.Location = New System.Drawing.Point(5, 5)
        Me.lblVersesCount.Name = "lblVersesCount"
        Me.lblVersesCount.Size = New System.Drawing.Size(44, 19)
        Me.lblVersesCount.TabIndex = 4
        Me.lblVersesCount.Text = "0"
        Me.lblVersesCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvVerses
        '
        Me.dgvVerses.AllowUserToAddRows = False
        Me.dgvVerses.AllowUserToDeleteRows = False
        Me.dgvVerses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVerses.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVerses.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcVersesID, Me.dgvcVersesText, Me.dgvcVersesSuraNo, Me.dgvcVersesSuraName, Me.dgvcVersesAyaNo})
        Me.dgvVerses.Location = New System.Drawing.Point(5, 29)
        Me.dgvVerses.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvVerses.MultiSelect = False
        Me.dgvVerses.Name = "dgvVerses"
        Me.dgvVerses.ReadOnly = True
        Me.dgvVerses.RowHeadersWidth = 25
        Me.dgvVerses.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvVerses.Size = New System.Drawing.Size(385, 223)
        Me.dgvVerses.TabIndex = 5
        '
        'dgvcVersesID
        '
        Me.dgvcVersesID.HeaderText = "ID"
        Me.dgvcVersesID.Name = "dgvcVersesID"
        Me.dgvcVersesID.ReadOnly = True
        Me.dgvcVersesID.Visible = False
        '
        'dgvcVersesText
        '
        Me.dgvcVersesText.HeaderText = "الآيات"
        Me.dgvcVersesText.Name = "dgvcVersesText"
        Me.dgvcVersesText.ReadOnly = True
        Me.dgvcVersesText.Width = 200
        '
        'dgvcVersesSuraNo
        '
        Me.dgvcVersesSuraNo.HeaderText = "SuraNo"
        Me.dgvcVersesSuraNo.Name = "dgvcVersesSuraNo"
        Me.dgvcVersesSuraNo.ReadOnly = True
        Me.dgvcVersesSuraNo.Visible = False
        '
        'dgvcVersesSuraName
        '
        Me.dgvcVersesSuraName.HeaderText = "السورة"
        Me.dgvcVersesSuraName.Name = "dgvcVersesSuraName"
        Me.dgvcVersesSuraName.ReadOnly = True
        Me.dgvcVersesSuraName.Width = 75
        '
        'dgvcVersesAyaNo
        '
        Me.dgvcVersesAyaNo.HeaderText = "الآية"
        Me.dgvcVersesAyaNo.Name = "dgvcVersesAyaNo"
        Me.dgvcVersesAyaNo.ReadOnly = True
        Me.dgvcVersesAyaNo.Width = 50
        '
        'tpIndicesAngels
        '
        Me.tpIndicesAngels.Controls.Add(Me.dgvAngels)
        Me.tpIndicesAngels.Location = New System.Drawing.Point(4, 22)
        Me.tpIndicesAngels.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesAngels.Name = "tpIndicesAngels"
        Me.tpIndicesAngels.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesAngels.Size = New System.Drawing.Size(394, 292)
        Me.tpIndicesAngels.TabIndex = 1
        Me.tpIndicesAngels.Text = "ملائكة"
        Me.tpIndicesAngels.UseVisualStyleBackColor = True
        '
        'dgvAngels
        '
        Me.dgvAngels.AllowUserToAddRows = False
        Me.dgvAngels.AllowUserToDeleteRows = False
        Me.dgvAngels.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvAngels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAngels.Location = New System.Drawing.Point(5, 29)
        Me.dgvAngels.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvAngels.MultiSelect = False
        Me.dgvAngels.Name = "dgvAngels"
        Me.dgvAngels.ReadOnly = True
        Me.dgvAngels.RowHeadersWidth = 25
        Me.dgvAngels.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAngels.Size = New System.Drawing.Size(385, 261)
        Me.dgvAngels.TabIndex = 1
        '
        'tpIndicesProphets
        '
        Me.tpIndicesProphets.Controls.Add(Me.dgvProphets)
        Me.tpIndicesProphets.Location = New System.Drawing.Point(4, 58)
        Me.tpIndicesProphets.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesProphets.Name = "tpIndicesProphets"
        Me.tpIndicesProphets.Size = New System.Drawing.Size(394, 256)
        Me.tpIndicesProphets.TabIndex = 2
        Me.tpIndicesProphets.Text = "أنبياء"
        Me.tpIndicesProphets.UseVisualStyleBackColor = True
        '
        'dgvProphets
        '
        Me.dgvProphets.AllowUserToAddRows = False
        Me.dgvProphets.AllowUserToDeleteRows = False
        Me.dgvProphets.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvProphets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProphets.Location = New System.Drawing.Point(5, 29)
        Me.dgvProphets.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvProphets.MultiSelect = False
        Me.dgvProphets.Name = "dgvProphets"
        Me.dgvProphets.ReadOnly = True
        Me.dgvProphets.RowHeadersWidth = 25
        Me.dgvProphets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvProphets.Size = New System.Drawing.Size(385, 225)
        Me.dgvProphets.TabIndex = 1
        '
        'tpIndicesMen
        '
        Me.tpIndicesMen.Controls.Add(Me.label4)
        Me.tpIndicesMen.Controls.Add(Me.btnMenUnsearch)
        Me.tpIndicesMen.Controls.Add(Me.btnMenSearch)
        Me.tpIndicesMen.Controls.Add(Me.txtMenSearch)
        Me.tpIndicesMen.Controls.Add(Me.lblMenCount)
        Me.tpIndicesMen.Controls.Add(Me.dgvMen)
        Me.tpIndicesMen.Location = New System.Drawing.Point(4, 22)
        Me.tpIndicesMen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesMen.Name = "tpIndicesMen"
        Me.tpIndicesMen.Size = New System.Drawing.Size(394, 292)
        Me.tpIndicesMen.TabIndex = 3
        Me.tpIndicesMen.Text = "رجال"
        Me.tpIndicesMen.UseVisualStyleBackColor = True
        '
        'label4
        '
        Me.label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(341, 8)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(47, 13)
        Me.label4.TabIndex = 0
        Me.label4.Text = "الفهرس:"
        '
        'btnMenUnsearch
        '
        Me.btnMenUnsearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMenUnsearch.Location = New System.Drawing.Point(68, 4)
        Me.btnMenUnsearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnMenUnsearch.Name = "btnMenUnsearch"
        Me.btnMenUnsearch.Size = New System.Drawing.Size(70, 21)
        Me.btnMenUnsearch.TabIndex = 3
        Me.btnMenUnsearch.Text = "إلغاء البحث"
        Me.btnMenUnsearch.UseVisualStyleBackColor = True
        Me.btnMenUnsearch.Visible = False
        '
        'btnMenSearch
        '
        Me.btnMenSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMenSearch.Location = New System.Drawing.Point(144, 4)
        Me.btnMenSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnMenSearch.Name = "btnMenSearch"
        Me.btnMenSearch.Size = New System.Drawing.Size(47, 21)
        Me.btnMenSearch.TabIndex = 2
        Me.btnMenSearch.Text = "بحث"
        Me.btnMenSearch.UseVisualStyleBackColor = True
        '
        'txtMenSearch
        '
        Me.txtMenSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMenSearch.Location = New System.Drawing.Point(197, 5)
        Me.txtMenSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtMenSearch.Name = "txtMenSearch"
        Me.txtMenSearch.Size = New System.Drawing.Size(138, 20)
        Me.txtMenSearch.TabIndex = 1
        '
        'lblMenCount
        '
        Me.lblMenCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMenCount.Location = New System.Drawing.Point(5, 5)
        Me.lblMenCount.Name = "lblMenCount"
        Me.lblMenCount.Size = New System.Drawing.Size(44, 19)
        Me.lblMenCount.TabIndex = 4
        Me.lblMenCount.Text = "0"
        Me.lblMenCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvMen
        '
        Me.dgvMen.AllowUserToAddRows = False
        Me.dgvMen.AllowUserToDeleteRows = False
        Me.dgvMen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvMen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcMenID, Me.dgvcMenText})
        Me.dgvMen.Location = New System.Drawing.Point(5, 29)
        Me.dgvMen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvMen.MultiSelect = False
        Me.dgvMen.Name = "dgvMen"
        Me.dgvMen.ReadOnly = True
        Me.dgvMen.RowHeadersWidth = 25
        Me.dgvMen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMen.Size = New System.Drawing.Size(385, 261)
        Me.dgvMen.TabIndex = 5
        '
        'dgvcMenID
        '
        Me.dgvcMenID.HeaderText = "ID"
        Me.dgvcMenID.Name = "dgvcMenID"
        Me.dgvcMenID.ReadOnly = True
        Me.dgvcMenID.Visible = False
        '
        'dgvcMenText
        '
        Me.dgvcMenText.HeaderText = "الرجال"
        Me.dgvcMenText.Name = "dgvcMenText"
        Me.dgvcMenText.ReadOnly = True
        Me.dgvcMenText.Width = 250
        '
        'tpIndicesWomen
        '
        Me.tpIndicesWomen.Controls.Add(Me.label5)
        Me.tpIndicesWomen.Controls.Add(Me.btnWomenUnsearch)
        Me.tpIndicesWomen.Controls.Add(Me.btnWomenSearch)
        Me.tpIndicesWomen.Controls.Add(Me.txtWomenSearch)
        Me.tpIndicesWomen.Controls.Add(Me.lblWomenCount)
        Me.tpIndicesWomen.Controls.Add(Me.dgvWomen)
        Me.tpIndicesWomen.Location = New System.Drawing.Point(4, 40)
        Me.tpIndicesWomen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesWomen.Name = "tpIndicesWomen"
        Me.tpIndicesWomen.Size = New System.Drawing.Size(394, 274)
        Me.tpIndicesWomen.TabIndex = 4
        Me.tpIndicesWomen.Text = "نساء"
        Me.tpIndicesWomen.UseVisualStyleBackColor = True
        '
        'label5
        '
        Me.label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(341, 8)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(47, 13)
        Me.label5.TabIndex = 0
        Me.label5.Text = "الفهرس:"
        '
        'btnWomenUnsearch
        '
        Me.btnWomenUnsearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWomenUnsearch.Location = New System.Drawing.Point(68, 4)
        Me.btnWomenUnsearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnWomenUnsearch.Name = "btnWomenUnsearch"
        Me.btnWomenUnsearch.Size = New System.Drawing.Size(70, 21)
        Me.btnWomenUnsearch.TabIndex = 3
        Me.btnWomenUnsearch.Text = "إلغاء البحث"
        Me.btnWomenUnsearch.UseVisualStyleBackColor = True
        Me.btnWomenUnsearch.Visible = False
        '
        'btnWomenSearch
        '
        Me.btnWomenSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWomenSearch.Location = New System.Drawing.Point(144, 4)
        Me.btnWomenSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnWomenSearch.Name = "btnWomenSearch"
        Me.btnWomenSearch.Size = New System.Drawing.Size(47, 21)
        Me.btnWomenSearch.TabIndex = 2
        Me.btnWomenSearch.Text = "بحث"
        Me.btnWomenSearch.UseVisualStyleBackColor = True
        '
        'txtWomenSearch
        '
        Me.txtWomenSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWomenSearch.Location = New System.Drawing.Point(197, 5)
        Me.txtWomenSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtWomenSearch.Name = "txtWomenSearch"
        Me.txtWomenSearch.Size = New System.Drawing.Size(138, 20)
        Me.txtWomenSearch.TabIndex = 1
        '
        'lblWomenCount
        '
        Me.lblWomenCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWomenCount.Location = New System.Drawing.Point(5, 5)
        Me.lblWomenCount.Name = "lblWomenCount"
        Me.lblWomenCount.Size = New System.Drawing.Size(44, 19)
        Me.lblWomenCount.TabIndex = 4
        Me.lblWomenCount.Text = "0"
        Me.lblWomenCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvWomen
        '
        Me.dgvWomen.AllowUserToAddRows = False
        Me.dgvWomen.AllowUserToDeleteRows = False
        Me.dgvWomen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvWomen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvWomen.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcWomenID, Me.dgvcWomenText})
        Me.dgvWomen.Location = New System.Drawing.Point(5, 29)
        Me.dgvWomen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvWomen.MultiSelect = False
        Me.dgvWomen.Name = "dgvWomen"
        Me.dgvWomen.ReadOnly = True
        Me.dgvWomen.RowHeadersWidth = 25
        Me.dgvWomen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvWomen.Size = New System.Drawing.Size(385, 225)
        Me.dgvWomen.TabIndex = 5
        '
        'dgvcWomenID
        '
        Me.dgvcWomenID.HeaderText = "ID"
        Me.dgvcWomenID.Name = "dgvcWomenID"
        Me.dgvcWomenID.ReadOnly = True
        Me.dgvcWomenID.Visible = False
        '
        'dgvcWomenText
        '
        Me.dgvcWomenText.HeaderText = "النساء"
        Me.dgvcWomenText.Name = "dgvcWomenText"
        Me.dgvcWomenText.ReadOnly = True
        Me.dgvcWomenText.Width = 250
        '
        'tpIndicesPlaces
        '
        Me.tpIndicesPlaces.Controls.Add(Me.dgvPlaces)
        Me.tpIndicesPlaces.Location = New System.Drawing.Point(4, 40)
        Me.tpIndicesPlaces.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesPlaces.Name = "tpIndicesPlaces"
        Me.tpIndicesPlaces.Size = New System.Drawing.Size(394, 274)
        Me.tpIndicesPlaces.TabIndex = 5
        Me.tpIndicesPlaces.Text = "أماكن"
        Me.tpIndicesPlaces.UseVisualStyleBackColor = True
        '
        'dgvPlaces
        '
        Me.dgvPlaces.AllowUserToAddRows = False
        Me.dgvPlaces.AllowUserToDeleteRows = False
        Me.dgvPlaces.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPlaces.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPlaces.Location = New System.Drawing.Point(5, 29)
        Me.dgvPlaces.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvPlaces.MultiSelect = False
        Me.dgvPlaces.Name = "dgvPlaces"
        Me.dgvPlaces.ReadOnly = True
        Me.dgvPlaces.RowHeadersWidth = 25
        Me.dgvPlaces.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPlaces.Size = New System.Drawing.Size(385, 259)
        Me.dgvPlaces.TabIndex = 1
        '
        'tpIndicesTribesGroups
        '
        Me.tpIndicesTribesGroups.Controls.Add(Me.dgvTribesGroups)
        Me.tpIndicesTribesGroups.Location = New System.Drawing.Point(4, 40)
        Me.tpIndicesTribesGroups.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesTribesGroups.Name = "tpIndicesTribesGroups"
        Me.tpIndicesTribesGroups.Size = New System.Drawing.Size(394, 274)
        Me.tpIndicesTribesGroups.TabIndex = 6
        Me.tpIndicesTribesGroups.Text = "قبائل وجماعات"
        Me.tpIndicesTribesGroups.UseVisualStyleBackColor = True
        '
        'dgvTribesGroups
        '
        Me.dgvTribesGroups.AllowUserToAddRows = False
        Me.dgvTribesGroups.AllowUserToDeleteRows = False
        Me.dgvTribesGroups.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTribesGroups.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTribesGroups.Location = New System.Drawing.Point(5, 29)
        Me.dgvTribesGroups.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvTribesGroups.MultiSelect = False
        Me.dgvTribesGroups.Name = "dgvTribesGroups"
        Me.dgvTribesGroups.ReadOnly = True
        Me.dgvTribesGroups.RowHeadersWidth = 25
        Me.dgvTribesGroups.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTribesGroups.Size = New System.Drawing.Size(385, 259)
        Me.dgvTribesGroups.TabIndex = 1
        '
        'tpIndicesHadiths
        '
        Me.tpIndicesHadiths.Controls.Add(Me.dgvHadiths)
        Me.tpIndicesHadiths.Location = New System.Drawing.Point(4, 40)
        Me.tpIndicesHadiths.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesHadiths.Name = "tpIndicesHadiths"
        Me.tpIndicesHadiths.Size = New System.Drawing.Size(394, 274)
        Me.tpIndicesHadiths.TabIndex = 7
        Me.tpIndicesHadiths.Text = "أحاديث"
        Me.tpIndicesHadiths.UseVisualStyleBackColor = True
        '
        'dgvHadiths
        '
        Me.dgvHadiths.AllowUserToAddRows = False
        Me.dgvHadiths.AllowUserToDeleteRows = False
        Me.dgvHadiths.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvHadiths.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHadiths.Location = New System.Drawing.Point(5, 29)
        Me.dgvHadiths.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvHadiths.MultiSelect = False
        Me.dgvHadiths.Name = "dgvHadiths"
        Me.dgvHadiths.ReadOnly = True
        Me.dgvHadiths.RowHeadersWidth = 25
        Me.dgvHadiths.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvHadiths.Size = New System.Drawing.Size(385, 259)
        Me.dgvHadiths.TabIndex = 1
        '
        'tpIndicesPoetry
        '
        Me.tpIndicesPoetry.Controls.Add(Me.dgvPoetry)
        Me.tpIndicesPoetry.Location = New System.Drawing.Point(4, 58)
        Me.tpIndicesPoetry.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpIndicesPoetry.Name = "tpIndicesPoetry"
        Me.tpIndicesPoetry.Size = New System.Drawing.Size(394, 256)
        Me.tpIndicesPoetry.TabIndex = 8
        Me.tpIndicesPoetry.Text = "شعر"
        Me.tpIndicesPoetry.UseVisualStyleBackColor = True
        '
        'dgvPoetry
        '
        Me.dgvPoetry.AllowUserToAddRows = False
        Me.dgvPoetry.AllowUserToDeleteRows = False
        Me.dgvPoetry.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvPoetry.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPoetry.Location = New System.Drawing.Point(5, 29)
        Me.dgvPoetry.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvPoetry.MultiSelect = False
        Me.dgvPoetry.Name = "dgvPoetry"
        Me.dgvPoetry.ReadOnly = True
        Me.dgvPoetry.RowHeadersWidth = 25
        Me.dgvPoetry.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvPoetry.Size = New System.Drawing.Size(385, 223)
        Me.dgvPoetry.TabIndex = 1
        '
        'frmDlgIndices
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(426, 392)
        Me.Controls.Add(Me.tabIndices)
        Me.Controls.Add(Me.btnScopes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.cmbScopes)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDlgIndices"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "الفهارس"
        Me.tabIndices.ResumeLayout(False)
        Me.tpIndicesVerses.ResumeLayout(False)
        Me.tpIndicesVerses.PerformLayout()
        CType(Me.dgvVerses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpIndicesAngels.ResumeLayout(False)
        CType(Me.dgvAngels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpIndicesProphets.ResumeLayout(False)
        CType(Me.dgvProphets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpIndicesMen.ResumeLayout(False)
        Me.tpIndicesMen.PerformLayout()
        CType(Me.dgvMen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpIndicesWomen.ResumeLayout(False)
        Me.tpIndicesWomen.PerformLayout()
        CType(Me.dgvWomen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpIndicesPlaces.ResumeLayout(False)
        CType(Me.dgvPlaces, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpIndicesTribesGroups.ResumeLayout(False)
        CType(Me.dgvTribesGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpIndicesHadiths.ResumeLayout(False)
        CType(Me.dgvHadiths, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpIndicesPoetry.ResumeLayout(False)
        CType(Me.dgvPoetry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend cmbScopes As System.Windows.Forms.ComboBox
    Private ilDlgIndices As System.Windows.Forms.ImageList
    Private WithEvents btnScopes As System.Windows.Forms.Button
    Friend DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tabIndices As System.Windows.Forms.TabControl
    Friend tpIndicesVerses As System.Windows.Forms.TabPage
    Private label1 As System.Windows.Forms.Label
    Friend WithEvents btnVersesUnsearch As System.Windows.Forms.Button
    Friend WithEvents btnVersesSearch As System.Windows.Forms.Button
    Friend WithEvents txtVersesSearch As System.Windows.Forms.TextBox
    Friend lblVersesCount As System.Windows.Forms.Label
    Friend dgvVerses As System.Windows.Forms.DataGridView
    Friend tpIndicesAngels As System.Windows.Forms.TabPage
    Friend dgvAngels As System.Windows.Forms.DataGridView
    Friend tpIndicesProphets As System.Windows.Forms.TabPage
    Friend dgvProphets As System.Windows.Forms.DataGridView
    Friend tpIndicesMen As System.Windows.Forms.TabPage
    Private label4 As System.Windows.Forms.Label
    Friend WithEvents btnMenUnsearch As System.Windows.Forms.Button
    Friend WithEvents btnMenSearch As System.Windows.Forms.Button
    Friend WithEvents txtMenSearch As System.Windows.Forms.TextBox
    Friend lblMenCount As System.Windows.Forms.Label
    Friend dgvMen As System.Windows.Forms.DataGridView
    Friend tpIndicesWomen As System.Windows.Forms.TabPage
    Private label5 As System.Windows.Forms.Label
    Friend WithEvents btnWomenUnsearch As System.Windows.Forms.Button
    Friend WithEvents btnWomenSearch As System.Windows.Forms.Button
    Friend WithEvents txtWomenSearch As System.Windows.Forms.TextBox
    Friend lblWomenCount As System.Windows.Forms.Label
    Friend dgvWomen As System.Windows.Forms.DataGridView
    Friend tpIndicesPlaces As System.Windows.Forms.TabPage
    Friend dgvPlaces As System.Windows.Forms.DataGridView
    Friend tpIndicesTribesGroups As System.Windows.Forms.TabPage
    Friend dgvTribesGroups As System.Windows.Forms.DataGridView
    Friend tpIndicesHadiths As System.Windows.Forms.TabPage
    Friend dgvHadiths As System.Windows.Forms.DataGridView
    Friend tpIndicesPoetry As System.Windows.Forms.TabPage
    Friend dgvPoetry As System.Windows.Forms.DataGridView
    Private dgvcVersesID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcVersesText As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcVersesSuraNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcVersesSuraName As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcVersesAyaNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcMenID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcMenText As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcWomenID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcWomenText As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
