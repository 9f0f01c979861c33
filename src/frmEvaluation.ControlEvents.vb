' Handles the evaluation window's control events and redraws its chart in one of three views
' chosen by the shared EvalName: "Overview", "Expenses" or "Development". Most handlers follow the
' same path. They clear the floating value label, refresh data or the legend if needed, and finish
' with Draw_Chart, which paints straight onto picEval. Shared state ties the handlers together:
' TableName, SelectAll, NewStart, StartDate/EndDate, the Sum_* arrays, and the MainOptions and
' GraphicOptions settings. When data changes, the order matters: Update_EvalData runs first, then
' ShowLegendEvaluation builds the legend from it, and Draw_Chart paints last.
Partial Public Class frmEvaluation
    Inherits System.Windows.Forms.Form

    ' Table_Development...

    Private Sub btnDevelopment_Click(sender As Object, e As EventArgs) Handles btnDevelopment.Click

        ' The advert form is created on every click, but it is only shown when the program is not
        ' the full version.
        Dim AdvertiseFullVers As New frmAdvertiseFullVers()
        lblShowValue.Text = ""
        lblShowValue.Visible = False

        ' After the advert dialog closes, both this form and the main form re-check the
        ' full-version state, so an unlock takes effect at once. The view itself does not switch
        ' until the button is clicked again.
        If MainOptions.FullVersion = False Then
            AdvertiseFullVers.FunctionName = "Development"
            AdvertiseFullVers.ShowDialog()

            Set_FullVersionEval()
            FormMain.Set_FullVersionMain()
        Else
            ' The Development view reuses the distribution group and the select-all button that
            ' the Expenses view also shows.
            grpDistribution.Visible = True
            btnDistrSelect.Visible = True
            btnDistrSelect.Enabled = True

            ' Only the title text passed to Select_Button depends on the language. Any language
            ' not listed falls back to the English title.
            Select Case MainOptions.Language
                Case "Deutsch"
                    Select_Button(btnDevelopment, New Button() {btnOverview, btnExpenses}, "Auswertung...Entwicklung", BtnSizeBig40, BtnSizeSmall40)
                Case "English"
                    Select_Button(btnDevelopment, New Button() {btnOverview, btnExpenses}, "Evaluation...Development", BtnSizeBig40, BtnSizeSmall40)
                Case "Espanol"
                    Select_Button(btnDevelopment, New Button() {btnOverview, btnExpenses}, "Evaluación...Desarrollo", BtnSizeBig40, BtnSizeSmall40)
                Case Else
                    Select_Button(btnDevelopment, New Button() {btnOverview, btnExpenses}, "Evaluation...Development", BtnSizeBig40, BtnSizeSmall40)
            End Select

            ' If Development is already the active view, the data reload and redraw are skipped
            ' and only the button styling is applied again.
            If EvalName <> "Development" Then
                EvalName = "Development"
                Update_EvalData()
                ShowLegendEvaluation()
                Draw_Chart()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The dialog is modal. Once it closes, the legend and chart are rebuilt so they reflect
    ''' whatever option values are now current.
    ''' </summary>
    Private Sub btnOptions_Click(sender As Object, e As EventArgs) Handles btnOptions.Click
        Dim EvalOptions As New frmEvalOptions()
        EvalOptions.ShowDialog()
        ' ShowDialog does not dispose the form when it closes, so it is disposed here explicitly.
        EvalOptions.Dispose()

        lblShowValue.Text = ""
        lblShowValue.Visible = False

        ShowLegendEvaluation()
        Draw_Chart()

    End Sub

    ''' <summary>
    ''' The help page is chosen by language. Spanish and any unlisted language get the English page.
    ''' </summary>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        Select Case MainOptions.Language
            Case "Deutsch"
                Open_Link("http://www.homebudget.example/eval_01.php?show=&os=win")
            Case "English"
                Open_Link("http://www.homebudget.example/eval_01_en.php?show=&os=win")
            Case Else
                Open_Link("http://www.homebudget.example/eval_01_en.php?show=&os=win")
        End Select

    End Sub

    Private Sub btnContact_Click(sender As Object, e As EventArgs) Handles btnContact.Click

        Select Case MainOptions.Language
            Case "Deutsch"
                Open_Link("http://www.vendor.example/contact.php")
            Case "English"
                Open_Link("http://www.vendor-en.example/contact.php")
            Case Else
                Open_Link("http://www.vendor-en.example/contact.php")
        End Select

    End Sub

    ''' <summary>
    ''' When the time frames are linked, the main form's combo box is driven and its computed dates
    ''' are copied here. Otherwise this form computes its own dates.
    ''' </summary>
    Private Sub cmbEvalPeriod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEvalPeriod.SelectedIndexChanged

        If GraphicOptions.LinkTimeFrame Then
             ' If both combos already stand at index 3, setting the main form's SelectedIndex
             ' would not change it and so would not raise its event. Its handler is therefore
             ' called directly so the main form recomputes its dates. The first pass after
             ' start-up only clears NewStart.
             If FormMain.cmbEvalPeriod.SelectedIndex = cmbEvalPeriod.SelectedIndex And cmbEvalPeriod.SelectedIndex = 3 Then
                 If NewStart Then
                     NewStart = False
                 Else
                     FormMain.cmbEvalPeriod_SelectedIndexChanged(sender, e)
                 End If
             Else
                 ' Setting the index raises the main form's SelectedIndexChanged handler, which
                 ' produces the StartDate and EndDate copied just below.
                 FormMain.cmbEvalPeriod.SelectedIndex = Me.cmbEvalPeriod.SelectedIndex
             End If
             StartDate = FormMain.StartDate
             EndDate = FormMain.EndDate
        Else
             ' The first call after start-up passes False as the last argument to
             ' Determine_StartEndDates, and every later call passes True.
             If NewStart Then
                 Determine_StartEndDates(StartDate, EndDate, cmbEvalPeriod, False)
                 NewStart = False
             Else
                 Determine_StartEndDates(StartDate, EndDate, cmbEvalPeriod, True)
             End If
        End If

        ' The monthly overview is offered only when the period spans more than one calendar month.
        ' For example, a start in month 1 and an end in month 2 of the same year enables it. A
        ' start and end both in month 3 of the same year disables it and forces the total
        ' overview.
        If (StartDate.Year <> EndDate.Year) Or (StartDate.Year = EndDate.Year And StartDate.Month <> EndDate.Month) Then
            rdbOvervMonthly.Enabled = True
        Else
            rdbOvervMonthly.Enabled = False
            ' Checking the total overview raises its CheckedChanged handler, which draws once
            ' before the data update below.
            rdbOvervTotalOverv.Checked = True
        End If

        ' The data must be reloaded for the new dates before the legend and chart are rebuilt from
        ' it.
        Update_EvalData()
        ShowLegendEvaluation()
        Draw_Chart()

        lblShowValue.Text = ""
        lblShowValue.Visible = False

    End Sub

    ''' <summary>
    ''' When the user switches radio buttons, this event fires both for the button losing its check
    ''' and for the one gaining it. The bookkeeping below therefore runs twice, and the handler that
    ''' runs last sets the final TableName.
    ''' </summary>
    Private Sub rdbDistrIncome_CheckedChanged(sender As Object, e As EventArgs) Handles rdbDistrIncome.CheckedChanged

        If GraphicOptions.LinkGraphToTable Then
            ' With graph-to-table linking on, the main form's table tab follows the chosen
            ' distribution.
            FormMain.tabTableMain.SelectedTab = FormMain.tabTableMain.TabPages("tabIncome")
        End If
        ' Save_DevelopmentShowItems runs before TableName is reassigned below.
        Save_DevelopmentShowItems()

        TableName = "tabIncome"

        ' A new distribution always starts in select-all mode, so the next press of btnDistrSelect
        ' checks every row.
        btnDistrSelect.BackgroundImage = My.Resources.select_all
        SelectAll = True
        Select Case MainOptions.Language
            Case "Deutsch"
                ttpButtons(4).SetToolTip(btnDistrSelect, "Alle selektieren...")
            Case "English"
                ttpButtons(4).SetToolTip(btnDistrSelect, "Select all...")
            Case Else
                ttpButtons(4).SetToolTip(btnDistrSelect, "Select all...")
        End Select

        lblShowValue.Text = ""
        lblShowValue.Visible = False

        ' Only the handler for the newly checked button rebuilds the legend and chart; the handler
        ' for the unchecked button stops here.
        If rdbDistrIncome.Checked Then
            Show_Legend(Sum_NameInc, Sum_AmountInc, Sum_ShowInc, dgvDistribution)
            Draw_Chart()
        End If

    End Sub

    ''' <summary>
    ''' Same sequence as the income handler, applied to the fixed-expense table and sums.
    ''' </summary>
    Private Sub rdbDistrExpFix_CheckedChanged(sender As Object, e As EventArgs) Handles rdbDistrExpFix.CheckedChanged

        If GraphicOptions.LinkGraphToTable Then
            FormMain.tabTableMain.SelectedTab = FormMain.tabTableMain.TabPages("tabExpFix")
        End If
        Save_DevelopmentShowItems()

        TableName = "tabExpFix"

        btnDistrSelect.BackgroundImage = My.Resources.select_all
        SelectAll = True
        Select Case MainOptions.Language
            Case "Deutsch"
                ttpButtons(4).SetToolTip(btnDistrSelect, "Alle selektieren...")
            Case "English"
                ttpButtons(4).SetToolTip(btnDistrSelect, "Select all...")
            Case Else
                ttpButtons(4).SetToolTip(btnDistrSelect, "Select all...")
        End Select

        lblShowValue.Text = ""
        lblShowValue.Visible = False

        If rdbDistrExpFix.Checked Then
            Show_Legend(Sum_NameExpFix, Sum_AmountExpFix, Sum_ShowExpFix, dgvDistribution)
            Draw_Chart()
        End If

    End Sub

    ''' <summary>
    ''' Both overview radio buttons redraw on any change, so one switch draws the chart twice.
    ''' </summary>
    Private Sub rdbOvervTotalOverv_CheckedChanged(sender As Object, e As EventArgs) Handles rdbOvervTotalOverv.CheckedChanged


        lblShowValue.Text = ""
        lblShowValue.Visible = False

        Draw_Chart()

    End Sub

    Private Sub rdbOvervMonthly_CheckedChanged(sender As Object, e As EventArgs) Handles rdbOvervMonthly.CheckedChanged


        lblShowValue.Text = ""
        lblShowValue.Visible = False

        Draw_Chart()

    End Sub

    ''' <summary>
    ''' Same sequence as the income handler, applied to the variable-expense table and sums.
    ''' </summary>
    Private Sub rdbDistrExpVar_CheckedChanged(sender As Object, e As EventArgs) Handles rdbDistrExpVar.CheckedChanged

        If GraphicOptions.LinkGraphToTable Then
            FormMain.tabTableMain.SelectedTab = FormMain.tabTableMain.TabPages("tabExpVar")
        End If
        Save_DevelopmentShowItems()

        TableName = "tabExpVar"

        btnDistrSelect.BackgroundImage = My.Resources.select_all
        SelectAll = True
        Select Case MainOptions.Language
            Case "Deutsch"
                ttpButtons(4).SetToolTip(btnDistrSelect, "Alle selektieren...")
            Case "English"
                ttpButtons(4).SetToolTip(btnDistrSelect, "Select all...")
            Case Else
                ttpButtons(4).SetToolTip(btnDistrSelect, "Select all...")
        End Select

        lblShowValue.Text = ""
        lblShowValue.Visible = False

        If rdbDistrExpVar.Checked Then
            Show_Legend(Sum_NameExpVar, Sum_AmountExpVar, Sum_ShowExpVar, dgvDistribution)
            Draw_Chart()
        End If

    End Sub

    ''' <summary>
    ''' Each of the three amount labels recomputes the profit whenever its text changes, so the
    ''' profit follows any amount update.
    ''' </summary>
    Private Sub lblOvervIncAmount_TextChanged(sender As Object, e As EventArgs) Handles lblOvervIncAmount.TextChanged

        Update_Profit()

    End Sub

    Private Sub lblOvervExpFixAmount_TextChanged(sender As Object, e As EventArgs) Handles lblOvervExpFixAmount.TextChanged

        Update_Profit()

    End Sub

    Private Sub lblOvervExpVarAmount_TextChanged(sender As Object, e As EventArgs) Handles lblOvervExpVarAmount.TextChanged

        Update_Profit()

    End Sub

    ''' <summary>
    ''' Hovering only sets a hint in the status strip. MouseLeave clears it again.
    ''' </summary>
    Private Sub picEval_MouseHover(sender As Object, e As EventArgs) Handles picEval.MouseHover

        'Statusbox...

        Select Case MainOptions.Language
            Case "Deutsch"
                tssStatus.Text = "Doppelklick um die Grafikoptionen einzustellen..."
            Case "English"
                tssStatus.Text = "Double click to set the graphic options..."
            Case Else
                tssStatus.Text = "Double click to set the graphic options..."
        End Select

    End Sub

    ''' <summary>
    ''' Clicking shows the value under the cursor only in the monthly overview or in the Expenses
    ''' pie chart, and only if the matching show-values option is on.
    ''' </summary>
    Private Sub picEval_MouseClick(sender As Object, e As MouseEventArgs) Handles picEval.MouseClick

        Dim Position As Point
        Dim Value As String = ""

        If EvalName = "Overview" And rdbOvervMonthly.Checked Then
            If GraphicOptions.OvervShowValues Then
                Position.X = e.X
                Position.Y = e.Y

                Value = GetValue_FromPosition(Position, picEval)

                If Value <> "" Then
                    lblShowValue.Text = Value
                    lblShowValue.Visible = True
                    ' The label's position is the click point moved from picture-box coordinates
                    ' to form coordinates by adding picEval's offset.
                    lblShowValue.Left = Position.X + picEval.Left
                    lblShowValue.Top = Position.Y + picEval.Top
                    ' The chart is redrawn whether or not a value was found, so the picture is
                    ' repainted together with the label change.
                    Draw_Chart()
                Else
                    lblShowValue.Text = ""
                    lblShowValue.Visible = False
                    Draw_Chart()
                End If
            End If
        ElseIf EvalName = "Expenses" And GraphicOptions.ExpChartType Then
            If GraphicOptions.ExpShowValues Then
                Position.X = e.X
                Position.Y = e.Y

                Value = GetValue_FromPosition(Position, picEval)

                If Value <> "" Then
                    lblShowValue.Text = Value
                    lblShowValue.Visible = True
                    lblShowValue.Left = Position.X + picEval.Left
                    lblShowValue.Top = Position.Y + picEval.Top
                    Draw_Chart()
                Else
                    lblShowValue.Text = ""
                    lblShowValue.Visible = False
                    Draw_Chart()
                End If
            End If
        End If

    End Sub

    Private Sub picEval_MouseLeave(sender As Object, e As EventArgs) Handles picEval.MouseLeave


        tssStatus.Text = ""

    End Sub

    ''' <summary>
    ''' Opens the options dialog on the tab that matches the active view: 1 for Overview, 2 for
    ''' Expenses, 3 for Development.
    ''' </summary>
    Private Sub picEval_DoubleClick(sender As Object, e As EventArgs) Handles picEval.DoubleClick

        Dim EvalOptions As New frmEvalOptions()

        ' The dialog is shown only while FormEvalOptions is Nothing. Either way the new instance
        ' is disposed and the chart is redrawn.
        If IsNothing(FormEvalOptions) Then

            If EvalName = "Overview" Then
                EvalOptions.tabOptions.SelectedIndex = 1
                EvalOptions.ShowDialog()
            ElseIf EvalName = "Expenses" Then
                EvalOptions.tabOptions.SelectedIndex = 2
                EvalOptions.ShowDialog()
            ElseIf EvalName = "Development" Then
                EvalOptions.tabOptions.SelectedIndex = 3
                EvalOptions.ShowDialog()
            End If
        End If
        EvalOptions.Dispose()

        lblShowValue.Text = ""
        lblShowValue.Visible = False

        ShowLegendEvaluation()
        Draw_Chart()

    End Sub

    ''' <summary>
    ''' The button toggles between checking and unchecking column 0 in every row, then saves the
    ''' show flags and redraws. An empty grid does nothing.
    ''' </summary>
    Private Sub btnDistrSelect_Click(sender As Object, e As EventArgs) Handles btnDistrSelect.Click

        Dim Show As Boolean = True
        Dim Start As Integer = 0

        If dgvDistribution.RowCount > 0 Then

            ' In select-all mode, every row is checked and the button switches to deselect mode.
            ' In the other mode, every row is unchecked and it switches back.
            If SelectAll Then
                SelectAll = False

                btnDistrSelect.BackgroundImage = My.Resources.deselect_all

                Select Case MainOptions.Language
                    Case "Deutsch"
                        ttpButtons(4).SetToolTip(btnDistrSelect, "Alle de-selektieren...")
                    Case "English"
                        ttpButtons(4).SetToolTip(btnDistrSelect, "De-select all...")
                    Case Else
                        ttpButtons(4).SetToolTip(btnDistrSelect, "De-select all...")
                End Select

                Show = True
            Else
                SelectAll = True

                Select Case MainOptions.Language
                    Case "Deutsch"
                        ttpButtons(4).SetToolTip(btnDistrSelect, "Alle selektieren...")
                    Case "English"
                        ttpButtons(4).SetToolTip(btnDistrSelect, "Select all...")
                    Case Else
                        ttpButtons(4).SetToolTip(btnDistrSelect, "Select all...")
                End Select

                btnDistrSelect.BackgroundImage = My.Resources.select_all

                Show = False
            End If

            If dgvDistribution.RowCount > 0 Then
                For Start = 0 To dgvDistribution.RowCount - 1
                    dgvDistribution(0, Start).Value = Show
                Next
            End If

            Save_DevelopmentShowItems()
            Draw_Chart()
        End If

    End Sub

    ''' <summary>
    ''' Moving the current cell to a neighbouring row and straight back ends the grid's pending
    ''' edit, so a checkbox the user just clicked is committed before the show flags are saved. Row
    ''' 0 uses row 1 as the neighbour; any other row uses the row above it.
    ''' </summary>
    Private Sub dgvDistribution_MouseUp(sender As Object, e As MouseEventArgs) Handles dgvDistribution.MouseUp

        Dim Current0 As Integer = 0

        ' With only one row there is no neighbour to move to, so this step is skipped and the save
        ' and redraw still run.
        If dgvDistribution.Rows.Count > 1 Then
            Current0 = dgvDistribution.CurrentCell.RowIndex
            If Current0 = 0 Then
                dgvDistribution.CurrentCell = dgvDistribution(0, Current0 + 1)
                dgvDistribution.CurrentCell = dgvDistribution(0, Current0)
            Else
                dgvDistribution.CurrentCell = dgvDistribution(0, Current0 - 1)
                dgvDistribution.CurrentCell = dgvDistribution(0, Current0)
            End If
        End If

        Save_DevelopmentShowItems()
        Draw_Chart()

    End Sub

    ''' <summary>
    ''' In the full version, names the print document by language with a date suffix and prints only
    ''' if the print dialog returns OK.
    ''' </summary>
    Private Sub btnPrintChart_Click(sender As Object, e As EventArgs) Handles btnPrintChart.Click

        Dim AdvertiseFullVers As New frmAdvertiseFullVers()

        If MainOptions.FullVersion = False Then
            AdvertiseFullVers.FunctionName = "Print"
            AdvertiseFullVers.ShowDialog()
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    prdEvalChart.DocumentName = "Haushaltsbuch_Auswertung_"
                Case "English"
                    prdEvalChart.DocumentName = "Household_Accounting_Book_Evaluation_"
                Case "Espanol"
                    prdEvalChart.DocumentName = "Household_Accounting_Book_Evaluación_"
                Case Else
                    prdEvalChart.DocumentName = "Household_Accounting_Book_Evaluation_"
            End Select

            ' The suffix is year, month and day, each zero-padded by the "00" format. For example,
            ' month 3 and day 7 give "03" and "07".
            prdEvalChart.DocumentName = prdEvalChart.DocumentName & Today.Year & Format(Today.Month, "00") & Format(Today.Day, "00")

            pdlEvalChart.Document = prdEvalChart

            If pdlEvalChart.ShowDialog = DialogResult.OK Then
                prdEvalChart.Print()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Finds the first selected row and acts on it. Number follows the row index so each row maps
    ''' to a colour slot.
    ''' </summary>
    Private Sub dgvDistribution_DoubleClick(sender As Object, e As MouseEventArgs) Handles dgvDistribution.DoubleClick

        Dim Number As Integer = 0
        Dim CurrentRow As Integer = -1

        Dim EvalSubCateg As New frmEvalSubCateg()

        If dgvDistribution.RowCount > 0 Then
            For CurrentRow = 0 To dgvDistribution.RowCount - 1
                If dgvDistribution.Rows.Item(CurrentRow).Selected Then
                    If EvalName = "Expenses" Then
                        ' In the Expenses view, a double-click inside the first column's width
                        ' edits that row's colour. A double-click anywhere else opens the
                        ' subcategory dialog for the category name in column 1.
                        If e.X <= dgvDistribution.Columns.Item(0).Width Then
                            cdlEval.Color = GraphicOptions.ExpDistrColors(Number)
                            cdlEval.ShowDialog()
                            GraphicOptions.ExpDistrColors(Number) = cdlEval.Color
                        Else
                            EvalSubCateg.TableName = TableName
                            EvalSubCateg.CategName = dgvDistribution(1, CurrentRow).Value
                            EvalSubCateg.ShowDialog()
                        End If

                    Else
                        ' In the other views, the double-click always edits the development colour
                        ' for that row.
                        cdlEval.Color = GraphicOptions.DevDistrColors(Number)
                        cdlEval.ShowDialog()
                        GraphicOptions.DevDistrColors(Number) = cdlEval.Color
                    End If
                    ShowLegendEvaluation()
                    Draw_Chart()
                    ' Restores the current cell to the handled row after the redraw, then stops
                    ' searching.
                    dgvDistribution.CurrentCell = dgvDistribution(0, CurrentRow)
                    Exit For
                End If

                ' Number wraps to 0 after the last index of DevDistrColors. If that last index
                ' were 9, for example, the eleventh row would use slot 0.
                If Number < UBound(GraphicOptions.DevDistrColors) Then
                    Number += 1
                Else
                    Number = 0
                End If

            Next
        End If
        ' The subcategory form is disposed even when it was never shown.
        EvalSubCateg.Dispose()

    End Sub

    ''' <summary>
    ''' A click in the grid hides the value label and redraws only when the label was showing, which
    ''' avoids redrawing on every click.
    ''' </summary>
    Private Sub dgvDistribution_Click(sender As Object, e As EventArgs) Handles dgvDistribution.Click

        If lblShowValue.Visible = True Then
            lblShowValue.Text = ""
            lblShowValue.Visible = False
            Draw_Chart()
        End If

    End Sub

    ''' <summary>
    ''' Picks the renderer from EvalName and the checked radio buttons. Refresh repaints the
    ''' background before CreateGraphics draws on top. That drawing is not kept by the control, so
    ''' any later repaint clears it and handlers call this method again.
    ''' </summary>
    Public Sub Draw_Chart()

        Dim g As Graphics = Nothing

        If EvalName = "Overview" Then

            picEval.BackColor = GraphicOptions.OvervBackgroundCol
            picEval.Refresh()
            g = picEval.CreateGraphics

            ' Monthly mode draws the long overview. Otherwise the short overview is drawn from the
            ' three evaluation sums.
            If rdbOvervMonthly.Checked Then
                Draw_Overview_Long(g, GraphicOptions.OvervShadow)
            Else
                Draw_Overview_Short(g, EvalSumInc, EvalSumExpFix, EvalSumExpVar, GraphicOptions.OvervShadow)
            End If
        ElseIf EvalName = "Expenses" Then

            picEval.BackColor = GraphicOptions.ExpBackgroundCol
            picEval.Refresh()
            g = picEval.CreateGraphics

            ' ExpChartType True selects a pie chart and False a column chart. If no distribution
            ' radio button is checked, only the background is painted.
            If GraphicOptions.ExpChartType Then
                If rdbDistrIncome.Checked Then
                    Draw_PieChart(g, Sum_NameInc, Sum_AmountInc, picEval, GraphicOptions.ExpShadow)
                ElseIf rdbDistrExpFix.Checked Then
                    Draw_PieChart(g, Sum_NameExpFix, Sum_AmountExpFix, picEval, GraphicOptions.ExpShadow)
                ElseIf rdbDistrExpVar.Checked Then
                    Draw_PieChart(g, Sum_NameExpVar, Sum_AmountExpVar, picEval, GraphicOptions.ExpShadow)
                End If
            Else
                If rdbDistrIncome.Checked Then
                    Draw_ColumnChart(g, Sum_NameInc, Sum_AmountInc, picEval, GraphicOptions.ExpShadow)
                ElseIf rdbDistrExpFix.Checked Then
                    Draw_ColumnChart(g, Sum_NameExpFix, Sum_AmountExpFix, picEval, GraphicOptions.ExpShadow)
                ElseIf rdbDistrExpVar.Checked Then
                    Draw_ColumnChart(g, Sum_NameExpVar, Sum_AmountExpVar, picEval, GraphicOptions.ExpShadow)
                End If
            End If

        ElseIf EvalName = "Development" Then

            picEval.BackColor = GraphicOptions.DevBackgroundCol
            picEval.Refresh()
            g = picEval.CreateGraphics

            ' The development chart uses the per-table development data, the names and the show
            ' flags of the checked distribution.
            If rdbDistrIncome.Checked Then
                Draw_DevelopmentChart(g, TableDevelopmentInc, Sum_NameInc, Sum_ShowInc)
            ElseIf rdbDistrExpFix.Checked Then
                Draw_DevelopmentChart(g, TableDevelopmentExpFix, Sum_NameExpFix, Sum_ShowExpFix)
            ElseIf rdbDistrExpVar.Checked Then
                Draw_DevelopmentChart(g, TableDevelopmentExpVar, Sum_NameExpVar, Sum_ShowExpVar)
            End If

        End If

        ' g stays Nothing when EvalName matches none of the three views, so only a Graphics that
        ' was actually created is disposed.
        If g IsNot Nothing Then g.Dispose()

    End Sub

End Class
