''' <summary>
''' The colour faces of FlameCodes that FlameCodes2 uses. The Flame table holds the codes of every
''' colour, so each face looks its codes up there.
''' </summary>
Public Class RedFlameCodes
    Inherits FlameCodes
End Class

Public Class YellowFlameCodes
    Inherits FlameCodes
End Class

Public Class GreenFlameCodes
    Inherits FlameCodes
End Class

Public Class BlueFlameCodes
    Inherits FlameCodes
End Class
