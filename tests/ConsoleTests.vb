Imports System.ComponentModel

''' <summary>
''' The main window's jobs, driven through the handlers that its menus, buttons and timers call.
''' </summary>
Public Class ConsoleTests
    Implements IDisposable

    ''' <summary>
    ''' Every form a test left open is disposed here. OpenForms is copied to an array first, because
    ''' disposing a form takes it out of that collection while it is being walked.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Counts only the log lines exactly equal to "label 6 length 513". The tests read this count
    ''' as the number of frames sent, so other messages, such as "label 10 length 1", never add to
    ''' it.
    ''' </summary>
    Private Shared Function Frames(ByVal log As String()) As Integer
        Return log.Count(Function(line) line = "label 6 length 513")
    End Function

    <Fact>
    Public Sub StartShowsTheSplashScreenAndResetsTheDeviceWhenTheMainWindowLoads()
        ' The application object is built by reflection from the My.MyApplication type in the
        ' RenriRex assembly. The splash screen is created before the main form, the order the
        ' application framework uses at startup.
        Dim app As Object = Activator.CreateInstance(GetType(Global.RenriRex.RenriRex).Assembly.GetType("RenriRex.My.MyApplication"))
        Raise(app, "OnCreateSplashScreen")
        Raise(app, "OnCreateMainForm")
        Dim splash As Form = Member(app, "SplashScreen")
        splash.Show()
        Assert.StartsWith("Version ", Member(splash, "Version").Text)
        ' Only the main form's Show runs inside the device log, so the single expected message has
        ' to come from the window's load.
        Dim log As String() = DeviceLog(Sub() CType(Member(app, "MainForm"), Form).Show())
        Assert.IsType(Of Global.RenriRex.RenriRex)(Member(app, "MainForm"))
        Assert.Equal({"label 10 length 1"}, log)
    End Sub

    <Fact>
    Public Sub OpeningAShowFillsTheWindow()
        ' The window gets its title, header labels and grids from the opened show's header values
        ' and cues.
        Dim main As Form = MainWithShow()
        Assert.Equal("RenriRex - Test show", main.Text)
        Assert.Equal("Test show", Member(main, "LTitle").Text)
        Assert.Equal("01/12/2026", Member(main, "LDate").Text)
        Assert.Equal("1", Member(main, "TBTimeBefore").Text)
        Assert.Equal("show", Member(main, "LMusicFileName").Text)
        Assert.True(Member(main, "BSafe").Enabled)
        Dim notFired As DataTable = Member(main, "DGVNotFiredCues").DataSource
        Assert.Equal(6, notFired.Rows.Count)
        ' The comma in this name has the form joinCues gives a kept cue: the kept cue's name, a
        ' comma, then the merged cue's name.
        Assert.Equal("RED_2,GRN_1", notFired.Rows(2)("Name"))
    End Sub

    <Fact>
    Public Sub CloseEmptiesTheWindowAndExitClosesIt()
        Dim main As Form = MainWithShow()
        ' Closing the show unbinds the grids and empties the labels. Exit then goes further and
        ' disposes the form.
        Raise(main, "CloseToolStripMenuItem_Click")
        Assert.Equal("RenriRex", main.Text)
        Assert.Equal("", Member(main, "LTitle").Text)
        Assert.False(Member(main, "Panel1").Enabled)
        Assert.Null(Member(main, "DGVNotFiredCues").DataSource)

        Raise(main, "ExitToolStripMenuItem_Click")
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub CueListColoursEachCuesChannels()
        Raise(MainWithShow(), "CueListToolStripMenuItem_Click")
        Dim list As Form = DefaultForm("CueList")
        Dim channels As DataGridView = Member(list, "DGVChannels")

        ' The cue list shows as many cues as the main window's not-fired grid, six for this show.
        Assert.Equal(6, CType(Member(list, "DGVCues").DataSource, DataTable).Rows.Count)
        Assert.Equal(Color.Red, channels.Rows(0).Cells(0).Style.BackColor)
        Assert.Equal(Color.Yellow, channels.Rows(1).Cells(1).Style.BackColor)
        ' Row 2 must hold both red and green, the mix that a joined cue's channels give, while
        ' cell 0 of that row keeps Color.Empty.
        Assert.Equal(Color.Red, channels.Rows(2).Cells(4).Style.BackColor)
        Assert.Equal(Color.Green, channels.Rows(2).Cells(2).Style.BackColor)
        Assert.Equal(Color.Empty, channels.Rows(2).Cells(0).Style.BackColor)
    End Sub

    <Fact>
    Public Sub SecondsCountMarksCodesAtTheMaximumAndSavesANewOne()
        ' A copy is used because BSave rewrites the show file through saveMaxSecs and
        ' StoreBackupToSCLFile.
        Dim path As String = CopyOfShow()
        Raise(MainWithShow(path), "SecondsCountToolStripMenuItem_Click")
        Dim count As Form = DefaultForm("SecondsCount")
        Dim report As DataGridView = Member(count, "DGVReport")
        ' red is a function, not a value, so that it reads the grid again after showReport rebinds
        ' it. The codes are sorted, so the row order of the report does not matter.
        Dim red = Function() report.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.DefaultCellStyle.BackColor = Color.Red).Select(Function(r) CStr(r.Cells("FlameCode").Value)).OrderBy(Function(c) c).ToArray()
        Assert.Empty(red())

        ' showReport marks a row when its SecondsUsed is at or over the maximum. With 0.2, exactly
        ' GRN_1 and RD_1 are expected to reach it.
        Member(count, "TBMaxSecs").Text = "0.2"
        Member(count, "BSave").PerformClick()
        Assert.Equal({"GRN_1", "RD_1"}, red())
        ' Reading the file again from disk proves the new maximum reached the file itself, not
        ' only the FlamesFile in memory.
        Assert.Equal("0.2", CType(OpenShow(path)(0), Global.RenriRex.FlamesFile).FFMaximumSeconds)
    End Sub

    <Fact>
    Public Sub UsbProConnectsWithTheDevicesInfoAndDisconnects()
        Dim main As Form = MainWithShow()
        Dim info As ListBox = Member(main, "LBUSBInfo")
        ' The second pass proves that a disconnected port can be connected again.
        For run = 1 To 2
            Raise(main, "BConnection_Click")
            Assert.Equal("Connected", Member(main, "BConnection").Text)
            Assert.True(Member(main, "TCommCon").Enabled)
            Assert.True(info.Visible)
            ' Only the items after the first six are compared, and they are compared in their
            ' order in the list.
            Assert.Equal({"1", "12345678", "1.44", "40", "9", "1"}, info.Items.Cast(Of String).Skip(6))

            ' Disconnect closes the widget: its message goes out and the handle answers no more.
            Assert.Equal({"label 10 length 1"}, DeviceLog(Sub() Raise(main, "BConnection_Click")))
            Assert.Equal("Not Connected", Member(main, "BConnection").Text)
            Assert.False(info.Visible)
            ' After a disconnect, checkCommPortCon must report no device, so the connection timer
            ' would see the widget as gone.
            Assert.False(Member(main, "pCommPortCon").checkCommPortCon())
        Next
    End Sub

    <Fact>
    Public Sub TheConnectionCheckKeepsTheWindowConnectedUntilTheWidgetStopsAnswering()
        Dim main As Form = MainWithShow()
        Raise(main, "BConnection_Click")
        ' While connected, each tick of the connection check sends one two-byte message on label
        ' 3, and the window stays connected.
        Assert.Equal({"label 3 length 2"}, DeviceLog(Sub() Raise(main, "TCommCon_Tick")))
        Assert.Equal("Connected", Member(main, "BConnection").Text)

        ' Disconnecting the port directly, and not through the button, leaves the window believing
        ' it is connected until the next tick finds no answer. That tick then turns off the timer,
        ' blackout and info list.
        Member(main, "pCommPortCon").disconnect()
        Raise(main, "TCommCon_Tick")
        Assert.Equal("Not Connected", Member(main, "BConnection").Text)
        Assert.False(Member(main, "TCommCon").Enabled)
        Assert.False(Member(main, "BBlackout").Enabled)
        Assert.False(Member(main, "LBUSBInfo").Visible)
    End Sub

    <Fact>
    Public Sub BlackoutSendsAnEmptyFrameAndHoldsCuesDark()
        Dim main As Form = MainWithShow()
        Raise(main, "BConnection_Click")
        ' The first click sends one frame and sets COMMBlackout. The second click sends no frame
        ' and clears the flag, so Blackout is a toggle.
        Assert.Equal(1, Frames(DeviceLog(Sub() Raise(main, "BBlackout_Click"))))
        Assert.True(Member(main, "pCommPortCon").COMMBlackout)
        Assert.Equal(0, Frames(DeviceLog(Sub() Raise(main, "BBlackout_Click"))))
        Assert.False(Member(main, "pCommPortCon").COMMBlackout)
    End Sub

    <Fact>
    Public Sub TestMenuFiresOneColourAtATimeAndResetsOnClose()
        Dim main As Form = MainWithShow()
        Raise(main, "BConnection_Click")
        Raise(main, "TestToolStripMenuItem_Click")
        Dim test As Form = DefaultForm("TestFlames")
        ' The test window disables the main window while it is open, and closing it enables the
        ' main window again.
        Assert.False(main.Enabled)

        Dim log As String() = DeviceLog(
            Sub()
                ' Pressing red disables yellow until red is pressed again, so only one colour
                ' fires at a time.
                Member(test, "BRedFlames").PerformClick()
                Assert.False(Member(test, "BYellowFlames").Enabled)
                Member(test, "BRedFlames").PerformClick()
                Assert.True(Member(test, "BYellowFlames").Enabled)
                test.Close()
            End Sub)
        ' Two presses and the Close send three frames in all, so the Close sends one of its own.
        Assert.Equal(3, Frames(log))
        Assert.True(main.Enabled)
    End Sub

    <Fact>
    Public Sub MusicPreviewPlaysPausesStopsSeeksAndSetsTheVolume()
        Dim main As Form = MainWithShow()
        Dim dialog As Object = Member(main, "OpenFMusicD")
        dialog.FileName = MusicFile
        ' FileOk is raised directly after FileName is set, so no dialog is ever shown.
        Raise(main, "OpenFMusicD_FileOk", New CancelEventArgs)
        Dim player As Object = Member(main, "player")
        Dim track As Object = Member(main, "SlidderTack")
        Assert.Equal("show", Member(main, "LMusicFileName").Text)

        Raise(main, "PBPlay_Click")
        ' One slider step is one second of music: position 1.0 matches slider value 1, as the seek
        ' further down confirms.
        PumpUntil(Function() track.Value = 1, 3000)
        Assert.Equal(1, track.Value)
        Raise(main, "PBPause_Click")
        ' The stub's pause folds the elapsed time into startPosition and resets the clock, so the
        ' position must stay fixed while the messages are pumped.
        Dim held As Double = player.Ctlcontrols.currentPosition
        PumpUntil(Function() False, 200)
        Assert.Equal(held, player.Ctlcontrols.currentPosition)
        ' Stop must bring both the slider and the player's position back to 0.
        Raise(main, "PBStop_Click")
        Assert.Equal(0, track.Value)
        Assert.Equal(0.0, player.Ctlcontrols.currentPosition)

        track.Value = 1
        ' A scroll event moves playback to the slider's value in seconds: value 1 gives position
        ' 1.0.
        Raise(main, "SlidderTrack_Scroll", New ScrollEventArgs(ScrollEventType.ThumbTrack, 1))
        Assert.Equal(1.0, player.Ctlcontrols.currentPosition)
        Member(main, "SlidderVolume").Value = 40
        Raise(main, "SlidderVolume_Scroll", New ScrollEventArgs(ScrollEventType.ThumbTrack, 40))
        Assert.Equal(40, player.settings.volume)
        ' The first sound click mutes by setting the volume to 0. The test fixes 20 as the level
        ' after the second click, not the 40 set before.
        Raise(main, "PBSound_Click")
        Assert.Equal(0, player.settings.volume)
        ' Under Mono a picture box takes no new image while it still loads the last one.
        PumpUntil(Function() False, 100)
        Raise(main, "PBSound_Click")
        Assert.Equal(20, player.settings.volume)

        ' The slider dragged to its end ends the preview at the next step, here before the new
        ' music's length has replaced the last one's.
        dialog.FileName = LongMusicFile
        Raise(main, "OpenFMusicD_FileOk", New CancelEventArgs)
        PumpUntil(Function() False, 100)
        Raise(main, "PBPlay_Click")
        ' The slider is dragged to its last step before the timer has run for the new file. The
        ' timer's next step must then stop the preview, set the slider to 0 and turn off Timer1.
        track.Value = track.Maximum
        Raise(main, "SlidderTrack_Scroll", New ScrollEventArgs(ScrollEventType.ThumbTrack, track.Value))
        PumpUntil(Function() False, 100)
        Raise(main, "TimerEventProcessor")
        Assert.Equal(0, track.Value)
        Assert.False(Member(main, "Timer1").Enabled)
    End Sub

    <Fact>
    Public Sub AfterAStoppedShowThePreviewShowsItsTimeAndSliderAgain()
        Dim main As Form = MainWithShow()
        Dim track As Object = Member(main, "SlidderTack")
        ' The preview's clock runs on through the show, which hides the preview's time.
        Raise(main, "PBPlay_Click")
        PumpUntil(Function() False, 100)
        Raise(main, "PBStop_Click")
        Raise(main, "BSafe_Click")
        Raise(main, "BFire_Click")
        ' LTimeRemaining must hide once the show runs, even though the preview's clock started
        ' before it.
        PumpUntil(Function() Not Member(main, "LTimeRemaining").Visible, 5000)
        Assert.False(Member(main, "LTimeRemaining").Visible)

        ' The second Fire stops the show, and the second Safe disarms it. Then the preview must
        ' show its time again and move its slider.
        Raise(main, "BFire_Click")
        Raise(main, "BSafe_Click")
        Raise(main, "PBPlay_Click")
        PumpUntil(Function() track.Value = 1, 3000)
        Assert.Equal(1, track.Value)
        Assert.True(Member(main, "LTimeRemaining").Visible)
    End Sub

    <Fact>
    Public Sub ZeroSecondsBeforeStartingBecomesOne()
        Dim main As Form = MainWithShow()
        ' Setting the text box to 0 is enough; its change handler turns it into 1 second, the
        ' lowest time before starting.
        Member(main, "TBTimeBefore").Text = "0"
        Assert.Equal("1", Member(main, "TBTimeBefore").Text)
    End Sub

    <Fact>
    Public Sub SafeArmsTheShowAndLocksTheMenusUntilDisarmed()
        Dim main As Form = MainWithShow()
        ' Arming enables Fire and locks the menus, and disarming reverses both, so Safe is a
        ' toggle.
        Raise(main, "BSafe_Click")
        Assert.Equal("Armed", Member(main, "BSafe").Text)
        Assert.True(Member(main, "BFire").Enabled)
        Assert.False(Member(main, "MenuStrip1").Enabled)
        Assert.True(Member(main, "PWarning").Visible)

        Raise(main, "BSafe_Click")
        Assert.Equal("Safe", Member(main, "BSafe").Text)
        Assert.False(Member(main, "BFire").Enabled)
        Assert.True(Member(main, "MenuStrip1").Enabled)
    End Sub

    <Fact>
    Public Sub FireCountsDownStartsTheMusicAndFiresEachCueToTheDevice()
        Dim main As Form = MainWithShow()
        Raise(main, "BConnection_Click")
        Raise(main, "BSafe_Click")
        ' The second Fire follows a show that ended by itself, with no Stop between them.
        For run = 1 To 2
            Dim log As String() = DeviceLog(
                Sub()
                    Raise(main, "BFire_Click")
                    PumpUntil(Function() Member(main, "BFire").Text = "Fire", 10000)
                End Sub)

            ' Each run must send the same 9 frames and leave 5 rows in the fired grid. So a show
            ' that ended by itself is ready to fire again from its first cue.
            Assert.Equal(9, Frames(log))
            Assert.Equal("Stopped", Member(main, "LState").Text)
            Assert.Null(Member(main, "DGVNotFiredCues").DataSource)
            Assert.Equal(5, CType(Member(main, "DGVFiredCues").DataSource, DataTable).Rows.Count)
        Next
    End Sub

    <Fact>
    Public Sub ACueInTheMusicsFirstSecondFiresAtItsTime()
        Dim path As String = CopyOfShow()
        ' The copy changes one cue time from 1500 to 300. That cue must then fire with the music
        ' between 0.3 and 0.4 seconds, which reads the time as milliseconds and leaves a tenth of
        ' a second for the timer.
        IO.File.WriteAllText(path, IO.File.ReadAllText(path).Replace("TIMES:1500,", "TIMES:300,"))
        Dim main As Form = MainWithShow(path)
        Raise(main, "BConnection_Click")
        Raise(main, "BSafe_Click")
        Raise(main, "BFire_Click")
        PumpUntil(Function() Member(main, "DGVFiringCue").DataSource IsNot Nothing, 5000)
        Assert.InRange(CDbl(Member(main, "player").Ctlcontrols.currentPosition), 0.3, 0.4)
    End Sub

    <Fact>
    Public Sub TheClocksShowHundredthsOfASecond()
        Dim main As Form = MainWithShow()
        Raise(main, "BSafe_Click")
        Raise(main, "BFire_Click")
        PumpUntil(Function() Member(main, "StartMusic"), 5000)
        Raise(main, "BPause_Click")
        ' The position is set while paused, so the labels show exactly that time. 1.346 is shown
        ' as 01.34, cut to hundredths and not rounded.
        Member(main, "player").Ctlcontrols.currentPosition = 1.346
        PumpUntil(Function() False, 100)
        Assert.Equal("00:00:01.34", Member(main, "LTimeSource").Text)
        Assert.Equal("00:00:01.34", Member(main, "LShotClock").Text)
        Assert.Equal("00:00:01.65", Member(main, "LRemaining").Text)
    End Sub

    <Fact>
    Public Sub PauseHoldsTheShowAndStopRewindsIt()
        Dim main As Form = MainWithShow()
        Raise(main, "BConnection_Click")
        Raise(main, "BSafe_Click")
        Raise(main, "BFire_Click")
        PumpUntil(Function() Member(main, "DGVFiringCue").DataSource IsNot Nothing, 5000)
        Raise(main, "BPause_Click")
        PumpUntil(Function() False, 100)
        ' The shot clock is read only after a short pump, so the last tick before the pause has
        ' already landed. Later reads must match it exactly.
        Dim shot As String = Member(main, "LShotClock").Text
        PumpUntil(Function() False, 300)
        Assert.Equal(shot, Member(main, "LShotClock").Text)
        Assert.Equal("Paused", Member(main, "LState").Text)

        Raise(main, "BFire_Click")
        PumpUntil(Function() Member(main, "LShotClock").Text <> shot, 1000)
        Assert.NotEqual(shot, Member(main, "LShotClock").Text)

        ' A Fire while playing stops the show, rewinds the clock to zero and puts all 6 cues back
        ' among the not-fired ones.
        Raise(main, "BFire_Click")
        Assert.Equal("00:00:00.00", Member(main, "LShotClock").Text)
        Assert.Equal(6, CType(Member(main, "DGVNotFiredCues").DataSource, DataTable).Rows.Count)

        ' Paused after the last cue, the show resumes and plays on to the end of its music.
        Dim log As String() = DeviceLog(
            Sub()
                Raise(main, "BFire_Click")
                PumpUntil(Function() Member(main, "EndChoreography"), 5000)
                Raise(main, "BPause_Click")
                Raise(main, "BFire_Click")
                Assert.Equal("Playing", Member(main, "player").status)
                PumpUntil(Function() Member(main, "LState").Text = "Stopped", 3000)
            End Sub)
        Assert.Equal("Stopped", Member(main, "LState").Text)
        Assert.Equal(9, Frames(log))

        ' Paused in the countdown and resumed, the show is stopped; the next Fire counts down afresh.
        Raise(main, "BFire_Click")
        Raise(main, "BPause_Click")
        Raise(main, "BFire_Click")
        PumpUntil(Function() Member(main, "StartMusic"), 5000)
        Raise(main, "BFire_Click")
        log = DeviceLog(
            Sub()
                Raise(main, "BFire_Click")
                PumpUntil(Function() Member(main, "LRemaining").Text <> "00:00:00.00", 3000)
                ' The countdown starts at minus the time before starting, 1 second for this show,
                ' so the first value shown is -00:00:01.00.
                Assert.Equal("-00:00:01.00", Member(main, "LRemaining").Text)
                PumpUntil(Function() Member(main, "BFire").Text = "Fire", 10000)
            End Sub)
        ' A run that was paused and resumed in the countdown must still send all 9 frames on the
        ' next full run.
        Assert.Equal(9, Frames(log))
    End Sub

    <Fact>
    Public Sub TimeOffsetMovesByATenthWithinTwoSeconds()
        Dim main As Form = MainWithShow()
        Dim left As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Raise(main, "LTimeOffset_MouseClick", left)
        Assert.Equal("00:00:00.10", Member(main, "LTimeOffset").Text)
        ' Each left click adds 0.1 seconds. The 25 further clicks would reach 2.6, but the offset
        ' stops at 2.00.
        For i = 1 To 25
            Raise(main, "LTimeOffset_MouseClick", left)
        Next
        Assert.Equal("00:00:02.00", Member(main, "LTimeOffset").Text)
        ' Each right click takes away 0.1 seconds. Twenty-one of them from 2.00 give 2.0 - 2.1 =
        ' -0.10, which is still inside the lower limit.
        For i = 1 To 21
            Raise(main, "LTimeOffset_MouseClick", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        Next
        Assert.Equal("-00:00:00.10", Member(main, "LTimeOffset").Text)
    End Sub

    <Fact>
    Public Sub MinimizeTogglesTheCompactWindow()
        Dim main As Form = MainWithShow()
        ' The compact window is 414 high and stays on top. The second click gives back the height
        ' of 760 and turns TopMost off.
        Raise(main, "PBMinimize_Click")
        Assert.Equal(414, main.Height)
        Assert.True(main.TopMost)
        Raise(main, "PBMinimize_Click")
        Assert.Equal(760, main.Height)
        Assert.False(main.TopMost)
    End Sub

    <Fact>
    Public Sub AboutDisablesTheWindowUntilItCloses()
        Dim main As Form = MainWithShow()
        Raise(main, "AboutRenriRexToolStripMenuItem_Click")
        Dim about As Form = DefaultForm("About1")
        Assert.True(about.Visible)
        Assert.False(main.Enabled)
        ' Button1 closes the About form, and closing it must enable the main window again.
        Member(about, "Button1").PerformClick()
        Assert.True(main.Enabled)
    End Sub
End Class
