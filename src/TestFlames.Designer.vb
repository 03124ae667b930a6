<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestFlames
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TestFlames))
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.BClose = New System.Windows.Forms.Button()
        Me.BBlueFlames = New System.Windows.Forms.Button()
        Me.BYellowFlames = New System.Windows.Forms.Button()
        Me.BGreenFlames = New System.Windows.Forms.Button()
        Me.BRedFlames = New System.Windows.Forms.Button()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.BClose)
        Me.Panel6.Controls.Add(Me.BBlueFlames)
        Me.Panel6.Controls.Add(Me.BYellowFlames)
        Me.Panel6.Controls.Add(Me.BGreenFlames)
        Me.Panel6.Controls.Add(Me.BRedFlames)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(372, 268)
        Me.Panel6.TabIndex = 44
        '
        'BClose
        '
        Me.BClose.Location = New System.Drawing.Point(144, 178)
        Me.BClose.Name = "BClose"
        Me.BClose.Size = New System.Drawing.Size(75, 23)
        Me.BClose.TabIndex = 4
        Me.BClose.Text = "Close"
        Me.BClose.UseVisualStyleBackColor = True
        '
        'BBlueFlames
        '
        Me.BBlueFlames.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BBlueFlames.Location = New System.Drawing.Point(61, 113)
        Me.BBlueFlames.Name = "BBlueFlames"
        Me.BBlueFlames.Size = New System.Drawing.Size(98, 26)
        Me.BBlueFlames.TabIndex = 3
        Me.BBlueFlames.Text = "Blue Flames"
        Me.BBlueFlames.UseVisualStyleBackColor = True
        '
        'BYellowFlames
        '
        Me.BYellowFlames.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BYellowFlames.Location = New System.Drawing.Point(198, 81)
        Me.BYellowFlames.Name = "BYellowFlames"
        Me.BYellowFlames.Size = New System.Drawing.Size(98, 26)
        Me.BYellowFlames.TabIndex = 2
        Me.BYellowFlames.Text = "Yellow Flames"
        Me.BYellowFlames.UseVisualStyleBackColor = True
        '
        'BGreenFlames
        '
        Me.BGreenFlames.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BGreenFlames.Location = New System.Drawing.Point(198, 113)
        Me.BGreenFlames.Name = "BGreenFlames"
        Me.BGreenFlames.Size = New System.Drawing.Size(98, 26)
        Me.BGreenFlames.TabIndex = 1
        Me.BGreenFlames.Text = "Green Flames"
        Me.BGreenFlames.UseVisualStyleBackColor = True
        '
        'BRedFlames
        '
        Me.BRedFlames.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BRedFlames.Location = New System.Drawing.Point(61, 81)
        Me.BRedFlames.Name = "BRedFlames"
        Me.BRedFlames.Size = New System.Drawing.Size(98, 26)
        Me.BRedFlames.TabIndex = 0
        Me.BRedFlames.Text = "Red Flames"
        Me.BRedFlames.UseVisualStyleBackColor = True
        '
        'TestFlames
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(372, 268)
        Me.Controls.Add(Me.Panel6)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TestFlames"
        Me.Text = "TestFlames"
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents BBlueFlames As System.Windows.Forms.Button
    Friend WithEvents BYellowFlames As System.Windows.Forms.Button
    Friend WithEvents BGreenFlames As System.Windows.Forms.Button
    Friend WithEvents BRedFlames As System.Windows.Forms.Button
    Friend WithEvents BClose As System.Windows.Forms.Button
End Class
