''' <summary>
''' Asks the user for a password and reports the outcome through CheckPassed, which the caller reads
''' after the form closes. Load resets CheckPassed to False, so closing by Cancel or the window's
''' close box leaves it False. OK sets it True only when the entry equals MainOptions.Password or
''' MasterPassword. A wrong or empty entry keeps the form open and shows a localised message.
''' </summary>
Public Class frmPassWord
    Private _CheckPassed As Boolean

    Public Property CheckPassed As Boolean
        Get
            Return _CheckPassed
        End Get
        Set(value As Boolean)
            _CheckPassed = value
        End Set
    End Property

    Private Sub frmPassWord_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetLanguagePassWord()
        CheckPassed = False
        ' Centres the form in the working area. For example, a 1920 by 1040 area and a 400 by 200
        ' form give the point (760, 420).
        Location = New Point(CInt((My.Computer.Screen.WorkingArea.Size.Width / 2) - Me.Width / 2), CInt((My.Computer.Screen.WorkingArea.Size.Height / 2) - Me.Height / 2))
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        CheckPassed = False
        Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If txtPassWord.Text <> "" Then
            ' Either the configured password or MasterPassword passes. Or evaluates both
            ' comparisons, which is harmless here because neither has side effects.
            If txtPassWord.Text = MainOptions.Password Or txtPassWord.Text = MasterPassword Then
                CheckPassed = True
                Close()
            Else
                ' Unlike the captions, this message has no Spanish case, so Spanish users see the
                ' English text.
                Select Case MainOptions.Language
                    Case "Deutsch"
                        MsgBox("Das von Ihnen eingegebene Passwort ist nicht korrekt. Bitte geben geben Sie es erneut ein!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("The password you entered is not correct. Please enter the correct password!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        MsgBox("The password you entered is not correct. Please enter the correct password!", MsgBoxStyle.OkOnly, MsgTitle)
                End Select
                txtPassWord.Focus()
                ' Selecting the rejected entry lets the user overwrite it by typing.
                txtPassWord.SelectAll()
            End If
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    MsgBox("Bitte geben Sie Ihr Passwort ein oder klicken Sie 'Abbrechen'!", MsgBoxStyle.OkOnly, MsgTitle)
                Case "English"
                    MsgBox("Please enter your password or click 'Cancel'!", MsgBoxStyle.OkOnly, MsgTitle)
                Case Else
                    MsgBox("Please enter your password or click 'Cancel'!", MsgBoxStyle.OkOnly, MsgTitle)
            End Select
            txtPassWord.Focus()
        End If
    End Sub

    Private Sub txtPassWord_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPassWord.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter runs the same checks as clicking OK. The key event's arguments are passed
            ' through because the handler ignores them.
            btnOK_Click(sender, e)
        End If
    End Sub

    Private Sub SetLanguagePassWord()
        ' Unrecognised languages fall back to English captions.
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Passwort..."
                lblEnterPassWord.Text = "Bitte geben Sie Ihr Passwort ein:"
                btnCancel.Text = "Abbrechen"
            Case "English"
                Me.Text = "Password..."
                lblEnterPassWord.Text = "Please enter your password:"
                btnCancel.Text = "Cancel"
            Case "Espanol"
                Me.Text = "Contraseña..."
                lblEnterPassWord.Text = "Favor introduzca su contraseña:"
                btnCancel.Text = "Cancelar"
            Case Else
                Me.Text = "Password..."
                lblEnterPassWord.Text = "Please enter your password:"
                btnCancel.Text = "Cancel"
        End Select
    End Sub
End Class
