Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDlgContentFullScreen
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
        Me.wbContent = New System.Windows.Forms.WebBrowser
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'wbContent
        '
        Me.wbContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbContent.IsWebBrowserContextMenuEnabled = False
        Me.wbContent.Location = New System.Drawing.Point(0, 0)
        Me.wbContent.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbContent.Name = "wbContent"
        Me.wbContent.Size = New System.Drawing.Size(624, 441)
        Me.wbContent.TabIndex = 0
        Me.wbContent.WebBrowserShortcutsEnabled = False
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnClose.Location = New System.Drawing.Point(0, 441)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(624, 24)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "إغلاق"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmDlgContentFullScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(624, 465)
        Me.Controls.Add(Me.wbContent)
        Me.Controls.Add(Me.btnClose)
        Me.MinimizeBox = False
        Me.Name = "frmDlgContentFullScreen"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "خدمات النص"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Private wbContent As System.Windows.Forms.WebBrowser
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
End Namespace
