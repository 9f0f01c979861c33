' Jobs of the main window: add, edit, delete entries, choose the period, save and reload,
' carry-over, reward points, column widths.
Public Class MainTests

    ''' <summary>
    ''' Formats with two decimals in the current culture, as the labels do. For example, 60.5 gives
    ''' 60.50, or 60,50 where the comma is the decimal separator.
    ''' </summary>
    Private Shared Function Amount(value As Double) As String
        Return Format(value, "0.00")
    End Function

    ''' <summary>Enters an amount as a user does: date, amount box, add button.</summary>
    Private Shared Sub AddEntry(f As Main, kind As String, value As String, Optional day As Date = Nothing)
        ' Nothing for a Date is its default value, so leaving out day keeps whatever date the
        ' picker already shows.
        If day <> Nothing Then f.dtpDate.Value = day
        ' Income needs no radio choice, while the two expense kinds share one box and the radio
        ' button picks the table. Any other kind sets nothing and only clicks add.
        Select Case kind
            Case "Income"
                f.txtIncAmount.Text = value
            Case "ExpFix"
                f.rdbExpFix.Checked = True
                f.txtExpAmount.Text = value
            Case "ExpVar"
                f.rdbExpVar.Checked = True
                f.txtExpAmount.Text = value
        End Select
        Click(f.btnAddIncExp)
        Pump(100)
    End Sub

    <Fact>
    Sub AddedEntriesShowInTheirTablesAndTheSummary()
        NewHome()
        Dim f As Main = StartMain()
        f.cmbIncCategory.SelectedIndex = 0
        AddEntry(f, "Income", "1500")
        f.cmbExpCategory.SelectedIndex = 0
        AddEntry(f, "ExpFix", "400")
        AddEntry(f, "ExpVar", "60.5")

        ' Each add lands in its own grid. Expenses total 400 + 60.5 = 460.5, and the overall sum
        ' is 1500 - 460.5 = 1039.5.
        Assert.Equal(1, f.dgvIncome.Rows.Count)
        ' Cell 1 of an income row holds the category name.
        Assert.Equal(f.cmbIncCategory.Items(0), f.dgvIncome.Rows(0).Cells(1).Value)
        Assert.Equal(1, f.dgvExpFix.Rows.Count)
        Assert.Equal(1, f.dgvExpVar.Rows.Count)
        Assert.Equal(Amount(1500), f.lblTabIncAmount.Text)
        Assert.Equal(Amount(400), f.lblTabExpFixAmount.Text)
        Assert.Equal(Amount(60.5), f.lblTabExpVarAmount.Text)
        Assert.Equal(Amount(460.5), f.lblSumExpAmount.Text)
        Assert.Equal(Amount(1039.5), f.lblSumTotalAmount.Text)
        ' Unsaved entries enable the save button.
        Assert.True(f.btnSave.Enabled)

        ' The stored default of the income sub category that is picked is filled in.
        CategInc(0).SubCateg = {"Bonus", "Wage", "break"}
        CategInc(0).DefVal = {0, 0, 0}
        ' Going through -1 forces a change of SelectedIndex, so the sub category list reloads from
        ' the arrays just set.
        f.cmbIncCategory.SelectedIndex = -1
        f.cmbIncCategory.SelectedIndex = 0
        f.cmbIncSubCateg.SelectedIndex = 1
        ' Adding 250 under sub category 1 stores it as that sub category's default. Switching to
        ' index 0 and back to 1 then fills the amount box with 250.
        AddEntry(f, "Income", "250")
        f.cmbIncSubCateg.SelectedIndex = 0
        f.cmbIncSubCateg.SelectedIndex = 1
        Assert.Equal(Amount(250), f.txtIncAmount.Text)
        f.Close()
    End Sub

    <Fact>
    Sub EmptyZeroOrNonNumericAmountIsRefused()
        NewHome()
        Dim f As Main = StartMain()
        ' The characters are appended one by one, as if typed; only the 7 survives, so letters and
        ' the minus sign are filtered out.
        For Each ch As Char In "x7-y"
            f.txtIncAmount.AppendText(ch)
        Next
        Assert.Equal("7", f.txtIncAmount.Text)
        f.txtIncAmount.Text = ""
        ' An empty box, a zero, an empty expense and a lone decimal separator are each tried in
        ' turn; none of them may add a row.
        Click(f.btnAddIncExp)
        AddEntry(f, "Income", "0")
        AddEntry(f, "ExpVar", "")
        Dim separator As String = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        AddEntry(f, "Income", separator)
        f.txtIncAmount.Text = ""
        AddEntry(f, "ExpVar", separator)
        Assert.Equal(0, f.dgvIncome.Rows.Count)
        Assert.Equal(0, f.dgvExpVar.Rows.Count)
        ' Nothing was added, so there is nothing to save.
        Assert.False(f.btnSave.Enabled)
        f.Close()
    End Sub

    <Fact>
    Sub EditChangesTheRowAndTheTotal()
        NewHome()
        Dim f As Main = StartMain()
        AddEntry(f, "Income", "100")
        ' The edit dialog first gets a lone separator, which it must refuse while staying open. It
        ' then gets 250, which it accepts.
        OnDialog(Of frmItemChange)(Sub(d)
                                       d.txtAmount.Text = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
                                       Click(d.btnOK)
                                       d.txtAmount.Text = "250"
                                       Click(d.btnOK)
                                   End Sub)
        Click(f.btnIncEdit)
        ' Cell 4 holds the amount.
        Assert.Equal(250.0F, CSng(f.dgvIncome.Rows(0).Cells(4).Value))
        Assert.Equal(Amount(250), f.lblTabIncAmount.Text)
        f.Close()
    End Sub

    <Fact>
    Sub DeleteRemovesTheSelectedRowsAfterYes()
        NewHome()
        Dim f As Main = StartMain()
        AddEntry(f, "ExpVar", "10")
        AddEntry(f, "ExpVar", "20")
        AddEntry(f, "ExpVar", "30")
        ' Rows 0 and 1 are selected. Answering No keeps all three rows; answering Yes removes both
        ' and leaves only the 30.
        f.dgvExpVar.ClearSelection()
        f.dgvExpVar.Rows(0).Selected = True
        f.dgvExpVar.Rows(1).Selected = True
        AnswerMsgBox("No")
        Click(f.btnExpVarDelete)
        Assert.Equal(3, f.dgvExpVar.Rows.Count)
        AnswerMsgBox("Yes")
        Click(f.btnExpVarDelete)
        Assert.Equal(1, f.dgvExpVar.Rows.Count)
        Assert.Equal(Amount(30), f.lblTabExpVarAmount.Text)
        f.Close()
    End Sub

    <Fact>
    Sub PeriodListsOnlyItsEntries()
        NewHome()
        Dim f As Main = StartMain()
        Dim thisMonth As New Date(Today.Year, Today.Month, 1)
        ' January, or February when today is in January, is always another month of the current
        ' year.
        Dim otherMonth As Date = If(Today.Month = 1, New Date(Today.Year, 2, 1), New Date(Today.Year, 1, 1))
        AddEntry(f, "Income", "1", thisMonth)
        AddEntry(f, "Income", "2", otherMonth)
        AddEntry(f, "Income", "4", thisMonth.AddYears(-1))
        f.dtpDate.Value = thisMonth

        ' Period index 0 shows only the picker's month (1 row). Index 1 shows the year (1 + 2 =
        ' 3), and index 2 also takes in last year's 4 (3 rows).
        f.cmbEvalPeriod.SelectedIndex = 0
        Assert.Equal(1, f.dgvIncome.Rows.Count)
        f.cmbEvalPeriod.SelectedIndex = 1
        Assert.Equal(2, f.dgvIncome.Rows.Count)
        Assert.Equal(Amount(3), f.lblTabIncAmount.Text)
        f.cmbEvalPeriod.SelectedIndex = 2
        Assert.Equal(3, f.dgvIncome.Rows.Count)

        ' user defined: the two dates of frmMiscStartEndDate
        OnDialog(Of frmMiscStartEndDate)(Sub(d)
                                             d.dtpStartDate.Value = thisMonth.AddYears(-1)
                                             d.dtpEndDate.Value = thisMonth.AddDays(-1)
                                             Click(d.btnOK)
                                         End Sub)
        ' Index 3 opens the date dialog, whose range runs from this month a year ago to the day
        ' before this month. It takes the 4 and, unless today is in January, the 2 from January: 2
        ' rows summing to 6. In January the 2 falls in February, after the range, leaving 1 row
        ' and 4.
        f.cmbEvalPeriod.SelectedIndex = 3
        ' StartDate takes the start date chosen in the dialog.
        Assert.Equal(thisMonth.AddYears(-1), f.StartDate)
        Assert.Equal(If(Today.Month = 1, 1, 2), f.dgvIncome.Rows.Count)
        ' All rows are selected before the summary label is checked for the period's sum.
        f.dgvIncome.SelectAll()
        Assert.Contains(Amount(If(Today.Month = 1, 4, 6)), f.lblTabIncSummary.Text)
        f.Close()
    End Sub

    <Fact>
    Sub SavedDataAndOptionsAreThereAfterANewStart()
        Dim home As String = NewHome()
        Dim f As Main = StartMain()
        AddEntry(f, "Income", "1234.5")
        AddEntry(f, "ExpFix", "99")
        ' Saving writes the CSV files and disables the save button until the next change.
        Click(f.btnSave)
        Assert.False(f.btnSave.Enabled)
        Assert.Contains("1234.5", File.ReadAllText(home & "HBDaten/DataIncome_70.csv"))
        ' The tab selected at close is expected back on the next start.
        f.tabTableMain.SelectedTab = f.tabExpVar
        f.Close()
        Pump()

        f = StartMain()
        Assert.Equal(1, f.dgvIncome.Rows.Count)
        Assert.Equal(Amount(1234.5), f.lblTabIncAmount.Text)
        Assert.Equal(Amount(99), f.lblTabExpFixAmount.Text)
        Assert.Same(f.tabExpVar, f.tabTableMain.SelectedTab)
        f.Close()
    End Sub

    <Fact>
    Sub MonthlyFixedExpenseIsOfferedOnALaterStartAndAddedOnce()
        NewHome()
        Dim f As Main = StartMain()
        ' Turns on the carry-over of fixed expenses, confirmed with Yes before OK.
        OnDialog(Of frmOptions)(Sub(d)
                                    d.chkGenCarryOverExpFix.Checked = True
                                    AnswerMsgBox("Yes")
                                    Click(d.btnOK)
                                End Sub)
        Click(f.btnOptions)
        Assert.True(MainOptions.CarryOverExpFix)
        ' Starting two months back makes two monthly repeats due by today, one month and two
        ' months after first. This is why 2 rows are offered later and the table grows from 2 to
        ' 4.
        Dim first As Date = Today.AddMonths(-2)
        AddEntry(f, "ExpFix", "75", first)
        AddEntry(f, "ExpFix", "5", first)
        f.tabTableMain.SelectedTab = f.tabExpFix
        ' Index 2 shows both entries even when two months back lies in the previous year.
        f.cmbEvalPeriod.SelectedIndex = 2
        ' the 5 is taken out of the carry-over by the context menu; the 75 stays monthly
        Dim row5 As DataGridViewRow = f.dgvExpFix.Rows.Cast(Of DataGridViewRow)().First(Function(r) CSng(r.Cells(4).Value) = 5)
        f.dgvExpFix.ClearSelection()
        row5.Selected = True
        f.cmnNotCarryOver.PerformClick()
        f.dgvExpFix.ClearSelection()
        ' The other row is the 75, which is marked as monthly.
        f.dgvExpFix.Rows(If(row5.Index = 0, 1, 0)).Selected = True
        f.cmnMonthly.PerformClick()
        ' Only the 75 is left in the carry-over table.
        Assert.Equal(1, TableCarryOverExpFix.Rows.Count)
        f.Close()
        Pump()

        ' -1 remains if the carry-over dialog never opened.
        Dim offered As Integer = -1
        OnDialog(Of frmCarryOverItems)(Sub(d)
                                           offered = d.dgvCarryOver.Rows.Count
                                           Click(d.btnOK)
                                       End Sub)
        f = StartMain()
        Pump(500)
        Assert.Equal(2, offered)
        Assert.Equal(4, TableExpFix.Rows.Count)
        ' DataTable.Select expects a date literal between # signs in month/day/year form, so the
        ' date is written with the invariant culture.
        Assert.Equal(2, TableExpFix.Select("Amount = 75 AND Date > #" & first.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#").Length)
        f.Close()
        Pump()

        ' nothing is due any more
        Dim again As Boolean = False
        ' Both repeats were added at the last start, so this start must not open the carry-over
        ' dialog; the handler only records whether it ran.
        OnDialog(Of frmCarryOverItems)(Sub(d)
                                           again = True
                                           Click(d.btnCancel)
                                       End Sub)
        f = StartMain()
        Pump(500)
        Assert.False(again)
        f.Close()
    End Sub

    <Fact>
    Sub RewardPointBalanceTypedInTheGridIsStored()
        Dim home As String = NewHome()
        Dim f As Main = StartMain()
        ' Adds a reward program with a name and a link in the options, then confirms with Yes.
        OnDialog(Of frmOptions)(Sub(d)
                                    d.txtRewName.Text = "Airline"
                                    d.txtRewLink.Text = "http://miles.example/account"
                                    Click(d.btnRewAdd)
                                    AnswerMsgBox("Yes")
                                    Click(d.btnOK)
                                End Sub)
        Click(f.btnRewManage)
        f.tabTableMain.SelectedTab = f.tabRewPoints
        Pump()
        Assert.Equal(1, f.dgvRewPoints.Rows.Count)
        f.dgvRewPoints.Rows(0).Selected = True
        ' The key handler is private, so it is reached by reflection with a carriage return. A
        ' lone separator goes first, then 2500, which is stored in column 2 of the selected row.
        f.txtRewBalance.Text = Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        GetType(Main).GetMethod("txtRewBalance_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(f, {f.txtRewBalance, New KeyPressEventArgs(ChrW(13))})
        f.txtRewBalance.Text = "2500"
        GetType(Main).GetMethod("txtRewBalance_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(f, {f.txtRewBalance, New KeyPressEventArgs(ChrW(13))})
        Assert.Equal(2500.0F, CSng(TableRewPoints.Rows(0)(2)))
        ' The list of recorded links is emptied first, so the check below sees only this click.
        ClearOpenedUrls()
        Dim cell As Rectangle = f.dgvRewPoints.GetCellDisplayRectangle(2, 0, False)
        ' A left click 5 px inside cell (2, 0) should open the link stored for that program.
        Raise(f, "dgvRewPoints_MouseDown", f.dgvRewPoints, New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0))
        Assert.Equal("http://miles.example/account", OpenedUrls().LastOrDefault())
        Click(f.btnSave)
        ' The reward CSV separates fields with semicolons, so the name and the balance show
        ' bounded by them.
        Assert.Contains("Airline;", File.ReadAllText(home & "HBDaten/RewardPoints.csv"))
        Assert.Contains(";2500;", File.ReadAllText(home & "HBDaten/RewardPoints.csv"))
        f.Close()
    End Sub

    <Fact>
    Sub SortOrderOfATableIsKeptAfterANewStart()
        NewHome()
        Dim f As Main = StartMain()
        AddEntry(f, "Income", "10")
        ' After sorting by amount in descending order, a newly added 30 comes first, so the sort
        ' is reapplied when entries are added.
        f.dgvIncome.Sort(f.dgvIncome.Columns(4), ComponentModel.ListSortDirection.Descending)
        AddEntry(f, "Income", "30")
        Assert.Equal(30.0F, CSng(f.dgvIncome.Rows(0).Cells(4).Value))
        f.Close()
        Pump()
        f = StartMain()
        ' The sorted column and its direction come back on the next start.
        Assert.Equal(4, f.dgvIncome.SortedColumn.Index)
        Assert.Equal(SortOrder.Descending, f.dgvIncome.SortOrder)
        f.Close()
    End Sub

    <Fact>
    Sub SortOrderOfATableIsKeptThroughAPeriodChange()
        NewHome()
        Dim f As Main = StartMain()
        AddEntry(f, "Income", "250")
        AddEntry(f, "Income", "1000")
        AddEntry(f, "Income", "12.5")
        f.dgvIncome.Sort(f.dgvIncome.Columns(4), ComponentModel.ListSortDirection.Descending)
        f.cmbEvalPeriod.SelectedIndex = 1
        ' The period change reloads the grid, and 1000 still leads, so the sort survives the
        ' reload.
        Assert.Equal(1000.0F, CSng(f.dgvIncome.Rows(0).Cells(4).Value))
        f.Close()
    End Sub

    <Fact>
    Sub RewardPointBalancesSortAsNumbers()
        Dim home As String = NewHome()
        Directory.CreateDirectory(home & "HBDaten")
        ' As numbers 12500 > 300, but as text "300" > "12500" because '3' > '1'. A descending sort
        ' that puts Miles first therefore compares numbers.
        File.WriteAllText(home & "HBDaten/RewardPoints.csv", "Name;Date;Balance;Link;Notes" & vbCrLf &
                          "Miles;" & Today.ToShortDateString() & ";12500;;" & vbCrLf & "PaybackPlus;" & Today.ToShortDateString() & ";300;;" & vbCrLf)
        Dim f As Main = StartMain()
        f.tabTableMain.SelectedTab = f.tabRewPoints
        f.dgvRewPoints.Sort(f.dgvRewPoints.Columns(1), ComponentModel.ListSortDirection.Descending)
        Assert.Equal("Miles", f.dgvRewPoints.Rows(0).Cells(0).Value)
        f.dgvRewPoints.Sort(f.dgvRewPoints.Columns(1), ComponentModel.ListSortDirection.Ascending)
        Assert.Equal("PaybackPlus", f.dgvRewPoints.Rows(0).Cells(0).Value)
        f.Close()
        Pump()
        f = StartMain()
        ' The ascending order set before closing is restored after a restart.
        Assert.Equal("PaybackPlus", f.dgvRewPoints.Rows(0).Cells(0).Value)
        f.Close()
    End Sub

    <Fact>
    Sub ResetColumnWidthSetsTheDefaultsOfTheShownTable()
        NewHome()
        Dim f As Main = StartMain()
        f.tabTableMain.SelectedTab = f.tabIncome
        f.dgvIncome.Columns(1).Width = 20
        ' The width option is stored as a fraction of the grid width, so the narrow width is
        ' written both to the column and to the option.
        MainOptions.ColWidthInc_Categ = 20 / f.dgvIncome.Width
        ' a right click on a column header opens the header menu
        Dim header As Rectangle = f.dgvIncome.GetCellDisplayRectangle(2, -1, False)
        ' Row index -1 gives the header cell. OnMouseDown is protected on Control, so reflection
        ' raises a right click 5 px inside the cell.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(f.dgvIncome, {New MouseEventArgs(MouseButtons.Right, 1, header.X + 5, header.Y + 5, 0)})
        Pump()
        Assert.True(f.cmnContextHeader.Visible)
        f.cmnResetColWidth.PerformClick()
        ' Reset writes the default fraction back and sets the column to that fraction times the
        ' grid width, rounded by CInt. For example, 0.2 on a 500 px grid gives 100 px.
        Assert.Equal(DefWidthColCateg, MainOptions.ColWidthInc_Categ)
        Assert.Equal(CInt(DefWidthColCateg * f.dgvIncome.Width), f.dgvIncome.Columns(1).Width)
        f.Close()
    End Sub

End Class
