''' <summary>
''' A small dialog that lets the user choose a period as two whole dates. The caller sets
''' ItemStartDate and ItemEndDate before showing it. Load then translates the labels and copies both
''' dates into the pickers. OK writes the picked dates back with the time of day removed, then
''' closes. Cancel closes without touching the properties, so the caller reads back the same dates
''' it passed in.
''' </summary>
Public Class frmMiscStartEndDate
    Private _ItemStartDate, _ItemEndDate As Date
    Public Property ItemStartDate As Date
        Get
            Return _ItemStartDate
        End Get
        Set(value As Date)
            _ItemStartDate = value
        End Set
    End Property

    Public Property ItemEndDate As Date
        Get
            Return _ItemEndDate
        End Get
        Set(value As Date)
            _ItemEndDate = value
        End Set
    End Property

    Private Sub frmMiscStartEndDate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetLanguageMiscStartEndDate()
        ' The properties are read only here, at load, so any change made to them after the form is
        ' shown does not reach the pickers.
        dtpStartDate.Value = ItemStartDate
        dtpEndDate.Value = ItemEndDate
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' .Date drops the time of day: a picker showing 5 March 14:30 stores 5 March 00:00, so
        ' callers compare whole days.
        ItemStartDate = dtpStartDate.Value.Date
        ItemEndDate = dtpEndDate.Value.Date
        Close()
    End Sub

    ''' <summary>
    ''' Only the title, the two labels and Cancel are translated; the OK button keeps its designer
    ''' text. Any other language value, including an empty one, falls back to the English texts.
    ''' </summary>
    Private Sub SetLanguageMiscStartEndDate()
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Zeitraum wӓhlen..."
                lblStartDate.Text = "Von:"
                lblEndDate.Text = "Bis:"
                btnCancel.Text = "Abbrechen"
            Case "English"
                Me.Text = "Select period..."
                lblStartDate.Text = "From:"
                lblEndDate.Text = "To:"
                btnCancel.Text = "Cancel"
            Case "Espanol"
                Me.Text = "Seleccionar periodo..."
                lblStartDate.Text = "Desde:"
                lblEndDate.Text = "Hasta:"
                btnCancel.Text = "Cancelar"
            Case Else
                Me.Text = "Select period..."
                lblStartDate.Text = "From:"
                lblEndDate.Text = "To:"
                btnCancel.Text = "Cancel"
        End Select
    End Sub
End Class
