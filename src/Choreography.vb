''' <summary>
''' Collects firing cues into a time-ordered show and merges cues that share a time. addCue either
''' stores a cue in the next slot or folds it into the earlier cue with the same time, and records
''' the pair in ChorCuesJoined when that earlier cue is a start cue. OrderByTimes is called after
''' all cues are added; it sorts the slots by CFTime and then fills in each cue's gap to the one
''' before it. Cue slots are used from index 1, and slot 0 is never filled.
''' </summary>
Public Class Choreography


    Private cues() As CueFiring
    Private TotalCues As Integer
    Private modified As Boolean
    Private joined As Boolean
    Private joinedCue As Boolean
    Private cuesModified As String()
    Private cuesJoined(1) As Integer
    Private TotalModCues As Integer

    Public Sub New(ByVal totalCues As Integer)
        ' ReDim takes an upper bound, so 5 cues give 11 slots, indices 0 to 10, and slot 0 stays
        ' empty because cues are stored from index 1.
        ReDim cues(totalCues * 2)
        ReDim cuesModified(totalCues * 2)
        Me.TotalCues = 0
        TotalModCues = 0
        modified = False
    End Sub

#Region "Properties"

    Public ReadOnly Property ChorModified() As Boolean
        Get
            Return modified
        End Get
    End Property
    Public ReadOnly Property ChorJoined() As Boolean
        Get
            Return joined
        End Get
    End Property
    Public Property ChorJoinedCue() As Boolean
        Get
            Return joinedCue
        End Get
        Set(ByVal Value As Boolean)
            joinedCue = Value
        End Set

    End Property
    Public ReadOnly Property ChorCuesModified() As String()
        Get
            Return cuesModified
        End Get

    End Property

    Public Property ChorCuesJoined() As Integer()
        Get
            Return cuesJoined
        End Get
        Set(ByVal Value As Integer())
            ' The assigned array is ignored, and the setter always replaces the pair with a new
            ' two-element array of zeros.
            ReDim cuesJoined(1)
        End Set

    End Property
#End Region

#Region "Public Methods"

    Public Sub addCue(ByVal cue As CueFiring, ByVal pos As Integer)
        Dim vec As Object()
        Dim repTStop As Boolean

        ' A stop cue whose time is already taken is dropped without merging; otherwise it goes in
        ' the next slot.
        If cue.CFstop = True Then
            If repeatTime(cue) = False Then
                Me.TotalCues += 1

                cues(TotalCues) = cue
            End If
        Else
            repTStop = False
            ' isRepeatTimeStopOrStartMsg finds the same first match that made repeatTime true, so
            ' its label is always Stop or Start and the loop body runs once.
            Do While repeatTime(cue) = True
                vec = isRepeatTimeStopOrStartMsg(cue)
                If vec(2) = "Stop" Then
                    Me.joinCues(cue, vec(1), vec(0))

                    repTStop = True
                    Exit Do

                ElseIf vec(2) = "Start" Then

                    Me.joinCues(cue, vec(1), vec(0))
                    ' Records the IDs of the existing cue and the incoming one, and raises the
                    ' flags read through ChorJoined and ChorJoinedCue.
                    cuesJoined(0) = CType(vec(1), CueFiring).CFID
                    cuesJoined(1) = cue.CFID

                    repTStop = True
                    joinedCue = True
                    joined = True
                    Exit Do
                End If

            Loop
            If repTStop = False Then
                Me.TotalCues += 1
                cues(TotalCues) = cue
            End If
        End If
    End Sub

    Private Function repeatTime(ByVal cue As CueFiring) As Boolean
        Dim flag As Boolean = False
        Dim i As Integer
        If Me.TotalCues <> 0 Then
            For i = 1 To Me.TotalCues
                If cue.CFTime = cues(i).CFTime Then

                    flag = True
                    Exit For
                End If

            Next
        End If

        Return flag
    End Function

    Private Function isRepeatTimeStopOrStartMsg(ByVal cue As CueFiring) As Object()
        Dim i As Integer
        ' Returns the slot index, the stored cue and a Stop or Start label for the first cue with
        ' the same time; all three stay Nothing when no cue matches.
        Dim ans(2) As Object
        If Me.TotalCues <> 0 Then
            For i = 1 To Me.TotalCues
                If cue.CFTime = cues(i).CFTime Then

                    If cues(i).CFstop = True Then
                        ans(0) = i
                        ans(1) = cues(i)
                        ans(2) = "Stop"
                        Exit For
                    Else
                        ans(0) = i
                        ans(1) = cues(i)
                        ans(2) = "Start"
                        Exit For
                    End If

                End If

            Next
        End If
        Return ans
    End Function


    ''' <summary>
    ''' Merges the channel values of cue into cueRep for indices 0 to 512: a 0 in cueRep is replaced
    ''' by a 255 from cue, and every other difference keeps the value in cueRep. The merged cue
    ''' stays in slot pos, and names A and B become A_B_Start.
    ''' </summary>
    Private Sub joinCues(ByVal cue As CueFiring, ByVal cueRep As CueFiring, ByVal pos As Integer)

        Dim i As Integer
        For i = 0 To 512
            If cueRep.CFMsg(i) <> cue.CFMsg(i) Then
                If cueRep.CFMsg(i) = 0 And cue.CFMsg(i) = 255 Then
                    cueRep.CFMsg(i) = cue.CFMsg(i)

                ElseIf cueRep.CFMsg(i) = 255 And cue.CFMsg(i) = 0 Then
                    cueRep.CFMsg(i) = cueRep.CFMsg(i)

                End If

            End If
        Next

        cues(pos) = cueRep
        cues(pos).CFName = cues(pos).CFName & "_" & cue.CFName & "_" & "Start"
    End Sub


    Private Function repeatTimeCS(ByVal cue As CueFiring) As Boolean
        Dim flag As Boolean = False
        Dim i As Integer
        If Me.TotalCues <> 0 Then
            For i = 1 To Me.TotalCues
                If cue.CFTime = cues(i).CFTime Then
                    cues(i) = cue

                    flag = True
                    Exit For
                End If

            Next
        End If

        Return flag
    End Function
    ''' <summary>
    ''' Moves a cue 25 later and lists its "ID - name" text in cuesModified once, using isIncluded
    ''' to skip duplicates.
    ''' </summary>
    Private Sub changeTime(ByVal cue As CueFiring)
        cue.CFTime += 25
        If isIncluded(cue) = False Then
            cuesModified(TotalModCues) = cue.CFID.ToString & " - " & cue.CFName
            TotalModCues += 1
            modified = True
        End If

    End Sub

    Private Function isIncluded(ByVal cue As CueFiring) As Boolean
        Dim ans As Boolean = False
        Dim i As Integer
        For i = 0 To cuesModified.Length - 1
            If cuesModified(i) = cue.CFID.ToString & " - " & cue.CFName Then
                ans = True
                Exit For
            End If
        Next
        Return ans
    End Function

    ''' <summary>
    ''' Works as a selection sort: each pass picks the earliest remaining cue, copies it to the next
    ''' slot of ret and blanks its old slot so later passes skip it. The strict &lt; keeps the lower
    ''' slot first when times tie, so times 300, 100, 300 come out as 100, then the first 300, then
    ''' the second.
    ''' </summary>
    Public Sub OrderByTimes()
        Dim ret As CueFiring()
        Dim i As Integer
        Dim j As Integer
        Dim min As Integer
        Dim minCue As CueFiring
        Dim minPos As Integer
        ReDim ret(cues.Length - 1)
        Dim c As CueFiring
        For i = 1 To TotalCues
            min = 1000000000
            For j = 1 To TotalCues
                c = cues(j)
                If c IsNot Nothing AndAlso c.CFTime < min Then
                    min = c.CFTime
                    minCue = cues(j)
                    minPos = j
                End If

            Next
            ret(i) = minCue
            cues(minPos) = Nothing

        Next
        cues = ret
        Me.AddFiringTimes()
    End Sub

    ''' <summary>
    ''' CFFiringTime is the gap to the previous cue, and the first cue is measured from 0. For
    ''' example, times 100, 250 and 400 give 100, 150 and 150. The loop stops at the first empty
    ''' slot, which is the first slot when there is no cue.
    ''' </summary>
    Private Sub AddFiringTimes()

        For i = 1 To cues.Length - 1
            If cues(i) Is Nothing Then
                Exit For
            End If
            If i = 1 Then
                cues(i).CFFiringTime = cues(i).CFTime

            Else
                cues(i).CFFiringTime = cues(i).CFTime - (cues(i - 1).CFTime)
            End If
        Next
    End Sub

#End Region

#Region "Properties"

    Public Overloads ReadOnly Property ChorCues() As CueFiring()
        Get
            Return cues
        End Get

    End Property

#End Region

End Class
