Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaneAnalysis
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaneAnalysis))
        Me.tabAnalysis = New System.Windows.Forms.TabControl()
        Me.tpAyatTafseer = New System.Windows.Forms.TabPage()
        Me.btnAyatTafseerPrev = New System.Windows.Forms.Button()
        Me.btnAyatTafseerNext = New System.Windows.Forms.Button()
        Me.btnAyatTafseerFullScreen = New System.Windows.Forms.Button()
        Me.btnAyatTafseerLoadPosition = New System.Windows.Forms.Button()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgvAyatTafseer = New System.Windows.Forms.DataGridView()
        Me.dgvcAyatTafseerBookID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcAyatTafseerBookName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcAyatTafseerID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcAyatTafseerTextData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcAyatTafseerParagraphID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.wbAyatTafseer = New System.Windows.Forms.WebBrowser()
        Me.cmsWebBrowser = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiFullScreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.label1 = New System.Windows.Forms.Label()
        Me.tpHadithTakhreej = New System.Windows.Forms.TabPage()
        Me.splitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.dgvHadithTakhreej = New System.Windows.Forms.DataGridView()
        Me.dgvcHadithTakhreejSourceText = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithTakhreejSourceNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithTakhreejBookName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithTakhreejHadInSRC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithTakhreejID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithTakhreejTextData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithTakhreejParagraphID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.wbHadithTakhreej = New System.Windows.Forms.WebBrowser()
        Me.btnHadithTakhreejFullScreen = New System.Windows.Forms.Button()
        Me.btnHadithTakhreejPrev = New System.Windows.Forms.Button()
        Me.btnHadithTakhreejNext = New System.Windows.Forms.Button()
        Me.btnHadithTakhreejLoadPosition = New System.Windows.Forms.Button()
        Me.label6 = New System.Windows.Forms.Label()
        Me.tpFamous = New System.Windows.Forms.TabPage()
        Me.btnFamousFullScreen = New System.Windows.Forms.Button()
        Me.btnFamousPrev = New System.Windows.Forms.Button()
        Me.btnFamousNext = New System.Windows.Forms.Button()
        Me.btnFamousLoadPosition = New System.Windows.Forms.Button()
        Me.wbFamous = New System.Windows.Forms.WebBrowser()
        Me.label3 = New System.Windows.Forms.Label()
        Me.tpGhareeb = New System.Windows.Forms.TabPage()
        Me.btnGhareebFullScreen = New System.Windows.Forms.Button()
        Me.btnGhareebPrev = New System.Windows.Forms.Button()
        Me.btnGhareebNext = New System.Windows.Forms.Button()
        Me.btnGhareebLoadPosition = New System.Windows.Forms.Button()
        Me.wbGhareeb = New System.Windows.Forms.WebBrowser()
        Me.label4 = New System.Windows.Forms.Label()
        Me.tpSubjects = New System.Windows.Forms.TabPage()
        Me.btnSubjectsPrev = New System.Windows.Forms.Button()
        Me.btnSubjectsNext = New System.Windows.Forms.Button()
        Me.btnSubjectsLoadTree = New System.Windows.Forms.Button()
        Me.dgvSubjects = New System.Windows.Forms.DataGridView()
        Me.dgvcSubjectsID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcSubjectsTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.label7 = New System.Windows.Forms.Label()
        Me.tpHadithSharkh = New System.Windows.Forms.TabPage()
        Me.splitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.dgvHadithSharkh = New System.Windows.Forms.DataGridView()
        Me.dgvcHadithSharkhBookID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithSharkhBookName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithSharkhID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithSharkhTextData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithSharkhParagraphID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithSharkhPart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcHadithSharkhPageFrom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.wbHadithSharkh = New System.Windows.Forms.WebBrowser()
        Me.btnHadithSharkhFullScreen = New System.Windows.Forms.Button()
        Me.label5 = New System.Windows.Forms.Label()
        Me.btnHadithSharkhLoadPosition = New System.Windows.Forms.Button()
        Me.lblNoAnalysis = New System.Windows.Forms.Label()
        Me.ttPaneAnalysis = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabAnalysis.SuspendLayout()
        Me.tpAyatTafseer.SuspendLayout()
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        CType(Me.dgvAyatTafseer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsWebBrowser.SuspendLayout()
        Me.tpHadithTakhreej.SuspendLayout()
        Me.splitContainer2.Panel1.SuspendLayout()
        Me.splitContainer2.Panel2.SuspendLayout()
        Me.splitContainer2.SuspendLayout()
        CType(Me.dgvHadithTakhreej, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpFamous.SuspendLayout()
        Me.tpGhareeb.SuspendLayout()
        Me.tpSubjects.SuspendLayout()
        CType(Me.dgvSubjects, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHadithSharkh.SuspendLayout()
        Me.splitContainer3.Panel1.SuspendLayout()
        Me.splitContainer3.Panel2.SuspendLayout()
        Me.splitContainer3.SuspendLayout()
        CType(Me.dgvHadithSharkh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabAnalysis
        '
        Me.tabAnalysis.Controls.Add(Me.tpAyatTafseer)
        Me.tabAnalysis.Controls.Add(Me.tpHadithTakhreej)
        Me.tabAnalysis.Controls.Add(Me.tpFamous)
        Me.tabAnalysis.Controls.Add(Me.tpGhareeb)
        Me.tabAnalysis.Controls.Add(Me.tpSubjects)
        Me.tabAnalysis.Controls.Add(Me.tpHadithSharkh)
        Me.tabAnalysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabAnalysis.Location = New System.Drawing.Point(0, 0)
        Me.tabAnalysis.Name = "tabAnalysis"
        Me.tabAnalysis.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tabAnalysis.RightToLeftLayout = True
        Me.tabAnalysis.SelectedIndex = 0
        Me.tabAnalysis.Size = New System.Drawing.Size(494, 236)
        Me.tabAnalysis.TabIndex = 1
        '
        'tpAyatTafseer
        '
        Me.tpAyatTafseer.Controls.Add(Me.btnAyatTafseerPrev)
        Me.tpAyatTafseer.Controls.Add(Me.btnAyatTafseerNext)
        Me.tpAyatTafseer.Controls.Add(Me.btnAyatTafseerFullScreen)
        Me.tpAyatTafseer.Controls.Add(Me.btnAyatTafseerLoadPosition)
        Me.tpAyatTafseer.Controls.Add(Me.splitContainer1)
        Me.tpAyatTafseer.Controls.Add(Me.label1)
        Me.tpAyatTafseer.Location = New System.Drawing.Point(4, 22)
        Me.tpAyatTafseer.Name = "tpAyatTafseer"
        Me.tpAyatTafseer.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAyatTafseer.Size = New System.Drawing.Size(486, 210)
        Me.tpAyatTafseer.TabIndex = 0
        Me.tpAyatTafseer.Text = "الآيات"
        Me.tpAyatTafseer.UseVisualStyleBackColor = True
        '
        'btnAyatTafseerPrev
        '
        Me.btnAyatTafseerPrev.Image = Global.My.Resources.Resources.سابق
        Me.btnAyatTafseerPrev.Location = New System.Drawing.Point(121, 2)
        Me.btnAyatTafseerPrev.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAyatTafseerPrev.Name = "btnAyatTafseerPrev"
        Me.btnAyatTafseerPrev.Size = New System.Drawing.Size(30, 22)
        Me.btnAyatTafseerPrev.TabIndex = 5
        Me.ttPaneAnalysis.SetToolTip(Me.btnAyatTafseerPrev, "سابق")
        Me.btnAyatTafseerPrev.UseVisualStyleBackColor = True
        '
        'btnAyatTafseerNext
        '
        Me.btnAyatTafseerNext.Image = Global.My.Resources.Resources.تالي
        Me.btnAyatTafseerNext.Location = New System.Drawing.Point(86, 2)
        Me.btnAyatTafseerNext.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAyatTafseerNext.Name = "btnAyatTafseerNext"
        Me.btnAyatTafseerNext.Size = New System.Drawing.Size(30, 22)
        Me.btnAyatTafseerNext.TabIndex = 4
        Me.ttPaneAnalysis.SetToolTip(Me.btnAyatTafseerNext, "تالي")
        Me.btnAyatTafseerNext.UseVisualStyleBackColor = True
        '
        'btnAyatTafseerFullScreen
        '
        Me.btnAyatTafseerFullScreen.Image = CType(resources.GetObject("btnAyatTafseerFullScreen.Image"), System.Drawing.Image)
        Me.btnAyatTafseerFullScreen.Location = New System.Drawing.Point(38, 2)
        Me.btnAyatTafseerFullScreen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAyatTafseerFullScreen.Name = "btnAyatTafseerFullScreen"
        Me.btnAyatTafseerFullScreen.Size = New System.Drawing.Size(30, 22)
        Me.btnAyatTafseerFullScreen.TabIndex = 3
        Me.ttPaneAnalysis.SetToolTip(Me.btnAyatTafseerFullScreen, "ملء الشاشة")
        Me.btnAyatTafseerFullScreen.UseVisualStyleBackColor = True
        '
        'btnAyatTafseerLoadPosition
        '
        Me.btnAyatTafseerLoadPosition.Image = CType(resources.GetObject("btnAyatTafseerLoadPosition.Image"), System.Drawing.Image)
        Me.btnAyatTafseerLoadPosition.Location = New System.Drawing.Point(3, 2)
        Me.btnAyatTafseerLoadPosition.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnAyatTafseerLoadPosition.Name = "btnAyatTafseerLoadPosition"
        Me.btnAyatTafseerLoadPosition.Size = New System.Drawing.Size(30, 22)
        Me.btnAyatTafseerLoadPosition.TabIndex = 3
        Me.ttPaneAnalysis.SetToolTip(Me.btnAyatTafseerLoadPosition, "عرض الكتاب")
        Me.btnAyatTafseerLoadPosition.UseVisualStyleBackColor = True
        '
        'splitContainer1
        '
        Me.splitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitContainer1.Location = New System.Drawing.Point(3, 29)
        Me.splitContainer1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.splitContainer1.Name = "splitContainer1"
        '
        'splitContainer1.Panel1
        '
        Me.splitContainer1.Panel1.Controls.Add(Me.dgvAyatTafseer)
        Me.splitContainer1.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        '
        'splitContainer1.Panel2
        '
        Me.splitContainer1.Panel2.Controls.Add(Me.wbAyatTafseer)
        Me.splitContainer1.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.splitContainer1.Size = New System.Drawing.Size(482, 176)
        Me.splitContainer1.SplitterDistance = 115
        Me.splitContainer1.SplitterWidth = 3
        Me.splitContainer1.TabIndex = 2
        '
        'dgvAyatTafseer
        '
        Me.dgvAyatTafseer.AllowUserToAddRows = False
        Me.dgvAyatTafseer.AllowUserToDeleteRows = False
        Me.dgvAyatTafseer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvAyatTafseer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAyatTafseer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcAyatTafseerBookID, Me.dgvcAyatTafseerBookName, Me.dgvcAyatTafseerID, Me.dgvcAyatTafseerTextData, Me.dgvcAyatTafseerParagraphID})
        Me.dgvAyatTafseer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAyatTafseer.Location = New System.Drawing.Point(0, 0)
        Me.dgvAyatTafseer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvAyatTafseer.MultiSelect = False
        Me.dgvAyatTafseer.Name = "dgvAyatTafseer"
        Me.dgvAyatTafseer.ReadOnly = True
        Me.dgvAyatTafseer.RowHeadersVisible = False
        Me.dgvAyatTafseer.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAyatTafseer.Size = New System.Drawing.Size(111, 172)
        Me.dgvAyatTafseer.TabIndex = 0
        '
        'dgvcAyatTafseerBookID
        '
        Me.dgvcAyatTafseerBookID.HeaderText = "BookID"
        Me.dgvcAyatTafseerBookID.Name = "dgvcAyatTafseerBookID"
        Me.dgvcAyatTafseerBookID.ReadOnly = True
        Me.dgvcAyatTafseerBookID.Visible = False
        '
        'dgvcAyatTafseerBookName
        '
        Me.dgvcAyatTafseerBookName.HeaderText = "الكتاب"
        Me.dgvcAyatTafseerBookName.Name = "dgvcAyatTafseerBookName"
        Me.dgvcAyatTafseerBookName.ReadOnly = True
        Me.dgvcAyatTafseerBookName.Width = 150
        '
        'dgvcAyatTafseerID
        '
        Me.dgvcAyatTafseerID.HeaderText = "ID"
        Me.dgvcAyatTafseerID.Name = "dgvcAyatTafseerID"
        Me.dgvcAyatTafseerID.ReadOnly = True
        Me.dgvcAyatTafseerID.Visible = False
        '
        'dgvcAyatTafseerTextData
        '
        Me.dgvcAyatTafseerTextData.HeaderText = "TextData"
        Me.dgvcAyatTafseerTextData.Name = "dgvcAyatTafseerTextData"
        Me.dgvcAyatTafseerTextData.ReadOnly = True
        Me.dgvcAyatTafseerTextData.Visible = False
        '
        'dgvcAyatTafseerParagraphID
        '
        Me.dgvcAyatTafseerParagraphID.HeaderText = "ParagraphID"
        Me.dgvcAyatTafseerParagraphID.Name = "dgvcAyatTafseerParagraphID"
        Me.dgvcAyatTafseerParagraphID.ReadOnly = True
        Me.dgvcAyatTafseerParagraphID.Visible = False
        '
        'wbAyatTafseer
        '
        Me.wbAyatTafseer.ContextMenuStrip = Me.cmsWebBrowser
        Me.wbAyatTafseer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbAyatTafseer.IsWebBrowserContextMenuEnabled = False
        Me.wbAyatTafseer.Location = New System.Drawing.Point(0, 0)
        Me.wbAyatTafseer.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.wbAyatTafseer.MinimumSize = New System.Drawing.Size(17, 16)
        Me.wbAyatTafseer.Name = "wbAyatTafseer"
        Me.wbAyatTafseer.Size = New System.Drawing.Size(360, 172)
        Me.wbAyatTafseer.TabIndex = 8
        Me.wbAyatTafseer.WebBrowserShortcutsEnabled = False
        '
        'cmsWebBrowser
        '
        Me.cmsWebBrowser.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmsWebBrowser.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFullScreen})
        Me.cmsWebBrowser.Name = "cmsWebBrowser"
        Me.cmsWebBrowser.ShowImageMargin = False
        Me.cmsWebBrowser.Size = New System.Drawing.Size(122, 26)
        '
        'tsmiFullScreen
        '
        Me.tsmiFullScreen.Name = "tsmiFullScreen"
        Me.tsmiFullScreen.Size = New System.Drawing.Size(121, 22)
        Me.tsmiFullScreen.Text = "ملء الشاشة"
        '
        'label1
        '
        Me.label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(411, 6)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(72, 13)
        Me.label1.TabIndex = 1
        Me.label1.Text = "كتب التفاسير:"
        '
        'tpHadithTakhreej
        '
        Me.tpHadithTakhreej.Controls.Add(Me.splitContainer2)
        Me.tpHadithTakhreej.Controls.Add(Me.btnHadithTakhreejFullScreen)
        Me.tpHadithTakhreej.Controls.Add(Me.btnHadithTakhreejPrev)
        Me.tpHadithTakhreej.Controls.Add(Me.btnHadithTakhreejNext)
        Me.tpHadithTakhreej.Controls.Add(Me.btnHadithTakhreejLoadPosition)
        Me.tpHadithTakhreej.Controls.Add(Me.label6)
        Me.tpHadithTakhreej.Location = New System.Drawing.Point(4, 22)
        Me.tpHadithTakhreej.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpHadithTakhreej.Name = "tpHadithTakhreej"
        Me.tpHadithTakhreej.Size = New System.Drawing.Size(486, 210)
        Me.tpHadithTakhreej.TabIndex = 5
        Me.tpHadithTakhreej.Text = "التخريج"
        Me.tpHadithTakhreej.UseVisualStyleBackColor = True
        '
        'splitContainer2
        '
        Me.splitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitContainer2.Location = New System.Drawing.Point(3, 29)
        Me.splitContainer2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.splitContainer2.Name = "splitContainer2"
        '
        'splitContainer2.Panel1
        '
        Me.splitContainer2.Panel1.Controls.Add(Me.dgvHadithTakhreej)
        Me.splitContainer2.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        '
        'splitContainer2.Panel2
        '
        Me.splitContainer2.Panel2.Controls.Add(Me.wbHadithTakhreej)
        Me.splitContainer2.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.splitContainer2.Size = New System.Drawing.Size(482, 173)
        Me.splitContainer2.SplitterDistance = 188
        Me.splitContainer2.SplitterWidth = 3
        Me.splitContainer2.TabIndex = 17
        '
        'dgvHadithTakhreej
        '
        Me.dgvHadithTakhreej.AllowUserToAddRows = False
        Me.dgvHadithTakhreej.AllowUserToDeleteRows = False
        Me.dgvHadithTakhreej.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvHadithTakhreej.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHadithTakhreej.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcHadithTakhreejSourceText, Me.dgvcHadithTakhreejSourceNumber, Me.dgvcHadithTakhreejBookName, Me.dgvcHadithTakhreejHadInSRC, Me.dgvcHadithTakhreejID, Me.dgvcHadithTakhreejTextData, Me.dgvcHadithTakhreejParagraphID})
        Me.dgvHadithTakhreej.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHadithTakhreej.Location = New System.Drawing.Point(0, 0)
        Me.dgvHadithTakhreej.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvHadithTakhreej.MultiSelect = False
        Me.dgvHadithTakhreej.Name = "dgvHadithTakhreej"
        Me.dgvHadithTakhreej.ReadOnly = True
        Me.dgvHadithTakhreej.RowHeadersVisible = False
        Me.dgvHadithTakhreej.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvHadithTakhreej.Size = New System.Drawing.Size(184, 169)
        Me.dgvHadithTakhreej.TabIndex = 0
        '
        'dgvcHadithTakhreejSourceText
        '
        Me.dgvcHadithTakhreejSourceText.HeaderText = "المصدر"
        Me.dgvcHadithTakhreejSourceText.Name = "dgvcHadithTakhreejSourceText"
        Me.dgvcHadithTakhreejSourceText.ReadOnly = True
        '
        'dgvcHadithTakhreejSourceNumber
        '
        Me.dgvcHadithTakhreejSourceNumber.HeaderText = "SourceNumber"
        Me.dgvcHadithTakhreejSourceNumber.Name = "dgvcHadithTakhreejSourceNumber"
        Me.dgvcHadithTakhreejSourceNumber.ReadOnly = True
        Me.dgvcHadithTakhreejSourceNumber.Visible = False
        '
        'dgvcHadithTakhreejBookName
        '
        Me.dgvcHadithTakhreejBookName.HeaderText = "الكتاب"
        Me.dgvcHadithTakhreejBookName.Name = "dgvcHadithTakhreejBookName"
        Me.dgvcHadithTakhreejBookName.ReadOnly = True
        '
        'dgvcHadithTakhreejHadInSRC
        '
        Me.dgvcHadithTakhreejHadInSRC.HeaderText = "رقم الحديث"
        Me.dgvcHadithTakhreejHadInSRC.Name = "dgvcHadithTakhreejHadInSRC"
        Me.dgvcHadithTakhreejHadInSRC.ReadOnly = True
        '
        'dgvcHadithTakhreejID
        '
        Me.dgvcHadithTakhreejID.HeaderText = "ID"
        Me.dgvcHadithTakhreejID.Name = "dgvcHadithTakhreejID"
        Me.dgvcHadithTakhreejID.ReadOnly = True
        Me.dgvcHadithTakhreejID.Visible = False
        '
        'dgvcHadithTakhreejTextData
        '
        Me.dgvcHadithTakhreejTextData.HeaderText = "TextData"
        Me.dgvcHadithTakhreejTextData.Name = "dgvcHadithTakhreejTextData"
        Me.dgvcHadithTakhreejTextData.ReadOnly = True
        Me.dgvcHadithTakhreejTextData.Visible = False
        '
        'dgvcHadithTakhreejParagraphID
        '
        Me.dgvcHadithTakhreejParagraphID.HeaderText = "ParagraphID"
        Me.dgvcHadithTakhreejParagraphID.Name = "dgvcHadithTakhreejParagraphID"
        Me.dgvcHadithTakhreejParagraphID.ReadOnly = True
        Me.dgvcHadithTakhreejParagraphID.Visible = False
        '
        'wbHadithTakhreej
        '
        Me.wbHadithTakhreej.ContextMenuStrip = Me.cmsWebBrowser
        Me.wbHadithTakhreej.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbHadithTakhreej.IsWebBrowserContextMenuEnabled = False
        Me.wbHadithTakhreej.Location = New System.Drawing.Point(0, 0)
        Me.wbHadithTakhreej.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.wbHadithTakhreej.MinimumSize = New System.Drawing.Size(17, 16)
        Me.wbHadithTakhreej.Name = "wbHadithTakhreej"
        Me.wbHadithTakhreej.Size = New System.Drawing.Size(287, 169)
        Me.wbHadithTakhreej.TabIndex = 8
        Me.wbHadithTakhreej.WebBrowserShortcutsEnabled = False
        '
        'btnHadithTakhreejFullScreen
        '
        Me.btnHadithTakhreejFullScreen.Image = CType(resources.GetObject("btnHadithTakhreejFullScreen.Image"), System.Drawing.Image)
        Me.btnHadithTakhreejFullScreen.Location = New System.Drawing.Point(38, 2)
        Me.btnHadithTakhreejFullScreen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnHadithTakhreejFullScreen.Name = "btnHadithTakhreejFullScreen"
        Me.btnHadithTakhreejFullScreen.Size = New System.Drawing.Size(30, 22)
        Me.btnHadithTakhreejFullScreen.TabIndex = 21
        Me.ttPaneAnalysis.SetToolTip(Me.btnHadithTakhreejFullScreen, "ملء الشاشة")
        Me.btnHadithTakhreejFullScreen.UseVisualStyleBackColor = True
        '
        'btnHadithTakhreejPrev
        '
        Me.btnHadithTakhreejPrev.Image = Global.My.Resources.Resources.سابق
        Me.btnHadithTakhreejPrev.Location = New System.Drawing.Point(121, 2)
        Me.btnHadithTakhreejPrev.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnHadithTakhreejPrev.Name = "btnHadithTakhreejPrev"
        Me.btnHadithTakhreejPrev.Size = New System.Drawing.Size(30, 22)
        Me.btnHadithTakhreejPrev.TabIndex = 20
        Me.ttPaneAnalysis.SetToolTip(Me.btnHadithTakhreejPrev, "سابق")
        Me.btnHadithTakhreejPrev.UseVisualStyleBackColor = True
        '
        'btnHadithTakhreejNext
        '
        Me.btnHadithTakhreejNext.Image = Global.My.Resources.Resources.تالي
        Me.btnHadithTakhreejNext.Location = New System.Drawing.Point(86, 2)
        Me.btnHadithTakhreejNext.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnHadithTakhreejNext.Name = "btnHadithTakhreejNext"
        Me.btnHadithTakhreejNext.Size = New System.Drawing.Size(30, 22)
        Me.btnHadithTakhreejNext.TabIndex = 19
        Me.ttPaneAnalysis.SetToolTip(Me.btnHadithTakhreejNext, "تالي")
        Me.btnHadithTakhreejNext.UseVisualStyleBackColor = True
        '
        'btnHadithTakhreejLoadPosition
        '
        Me.btnHadithTakhreejLoadPosition.Image = CType(resources.GetObject("btnHadithTakhreejLoadPosition.Image"), System.Drawing.Image)
        Me.btnHadithTakhreejLoadPosition.Location = New System.Drawing.Point(3, 2)
        Me.btnHadithTakhreejLoadPosition.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnHadithTakhreejLoadPosition.Name = "btnHadithTakhreejLoadPosition"
        Me.btnHadithTakhreejLoadPosition.Size = New System.Drawing.Size(30, 22)
        Me.btnHadithTakhreejLoadPosition.TabIndex = 18
        Me.ttPaneAnalysis.SetToolTip(Me.btnHadithTakhreejLoadPosition, "عرض الكتاب")
        Me.btnHadithTakhreejLoadPosition.UseVisualStyleBackColor = True
        '
        'label6
        '
        Me.label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(412, 6)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(72, 13)
        Me.label6.TabIndex = 16
        Me.label6.Text = "تخريج الحديث:"
        '
        'tpFamous
        '
        Me.tpFamous.Controls.Add(Me.btnFamousFullScreen)
        Me.tpFamous.Controls.Add(Me.btnFamousPrev)
        Me.tpFamous.Controls.Add(Me.btnFamousNext)
        Me.tpFamous.Controls.Add(Me.btnFamousLoadPosition)
        Me.tpFamous.Controls.Add(Me.wbFamous)
        Me.tpFamous.Controls.Add(Me.label3)
        Me.tpFamous.Location = New System.Drawing.Point(4, 22)
        Me.tpFamous.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpFamous.Name = "tpFamous"
        Me.tpFamous.Size = New System.Drawing.Size(486, 210)
        Me.tpFamous.TabIndex = 2
        Me.tpFamous.Text = "الأعلام"
        Me.tpFamous.UseVisualStyleBackColor = True
        '
        'btnFamousFullScreen
        '
        Me.btnFamousFullScreen.Image = CType(resources.GetObject("btnFamousFullScreen.Image"), System.Drawing.Image)
        Me.btnFamousFullScreen.Location = New System.Drawing.Point(38, 2)
        Me.btnFamousFullScreen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnFamousFullScreen.Name = "btnFamousFullScreen"
        Me.btnFamousFullScreen.Size = New System.Drawing.Size(30, 22)
        Me.btnFamousFullScreen.TabIndex = 23
        Me.ttPaneAnalysis.SetToolTip(Me.btnFamousFullScreen, "ملء الشاشة")
        Me.btnFamousFullScreen.UseVisualStyleBackColor = True
        '
        'btnFamousPrev
        '
        Me.btnFamousPrev.Image = Global.My.Resources.Resources.سابق
        Me.btnFamousPrev.Location = New System.Drawing.Point(121, 2)
        Me.btnFamousPrev.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnFamousPrev.Name = "btnFamousPrev"
        Me.btnFamousPrev.Size = New System.Drawing.Size(30, 22)
        Me.btnFamousPrev.TabIndex = 22
        Me.ttPaneAnalysis.SetToolTip(Me.btnFamousPrev, "سابق")
        Me.btnFamousPrev.UseVisualStyleBackColor = True
        '
        'btnFamousNext
        '
        Me.btnFamousNext.Image = Global.My.Resources.Resources.تالي
        Me.btnFamousNext.Location = New System.Drawing.Point(86, 2)
        Me.btnFamousNext.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnFamousNext.Name = "btnFamousNext"
        Me.btnFamousNext.Size = New System.Drawing.Size(30, 22)
        Me.btnFamousNext.TabIndex = 21
        Me.ttPaneAnalysis.SetToolTip(Me.btnFamousNext, "تالي")
        Me.btnFamousNext.UseVisualStyleBackColor = True
        '
        'btnFamousLoadPosition
        '
        Me.btnFamousLoadPosition.Image = CType(resources.GetObject("btnFamousLoadPosition.Image"), System.Drawing.Image)
        Me.btnFamousLoadPosition.Location = New System.Drawing.Point(3, 2)
        Me.btnFamousLoadPosition.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnFamousLoadPosition.Name = "btnFamousLoadPosition"
        Me.btnFamousLoadPosition.Size = New System.Drawing.Size(30, 22)
        Me.btnFamousLoadPosition.TabIndex = 19
        Me.ttPaneAnalysis.SetToolTip(Me.btnFamousLoadPosition, "عرض الكتاب")
        Me.btnFamousLoadPosition.UseVisualStyleBackColor = True
        Me.btnFamousLoadPosition.Visible = False
        '
        'wbFamous
        '
        Me.wbFamous.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbFamous.ContextMenuStrip = Me.cmsWebBrowser
        Me.wbFamous.IsWebBrowserContextMenuEnabled = False
        Me.wbFamous.Location = New System.Drawing.Point(3, 29)
        Me.wbFamous.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.wbFamous.MinimumSize = New System.Drawing.Size(17, 16)
        Me.wbFamous.Name = "wbFamous"
        Me.wbFamous.Size = New System.Drawing.Size(482, 173)
        Me.wbFamous.TabIndex = 9
        Me.wbFamous.WebBrowserShortcutsEnabled = False
        '
        'label3
        '
        Me.label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(373, 6)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(112, 13)
        Me.label3.TabIndex = 7
        Me.label3.Text = "كتاب سير أعلام النبلاء:"
        '
        'tpGhareeb
        '
        Me.tpGhareeb.Controls.Add(Me.btnGhareebFullScreen)
        Me.tpGhareeb.Controls.Add(Me.btnGhareebPrev)
        Me.tpGhareeb.Controls.Add(Me.btnGhareebNext)
        Me.tpGhareeb.Controls.Add(Me.btnGhareebLoadPosition)
        Me.tpGhareeb.Controls.Add(Me.wbGhareeb)
        Me.tpGhareeb.Controls.Add(Me.label4)
        Me.tpGhareeb.Location = New System.Drawing.Point(4, 22)
        Me.tpGhareeb.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpGhareeb.Name = "tpGhareeb"
        Me.tpGhareeb.Size = New System.Drawing.Size(486, 210)
        Me.tpGhareeb.TabIndex = 3
        Me.tpGhareeb.Text = "غريب الكلمات"
        Me.tpGhareeb.UseVisualStyleBackColor = True
        '
        'btnGhareebFullScreen
        '
        Me.btnGhareebFullScreen.Image = CType(resources.GetObject("btnGhareebFullScreen.Image"), System.Drawing.Image)
        Me.btnGhareebFullScreen.Location = New System.Drawing.Point(38, 2)
        Me.btnGhareebFullScreen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnGhareebFullScreen.Name = "btnGhareebFullScreen"
        Me.btnGhareebFullScreen.Size = New System.Drawing.Size(30, 22)
        Me.btnGhareebFullScreen.TabIndex = 24
        Me.ttPaneAnalysis.SetToolTip(Me.btnGhareebFullScreen, "ملء الشاشة")
        Me.btnGhareebFullScreen.UseVisualStyleBackColor = True
        '
        'btnGhareebPrev
        '
        Me.btnGhareebPrev.Image = Global.My.Resources.Resources.سابق
        Me.btnGhareebPrev.Location = New System.Drawing.Point(121, 2)
        Me.btnGhareebPrev.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnGhareebPrev.Name = "btnGhareebPrev"
        Me.btnGhareebPrev.Size = New System.Drawing.Size(30, 22)
        Me.btnGhareebPrev.TabIndex = 22
        Me.ttPaneAnalysis.SetToolTip(Me.btnGhareebPrev, "سابق")
        Me.btnGhareebPrev.UseVisualStyleBackColor = True
        '
        'btnGhareebNext
        '
        Me.btnGhareebNext.Image = Global.My.Resources.Resources.تالي
        Me.btnGhareebNext.Location = New System.Drawing.Point(86, 2)
        Me.btnGhareebNext.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnGhareebNext.Name = "btnGhareebNext"
        Me.btnGhareebNext.Size = New System.Drawing.Size(30, 22)
        Me.btnGhareebNext.TabIndex = 21
        Me.ttPaneAnalysis.SetToolTip(Me.btnGhareebNext, "تالي")
        Me.btnGhareebNext.UseVisualStyleBackColor = True
        '
        'btnGhareebLoadPosition
        '
        Me.btnGhareebLoadPosition.Image = CType(resources.GetObject("btnGhareebLoadPosition.Image"), System.Drawing.Image)
        Me.btnGhareebLoadPosition.Location = New System.Drawing.Point(3, 2)
        Me.btnGhareebLoadPosition.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnGhareebLoadPosition.Name = "btnGhareebLoadPosition"
        Me.btnGhareebLoadPosition.Size = New System.Drawing.Size(30, 22)
        Me.btnGhareebLoadPosition.TabIndex = 20
        Me.ttPaneAnalysis.SetToolTip(Me.btnGhareebLoadPosition, "عرض الكتاب")
        Me.btnGhareebLoadPosition.UseVisualStyleBackColor = True
        '
        'wbGhareeb
        '
        Me.wbGhareeb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wbGhareeb.ContextMenuStrip = Me.cmsWebBrowser
        Me.wbGhareeb.IsWebBrowserContextMenuEnabled = False
        Me.wbGhareeb.Location = New System.Drawing.Point(3, 29)
        Me.wbGhareeb.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.wbGhareeb.MinimumSize = New System.Drawing.Size(17, 16)
        Me.wbGhareeb.Name = "wbGhareeb"
        Me.wbGhareeb.Size = New System.Drawing.Size(482, 173)
        Me.wbGhareeb.TabIndex = 11
        Me.wbGhareeb.WebBrowserShortcutsEnabled = False
        '
        'label4
        '
        Me.label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(312, 6)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(171, 13)
        Me.label4.TabIndex = 10
        Me.label4.Text = "كتاب النهاية في غريب الحديث والأثر:"
        '
        'tpSubjects
        '
        Me.tpSubjects.Controls.Add(Me.btnSubjectsPrev)
        Me.tpSubjects.Controls.Add(Me.btnSubjectsNext)
        Me.tpSubjects.Controls.Add(Me.btnSubjectsLoadTree)
        Me.tpSubjects.Controls.Add(Me.dgvSubjects)
        Me.tpSubjects.Controls.Add(Me.label7)
        Me.tpSubjects.Location = New System.Drawing.Point(4, 22)
        Me.tpSubjects.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpSubjects.Name = "tpSubjects"
        Me.tpSubjects.Size = New System.Drawing.Size(486, 210)
        Me.tpSubjects.TabIndex = 6
        Me.tpSubjects.Text = "الموضوعات"
        Me.tpSubjects.UseVisualStyleBackColor = True
        '
        'btnSubjectsPrev
        '
        Me.btnSubjectsPrev.Image = Global.My.Resources.Resources.سابق
        Me.btnSubjectsPrev.Location = New System.Drawing.Point(121, 2)
        Me.btnSubjectsPrev.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSubjectsPrev.Name = "btnSubjectsPrev"
        Me.btnSubjectsPrev.Size = New System.Drawing.Size(30, 22)
        Me.btnSubjectsPrev.TabIndex = 23
        Me.ttPaneAnalysis.SetToolTip(Me.btnSubjectsPrev, "سابق")
        Me.btnSubjectsPrev.UseVisualStyleBackColor = True
        '
        'btnSubjectsNext
        '
        Me.btnSubjectsNext.Image = Global.My.Resources.Resources.تالي
        Me.btnSubjectsNext.Location = New System.Drawing.Point(86, 2)
        Me.btnSubjectsNext.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSubjectsNext.Name = "btnSubjectsNext"
        Me.btnSubjectsNext.Size = New System.Drawing.Size(30, 22)
        Me.btnSubjectsNext.TabIndex = 22
        Me.ttPaneAnalysis.SetToolTip(Me.btnSubjectsNext, "تالي")
        Me.btnSubjectsNext.UseVisualStyleBackColor = True
        '
        'btnSubjectsLoadTree
        '
        Me.btnSubjectsLoadTree.Image = CType(resources.GetObject("btnSubjectsLoadTree.Image"), System.Drawing.Image)
        Me.btnSubjectsLoadTree.Location = New System.Drawing.Point(3, 2)
        Me.btnSubjectsLoadTree.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSubjectsLoadTree.Name = "btnSubjectsLoadTree"
        Me.btnSubjectsLoadTree.Size = New System.Drawing.Size(30, 22)
        Me.btnSubjectsLoadTree.TabIndex = 21
        Me.ttPaneAnalysis.SetToolTip(Me.btnSubjectsLoadTree, "شجرة الموضوعات")
        Me.btnSubjectsLoadTree.UseVisualStyleBackColor = True
        '
        'dgvSubjects
        '
        Me.dgvSubjects.AllowUserToAddRows = False
        Me.dgvSubjects.AllowUserToDeleteRows = False
        Me.dgvSubjects.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvSubjects.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvSubjects.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSubjects.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcSubjectsID, Me.dgvcSubjectsTitle})
        Me.dgvSubjects.Location = New System.Drawing.Point(3, 29)
        Me.dgvSubjects.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvSubjects.MultiSelect = False
        Me.dgvSubjects.Name = "dgvSubjects"
        Me.dgvSubjects.ReadOnly = True
        Me.dgvSubjects.RowHeadersVisible = False
        Me.dgvSubjects.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSubjects.Size = New System.Drawing.Size(482, 173)
        Me.dgvSubjects.TabIndex = 19
        '
        'dgvcSubjectsID
        '
        Me.dgvcSubjectsID.HeaderText = "ID"
        Me.dgvcSubjectsID.Name = "dgvcSubjectsID"
        Me.dgvcSubjectsID.ReadOnly = True
        Me.dgvcSubjectsID.Visible = False
        '
        'dgvcSubjectsTitle
        '
        Me.dgvcSubjectsTitle.HeaderText = "الموضوع"
        Me.dgvcSubjectsTitle.Name = "dgvcSubjectsTitle"
        Me.dgvcSubjectsTitle.ReadOnly = True
        Me.dgvcSubjectsTitle.Width = 350
        '
        'label7
        '
        Me.label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(424, 6)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(62, 13)
        Me.label7.TabIndex = 18
        Me.label7.Text = "الموضوعات:"
        '
        'tpHadithSharkh
        '
        Me.tpHadithSharkh.Controls.Add(Me.splitContainer3)
        Me.tpHadithSharkh.Controls.Add(Me.btnHadithSharkhFullScreen)
        Me.tpHadithSharkh.Controls.Add(Me.label5)
        Me.tpHadithSharkh.Controls.Add(Me.btnHadithSharkhLoadPosition)
        Me.tpHadithSharkh.Location = New System.Drawing.Point(4, 22)
        Me.tpHadithSharkh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpHadithSharkh.Name = "tpHadithSharkh"
        Me.tpHadithSharkh.Size = New System.Drawing.Size(486, 210)
        Me.tpHadithSharkh.TabIndex = 4
        Me.tpHadithSharkh.Text = "شرح الحديث"
        Me.tpHadithSharkh.UseVisualStyleBackColor = True
        '
        'splitContainer3
        '
        Me.splitContainer3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitContainer3.Location = New System.Drawing.Point(3, 29)
        Me.splitContainer3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.splitContainer3.Name = "splitContainer3"
        '
        'splitContainer3.Panel1
        '
        Me.splitContainer3.Panel1.Controls.Add(Me.dgvHadithSharkh)
        Me.splitContainer3.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        '
        'splitContainer3.Panel2
        '
        Me.splitContainer3.Panel2.Controls.Add(Me.wbHadithSharkh)
        Me.splitContainer3.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.splitContainer3.Size = New System.Drawing.Size(482, 173)
        Me.splitContainer3.SplitterDistance = 172
        Me.splitContainer3.SplitterWidth = 3
        Me.splitContainer3.TabIndex = 23
        '
        'dgvHadithSharkh
        '
        Me.dgvHadithSharkh.AllowUserToAddRows = False
        Me.dgvHadithSharkh.AllowUserToDeleteRows = False
        Me.dgvHadithSharkh.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvHadithSharkh.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHadithSharkh.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcHadithSharkhBookID, Me.dgvcHadithSharkhBookName, Me.dgvcHadithSharkhID, Me.dgvcHadithSharkhTextData, Me.dgvcHadithSharkhParagraphID, Me.dgvcHadithSharkhPart, Me.dgvcHadithSharkhPageFrom})
        Me.dgvHadithSharkh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHadithSharkh.Location = New System.Drawing.Point(0, 0)
        Me.dgvHadithSharkh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgvHadithSharkh.MultiSelect = False
        Me.dgvHadithSharkh.Name = "dgvHadithSharkh"
        Me.dgvHadithSharkh.ReadOnly = True
        Me.dgvHadithSharkh.RowHeadersVisible = False
        Me.dgvHadithSharkh.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvHadithSharkh.Size = New System.Drawing.Size(168, 169)
        Me.dgvHadithSharkh.TabIndex = 0
        '
        'dgvcHadithSharkhBookID
        '
        Me.dgvcHadithSharkhBookID.HeaderText = "BookID"
        Me.dgvcHadithSharkhBookID.Name = "dgvcHadithSharkhBookID"
        Me.dgvcHadithSharkhBookID.ReadOnly = True
        Me.dgvcHadithSharkhBookID.Visible = False
        '
        'dgvcHadithSharkhBookName
        '
        Me.dgvcHadithSharkhBookName.HeaderText = "الكتاب"
        Me.dgvcHadithSharkhBookName.Name = "dgvcHadithSharkhBookName"
        Me.dgvcHadithSharkhBookName.ReadOnly = True
        Me.dgvcHadithSharkhBookName.Width = 150
        '
        'dgvcHadithSharkhID
        '
        Me.dgvcHadithSharkhID.HeaderText = "ID"
        Me.dgvcHadithSharkhID.Name = "dgvcHadithSharkhID"
        Me.dgvcHadithSharkhID.ReadOnly = True
        Me.dgvcHadithSharkhID.Visible = False
        '
        'dgvcHadithSharkhTextData
        '
        Me.dgvcHadithSharkhTextData.HeaderText = "TextData"
        Me.dgvcHadithSharkhTextData.Name = "dgvcHadithSharkhTextData"
        Me.dgvcHadithSharkhTextData.ReadOnly = True
        Me.dgvcHadithSharkhTextData.Visible = False
        '
        'dgvcHadithSharkhParagraphID
        '
        Me.dgvcHadithSharkhParagraphID.HeaderText = "ParagraphID"
        Me.dgvcHadithSharkhParagraphID.Name = "dgvcHadithSharkhParagraphID"
        Me.dgvcHadithSharkhParagraphID.ReadOnly = True
        Me.dgvcHadithSharkhParagraphID.Visible = False
        '
        'dgvcHadithSharkhPart
        '
        Me.dgvcHadithSharkhPart.HeaderText = "جزء"
        Me.dgvcHadithSharkhPart.Name = "dgvcHadithSharkhPart"
        Me.dgvcHadithSharkhPart.ReadOnly = True
        Me.dgvcHadithSharkhPart.Width = 50
        '
        'dgvcHadithSharkhPageFrom
        '
        Me.dgvcHadithSharkhPageFrom.HeaderText = "صفحة"
        Me.dgvcHadithSharkhPageFrom.Name = "dgvcHadithSharkhPageFrom"
        Me.dgvcHadithSharkhPageFrom.ReadOnly = True
        Me.dgvcHadithSharkhPageFrom.Width = 50
        '
        'wbHadithSharkh
        '
        Me.wbHadithSharkh.ContextMenuStrip = Me.cmsWebBrowser
        Me.wbHadithSharkh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbHadithSharkh.IsWebBrowserContextMenuEnabled = False
        Me.wbHadithSharkh.Location = New System.Drawing.Point(0, 0)
        Me.wbHadithSharkh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.wbHadithSharkh.MinimumSize = New System.Drawing.Size(17, 16)
        Me.wbHadithSharkh.Name = "wbHadithSharkh"
        Me.wbHadithSharkh.Size = New System.Drawing.Size(303, 169)
        Me.wbHadithSharkh.TabIndex = 8
        Me.wbHadithSharkh.WebBrowserShortcutsEnabled = False
        '
        'btnHadithSharkhFullScreen
        '
        Me.btnHadithSharkhFullScreen.Image = CType(resources.GetObject("btnHadithSharkhFullScreen.Image"), System.Drawing.Image)
        Me.btnHadithSharkhFullScreen.Location = New System.Drawing.Point(38, 2)
        Me.btnHadithSharkhFullScreen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnHadithSharkhFullScreen.Name = "btnHadithSharkhFullScreen"
        Me.btnHadithSharkhFullScreen.Size = New System.Drawing.Size(30, 22)
        Me.btnHadithSharkhFullScreen.TabIndex = 24
        Me.ttPaneAnalysis.SetToolTip(Me.btnHadithSharkhFullScreen, "ملء الشاشة")
        Me.btnHadithSharkhFullScreen.UseVisualStyleBackColor = True
        '
        'label5
        '
        Me.label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(387, 6)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(96, 13)
        Me.label5.TabIndex = 13
        Me.label5.Text = "كتب شروح الحديث:"
        '
        'btnHadithSharkhLoadPosition
        '
        Me.btnHadithSharkhLoadPosition.Image = CType(resources.GetObject("btnHadithSharkhLoadPosition.Image"), System.Drawing.Image)
        Me.btnHadithSharkhLoadPosition.Location = New System.Drawing.Point(3, 2)
        Me.btnHadithSharkhLoadPosition.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnHadithSharkhLoadPosition.Name = "btnHadithSharkhLoadPosition"
        Me.btnHadithSharkhLoadPosition.Size = New System.Drawing.Size(30, 22)
        Me.btnHadithSharkhLoadPosition.TabIndex = 22
        Me.ttPaneAnalysis.SetToolTip(Me.btnHadithSharkhLoadPosition, "عرض الكتاب")
        Me.btnHadithSharkhLoadPosition.UseVisualStyleBackColor = True
        '
        'lblNoAnalysis
        '
        Me.lblNoAnalysis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNoAnalysis.Location = New System.Drawing.Point(0, 0)
        Me.lblNoAnalysis.Name = "lblNoAnalysis"
        Me.lblNoAnalysis.Size = New System.Drawing.Size(494, 236)
        Me.lblNoAnalysis.TabIndex = 2
        Me.lblNoAnalysis.Text = "لا توجد أي خدمات لهذا النص"
        Me.lblNoAnalysis.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPaneAnalysis
        '
        Me.ClientSize = New System.Drawing.Size(494, 236)
        Me.Controls.Add(Me.tabAnalysis)
        Me.Controls.Add(Me.lblNoAnalysis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPaneAnalysis"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.Text = "خدمات النص"
        Me.tabAnalysis.ResumeLayout(False)
        Me.tpAyatTafseer.ResumeLayout(False)
        Me.tpAyatTafseer.PerformLayout()
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel2.ResumeLayout(False)
        Me.splitContainer1.ResumeLayout(False)
        CType(Me.dgvAyatTafseer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsWebBrowser.ResumeLayout(False)
        Me.tpHadithTakhreej.ResumeLayout(False)
        Me.tpHadithTakhreej.PerformLayout()
        Me.splitContainer2.Panel1.ResumeLayout(False)
        Me.splitContainer2.Panel2.ResumeLayout(False)
        Me.splitContainer2.ResumeLayout(False)
        CType(Me.dgvHadithTakhreej, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpFamous.ResumeLayout(False)
        Me.tpFamous.PerformLayout()
        Me.tpGhareeb.ResumeLayout(False)
        Me.tpGhareeb.PerformLayout()
        Me.tpSubjects.ResumeLayout(False)
        Me.tpSubjects.PerformLayout()
        CType(Me.dgvSubjects, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHadithSharkh.ResumeLayout(False)
        Me.tpHadithSharkh.PerformLayout()
        Me.splitContainer3.Panel1.ResumeLayout(False)
        Me.splitContainer3.Panel2.ResumeLayout(False)
        Me.splitContainer3.ResumeLayout(False)
        CType(Me.dgvHadithSharkh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tabAnalysis As System.Windows.Forms.TabControl
    Private tpAyatTafseer As System.Windows.Forms.TabPage
    Private label1 As System.Windows.Forms.Label
    Private tpHadithTakhreej As System.Windows.Forms.TabPage
    Private label6 As System.Windows.Forms.Label
    Private tpFamous As System.Windows.Forms.TabPage
    Private label3 As System.Windows.Forms.Label
    Private tpGhareeb As System.Windows.Forms.TabPage
    Private label4 As System.Windows.Forms.Label
    Private tpSubjects As System.Windows.Forms.TabPage
    Private label7 As System.Windows.Forms.Label
    Private tpHadithSharkh As System.Windows.Forms.TabPage
    Private label5 As System.Windows.Forms.Label
    Private splitContainer1 As System.Windows.Forms.SplitContainer
    Private WithEvents dgvAyatTafseer As System.Windows.Forms.DataGridView
    Private wbAyatTafseer As System.Windows.Forms.WebBrowser
    Private splitContainer2 As System.Windows.Forms.SplitContainer
    Private WithEvents dgvHadithTakhreej As System.Windows.Forms.DataGridView
    Private wbHadithTakhreej As System.Windows.Forms.WebBrowser
    Private wbFamous As System.Windows.Forms.WebBrowser
    Private wbGhareeb As System.Windows.Forms.WebBrowser
    Private dgvSubjects As System.Windows.Forms.DataGridView
    Private dgvcSubjectsID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcSubjectsTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnAyatTafseerLoadPosition As System.Windows.Forms.Button
    Private WithEvents btnHadithTakhreejLoadPosition As System.Windows.Forms.Button
    Private WithEvents btnFamousLoadPosition As System.Windows.Forms.Button
    Private WithEvents btnGhareebLoadPosition As System.Windows.Forms.Button
    Private WithEvents btnSubjectsLoadTree As System.Windows.Forms.Button
    Private WithEvents btnHadithSharkhLoadPosition As System.Windows.Forms.Button
    Private WithEvents btnAyatTafseerPrev As System.Windows.Forms.Button
    Private WithEvents btnAyatTafseerNext As System.Windows.Forms.Button
    Private splitContainer3 As System.Windows.Forms.SplitContainer
    Private WithEvents dgvHadithSharkh As System.Windows.Forms.DataGridView
    Private wbHadithSharkh As System.Windows.Forms.WebBrowser
    Private lblNoAnalysis As System.Windows.Forms.Label
    Private WithEvents btnHadithTakhreejPrev As System.Windows.Forms.Button
    Private WithEvents btnHadithTakhreejNext As System.Windows.Forms.Button
    Private WithEvents btnFamousPrev As System.Windows.Forms.Button
    Private WithEvents btnFamousNext As System.Windows.Forms.Button
    Private WithEvents btnGhareebPrev As System.Windows.Forms.Button
    Private WithEvents btnGhareebNext As System.Windows.Forms.Button
    Private WithEvents btnSubjectsPrev As System.Windows.Forms.Button
    Private WithEvents btnSubjectsNext As System.Windows.Forms.Button
    Private cmsWebBrowser As System.Windows.Forms.ContextMenuStrip
    Private WithEvents tsmiFullScreen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents btnAyatTafseerFullScreen As System.Windows.Forms.Button
    Private WithEvents btnHadithTakhreejFullScreen As System.Windows.Forms.Button
    Private WithEvents btnFamousFullScreen As System.Windows.Forms.Button
    Private WithEvents btnGhareebFullScreen As System.Windows.Forms.Button
    Private WithEvents btnHadithSharkhFullScreen As System.Windows.Forms.Button
    Private dgvcHadithTakhreejSourceText As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithTakhreejSourceNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithTakhreejBookName As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithTakhreejHadInSRC As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithTakhreejID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithTakhreejTextData As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithTakhreejParagraphID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithSharkhBookID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithSharkhBookName As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithSharkhID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithSharkhTextData As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithSharkhParagraphID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithSharkhPart As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcHadithSharkhPageFrom As System.Windows.Forms.DataGridViewTextBoxColumn
    Private ttPaneAnalysis As System.Windows.Forms.ToolTip
    Private dgvcAyatTafseerBookID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcAyatTafseerBookName As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcAyatTafseerID As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcAyatTafseerTextData As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcAyatTafseerParagraphID As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
End Namespace
