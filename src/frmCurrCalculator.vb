''' <summary>
''' Converts an amount between two currencies using the global Currencies table, then shows the
''' result, the rate date and a one-unit rate line. Load fills both combo boxes with the same
''' currency names and preselects the default currency. Every edit of the amount, and every change
''' of either currency, calls CalcExchange, which recalculates everything shown. The main form's
''' calculator button is disabled while this form is open and re-enabled when it closes. The form
''' drops to half opacity while it is inactive.
''' </summary>
Public Class frmCurrCalculator
    Private Sub frmCurrCalculator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer

        ' FormClosed enables the button again, so it stays off for exactly this form's lifetime.
        FormMain.btnCurrCalc.Enabled = False

        'Spracheinstellung
        Call SetLanguageCurrCalculator()

        cmbCurrInput.Items.Clear()
        cmbCurrResult.Items.Clear()

        If IsNothing(Currencies) = False Then
            For i = 0 To UBound(Currencies)
                cmbCurrInput.Items.Add(Currencies(i).Name)
                cmbCurrResult.Items.Add(Currencies(i).Name)
            Next

            ' Both boxes start on the default currency, so the first result equals the entered
            ' amount. Setting SelectedItem raises SelectedIndexChanged, which already runs
            ' CalcExchange.
            cmbCurrInput.SelectedItem = MainOptions.DefCurr.Name
            cmbCurrResult.SelectedItem = MainOptions.DefCurr.Name
        End If
    End Sub

    Private Sub frmCurrCalculator_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        FormMain.btnCurrCalc.Enabled = True
    End Sub

    Private Sub frmCurrCalculator_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
        Try
            Me.Opacity = 0.5
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmCurrCalculator_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        Me.Opacity = 1
    End Sub

    Private Sub txtInput_TextChanged(sender As Object, e As EventArgs) Handles txtInput.TextChanged
        With Me.txtInput
            ' Reassigning Text moves the caret, so the position is saved, passed to
            ' Kontr_TextBox_Zahl together with the text, and restored after the checked text is
            ' written back.
            Dim selectionStart As Integer = .SelectionStart
            Dim Text As String = .Text
            Call Kontr_TextBox_Zahl(Text, selectionStart)
            .Text = Text
            .SelectionStart = selectionStart
        End With

        'Umrechnung
        Call CalcExchange()
    End Sub

    Private Sub cmbCurrInput_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCurrInput.SelectedIndexChanged
        Call CalcExchange()
    End Sub

    Private Sub cmbCurrResult_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCurrResult.SelectedIndexChanged
        Call CalcExchange()
    End Sub

    Private Sub SetLanguageCurrCalculator()
        ' Any language value not listed falls back to the English title.
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Wӓhrungsrechner"

            Case "English"
                Me.Text = "Currency Calculator"

            Case "Espanol"
                Me.Text = "Calculadora de divisas"

            Case Else
                Me.Text = "Currency Calculator"
        End Select
    End Sub

    ''' <summary>
    ''' Reads the amount and both currencies from the controls on every call and keeps no state
    ''' between calls, so the handlers can call it in any order. The result is amount times input
    ''' factor divided by result factor. For example, amount 10, input factor 2 and result factor 4
    ''' gives 10*2/4, which displays as 5.00.
    ''' </summary>
    Private Sub CalcExchange()
        Dim i As Integer
        Dim CurrInput As Curr
        Dim CurrResult As Curr
        Dim Betrag As Single
        Dim Value As Single

        'Eingabewert ermitteln
        If txtInput.Text <> "" Then
            Betrag = txtInput.Text
        Else
            Betrag = 0
        End If

        ' The loop does not stop at the first match, so if a name appears twice, the factor and
        ' date of the later entry are used.
        For i = 0 To UBound(Currencies)
            If cmbCurrInput.Text = Currencies(i).Name Then
                CurrInput.Name = cmbCurrInput.Text
                CurrInput.Factor = Currencies(i).Factor
                CurrInput.CurrencyDate = Currencies(i).CurrencyDate
            End If

            If cmbCurrResult.Text = Currencies(i).Name Then
                CurrResult.Name = cmbCurrResult.Text
                CurrResult.Factor = Currencies(i).Factor
                CurrResult.CurrencyDate = Currencies(i).CurrencyDate
            End If
        Next

        'Umrechnung
        Value = (Betrag * CurrInput.Factor) / CurrResult.Factor
        'Anzeige des Ergebnisses
        lblResult.Text = Format(Value, "0.00")

        'Ergebnis der Kursdaten:
        Select Case MainOptions.Language
            Case "Deutsch"
                ' The earlier of the two rate dates is shown, because the conversion is only as
                ' current as its older rate. On a tie, the input currency's date is used.
                If CurrInput.CurrencyDate > CurrResult.CurrencyDate Then
                    lblInfo.Text = "Umrechnungskurs vom " & CurrResult.CurrencyDate

                Else
                    lblInfo.Text = "Umrechnungskurs vom " & CurrInput.CurrencyDate
                End If
                lblInfo.Text = lblInfo.Text & " (Kurs der Europӓischen Zentralbank - EZB)"

            Case "English"
                If CurrInput.CurrencyDate > CurrResult.CurrencyDate Then
                    lblInfo.Text = "Exchange rate from " & CurrResult.CurrencyDate

                Else
                    lblInfo.Text = "Exchange rate from " & CurrInput.CurrencyDate
                End If
                lblInfo.Text = lblInfo.Text & " (Rate of European Central Bank - ECB)"

            Case "Espanol"
                If CurrInput.CurrencyDate > CurrResult.CurrencyDate Then
                    lblInfo.Text = "Tasa de cambio desde " & CurrResult.CurrencyDate

                Else
                    lblInfo.Text = "Tasa de cambio desde " & CurrInput.CurrencyDate
                End If
                lblInfo.Text = lblInfo.Text & " (Rate of European Central Bank - ECB)"

            Case Else
                If CurrInput.CurrencyDate > CurrResult.CurrencyDate Then
                    lblInfo.Text = "Exchange rate from " & CurrResult.CurrencyDate

                Else
                    lblInfo.Text = "Exchange rate from " & CurrInput.CurrencyDate
                End If
                lblInfo.Text = lblInfo.Text & " (Rate of European Central Bank - ECB)"

        End Select
        ' The unit rate is input factor divided by result factor, shown to four decimals. With
        ' factors 2 and 4, the line reads "1 <input> = 0.5000 <result>".
        lblInfo.Text = lblInfo.Text & vbLf & "1 " & cmbCurrInput.Text & " = " & Format(CurrInput.Factor / CurrResult.Factor, "0.0000") & _
                                                                                " " & cmbCurrResult.Text
    End Sub

End Class
