Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChildBook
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChildBook))
        Me.DockingPaneManager = New AxXtremeDockingPane.AxDockingPane()
        Me.pChildBookView = New System.Windows.Forms.Panel()
        Me.wbContent = New System.Windows.Forms.WebBrowser()
        Me.tsParagraph = New System.Windows.Forms.ToolStrip()
        Me.tsbDocPrev = New System.Windows.Forms.ToolStripButton()
        Me.tsbDocNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tstbPart = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.tstbPage = New System.Windows.Forms.ToolStripTextBox()
        Me.tsbDocSearchPartPage = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDocShowHideDiac = New System.Windows.Forms.ToolStripButton()
        Me.tsbDocCopy = New System.Windows.Forms.ToolStripButton()
        Me.tsbDocPrint = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDocShowHideAnalysis = New System.Windows.Forms.ToolStripButton()
        Me.tsbDocShowHideComment = New System.Windows.Forms.ToolStripButton()
        Me.tsbFavoritesAdd = New System.Windows.Forms.ToolStripButton()
        Me.pChildBookView.SuspendLayout()
        Me.tsParagraph.SuspendLayout()
        Me.SuspendLayout()
        '
        'DockingPaneManager
        '
        Me.DockingPaneManager.Enabled = True
        Me.DockingPaneManager.Location = New System.Drawing.Point(69, 20)
        Me.DockingPaneManager.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DockingPaneManager.Name = "DockingPaneManager"
        Me.DockingPaneManager.OcxState = CType(resources.GetObject("DockingPaneManager.OcxState"), System.Windows.Forms.AxHost.State)
        Me.DockingPaneManager.Size = New System.Drawing.Size(24, 24)
        Me.DockingPaneManager.TabIndex = 0
        '
        'pChildBookView
        '
        Me.pChildBookView.Controls.Add(Me.wbContent)
        Me.pChildBookView.Controls.Add(Me.tsParagraph)
        Me.pChildBookView.Location = New System.Drawing.Point(16, 52)
        Me.pChildBookView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pChildBookView.Name = "pChildBookView"
        Me.pChildBookView.Size = New System.Drawing.Size(558, 372)
        Me.pChildBookView.TabIndex = 1
        '
        'wbContent
        '
        Me.wbContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbContent.IsWebBrowserContextMenuEnabled = False
        Me.wbContent.Location = New System.Drawing.Point(0, 31)
        Me.wbContent.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbContent.Name = "wbContent"
        Me.wbContent.Size = New System.Drawing.Size(558, 341)
        Me.wbContent.TabIndex = 7
        Me.wbContent.WebBrowserShortcutsEnabled = False
        '
        'tsParagraph
        '
        Me.tsParagraph.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsParagraph.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsParagraph.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsParagraph.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbDocPrev, Me.tsbDocNext, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.tstbPart, Me.ToolStripLabel2, Me.tstbPage, Me.tsbDocSearchPartPage, Me.ToolStripSeparator3, Me.tsbDocShowHideDiac, Me.tsbDocCopy, Me.tsbDocPrint, Me.toolStripSeparator4, Me.tsbDocShowHideAnalysis, Me.tsbDocShowHideComment, Me.tsbFavoritesAdd})
        Me.tsParagraph.Location = New System.Drawing.Point(0, 0)
        Me.tsParagraph.Name = "tsParagraph"
        Me.tsParagraph.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tsParagraph.Size = New System.Drawing.Size(558, 31)
        Me.tsParagraph.TabIndex = 6
        Me.tsParagraph.Text = "ToolStrip1"
        '
        'tsbDocPrev
        '
        Me.tsbDocPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDocPrev.Image = My.Resources.Resources.سابق1
        Me.tsbDocPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDocPrev.Name = "tsbDocPrev"
        Me.tsbDocPrev.Size = New System.Drawing.Size(28, 28)
        Me.tsbDocPrev.Text = "سابق"
        '
        'tsbDocNext
        '
        Me.tsbDocNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDocNext.Image = My.Resources.Resources.تالي1
        Me.tsbDocNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDocNext.Name = "tsbDocNext"
        Me.tsbDocNext.Size = New System.Drawing.Size(28, 28)
        Me.tsbDocNext.Text = "تالي"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(27, 28)
        Me.ToolStripLabel1.Text = "جزء"
        '
        'tstbPart
        '
        Me.tstbPart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tstbPart.Name = "tstbPart"
        Me.tstbPart.Size = New System.Drawing.Size(50, 31)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(41, 28)
        Me.ToolStripLabel2.Text = "صفحة"
        '
        'tstbPage
        '
        Me.tstbPage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tstbPage.Name = "tstbPage"
        Me.tstbPage.Size = New System.Drawing.Size(50, 31)
        '
        'tsbDocSearchPartPage
        '
        Me.tsbDocSearchPartPage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDocSearchPartPage.Image = My.Resources.Resources.بحث_بالجزء_والصفحة
        Me.tsbDocSearchPartPage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDocSearchPartPage.Name = "tsbDocSearchPartPage"
        Me.tsbDocSearchPartPage.Size = New System.Drawing.Size(28, 28)
        Me.tsbDocSearchPartPage.Text = "بحث بالجزء والصفحة"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'tsbDocShowHideDiac
        '
        Me.tsbDocShowHideDiac.CheckOnClick = True
        Me.tsbDocShowHideDiac.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDocShowHideDiac.Image = My.Resources.Resources.تشكيل
        Me.tsbDocShowHideDiac.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDocShowHideDiac.Name = "tsbDocShowHideDiac"
        Me.tsbDocShowHideDiac.Size = New System.Drawing.Size(28, 28)
        Me.tsbDocShowHideDiac.Text = "إظهار/إخفاء التشكيل"
        '
        'tsbDocCopy
        '
        Me.tsbDocCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDocCopy.Image = My.Resources.Resources.حافظة
        Me.tsbDocCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDocCopy.Name = "tsbDocCopy"
        Me.tsbDocCopy.Size = New System.Drawing.Size(28, 28)
        Me.tsbDocCopy.Text = "نسخ"
        Me.tsbDocCopy.ToolTipText = "نسخ النص المحدد او كل المحتوى فى الحافظة"
        '
        'tsbDocPrint
        '
        Me.tsbDocPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDocPrint.Image = My.Resources.Resources.طباعة
        Me.tsbDocPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDocPrint.Name = "tsbDocPrint"
        Me.tsbDocPrint.Size = New System.Drawing.Size(28, 28)
        Me.tsbDocPrint.Text = "طباعة"
        Me.tsbDocPrint.ToolTipText = "طباعة المحتوى الحالي"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(6, 31)
        '
        'tsbDocShowHideAnalysis
        '
        Me.tsbDocShowHideAnalysis.CheckOnClick = True
        Me.tsbDocShowHideAnalysis.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDocShowHideAnalysis.Image = My.Resources.Resources.خدمات
        Me.tsbDocShowHideAnalysis.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDocShowHideAnalysis.Name = "tsbDocShowHideAnalysis"
        Me.tsbDocShowHideAnalysis.Size = New System.Drawing.Size(28, 28)
        Me.tsbDocShowHideAnalysis.Text = "إظهار/إخفاء الخدمات"
        '
        'tsbDocShowHideComment
        '
        Me.tsbDocShowHideComment.CheckOnClick = True
        Me.tsbDocShowHideComment.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDocShowHideComment.Image = My.Resources.Resources.تعليقات
        Me.tsbDocShowHideComment.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDocShowHideComment.Name = "tsbDocShowHideComment"
        Me.tsbDocShowHideComment.Size = New System.Drawing.Size(28, 28)
        Me.tsbDocShowHideComment.Text = "إظهار/إخفاء تعليق المستخدم"
        '
        'tsbFavoritesAdd
        '
        Me.tsbFavoritesAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbFavoritesAdd.Image = My.Resources.Resources.إضافة_إلى_المفضلات
        Me.tsbFavoritesAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFavoritesAdd.Name = "tsbFavoritesAdd"
        Me.tsbFavoritesAdd.Size = New System.Drawing.Size(28, 28)
        Me.tsbFavoritesAdd.Text = "إضافة إلى المفضلات"
        '
        'frmChildBook
        '
        Me.ClientSize = New System.Drawing.Size(610, 438)
        Me.Controls.Add(Me.pChildBookView)
        Me.Controls.Add(Me.DockingPaneManager)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmChildBook"
        Me.Text = "frmChildBook"
        Me.pChildBookView.ResumeLayout(False)
        Me.pChildBookView.PerformLayout()
        Me.tsParagraph.ResumeLayout(False)
        Me.tsParagraph.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents DockingPaneManager As AxXtremeDockingPane.AxDockingPane
    Private pChildBookView As System.Windows.Forms.Panel
    Friend tsParagraph As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbDocPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDocNext As System.Windows.Forms.ToolStripButton
    Friend ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstbPart As System.Windows.Forms.ToolStripTextBox
    Friend ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tstbPage As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsbDocSearchPartPage As System.Windows.Forms.ToolStripButton
    Friend ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbDocShowHideDiac As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbDocPrint As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbDocCopy As System.Windows.Forms.ToolStripButton
    Private WithEvents wbContent As System.Windows.Forms.WebBrowser
    Private toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbDocShowHideAnalysis As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDocShowHideComment As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFavoritesAdd As System.Windows.Forms.ToolStripButton
End Class
End Namespace
