''' <summary>
''' Holds one channel parsed from a code string and classifies it by colour. The constructor splits
''' the code at the letter a, so the digits before it become the ID and the digits after it become
''' FlameOC; for example "12a3" gives ID 12 and FlameOC 3. getColorFlame then tests the ID against
''' four lists in red, yellow, green, blue order and sets Color to the first list that contains it.
''' </summary>
Public Class Channel
    Private Code As String
    Private ID As Integer
    Private FlameOC As Integer
    Private Color As String

    Public Sub New(ByVal code As String, ByVal Color As String)
        Me.Code = code
        Me.Color = Color
        Dim chars() As Char = code.ToCharArray
        Dim seg As Boolean = False
        Dim i As Integer

        ' Each piece of text is converted to Integer implicitly on assignment, and a code with no
        ' a leaves both ID and FlameOC at 0.
        For i = 0 To chars.Length - 1
            If chars(i) = "a" Then
                ID = New String(chars, 0, i)
                seg = True
            End If
            ' This runs in the same pass that found the a, so FlameOC takes every character after
            ' that index.
            If seg = True Then
                FlameOC = New String(chars, i + 1, chars.Length - (i + 1))
                seg = False
            End If
        Next

    End Sub

#Region "Properties"
    Public Property ChanCode() As String
        Get
            Return Code
        End Get
        Set(ByVal Value As String)
            Code = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting ChanID or ChanFlameOC directly does not update ChanCode, so the two can stop
    ''' agreeing.
    ''' </summary>
    Public Property ChanID() As Integer
        Get
            Return ID
        End Get
        Set(ByVal Value As Integer)
            ID = Value
        End Set
    End Property
    Public Property ChanFlameOC() As Integer
        Get
            Return FlameOC
        End Get
        Set(ByVal Value As Integer)
            FlameOC = Value
        End Set
    End Property
    Public Property ChanColor() As String
        Get
            Return Color
        End Get

        Set(ByVal Value As String)
            Color = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' An ID that is in none of the lists, such as 0 or 209, keeps the colour passed to the
    ''' constructor.
    ''' </summary>
    Private Sub getColorFlame()


        If Me.IsRedColor Then
            Color = "Red"

        ElseIf Me.IsYellowColor Then
            Color = "Yellow"

        ElseIf Me.IsGreenColor Then
            Color = "Green"

        ElseIf Me.IsBlueColor Then
            Color = "Blue"
        End If

    End Sub

    Private Sub getColorLight()


    End Sub

    Private Function IsRedColor() As Boolean
        Dim isRed As Boolean = False
        Dim i As Integer
        ' Each of the four lists holds 52 values stepping by 4, starting at 1, 2, 3 and 4, so no
        ' ID is in more than one list; for example, ID 10 is only in the yellow list.
        Dim chaRed As Integer() = New Integer(51) {1, 5, 9, 13, 17, 21, 25, 29, 33, 37, 41, 45, 49, 53, 57, 61, 65, 69, 73, 77, 81, 85, 89, 93, 97, 101, 105, 109, 113, 117, 121, 125, 129, 133, 137, 141, 145, 149, 153, 157, 161, 165, 169, 173, 177, 181, 185, 189, 193, 197, 201, 205}

        For i = 0 To chaRed.Length - 1
            ' The scan does not stop at a match; once the flag is set it stays true.
            If chaRed(i) = Me.ID Then
                isRed = True

            End If
        Next

        Return isRed

    End Function

    Private Function IsYellowColor() As Boolean
        Dim isYellow As Boolean = False
        Dim i As Integer
        Dim chaYellow As Integer() = New Integer(51) {2, 6, 10, 14, 18, 22, 26, 30, 34, 38, 42, 46, 50, 54, 58, 62, 66, 70, 74, 78, 82, 86, 90, 94, 98, 102, 106, 110, 114, 118, 122, 126, 130, 134, 138, 142, 146, 150, 154, 158, 162, 166, 170, 174, 178, 182, 186, 190, 194, 198, 202, 206}
        For i = 0 To chaYellow.Length - 1
            If chaYellow(i) = Me.ID Then
                isYellow = True

            End If
        Next

        Return isYellow
    End Function

    Private Function IsGreenColor() As Boolean
        Dim isGreen As Boolean = False
        Dim i As Integer
        Dim chaGreen As Integer() = New Integer(51) {3, 7, 11, 15, 19, 23, 27, 31, 35, 39, 43, 47, 51, 55, 59, 63, 67, 71, 75, 79, 83, 87, 91, 95, 99, 103, 107, 111, 115, 119, 123, 127, 131, 135, 139, 143, 147, 151, 155, 159, 163, 167, 171, 175, 179, 183, 187, 191, 195, 199, 203, 207}
        For i = 0 To chaGreen.Length - 1
            If chaGreen(i) = Me.ID Then
                isGreen = True

            End If
        Next

        Return isGreen
    End Function

    Private Function IsBlueColor() As Boolean
        Dim isBlue As Boolean = False
        Dim i As Integer
        Dim chaBlue As Integer() = New Integer(51) {4, 8, 12, 16, 20, 24, 28, 32, 36, 40, 44, 48, 52, 56, 60, 64, 68, 72, 76, 80, 84, 88, 92, 96, 100, 104, 108, 112, 116, 120, 124, 128, 132, 136, 140, 144, 148, 152, 156, 160, 164, 168, 172, 176, 180, 184, 188, 192, 196, 200, 204, 208}
        For i = 0 To chaBlue.Length - 1
            If chaBlue(i) = Me.ID Then
                isBlue = True

            End If
        Next

        Return isBlue
    End Function

End Class
