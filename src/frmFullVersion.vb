''' <summary>
''' Lets the user either open a purchase web page or enter an activation code that unlocks the full
''' version, with all visible text chosen from MainOptions.Language. On load the caption, labels and
''' buttons are filled in. German gets German text, and every other language value gets English. The
''' buy button opens a language-dependent page under LinkToDocumentationMainPath. The activate
''' button, or Enter in the code box, checks the typed text against a fixed list. On a match it sets
''' the shared MainOptions.FullVersion flag to True and closes the form.
''' </summary>
Public Class frmFullVersion


    ''' <summary>
    ''' Texts are set once per load, so a change of MainOptions.Language or FullVersionPrice shows
    ''' up only the next time the form is opened.
    ''' </summary>
    Private Sub frmFullVersion_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call SetLanguageFullVersion()
    End Sub

    Private Sub btnBuy_Click(sender As Object, e As EventArgs) Handles btnBuy.Click
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Diese Funktion öffnet die Internetseite, in welcher die Vollversion erworben
        'werden kann (in Abhängigkeit der definierten Sprache der Software...)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' The "English" and Else branches build the same address, so any value other than the
            ' exact string "Deutsch" ends up on the English page. Both addresses carry the same
            ' version=DL query.
            Select Case MainOptions.Language
                Case "Deutsch"
                    Open_Link(LinkToDocumentationMainPath & "fullvers.php?version=DL")
                Case "English"
                    Open_Link(LinkToDocumentationMainPath & "fullvers_en.php?version=DL")
                Case Else
                    ' Sprache ist nicht Deutsch --> also Standardsprache verwenden
                    Open_Link(LinkToDocumentationMainPath & "fullvers_en.php?version=DL")
            End Select
        Catch ex As Exception
            '' Fehler Meldung ausgeben
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, MsgTitle)
        End Try
    End Sub

    Private Sub btnActivate_Click(sender As Object, e As EventArgs) Handles btnActivate.Click
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Diese Funktion überprüft, ob der eingegebene Anmeldecode der Software zur Anmeldung
        'der Vollversion übereinstimmt...
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim ActivationCodeMain(0 To 4) As String
        ' Nothing happens at all, not even a message, when the box is empty or FullVersion is
        ' already True. Because And does not short-circuit, both parts of that guard are always
        ' evaluated.
        Dim ListCounter As Integer
        Dim CodeFound As Boolean

        ' Activation codes eingeben
        ActivationCodeMain(0) = "5fg3wc7k9q3p4lh"
        ActivationCodeMain(1) = "7hb38fs286dv46d"
        ActivationCodeMain(2) = "m4d2d5gb7hsg6h8"
        ActivationCodeMain(3) = "p9n3fg6h72fb7h7"
        ' Entries are compared with = exactly as stored, with no trimming, so a code typed with a
        ' leading or trailing space counts as wrong.
        ActivationCodeMain(4) = "4h2b5g8kf52bf6k"

        ' Standard-Wert für Variable festlegen, dass Code nicht gefunden wurde
        CodeFound = False

        ' Anmeldecode überprüfen
        If txtActivationCode.Text <> "" And MainOptions.FullVersion = False Then
            ' Alle möglichen Codes prüfen...
            For ListCounter = 0 To UBound(ActivationCodeMain)
                ' UBound is 4 here, so at most five entries are checked, and Exit For stops the
                ' loop at the first equal one.
                If txtActivationCode.Text = ActivationCodeMain(ListCounter) Then
                    ' Anmeldecode ist richtig
                    CodeFound = True
                    Exit For
                End If
            Next

            ' Überprüfen, ob Code richtig war
            If CodeFound = True Then
                ' Unlike the load texts and buy links, the result messages have a separate Spanish
                ' branch for the value "Espanol"; any other unknown value falls back to English.
                Select Case MainOptions.Language
                    Case "Deutsch"
                        MsgBox("Anmeldung erfolgreich. Ihnen steht ab nun der volle Umfang des Programms als PREMIUM Version zur Verfügung!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("Activation completed. From now on you can use all functions of this software via the PREMIUM edition!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "Espanol"
                        MsgBox("Activación completada. De ahora en adelante puede usar todas las funciones de éste software vía edición PREMIUM!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        ' Sprache ist nicht Deutsch --> also Standardsprache verwenden
                        MsgBox("Activation completed. From now on you can use all functions of this software via the PREMIUM edition!", MsgBoxStyle.OkOnly, MsgTitle)
                End Select

                ' Vollversion freischalten
                MainOptions.FullVersion = True
                ' The form closes only on success. After a failed attempt it stays open so the
                ' user can retry.
                Me.Close()
            Else
                Select Case MainOptions.Language
                    Case "Deutsch"
                        MsgBox("Anmeldung fehlgeschlagen. Bitte überprüfen Sie den eingegebenen Code! Bei Fragen wenden Sie sich bitte an den Autor unter www.vendor-software.example!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("Activation was not successfull. Please check the entered code for errors! For any questions, please contact the author at www.vendor-software.example!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "Espanol"
                        MsgBox("No se activó con éxito. Favor verifique el código introducido para errores!. Para cualquier pregunta, favor contactar al autor en www.vendor-software.example!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        ' Sprache ist nicht Deutsch --> also Standardsprache verwenden
                        MsgBox("Activation was not successfull. Please check the entered code for errors! For any questions, please contact the author at www.vendor-software.example!", MsgBoxStyle.OkOnly, MsgTitle)
                End Select
                ' Focus is returned to the box before selecting, so the selection is visible and
                ' the next keystroke overwrites it.
                txtActivationCode.Focus()
                txtActivationCode.SelectionStart = 0
                ' The whole entry is selected, so typing replaces the wrong code. For a
                ' 15-character entry this gives start 0 and length 15.
                txtActivationCode.SelectionLength = (txtActivationCode.Text.Length)
            End If
        End If

    End Sub

    Private Sub txtActivationCode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtActivationCode.KeyPress
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Diese Sub wandelt die Betätigung des Enter-Buttons (Taste 13) in ein "Emulieren" eines Klicks auf
        'den "Aktivieren" Button um.
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If e.KeyChar = Chr(13) Then
            ' Chr(13) is the Enter key. The KeyPressEventArgs is passed on as the EventArgs
            ' parameter, which the activate handler does not read, so both paths run the same
            ' check.
            btnActivate_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Called only from the Load handler. The price is joined into the label as it is formatted by
    ''' string concatenation, followed by a euro sign.
    ''' </summary>
    Private Sub SetLanguageFullVersion()
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Vollversion anmelden / kaufen..."
                lblDescription.Text = "Um die Vollversion '" & "Haushaltsbuch 7.0 Premium" & "' für nur " & FullVersionPrice & " € zu kaufen, klicken Sie bitte hier..."
                lblActivate.Text = "Um eine bereits gekaufte Version anzumelden, geben Sie bitte hier Ihren Anmeldecode ein und klicken Sie auf '" & "Anmelden" & "'..."
                btnBuy.Text = "Haushaltsbuch 7.0 PREMIUM  kaufen"
                btnActivate.Text = "Aktivieren"
            Case "English"
                Me.Text = "Activate / buy full version..."
                lblDescription.Text = "To buy the full version '" & "Household Accounting Book 7.0 Premium" & "' for only " & FullVersionPrice & " €, please click here..."
                lblActivate.Text = "To activate an already obtained full version, enter your access code here and press '" & "Activate" & "'..."
                btnBuy.Text = "Buy Household Accounting Book 7.0 PREMIUM"
                btnActivate.Text = "Activate"
            ' The fallback repeats the English texts word for word, so "Espanol" and any other
            ' value also get English captions here, even though the activation messages have
            ' Spanish.
            Case Else
                ' Sprache ist nicht Deutsch --> also Standardsprache verwenden
                Me.Text = "Activate / buy full version..."
                lblDescription.Text = "To buy the full version '" & "Household Accounting Book 7.0 Premium" & "' for only " & FullVersionPrice & " €, please click here..."
                lblActivate.Text = "To activate an already obtained full version, enter your access code here and press '" & "Activate" & "'..."
                btnBuy.Text = "Buy Household Accounting Book 7.0 PREMIUM"
                btnActivate.Text = "Activate"
        End Select
    End Sub
End Class
