''' <summary>
''' Drives a DMX widget over a serial port through the MSComm control, using frames that start with
''' 0x7E, carry a label byte, a two-byte length (low byte first) and data, and end with 0xE7.
''' connect probes port numbers 9 down to 1 with ConnectionDMX, which sends serial and configuration
''' requests, waits for the matching replies and leaves the first answering port open.
''' Recieve_Packet parses each reply into the serial, firmware and timing fields that the read-only
''' properties expose. Once connected, FireCue, sendBlackout and testFlames fill the shared dmxdata
''' buffer, and sendDMXpro writes it as one label-6 frame. SearchPorts separately opens, probes and
''' closes ports 1 to 16 to record which exist and which answer.
''' </summary>
Public Class CommPortCon2
    ''' <summary>
    ''' Late-bound MSComm instance shared by every method; ConnectionDMX and FinalConnectionDMX
    ''' reuse whichever port it already has open.
    ''' </summary>
    Dim objMSComm As MSCommLib.MSComm
    ''' <summary>
    ''' Set only by a successful connect, read back from the port the control has open.
    ''' </summary>
    Private PortNumber As Integer
    ''' <summary>
    ''' These five fields hold, as decimal text, data bytes 1 to 5 of the last label-3 reply (a byte
    ''' 0x0A becomes 10); they stay Nothing until such a reply is parsed.
    ''' </summary>
    Dim Firmware_VersionL As String
    Dim Firmware_VersionH As String
    Dim BreakTime As String
    Dim MarkAfterBreak As String
    Dim FrameRate As String
    ''' <summary>
    ''' Eight hex digits built from the last label-10 reply; SearchPorts clears it for each port it
    ''' tries.
    ''' </summary>
    Dim serial As String
    Dim COMMPortconn As Boolean
    ''' <summary>
    ''' Indices 0 to 512: channel n sits at index n, and sendDMXpro sends only 1 to 512, so index 0
    ''' never goes out.
    ''' </summary>
    Dim dmxdata(512) As Byte
    Dim SOM As String
    Dim EOM As String

    Const MaxPorts = 16
    ''' <summary>
    ''' Sized 0 to MaxPorts; SearchPorts fills entries 1 to MaxPorts only.
    ''' </summary>
    Dim Com_Ports(MaxPorts) As Boolean
    ''' <summary>
    ''' Entry i is True when port i answered the SearchPorts serial request with a label-10 reply
    ''' whose serial is longer than two characters and is not 00E700.
    ''' </summary>
    Dim Widgets_Found(MaxPorts) As Boolean

    Dim blackout As Boolean

    Public Sub New()
        objMSComm = CreateObject("MSCommLib.MSComm")
        COMMPortconn = False
        ' Channel 1 starts at full (255) and channels 2 to 512 at zero, until the first cue
        ' overwrites them.
        dmxdata(1) = 255
        For i As Integer = 2 To 512
            dmxdata(i) = 0
        Next
        blackout = False
    End Sub


    Public ReadOnly Property COMMPortNumber() As Integer
        Get
            COMMPortNumber = PortNumber
        End Get
    End Property

    Public ReadOnly Property COMMSerial() As String
        Get
            COMMSerial = serial
        End Get
    End Property

    Public ReadOnly Property COMMFirmware_VersionL() As String
        Get
            COMMFirmware_VersionL = Firmware_VersionL
        End Get
    End Property

    Public ReadOnly Property COMMFirmware_VersionH() As String
        Get
            COMMFirmware_VersionH = Firmware_VersionH
        End Get
    End Property

    Public ReadOnly Property COMMBreakTime() As String
        Get
            COMMBreakTime = BreakTime
        End Get

    End Property

    Public ReadOnly Property COMMMaB() As String
        Get
            COMMMaB = MarkAfterBreak
        End Get
    End Property

    Public ReadOnly Property COMMFrameRate() As String
        Get
            COMMFrameRate = FrameRate
        End Get
    End Property

    Public ReadOnly Property COMMPortconnected() As Boolean
        Get
            COMMPortconnected = COMMPortconn
        End Get
    End Property

    Public Property COMMBlackout() As Boolean
        Get
            COMMBlackout = blackout
        End Get
        Set(ByVal Value As Boolean)
            blackout = Value
        End Set
    End Property

    ''' <summary>
    ''' Probes port numbers from the end of parray backwards, 9 first and 1 last, and stops at the
    ''' first ConnectionDMX call that returns True; each probe that gets as far as sending requests
    ''' waits one or two seconds.
    ''' </summary>
    Public Function connect() As Boolean
        Dim parray() As Integer
        parray = {1, 2, 3, 4, 5, 6, 7, 8, 9}
        Dim index As Integer = parray.Length - 1
        Dim pb_connected As Boolean = False
        Dim pselect As Integer
        While Not pb_connected
            pselect = parray(index)
            pb_connected = ConnectionDMX(pselect, True)
            ' Checking index before decrementing makes parray(0), port 1, the last port tried,
            ' without stepping to -1.
            If index = 0 Then
                Exit While
            End If
            index = index - 1
        End While
        If pb_connected Then ' device found
            ' Read back from the control rather than taken from pselect, because ConnectionDMX
            ' probes whichever port is already open.
            PortNumber = objMSComm.CommPort()
            COMMPortconn = True
        Else
            COMMPortconn = False
        End If
        Return pb_connected
    End Function

    ''' <summary>
    ''' ConnectionDMX returns False whenever its second argument is False, so the loop makes a
    ''' single call, on port 9 or on the port already open, and after the port is closed the
    ''' function returns False.
    ''' </summary>
    Public Function disconnect() As Boolean
        Dim parray() As Integer
        parray = {1, 2, 3, 4, 5, 6, 7, 8, 9}
        Dim index As Integer = parray.Length - 1
        Dim pb_connected As Boolean = True
        Dim pselect As Integer
        While pb_connected
            pselect = parray(index)
            pb_connected = ConnectionDMX(pselect, False)
            If index = 0 Then
                Exit While
            End If
            index = index - 1
        End While
        ' The probe leaves an answering port open, so the port is closed here.
        If objMSComm.PortOpen Then objMSComm.PortOpen() = False
        If pb_connected Then
            COMMPortconn = True
        Else
            COMMPortconn = False
        End If
        Return COMMPortconn
    End Function

    ''' <summary>
    ''' Works on whichever port is already open: it drains the input, sends the configuration
    ''' request and counts any bytes arriving within one second as a live widget, whatever their
    ''' label. A label-3 reply also refreshes the firmware and timing fields. An exception returns
    ''' False and leaves COMMPortconn unchanged.
    ''' </summary>
    Public Function checkCommPortCon(ByVal serial As String) As Boolean

        Try

            Dim pstr_input As String

            pstr_input = objMSComm.Input()
            Send_CFG_Request_Packet()
            System.Threading.Thread.Sleep(1000) ' wait for 1 sec
            If objMSComm.InBufferCount > 0 Then
                Recieve_Packet(objMSComm.Input)
                checkCommPortCon = True
            Else
                checkCommPortCon = False
            End If
            COMMPortconn = checkCommPortCon

        Catch ex As Exception
            Return False

        End Try

    End Function

    ''' <summary>
    ''' A port counts as holding a widget only if it answers the serial request with label 10 and
    ''' then the configuration request with label 3, each within one second; a failed step closes
    ''' the port. With connect False the result is False even after both replies, and the port stays
    ''' open; with True it comes from FinalConnectionDMX.
    ''' </summary>
    Private Function ConnectionDMX(ByVal PortNumber As Integer, ByVal connect As Boolean) As Boolean
        Dim pstr_input As String
        Dim DMXCon As Boolean

        DMXCon = False
        On Error Resume Next 'In case there are no COM ports installed...
        ' An already open port is used as it is, so the PortNumber argument matters only when no
        ' port is open.
        If Not objMSComm.PortOpen Then
            objMSComm.CommPort() = PortNumber
            objMSComm.PortOpen() = True
        End If
        ' Under Resume Next a failed open only leaves PortOpen False, so this check is what
        ' rejects a missing port number.
        If Not objMSComm.PortOpen Then
            Return False
        End If

        ' Reading Input drains stale bytes, so the following InBufferCount reflects only the reply
        ' to the request.
        pstr_input = objMSComm.Input()
        Send_Serial_Request_Packet()
        System.Threading.Thread.Sleep(1000) ' wait for 1 sec
        ' Only the reply to the request counts. A port without it holds no widget and is closed
        ' again, so the next port number can be tried.
        If objMSComm.InBufferCount = 0 OrElse Recieve_Packet(objMSComm.Input) <> 10 Then
            objMSComm.PortOpen() = False
            Return False
        End If

        pstr_input = objMSComm.Input()

        Send_CFG_Request_Packet()
        System.Threading.Thread.Sleep(1000) ' wait for 1 sec
        If objMSComm.InBufferCount = 0 OrElse Recieve_Packet(objMSComm.Input) <> 3 Then
            objMSComm.PortOpen() = False
            Return False
        End If

        If connect = True Then
            DMXCon = FinalConnectionDMX
        End If

        Return DMXCon

    End Function


    ''' <summary>
    ''' Writes one label-6 frame with length 1 and a single zero data byte, the same label
    ''' sendDMXpro uses for channel data. Because errors resume at the next line, it returns True
    ''' once the port is open, even if the write raised an error.
    ''' </summary>
    Private Function FinalConnectionDMX()

        Dim pstr_DMX As String
        Dim DMXCon As Boolean

        DMXCon = False
        On Error Resume Next
        If Not (objMSComm.PortOpen) Then
            objMSComm.CommPort() = PortNumber
            objMSComm.PortOpen() = True
        End If
        If Not objMSComm.PortOpen Then
            Return False
        End If

        pstr_DMX = Chr(&H7E) & Chr(&H6) & Chr(&H1) & vbNullChar & vbNullChar & Chr(&HE7)

        objMSComm.Output() = pstr_DMX
        DMXCon = True
        Return DMXCon
    End Function

    Private Sub Send_CFG_Request_Packet()

        Dim pstr_DMX As String

        ' Label 3 with length 2 and two zero data bytes; Recieve_Packet reads the firmware and
        ' timing fields from a label-3 reply.
        pstr_DMX = Chr(&H7E) & Chr(&H3) & Chr(&H2) & vbNullChar & vbNullChar & vbNullChar & Chr(&HE7)

        objMSComm.Output() = pstr_DMX

    End Sub

    Private Sub Send_Serial_Request_Packet()
        'Serial Number Request: 7E 0A 01 00 00 E7
        Dim pstr_DMX As String

        ' Label 0x0A (10) with length 1 and one zero data byte, matching the label 10 that
        ' ConnectionDMX and SearchPorts expect back.
        pstr_DMX = Chr(&H7E) & Chr(&HA) & Chr(&H1) & vbNullChar & vbNullChar & Chr(&HE7)

        objMSComm.Output() = pstr_DMX

    End Sub


    ''' <summary>
    ''' Cuts buf down to its first frame, from the first ~ to the first 0xE7 after it, and returns
    ''' the frame's label byte. It returns -1 if fewer than 4 characters remain, -2 if the frame
    ''' does not start with ~, and -3 if it is longer than 600. Positions are 1-based: 1 is ~, 2 the
    ''' label, 3 and 4 the length, and data starts at 5.
    ''' </summary>
    Private Function Recieve_Packet(ByVal buf As String) As Long

        SOM = "~"
        EOM = Chr(&HE7)
        On Error GoTo L1
        Dim strtext() As Char
        Recieve_Packet = 0
        Dim pstr_payload As String
        Dim i As Long
        Dim l As Long
        ' With no ~ in buf, buf is kept whole, and the checks below return -2, or -1 if it is
        ' shorter than 4 characters.
        For i = 1 To Len(buf)
            If Mid(buf, i, 1) = SOM Then
                buf = Mid(buf, i)
                Exit For
            End If
        Next
        strtext = buf.ToCharArray()

        ' strtext holds the trimmed buf, so New String keeps characters 1 to l including the 0xE7;
        ' without an 0xE7 the whole remainder is kept.
        For l = 1 To Len(buf)
            If Mid(buf, l, 1) = EOM Then
                buf = New String(strtext, 0, l)
                Exit For
            End If
        Next

        If Len(buf) < 4 Then
            Recieve_Packet = -1
            Return Recieve_Packet
        End If

        strtext = buf.ToCharArray()

        Dim StartString As String
        StartString = New String(strtext, 0, 1)

        'Check Start of Packet
        If StartString <> SOM Then
            MsgBox("Bad data received from widget, not start of message: " & buf)
            Recieve_Packet = -2

            Return Recieve_Packet
        End If

        If Len(buf) > 600 Then
            Recieve_Packet = -3
            Return Recieve_Packet
        End If

        ' The label is the code of character 2; a frame ~ 0A ... yields 10.
        Recieve_Packet = Val(Asc(Mid(buf, 2, 1)))
        Select Case Recieve_Packet
            Case 3
                Firmware_VersionL = Mid(buf, 5, 1)
                Firmware_VersionH = Mid(buf, 6, 1)
                BreakTime = Mid(buf, 7, 1)
                MarkAfterBreak = Mid(buf, 8, 1)
                FrameRate = Mid(buf, 9, 1)
                ' Each byte becomes its decimal code as text, so 0x28 gives 40; a reply too short
                ' to reach a position leaves that field empty.
                If Firmware_VersionL <> "" Then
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
            Case 10
                Dim StrHex As String
                Dim b_1, b_2, b_3, b_4 As String
                ' Data bytes 4, 3, 2 and 1 (positions 8 to 5) are taken last first, each as two
                ' hex digits. ToHex gives 5 plus a space, Trim and the leading 0 make 05, and
                ' FromRightToLeftText keeps the last two characters, so A3 stays A3. Data bytes 78
                ' 56 34 12 give the serial 12345678.
                StrHex = "0" + Trim(ToHex(Mid(buf, 7 + 1, 1)))
                strtext = StrHex.ToCharArray()
                b_1 = FromRightToLeftText(New String(strtext), strtext.Length - 1, 2)
                StrHex = "0" + Trim(ToHex(Mid(buf, 6 + 1, 1)))
                strtext = StrHex.ToCharArray()
                b_2 = FromRightToLeftText(New String(strtext), strtext.Length - 1, 2)
                StrHex = "0" + Trim(ToHex(Mid(buf, 5 + 1, 1)))
                strtext = StrHex.ToCharArray()
                b_3 = FromRightToLeftText(New String(strtext), strtext.Length - 1, 2)
                StrHex = "0" + Trim(ToHex(Mid(buf, 4 + 1, 1)))
                strtext = StrHex.ToCharArray()
                b_4 = FromRightToLeftText(New String(strtext), strtext.Length - 1, 2)
                serial = b_1 & b_2 & b_3 & b_4
        End Select


        Exit Function
' A runtime error shows its description in a message box, and the function returns the value it
' held at that moment, 0 if none was set yet.
L1:
        MsgBox(Err.Description)

    End Function


    ''' <summary>
    ''' Returns the last length characters of text, or all of text when it is shorter; 0A3 with
    ''' length 2 gives A3.
    ''' </summary>
    Private Function FromRightToLeftText(ByVal text As String, ByVal startPos As Integer, ByVal length As Integer) As String
        'Read from right to left

        Dim NewTextChars(length - 1) As Char
        Dim textArray() As Char = text.ToCharArray()
        If textArray.Length < length Then
            ReDim NewTextChars(textArray.Length - 1)
            For i As Integer = 0 To textArray.Length - 1
                NewTextChars(i) = textArray(i)
            Next
        Else
            Dim j As Integer = textArray.Length - 1

            For i As Integer = NewTextChars.Length - 1 To 0 Step -1
                NewTextChars(i) = textArray(j)
                j = j - 1
            Next
        End If

        Return New String(NewTextChars)

    End Function


    ''' <summary>
    ''' Gives the hex code of each character followed by a space, so AB gives 41 42 with a trailing
    ''' space. Empty input leaves the result Nothing, which the caller's Trim turns into an empty
    ''' string.
    ''' </summary>
    Private Function ToHex(ByVal Data As String) As String

        'Declare Variables
        Dim MyHexString As String

        'Loop through the string one character at a time
        Do While Data.Length > 0
            Dim IndivChar As String = Data.Substring(0, 1)

            'Convert character to a ascii code
            IndivChar = Asc(IndivChar)

            'Convert ascii code to hex
            IndivChar = Hex(IndivChar)

            'Retrieve rest of the characters left in the string
            Data = Data.Substring(1, Data.Length - 1)

            'Add the hex character on to total hex string
            MyHexString &= IndivChar & " "
        Loop

        'Return result
        ToHex = MyHexString

    End Function


    ''' <summary>
    ''' Tries port numbers 1 to 16, marks in Com_Ports the ports that open and in Widgets_Found
    ''' those that answer the serial request, and closes each opened port before the next number.
    ''' The wait here is 50 ms instead of one second, so a slower reply counts as no reply.
    ''' </summary>
    Public Sub SearchPorts()
        SOM = "~"
        EOM = Chr(&HE7)
        On Error Resume Next
        Dim pstr_input As String
        Dim i As Long
        For i = 1 To MaxPorts
            Com_Ports(i) = False
            Widgets_Found(i) = False
            ' Because serial is cleared for each port, after the loop it holds only what port 16
            ' produced.
            serial = ""

            objMSComm.CommPort() = i
            objMSComm.PortOpen() = True
            If objMSComm.PortOpen Then
                Com_Ports(i) = True

                pstr_input = objMSComm.Input()

                Send_Serial_Request_Packet()
                System.Threading.Thread.Sleep(50) ' wait for 50 msecs 
                If objMSComm.InBufferCount = 0 Then

                Else
                    If Recieve_Packet(objMSComm.Input) <> 10 Then
                        'Not a Valid Packet
                    Else
                        If serial <> "00E700" Then
                            If Len(serial) > 2 Then
                                Widgets_Found(i) = True
                            End If
                        End If
                    End If
                End If

                objMSComm.PortOpen() = False

            End If

        Next

    End Sub

    ''' <summary>
    ''' Sends channels 1 to 512 as one label-6 frame: ~, 6, length low, length high, a zero byte,
    ''' the 512 values, then 0xE7.
    ''' </summary>
    Public Sub sendDMXpro()
        Dim len1 As Integer
        Dim lenhigh As Integer
        Dim lenlow As Integer
        Dim i As Integer
        Dim mystring As String
        Dim mystring2 As String
        Dim label As String = Chr(0)
        mystring = ""
        For i = 1 To UBound(dmxdata)
            mystring = mystring & Chr(dmxdata(i))
        Next
        ' The extra 1 counts the zero byte ahead of the channel values, giving 513. The branches
        ' split this into 513 - 256 - 256 = 1 low and 2 high, since 2 * 256 + 1 = 513, and they
        ' cover lengths up to 767.
        len1 = Len(mystring) + 1
        If len1 >= 256 Then
            lenlow = len1 - 256
            lenhigh = 1
            If lenlow >= 256 Then
                lenlow = lenlow - 256
                lenhigh = 2
            End If
        Else
            lenlow = len1
            lenhigh = 0
        End If
        mystring2 = "~" & Chr(6) & Chr(lenlow) & Chr(lenhigh) + label + mystring + Chr(&HE7)
        objMSComm.Output() = mystring2
    End Sub

    ''' <summary>
    ''' msg needs at least 513 elements: index 0 is ignored, and indices 1 to 512 become channels 1
    ''' to 512. With COMMBlackout set, msg is ignored and every channel goes out as zero.
    ''' </summary>
    Public Sub FireCue(ByVal msg() As Byte) 'send the entire array 513, with first position reserved for a dmx 0
        If blackout = True Then
            For i As Integer = 1 To 512
                dmxdata(i) = 0
            Next
        Else

            For i As Integer = 1 To 512
                dmxdata(i) = msg(i)
            Next
        End If
        Me.sendDMXpro()
    End Sub

    ''' <summary>
    ''' Zeros every channel and sends once, without touching the blackout flag, so the next FireCue
    ''' sends its cue again unless COMMBlackout is set.
    ''' </summary>
    Public Sub sendBlackout()
        For i As Integer = 1 To 512
            dmxdata(i) = 0
        Next
        Me.sendDMXpro()
    End Sub

    ''' <summary>
    ''' Sets every fourth channel to 255, starting at 1 for Red, 2 for Yellow, 3 for Green or 4 for
    ''' Blue, and all others to 0; Green lights 3, 7, 11 up to 511. Any other name leaves color at
    ''' 0, which no channel matches, so all channels go out as zero.
    ''' </summary>
    Public Sub testFlames(ByVal flameColor As String)
        Dim color As Integer
        Select Case flameColor
            Case "Red"
                color = 1
            Case "Yellow"
                color = 2
            Case "Green"
                color = 3
            Case "Blue"
                color = 4

        End Select
        For i As Integer = 1 To 512
            If i = color Then
                dmxdata(i) = 255
                ' Moving the target four channels ahead after each hit lights one channel in every
                ' group of four.
                color = color + 4

            Else
                dmxdata(i) = 0
            End If
        Next
        Me.sendDMXpro()
    End Sub
End Class
