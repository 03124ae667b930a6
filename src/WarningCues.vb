''' <summary>
''' Lists the cues whose time the Choreography changed when the show file was opened.
''' </summary>
Public Class WarningCues

    Public Sub getChoreography(ByVal Chor As Choreography)
        LBCues.Items.Clear()
        For Each cue As String In Chor.ChorCuesModified
            If cue IsNot Nothing Then LBCues.Items.Add(cue)
        Next
    End Sub

    Private Sub BClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BClose.Click
        Close()
    End Sub
End Class
