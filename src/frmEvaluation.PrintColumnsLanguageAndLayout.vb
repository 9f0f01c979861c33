' Draws printed column and development charts, and keeps the evaluation form's language, profit
' figure, layout, button highlight and data up to date. Both chart methods draw into a
' caller-supplied Graphics inside RectChart and use the inner 80% of its width and height as the
' plot area, taking colors and flags from GraphicOptions. SetLanguageEvaluation and Update_Profit
' both switch on MainOptions.Language. Update_Profit derives the profit label from the three
' amount labels and accepts the German or English error text in any of them. Update_EvalData
' refreshes income, fixed and variable expense data for StartDate to EndDate, and rebuilds the
' development tables only when EvalName is "Development".
Partial Public Class frmEvaluation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints a column chart
    ''' </summary>
    ''' <param name="Graphic">Graphics context</param>
    ''' <param name="SumExpName">The item names of the selected items</param>
    ''' <param name="SumExpAmount">The corresponding amount of the selected items</param>
    ''' <param name="Shadow">If the bars should have a shadow or not</param>
    ''' <param name="RectChart">The rectangle containing the graphic (margin border)</param>
    Public Sub Print_ColumnChart(ByRef Graphic As Graphics, ByVal SumExpName() As String, ByVal SumExpAmount() As Single, ByVal Shadow As Boolean, ByRef RectChart As Rectangle)
        'Color of the plotted bars
        Dim BrushFill As New SolidBrush(GraphicOptions.ExpDistrColors(0))
        'Brush to draw the shadow
        Dim BrushShadow As New SolidBrush(System.Drawing.Color.Gray)
        'Brush for the font background
        Dim BrushBackgr As New SolidBrush(System.Drawing.Color.White)
        'Brush for the font text
        Dim BrushText As New SolidBrush(System.Drawing.Color.Black)
        ' Created only once both arrays are present and of equal length, and disposed in that same
        ' branch; its size shrinks as the bar count grows so the labels fit narrower bars.
        Dim PrintFont As System.Drawing.Font
        'Pen that draws the base line
        Dim PenGrayS As New Pen(Color.DarkGray)
        'Shadow distance from the plotted bars
        Dim Displacement_Shadow As Single
        'Indices for selected Items, categories
        Dim iSearch, iInc As Integer
        'Coordinates of the bars
        Dim XPos, YPos As Single
        'Maximum value of the listing
        Dim SumMax As Single = 0
        Dim WidthBar As Single = 0

        ' Nothing is drawn when either array is missing or their upper bounds differ, but the
        ' brushes and the pen are still disposed at the end.
        If Not IsNothing(SumExpName) And Not IsNothing(SumExpAmount) Then
            If UBound(SumExpName) = UBound(SumExpAmount) Then
                'The size of the text depends on the number of listings
                If GraphicOptions.PrintPortrait = True Then
                    ' Portrait pages use 8 pt for more than 26 bars and 10 pt otherwise.
                    If (UBound(SumExpName) + 1) > 26 Then
                        PrintFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    Else
                        PrintFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
                    End If
                Else
                    ' Landscape pages use 8 pt for 10 to 12 bars, 6 pt for 13 or more, and 10 pt
                    ' for up to 9.
                    If (UBound(SumExpName) + 1) > 9 And (UBound(SumExpName) + 1) < 13 Then
                        PrintFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                    ElseIf (UBound(SumExpName) + 1) >= 13 Then
                        PrintFont = New System.Drawing.Font("Arial", 6, FontStyle.Regular)
                    Else
                        PrintFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
                    End If
                End If
                'Search for the maximum value
                For iSearch = 0 To UBound(SumExpName)
                    ' SumMax starts at 0, so it is never negative, and the largest amount gets a
                    ' bar 80% of the chart height tall.
                    SumMax = Math.Max(SumMax, SumExpAmount(iSearch))
                Next
                ' Guards the divisions below when every amount is 0 or less; the bars then get
                ' heights of zero or less.
                If SumMax = 0 Then SumMax = 1
                'Dimensioning the bars
                WidthBar = (RectChart.Width * 0.8) / (1.5 * (UBound(SumExpName) + 1) + 0.5)
                ' WidthBar above splits 80% of the width into n bars, with half-bar gaps between
                ' them and at both ends, which is 1.5n+0.5 bar widths in total; for example, width
                ' 1000 and 4 bars gives 800/6.5 ≈ 123.1. The shadow is shifted right and down by a
                ' fifth of a bar and made shorter by the same amount, so its bottom still meets
                ' the base line, and the bar drawn after it covers the overlap.
                Displacement_Shadow = 0.2 * WidthBar
                For iSearch = 0 To UBound(SumExpName)
                    ' iInc restarts at 0 once it passes the last entry of the color table, so
                    ' colors repeat when there are more bars than colors.
                    If iInc > UBound(GraphicOptions.ExpDistrColors) Then iInc = 0
                    BrushFill.Color = GraphicOptions.ExpDistrColors(iInc)
                    'Determining the coordinates of the upper left corner of each bar 
                    XPos = RectChart.Left + 0.1 * RectChart.Width + 0.5 * WidthBar + iSearch * 1.5 * WidthBar
                    ' XPos steps 1.5 bar widths per bar after a half-bar left margin. YPos puts
                    ' the bar top so heights grow from the base line at 90% of the height; for
                    ' example, height 500, top 0 and an amount of 50 out of a maximum of 200 give
                    ' 450 - 100 = 350.
                    YPos = RectChart.Top + RectChart.Height * 0.9 - SumExpAmount(iSearch) / SumMax * RectChart.Height * 0.8
                    ' Amounts of -1 or below leave an empty slot; iInc still advances, so every
                    ' position keeps its own color.
                    If SumExpAmount(iSearch) > -1 Then
                        ' The value label sits in a band 1.3 times the height of an "X" directly
                        ' above the bar top, on a white box. It is centered when it fits within
                        ' the bar width and left-aligned to the bar otherwise.
                        If GraphicOptions.ExpShowValues = True Then
                            'If the amount text is not wider than the bar, center it above the bar on a white background,
                            'else, write it at the left edge of the bar
                            If Graphic.MeasureString(Format(SumExpAmount(iSearch), "0.00"), PrintFont).Width <= WidthBar Then
                                'White background for the black font above the pillar
                                Graphic.FillRectangle(BrushBackgr, XPos + WidthBar / 2 - Graphic.MeasureString(Format(SumExpAmount(iSearch), "0.00"), PrintFont).Width / 2, CSng(YPos - Graphic.MeasureString("X", PrintFont).Height * 1.3), Graphic.MeasureString(Format(SumExpAmount(iSearch), "0.00"), PrintFont).Width, CSng(Graphic.MeasureString("X", PrintFont).Height * 1.3))
                                'Black font above the pillar
                                Graphic.DrawString(Format(SumExpAmount(iSearch), "0.00"), PrintFont, BrushText, XPos + WidthBar / 2 - Graphic.MeasureString(Format(SumExpAmount(iSearch), "0.00"), PrintFont).Width / 2, YPos - Graphic.MeasureString("X", PrintFont).Height * 1.3)
                            Else
                                'White background for the black font above the pillar
                                Graphic.FillRectangle(BrushBackgr, XPos, CSng(YPos - Graphic.MeasureString("X", PrintFont).Height * 1.3), Graphic.MeasureString(Format(SumExpAmount(iSearch), "0.00"), PrintFont).Width, CSng(Graphic.MeasureString("X", PrintFont).Height * 1.3))
                                'Black font above the pillar
                                Graphic.DrawString(Format(SumExpAmount(iSearch), "0.00"), PrintFont, BrushText, XPos, YPos - Graphic.MeasureString("X", PrintFont).Height * 1.3)
                            End If

                        End If
                        'Draw shadow
                        If Shadow Then Graphic.FillRectangle(BrushShadow, XPos + Displacement_Shadow, YPos + Displacement_Shadow, WidthBar, CSng(SumExpAmount(iSearch) / SumMax * RectChart.Height * 0.8 - Displacement_Shadow))
                        'Draw pillar
                        Graphic.FillRectangle(BrushFill, XPos, YPos, WidthBar, CSng(SumExpAmount(iSearch) / SumMax * RectChart.Height * 0.8))
                    End If
                    ' Advanced for every position, drawn or not.
                    iInc += 1
                Next iSearch
                'Draw base line
                Graphic.DrawLine(PenGrayS, CSng(RectChart.Left + 0.1 * RectChart.Width), CSng(RectChart.Top + RectChart.Height * 0.9), CSng(RectChart.Left + 0.9 * RectChart.Width), CSng(RectChart.Top + RectChart.Height * 0.9))
                ' Disposed here because the font exists only in this branch.
                PrintFont.Dispose()
            End If
        End If
        ' Disposed on every path, including when nothing was drawn.
        BrushFill.Dispose()
        BrushShadow.Dispose()
        BrushBackgr.Dispose()
        BrushText.Dispose()
        PenGrayS.Dispose()
    End Sub

    ''' <summary>
    ''' Print development chart
    ''' </summary>
    ''' <param name="Graphic">Graphics context</param>
    ''' <param name="TableDevelopment">The data tables</param>
    ''' <param name="SumExpName">The names of the categories</param>
    ''' <param name="SumExpShow">Which categories have to be drawn</param>
    ''' <param name="RectChart">The rectangle containing the graphic (margin border)</param>
    Public Sub Print_DevelopmentChart(ByRef Graphic As Graphics, ByVal TableDevelopment() As DataTable, ByVal SumExpName() As String, ByVal SumExpShow() As Boolean, ByRef RectChart As Rectangle)
        ' Set by Determine_NumMonth_NumWeeks_NumDays from StartDate and EndDate; these counts
        ' choose the x-axis mode and the spacing between points.
        Dim NumMonth, NumWeeks, NumDays As Integer
        Dim iCount, iList, iCount2 As Integer
        ' The largest value among the shown categories, passed on to Zeichne_YSkalaDiagramm.
        Dim SumMax As Single = 0
        Dim XPos, YPos As Single
        ' DeltaXCoord and DeltaYCoord hold the previously plotted point; -1 in DeltaYCoord means
        ' no point has been drawn yet for the current category.
        Dim DeltaYCoord As Single = 0
        Dim DeltaXCoord As Single = 0
        Dim XInc_Coord As Single = 0
        ' Twelve month labels, indexed by month number minus one.
        Dim DayIndicator(11) As String
        ' Seven day labels, looked up by the part after "-" in each row label in day mode.
        Dim DayIndicator_Full(6) As String
        Dim AxisText() As String = Nothing
        Dim ColInc As Integer = 0
        ' Passed to Zeichne_YSkalaDiagramm and then used as the value that maps to the top of the
        ' y axis when plotting.
        Dim YSpacing As Single = 0
        Dim PenGray As New Pen(Color.DarkGray)
        Dim PenGrayS As New Pen(Color.DarkGray)
        Dim BrushText As New SolidBrush(System.Drawing.Color.Black)
        Dim PenLine As New Pen(GraphicOptions.DevDistrColors(0))
        Dim Brush_Dot As New SolidBrush(GraphicOptions.DevDistrColors(0))
        ' Thin widths for the axis, grid and plot pens.
        PenGray.Width = 0.1
        PenLine.Width = 0.5
        PenGrayS.Width = 0.08

        ' SumExpShow and TableDevelopment are indexed in step with SumExpName, so both need at
        ' least as many entries as SumExpName.
        If Not IsNothing(SumExpName) And Not IsNothing(TableDevelopment) Then
            'Determine the listing period
            Determine_NumMonth_NumWeeks_NumDays(StartDate, EndDate, NumMonth, NumWeeks, NumDays)

            'Looking for the maximum value
            For iCount = 0 To UBound(SumExpName)
                ' Only visible categories that have rows count toward the maximum, so hidden ones
                ' do not stretch the scale.
                If SumExpShow(iCount) = True And TableDevelopment(iCount).Rows.Count > 0 Then
                    For iCount2 = 0 To TableDevelopment(iCount).Rows.Count - 1
                        ' Column 1 holds the value; CLng rounds it to a whole number before the
                        ' comparison.
                        SumMax = Math.Max(SumMax, CLng(TableDevelopment(iCount).Rows(iCount2).Item(1)))
                    Next iCount2
                End If
            Next iCount

            'Draw abscissa line
            Graphic.DrawLine(PenGray, CSng(RectChart.Left + RectChart.Width * 0.1), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1), CSng(RectChart.Left + RectChart.Width * 0.9), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1))
            'Draw ordinate line
            Graphic.DrawLine(PenGray, CSng(RectChart.Left + RectChart.Width * 0.1), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1), CSng(RectChart.Left + RectChart.Width * 0.1), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.9))
            'Draw ordinate axis
            If GraphicOptions.DevGridLines = True Then
                ' With grid lines, the scale call gets the fine pen and the full plot width;
                ' otherwise it gets the axis pen and 1% of the width.
                Zeichne_YSkalaDiagramm(Graphic, YSpacing, SumMax, RectChart.Top + RectChart.Height - RectChart.Height * 0.1, RectChart.Top + RectChart.Height - RectChart.Height * 0.9, RectChart.Left + RectChart.Width * 0.1, PenGrayS, PrintFontNormal, BrushText, RectChart.Width * 0.8)
            Else
                Zeichne_YSkalaDiagramm(Graphic, YSpacing, SumMax, RectChart.Top + RectChart.Height - RectChart.Height * 0.1, RectChart.Top + RectChart.Height - RectChart.Height * 0.9, RectChart.Left + RectChart.Width * 0.1, PenGray, PrintFontNormal, BrushText, RectChart.Width * 0.01)
            End If

            'Dimension the abscissa
            XPos = RectChart.Left + RectChart.Width * 0.1
            ' The axis mode depends on the period length: 2 to 36 days labels each day, longer
            ' periods of up to 3 months label weeks, and anything else labels months. A one-day
            ' period also falls through to month mode.
            If NumDays > 1 And NumDays <= 36 Then
                'up to 36 days, day mark coordinates
                'Determine day indicators
                Determine_DayIndicators(DayIndicator_Full, NumDays)
                ' The first point sits on the y axis and the last at the right end; for example,
                ' width 1000 and 8 days gives 800/7 ≈ 114.3 per day.
                XInc_Coord = CSng(RectChart.Width * 0.8) / (NumDays - 1)
                If TableDevelopment(0).Rows.Count > 0 Then
                    For iCount = 0 To TableDevelopment(0).Rows.Count - 1
                        ' The ticks come from the rows of the first category's table, whether or
                        ' not that category is shown. The text before "-" is drawn, and the text
                        ' after it selects the day name drawn one line below.
                        AxisText = Split(TableDevelopment(0).Rows(iCount).Item(0), "-")
                        Graphic.DrawString(AxisText(0), PrintFontNormal, BrushText, XPos - Graphic.MeasureString(AxisText(0), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.09)
                        Graphic.DrawString(DayIndicator_Full(AxisText(1)), PrintFontNormal, BrushText, XPos - Graphic.MeasureString(DayIndicator_Full(AxisText(1)), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.09 + Graphic.MeasureString("X", PrintFontNormal).Height)
                        If GraphicOptions.DevGridLines = True Then Graphic.DrawLine(PenGrayS, XPos, CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1), XPos, CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.9))
                        XPos += XInc_Coord
                    Next iCount
                End If
                'More than 36 days, up to 3 months, week coordinate mark
            ElseIf NumDays > 36 And NumMonth <= 3 Then
                ' The spacing uses NumWeeks, while the number of ticks follows the row count of
                ' the first table.
                XInc_Coord = CSng(RectChart.Width * 0.8) / (NumWeeks - 1)
                If TableDevelopment(0).Rows.Count > 0 Then
                    For iCount = 0 To TableDevelopment(0).Rows.Count - 1
                        Graphic.DrawString(TableDevelopment(0).Rows(iCount).Item(0), PrintFontNormal, BrushText, XPos - Graphic.MeasureString(TableDevelopment(0).Rows(iCount).Item(0), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.09)
                        If GraphicOptions.DevGridLines = True Then Graphic.DrawLine(PenGrayS, XPos, CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1), XPos, CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.9))
                        XPos += XInc_Coord
                    Next iCount
                End If
                'Listing period > 3 months, determine MonthIndicators
            Else
                ' Month mode.
                Determine_MonthIndicators(DayIndicator, NumMonth)
                ' For example, 13 months over width 1000 gives 800/12 ≈ 66.7 per month.
                XInc_Coord = CSng(RectChart.Width * 0.8) / (NumMonth - 1)
                If TableDevelopment(0).Rows.Count > 0 Then
                    'Determine starting month
                    iList = StartDate.Month
                    'Only draw the month marks if there is enough space between them
                    If Graphic.MeasureString("X", PrintFontNormal).Width < XInc_Coord Then
                        ' Labels and grid lines are drawn only when an "X" fits within one month
                        ' step. iList starts at StartDate.Month and wraps from 12 back to 1, so a
                        ' period starting in November steps through months 11, 12, 1, 2 and on.
                        For iCount = 1 To NumMonth
                            Graphic.DrawString(DayIndicator(iList - 1), PrintFontNormal, BrushText, XPos - Graphic.MeasureString(DayIndicator(iList - 1), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.09)
                            If GraphicOptions.DevGridLines = True Then Graphic.DrawLine(PenGrayS, XPos, CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1), XPos, CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.9))
                            XPos += XInc_Coord
                            iList += 1
                            If iList = 13 Then iList = 1
                        Next iCount
                    End If
                End If
            End If

            'Draw plot
            For iCount = 0 To UBound(SumExpName)
                ' ColInc cycles over ten colors, 0 to 9, and advances for every category, shown or
                ' not, so a category's color does not depend on which other categories are
                ' visible.
                If ColInc > 9 Then ColInc = 0
                Brush_Dot.Color = GraphicOptions.DevDistrColors(ColInc)
                PenLine.Color = GraphicOptions.DevDistrColors(ColInc)
                ColInc += 1
                ' Hidden or empty categories draw nothing.
                If SumExpShow(iCount) = True And TableDevelopment(iCount).Rows.Count > 0 Then
                    XPos = RectChart.Left + RectChart.Width * 0.1
                    ' Reset for each category, so lines never join the end of one category to the
                    ' start of the next.
                    DeltaYCoord = -1
                    For iList = 0 To TableDevelopment(iCount).Rows.Count - 1
                        ' Values of -1 or below are skipped, but XPos still advances, so the next
                        ' valid point is joined to the last drawn one across the gap.
                        If TableDevelopment(iCount).Rows(iList).Item(1) > -1 Then
                            ' Height above the axis is value / YSpacing × 80% of the height; for
                            ' example, height 500, value 300 and YSpacing 600 give 200 above the
                            ' axis.
                            YPos = CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1) - TableDevelopment(iCount).Rows(iList).Item(1) / YSpacing * RectChart.Height * 0.8
                            'Draw plot point
                            Graphic.FillEllipse(Brush_Dot, CSng(XPos - RectChart.Width * 0.003), CSng(YPos - RectChart.Width * 0.003), CSng(RectChart.Width * 0.006), CSng(RectChart.Width * 0.006))
                            'Draw plot with line
                            If DeltaYCoord <> -1 Then Graphic.DrawLine(PenLine, DeltaXCoord, DeltaYCoord, XPos, YPos)
                            ' Remembered so the next point connects back to this one.
                            DeltaYCoord = YPos
                            DeltaXCoord = XPos
                        End If
                        XPos = XPos + XInc_Coord
                    Next iList
                End If
            Next
        End If
        ' Disposed on every path, including when nothing was drawn.
        PenGray.Dispose()
        PenGrayS.Dispose()
        BrushText.Dispose()
        PenLine.Dispose()
        Brush_Dot.Dispose()
    End Sub

    ''' <summary>
    ''' Set language of controls
    ''' </summary>
    Private Sub SetLanguageEvaluation()
        Dim iCount As Integer = 0

        ' Existing tooltips are disposed before the array is rebuilt, so repeated calls do not
        ' pile up ToolTip components.
        If Not IsNothing(ttpButtons) Then
            For iCount = 0 To UBound(ttpButtons)
                If Not IsNothing(ttpButtons(iCount)) Then ttpButtons(iCount).Dispose()
            Next iCount
        End If
        ' Seven tooltips, one per button, at indices 0 to 6 as assigned below.
        ReDim ttpButtons(6)
        For iCount = 0 To UBound(ttpButtons)
            ttpButtons(iCount) = New ToolTip
        Next iCount

        ' Any language other than "Deutsch" gets English text; the "English" branch and the
        ' default branch set identical strings.
        Select Case MainOptions.Language
            Case "Deutsch"
                Text = "Auswertung..."
                'Add tooltips
                ttpButtons(0).SetToolTip(btnClose, "Schließen")
                ttpButtons(1).SetToolTip(btnOverview, "Übersicht")
                ttpButtons(2).SetToolTip(btnExpenses, "Verteilung")
                ttpButtons(3).SetToolTip(btnDevelopment, "Entwicklung")
                ttpButtons(4).SetToolTip(btnDistrSelect, "Alle selektieren...")
                ttpButtons(5).SetToolTip(btnHelp, "Hilfe")
                ttpButtons(6).SetToolTip(btnPrintChart, "Diagramm drucken...")
                'Menu
                tabView.Text = "Ansicht"
                tabTools.Text = "Extras"
                lblEvalPeriod.Text = "Anzeige:"
                ' Items are cleared and the four periods re-added in the same order in every
                ' branch, so an entry's index means the same period in each language; clearing
                ' also drops the current selection.
                cmbEvalPeriod.Items.Clear()
                cmbEvalPeriod.Items.Add("Gewӓhlter Monat")
                cmbEvalPeriod.Items.Add("Gewӓhltes Jahr")
                cmbEvalPeriod.Items.Add("Alle Daten")
                cmbEvalPeriod.Items.Add("Benutzerdefiniert")
                'Übersicht
                lblOvervInc.Text = "Einnahmen"
                lblOvervExpFix.Text = "Fixe Ausgaben"
                lblOvervExpVar.Text = "Variable Ausgaben"
                lblOvervProfit.Text = "Übersch. / Fehlbetr."
                rdbOvervTotalOverv.Text = "Gesamtübersicht"
                rdbOvervMonthly.Text = "Monatliche Aufteilung"
                'Aufteilung
                rdbDistrIncome.Text = "Einnahmen"
                rdbDistrExpFix.Text = "Fixe Ausgaben"
                rdbDistrExpVar.Text = "Variable Ausgaben"

            Case "English"
                Text = "Evaluation..."
                'Add tooltips
                ttpButtons(0).SetToolTip(btnClose, "Close")
                ttpButtons(1).SetToolTip(btnOverview, "Overview")
                ttpButtons(2).SetToolTip(btnExpenses, "Distribution")
                ttpButtons(3).SetToolTip(btnDevelopment, "Development")
                ttpButtons(4).SetToolTip(btnDistrSelect, "Select all...")
                ttpButtons(5).SetToolTip(btnHelp, "Help")
                ttpButtons(6).SetToolTip(btnPrintChart, "Print chart...")
                'Menu
                tabView.Text = "View"
                tabTools.Text = "Tools"
                lblEvalPeriod.Text = "Show:"
                cmbEvalPeriod.Items.Clear()
                cmbEvalPeriod.Items.Add("Selected Month")
                cmbEvalPeriod.Items.Add("Selected Year")
                cmbEvalPeriod.Items.Add("All Data")
                cmbEvalPeriod.Items.Add("User Defined")
                'Overview
                lblOvervInc.Text = "Income"
                lblOvervExpFix.Text = "Fixed Expenses"
                lblOvervExpVar.Text = "Variable Expenses"
                lblOvervProfit.Text = "Profit / Loss"
                rdbOvervTotalOverv.Text = "Total Overview"
                rdbOvervMonthly.Text = "Monthly Distribution"
                'distribution
                rdbDistrIncome.Text = "Income"
                rdbDistrExpFix.Text = "Fixed Expenses"
                rdbDistrExpVar.Text = "Variable Expenses"
            Case Else
                Text = "Evaluation..."
                'Add tooltips
                ttpButtons(0).SetToolTip(btnClose, "Close")
                ttpButtons(1).SetToolTip(btnOverview, "Overview")
                ttpButtons(2).SetToolTip(btnExpenses, "Distribution")
                ttpButtons(3).SetToolTip(btnDevelopment, "Development")
                ttpButtons(4).SetToolTip(btnDistrSelect, "Select all...")
                ttpButtons(5).SetToolTip(btnHelp, "Help")
                ttpButtons(6).SetToolTip(btnPrintChart, "Print chart...")
                'Menu
                tabView.Text = "View"
                tabTools.Text = "Tools"
                lblEvalPeriod.Text = "Show:"
                cmbEvalPeriod.Items.Clear()
                cmbEvalPeriod.Items.Add("Selected Month")
                cmbEvalPeriod.Items.Add("Selected Year")
                cmbEvalPeriod.Items.Add("All Data")
                cmbEvalPeriod.Items.Add("User Defined")
                'Overview
                lblOvervInc.Text = "Income"
                lblOvervExpFix.Text = "Fixed Expenses"
                lblOvervExpVar.Text = "Variable Expenses"
                lblOvervProfit.Text = "Profit / Loss"
                rdbOvervTotalOverv.Text = "Total Overview"
                rdbOvervMonthly.Text = "Monthly Distribution"
                'distribution
                rdbDistrIncome.Text = "Income"
                rdbDistrExpFix.Text = "Fixed Expenses"
                rdbDistrExpVar.Text = "Variable Expenses"

        End Select
    End Sub

    ''' <summary>
    ''' Updates the profit label
    ''' </summary>
    Private Sub Update_Profit()
        ' The amount labels may hold the error word of either language, so both spellings are
        ' checked; an error in any amount makes the profit an error too.
        If lblOvervIncAmount.Text <> "Error" And lblOvervIncAmount.Text <> "Fehler" And lblOvervExpFixAmount.Text <> "Error" And lblOvervExpFixAmount.Text <> "Fehler" And lblOvervExpVarAmount.Text <> "Error" And lblOvervExpVarAmount.Text <> "Fehler" Then
            ' If any amount label is empty, the profit shows 0.00.
            If lblOvervIncAmount.Text <> "" And lblOvervExpFixAmount.Text <> "" And lblOvervExpVarAmount.Text <> "" Then
                ' Profit is income minus fixed minus variable expenses, parsed back from the label
                ' text with CSng; for example, 1000 - 400 - 700 gives -100.00, shown in red.
                lblOvervProfitAmount.Text = Format(CSng(lblOvervIncAmount.Text) - CSng(lblOvervExpFixAmount.Text) - CSng(lblOvervExpVarAmount.Text), "0.00")
                If CSng(lblOvervIncAmount.Text) - CSng(lblOvervExpFixAmount.Text) - CSng(lblOvervExpVarAmount.Text) < 0 Then lblOvervProfitAmount.ForeColor = Color.Red Else lblOvervProfitAmount.ForeColor = Color.Black
            Else
                lblOvervProfitAmount.Text = "0.00"
            End If
        Else
            ' "Espanol" and any unknown language use the English word.
            Select Case MainOptions.Language
                Case "Deutsch"
                    lblOvervProfitAmount.Text = "Fehler"
                Case "English"
                    lblOvervProfitAmount.Text = "Error"
                Case "Espanol"
                    lblOvervProfitAmount.Text = "Error"
                Case Else
                    lblOvervProfitAmount.Text = "Error"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Set the form size for specific user resolution
    ''' </summary>
    Private Sub SetFormSizeEval()
        ' Fixed 12-pixel margins; the scrollbar width is a fixed allowance, not a measured value.
        Dim FormOffset As Single = 12
        Dim ScrollbarWidth As Single = 12
        Dim VerticalOffset As Single = 12

        tabMenuEvaluation.Left = FormOffset
        ' The tab control spans the client width less 12 on each side; for example, a client width
        ' of 1000 gives 976.
        tabMenuEvaluation.Width = ClientSize.Width - FormOffset - ScrollbarWidth

        ' The period combo box is right-aligned in the View tab, and its label is placed directly
        ' to its left, so the combo box must be positioned first.
        cmbEvalPeriod.Left = tabView.Width - cmbEvalPeriod.Width - ScrollbarWidth
        lblEvalPeriod.Left = cmbEvalPeriod.Left - lblEvalPeriod.Width

        grpOverview.Left = tabMenuEvaluation.Left
        grpDistribution.Left = grpOverview.Left
        ' The chart box sits 12 to the right of the overview group, fills the remaining tab width,
        ' and reaches down to 12 above the status strip.
        picEval.Left = grpOverview.Right + ScrollbarWidth
        picEval.Width = tabMenuEvaluation.ClientSize.Width - grpOverview.Width - ScrollbarWidth
        picEval.Height = ClientSize.Height - picEval.Top - stsStatus.Height - VerticalOffset

        ' The distribution group matches the chart height, and its grid ends 12 above the group's
        ' bottom.
        grpDistribution.Height = picEval.Height
        dgvDistribution.Height = grpDistribution.Height - dgvDistribution.Top - VerticalOffset

        'reset value label
        lblShowValue.Text = ""
        ' The value label is emptied and hidden on every layout pass.
        lblShowValue.Visible = False
    End Sub

    ''' <summary>
    ''' Highlight selected button
    ''' </summary>
    ''' <param name="ButtonSel">Selected button</param>
    ''' <param name="ButtonDeSel">Other buttons</param>
    Private Sub Select_Button(ByRef ButtonSel As Button, ByRef ButtonDeSel() As Button, ByVal Title As String, ByVal BtnSizeBig As Single, ByVal BtnSizeSmall As Single)
        Dim iCount As Integer = 0

        ' The selected button is grown only while it is still small. Moving it up and left by half
        ' the size difference keeps its center fixed; for example, big 40 and small 32 shift it by
        ' 4. Calling this again on an already big button changes nothing.
        If ButtonSel.Width = BtnSizeSmall Then
            ButtonSel.Top = ButtonSel.Top - (BtnSizeBig - BtnSizeSmall) / 2
            ButtonSel.Left = ButtonSel.Left - (BtnSizeBig - BtnSizeSmall) / 2
            ButtonSel.Width = BtnSizeBig
            ButtonSel.Height = BtnSizeBig
        End If
        ' Gives the selected button focus.
        ButtonSel.Select()

        ' Each other button that is big is shrunk back around its center; ButtonDeSel may be
        ' Nothing, but its elements are used without a check.
        If Not IsNothing(ButtonDeSel) Then
            For iCount = 0 To UBound(ButtonDeSel)
                If ButtonDeSel(iCount).Width = BtnSizeBig Then
                    ButtonDeSel(iCount).Top = ButtonDeSel(iCount).Top + (BtnSizeBig - BtnSizeSmall) / 2
                    ButtonDeSel(iCount).Left = ButtonDeSel(iCount).Left + (BtnSizeBig - BtnSizeSmall) / 2
                    ButtonDeSel(iCount).Width = BtnSizeSmall
                    ButtonDeSel(iCount).Height = BtnSizeSmall
                End If
            Next iCount
        End If

        ' The form caption shows the title of the chosen view.
        Text = Title
    End Sub

    ''' <summary>
    ''' Update data to evaluate
    ''' </summary>
    Public Sub Update_EvalData()
        ' Income, fixed and variable expenses are refreshed for StartDate to EndDate, each with
        ' its own tables, sum, amount label, and name, amount and show arrays.
        Update_Evaluation_Data(TableIncome, TableViewEvalInc, TableMonthlyDistrInc, EvalSumInc, lblOvervIncAmount, Sum_NameInc, Sum_AmountInc, Sum_ShowInc, StartDate, EndDate)
        Update_Evaluation_Data(TableExpFix, TableViewEvalExpFix, TableMonthlyDistrExpFix, EvalSumExpFix, lblOvervExpFixAmount, Sum_NameExpFix, Sum_AmountExpFix, Sum_ShowExpFix, StartDate, EndDate)
        Update_Evaluation_Data(TableExpVar, TableViewEvalExpVar, TableMonthlyDistrExpVar, EvalSumExpVar, lblOvervExpVarAmount, Sum_NameExpVar, Sum_AmountExpVar, Sum_ShowExpVar, StartDate, EndDate)

        ' Development tables are rebuilt only while EvalName is "Development". They are built from
        ' the same view tables passed to the calls above, so this step must come after them.
        If EvalName = "Development" Then
            ' A wait cursor is shown while the three development tables are rebuilt.
            Cursor = Cursors.WaitCursor
            Update_Development_Data(TableViewEvalInc, TableDevelopmentInc, Sum_NameInc, StartDate, EndDate)
            Update_Development_Data(TableViewEvalExpFix, TableDevelopmentExpFix, Sum_NameExpFix, StartDate, EndDate)
            Update_Development_Data(TableViewEvalExpVar, TableDevelopmentExpVar, Sum_NameExpVar, StartDate, EndDate)
            Cursor = Cursors.Default
        End If
    End Sub

End Class
