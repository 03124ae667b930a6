''' <summary>
''' Runs a countdown from a time typed into TextBox1, and separately shows the current time of day.
''' BStart_Click parses the text into the hour, minute, second and hundredth fields and starts
''' Timer1. Each Timer1 tick shows those fields on Label1, borrows from higher units and subtracts
''' one hundredth, stopping with a message at zero. BReset_Click stops both timers and re-enables
''' input. Button1 starts Timer2, which prints Date.Now on Label2 using its own locals.
''' </summary>
Public Class CountDown
#Region "Proiedades"
    Private seg, min, mil, hr As Integer
    Private timer As Date
    Private datenow As Date
#End Region

    Private Sub CountDown_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub BStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BStart.Click
        Try
            ' A string that cannot be read as a date throws here, so the catch shows the message
            ' and the timer is not started. "00:01:30.50" gives hr 0, min 1, seg 30.
            timer = Convert.ToDateTime(TextBox1.Text)
            hr = timer.Hour
            min = timer.Minute()
            seg = timer.Second
            ' The fraction is kept in hundredths, so ".50" gives 50, and each tick takes one
            ' hundredth off.
            mil = timer.Millisecond \ 10
            ' A 10 ms interval matches the one-hundredth step taken on each tick.
            Timer1.Interval = 10
            Timer1.Start()
            TextBox1.Enabled = False
            BStart.Enabled = False

        Catch ex As Exception
            MessageBox.Show(ex.Message(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub BReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BReset.Click
        Label1.Text = "00:00:00.00"
        BStart.Enabled = True
        TextBox1.Enabled = True
        ' The fields keep their values after the stop, but BStart_Click assigns all four again
        ' before restarting.
        Timer1.Stop()
        Timer2.Stop()
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'deplay of times 
        Dim thr, tmilc, tmin, tseg As String
        ' Each part is padded to two digits, so 5 becomes "05". The values shown are the ones from
        ' before this tick's decrement.
        If (hr >= 0 And hr <= 9) Then
            thr = "0" & Convert.ToString(hr)
        Else
            thr = Convert.ToString(hr)
        End If
        If (min >= 0 And min <= 9) Then
            tmin = "0" & Convert.ToString(min)
        Else
            tmin = Convert.ToString(min)
        End If
        If (seg >= 0 And seg <= 9) Then
            tseg = "0" & Convert.ToString(seg)
        Else
            tseg = Convert.ToString(seg)
        End If
        If (mil >= 0 And mil <= 9) Then
            tmilc = "0" & Convert.ToString(mil)
        Else
            tmilc = Convert.ToString(mil)
        End If
        Label1.Text = thr & ":" & tmin & ":" & tseg & "." & tmilc
        'new time
        If mil = 0 And seg > 0 Then
            seg = seg - 1
            mil = 99
        ElseIf mil = 0 And seg = 0 And min > 0 Then
            mil = 99
            seg = 59
            min = min - 1
        ElseIf mil = 0 And seg = 0 And min = 0 And hr > 0 Then
            mil = 99
            seg = 59
            min = 59
            hr = hr - 1
        End If

        ' A minute or an hour is borrowed only when everything below it is used up, and the first
        ' pass has then borrowed already, so these passes never take time off a second time.
        If seg = 0 And mil = 0 And min > 0 Then
            min = min - 1
            seg = 59
        ElseIf seg = 0 And mil = 0 And min = 0 And hr > 0 Then
            seg = 59
            min = 59
            hr = hr - 1
        End If

        If min = 0 And seg = 0 And mil = 0 And hr > 0 Then
            min = 59
            hr = hr - 1
        End If

        'detener cronometro
        If hr = 0 And min = 0 And seg = 0 And mil = 0 Then
            ' When this branch runs, mil still drops to -1 below, but the timer is already stopped
            ' and Start resets it.
            Timer1.Stop()
            MessageBox.Show("Listo! Se acabo el Tiempo", "ya!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        mil = mil - 1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Label2.Text = "00:00:00.00"

        Timer2.Start()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim hr1, min1, seg1, mil1 As String
        datenow = Date.Now
        ' These locals hide the countdown fields, so this clock never changes the countdown state.
        Dim hr, min, seg, mil As Integer
        hr = datenow.Hour
        min = datenow.Minute
        seg = datenow.Second
        mil = datenow.Millisecond
        If (hr >= 0 And hr <= 9) Then
            hr1 = "0" & Convert.ToString(hr)
        Else
            hr1 = Convert.ToString(hr)
        End If
        If (min >= 0 And min <= 9) Then
            min1 = "0" & Convert.ToString(min)
        Else
            min1 = Convert.ToString(min)
        End If
        If (seg >= 0 And seg <= 9) Then
            seg1 = "0" & Convert.ToString(seg)
        Else
            seg1 = Convert.ToString(seg)
        End If
        ' Milliseconds run from 0 to 999 and only single digits are padded. So 5 shows as "05" and
        ' 500 shows as "500".
        If (mil >= 0 And mil <= 9) Then
            mil1 = "0" & Convert.ToString(mil)
        Else
            mil1 = Convert.ToString(mil)
        End If

        Label2.Text = hr1 & ":" & min1 & ":" & seg1 & "." & mil1
    End Sub
End Class
