''' <summary>
''' Shows an information dialog whose title label follows the selected program language and opens a
''' language-specific web page when the link label is clicked.
''' </summary>
Public Class frmInfo

    Private Sub frmInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Set the current language
        SetLanguageInfo()
    End Sub

    Private Sub lblLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblLink.LinkClicked
        ' German users get the German page; every other language opens the international one.
        If MainOptions.Language = "Deutsch" Then
            Open_Link("http://de.talmera-software.example")
        Else
            Open_Link("http://www.talmera-software.example")
        End If
    End Sub


    '########################################################################################
    'Helper functions
    Private Sub SetLanguageInfo()
        ' Any language other than German falls back to the English title.
        Select Case MainOptions.Language
            Case "Deutsch"
                lblTitle.Text = "Haushaltsbuch"
            Case "English"
                lblTitle.Text = "Household Accounting Book"
            Case Else
                lblTitle.Text = "Household Accounting Book"
        End Select
    End Sub

End Class
