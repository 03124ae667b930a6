''' <summary>
''' Fills the labels from the assembly's info on load, replacing the designer's placeholder text.
''' </summary>
Public NotInheritable Class About1

    Private Sub About1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)

        Me.LRegOwner.Text = My.Application.Info.AssemblyName
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName

    End Sub


    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
        RenriRex.Enabled = True
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, so RenriRex is re-enabled on every close path, including the Ok
    ''' button and the title-bar close.
    ''' </summary>
    Private Sub About1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        RenriRex.Enabled = True
    End Sub

End Class
