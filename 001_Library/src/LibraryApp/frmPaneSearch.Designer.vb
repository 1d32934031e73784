Namespace LibraryApp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaneSearch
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
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.dgvResults = New System.Windows.Forms.DataGridView()
        Me.dgvcResultsBookName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcResultsTextDataBrief = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.AutoEllipsis = True
        Me.lblDescription.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDescription.Location = New System.Drawing.Point(0, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Padding = New System.Windows.Forms.Padding(3)
        Me.lblDescription.Size = New System.Drawing.Size(400, 22)
        Me.lblDescription.TabIndex = 0
        '
        'dgvResults
        '
        Me.dgvResults.AllowUserToAddRows = False
        Me.dgvResults.AllowUserToDeleteRows = False
        Me.dgvResults.AllowUserToResizeRows = False
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcResultsBookName, Me.dgvcResultsTextDataBrief})
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.Location = New System.Drawing.Point(0, 22)
        Me.dgvResults.MultiSelect = False
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.ReadOnly = True
        Me.dgvResults.RowHeadersWidth = 25
        Me.dgvResults.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvResults.Size = New System.Drawing.Size(400, 228)
        Me.dgvResults.TabIndex = 1
        '
        'dgvcResultsBookName
        '
        Me.dgvcResultsBookName.HeaderText = "المرجع"
        Me.dgvcResultsBookName.Name = "dgvcResultsBookName"
        Me.dgvcResultsBookName.ReadOnly = True
        Me.dgvcResultsBookName.Width = 120
        '
        'dgvcResultsTextDataBrief
        '
        Me.dgvcResultsTextDataBrief.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvcResultsTextDataBrief.HeaderText = "النص"
        Me.dgvcResultsTextDataBrief.Name = "dgvcResultsTextDataBrief"
        Me.dgvcResultsTextDataBrief.ReadOnly = True
        '
        'frmPaneSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 250)
        Me.Controls.Add(Me.dgvResults)
        Me.Controls.Add(Me.lblDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPaneSearch"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.Text = "frmPaneSearch"
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private lblDescription As System.Windows.Forms.Label
    Private WithEvents dgvResults As System.Windows.Forms.DataGridView
    Private dgvcResultsBookName As System.Windows.Forms.DataGridViewTextBoxColumn
    Private dgvcResultsTextDataBrief As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
