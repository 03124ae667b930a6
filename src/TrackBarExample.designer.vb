<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrackBarExample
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
        Me.components = New System.ComponentModel.Container
        Me.BStart = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        Me.PMusicPlayer = New System.Windows.Forms.Panel
        Me.LTimeRemaining = New System.Windows.Forms.Label
        Me.BPlay = New System.Windows.Forms.Button
        Me.LMusicFileName = New System.Windows.Forms.Label
        Me.BStop = New System.Windows.Forms.Button
        Me.BPause = New System.Windows.Forms.Button
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.BMute = New System.Windows.Forms.Button
        Me.TBVolume = New System.Windows.Forms.TrackBar
        Me.LState = New System.Windows.Forms.Label
        Me.LCountDown = New System.Windows.Forms.Label
        Me.PMusicPlayer.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TBVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BStart
        '
        Me.BStart.Enabled = False
        Me.BStart.Location = New System.Drawing.Point(84, 177)
        Me.BStart.Name = "BStart"
        Me.BStart.Size = New System.Drawing.Size(75, 23)
        Me.BStart.TabIndex = 1
        Me.BStart.Text = "Start"
        Me.BStart.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(238, 180)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = "50"
        '
        'Timer1
        '
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(84, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PMusicPlayer
        '
        Me.PMusicPlayer.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.PMusicPlayer.Controls.Add(Me.LTimeRemaining)
        Me.PMusicPlayer.Controls.Add(Me.BPlay)
        Me.PMusicPlayer.Controls.Add(Me.LMusicFileName)
        Me.PMusicPlayer.Controls.Add(Me.BStop)
        Me.PMusicPlayer.Controls.Add(Me.BPause)
        Me.PMusicPlayer.Controls.Add(Me.TrackBar1)
        Me.PMusicPlayer.Controls.Add(Me.BMute)
        Me.PMusicPlayer.Controls.Add(Me.TBVolume)
        Me.PMusicPlayer.Controls.Add(Me.LState)
        Me.PMusicPlayer.Enabled = False
        Me.PMusicPlayer.Location = New System.Drawing.Point(426, 57)
        Me.PMusicPlayer.Name = "PMusicPlayer"
        Me.PMusicPlayer.Size = New System.Drawing.Size(366, 143)
        Me.PMusicPlayer.TabIndex = 31
        '
        'LTimeRemaining
        '
        Me.LTimeRemaining.AutoSize = True
        Me.LTimeRemaining.Location = New System.Drawing.Point(220, 90)
        Me.LTimeRemaining.Name = "LTimeRemaining"
        Me.LTimeRemaining.Size = New System.Drawing.Size(34, 13)
        Me.LTimeRemaining.TabIndex = 28
        Me.LTimeRemaining.Text = "00:00"
        '
        'BPlay
        '
        Me.BPlay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BPlay.Location = New System.Drawing.Point(13, 106)
        Me.BPlay.Name = "BPlay"
        Me.BPlay.Size = New System.Drawing.Size(41, 23)
        Me.BPlay.TabIndex = 21
        Me.BPlay.Text = "Play"
        Me.BPlay.UseVisualStyleBackColor = True
        '
        'LMusicFileName
        '
        Me.LMusicFileName.AutoSize = True
        Me.LMusicFileName.Location = New System.Drawing.Point(10, 13)
        Me.LMusicFileName.Name = "LMusicFileName"
        Me.LMusicFileName.Size = New System.Drawing.Size(85, 13)
        Me.LMusicFileName.TabIndex = 27
        Me.LMusicFileName.Text = "LMusicFileName"
        '
        'BStop
        '
        Me.BStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BStop.Location = New System.Drawing.Point(117, 106)
        Me.BStop.Name = "BStop"
        Me.BStop.Size = New System.Drawing.Size(41, 23)
        Me.BStop.TabIndex = 22
        Me.BStop.Text = "Stop"
        Me.BStop.UseVisualStyleBackColor = True
        '
        'BPause
        '
        Me.BPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BPause.Location = New System.Drawing.Point(60, 106)
        Me.BPause.Name = "BPause"
        Me.BPause.Size = New System.Drawing.Size(51, 23)
        Me.BPause.TabIndex = 23
        Me.BPause.Text = "Pause"
        Me.BPause.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.TrackBar1.Location = New System.Drawing.Point(13, 33)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(339, 45)
        Me.TrackBar1.TabIndex = 0
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'BMute
        '
        Me.BMute.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BMute.Location = New System.Drawing.Point(164, 106)
        Me.BMute.Name = "BMute"
        Me.BMute.Size = New System.Drawing.Size(90, 23)
        Me.BMute.TabIndex = 25
        Me.BMute.Text = "Sound/Mute"
        Me.BMute.UseVisualStyleBackColor = True
        '
        'TBVolume
        '
        Me.TBVolume.AccessibleRole = System.Windows.Forms.AccessibleRole.Sound
        Me.TBVolume.Location = New System.Drawing.Point(260, 84)
        Me.TBVolume.Maximum = 100
        Me.TBVolume.Name = "TBVolume"
        Me.TBVolume.Size = New System.Drawing.Size(92, 45)
        Me.TBVolume.TabIndex = 24
        Me.TBVolume.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TBVolume.Value = 100
        '
        'LState
        '
        Me.LState.AutoSize = True
        Me.LState.Location = New System.Drawing.Point(16, 90)
        Me.LState.Name = "LState"
        Me.LState.Size = New System.Drawing.Size(38, 13)
        Me.LState.TabIndex = 26
        Me.LState.Text = "LState"
        '
        'LCountDown
        '
        Me.LCountDown.AutoSize = True
        Me.LCountDown.Location = New System.Drawing.Point(646, 293)
        Me.LCountDown.Name = "LCountDown"
        Me.LCountDown.Size = New System.Drawing.Size(34, 13)
        Me.LCountDown.TabIndex = 29
        Me.LCountDown.Text = "00:00"
        '
        'TrackBarExample
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 462)
        Me.Controls.Add(Me.LCountDown)
        Me.Controls.Add(Me.PMusicPlayer)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.BStart)
        Me.Name = "TrackBarExample"
        Me.Text = "TrackBarEample"
        Me.PMusicPlayer.ResumeLayout(False)
        Me.PMusicPlayer.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TBVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BStart As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PMusicPlayer As System.Windows.Forms.Panel
    Friend WithEvents LTimeRemaining As System.Windows.Forms.Label
    Friend WithEvents BPlay As System.Windows.Forms.Button
    Friend WithEvents LMusicFileName As System.Windows.Forms.Label
    Friend WithEvents BStop As System.Windows.Forms.Button
    Friend WithEvents BPause As System.Windows.Forms.Button
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents BMute As System.Windows.Forms.Button
    Friend WithEvents TBVolume As System.Windows.Forms.TrackBar
    Friend WithEvents LState As System.Windows.Forms.Label
    Friend WithEvents LCountDown As System.Windows.Forms.Label
    Friend WithEvents player As AxWMPLib.AxWindowsMediaPlayer


End Class
