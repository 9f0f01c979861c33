' Builds and prints a multi-page evaluation report of income, fixed expenses and variable expenses
' for a chosen time frame, with optional summary and item tables plus overview, distribution and
' development charts. Changing the time frame recomputes the per-category tables, totals and
' name/amount arrays held in the fields, and the print button hands the PrintDocument to the print
' dialog. Each PrintPage call recomputes the page geometry, draws the header and page number,
' draws the overview box on the first page, then calls the part printers in a fixed order, each
' starting only after all earlier PartPrintFinished flags are True. A part that runs out of room
' sets its ByRef Finished flag to False and leaves Y_Start, Index_Row, Index_Tab and its own
' Static flags where the next page must resume, and the handler keeps asking for pages until all
' five flags are True. The check boxes and radio buttons are loaded from MainOptions when the form
' opens and written back when it closes.
Imports System.Drawing.Printing

Public Class frmMainPrint

#Region "Private Variablen"

    ''' <summary>
    ''' Start and end of the evaluation range; they bound the data loaded on each time-frame change,
    ''' appear in every page header and drive the month counts of the monthly and development
    ''' charts.
    ''' </summary>
    Private _StartDate As Date
    Private _EndDate As Date
    ''' <summary>
    ''' Decides which flag the next time-frame change passes to Determine_StartEndDates: while True,
    ''' that change passes False and clears it; later changes pass True.
    ''' </summary>
    Private _NewStart As Boolean

    ''' <summary>
    ''' Per-category evaluation tables filled by Update_Evaluation_Data; the print button needs at
    ''' least one row across the three, and Print_TabTotal prints columns 1 to 5 of every row.
    ''' </summary>
    Private TableViewEvalInc As DataTable
    Private TableViewEvalExpFix As DataTable
    Private TableViewEvalExpVar As DataTable

    ''' <summary>
    ''' Monthly tables read only by Print_GraphOverviewMonthly, which treats column 0 as month
    ''' number, column 1 as year and column 2 as amount, with -1 marking a month without a value.
    ''' </summary>
    Private TableMonthlyDistrInc As DataTable
    Private TableMonthlyDistrExpFix As DataTable
    Private TableMonthlyDistrExpVar As DataTable

    ''' <summary>
    ''' One table per name in the matching Sum_Name array, in the same order; Print_DevChart reads
    ''' column 0 as the x-axis label and column 1 as the value. They are refilled only when the
    ''' development box is checked at a time-frame change.
    ''' </summary>
    Private TableDevelopmentInc() As DataTable
    Private TableDevelopmentExpFix() As DataTable
    Private TableDevelopmentExpVar() As DataTable

    ''' <summary>
    ''' Page size and margins, copied from the document's default page settings at the start of
    ''' every page; all layout below is derived from them.
    ''' </summary>
    Private PrintWidth As Single
    Private PrintHeight As Single
    Private PrintBorderLeft As Single
    Private PrintBorderRight As Single
    Private PrintBorderTop As Single
    Private PrintBorderBottom As Single
    ''' <summary>
    ''' Vertical step per text line: RelLineSpacing times the measured height of an X in the regular
    ''' or bold font.
    ''' </summary>
    Private PrintLineSpacingNormal As Single
    Private PrintLineSpacingNormal_Bold As Single
    ''' <summary>
    ''' Layout frames recomputed on every page before use; Rectangle stores whole numbers, so the
    ''' Single values assigned to them are rounded.
    ''' </summary>
    Private PrintFrame_Head As New Rectangle(1, 1, 1, 1)
    Private PrintFrame_Overview As New Rectangle(1, 1, 1, 1)
    Private PrintFrame_TablePage1 As New Rectangle(1, 1, 1, 1)
    Private PrintFrame_TablePageX As New Rectangle(1, 1, 1, 1)
    ''' <summary>
    ''' RelLineSpacing turns a measured text height into a line step (1.2 times); RelHeadHeight
    ''' turns it into the height of heading bars (1.3 times).
    ''' </summary>
    Private RelLineSpacing As Single = 1.2
    Private RelHeadHeight As Single = 1.3
    ''' <summary>
    ''' Zero-based page counter: 0 is the first page, which carries the overview box and the summary
    ''' section header; it goes back to 0 after the last page.
    ''' </summary>
    Private Page As Single = 0
    ''' <summary>
    ''' Shared print cursor: Y_Start is the next free vertical position, handed from part to part
    ''' and carried across pages.
    ''' </summary>
    Private X_Start As Single
    Private Y_Start As Single
    ''' <summary>
    ''' Resume position of the table printers: Index_Tab picks the category (0 income, 1 fixed, 2
    ''' variable, matching the TabName arrays) and Index_Row the next row within it.
    ''' </summary>
    Private Index_Row As Integer
    Private Index_Tab As Integer

    Private PrintFontBig As New Font("Arial", 12, FontStyle.Regular)
    Private PrintFontBig_Bold As New Font("Arial", 12, FontStyle.Bold)
    Private PrintFont As New Font("Arial", 10, FontStyle.Regular)
    Private PrintFont_Bold As New Font("Arial", 10, FontStyle.Bold)
    Private PrintFontSmall As New Font("Arial", 8, FontStyle.Regular)

    ''' <summary>
    ''' Category titles per language, indexed by Index_Tab and filled at the start of every page.
    ''' </summary>
    Private TabName_Deutsch(2) As String
    Private TabName_English(2) As String
    Private TabName_Espanol(2) As String

    ''' <summary>
    ''' Category totals; Print_OverView prints any value of -1 or less as the error title instead of
    ''' an amount.
    ''' </summary>
    Private EvalSumInc, EvalSumExpFix, EvalSumExpVar As Single

    ''' <summary>
    ''' Parallel per-category arrays of names and amounts; printers read them only when names and
    ''' amounts have the same upper bound, and an amount of -1 or less keeps the pie and its legend
    ''' from drawing.
    ''' </summary>
    Private Sum_NameInc() As String
    Private Sum_NameExpFix() As String
    Private Sum_NameExpVar() As String
    Private Sum_AmountInc() As Single
    Private Sum_AmountExpFix() As Single
    Private Sum_AmountExpVar() As Single
    Private Sum_ShowInc() As Boolean
    Private Sum_ShowExpFix() As Boolean
    Private Sum_ShowExpVar() As Boolean

    ''' <summary>
    ''' One flag per report part, in print order; PrintPage marks unchecked parts True so they never
    ''' hold back later parts, and stops requesting pages once all five are True.
    ''' </summary>
    Private PartPrintFinished_TabSummary As Boolean = False
    Private PartPrintFinished_TabTotal As Boolean = False
    Private PartPrintFinished_GraphOverv As Boolean = False
    Private PartPrintFinished_GraphDistr As Boolean = False
    Private PartPrintFinished_GraphDev As Boolean = False
    ''' <summary>
    ''' Widths of the five item-table columns as 25, 25, 20, 15 and 15 percent of the table width,
    ''' together the full width.
    ''' </summary>
    Private PrintColumnWidth(4) As Single
#End Region

#Region "Properties"

    Public Property StartDate As Date
        Set(Value As Date)
            _StartDate = Value
        End Set
        Get
            Return _StartDate
        End Get
    End Property


    Public Property EndDate As Date
        Set(Value As Date)
            _EndDate = Value
        End Set
        Get
            Return _EndDate
        End Get
    End Property

    Public Property NewStart As Boolean
        Set(Value As Boolean)
            _NewStart = Value
        End Set
        Get
            Return _NewStart
        End Get
    End Property

#End Region

    '*****************************************************************************************************************************************************
#Region "Form Events"

    ''' <summary>
    ''' Language is applied first because it fills cmbTimeFrame's item list, which must exist before
    ''' the index copied from the main form is set at the end; that assignment raises
    ''' cmbTimeFrame_SelectedIndexChanged whenever it changes the index, and that handler loads all
    ''' data.
    ''' </summary>
    Private Sub frmMainPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetLanguagePrintMain()
        chkTableSummary.Checked = MainOptions.PrintTableSummary
        chkTableAllItems.Checked = MainOptions.PrintTableAllItems
        chkChartOverview.Checked = MainOptions.PrintGraphOverView
        If MainOptions.PrintGraphOvervTotal = True Then
            rdbChartTotalOverv.Checked = True
            rdbChartMonthlyDistr.Checked = False
        Else
            rdbChartTotalOverv.Checked = False
            rdbChartMonthlyDistr.Checked = True
        End If
        ' The total/monthly choice is offered only when the range covers more than one calendar
        ' month; a start in month 3 and end in month 5 of the same year shows both buttons, while
        ' a range inside one month forces the total overview and hides them.
        If Me.StartDate.Year <> Me.EndDate.Year Or (Me.StartDate.Year = Me.EndDate.Year And Me.StartDate.Month <> Me.EndDate.Month) Then
            rdbChartTotalOverv.Visible = True
            rdbChartMonthlyDistr.Visible = True
        Else
            rdbChartTotalOverv.Checked = True
            rdbChartTotalOverv.Visible = False
            rdbChartMonthlyDistr.Visible = False
        End If
        chkChartDistribution.Checked = MainOptions.PrintGraphDistribution
        If MainOptions.PrintGraphDistrPie = True Then
            rdbChartPie.Checked = True
            rdbChartColumn.Checked = False
        Else
            rdbChartPie.Checked = False
            rdbChartColumn.Checked = True
        End If
        chkChartDevelopment.Checked = MainOptions.PrintGraphDevelopment

        ' The four items must be in the same order as the main form's evaluation period list,
        ' because the index is copied across unchanged.
        cmbTimeFrame.SelectedIndex = FormMain.cmbEvalPeriod.SelectedIndex
    End Sub

    ''' <summary>
    ''' Writes the choices back to MainOptions so the next opening restores them; it runs both after
    ''' Cancel and after printing, since the print button also closes the form.
    ''' </summary>
    Private Sub frmMainPrint_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MainOptions.PrintTableSummary = chkTableSummary.Checked
        MainOptions.PrintTableAllItems = chkTableAllItems.Checked
        MainOptions.PrintGraphOverView = chkChartOverview.Checked
        MainOptions.PrintGraphOvervTotal = rdbChartTotalOverv.Checked
        MainOptions.PrintGraphDistribution = chkChartDistribution.Checked
        MainOptions.PrintGraphDistrPie = rdbChartPie.Checked
        MainOptions.PrintGraphDevelopment = chkChartDevelopment.Checked
    End Sub

#End Region

    '*****************************************************************************************************************************************************
#Region "Controls Events"

    Private Sub cmbTimeFrame_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTimeFrame.SelectedIndexChanged
        ' A new label that is never placed on the form, passed where Update_Evaluation_Data takes
        ' a label, so whatever text it receives stays invisible.
        Dim LabelStub As New Label

        ' The first change after NewStart was set passes False to Determine_StartEndDates and
        ' clears the flag; every later change passes True.
        If NewStart = True Then
            Determine_StartEndDates(StartDate, EndDate, cmbTimeFrame, False)
            NewStart = False
        Else
            Determine_StartEndDates(StartDate, EndDate, cmbTimeFrame, True)
        End If

        ' Each call refreshes one category for the current StartDate to EndDate: view table,
        ' monthly table, total, and the name, amount and show arrays.
        Update_Evaluation_Data(TableIncome, TableViewEvalInc, TableMonthlyDistrInc, EvalSumInc, LabelStub, Sum_NameInc, Sum_AmountInc, Sum_ShowInc, StartDate, EndDate)
        Update_Evaluation_Data(TableExpFix, TableViewEvalExpFix, TableMonthlyDistrExpFix, EvalSumExpFix, LabelStub, Sum_NameExpFix, Sum_AmountExpFix, Sum_ShowExpFix, StartDate, EndDate)
        Update_Evaluation_Data(TableExpVar, TableViewEvalExpVar, TableMonthlyDistrExpVar, EvalSumExpVar, LabelStub, Sum_NameExpVar, Sum_AmountExpVar, Sum_ShowExpVar, StartDate, EndDate)

        ' Development data is rebuilt only while its box is checked at this moment, with a wait
        ' cursor shown during the three calls.
        If chkChartDevelopment.Checked = True Then
            Me.Cursor = Cursors.WaitCursor
            Update_Development_Data(TableViewEvalInc, TableDevelopmentInc, Sum_NameInc, StartDate, EndDate)
            Update_Development_Data(TableViewEvalExpFix, TableDevelopmentExpFix, Sum_NameExpFix, StartDate, EndDate)
            Update_Development_Data(TableViewEvalExpVar, TableDevelopmentExpVar, Sum_NameExpVar, StartDate, EndDate)
            Me.Cursor = Cursors.Default
        End If

        ' Same one-month rule as on load, reapplied because the new time frame may change the
        ' span.
        If StartDate.Year <> EndDate.Year Or (StartDate.Year = EndDate.Year And StartDate.Month <> EndDate.Month) Then
            rdbChartTotalOverv.Visible = True
            rdbChartMonthlyDistr.Visible = True
        Else
            rdbChartTotalOverv.Checked = True
            rdbChartTotalOverv.Visible = False
            rdbChartMonthlyDistr.Visible = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prints only when at least one part is checked and the three tables hold at least one row
    ''' between them; otherwise a message in the chosen language names the condition that failed.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        If chkTableSummary.Checked = True Or
           chkTableAllItems.Checked = True Or
           chkChartOverview.Checked = True Or
           chkChartDistribution.Checked = True Or
           chkChartDevelopment.Checked = True Then

            If TableViewEvalInc.Rows.Count > 0 Or TableViewEvalExpFix.Rows.Count > 0 Or TableViewEvalExpVar.Rows.Count > 0 Then

                Select Case MainOptions.Language
                    Case "Deutsch"
                        pdcMainPrint.DocumentName = "Haushaltsbuch_Auswertung_"
                    Case "English"
                        pdcMainPrint.DocumentName = "Household_Accounting_Book_Evaluation_"
                    Case "Espanol"
                        pdcMainPrint.DocumentName = "Household_Accounting_Book_Evaluación_"
                    Case Else
                        pdcMainPrint.DocumentName = "Haushaltsbuch_Auswertung_"
                End Select
                ' The document name ends with today's date as year, two-digit month and two-digit
                ' day, giving eight digits after the language prefix.
                pdcMainPrint.DocumentName = pdcMainPrint.DocumentName & Today.Year & Format(Today.Month, "00") & Format(Today.Day, "00")

                pdlMainPrint.Document = pdcMainPrint
                ' Printing starts only when the dialog is confirmed; the form closes in both
                ' cases, which also stores the options.
                If pdlMainPrint.ShowDialog = DialogResult.OK Then
                    pdcMainPrint.Print()
                End If
                Me.Close()
            Else
                Select Case MainOptions.Language
                    Case "Deutsch"
                        MsgBox("Es sind keine Daten für den Ausdruck vorhanden.", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("There is no data for the print out!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "Espanol"
                        MsgBox("No hay datos para imprimir!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        MsgBox("There is no data for the print out!", MsgBoxStyle.OkOnly, MsgTitle)
                End Select
            End If
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    MsgBox("Bitte wӓhlen Sie mindestens eine Druckoption aus!", MsgBoxStyle.OkOnly, MsgTitle)
                Case "English"
                    MsgBox("Please select at least one print item!", MsgBoxStyle.OkOnly, MsgTitle)
                Case "Espanol"
                    MsgBox("Favor seleccionar al menos un elemento!", MsgBoxStyle.OkOnly, MsgTitle)
                Case Else
                    MsgBox("Please select at least one print item!", MsgBoxStyle.OkOnly, MsgTitle)
            End Select
        End If
    End Sub

#End Region

    '*****************************************************************************************************************************************************
#Region "Privater Subs"

    ''' <summary>
    ''' Sets every caption for German or English; Spanish and any other language value get the
    ''' English texts.
    ''' </summary>
    Private Sub SetLanguagePrintMain()

        Select Case MainOptions.Language

            Case "Deutsch"

                Me.Text = "Drucken..."

                btnPrint.Text = "Drucken"
                btnCancel.Text = "Abbrechen"
                lblTimeFrame.Text = "Zeitraum"
                ' Items are cleared before adding so repeated calls do not duplicate them; in
                ' every language index 0 is month, 1 year, 2 all data and 3 user defined.
                cmbTimeFrame.Items.Clear()
                cmbTimeFrame.Items.Add("Gewӓhlter Monat")
                cmbTimeFrame.Items.Add("Gewӓhltes Jahr")
                cmbTimeFrame.Items.Add("Alle Daten")
                cmbTimeFrame.Items.Add("Benutzerdefiniert")
                grpTables.Text = "Tabellen..."
                chkTableSummary.Text = "Zusammenfassung"
                chkTableAllItems.Text = "Gesamtaufstellung"
                grpCharts.Text = "Diagramme..."
                chkChartOverview.Text = "Übersicht"
                rdbChartTotalOverv.Text = "Gesamtübersicht"
                rdbChartMonthlyDistr.Text = "Monatliche Aufteilung"
                chkChartDistribution.Text = "Verteilung Einnahmen/Ausgaben"
                rdbChartPie.Text = "Torte"
                rdbChartColumn.Text = "Sӓule"
                chkChartDevelopment.Text = "Entwicklung"

            Case "English"

                Me.Text = "Print..."

                btnPrint.Text = "Print"
                btnCancel.Text = "Cancel"
                lblTimeFrame.Text = "Timeframe"
                cmbTimeFrame.Items.Clear()
                cmbTimeFrame.Items.Add("Selected Month")
                cmbTimeFrame.Items.Add("Selected Year")
                cmbTimeFrame.Items.Add("All Data")
                cmbTimeFrame.Items.Add("User Defined")
                grpTables.Text = "Tables..."
                chkTableSummary.Text = "Summary"
                chkTableAllItems.Text = "All Items"
                grpCharts.Text = "Charts..."
                chkChartOverview.Text = "Overview"
                rdbChartTotalOverv.Text = "Total Overview"
                rdbChartMonthlyDistr.Text = "Monthly Distribution"
                chkChartDistribution.Text = "Distribution Income/Expenses"
                rdbChartPie.Text = "Pie"
                rdbChartColumn.Text = "Column"
                chkChartDevelopment.Text = "Development"

            Case Else

                Me.Text = "Print..."

                btnPrint.Text = "Print"
                btnCancel.Text = "Cancel"
                lblTimeFrame.Text = "Timeframe"
                cmbTimeFrame.Items.Clear()
                cmbTimeFrame.Items.Add("Selected Month")
                cmbTimeFrame.Items.Add("Selected Year")
                cmbTimeFrame.Items.Add("All Data")
                cmbTimeFrame.Items.Add("User Defined")
                grpTables.Text = "Tables..."
                chkTableSummary.Text = "Summary"
                chkTableAllItems.Text = "All Items"
                grpCharts.Text = "Charts..."
                chkChartOverview.Text = "Overview"
                rdbChartTotalOverv.Text = "Total Overview"
                rdbChartMonthlyDistr.Text = "Monthly Distribution"
                chkChartDistribution.Text = "Distribution Income/Expenses"
                rdbChartPie.Text = "Pie"
                rdbChartColumn.Text = "Column"
                chkChartDevelopment.Text = "Development"

        End Select
    End Sub

    ''' <summary>
    ''' Called once per printed page. It rebuilds the geometry from scratch, draws the header bar
    ''' with the date range and the page number, then walks the five parts; each part continues
    ''' where the previous page stopped through the shared cursor fields, and HasMorePages stays
    ''' True until every part reports finished.
    ''' </summary>
    Private Sub pdcMainPrint_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdcMainPrint.PrintPage

        Dim helper As Single
        Dim BorderPen As New Pen(Color.Black)
        Dim PrintCompleteText As String = ""

        ' Paper size and margins come from DefaultPageSettings in hundredths of an inch, the unit
        ' the printing Graphics uses by default.
        PrintWidth = pdcMainPrint.DefaultPageSettings.PaperSize.Width
        PrintHeight = pdcMainPrint.DefaultPageSettings.PaperSize.Height
        PrintBorderLeft = pdcMainPrint.DefaultPageSettings.Margins.Left
        PrintBorderRight = pdcMainPrint.DefaultPageSettings.Margins.Right
        PrintBorderTop = pdcMainPrint.DefaultPageSettings.Margins.Top
        PrintBorderBottom = pdcMainPrint.DefaultPageSettings.Margins.Bottom

        ' PaperSize reports portrait dimensions, so they are swapped for landscape; an A4 sheet of
        ' 827 by 1169 becomes 1169 wide and 827 high.
        If pdcMainPrint.DefaultPageSettings.Landscape = True Then
            helper = PrintWidth
            PrintWidth = PrintHeight
            PrintHeight = helper
        End If

        ' If an X in the bold font measures 16 units high, the bold line step becomes 19.2 units.
        PrintLineSpacingNormal_Bold = RelLineSpacing * e.Graphics.MeasureString("X", PrintFont_Bold).Height
        PrintLineSpacingNormal = RelLineSpacing * e.Graphics.MeasureString("X", PrintFont).Height

        PrintFrame_Head.X = PrintBorderLeft
        PrintFrame_Head.Y = PrintBorderTop
        PrintFrame_Head.Width = PrintWidth - PrintBorderLeft - PrintBorderRight
        ' The header bar spans the width between the margins and is 1.3 times the height of the
        ' big bold font.
        PrintFrame_Head.Height = e.Graphics.MeasureString("X", PrintFontBig_Bold).Height * RelHeadHeight

        PrintFrame_Overview.X = PrintBorderLeft
        PrintFrame_Overview.Y = PrintFrame_Head.Bottom
        PrintFrame_Overview.Width = PrintFrame_Head.Width
        ' Seven bold lines give room for Print_OverView's half-line top padding, four value rows,
        ' a rule and the result row.
        PrintFrame_Overview.Height = PrintLineSpacingNormal_Bold * 7

        PrintFrame_TablePage1.X = PrintBorderLeft
        PrintFrame_TablePage1.Y = PrintFrame_Overview.Bottom + PrintHeight * 0.02
        PrintFrame_TablePage1.Width = PrintFrame_Head.Width
        ' Both table frames end at the same bottom edge, 5 percent of the page height above the
        ' bottom margin: the first-page frame starts 2 percent of the page height below the
        ' overview box, the later-page frame 2 percent below the header, and each height is
        ' computed so that top plus height reaches that edge, apart from rounding.
        PrintFrame_TablePage1.Height = PrintHeight - PrintFrame_Overview.Bottom - PrintHeight * 0.02 - PrintBorderBottom - PrintHeight * 0.05

        PrintFrame_TablePageX.X = PrintBorderLeft
        PrintFrame_TablePageX.Y = PrintFrame_Head.Bottom + PrintHeight * 0.02
        PrintFrame_TablePageX.Width = PrintFrame_Head.Width
        ' The later-page frame drives every page-break test, the chart sizes and the page number
        ' position, also on the first page.
        PrintFrame_TablePageX.Height = PrintHeight - PrintBorderTop - PrintFrame_Head.Height - PrintHeight * 0.02 - PrintBorderBottom - PrintHeight * 0.05

        PrintColumnWidth(0) = PrintFrame_TablePageX.Width * 0.25
        PrintColumnWidth(1) = PrintFrame_TablePageX.Width * 0.25
        PrintColumnWidth(2) = PrintFrame_TablePageX.Width * 0.2
        PrintColumnWidth(3) = PrintFrame_TablePageX.Width * 0.15
        PrintColumnWidth(4) = PrintFrame_TablePageX.Width * 0.15

        TabName_Deutsch(0) = "Einnahmen"
        TabName_Deutsch(1) = "Fixe Ausgaben"
        TabName_Deutsch(2) = "Variable Ausgaben"
        TabName_English(0) = "Income"
        TabName_English(1) = "Fixed Expenses"
        TabName_English(2) = "Variable Expenses"
        TabName_Espanol(0) = "Ingresos"
        TabName_Espanol(1) = "Gastos fijos"
        TabName_Espanol(2) = "Gastos variables"

        'Drucke Überschrift ***************************************************************************
        e.Graphics.FillRectangle(Brushes.LightGray, PrintFrame_Head)
        e.Graphics.DrawRectangle(BorderPen, PrintFrame_Head)

        ' The title joins StartDate and EndDate through Visual Basic's default date-to-text
        ' conversion; the page number sits 2 percent of the page height below the table frame,
        ' inside the 5 percent band kept free above the bottom margin.
        Select Case MainOptions.Language
            Case "Deutsch"
                PrintCompleteText = "Zusammenfassung für " & StartDate & " - " & EndDate
                e.Graphics.DrawString("Seite " & Page + 1, PrintFontSmall, Brushes.Black, PrintBorderLeft, PrintFrame_TablePageX.Bottom + 0.02 * PrintHeight)
            Case "English"
                PrintCompleteText = "Overview of " & StartDate & " - " & EndDate
                e.Graphics.DrawString("Page " & Page + 1, PrintFontSmall, Brushes.Black, PrintBorderLeft, PrintFrame_TablePageX.Bottom + 0.02 * PrintHeight)
            Case "Espanol"
                PrintCompleteText = "Vista general de " & StartDate & " - " & EndDate
                e.Graphics.DrawString("Página " & Page + 1, PrintFontSmall, Brushes.Black, PrintBorderLeft, PrintFrame_TablePageX.Bottom + 0.02 * PrintHeight)
            Case Else
                PrintCompleteText = "Overview of " & StartDate & " - " & EndDate
                e.Graphics.DrawString("Seite " & Page + 1, PrintFontSmall, Brushes.Black, PrintBorderLeft, PrintFrame_TablePageX.Bottom + 0.02 * PrintHeight)
        End Select

        ' Centering: bar left plus half the bar width minus half the text width, and bar top plus
        ' half the bar height minus half the height of an X.
        e.Graphics.DrawString(PrintCompleteText, PrintFontBig_Bold, Brushes.Black, PrintFrame_Head.Left + PrintFrame_Head.Width / 2 - e.Graphics.MeasureString(PrintCompleteText, PrintFontBig_Bold).Width / 2,
                              PrintFrame_Head.Top + PrintFrame_Head.Height / 2 - e.Graphics.MeasureString("X", PrintFontBig_Bold).Height / 2)

        ' The overview box appears only on the first page; later pages start their content
        ' directly under the header.
        If Page = 0 Then Print_OverView(e.Graphics)

        'Print New Table in Bulk ----------------------------------------------------------------------------------------------------------------------
        If chkTableSummary.Checked = True Then
            ' A part runs only when all earlier parts are finished, so parts print strictly in
            ' this order. A flag set True during this call lets the next part start on the same
            ' page, continuing at the Y_Start the finished part left behind.
            If PartPrintFinished_TabSummary = False Then
                Print_TabSummary(e.Graphics, PartPrintFinished_TabSummary)
            End If
        Else
            ' An unchecked part counts as finished so it does not block the parts after it.
            PartPrintFinished_TabSummary = True
        End If
        If chkTableAllItems.Checked = True Then
            If PartPrintFinished_TabSummary = True And PartPrintFinished_TabTotal = False Then
                Print_TabTotal(e.Graphics, PartPrintFinished_TabTotal)
            End If
        Else
            PartPrintFinished_TabTotal = True
        End If

        'print New Chart in bulk ----------------------------------------------------------------------------------------------------------------------
        If chkChartOverview.Checked = True Then
            If PartPrintFinished_TabSummary = True And PartPrintFinished_TabTotal = True And PartPrintFinished_GraphOverv = False Then
                ' Only one of the two overview charts is printed, chosen by the radio buttons;
                ' both report through the same flag.
                If rdbChartTotalOverv.Checked = True Then
                    Print_GraphOverview(e.Graphics, PartPrintFinished_GraphOverv)
                Else
                    Print_GraphOverviewMonthly(e.Graphics, PartPrintFinished_GraphOverv)
                End If
            End If
        Else
            PartPrintFinished_GraphOverv = True
        End If
        If chkChartDistribution.Checked = True Then
            If PartPrintFinished_TabSummary = True And PartPrintFinished_TabTotal = True And PartPrintFinished_GraphOverv = True And PartPrintFinished_GraphDistr = False Then
                Print_GraphDistribution(e.Graphics, PartPrintFinished_GraphDistr)
            End If
        Else
            PartPrintFinished_GraphDistr = True
        End If
        If chkChartDevelopment.Checked = True Then
            If PartPrintFinished_TabSummary = True And PartPrintFinished_TabTotal = True And PartPrintFinished_GraphOverv = True And PartPrintFinished_GraphDistr = True And PartPrintFinished_GraphDev = False Then
                Print_GraphDevelopment(e.Graphics, PartPrintFinished_GraphDev)
            End If
        Else
            PartPrintFinished_GraphDev = True
        End If

        'reset Printing ----------------------------------------------------------------------------------------------------------------------
        If PartPrintFinished_TabSummary = True And PartPrintFinished_TabTotal = True And PartPrintFinished_GraphOverv = True And PartPrintFinished_GraphDistr = True And PartPrintFinished_GraphDev = True Then
            ' All parts done: no more pages, and Page returns to 0 so a later print starts with
            ' the overview again.
            e.HasMorePages = False
            Page = 0
        Else
            ' The unfinished part has already moved Y_Start to where the next page must continue
            ' before returning.
            e.HasMorePages = True
            Page = Page + 1
        End If
        ' Only this local pen is disposed; the fonts are fields reused on every page.
        BorderPen.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the overview box: income and total expenses in bold, fixed and variable expenses
    ''' indented beneath them, a rule, then profit or loss. Amounts are right-aligned on the line at
    ''' 80 percent of the box width by subtracting their measured width, and the currency name
    ''' starts at 85 percent. With income 2500, fixed 1200 and variable 800 the total is 2000.00 and
    ''' the result row shows 500.00 as profit in black; with variable 1500 it shows -200.00 as loss
    ''' in red.
    ''' </summary>
    Private Sub Print_OverView(ByRef Graphic As System.Drawing.Graphics)

        Dim BorderPen As New Pen(Color.Black)
        Dim PrintTitles(6) As String
        ' These locals hide the shared X_Start and Y_Start fields, so drawing the box leaves the
        ' table cursor untouched.
        Dim X_Start, Y_Start As Single

        Graphic.DrawRectangle(BorderPen, PrintFrame_Overview)

        ' Labels start 2 percent of the page width inside the box, half a bold line below its top.
        X_Start = PrintFrame_Overview.Left + PrintWidth * 0.02
        Y_Start = PrintFrame_Overview.Top + PrintLineSpacingNormal_Bold * 0.5

        Select Case MainOptions.Language
            Case "Deutsch"
                PrintTitles(0) = "Einnahmen"
                PrintTitles(1) = "Summe Ausgaben"
                PrintTitles(2) = "Fixe Ausg."
                PrintTitles(3) = "Variable Ausg."
                PrintTitles(4) = "Fehlbetrag"
                PrintTitles(5) = "Überschuss"
                PrintTitles(6) = "Fehler"
            Case "English"
                PrintTitles(0) = "Income"
                PrintTitles(1) = "Total Expenses"
                PrintTitles(2) = "Fixed Exp."
                PrintTitles(3) = "Variable Exp."
                PrintTitles(4) = "Loss"
                PrintTitles(5) = "Profit"
                PrintTitles(6) = "Error"
            Case "Espanol"
                PrintTitles(0) = "Ingresos"
                PrintTitles(1) = "Total gastos"
                PrintTitles(2) = "Gastos fijos"
                PrintTitles(3) = "Gastos variables"
                PrintTitles(4) = "Pérdidas"
                PrintTitles(5) = "Ganancias"
                PrintTitles(6) = "Error"
            Case Else
                PrintTitles(0) = "Income"
                PrintTitles(1) = "Total Expenses"
                PrintTitles(2) = "Fixed Exp."
                PrintTitles(3) = "Variable Exp."
                PrintTitles(4) = "Loss"
                PrintTitles(5) = "Profit"
                PrintTitles(6) = "Error"
        End Select

        Graphic.DrawString(PrintTitles(0), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)

        ' Any total of -1 or less is shown as the error title instead of a number.
        If EvalSumInc > -1 Then
            X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(Format(EvalSumInc, "0.00"), PrintFont_Bold).Width
            Graphic.DrawString(Format(EvalSumInc, "0.00"), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
        Else
            X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(PrintTitles(6), PrintFont_Bold).Width
            Graphic.DrawString(PrintTitles(6), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
        End If
        X_Start = PrintFrame_Overview.Left + 0.85 * PrintFrame_Overview.Width
        Graphic.DrawString(MainOptions.DefCurr.Name, PrintFont_Bold, Brushes.Black, X_Start, Y_Start)

        X_Start = PrintFrame_Overview.Left + PrintWidth * 0.02
        Y_Start = Y_Start + PrintLineSpacingNormal_Bold
        Graphic.DrawString(PrintTitles(1), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
        ' The total row needs both expense sums above -1; otherwise it shows the error title.
        If EvalSumExpFix > -1 And EvalSumExpVar > -1 Then
            X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(Format(EvalSumExpFix + EvalSumExpVar, "0.00"), PrintFont_Bold).Width
            Graphic.DrawString(Format(EvalSumExpFix + EvalSumExpVar, "0.00"), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
        Else
            X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(PrintTitles(6), PrintFont_Bold).Width
            Graphic.DrawString(PrintTitles(6), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
        End If
        X_Start = PrintFrame_Overview.Left + 0.85 * PrintFrame_Overview.Width
        Graphic.DrawString(MainOptions.DefCurr.Name, PrintFont_Bold, Brushes.Black, X_Start, Y_Start)

        ' Sub-rows are indented 4 percent of the page width instead of 2 to set them under the
        ' total.
        X_Start = PrintFrame_Overview.Left + PrintWidth * 0.04
        Y_Start = Y_Start + PrintLineSpacingNormal_Bold
        Graphic.DrawString(PrintTitles(2), PrintFont, Brushes.Black, X_Start, Y_Start)
        If EvalSumExpFix > -1 Then
            X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(Format(EvalSumExpFix, "0.00"), PrintFont).Width
            Graphic.DrawString(Format(EvalSumExpFix, "0.00"), PrintFont, Brushes.Black, X_Start, Y_Start)
        Else
            X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(PrintTitles(6), PrintFont).Width
            Graphic.DrawString(PrintTitles(6), PrintFont, Brushes.Black, X_Start, Y_Start)
        End If
        X_Start = PrintFrame_Overview.Left + 0.85 * PrintFrame_Overview.Width
        Graphic.DrawString(MainOptions.DefCurr.Name, PrintFont, Brushes.Black, X_Start, Y_Start)

        X_Start = PrintFrame_Overview.Left + PrintWidth * 0.04
        Y_Start = Y_Start + PrintLineSpacingNormal_Bold
        Graphic.DrawString(PrintTitles(3), PrintFont, Brushes.Black, X_Start, Y_Start)
        If EvalSumExpVar > -1 Then
            X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(Format(EvalSumExpVar, "0.00"), PrintFont).Width
            Graphic.DrawString(Format(EvalSumExpVar, "0.00"), PrintFont, Brushes.Black, X_Start, Y_Start)
        Else
            X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(PrintTitles(6), PrintFont).Width
            Graphic.DrawString(PrintTitles(6), PrintFont, Brushes.Black, X_Start, Y_Start)
        End If
        X_Start = PrintFrame_Overview.Left + 0.85 * PrintFrame_Overview.Width
        Graphic.DrawString(MainOptions.DefCurr.Name, PrintFont, Brushes.Black, X_Start, Y_Start)

        X_Start = PrintFrame_Overview.Left + PrintWidth * 0.02
        Y_Start = Y_Start + PrintLineSpacingNormal_Bold
        ' A rule across the box, 2 percent of the page width in from each side, separates the
        ' components from the result.
        Graphic.DrawLine(BorderPen, X_Start, Y_Start, CSng(PrintFrame_Overview.Right - PrintWidth * 0.02), Y_Start)

        X_Start = PrintFrame_Overview.Left + PrintWidth * 0.02
        Y_Start = Y_Start + PrintLineSpacingNormal_Bold
        ' The result needs all three sums above -1; a difference of exactly zero counts as profit.
        If EvalSumInc > -1 And EvalSumExpFix > -1 And EvalSumExpVar > -1 Then
            If EvalSumInc - (EvalSumExpFix + EvalSumExpVar) >= 0 Then
                Graphic.DrawString(PrintTitles(5), PrintFont, Brushes.Black, X_Start, Y_Start)
                X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(Format(EvalSumInc - (EvalSumExpFix + EvalSumExpVar), "0.00"), PrintFont_Bold).Width
                Graphic.DrawString(Format(EvalSumInc - (EvalSumExpFix + EvalSumExpVar), "0.00"), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
            Else
                Graphic.DrawString(PrintTitles(4), PrintFont, Brushes.Black, X_Start, Y_Start)
                X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(Format(EvalSumInc - (EvalSumExpFix + EvalSumExpVar), "0.00"), PrintFont_Bold).Width
                Graphic.DrawString(Format(EvalSumInc - (EvalSumExpFix + EvalSumExpVar), "0.00"), PrintFont_Bold, Brushes.Red, X_Start, Y_Start)
            End If
        Else
            X_Start = PrintFrame_Overview.Left + 0.8 * PrintFrame_Overview.Width - Graphic.MeasureString(PrintTitles(6), PrintFont).Width
            Graphic.DrawString(PrintTitles(6), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
        End If
        X_Start = PrintFrame_Overview.Left + 0.85 * PrintFrame_Overview.Width
        Graphic.DrawString(MainOptions.DefCurr.Name, PrintFont_Bold, Brushes.Black, X_Start, Y_Start)

    End Sub

    ''' <summary>
    ''' Prints each category's names and amounts under a category title, resuming across pages
    ''' through Index_Tab and Index_Row. Finished is set False whenever the method stops for lack of
    ''' space, with Y_Start already moved to the next page's start; it becomes True once the last
    ''' category is done, and the indices return to 0.
    ''' </summary>
    Private Sub Print_TabSummary(ByRef Graphic As System.Drawing.Graphics, ByRef Finished As Boolean)

        Dim BorderPen As New Pen(Color.Black)
        Dim i As Integer = 0
        Dim SumTmpName(0) As String
        Dim SumTmpAmount(0) As Single
        Dim MaxY As Single

        ' On the first page the section header bar is drawn at the top of the first-page table
        ' frame and the indices start fresh; later pages resume at the Y_Start set when the
        ' previous page stopped.
        If Page = 0 Then

            Y_Start = PrintFrame_TablePage1.Top
            Graphic.FillRectangle(Brushes.LightGray, PrintBorderLeft, Y_Start, PrintFrame_Head.Width, PrintLineSpacingNormal_Bold * RelHeadHeight)
            Graphic.DrawRectangle(BorderPen, PrintBorderLeft, Y_Start, PrintFrame_Head.Width, PrintLineSpacingNormal_Bold * RelHeadHeight)

            ' Moves Y_Start so the section title is vertically centered in the header bar.
            Y_Start = Y_Start + PrintLineSpacingNormal_Bold * RelHeadHeight / 2 - Graphic.MeasureString("X", PrintFont_Bold).Height / 2

            Select Case MainOptions.Language
                Case "Deutsch"
                    Graphic.DrawString("Übersicht der Kategorien", PrintFont_Bold, Brushes.Black, PrintFrame_TablePage1.Left, Y_Start)
                Case "English"
                    Graphic.DrawString("Overview of categories", PrintFont_Bold, Brushes.Black, PrintFrame_TablePage1.Left, Y_Start)
                Case "Espanol"
                    Graphic.DrawString("Vista general de categorías", PrintFont_Bold, Brushes.Black, PrintFrame_TablePage1.Left, Y_Start)
                Case Else
                    Graphic.DrawString("Overview of categories", PrintFont_Bold, Brushes.Black, PrintFrame_TablePage1.Left, Y_Start)
            End Select

            ' First row position: below the header bar plus half a bold line.
            Y_Start = PrintFrame_TablePage1.Top + PrintLineSpacingNormal_Bold * RelHeadHeight + 0.5 * PrintLineSpacingNormal_Bold
            Index_Row = 0 : Index_Tab = 0
        End If
        ' Names are indented 2 percent of the page width; amount and currency positions come from
        ' the first-page frame, which has the same left edge and width.
        X_Start = PrintFrame_TablePageX.Left + PrintWidth * 0.02
        While Index_Tab <= 2
            If Index_Row = 0 Then
                ' Titles are drawn only at the start of a category (Index_Row 0), so a category
                ' continued on a new page gets no repeated title; after the first category a blank
                ' bold line separates them.
                If Index_Tab > 0 Then Y_Start = Y_Start + PrintLineSpacingNormal_Bold
                ' MaxY keeps room for the title, its line step, the quarter-line gap under the
                ' rule and one regular row, so a title is never left alone at the page bottom.
                ' With a bold X of 16, bold step 19.2 and a regular X of 14, the title must start
                ' at least 54 units above the frame bottom.
                MaxY = PrintFrame_TablePageX.Bottom - (Graphic.MeasureString("X", PrintFont_Bold).Height + PrintLineSpacingNormal_Bold + PrintLineSpacingNormal_Bold * 0.25 + Graphic.MeasureString("X", PrintFont).Height)
                If Y_Start > MaxY Then
                    Finished = False
                    Y_Start = PrintFrame_TablePageX.Top + 0.5 * PrintLineSpacingNormal_Bold
                    Exit Sub
                End If
                Select Case MainOptions.Language
                    Case "Deutsch"
                        Graphic.DrawString(TabName_Deutsch(Index_Tab), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
                    Case "English"
                        Graphic.DrawString(TabName_English(Index_Tab), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
                    Case "Espanol"
                        Graphic.DrawString(TabName_Espanol(Index_Tab), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
                    Case Else
                        Graphic.DrawString(TabName_English(Index_Tab), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
                End Select

                Y_Start = Y_Start + PrintLineSpacingNormal_Bold
                Graphic.DrawLine(Pens.Gray, X_Start, Y_Start, CSng(PrintFrame_Overview.Right - PrintWidth * 0.02), Y_Start)
                Y_Start = Y_Start + PrintLineSpacingNormal_Bold * 0.25
            End If

            ' ReDim resets both arrays to one element, so a missing category, or one whose names
            ' and amounts differ in length, leaves a single amount of 0 and is skipped below.
            ReDim SumTmpName(0)
            ReDim SumTmpAmount(0)
            Select Case Index_Tab
                Case 0
                    If Not IsNothing(Sum_NameInc) Then
                        If UBound(Sum_NameInc) = UBound(Sum_AmountInc) Then
                            For i = 0 To UBound(Sum_NameInc)
                                ' Both temporary arrays grow together by one element per item,
                                ' keeping names and amounts aligned by index.
                                ReDim Preserve SumTmpName(i), SumTmpAmount(i)
                                SumTmpName(i) = Sum_NameInc(i)
                                SumTmpAmount(i) = Sum_AmountInc(i)
                            Next i
                        End If
                    End If
                Case 1
                    If Not IsNothing(Sum_NameExpFix) Then
                        If UBound(Sum_NameExpFix) = UBound(Sum_AmountExpFix) Then

                            For i = 0 To UBound(Sum_NameExpFix)
                                ReDim Preserve SumTmpName(i), SumTmpAmount(i)
                                SumTmpName(i) = Sum_NameExpFix(i)
                                SumTmpAmount(i) = Sum_AmountExpFix(i)
                            Next i
                        End If
                    End If
                Case 2
                    If Not IsNothing(Sum_NameExpVar) Then
                        If UBound(Sum_NameExpVar) = UBound(Sum_AmountExpVar) Then
                            For i = 0 To UBound(Sum_NameExpVar)
                                ReDim Preserve SumTmpName(i), SumTmpAmount(i)
                                SumTmpName(i) = Sum_NameExpVar(i)
                                SumTmpAmount(i) = Sum_AmountExpVar(i)
                            Next i
                        End If
                    End If
                Case Else
                    Exit Sub
            End Select

            ' Rows print only when the first amount is above 0; otherwise the category advances
            ' with just its title shown.
            If SumTmpAmount(0) > 0 Then
                While Index_Row <= UBound(SumTmpName)
                    Graphic.DrawString(SumTmpName(Index_Row), PrintFont, Brushes.Black, X_Start, Y_Start)
                    ' A white block over the right half of the frame hides any part of a long name
                    ' that reaches the amount column before the amount is drawn.
                    Graphic.FillRectangle(Brushes.White, CSng(PrintFrame_TablePage1.Right - PrintFrame_TablePage1.Width / 2), Y_Start, CSng(PrintFrame_TablePage1.Width / 2), Graphic.MeasureString("X", PrintFont).Height)
                    Graphic.DrawString(Format(SumTmpAmount(Index_Row), "0.00"), PrintFont, Brushes.Black, PrintFrame_TablePage1.Left + 0.8 * PrintFrame_TablePage1.Width - Graphic.MeasureString(Format(SumTmpAmount(Index_Row), "0.00"), PrintFont).Width, Y_Start)
                    Graphic.DrawString(MainOptions.DefCurr.Name, PrintFont, Brushes.Black, PrintFrame_TablePage1.Left + 0.85 * PrintFrame_TablePage1.Width, Y_Start)
                    Y_Start = Y_Start + PrintLineSpacingNormal
                    ' After each row the next position is tested: when less than one regular text
                    ' height remains above the frame bottom, the page ends. Index_Row is advanced
                    ' first so the next page starts with the following row; if that row lies past
                    ' the end of a category other than the last, the next call finds the row loop
                    ' empty and moves on.
                    If Y_Start >= PrintFrame_TablePageX.Bottom - Graphic.MeasureString("X", PrintFont).Height Then
                        Index_Row = Index_Row + 1
                        ' On the last category, a page that fills exactly at its last row finishes
                        ' the part here and resets the indices.
                        If Index_Tab = 2 Then
                            If Index_Row <= UBound(SumTmpName) Then
                                Finished = False
                                Y_Start = PrintFrame_TablePageX.Top + 0.5 * PrintLineSpacingNormal_Bold
                            Else
                                Finished = True
                                Index_Row = 0 : Index_Tab = 0
                            End If
                        Else
                            Finished = False
                            Y_Start = PrintFrame_TablePageX.Top + 0.5 * PrintLineSpacingNormal_Bold
                        End If
                        Exit Sub
                    Else
                        Index_Row = Index_Row + 1
                    End If
                End While
                ' Category done: the next one starts at row 0 and gets its title.
                Index_Tab = Index_Tab + 1
                Index_Row = 0
            Else
                Index_Tab = Index_Tab + 1
                Index_Row = 0
            End If
        End While
        Finished = True
        Index_Row = 0 : Index_Tab = 0
    End Sub

    ''' <summary>
    ''' Lists every row of the three evaluation tables under a section header and per-category
    ''' titles, with the same resumable Index_Tab and Index_Row scheme as the summary table. Column
    ''' 1 is drawn at the left, column 2 (only when not empty) and column 3 in the next two column
    ''' slots, column 4 as an amount right-aligned at 80 percent of the width, and column 5 at 85
    ''' percent.
    ''' </summary>
    Private Sub Print_TabTotal(ByRef Graphic As System.Drawing.Graphics, ByRef Finished As Boolean)
        Dim ArrayData(2) As DataView
        Dim BorderPen As New Pen(Color.Black)
        Dim Date_Tmp As Date
        Dim MaxY, EndY As Single

        ' The section header is drawn only on a fresh start with both indices at 0; a continuation
        ' on a later page skips it.
        If Index_Row = 0 And Index_Tab = 0 Then
            ' Without the summary table the list starts at the top of the first-page frame;
            ' otherwise one bold line below where the summary ended.
            If chkTableSummary.Checked = False Then
                Y_Start = PrintFrame_TablePage1.Top
            Else
                Y_Start = Y_Start + PrintLineSpacingNormal_Bold
            End If

            ' Room needed for the header bar, half a line, a category title with its rule and one
            ' row; if it does not fit, the header moves to the next page.
            MaxY = PrintFrame_TablePageX.Bottom - (Graphic.MeasureString("X", PrintFont).Height + PrintLineSpacingNormal_Bold * 0.25 + PrintLineSpacingNormal_Bold + Graphic.MeasureString("X", PrintFont_Bold).Height + PrintLineSpacingNormal_Bold * 0.5 + PrintLineSpacingNormal_Bold * RelHeadHeight)
            If Y_Start > MaxY Then
                Finished = False
                ' Set one bold line above the later-page frame top; with the summary table
                ' checked, the next call adds that line back and lands exactly on the frame top.
                Y_Start = PrintFrame_TablePageX.Top - PrintLineSpacingNormal_Bold
                Exit Sub
            Else
                ' EndY is a second estimate of where the content after the header would begin; the
                ' header is drawn only when that also stays within MaxY.
                EndY = Y_Start + PrintLineSpacingNormal_Bold * RelHeadHeight + Graphic.MeasureString("X", PrintFont_Bold).Height / 2 - PrintLineSpacingNormal_Bold * RelHeadHeight / 2 + PrintLineSpacingNormal_Bold * RelHeadHeight + PrintLineSpacingNormal_Bold * 0.5 + PrintLineSpacingNormal_Bold
                If EndY <= MaxY Then
                    Graphic.FillRectangle(Brushes.LightGray, PrintBorderLeft, Y_Start, PrintFrame_Head.Width, PrintLineSpacingNormal_Bold * RelHeadHeight)
                    Graphic.DrawRectangle(BorderPen, PrintBorderLeft, Y_Start, PrintFrame_Head.Width, PrintLineSpacingNormal_Bold * RelHeadHeight)
                    Y_Start = Y_Start + PrintLineSpacingNormal_Bold * RelHeadHeight / 2 - Graphic.MeasureString("X", PrintFont_Bold).Height / 2

                    Select Case MainOptions.Language
                        Case "Deutsch"
                            Graphic.DrawString("Gesamtauflistung der Einnahmen und Ausgaben", PrintFont_Bold, Brushes.Black, PrintFrame_TablePage1.Left, Y_Start)
                        Case "English"
                            Graphic.DrawString("Overallview of income and expenses", PrintFont_Bold, Brushes.Black, PrintFrame_TablePage1.Left, Y_Start)
                        Case Else
                            Graphic.DrawString("Overallview of income and expenses", PrintFont_Bold, Brushes.Black, PrintFrame_TablePage1.Left, Y_Start)
                    End Select

                    ' Steps from the centered text line back to the bar's bottom edge and adds
                    ' half a bold line: text top plus half an X height minus half the bar height
                    ' plus the bar height equals bar top plus bar height.
                    Y_Start = Y_Start + Graphic.MeasureString("X", PrintFont_Bold).Height / 2 - PrintLineSpacingNormal_Bold * RelHeadHeight / 2 + PrintLineSpacingNormal_Bold * RelHeadHeight + PrintLineSpacingNormal_Bold * 0.5
                Else
                    Finished = False
                    Y_Start = PrintFrame_TablePageX.Top - PrintLineSpacingNormal_Bold
                    Exit Sub
                End If
            End If
        End If


        ' The views are rebuilt on every call over the same tables, so the row order stays the
        ' same from page to page as long as the grid sorting does.
        ArrayData(0) = New DataView(Me.TableViewEvalInc)
        ArrayData(1) = New DataView(Me.TableViewEvalExpFix)
        ArrayData(2) = New DataView(Me.TableViewEvalExpVar)

        ' Each view sorts by the column currently sorted in the matching grid of the main form.
        ' When a grid has no sorted column, SortedColumn is Nothing and the exception is
        ' swallowed, leaving that view and any later ones unsorted.
        Try
            ArrayData(0).Sort = FormMain.dgvIncome.SortedColumn.Name
            ArrayData(1).Sort = FormMain.dgvExpFix.SortedColumn.Name
            ArrayData(2).Sort = FormMain.dgvExpVar.SortedColumn.Name
        Catch ex As Exception

        End Try

        X_Start = PrintFrame_TablePageX.Left + PrintWidth * 0.02

        While Index_Tab <= 2
            If Index_Row = 0 Then
                ' Category titles and the room test follow the summary table; MaxY keeps space for
                ' a title, its rule gap and one row.
                If Index_Tab > 0 Then Y_Start = Y_Start + PrintLineSpacingNormal_Bold
                MaxY = PrintFrame_TablePageX.Bottom - (Graphic.MeasureString("X", PrintFont).Height + PrintLineSpacingNormal_Bold * 0.25 + PrintLineSpacingNormal_Bold + Graphic.MeasureString("X", PrintFont_Bold).Height + PrintLineSpacingNormal_Bold * 0.5)
                If Y_Start > MaxY Then
                    Finished = False
                    Y_Start = PrintFrame_TablePageX.Top + 0.5 * PrintLineSpacingNormal_Bold
                    Exit Sub
                End If

                Select Case MainOptions.Language
                    Case "Deutsch"
                        Graphic.DrawString(TabName_Deutsch(Index_Tab), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
                    Case "English"
                        Graphic.DrawString(TabName_English(Index_Tab), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
                    Case Else
                        Graphic.DrawString(TabName_English(Index_Tab), PrintFont_Bold, Brushes.Black, X_Start, Y_Start)
                End Select

                Y_Start = Y_Start + PrintLineSpacingNormal_Bold
                Graphic.DrawLine(Pens.Gray, X_Start, Y_Start, CSng(PrintFrame_Overview.Right - PrintWidth * 0.02), Y_Start)
                Y_Start = Y_Start + PrintLineSpacingNormal_Bold * 0.25
            End If

            ' An empty category prints only its title and the loop moves to the next one.
            If ArrayData(Index_Tab).Count > 0 Then
                While Index_Row <= ArrayData(Index_Tab).Count - 1
                    Graphic.DrawString(ArrayData(Index_Tab)(Index_Row).Item(1), PrintFont, Brushes.Black, X_Start, Y_Start)

                    ' White blocks before each column's text hide overflow from the column to its
                    ' left.
                    If ArrayData(Index_Tab)(Index_Row).Item(2) <> "" Then
                        Graphic.FillRectangle(Brushes.White, PrintFrame_TablePage1.Left + PrintColumnWidth(0), Y_Start, PrintColumnWidth(1), Graphic.MeasureString("X", PrintFont).Height)
                        Graphic.DrawString(ArrayData(Index_Tab)(Index_Row).Item(2), PrintFont, Brushes.Black, PrintFrame_TablePage1.Left + PrintColumnWidth(0), Y_Start)
                    End If

                    Graphic.FillRectangle(Brushes.White, PrintFrame_TablePage1.Left + PrintColumnWidth(0) + PrintColumnWidth(1), Y_Start, PrintColumnWidth(2), Graphic.MeasureString("X", PrintFont).Height)
                    ' Column 3 is converted to Date and drawn through Visual Basic's default
                    ' date-to-text conversion.
                    Date_Tmp = ArrayData(Index_Tab)(Index_Row).Item(3)
                    Graphic.DrawString(Date_Tmp, PrintFont, Brushes.Black, PrintFrame_TablePage1.Left + PrintColumnWidth(0) + PrintColumnWidth(1), Y_Start)

                    Graphic.FillRectangle(Brushes.White, PrintFrame_TablePage1.Left + PrintColumnWidth(0) + PrintColumnWidth(1) + PrintColumnWidth(2), Y_Start, PrintColumnWidth(3), Graphic.MeasureString("X", PrintFont).Height)
                    ' Column 4 becomes a Single shown with two decimals, right-aligned at 80
                    ' percent of the frame width like the summary amounts.
                    Graphic.DrawString(Format(CType(ArrayData(Index_Tab)(Index_Row).Item(4), Single), "0.00"), PrintFont, Brushes.Black, PrintFrame_TablePage1.Left + 0.8 * PrintFrame_TablePage1.Width - Graphic.MeasureString(Format(CType(ArrayData(Index_Tab)(Index_Row).Item(4), Single), "0.00"), PrintFont).Width, Y_Start)

                    Graphic.DrawString(ArrayData(Index_Tab)(Index_Row).Item(5), PrintFont, Brushes.Black, PrintFrame_TablePage1.Left + 0.85 * PrintFrame_TablePage1.Width, Y_Start)
                    Y_Start = Y_Start + PrintLineSpacingNormal

                    ' Same page-end test as the summary table, except that a position exactly one
                    ' text height above the bottom still allows another row.
                    If Y_Start > PrintFrame_TablePageX.Bottom - Graphic.MeasureString("X", PrintFont).Height Then
                        Index_Row = Index_Row + 1
                        If Index_Tab = 2 Then
                            If Index_Row <= ArrayData(Index_Tab).Count - 1 Then
                                Finished = False
                                Y_Start = PrintFrame_TablePageX.Top + 0.5 * PrintLineSpacingNormal_Bold
                            Else
                                Finished = True
                            End If
                        Else
                            Finished = False
                            Y_Start = PrintFrame_TablePageX.Top + 0.5 * PrintLineSpacingNormal_Bold
                        End If
                        Exit Sub
                    Else
                        Index_Row = Index_Row + 1
                    End If
                End While
                Index_Tab = Index_Tab + 1
                Index_Row = 0
            Else
                Index_Tab = Index_Tab + 1
            End If
        End While
        Finished = True
        Index_Row = 0 : Index_Tab = 0
    End Sub

    'grafische Auswertung ****************************************************************
    Private Sub Print_GraphOverview(ByRef Graphic As System.Drawing.Graphics, ByRef Finished As Boolean)
        ' Draws the total overview chart: four bars for income, fixed expenses, variable expenses
        ' and the difference. Bar centers sit at 17 percent of the frame width and then every
        ' (width minus twice 17 percent) / 3, which is 22 percent apart; in a 1000-unit frame they
        ' fall at 170, 390, 610 and 830 with bars 120 wide. When any value is negative the zero
        ' line is raised so the negative bar can hang below it; otherwise it lies 10 percent above
        ' the frame bottom.
        Dim MaxY, Max_Out, Min_Val, Width_Rec, Dist_Sta As Single
        Dim Leg_Col(4) As String
        Dim ChartBrushCol_1 As New SolidBrush(GraphicOptions.OvervColumnCol_1)
        Dim ChartBrushCol_2 As New SolidBrush(GraphicOptions.OvervColumnCol_2)
        Dim ChartBrushCol_3 As New SolidBrush(GraphicOptions.OvervColumnCol_3)
        Dim ChartBrushCol_4 As New SolidBrush(GraphicOptions.OvervColumnCol_4)
        Dim FramePen As New Pen(Color.Black)
        Dim SpacingX_Shadow As Single = 0
        Dim FrameRectangle As Rectangle

        ' The chart goes to the top of the first-page frame only when no table was printed;
        ' otherwise one bold line below the last part.
        If chkTableSummary.Checked = False And chkTableAllItems.Checked = False Then
            Y_Start = PrintFrame_TablePage1.Top
        Else
            Y_Start = Y_Start + PrintLineSpacingNormal_Bold
        End If

        ' The chart starts only in the upper half of the later-page frame; otherwise Y_Start is
        ' set one bold line above the frame top, which the next call's one-line step adds back
        ' when a table was printed, and the chart moves to the next page.
        MaxY = PrintFrame_TablePageX.Top + PrintFrame_TablePageX.Height / 2
        If Y_Start > MaxY Then
            Y_Start = PrintFrame_TablePageX.Top - PrintLineSpacingNormal_Bold
            Finished = False
        Else

            Select Case MainOptions.Language
                Case "Deutsch"
                    Leg_Col(0) = "Einnahmen"
                    Leg_Col(1) = "Fixe Ausg."
                    Leg_Col(2) = "Variable Ausg."
                    Leg_Col(3) = "Fehlbetrag"
                    Leg_Col(4) = "Überschuss"
                Case "English"
                    Leg_Col(0) = "Income"
                    Leg_Col(1) = "Fixed Exp."
                    Leg_Col(2) = "Variable Exp."
                    Leg_Col(3) = "Loss"
                    Leg_Col(4) = "Profit"
                Case "Espanol"
                    Leg_Col(0) = "Ingresos"
                    Leg_Col(1) = "Gastos fijos"
                    Leg_Col(2) = "Gastos variables"
                    Leg_Col(3) = "Pérdidas"
                    Leg_Col(4) = "Ganancias"
                Case Else
                    Leg_Col(0) = "Income"
                    Leg_Col(1) = "Fixed Exp."
                    Leg_Col(2) = "Variable Exp."
                    Leg_Col(3) = "Loss"
                    Leg_Col(4) = "Profit"
            End Select

            ' The frame is half the later-page frame height minus one heading bar and one bold
            ' line.
            FrameRectangle = New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintFrame_TablePageX.Height / 2 - PrintLineSpacingNormal_Bold * RelHeadHeight - PrintLineSpacingNormal_Bold)
            Graphic.DrawRectangle(FramePen, FrameRectangle)

            ' With all three totals zero only the empty frame is printed and the part counts as
            ' finished.
            If EvalSumInc = 0 And EvalSumExpFix = 0 And EvalSumExpVar = 0 Then
                Y_Start = FrameRectangle.Bottom
                Finished = True
                Exit Sub
            End If

            ' The scale range covers all four plotted values, the difference included.
            Max_Out = Math.Max(EvalSumInc, EvalSumExpFix)
            Max_Out = Math.Max(Max_Out, EvalSumExpVar)
            Max_Out = Math.Max(Max_Out, EvalSumInc - (EvalSumExpFix + EvalSumExpVar))
            Min_Val = Math.Min(EvalSumInc, EvalSumExpFix)
            Min_Val = Math.Min(Min_Val, EvalSumExpVar)
            Min_Val = Math.Min(Min_Val, EvalSumInc - (EvalSumExpFix + EvalSumExpVar))

            X_Start = FrameRectangle.Left + FrameRectangle.Width * 0.02
            Dist_Sta = FrameRectangle.Width * 0.17
            Width_Rec = FrameRectangle.Width * 0.12
            ' Shadows are offset down and right by 8 percent of the bar width and drawn first;
            ' their height is reduced by the offset so they end where the bar ends, leaving a gray
            ' edge on the right.
            SpacingX_Shadow = Width_Rec * 0.08

            ' Worked case: income 1000, fixed 600 and variable 700 give a difference of -300, so
            ' Max_Out is 1000 and Min_Val -300, a span of 1300. The zero line lies 10 percent plus
            ' 300/1300 of 80 percent (about 18.5 percent) of the frame height above the bottom,
            ' and the income bar rises 1000/1300 of 80 percent (about 61.5 percent) above it.
            If Min_Val < 0 Then
                X_Start = FrameRectangle.Left + Dist_Sta - Width_Rec / 2
                Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - (EvalSumInc + Math.Abs(Min_Val)) / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8
                If GraphicOptions.OvervShadow = True Then Graphic.FillRectangle(Brushes.Gray, X_Start + SpacingX_Shadow, Y_Start + SpacingX_Shadow, Width_Rec, CSng(EvalSumInc / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8 - SpacingX_Shadow))
                Graphic.FillRectangle(ChartBrushCol_1, X_Start, Y_Start, Width_Rec, CSng(EvalSumInc / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8))
                ' Captions of the upward bars go 2 percent of the frame height below the zero
                ' line.
                Y_Start = 0.02 * FrameRectangle.Height + (FrameRectangle.Bottom - 0.1 * FrameRectangle.Height - Math.Abs(Min_Val) / (Math.Abs(Min_Val) + Max_Out) * 0.8 * FrameRectangle.Height)
                Graphic.DrawString(Leg_Col(0), PrintFont_Bold, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Leg_Col(0), PrintFont_Bold).Width / 2, Y_Start)
                X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - (EvalSumExpFix + Math.Abs(Min_Val)) / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8
                If GraphicOptions.OvervShadow = True Then Graphic.FillRectangle(Brushes.Gray, X_Start + SpacingX_Shadow, Y_Start + SpacingX_Shadow, Width_Rec, CSng(EvalSumExpFix / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8 - SpacingX_Shadow))
                Graphic.FillRectangle(ChartBrushCol_2, X_Start, Y_Start, Width_Rec, CSng(EvalSumExpFix / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8))
                Y_Start = 0.02 * FrameRectangle.Height + (FrameRectangle.Bottom - 0.1 * FrameRectangle.Height - Math.Abs(Min_Val) / (Math.Abs(Min_Val) + Max_Out) * 0.8 * FrameRectangle.Height)
                Graphic.DrawString(Leg_Col(1), PrintFont_Bold, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Leg_Col(1), PrintFont_Bold).Width / 2, Y_Start)
                X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - (EvalSumExpVar + Math.Abs(Min_Val)) / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8
                If GraphicOptions.OvervShadow = True Then Graphic.FillRectangle(Brushes.Gray, X_Start + SpacingX_Shadow, Y_Start + SpacingX_Shadow, Width_Rec, CSng(EvalSumExpVar / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8 - SpacingX_Shadow))
                Graphic.FillRectangle(ChartBrushCol_3, X_Start, Y_Start, Width_Rec, CSng(EvalSumExpVar / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8))
                Y_Start = 0.02 * FrameRectangle.Height + (FrameRectangle.Bottom - 0.1 * FrameRectangle.Height - Math.Abs(Min_Val) / (Math.Abs(Min_Val) + Max_Out) * 0.8 * FrameRectangle.Height)
                Graphic.DrawString(Leg_Col(2), PrintFont_Bold, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Leg_Col(2), PrintFont_Bold).Width / 2, Y_Start)
                X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                ' The fourth bar starts at the zero line and extends downward by the size of
                ' Min_Val on the same scale; its shadow starts at the zero line too and is
                ' lengthened by the offset.
                Y_Start = FrameRectangle.Bottom - 0.1 * FrameRectangle.Height - Math.Abs(Min_Val) / (Math.Abs(Min_Val) + Max_Out) * 0.8 * FrameRectangle.Height
                If GraphicOptions.OvervShadow = True Then Graphic.FillRectangle(Brushes.Gray, X_Start + SpacingX_Shadow, Y_Start, Width_Rec, CSng(Math.Abs(Min_Val) / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8 + SpacingX_Shadow))
                Graphic.FillRectangle(ChartBrushCol_4, X_Start, Y_Start, Width_Rec, CSng(Math.Abs(Min_Val) / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8))
                ' The loss caption goes above the zero line, since the bar occupies the space
                ' below it.
                Y_Start = FrameRectangle.Bottom - 0.1 * FrameRectangle.Height - Math.Abs(Min_Val) / (Math.Abs(Min_Val) + Max_Out) * 0.8 * FrameRectangle.Height - 0.02 * FrameRectangle.Height - Graphic.MeasureString("X", PrintFont_Bold).Height
                Graphic.DrawString(Leg_Col(3), PrintFont_Bold, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Leg_Col(3), PrintFont_Bold).Width / 2, Y_Start)
                X_Start = FrameRectangle.Left + FrameRectangle.Width * 0.02
                ' Zero line across the frame, 2 percent of its width in from each side.
                Y_Start = FrameRectangle.Bottom - 0.1 * FrameRectangle.Height - Math.Abs(Min_Val) / (Math.Abs(Min_Val) + Max_Out) * 0.8 * FrameRectangle.Height
                Graphic.DrawLine(FramePen, X_Start, Y_Start, CSng(FrameRectangle.Right - 0.02 * FrameRectangle.Width), Y_Start)
                ' Values go 2 percent of the frame height plus one text height above each bar top;
                ' the difference value sits at 92 percent of the frame height, near the bottom.
                If GraphicOptions.OvervShowValues = True Then
                    X_Start = FrameRectangle.Left + Dist_Sta - Width_Rec / 2
                    Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - (EvalSumInc + Math.Abs(Min_Val)) / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8 - FrameRectangle.Height * 0.02 - Graphic.MeasureString("X", PrintFont).Height
                    Graphic.DrawString(Format(EvalSumInc, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Format(EvalSumInc, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont_Bold).Width / 2, Y_Start)
                    X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                    Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - (EvalSumExpFix + Math.Abs(Min_Val)) / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8 - FrameRectangle.Height * 0.02 - Graphic.MeasureString("X", PrintFont).Height
                    Graphic.DrawString(Format(EvalSumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Format(EvalSumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont_Bold).Width / 2, Y_Start)
                    X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                    Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - (EvalSumExpVar + Math.Abs(Min_Val)) / (Max_Out + Math.Abs(Min_Val)) * FrameRectangle.Height * 0.8 - FrameRectangle.Height * 0.02 - Graphic.MeasureString("X", PrintFont).Height
                    Graphic.DrawString(Format(EvalSumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Format(EvalSumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont_Bold).Width / 2, Y_Start)
                    X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                    Y_Start = FrameRectangle.Top + FrameRectangle.Height * 0.92
                    Graphic.DrawString(Format(EvalSumInc - (EvalSumExpFix + EvalSumExpVar), "0.00") & " " & MainOptions.DefCurr.Name, PrintFont, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Format(EvalSumInc - (EvalSumExpFix + EvalSumExpVar), "0.00") & " " & MainOptions.DefCurr.Name, PrintFont_Bold).Width / 2, Y_Start)
                End If
            Else
                ' All values zero or above: heights are value / Max_Out of 80 percent of the frame
                ' height from a baseline 10 percent above the bottom, and captions sit at 92
                ' percent of the height, under the baseline.
                X_Start = FrameRectangle.Left + Dist_Sta - Width_Rec / 2
                Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - EvalSumInc / Max_Out * 0.8 * FrameRectangle.Height
                If GraphicOptions.OvervShadow = True Then Graphic.FillRectangle(Brushes.Gray, X_Start + SpacingX_Shadow, Y_Start + SpacingX_Shadow, Width_Rec, CSng(EvalSumInc / Max_Out * 0.8 * FrameRectangle.Height - SpacingX_Shadow))
                Graphic.FillRectangle(ChartBrushCol_1, X_Start, Y_Start, Width_Rec, CSng(EvalSumInc / Max_Out * 0.8 * FrameRectangle.Height))
                Y_Start = FrameRectangle.Top + 0.92 * FrameRectangle.Height
                Graphic.DrawString(Leg_Col(0), PrintFont_Bold, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Leg_Col(0), PrintFont_Bold).Width / 2, Y_Start)
                X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - EvalSumExpFix / Max_Out * 0.8 * FrameRectangle.Height
                If GraphicOptions.OvervShadow = True Then Graphic.FillRectangle(Brushes.Gray, X_Start + SpacingX_Shadow, Y_Start + SpacingX_Shadow, Width_Rec, CSng(EvalSumExpFix / Max_Out * 0.8 * FrameRectangle.Height - SpacingX_Shadow))
                Graphic.FillRectangle(ChartBrushCol_2, X_Start, Y_Start, Width_Rec, CSng(EvalSumExpFix / Max_Out * 0.8 * FrameRectangle.Height))
                Y_Start = FrameRectangle.Top + 0.92 * FrameRectangle.Height
                Graphic.DrawString(Leg_Col(1), PrintFont_Bold, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Leg_Col(1), PrintFont_Bold).Width / 2, Y_Start)
                X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - EvalSumExpVar / Max_Out * 0.8 * FrameRectangle.Height
                If GraphicOptions.OvervShadow = True Then Graphic.FillRectangle(Brushes.Gray, X_Start + SpacingX_Shadow, Y_Start + SpacingX_Shadow, Width_Rec, CSng(EvalSumExpVar / Max_Out * 0.8 * FrameRectangle.Height - SpacingX_Shadow))
                Graphic.FillRectangle(ChartBrushCol_3, X_Start, Y_Start, Width_Rec, CSng(EvalSumExpVar / Max_Out * 0.8 * FrameRectangle.Height))
                Y_Start = FrameRectangle.Top + 0.92 * FrameRectangle.Height
                Graphic.DrawString(Leg_Col(2), PrintFont_Bold, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Leg_Col(2), PrintFont_Bold).Width / 2, Y_Start)
                X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                ' The fourth bar is the difference and is captioned as profit.
                Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - (EvalSumInc - EvalSumExpVar - EvalSumExpFix) / Max_Out * 0.8 * FrameRectangle.Height
                If GraphicOptions.OvervShadow = True Then Graphic.FillRectangle(Brushes.Gray, X_Start + SpacingX_Shadow, Y_Start + SpacingX_Shadow, Width_Rec, CSng((EvalSumInc - EvalSumExpVar - EvalSumExpFix) / Max_Out * 0.8 * FrameRectangle.Height - SpacingX_Shadow))
                Graphic.FillRectangle(ChartBrushCol_4, X_Start, Y_Start, Width_Rec, CSng((EvalSumInc - EvalSumExpVar - EvalSumExpFix) / Max_Out * 0.8 * FrameRectangle.Height))
                Y_Start = FrameRectangle.Top + 0.92 * FrameRectangle.Height
                Graphic.DrawString(Leg_Col(4), PrintFont_Bold, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Leg_Col(4), PrintFont_Bold).Width / 2, Y_Start)
                X_Start = FrameRectangle.Left + FrameRectangle.Width * 0.02
                Y_Start = FrameRectangle.Bottom - 0.1 * FrameRectangle.Height
                Graphic.DrawLine(FramePen, X_Start, Y_Start, CSng(FrameRectangle.Right - 0.02 * FrameRectangle.Width), Y_Start)
                If GraphicOptions.OvervShowValues = True Then
                    X_Start = FrameRectangle.Left + Dist_Sta - Width_Rec / 2
                    Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - EvalSumInc / Max_Out * 0.8 * FrameRectangle.Height - FrameRectangle.Height * 0.02 - Graphic.MeasureString("X", PrintFont).Height
                    Graphic.DrawString(Format(EvalSumInc, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Format(EvalSumInc, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont_Bold).Width / 2, Y_Start)
                    X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                    Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - EvalSumExpFix / Max_Out * 0.8 * FrameRectangle.Height - FrameRectangle.Height * 0.02 - Graphic.MeasureString("X", PrintFont).Height
                    Graphic.DrawString(Format(EvalSumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Format(EvalSumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont_Bold).Width / 2, Y_Start)
                    X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                    Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - EvalSumExpVar / Max_Out * 0.8 * FrameRectangle.Height - FrameRectangle.Height * 0.02 - Graphic.MeasureString("X", PrintFont).Height
                    Graphic.DrawString(Format(EvalSumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Format(EvalSumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, PrintFont_Bold).Width / 2, Y_Start)
                    X_Start = X_Start + (FrameRectangle.Width - 2 * Dist_Sta) / 3
                    Y_Start = FrameRectangle.Bottom - FrameRectangle.Height * 0.1 - (EvalSumInc - EvalSumExpFix - EvalSumExpVar) / Max_Out * 0.8 * FrameRectangle.Height - FrameRectangle.Height * 0.02 - Graphic.MeasureString("X", PrintFont).Height
                    Graphic.DrawString(Format(EvalSumInc - (EvalSumExpFix + EvalSumExpVar), "0.00") & " " & MainOptions.DefCurr.Name, PrintFont, Brushes.Black, X_Start + Width_Rec / 2 - Graphic.MeasureString(Format(EvalSumInc - (EvalSumExpFix + EvalSumExpVar), "0.00") & " " & MainOptions.DefCurr.Name, PrintFont_Bold).Width / 2, Y_Start)
                End If
            End If
            ' The next part continues from the frame bottom.
            Y_Start = FrameRectangle.Bottom
            Finished = True
        End If
    End Sub

    ''' <summary>
    ''' Draws the monthly overview: for each month of the range an income bar and beside it one
    ''' expense bar stacked from the fixed amount (bottom) and the variable amount (top), with a
    ''' legend strip at the top and a Y scale on the left. Each month takes three bar widths
    ''' (income, expenses, gap) out of 80 percent of the frame width, starting at the axis 10
    ''' percent from the left. Placement and page-break rules match the total overview chart.
    ''' </summary>
    Private Sub Print_GraphOverviewMonthly(ByRef Graphic As System.Drawing.Graphics, ByRef Finished As Boolean)
        Dim Max_Out, YScale_Dist As Single
        Dim Num_Month As Integer = 0
        Dim MaxY, Width_Rec As Single
        Dim Leg_Col(11) As String
        Dim Leg_ColTitles(2) As String
        Dim Index_ExpVarFix As Integer = -1
        Dim X_Start As Single = 0
        Dim Month, Month_Var As Integer
        Dim Sum_ExpFix, Sum_ExpVar As Single
        Dim FramePen As New Pen(Color.Black)
        Dim SpacingX_Shadow As Single = 0
        Dim ChartBrushCol_1 As New SolidBrush(GraphicOptions.OvervColumnCol_1)
        Dim ChartBrushCol_2 As New SolidBrush(GraphicOptions.OvervColumnCol_2)
        Dim ChartBrushCol_3 As New SolidBrush(GraphicOptions.OvervColumnCol_3)
        Dim ChartBrushCol_Shadow As New SolidBrush(Color.Gray)
        Dim FrameRectangle As Rectangle

        If chkTableSummary.Checked = False And chkTableAllItems.Checked = False Then
            Y_Start = PrintFrame_TablePage1.Top
        Else
            Y_Start = Y_Start + PrintLineSpacingNormal_Bold
        End If

        MaxY = PrintFrame_TablePageX.Top + PrintFrame_TablePageX.Height / 2
        If Y_Start > MaxY Then
            Y_Start = PrintFrame_TablePageX.Top - PrintLineSpacingNormal_Bold
            Finished = False
        Else

            ' Months in the range counting both ends: in one year, end minus start plus one;
            ' otherwise the rest of the first year, twelve per full year between, and the end
            ' month. Month 11 of one year to month 2 two years later gives 2 + 12 + 2 = 16.
            If StartDate.Year = EndDate.Year Then
                Num_Month = EndDate.Month - StartDate.Month + 1
            Else
                Num_Month = 12 - StartDate.Month + 1 + (EndDate.Year - StartDate.Year - 1) * 12 + EndDate.Month
            End If
            ' Leg_Col is read below with the month number minus one as index.
            Determine_MonthIndicators(Leg_Col, Num_Month)

            Select Case MainOptions.Language
                Case "Deutsch"
                    Leg_ColTitles(0) = "Einnahmen"
                    Leg_ColTitles(1) = "Fixe Ausg."
                    Leg_ColTitles(2) = "Var. Ausg."
                Case "English"
                    Leg_ColTitles(0) = "Income"
                    Leg_ColTitles(1) = "Fixed Exp."
                    Leg_ColTitles(2) = "Var. exp."
                Case "Espanol"
                    Leg_ColTitles(0) = "Ingresos"
                    Leg_ColTitles(1) = "Gast. fijos"
                    Leg_ColTitles(2) = "Gast. var."
                Case Else
                    Leg_ColTitles(0) = "Income"
                    Leg_ColTitles(1) = "Fixed Exp."
                    Leg_ColTitles(2) = "Var. exp."
            End Select

            FrameRectangle = New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintFrame_TablePageX.Height / 2 - PrintLineSpacingNormal_Bold * RelHeadHeight - PrintLineSpacingNormal_Bold)
            Graphic.DrawRectangle(FramePen, FrameRectangle)
            ' Legend strip from 10 to 90 percent of the width and 5 to 15 percent of the height,
            ' with swatches at 16, 41 and 66 percent and each caption directly after its swatch.
            Graphic.DrawRectangle(FramePen, CSng(FrameRectangle.Left + 0.1 * FrameRectangle.Width), CSng(FrameRectangle.Top + 0.05 * FrameRectangle.Height), CSng(0.8 * FrameRectangle.Width), CSng(0.1 * FrameRectangle.Height))
            Graphic.FillRectangle(ChartBrushCol_1, CSng(FrameRectangle.Left + 0.16 * FrameRectangle.Width), CSng(FrameRectangle.Top + 0.08 * FrameRectangle.Height), CSng(0.1 * FrameRectangle.Width), CSng(0.04 * FrameRectangle.Height))
            Graphic.DrawString(Leg_ColTitles(0), PrintFont, Brushes.Black, FrameRectangle.Left + 0.26 * FrameRectangle.Width, FrameRectangle.Top + 0.08 * FrameRectangle.Height + 0.04 * FrameRectangle.Height / 2 - Graphic.MeasureString("X", PrintFont).Height / 2)
            Graphic.FillRectangle(ChartBrushCol_2, CSng(FrameRectangle.Left + 0.41 * FrameRectangle.Width), CSng(FrameRectangle.Top + 0.08 * FrameRectangle.Height), CSng(0.1 * FrameRectangle.Width), CSng(0.04 * FrameRectangle.Height))
            Graphic.DrawString(Leg_ColTitles(1), PrintFont, Brushes.Black, FrameRectangle.Left + 0.51 * FrameRectangle.Width, FrameRectangle.Top + 0.08 * FrameRectangle.Height + 0.04 * FrameRectangle.Height / 2 - Graphic.MeasureString("X", PrintFont).Height / 2)
            Graphic.FillRectangle(ChartBrushCol_3, CSng(FrameRectangle.Left + 0.66 * FrameRectangle.Width), CSng(FrameRectangle.Top + 0.08 * FrameRectangle.Height), CSng(0.1 * FrameRectangle.Width), CSng(0.04 * FrameRectangle.Height))
            Graphic.DrawString(Leg_ColTitles(2), PrintFont, Brushes.Black, FrameRectangle.Left + 0.76 * FrameRectangle.Width, FrameRectangle.Top + 0.08 * FrameRectangle.Height + 0.04 * FrameRectangle.Height / 2 - Graphic.MeasureString("X", PrintFont).Height / 2)

            ' Max_Out starts at 0 and collects the largest monthly income, fixed and variable
            ' amounts.
            If TableMonthlyDistrInc.Rows.Count > 0 Then
                For i = 0 To TableMonthlyDistrInc.Rows.Count - 1
                    Max_Out = Math.Max(Max_Out, TableMonthlyDistrInc.Rows(i).Item(2))
                Next i
            End If

            ' Because expense bars are stacked, each fixed amount is also added to the variable
            ' amount of the same month and year (columns 0 and 1) when that one is not -1; the
            ' loop after this one repeats the check from the variable side.
            If TableMonthlyDistrExpFix.Rows.Count > 0 Then
                For i = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                    Max_Out = Math.Max(Max_Out, TableMonthlyDistrExpFix.Rows(i).Item(2))
                    If TableMonthlyDistrExpVar.Rows.Count > 0 Then
                        Index_ExpVarFix = -1
                        For j = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                            If TableMonthlyDistrExpFix.Rows(i).Item(0) = TableMonthlyDistrExpVar.Rows(j).Item(0) And TableMonthlyDistrExpFix.Rows(i).Item(1) = TableMonthlyDistrExpVar.Rows(j).Item(1) Then
                                If TableMonthlyDistrExpVar.Rows(j).Item(2) <> -1 Then Index_ExpVarFix = j
                                Exit For
                            End If
                        Next j
                        If Index_ExpVarFix > -1 Then Max_Out = Math.Max(Max_Out, TableMonthlyDistrExpFix.Rows(i).Item(2) + TableMonthlyDistrExpVar.Rows(Index_ExpVarFix).Item(2))
                    End If
                Next i
            End If

            If TableMonthlyDistrExpVar.Rows.Count > 0 Then
                For i = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                    Max_Out = Math.Max(Max_Out, TableMonthlyDistrExpVar.Rows(i).Item(2))
                    If TableMonthlyDistrExpFix.Rows.Count > 0 Then
                        Index_ExpVarFix = -1
                        For j = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                            If TableMonthlyDistrExpVar.Rows(i).Item(0) = TableMonthlyDistrExpFix.Rows(j).Item(0) And TableMonthlyDistrExpVar.Rows(i).Item(1) = TableMonthlyDistrExpFix.Rows(j).Item(1) Then
                                If TableMonthlyDistrExpFix.Rows(j).Item(2) <> -1 Then Index_ExpVarFix = j
                                Exit For
                            End If
                        Next j
                        If Index_ExpVarFix > -1 Then Max_Out = Math.Max(Max_Out, TableMonthlyDistrExpVar.Rows(i).Item(2) + TableMonthlyDistrExpFix.Rows(Index_ExpVarFix).Item(2))
                    End If
                Next i
            End If

            ' With 12 months in a 1000-unit frame each bar is 800 / 12 / 3, about 22.2 units, so
            ' each month takes about 66.7 units; shadows are offset by 20 percent of a bar.
            Width_Rec = FrameRectangle.Width * 0.8 / Num_Month / 3
            SpacingX_Shadow = Width_Rec * 0.2

            ' The Y axis runs from 90 percent down to 20 percent of the frame height and the scale
            ' is drawn between the same two heights; bars below reach value / YScale_Dist of 70
            ' percent of the height, so a value equal to YScale_Dist touches the top of the axis.
            Graphic.DrawLine(FramePen, CSng(FrameRectangle.Left + FrameRectangle.Width * 0.1), CSng(FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.1), CSng(FrameRectangle.Left + FrameRectangle.Width * 0.1), CSng(FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.8))
            Zeichne_YSkalaDiagramm(Graphic, YScale_Dist, Max_Out, FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.1, FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.8, FrameRectangle.Left + FrameRectangle.Width * 0.1, FramePen, PrintFont, Brushes.Black, FrameRectangle.Width * 0.01)

            ' Month captions are drawn for spans under 40 months only; each is centered 1.5 bar
            ' widths into its month group, between the income and expense bars, and the month
            ' wraps from 13 back to 1.
            If Num_Month < 40 Then 'Monatsbeschriftung unter Graph
                X_Start = FrameRectangle.Left + FrameRectangle.Width * 0.1 + Width_Rec * 1.5
                Month = StartDate.Month
                For j = 0 To Num_Month - 1
                    If Month = 13 Then Month = 1
                    Graphic.DrawString(Leg_Col(Month - 1), PrintFont, Brushes.Black, X_Start - Graphic.MeasureString(Leg_Col(Month - 1), PrintFont).Width / 2, FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.08)
                    Month = Month + 1
                    X_Start = X_Start + Width_Rec * 3
                Next j
            End If

            X_Start = FrameRectangle.Left + FrameRectangle.Width * 0.1 + Width_Rec / 2
            ' Month_Var carries the year and grows whenever the month wraps, so each bar is
            ' matched on both month and year.
            Month = StartDate.Month : Month_Var = StartDate.Year
            For j = 0 To Num_Month - 1
                If Month = 13 Then
                    Month = 1
                    Month_Var = Month_Var + 1
                End If

                If TableMonthlyDistrInc.Rows.Count > 0 Then
                    For i = 0 To TableMonthlyDistrInc.Rows.Count - 1
                        If TableMonthlyDistrInc.Rows(i).Item(0) = Month And TableMonthlyDistrInc.Rows(i).Item(1) = Month_Var Then
                            ' A stored -1 leaves out the month's income bar; the search stops at
                            ' the first matching row either way.
                            If TableMonthlyDistrInc.Rows(i).Item(2) <> -1 Then
                                If GraphicOptions.OvervShadow = True Then Graphic.FillRectangle(ChartBrushCol_Shadow, X_Start + SpacingX_Shadow, FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.1 + SpacingX_Shadow - TableMonthlyDistrInc.Rows(i).Item(2) / YScale_Dist * FrameRectangle.Height * 0.7, Width_Rec, TableMonthlyDistrInc.Rows(i).Item(2) / YScale_Dist * FrameRectangle.Height * 0.7 - SpacingX_Shadow)
                                Graphic.FillRectangle(ChartBrushCol_1, X_Start, FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.1 - TableMonthlyDistrInc.Rows(i).Item(2) / YScale_Dist * FrameRectangle.Height * 0.7, Width_Rec, TableMonthlyDistrInc.Rows(i).Item(2) / YScale_Dist * FrameRectangle.Height * 0.7)
                            End If
                            Exit For
                        End If
                    Next i
                End If

                ' Expense parts default to 0 when the month has no row or a negative amount, so a
                ' missing part draws a zero-height block.
                Sum_ExpFix = 0
                If TableMonthlyDistrExpFix.Rows.Count > 0 Then
                    For i = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                        If TableMonthlyDistrExpFix.Rows(i).Item(0) = Month And TableMonthlyDistrExpFix.Rows(i).Item(1) = Month_Var Then
                            If TableMonthlyDistrExpFix.Rows(i).Item(2) > -1 Then Sum_ExpFix = TableMonthlyDistrExpFix.Rows(i).Item(2)
                            Exit For
                        End If
                    Next i
                End If

                Sum_ExpVar = 0
                If TableMonthlyDistrExpVar.Rows.Count > 0 Then
                    For i = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                        If TableMonthlyDistrExpVar.Rows(i).Item(0) = Month And TableMonthlyDistrExpVar.Rows(i).Item(1) = Month_Var Then
                            If TableMonthlyDistrExpVar.Rows(i).Item(2) > -1 Then Sum_ExpVar = TableMonthlyDistrExpVar.Rows(i).Item(2)
                            Exit For
                        End If
                    Next i
                End If

                ' One shadow behind the whole stack, then the fixed part from the baseline up and
                ' the variable part on top: its top is at fixed plus variable, its height the
                ' variable amount alone.
                If GraphicOptions.OvervShadow = True Then Graphic.FillRectangle(ChartBrushCol_Shadow, X_Start + Width_Rec + SpacingX_Shadow, CSng(FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.1 + SpacingX_Shadow - (Sum_ExpFix + Sum_ExpVar) / YScale_Dist * FrameRectangle.Height * 0.7), Width_Rec, CSng((Sum_ExpFix + Sum_ExpVar) / YScale_Dist * FrameRectangle.Height * 0.7 - SpacingX_Shadow))
                Graphic.FillRectangle(ChartBrushCol_2, X_Start + Width_Rec, CSng(FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.1 - Sum_ExpFix / YScale_Dist * FrameRectangle.Height * 0.7), Width_Rec, CSng(Sum_ExpFix / YScale_Dist * FrameRectangle.Height * 0.7))
                Graphic.FillRectangle(ChartBrushCol_3, X_Start + Width_Rec, CSng(FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.1 - (Sum_ExpFix + Sum_ExpVar) / YScale_Dist * FrameRectangle.Height * 0.7), Width_Rec, CSng(Sum_ExpVar / YScale_Dist * FrameRectangle.Height * 0.7))

                Month = Month + 1
                X_Start = X_Start + 3 * Width_Rec
            Next j


            ' The X axis is drawn last, over the bar bottoms.
            Graphic.DrawLine(FramePen, CSng(FrameRectangle.Left + FrameRectangle.Width * 0.1), CSng(FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.1), CSng(FrameRectangle.Left + FrameRectangle.Width * 0.9), CSng(FrameRectangle.Top + FrameRectangle.Height - FrameRectangle.Height * 0.1))

            Y_Start = FrameRectangle.Bottom
            Finished = True
        End If
    End Sub

    ''' <summary>
    ''' Prints up to three distribution charts (income, fixed, variable), each a gray caption bar
    ''' plus a frame half the later-page frame height minus caption and one line, drawn as a pie or
    ''' column chart with a legend. Static flags remember which of the first two charts are done, so
    ''' a page break between charts resumes with the next one. Each chart starts only while Y_Start
    ''' lies in the upper half of the later-page frame.
    ''' </summary>
    Private Sub Print_GraphDistribution(ByRef Graphic As System.Drawing.Graphics, ByRef Finished As Boolean)
        ' Static locals keep their value between calls for the life of this form instance.
        Static Printed_Income_Distr As Boolean
        Static Printed_ExpFix_Distr As Boolean
        Dim MaxY As Single
        Dim Heading(2) As String
        Dim FramePen As New Pen(Color.Black)
        Dim ChartBrush As New SolidBrush(Color.Gray)

        ' The first-page top is used only when no earlier part is checked and the income chart has
        ' not been printed yet.
        If chkTableSummary.Checked = False And chkTableAllItems.Checked = False And chkChartOverview.Checked = False And Printed_Income_Distr = False Then
            Y_Start = PrintFrame_TablePage1.Top
        Else
            Y_Start = Y_Start + PrintLineSpacingNormal_Bold
        End If

        MaxY = PrintFrame_TablePageX.Top + PrintFrame_TablePageX.Height / 2
        ' Traced from a new page: Y_Start is the frame top, caption plus frame end one bold line
        ' short of half the frame height, and adding one line lands exactly on MaxY, which still
        ' passes this test, so two charts fit per page apart from rounding to whole units and a
        ' third waits for the next page.
        If Y_Start > MaxY Then
            ' One bold line above the frame top, which the next call adds back.
            Y_Start = PrintFrame_TablePageX.Top - PrintLineSpacingNormal_Bold
            Finished = False
        Else

            Select Case MainOptions.Language
                Case "Deutsch"
                    Heading(0) = "Verteilung Einnahmen"
                    Heading(1) = "Verteilung fixe Ausgaben"
                    Heading(2) = "Verteilung variable Ausgaben"
                Case "English"
                    Heading(0) = "Distribution Income"
                    Heading(1) = "Distribution Fixed Expenses"
                    Heading(2) = "Distribution Variable Expenses"
                Case "Espanol"
                    Heading(0) = "Distribución ingresos"
                    Heading(1) = "Distribución gastos fijos"
                    Heading(2) = "Distribución gastos variables"
                Case Else
                    Heading(0) = "Distribution Income"
                    Heading(1) = "Distribution Fixed Expenses"
                    Heading(2) = "Distribution Variable Expenses"
            End Select

            If Printed_Income_Distr = False Then
                Dim CaptionHeadRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintLineSpacingNormal_Bold * RelHeadHeight)
                Graphic.FillRectangle(Brushes.LightGray, CaptionHeadRec)
                Graphic.DrawRectangle(FramePen, CaptionHeadRec)
                Y_Start = CaptionHeadRec.Bottom

                Dim MainRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintFrame_TablePageX.Height / 2 - PrintLineSpacingNormal_Bold * RelHeadHeight - PrintLineSpacingNormal_Bold)
                Graphic.DrawRectangle(FramePen, MainRec)

                Graphic.DrawString(Heading(0), PrintFont_Bold, Brushes.Black, CaptionHeadRec.Left + CaptionHeadRec.Width / 2 - Graphic.MeasureString(Heading(0), PrintFont_Bold).Width / 2, CaptionHeadRec.Top + CaptionHeadRec.Height / 2 - Graphic.MeasureString("X", PrintFont_Bold).Height / 2)
                ' Pie or column style follows the radio buttons; either draws in the frame's left
                ' half with a legend in its right half.
                If rdbChartPie.Checked = True Then
                    Print_PieChart(Graphic, Sum_NameInc, Sum_AmountInc, MainRec, GraphicOptions.ExpShadow)
                Else
                    Print_ColChart(Graphic, Sum_NameInc, Sum_AmountInc, MainRec, GraphicOptions.ExpShadow)
                End If
                ' Recorded before the space test below, so a page break here resumes with the
                ' fixed-expense chart.
                Printed_Income_Distr = True
                Y_Start = MainRec.Bottom + PrintLineSpacingNormal_Bold
            End If

            If Y_Start > MaxY Then
                Y_Start = PrintFrame_TablePageX.Top - PrintLineSpacingNormal_Bold
                Finished = False
            Else

                If Printed_Income_Distr = True And Printed_ExpFix_Distr = False Then
                    Dim CaptionHeadRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintLineSpacingNormal_Bold * RelHeadHeight)
                    Graphic.FillRectangle(Brushes.LightGray, CaptionHeadRec)
                    Graphic.DrawRectangle(FramePen, CaptionHeadRec)
                    Y_Start = CaptionHeadRec.Bottom

                    Dim MainRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintFrame_TablePageX.Height / 2 - PrintLineSpacingNormal_Bold * RelHeadHeight - PrintLineSpacingNormal_Bold)
                    Graphic.DrawRectangle(FramePen, MainRec)

                    Graphic.DrawString(Heading(1), PrintFont_Bold, Brushes.Black, CaptionHeadRec.Left + CaptionHeadRec.Width / 2 - Graphic.MeasureString(Heading(1), PrintFont_Bold).Width / 2, CaptionHeadRec.Top + CaptionHeadRec.Height / 2 - Graphic.MeasureString("X", PrintFont_Bold).Height / 2)
                    If rdbChartPie.Checked = True Then
                        Print_PieChart(Graphic, Sum_NameExpFix, Sum_AmountExpFix, MainRec, GraphicOptions.ExpShadow)
                    Else
                        Print_ColChart(Graphic, Sum_NameExpFix, Sum_AmountExpFix, MainRec, GraphicOptions.ExpShadow)
                    End If
                    Printed_ExpFix_Distr = True
                    Y_Start = MainRec.Bottom + PrintLineSpacingNormal_Bold
                End If

                If Y_Start > MaxY Then
                    Y_Start = PrintFrame_TablePageX.Top - PrintLineSpacingNormal_Bold
                    Finished = False
                Else

                    ' The third chart needs no flag of its own: once it is drawn Finished becomes
                    ' True and PrintPage stops calling this method.
                    If Printed_Income_Distr = True And Printed_ExpFix_Distr = True Then
                        Dim CaptionHeadRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintLineSpacingNormal_Bold * RelHeadHeight)
                        Graphic.FillRectangle(Brushes.LightGray, CaptionHeadRec)
                        Graphic.DrawRectangle(FramePen, CaptionHeadRec)
                        Y_Start = CaptionHeadRec.Bottom

                        Dim MainRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintFrame_TablePageX.Height / 2 - PrintLineSpacingNormal_Bold * RelHeadHeight - PrintLineSpacingNormal_Bold)
                        Graphic.DrawRectangle(FramePen, MainRec)

                        Graphic.DrawString(Heading(2), PrintFont_Bold, Brushes.Black, CaptionHeadRec.Left + CaptionHeadRec.Width / 2 - Graphic.MeasureString(Heading(2), PrintFont_Bold).Width / 2, CaptionHeadRec.Top + CaptionHeadRec.Height / 2 - Graphic.MeasureString("X", PrintFont_Bold).Height / 2)
                        If rdbChartPie.Checked = True Then
                            Print_PieChart(Graphic, Sum_NameExpVar, Sum_AmountExpVar, MainRec, GraphicOptions.ExpShadow)
                        Else
                            Print_ColChart(Graphic, Sum_NameExpVar, Sum_AmountExpVar, MainRec, GraphicOptions.ExpShadow)
                        End If
                        Y_Start = MainRec.Bottom
                    End If
                    Finished = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws a pie of the amounts in the left half of Chart_Frame and their legend in the right
    ''' half. Slices follow array order starting at 0 degrees, each sweeping amount / total of 360
    ''' degrees, with colors cycling through GraphicOptions.ExpDistrColors; amounts 300 and 100 give
    ''' slices of 270 and 90 degrees.
    ''' </summary>
    Private Sub Print_PieChart(ByRef Graphic As System.Drawing.Graphics, ByVal SumName() As String, ByVal SumAmount() As Single, ByRef Chart_Frame As Rectangle, ByVal Shadow As Boolean)
        Dim ColorBrush As New SolidBrush(GraphicOptions.ExpDistrColors(0))
        Dim ShadowBrush As New SolidBrush(Color.Gray)
        Dim i, j As Integer
        Dim Degree_Start, Degree_End, SpacingX_Shadow As Single
        Dim ChartPieFrameRec As Rectangle
        Dim ChartLegFrameRec As Rectangle
        Dim ChartTotal As Single = 0

        ' Shadow offset is 5 percent of the whole chart frame width, applied right and down.
        SpacingX_Shadow = Chart_Frame.Width * 0.05
        ChartPieFrameRec = New Rectangle(Chart_Frame.Left, Chart_Frame.Top, Chart_Frame.Width * 0.5, Chart_Frame.Height)

        If Not IsNothing(SumName) And Not IsNothing(SumAmount) Then
            If UBound(SumName) = UBound(SumAmount) Then

                ' Any amount of -1 or less sets the total to -1 for good, since later additions
                ' need the total above -1; the pie is then left out.
                For i = 0 To UBound(SumName)
                    If SumAmount(i) > -1 And ChartTotal > -1 Then
                        ChartTotal = ChartTotal + SumAmount(i)
                    Else
                        ChartTotal = -1
                    End If
                Next i

                If ChartTotal > -1 Then
                    ' A zero total draws no pie, which also keeps the division below from dividing
                    ' by zero.
                    If ChartTotal > 0 Then
                        ' The pie diameter is 75 percent of the half-width, placed 1/8 of that
                        ' width from the left so it sits centered across, and centered vertically;
                        ' the shadow circle is slightly smaller at 70 percent.
                        If Shadow = True Then Graphic.FillPie(ShadowBrush, CSng(ChartPieFrameRec.Left + ChartPieFrameRec.Width / 8 + SpacingX_Shadow), CSng(ChartPieFrameRec.Top + (ChartPieFrameRec.Height - ChartPieFrameRec.Width * 0.75) / 2 + SpacingX_Shadow), CSng(ChartPieFrameRec.Width * 0.7), CSng(ChartPieFrameRec.Width * 0.7), 0, 360)
                        Degree_Start = 0 : j = 0
                        For i = 0 To UBound(SumName)
                            ' Colors restart at index 0 after the last entry; the legend uses the
                            ' same rule, so its swatches match the slices.
                            If j > UBound(GraphicOptions.ExpDistrColors) Then j = 0
                            Degree_End = Degree_Start + SumAmount(i) / ChartTotal * 360
                            ColorBrush.Color = GraphicOptions.ExpDistrColors(j)
                            Graphic.FillPie(ColorBrush, CSng(ChartPieFrameRec.Left + ChartPieFrameRec.Width / 8), CSng(ChartPieFrameRec.Top + (ChartPieFrameRec.Height - ChartPieFrameRec.Width * 0.75) / 2), CSng(ChartPieFrameRec.Width * 0.75), CSng(ChartPieFrameRec.Width * 0.75), Degree_Start, Degree_End - Degree_Start)
                            Degree_Start = Degree_End
                            j = j + 1
                        Next i
                    End If
                End If

                ' The legend gets the same arrays and works out its own total by the same rule,
                ' with values and percentages switched on.
                ChartLegFrameRec = New Rectangle(Chart_Frame.Left + Chart_Frame.Width * 0.5, Chart_Frame.Top, Chart_Frame.Width * 0.5, Chart_Frame.Height)
                Print_Legend(Graphic, SumName, SumAmount, ChartLegFrameRec, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws one bar per amount in the left half of Chart_Frame, scaled so the largest amount is 80
    ''' percent of the height above a baseline at 90 percent, and the legend in the right half. Bars
    ''' are WidthRec wide with half a bar between them: 80 percent of the half-width divided by 1.5
    ''' per bar plus 0.5, so four amounts in a 500-unit half give 400 / 6.5, about 61.5 units each.
    ''' </summary>
    Private Sub Print_ColChart(ByRef Graphic As System.Drawing.Graphics, ByVal SumName() As String, ByVal SumAmount() As Single, ByRef Chart_Frame As Rectangle, ByVal Shadow As Boolean)
        Dim i, j As Integer
        Dim ChartMax As Single = 0
        Dim WidthRec, Distance, SpacingX_Shadow As Single
        Dim Degree_Total As Single = 0
        Dim Chart_FrameRec As Rectangle = New Rectangle(Chart_Frame.Left, Chart_Frame.Top, Chart_Frame.Width * 0.5, Chart_Frame.Height)
        Dim ColorBrush As New SolidBrush(GraphicOptions.ExpDistrColors(0))
        Dim ShadowBrush As New SolidBrush(Color.Gray)
        Dim LinePen As New Pen(Color.DarkGray)

        If Not IsNothing(SumName) And Not IsNothing(SumAmount) Then
            If UBound(SumName) = UBound(SumAmount) Then

                For i = 0 To UBound(SumName)
                    ChartMax = Math.Max(ChartMax, SumAmount(i))
                Next i

                WidthRec = Chart_FrameRec.Width * 0.8 / (1.5 * (UBound(SumName) + 1) + 0.5)
                SpacingX_Shadow = 0.2 * WidthRec
                For i = 0 To UBound(SumName)
                    ' The color index wraps like the pie's, so each bar matches its legend swatch.
                    If j > UBound(GraphicOptions.ExpDistrColors) Then j = 0
                    ColorBrush.Color = GraphicOptions.ExpDistrColors(j)
                    ' Distance holds the bar's left edge and Degree_Total its top edge; bar i
                    ' starts at 10 percent of the width plus half a bar plus 1.5 bar widths per
                    ' earlier bar.
                    Distance = Chart_FrameRec.Left + 0.1 * Chart_FrameRec.Width + 0.5 * WidthRec + i * 1.5 * WidthRec
                    Degree_Total = Chart_FrameRec.Top + Chart_FrameRec.Height * 0.9 - SumAmount(i) / ChartMax * Chart_FrameRec.Height * 0.8
                    ' Bars with amounts of -1 or less, or every bar when the largest amount is 0,
                    ' are skipped; the top edge computed just before may then be a non-finite
                    ' Single, but it is never drawn.
                    If SumAmount(i) > -1 And ChartMax > 0 Then
                        If Shadow = True Then Graphic.FillRectangle(ShadowBrush, Distance + SpacingX_Shadow, Degree_Total + SpacingX_Shadow, WidthRec, CSng(SumAmount(i) / ChartMax * Chart_FrameRec.Height * 0.8 - SpacingX_Shadow))
                        Graphic.FillRectangle(ColorBrush, Distance, Degree_Total, WidthRec, CSng(SumAmount(i) / ChartMax * Chart_FrameRec.Height * 0.8))
                    End If
                    j = j + 1
                Next i

                ' Baseline across the bar area at 90 percent of the height, from 10 to 90 percent
                ' of the width.
                Graphic.DrawLine(LinePen, CSng(Chart_FrameRec.Left + 0.1 * Chart_FrameRec.Width), CSng(Chart_FrameRec.Top + Chart_FrameRec.Height * 0.9), CSng(Chart_FrameRec.Left + 0.9 * Chart_FrameRec.Width), CSng(Chart_FrameRec.Top + Chart_FrameRec.Height * 0.9))

                Dim ChartLegFrameRec As New Rectangle(Chart_Frame.Left + Chart_Frame.Width * 0.5, Chart_Frame.Top, Chart_Frame.Width * 0.5, Chart_Frame.Height)
                Print_Legend(Graphic, SumName, SumAmount, ChartLegFrameRec, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prints the three development charts (income, fixed, variable) with the same caption bars,
    ''' frame sizes, Static progress flags and two-per-page spacing as the distribution charts,
    ''' drawing each with Print_DevChart from the matching development tables and name arrays.
    ''' </summary>
    Private Sub Print_GraphDevelopment(ByRef Graphic As System.Drawing.Graphics, ByRef Finished As Boolean)
        Static Printed_Income_Development As Boolean
        Static Printed_ExpFix_Development As Boolean
        Dim MaxY As Single
        Dim Heading(2) As String
        Dim FramePen As New Pen(Color.Black)

        ' The first-page top is used only when none of the four earlier parts is checked and
        ' nothing of this part has been printed yet.
        If chkTableSummary.Checked = False And chkTableAllItems.Checked = False And chkChartOverview.Checked = False And chkChartDistribution.Checked = False And Printed_Income_Development = False Then
            Y_Start = PrintFrame_TablePage1.Top
        Else
            Y_Start = Y_Start + PrintLineSpacingNormal_Bold
        End If

        MaxY = PrintFrame_TablePageX.Top + PrintFrame_TablePageX.Height / 2
        If Y_Start > MaxY Then
            Y_Start = PrintFrame_TablePageX.Top - PrintLineSpacingNormal_Bold
            Finished = False
        Else

            Select Case MainOptions.Language
                Case "Deutsch"
                    Heading(0) = "Entwicklung Einnahmen"
                    Heading(1) = "Entwicklung fixe Ausgaben"
                    Heading(2) = "Entwicklung variable Ausgaben"
                Case "English"
                    Heading(0) = "Development Income"
                    Heading(1) = "Development Fixed Expenses"
                    Heading(2) = "Development Variable Expenses"
                Case Else
                    Heading(0) = "Development Income"
                    Heading(1) = "Development Fixed Expenses"
                    Heading(2) = "Development Variable Expenses"
            End Select

            If Printed_Income_Development = False Then
                Dim CaptionHeadRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintLineSpacingNormal_Bold * RelHeadHeight)
                Graphic.FillRectangle(Brushes.LightGray, CaptionHeadRec)
                Graphic.DrawRectangle(FramePen, CaptionHeadRec)
                Y_Start = CaptionHeadRec.Bottom

                Dim MainRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintFrame_TablePageX.Height / 2 - PrintLineSpacingNormal_Bold * RelHeadHeight - PrintLineSpacingNormal_Bold)
                Graphic.DrawRectangle(FramePen, MainRec)

                Graphic.DrawString(Heading(0), PrintFont_Bold, Brushes.Black, CaptionHeadRec.Left + CaptionHeadRec.Width / 2 - Graphic.MeasureString(Heading(0), PrintFont_Bold).Width / 2, CaptionHeadRec.Top + CaptionHeadRec.Height / 2 - Graphic.MeasureString("X", PrintFont_Bold).Height / 2)
                Print_DevChart(Graphic, TableDevelopmentInc, Sum_NameInc, MainRec, GraphicOptions.DevGridLines)
                Printed_Income_Development = True
                Y_Start = MainRec.Bottom + PrintLineSpacingNormal_Bold
            End If

            If Y_Start > MaxY Then
                Y_Start = PrintFrame_TablePageX.Top - PrintLineSpacingNormal_Bold
                Finished = False
            Else

                If Printed_Income_Development = True And Printed_ExpFix_Development = False Then
                    Dim CaptionHeadRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintLineSpacingNormal_Bold * RelHeadHeight)
                    Graphic.FillRectangle(Brushes.LightGray, CaptionHeadRec)
                    Graphic.DrawRectangle(FramePen, CaptionHeadRec)
                    Y_Start = CaptionHeadRec.Bottom

                    Dim MainRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintFrame_TablePageX.Height / 2 - PrintLineSpacingNormal_Bold * RelHeadHeight - PrintLineSpacingNormal_Bold)
                    Graphic.DrawRectangle(FramePen, MainRec)

                    Graphic.DrawString(Heading(1), PrintFont_Bold, Brushes.Black, CaptionHeadRec.Left + CaptionHeadRec.Width / 2 - Graphic.MeasureString(Heading(1), PrintFont_Bold).Width / 2, CaptionHeadRec.Top + CaptionHeadRec.Height / 2 - Graphic.MeasureString("X", PrintFont_Bold).Height / 2)
                    Print_DevChart(Graphic, TableDevelopmentExpFix, Sum_NameExpFix, MainRec, GraphicOptions.DevGridLines)
                    Printed_ExpFix_Development = True
                    Y_Start = MainRec.Bottom + PrintLineSpacingNormal_Bold
                End If

                If Y_Start > MaxY Then
                    Y_Start = PrintFrame_TablePageX.Top - PrintLineSpacingNormal_Bold
                    Finished = False
                Else

                    If Printed_Income_Development = True And Printed_ExpFix_Development = True Then
                        Dim CaptionHeadRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintLineSpacingNormal_Bold * RelHeadHeight)
                        Graphic.FillRectangle(Brushes.LightGray, CaptionHeadRec)
                        Graphic.DrawRectangle(FramePen, CaptionHeadRec)
                        Y_Start = CaptionHeadRec.Bottom

                        Dim MainRec As New Rectangle(PrintFrame_TablePageX.Left, Y_Start, PrintFrame_TablePageX.Width, PrintFrame_TablePageX.Height / 2 - PrintLineSpacingNormal_Bold * RelHeadHeight - PrintLineSpacingNormal_Bold)
                        Graphic.DrawRectangle(FramePen, MainRec)

                        Graphic.DrawString(Heading(2), PrintFont_Bold, Brushes.Black, CaptionHeadRec.Left + CaptionHeadRec.Width / 2 - Graphic.MeasureString(Heading(2), PrintFont_Bold).Width / 2, CaptionHeadRec.Top + CaptionHeadRec.Height / 2 - Graphic.MeasureString("X", PrintFont_Bold).Height / 2)
                        Print_DevChart(Graphic, TableDevelopmentExpVar, Sum_NameExpVar, MainRec, GraphicOptions.DevGridLines)
                        Y_Start = MainRec.Bottom
                    End If
                    Finished = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Plots one line series per category name over the range in the left 70 percent of
    ''' Chart_Frame, with a name-only legend in the right 30 percent. Table i of TableDevelopment
    ''' belongs to SumName(i), so the array needs at least as many tables as there are names. The
    ''' x-axis unit depends on the span: single days for 2 to 36 days, weeks for longer spans of up
    ''' to three months, months otherwise, and each table row is one step along the axis.
    ''' </summary>
    Private Sub Print_DevChart(ByRef Graphic As System.Drawing.Graphics, ByVal TableDevelopment() As DataTable, ByVal SumName() As String, ByRef Chart_Frame As Rectangle, ByRef ShowGrid As Boolean)
        Dim Num_Month As Integer = 0
        Dim Num_Week As Integer = 0
        Dim Num_Day As Integer = 0
        Dim ChartMax As Single = 0
        Dim i, j As Integer
        Dim X_Start, Y_RecOut, X_RecPrevious, Y_RecPrevious As Single
        Dim XScale_Dist As Single = 0
        Dim Leg_Month(11), Leg_Day(6) As String
        Dim StringDate() As String = Nothing
        Dim Count As Integer = 0
        Dim YScale_Dist As Single = 0
        Dim FramePen As New Pen(Color.DarkGray)
        Dim VerGridLinePen As New Pen(Color.DarkGray)
        Dim DevBrush As New SolidBrush(Color.Black)
        Dim DevDevelopmentPen As New Pen(GraphicOptions.DevDistrColors(0))
        Dim DevDevelopmentBrush As New SolidBrush(GraphicOptions.DevDistrColors(0))
        Dim DevDevelopmentRec As Rectangle = New Rectangle(Chart_Frame.Left, Chart_Frame.Top, Chart_Frame.Width * 0.7, Chart_Frame.Height)

        ' Thin pens for the axes, grid and series lines.
        FramePen.Width = 0.1
        DevDevelopmentPen.Width = 0.5
        VerGridLinePen.Width = 0.08

        If Not IsNothing(SumName) And Not IsNothing(TableDevelopment) Then
            Determine_NumMonth_NumWeeks_NumDays(StartDate, EndDate, Num_Month, Num_Week, Num_Day)
            ' ChartMax is the largest column-1 value over all series, rounded to a whole number by
            ' CLng.
            For i = 0 To UBound(SumName)
                For j = 0 To TableDevelopment(i).Rows.Count - 1
                    ChartMax = Math.Max(ChartMax, CLng(TableDevelopment(i).Rows(j).Item(1)))
                Next j
            Next i

            ' X axis at 90 percent of the height from 11 to 90 percent of the width; Y axis at 11
            ' percent from 90 up to 10 percent of the height.
            Graphic.DrawLine(FramePen, CSng(DevDevelopmentRec.Left + DevDevelopmentRec.Width * 0.11), CSng(DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.1), CSng(DevDevelopmentRec.Left + DevDevelopmentRec.Width * 0.9), CSng(DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.1))
            Graphic.DrawLine(FramePen, CSng(DevDevelopmentRec.Left + DevDevelopmentRec.Width * 0.11), CSng(DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.1), CSng(DevDevelopmentRec.Left + DevDevelopmentRec.Width * 0.11), CSng(DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.9))

            ' The scale spans the same 90 to 10 percent heights; with grid lines it gets the grid
            ' pen and a length of 80 percent of the chart width, otherwise the frame pen and 1
            ' percent.
            If GraphicOptions.DevGridLines = True Then
                Zeichne_YSkalaDiagramm(Graphic, YScale_Dist, ChartMax, DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.1, DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.9, DevDevelopmentRec.Left + DevDevelopmentRec.Width * 0.11, VerGridLinePen, PrintFontSmall, DevBrush, DevDevelopmentRec.Width * 0.8)
            Else
                Zeichne_YSkalaDiagramm(Graphic, YScale_Dist, ChartMax, DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.1, DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.9, DevDevelopmentRec.Left + DevDevelopmentRec.Width * 0.11, FramePen, PrintFontSmall, DevBrush, DevDevelopmentRec.Width * 0.01)
            End If

            X_Start = DevDevelopmentRec.Left + DevDevelopmentRec.Width * 0.11
            ' Day mode: points are 80 percent of the width divided by the day count minus one
            ' apart, so 8 days give seven equal gaps with the first day on the Y axis and the last
            ' 80 percent of the width further right.
            If Num_Day > 1 And Num_Day <= 36 Then
                Determine_DayIndicators(Leg_Day, Num_Day)
                XScale_Dist = DevDevelopmentRec.Width * 0.8 / (Num_Day - 1)
                If TableDevelopment(0).Rows.Count > 0 Then
                    For i = 0 To TableDevelopment(0).Rows.Count - 1
                        ' Column 0 is split at the hyphen: the first part is drawn as the label,
                        ' and the second is used as the index into Leg_Day, whose text is drawn
                        ' one line lower.
                        StringDate = Split(TableDevelopment(0).Rows(i).Item(0), "-")
                        Graphic.DrawString(StringDate(0), PrintFontSmall, DevBrush, X_Start - Graphic.MeasureString(StringDate(0), PrintFontSmall).Width / 2, DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.09)
                        Graphic.DrawString(Leg_Day(StringDate(1)), PrintFontSmall, DevBrush, X_Start - Graphic.MeasureString(Leg_Day(StringDate(1)), PrintFontSmall).Width / 2, DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.09 + Graphic.MeasureString("X", PrintFontSmall).Height)
                        If GraphicOptions.DevGridLines = True Then Graphic.DrawLine(VerGridLinePen, X_Start, CSng(DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.1), X_Start, CSng(DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.9))
                        X_Start = X_Start + XScale_Dist
                    Next i
                End If
            ElseIf Num_Day > 36 And Num_Month <= 3 Then
                ' Week mode labels each step with column 0 as stored, spaced over the week count
                ' minus one.
                XScale_Dist = DevDevelopmentRec.Width * 0.8 / (Num_Week - 1)
                If TableDevelopment(0).Rows.Count > 0 Then
                    For i = 0 To TableDevelopment(0).Rows.Count - 1
                        Graphic.DrawString(TableDevelopment(0).Rows(i).Item(0), PrintFontSmall, DevBrush, X_Start - Graphic.MeasureString(TableDevelopment(0).Rows(i).Item(0), PrintFontSmall).Width / 2, DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.09)
                        If GraphicOptions.DevGridLines = True Then Graphic.DrawLine(VerGridLinePen, X_Start, CSng(DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.1), X_Start, CSng(DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.9))
                        X_Start = X_Start + XScale_Dist
                    Next i
                End If
            Else
                ' Month mode labels months from the start month with a wrap from 12 to 1, and
                ' drops the labels entirely when a single X is already wider than the spacing
                ' between months.
                Determine_MonthIndicators(Leg_Month, Num_Month)
                XScale_Dist = DevDevelopmentRec.Width * 0.8 / (Num_Month - 1)
                If TableDevelopment(0).Rows.Count > 0 Then
                    j = StartDate.Month
                    If Graphic.MeasureString("X", PrintFontSmall).Width < XScale_Dist Then
                        For i = 1 To Num_Month
                            Graphic.DrawString(Leg_Month(j - 1), PrintFontSmall, DevBrush, X_Start - Graphic.MeasureString(Leg_Month(j - 1), PrintFontSmall).Width / 2, DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.09)
                            If GraphicOptions.DevGridLines = True Then Graphic.DrawLine(VerGridLinePen, X_Start, CSng(DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.1), X_Start, CSng(DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.9))
                            X_Start = X_Start + XScale_Dist
                            j = j + 1
                            If j = 13 Then j = 1
                        Next i
                    End If
                End If
            End If


            ' Series colors cycle through ten entries of GraphicOptions.DevDistrColors.
            Count = 0
            For i = 0 To UBound(SumName)
                If Count > 9 Then Count = 0
                DevDevelopmentBrush.Color = GraphicOptions.DevDistrColors(Count)
                DevDevelopmentPen.Color = GraphicOptions.DevDistrColors(Count)
                Count = Count + 1
                If TableDevelopment(i).Rows.Count > 0 Then
                    X_Start = DevDevelopmentRec.Left + DevDevelopmentRec.Width * 0.11
                    ' -1 in Y_RecPrevious marks that no point of this series has been drawn yet.
                    Y_RecPrevious = -1
                    For j = 0 To TableDevelopment(i).Rows.Count - 1
                        ' Rows holding -1 or less are skipped, but X_Start still advances, so
                        ' later points keep their place on the axis.
                        If TableDevelopment(i).Rows(j).Item(1) > -1 Then
                            ' Height is value / YScale_Dist of 80 percent of the chart height
                            ' above the baseline, matching the 90-to-10 percent span handed to the
                            ' scale.
                            Y_RecOut = DevDevelopmentRec.Top + DevDevelopmentRec.Height - DevDevelopmentRec.Height * 0.1 - TableDevelopment(i).Rows(j).Item(1) / YScale_Dist * DevDevelopmentRec.Height * 0.8
                            ' Each point is a dot 0.6 percent of the chart width across, centered
                            ' on the value.
                            Graphic.FillEllipse(DevDevelopmentBrush, CSng(X_Start - DevDevelopmentRec.Width * 0.003), CSng(Y_RecOut - DevDevelopmentRec.Width * 0.003), CSng(DevDevelopmentRec.Width * 0.006), CSng(DevDevelopmentRec.Width * 0.006))
                            ' A line joins each point to the last drawn point.
                            If Y_RecPrevious <> -1 Then
                                Graphic.DrawLine(DevDevelopmentPen, X_RecPrevious, Y_RecPrevious, X_Start, Y_RecOut)
                            End If
                            X_RecPrevious = X_Start
                            Y_RecPrevious = Y_RecOut
                        End If
                        X_Start = X_Start + XScale_Dist
                    Next j
                End If
            Next i

            ' The legend gets a zero for every name, sized to match SumName so its length check
            ' passes, and is drawn without values.
            Dim ChartLegFrameRec As New Rectangle(Chart_Frame.Left + Chart_Frame.Width * 0.7, Chart_Frame.Top, Chart_Frame.Width * 0.3, Chart_Frame.Height)
            Dim ValueList() As Single = Nothing
            For i = 0 To UBound(SumName)
                ReDim Preserve ValueList(i)
                ValueList(i) = 0
            Next i
            Print_Legend(Graphic, SumName, ValueList, ChartLegFrameRec, False)
        End If
    End Sub

    ''' <summary>
    ''' Lists names with color swatches down Legend_Frame; with DistrChartLeg True it adds each
    ''' amount with the currency and its share of the total, otherwise names only. Rows start one
    ''' regular line below the frame top and advance by one text height plus half a line; once a row
    ''' would start within two lines of the frame bottom, the "and more" text replaces the rest,
    ''' except that the final entry is still printed in that spot.
    ''' </summary>
    Private Sub Print_Legend(ByRef Graphic As System.Drawing.Graphics, ByVal SumName() As String, ByVal SumAmount() As Single, ByRef Legend_Frame As Rectangle, ByRef DistrChartLeg As Boolean)
        Dim FramePen As New Pen(Color.Black)
        Dim ColorBrush As New SolidBrush(GraphicOptions.ExpDistrColors(0))
        Dim ChartTotal As Single = 0
        Dim i, j As Integer
        Dim Y_Rec As Single
        Dim LegendEndValue As String
        Dim LegendValue As String = ""

        If Not IsNothing(SumName) And Not IsNothing(SumAmount) Then
            If UBound(SumName) = UBound(SumAmount) Then

                Select Case MainOptions.Language
                    Case "Deutsch"
                        LegendEndValue = "...und weitere"
                    Case "English"
                        LegendEndValue = "...and more"
                    Case Else
                        LegendEndValue = "...and more"
                End Select

                If DistrChartLeg = True Then
                    For i = 0 To UBound(SumName)
                        ' Same total rule as the pie: an amount of -1 or less, or a zero total,
                        ' leaves the legend empty.
                        If SumAmount(i) > -1 And ChartTotal > -1 Then
                            ChartTotal = ChartTotal + SumAmount(i)
                        Else
                            ChartTotal = -1
                        End If
                    Next i
                    If ChartTotal > -1 Then
                        If ChartTotal > 0 Then
                            Y_Rec = Legend_Frame.Top + PrintLineSpacingNormal
                            j = 0
                            For i = 0 To UBound(SumName)
                                If j > UBound(GraphicOptions.ExpDistrColors) Then j = 0
                                If Y_Rec <= Legend_Frame.Top + Legend_Frame.Height - 2 * PrintLineSpacingNormal Or (Y_Rec > Legend_Frame.Top + Legend_Frame.Height - 2 * PrintLineSpacingNormal And i = UBound(SumName)) Then
                                    ColorBrush.Color = GraphicOptions.ExpDistrColors(j)
                                    Graphic.FillRectangle(ColorBrush, Legend_Frame.Left, Y_Rec, CSng(Legend_Frame.Width * 0.15), Graphic.MeasureString("X", PrintFont).Height)
                                    ' Names are shortened by Shorten_String to 83 percent of the
                                    ' legend width and start just right of the 15 percent swatch.
                                    Graphic.DrawString(Shorten_String(Graphic, SumName(i), Legend_Frame.Width - Legend_Frame.Width * 0.17, PrintFont), PrintFont, Brushes.Black, Legend_Frame.Left + Legend_Frame.Width * 0.16, Y_Rec)
                                    If GraphicOptions.ExpShowValues = True Then
                                        LegendValue = Format(SumAmount(i), "0.00") & " " & MainOptions.DefCurr.Name
                                        ' With values on, the amount is right-aligned to end a
                                        ' space the width of "XXX.X %" before the right edge, and
                                        ' the percentage in parentheses sits at the edge; white
                                        ' blocks first clear names that run into these spots. An
                                        ' amount of 300 out of a 400 total prints as (75.0 %).
                                        Graphic.FillRectangle(Brushes.White, CSng(Legend_Frame.Right - Legend_Frame.Width * 0.02 - Graphic.MeasureString("XXX.X %", PrintFont).Width - Graphic.MeasureString(LegendValue, PrintFont).Width * 1.1), Y_Rec, CSng(Graphic.MeasureString(LegendValue, PrintFont).Width * 1.1 + Graphic.MeasureString("XXX.X %", PrintFont).Width), Graphic.MeasureString("X", PrintFont).Height)
                                        Graphic.DrawString(LegendValue, PrintFont, Brushes.Black, Legend_Frame.Right - Legend_Frame.Width * 0.02 - Graphic.MeasureString("XXX.X %", PrintFont).Width - Graphic.MeasureString(LegendValue, PrintFont).Width, Y_Rec)
                                        LegendValue = "(" & Format(SumAmount(i) / ChartTotal * 100, "0.0") & " %)"
                                        Graphic.FillRectangle(Brushes.White, CSng(Legend_Frame.Right - Legend_Frame.Width * 0.01 - Graphic.MeasureString(LegendValue, PrintFont).Width), Y_Rec, Graphic.MeasureString(LegendValue, PrintFont).Width, Graphic.MeasureString("X", PrintFont).Height)
                                        Graphic.DrawString(LegendValue, PrintFont, Brushes.Black, Legend_Frame.Right - Legend_Frame.Width * 0.01 - Graphic.MeasureString(LegendValue, PrintFont).Width, Y_Rec)
                                    Else
                                        ' Without values only the percentage is shown,
                                        ' right-aligned 1 percent of the width from the edge.
                                        LegendValue = Format(SumAmount(i) / ChartTotal * 100, "0.0") & " %"
                                        Graphic.FillRectangle(Brushes.White, CSng(Legend_Frame.Right - Legend_Frame.Width * 0.01 - Graphic.MeasureString(LegendValue, PrintFont).Width * 1.1), Y_Rec, CSng(Graphic.MeasureString(LegendValue, PrintFont).Width * 1.1), Graphic.MeasureString("X", PrintFont).Height)
                                        Graphic.DrawString(LegendValue, PrintFont, Brushes.Black, Legend_Frame.Right - Legend_Frame.Width * 0.01 - Graphic.MeasureString(LegendValue, PrintFont).Width, Y_Rec)
                                    End If
                                    Y_Rec = Y_Rec + Graphic.MeasureString("X", PrintFont).Height + PrintLineSpacingNormal * 0.5
                                    j = j + 1
                                Else
                                    Graphic.DrawString(LegendEndValue, PrintFont, Brushes.Black, Legend_Frame.Left + Legend_Frame.Width * 0.16, Y_Rec)
                                    Exit For
                                End If
                            Next i
                        End If
                    End If
                Else
                    ' Development legend: same layout and overflow rule as above, with swatch
                    ' colors taken from DevDistrColors at index j.
                    Y_Rec = Legend_Frame.Top + PrintLineSpacingNormal
                    j = 0
                    For i = 0 To UBound(SumName)
                        If j > UBound(GraphicOptions.ExpDistrColors) Then j = 0
                        If Y_Rec <= Legend_Frame.Top + Legend_Frame.Height - 2 * PrintLineSpacingNormal Or (Y_Rec > Legend_Frame.Top + Legend_Frame.Height - 2 * PrintLineSpacingNormal And i = UBound(SumName)) Then
                            ColorBrush.Color = GraphicOptions.DevDistrColors(j)
                            Graphic.FillRectangle(ColorBrush, Legend_Frame.Left, Y_Rec, CSng(Legend_Frame.Width * 0.15), Graphic.MeasureString("X", PrintFont).Height)
                            Graphic.DrawString(Shorten_String(Graphic, SumName(i), Legend_Frame.Width - Legend_Frame.Width * 0.17, PrintFont), PrintFont, Brushes.Black, Legend_Frame.Left + Legend_Frame.Width * 0.16, Y_Rec)
                            Y_Rec = Y_Rec + Graphic.MeasureString("X", PrintFont).Height + PrintLineSpacingNormal * 0.5
                            j = j + 1
                        Else
                            Graphic.DrawString(LegendEndValue, PrintFont, Brushes.Black, Legend_Frame.Left + Legend_Frame.Width * 0.16, Y_Rec)
                            Exit For
                        End If
                    Next i
                End If
            End If
        End If
    End Sub

#End Region

End Class
