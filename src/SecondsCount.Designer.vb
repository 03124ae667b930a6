<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SecondsCount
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
        Me.DGVReport = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TBMaxSecs = New System.Windows.Forms.TextBox()
        Me.BSave = New System.Windows.Forms.Button()
        Me.BClose = New System.Windows.Forms.Button()
        CType(Me.DGVReport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVReport
        '
        Me.DGVReport.AllowUserToAddRows = False
        Me.DGVReport.AllowUserToDeleteRows = False
        Me.DGVReport.Location = New System.Drawing.Point(12, 12)
        Me.DGVReport.Name = "DGVReport"
        Me.DGVReport.ReadOnly = True
        Me.DGVReport.RowHeadersVisible = False
        Me.DGVReport.Size = New System.Drawing.Size(360, 300)
        Me.DGVReport.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 327)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Maximum Seconds:"
        '
        'TBMaxSecs
        '
        Me.TBMaxSecs.Location = New System.Drawing.Point(118, 324)
        Me.TBMaxSecs.Name = "TBMaxSecs"
        Me.TBMaxSecs.Size = New System.Drawing.Size(60, 20)
        Me.TBMaxSecs.TabIndex = 2
        '
        'BSave
        '
        Me.BSave.Location = New System.Drawing.Point(190, 322)
        Me.BSave.Name = "BSave"
        Me.BSave.Size = New System.Drawing.Size(75, 23)
        Me.BSave.TabIndex = 3
        Me.BSave.Text = "Save"
        Me.BSave.UseVisualStyleBackColor = True
        '
        'BClose
        '
        Me.BClose.Location = New System.Drawing.Point(297, 322)
        Me.BClose.Name = "BClose"
        Me.BClose.Size = New System.Drawing.Size(75, 23)
        Me.BClose.TabIndex = 4
        Me.BClose.Text = "Close"
        Me.BClose.UseVisualStyleBackColor = True
        '
        'SecondsCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 357)
        Me.Controls.Add(Me.BClose)
        Me.Controls.Add(Me.BSave)
        Me.Controls.Add(Me.TBMaxSecs)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DGVReport)
        Me.Name = "SecondsCount"
        Me.Text = "Seconds Count"
        CType(Me.DGVReport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGVReport As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TBMaxSecs As System.Windows.Forms.TextBox
    Friend WithEvents BSave As System.Windows.Forms.Button
    Friend WithEvents BClose As System.Windows.Forms.Button
End Class
