Imports System.Globalization

''' <summary>
''' Pop-up calculator that evaluates strictly left to right, with no operator precedence. For
''' example, 2 + 3 x 4 = shows 5 when x is pressed and 20 on "=". Wert_1 holds the running result
''' and Wert_2 the second operand.
''' </summary>
Public Class frmCalculator
    ''' <summary>
    ''' Values are Single, so results carry about seven significant digits.
    ''' </summary>
    Private Wert_1 As Single = 0
    Private Wert_2 As Single = 0
    ''' <summary>
    ''' Pending operation ("Add", "Subtr", "Mult" or "Div"). An empty string means none is pending,
    ''' and the next operator press stores the label as the first value.
    ''' </summary>
    Private [Operator] As String = ""
    ''' <summary>
    ''' The operator whose press triggered Calculate. It becomes the pending operation afterwards.
    ''' </summary>
    Private OperatorNext As String = ""
    ''' <summary>
    ''' While any of these three flags is set, the next digit or point starts a new entry instead of
    ''' appending to the label.
    ''' </summary>
    Private OperatorClick As Boolean = False
    Private IstGleichClick As Boolean = False
    Private ProzentClick As Boolean = False
    ''' <summary>
    ''' Culture separator used by the point button and the duplicate check. The implicit
    ''' Single/String conversions of the label also follow the current culture, so both agree on the
    ''' separator.
    ''' </summary>
    Private Trennzeichen As NumberFormatInfo = NumberFormatInfo.CurrentInfo

    Private Sub frmCalculator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'disable calculator button to be not able to open another calculator
        FormMain.btnCalculator.Enabled = False
        'translate the form
        SetLanguageCalculator()
        'set the result label to zero
        lblResult.Text = "0"
    End Sub
    ''' <summary>
    ''' Half opacity while another window is active. The form stays TopMost, so it remains visible
    ''' over the main window.
    ''' </summary>
    Private Sub frmCalculator_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
        Try
            'set opacity when form deactivates
            Me.Opacity = 0.5
        Catch ex As Exception
            'empty
        End Try
    End Sub
    Private Sub frmCalculator_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        'set opacity when form activated
        Me.Opacity = 1
    End Sub
    Private Sub frmCalculator_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        'enable the button to open calculator again
        FormMain.btnCalculator.Enabled = True

    End Sub
    ''' <summary>
    ''' Wert_2 is not cleared here, because every path into Calculate first sets it from the label
    ''' or from btnPerc_Click.
    ''' </summary>
    Private Sub btnCE_Click(sender As Object, e As EventArgs) Handles btnCE.Click
        'button click clear all values
        Wert_1 = 0
        lblResult.Text = "0"
        [Operator] = ""
        OperatorNext = ""
        OperatorClick = False
        IstGleichClick = False
        ProzentClick = False
    End Sub
    Private Sub btn0_Click(sender As Object, e As EventArgs) Handles btn0.Click
        'add the number to the form only when it's allowed
        ClickNumber("0")
    End Sub
    Private Sub btn1_Click(sender As Object, e As EventArgs) Handles btn1.Click
        'add the number to the form only when it's allowed
        ClickNumber("1")
    End Sub
    Private Sub btn2_Click(sender As Object, e As EventArgs) Handles btn2.Click
        'add the number to the form only when it's allowed
        ClickNumber("2")
    End Sub
    Private Sub btn3_Click(sender As Object, e As EventArgs) Handles btn3.Click
        'add the number to the form only when it's allowed
        ClickNumber("3")
    End Sub
    Private Sub btn4_Click(sender As Object, e As EventArgs) Handles btn4.Click
        'add the number to the form only when it's allowed
        ClickNumber("4")
    End Sub
    Private Sub btn5_Click(sender As Object, e As EventArgs) Handles btn5.Click
        'add the number to the form only when it's allowed
        ClickNumber("5")
    End Sub
    Private Sub btn6_Click(sender As Object, e As EventArgs) Handles btn6.Click
        'add the number to the form only when it's allowed
        ClickNumber("6")
    End Sub
    Private Sub btn7_Click(sender As Object, e As EventArgs) Handles btn7.Click
        'add the number to the form only when it's allowed
        ClickNumber("7")
    End Sub
    Private Sub btn8_Click(sender As Object, e As EventArgs) Handles btn8.Click
        'add the number to the form only when it's allowed
        ClickNumber("8")
    End Sub
    Private Sub btn9_Click(sender As Object, e As EventArgs) Handles btn9.Click
        'add the number to the form only when it's allowed
        ClickNumber("9")
    End Sub
    Private Sub btnPoint_Click(sender As Object, e As EventArgs) Handles btnPoint.Click
        'add a point to the form only when it's allowed
        If OperatorClick = True Or IstGleichClick = True Or ProzentClick = True Or lblResult.Text = "0" Then
            lblResult.Text = "0" & Trennzeichen.NumberDecimalSeparator
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        Else
            If OperatorClick = False And IstGleichClick = False And ProzentClick = False Then
                ' A second separator appended here is removed again by lblResult_TextChanged.
                lblResult.Text = lblResult.Text & Trennzeichen.NumberDecimalSeparator
            End If
        End If
    End Sub
    ''' <summary>
    ''' On "0", or right after an operator, the label becomes "-0". ClickNumber then replaces the
    ''' zero, so +/- followed by 5 gives "-5".
    ''' </summary>
    Private Sub btnSign_Click(sender As Object, e As EventArgs) Handles btnSign.Click
        'change the sign of the number
        If lblResult.Text = "0" Or OperatorClick = True Then
            'sign swap, when value is zero or when oberator was clicked before
            lblResult.Text = "-0"
            OperatorClick = False
        Else
            'sign swap for a valid number
            If (lblResult.Text.Length > 0) Then
                ' Toggles a leading minus: "-12" becomes "12" and "12" becomes "-12". A lone "-"
                ' becomes empty, and the next press restores it.
                If lblResult.Text.Substring(0, 1) = "-" Then
                    lblResult.Text = lblResult.Text.Substring(1, lblResult.Text.Length - 1)
                Else
                    lblResult.Text = "-" & lblResult.Text
                End If
            Else
                'sign swap for null
                lblResult.Text = "-"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps only the first decimal separator, e.g. "1,5,2" becomes "1,52". Each step compares one
    ''' character, so only a one-character separator is recognised.
    ''' </summary>
    Private Sub lblResult_TextChanged(sender As Object, e As EventArgs) Handles lblResult.TextChanged
        'delete multiple decimal separator from the string
        If lblResult.Text = "" Then Exit Sub
        Dim i As Integer = 0
        Dim s As String
        Dim SeparatorFound As Boolean = False
        ' Assigning Text inside this handler raises TextChanged again, and the nested run sees the
        ' shortened text. After a removal i is not advanced, so the character moved into position
        ' i is checked next.
        Do While i < lblResult.Text.Length
            s = lblResult.Text.Substring(i, 1)
            Select Case s
                'count number of decimal separator in the label
                Case Trennzeichen.NumberDecimalSeparator
                    If SeparatorFound = False Then
                        'decimal separator was not present until now
                        i = i + 1
                        SeparatorFound = True
                    Else
                        'delete chars to just one decimal separator
                        lblResult.Text = lblResult.Text.Remove(i, 1)
                    End If
                Case Else
                    'increment the int to iterate at the next char in the text
                    i = i + 1
            End Select
        Loop
    End Sub
    ''' <summary>
    ''' The first operator press stores the label as Wert_1. Later presses store Wert_2, run the
    ''' pending operation and make this one pending. A press directly after another operator is
    ''' ignored, so the chosen operator cannot be swapped. Minus, multiply and divide follow the
    ''' same pattern.
    ''' </summary>
    Private Sub btnPlus_Click(sender As Object, e As EventArgs) Handles btnPlus.Click
        'addition
        If OperatorClick = False Then
            If [Operator] = "" Then
                ' After % with nothing pending, Wert_1 already holds the label divided by 100 and
                ' is shown here, so 50 % + displays 0.5.
                If ProzentClick = False Then
                    'the first value for addtition will be saved
                    Wert_1 = lblResult.Text
                Else
                    'the first value for addtition will be saved (when percent button is clicked before)
                    lblResult.Text = Wert_1
                    ProzentClick = False
                End If
                'next operator will be saved for a later calculation
                [Operator] = "Add"
            Else
                ' After % with a pending operation, Wert_2 was already set by btnPerc_Click, so
                ' the label is not read.
                If ProzentClick = False Then
                    'the second value for addtition will be saved
                    Wert_2 = lblResult.Text

                Else
                    ProzentClick = False
                End If
                OperatorNext = "Add"
                'calculate with numbers
                Calculate()
            End If
            'get last click on operator
            OperatorClick = True
        End If
    End Sub
    Private Sub btnMin_Click(sender As Object, e As EventArgs) Handles btnMin.Click
        'substraction
        If OperatorClick = False Then
            If [Operator] = "" Then
                If ProzentClick = False Then
                    'the first value for subtraction will be saved
                    Wert_1 = lblResult.Text
                Else
                    'the first value for subtraction will be saved (when percent button is clicked before)
                    lblResult.Text = Wert_1
                    ProzentClick = False
                End If
                'next operator will be saved for a later calculation
                [Operator] = "Subtr"
            Else
                If ProzentClick = False Then
                    'the second value for subtraction will be saved
                    Wert_2 = lblResult.Text
                Else
                    ProzentClick = False
                End If
                OperatorNext = "Subtr"
                'calculate with numbers
                Calculate()
            End If
            'get last click on operator
            OperatorClick = True
        End If
    End Sub
    Private Sub btnMult_Click(sender As Object, e As EventArgs) Handles btnMult.Click
        'multiplication
        If OperatorClick = False Then
            If [Operator] = "" Then
                If ProzentClick = False Then
                    'the first value for multiplication will be saved
                    Wert_1 = lblResult.Text
                Else
                    'the first value for multiplication will be saved (when percent button is clicked before)
                    lblResult.Text = Wert_1
                    ProzentClick = False
                End If
                'next operator will be saved for a later calculation
                [Operator] = "Mult"
            Else
                If ProzentClick = False Then
                    'the second value for multiplication will be saved
                    Wert_2 = lblResult.Text
                Else
                    ProzentClick = False
                End If
                OperatorNext = "Mult"
                'calculate with numbers
                Calculate()
            End If
            'get last click on operator
            OperatorClick = True
        End If
    End Sub
    Private Sub btnDiv_Click(sender As Object, e As EventArgs) Handles btnDiv.Click
        'division
        If OperatorClick = False Then
            If [Operator] = "" Then
                If ProzentClick = False Then
                    'the first value for division will be saved
                    Wert_1 = lblResult.Text
                Else
                    'the first value for division will be saved (when percent button is clicked before)
                    lblResult.Text = Wert_1
                    ProzentClick = False
                End If
                'next operator will be saved for a later calculation
                [Operator] = "Div"
            Else
                If ProzentClick = False Then
                    'the second value for division will be saved
                    Wert_2 = lblResult.Text
                Else
                    ProzentClick = False
                End If
                OperatorNext = "Div"
                'calculate with numbers
                Calculate()
            End If
            'get last click on operator
            OperatorClick = True
        End If
    End Sub
    ''' <summary>
    ''' With nothing pending, this stores the label divided by 100 in Wert_1 (50 % gives 0.5). With
    ''' a pending operation, it stores that percentage of Wert_1 in Wert_2, so 200 + 10 % = gives
    ''' 220. The label is not changed, so pressing % again repeats the same value rather than
    ''' compounding it. % directly after an operator is ignored.
    ''' </summary>
    Private Sub btnPerc_Click(sender As Object, e As EventArgs) Handles btnPerc.Click
        'calculate percentage
        If OperatorClick = False Then
            If [Operator] = "" Then
                'the first value as percentage will be saved
                Wert_1 = CSng(lblResult.Text) / 100
            Else
                'the second value for range will be saved and next calculated
                Wert_2 = (Wert_1 * CSng(lblResult.Text)) / 100
            End If
            'get last click on percentage
            ProzentClick = True
        End If
    End Sub
    ''' <summary>
    ''' OperatorNext is empty on this path, so after "=" nothing is pending and the next operator
    ''' press starts again from the label. "=" directly after an operator does nothing.
    ''' </summary>
    Private Sub btnEqual_Click(sender As Object, e As EventArgs) Handles btnEqual.Click
        'calculation with last two values
        If [Operator] <> "" And OperatorClick = False Then
            If ProzentClick = False Then
                'the second value for operator will be saved
                Wert_2 = lblResult.Text
            Else
                'the second value for operator will be saved (when percent button is clicked before)
                ProzentClick = False
            End If
            'calculate with numbers
            Calculate()
            'get last click on "="
            IstGleichClick = True
        Else
            ' Shows a % result that had no operation to apply to, e.g. 50 % = shows 0.5.
            If [Operator] = "" Then
                If ProzentClick = True Then
                    'the percentage value will be shown
                    lblResult.Text = Wert_1
                    ProzentClick = False
                    IstGleichClick = True
                End If
            End If
        End If
    End Sub
    'All numbers can also be entered with the keyboard
    Private Sub frmCalculator_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btn0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btn0.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btn1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btn1.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btn2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btn2.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btn3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btn3.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btn4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btn4.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btn5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btn5.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btn6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btn6.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btn7_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btn7.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btn8_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btn8.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btn9_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btn9.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub

    'Key presses while an operator button has the focus are handled too
    Private Sub btnCE_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnCE.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btnDiv_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnDiv.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btnEqual_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnEqual.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btnMin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnMin.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btnMult_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnMult.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btnPerc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnPerc.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btnPoint_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnPoint.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btnSign_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnSign.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub
    Private Sub btnPlus_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnPlus.KeyPress
        KeyPress_Anywhere(sender, e)
    End Sub

    ''' <summary>
    ''' The language must match "Deutsch", "English" or "Espanol" exactly. Anything else falls back
    ''' to English.
    ''' </summary>
    Private Sub SetLanguageCalculator()
        'translate the form
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Taschenrechner"
            Case "English"
                Me.Text = "Calculator"
            Case "Espanol"
                Me.Text = "Calculadora"
            Case Else
                Me.Text = "Calculator"
        End Select
    End Sub
    ''' <summary>
    ''' Applies the pending operation to Wert_1 and Wert_2, then shows Wert_1 and clears Wert_2.
    ''' </summary>
    Private Sub Calculate()
        Select Case [Operator]
            Case "Add"
                'make sum
                Wert_1 = Wert_1 + Wert_2
            Case "Subtr"
                'make difference
                Wert_1 = Wert_1 - Wert_2
            Case "Mult"
                'make product
                Wert_1 = Wert_1 * Wert_2
            ' On division by zero only the message appears. Wert_1 is kept and the chain
            ' continues, so 8 / 0 = shows 8.
            Case "Div"
                'make division
                If Wert_2 = 0 Then
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            MsgBox("Fehler: Division durch Null nicht möglich!", MsgBoxStyle.OkOnly, "Taschenrechner")
                        Case "English"
                            MsgBox("Error: Division by zero not possible!", MsgBoxStyle.OkOnly, "Calculator")
                        Case "Espanol"
                            MsgBox("Error: no se puede dividir por cero!", MsgBoxStyle.OkOnly, "Calculator")
                        Case Else
                            MsgBox("Error: Division by zero not possible!", MsgBoxStyle.OkOnly, "Calculator")
                    End Select
                Else
                    Wert_1 = Wert_1 / Wert_2
                End If
        End Select
        'actualize the decisions for the Next calculation
        [Operator] = OperatorNext
        OperatorNext = ""
        'label = result
        lblResult.Text = Wert_1
        'new second value
        Wert_2 = 0
    End Sub
    ''' <summary>
    ''' KeyPreview is not set, so keys reach the focused button. The form and every button therefore
    ''' forward KeyPress here.
    ''' </summary>
    Private Sub KeyPress_Anywhere(sender As Object, e As KeyPressEventArgs)
        If e.KeyChar = "0" Then
            btn0_Click(sender, e)
        ElseIf e.KeyChar = "1" Then
            btn1_Click(sender, e)
        ElseIf e.KeyChar = "2" Then
            btn2_Click(sender, e)
        ElseIf e.KeyChar = "3" Then
            btn3_Click(sender, e)
        ElseIf e.KeyChar = "4" Then
            btn4_Click(sender, e)
        ElseIf e.KeyChar = "5" Then
            btn5_Click(sender, e)
        ElseIf e.KeyChar = "6" Then
            btn6_Click(sender, e)
        ElseIf e.KeyChar = "7" Then
            btn7_Click(sender, e)
        ElseIf e.KeyChar = "8" Then
            btn8_Click(sender, e)
        ElseIf e.KeyChar = "9" Then
            btn9_Click(sender, e)
        ElseIf e.KeyChar = "." Or e.KeyChar = "," Then
            btnPoint_Click(sender, e)
        ElseIf e.KeyChar = "*" Then
            btnMult_Click(sender, e)
        ElseIf e.KeyChar = "+" Then
            btnPlus_Click(sender, e)
        ElseIf e.KeyChar = "-" Then
            btnMin_Click(sender, e)
        ElseIf e.KeyChar = "/" Then
            btnDiv_Click(sender, e)
        ElseIf e.KeyChar = "%" Then
            btnPerc_Click(sender, e)
        ElseIf e.KeyChar = Chr(27) Or e.KeyChar = Chr(8) Then
            btnCE_Click(sender, e)
        ElseIf e.KeyChar = Chr(13) Then
            btnEqual_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Starts a new entry when a flag is set or the label is exactly "0", which avoids a leading
    ''' zero: "0" then 7 gives "7". Otherwise it appends, so "0," then 5 gives "0,5".
    ''' </summary>
    Private Sub ClickNumber(Number As String)
        If OperatorClick = False And IstGleichClick = False And ProzentClick = False And lblResult.Text <> "0" Then
            lblResult.Text = If(lblResult.Text = "-0", "-", lblResult.Text) & Number
        Else
            lblResult.Text = Number
            OperatorClick = False
            IstGleichClick = False
            ProzentClick = False
        End If
    End Sub
End Class
