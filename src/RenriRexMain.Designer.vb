<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RenriRex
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RenriRex))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CueFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CueListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecondsCountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutRenriRexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.OpenFD = New System.Windows.Forms.OpenFileDialog()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TBTimeBefore = New System.Windows.Forms.TextBox()
        Me.LDate = New System.Windows.Forms.Label()
        Me.TBMusic = New System.Windows.Forms.TextBox()
        Me.BLoad = New System.Windows.Forms.Button()
        Me.LTitle = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PWarning = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LPortNumber = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LMaB = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LBreakTime = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LFirmware = New System.Windows.Forms.Label()
        Me.LRefreshRate = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LSerialNum = New System.Windows.Forms.Label()
        Me.DGV = New System.Windows.Forms.DataGridView()
        Me.DGVFiringCue = New System.Windows.Forms.DataGridView()
        Me.DGVFiredCues = New System.Windows.Forms.DataGridView()
        Me.DGVNotFiredCues = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PMusicPlayer = New System.Windows.Forms.Panel()
        Me.PBSound = New System.Windows.Forms.PictureBox()
        Me.PBStop = New System.Windows.Forms.PictureBox()
        Me.PBPause = New System.Windows.Forms.PictureBox()
        Me.PBPlay = New System.Windows.Forms.PictureBox()
        Me.LTimeRemaining = New System.Windows.Forms.Label()
        Me.LMusicFileName = New System.Windows.Forms.Label()
        Me.LState = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BBlackout = New System.Windows.Forms.Button()
        Me.LBUSBInfo = New System.Windows.Forms.ListBox()
        Me.PBMinimize = New System.Windows.Forms.PictureBox()
        Me.BConnection = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.BFire = New System.Windows.Forms.Button()
        Me.BPause = New System.Windows.Forms.Button()
        Me.BSafe = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LRemaining = New System.Windows.Forms.Label()
        Me.LTimeSource = New System.Windows.Forms.Label()
        Me.LShotClock = New System.Windows.Forms.Label()
        Me.LTimeOffset = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CBTimeFormat = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.OpenFMusicD = New System.Windows.Forms.OpenFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TFiringFlames = New System.Windows.Forms.Timer(Me.components)
        Me.TChoreography = New System.Windows.Forms.Timer(Me.components)
        Me.TCommCon = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.PWarning.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVFiringCue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVFiredCues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVNotFiredCues, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PMusicPlayer.SuspendLayout()
        CType(Me.PBSound, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBPause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PBMinimize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.CueFileToolStripMenuItem, Me.TestToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(896, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ToolStripSeparator2, Me.CloseToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(178, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'CueFileToolStripMenuItem
        '
        Me.CueFileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CueListToolStripMenuItem, Me.SecondsCountToolStripMenuItem})
        Me.CueFileToolStripMenuItem.Enabled = False
        Me.CueFileToolStripMenuItem.Name = "CueFileToolStripMenuItem"
        Me.CueFileToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.CueFileToolStripMenuItem.Text = "View"
        '
        'CueListToolStripMenuItem
        '
        Me.CueListToolStripMenuItem.Name = "CueListToolStripMenuItem"
        Me.CueListToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.CueListToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.CueListToolStripMenuItem.Text = "Cue List"
        '
        'SecondsCountToolStripMenuItem
        '
        Me.SecondsCountToolStripMenuItem.Name = "SecondsCountToolStripMenuItem"
        Me.SecondsCountToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.SecondsCountToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SecondsCountToolStripMenuItem.Text = "Seconds Count"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Enabled = False
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.TestToolStripMenuItem.Text = "Test"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutRenriRexToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutRenriRexToolStripMenuItem
        '
        Me.AboutRenriRexToolStripMenuItem.Name = "AboutRenriRexToolStripMenuItem"
        Me.AboutRenriRexToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.AboutRenriRexToolStripMenuItem.Text = "About ZendeLor Flames"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 704)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(896, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'OpenFD
        '
        Me.OpenFD.FileName = "OpenFileDialog1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Save Date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Show Name:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 337)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Seconds Before Starting:"
        '
        'TBTimeBefore
        '
        Me.TBTimeBefore.Location = New System.Drawing.Point(178, 334)
        Me.TBTimeBefore.Name = "TBTimeBefore"
        Me.TBTimeBefore.Size = New System.Drawing.Size(55, 20)
        Me.TBTimeBefore.TabIndex = 16
        '
        'LDate
        '
        Me.LDate.AutoSize = True
        Me.LDate.Location = New System.Drawing.Point(87, 26)
        Me.LDate.Name = "LDate"
        Me.LDate.Size = New System.Drawing.Size(39, 13)
        Me.LDate.TabIndex = 15
        Me.LDate.Text = "Label1"
        '
        'TBMusic
        '
        Me.TBMusic.Location = New System.Drawing.Point(6, 55)
        Me.TBMusic.Name = "TBMusic"
        Me.TBMusic.Size = New System.Drawing.Size(276, 20)
        Me.TBMusic.TabIndex = 14
        '
        'BLoad
        '
        Me.BLoad.Location = New System.Drawing.Point(288, 53)
        Me.BLoad.Name = "BLoad"
        Me.BLoad.Size = New System.Drawing.Size(57, 23)
        Me.BLoad.TabIndex = 13
        Me.BLoad.Text = "Load"
        Me.BLoad.UseVisualStyleBackColor = True
        '
        'LTitle
        '
        Me.LTitle.AutoSize = True
        Me.LTitle.Location = New System.Drawing.Point(87, 0)
        Me.LTitle.Name = "LTitle"
        Me.LTitle.Size = New System.Drawing.Size(39, 13)
        Me.LTitle.TabIndex = 12
        Me.LTitle.Text = "Label1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.PMusicPlayer)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TBTimeBefore)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.MinimumSize = New System.Drawing.Size(896, 680)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(896, 680)
        Me.Panel1.TabIndex = 22
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.PWarning)
        Me.GroupBox4.Controls.Add(Me.Panel5)
        Me.GroupBox4.Controls.Add(Me.DGV)
        Me.GroupBox4.Controls.Add(Me.DGVFiringCue)
        Me.GroupBox4.Controls.Add(Me.DGVFiredCues)
        Me.GroupBox4.Controls.Add(Me.DGVNotFiredCues)
        Me.GroupBox4.Location = New System.Drawing.Point(413, 13)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(458, 661)
        Me.GroupBox4.TabIndex = 42
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Real Time Editor"
        '
        'PWarning
        '
        Me.PWarning.BackColor = System.Drawing.Color.Red
        Me.PWarning.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PWarning.Controls.Add(Me.Label18)
        Me.PWarning.Controls.Add(Me.Label17)
        Me.PWarning.Controls.Add(Me.Label16)
        Me.PWarning.Location = New System.Drawing.Point(94, 370)
        Me.PWarning.Name = "PWarning"
        Me.PWarning.Size = New System.Drawing.Size(276, 138)
        Me.PWarning.TabIndex = 36
        Me.PWarning.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(69, 83)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(132, 17)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Check USB cable"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(38, 50)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(198, 20)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "USB Pro not connected"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(3, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(105, 26)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Warning !"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.LPortNumber)
        Me.Panel5.Controls.Add(Me.Label19)
        Me.Panel5.Controls.Add(Me.LMaB)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.LBreakTime)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.LFirmware)
        Me.Panel5.Controls.Add(Me.LRefreshRate)
        Me.Panel5.Controls.Add(Me.Label15)
        Me.Panel5.Controls.Add(Me.LSerialNum)
        Me.Panel5.Location = New System.Drawing.Point(130, 514)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(167, 107)
        Me.Panel5.TabIndex = 36
        Me.Panel5.Visible = False
        '
        'LPortNumber
        '
        Me.LPortNumber.AutoSize = True
        Me.LPortNumber.Location = New System.Drawing.Point(95, 1)
        Me.LPortNumber.Name = "LPortNumber"
        Me.LPortNumber.Size = New System.Drawing.Size(69, 13)
        Me.LPortNumber.TabIndex = 40
        Me.LPortNumber.Text = "LPortNumber"
        Me.LPortNumber.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(3, 1)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Port Number:"
        Me.Label19.Visible = False
        '
        'LMaB
        '
        Me.LMaB.AutoSize = True
        Me.LMaB.Location = New System.Drawing.Point(95, 89)
        Me.LMaB.Name = "LMaB"
        Me.LMaB.Size = New System.Drawing.Size(29, 13)
        Me.LMaB.TabIndex = 38
        Me.LMaB.Text = "MaB"
        Me.LMaB.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Serial:"
        Me.Label10.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(86, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Refresh Rate:"
        Me.Label12.Visible = False
        '
        'LBreakTime
        '
        Me.LBreakTime.AutoSize = True
        Me.LBreakTime.Location = New System.Drawing.Point(95, 72)
        Me.LBreakTime.Name = "LBreakTime"
        Me.LBreakTime.Size = New System.Drawing.Size(58, 13)
        Me.LBreakTime.TabIndex = 37
        Me.LBreakTime.Text = "BreakTime"
        Me.LBreakTime.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(75, 13)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "Break Time:"
        Me.Label13.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(3, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 13)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Firmware:"
        Me.Label11.Visible = False
        '
        'LFirmware
        '
        Me.LFirmware.AutoSize = True
        Me.LFirmware.Location = New System.Drawing.Point(95, 38)
        Me.LFirmware.Name = "LFirmware"
        Me.LFirmware.Size = New System.Drawing.Size(55, 13)
        Me.LFirmware.TabIndex = 32
        Me.LFirmware.Text = "LFirmware"
        Me.LFirmware.Visible = False
        '
        'LRefreshRate
        '
        Me.LRefreshRate.AutoSize = True
        Me.LRefreshRate.Location = New System.Drawing.Point(95, 56)
        Me.LRefreshRate.Name = "LRefreshRate"
        Me.LRefreshRate.Size = New System.Drawing.Size(67, 13)
        Me.LRefreshRate.TabIndex = 36
        Me.LRefreshRate.Text = "RefreshRate"
        Me.LRefreshRate.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(3, 89)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "MaB:"
        Me.Label15.Visible = False
        '
        'LSerialNum
        '
        Me.LSerialNum.AutoSize = True
        Me.LSerialNum.Location = New System.Drawing.Point(95, 19)
        Me.LSerialNum.Name = "LSerialNum"
        Me.LSerialNum.Size = New System.Drawing.Size(61, 13)
        Me.LSerialNum.TabIndex = 31
        Me.LSerialNum.Text = "LSerialNum"
        Me.LSerialNum.Visible = False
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
        Me.DGV.Location = New System.Drawing.Point(10, 21)
        Me.DGV.MultiSelect = False
        Me.DGV.Name = "DGV"
        Me.DGV.ReadOnly = True
        Me.DGV.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGV.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGV.Size = New System.Drawing.Size(437, 25)
        Me.DGV.TabIndex = 32
        '
        'DGVFiringCue
        '
        Me.DGVFiringCue.AllowUserToAddRows = False
        Me.DGVFiringCue.AllowUserToDeleteRows = False
        Me.DGVFiringCue.AllowUserToResizeColumns = False
        Me.DGVFiringCue.AllowUserToResizeRows = False
        Me.DGVFiringCue.BackgroundColor = System.Drawing.Color.Salmon
        Me.DGVFiringCue.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVFiringCue.ColumnHeadersVisible = False
        Me.DGVFiringCue.Location = New System.Drawing.Point(10, 314)
        Me.DGVFiringCue.MultiSelect = False
        Me.DGVFiringCue.Name = "DGVFiringCue"
        Me.DGVFiringCue.ReadOnly = True
        Me.DGVFiringCue.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGVFiringCue.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGVFiringCue.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGVFiringCue.Size = New System.Drawing.Size(437, 25)
        Me.DGVFiringCue.TabIndex = 34
        '
        'DGVFiredCues
        '
        Me.DGVFiredCues.AllowUserToAddRows = False
        Me.DGVFiredCues.AllowUserToDeleteRows = False
        Me.DGVFiredCues.AllowUserToResizeColumns = False
        Me.DGVFiredCues.AllowUserToResizeRows = False
        Me.DGVFiredCues.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGVFiredCues.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVFiredCues.ColumnHeadersVisible = False
        Me.DGVFiredCues.Location = New System.Drawing.Point(10, 52)
        Me.DGVFiredCues.MultiSelect = False
        Me.DGVFiredCues.Name = "DGVFiredCues"
        Me.DGVFiredCues.ReadOnly = True
        Me.DGVFiredCues.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGVFiredCues.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DGVFiredCues.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGVFiredCues.Size = New System.Drawing.Size(437, 256)
        Me.DGVFiredCues.TabIndex = 31
        '
        'DGVNotFiredCues
        '
        Me.DGVNotFiredCues.AllowUserToAddRows = False
        Me.DGVNotFiredCues.AllowUserToDeleteRows = False
        Me.DGVNotFiredCues.AllowUserToResizeColumns = False
        Me.DGVNotFiredCues.AllowUserToResizeRows = False
        Me.DGVNotFiredCues.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DGVNotFiredCues.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVNotFiredCues.ColumnHeadersVisible = False
        Me.DGVNotFiredCues.Location = New System.Drawing.Point(10, 345)
        Me.DGVNotFiredCues.MultiSelect = False
        Me.DGVNotFiredCues.Name = "DGVNotFiredCues"
        Me.DGVNotFiredCues.ReadOnly = True
        Me.DGVNotFiredCues.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGVNotFiredCues.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGVNotFiredCues.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGVNotFiredCues.Size = New System.Drawing.Size(437, 289)
        Me.DGVNotFiredCues.TabIndex = 33
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Salmon
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(252, 332)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(147, 20)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Flame Now Firing"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Location = New System.Drawing.Point(26, 13)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(376, 116)
        Me.GroupBox3.TabIndex = 41
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "File Information"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.LDate)
        Me.Panel2.Controls.Add(Me.TBMusic)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.BLoad)
        Me.Panel2.Controls.Add(Me.LTitle)
        Me.Panel2.Location = New System.Drawing.Point(11, 18)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(355, 82)
        Me.Panel2.TabIndex = 36
        '
        'PMusicPlayer
        '
        Me.PMusicPlayer.BackColor = System.Drawing.Color.Transparent
        Me.PMusicPlayer.BackgroundImage = CType(resources.GetObject("PMusicPlayer.BackgroundImage"), System.Drawing.Image)
        Me.PMusicPlayer.Controls.Add(Me.PBSound)
        Me.PMusicPlayer.Controls.Add(Me.PBStop)
        Me.PMusicPlayer.Controls.Add(Me.PBPause)
        Me.PMusicPlayer.Controls.Add(Me.PBPlay)
        Me.PMusicPlayer.Controls.Add(Me.LTimeRemaining)
        Me.PMusicPlayer.Controls.Add(Me.LMusicFileName)
        Me.PMusicPlayer.Controls.Add(Me.LState)
        Me.PMusicPlayer.Enabled = False
        Me.PMusicPlayer.Location = New System.Drawing.Point(26, 135)
        Me.PMusicPlayer.Name = "PMusicPlayer"
        Me.PMusicPlayer.Size = New System.Drawing.Size(376, 181)
        Me.PMusicPlayer.TabIndex = 30
        '
        'PBSound
        '
        Me.PBSound.Image = CType(resources.GetObject("PBSound.Image"), System.Drawing.Image)
        Me.PBSound.Location = New System.Drawing.Point(201, 118)
        Me.PBSound.Name = "PBSound"
        Me.PBSound.Size = New System.Drawing.Size(55, 30)
        Me.PBSound.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBSound.TabIndex = 39
        Me.PBSound.TabStop = False
        '
        'PBStop
        '
        Me.PBStop.Image = CType(resources.GetObject("PBStop.Image"), System.Drawing.Image)
        Me.PBStop.Location = New System.Drawing.Point(36, 118)
        Me.PBStop.Name = "PBStop"
        Me.PBStop.Size = New System.Drawing.Size(55, 30)
        Me.PBStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBStop.TabIndex = 38
        Me.PBStop.TabStop = False
        '
        'PBPause
        '
        Me.PBPause.Image = CType(resources.GetObject("PBPause.Image"), System.Drawing.Image)
        Me.PBPause.Location = New System.Drawing.Point(146, 118)
        Me.PBPause.Name = "PBPause"
        Me.PBPause.Size = New System.Drawing.Size(55, 30)
        Me.PBPause.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBPause.TabIndex = 37
        Me.PBPause.TabStop = False
        '
        'PBPlay
        '
        Me.PBPlay.Image = CType(resources.GetObject("PBPlay.Image"), System.Drawing.Image)
        Me.PBPlay.Location = New System.Drawing.Point(91, 118)
        Me.PBPlay.Name = "PBPlay"
        Me.PBPlay.Size = New System.Drawing.Size(55, 30)
        Me.PBPlay.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PBPlay.TabIndex = 36
        Me.PBPlay.TabStop = False
        '
        'LTimeRemaining
        '
        Me.LTimeRemaining.AutoSize = True
        Me.LTimeRemaining.ForeColor = System.Drawing.Color.Lime
        Me.LTimeRemaining.Location = New System.Drawing.Point(297, 56)
        Me.LTimeRemaining.Name = "LTimeRemaining"
        Me.LTimeRemaining.Size = New System.Drawing.Size(34, 13)
        Me.LTimeRemaining.TabIndex = 28
        Me.LTimeRemaining.Text = "00:00"
        '
        'LMusicFileName
        '
        Me.LMusicFileName.AutoSize = True
        Me.LMusicFileName.BackColor = System.Drawing.Color.Black
        Me.LMusicFileName.ForeColor = System.Drawing.Color.Lime
        Me.LMusicFileName.Location = New System.Drawing.Point(41, 39)
        Me.LMusicFileName.Name = "LMusicFileName"
        Me.LMusicFileName.Size = New System.Drawing.Size(85, 13)
        Me.LMusicFileName.TabIndex = 27
        Me.LMusicFileName.Text = "LMusicFileName"
        '
        'LState
        '
        Me.LState.AutoSize = True
        Me.LState.ForeColor = System.Drawing.Color.Lime
        Me.LState.Location = New System.Drawing.Point(41, 56)
        Me.LState.Name = "LState"
        Me.LState.Size = New System.Drawing.Size(38, 13)
        Me.LState.TabIndex = 26
        Me.LState.Text = "LState"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel4)
        Me.GroupBox2.Location = New System.Drawing.Point(26, 367)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(198, 306)
        Me.GroupBox2.TabIndex = 39
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Firing Control"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.BBlackout)
        Me.Panel4.Controls.Add(Me.LBUSBInfo)
        Me.Panel4.Controls.Add(Me.PBMinimize)
        Me.Panel4.Controls.Add(Me.BConnection)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.BFire)
        Me.Panel4.Controls.Add(Me.BPause)
        Me.Panel4.Controls.Add(Me.BSafe)
        Me.Panel4.Location = New System.Drawing.Point(17, 19)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(173, 277)
        Me.Panel4.TabIndex = 40
        '
        'BBlackout
        '
        Me.BBlackout.BackColor = System.Drawing.SystemColors.Control
        Me.BBlackout.Enabled = False
        Me.BBlackout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BBlackout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte), True)
        Me.BBlackout.Location = New System.Drawing.Point(133, 147)
        Me.BBlackout.Name = "BBlackout"
        Me.BBlackout.Size = New System.Drawing.Size(27, 122)
        Me.BBlackout.TabIndex = 38
        Me.BBlackout.Text = "BLACKOUT"
        Me.BBlackout.UseVisualStyleBackColor = False
        '
        'LBUSBInfo
        '
        Me.LBUSBInfo.BackColor = System.Drawing.SystemColors.Control
        Me.LBUSBInfo.ColumnWidth = 70
        Me.LBUSBInfo.FormattingEnabled = True
        Me.LBUSBInfo.Location = New System.Drawing.Point(13, 60)
        Me.LBUSBInfo.MultiColumn = True
        Me.LBUSBInfo.Name = "LBUSBInfo"
        Me.LBUSBInfo.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.LBUSBInfo.Size = New System.Drawing.Size(147, 82)
        Me.LBUSBInfo.TabIndex = 37
        Me.LBUSBInfo.Visible = False
        '
        'PBMinimize
        '
        Me.PBMinimize.Image = CType(resources.GetObject("PBMinimize.Image"), System.Drawing.Image)
        Me.PBMinimize.Location = New System.Drawing.Point(5, 245)
        Me.PBMinimize.Name = "PBMinimize"
        Me.PBMinimize.Size = New System.Drawing.Size(24, 24)
        Me.PBMinimize.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PBMinimize.TabIndex = 37
        Me.PBMinimize.TabStop = False
        '
        'BConnection
        '
        Me.BConnection.BackColor = System.Drawing.Color.Salmon
        Me.BConnection.Enabled = False
        Me.BConnection.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BConnection.Location = New System.Drawing.Point(22, 21)
        Me.BConnection.Name = "BConnection"
        Me.BConnection.Size = New System.Drawing.Size(131, 33)
        Me.BConnection.TabIndex = 28
        Me.BConnection.Text = "Not Connected"
        Me.BConnection.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(61, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(55, 13)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "USB Pro"
        '
        'BFire
        '
        Me.BFire.BackColor = System.Drawing.Color.Salmon
        Me.BFire.Enabled = False
        Me.BFire.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BFire.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BFire.Location = New System.Drawing.Point(32, 225)
        Me.BFire.Name = "BFire"
        Me.BFire.Size = New System.Drawing.Size(95, 44)
        Me.BFire.TabIndex = 27
        Me.BFire.Text = "Fire"
        Me.BFire.UseVisualStyleBackColor = False
        '
        'BPause
        '
        Me.BPause.BackColor = System.Drawing.SystemColors.Control
        Me.BPause.Enabled = False
        Me.BPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BPause.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BPause.Location = New System.Drawing.Point(32, 186)
        Me.BPause.Name = "BPause"
        Me.BPause.Size = New System.Drawing.Size(95, 33)
        Me.BPause.TabIndex = 26
        Me.BPause.Text = "Pause"
        Me.BPause.UseVisualStyleBackColor = False
        '
        'BSafe
        '
        Me.BSafe.BackColor = System.Drawing.Color.LightGreen
        Me.BSafe.Enabled = False
        Me.BSafe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BSafe.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BSafe.Location = New System.Drawing.Point(32, 147)
        Me.BSafe.Name = "BSafe"
        Me.BSafe.Size = New System.Drawing.Size(95, 33)
        Me.BSafe.TabIndex = 25
        Me.BSafe.Text = "Safe"
        Me.BSafe.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Location = New System.Drawing.Point(230, 367)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(172, 306)
        Me.GroupBox1.TabIndex = 38
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Time Control"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LRemaining)
        Me.Panel3.Controls.Add(Me.LTimeSource)
        Me.Panel3.Controls.Add(Me.LShotClock)
        Me.Panel3.Controls.Add(Me.LTimeOffset)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.CBTimeFormat)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Location = New System.Drawing.Point(16, 19)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(146, 278)
        Me.Panel3.TabIndex = 40
        '
        'LRemaining
        '
        Me.LRemaining.BackColor = System.Drawing.Color.Black
        Me.LRemaining.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LRemaining.ForeColor = System.Drawing.Color.Lime
        Me.LRemaining.Location = New System.Drawing.Point(10, 238)
        Me.LRemaining.Name = "LRemaining"
        Me.LRemaining.Size = New System.Drawing.Size(121, 23)
        Me.LRemaining.TabIndex = 32
        Me.LRemaining.Text = "00:00:00.00"
        Me.LRemaining.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LTimeSource
        '
        Me.LTimeSource.BackColor = System.Drawing.Color.Black
        Me.LTimeSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTimeSource.ForeColor = System.Drawing.Color.Lime
        Me.LTimeSource.Location = New System.Drawing.Point(10, 185)
        Me.LTimeSource.Name = "LTimeSource"
        Me.LTimeSource.Size = New System.Drawing.Size(121, 23)
        Me.LTimeSource.TabIndex = 31
        Me.LTimeSource.Text = "00:00:00.00"
        Me.LTimeSource.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LShotClock
        '
        Me.LShotClock.BackColor = System.Drawing.Color.Black
        Me.LShotClock.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LShotClock.ForeColor = System.Drawing.Color.Lime
        Me.LShotClock.Location = New System.Drawing.Point(10, 79)
        Me.LShotClock.Name = "LShotClock"
        Me.LShotClock.Size = New System.Drawing.Size(121, 23)
        Me.LShotClock.TabIndex = 30
        Me.LShotClock.Text = "00:00:00.00"
        Me.LShotClock.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LTimeOffset
        '
        Me.LTimeOffset.BackColor = System.Drawing.Color.Black
        Me.LTimeOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTimeOffset.ForeColor = System.Drawing.Color.Lime
        Me.LTimeOffset.Location = New System.Drawing.Point(10, 133)
        Me.LTimeOffset.Name = "LTimeOffset"
        Me.LTimeOffset.Size = New System.Drawing.Size(121, 23)
        Me.LTimeOffset.TabIndex = 29
        Me.LTimeOffset.Text = "-00:00:00.00"
        Me.LTimeOffset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(33, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Time Format"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(39, 218)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Remaining"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(33, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Time Source"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(33, 111)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Time Offset"
        '
        'CBTimeFormat
        '
        Me.CBTimeFormat.Enabled = False
        Me.CBTimeFormat.FormattingEnabled = True
        Me.CBTimeFormat.Items.AddRange(New Object() {"HH:MM:SS.XX"})
        Me.CBTimeFormat.Location = New System.Drawing.Point(10, 25)
        Me.CBTimeFormat.Name = "CBTimeFormat"
        Me.CBTimeFormat.Size = New System.Drawing.Size(121, 21)
        Me.CBTimeFormat.TabIndex = 24
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(33, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Shot Clock"
        '
        'OpenFMusicD
        '
        Me.OpenFMusicD.FileName = "OpenFMusicD"
        '
        'Timer1
        '
        '
        'TFiringFlames
        '
        '
        'TChoreography
        '
        '
        'TCommCon
        '
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(178, 6)
        '
        'RenriRex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(896, 726)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(904, 760)
        Me.Name = "RenriRex"
        Me.Text = "RenriRex"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.PWarning.ResumeLayout(False)
        Me.PWarning.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.DGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVFiringCue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVFiredCues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVNotFiredCues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.PMusicPlayer.ResumeLayout(False)
        Me.PMusicPlayer.PerformLayout()
        CType(Me.PBSound, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBPause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBPlay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PBMinimize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents OpenFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CueFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TBTimeBefore As System.Windows.Forms.TextBox
    Friend WithEvents LDate As System.Windows.Forms.Label
    Friend WithEvents TBMusic As System.Windows.Forms.TextBox
    Friend WithEvents BLoad As System.Windows.Forms.Button
    Friend WithEvents LTitle As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutRenriRexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CueListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SecondsCountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFMusicD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PMusicPlayer As System.Windows.Forms.Panel
    Friend WithEvents LTimeRemaining As System.Windows.Forms.Label
    Friend WithEvents LMusicFileName As System.Windows.Forms.Label
    Friend WithEvents LState As System.Windows.Forms.Label
    Friend WithEvents DGVFiredCues As System.Windows.Forms.DataGridView
    Friend WithEvents DGV As System.Windows.Forms.DataGridView
    Friend WithEvents DGVNotFiredCues As System.Windows.Forms.DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DGVFiringCue As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CBTimeFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BFire As System.Windows.Forms.Button
    Friend WithEvents BPause As System.Windows.Forms.Button
    Friend WithEvents BSafe As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TFiringFlames As System.Windows.Forms.Timer
    Friend WithEvents PBPause As System.Windows.Forms.PictureBox
    Friend WithEvents PBPlay As System.Windows.Forms.PictureBox
    Friend WithEvents PBStop As System.Windows.Forms.PictureBox
    Friend WithEvents PBSound As System.Windows.Forms.PictureBox
    Friend WithEvents LTimeOffset As System.Windows.Forms.Label
    Friend WithEvents LRemaining As System.Windows.Forms.Label
    Friend WithEvents LTimeSource As System.Windows.Forms.Label
    Friend WithEvents LShotClock As System.Windows.Forms.Label
    Friend WithEvents TChoreography As System.Windows.Forms.Timer
    Friend WithEvents BConnection As System.Windows.Forms.Button
    Friend WithEvents LFirmware As System.Windows.Forms.Label
    Friend WithEvents LSerialNum As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LMaB As System.Windows.Forms.Label
    Friend WithEvents LBreakTime As System.Windows.Forms.Label
    Friend WithEvents LRefreshRate As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents TCommCon As System.Windows.Forms.Timer
    Friend WithEvents PWarning As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PBMinimize As System.Windows.Forms.PictureBox
    Friend WithEvents LPortNumber As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents LBUSBInfo As System.Windows.Forms.ListBox
    Friend WithEvents BBlackout As System.Windows.Forms.Button
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents player As AxWMPLib.AxWindowsMediaPlayer

    Friend WithEvents SlidderTack As MB.Controls.ColorSlider
    Friend WithEvents SlidderVolume As MB.Controls.ColorSlider

End Class
