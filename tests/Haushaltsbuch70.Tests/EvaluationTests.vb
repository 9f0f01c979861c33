' Jobs of the evaluation window, its options and printing.
Public Class EvaluationTests

    ''' <summary>
    ''' Builds a fresh home with one income of 1000, one fixed expense of 300 and one variable
    ''' expense of 200. This gives the current month a profit of 1000 - 300 - 200 = 500. For
    ''' expenses, the radio button decides which table the shared amount box fills.
    ''' </summary>
    Private Shared Function StartWithData() As Main
        NewHome()
        Dim f As Main = StartMain()
        ' Using the first of the month keeps all three entries inside the current month, whatever
        ' day the test runs.
        f.dtpDate.Value = New Date(Today.Year, Today.Month, 1)
        f.txtIncAmount.Text = "1000"
        Click(f.btnAddIncExp)
        f.rdbExpFix.Checked = True
        f.txtExpAmount.Text = "300"
        Click(f.btnAddIncExp)
        f.rdbExpVar.Checked = True
        f.txtExpAmount.Text = "200"
        Click(f.btnAddIncExp)
        Return f
    End Function

    <Fact>
    Sub OverviewShowsTheAmountsAndProfitOfThePeriod()
        Dim f As Main = StartWithData()
        Click(f.btnOverView)
        Dim ev As frmEvaluation = FormEvaluation
        Assert.NotNull(ev)
        ' The overview button is disabled while the evaluation window is open, and it is enabled
        ' again once the window closes.
        Assert.False(f.btnOverView.Enabled)
        Assert.Equal(Format(1000, "0.00"), ev.lblOvervIncAmount.Text)
        Assert.Equal(Format(300, "0.00"), ev.lblOvervExpFixAmount.Text)
        Assert.Equal(Format(200, "0.00"), ev.lblOvervExpVarAmount.Text)
        Assert.Equal(Format(500, "0.00"), ev.lblOvervProfitAmount.Text)

        ' a fixed expense in another month of the year, then the year and its monthly view
        f.dtpDate.Value = New Date(Today.Year, If(Today.Month = 1, 2, 1), 1)
        f.rdbExpFix.Checked = True
        f.txtExpAmount.Text = "50"
        Click(f.btnAddIncExp)
        ' Index 1 is the year period. The extra 50 falls in January, or in February when today is
        ' in January, so it is in this year but never in this month. Fixed expenses become 300 +
        ' 50 = 350, and the profit becomes 1000 - 350 - 200 = 450.
        ev.cmbEvalPeriod.SelectedIndex = 1
        ' Gives the window's queued events a chance to run before the labels are read.
        Pump()
        Assert.Equal(Format(350, "0.00"), ev.lblOvervExpFixAmount.Text)
        Assert.Equal(Format(450, "0.00"), ev.lblOvervProfitAmount.Text)
        ev.rdbOvervMonthly.Checked = True
        Pump()
        Assert.True(ev.rdbOvervMonthly.Enabled)
        ev.Close()
        Pump()
        ' Closing the window clears the shared FormEvaluation reference.
        Assert.Null(FormEvaluation)
        Assert.True(f.btnOverView.Enabled)
        f.Close()
    End Sub

    <Fact>
    Sub EvaluationOptionsTakeEffectAndAreKept()
        Dim home As String = StartWithDataHome()
        Dim f As Main = FormMain
        Click(f.btnOverView)
        Dim ev As frmEvaluation = FormEvaluation
        ' The current value is read first so the test flips it either way, whatever setting is
        ' stored.
        Dim showValues As Boolean = GraphicOptions.OvervShowValues
        ' The handler is registered before the click that opens the modal options dialog, because
        ' Click returns only after the dialog has closed. This is why the asserts after it can
        ' already see the new values.
        OnDialog(Of frmEvalOptions)(Sub(d)
                                        d.chkOvervShowValues.Checked = Not showValues
                                        d.chkOvervShadow.Checked = Not GraphicOptions.OvervShadow
                                        d.chkGenLinkTimeFrame.Checked = True
                                        AnswerMsgBox("Yes")
                                        Click(d.btnOK)
                                    End Sub)
        Click(ev.btnOptions)
        Assert.Equal(Not showValues, GraphicOptions.OvervShowValues)
        Assert.True(GraphicOptions.LinkTimeFrame)
        ' linked time frame: the main window's period moves the evaluation
        f.cmbEvalPeriod.SelectedIndex = 1
        ' With the time frame linked, choosing period index 1 in the main window is copied into
        ' the open evaluation window.
        Assert.Equal(1, ev.cmbEvalPeriod.SelectedIndex)
        ev.Close()
        f.Close()
        Pump()
        Assert.True(File.Exists(home & "GraphicOptions.hb"))
        ' Resetting the shared value in memory shows that the next start reloads the setting from
        ' GraphicOptions.hb instead of keeping it.
        GraphicOptions.OvervShowValues = showValues
        f = StartMain()
        Assert.Equal(Not showValues, GraphicOptions.OvervShowValues)
        Assert.True(GraphicOptions.LinkTimeFrame)
        f.Close()
    End Sub

    Private Shared Function StartWithDataHome() As String
        StartWithData()
        Return HomePath
    End Function

    ''' <summary>
    ''' Polls for up to 30 seconds, pumping events for 200 ms per round. It looks for a PDF in
    ''' pdfDir that was not in the earlier listing and has a non-zero length. It returns the first
    ''' such path, or Nothing on timeout. Comparing against before ignores PDFs left by earlier
    ''' runs.
    ''' </summary>
    Private Shared Function NewPdf(before As String(), pdfDir As String) As String
        Dim until As DateTime = DateTime.Now.AddSeconds(30)
        Do
            Pump(200)
            If Directory.Exists(pdfDir) Then
                Dim created = Directory.GetFiles(pdfDir, "*.pdf").Except(before).ToList()
                If created.Count > 0 AndAlso New FileInfo(created(0)).Length > 0 Then
                    ' A non-zero length does not prove the file is complete, so this short wait
                    ' gives the writer time before the caller reads the header.
                    Threading.Thread.Sleep(500)
                    Return created(0)
                End If
            End If
        Loop While DateTime.Now < until
        Return Nothing
    End Function

    <Fact>
    Sub PrintWritesThePagesToThePrinter()
        ' The printed output is looked for as a PDF in a PDF folder under the user's documents
        ' folder. The files already there are listed first so NewPdf can tell the new one apart.
        Dim pdfDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        Dim before As String() = If(Directory.Exists(pdfDir), Directory.GetFiles(pdfDir, "*.pdf"), New String() {})
        Dim f As Main = StartWithData()
        Dim pages As Integer = 0
        OnDialog(Of frmMainPrint)(Sub(d)
                                      d.chkTableSummary.Checked = True
                                      d.chkTableAllItems.Checked = True
                                      d.chkChartOverview.Checked = True
                                      ' Counting PrintPage calls shows that pages were rendered,
                                      ' separately from the PDF check.
                                      AddHandler d.pdcMainPrint.PrintPage, Sub(s, e) pages += 1
                                      AnswerCommonDialog(d.pdlMainPrint)
                                      Click(d.btnPrint)
                                  End Sub)
        Click(f.btnPrint)
        Assert.True(pages >= 1)
        Dim pdf As String = NewPdf(before, pdfDir)
        Assert.NotNull(pdf)
        ' Every PDF starts with the %PDF signature, so the first four characters confirm a real
        ' PDF was written.
        Assert.StartsWith("%PDF", File.ReadAllText(pdf).Substring(0, 4))
        f.Close()

        ' an entry of 0.00 gives three zero sums: the overview chart still ends the print
        Dim home As String = NewHome()
        Directory.CreateDirectory(home & "HBDaten")
        ' Writes the income file directly: a header and one row dated today with amount 0.00. This
        ' makes the income, the expenses and the profit all zero.
        File.WriteAllText(home & "HBDaten/DataIncome_70.csv", "ID;Category;Sub category;Date;Amount;Currency" & vbCrLf & "1;Salary;;" & Today.ToShortDateString() & ";" & Format(0, "0.00") & ";USD" & vbCrLf)
        f = StartMain()
        pages = 0
        OnDialog(Of frmMainPrint)(Sub(d)
                                      d.chkTableSummary.Checked = False
                                      d.chkTableAllItems.Checked = False
                                      d.chkChartDistribution.Checked = False
                                      d.chkChartDevelopment.Checked = False
                                      AddHandler d.pdcMainPrint.PrintPage, Sub(s, e)
                                                                               pages += 1
                                                                               ' Cancelling after the fifth page bounds the run if
                                                                               ' printing kept asking for more pages. With only the
                                                                               ' overview chart chosen, exactly one page is
                                                                               ' expected.
                                                                               e.Cancel = pages > 5
                                                                           End Sub
                                      AnswerCommonDialog(d.pdlMainPrint)
                                      Click(d.btnPrint)
                                  End Sub)
        Click(f.btnPrint)
        Assert.Equal(1, pages)
        f.Close()
    End Sub

End Class
