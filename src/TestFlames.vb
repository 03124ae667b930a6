''' <summary>
''' Runs a flame test dialog with four colour buttons that each act as a toggle. The first click
''' gives the button a thick red border, passes its colour name to the shared CommPortCon through
''' testFlames, and disables the other three buttons. A second click restores the black border,
''' calls resetFL and re-enables the other buttons. The border colour itself holds the on/off state,
''' so at most one colour is active at a time. Closing the form calls resetFL again and restores and
''' re-enables the RenriRex form.
''' </summary>
Public Class TestFlames
    ''' <summary>
    ''' Connection supplied by the caller through getCommPortCon; every click handler and
    ''' FormClosing call through it, so it must be set before the form is used or closed.
    ''' </summary>
    Dim pCommPortCon As CommPortCon
    Private Sub TestFlames_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Integer division centres the form in the working area; e.g. a 1040-pixel-high area and a
        ' 400-pixel form give Top = (1040 - 400) \ 2 = 320.
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) \ 2
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) \ 2
        ' Black marks a button as idle; each click handler compares against it to decide whether
        ' to start or stop a test.
        BRedFlames.FlatAppearance.BorderColor = Color.Black
        BBlueFlames.FlatAppearance.BorderColor = Color.Black
        BGreenFlames.FlatAppearance.BorderColor = Color.Black
        BYellowFlames.FlatAppearance.BorderColor = Color.Black
    End Sub

    Private Sub TestFlames_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Resets first so any test still running when the window closes is stopped, then returns
        ' the RenriRex form to its enabled look.
        pCommPortCon.resetFL()
        My.Forms.RenriRex.BConnection.BackColor = Color.Lime
        My.Forms.RenriRex.BSafe.BackColor = Color.Lime
        My.Forms.RenriRex.Label4.BackColor = Color.Red
        My.Forms.RenriRex.DGVFiringCue.BackgroundColor = Color.Red
        My.Forms.RenriRex.PBMinimize.ImageLocation = Application.StartupPath & "\images\Minimize.gif"
        My.Forms.RenriRex.Enabled = True
    End Sub

    Public Sub getCommPortCon(ByVal pCommPortCon As CommPortCon)
        Me.pCommPortCon = pCommPortCon
    End Sub

    Private Sub BRedFlames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BRedFlames.Click
        ' Only a Black border starts a test; any other border colour takes the stop branch.
        If (BRedFlames.FlatAppearance.BorderColor = Color.Black) Then
            BRedFlames.FlatAppearance.BorderColor = Color.Red
            BRedFlames.FlatAppearance.BorderSize = 3
            pCommPortCon.testFlames("Red")
            ' The other buttons stay disabled until this button is clicked again, which is the
            ' only handler path that re-enables them.
            BYellowFlames.Enabled = False
            BGreenFlames.Enabled = False
            BBlueFlames.Enabled = False
            BBlueFlames.Enabled = False
        Else
            BRedFlames.FlatAppearance.BorderColor = Color.Black
            BRedFlames.FlatAppearance.BorderSize = 1
            pCommPortCon.resetFL()
            BYellowFlames.Enabled = True
            BGreenFlames.Enabled = True
            BBlueFlames.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Same toggle as the red button, sending "Yellow" and locking the other three colours.
    ''' </summary>
    Private Sub BYellowFlames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BYellowFlames.Click
        If (BYellowFlames.FlatAppearance.BorderColor = Color.Black) Then
            BYellowFlames.FlatAppearance.BorderColor = Color.Red
            BYellowFlames.FlatAppearance.BorderSize = 3
            pCommPortCon.testFlames("Yellow")
            BRedFlames.Enabled = False
            BGreenFlames.Enabled = False
            BBlueFlames.Enabled = False
        Else
            BYellowFlames.FlatAppearance.BorderColor = Color.Black
            BYellowFlames.FlatAppearance.BorderSize = 1
            pCommPortCon.resetFL()
            BRedFlames.Enabled = True
            BGreenFlames.Enabled = True
            BBlueFlames.Enabled = True
        End If
    End Sub

    Private Sub BGreenFlames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BGreenFlames.Click
        If (BGreenFlames.FlatAppearance.BorderColor = Color.Black) Then
            BGreenFlames.FlatAppearance.BorderColor = Color.Red
            BGreenFlames.FlatAppearance.BorderSize = 3
            pCommPortCon.testFlames("Green")
            BRedFlames.Enabled = False
            BYellowFlames.Enabled = False
            BBlueFlames.Enabled = False
        Else
            BGreenFlames.FlatAppearance.BorderColor = Color.Black
            BGreenFlames.FlatAppearance.BorderSize = 1
            pCommPortCon.resetFL()
            BRedFlames.Enabled = True
            BYellowFlames.Enabled = True
            BBlueFlames.Enabled = True
        End If
    End Sub

    Private Sub BBlueFlames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BBlueFlames.Click
        If (BBlueFlames.FlatAppearance.BorderColor = Color.Black) Then
            BBlueFlames.FlatAppearance.BorderColor = Color.Red
            BBlueFlames.FlatAppearance.BorderSize = 3
            pCommPortCon.testFlames("Blue")
            BRedFlames.Enabled = False
            BYellowFlames.Enabled = False
            BGreenFlames.Enabled = False
        Else
            BBlueFlames.FlatAppearance.BorderColor = Color.Black
            BBlueFlames.FlatAppearance.BorderSize = 1
            pCommPortCon.resetFL()
            BRedFlames.Enabled = True
            BYellowFlames.Enabled = True
            BGreenFlames.Enabled = True
        End If
    End Sub

    Private Sub BClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BClose.Click
        Close()
    End Sub
End Class
