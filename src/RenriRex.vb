' Runs a show window that loads a choreography file, previews its music and, once armed, fires the
' file's cues over the comm port connection in time with the music. Opening a file goes through
' pControler.getFlameFileData, which supplies FF and Chor; these fill the cue grids and the music
' player. Arming with BSafe copies the cue list into cues and FiringCuesInfo, and only then is
' BFire enabled. Fire starts TFiringFlames at 1000 ms for a countdown of the seconds before
' starting. When the countdown runs out the music plays and the timer drops to 1 ms, comparing the
' player position plus the adjustable offset with each cue time and sending one message per due
' cue through pCommPortCon. Two counters are shared by these steps: ActFiringCueMsgCount walks the
' message array and ActFiringCueCount the displayed cue, and Stop or a fresh Fire rewinds them.
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports MB.Controls

Public Class RenriRex
    ''' <summary>
    ''' Created once in RenriRex_Load and kept for the life of the form; FF and Chor below are
    ''' replaced each time a file is opened.
    ''' </summary>
    Dim pControler As Controler
    Dim FF As FlamesFile
    Dim Chor As Choreography

    ''' <summary>
    ''' Preview position in whole seconds. Timer1 adds one per tick, SlidderTrack_Scroll overwrites
    ''' it with the dragged value, and PBStop_Click resets it with secs and mins.
    ''' </summary>
    Dim time As Integer = 0
    Dim secs As Integer = 0
    Dim mins As Integer = 0

    ''' <summary>
    ''' Created empty in RenriRex_Load and attached to the offset label; the offset itself changes
    ''' through mouse clicks on that label.
    ''' </summary>
    Dim regularListViewMenu As ContextMenuStrip

    ''' <summary>
    ''' Sizes follow Panel1 with fixed margins: a Panel1 of 900 by 700 gives GroupBox4 467 by 676,
    ''' and GroupBox1 and GroupBox2 keep their widths with a height of 323.
    ''' </summary>
    Private Sub RenriRex_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        GroupBox4.Size = New System.Drawing.Size(Panel1.Size.Width - 433, Panel1.Size.Height - 24)
        GroupBox2.Size = New System.Drawing.Size(GroupBox2.Size.Width, Panel1.Size.Height - 377)
        GroupBox1.Size = New System.Drawing.Size(GroupBox1.Size.Width, Panel1.Size.Height - 377)
    End Sub

    Private Sub RenriRex_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Creates at runtime the offset label's menu, the two sliders and a media player of size 0 by
    ''' 0, so the player produces sound without taking room on the form. Labels are blanked so
    ''' nothing shows until a file is opened.
    ''' </summary>
    Private Sub RenriRex_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Top = 4
        Me.Left = 75
        ' The port object is created and reset before any connect, so BConnection_Click and
        ' TCommCon_Tick can read COMMPortconnected on it at any time.
        pCommPortCon = New CommPortCon
        pCommPortCon.resetDevice()
        regularListViewMenu = New ContextMenuStrip(Me.components)
        regularListViewMenu.SuspendLayout()
        LTimeOffset.ContextMenuStrip = regularListViewMenu
        regularListViewMenu.Name = "regularListViewMenu"
        regularListViewMenu.Size = New System.Drawing.Size(183, 48)
        regularListViewMenu.ResumeLayout(False)
        Dim hundredthsOut As String
        Dim secondsOut As String
        ' NCPlusMinus is still 0 here, so the label starts as 00:00:00.00; LTimeOffset_MouseClick
        ' repeats this formatting after each change, with sign handling.
        Dim offset As Integer = NCPlusMinus
        ' The offset counts hundredths of a second: 150 would give 1 second and 50 hundredths.
        Dim offsetSeconds As Integer = Int(offset / 100) Mod 60
        Dim offsetHundredths As Integer
        offsetHundredths = offset Mod 100
        If offsetSeconds >= 0 And offsetSeconds <= 9 Then
            secondsOut = "0" & offsetSeconds.ToString
        Else
            secondsOut = offsetSeconds.ToString
        End If
        If offsetHundredths >= 0 And offsetHundredths <= 9 Then
            hundredthsOut = "0" & offsetHundredths.ToString
        Else
            hundredthsOut = offsetHundredths.ToString
        End If
        If NCseconds > 59 Then
            secondsOut = offsetSeconds - 60
        End If
        LTimeOffset.Text = "00:00:" + secondsOut + "." + hundredthsOut

        LState.Text = ""
        LMusicFileName.Text = ""
        LTimeRemaining.Text = ""
        CBTimeFormat.SelectedIndex = 0

        ' The track slider's value is a position in seconds. Its Maximum of 100 is only a starting
        ' value; TimerEventProcessor sets it to the media duration while previewing.
        SlidderTack = New ColorSlider
        SlidderTack.Enabled = True
        SlidderTack.Size = New System.Drawing.Size(305, 20)
        SlidderTack.Name = "Slidder1"
        SlidderTack.ThumbSize = 18
        SlidderTack.Maximum = 100
        SlidderTack.Visible = True
        SlidderTack.Location = New System.Drawing.Point(35, 86)
        SlidderTack.Value = 0
        SlidderTack.BarInnerColor = Color.White
        SlidderTack.BarOuterColor = Color.Black
        SlidderTack.BarPenColor = Color.Gainsboro
        SlidderTack.ElapsedInnerColor = Color.Chartreuse
        SlidderTack.ElapsedOuterColor = Color.DarkGreen
        AddHandler Me.SlidderTack.Scroll, AddressOf SlidderTrack_Scroll
        PMusicPlayer.Controls.Add(SlidderTack)

        ' The volume slider runs from 0 to 100 and starts at 100, the same scale as
        ' player.settings.volume, so its value is passed to the player unchanged.
        SlidderVolume = New ColorSlider
        SlidderVolume.Enabled = True
        SlidderVolume.Size = New System.Drawing.Size(79, 20)
        SlidderVolume.Name = "Slidder1"
        SlidderVolume.ThumbSize = 18
        SlidderVolume.Maximum = 100
        SlidderVolume.Visible = True
        SlidderVolume.Location = New System.Drawing.Point(262, 122)
        SlidderVolume.Value = 100
        SlidderVolume.BarInnerColor = Color.White
        SlidderVolume.BarOuterColor = Color.Black
        SlidderVolume.BarPenColor = Color.Gainsboro
        SlidderVolume.ElapsedInnerColor = Color.Chartreuse
        SlidderVolume.ElapsedOuterColor = Color.DarkGreen
        AddHandler Me.SlidderVolume.Scroll, AddressOf SlidderVolume_Scroll
        Me.PMusicPlayer.Controls.Add(SlidderVolume)

        ' BeginInit and EndInit bracket the ActiveX setup; the control must be added to Panel1
        ' before EndInit for it to be created on the form.
        player = New AxWMPLib.AxWindowsMediaPlayer
        player.BeginInit()
        player.Enabled = True
        player.Location = New System.Drawing.Point(26, 208)
        player.Name = "player"
        player.Size = New System.Drawing.Size(0, 0)
        player.TabIndex = 1
        Panel1.Controls.Add(player)
        player.EndInit()
        pControler = New Controler
        LTitle.Text = ""
        LDate.Text = ""
        LSerialNum.Text = ""
        LFirmware.Text = ""
    End Sub

    ''' <summary>
    ''' Set only by OpenFD_FileOk, so after the dialog closes it tells whether a file was really
    ''' loaded.
    ''' </summary>
    Dim OpenFile As Boolean
    Private Sub OpenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        ' OpenFD_FileOk runs inside ShowDialog, so when ShowDialog returns, OpenFile is True only
        ' for an accepted file and Chor already holds the newly loaded choreography whose
        ' ChorModified flag is checked below.
        OpenFile = False
        OpenFD.FileName = "" 'Limpio el nombre del fichero en la propiedad OpenFileDialog.Filename
        OpenFD.Title = "Open ZendeLor Choreography File"
        OpenFD.Filter = "SCL File (*.scl)|*.scl"
        OpenFD.ShowDialog() 'Mostramos el diálogo de apertura de ficheros
        If OpenFile Then
            If Not Chor Is Nothing Then
                If Chor.ChorModified = True Then
                    WarningCues.Show()
                    WarningCues.getChoreography(Chor)
                End If
            End If
        End If
    End Sub

    Private Event ScrollDGV As ScrollDGVEventHandler
    Private Delegate Sub ScrollDGVEventHandler(ByVal DGVNotFiredCues As DataGridView, ByVal scrollEvent As System.Windows.Forms.ScrollEventArgs)
    Private Sub DGVNotFiredCues_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles DGVNotFiredCues.Scroll
    End Sub

    Dim cues() As CueFiring
    Dim countdownBS As Integer
    Dim StartMusic As Boolean = False
    ''' <summary>
    ''' Loads the chosen file and prepares the whole window for it. getFlameFileData returns an
    ''' array whose element 0 is cast to FlamesFile and element 1 to Choreography; any other order
    ''' or type makes DirectCast throw. On return Panel1 is enabled and the cue counters point at
    ''' the first cue.
    ''' </summary>
    Private Sub OpenFD_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFD.FileOk
        OpenFile = True
        Dim sr As StreamReader = File.OpenText(OpenFD.FileName)

        Dim str As String = sr.ReadToEnd()
        sr.Close()
        Panel1.Visible = True
        Dim returnedObjects() As Object
        returnedObjects = pControler.getFlameFileData(OpenFD.FileName)
        FF = DirectCast((returnedObjects(0)), FlamesFile)
        ' A file of type Lights cannot open the seconds count window.
        If FF.FFType = "Lights" Then
            SecondsCountToolStripMenuItem.Enabled = False
        Else
            SecondsCountToolStripMenuItem.Enabled = True
        End If
        Chor = DirectCast((returnedObjects(1)), Choreography)

        Me.Text = "RenriRex - " + FF.FFShowName 'Aparece en la barra de titulo

        LTitle.Text = FF.FFShowName
        LDate.Text = FF.FFSaveDate
        TBTimeBefore.Text = FF.FFTimeBeforeStarting
        GroupBox3.Enabled = True
        TBTimeBefore.Enabled = True
        BPause.Enabled = False
        BFire.Enabled = False
        PBMinimize.ImageLocation = Application.StartupPath & "\images\Minimize.gif"
        ' Arming needs music: BSafe is enabled only when the music path stored in the file exists.
        ' Otherwise the user loads one through BLoad, and OpenFMusicD_FileOk enables BSafe on
        ' success.
        If System.IO.File.Exists(FF.FFMusicFile) Then
            TBMusic.Text = FF.FFMusicFile
            player.URL = FF.FFMusicFile
            ' WMP starts media as soon as URL is set by default, so stop right after each URL
            ' keeps it loaded but silent until Play or the show starts it.
            player.Ctlcontrols.stop()
            LState.Text = "Ready"
            LMusicFileName.Text = player.currentMedia.name
            PMusicPlayer.Enabled = True
            player.URL = FF.FFMusicFile
            player.Ctlcontrols.stop()
            player.settings.volume = SlidderVolume.Value
            BSafe.BackColor = Color.Lime
            BSafe.Enabled = True
        Else
            MessageBox.Show("Can not find Music File: '" & FF.FFMusicFile & "'. Please, load the music file.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
            TBMusic.Text = ""
            LState.Text = ""
            player.URL = ""
            LMusicFileName.Text = ""
            PMusicPlayer.Enabled = False
            BSafe.BackColor = Color.LightGreen
            BSafe.Enabled = False
        End If
        DGVFiringCue.BackgroundColor = Color.Red
        Label4.BackColor = Color.Red

        ' Button text is the connection state; only its colour is refreshed here, from the pale
        ' tones set by CloseToolStripMenuItem_Click to the strong ones.
        If BConnection.Text = "Not Connected" Then
            BConnection.BackColor = Color.Red
            BConnection.Enabled = True
        ElseIf (BConnection.Text = "Connected") Then
            BConnection.BackColor = Color.Lime
            BConnection.Enabled = True
        End If

        CueFileToolStripMenuItem.Enabled = True
        ' showDGV1 builds the title strip, showDGVs fills the fired and not fired grids.
        showDGV1()
        showDGVs()
        Panel1.Enabled = True

        ' A result of 1 gets the singular warning and 2 the plural one; any other result shows
        ' nothing.
        If pControler.areFlamesOverMaximumTime(FF) = 1 Then
            MessageBox.Show("Flame Code is being used more than " & FF.FFMaximumSeconds.ToString & " seconds.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf pControler.areFlamesOverMaximumTime(FF) = 2 Then
            MessageBox.Show("Flame Codes are being used more than " & FF.FFMaximumSeconds.ToString & " seconds.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Display starts again at cue 1, the first row of FiringCuesInfo.
        ActFiringCueCount = 1
        CueFired = False
        EndChoreography = False
    End Sub
    ''' <summary>
    ''' Fills DGV with one row whose cells are the column titles and hides the grid's own headers,
    ''' so the row acts as a fixed title strip with the same five columns and widths as the cue
    ''' grids.
    ''' </summary>
    Private Sub showDGV1()
        Dim Tabla As New DataSet
        Dim dc As DataTable
        Dim File As DataRow
        dc = Tabla.Tables.Add("CueTable")

        dc.Columns.Add(New DataColumn("Cue"))
        dc.Columns.Add(New DataColumn("Function"))
        dc.Columns.Add(New DataColumn("Times"))
        dc.Columns.Add(New DataColumn("Duration"))
        dc.Columns.Add(New DataColumn("Name"))

        File = dc.NewRow
        File("Cue") = "Cue"
        File("Function") = "Function"
        File("Times") = "Times"
        File("Duration") = "Duration"
        File("Name") = "Name"
        dc.Rows.Add(File)

        Dim StyleDGV As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        StyleDGV.BackColor = System.Drawing.Color.Beige
        StyleDGV.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Bold)
        DGV.ColumnHeadersDefaultCellStyle = StyleDGV


        ' DataSource is cleared before rebinding so the grid regenerates its columns from the new
        ' table; columns are then set by index 0 to 4, so the table needs at least five.
        DGV.DataSource = Nothing
        DGV.ColumnHeadersVisible = True
        DGV.AllowUserToAddRows = True
        DGV.AllowUserToDeleteRows = True
        DGV.DataSource = Tabla.Tables(0)

        DGV.Columns(0).Width = 40
        DGV.Columns(0).HeaderText = "Cue"
        DGV.Columns(1).Width = 75
        DGV.Columns(1).HeaderText = "Function"
        DGV.Columns(2).Width = 80
        DGV.Columns(2).HeaderText = "Times"
        DGV.Columns(3).Width = 60
        DGV.Columns(3).HeaderText = "Duration"
        DGV.Columns(4).Width = 160
        DGV.Columns(4).HeaderText = "Name"

        ' After binding, headers are hidden and user edits are switched off, so the title row
        ' cannot be changed.
        DGV.ColumnHeadersVisible = False
        DGV.RowHeadersVisible = False
        DGV.AllowUserToAddRows = False
        DGV.AllowUserToOrderColumns = False
        DGV.AllowUserToDeleteRows = False
    End Sub
    ''' <summary>
    ''' Rebinds the fired and not fired grids from FF.getCuesDataSet: element 0 goes to DGVFiredCues
    ''' and element 1 to DGVNotFiredCues, the reverse of how UpdateDGVs reads its first two
    ''' elements. DGVFiringCue is unbound, so after a Stop or a new file no cue shows as firing.
    ''' </summary>
    Private Sub showDGVs()
        Dim Tablas() As DataSet = FF.getCuesDataSet()

        DGVFiringCue.DataSource = Nothing

        ' One style object is shared by both grids; it affects only header cells, which are hidden
        ' again once the columns are set.
        Dim Style As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Style.BackColor = System.Drawing.Color.Beige
        Style.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Bold)
        DGVFiredCues.ColumnHeadersDefaultCellStyle = Style

        DGVFiredCues.DataSource = Nothing
        DGVFiredCues.ColumnHeadersVisible = True
        DGVFiredCues.AllowUserToAddRows = True
        DGVFiredCues.AllowUserToDeleteRows = True
        DGVFiredCues.DataSource = Tablas(0).Tables(0)

        DGVFiredCues.Columns(0).Width = 40
        DGVFiredCues.Columns(0).HeaderText = "Cue"
        DGVFiredCues.Columns(1).Width = 75
        DGVFiredCues.Columns(1).HeaderText = "Function"
        DGVFiredCues.Columns(2).Width = 80
        DGVFiredCues.Columns(2).HeaderText = "Times"
        DGVFiredCues.Columns(3).Width = 60
        DGVFiredCues.Columns(3).HeaderText = "Duration"
        DGVFiredCues.Columns(4).Width = 160
        DGVFiredCues.Columns(4).HeaderText = "Name"

        DGVFiredCues.ColumnHeadersVisible = False
        DGVFiredCues.RowHeadersVisible = False

        DGVNotFiredCues.ColumnHeadersDefaultCellStyle = Style

        DGVNotFiredCues.DataSource = Nothing
        DGVNotFiredCues.ColumnHeadersVisible = True
        DGVNotFiredCues.AllowUserToAddRows = True
        DGVNotFiredCues.AllowUserToDeleteRows = True
        DGVNotFiredCues.DataSource = Tablas(1).Tables(0)

        DGVNotFiredCues.Columns(0).Width = 40
        DGVNotFiredCues.Columns(0).HeaderText = "Cue"
        DGVNotFiredCues.Columns(1).Width = 75
        DGVNotFiredCues.Columns(1).HeaderText = "Function"
        DGVNotFiredCues.Columns(2).Width = 80
        DGVNotFiredCues.Columns(2).HeaderText = "Times"
        DGVNotFiredCues.Columns(3).Width = 60
        DGVNotFiredCues.Columns(3).HeaderText = "Duration"
        DGVNotFiredCues.Columns(4).Width = 160
        DGVNotFiredCues.Columns(4).HeaderText = "Name"

        DGVNotFiredCues.ColumnHeadersVisible = False
        DGVNotFiredCues.RowHeadersVisible = False
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        Close()
    End Sub

    Private Sub CueListToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CueListToolStripMenuItem.Click
        ' The form is shown first and then given FF, so it reads the file currently open.
        CueList.Show()
        CueList.getFlamesFile(FF)
    End Sub


    ''' <summary>
    ''' Only WAV files are offered; the choice is handled by OpenFMusicD_FileOk.
    ''' </summary>
    Private Sub BLoad_Click(sender As System.Object, e As System.EventArgs) Handles BLoad.Click
        OpenFMusicD.FileName = "" 'Limpio el nombre del fichero en la propiedad OpenFileDialog.Filename
        OpenFMusicD.Title = "Open Music File"
        OpenFMusicD.Filter = "WAV File (*.wav)|*.wav"
        OpenFMusicD.ShowDialog() 'Mostramos el diálogo de apertura de ficheros
    End Sub


    ''' <summary>
    ''' Any exception while loading the media shows an error and leaves arming disabled. On success
    ''' the preview is reset to stopped at position 0 and BSafe is enabled.
    ''' </summary>
    Private Sub OpenFMusicD_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFMusicD.FileOk
        Try
            player.URL = OpenFMusicD.FileName
            player.Ctlcontrols.stop()
            player.settings.volume = SlidderVolume.Value
            TBMusic.Text = OpenFMusicD.FileName
            LState.Text = "Ready"
            LMusicFileName.Text = player.currentMedia.name
            PMusicPlayer.Enabled = True
            Timer1.Stop()
            PlayerImages("Stop")
            SlidderTack.Value = 0
            BSafe.BackColor = Color.Lime
            BSafe.Enabled = True
        Catch ex As Exception
            MessageBox.Show("Some error occur so can't play media", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            BSafe.BackColor = Color.LightGreen
            BSafe.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Timer1 at 1000 ms moves the preview slider one second per tick; BLoad stays disabled until
    ''' Stop or the end of the preview, so the music file cannot change while it plays.
    ''' </summary>
    Private Sub PBPlay_Click(sender As System.Object, e As System.EventArgs) Handles PBPlay.Click
        player.Ctlcontrols.play()
        LState.Text = "Playing"
        Timer1.Interval = 1000
        Timer1.Start()
        LTimeRemaining.Text = "00:00"
        PlayerImages("Play")
        BLoad.Enabled = False
    End Sub

    ''' <summary>
    ''' Timer1 keeps running, but TimerEventProcessor does not advance the slider while the player
    ''' reports Paused.
    ''' </summary>
    Private Sub PBPause_Click(sender As System.Object, e As System.EventArgs) Handles PBPause.Click
        player.Ctlcontrols.pause()
        LState.Text = "Paused"
        PlayerImages("Pause")
    End Sub

    ''' <summary>
    ''' Counters are reset so the next Play starts the slider from 0.
    ''' </summary>
    Private Sub PBStop_Click(sender As System.Object, e As System.EventArgs) Handles PBStop.Click
        player.Ctlcontrols.stop()
        LState.Text = "Stopped"
        SlidderTack.Value = 0
        mins = 0
        secs = 0
        time = 0
        PlayerImages("Stop")
        BLoad.Enabled = True

    End Sub

    ''' <summary>
    ''' player.settings.mute is a Boolean, so CInt gives 0 when mute is off. With volume 100 and
    ''' mute off, 100 differs from 0 and the volume drops to 0; the next click finds 0 equal to 0
    ''' and sets 20, not the earlier volume or the slider's value.
    ''' </summary>
    Private Sub PBSound_Click(sender As System.Object, e As System.EventArgs) Handles PBSound.Click
        If player.settings.volume = CInt(player.settings.mute) Then 'comprobamos si hay sonido
            player.settings.volume = 20 'cambiamos el estado
            PBSound.ImageLocation = Application.StartupPath() & "\images\Player\Sound.bmp" 'cambiamos la imagen
        Else
            player.settings.volume = CInt(player.settings.mute)
            PBSound.ImageLocation = Application.StartupPath() & "\images\Player\Mute.bmp" 'cambiamos la imagen
        End If
    End Sub
    ''' <summary>
    ''' Shows the pressed image only on the button for the given state and the normal image on the
    ''' other two; any other state string leaves the images as they are.
    ''' </summary>
    Private Sub PlayerImages(ByVal state As String)
        Select Case state
            Case "Play"
                PBPlay.ImageLocation = Application.StartupPath() & "\images\Player\PlayPressed.bmp"
                PBPause.ImageLocation = Application.StartupPath() & "\images\Player\Pause.bmp"
                PBStop.ImageLocation = Application.StartupPath() & "\images\Player\Stop.bmp"
            Case "Pause"
                PBPlay.ImageLocation = Application.StartupPath() & "\images\Player\Play.bmp"
                PBPause.ImageLocation = Application.StartupPath() & "\images\Player\PausePressed.bmp"
                PBStop.ImageLocation = Application.StartupPath() & "\images\Player\Stop.bmp"
            Case "Stop"
                PBPlay.ImageLocation = Application.StartupPath() & "\images\Player\Play.bmp"
                PBPause.ImageLocation = Application.StartupPath() & "\images\Player\Pause.bmp"
                PBStop.ImageLocation = Application.StartupPath() & "\images\Player\StopPressed.bmp"
        End Select
    End Sub

    Private Sub SlidderVolume_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        player.settings.volume = SlidderVolume.Value
    End Sub


    ''' <summary>
    ''' The slider value is used as seconds; time is updated too so the next Timer1 tick continues
    ''' from the dragged point.
    ''' </summary>
    Private Sub SlidderTrack_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        time = SlidderTack.Value
        player.Ctlcontrols.currentPosition = time
    End Sub

    ''' <summary>
    ''' Clears the loaded show from the display, returns BSafe to Safe, disables Fire, Pause and the
    ''' connection button, and disables Panel1, so nothing can run until OpenFD_FileOk enables it
    ''' again.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        LTitle.Text = ""
        LDate.Text = ""
        TBMusic.Text = ""
        LMusicFileName.Text = ""
        LState.Text = ""
        LTimeRemaining.Text = ""
        TBTimeBefore.Text = ""
        DGVNotFiredCues.DataSource = Nothing
        DGV.DataSource = Nothing
        DGVFiredCues.DataSource = Nothing
        DGVFiringCue.BackgroundColor = Color.Salmon
        DGVFiringCue.BackgroundColor = Color.Salmon
        Label4.BackColor = Color.Salmon
        If BSafe.Text = "Armed" Then
            BSafe.Text = "Safe"
            BSafe.BackColor = Color.LightGreen
        ElseIf BSafe.Text = "Safe" Then
            BSafe.BackColor = Color.LightGreen
        End If
        BFire.Enabled = False
        BFire.BackColor = Color.Salmon

        BPause.Enabled = False
        BPause.ForeColor = Color.Black
        If BConnection.Text = "Not Connected" Then
            BConnection.BackColor = Color.Salmon
        ElseIf BConnection.Text = "Connected" Then
            BConnection.BackColor = Color.LightGreen
        End If
        BConnection.Enabled = False
        PBMinimize.ImageLocation = Application.StartupPath & "\images\MinimizeDisabled.gif"
        Panel1.Enabled = False
        Me.Text = "RenriRex"
    End Sub

    Private Sub SecondsCountToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SecondsCountToolStripMenuItem.Click
        ' The form is shown first and then given FF and pControler.
        SecondsCount.Show()
        SecondsCount.getFlamesFile(FF, pControler)
    End Sub

    ''' <summary>
    ''' TimeSource and ShotClock declare locals with some of these names, so inside those methods
    ''' the names refer to the locals.
    ''' </summary>
    Dim NCtimeLeft As Integer
    Dim NCminutes As Integer
    Dim NCseconds As Integer
    Dim NCmilliseconds As Integer
    Dim NCmillisecondsD As Double
    Dim NCmillisOut As String
    Dim NCsecondsOut As String
    Dim NCminsOut As String

    Dim CDtimeLeft As Integer
    Dim CDminutes As Integer
    Dim CDseconds As Integer
    Dim CDmilliseconds As Integer
    Dim CDmillisecondsD As Double
    Dim CDmillisOut As String
    Dim CDsecondsOut As String
    Dim CDminsOut As String

    Dim NCPMtimeLeft As Integer
    Dim NCPMminutes As Integer
    Dim NCPMseconds As Integer
    Dim NCPMmilliseconds As Integer
    Dim NCPMmillisecondsD As Double
    Dim NCPMmillisOut As String
    Dim NCPMsecondsOut As String
    Dim NCPMminsOut As String
    ''' <summary>
    ''' Cue timing offset in hundredths of a second, changed in steps of 10 by
    ''' LTimeOffset_MouseClick and kept between -200 and 200. ShotClock multiplies it by 10 and adds
    ''' it to the position in milliseconds, so 50 makes every cue fire 500 ms earlier against the
    ''' music.
    ''' </summary>
    Dim NCPlusMinus As Integer = 0

    ''' <summary>
    ''' Drives the show in two phases chosen by StartMusic. Before the music, each 1000 ms tick
    ''' counts down through RemainingClock and keeps the first row of FiringCuesInfo as the current
    ''' cue; RemainingClock sets StartMusic and shortens the interval once the countdown passes
    ''' zero. After that each tick refreshes the clocks and lets ShotClock fire any due cue.
    ''' </summary>
    Private Sub TFiringFlames_Tick(sender As Object, e As System.EventArgs) Handles TFiringFlames.Tick
        If StartMusic = True Then
            TimeSource()
            RemainingClockCD()
            ShotClock()
            TimeOffset()
            ' When the media ends or is stopped, the buttons go back to the Fire state and BSafe
            ' can be used again.
            If player.status = "Stopped" Then
                BFire.Text = "Fire"
                BFire.BackColor = Color.Red
                BPause.ForeColor = Color.Black
                BPause.Enabled = False
                LState.Text = "Stopped"
                BSafe.BackColor = Color.Red
                BSafe.Enabled = True
            End If
        Else
            RemainingClock()
            ActFiringCue(0) = FiringCuesInfo(1, 0)
            ActFiringCue(1) = FiringCuesInfo(1, 1)
            CueFired = False
        End If
    End Sub

    ''' <summary>
    ''' Parts of the pre-music countdown, filled by RemainingClock from countdownBS.
    ''' </summary>
    Dim CDBseconds As Integer
    Dim CDBminutes As Integer
    Dim CDBhours As Integer
    ''' <summary>
    ''' Shows the raw player position as 00:mm:ss.hh in LTimeSource.
    ''' </summary>
    Private Sub TimeSource()
        Dim hundredthsOut As String
        Dim secondsOut As String
        Dim minsOut As String
        ' currentPosition is in seconds; times 1000 gives milliseconds, and the Double is rounded
        ' when stored in the Integer.
        NCmillisecondsD = player.Ctlcontrols.currentPosition
        NCmillisecondsD = NCmillisecondsD * 1000
        Dim NCmilliseconds As Integer = NCmillisecondsD
        ' A negative value is shown by its size, without a sign.
        If NCmilliseconds < 0 Then
            NCmilliseconds = NCmilliseconds * -1
        End If
        ' For 83.456 seconds, 83456 ms gives Int(83.456) Mod 60 = 23 seconds, Int(83456 / 60000) =
        ' 1 minute and 456 \ 10 = 45 hundredths, shown as 00:01:23.45.
        Dim NCseconds As Integer = Int(NCmilliseconds / 1000) Mod 60
        Dim NCminutes As Integer = Int(NCmilliseconds / 60000)
        Dim NChundredths As Integer = (NCmilliseconds Mod 1000) \ 10
        ' Each part is padded to two digits; minutes of 100 or more print in full.
        If NCseconds >= 0 And NCseconds <= 9 Then
            secondsOut = "0" & NCseconds.ToString
        Else
            secondsOut = NCseconds.ToString
        End If
        If NCminutes >= 0 And NCminutes <= 9 Then
            minsOut = "0" & NCminutes.ToString
        Else
            minsOut = NCminutes.ToString
        End If
        If NChundredths >= 0 And NChundredths <= 9 Then
            hundredthsOut = "0" & NChundredths.ToString
        Else
            hundredthsOut = NChundredths.ToString
        End If
        If Me.NCseconds > 59 Then
            secondsOut = NCseconds - 60
            minsOut = NCminutes + 1
        End If
        LTimeSource.Text = "00:" & minsOut & ":" & secondsOut & "." & hundredthsOut
    End Sub

    ''' <summary>
    ''' Same formatting as TimeSource, applied to duration minus position: a 200 second track at
    ''' 83.456 seconds leaves 116544 ms and shows 00:01:56.54.
    ''' </summary>
    Private Sub RemainingClockCD()
        Dim hundredthsOut As String
        Dim secondsOut As String
        Dim minsOut As String
        CDmillisecondsD = player.currentMedia.duration - player.Ctlcontrols.currentPosition
        CDmillisecondsD = CDmillisecondsD * 1000
        Dim remainingMilliseconds As Integer = CDmillisecondsD
        If remainingMilliseconds < 0 Then
            remainingMilliseconds = remainingMilliseconds * -1
        End If
        Dim remainingSeconds As Integer = Int(remainingMilliseconds / 1000) Mod 60
        Dim remainingMinutes As Integer = Int(remainingMilliseconds / 60000)
        Dim remainingHundredths As Integer = (remainingMilliseconds Mod 1000) \ 10
        If remainingSeconds >= 0 And remainingSeconds <= 9 Then
            secondsOut = "0" & remainingSeconds.ToString
        Else
            secondsOut = remainingSeconds.ToString
        End If
        If remainingMinutes >= 0 And remainingMinutes <= 9 Then
            minsOut = "0" & remainingMinutes.ToString
        Else
            minsOut = remainingMinutes.ToString
        End If
        If remainingHundredths >= 0 And remainingHundredths <= 9 Then
            hundredthsOut = "0" & remainingHundredths.ToString
        Else
            hundredthsOut = remainingHundredths.ToString
        End If
        If NCseconds > 59 Then
            secondsOut = remainingSeconds - 60
            minsOut = remainingMinutes + 1
        End If
        LRemaining.Text = "00:" & minsOut & ":" & secondsOut & "." & hundredthsOut
    End Sub

    ''' <summary>
    ''' Fires due cues and shows the offset-adjusted time. Only the cue at ActFiringCueMsgCount is
    ''' compared, and fireChoreographyFlames advances that index by one, so cues due at the same
    ''' moment go out on consecutive ticks. A Nothing entry in cues marks the end: the first time it
    ''' is met, the display moves past the last cue, the grids are rebuilt and EndChoreography stops
    ''' this from repeating.
    ''' </summary>
    Private Sub ShotClock()
        Dim hundredthsOut As String
        Dim secondsOut As String
        Dim minsOut As String
        NCPMmillisecondsD = player.Ctlcontrols.currentPosition
        NCPMmillisecondsD = NCPMmillisecondsD * 1000
        ' A position of 10.000 seconds with NCPlusMinus at 50 gives 10000 + 500 = 10500 ms, so a
        ' cue with CFTime 10400 is already due.
        NCPMmillisecondsD = NCPMmillisecondsD + (NCPlusMinus * 10)
        Dim NCPMmilliseconds As Integer = NCPMmillisecondsD
        Dim cuef As CueFiring = cues(ActFiringCueMsgCount)
        If Not cuef Is Nothing Then
            If NCPMmilliseconds >= cuef.CFTime Then
                fireChoreographyFlames()
            End If
        Else
            If EndChoreography = False Then
                ActFiringCue(0) = "0"
                ActFiringCue(1) = ""
                ActFiringCueCount = ActFiringCueCount + 1
                Dim tablas() As DataSet = FF.getCuesDataSetsFiring(ActFiringCueCount)
                UpdateDGVs(tablas)
                EndChoreography = True
            End If
        End If
        ' The display value is taken again from the Double before the sign is dropped, so an
        ' offset of -200 at 0.5 seconds gives -1500 ms and shows 00:00:01.50.
        NCPMmilliseconds = NCPMmillisecondsD
        If NCPMmilliseconds < 0 Then
            NCPMmilliseconds = NCPMmilliseconds * -1
        End If
        Dim NCPMseconds As Integer = Int(NCPMmilliseconds / 1000) Mod 60
        Dim NCPMminutes As Integer = Int(NCPMmilliseconds / 60000)
        Dim NCPMhundredths As Integer = (NCPMmilliseconds Mod 1000) \ 10

        If NCPMseconds >= 0 And NCPMseconds <= 9 Then
            secondsOut = "0" & NCPMseconds.ToString
        Else
            secondsOut = NCPMseconds.ToString
        End If
        If NCPMminutes >= 0 And NCPMminutes <= 9 Then
            minsOut = "0" & NCPMminutes.ToString
        Else
            minsOut = NCPMminutes.ToString
        End If
        If NCPMhundredths >= 0 And NCPMhundredths <= 9 Then
            hundredthsOut = "0" & NCPMhundredths.ToString
        Else
            hundredthsOut = NCPMhundredths.ToString
        End If

        If NCseconds > 59 Then
            secondsOut = NCPMseconds - 60
            minsOut = NCPMminutes + 1
        End If
        Me.LShotClock.Text = "00:" & minsOut & ":" & secondsOut & "." & hundredthsOut
    End Sub


    ''' <summary>
    ''' Sends at most one cue message per call. While playerPlaying is False the call only checks
    ''' whether the player reports Playing and sets the flag, so the first due cue goes out on a
    ''' later tick. Once playing, the message at ActFiringCueMsgCount is sent when connected, and
    ''' that index moves on by one whether or not it was sent.
    ''' </summary>
    Private Sub fireChoreographyFlames()
        If playerPlaying = False Then
            If player.status.Contains("Playing") Then
                playerPlaying = True
            Else
                playerPlaying = False
            End If
        ElseIf EndChoreography = False Then
            Dim cuef As CueFiring = cues(ActFiringCueMsgCount)
            If Not cuef Is Nothing Then
                ' Without a connection the show still advances through the cues and grids; only
                ' the message is left out.
                If BConnection.Text = "Connected" Then
                    pCommPortCon.FireCue(cuef.CFMsg)
                End If
                ' ActFiringCueCount and the grids move on only for messages that are not stop
                ' messages, or whose name contains _Start, so a plain stop message leaves the
                ' displayed cue as it is. The grids are rebuilt for the current count before it is
                ' increased, and ActFiringCue then takes columns 0 and 1 of the next row of
                ' FiringCuesInfo.
                If cues(ActFiringCueMsgCount).CFstop = False Or cues(ActFiringCueMsgCount).CFName.Contains("_Start") Then
                    Dim tablas() As DataSet = FF.getCuesDataSetsFiring(ActFiringCueCount)
                    UpdateDGVs(tablas)
                    ActFiringCueCount = ActFiringCueCount + 1
                    ActFiringCue(0) = FiringCuesInfo(ActFiringCueCount, 0)
                    ActFiringCue(1) = FiringCuesInfo(ActFiringCueCount, 1)
                End If
                ActFiringCueMsgCount = ActFiringCueMsgCount + 1
                cuef = cues(ActFiringCueMsgCount)
                If Not cuef Is Nothing Then
                End If
            End If
        End If
    End Sub
    Private Sub TimeOffset()

    End Sub

    ''' <summary>
    ''' Shows the countdown before the music and starts the music when it runs out. With countdownBS
    ''' at 3 the ticks show -00:00:03.00, -00:00:02.00, -00:00:01.00 and then 00:00:00.00, the tick
    ''' on which countdownBS becomes -1 and play starts.
    ''' </summary>
    Private Sub RemainingClock()
        Dim secondsOut As String
        Dim minutesOut As String
        Dim hoursOut As String
        ' The label reads hh:mm:ss with a fixed ".00". With 75 seconds left it shows -00:01:15.00.
        CDBseconds = countdownBS Mod 60
        CDBminutes = Int(countdownBS / 60)
        CDBhours = CDBminutes / 60
        If CDBseconds > 59 Then
            CDBseconds = CDBseconds - 60
            CDBminutes = CDBminutes + 1
        End If
        If CDBseconds >= 0 And CDBseconds <= 9 Then
            secondsOut = "0" & CDBseconds.ToString
        Else
            secondsOut = CDBseconds.ToString
        End If
        If CDBminutes >= 0 And CDBminutes <= 9 Then
            minutesOut = "0" & CDBminutes.ToString
        Else
            minutesOut = CDBminutes.ToString
        End If
        If CDBhours >= 0 And CDBhours <= 9 Then
            hoursOut = "0" & CDBhours.ToString
        Else
            hoursOut = CDBhours.ToString
        End If

        ' The count is lowered after it is formatted, so the label shows the value from before
        ' this tick.
        countdownBS = countdownBS - 1
        ' Only the zero reading drops the leading minus.
        If hoursOut = "00" And minutesOut = "00" And secondsOut = "00" Then
            LRemaining.Text = hoursOut + ":" + minutesOut + ":" + secondsOut + ".00"
        Else
            LRemaining.Text = "-" + hoursOut + ":" + minutesOut + ":" + secondsOut + ".00"
        End If
        If countdownBS < 0 Then
            player.Ctlcontrols.play()
            ' If the player does not yet report Playing, fireChoreographyFlames keeps checking on
            ' later ticks before any cue is fired.
            If player.status.Contains("Playing") Then
                playerPlaying = True
            Else
                playerPlaying = False
            End If
            LState.Text = "Playing"
            StartMusic = True
            ' This switches from the 1000 ms countdown pace to the shortest interval, so cue times
            ' are checked as often as the Windows Forms timer allows from the moment the music
            ' starts.
            TFiringFlames.Interval = 1
            ActFiringCueMsgCount = 1
        End If


    End Sub

    ''' <summary>
    ''' Moves the preview slider once per 1000 ms Timer1 tick while the player is neither stopped
    ''' nor paused. During a show, with StartMusic True, the slider is parked at 0 out of 10 and the
    ''' position text is hidden; otherwise the player's currentPositionString is shown in
    ''' LTimeRemaining.
    ''' </summary>
    Public Sub TimerEventProcessor(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        If player.status = "Stopped" Or player.status = "Paused" Then
        Else
            If StartMusic = True Then
                SlidderTack.Maximum = 10
                SlidderTack.Value = 0
            Else
                ' There is one step per 1000 ms tick, so time counts seconds of preview playback.
                ' Reaching the slider maximum ends the preview, and so does the step past a slider
                ' dragged to its end.
                time = time + 1
                SlidderTack.Value = Math.Min(time, SlidderTack.Maximum)
                If time >= SlidderTack.Maximum Then
                    Timer1.Stop()
                    time = 0
                    SlidderTack.Value = 0
                    LTimeRemaining.Text = "00:00"
                    PlayerImages("Stop")
                    BLoad.Enabled = True
                End If
                ' A duration of 0, as while the media is still loading, keeps the slider range at
                ' 10 seconds; otherwise the range becomes the duration in seconds.
                If player.currentMedia.duration = 0 Then
                    SlidderTack.Maximum = 10
                Else
                    SlidderTack.Maximum = player.currentMedia.duration
                End If

            End If
        End If
        Dim s As String = player.Ctlcontrols.currentPositionString
        If Not StartMusic = True Then
            LTimeRemaining.Text = s
            LTimeRemaining.Visible = True
        Else
            LTimeRemaining.Visible = False
        End If

        Dim x As Double
        x = player.currentMedia.duration - player.Ctlcontrols.currentPosition
        x = Math.Floor(x)

        Dim nsecs As Integer
        Dim nmins As Integer
        nsecs = player.Ctlcontrols.currentPosition
        secs = nsecs
        Dim secondsout As String = secs
        Dim minsOut As String = secs
        If secs >= 60 Then
            mins = time / 60
            nmins = 60 * mins
            secs = time - nmins
        End If
        If secs >= 0 And secs <= 9 Then
            secondsout = "0" & secs.ToString
        Else
            secondsout = secs.ToString
        End If
        If mins >= 0 And mins <= 9 Then
            minsOut = "0" & mins.ToString
        Else
            minsOut = mins.ToString
        End If
    End Sub


    ''' <summary>
    ''' Toggles between Safe and Armed. Arming checks TBTimeBefore, locks the connection button,
    ''' music player, time field and menu, stores the seconds before starting in FF, and loads
    ''' FiringCuesInfo and cues; the firing code reads these, so BFire is enabled only here.
    ''' Disarming unlocks the same controls and clears playerPlaying.
    ''' </summary>
    Private Sub BSafe_Click(sender As System.Object, e As System.EventArgs) Handles BSafe.Click
        If BSafe.Text = "Safe" Then
            Try
                ' Assigning the text to an Integer throws on text that is not a number, which the
                ' Catch turns into a message; the value itself is not kept.
                Dim a As Integer = TBTimeBefore.Text
            Catch ex As Exception
                MessageBox.Show("Seconds Before starting must be a number.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            ' Arming without a connection is allowed: PWarning is shown and the show runs without
            ' messages, since the firing code tests BConnection.Text before each send.
            If BConnection.Text = "Not Connected" Then
                BConnection.BackColor = Color.Salmon
                PWarning.Visible = True
            Else
                BConnection.BackColor = Color.LightGreen
                PWarning.Visible = False
            End If
            BConnection.Enabled = False
            BSafe.Text = "Armed"
            BSafe.BackColor = Color.Red
            BFire.BackColor = Color.Red
            BFire.Enabled = True
            PMusicPlayer.Enabled = False
            GroupBox3.Enabled = False
            TBTimeBefore.Enabled = False
            FF.FFTimeBeforeStarting = TBTimeBefore.Text
            FiringCuesInfo = FF.getCues()
            cues = Chor.ChorCues
            MenuStrip1.Enabled = False
        ElseIf BSafe.Text = "Armed" Then
            If BConnection.Text = "Connected" Then
                BConnection.BackColor = Color.Lime
            Else : BConnection.BackColor = Color.Red
            End If
            BConnection.Enabled = True
            BSafe.Text = "Safe"
            BSafe.BackColor = Color.Lime
            BFire.BackColor = Color.Salmon
            BFire.Enabled = False
            PMusicPlayer.Enabled = True
            GroupBox3.Enabled = True
            TBTimeBefore.Enabled = True
            PWarning.Visible = False
            playerPlaying = False
            MenuStrip1.Enabled = True
        End If
    End Sub

    Dim CueFired As Boolean = False
    ''' <summary>
    ''' Fire starts or resumes the show and Stop ends it. TCommCon is stopped while the show runs,
    ''' so its check cannot call BConnection_Click in the middle of a show, and Stop restarts it
    ''' only when connected.
    ''' </summary>
    Private Sub BFire_Click(sender As System.Object, e As System.EventArgs) Handles BFire.Click
        If BFire.Text = "Fire" Then
            TCommCon.Stop()
            BFire.Text = "Stop"
            BFire.BackColor = Color.Lime
            BPause.ForeColor = Color.Black
            BPause.Enabled = True
            BSafe.BackColor = Color.Salmon
            BSafe.Enabled = False
            DGVNotFiredCues.ScrollBars = ScrollBars.None
            ' Resuming keeps the countdown value and the cue indexes, where a fresh Fire reloads
            ' countdownBS from the file, clears StartMusic and rewinds the displayed cue.
            If paused Then
                If StartMusic = True Then
                    ' Resuming after the music started sets TChoreography's interval to the time
                    ' left to the next cue before play continues; TFiringFlames kept running
                    ' through the pause.
                    arrangeChorTimerIncrement()
                    player.Ctlcontrols.play()
                    paused = False
                Else
                    TFiringFlames.Interval = 1000
                    TFiringFlames.Start()
                    paused = False
                End If
            Else
                TFiringFlames.Interval = 1000
                TFiringFlames.Start()
                ' The stored seconds before starting become the countdown; the first tick shows
                ' them in full.
                countdownBS = FF.FFTimeBeforeStarting
                LShotClock.Text = "00:00:00.00"
                StartMusic = False
                EndChoreography = False
                ActFiringCueCount = 1
            End If
        ElseIf BFire.Text = "Stop" Then
            If BConnection.Text = "Connected" Then
                TCommCon.Interval = 1000
                TCommCon.Start()
            End If
            ' Stop rewinds the displayed cue to 1 and rebuilds the grids from the file, and hands
            ' the preview slider back to the music player. The message index is rewound when the
            ' next countdown ends.
            EndChoreography = False
            ActFiringCueCount = 1
            StartMusic = False
            BFire.Text = "Fire"
            BFire.BackColor = Color.Red
            BPause.ForeColor = Color.Black
            BPause.Enabled = False
            LState.Text = "Stopped"
            BSafe.BackColor = Color.Red
            BSafe.Enabled = True
            TFiringFlames.Stop()
            TFiringFlames.Stop()
            player.Ctlcontrols.stop()
            LShotClock.Text = "00:00:00.00"
            LRemaining.Text = "00:00:00.00"
            LTimeSource.Text = "00:00:00.00"
            ' showDGVs rebuilds the grids from the file, undoing the fired and firing state shown
            ' during the run.
            showDGVs()
            DGVNotFiredCues.ScrollBars = ScrollBars.Vertical
        End If
    End Sub
    ''' <summary>
    ''' Sets TChoreography's interval to the gap between the player position and the next cue. At
    ''' 12.3 seconds with the next cue at CFTime 15000, incr is 12300 and the interval becomes 2700
    ''' ms; for a cue already passed the size of the gap is used instead.
    ''' </summary>
    Private Sub arrangeChorTimerIncrement()
        Dim cuenext As CueFiring = cues(ActFiringCueMsgCount)
        ' After the last cue there is no next one to wait for.
        If cuenext Is Nothing Then Exit Sub
        Dim incr As Integer = CInt(player.Ctlcontrols.currentPosition * 1000)
        Dim increm As Integer
        If incr > cuenext.CFTime Then
            increm = incr - cuenext.CFTime
        Else
            increm = cuenext.CFTime - incr
        End If
        TChoreography.Interval = increm
    End Sub

    Dim paused As Boolean = False
    ''' <summary>
    ''' Sets BFire back to Fire and paused to True, so the next BFire click resumes rather than
    ''' restarts. During the countdown TFiringFlames stops and countdownBS keeps its value; during
    ''' the music only the player is paused.
    ''' </summary>
    Private Sub BPause_Click(sender As System.Object, e As System.EventArgs) Handles BPause.Click
        If StartMusic = True Then
            BPause.ForeColor = Color.Orange
            BFire.Text = "Fire"
            BFire.BackColor = Color.Red
            player.Ctlcontrols.pause()
            LState.Text = "Paused"
            paused = True
        Else
            BPause.ForeColor = Color.Orange
            BFire.Text = "Fire"
            BFire.BackColor = Color.Red
            LState.Text = "Paused"
            paused = True
            TFiringFlames.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Int accepts numeric text and drops any fraction, so 2.7 passes as 2; other text shows a
    ''' message. A value of 0 is replaced by 1 so the countdown lasts at least one second, and
    ''' setting the text raises this handler again, which then finds 1 and stops.
    ''' </summary>
    Private Sub TBTimeBefore_TextChanged(sender As System.Object, e As System.EventArgs) Handles TBTimeBefore.TextChanged
        If Not TBTimeBefore.Text = "" Or Not TBTimeBefore.Text = Nothing Then
            Dim timebeforestart As Integer
            Try
                timebeforestart = Int(TBTimeBefore.Text)
            Catch ex As Exception
                MessageBox.Show("Please, introduce a number.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try
            If timebeforestart = 0 Then
                TBTimeBefore.Text = "1"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Becomes True once the player has reported Playing during a show; no cue is fired before
    ''' that.
    ''' </summary>
    Dim playerPlaying As Boolean
    ''' <summary>
    ''' Rows are indexed by ActFiringCueCount, starting at 1; columns 0 and 1 are copied into
    ''' ActFiringCue.
    ''' </summary>
    Dim FiringCuesInfo(,) As String
    ''' <summary>
    ''' Index of the next message in cues, starting at 1; RemainingClock rewinds it to 1 when the
    ''' music starts.
    ''' </summary>
    Dim ActFiringCueMsgCount As Integer = 1

    Private Sub AboutRenriRexToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboutRenriRexToolStripMenuItem.Click
        ' This form stays disabled while About1 is shown.
        About1.Show()
        Me.Enabled = False
    End Sub
    Dim position As Integer = 0
    ''' <summary>
    ''' The left button adds 10 hundredths and the right button takes 10 away, stopping at 200 and
    ''' -200; since the value starts at 0 and moves in tens, it always lands exactly on those
    ''' limits.
    ''' </summary>
    Private Sub LTimeOffset_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles LTimeOffset.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If NCPlusMinus <> 200 Then
                NCPlusMinus = NCPlusMinus + 10
            End If
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            If NCPlusMinus <> -200 Then
                NCPlusMinus = NCPlusMinus - 10
            End If
        End If
        Dim hundredthsOut As String
        Dim secondsOut As String
        ' An offset of -150 shows as -00:00:01.50.
        Dim offset As Integer = NCPlusMinus
        If offset < 0 Then
            offset = offset * -1
        End If
        Dim offsetSeconds As Integer = Int(offset / 100) Mod 60
        Dim offsetHundredths As Integer
        ' Two whole seconds is the 200 limit, so the hundredths are 00.
        If offsetSeconds = 2 Then
            offsetHundredths = 0
        Else
            offsetHundredths = offset Mod 100
        End If
        If offsetSeconds >= 0 And offsetSeconds <= 9 Then
            secondsOut = "0" & offsetSeconds.ToString
        Else
            secondsOut = offsetSeconds.ToString
        End If
        If offsetHundredths >= 0 And offsetHundredths <= 9 Then
            hundredthsOut = "0" & offsetHundredths.ToString
        Else
            hundredthsOut = offsetHundredths.ToString
        End If
        If NCseconds > 59 Then
            secondsOut = offsetSeconds - 60
        End If
        ' The size of the offset is formatted, and a negative offset gets a leading minus here.
        If NCPlusMinus < 0 Then
            LTimeOffset.Text = "-00:00:" + secondsOut + "." + hundredthsOut
        Else
            LTimeOffset.Text = "00:00:" + secondsOut + "." + hundredthsOut
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the three show grids from dss: element 0 to DGVNotFiredCues, 1 to DGVFiringCue and 2
    ''' to DGVFiredCues. A Nothing element leaves that grid empty. The firing grid's first row is
    ''' painted red with white text, so a dss(1) that is not Nothing must hold at least one row.
    ''' </summary>
    Private Sub UpdateDGVs(ByVal dss() As DataSet)
        Dim Style As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Style.BackColor = System.Drawing.Color.Beige
        Style.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Bold)
        DGVNotFiredCues.ColumnHeadersDefaultCellStyle = Style
        DGVNotFiredCues.DataSource = Nothing
        DGVNotFiredCues.ColumnHeadersVisible = True
        DGVNotFiredCues.AllowUserToAddRows = True
        DGVNotFiredCues.AllowUserToDeleteRows = True
        If dss(0) Is Nothing Then
            DGVNotFiredCues.DataSource = Nothing
        Else
            DGVNotFiredCues.DataSource = dss(0).Tables(0)

            DGVNotFiredCues.Columns(0).Width = 40
            DGVNotFiredCues.Columns(0).HeaderText = "Cue"
            DGVNotFiredCues.Columns(1).Width = 75
            DGVNotFiredCues.Columns(1).HeaderText = "Function"
            DGVNotFiredCues.Columns(2).Width = 80
            DGVNotFiredCues.Columns(2).HeaderText = "Times"
            DGVNotFiredCues.Columns(3).Width = 60
            DGVNotFiredCues.Columns(3).HeaderText = "Duration"
            DGVNotFiredCues.Columns(4).Width = 160
            DGVNotFiredCues.Columns(4).HeaderText = "Name"

            DGVNotFiredCues.ColumnHeadersVisible = False
            DGVNotFiredCues.RowHeadersVisible = False
        End If

        DGVFiringCue.ColumnHeadersDefaultCellStyle = Style
        DGVFiringCue.DataSource = Nothing
        DGVFiringCue.ColumnHeadersVisible = True
        DGVFiringCue.AllowUserToAddRows = True
        DGVFiringCue.AllowUserToDeleteRows = True
        If dss(1) Is Nothing Then
            DGVFiringCue.DataSource = Nothing
        Else
            DGVFiringCue.DataSource = dss(1).Tables(0)


            DGVFiringCue.Columns(0).Width = 40
            DGVFiringCue.Columns(0).HeaderText = "Cue"
            DGVFiringCue.Columns(1).Width = 75
            DGVFiringCue.Columns(1).HeaderText = "Function"
            DGVFiringCue.Columns(2).Width = 80
            DGVFiringCue.Columns(2).HeaderText = "Times"
            DGVFiringCue.Columns(3).Width = 60
            DGVFiringCue.Columns(3).HeaderText = "Duration"
            DGVFiringCue.Columns(4).Width = 160
            DGVFiringCue.Columns(4).HeaderText = "Name"

            DGVFiringCue.ColumnHeadersVisible = False
            DGVFiringCue.RowHeadersVisible = False

            DGVFiringCue.Rows(0).Cells(0).Style.BackColor = Color.Red
            DGVFiringCue.Rows(0).Cells(0).Style.ForeColor = Color.White
            DGVFiringCue.Rows(0).Cells(1).Style.BackColor = Color.Red
            DGVFiringCue.Rows(0).Cells(1).Style.ForeColor = Color.White
            DGVFiringCue.Rows(0).Cells(2).Style.BackColor = Color.Red
            DGVFiringCue.Rows(0).Cells(2).Style.ForeColor = Color.White
            DGVFiringCue.Rows(0).Cells(3).Style.BackColor = Color.Red
            DGVFiringCue.Rows(0).Cells(3).Style.ForeColor = Color.White
            DGVFiringCue.Rows(0).Cells(4).Style.BackColor = Color.Red
            DGVFiringCue.Rows(0).Cells(4).Style.ForeColor = Color.White
        End If

        DGVFiredCues.ColumnHeadersDefaultCellStyle = Style
        DGVFiredCues.DataSource = Nothing
        DGVFiredCues.ColumnHeadersVisible = True
        DGVFiredCues.AllowUserToAddRows = True
        DGVFiredCues.AllowUserToDeleteRows = True
        If dss(2) Is Nothing Then
            DGVFiredCues.DataSource = Nothing
        Else
            DGVFiredCues.DataSource = dss(2).Tables(0)
            DGVFiredCues.Columns(0).Width = 40
            DGVFiredCues.Columns(0).HeaderText = "Cue"
            DGVFiredCues.Columns(1).Width = 75
            DGVFiredCues.Columns(1).HeaderText = "Function"
            DGVFiredCues.Columns(2).Width = 80
            DGVFiredCues.Columns(2).HeaderText = "Times"
            DGVFiredCues.Columns(3).Width = 60
            DGVFiredCues.Columns(3).HeaderText = "Duration"
            DGVFiredCues.Columns(4).Width = 160
            DGVFiredCues.Columns(4).HeaderText = "Name"

            DGVFiredCues.ColumnHeadersVisible = False
            DGVFiredCues.RowHeadersVisible = False
        End If
    End Sub

    Dim pCommPortCon As CommPortCon
    ''' <summary>
    ''' Connects only when the port is not already open, resetting the device first. On success
    ''' TCommCon polls the link each second, Test and Blackout are enabled with blackout off, and
    ''' the list box shows six captions followed by six values from the port object in the same
    ''' order. A disconnect result of False counts as success; True keeps the connected state and
    ''' asks to retry.
    ''' </summary>
    Private Sub BConnection_Click(sender As System.Object, e As System.EventArgs) Handles BConnection.Click
        If BConnection.Text = "Not Connected" Then
            Dim Connection As Boolean
            If Not pCommPortCon.COMMPortconnected Then
                pCommPortCon.resetDevice()
                Connection = pCommPortCon.connect()
            End If
            If Connection = True Then
                BConnection.Text = "Connected"
                BConnection.BackColor = Color.Lime
                TCommCon.Interval = 1000
                TCommCon.Start()
                TestToolStripMenuItem.Enabled = True
                BBlackout.Enabled = True
                BBlackout.FlatAppearance.BorderColor = Color.Black
                BBlackout.FlatAppearance.BorderSize = 1
                pCommPortCon.COMMBlackout = False
                LBUSBInfo.Items.Clear()
                LBUSBInfo.Items.Add("Device No:")
                LBUSBInfo.Items.Add("Serial:")
                LBUSBInfo.Items.Add("Firmware:")
                LBUSBInfo.Items.Add("Refresh Rate:")
                LBUSBInfo.Items.Add("Break Time:")
                LBUSBInfo.Items.Add("MaB:")
                LBUSBInfo.Items.Add(pCommPortCon.FTDDeviceNumber.ToString())
                LBUSBInfo.Items.Add(pCommPortCon.FTDSerial)
                LBUSBInfo.Items.Add(pCommPortCon.FTDFirmware)
                LBUSBInfo.Items.Add(pCommPortCon.FTDFrameRate)
                LBUSBInfo.Items.Add(pCommPortCon.FTDBreakTime)
                LBUSBInfo.Items.Add(pCommPortCon.FTDMaB)
                LBUSBInfo.Visible = True
            Else
                MsgBox("No Comm Port Connected.")
            End If

        ElseIf BConnection.Text = "Connected" Then
            Dim Disconnection As Boolean
            ' If the port is not open, Disconnection stays False and the window is set to not
            ' connected.
            If pCommPortCon.COMMPortconnected Then
                Disconnection = pCommPortCon.disconnect()
            End If
            If Disconnection = False Then
                BConnection.Text = "Not Connected"
                BConnection.BackColor = Color.Red
                TCommCon.Stop()
                TestToolStripMenuItem.Enabled = False
                BBlackout.Enabled = False
                BBlackout.FlatAppearance.BorderColor = Color.Black
                BBlackout.FlatAppearance.BorderSize = 1
                pCommPortCon.COMMBlackout = False
                LBUSBInfo.Visible = False
            Else
                MsgBox("Not possible to disconnect Comm Port Connected. Please, try it some minutes later.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs every 1000 ms while connected; BFire_Click stops it for the length of a show.
    ''' </summary>
    Private Sub TCommCon_Tick(sender As Object, e As System.EventArgs) Handles TCommCon.Tick
        ' A widget that stops answering leaves the window as disconnecting does.
        If Not pCommPortCon.checkCommPortCon() Then BConnection_Click(sender, e)
    End Sub

    Private Sub PBMinimize_Click(sender As System.Object, e As System.EventArgs) Handles PBMinimize.Click
        ' A maximized or enlarged window is first brought back to 904 by 760, so the height test
        ' below sees 760 and switches to the compact view.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
            Me.MinimumSize = New Size(904, 760)
            Me.MaximumSize = New Size(0, 0)
            Me.Size = New Size(904, 760)
        ElseIf Me.Width > 904 Or Me.Height > 760 Then
            Me.MinimumSize = New Size(904, 760)
            Me.MaximumSize = New Size(0, 0)
            Me.Size = New Size(904, 760)
        End If
        ' At full height the form becomes a 904 by 414 strip at the top left of the screen, kept
        ' on top, with Panel1 undocked and moved up 322 pixels so only its lower part shows. Any
        ' other height restores the 904 by 760 window with Panel1 filling it.
        If Me.Height = 760 Then
            Panel1.Dock = DockStyle.None
            Panel1.Top = -322
            Me.MinimumSize = New Size(904, 414)
            Me.MaximumSize = New Size(904, 414)
            Me.Size = New Size(904, 414)
            Me.Top = 0
            Me.Left = 0
            Me.TopMost = True
            Me.MaximizeBox = False
        Else
            Me.MinimumSize = New Size(904, 760)
            Me.MaximumSize = New Size(0, 0)
            Me.Size = New Size(904, 760)
            Panel1.Dock = DockStyle.Fill
            Panel1.Top = 24
            Me.TopMost = False
            Me.MaximizeBox = True
        End If
    End Sub

    Private Sub BBlackout_Click(sender As System.Object, e As System.EventArgs) Handles BBlackout.Click
        ' Turning blackout on sets the flag and sends one blackout; turning it off only clears the
        ' flag and the red border.
        If pCommPortCon.COMMBlackout Then
            BBlackout.FlatAppearance.BorderColor = Color.Black
            BBlackout.FlatAppearance.BorderSize = 1
            pCommPortCon.COMMBlackout = False
        Else
            BBlackout.FlatAppearance.BorderColor = Color.Red
            BBlackout.FlatAppearance.BorderSize = 3
            pCommPortCon.COMMBlackout = True
            pCommPortCon.sendBlackout()
        End If
    End Sub

    Private Sub TestToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TestToolStripMenuItem.Click
        ' Hands the open port to TestFlames, dims this form's show controls and disables the form
        ' while the test window is used.
        TestFlames.Show()
        TestFlames.getCommPortCon(pCommPortCon)
        BConnection.BackColor = Color.LightGreen
        BSafe.BackColor = Color.LightGreen
        Label4.BackColor = Color.Salmon
        DGVFiringCue.BackgroundColor = Color.Salmon
        PBMinimize.ImageLocation = Application.StartupPath & "\images\MinimizeDisabled.gif"
        Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Set once the end of the cue list has been handled, so ShotClock and TChoreography_Tick do
    ''' that only once per run; cleared by each fresh Fire, by Stop and when a file is opened.
    ''' </summary>
    Dim EndChoreography As Boolean = False
    ''' <summary>
    ''' Holds columns 0 and 1 of the current FiringCuesInfo row; after the last cue they become "0"
    ''' and an empty string.
    ''' </summary>
    Dim ActFiringCue(1) As String
    ''' <summary>
    ''' Number of the displayed cue, starting at 1; it indexes FiringCuesInfo and is passed to
    ''' getCuesDataSetsFiring. It moves on only for some messages, so it can lag behind
    ''' ActFiringCueMsgCount.
    ''' </summary>
    Dim ActFiringCueCount As Integer = 1
    ''' <summary>
    ''' Timer-driven way of firing: each tick sends one message and the interval is set to the next
    ''' cue's CFFiringTime. Until the player reports Playing it polls every 1 ms, and the first wait
    ''' comes from the cue at ActFiringCueCount.
    ''' </summary>
    Private Sub TChoreography_Tick(sender As Object, e As System.EventArgs) Handles TChoreography.Tick
        If playerPlaying = False Then
            If player.status.Contains("Playing") Then
                playerPlaying = True
                TChoreography.Interval = cues(ActFiringCueCount).CFFiringTime
            Else
                playerPlaying = False
                TChoreography.Interval = 1
            End If
        Else
            If EndChoreography = False Then
                If Not cues(ActFiringCueMsgCount) Is Nothing Then
                    Dim cuef As CueFiring = cues(ActFiringCueMsgCount)

                    If BConnection.Text = "Connected" Then
                        pCommPortCon.FireCue(cuef.CFMsg)
                    End If

                    ' Here only non-stop messages advance the displayed cue; unlike
                    ' fireChoreographyFlames, a name containing _Start makes no difference.
                    If cues(ActFiringCueMsgCount).CFstop = False Then
                        Dim tablas() As DataSet = FF.getCuesDataSetsFiring(ActFiringCueCount)
                        UpdateDGVs(tablas)
                        ActFiringCueCount = ActFiringCueCount + 1
                        ActFiringCue(0) = FiringCuesInfo(ActFiringCueCount, 0)
                        ActFiringCue(1) = FiringCuesInfo(ActFiringCueCount, 1)
                    End If
                    ActFiringCueMsgCount = ActFiringCueMsgCount + 1
                    cuef = cues(ActFiringCueMsgCount)
                    If Not cuef Is Nothing Then
                        ' When the next entry is Nothing the interval is left as it was, and the
                        ' next tick reaches the end branch below.
                        TChoreography.Interval = cuef.CFFiringTime
                    End If
                Else
                    ' The end is handled as in ShotClock, and the timer is stopped as well so no
                    ' further ticks arrive.
                    ActFiringCue(0) = "0"
                    ActFiringCue(1) = ""
                    ActFiringCueCount = ActFiringCueCount + 1
                    Dim tablas() As DataSet = FF.getCuesDataSetsFiring(ActFiringCueCount)
                    UpdateDGVs(tablas)
                    EndChoreography = True
                    TChoreography.Stop()
                End If
            End If
        End If
    End Sub

End Class
