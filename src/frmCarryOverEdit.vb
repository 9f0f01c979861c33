''' <summary>
''' A dialog for editing one carry-over item's amount and how often it repeats. The caller sets
''' ItemName, ItemAmount, ItemCurr, ItemInterval and ItemAmountEnabled before showing it. The Load
''' handler fills the controls from those properties, and OK writes ItemAmount, ItemDate and
''' ItemInterval back before closing, so the caller reads them afterwards. An interval is stored as
''' a code "&lt;count&gt;_&lt;unit&gt;", with unit d, w, m or y. The six preset list entries map to
''' fixed codes, and the seventh (index 6) builds a custom code from nudInterval and cmbEvery.
''' </summary>
Public Class frmCarryOverEdit

    Private _ItemName As String
    Private _ItemAmount As Single
    Private _ItemCurr As String
    Private _ItemDate As DateTime
    ''' <summary>
    ''' Interval code such as "1_m" or "10_d": the count, an underscore, then one unit letter; Load
    ''' parses it and OK rebuilds it.
    ''' </summary>
    Private _ItemInterval As String
    ''' <summary>
    ''' Decides whether the amount text box can be edited; the amount is still shown and checked
    ''' either way.
    ''' </summary>
    Private _ItemAmountEnabled As Boolean

    Property ItemAmount As Single
        Get
            Return _ItemAmount
        End Get
        Set(value As Single)
            _ItemAmount = value
        End Set
    End Property

    Property ItemDate As DateTime
        Get
            Return _ItemDate
        End Get
        Set(value As DateTime)
            _ItemDate = value
        End Set
    End Property

    Property ItemInterval As String
        Get
            Return _ItemInterval
        End Get
        Set(value As String)
            _ItemInterval = value
        End Set
    End Property

    Property ItemName() As String
        Get
            Return _ItemName
        End Get
        Set(ByVal Value As String)
            _ItemName = Value
        End Set
    End Property

    Property ItemCurr() As String
        Get
            Return _ItemCurr
        End Get
        Set(ByVal Value As String)
            _ItemCurr = Value
        End Set
    End Property

    Property ItemAmountEnabled() As Boolean
        Get
            Return _ItemAmountEnabled
        End Get
        Set(ByVal Value As Boolean)
            _ItemAmountEnabled = Value
        End Set
    End Property

    Private Sub frmCarryOverEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer = 0
        Dim tempArray As String()

        ' Must run first, because it fills cmbInterval and cmbEvery; without it the lookup loop
        ' below has no items to match. It also sets the window title, which the next line extends,
        ' e.g. "Edit..." plus the item name.
        SetLanguageCarryOverEdit()

        Me.Text = Me.Text + ItemName
        ' Two fixed decimals, so an amount of 12.5 shows as "12.50".
        Me.txtAmount.Text = Format(ItemAmount, "0.00")
        Me.txtAmount.Enabled = ItemAmountEnabled
        Me.lblCurr.Text = ItemCurr

        ' Custom unit defaults to days, which stays in effect if the stored code's unit letter is
        ' not one of d, w, m or y.
        Me.cmbEvery.SelectedIndex = 0

        Me.cmbInterval.SelectedIndex = -1
        ' Finds the preset whose displayed text equals the text that TranslateIntervalCarryOver
        ' gives for the stored code; a match selects that entry, and the change event hides the
        ' custom controls.
        For i = 0 To Me.cmbInterval.Items.Count - 1
            If Me.cmbInterval.Items(i) = TranslateIntervalCarryOver(ItemInterval) Then
                Me.cmbInterval.SelectedIndex = i
                Exit For
            End If
        Next

        'ueberpruefen ob benutzerdefiniert
        If Me.cmbInterval.SelectedIndex = -1 Then
            ' No preset matched, so the code is treated as custom: "10_w" splits into "10" for
            ' nudInterval and "w", which selects Weeks at index 1.
            tempArray = Split(ItemInterval, "_")
            Me.nudInterval.Value = CDec(tempArray(0))
            Select Case tempArray(1)
                Case "d"
                    Me.cmbEvery.SelectedIndex = 0
                Case "w"
                    Me.cmbEvery.SelectedIndex = 1
                Case "m"
                    Me.cmbEvery.SelectedIndex = 2
                Case "y"
                    Me.cmbEvery.SelectedIndex = 3
            End Select
            ' Selecting the last entry raises SelectedIndexChanged, which makes the custom count
            ' and unit controls visible.
            Me.cmbInterval.SelectedIndex = 6
        End If

    End Sub


    Private Sub cmbInterval_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbInterval.SelectedIndexChanged
        ' Index 6 is the last entry ("User defined" or "Benutzerdefiniert") in every language
        ' list, and it is the only one that needs the count and unit controls.
        If Me.cmbInterval.SelectedIndex = 6 Then
            Me.nudInterval.Visible = True
            Me.cmbEvery.Visible = True
            Me.lblEvery.Visible = True
        Else
            Me.nudInterval.Visible = False
            Me.cmbEvery.Visible = False
            Me.lblEvery.Visible = False
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The amount must be present and numeric before anything is written back; otherwise the
        ' dialog stays open and refocuses the box.
        If Me.txtAmount.Text <> "" AndAlso IsNumeric(Me.txtAmount.Text) Then
            ' Only an amount equal to zero is refused at this step.
            If CSng(Me.txtAmount.Text) <> 0 Then
                Me.ItemAmount = CSng(Me.txtAmount.Text)
                ' Each accepted edit stamps the item with today's date, with no time part.
                Me.ItemDate = Date.Today

                ' Indices follow the item order added in SetLanguageCarryOverEdit, so reordering
                ' that list changes the saved codes. With nothing selected (-1), ItemInterval
                ' keeps its previous value.
                Select Case Me.cmbInterval.SelectedIndex
                    Case 0 ' Weekly
                        Me.ItemInterval = "1_w"
                    Case 1 ' Bi-Weekly
                        Me.ItemInterval = "2_w"
                    Case 2 ' Monthly
                        Me.ItemInterval = "1_m"
                    Case 3 ' Quarterly
                        Me.ItemInterval = "3_m"
                    Case 4 ' Semi annually
                        Me.ItemInterval = "6_m"
                    Case 5 ' Annually
                        Me.ItemInterval = "1_y"
                    Case 6 ' Benutzerdifiniert
                        ' Builds the same format that Load parses, e.g. count 3 with Months gives
                        ' "3_m".
                        Select Case Me.cmbEvery.SelectedIndex
                            Case 0
                                Me.ItemInterval = CStr(Me.nudInterval.Value) + "_d"
                            Case 1
                                Me.ItemInterval = CStr(Me.nudInterval.Value) + "_w"
                            Case 2
                                Me.ItemInterval = CStr(Me.nudInterval.Value) + "_m"
                            Case 3
                                Me.ItemInterval = CStr(Me.nudInterval.Value) + "_y"
                        End Select
                End Select
                ' Closes only after the properties are updated; Cancel closes without touching
                ' them.
                Me.Close()
            Else

                ' Any language other than the three named ones falls back to German text.
                Select Case MainOptions.Language
                    Case "Deutsch"
                        MsgBox("Bitte geben Sie einen Betrag grӧßer Null ein!", vbOKOnly, MsgTitle)
                    Case "English"
                        MsgBox("Please enter an amount greater than zero!", vbOKOnly, MsgTitle)
                    Case "Espanol"
                        MsgBox("Favor introducir una cantidad mayor a cero!", vbOKOnly, MsgTitle)
                    Case Else
                        MsgBox("Bitte geben Sie einen Betrag grӧßer Null ein!", vbOKOnly, MsgTitle)
                End Select

                Me.txtAmount.Focus()
            End If
        Else

            ' Reached for an empty or non-numeric amount.
            Select Case MainOptions.Language
                Case "Deutsch"
                    MsgBox("Bitte geben Sie einen Betrag ein!", vbOKOnly, MsgTitle)
                Case "English"
                    MsgBox("Please enter an amount!", vbOKOnly, MsgTitle)
                Case "Espanol"
                    MsgBox("Favor introducir una cantidad!", vbOKOnly, MsgTitle)
                Case Else
                    MsgBox("Bitte geben Sie einen Betrag ein!", vbOKOnly, MsgTitle)
            End Select

            Me.txtAmount.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sets the title, labels and both drop-down lists for the current language. Items are
    ''' appended, so this runs once per load. The preset order must stay weekly, bi-weekly, monthly,
    ''' quarterly, semi-annual, annual, user-defined, and the units must stay days, weeks, months,
    ''' years, to match the indices that Load and OK use.
    ''' </summary>
    Private Sub SetLanguageCarryOverEdit()

        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Ӓndern..."
                Me.btnCancel.Text = "Abbrechen"

                Me.lblAmount.Text = "Betrag"
                Me.lblInterval.Text = "Intervall"
                Me.lblEvery.Text = "alle"

                Me.cmbInterval.Items.Add("Wӧchentlich")
                Me.cmbInterval.Items.Add("Zwei-wӧchentlich")
                Me.cmbInterval.Items.Add("Monatlich")
                Me.cmbInterval.Items.Add("Vierteljӓhrlich")
                Me.cmbInterval.Items.Add("Halbjӓhrlich")
                Me.cmbInterval.Items.Add("Jӓhrlich")
                Me.cmbInterval.Items.Add("Benutzerdefiniert")

                Me.cmbEvery.Items.Add("Tage")
                Me.cmbEvery.Items.Add("Wochen")
                Me.cmbEvery.Items.Add("Monate")
                Me.cmbEvery.Items.Add("Jahre")
            Case "English"
                Me.Text = "Edit..."
                Me.btnCancel.Text = "Cancel"

                Me.lblAmount.Text = "Amount"
                Me.lblInterval.Text = "Interval"
                Me.lblEvery.Text = "every"

                Me.cmbInterval.Items.Add("Weekly")
                Me.cmbInterval.Items.Add("Bi-weekly")
                Me.cmbInterval.Items.Add("Monthly")
                Me.cmbInterval.Items.Add("Quarterly")
                Me.cmbInterval.Items.Add("Semi annually")
                Me.cmbInterval.Items.Add("Annually")
                Me.cmbInterval.Items.Add("User defined")

                Me.cmbEvery.Items.Add("Days")
                Me.cmbEvery.Items.Add("Weeks")
                Me.cmbEvery.Items.Add("Months")
                Me.cmbEvery.Items.Add("Years")
            ' Every language except German, including "Espanol", gets the English texts here.
            Case Else
                Me.Text = "Edit..."
                Me.btnCancel.Text = "Cancel"

                Me.lblAmount.Text = "Amount"
                Me.lblInterval.Text = "Interval"
                Me.lblEvery.Text = "every"

                Me.cmbInterval.Items.Add("Weekly")
                Me.cmbInterval.Items.Add("Bi-weekly")
                Me.cmbInterval.Items.Add("Monthly")
                Me.cmbInterval.Items.Add("Quarterly")
                Me.cmbInterval.Items.Add("Semi annually")
                Me.cmbInterval.Items.Add("Annually")
                Me.cmbInterval.Items.Add("User defined")

                Me.cmbEvery.Items.Add("Days")
                Me.cmbEvery.Items.Add("Weeks")
                Me.cmbEvery.Items.Add("Months")
                Me.cmbEvery.Items.Add("Years")
        End Select

    End Sub

End Class
