''' <summary>
''' The parts that nothing in the program opens: the countdown and track bar forms, and Zone.
''' </summary>
Public Class SparePartsTests

    <Fact>
    Public Sub CountDownTakesAHundredthEachTickAndBorrowsOnlyWhatIsUsedUp()
        Using count As New Global.RenriRex.CountDown
            count.Show()
            Dim label As Label = Member(count, "Label1")
            ' Each run resets, enters the start time, starts, then calls the tick handler twice
            ' directly without waiting for the timer.
            Dim afterTwoTicks = Function(start As String) As String
                                    Raise(count, "BReset_Click")
                                    Member(count, "TextBox1").Text = start
                                    Raise(count, "BStart_Click")
                                    Raise(count, "Timer1_Tick")
                                    Raise(count, "Timer1_Tick")
                                    Return label.Text
                                End Function
            Assert.Equal("00:00:00.49", afterTwoTicks("00:00:00.50"))
            ' When the hundredths run out, one second is borrowed. The minutes and hours stay as
            ' they were, so 01:00:30.00 becomes 01:00:29.98.
            Assert.Equal("00:01:00.98", afterTwoTicks("00:01:01.00"))
            Assert.Equal("01:00:29.98", afterTwoTicks("01:00:30.00"))

            ' Twelve seconds run down at the clock's pace.
            Raise(count, "BReset_Click")
            Member(count, "TextBox1").Text = "00:00:12.00"
            Raise(count, "BStart_Click")
            ' Messages are pumped so that the real timer ticks, waiting up to 1.5 s for the label
            ' to reach eleven seconds. The reset afterwards stops the run.
            PumpUntil(Function() label.Text.StartsWith("00:00:11."), 1500)
            Assert.StartsWith("00:00:11.", label.Text)
            Raise(count, "BReset_Click")
        End Using
    End Sub

    <Fact>
    Public Sub TrackBarExampleCountsTheTrackDownAndStopsAtTheBarsEnd()
        Using example As New Global.RenriRex.TrackBarExample
            example.Show()
            ' BStart stays disabled until playback has been asked for.
            Assert.False(Member(example, "BStart").Enabled)
            Member(example, "player").URL = LongMusicFile
            Raise(example, "BPlay_Click")
            Raise(example, "BStart_Click")

            ' Dragged to its end before the track's length is known, the bar stops at the next tick.
            Dim bar As TrackBar = Member(example, "TrackBar1")
            ' After the bar is dragged to its maximum and a single timer tick, the bar goes back
            ' to 0, the timer stops, and the label shows the music's full 12 s.
            bar.Value = bar.Maximum
            Raise(example, "TrackBar1_Scroll")
            Raise(example, "TimerEventProcessor")
            Assert.Equal(0, bar.Value)
            Assert.False(Member(example, "Timer1").Enabled)
            Assert.Equal("00:00:12.00", Member(example, "LCountDown").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ZoneRebuildsItsCodesFromEachChannel()
        Dim zone As New Global.RenriRex.Zone(1, {"1a255", "5a128"})
        zone.CalculateChannels()
        ' The codes come back in the order the channels were given.
        Assert.Equal({"1a255", "5a128"}, zone.ZoneChannels.Select(Function(c) c.ChanCode))
    End Sub
End Class
