''' <summary>
''' Holds two 600-byte buffers, frame size and count, and a status byte; construction zeroes only
''' overflow_err.
''' </summary>
Public Class TRXDMX

    Protected overflow_err As Integer
    Public DMXData(599), data(599) As Byte
    Public FrameSize, FrameCnt As Integer

    Public RXStatus As Byte

    Sub New(ByVal CreateSuspended As Boolean)
        Me.overflow_err = 0
    End Sub

End Class
