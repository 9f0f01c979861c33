' Jobs of the options window (categories, language, currencies) and the password at start.
Public Class OptionsTests

    ''' <summary>
    ''' Reads a combo box's items as strings for the Contains checks.
    ''' </summary>
    Private Shared Function Names(box As ComboBox) As List(Of String)
        Return box.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToList()
    End Function

    ''' <summary>Opens the options from Main, lets edit change them, then OK and Yes.</summary>
    Private Shared Sub ChangeOptions(f As Main, edit As Action(Of frmOptions))
        ' The handler is registered before the click that opens the modal options window. The Yes
        ' is queued before OK because OK asks for confirmation. Click on btnOptions returns only
        ' once the window has closed.
        OnDialog(Of frmOptions)(Sub(d)
                                    edit(d)
                                    AnswerMsgBox("Yes")
                                    Click(d.btnOK)
                                End Sub)
        Click(f.btnOptions)
    End Sub

    <Fact>
    Sub RenamedCategoryShowsInMainAndAfterANewStart()
        NewHome()
        Dim f As Main = StartMain()
        Dim oldName As String = CStr(f.cmbIncCategory.Items(0))
        Dim shown As String = Nothing
        ChangeOptions(f, Sub(d)
                             d.lstCateg.SelectedIndex = 0
                             ' The rename dialog nests inside the options handler. It is
                             ' registered before btnCategEdit opens it, and it records the name it
                             ' was offered.
                             OnDialog(Of frmMiscEditName)(Sub(n)
                                                              shown = n.txtName.Text
                                                              n.txtName.Text = "Pension"
                                                              Click(n.btnOK)
                                                          End Sub)
                             Click(d.btnCategEdit)
                         End Sub)
        ' The rename box starts with the category's current name.
        Assert.Equal(oldName, shown)
        Assert.Contains("Pension", Names(f.cmbIncCategory))
        Assert.DoesNotContain(oldName, Names(f.cmbIncCategory))
        f.Close()
        Pump()
        f = StartMain()
        ' The new name is saved with the options and is there after a restart.
        Assert.Contains("Pension", Names(f.cmbIncCategory))
        f.Close()
    End Sub

    <Fact>
    Sub CancelledRenameKeepsTheName()
        NewHome()
        Dim f As Main = StartMain()
        Dim oldName As String = CStr(f.cmbExpCategory.Items(0))
        ChangeOptions(f, Sub(d)
                             ' Switches the list to fixed expense categories, whose first entry
                             ' matches the first item of the expense box.
                             d.rdbCategExpFix.Checked = True
                             d.lstCateg.SelectedIndex = 0
                             OnDialog(Of frmMiscEditName)(Sub(n)
                                                              n.txtName.Text = "Something else"
                                                              Click(n.btnCancel)
                                                          End Sub)
                             Click(d.btnCategEdit)
                         End Sub)
        ' Cancel discards the typed text, so the name stays even though the options window itself
        ' was confirmed.
        Assert.Equal(oldName, CStr(f.cmbExpCategory.Items(0)))
        f.Close()
    End Sub

    <Fact>
    Sub LanguageRelabelsMainAndIsKept()
        NewHome()
        Dim f As Main = StartMain()
        ChangeOptions(f, Sub(d) d.cmbGenLanguage.SelectedItem = "Espanol")
        Assert.Equal("Espanol", MainOptions.Language)
        ' Changing the language relabels Main at once, including the prompt text of the expense
        ' category box.
        Assert.Equal("Categoría...", f.cmbExpCategory.Text)
        ChangeOptions(f, Sub(d) d.cmbGenLanguage.SelectedItem = "Deutsch")
        Assert.Equal("Einnahmen", f.tabIncome.Text)
        Assert.Equal("Auswertung", f.tabMenuEval.Text)
        f.Close()
        Pump()
        f = StartMain()
        ' The language is saved and applied on the next start.
        Assert.Equal("Einnahmen", f.tabIncome.Text)
        f.Close()
    End Sub

    <Fact>
    Sub DefaultCurrencyWithFixedRateConvertsTheTotals()
        NewHome()
        Dim f As Main = StartMain()
        f.txtIncAmount.Text = "1000"
        Click(f.btnAddIncExp)
        f.rdbExpFix.Checked = True
        f.txtExpAmount.Text = "400"
        Click(f.btnAddIncExp)
        Dim before As String = f.lblIncCurr.Text
        ' Switches to whichever of EUR and USD is not in use.
        Dim other As String = If(before = "EUR", "USD", "EUR")
        Dim prompt As Func(Of String) = Nothing
        ChangeOptions(f, Sub(d)
                             d.cmbCurrCurrencies.SelectedItem = other
                             d.rdbUseFixExchRate.Checked = True
                             ' a rate that is no number is asked for again
                             d.txtCurFixExchRate.Text = "two"
                             ' AnswerMsgBox returns a function that later yields the message text.
                             ' OK on "two" shows the prompt and leaves the options open, so rate 2
                             ' is typed and ChangeOptions' own Yes and OK confirm it.
                             prompt = AnswerMsgBox("OK")
                             Click(d.btnOK)
                             d.txtCurFixExchRate.Text = Format(2, "0.0000")
                         End Sub)
        Assert.Equal("Please enter a value for the exchange rate of the currency!", prompt())
        Assert.Equal(other, f.lblIncCurr.Text)
        ' With rate 2, the income of 1000 shows as 1000 / 2 = 500.
        Assert.Equal(Format(500, "0.00"), f.lblSumIncAmount.Text)
        ' an amount entered in the new currency counts at face value
        f.txtIncAmount.Text = "100"
        Click(f.btnAddIncExp)
        ' An income of 100 in the new currency counts as entered: 500 + 100 = 600. The expenses
        ' become 400 / 2 = 200, and the total is 600 - 200 = 400.
        Assert.Equal(Format(600, "0.00"), f.lblSumIncAmount.Text)
        Assert.Equal(Format(200, "0.00"), f.lblSumExpAmount.Text)
        Assert.Equal(Format(400, "0.00"), f.lblSumTotalAmount.Text)
        f.Close()
    End Sub

    <Fact>
    Sub CurrentExchangeRateIsTakenFromTheFeedAtStart()
        ' tests/run.sh starts stubs/eurofxref-feed.py on this file and points http_proxy at it
        Dim rates As String = Environment.GetEnvironmentVariable("EUROFXREF_RATES")
        NewHome()
        Dim f As Main = StartMain()
        ' A new home starts in USD.
        Assert.Equal("USD", f.lblIncCurr.Text)
        f.txtIncAmount.Text = "120"
        Click(f.btnAddIncExp)
        ChangeOptions(f, Sub(d)
                             d.cmbCurrCurrencies.SelectedItem = "EUR"
                             d.rdbUseCurrExchRate.Checked = True
                         End Sub)
        f.Close()
        Pump()
        ' the feed gives the dollars for one euro
        For Each rate As String In {"1.2", "1.5"}
            ' Each pass writes one rate to the file named by EUROFXREF_RATES and starts again. The
            ' start takes the rate, so 120 USD shows as 120 / 1.2 = 100 EUR and then 120 / 1.5 =
            ' 80 EUR. Val reads the dot regardless of culture.
            File.WriteAllText(rates, "USD " & rate & vbLf)
            f = StartMain()
            Assert.Equal("EUR", f.lblIncCurr.Text)
            Assert.Equal(Format(120 / Val(rate), "0.00"), f.lblSumIncAmount.Text)
            f.Close()
            Pump()
        Next
    End Sub

    <Fact>
    Sub PasswordIsAskedAtTheNextStart()
        NewHome()
        Dim f As Main = StartMain()
        ChangeOptions(f, Sub(d)
                             d.chkGenPassWord.Checked = True
                             d.txtGenPassWord.Text = "geheim"
                             d.txtGenPassWordConf.Text = "geheim"
                         End Sub)
        f.Close()
        Pump()

        Dim refused As Func(Of String) = Nothing
        ' A wrong password is refused with a message while the dialog stays open; the right one
        ' then lets Main appear.
        OnDialog(Of frmPassWord)(Sub(p)
                                     p.txtPassWord.Text = "falsch"
                                     refused = AnswerMsgBox("OK")
                                     Click(p.btnOK)
                                     p.txtPassWord.Text = "geheim"
                                     Click(p.btnOK)
                                 End Sub)
        f = StartMain()
        ' A non-null text shows that a refusal message was answered.
        Assert.NotNull(refused())
        Assert.True(f.Visible)
        ' Opening and cancelling the import window works once the password has been accepted.
        OnDialog(Of frmImport)(Sub(d) Click(d.btnCancel))
        Click(f.btnImport)
        f.Close()
        Pump()

        ' Cancelling the password at start leaves Main hidden.
        OnDialog(Of frmPassWord)(Sub(p) Click(p.btnCancel))
        f = StartMain()
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Sub CancelledPasswordKeepsTheCarryOverItems()
        Dim home As String = NewHome()
        Dim f As Main = StartMain()
        ChangeOptions(f, Sub(d)
                             d.chkGenCarryOverInc.Checked = True
                             d.chkGenPassWord.Checked = True
                             d.txtGenPassWord.Text = "sesam42"
                             d.txtGenPassWordConf.Text = "sesam42"
                         End Sub)
        f.txtIncAmount.Text = "777"
        Click(f.btnAddIncExp)
        f.Close()
        Pump()
        ' Closing writes the carry-over incomes to CarryOverInc.hb, and the 777 entry is in it.
        Dim kept As String = File.ReadAllText(home & "CarryOverInc.hb")
        Assert.Contains("777", kept)

        ' a new start begins with the empty table of a new process
        TableCarryOverIncome = New DataTable("CarryOverIncome")
        ' The shared table is replaced by an empty one, as in a new process. A cancelled start
        ' must not write that empty table over the file, which the unchanged content proves.
        OnDialog(Of frmPassWord)(Sub(p) Click(p.btnCancel))
        f = StartMain()
        Assert.False(f.Visible)
        Assert.Equal(kept, File.ReadAllText(home & "CarryOverInc.hb"))
    End Sub


    <Fact>
    Sub CategoriesAreAddedMovedAndDeleted()
        NewHome()
        Dim f As Main = StartMain()
        ' The first fixed expense category is the one deleted below.
        Dim first As String = CStr(f.cmbExpCategory.Items(0))
        Dim count As Integer = f.cmbExpCategory.Items.Count
        ChangeOptions(f, Sub(d)
                             d.rdbCategExpFix.Checked = True
                             ' With n categories, Garden is added at index n and moved up to n -
                             ' 1. Deleting index 0 then puts it at n - 2, while the count goes +1
                             ' and -1 back to n.
                             d.txtCategNew.Text = "Garden"
                             Click(d.btnCategAdd)
                             d.lstCateg.SelectedIndex = d.lstCateg.Items.IndexOf("Garden")
                             Click(d.btnCategUp)
                             d.lstCateg.SelectedIndex = 0
                             AnswerMsgBox("Yes")
                             Click(d.btnCategDelete)
                         End Sub)
        Dim shown As List(Of String) = Names(f.cmbExpCategory)
        Assert.Equal(count, shown.Count)
        Assert.DoesNotContain(first, shown)
        Assert.Equal(count - 2, shown.IndexOf("Garden"))
        f.Close()
    End Sub

    <Fact>
    Sub CarryOverItemIsEditedAndDeletedInTheManageWindow()
        NewHome()
        Dim f As Main = StartMain()
        ChangeOptions(f, Sub(d) d.chkGenCarryOverInc.Checked = True)
        For Each value As String In {"500", "20"}
            f.txtIncAmount.Text = value
            Click(f.btnAddIncExp)
        Next
        ' Both incomes went into the carry-over table because the option is on.
        Assert.Equal(2, TableCarryOverIncome.Rows.Count)
        Dim shownInterval As String = Nothing
        Dim asked As Func(Of String) = Nothing
        ' Three dialogs nest: options, the manage window opened from it, and the edit window
        ' opened from there. Each handler is registered before the click that opens its dialog.
        OnDialog(Of frmOptions)(Sub(d)
                                    OnDialog(Of frmCarryOverManage)(Sub(m)
                                                                        m.dgvIncome.ClearSelection()
                                                                        m.dgvIncome.Rows(0).Selected = True
                                                                        OnDialog(Of frmCarryOverEdit)(Sub(ed)
                                                                                                          ' Records the interval shown for the first row,
                                                                                                          ' expected to be the translation of "1_m".
                                                                                                          shownInterval = CStr(ed.cmbInterval.SelectedItem)
                                                                                                          ' an amount that is no number is asked for again
                                                                                                          Dim amount As String = ed.txtAmount.Text
                                                                                                          ed.txtAmount.Text = "five"
                                                                                                          asked = AnswerMsgBox("OK")
                                                                                                          Click(ed.btnOK)
                                                                                                          ed.txtAmount.Text = amount
                                                                                                          ' Interval index 6 with 10 and "every" index 0 is
                                                                                                          ' expected to be stored as "10_d".
                                                                                                          ed.cmbInterval.SelectedIndex = 6
                                                                                                          ed.nudInterval.Value = 10
                                                                                                          ed.cmbEvery.SelectedIndex = 0
                                                                                                          Click(ed.btnOK)
                                                                                                      End Sub)
                                                                        Click(m.btnEditIncome)
                                                                        m.dgvIncome.ClearSelection()
                                                                        m.dgvIncome.Rows(1).Selected = True
                                                                        AnswerMsgBox("Yes")
                                                                        Click(m.btnDelIncome)
                                                                        Click(m.btnOK)
                                                                    End Sub)
                                    Click(d.btnGenManageCarryOver)
                                    ' The options are left with Cancel, yet the carry-over changes
                                    ' remain, so they do not depend on the options window's OK.
                                    Click(d.btnCancel)
                                End Sub)
        Click(f.btnOptions)
        Assert.Equal(TranslateIntervalCarryOver("1_m"), shownInterval)
        Assert.Equal("Please enter an amount!", asked())
        Assert.Equal(1, TableCarryOverIncome.Rows.Count)
        ' Column 5 of a carry-over row holds the interval code.
        Assert.Equal("10_d", CStr(TableCarryOverIncome.Rows(0)(5)))
        f.Close()
    End Sub

End Class
