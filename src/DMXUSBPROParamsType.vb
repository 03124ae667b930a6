''' <summary>
''' Two logic-free classes of five public byte fields each; the second swaps the firmware pair for a
''' size pair.
''' </summary>
Public Class DMXUSBPROParamsType
    Public FirmwareLSB As Byte
    Public FirmwareMSB As Byte
    Public BreakTime As Byte
    Public MaBTime As Byte
    Public RefreshRate As Byte
End Class

Public Class DMXUSBPROSetParamsType
    Public UserSizeLSB As Byte
    Public UserSizeMSB As Byte
    Public BreakTime As Byte
    Public MaBTime As Byte
    Public RefreshRate As Byte
End Class
