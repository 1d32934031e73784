Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgBooks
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDlgBooks))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDisplay = New System.Windows.Forms.Button()
        Me.btnBooksSearch = New System.Windows.Forms.Button()
        Me.txtBooksSearch = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBookInfo = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.rcBooks = New AxXtremeReportControl.AxReportControl()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnGroupingAuthor = New System.Windows.Forms.RadioButton()
        Me.rbtnGroupingSubject = New System.Windows.Forms.RadioButton()
        Me.rbtnGroupingBook = New System.Windows.Forms.RadioButton()
        Me.btnBooksUnsearch = New System.Windows.Forms.Button()
        CType(Me.rcBooks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(300, 422)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 24)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "إلغاء الأمر"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDisplay
        '
        Me.btnDisplay.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnDisplay.Location = New System.Drawing.Point(231, 422)
        Me.btnDisplay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(64, 24)
        Me.btnDisplay.TabIndex = 16
        Me.btnDisplay.Text = "عرض"
        Me.btnDisplay.UseVisualStyleBackColor = True
        '
        'btnBooksSearch
        '
        Me.btnBooksSearch.Location = New System.Drawing.Point(220, 11)
        Me.btnBooksSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnBooksSearch.Name = "btnBooksSearch"
        Me.btnBooksSearch.Size = New System.Drawing.Size(47, 21)
        Me.btnBooksSearch.TabIndex = 11
        Me.btnBooksSearch.Text = "بحث"
        Me.btnBooksSearch.UseVisualStyleBackColor = True
        '
        'txtBooksSearch
        '
        Me.txtBooksSearch.Location = New System.Drawing.Point(82, 11)
        Me.txtBooksSearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtBooksSearch.Name = "txtBooksSearch"
        Me.txtBooksSearch.Size = New System.Drawing.Size(133, 20)
        Me.txtBooksSearch.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 258)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "معلومات عن المرجع الحالي:"
        '
        'lblCount
        '
        Me.lblCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCount.Location = New System.Drawing.Point(438, 12)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(35, 19)
        Me.lblCount.TabIndex = 12
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "اسم المرجع:"
        '
        'txtBookInfo
        '
        Me.txtBookInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBookInfo.BackColor = System.Drawing.Color.White
        Me.txtBookInfo.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBookInfo.Location = New System.Drawing.Point(11, 273)
        Me.txtBookInfo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtBookInfo.Multiline = True
        Me.txtBookInfo.Name = "txtBookInfo"
        Me.txtBookInfo.ReadOnly = True
        Me.txtBookInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBookInfo.Size = New System.Drawing.Size(571, 145)
        Me.txtBookInfo.TabIndex = 15
        '
        'label3
        '
        Me.label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(366, 15)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(66, 13)
        Me.label3.TabIndex = 18
        Me.label3.Text = "عدد المراجع:"
        '
        'rcBooks
        '
        Me.rcBooks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rcBooks.Location = New System.Drawing.Point(11, 36)
        Me.rcBooks.Name = "rcBooks"
        Me.rcBooks.OcxState = CType(resources.GetObject("rcBooks.OcxState"), System.Windows.Forms.AxHost.State)
        Me.rcBooks.Size = New System.Drawing.Size(466, 219)
        Me.rcBooks.TabIndex = 19
        '
        'groupBox1
        '
        Me.groupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.groupBox1.Controls.Add(Me.rbtnGroupingAuthor)
        Me.groupBox1.Controls.Add(Me.rbtnGroupingSubject)
        Me.groupBox1.Controls.Add(Me.rbtnGroupingBook)
        Me.groupBox1.Location = New System.Drawing.Point(479, 36)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(103, 124)
        Me.groupBox1.TabIndex = 20
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "تجميع حسب:"
        '
        'rbtnGroupingAuthor
        '
        Me.rbtnGroupingAuthor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtnGroupingAuthor.AutoSize = True
        Me.rbtnGroupingAuthor.Location = New System.Drawing.Point(41, 90)
        Me.rbtnGroupingAuthor.Name = "rbtnGroupingAuthor"
        Me.rbtnGroupingAuthor.Size = New System.Drawing.Size(56, 17)
        Me.rbtnGroupingAuthor.TabIndex = 0
        Me.rbtnGroupingAuthor.TabStop = True
        Me.rbtnGroupingAuthor.Text = "المؤلف"
        Me.rbtnGroupingAuthor.UseVisualStyleBackColor = True
        '
        'rbtnGroupingSubject
        '
        Me.rbtnGroupingSubject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtnGroupingSubject.AutoSize = True
        Me.rbtnGroupingSubject.Location = New System.Drawing.Point(35, 56)
        Me.rbtnGroupingSubject.Name = "rbtnGroupingSubject"
        Me.rbtnGroupingSubject.Size = New System.Drawing.Size(62, 17)
        Me.rbtnGroupingSubject.TabIndex = 0
        Me.rbtnGroupingSubject.TabStop = True
        Me.rbtnGroupingSubject.Text = "التصنيف"
        Me.rbtnGroupingSubject.UseVisualStyleBackColor = True
        '
        'rbtnGroupingBook
        '
        Me.rbtnGroupingBook.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbtnGroupingBook.AutoSize = True
        Me.rbtnGroupingBook.Location = New System.Drawing.Point(19, 22)
        Me.rbtnGroupingBook.Name = "rbtnGroupingBook"
        Me.rbtnGroupingBook.Size = New System.Drawing.Size(78, 17)
        Me.rbtnGroupingBook.TabIndex = 0
        Me.rbtnGroupingBook.Text = "اسم الكتاب"
        Me.rbtnGroupingBook.UseVisualStyleBackColor = True
        '
        'btnBooksUnsearch
        '
        Me.btnBooksUnsearch.Location = New System.Drawing.Point(273, 11)
        Me.btnBooksUnsearch.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnBooksUnsearch.Name = "btnBooksUnsearch"
        Me.btnBooksUnsearch.Size = New System.Drawing.Size(70, 21)
        Me.btnBooksUnsearch.TabIndex = 21
        Me.btnBooksUnsearch.Text = "إلغاء البحث"
        Me.btnBooksUnsearch.UseVisualStyleBackColor = True
        '
        'frmDlgBooks
        '
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 455)
        Me.Controls.Add(Me.btnBooksUnsearch)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.rcBooks)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.btnBooksSearch)
        Me.Controls.Add(Me.txtBooksSearch)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtBookInfo)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDlgBooks"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "المراجع"
        CType(Me.rcBooks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnBooksSearch As System.Windows.Forms.Button
    Friend WithEvents txtBooksSearch As System.Windows.Forms.TextBox
    Friend Label2 As System.Windows.Forms.Label
    Friend lblCount As System.Windows.Forms.Label
    Friend Label1 As System.Windows.Forms.Label
    Friend txtBookInfo As System.Windows.Forms.TextBox
    Private label3 As System.Windows.Forms.Label
    Private WithEvents rcBooks As AxXtremeReportControl.AxReportControl
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents rbtnGroupingAuthor As System.Windows.Forms.RadioButton
    Private WithEvents rbtnGroupingSubject As System.Windows.Forms.RadioButton
    Private WithEvents rbtnGroupingBook As System.Windows.Forms.RadioButton
    Friend WithEvents btnBooksUnsearch As System.Windows.Forms.Button
End Class
End Namespace
