Imports System.Reflection

Partial Public NotInheritable Class SplashScreen1

    ''' <summary>
    ''' Version.Text holds the designer format string "Version {0}.{1:00}", so the minor number is
    ''' padded to two digits: version 1.5 shows as "Version 1.05".
    ''' </summary>
    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Set up the dialog text at runtime according to the application's assembly information.  

        'Format the version information using the text set into the Version control at design time as the
        '  formatting string.  This allows for effective localization if desired.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        'Copyright info
        Copyright.Text = "© ZendeLor Malta 2009" & vbNewLine & "All rights reserved"
    End Sub

End Class
