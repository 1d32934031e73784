Namespace LibraryApp
Partial Public Class frmPaneComment
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.	
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.tsComment = New System.Windows.Forms.ToolStrip()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbCancel = New System.Windows.Forms.ToolStripButton()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.tsComment.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsComment
        '
        Me.tsComment.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.tsComment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbSave, Me.tsbCancel})
        Me.tsComment.Location = New System.Drawing.Point(0, 0)
        Me.tsComment.Name = "tsComment"
        Me.tsComment.Size = New System.Drawing.Size(284, 31)
        Me.tsComment.TabIndex = 1
        Me.tsComment.Text = "toolStrip1"
        '
        'tsbSave
        '
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSave.Image = My.Resources.Resources.حفظ
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(28, 28)
        Me.tsbSave.Text = "حفظ التعليق"
        '
        'tsbCancel
        '
        Me.tsbCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCancel.Name = "tsbCancel"
        Me.tsbCancel.Size = New System.Drawing.Size(23, 28)
        Me.tsbCancel.Text = "إلغاء التعديل على التعليق"
        '
        'txtComment
        '
        Me.txtComment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtComment.HideSelection = False
        Me.txtComment.Location = New System.Drawing.Point(0, 31)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtComment.Size = New System.Drawing.Size(284, 231)
        Me.txtComment.TabIndex = 2
        '
        'frmPaneComment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.tsComment)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPaneComment"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.Text = "frmPaneComment"
        Me.tsComment.ResumeLayout(False)
        Me.tsComment.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private tsComment As System.Windows.Forms.ToolStrip
    Private WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Private WithEvents tsbCancel As System.Windows.Forms.ToolStripButton
    Private WithEvents txtComment As System.Windows.Forms.TextBox

End Class
End Namespace
