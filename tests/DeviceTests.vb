''' <summary>
''' CommPortCon against the D2XX stand-in: the widget's replies read by position, and the frames
''' that a cue, a blackout and a flame test send.
''' </summary>
Public Class DeviceTests

    ''' <summary>
    ''' Each caller gets its own CommPortCon, reset and then connected, and must call disconnect
    ''' itself; the assertion fails the test at once if connect returns False.
    ''' </summary>
    Private Function Connected() As Global.RenriRex.CommPortCon
        Dim device As New Global.RenriRex.CommPortCon
        device.resetDevice()
        Assert.True(device.connect())
        Return device
    End Function

    <Fact>
    Public Sub ConnectReadsTheSerialAndParametersFromTheWidgetsReplies()
        Dim device As Global.RenriRex.CommPortCon = Nothing
        Dim log As String() = DeviceLog(Sub() device = Connected())

        Assert.Equal(1, device.FTDDeviceNumber)
        Assert.Equal("12345678", device.FTDSerial)
        Assert.Equal("1.44", device.FTDFirmware)
        Assert.Equal("9", device.FTDBreakTime)
        Assert.Equal("1", device.FTDMaB)
        Assert.Equal("40", device.FTDFrameRate)
        ' Connecting sends exactly these four requests in this order, and each property above is
        ' read by position from the replies.
        Assert.Equal({"label 10 length 1", "label 10 length 1", "label 3 length 2", "label 6 length 1"}, log)
        device.disconnect()
    End Sub

    <Fact>
    Public Sub ALateReplyIsWaitedForAndAFailedConnectLetsTheWidgetGo()
        Dim device As New Global.RenriRex.CommPortCon
        Try
            ' Beyond the chip's latency the replies are missed, and the widget's handle is closed.
            Environment.SetEnvironmentVariable("FTD2XX_REPLY_DELAY", "100")
            Assert.False(device.connect())
            ' The delay is cleared before checkCommPortCon, so the check runs without it and only
            ' shows whether the failed connect left a handle open.
            Environment.SetEnvironmentVariable("FTD2XX_REPLY_DELAY", Nothing)
            Assert.False(device.checkCommPortCon())

            ' Within it, the replies are waited for.
            Environment.SetEnvironmentVariable("FTD2XX_REPLY_DELAY", "18")
            ' The same instance connects again after the failed attempt.
            Assert.True(device.connect())
            Assert.Equal("12345678", device.FTDSerial)
        Finally
            ' Tests run one at a time, so clearing the variable here keeps the delay from reaching
            ' later tests even when an assertion throws.
            Environment.SetEnvironmentVariable("FTD2XX_REPLY_DELAY", Nothing)
            device.disconnect()
        End Try
    End Sub

    <Fact>
    Public Sub ACueGoesOutAsOneFrameOfItsChannelsAndBlackoutSendsZeros()
        Dim device As Global.RenriRex.CommPortCon = Connected()
        ' Channels 1, 5 and 0 get the values 255, 128 and 0.
        Dim cue As New Global.RenriRex.CueFiring(1, "RED_1", 100, {1, 5, 0}, {255, 128, 0})

        Dim log As String() = DeviceLog(Sub() device.FireCue(cue.CFMsg))
        Dim frame As String = device.getDMXMsg()
        Assert.Equal({"label 6 length 513"}, log)
        Assert.Equal(518, frame.Length)
        ' The length field 513 is sent as a low byte of 1 and a high byte of 2 (2×256+1). Index 4
        ' is a zero byte, so channel n sits at index 4+n: channel 1 is at 5 and channel 5 is at 9.
        ' The frame is 5+512+1 = 518 characters, ending in the byte at 517.
        Assert.Equal("~" & Chr(6) & Chr(1) & Chr(2) & vbNullChar, frame.Substring(0, 5))
        Assert.Equal(Chr(255), frame(5))
        Assert.Equal(Chr(128), frame(9))
        Assert.Equal(Chr(&HE7), frame(517))

        ' With blackout set, the same cue yields all 512 channel bytes at zero.
        device.COMMBlackout = True
        device.FireCue(cue.CFMsg)
        Assert.Equal(New String(vbNullChar, 512), device.getDMXMsg().Substring(5, 512))

        device.testFlames("Yellow")
        frame = device.getDMXMsg()
        ' With testFlames("Yellow"), channels 2 and 6 are at 255 and channel 1 is zero.
        Assert.Equal(Chr(255), frame(6))
        Assert.Equal(Chr(255), frame(10))
        Assert.Equal(vbNullChar, frame(5))
        device.disconnect()
    End Sub
End Class
