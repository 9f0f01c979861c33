''' <summary>
''' Lets the user edit one reward points account's name, link and notes. The caller sets ItemName,
''' ItemLink and ItemNotes before showing the form. Load localises the captions and copies those
''' values into the three text boxes. OK copies the boxes back into the properties and closes, so
''' the caller can read them afterwards. Each box strips semicolons and angle brackets as the user
''' types, Enter moves focus from name to link to notes, and an empty name blocks OK with a
''' localised message.
''' </summary>
Public Class frmOptRewPointEdit
    ''' <summary>
    ''' Backing fields stay Nothing until a caller assigns the properties, and only OK overwrites
    ''' them from the form.
    ''' </summary>
    Private _ItemName, _ItemLink, _ItemNotes As String
    Public Property ItemName As String
        Get
            Return _ItemName
        End Get
        Set(value As String)
            _ItemName = value
        End Set
    End Property

    Public Property ItemLink As String
        Get
            Return _ItemLink
        End Get
        Set(value As String)
            _ItemLink = value
        End Set
    End Property

    Public Property ItemNotes As String
        Get
            Return _ItemNotes
        End Get
        Set(value As String)
            _ItemNotes = value
        End Set
    End Property

    ''' <summary>
    ''' Captions are set first, then the incoming values fill the boxes. Assigning a different Text
    ''' raises TextChanged, so passed-in values go through the same character filter.
    ''' </summary>
    Private Sub frmOptRewPointEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetLanguageOptRewPointEdit()
        txtName.Text = ItemName
        txtLink.Text = ItemLink
        txtNotes.Text = ItemNotes
    End Sub

    ''' <summary>
    ''' Closes without writing to the properties, so they keep the values the caller supplied.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub txtName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtName.KeyPress
        ' Chr(13) is Enter; it moves focus on instead of confirming the dialog.
        If e.KeyChar = Chr(13) Then
            txtLink.Focus()
        End If
    End Sub

    Private Sub txtLink_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLink.KeyPress
        If e.KeyChar = Chr(13) Then
            txtNotes.Focus()
        End If
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        ' remove illegal characters...
        Dim TextCursorPosition As Integer
        Dim TextBoxText As String
        Dim StringCharsToRemove(2) As String

        StringCharsToRemove(0) = ChrW(59) ' semicolon ";"
        StringCharsToRemove(1) = ChrW(60) ' less than "<"
        StringCharsToRemove(2) = ChrW(62) ' greater than ">"
        TextCursorPosition = txtName.SelectionStart

        TextBoxText = txtName.Text
        mdlCheckFunctions.Kontr_TextBox_PreventChar(TextBoxText, TextCursorPosition, StringCharsToRemove)
        txtName.Text = TextBoxText
        txtName.SelectionStart = TextCursorPosition
    End Sub

    Private Sub txtLink_TextChanged(sender As Object, e As EventArgs) Handles txtLink.TextChanged
        ' remove illegal characters...
        Dim TextCursorPosition As Integer
        Dim TextBoxText As String
        Dim StringCharsToRemove(2) As String

        StringCharsToRemove(0) = ChrW(59) ' semicolon ";"
        StringCharsToRemove(1) = ChrW(60) ' less than "<"
        StringCharsToRemove(2) = ChrW(62) ' greater than ">"
        TextCursorPosition = txtLink.SelectionStart

        TextBoxText = txtLink.Text
        mdlCheckFunctions.Kontr_TextBox_PreventChar(TextBoxText, TextCursorPosition, StringCharsToRemove)
        txtLink.Text = TextBoxText
        txtLink.SelectionStart = TextCursorPosition
    End Sub

    Private Sub txtNotes_TextChanged(sender As Object, e As EventArgs) Handles txtNotes.TextChanged
        ' remove illegal characters...
        Dim TextCursorPosition As Integer
        Dim TextBoxText As String
        Dim StringCharsToRemove(2) As String

        StringCharsToRemove(0) = ChrW(59) ' semicolon ";"
        StringCharsToRemove(1) = ChrW(60) ' less than "<"
        StringCharsToRemove(2) = ChrW(62) ' greater than ">"
        TextCursorPosition = txtNotes.SelectionStart

        TextBoxText = txtNotes.Text
        mdlCheckFunctions.Kontr_TextBox_PreventChar(TextBoxText, TextCursorPosition, StringCharsToRemove)
        txtNotes.Text = TextBoxText
        txtNotes.SelectionStart = TextCursorPosition
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Only a non-empty name commits, while link and notes may stay empty. All three properties
        ' are written together before closing.
        If txtName.Text <> "" Then
            ItemName = txtName.Text
            ItemLink = txtLink.Text
            ItemNotes = txtNotes.Text
            Close()
        Else
            ' Unlisted languages fall back to English, and focus returns to the name box so the
            ' user can type at once.
            Select Case MainOptions.Language
                Case "Deutsch"
                    MsgBox("Bitte geben Sie einen Namen für das Punktekonto ein!", MsgBoxStyle.OkOnly, MsgTitle)
                Case "English"
                    MsgBox("Please enter a name for the reward points account!", MsgBoxStyle.OkOnly, MsgTitle)
                Case "Espanol"
                    MsgBox("Favor introducir un nombre para la cuenta de puntos por premio!", MsgBoxStyle.OkOnly, MsgTitle)
                Case Else
                    MsgBox("Please enter a name for the reward points account!", MsgBoxStyle.OkOnly, MsgTitle)
            End Select
            txtName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only the caption, notes label and Cancel button are localised here; other controls keep
    ''' their designer text.
    ''' </summary>
    Private Sub SetLanguageOptRewPointEdit()
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Punktekonto ӓndern..."
                lblNotes.Text = "Bemerkungen:"
                btnCancel.Text = "Abbrechen"
            Case "English"
                Me.Text = "Edit reward points account..."
                lblNotes.Text = "Notes:"
                btnCancel.Text = "Cancel"
            Case "Espanol"
                Me.Text = "Cuenta de cambio de puntos por premio..."
                lblNotes.Text = "Notas"
                btnCancel.Text = "Cancelar"
            Case Else
                Me.Text = "Edit reward points account..."
                lblNotes.Text = "Notes:"
                btnCancel.Text = "Cancel"
        End Select
    End Sub
End Class
