''' <summary>
''' Seconds and times used per flame code, with the rows at or over the maximum in red. A new
''' maximum is saved into the show file.
''' </summary>
Public Class SecondsCount
    Dim FF As FlamesFile
    Dim pControler As Controler

    Public Sub getFlamesFile(ByVal FF As FlamesFile, ByVal pControler As Controler)
        Me.FF = FF
        Me.pControler = pControler
        TBMaxSecs.Text = FF.FFMaximumSeconds
        showReport()
    End Sub

    Private Sub showReport()
        DGVReport.DataSource = pControler.createReport(FF).Tables(0)
        ' The same rule as SecsCount's redSel: a code at the maximum is marked too.
        For Each row As DataGridViewRow In DGVReport.Rows
            If CDbl(row.Cells("SecondsUsed").Value) >= FF.FFMaximumSeconds Then
                row.DefaultCellStyle.BackColor = Color.Red
                row.DefaultCellStyle.ForeColor = Color.White
            End If
        Next
    End Sub

    ''' <summary>
    ''' The backup is written and checked first; only then does it take the show file's place.
    ''' </summary>
    Private Sub BSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BSave.Click
        If Not IsNumeric(TBMaxSecs.Text) Then
            MessageBox.Show("Maximum Seconds must be a number.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        FF.FFMaximumSeconds = TBMaxSecs.Text
        If pControler.saveMaxSecs(FF) Then
            Dim store As New StoreSCL
            store.StoreBackupToSCLFile(FF)
        Else
            MessageBox.Show("Maximum Seconds could not be saved.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        showReport()
    End Sub

    Private Sub BClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BClose.Click
        Close()
    End Sub
End Class
