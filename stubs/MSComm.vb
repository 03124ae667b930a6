' Stand-in for the MSComm serial-port control (MSCommLib), which needs COM: it hands on to
' System.IO.Ports.SerialPort, port n being "COM" & n. CommPortCon2 makes it with CreateObject.
Namespace Global.MSCommLib

    Public Class MSComm
        Private ReadOnly port As New IO.Ports.SerialPort With {.Encoding = Text.Encoding.GetEncoding(28591)}

        Public Property CommPort As Integer
            Get
                Return CInt(port.PortName.Substring(3))
            End Get
            Set(ByVal value As Integer)
                port.PortName = "COM" & value
            End Set
        End Property

        Public Property PortOpen As Boolean
            Get
                Return port.IsOpen
            End Get
            Set(ByVal value As Boolean)
                If value Then port.Open() Else port.Close()
            End Set
        End Property

        Public ReadOnly Property InBufferCount As Integer
            Get
                Return port.BytesToRead
            End Get
        End Property

        ''' <summary>
        ''' Reading takes everything received so far.
        ''' </summary>
        Public ReadOnly Property Input As String
            Get
                Return port.ReadExisting()
            End Get
        End Property

        Public WriteOnly Property Output As String
            Set(ByVal value As String)
                port.Write(value)
            End Set
        End Property
    End Class

End Namespace
