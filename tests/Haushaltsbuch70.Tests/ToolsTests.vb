' Jobs of the tools: export and backup, import and restore, calculators, full version, links.
Public Class ToolsTests

    ''' <summary>
    ''' Each call creates a new folder named with a GUID under the temp folder, so separate exports
    ''' and tests do not share output files. Nothing here deletes the folder.
    ''' </summary>
    Private Shared Function TempDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "hb-out-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' The answer is armed before Export is clicked because the click opens frmExport modally and
    ''' only returns after it closes. Inside, the save dialog and the message box are armed before
    ''' btnNext, since that click waits in their modal loops. If the export leaves the form open, it
    ''' is closed. The values of format and data are combobox indices.
    ''' </summary>
    Private Shared Sub Export(f As Main, format As Integer, target As String, Optional data As Integer = 0)
        OnDialog(Of frmExport)(Sub(d)
                                   d.rdbExport.Checked = True
                                   d.cmbData.SelectedIndex = data
                                   d.cmbFormat.SelectedIndex = format
                                   AnswerCommonDialog(d.sfdExport, target)
                                   AnswerMsgBox("OK")
                                   Click(d.btnNext)
                                   If d.Visible Then d.Close()
                               End Sub)
        Click(f.btnExport)
    End Sub

    <Fact>
    Sub ExportWritesEachFormatWithItsSeparator()
        NewHome()
        Dim f As Main = StartMain()
        ' One income row of 1234.5 in the first category is the data that every format exports.
        f.cmbIncCategory.SelectedIndex = 0
        f.txtIncAmount.Text = "1234.5"
        Click(f.btnAddIncExp)
        Dim category As String = CStr(f.cmbIncCategory.Items(0))
        Dim dir As String = TempDir()
        ' Expected separators for format indices 0 to 3: indices 0 and 1 are written as .csv and
        ' indices 2 and 3 as .txt. Index 4, the HTML format, is checked separately below.
        Dim separators As String() = {";", ",", ";", vbTab}
        For format As Integer = 0 To 3
            Dim target As String = Path.Combine(dir, "out" & format & If(format < 2, ".csv", ".txt"))
            Export(f, format, target)
            Dim lines As String() = File.ReadAllLines(target)
            ' Two lines are the header line plus the single income row.
            Assert.True(2 = lines.Length, String.Join("|", lines))
            Assert.True(lines(1).Contains(category), String.Join("|", lines) & " / " & category)
            ' An empty field follows the category, so the category is followed by two separators.
            ' For example, format 1 must give "category,,".
            Assert.Equal(category & separators(format) & separators(format), lines(1).Substring(lines(1).IndexOf(category), category.Length + 2))
            Assert.Contains("1234.5", lines(1))
        Next
        Dim html As String = Path.Combine(dir, "out.html")
        Export(f, 4, html)
        ' Spaces are removed so that the cell matches however the HTML is indented.
        Assert.Contains("<td>" & category & "</td>", File.ReadAllText(html).Replace(" ", ""))
        f.Close()
    End Sub

    <Fact>
    Sub RewardPointAccountsAreExported()
        NewHome()
        Dim f As Main = StartMain()
        ' The row goes straight into the shared TableRewPoints table, and the test expects data
        ' index 3 to export it.
        TableRewPoints.Rows.Add("AirMiles", Today, 4200, "", "")
        Dim target As String = Path.Combine(TempDir(), "points.csv")
        Export(f, 0, target, 3)
        Assert.Contains("AirMiles;", File.ReadAllText(target))
        Assert.Contains(";4200;", File.ReadAllText(target))
        f.Close()
    End Sub

    <Fact>
    Sub BackupIsRestoredThroughImport()
        Dim home As String = NewHome()
        Dim f As Main = StartMain()
        f.txtIncAmount.Text = "77"
        Click(f.btnAddIncExp)
        ' The backup target lies in the Backup folder of this test's fresh home folder.
        Dim hbb As String = home & "Backup" & Path.DirectorySeparatorChar & "Backup_test.hbb"
        OnDialog(Of frmExport)(Sub(d)
                                   d.rdbBackup.Checked = True
                                   AnswerCommonDialog(d.sfdExport, hbb)
                                   AnswerMsgBox("OK")
                                   Click(d.btnNext)
                               End Sub)
        Click(f.btnExport)
        Assert.True(File.Exists(hbb))
        ' Besides the .hbb file, the backup leaves a folder with the same base name that holds a
        ' copy of the income data file.
        Assert.True(File.Exists(home & "Backup/Backup_test/HBDaten/DataIncome_70.csv"))

        f.dgvIncome.Rows(0).Selected = True
        ' The Yes answer is armed before the delete click, because that click waits in its
        ' confirmation box.
        AnswerMsgBox("Yes")
        Click(f.btnIncDelete)
        Assert.Equal(0, f.dgvIncome.Rows.Count)

        ' The value -1 shows that the import dialog handler did not run.
        Dim listed As Integer = -1
        OnDialog(Of frmImport)(Sub(d)
                                   listed = d.dgvBackup.Rows.Count
                                   d.dgvBackup.Rows(0).Selected = True
                                   ' frmImportConfirm opens from btnImport, so its answer is armed
                                   ' inside the import handler before that click.
                                   OnDialog(Of frmImportConfirm)(Sub(c) Click(c.btnOK))
                                   Click(d.btnImport)
                               End Sub)
        Click(f.btnImport)
        ' One listed backup is expected because the home folder is new for this test.
        Assert.Equal(1, listed)
        Assert.Equal(1, f.dgvIncome.Rows.Count)
        ' The restore brings back the deleted row and its total, formatted in the current culture.
        ' For example, 77 is shown as 77.00 under en-US.
        Assert.Equal(Format(77, "0.00"), f.lblTabIncAmount.Text)
        f.Close()
    End Sub

    <Fact>
    Sub DataOfTheOlderVersionIsImported()
        NewHome()
        Dim old As String = Path.Combine(TempDir(), "HouseholdAccountingBook")
        Directory.CreateDirectory(Path.Combine(old, "HBDaten"))
        Dim day As String = Today.ToShortDateString()
        ' The older layout has no _70 suffix. The date and amount are written in the current
        ' culture, as the program itself would write them.
        File.WriteAllText(Path.Combine(old, "HBDaten", "DataIncome.csv"), "Category;Sub category;Date;Amount;Currency" & vbCrLf & "Salary;;" & day & ";" & Format(2000, "0.00") & ";" & MainOptions.DefCurr.Name & vbCrLf)
        ' Two variable expense rows, one with and one without a sub category, must be counted as 2
        ' items.
        File.WriteAllText(Path.Combine(old, "HBDaten", "DataExpVar.csv"), "Category;Sub category;Date;Amount;Currency" & vbCrLf & "Food;Bakery;" & day & ";" & Format(3.5, "0.00") & ";USD" & vbCrLf & "Food;;" & day & ";" & Format(10, "0.00") & ";USD" & vbCrLf)
        Dim f As Main = StartMain()
        ' found is assigned only inside the dialog handler. It yields the text of the summary
        ' message box once the import has run.
        Dim found As Func(Of String) = Nothing
        OnDialog(Of frmImport)(Sub(d)
                                   d.rdbCarryOver.Checked = True
                                   AnswerCommonDialog(d.fbdImport, old)
                                   found = AnswerMsgBox("Yes")
                                   Click(d.btnImport)
                               End Sub)
        Click(f.btnImport)
        Assert.Contains("Income: 1 items", found())
        Assert.Contains("Variable Expenses: 2 items", found())
        Assert.Equal(1, TableIncome.Rows.Count)
        Assert.Equal(2, TableExpVar.Rows.Count)
        ' After the carry-over, a file named with _AlreadyImp must exist beside the source data.
        Assert.True(File.Exists(Path.Combine(old, "HBDaten", "DataIncome_AlreadyImp.csv")))

        ' A comma separated file whose text holds a semicolon is kept through a new start.
        Dim csv As String = Path.Combine(old, "income.csv")
        ' The file is comma separated. Its category field "Gift;Birthday" holds a semicolon, and
        ' "Aunt" is its sub category.
        File.WriteAllText(csv, "Category,Sub category,Date,Amount,Currency" & vbCrLf & "Gift;Birthday,Aunt," & day & ",40,USD" & vbCrLf)
        OnDialog(Of frmImport)(Sub(d)
                                   d.rdbImport.Checked = True
                                   d.txtImport.Text = csv
                                   OnDialog(Of frmImportConfirm)(Sub(c) Click(c.btnOK))
                                   Click(d.btnImport)
                               End Sub)
        Click(f.btnImport)
        f.Close()
        Pump()
        ' The answer is armed before the restart so that any read error box during Load gets
        ' answered. readError stays Nothing when no box appears.
        Dim readError As Func(Of String) = AnswerMsgBox("OK")
        f = StartMain()
        Assert.Null(readError())
        Assert.Equal(2, TableIncome.Rows.Count)
        ' Column 1 holds the category, and its semicolon has to survive saving and reading the
        ' data files.
        Assert.Equal("Gift;Birthday", TableIncome.Rows(1)(1))
        ' Its edit window opens; the semicolon is removed from the category box there.
        For Each row As DataGridViewRow In f.dgvIncome.Rows
            ' Only the imported Gift row is selected; every other row is deselected.
            row.Selected = CStr(row.Cells(1).Value) = "Gift;Birthday"
        Next
        Dim shownCategory As String = Nothing
        OnDialog(Of frmItemChange)(Sub(d)
                                       shownCategory = d.cmbCateg.Text
                                       Click(d.btnOK)
                                   End Sub)
        Click(f.btnIncEdit)
        Assert.Equal("GiftBirthday", shownCategory)
        f.Close()
    End Sub

    <Fact>
    Sub CalculatorComputesByButtonsAndKeys()
        NewHome()
        Dim f As Main = StartMain()
        Click(f.btnCalculator)
        Dim c As frmCalculator = OpenForm(Of frmCalculator)()
        ' The calculator button is disabled while the calculator is open and enabled again after
        ' it closes.
        Assert.False(f.btnCalculator.Enabled)
        ' The presses 1, 2, +, 3, = give 12 + 3 = 15.
        For Each b As Button In {c.btn1, c.btn2, c.btnPlus, c.btn3, c.btnEqual}
            b.PerformClick()
        Next
        Assert.Equal("15", c.lblResult.Text)
        ' 200 + 10 % = gives 220
        For Each b As Button In {c.btnCE, c.btn2, c.btn0, c.btn0, c.btnPlus, c.btn1, c.btn0, c.btnPerc, c.btnEqual}
            b.PerformClick()
        Next
        Assert.Equal("220", c.lblResult.Text)
        c.btnCE.PerformClick()
        c.btn5.PerformClick()
        c.btnSign.PerformClick()
        Assert.Equal("-5", c.lblResult.Text)
        ' +/- on a cleared calculator, then an operator
        For Each b As Button In {c.btnCE, c.btnSign, c.btnPlus, c.btn3, c.btnEqual}
            b.PerformClick()
        Next
        Assert.Equal("3", c.lblResult.Text)
        ' ChrW(27) (Escape) clears the display first. Then 8 / 4 * 3 and ChrW(13) (Enter) are
        ' evaluated left to right: 8 / 4 = 2, and 2 * 3 = 6.
        For Each key As Char In ChrW(27) & "8/4*3" & ChrW(13)
            ' The key handler is private, so it is invoked by reflection with the form as the
            ' sender.
            Raise(c, "KeyPress_Anywhere", c, New KeyPressEventArgs(key))
        Next
        Assert.Equal("6", c.lblResult.Text)
        c.Close()
        Pump()
        Assert.True(f.btnCalculator.Enabled)
        f.Close()
    End Sub

    <Fact>
    Sub CurrencyCalculatorConvertsBetweenTheCurrencies()
        NewHome()
        Dim f As Main = StartMain()
        Click(f.btnCurrCalc)
        Dim c As frmCurrCalculator = OpenForm(Of frmCurrCalculator)()
        Dim eur As Curr = Currencies.First(Function(x) x.Name = "EUR")
        Dim jpy As Curr = Currencies.First(Function(x) x.Name = "JPY")
        c.cmbCurrInput.SelectedItem = "EUR"
        c.cmbCurrResult.SelectedItem = "JPY"
        ' The result is read right after AppendText with no button click, so the conversion has to
        ' run on the change of the input.
        c.txtInput.AppendText("10")
        ' The conversion multiplies the amount by the input currency's factor and divides it by
        ' the result currency's factor.
        Assert.Equal(Format(10 * eur.Factor / jpy.Factor, "0.00"), c.lblResult.Text)
        ' This value is fixed, so it also checks the factors that the currency table holds for EUR
        ' and JPY.
        Assert.Equal(Format(1322.5, "0.00"), c.lblResult.Text)
        c.Close()
        f.Close()
    End Sub

    <Fact>
    Sub WrongActivationCodeIsRefusedAndBuyOpensThePage()
        NewHome()
        Dim f As Main = StartMain()
        ClearOpenedUrls()
        Dim refused As Func(Of String) = Nothing
        OnDialog(Of frmFullVersion)(Sub(d)
                                        ' The invalid code has to be refused. The message box is
                                        ' armed before btnActivate so that its text can be read,
                                        ' and btnBuy is clicked afterwards to open the purchase
                                        ' page.
                                        d.txtActivationCode.Text = "not-a-code"
                                        refused = AnswerMsgBox("OK")
                                        Click(d.btnActivate)
                                        Click(d.btnBuy)
                                        d.Close()
                                    End Sub)
        Click(f.btnFullVersion)
        Assert.Contains("not successfull", refused())
        Assert.False(MainOptions.FullVersion)
        Assert.True(f.btnFullVersion.Visible)
        ' The log was cleared before the dialog opened, so the first logged URL comes from Buy.
        Assert.Contains("fullvers_en.php?version=DL", OpenedUrls()(0))
        f.Close()
    End Sub

    <Fact>
    Sub FreeVersionShowsTheAdvertInsteadOfTheDistribution()
        NewHome()
        Dim f As Main = StartMain()
        Dim advertised As String = Nothing
        OnDialog(Of frmAdvertiseFullVers)(Sub(d)
                                              ' FunctionName records which function the advert was
                                              ' shown for.
                                              advertised = d.FunctionName
                                              d.Close()
                                          End Sub)
        Click(f.btnExpenses)
        Assert.Equal("Expenses", advertised)
        ' FormEvaluation staying Nothing shows that no distribution window was created.
        Assert.Null(FormEvaluation)
        f.Close()
    End Sub

    <Fact>
    Sub HelpContactRegisterAndInfoOpenThePageOfTheLanguage()
        NewHome()
        Dim f As Main = StartMain()
        ClearOpenedUrls()
        Click(f.btnHelp)
        Click(f.btnContact)
        Click(f.btnRegister)
        Dim version As String = Nothing
        OnDialog(Of frmInfo)(Sub(d)
                                 version = d.lblVersion.Text
                                 ' The link handler is private and is called with Nothing as its
                                 ' event arguments.
                                 Raise(d, "lblLink_LinkClicked", d.lblLink, Nothing)
                                 d.Close()
                             End Sub)
        Click(f.btnInfo)
        ' This waits up to ten seconds for four logged URLs, in click order: help, contact,
        ' register, then the info link.
        Dim urls As String() = OpenedUrls(4)
        Assert.Equal(4, urls.Length)
        Assert.Contains("index_en.php?os=win&version=DL", urls(0))
        Assert.Contains("/contact.php", urls(1))
        Assert.Contains("lan=en", urls(2))
        Assert.StartsWith("http://www.", urls(3))
        Assert.Contains("7.0", version)
        f.Close()
    End Sub

End Class
