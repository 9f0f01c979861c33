''' <summary>
''' Shows a dialog telling the user that a chart feature needs the full version, with options to buy
''' it, read more about the feature or close. The caller must set FunctionName before the form is
''' shown, because the Load handler reads it once to build every visible text and the link handler
''' reads it again to pick the info page. MainOptions.Language picks German texts for "Deutsch" and
''' English for "English" or any other value. Buying opens frmFullVersion modally and closes this
''' dialog only after that form returns.
''' </summary>
Public Class frmAdvertiseFullVers

    ''' <summary>
    ''' Backing field for FunctionName. If it is never set, both string comparisons below fail and
    ''' the third choice ('print charts' and the third info page) is used.
    ''' </summary>
    Private _FunctionName As String
    Public Property FunctionName() As String

        Get
            Return _FunctionName
        End Get

        Set(ByVal value As String)
            _FunctionName = value
        End Set

    End Property

    ''' <summary>
    ''' Texts are built once at load, so changing FunctionName after the form is shown does not
    ''' update the labels.
    ''' </summary>
    Private Sub frmAdvertiseFullVers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetLanguageAdvertiseFullVers()
    End Sub

    ''' <summary>
    ''' Picks one of three info pages by FunctionName ("Expenses", "Development", anything else) and
    ''' passes it to Open_Link. German gets its own pages, and every other language gets the English
    ''' ones.
    ''' </summary>
    Private Sub lnkMoreInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMoreInfo.LinkClicked

        Select Case MainOptions.Language
            Case "Deutsch"
                If FunctionName = "Expenses" Then
                    Open_Link("http://www.budget-book.example/eval_02.php?os=win")
                ElseIf FunctionName = "Development" Then
                    Open_Link("http://www.budget-book.example/eval_03.php?os=win")
                Else
                    Open_Link("http://www.budget-book.example/eval_04.php?os=win")
                End If
            Case "English"
                If FunctionName = "Expenses" Then
                    Open_Link("http://www.budget-book.example/eval_02_en.php?os=win")
                ElseIf FunctionName = "Development" Then
                    Open_Link("http://www.budget-book.example/eval_03_en.php?os=win")
                Else
                    Open_Link("http://www.budget-book.example/eval_04_en.php?os=win")
                End If
            ' An unknown language falls back to the same English pages as the English case.
            Case Else
                If FunctionName = "Expenses" Then
                    Open_Link("http://www.budget-book.example/eval_02_en.php?os=win")
                ElseIf FunctionName = "Development" Then
                    Open_Link("http://www.budget-book.example/eval_03_en.php?os=win")
                Else
                    Open_Link("http://www.budget-book.example/eval_04_en.php?os=win")
                End If
        End Select

    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the purchase form closes, and this dialog then closes whatever
    ''' happened there.
    ''' </summary>
    Private Sub btnBuyFullVers_Click(sender As Object, e As EventArgs) Handles btnBuyFullVers.Click

        Dim incognitoFullVers As New frmFullVersion
        incognitoFullVers.ShowDialog()
        Me.Close()

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the caption, the button, the description and the link text for the current language.
    ''' FullVersionPrice is concatenated into both the buy button and the description. For example,
    ''' Deutsch with FunctionName "Development" names 'Graphische Entwicklung' in the description.
    ''' </summary>
    Private Sub SetLanguageAdvertiseFullVers()

        ' Holds the display name of the locked feature. The empty start value is always
        ' overwritten by one of the branches below before it is used.
        Dim LanguageFuncNeedsFullVersionWithoutLanguageCheck As String = "" 'Funktion benötigt Vollversion ohne Sprach-Check

        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Vollversion erforderlich..."
                btnBuyFullVers.Text = "Vollversion kaufen für " & FullVersionPrice & " € "
                btnClose.Text = "Schließen"
                If FunctionName = "Expenses" Then
                    LanguageFuncNeedsFullVersionWithoutLanguageCheck = "Graphische Verteilung"
                ElseIf FunctionName = "Development" Then
                    LanguageFuncNeedsFullVersionWithoutLanguageCheck = "Graphische Entwicklung"
                Else
                    LanguageFuncNeedsFullVersionWithoutLanguageCheck = "Grafik drucken"
                End If
                lblDescription.Text = "Für die Zusatzfunktion '" & LanguageFuncNeedsFullVersionWithoutLanguageCheck & "' ist die Vollversion des Programms erforderlich. Diese kӧnnen Sie für " & FullVersionPrice & " € kaufen."
                lnkMoreInfo.Text = "...mehr Informationen zu dieser Funktion"
            Case "English"
                Me.Text = "Full Version required..."
                btnBuyFullVers.Text = "Buy full version for " & FullVersionPrice & " € "
                btnClose.Text = "Close"
                If FunctionName = "Expenses" Then
                    LanguageFuncNeedsFullVersionWithoutLanguageCheck = "graphical distribution"
                ElseIf FunctionName = "Development" Then
                    LanguageFuncNeedsFullVersionWithoutLanguageCheck = "graphical development"
                Else
                    LanguageFuncNeedsFullVersionWithoutLanguageCheck = "print charts"
                End If
                lblDescription.Text = "The supplementary function '" & LanguageFuncNeedsFullVersionWithoutLanguageCheck & "' requires the full version of this software. You can buy this full version for " & FullVersionPrice & " €."
                lnkMoreInfo.Text = "...more information to this function"
            ' Any language other than German or English gets the same English texts as the English
            ' case.
            Case Else
                Me.Text = "Full Version required..."
                btnBuyFullVers.Text = "Buy full version for " & FullVersionPrice & " € "
                btnClose.Text = "Close"
                If FunctionName = "Expenses" Then
                    LanguageFuncNeedsFullVersionWithoutLanguageCheck = "graphical distribution"
                ElseIf FunctionName = "Development" Then
                    LanguageFuncNeedsFullVersionWithoutLanguageCheck = "graphical development"
                Else
                    LanguageFuncNeedsFullVersionWithoutLanguageCheck = "print charts"
                End If
                lblDescription.Text = "The supplementary function '" & LanguageFuncNeedsFullVersionWithoutLanguageCheck & "' requires the full version of this software. You can buy this full version for " & FullVersionPrice & " €."
                lnkMoreInfo.Text = "...more information to this function"
        End Select

    End Sub

End Class
