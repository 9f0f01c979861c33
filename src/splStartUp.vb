Public NotInheritable Class splStartUp

    Private Sub splStartUp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim language As String
        Dim language2 As String
        language = Globalization.CultureInfo.CurrentCulture.ToString
        ' The culture name starts with its language code, so "en-US" gives "en" and "de-DE" gives
        ' "de".
        language2 = language.Substring(0, 2)
        Select Case language2
            Case "en"
                If My.Application.Info.Title <> "" Then
                    ApplicationTitle.Text = "Household Accounting Book"
                Else
                    ApplicationTitle.Text = "Household Accounting Book"
                End If
            ' Every language other than English, such as "fr" from "fr-FR", gets the German title.
            Case Else
                If My.Application.Info.Title <> "" Then
                    ApplicationTitle.Text = "Haushaltsbuch"
                Else
                    ApplicationTitle.Text = "Haushaltsbuch"
                End If
        End Select

        'Initialize the application details section with application data.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        ' Unlike the version, this text is fixed and does not come from the assembly information.
        Copyright.Text = "Copyright © 2016 Erika Muster"
    End Sub

    Private Sub ApplicationTitle_Click(sender As Object, e As EventArgs) Handles ApplicationTitle.Click
    End Sub

End Class
