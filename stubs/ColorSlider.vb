' Stand-in for the ColorSlider control (MB.Controls), which can't be had here: a plain TrackBar
' that keeps the colours it is given, and whose Scroll event carries ScrollEventArgs.
Namespace Global.MB.Controls

    Public Class ColorSlider
        Inherits TrackBar

        Public Shadows Event Scroll As ScrollEventHandler
        Public Property ThumbSize As Integer
        Public Property BarInnerColor As Color
        Public Property BarOuterColor As Color
        Public Property BarPenColor As Color
        Public Property ElapsedInnerColor As Color
        Public Property ElapsedOuterColor As Color

        Public Sub New()
            AutoSize = False
            TickStyle = TickStyle.None
        End Sub

        Protected Overrides Sub OnScroll(ByVal e As EventArgs)
            MyBase.OnScroll(e)
            RaiseEvent Scroll(Me, New ScrollEventArgs(ScrollEventType.ThumbTrack, Value))
        End Sub
    End Class

End Namespace
