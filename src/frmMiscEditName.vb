''' <summary>
''' Lets the user edit one name. The caller sets ItemName before showing the form, and Load puts it
''' in the text box. OK copies the text back into ItemName and closes, while Cancel closes without
''' changing it, so ItemName keeps its old value unless OK was pressed.
''' </summary>
Public Class frmMiscEditName
    Private _ItemName As String
    Public Property ItemName As String
        Get
            Return _ItemName
        End Get
        Set(value As String)
            _ItemName = value
        End Set
    End Property

    Private Sub frmMiscEditName_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetLanguageMiscEditName()
        txtName.Text = ItemName
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ItemName = txtName.Text
        Close()
    End Sub

    ''' <summary>
    ''' Any unlisted language gets the English texts. The OK button's text is never set here.
    ''' </summary>
    Private Sub SetLanguageMiscEditName()
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Namen ӓndern..."
                btnCancel.Text = "Abbrechen"
            Case "English"
                Me.Text = "Edit name..."
                btnCancel.Text = "Cancel"
            Case "Espanol"
                Me.Text = "Cambiar nombre..."
                btnCancel.Text = "Cancelar"
            Case Else
                Me.Text = "Edit name..."
                btnCancel.Text = "Cancel"
        End Select
    End Sub
End Class
