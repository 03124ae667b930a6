Public Class FFMng

    ''' <summary>
    ''' Both readers open this as a file, so it must be set through the path constructor before
    ''' getFlamesFileData is called.
    ''' </summary>
    Private FlamesFilePath As String  'Dir of Flames Sequence

    Public Sub New(ByVal FlamesFilePath As String)
        Me.FlamesFilePath = FlamesFilePath
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Stores the path in FF first because getLines later reopens the file through
    ''' FF.FFSCLFilePath, not through this field.
    ''' </summary>
    Public Function getFlamesFileData() As FlamesFile
        Dim FF As New FlamesFile

        FF.FFSCLFilePath = FlamesFilePath
        getOtherInformation(FF)
        getCueListData(FF)

        Return FF
    End Function

    ''' <summary>
    ''' Each cue from allCues(1) to allCues(FFTotalCues) yields two events: a start event with its
    ''' channels and a "_Stop" event without channels. Both events are added under the same index i.
    ''' </summary>
    Public Function getChoreographyData(ByVal FF As FlamesFile) As Choreography
        Dim Chor As New Choreography(FF.FFTotalCues)
        Dim C As Cue
        Dim CF As CueFiring
        Dim T As Integer
        Dim FCs As Channel()
        Dim allCues As Cue() = FF.FFCueList
        Dim CFTimes() As Object
        ' Indexes 0 to 300 give 301 slots, the same count getChannels fills.
        Dim FCsID(300) As Integer
        Dim FCsOC(300) As Integer


        For i = 1 To FF.FFTotalCues
            If i = 10 Then
                i = i
            End If
            C = allCues(i)
            FCs = C.CueChannels

            ' Copying stops at the first empty slot, because getChannels leaves every unused slot
            ' as Nothing.
            For j = 0 To FCs.Length - 1
                If FCs(j) Is Nothing Then Exit For
                FCsID(j) = FCs(j).ChanID
                FCsOC(j) = FCs(j).ChanFlameOC
            Next

            ' A cue named "Last" ends the loop before any event is made for it.
            If C.CueName = "Last" Then Exit For

            CFTimes = C.CueTimes

            CF = New CueFiring(C.CueID, C.CueName, CInt(CFTimes(0)), FCsID, FCsOC)

            Chor.addCue(CF, i)

            ' Chor may flag joined cues while a cue is being added. The flag and the list are
            ' cleared so the same join is not passed to FF again on the next cue.
            If Chor.ChorJoinedCue = True Then
                FF.joinCues(Chor.ChorCuesJoined)
                Chor.ChorJoinedCue = False
                Chor.ChorCuesJoined = Nothing
            End If

            ' The stop time is the start event's CFTime plus the third time field times 1000. For
            ' example, a CFTime of 4000 and a field of 1.5 give T = 5500.
            T = CF.CFTime + CFTimes(2) * 1000


            CF = New CueFiring(C.CueID, C.CueName & "_Stop", T)

            Chor.addCue(CF, i)

            ' A new zeroed array for each cue means slots the next cue doesn't fill hold 0, not
            ' the previous cue's IDs.
            FCsID = New Integer(300) {}
        Next


        Return Chor


    End Function

    Private Function getOtherInformation(ByVal FF As FlamesFile) As FlamesFile
        Dim FS1 As New System.IO.FileStream(FlamesFilePath, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
        Dim Reader As New System.IO.StreamReader(FS1)
        Dim StrData As String, Length As Integer
        Dim DataChars As Char()       'The record is read into this array

        StrData = Reader.ReadLine()
        StrData = Reader.ReadLine()

        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 5
        FF.FFShowName = New String(DataChars, 5, Length)

        StrData = Reader.ReadLine()
        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 5
        FF.FFSaveDate = New String(DataChars, 5, Length)


        For i = 0 To 2
            StrData = Reader.ReadLine()
        Next

        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 5
        FF.FFType = New String(DataChars, 5, Length)

        For i = 0 To 1
            StrData = Reader.ReadLine()
        Next

        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 6
        Dim StartTime As String = New String(DataChars, 6, Length)
        ' Only the text before the first comma of the start time is kept.
        FF.FFTimeBeforeStarting = getTime(StartTime)

        For i = 0 To 1
            StrData = Reader.ReadLine()
        Next
        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 4
        FF.FFMusicFile = New String(DataChars, 4, Length)

        StrData = Reader.ReadLine()
        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 8
        FF.FFMaximumSeconds = New String(DataChars, 8, Length)


        Reader.Close()
        FS1.Close()

        Return FF
    End Function

    Private Sub getCueListData(ByVal FF As FlamesFile)
        Dim FS1 As New System.IO.FileStream(FlamesFilePath, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
        Dim Reader As New System.IO.StreamReader(FS1)
        Dim StrData As String, Length As Integer
        Dim DataChars As Char()       'The record is read into this array
        Dim C As New Cue
        Dim ChanStr As String

        For i = 0 To 4
            StrData = Reader.ReadLine()
        Next
        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 4
        ' The stored ID is one less than the file's number, so a value of 3 is stored as 2.
        C.CueID = CInt(New String(DataChars, 4, Length)) - 1

        StrData = Reader.ReadLine()
        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 5
        C.CueType = New String(DataChars, 5, Length)

        StrData = Reader.ReadLine()
        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 9
        C.CueFunct = New String(DataChars, 9, Length)

        StrData = Reader.ReadLine()
        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 6
        Dim CueTimesStr As String = New String(DataChars, 6, Length)
        C.CueTimes = getTimes(CueTimesStr, 2, False)

        StrData = Reader.ReadLine()
        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 5
        C.CueName = New String(DataChars, 5, Length)

        'Get Cue Color
        C.CueColor = getColor(C.CueName, C.CueType)

        For i = 0 To 6
            StrData = Reader.ReadLine()
        Next
        DataChars = StrData.ToCharArray()
        Length = DataChars.Length - 5
        ChanStr = New String(DataChars, 5, Length)
        C.CueChannels = getChannels(ChanStr, C.CueColor)

        FF.addCue(C)


        ' This line must be the asterisk separator, or no further cues are read.
        StrData = Reader.ReadLine()


        Dim k As Integer = 0
        While StrData = "'**********************************************************************"
            StrData = Reader.ReadLine()
            ' An empty line after a separator ends the list, and so does the end of the file,
            ' because Nothing = "" is True in Visual Basic. A blank cue with zero times and no
            ' channels is then appended. If the loop stops on any other line, no blank cue is
            ' added.
            If StrData = "" Then
                C = New Cue
                C.CueID = 0
                C.CueFunct = 1
                C.CueTimes = {0, 0, 0}
                C.CueName = ""
                C.CueChannels = Nothing
                FF.addCue(C)
                Exit While
            End If

            C = New Cue
            DataChars = StrData.ToCharArray()
            Length = DataChars.Length - 4
            C.CueID = CInt(New String(DataChars, 4, Length)) - 1

            StrData = Reader.ReadLine()
            DataChars = StrData.ToCharArray()
            Length = DataChars.Length - 5
            C.CueType = New String(DataChars, 5, Length)

            StrData = Reader.ReadLine()
            DataChars = StrData.ToCharArray()
            Length = DataChars.Length - 9
            C.CueFunct = New String(DataChars, 9, Length)

            StrData = Reader.ReadLine()
            DataChars = StrData.ToCharArray()
            Length = DataChars.Length - 6
            CueTimesStr = New String(DataChars, 6, Length)
            C.CueTimes = getTimes(CueTimesStr, 2, True)

            StrData = Reader.ReadLine()
            DataChars = StrData.ToCharArray()
            Length = DataChars.Length - 5
            C.CueName = New String(DataChars, 5, Length)

            'Get Cue Color
            C.CueColor = getColor(C.CueName, C.CueType)

            ' The line after the name is skipped, and the one after that holds the channels.
            StrData = Reader.ReadLine()
            StrData = Reader.ReadLine()
            DataChars = StrData.ToCharArray()
            Length = DataChars.Length - 5
            ChanStr = New String(DataChars, 5, Length)

            C.CueChannels = getChannels(ChanStr, C.CueColor)

            FF.addCue(C)

            StrData = Reader.ReadLine()
            k += 1
        End While

        Reader.Close()
        FS1.Close()

    End Sub

    ''' <summary>
    ''' Tests run in order and the first match wins. For example, Flame "BLUE_GRN" gives Green
    ''' because the green test comes before blue. Light names are matched on single capital letters,
    ''' so "GB" gives Green. Contains is case-sensitive, and an unknown type or no match returns
    ''' Nothing.
    ''' </summary>
    Private Function getColor(ByVal name As String, ByVal type As String) As String
        Dim color As String = Nothing

        Select Case type
            Case "Flame"
                If name.Contains("RED") Or name.Contains("RD") Then
                    color = "Red"
                ElseIf name.Contains("YEL") Or name.Contains("YE") Then
                    color = "Yellow"
                ElseIf name.Contains("GRN") Or name.Contains("GR") Then
                    color = "Green"
                ElseIf name.Contains("BLU") Or name.Contains("BL") Then
                    color = "Blue"
                End If
            Case "Light"
                If name.Contains("R") Then
                    color = "Red"
                ElseIf name.Contains("G") Then
                    color = "Green"
                ElseIf name.Contains("B") Then
                    color = "Blue"
                ElseIf name.Contains("S") Then
                    color = "Shutter"
                ElseIf name.Contains("A") Then
                    color = "Aqua"
                ElseIf name.Contains("P") Then
                    color = "Purple"
                ElseIf name.Contains("W") Then
                    color = "White"
                ElseIf name.Contains("T") Then
                    color = "Twinkler"
                End If
        End Select

        Return color
    End Function

    ''' <summary>
    ''' Returns the text before the first comma, so "1500,abc" gives "1500". Without a comma it
    ''' returns "".
    ''' </summary>
    Private Function getTime(ByVal timesStr As String) As String
        Dim TimesChars As Char() = timesStr.ToCharArray()
        Dim currChar As String
        Dim currNum As String = ""
        Dim time As String = ""

        For i = 0 To TimesChars.Length - 1
            currChar = TimesChars(i)
            If currChar = "," Then
                time = currNum
                Exit For
            End If
            currNum &= currChar
        Next

        Return time
    End Function

    ''' <summary>
    ''' Splits on commas into total + 1 slots: field 0 is converted to Integer, field 1 is kept as
    ''' text and field 2 becomes Double. Text after the last comma is dropped, so "1000,A,2.5,"
    ''' gives {1000, "A", 2.5}.
    ''' </summary>
    Private Function getTimes(ByVal timesStr As String, ByVal total As Integer, ByVal lastZero As Boolean) As Object()
        Dim TimesChars As Char() = timesStr.ToCharArray()
        Dim currChar As String
        Dim currNum As String
        Dim times(total) As Object
        Dim currIndex As Integer = 0

        For i = 0 To TimesChars.Length - 1
            currChar = TimesChars(i)
            If currChar = "," Then

                Select Case currIndex
                    Case 0
                        times(currIndex) = CInt(currNum)
                    Case 1
                        times(currIndex) = currNum
                    Case 2
                        times(currIndex) = CDbl(currNum)
                End Select

                currNum = ""
                currIndex += 1
                Continue For
            End If
            currNum &= currChar
        Next

        Return times
    End Function

    ''' <summary>
    ''' Each comma-ended number becomes a Channel with the cue's colour. Slots left over stay
    ''' Nothing, and text after the last comma is ignored.
    ''' </summary>
    Private Function getChannels(ByVal channelsStr As String, ByVal color As String) As Channel()
        Dim channelsChars As Char() = channelsStr.ToCharArray()
        Dim currChar As String
        Dim currNum As String
        Dim channels(300) As Channel
        Dim currIndex As Integer = 0

        For i = 0 To channelsChars.Length - 1
            currChar = channelsChars(i)
            If currChar = "," Then
                channels(currIndex) = New Channel(currNum, color)
                currNum = ""
                currIndex += 1
                Continue For
            End If
            currNum &= currChar
        Next

        Return channels
    End Function

    Public Function saveMaxSecs(ByVal FF As FlamesFile) As Boolean
        Dim success As Boolean = False
        Dim lines() As String = getLines(FF)

        ' The backup file is overwritten on every call.
        storeChanges(lines)

        Dim sr As IO.StreamReader = IO.File.OpenText(Application.StartupPath & "\BackUp1.scl.bac")
        Dim currLine As String

        For i = 0 To 10
            currLine = sr.ReadLine()
        Next

        ' Success only means the eleventh line of the backup holds the new MAXSECS entry; the show
        ' file itself is never written.
        If currLine = "MAXSECS:" & FF.FFMaximumSeconds.ToString Then
            success = True
        End If

        sr.Close()

        Return success
    End Function

    Private Function getLines(ByVal FF As FlamesFile) As String()
        Dim cLineRd As String
        ' The file is read twice, once by ReadAllLines to size the array and once here for the
        ' content.
        Dim sr As IO.StreamReader = IO.File.OpenText(FF.FFSCLFilePath)
        ' There is room for every line of the file, joined cues included, and reading stops at
        ' the first empty line.
        Dim lines(IO.File.ReadAllLines(FF.FFSCLFilePath).Length) As String


        For i = 0 To lines.Length - 1
            cLineRd = sr.ReadLine()
            If cLineRd = "" Then Exit For
            lines(i) = cLineRd
        Next

        ' The eleventh line is replaced whatever it held.
        lines(10) = "MAXSECS:" & FF.FFMaximumSeconds.ToString

        sr.Close()

        Return lines
    End Function

    ''' <summary>
    ''' Copying stops at the first empty or Nothing entry. The two blank lines written afterwards
    ''' make getCueListData treat the line after the last separator as the end of the cue list.
    ''' </summary>
    Private Sub storeChanges(ByVal lines As String())
        Dim sw As IO.StreamWriter = IO.File.CreateText(Application.StartupPath & "\BackUp1.scl.bac")
        For i = 0 To lines.Length - 1
            If lines(i) = "" Then Exit For
            sw.WriteLine(lines(i))
        Next
        sw.WriteLine()
        sw.WriteLine()
        sw.Flush()
        sw.Close()
    End Sub

End Class
