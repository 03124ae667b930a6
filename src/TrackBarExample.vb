' Plays a fixed audio file through a Windows Media Player control built at form load, with play,
' pause, stop and mute buttons, a volume bar and a seek bar. Button1 loads the file and enables
' the other controls, so it must run before Start or Play. Play parses the track length into the
' hr, min and seg fields. The one-second Timer1 tick then moves the seek bar, shows the position
' and counts those fields down to zero. The seek bar and the time field both count whole seconds.
Imports System.Media, System.ComponentModel, WMPLib, AxWMPLib

Public Class TrackBarExample

    Private time As Integer = 0

    Private Sub TrackBarEample_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The player is built in code with zero size, so it plays audio without taking any room on
        ' the form.
        Me.player = New AxWMPLib.AxWindowsMediaPlayer

        CType(Me.player, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.player.Enabled = True
        Me.player.Location = New System.Drawing.Point(0, 0)
        Me.player.Name = "player"
        Me.player.Size = New System.Drawing.Size(0, 0)
        Me.player.Visible = True
        Me.player.TabIndex = 1

        Me.Controls.Add(player)
        CType(Me.player, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub


    Private Sub BStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BStart.Click

        player.Ctlcontrols.play()
        TrackBar1.Minimum = 0
        TrackBar1.Value = 0
        ' Ten is only a placeholder until the first tick sets Maximum from the media's duration.
        TrackBar1.Maximum = 10
        Timer1.Interval = 1000
        Timer1.Start()
        time = 0

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        player.URL = "C:\Documents and Settings\SampleUser\Desktop\Inuyasha Renga.mp3"
        ' Setting URL starts playback when autoStart is on, so stopping here keeps the file idle
        ' until Start or Play.
        player.Ctlcontrols.stop()
        player.settings.volume = TBVolume.Value
        LState.Text = "Ready"
        LMusicFileName.Text = player.currentMedia.name

        ' The panel and Start are disabled in the designer, so the player controls stay inert
        ' until a file has been loaded here.
        PMusicPlayer.Enabled = True
        BStart.Enabled = True

    End Sub

    Private Sub BPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BPlay.Click
        player.Ctlcontrols.play()

        LState.Text = "Playing"
        Timer1.Interval = 1000
        Timer1.Start()
        LTimeRemaining.Text = "00:00"

        ' Under an hour the duration reads minutes and seconds only, so its hours are put in front.
        Dim duration As String = player.currentMedia.durationString
        If duration.Split(":"c).Length = 2 Then duration = "00:" & duration
        ' For example, "03:25" becomes "00:03:25" and parses to hr 0, min 3, seg 25.
        timer = Convert.ToDateTime(duration)
        hr = timer.Hour
        min = timer.Minute
        seg = timer.Second

    End Sub

    Private Sub BPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BPause.Click
        player.Ctlcontrols.pause()
        LState.Text = "Paused"
    End Sub

    Private Sub BStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BStop.Click
        player.Ctlcontrols.stop()
        LState.Text = "Stopped"
        mins = 0
        secs = 0
        time = 0
    End Sub

    Private Sub BMute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BMute.Click
        ' While mute is off, the flag converts to 0, so this swaps the volume between 0 and 20.
        If player.settings.volume = CType(player.settings.mute, Int32) Then
            player.settings.volume = 20
        Else
            player.settings.volume = CType(player.settings.mute, Int32)
        End If
    End Sub

    Private Sub TBVolume_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBVolume.Scroll
        player.settings.volume = TBVolume.Value
    End Sub
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' The bar's units are seconds because the tick sets Maximum to the duration in seconds.
        time = TrackBar1.Value
        player.Ctlcontrols.currentPosition = time
    End Sub

    Dim secs As Integer = 0
    Dim mins As Integer = 0
    Dim seg, min, mil, hr As Integer
    Dim timer As DateTime
    Public Sub TimerEventProcessor(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The empty branch skips the bar while stopped or paused, but the labels below still
        ' refresh.
        If player.status = "Stopped" Or player.status = "Paused" Then
        Else
            ' A bar dragged to its end leaves time there, so the step past it stops the bar too.
            time = time + 1
            ' Math.Min is needed because a Value above Maximum throws ArgumentOutOfRangeException.
            TrackBar1.Value = Math.Min(time, TrackBar1.Maximum)
            If time >= TrackBar1.Maximum Then
                Timer1.Stop()
                time = 0
                TrackBar1.Value = 0
                LTimeRemaining.Text = "00:00"
            End If
            ' Duration reads 0 until the media has opened, so the placeholder maximum is kept.
            If player.currentMedia.duration = 0 Then
                TrackBar1.Maximum = 10
            Else
                TrackBar1.Maximum = CInt(player.currentMedia.duration)
            End If
        End If

        LTimeRemaining.Text = player.Ctlcontrols.currentPositionString

        ' For example, duration 205.4 and position 10.2 give 195, so min is 3 and seg is 15. Below
        ' 60, min and seg keep their counted-down values.
        secs = CType(Math.Floor(player.currentMedia.duration - player.Ctlcontrols.currentPosition), Integer)
        If secs >= 60 Then
            min = secs \ 60
            mins = 60 * min
            seg = secs - mins
            If seg < 0 Then
                seg = seg * -1
            End If
        End If
        Dim sHrs As String
        ' Each part is zero-padded to two digits.
        If (hr >= 0) And (hr <= 9) Then
            sHrs = "0" + Convert.ToString(hr)
        Else
            sHrs = Convert.ToString(hr)
        End If
        Dim sMin As String
        If (min >= 0) And (min <= 9) Then
            sMin = "0" + Convert.ToString(min)
        Else
            sMin = Convert.ToString(min)
        End If
        Dim sSeg As String
        If (seg >= 0) And (seg <= 9) Then
            sSeg = "0" + Convert.ToString(seg)
        Else
            sSeg = Convert.ToString(seg)
        End If
        LCountDown.Text = sHrs + ":" + sMin + ":" + sSeg + ".00"
        ' A zero seg borrows from min: 3:00 becomes 2:59, and 1:00:00 becomes 0:59:59.
        If seg = 0 And min > 0 Then
            min = min - 1
            seg = 59
        ElseIf seg = 0 And min = 0 And hr > 0 Then
            seg = 59
            min = 59
            hr = hr - 1
        End If
        ' An hour is borrowed only when the minutes and seconds are both used up.
        If min = 0 And seg = 0 And hr > 0 Then
            min = 59
            hr = hr - 1
        End If

        If hr = 0 And min = 0 And seg = 0 Then
            Timer1.Stop()
            MessageBox.Show("Listo! Se acabo el Tiempo", "ya!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' The decrement comes after the display, so the next tick shows one second less.
        seg = seg - 1
    End Sub

End Class
