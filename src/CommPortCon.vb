''' <summary>
''' Opens the first device the FTD2XX driver lists, sets it up as a 115200-baud 8N1 serial link with
''' RTS/CTS flow control, and then exchanges framed messages with it. connect must run first: it
''' counts devices, opens and configures the port, reads the serial number and the configuration
''' bytes, and sends a final message, closing the handle if any of these steps fails. Every exchange
''' goes through SendReciveMsg, which writes one message and reads whatever reply has settled in the
''' receive queue. The 512 channel values live in dmxdata, which FireCue, sendBlackout, testFlames
''' or resetFL fill and getDMXMsg packs into a frame. FT_Status and FT_Handle are shared by all
''' helpers, so each caller checks the status the last helper left behind.
''' </summary>
Public Class CommPortCon
    ''' <summary>
    ''' Each Declare here passes a ByVal String as a buffer the DLL may fill, and VB copies it back.
    ''' This one and FT_GetNumberOfDevices bind the same FT_ListDevices entry with different
    ''' argument types, one for listing by index and one for counting.
    ''' </summary>
    Private Declare Function FT_GetDeviceString Lib _
"C:\WINDOWS\System32\FTD2XX.DLL" Alias "FT_ListDevices" (ByVal lngDeviceIndex As Integer, ByVal lpszDeviceString As String, ByVal lngFlags As Integer) _
As Integer
    Private Declare Function FT_SetDtr Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Private Declare Function FT_SetRts Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Private Declare Function FT_SetFlowControl Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal intFlowControl As Integer, ByVal byXonChar As Byte, ByVal byXoffChar As Byte) As Integer
    Private Declare Function FT_SetDataCharacteristics Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal byWordLength As Byte, ByVal byStopBits As Byte, ByVal byParity As Byte) As Integer
    Private Declare Function FT_SetBaudRate Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngBaudRate As Integer) As Integer
    Private Declare Function FT_Purge Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngMask As Integer) As Integer
    ''' <summary>
    ''' Binds FT_OpenEx; with FT_OPEN_BY_DESCRIPTION the first argument is matched against the
    ''' device description, and the handle comes back ByRef.
    ''' </summary>
    Private Declare Function FT_OpenByDescription Lib "C:\WINDOWS\System32\FTD2XX.DLL" Alias "FT_OpenEx" (ByVal Description As String, ByVal lngFlags As Integer, ByRef lngHandle As Integer) As Integer
    Private Declare Function FT_ResetDevice Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Private Declare Function FT_Close Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Private Declare Function FT_Write_String Lib "C:\WINDOWS\System32\FTD2XX.DLL" Alias "FT_Write" (ByVal lngHandle As Integer, ByVal lpvBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer
    Private Declare Function FT_GetQueueStatus Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lngRxBytes As Integer) As Integer
    Private Declare Function FT_Read_String Lib "C:\WINDOWS\System32\FTD2XX.DLL" Alias "FT_Read" (ByVal lngHandle As Integer, ByVal lpvBuffer As String, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer
    Private Declare Function FT_GetNumberOfDevices Lib "C:\WINDOWS\System32\FTD2XX.DLL" Alias "FT_ListDevices" (ByRef lngNumberOfDevices As Integer, ByVal pvArg2 As String, ByVal lngFlags As Integer) As Integer
    Private Declare Function FT_SetTimeouts Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngReadTimeout As Integer, ByVal lngWriteTimeout As Integer) As Integer
    Private Declare Function FT_SetLatencyTimer Lib "C:\WINDOWS\System32\FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal ucTimer As Byte) As Integer
    ''' <summary>
    ''' Stays -1 from New until resetDevice sets it to 1; connect never changes it.
    ''' </summary>
    Private DeviceNum As Integer
    Private serial As String
    ''' <summary>
    ''' Both parts, like BreakTime, MarkAfterBreak and FrameRate, hold the decimal value of one
    ''' reply byte as text, set by getCFGInfo; connect treats an empty value as a failed read.
    ''' </summary>
    Private Firmware_VersionL, Firmware_VersionH As String
    Private BreakTime As String
    Private MarkAfterBreak As String
    Private FrameRate As String
    Private DeviceCount As Integer
    ''' <summary>
    ''' Set only by connect on success and by disconnect from the close status.
    ''' </summary>
    Private COMMPortconn As Boolean
    ''' <summary>
    ''' Has 513 elements: index 0 is never sent, and indices 1 to 512 are the channel values that
    ''' getDMXMsg packs.
    ''' </summary>
    Private dmxdata(512) As Byte
    ''' <summary>
    ''' When True, FireCue sends all zeros instead of the cue; sendBlackout ignores this flag.
    ''' </summary>
    Private blackout As Boolean
    ''' <summary>
    ''' ReadTimeOut is also the first wait in SendReciveMsg between writing and reading, so lowering
    ''' it shortens the time a reply has to start arriving.
    ''' </summary>
    Private ReadTimeOut As Integer = 10
    Private WriteTimeout As Integer = 10
    ''' <summary>
    ''' Milliseconds, passed to FT_SetLatencyTimer and also used as the polling step in
    ''' SendReciveMsg.
    ''' </summary>
    Private FT_Latency As Byte = 10
    Private Const FT_OK As Integer = 0
    Private Const FT_FLOW_RTS_CTS As Integer = 256
    Private Const FT_DATA_BITS_8 As Integer = 8
    Private Const FT_PURGE_RX As Integer = 1
    Private Const FT_PURGE_TX As Integer = 2
    Private Const FT_LIST_BY_INDEX As Integer = &H40000000
    Private Const FT_OPEN_BY_SERIAL_NUMBER As Integer = 1
    Private Const FT_OPEN_BY_DESCRIPTION As Integer = 2
    Private Const FT_STOP_BITS_1 As Integer = 0
    Private Const FT_PARITY_NONE As Integer = 0
    Private Const FT_LIST_NUMBER_ONLY As Integer = &H80000000
    ''' <summary>
    ''' Result of the most recent driver call; helpers return early on failure and leave the failing
    ''' code here for connect and disconnect to check.
    ''' </summary>
    Private FT_Status As Integer
    ''' <summary>
    ''' Filled by FT_OpenByDescription; every later call, including each SendReciveMsg, uses it, so
    ''' it only has meaning between connectDevice and FT_Close.
    ''' </summary>
    Private FT_Handle As Integer
    Private FT_Description, FT_Serial_Number As String
    Private FT_RxQ_Bytes As Integer

    Public Sub New()
        COMMPortconn = False
        blackout = False
        DeviceNum = -1
    End Sub
    ''' <summary>
    ''' The firmware is shown high part first: a reply whose byte 5 is 2 and byte 6 is 1 gives
    ''' "Firmware: 1.2".
    ''' </summary>
    Public Function getInfo() As String
        Dim info As String
        info = "Device Number: " & DeviceNum.ToString & vbCrLf
        info &= "Serial Number: " & serial & vbCrLf
        info &= "Firmware: " & Firmware_VersionH & "." & Firmware_VersionL & vbCrLf
        info &= "Refresh Rate: " & FrameRate & vbCrLf
        info &= "Break Time: " & BreakTime & vbCrLf
        info &= "MaB: " & MarkAfterBreak

        Return info
    End Function
    Public ReadOnly Property FTDDeviceNumber() As Integer
        Get
            Return DeviceNum
        End Get
    End Property
    Public ReadOnly Property COMMPortconnected() As Boolean
        Get
            Return COMMPortconn
        End Get
    End Property
    Public ReadOnly Property FTDSerial() As String
        Get
            Return serial
        End Get
    End Property
    Public ReadOnly Property FTDFirmware() As String
        Get
            Return Firmware_VersionH & "." & Firmware_VersionL
        End Get
    End Property

    Public ReadOnly Property FTDBreakTime() As String
        Get
            Return BreakTime
        End Get
    End Property
    Public ReadOnly Property FTDFrameRate() As String
        Get
            Return FrameRate
        End Get
    End Property
    Public ReadOnly Property FTDMaB() As String
        Get
            Return MarkAfterBreak
        End Get
    End Property
    Public ReadOnly Property FTDDeviceCount() As Integer
        Get
            Return DeviceCount
        End Get
    End Property
    ''' <summary>
    ''' Only stores the flag; nothing is sent until the next FireCue applies it.
    ''' </summary>
    Public Property COMMBlackout() As Boolean
        Get
            Return blackout
        End Get
        Set(ByVal value As Boolean)
            blackout = value
        End Set
    End Property
    ''' <summary>
    ''' Opens the device, queries its serial number over the open handle, then closes it, leaving
    ''' COMMPortconn unchanged.
    ''' </summary>
    Public Sub resetDevice()
        getDeviceCount()
        'Runs through the connection steps once and closes the device again, as stepping through it in the debugger did.
        If DeviceCount = 0 Then : Exit Sub : End If
        connectDevice()
        DeviceNum = 1
        getSerialNumber()
        FT_Status = FT_Close(FT_Handle)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If
    End Sub
    Public Function connect() As Boolean

        getDeviceCount()
        If DeviceCount = 0 Then : Return False : End If
        ' Once connectDevice has run, a failed step closes the handle again, as resetDevice does,
        ' so the device is not held and the next try can open it.
        connectDevice()
        If Not FT_Status = FT_OK Then : FT_Close(FT_Handle) : Return False : End If
        getSerialNumber()
        If Not FT_Status = FT_OK Then : FT_Close(FT_Handle) : Return False : End If
        ' In VB a String compares equal to Nothing when it is empty, so this check and the next
        ' one reject both an unset value and an empty one.
        If serial = Nothing Then : FT_Close(FT_Handle) : Return False : End If
        getCFGInfo()
        ' getCFGInfo returns no status, so a missing reply is detected through the five fields it
        ' fills; a reply shorter than nine characters leaves at least FrameRate empty and fails
        ' here.
        If Firmware_VersionH = Nothing Or Firmware_VersionL = Nothing Or BreakTime = Nothing Or FrameRate = Nothing Or MarkAfterBreak = Nothing Then : FT_Close(FT_Handle) : Return False : End If
        ' FT_Status here is whatever SendReciveMsg set last: the write, queue-status or read
        ' result.
        finalConnection()
        If Not FT_Status = FT_OK Then : FT_Close(FT_Handle) : Return False : End If
        COMMPortconn = True
        Return True
    End Function
    ''' <summary>
    ''' Returns whether the widget is still connected, so True means the close failed.
    ''' </summary>
    Public Function disconnect() As Boolean
        ' Exchanges the same message as getSerialNumber before closing; its reply and status are
        ' discarded because FT_Close overwrites FT_Status.
        disconnectDevice()
        COMMPortconn = Not FT_Status = FT_OK
        Return COMMPortconn
    End Function
    Private Sub getDeviceCount()
        ' With FT_LIST_NUMBER_ONLY the driver writes the count into DeviceCount; on failure
        ' DeviceCount keeps its earlier value, which is 0 for a new object.
        FT_Status = FT_GetNumberOfDevices(DeviceCount, vbNullChar, FT_LIST_NUMBER_ONLY)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If
    End Sub
    Private Sub connectDevice()
        ' j is never assigned, so both lookups below ask for device index 0, the first listed
        ' device.
        Dim j As Integer
        Dim FT_tmp_string As String = Space(16)
        ' Fills up to 16 characters, and the serial number is the text before the first null. The
        ' flags are combined with + because their bits do not overlap.
        FT_Status = FT_GetDeviceString(j, FT_tmp_string, FT_OPEN_BY_SERIAL_NUMBER + FT_LIST_BY_INDEX)

        If Not FT_Status = FT_OK Then
            Exit Sub
        End If
        ' Example: "A1B2C3" followed by a null gives InStr 7, and Left keeps 6 characters.
        FT_Serial_Number = Left(FT_tmp_string, InStr(1, FT_tmp_string, vbNullChar) - 1)
        FT_tmp_string = Space(64)

        FT_Status = FT_GetDeviceString(j, FT_tmp_string, FT_OPEN_BY_DESCRIPTION + FT_LIST_BY_INDEX)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If
        ' The description, not the serial number, is what FT_OpenByDescription uses to open the
        ' device.
        FT_Description = Left(FT_tmp_string, InStr(1, FT_tmp_string, vbNullChar) - 1)

        FT_Status = FT_OpenByDescription(FT_Description, FT_OPEN_BY_DESCRIPTION, FT_Handle)
        If Not FT_Status = FT_OK Then
            ' This is the only step that reports to the user; every other failure in this method
            ' is silent and left in FT_Status.
            MsgBox("Failed to open device.")
            Exit Sub
        End If

        ' Reset and purge run before configuration, so bytes queued before opening are discarded
        ' before the first exchange.
        FT_Status = FT_ResetDevice(FT_Handle)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If

        FT_Status = FT_Purge(FT_Handle, FT_PURGE_RX Or FT_PURGE_TX)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If

        ' The link is set to 115200 baud, 8 data bits, 1 stop bit, no parity and RTS/CTS
        ' handshaking, with RTS and DTR raised.
        FT_Status = FT_SetBaudRate(FT_Handle, 115200)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If

        FT_Status = FT_SetDataCharacteristics(FT_Handle, FT_DATA_BITS_8, FT_STOP_BITS_1, FT_PARITY_NONE)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If

        FT_Status = FT_SetFlowControl(FT_Handle, FT_FLOW_RTS_CTS, 0, 0)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If

        FT_Status = FT_SetRts(FT_Handle)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If
        FT_Status = FT_SetDtr(FT_Handle)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If

        ' The timeout and latency fields also set the wait times in SendReciveMsg, so changing
        ' them changes both the driver settings and the polling.
        FT_Status = FT_SetTimeouts(FT_Handle, ReadTimeOut, WriteTimeout)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If

        FT_Status = FT_SetLatencyTimer(FT_Handle, FT_Latency)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If
    End Sub
    Private Sub disconnectDevice()
        ' Messages follow the same layout: "~", a label byte, a low/high count of the data bytes,
        ' the data, then Chr(&HE7); here the count is 1 and the data is one zero byte.
        Dim FTmsg As String = "~" & vbLf & Chr(&H1) & vbNullChar & vbNullChar & Chr(&HE7)
        SendReciveMsg(FTmsg)
        FT_Status = FT_Close(FT_Handle)
        If Not FT_Status = FT_OK Then
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Characters 5 to 8 of the reply are read in reverse, so the serial number comes out most
    ''' significant byte first.
    ''' </summary>
    Public Sub getSerialNumber()
        Dim FTmsg As String = "~" & vbLf & Chr(&H1) & vbNullChar & vbNullChar & Chr(&HE7)
        Dim receivedData As String
        receivedData = SendReciveMsg(FTmsg)
        If receivedData Is Nothing Then Exit Sub
        Dim text() As Char
        Dim temp, s1, s2, s3, s4 As String
        ' ToHex gives "A " for Chr(10), which becomes "0A" with the leading "0"; Chr(&H1F) gives
        ' "01F", which FromRightToLeftText cuts to "1F".
        temp = "0" & Trim(ToHex(Mid(receivedData, 8, 1)))
        text = temp.ToCharArray
        s1 = FromRightToLeftText(text, text.Length - 1, 2)
        temp = "0" & Trim(ToHex(Mid(receivedData, 7, 1)))
        text = temp.ToCharArray
        s2 = FromRightToLeftText(text, text.Length - 1, 2)
        temp = "0" & Trim(ToHex(Mid(receivedData, 6, 1)))
        text = temp.ToCharArray
        s3 = FromRightToLeftText(text, text.Length - 1, 2)
        temp = "0" & Trim(ToHex(Mid(receivedData, 5, 1)))
        text = temp.ToCharArray
        s4 = FromRightToLeftText(text, text.Length - 1, 2)
        ' Example: characters 5 to 8 equal to &H78, &H56, &H34 and &H12 give "12345678".
        serial = s1 & s2 & s3 & s4
    End Sub
    Private Sub getCFGInfo()
        ' Count 2 with two zero data bytes; characters 5 to 9 of the reply carry the values stored
        ' below.
        Dim FTmsg As String = "~" & Chr(&H3) & Chr(&H2) & vbNullChar & vbNullChar & vbNullChar & Chr(&HE7)
        Dim receivedData As String
        receivedData = SendReciveMsg(FTmsg)
        If receivedData Is Nothing Then Exit Sub

        ' Mid returns "" past the end of the reply, so a short reply leaves the later fields
        ' empty, which connect rejects.
        Firmware_VersionL = Mid(receivedData, 5, 1)
        Firmware_VersionH = Mid(receivedData, 6, 1)
        BreakTime = Mid(receivedData, 7, 1)
        MarkAfterBreak = Mid(receivedData, 8, 1)
        FrameRate = Mid(receivedData, 9, 1)

        If Firmware_VersionL <> "" Then
            ' Asc turns the character into its code and Trim converts that number to text, so
            ' Chr(40) becomes "40".
            Firmware_VersionL = Trim(Asc(Firmware_VersionL))
        End If
        If Firmware_VersionH <> "" Then
            Firmware_VersionH = Trim(Asc(Firmware_VersionH))
        End If
        If BreakTime <> "" Then
            BreakTime = Trim(Asc(BreakTime))
        End If
        If MarkAfterBreak <> "" Then
            MarkAfterBreak = Trim(Asc(MarkAfterBreak))
        End If
        If FrameRate <> "" Then
            FrameRate = Trim(Asc(FrameRate))
        End If

    End Sub
    Private Sub finalConnection()
        ' Uses the same label byte as the frame in getDMXMsg, with a count of 1 and a single zero
        ' byte; its reply is not examined.
        Dim FTmsg As String = "~" & Chr(&H6) & Chr(&H1) & vbNullChar & vbNullChar & Chr(&HE7)
        SendReciveMsg(FTmsg)
    End Sub
    ''' <summary>
    ''' Converts each character to its code in uppercase hex followed by a space, so "A" gives "41
    ''' "; an empty input returns Nothing, which Trim turns into "".
    ''' </summary>
    Private Function ToHex(ByVal Data As String) As String
        Const LineSeparator As String = " "
        Dim ReturnData As String
        Dim tempData As String
        While Data.Length > 0
            tempData = Data.Substring(0, 1)
            tempData = Asc(tempData)
            tempData = Hex(tempData)
            Data = Data.Substring(1, Data.Length - 1)

            ReturnData += tempData & LineSeparator
        End While
        Return ReturnData
    End Function
    'Keeps the rightmost characters of the text, so each byte of the serial number of the FT-232R comes out as two hex digits.
    Private Function FromRightToLeftText(ByVal text As String, ByVal startPos As Integer, ByVal length As Integer) As String
        Dim newText(length - 1) As Char
        Dim oldText() As Char

        oldText = text.ToCharArray

        ' Example: "0", from a missing byte, is shorter than 2 and comes back as "0", while "0A"
        ' and "01F" keep their last two characters.
        If oldText.Length < length Then
            ReDim newText(oldText.Length - 1)
            For i As Integer = 0 To oldText.Length - 1
                newText(i) = oldText(i)
            Next
        Else
            Dim x As Integer
            Dim y As Integer
            x = oldText.Length - 1
            For y = newText.Length - 1 To 0 Step -1
                newText(y) = oldText(x)
                x = x - 1
            Next
        End If
        ' The Char array is converted to the declared String return type.
        Return newText
    End Function
    ''' <summary>
    ''' Puts a zero start byte in front of channels 1 to 512, so the frame is "~", Chr(6), Chr(1),
    ''' Chr(2), Chr(0), 512 channel characters and Chr(&amp;HE7), 518 characters in all.
    ''' </summary>
    Public Function getDMXMsg() As String
        Dim intL, intSC As Integer
        Dim msgFC As String = vbNullChar
        Dim msgDMX As String = ""
        Dim intH As Integer
        For x As Integer = 1 To UBound(dmxdata)
            msgDMX &= Chr(dmxdata(x))
        Next
        ' The +1 counts msgFC, the zero byte sent ahead of the channels.
        intSC = Len(msgDMX) + 1
        ' Handles lengths up to 767. Because dmxdata always has 513 elements, this always gives
        ' intL 1 and intH 2.
        If intSC >= 256 Then
            intL = intSC - 256
            intH = 1
            If intL >= 256 Then
                intL = intL - 256
                intH = 2
            End If
        Else
            intL = intSC
            intH = 0
        End If
        Return "~" & Chr(&H6) & Chr(intL) & Chr(intH) & msgFC & msgDMX & Chr(&HE7)
    End Function
    ''' <summary>
    ''' Returns Nothing if any driver call fails, otherwise the reply with the padding removed; a
    ''' device that sends nothing gives "" rather than Nothing.
    ''' </summary>
    Private Function SendReciveMsg(ByVal msg As String) As String
        Dim receivedData As String
        Dim CatchSend As Integer
        FT_Status = FT_Write_String(FT_Handle, msg, msg.Length, CatchSend)
        If Not FT_Status = FT_OK Then
            Return Nothing
        End If

        ' The chip passes received bytes on only when its latency timer runs out, so a reply can
        ' still be arriving after ReadTimeOut. The queue is read once a further FT_Latency
        ' milliseconds bring no more bytes.
        System.Threading.Thread.Sleep(ReadTimeOut)
        Dim RxQ_Before As Integer
        FT_RxQ_Bytes = 0
        ' Example: with 10 ms latency, polls that see 5, then 9, then 9 bytes stop on the third
        ' poll and read 9 bytes; a first poll of 0 stops at once.
        Do
            RxQ_Before = FT_RxQ_Bytes
            System.Threading.Thread.Sleep(FT_Latency)
            FT_Status = FT_GetQueueStatus(FT_Handle, FT_RxQ_Bytes)
            If Not FT_Status = FT_OK Then
                Return Nothing
            End If
        Loop While FT_RxQ_Bytes > RxQ_Before
        ' One space more than the bytes read is allocated; Trim removes it afterwards.
        receivedData = Space(FT_RxQ_Bytes + 1)
        FT_Status = FT_Read_String(FT_Handle, receivedData, FT_RxQ_Bytes, CatchSend)
        If Not FT_Status = FT_OK Then
            Return Nothing
        End If
        Return Trim(receivedData)
    End Function
    Public Sub sendBlackout()
        ' Leaves the blackout flag unchanged and dmxdata zeroed until the next FireCue overwrites
        ' it.
        For x As Integer = 1 To 512
            dmxdata(x) = 0
        Next
        Dim msg As String = getDMXMsg()
        SendReciveMsg(msg)
    End Sub
    ''' <summary>
    ''' msgByte is indexed 1 to 512 like dmxdata, so it needs at least 513 elements; element 0 is
    ''' ignored.
    ''' </summary>
    Public Sub FireCue(ByVal msgByte() As Byte)
        ' In blackout the cue is dropped and dmxdata stays all zero afterwards.
        If blackout Then
            For x As Integer = 1 To 512
                dmxdata(x) = 0
            Next
        Else
            For x As Integer = 1 To 512
                dmxdata(x) = msgByte(x)
            Next
        End If
        Dim msg As String = getDMXMsg()
        SendReciveMsg(msg)
    End Sub
    ''' <summary>
    ''' Sends the same request as getCFGInfo and reports only whether a reply came back; because ""
    ''' equals Nothing in VB, an empty reply returns False, just like a failed call.
    ''' </summary>
    Public Function checkCommPortCon() As Boolean
        Try
            Dim receivedData As String
            Dim msgtosend As String = "~" & Chr(&H3) & Chr(&H2) & vbNullChar & vbNullChar & vbNullChar & Chr(&HE7)
            receivedData = SendReciveMsg(msgtosend)
            If receivedData <> Nothing Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sets to 255 every fourth channel, starting at 1 for "Red", 2 for "Yellow", 3 for "Green" or
    ''' 4 for "Blue", and all others to 0; "Yellow" lights 2, 6, 10 up to 510, which is 128
    ''' channels.
    ''' </summary>
    Public Sub testFlames(flameColor As String)
        Dim colors As Integer
        ' Any other name leaves colors at 0, which x never equals, so every channel is sent as 0.
        Select Case flameColor
            Case "Red"
                colors = 1
            Case "Yellow"
                colors = 2
            Case "Green"
                colors = 3
            Case "Blue"
                colors = 4
        End Select

        For x As Integer = 1 To 512
            If x = colors Then
                dmxdata(x) = 255
                colors += 4
            Else
                dmxdata(x) = 0
            End If
        Next
        Dim msg As String = getDMXMsg()
        SendReciveMsg(msg)
    End Sub
    Public Sub resetFL()

        ' Replaces the array rather than clearing it, which gives 513 zeros including index 0; the
        ' blackout flag is left untouched.
        dmxdata = New Byte(512) {}
        Dim msg As String = getDMXMsg()
        SendReciveMsg(msg)
    End Sub
End Class 'CommPortCon
