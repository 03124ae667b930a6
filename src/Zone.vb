''' <summary>
''' Builds one Channel for each code string given to the constructor, each with a blank colour, and
''' keeps the codes alongside. CalculateChannels rebuilds the code list from the current ChanCode of
''' each channel.
''' </summary>
Public Class Zone
    Private ID As Integer
    Private Channels() As Channel
    Private ChannelsCode As String()
    Private TotalChannels As Integer

    Public Sub New(ByVal id As Integer, ByVal channelsCode As String())

        Me.ID = id
        Me.ChannelsCode = channelsCode

        ' One slot for each code.
        ReDim Channels(channelsCode.Length - 1)
        TotalChannels = 0
        While TotalChannels < channelsCode.Length

            Me.AddChannel(New Channel(Me.ChannelsCode(TotalChannels), " "))
            TotalChannels += 1
        End While

    End Sub

    Private Sub AddChannel(ByVal channel As Channel)
        Channels(TotalChannels) = channel
    End Sub

#Region "Properties"
    Public Overloads ReadOnly Property ZoneChannels() As Channel()
        Get
            Return Channels
        End Get
    End Property
#End Region

    Public Sub CalculateChannels()

        ReDim Me.ChannelsCode(0)
        ' An upper bound of Channels.Length leaves one extra slot at the end, which stays Nothing.
        ReDim Me.ChannelsCode(Channels.Length)
        For i = 0 To Channels.Length - 1
            Me.ChannelsCode(i) = Channels(i).ChanCode
        Next i

    End Sub


End Class
