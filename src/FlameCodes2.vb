''' <summary>
''' Picks which of four color-specific helpers handles a flame code by searching the code text for a
''' color tag, then forwards the call to that helper. Each instance builds its own four helpers. The
''' searches are case-sensitive substring matches. A code of Nothing makes any method throw when
''' Contains is called on it.
''' </summary>
Public Class FlameCodes2
    Private RedFC As New RedFlameCodes
    Private YellowFC As New YellowFlameCodes
    Private GreenFC As New GreenFlameCodes
    Private BlueFC As New BlueFlameCodes
    Public Function getChannelsFromCode(ByVal code As String) As String
        ' The checks are separate Ifs, so a later match overwrites an earlier one and green wins;
        ' "BLU-GR" is handled by the green helper. No tag returns "".
        Dim channels As String = ""
        If code.Contains("RED") Or code.Contains("RD") Then
            channels = RedFC.getChannels(code)
        End If
        If code.Contains("BLU") Or code.Contains("BL") Then
            channels = BlueFC.getChannels(code)
        End If
        If code.Contains("YEL") Or code.Contains("YE") Then
            channels = YellowFC.getChannels(code)
        End If
        If code.Contains("GRN") Or code.Contains("GR") Then
            channels = GreenFC.getChannels(code)
        End If
        Return channels
    End Function
    Public Function convertColorToYellowCode(ByVal code As String) As String
        Dim yCode As String = ""
        ' Yellow codes come back unchanged. Otherwise the first match in the order red, blue,
        ' green is used, and no match returns "".
        If code.Contains("YEL") Or code.Contains("YE") Then
            yCode = code
        ElseIf code.Contains("RED") Or code.Contains("RD") Then
            yCode = RedFC.getYellowCode(code)
        ElseIf code.Contains("BLU") Or code.Contains("BL") Then
            yCode = BlueFC.getYellowCode(code)
        ElseIf code.Contains("GRN") Or code.Contains("GR") Then
            yCode = GreenFC.getYellowCode(code)
        End If
        Return yCode
    End Function
    Public Function getChannelsCodesFromGroupCode(ByVal code As String) As String()
        ' Stays Nothing when no tag matches.
        Dim channelCodes() As String = Nothing
        If code.Contains("RED") Or code.Contains("RD") Then
            channelCodes = RedFC.getChannelsCodesFromGroupCode(code)
        End If
        If code.Contains("BLU") Or code.Contains("BL") Then
            channelCodes = BlueFC.getChannelsCodesFromGroupCode(code)
        End If
        If code.Contains("YEL") Or code.Contains("YE") Then
            channelCodes = YellowFC.getChannelsCodesFromGroupCode(code)
        End If
        If code.Contains("GRN") Or code.Contains("GR") Then
            channelCodes = GreenFC.getChannelsCodesFromGroupCode(code)
        End If
        Return channelCodes
    End Function
    Public Function isGroupCode(ByVal code As String) As Boolean
        Dim isGroup As Boolean = False
        ' True when any two-letter tag appears anywhere in the code.
        If code.Contains("RD") _
        Or code.Contains("BL") _
        Or code.Contains("YE") _
        Or code.Contains("GR") Then
            isGroup = True
        End If
        Return isGroup
    End Function
End Class
