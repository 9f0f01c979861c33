' Handles the main window's evaluation period changes, its toolbar buttons and the entry of new
' income and expense amounts. Before any entry grid is refilled through Show_Table, its column
' widths are saved into MainOptions as fractions of the grid width, along with its sort column and
' direction. StartDate, EndDate, the Table* data sets and the FormEvaluation window are state
' shared with the rest of the class: a period change recomputes the dates and refreshes all three
' grids, and both a period change and an add can refresh the evaluation window. The Expenses and
' Development evaluations are gated by MainOptions.FullVersion. Every toolbar button grows on
' hover and shrinks on leave through SetButtonSize.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The ColumnCount checks guard the Columns(n) indexing, so a grid that does not have its
    ''' expected column count is skipped and keeps its previously stored layout. In the six-column
    ''' entry grids, only columns 1 to 5 are stored and column 0 is not.
    ''' </summary>
    Public Sub cmbEvalPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEvalPeriod.SelectedIndexChanged

        If dgvIncome.ColumnCount = 6 Then
            ' Each width is stored as a ratio of the grid width rather than in pixels. For
            ' example, a 150-pixel Category column in a 600-pixel grid stores 0.25.
            MainOptions.ColWidthInc_Categ = dgvIncome.Columns(1).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_SubCateg = dgvIncome.Columns(2).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Date = dgvIncome.Columns(3).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Amount = dgvIncome.Columns(4).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Curr = dgvIncome.Columns(5).Width / dgvIncome.Size.Width
            ' The sort column index and the SortOrder value are captured together, so the grid's
            ' sort can be stored alongside its widths.
            MainOptions.SortIncColumn = dgvIncome.SortedColumn.Index
            MainOptions.SortIncDirection = dgvIncome.SortOrder
        End If
        If dgvExpFix.ColumnCount = 6 Then
            MainOptions.ColWidthExpFix_Categ = dgvExpFix.Columns(1).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_SubCateg = dgvExpFix.Columns(2).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Date = dgvExpFix.Columns(3).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Amount = dgvExpFix.Columns(4).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Curr = dgvExpFix.Columns(5).Width / dgvExpFix.Size.Width
            MainOptions.SortExpFixColumn = dgvExpFix.SortedColumn.Index
            MainOptions.SortExpFixDirection = dgvExpFix.SortOrder
        End If
        If dgvExpVar.ColumnCount = 6 Then
            MainOptions.ColWidthExpVar_Categ = dgvExpVar.Columns(1).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_SubCateg = dgvExpVar.Columns(2).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Date = dgvExpVar.Columns(3).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Amount = dgvExpVar.Columns(4).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Curr = dgvExpVar.Columns(5).Width / dgvExpVar.Size.Width
            MainOptions.SortExpVarColumn = dgvExpVar.SortedColumn.Index
            MainOptions.SortExpVarDirection = dgvExpVar.SortOrder
        End If
        ' The reward grid has three columns, and all three are stored, including column 0, unlike
        ' the entry grids above.
        If dgvRewPoints.ColumnCount = 3 Then
            MainOptions.ColWidthRewName = dgvRewPoints.Columns(0).Width / dgvRewPoints.Size.Width
            MainOptions.ColWidthRewBalance = dgvRewPoints.Columns(1).Width / dgvRewPoints.Size.Width
            MainOptions.ColWidthRewLink = dgvRewPoints.Columns(2).Width / dgvRewPoints.Size.Width
            MainOptions.SortRewColumn = dgvRewPoints.SortedColumn.Index
            MainOptions.SortRewDirection = dgvRewPoints.SortOrder
        End If

        ' StartDate and EndDate must be determined here, before the linking block below, because
        ' that block copies them into the evaluation window.
        Determine_StartEndDates(StartDate, EndDate, cmbEvalPeriod, True)
        Show_Table(TableIncome, TableIncomeView, dgvIncome)
        Show_Table(TableExpFix, TableExpFixView, dgvExpFix)
        Show_Table(TableExpVar, TableExpVarView, dgvExpVar)

        ' Linking only acts when the option is on and an evaluation window exists. If both combos
        ' already show the same period, the dates are pushed across and the window is redrawn
        ' directly.
        If GraphicOptions.LinkTimeFrame Then
            If Not IsNothing(FormEvaluation) Then
                If FormEvaluation.cmbEvalPeriod.SelectedIndex = cmbEvalPeriod.SelectedIndex Then
                    FormEvaluation.StartDate = StartDate : FormEvaluation.EndDate = EndDate
                    ' The evaluation data is updated first, then its legend and chart are drawn,
                    ' and the same order is used after an add below.
                    FormEvaluation.Update_EvalData()
                    FormEvaluation.ShowLegendEvaluation() : FormEvaluation.Draw_Chart()
                Else
                    ' When the indexes differ, only the evaluation window's combo is moved to
                    ' match. In WinForms, changing SelectedIndex to a different value raises that
                    ' combo's SelectedIndexChanged event; nothing is redrawn from here.
                    FormEvaluation.cmbEvalPeriod.SelectedIndex = cmbEvalPeriod.SelectedIndex
                End If
            End If
        End If
    End Sub

    'Buttons: Overview, Expenses, Development
    'Ausgabe Über&blick

    Private Sub btnOverView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOverView.Click

        ' The Overview evaluation has no full-version check, and each click opens another
        ' non-modal window for the currently selected tab.
        Dim NewForm As New frmEvaluation

        NewForm.TableName = tabTableMain.SelectedTab.Name
        NewForm.EvalName = "Overview"
        NewForm.NewStart = True
        NewForm.Show()
    End Sub

    'Ausgaben analysieren
    Private Sub btnExpenses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpenses.Click

        Dim NewForm As New frmEvaluation
        Dim NewFormAdv As New frmAdvertiseFullVers

        ' Without the full version, the advertisement dialog is shown modally instead, and no
        ' evaluation window is opened in this branch. After the dialog closes, Set_FullVersionMain
        ' and the evaluation window's Set_FullVersionEval run, so both pick up the full-version
        ' state as it stands at that point. NewForm is created in both branches but is shown only
        ' in the Else branch.
        If Not MainOptions.FullVersion Then
            NewFormAdv.FunctionName = "Expenses"
            NewFormAdv.ShowDialog()
            Set_FullVersionMain()
            If Not IsNothing(FormEvaluation) Then FormEvaluation.Set_FullVersionEval()
        Else
            NewForm.TableName = tabTableMain.SelectedTab.Name
            NewForm.EvalName = "Expenses"
            NewForm.NewStart = True
            NewForm.Show()
        End If
    End Sub

    'Entwicklung
    Private Sub btnDevelopment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDevelopment.Click

        Dim NewForm As New frmEvaluation
        Dim NewFormAdv As New frmAdvertiseFullVers

        ' This follows the same gate as Expenses, differing only in the function name passed to
        ' the dialog and the evaluation name.
        If Not MainOptions.FullVersion Then
            NewFormAdv.FunctionName = "Development"
            NewFormAdv.ShowDialog()
            Set_FullVersionMain()
            If Not IsNothing(FormEvaluation) Then FormEvaluation.Set_FullVersionEval()
        Else
            NewForm.TableName = tabTableMain.SelectedTab.Name
            NewForm.EvalName = "Development"
            NewForm.NewStart = True
            NewForm.Show()
        End If
    End Sub

    'Optionen

    Private Sub btnOptions_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.MouseEnter
        ' Every toolbar button in this file uses this pair: "bigger" on MouseEnter and "smaller"
        ' on MouseLeave, with the same two size values.
        SetButtonSize(btnOptions, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnOptions_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.MouseLeave
        SetButtonSize(btnOptions, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        Dim NewForm As New frmOptions
        ' Showing the options form is left to Open_Options, which receives the freshly created
        ' instance.
        Open_Options(NewForm)
    End Sub


    'Taschenrechner
    Private Sub btnCalculator_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculator.MouseEnter
        SetButtonSize(btnCalculator, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnCalculator_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculator.MouseLeave
        SetButtonSize(btnCalculator, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnCalculator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculator.Click
        ' Each click creates a separate, non-modal calculator window.
        Dim NewForm As New frmCalculator
        NewForm.Show()
    End Sub


    'Währungsrechner
    Private Sub btnCurrCalc_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCurrCalc.MouseEnter
        SetButtonSize(btnCurrCalc, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnCurrCalc_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCurrCalc.MouseLeave
        SetButtonSize(btnCurrCalc, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnCurrCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCurrCalc.Click
        Dim NewForm As New frmCurrCalculator
        NewForm.Show()
    End Sub

    'Registrieren
    Private Sub btnRegister_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.MouseEnter
        SetButtonSize(btnRegister, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnRegister_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.MouseLeave
        SetButtonSize(btnRegister, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
        ' Any exception raised while opening the link is caught and shown in a message box titled
        ' MsgTitle. English and Espanol both request the English registration page. Deutsch and
        ' any unrecognised language value request the German one.
        Try
            Select Case MainOptions.Language
                Case "Deutsch"
                    Open_Link("http://www.vendor-software.example/php/registration/register.php?softw=HB&lan=de")
                Case "English"
                    Open_Link("http://www.vendor-software.example/php/registration/register.php?softw=HB&lan=en")
                Case "Espanol"
                    Open_Link("http://www.vendor-software.example/php/registration/register.php?softw=HB&lan=en")
                Case Else
                    Open_Link("http://www.vendor-software.example/php/registration/register.php?softw=HB&lan=de")
            End Select

        Catch ex As Exception
            MsgBox(ex.Message, , MsgTitle)
        End Try
    End Sub


    'Help
    Private Sub btnHelp_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.MouseEnter
        SetButtonSize(btnHelp, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnHelp_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.MouseLeave
        SetButtonSize(btnHelp, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ' For SoftwareType "DL", the version parameter depends on the licence: DLP for the full
        ' version and DL otherwise. Every other type passes SoftwareType through unchanged. In all
        ' three branches, only "Deutsch" opens the German index page and every other language
        ' opens the English one. No exception handling wraps these calls.
        If SoftwareType = "DL" Then
            If MainOptions.FullVersion Then
                Select Case MainOptions.Language
                    Case "Deutsch"
                        Open_Link("http://www.budget-app.example/index.php?os=win&version=DLP")
                    Case "English"
                        Open_Link("http://www.budget-app.example/index_en.php?os=win&version=DLP")
                    Case Else
                        Open_Link("http://www.budget-app.example/index_en.php?os=win&version=DLP")
                End Select
            Else
                Select Case MainOptions.Language
                    Case "Deutsch"
                        Open_Link("http://www.budget-app.example/index.php?os=win&version=DL")
                    Case "English"
                        Open_Link("http://www.budget-app.example/index_en.php?os=win&version=DL")
                    Case Else
                        Open_Link("http://www.budget-app.example/index_en.php?os=win&version=DL")
                End Select
            End If
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    Open_Link("http://www.budget-app.example/index.php?os=win&version=" & SoftwareType)
                Case "English"
                    Open_Link("http://www.budget-app.example/index_en.php?os=win&version=" & SoftwareType)
                Case Else
                    Open_Link("http://www.budget-app.example/index_en.php?os=win&version=" & SoftwareType)
            End Select
        End If
    End Sub


    'Contact
    Private Sub btnContact_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContact.MouseEnter
        SetButtonSize(btnContact, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnContact_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContact.MouseLeave
        SetButtonSize(btnContact, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnContact_Click(sender As Object, e As EventArgs) Handles btnContact.Click
        ' Only "Deutsch" uses the separate German contact page, and every other language value
        ' uses the English one.
        Select Case MainOptions.Language
            Case "Deutsch"
                Open_Link("http://www.vendor-software-de.example/contact.php")
            Case "English"
                Open_Link("http://www.vendor-software.example/contact.php")
            Case Else
                Open_Link("http://www.vendor-software.example/contact.php")
        End Select
    End Sub

    'Information
    Private Sub btnInfo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.MouseEnter
        SetButtonSize(btnInfo, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnInfo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.MouseLeave
        SetButtonSize(btnInfo, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        Dim NewForm As New frmInfo
        ' The information window is modal, so the main window is blocked until it closes.
        NewForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The income box takes priority: if txtIncAmount has any text, the expense box is ignored even
    ''' when it is filled. Text that is not numeric, or that rounds to "0.00" (for example "0.004"),
    ''' is rejected without a message and stays in the box.
    ''' </summary>
    Private Sub btnAddIncExp_Click(sender As Object, e As EventArgs) Handles btnAddIncExp.Click

        ' NewIndex starts at -1 and is passed to Add_Item_to_Table and then to
        ' Select_Item_In_GridView to select the added row.
        Dim NewIndex As Integer = -1

        If txtIncAmount.Text <> "" Then
            If IsNumeric(txtIncAmount.Text) AndAlso Format(CSng(txtIncAmount.Text), "0.00") <> "0.00" Then
                ' Here the ratio uses Width, which equals Size.Width, so the values match those
                ' stored on a period change. The layout is captured before Show_Table rebuilds the
                ' grid.
                MainOptions.ColWidthInc_Categ = dgvIncome.Columns(1).Width / dgvIncome.Width
                MainOptions.ColWidthInc_SubCateg = dgvIncome.Columns(2).Width / dgvIncome.Width
                MainOptions.ColWidthInc_Date = dgvIncome.Columns(3).Width / dgvIncome.Width
                MainOptions.ColWidthInc_Amount = dgvIncome.Columns(4).Width / dgvIncome.Width
                MainOptions.ColWidthInc_Curr = dgvIncome.Columns(5).Width / dgvIncome.Width
                MainOptions.SortIncColumn = dgvIncome.SortedColumn.Index
                MainOptions.SortIncDirection = dgvIncome.SortOrder
                Add_Item_to_Table(TableIncome, NewIndex)
                Show_Table(TableIncome, TableIncomeView, dgvIncome)
                ' The tab is switched to the grid that received the entry before the new row is
                ' selected.
                tabTableMain.SelectedTab = tabTableMain.TabPages("tabIncome")
                Select_Item_In_GridView(TableIncome, NewIndex, dgvIncome)
                ' A carry-over item is added only when the income carry-over option is set.
                If MainOptions.CarryOverInc Then AddCarryOverItem(TableCarryOverIncome)
                ' The amount entered is remembered as the category default. With no subcategory
                ' selected, it goes to DefVal(0); with one selected, it goes to that subcategory's
                ' index. For example, category 2, subcategory 1 and amount 12.5 set
                ' CategInc(2).DefVal(1) = 12.5. Subcategory 0 and no subcategory therefore both
                ' write slot 0.
                If Not IsNothing(CategInc) Then
                    If cmbIncCategory.SelectedIndex >= 0 And cmbIncSubCateg.SelectedIndex < 0 Then
                        CategInc(cmbIncCategory.SelectedIndex).DefVal(0) = CSng(txtIncAmount.Text)
                    ElseIf cmbIncCategory.SelectedIndex >= 0 And cmbIncSubCateg.SelectedIndex >= 0 Then
                        CategInc(cmbIncCategory.SelectedIndex).DefVal(cmbIncSubCateg.SelectedIndex) = CSng(txtIncAmount.Text)
                    End If
                End If
                ' The box is cleared and refocused so the next amount can be typed at once, and
                ' Save is enabled with its save image.
                txtIncAmount.Text = ""
                txtIncAmount.Focus()
                btnSave.Enabled = True : btnSave.BackgroundImage = My.Resources.save
            End If
        ElseIf txtExpAmount.Text <> "" Then
            If IsNumeric(txtExpAmount.Text) AndAlso Format(CSng(txtExpAmount.Text), "0.00") <> "0.00" Then
                ' The radio button decides whether the expense goes to the fixed or the variable
                ' table.
                If rdbExpFix.Checked Then
                    MainOptions.ColWidthExpFix_Categ = dgvExpFix.Columns(1).Width / dgvExpFix.Width
                    MainOptions.ColWidthExpFix_SubCateg = dgvExpFix.Columns(2).Width / dgvExpFix.Width
                    MainOptions.ColWidthExpFix_Date = dgvExpFix.Columns(3).Width / dgvExpFix.Width
                    MainOptions.ColWidthExpFix_Amount = dgvExpFix.Columns(4).Width / dgvExpFix.Width
                    MainOptions.ColWidthExpFix_Curr = dgvExpFix.Columns(5).Width / dgvExpFix.Width
                    MainOptions.SortExpFixColumn = dgvExpFix.SortedColumn.Index
                    MainOptions.SortExpFixDirection = dgvExpFix.SortOrder
                    Add_Item_to_Table(TableExpFix, NewIndex)
                    Show_Table(TableExpFix, TableExpFixView, dgvExpFix)
                    tabTableMain.SelectedTab = tabTableMain.TabPages("tabExpFix")
                    Select_Item_In_GridView(TableExpFix, NewIndex, dgvExpFix)
                    ' Carry-over and the default-value memory are applied only in this
                    ' fixed-expense branch.
                    If MainOptions.CarryOverExpFix Then AddCarryOverItem(TableCarryOverExpFix)
                    If Not IsNothing(CategExpFix) Then
                        If cmbExpCategory.SelectedIndex >= 0 And cmbExpSubCateg.SelectedIndex < 0 Then
                            CategExpFix(cmbExpCategory.SelectedIndex).DefVal(0) = CSng(txtExpAmount.Text)
                        ElseIf cmbExpCategory.SelectedIndex >= 0 And cmbExpSubCateg.SelectedIndex >= 0 Then
                            CategExpFix(cmbExpCategory.SelectedIndex).DefVal(cmbExpSubCateg.SelectedIndex) = CSng(txtExpAmount.Text)
                        End If
                    End If
                Else
                    ' The variable-expense branch stores its layout and adds the row like the
                    ' fixed branch, but it adds no carry-over item and stores no category default.
                    MainOptions.ColWidthExpVar_Categ = dgvExpVar.Columns(1).Width / dgvExpVar.Width
                    MainOptions.ColWidthExpVar_SubCateg = dgvExpVar.Columns(2).Width / dgvExpVar.Width
                    MainOptions.ColWidthExpVar_Date = dgvExpVar.Columns(3).Width / dgvExpVar.Width
                    MainOptions.ColWidthExpVar_Amount = dgvExpVar.Columns(4).Width / dgvExpVar.Width
                    MainOptions.ColWidthExpVar_Curr = dgvExpVar.Columns(5).Width / dgvExpVar.Width
                    MainOptions.SortExpVarColumn = dgvExpVar.SortedColumn.Index
                    MainOptions.SortExpVarDirection = dgvExpVar.SortOrder
                    Add_Item_to_Table(TableExpVar, NewIndex)
                    Show_Table(TableExpVar, TableExpVarView, dgvExpVar)
                    tabTableMain.SelectedTab = tabTableMain.TabPages("tabExpVar")
                    Select_Item_In_GridView(TableExpVar, NewIndex, dgvExpVar)
                End If
                txtExpAmount.Text = ""
                txtExpAmount.Focus()
                btnSave.Enabled = True : btnSave.BackgroundImage = My.Resources.save
            End If
        End If
        ' The evaluation window is refreshed at the end of every click, even when nothing was
        ' added because input was empty or rejected.
        If Not IsNothing(FormEvaluation) Then
            FormEvaluation.Update_EvalData()
            FormEvaluation.ShowLegendEvaluation()
            FormEvaluation.Draw_Chart()
        End If

    End Sub

    Private Sub txtIncAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIncAmount.KeyPress
        ' Pressing Enter in the amount box acts like clicking Add, passing the KeyPressEventArgs
        ' on as the event argument; the key press is not marked as handled.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            Call btnAddIncExp_Click(sender, e)
        End If
    End Sub

    Private Sub txtExpAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExpAmount.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            Call btnAddIncExp_Click(sender, e)
        End If
    End Sub

    Private Sub dtpDate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dtpDate.KeyPress
        ' Pressing Enter in the date picker only moves focus to the income category combo and does
        ' not add anything.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            cmbIncCategory.Focus()
        End If
    End Sub

End Class
