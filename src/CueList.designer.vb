<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CueList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CueList))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.PCues = New System.Windows.Forms.Panel
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar
        Me.DGVChannels = New System.Windows.Forms.DataGridView
        Me.DGV2 = New System.Windows.Forms.DataGridView
        Me.DGV = New System.Windows.Forms.DataGridView
        Me.DGVCues = New System.Windows.Forms.DataGridView
        Me.PCues.SuspendLayout()
        CType(Me.DGVChannels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVCues, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(877, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 376)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(877, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'PCues
        '
        Me.PCues.Controls.Add(Me.HScrollBar1)
        Me.PCues.Controls.Add(Me.VScrollBar1)
        Me.PCues.Controls.Add(Me.DGVChannels)
        Me.PCues.Controls.Add(Me.DGV2)
        Me.PCues.Controls.Add(Me.DGV)
        Me.PCues.Controls.Add(Me.DGVCues)
        Me.PCues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PCues.Location = New System.Drawing.Point(0, 24)
        Me.PCues.MinimumSize = New System.Drawing.Size(847, 350)
        Me.PCues.Name = "PCues"
        Me.PCues.Size = New System.Drawing.Size(877, 352)
        Me.PCues.TabIndex = 24
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(436, 327)
        Me.HScrollBar1.Maximum = 200
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(409, 17)
        Me.HScrollBar1.TabIndex = 6
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(848, 34)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(17, 291)
        Me.VScrollBar1.TabIndex = 5
        '
        'DGVChannels
        '
        Me.DGVChannels.AllowUserToAddRows = False
        Me.DGVChannels.AllowUserToDeleteRows = False
        Me.DGVChannels.AllowUserToResizeColumns = False
        Me.DGVChannels.AllowUserToResizeRows = False
        Me.DGVChannels.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGVChannels.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVChannels.ColumnHeadersVisible = False
        Me.DGVChannels.Location = New System.Drawing.Point(436, 33)
        Me.DGVChannels.MultiSelect = False
        Me.DGVChannels.Name = "DGVChannels"
        Me.DGVChannels.ReadOnly = True
        Me.DGVChannels.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGVChannels.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGVChannels.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGVChannels.Size = New System.Drawing.Size(409, 291)
        Me.DGVChannels.TabIndex = 3
        '
        'DGV2
        '
        Me.DGV2.AllowUserToAddRows = False
        Me.DGV2.AllowUserToDeleteRows = False
        Me.DGV2.AllowUserToResizeColumns = False
        Me.DGV2.AllowUserToResizeRows = False
        Me.DGV2.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGV2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV2.ColumnHeadersVisible = False
        Me.DGV2.Location = New System.Drawing.Point(436, 3)
        Me.DGV2.MultiSelect = False
        Me.DGV2.Name = "DGV2"
        Me.DGV2.ReadOnly = True
        Me.DGV2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV2.Size = New System.Drawing.Size(409, 25)
        Me.DGV2.TabIndex = 2
        '
        'DGV
        '
        Me.DGV.AllowUserToAddRows = False
        Me.DGV.AllowUserToDeleteRows = False
        Me.DGV.AllowUserToResizeColumns = False
        Me.DGV.AllowUserToResizeRows = False
        Me.DGV.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGV.ColumnHeadersVisible = False
        Me.DGV.Location = New System.Drawing.Point(12, 3)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV.Size = New System.Drawing.Size(418, 25)
        Me.DGV.TabIndex = 1
        '
        'DGVCues
        '
        Me.DGVCues.AllowUserToAddRows = False
        Me.DGVCues.AllowUserToDeleteRows = False
        Me.DGVCues.AllowUserToResizeColumns = False
        Me.DGVCues.AllowUserToResizeRows = False
        Me.DGVCues.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGVCues.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVCues.ColumnHeadersVisible = False
        Me.DGVCues.Location = New System.Drawing.Point(12, 34)
        Me.DGVCues.MultiSelect = False
        Me.DGVCues.Name = "DGVCues"
        Me.DGVCues.ReadOnly = True
        Me.DGVCues.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGVCues.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGVCues.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGVCues.Size = New System.Drawing.Size(418, 291)
        Me.DGVCues.TabIndex = 0
        '
        'CueList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(877, 398)
        Me.Controls.Add(Me.PCues)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(867, 432)
        Me.Name = "CueList"
        Me.Text = "Cue List"
        Me.PCues.ResumeLayout(False)
        CType(Me.DGVChannels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVCues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents PCues As System.Windows.Forms.Panel
    Friend WithEvents DGVCues As System.Windows.Forms.DataGridView
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents DGV2 As System.Windows.Forms.DataGridView
    Friend WithEvents DGVChannels As System.Windows.Forms.DataGridView
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
End Class
