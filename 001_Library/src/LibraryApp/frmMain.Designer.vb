Namespace LibraryApp
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Private ImageManager As AxXtremeCommandBars.AxImageManager
    Public WithEvents MDIDockingPaneManager As AxXtremeDockingPane.AxDockingPane
    Private WithEvents CommandBars As AxXtremeCommandBars.AxCommandBars
    Private hpMain As System.Windows.Forms.HelpProvider

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ImageManager = New AxXtremeCommandBars.AxImageManager()
        Me.CommandBars = New AxXtremeCommandBars.AxCommandBars()
        Me.MDIDockingPaneManager = New AxXtremeDockingPane.AxDockingPane()
        Me.hpMain = New System.Windows.Forms.HelpProvider()
        CType(Me.ImageManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MDIDockingPaneManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageManager
        '
        Me.ImageManager.Enabled = True
        Me.ImageManager.Location = New System.Drawing.Point(112, 48)
        Me.ImageManager.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ImageManager.Name = "ImageManager"
        Me.ImageManager.OcxState = CType(resources.GetObject("ImageManager.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ImageManager.Size = New System.Drawing.Size(24, 24)
        Me.ImageManager.TabIndex = 2
        '
        'CommandBars
        '
        Me.CommandBars.Enabled = True
        Me.CommandBars.Location = New System.Drawing.Point(73, 48)
        Me.CommandBars.Name = "CommandBars"
        Me.CommandBars.OcxState = CType(resources.GetObject("CommandBars.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CommandBars.Size = New System.Drawing.Size(24, 24)
        Me.CommandBars.TabIndex = 1
        '
        'MDIDockingPaneManager
        '
        Me.MDIDockingPaneManager.Enabled = True
        Me.MDIDockingPaneManager.Location = New System.Drawing.Point(170, 48)
        Me.MDIDockingPaneManager.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MDIDockingPaneManager.Name = "MDIDockingPaneManager"
        Me.MDIDockingPaneManager.OcxState = CType(resources.GetObject("MDIDockingPaneManager.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MDIDockingPaneManager.Size = New System.Drawing.Size(24, 24)
        Me.MDIDockingPaneManager.TabIndex = 4
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(417, 365)
        Me.Controls.Add(Me.ImageManager)
        Me.Controls.Add(Me.CommandBars)
        Me.Controls.Add(Me.MDIDockingPaneManager)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.Text = "موسوعة الحديث الشريف - دار النموذج"
        CType(Me.ImageManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MDIDockingPaneManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
