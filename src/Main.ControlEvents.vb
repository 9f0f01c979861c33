' Event handlers for the main window, covering three kinds of ledger data: income, fixed expenses
' and variable expenses. Each has its own grid, backing table and view. Changing the date picker
' reloads all three grids when the chosen period changes, and can push the same start and end
' dates into an open FormEvaluation. The category and subcategory combo boxes strip forbidden
' characters and prefill the amount box from per-category defaults held in CategInc and
' CategExpFix. Grid selection toggles the edit and delete buttons, and the edit buttons first save
' column widths and sort state into MainOptions before handing the row to Change_Item_in_Table.
Option Explicit On
Option Infer Off



Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region 'Declarations


#Region "Main Form Events"
    ''' <summary>
    ''' Runs on every date pick, but reloads only when the pick leaves the current period. The
    ''' period is anchored on StartDate and judged according to the period combo.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        ' Updating default variable and choosing start and end date for evaluation
        If cmbEvalPeriod.SelectedIndex = 0 Then
            ' For combo index 0 the period is month and year: the test is true when the month
            ' differs, or when the month matches but the year does not. Moving from March of one
            ' year to March of the next therefore still reloads, while moving within the same
            ' month does nothing.
            If dtpDate.Value.Month <> StartDate.Month Or (dtpDate.Value.Month = StartDate.Month And dtpDate.Value.Year <> StartDate.Year) Then
                ' StartDate and EndDate are recomputed here. Whatever values they hold afterwards
                ' are the ones copied to FormEvaluation further down.
                Determine_StartEndDates(StartDate, EndDate, cmbEvalPeriod, True)

                ' All three grids are reloaded, not only the visible tab, so switching tabs later
                ' shows data for the new period without another reload.
                Show_Table(TableIncome, TableIncomeView, dgvIncome)
                Show_Table(TableExpFix, TableExpFixView, dgvExpFix)
                Show_Table(TableExpVar, TableExpVarView, dgvExpVar)
            End If

        ElseIf cmbEvalPeriod.SelectedIndex = 1 Then
            ' For combo index 1 only the year is compared, so any pick inside the same year leaves
            ' the grids as they are. Any other combo index skips reloading entirely.
            If dtpDate.Value.Year <> StartDate.Year Then
                Determine_StartEndDates(StartDate, EndDate, cmbEvalPeriod, True)

                Show_Table(TableIncome, TableIncomeView, dgvIncome)
                Show_Table(TableExpFix, TableExpFixView, dgvExpFix)
                Show_Table(TableExpVar, TableExpVarView, dgvExpVar)
            End If
        End If

        ' This block runs even when no reload happened above. With LinkTimeFrame set, each date
        ' pick re-sends the current StartDate and EndDate to the evaluation window.
        If GraphicOptions.LinkTimeFrame Then
            If Not IsNothing(FormEvaluation) Then
                ' The evaluation window is only synced while its own period combo is at index 0.
                ' At any other index it keeps its own dates.
                If FormEvaluation.cmbEvalPeriod.SelectedIndex = 0 Then
                    ' The dates are assigned before Update_EvalData, ShowLegendEvaluation and
                    ' Draw_Chart, so all three run after the new range is in place.
                    FormEvaluation.StartDate = StartDate
                    FormEvaluation.EndDate = EndDate

                    FormEvaluation.Update_EvalData()

                    FormEvaluation.ShowLegendEvaluation()
                    FormEvaluation.Draw_Chart()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the table tab resizes the form and can mirror the tab in the evaluation window's
    ''' distribution radio buttons.
    ''' </summary>
    Private Sub tabTableMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabTableMain.SelectedIndexChanged

        SetFormSize()

        ' Link graph to table in evaluation
        If GraphicOptions.LinkGraphToTable And Not IsNothing(FormEvaluation) Then
            ' Tab index 0, 1 and 2 map to income, fixed and variable distribution. Any other tab
            ' index leaves the evaluation window unchanged.
            If tabTableMain.SelectedIndex = 0 Then
                FormEvaluation.rdbDistrIncome.Checked = True
            ElseIf tabTableMain.SelectedIndex = 1 Then
                FormEvaluation.rdbDistrExpFix.Checked = True
            ElseIf tabTableMain.SelectedIndex = 2 Then
                FormEvaluation.rdbDistrExpVar.Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' The menu tab also triggers SetFormSize, so the form is resized whichever of the two tab
    ''' controls changes.
    ''' </summary>
    Private Sub tabMenuMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMenuMain.SelectedIndexChanged
        SetFormSize()
    End Sub

    ''' <summary>
    ''' Each edit and delete button grows on mouse enter and shrinks on mouse leave. The pair is
    ''' picked by the "bigger" or "smaller" string, with the same BtnSizeBig35 and BtnSizeSmall35
    ''' sizes for every button.
    ''' </summary>
    Private Sub btnIncEdit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncEdit.MouseEnter
        SetButtonSize(btnIncEdit, "bigger", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    Private Sub btnIncEdit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncEdit.MouseLeave
        SetButtonSize(btnIncEdit, "smaller", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    Private Sub btnIncDelete_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncDelete.MouseEnter
        SetButtonSize(btnIncDelete, "bigger", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    Private Sub btnIncDelete_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncDelete.MouseLeave
        SetButtonSize(btnIncDelete, "smaller", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    Private Sub btnExpFixEdit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpFixEdit.MouseEnter
        SetButtonSize(btnExpFixEdit, "bigger", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    Private Sub btnExpFixEdit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpFixEdit.MouseLeave
        SetButtonSize(btnExpFixEdit, "smaller", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    ''' <summary>
    ''' Same hover pattern as the income buttons, applied to the fixed-expense delete button.
    ''' </summary>
    Private Sub btnExpFixDelete_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpFixDelete.MouseEnter
        SetButtonSize(btnExpFixDelete, "bigger", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    Private Sub btnExpFixDelete_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpFixDelete.MouseLeave
        SetButtonSize(btnExpFixDelete, "smaller", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    Private Sub btnExpVarEdit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpVarEdit.MouseEnter
        SetButtonSize(btnExpVarEdit, "bigger", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    Private Sub btnExpVarEdit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpVarEdit.MouseLeave
        SetButtonSize(btnExpVarEdit, "smaller", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    ''' <summary>
    ''' Same hover pattern, applied to the variable-expense delete button.
    ''' </summary>
    Private Sub btnExpVarDelete_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpVarDelete.MouseEnter
        SetButtonSize(btnExpVarDelete, "bigger", BtnSizeBig35, BtnSizeSmall35)
    End Sub

    Private Sub btnExpVarDelete_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpVarDelete.MouseLeave
        SetButtonSize(btnExpVarDelete, "smaller", BtnSizeBig35, BtnSizeSmall35)
    End Sub
#End Region 'Main Form Events


#Region "Control Events"
    Private Sub cmbIncCategory_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIncCategory.DropDown
        ' Opening the list sets the text colour back to black, as typing into the box does in the
        ' TextChanged handler.
        cmbIncCategory.ForeColor = Color.Black
    End Sub

    Private Sub cmbIncCategory_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbIncCategory.KeyPress
        ' Enter moves focus from category to subcategory. The subcategory KeyPress handler then
        ' moves it on to the amount box, giving a keyboard path through the entry fields.
        If e.KeyChar = vbCr Then
            cmbIncSubCateg.Focus()
        End If
    End Sub

    Private Sub cmbIncCategory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIncCategory.TextChanged
        Dim position As Integer
        Dim text As String
        ' The array bound 4 gives five slots, 0 to 4, one per forbidden character: semicolon,
        ' less-than, greater-than, comma and tab.
        Dim forbid_char(4) As String

        forbid_char(0) = ";"
        forbid_char(1) = "<"
        forbid_char(2) = ">"
        forbid_char(3) = ","
        forbid_char(4) = vbTab

        ' The caret position is captured before the text is rewritten, because assigning Text
        ' moves the caret. Both values are read back after Kontr_TextBox_PreventChar, so any
        ' change it makes to them reaches the control.
        position = cmbIncCategory.SelectionStart
        text = cmbIncCategory.Text
        Kontr_TextBox_PreventChar(text, position, forbid_char)
        ' Assigning a different Text raises TextChanged again. The nested run ends once the text
        ' no longer changes.
        cmbIncCategory.Text = text
        cmbIncCategory.SelectionStart = position

        cmbIncCategory.ForeColor = Color.Black
    End Sub

    Private Sub cmbIncCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIncCategory.SelectedIndexChanged
        ' Set_SubCategories runs before the default lookup, so the subcategory index read below is
        ' the one left after that call.
        Set_SubCategories()

        ' The amount is cleared first, so it stays empty when defaults are off, no category
        ' matches, or the stored default is zero.
        txtIncAmount.Text = ""
        If MainOptions.SaveDefaultIncExp Then
            If Not IsNothing(CategInc) Then
                ' Guards against a selected index beyond the end of CategInc. An index of -1 (no
                ' selection) is filtered by the conditions on the next level.
                If Not cmbIncCategory.SelectedIndex > UBound(CategInc) Then
                    ' With a category but no subcategory chosen, the category's default is read
                    ' from DefVal(0).
                    If cmbIncCategory.SelectedIndex >= 0 And cmbIncSubCateg.SelectedIndex < 0 Then
                        If CategInc(cmbIncCategory.SelectedIndex).DefVal(0) <> 0 Then
                            ' A zero default counts as "no default" and leaves the box empty. A
                            ' non-zero one is shown with two decimals, so 12.5 becomes "12.50".
                            txtIncAmount.Text = Format(CategInc(cmbIncCategory.SelectedIndex).DefVal(0), "0.00")
                        End If
                    ElseIf cmbIncCategory.SelectedIndex >= 0 And cmbIncSubCateg.SelectedIndex >= 0 Then
                        ' The subcategory index is checked against the upper bound of that
                        ' category's DefVal array before it is used to index it.
                        If Not cmbIncSubCateg.SelectedIndex > UBound(CategInc(cmbIncCategory.SelectedIndex).DefVal) Then
                            If CategInc(cmbIncCategory.SelectedIndex).DefVal(cmbIncSubCateg.SelectedIndex) <> 0 Then
                                txtIncAmount.Text = Format(CategInc(cmbIncCategory.SelectedIndex).DefVal(cmbIncSubCateg.SelectedIndex), "0.00")
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmbIncSubCateg_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIncSubCateg.DropDown
        cmbIncSubCateg.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Same character filter and caret handling as the category box, applied to the income
    ''' subcategory text.
    ''' </summary>
    Private Sub cmbIncSubCateg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIncSubCateg.TextChanged
        Dim position As Integer
        Dim text As String
        Dim forbid_char(4) As String

        forbid_char(0) = ";"
        forbid_char(1) = "<"
        forbid_char(2) = ">"
        forbid_char(3) = ","
        forbid_char(4) = vbTab

        position = cmbIncSubCateg.SelectionStart
        text = cmbIncSubCateg.Text
        Kontr_TextBox_PreventChar(text, position, forbid_char)
        cmbIncSubCateg.Text = text
        cmbIncSubCateg.SelectionStart = position

        cmbIncSubCateg.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' As for fixed expenses, the income default follows the subcategory choice itself, so it
    ''' updates as soon as a subcategory is picked.
    ''' </summary>
    Private Sub cmbIncSubCateg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbIncSubCateg.SelectedIndexChanged

        ' Clearing here also runs txtIncAmount's TextChanged handler. The lookup below then
        ' mirrors the category handler: DefVal(0) with no subcategory chosen, otherwise DefVal at
        ' the subcategory index, with zero meaning no default.
        txtIncAmount.Text = ""
        If MainOptions.SaveDefaultIncExp Then
            If Not IsNothing(CategInc) And cmbIncCategory.SelectedIndex >= 0 Then
                If Not cmbIncCategory.SelectedIndex > UBound(CategInc) Then
                    If cmbIncSubCateg.SelectedIndex < 0 Then
                        If CategInc(cmbIncCategory.SelectedIndex).DefVal(0) <> 0 Then
                            txtIncAmount.Text = Format(CategInc(cmbIncCategory.SelectedIndex).DefVal(0), "0.00")
                        End If
                    Else
                        If Not cmbIncSubCateg.SelectedIndex > UBound(CategInc(cmbIncCategory.SelectedIndex).DefVal) Then
                            If CategInc(cmbIncCategory.SelectedIndex).DefVal(cmbIncSubCateg.SelectedIndex) <> 0 Then
                                txtIncAmount.Text = Format(CategInc(cmbIncCategory.SelectedIndex).DefVal(cmbIncSubCateg.SelectedIndex), "0.00")
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the subcategory box finishes the keyboard path by moving focus to the amount.
    ''' </summary>
    Private Sub cmbIncSubCateg_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbIncSubCateg.KeyPress
        If e.KeyChar = vbCr Then
            txtIncAmount.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same Enter-key chaining as the income combos, for the expense category box.
    ''' </summary>
    Private Sub cmbExpCategory_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbExpCategory.KeyPress
        If e.KeyChar = vbCr Then
            cmbExpSubCateg.Focus()
        End If
    End Sub

    ''' <summary>
    ''' One expense combo serves both expense kinds. Which list it shows follows the rdbExpFix and
    ''' rdbExpVar radio buttons.
    ''' </summary>
    Private Sub cmbExpCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExpCategory.SelectedIndexChanged
        Set_SubCategories()

        txtExpAmount.Text = ""
        ' Defaults are only looked up for fixed expenses. With variable expenses selected, the
        ' amount is just cleared.
        If rdbExpFix.Checked And MainOptions.SaveDefaultIncExp Then
            If Not IsNothing(CategExpFix) Then
                ' Index guards match the income handler, but read from CategExpFix. A category
                ' past its end, or -1, leaves the amount empty.
                If Not cmbExpCategory.SelectedIndex > UBound(CategExpFix) Then
                    If cmbExpCategory.SelectedIndex >= 0 And cmbExpSubCateg.SelectedIndex < 0 Then
                        If CategExpFix(cmbExpCategory.SelectedIndex).DefVal(0) <> 0 Then
                            txtExpAmount.Text = Format(CategExpFix(cmbExpCategory.SelectedIndex).DefVal(0), "0.00")
                        End If
                    ElseIf cmbExpCategory.SelectedIndex >= 0 And cmbExpSubCateg.SelectedIndex >= 0 Then
                        If Not cmbExpSubCateg.SelectedIndex > UBound(CategExpFix(cmbExpCategory.SelectedIndex).DefVal) Then
                            If CategExpFix(cmbExpCategory.SelectedIndex).DefVal(cmbExpSubCateg.SelectedIndex) <> 0 Then
                                txtExpAmount.Text = Format(CategExpFix(cmbExpCategory.SelectedIndex).DefVal(cmbExpSubCateg.SelectedIndex), "0.00")
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmbExpCategory_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExpCategory.DropDown
        cmbExpCategory.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Same five-character filter and caret restore, for the expense category text.
    ''' </summary>
    Private Sub cmbExpCategory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExpCategory.TextChanged
        Dim position As Integer
        Dim text As String
        Dim forbid_char(4) As String

        forbid_char(0) = ";"
        forbid_char(1) = "<"
        forbid_char(2) = ">"
        forbid_char(3) = ","
        forbid_char(4) = vbTab

        position = cmbExpCategory.SelectionStart
        text = cmbExpCategory.Text
        Kontr_TextBox_PreventChar(text, position, forbid_char)
        cmbExpCategory.Text = text
        cmbExpCategory.SelectionStart = position

        cmbExpCategory.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Same five-character filter and caret restore, for the expense subcategory text.
    ''' </summary>
    Private Sub cmbExpSubCateg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExpSubCateg.TextChanged
        Dim position As Integer
        Dim text As String
        Dim forbid_char(4) As String

        forbid_char(0) = ";"
        forbid_char(1) = "<"
        forbid_char(2) = ">"
        forbid_char(3) = ","
        forbid_char(4) = vbTab

        position = cmbExpSubCateg.SelectionStart
        text = cmbExpSubCateg.Text
        Kontr_TextBox_PreventChar(text, position, forbid_char)
        cmbExpSubCateg.Text = text
        cmbExpSubCateg.SelectionStart = position

        cmbExpSubCateg.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' The subcategory counterpart of the fixed-expense default lookup. It is gated on rdbExpFix
    ''' and uses DefVal(0) when no subcategory is chosen.
    ''' </summary>
    Private Sub cmbExpSubCateg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExpSubCateg.SelectedIndexChanged

        txtExpAmount.Text = ""
        If rdbExpFix.Checked And MainOptions.SaveDefaultIncExp Then
            If Not IsNothing(CategExpFix) And cmbExpCategory.SelectedIndex >= 0 Then
                If Not cmbExpCategory.SelectedIndex > UBound(CategExpFix) Then
                    If cmbExpSubCateg.SelectedIndex < 0 Then
                        If CategExpFix(cmbExpCategory.SelectedIndex).DefVal(0) <> 0 Then
                            txtExpAmount.Text = Format(CategExpFix(cmbExpCategory.SelectedIndex).DefVal(0), "0.00")
                        End If
                    Else
                        If Not cmbExpSubCateg.SelectedIndex > UBound(CategExpFix(cmbExpCategory.SelectedIndex).DefVal) Then
                            If CategExpFix(cmbExpCategory.SelectedIndex).DefVal(cmbExpSubCateg.SelectedIndex) <> 0 Then
                                txtExpAmount.Text = Format(CategExpFix(cmbExpCategory.SelectedIndex).DefVal(cmbExpSubCateg.SelectedIndex), "0.00")
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub cmbExpSubCateg_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExpSubCateg.DropDown
        cmbExpSubCateg.ForeColor = Color.Black
    End Sub

    Private Sub cmbExpSubCateg_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbExpSubCateg.KeyPress
        If e.KeyChar = vbCr Then
            txtExpAmount.Focus()
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires when this button becomes checked and also when it becomes unchecked.
    ''' Both lists are rebuilt on each change, categories before subcategories.
    ''' </summary>
    Private Sub rdbExpFix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbExpFix.CheckedChanged
        Set_Categories()
        Set_SubCategories()

        ' SelExpFix records the expense kind in MainOptions. It is set here without reading
        ' rdbExpFix.Checked.
        MainOptions.SelExpFix = True
    End Sub

    ''' <summary>
    ''' Mirror of the fixed-expense handler. It rebuilds both lists and stores False in SelExpFix.
    ''' </summary>
    Private Sub rdbExpVar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbExpVar.CheckedChanged
        Set_Categories()
        Set_SubCategories()

        MainOptions.SelExpFix = False
    End Sub

    ''' <summary>
    ''' Amount text passes through Kontr_TextBox_Zahl, with the caret saved and restored the same
    ''' way as in the character filter above.
    ''' </summary>
    Private Sub txtIncAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIncAmount.TextChanged
        Dim position As Integer
        Dim text As String

        position = txtIncAmount.SelectionStart
        text = txtIncAmount.Text
        Kontr_TextBox_Zahl(text, position)
        txtIncAmount.Text = text
        txtIncAmount.SelectionStart = position

    End Sub

    ''' <summary>
    ''' Same amount handling for expenses. This also runs when the category handlers clear or
    ''' prefill txtExpAmount.
    ''' </summary>
    Private Sub txtExpAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExpAmount.TextChanged
        Dim position As Integer
        Dim text As String

        position = txtExpAmount.SelectionStart
        text = txtExpAmount.Text
        Kontr_TextBox_Zahl(text, position)
        txtExpAmount.Text = text
        txtExpAmount.SelectionStart = position
    End Sub
#End Region 'Control Events 


#Region "Check DataGrid for Selected Rows"
    ''' <summary>
    ''' With no selected rows, edit and delete are disabled and shown with their disabled images.
    ''' With one or more, both are enabled. Show_SubTotal then runs for the current selection either
    ''' way.
    ''' </summary>
    Private Sub dgvIncome_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvIncome.SelectionChanged
        If dgvIncome.SelectedRows.Count = 0 Then
            btnIncEdit.Enabled = False
            btnIncEdit.BackgroundImage = My.Resources.edit_disabled
            btnIncDelete.Enabled = False
            btnIncDelete.BackgroundImage = My.Resources.delete_disabled
        Else
            btnIncEdit.Enabled = True
            btnIncEdit.BackgroundImage = My.Resources.edit
            btnIncDelete.Enabled = True
            btnIncDelete.BackgroundImage = My.Resources.delete
        End If
        Show_SubTotal(dgvIncome, lblTabIncSummary)
    End Sub

    ''' <summary>
    ''' Same button toggling and subtotal as the income grid, for fixed expenses.
    ''' </summary>
    Private Sub dgvExpFix_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvExpFix.SelectionChanged
        If dgvExpFix.SelectedRows.Count = 0 Then
            btnExpFixEdit.Enabled = False
            btnExpFixEdit.BackgroundImage = My.Resources.edit_disabled
            btnExpFixDelete.Enabled = False
            btnExpFixDelete.BackgroundImage = My.Resources.delete_disabled
        Else
            btnExpFixEdit.Enabled = True
            btnExpFixEdit.BackgroundImage = My.Resources.edit
            btnExpFixDelete.Enabled = True
            btnExpFixDelete.BackgroundImage = My.Resources.delete
        End If
        Show_SubTotal(dgvExpFix, lblTabExpFixSummary)
    End Sub

    ''' <summary>
    ''' Same button toggling and subtotal, for variable expenses.
    ''' </summary>
    Private Sub dgvExpVar_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvExpVar.SelectionChanged
        If dgvExpVar.SelectedRows.Count = 0 Then
            btnExpVarEdit.Enabled = False
            btnExpVarEdit.BackgroundImage = My.Resources.edit_disabled
            btnExpVarDelete.Enabled = False
            btnExpVarDelete.BackgroundImage = My.Resources.delete_disabled
        Else
            btnExpVarEdit.Enabled = True
            btnExpVarEdit.BackgroundImage = My.Resources.edit
            btnExpVarDelete.Enabled = True
            btnExpVarDelete.BackgroundImage = My.Resources.delete
        End If
        Show_SubTotal(dgvExpVar, lblTabExpVarSummary)
    End Sub
#End Region 'Check DataGrid for Selected Rows


#Region "Main Form Buttons"
    ''' <summary>
    ''' Delete hands the income table, its view and its grid to Remove_Items_from_Table. The fixed
    ''' and variable buttons below do the same with their own triples.
    ''' </summary>
    Private Sub btnIncDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncDelete.Click
        Remove_Items_from_Table(TableIncome, TableIncomeView, dgvIncome)
    End Sub

    Private Sub btnExpFixDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpFixDelete.Click
        Remove_Items_from_Table(TableExpFix, TableExpFixView, dgvExpFix)
    End Sub

    Private Sub btnExpVarDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpVarDelete.Click
        Remove_Items_from_Table(TableExpVar, TableExpVarView, dgvExpVar)
    End Sub

    Private Sub btnIncEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncEdit.Click

        ' Layout is only saved when the grid has exactly six columns. Columns 1 to 5 are stored as
        ' fractions of the grid width, for example 150 pixels in a 600-pixel grid gives 0.25.
        ' Column 0 is not stored.
        If dgvIncome.ColumnCount = 6 Then
            MainOptions.ColWidthInc_Categ = dgvIncome.Columns.Item(1).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_SubCateg = dgvIncome.Columns.Item(2).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Date = dgvIncome.Columns.Item(3).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Amount = dgvIncome.Columns.Item(4).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Curr = dgvIncome.Columns.Item(5).Width / dgvIncome.Size.Width

            ' Sort column and direction are captured along with the widths, before
            ' Change_Item_in_Table runs, so MainOptions holds the layout as the user left it.
            MainOptions.SortIncColumn = dgvIncome.SortedColumn.Index
            MainOptions.SortIncDirection = dgvIncome.SortOrder
        End If

        Change_Item_in_Table(TableIncome, TableIncomeView, dgvIncome)
    End Sub

    Private Sub btnExpFixEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpFixEdit.Click

        ' Same six-column layout capture as for income, stored in the ExpFix option fields.
        If dgvExpFix.ColumnCount = 6 Then
            MainOptions.ColWidthExpFix_Categ = dgvExpFix.Columns.Item(1).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_SubCateg = dgvExpFix.Columns.Item(2).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Date = dgvExpFix.Columns.Item(3).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Amount = dgvExpFix.Columns.Item(4).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Curr = dgvExpFix.Columns.Item(5).Width / dgvExpFix.Size.Width

            MainOptions.SortExpFixColumn = dgvExpFix.SortedColumn.Index
            MainOptions.SortExpFixDirection = dgvExpFix.SortOrder
        End If

        Change_Item_in_Table(TableExpFix, TableExpFixView, dgvExpFix)
    End Sub

    Private Sub btnExpVarEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpVarEdit.Click

        ' Same six-column layout capture, stored in the ExpVar option fields.
        If dgvExpVar.ColumnCount = 6 Then
            MainOptions.ColWidthExpVar_Categ = dgvExpVar.Columns.Item(1).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_SubCateg = dgvExpVar.Columns.Item(2).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Date = dgvExpVar.Columns.Item(3).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Amount = dgvExpVar.Columns.Item(4).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Curr = dgvExpVar.Columns.Item(5).Width / dgvExpVar.Size.Width

            MainOptions.SortExpVarColumn = dgvExpVar.SortedColumn.Index
            MainOptions.SortExpVarDirection = dgvExpVar.SortOrder
        End If

        Change_Item_in_Table(TableExpVar, TableExpVarView, dgvExpVar)
    End Sub

    ''' <summary>
    ''' Double-clicking a grid reuses the edit button's handler, so layout saving and
    ''' Change_Item_in_Table run exactly as for a button click.
    ''' </summary>
    Private Sub dgvIncome_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvIncome.DoubleClick
        btnIncEdit_Click(sender, e)
    End Sub

    Private Sub dgvExpFix_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvExpFix.DoubleClick
        btnExpFixEdit_Click(sender, e)
    End Sub

    Private Sub dgvExpVar_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvExpVar.DoubleClick
        btnExpVarEdit_Click(sender, e)
    End Sub

    Private Sub btnRewManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRewManage.Click

        ' A new options form is created on every click, and its tab is chosen by the page key
        ' "tabRewPoints" before Open_Options receives it.
        Dim frmOpt As New frmOptions()

        ' select right tabpage
        frmOpt.tabOptions.SelectedTab = frmOpt.tabOptions.TabPages("tabRewPoints")

        Open_Options(frmOpt)

    End Sub
#End Region 'Main Form Buttons

End Class
