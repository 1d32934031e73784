Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgSearch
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
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDlgSearch))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbnSearchTextAffix = New System.Windows.Forms.RadioButton()
        Me.rbnSearchTextRoot = New System.Windows.Forms.RadioButton()
        Me.rbnSearchTextSemiexact = New System.Windows.Forms.RadioButton()
        Me.rbnSearchTextStem = New System.Windows.Forms.RadioButton()
        Me.rbnSearchTextExact = New System.Windows.Forms.RadioButton()
        Me.btnSearchSubjects = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tpSearchVarious = New System.Windows.Forms.TabPage()
        Me.button10 = New System.Windows.Forms.Button()
        Me.button9 = New System.Windows.Forms.Button()
        Me.button8 = New System.Windows.Forms.Button()
        Me.groupBox5 = New System.Windows.Forms.GroupBox()
        Me.button7 = New System.Windows.Forms.Button()
        Me.button6 = New System.Windows.Forms.Button()
        Me.button4 = New System.Windows.Forms.Button()
        Me.button3 = New System.Windows.Forms.Button()
        Me.groupBox4 = New System.Windows.Forms.GroupBox()
        Me.radioButton2 = New System.Windows.Forms.RadioButton()
        Me.radioButton4 = New System.Windows.Forms.RadioButton()
        Me.listView1 = New System.Windows.Forms.ListView()
        Me.columnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tvSubjects = New TreeViewCustom.TreeViewStrategy()
        Me.ilSubjects = New System.Windows.Forms.ImageList(Me.components)
        Me.btnSearchSubjectsAddVarious = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tpSearchSubjects = New System.Windows.Forms.TabPage()
        Me.txtSearchSubjectsText = New System.Windows.Forms.TextBox()
        Me.tpSearchText = New System.Windows.Forms.TabPage()
        Me.cmbSearchText = New System.Windows.Forms.ComboBox()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbnSearchTextWordsSemiordered = New System.Windows.Forms.RadioButton()
        Me.rbnSearchTextWordsOrdered = New System.Windows.Forms.RadioButton()
        Me.rbnSearchTextWordsDisordered = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSearchTextAddVarious = New System.Windows.Forms.Button()
        Me.tabSearch = New System.Windows.Forms.TabControl()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cmbScopes = New System.Windows.Forms.ComboBox()
        Me.btnScopes = New System.Windows.Forms.Button()
        Me.rsSearch = New RestoreState.RealState(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.tpSearchVarious.SuspendLayout()
        Me.groupBox5.SuspendLayout()
        Me.groupBox4.SuspendLayout()
        Me.tpSearchSubjects.SuspendLayout()
        Me.tpSearchText.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.tabSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.rbnSearchTextAffix)
        Me.GroupBox1.Controls.Add(Me.rbnSearchTextRoot)
        Me.GroupBox1.Controls.Add(Me.rbnSearchTextSemiexact)
        Me.GroupBox1.Controls.Add(Me.rbnSearchTextStem)
        Me.GroupBox1.Controls.Add(Me.rbnSearchTextExact)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 119)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.GroupBox1.Size = New System.Drawing.Size(322, 152)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "نوع البحث:"
        '
        'rbnSearchTextAffix
        '
        Me.rbnSearchTextAffix.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbnSearchTextAffix.AutoSize = True
        Me.rbnSearchTextAffix.Location = New System.Drawing.Point(126, 59)
        Me.rbnSearchTextAffix.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.rbnSearchTextAffix.Name = "rbnSearchTextAffix"
        Me.rbnSearchTextAffix.Size = New System.Drawing.Size(127, 17)
        Me.rbnSearchTextAffix.TabIndex = 1
        Me.rbnSearchTextAffix.Text = "على مستوى اللواصق"
        Me.rbnSearchTextAffix.UseVisualStyleBackColor = True
        '
        'rbnSearchTextRoot
        '
        Me.rbnSearchTextRoot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbnSearchTextRoot.AutoSize = True
        Me.rbnSearchTextRoot.Location = New System.Drawing.Point(140, 84)
        Me.rbnSearchTextRoot.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.rbnSearchTextRoot.Name = "rbnSearchTextRoot"
        Me.rbnSearchTextRoot.Size = New System.Drawing.Size(113, 17)
        Me.rbnSearchTextRoot.TabIndex = 2
        Me.rbnSearchTextRoot.Text = "على مستوى الجذر"
        Me.rbnSearchTextRoot.UseVisualStyleBackColor = True
        '
        'rbnSearchTextSemiexact
        '
        Me.rbnSearchTextSemiexact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbnSearchTextSemiexact.AutoSize = True
        Me.rbnSearchTextSemiexact.Location = New System.Drawing.Point(65, 152)
        Me.rbnSearchTextSemiexact.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.rbnSearchTextSemiexact.Name = "rbnSearchTextSemiexact"
        Me.rbnSearchTextSemiexact.Size = New System.Drawing.Size(188, 17)
        Me.rbnSearchTextSemiexact.TabIndex = 4
        Me.rbnSearchTextSemiexact.Text = "على مستوى الجذر والوزن واللواصق"
        Me.rbnSearchTextSemiexact.UseVisualStyleBackColor = True
        Me.rbnSearchTextSemiexact.Visible = False
        '
        'rbnSearchTextStem
        '
        Me.rbnSearchTextStem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbnSearchTextStem.AutoSize = True
        Me.rbnSearchTextStem.Location = New System.Drawing.Point(110, 131)
        Me.rbnSearchTextStem.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.rbnSearchTextStem.Name = "rbnSearchTextStem"
        Me.rbnSearchTextStem.Size = New System.Drawing.Size(143, 17)
        Me.rbnSearchTextStem.TabIndex = 3
        Me.rbnSearchTextStem.Text = "على مستوى الجذر والوزن"
        Me.rbnSearchTextStem.UseVisualStyleBackColor = True
        Me.rbnSearchTextStem.Visible = False
        '
        'rbnSearchTextExact
        '
        Me.rbnSearchTextExact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbnSearchTextExact.AutoSize = True
        Me.rbnSearchTextExact.Checked = True
        Me.rbnSearchTextExact.Location = New System.Drawing.Point(198, 34)
        Me.rbnSearchTextExact.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.rbnSearchTextExact.Name = "rbnSearchTextExact"
        Me.rbnSearchTextExact.Size = New System.Drawing.Size(55, 17)
        Me.rbnSearchTextExact.TabIndex = 0
        Me.rbnSearchTextExact.TabStop = True
        Me.rbnSearchTextExact.Text = "مطابق"
        Me.rbnSearchTextExact.UseVisualStyleBackColor = True
        '
        'btnSearchSubjects
        '
        Me.btnSearchSubjects.Location = New System.Drawing.Point(26, 5)
        Me.btnSearchSubjects.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSearchSubjects.Name = "btnSearchSubjects"
        Me.btnSearchSubjects.Size = New System.Drawing.Size(42, 19)
        Me.btnSearchSubjects.TabIndex = 2
        Me.btnSearchSubjects.Text = "بحث"
        Me.btnSearchSubjects.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnSearch.Location = New System.Drawing.Point(124, 351)
        Me.btnSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(64, 24)
        Me.btnSearch.TabIndex = 3
        Me.btnSearch.Text = "بحث"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(271, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "الموضوعات:"
        '
        'tpSearchVarious
        '
        Me.tpSearchVarious.Controls.Add(Me.button10)
        Me.tpSearchVarious.Controls.Add(Me.button9)
        Me.tpSearchVarious.Controls.Add(Me.button8)
        Me.tpSearchVarious.Controls.Add(Me.groupBox5)
        Me.tpSearchVarious.Controls.Add(Me.groupBox4)
        Me.tpSearchVarious.Controls.Add(Me.listView1)
        Me.tpSearchVarious.Location = New System.Drawing.Point(4, 4)
        Me.tpSearchVarious.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpSearchVarious.Name = "tpSearchVarious"
        Me.tpSearchVarious.Size = New System.Drawing.Size(334, 303)
        Me.tpSearchVarious.TabIndex = 2
        Me.tpSearchVarious.Text = "متعدد"
        Me.tpSearchVarious.UseVisualStyleBackColor = True
        '
        'button10
        '
        Me.button10.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.button10.Location = New System.Drawing.Point(144, 282)
        Me.button10.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.button10.Name = "button10"
        Me.button10.Size = New System.Drawing.Size(64, 19)
        Me.button10.TabIndex = 13
        Me.button10.Text = "تعديل"
        Me.button10.UseVisualStyleBackColor = True
        '
        'button9
        '
        Me.button9.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.button9.Location = New System.Drawing.Point(144, 260)
        Me.button9.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.button9.Name = "button9"
        Me.button9.Size = New System.Drawing.Size(64, 19)
        Me.button9.TabIndex = 13
        Me.button9.Text = "حذف الكل"
        Me.button9.UseVisualStyleBackColor = True
        '
        'button8
        '
        Me.button8.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.button8.Location = New System.Drawing.Point(144, 237)
        Me.button8.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.button8.Name = "button8"
        Me.button8.Size = New System.Drawing.Size(64, 19)
        Me.button8.TabIndex = 13
        Me.button8.Text = "حذف"
        Me.button8.UseVisualStyleBackColor = True
        '
        'groupBox5
        '
        Me.groupBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.groupBox5.Controls.Add(Me.button7)
        Me.groupBox5.Controls.Add(Me.button6)
        Me.groupBox5.Controls.Add(Me.button4)
        Me.groupBox5.Controls.Add(Me.button3)
        Me.groupBox5.Location = New System.Drawing.Point(3, 237)
        Me.groupBox5.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupBox5.Name = "groupBox5"
        Me.groupBox5.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupBox5.Size = New System.Drawing.Size(110, 64)
        Me.groupBox5.TabIndex = 12
        Me.groupBox5.TabStop = False
        Me.groupBox5.Text = "الأقواس:"
        '
        'button7
        '
        Me.button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button7.Location = New System.Drawing.Point(11, 38)
        Me.button7.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.button7.Name = "button7"
        Me.button7.Size = New System.Drawing.Size(36, 19)
        Me.button7.TabIndex = 0
        Me.button7.Text = "X"
        Me.button7.UseVisualStyleBackColor = True
        '
        'button6
        '
        Me.button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button6.Location = New System.Drawing.Point(52, 38)
        Me.button6.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.button6.Name = "button6"
        Me.button6.Size = New System.Drawing.Size(36, 19)
        Me.button6.TabIndex = 0
        Me.button6.Text = "X"
        Me.button6.UseVisualStyleBackColor = True
        '
        'button4
        '
        Me.button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button4.Location = New System.Drawing.Point(11, 17)
        Me.button4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.button4.Name = "button4"
        Me.button4.Size = New System.Drawing.Size(36, 19)
        Me.button4.TabIndex = 0
        Me.button4.Text = "]"
        Me.button4.UseVisualStyleBackColor = True
        '
        'button3
        '
        Me.button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.button3.Location = New System.Drawing.Point(52, 17)
        Me.button3.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.button3.Name = "button3"
        Me.button3.Size = New System.Drawing.Size(36, 19)
        Me.button3.TabIndex = 0
        Me.button3.Text = "["
        Me.button3.UseVisualStyleBackColor = True
        '
        'groupBox4
        '
        Me.groupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupBox4.Controls.Add(Me.radioButton2)
        Me.groupBox4.Controls.Add(Me.radioButton4)
        Me.groupBox4.Location = New System.Drawing.Point(247, 237)
        Me.groupBox4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupBox4.Name = "groupBox4"
        Me.groupBox4.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupBox4.Size = New System.Drawing.Size(84, 64)
        Me.groupBox4.TabIndex = 11
        Me.groupBox4.TabStop = False
        Me.groupBox4.Text = "المنطق:"
        '
        'radioButton2
        '
        Me.radioButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radioButton2.AutoSize = True
        Me.radioButton2.Location = New System.Drawing.Point(32, 39)
        Me.radioButton2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.radioButton2.Name = "radioButton2"
        Me.radioButton2.Size = New System.Drawing.Size(33, 17)
        Me.radioButton2.TabIndex = 0
        Me.radioButton2.Text = "او"
        Me.radioButton2.UseVisualStyleBackColor = True
        '
        'radioButton4
        '
        Me.radioButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.radioButton4.AutoSize = True
        Me.radioButton4.Checked = True
        Me.radioButton4.Location = New System.Drawing.Point(36, 18)
        Me.radioButton4.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.radioButton4.Name = "radioButton4"
        Me.radioButton4.Size = New System.Drawing.Size(30, 17)
        Me.radioButton4.TabIndex = 0
        Me.radioButton4.TabStop = True
        Me.radioButton4.Text = "و"
        Me.radioButton4.UseVisualStyleBackColor = True
        '
        'listView1
        '
        Me.listView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2})
        Me.listView1.FullRowSelect = True
        Me.listView1.GridLines = True
        Me.listView1.HideSelection = False
        Me.listView1.Location = New System.Drawing.Point(3, 15)
        Me.listView1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.listView1.MultiSelect = False
        Me.listView1.Name = "listView1"
        Me.listView1.RightToLeftLayout = True
        Me.listView1.ShowItemToolTips = True
        Me.listView1.Size = New System.Drawing.Size(328, 219)
        Me.listView1.TabIndex = 0
        Me.listView1.UseCompatibleStateImageBehavior = False
        Me.listView1.View = System.Windows.Forms.View.Details
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = "المنطق"
        '
        'columnHeader2
        '
        Me.columnHeader2.Text = "معاملات البحث"
        Me.columnHeader2.Width = 250
        '
        'tvSubjects
        '
        Me.tvSubjects.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvSubjects.DataSource = Nothing
        Me.tvSubjects.HideSelection = False
        Me.tvSubjects.ImageIndex = 0
        Me.tvSubjects.ImageList = Me.ilSubjects
        Me.tvSubjects.Location = New System.Drawing.Point(6, 29)
        Me.tvSubjects.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tvSubjects.Name = "tvSubjects"
        Me.tvSubjects.RightToLeftLayout = True
        Me.tvSubjects.SelectedImageIndex = 0
        Me.tvSubjects.ShowNodeToolTips = True
        Me.tvSubjects.Size = New System.Drawing.Size(322, 242)
        Me.tvSubjects.TabIndex = 3
        '
        'ilSubjects
        '
        Me.ilSubjects.ImageStream = CType(resources.GetObject("ilSubjects.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilSubjects.TransparentColor = System.Drawing.Color.Transparent
        Me.ilSubjects.Images.SetKeyName(0, "كتاب مغلق.png")
        Me.ilSubjects.Images.SetKeyName(1, "ملف.png")
        Me.ilSubjects.Images.SetKeyName(2, "كتاب مفتوح.png")
        '
        'btnSearchSubjectsAddVarious
        '
        Me.btnSearchSubjectsAddVarious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSearchSubjectsAddVarious.Location = New System.Drawing.Point(6, 275)
        Me.btnSearchSubjectsAddVarious.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSearchSubjectsAddVarious.Name = "btnSearchSubjectsAddVarious"
        Me.btnSearchSubjectsAddVarious.Size = New System.Drawing.Size(99, 24)
        Me.btnSearchSubjectsAddVarious.TabIndex = 4
        Me.btnSearchSubjectsAddVarious.Text = "إضافة للمتعدد"
        Me.btnSearchSubjectsAddVarious.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 329)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "مجال البحث:"
        '
        'tpSearchSubjects
        '
        Me.tpSearchSubjects.Controls.Add(Me.txtSearchSubjectsText)
        Me.tpSearchSubjects.Controls.Add(Me.btnSearchSubjects)
        Me.tpSearchSubjects.Controls.Add(Me.Label3)
        Me.tpSearchSubjects.Controls.Add(Me.btnSearchSubjectsAddVarious)
        Me.tpSearchSubjects.Controls.Add(Me.tvSubjects)
        Me.tpSearchSubjects.Location = New System.Drawing.Point(4, 4)
        Me.tpSearchSubjects.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpSearchSubjects.Name = "tpSearchSubjects"
        Me.tpSearchSubjects.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpSearchSubjects.Size = New System.Drawing.Size(334, 303)
        Me.tpSearchSubjects.TabIndex = 1
        Me.tpSearchSubjects.Text = "موضوعي"
        Me.tpSearchSubjects.UseVisualStyleBackColor = True
        '
        'txtSearchSubjectsText
        '
        Me.txtSearchSubjectsText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearchSubjectsText.Location = New System.Drawing.Point(72, 5)
        Me.txtSearchSubjectsText.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSearchSubjectsText.Name = "txtSearchSubjectsText"
        Me.txtSearchSubjectsText.Size = New System.Drawing.Size(193, 20)
        Me.txtSearchSubjectsText.TabIndex = 1
        '
        'tpSearchText
        '
        Me.tpSearchText.Controls.Add(Me.cmbSearchText)
        Me.tpSearchText.Controls.Add(Me.groupBox2)
        Me.tpSearchText.Controls.Add(Me.GroupBox1)
        Me.tpSearchText.Controls.Add(Me.Label1)
        Me.tpSearchText.Controls.Add(Me.btnSearchTextAddVarious)
        Me.tpSearchText.Location = New System.Drawing.Point(4, 4)
        Me.tpSearchText.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpSearchText.Name = "tpSearchText"
        Me.tpSearchText.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tpSearchText.Size = New System.Drawing.Size(334, 303)
        Me.tpSearchText.TabIndex = 0
        Me.tpSearchText.Text = "نصي"
        Me.tpSearchText.UseVisualStyleBackColor = True
        '
        'cmbSearchText
        '
        Me.cmbSearchText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbSearchText.FormattingEnabled = True
        Me.cmbSearchText.Location = New System.Drawing.Point(6, 5)
        Me.cmbSearchText.Name = "cmbSearchText"
        Me.rsSearch.SetRestoreComboBoxItemsHistory(Me.cmbSearchText, CType(20, Byte))
        Me.cmbSearchText.Size = New System.Drawing.Size(255, 21)
        Me.cmbSearchText.TabIndex = 1
        '
        'groupBox2
        '
        Me.groupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupBox2.Controls.Add(Me.rbnSearchTextWordsSemiordered)
        Me.groupBox2.Controls.Add(Me.rbnSearchTextWordsOrdered)
        Me.groupBox2.Controls.Add(Me.rbnSearchTextWordsDisordered)
        Me.groupBox2.Location = New System.Drawing.Point(6, 28)
        Me.groupBox2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.groupBox2.Size = New System.Drawing.Size(322, 86)
        Me.groupBox2.TabIndex = 2
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "ترتيب الكلمات:"
        '
        'rbnSearchTextWordsSemiordered
        '
        Me.rbnSearchTextWordsSemiordered.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbnSearchTextWordsSemiordered.AutoSize = True
        Me.rbnSearchTextWordsSemiordered.Location = New System.Drawing.Point(135, 60)
        Me.rbnSearchTextWordsSemiordered.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.rbnSearchTextWordsSemiordered.Name = "rbnSearchTextWordsSemiordered"
        Me.rbnSearchTextWordsSemiordered.Size = New System.Drawing.Size(118, 17)
        Me.rbnSearchTextWordsSemiordered.TabIndex = 2
        Me.rbnSearchTextWordsSemiordered.Text = "كلمات متباعدة مرتبة"
        Me.rbnSearchTextWordsSemiordered.UseVisualStyleBackColor = True
        Me.rbnSearchTextWordsSemiordered.Visible = False
        '
        'rbnSearchTextWordsOrdered
        '
        Me.rbnSearchTextWordsOrdered.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbnSearchTextWordsOrdered.AutoSize = True
        Me.rbnSearchTextWordsOrdered.Checked = True
        Me.rbnSearchTextWordsOrdered.Location = New System.Drawing.Point(167, 18)
        Me.rbnSearchTextWordsOrdered.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.rbnSearchTextWordsOrdered.Name = "rbnSearchTextWordsOrdered"
        Me.rbnSearchTextWordsOrdered.Size = New System.Drawing.Size(86, 17)
        Me.rbnSearchTextWordsOrdered.TabIndex = 0
        Me.rbnSearchTextWordsOrdered.TabStop = True
        Me.rbnSearchTextWordsOrdered.Text = "كلمات متتالية"
        Me.rbnSearchTextWordsOrdered.UseVisualStyleBackColor = True
        '
        'rbnSearchTextWordsDisordered
        '
        Me.rbnSearchTextWordsDisordered.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbnSearchTextWordsDisordered.AutoSize = True
        Me.rbnSearchTextWordsDisordered.Location = New System.Drawing.Point(167, 39)
        Me.rbnSearchTextWordsDisordered.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.rbnSearchTextWordsDisordered.Name = "rbnSearchTextWordsDisordered"
        Me.rbnSearchTextWordsDisordered.Size = New System.Drawing.Size(86, 17)
        Me.rbnSearchTextWordsDisordered.TabIndex = 1
        Me.rbnSearchTextWordsDisordered.Text = "كلمات مبعثرة"
        Me.rbnSearchTextWordsDisordered.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(267, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "عبارة البحث:"
        '
        'btnSearchTextAddVarious
        '
        Me.btnSearchTextAddVarious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSearchTextAddVarious.Location = New System.Drawing.Point(6, 275)
        Me.btnSearchTextAddVarious.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnSearchTextAddVarious.Name = "btnSearchTextAddVarious"
        Me.btnSearchTextAddVarious.Size = New System.Drawing.Size(99, 24)
        Me.btnSearchTextAddVarious.TabIndex = 4
        Me.btnSearchTextAddVarious.Text = "إضافة للمتعدد"
        Me.btnSearchTextAddVarious.UseVisualStyleBackColor = True
        '
        'tabSearch
        '
        Me.tabSearch.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.tabSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabSearch.Controls.Add(Me.tpSearchText)
        Me.tabSearch.Controls.Add(Me.tpSearchSubjects)
        Me.tabSearch.Controls.Add(Me.tpSearchVarious)
        Me.tabSearch.HotTrack = True
        Me.tabSearch.Location = New System.Drawing.Point(12, 10)
        Me.tabSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabSearch.Multiline = True
        Me.tabSearch.Name = "tabSearch"
        Me.tabSearch.RightToLeftLayout = True
        Me.tabSearch.SelectedIndex = 0
        Me.tabSearch.Size = New System.Drawing.Size(362, 311)
        Me.tabSearch.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabSearch.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(194, 351)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "إلغاء الأمر"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cmbScopes
        '
        Me.cmbScopes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbScopes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScopes.FormattingEnabled = True
        Me.cmbScopes.Location = New System.Drawing.Point(81, 326)
        Me.cmbScopes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.cmbScopes.Name = "cmbScopes"
        Me.rsSearch.SetRestoreComboBoxItemsHistory(Me.cmbScopes, CType(0, Byte))
        Me.cmbScopes.Size = New System.Drawing.Size(186, 21)
        Me.cmbScopes.TabIndex = 2
        '
        'btnScopes
        '
        Me.btnScopes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnScopes.Location = New System.Drawing.Point(272, 324)
        Me.btnScopes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnScopes.Name = "btnScopes"
        Me.btnScopes.Size = New System.Drawing.Size(45, 23)
        Me.btnScopes.TabIndex = 19
        Me.btnScopes.Text = "المجال"
        Me.btnScopes.UseVisualStyleBackColor = True
        '
        'rsSearch
        '
        Me.rsSearch.Parent = Me
        Me.rsSearch.RegistryPath = "Software\RestoreState\IslamicLibrary\Search"
        '
        'frmDlgSearch
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(383, 385)
        Me.Controls.Add(Me.btnScopes)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tabSearch)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cmbScopes)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDlgSearch"
        Me.rsSearch.SetRestoreLocation(Me, True)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "البحث"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpSearchVarious.ResumeLayout(False)
        Me.groupBox5.ResumeLayout(False)
        Me.groupBox4.ResumeLayout(False)
        Me.groupBox4.PerformLayout()
        Me.tpSearchSubjects.ResumeLayout(False)
        Me.tpSearchSubjects.PerformLayout()
        Me.tpSearchText.ResumeLayout(False)
        Me.tpSearchText.PerformLayout()
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox2.PerformLayout()
        Me.tabSearch.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend GroupBox1 As System.Windows.Forms.GroupBox
    Friend rbnSearchTextExact As System.Windows.Forms.RadioButton
    Friend WithEvents btnSearchSubjects As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend Label3 As System.Windows.Forms.Label
    Friend tpSearchVarious As System.Windows.Forms.TabPage
    Private tvSubjects As TreeViewCustom.TreeViewStrategy
    Friend btnSearchSubjectsAddVarious As System.Windows.Forms.Button
    Friend Label2 As System.Windows.Forms.Label
    Friend tpSearchSubjects As System.Windows.Forms.TabPage
    Friend tpSearchText As System.Windows.Forms.TabPage
    Friend Label1 As System.Windows.Forms.Label
    Friend btnSearchTextAddVarious As System.Windows.Forms.Button
    Friend tabSearch As System.Windows.Forms.TabControl
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend cmbScopes As System.Windows.Forms.ComboBox
    Friend rbnSearchTextRoot As System.Windows.Forms.RadioButton
    Friend rbnSearchTextSemiexact As System.Windows.Forms.RadioButton
    Private listView1 As System.Windows.Forms.ListView
    Friend groupBox4 As System.Windows.Forms.GroupBox
    Friend radioButton2 As System.Windows.Forms.RadioButton
    Friend radioButton4 As System.Windows.Forms.RadioButton
    Friend groupBox5 As System.Windows.Forms.GroupBox
    Private button7 As System.Windows.Forms.Button
    Private button6 As System.Windows.Forms.Button
    Private button4 As System.Windows.Forms.Button
    Private button3 As System.Windows.Forms.Button
    Private columnHeader1 As System.Windows.Forms.ColumnHeader
    Private columnHeader2 As System.Windows.Forms.ColumnHeader
    Private button10 As System.Windows.Forms.Button
    Private button9 As System.Windows.Forms.Button
    Private button8 As System.Windows.Forms.Button
    Private WithEvents txtSearchSubjectsText As System.Windows.Forms.TextBox
    Friend rbnSearchTextStem As System.Windows.Forms.RadioButton
    Private ilSubjects As System.Windows.Forms.ImageList
    Friend groupBox2 As System.Windows.Forms.GroupBox
    Friend rbnSearchTextWordsOrdered As System.Windows.Forms.RadioButton
    Friend rbnSearchTextWordsDisordered As System.Windows.Forms.RadioButton
    Friend rbnSearchTextAffix As System.Windows.Forms.RadioButton
    Friend rbnSearchTextWordsSemiordered As System.Windows.Forms.RadioButton
    Private WithEvents btnScopes As System.Windows.Forms.Button
    Private WithEvents cmbSearchText As System.Windows.Forms.ComboBox
    Private rsSearch As RestoreState.RealState
End Class
End Namespace
