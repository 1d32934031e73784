Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaneIndex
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
        Me.tvIndex = New TreeViewCustom.TreeViewStrategy()
        Me.SuspendLayout()
        '
        'tvIndex
        '
        Me.tvIndex.DataSource = Nothing
        Me.tvIndex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvIndex.HideSelection = False
        Me.tvIndex.Location = New System.Drawing.Point(0, 0)
        Me.tvIndex.Name = "tvIndex"
        Me.tvIndex.RightToLeftLayout = True
        Me.tvIndex.ShowNodeToolTips = True
        Me.tvIndex.Size = New System.Drawing.Size(250, 431)
        Me.tvIndex.TabIndex = 0
        '
        'frmPaneIndex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 431)
        Me.Controls.Add(Me.tvIndex)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPaneIndex"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.Text = "frmPaneIndex"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tvIndex As TreeViewCustom.TreeViewStrategy
End Class
End Namespace
