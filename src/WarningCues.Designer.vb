<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarningCues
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LBCues = New System.Windows.Forms.ListBox()
        Me.BClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The time of these cues was changed:"
        '
        'LBCues
        '
        Me.LBCues.Location = New System.Drawing.Point(12, 30)
        Me.LBCues.Name = "LBCues"
        Me.LBCues.Size = New System.Drawing.Size(268, 173)
        Me.LBCues.TabIndex = 1
        '
        'BClose
        '
        Me.BClose.Location = New System.Drawing.Point(108, 212)
        Me.BClose.Name = "BClose"
        Me.BClose.Size = New System.Drawing.Size(75, 23)
        Me.BClose.TabIndex = 2
        Me.BClose.Text = "OK"
        Me.BClose.UseVisualStyleBackColor = True
        '
        'WarningCues
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 244)
        Me.Controls.Add(Me.BClose)
        Me.Controls.Add(Me.LBCues)
        Me.Controls.Add(Me.Label1)
        Me.Name = "WarningCues"
        Me.Text = "Warning"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LBCues As System.Windows.Forms.ListBox
    Friend WithEvents BClose As System.Windows.Forms.Button
End Class
