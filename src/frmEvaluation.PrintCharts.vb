' Draws printable charts onto a Graphics surface, each scaled to fit a given Rectangle. The charts
' are a monthly overview comparing income with stacked fixed and variable expenses, a colour
' legend of names and formatted amounts, and a pie chart of expense shares. Every coordinate is a
' fraction of the passed rectangle, so the same routine fits any page area. The overview reads
' form state: StartDate, EndDate and three monthly tables whose rows hold month, year and amount
' in columns 0 to 2, with -1 marking an absent amount. Legend and pie take parallel name and
' amount arrays and reuse colours cyclically once entries outnumber them.
Partial Public Class frmEvaluation
    Inherits Form

#Region "Common Declarations frmEvaluation (PrintPreview)"


    ''' <summary>
    ''' Builds the overview in four steps: a legend box, the highest amount to scale the axis, month
    ''' labels, and then for each month an income bar beside a stacked expense bar. Bars are drawn
    ''' in a band from 10% to 80% of the chart height above its bottom, and horizontally from 10% to
    ''' 90% of its width.
    ''' </summary>
    Private Sub Print_Overview_Long(ByRef Graphic As Graphics, Shadow As Boolean, ByRef RectChart As Rectangle)
        Dim AxisRightValue As Single, MonthIndicators(11) As String
        Dim ColIndicators(2) As String
        Dim LineDiff As Single = 0.0
        Dim MonthIndex, YearIndex, IndexVar As Integer
        Dim PosBar, BarWidth, YearMargin As Single
        Dim ColumnMargin As Single
        Dim AmountIncome, AmountExp As Single
        Dim RectPen As New Pen(Color.DarkGray)
        Dim BlackSolidBrush As New SolidBrush(Color.Black)
        Dim Col1Brush As New SolidBrush(GraphicOptions.OvervColumnCol_1)
        Dim Col2Brush As New SolidBrush(GraphicOptions.OvervColumnCol_2)
        Dim Col3Brush As New SolidBrush(GraphicOptions.OvervColumnCol_3)
        Dim ShadowBrush As New SolidBrush(Color.Gray)

        ' Counts the months from StartDate to EndDate inclusive. For example, start month 11 and
        ' end month 2 of the following year give (12 - 11 + 1) + 0 * 12 + 2 = 4 months.
        Dim NumSummaryMonth As Integer
        If StartDate.Year = EndDate.Year Then
            NumSummaryMonth = EndDate.Month - StartDate.Month + 1
        Else
            NumSummaryMonth = (12 - StartDate.Month + 1) + (EndDate.Year - StartDate.Year - 1) * 12 + EndDate.Month
        End If
        ' The month labels are later indexed by month number minus one, so index 0 is the first
        ' calendar month.
        Determine_MonthIndicators(MonthIndicators, NumSummaryMonth)
        'Bestimmung der Zeilenbeschriftungen
        Select Case MainOptions.Language
            ' Picks the three series captions by language; any unknown language falls back to the
            ' English captions.
            Case "Deutsch"
                ColIndicators(0) = "Einnahmen"
                ColIndicators(1) = "Fixe Ausg."
                ColIndicators(2) = "Var. Ausg."
            Case "English"
                ColIndicators(0) = "Income"
                ColIndicators(1) = "Fixed Exp."
                ColIndicators(2) = "Var. Exp."
            Case "Espanol"
                ColIndicators(0) = "Ingresos"
                ColIndicators(1) = "Gast. fijos"
                ColIndicators(2) = "Gast. var."
            Case Else
                ColIndicators(0) = "Income"
                ColIndicators(1) = "Fixed Exp."
                ColIndicators(2) = "Var. Exp."
        End Select

        RectPen.Width = 0.1
        ' The legend frame spans 10% to 90% of the width and 5% to 15% of the height. The three
        ' swatches start at 16%, 41% and 66% of the width, each caption follows its swatch, and
        ' each caption is vertically centred on the swatch using the height of "X".
        Graphic.DrawRectangle(RectPen, CSng(RectChart.Left + RectChart.Width * 0.1), CSng(RectChart.Top + RectChart.Height * 0.05), CSng(RectChart.Width * 0.8), CSng(RectChart.Height * 0.1))
        'Einnahmen Balken
        Graphic.FillRectangle(Col1Brush, CSng(RectChart.Left + RectChart.Width * 0.16), CSng(RectChart.Top + RectChart.Height * 0.08), CSng(RectChart.Width * 0.1), CSng(RectChart.Height * 0.04))
        'Einnahme Legende
        Graphic.DrawString(ColIndicators(0), PrintFontNormal, BlackSolidBrush, CSng(RectChart.Left + RectChart.Width * 0.26), CSng(RectChart.Top + RectChart.Height * 0.08 + RectChart.Height * 0.04 / 2 - Graphic.MeasureString("X", PrintFontNormal).Height / 2))
        'Fixe Kosten Balken
        Graphic.FillRectangle(Col2Brush, CSng(RectChart.Left + RectChart.Width * 0.41), CSng(RectChart.Top + RectChart.Height * 0.08), CSng(RectChart.Width * 0.1), CSng(RectChart.Height * 0.04))
        'Fixkosten Legende
        Graphic.DrawString(ColIndicators(1), PrintFontNormal, BlackSolidBrush, CSng(RectChart.Left + RectChart.Width * 0.51), CSng(RectChart.Top + RectChart.Height * 0.08 + RectChart.Height * 0.04 / 2 - Graphic.MeasureString("X", PrintFontNormal).Height / 2))
        'Variable Kosten Balken
        Graphic.FillRectangle(Col3Brush, CSng(RectChart.Left + RectChart.Width * 0.66), CSng(RectChart.Top + RectChart.Height * 0.08), CSng(RectChart.Width * 0.1), CSng(RectChart.Height * 0.04))
        'Variable Kosten Legende
        Graphic.DrawString(ColIndicators(2), PrintFontNormal, BlackSolidBrush, CSng(RectChart.Left + RectChart.Width * 0.76), CSng(RectChart.Top + RectChart.Height * 0.08 + RectChart.Height * 0.04 / 2 - Graphic.MeasureString("X", PrintFontNormal).Height / 2))

        'Die Höchstwerte aller Monate in der Einnahmen- und Ausgabentabelle werden gesucht
        'Betrag Maximum
        If TableMonthlyDistrInc.Rows.Count > 0 Then
            ' AxisRightValue starts at zero, so it only grows. An amount of -1 cannot become the
            ' maximum unless every other amount is below it.
            For MonthIndex = 0 To TableMonthlyDistrInc.Rows.Count - 1
                AxisRightValue = Math.Max(AxisRightValue, TableMonthlyDistrInc.Rows(MonthIndex).Item(2))
            Next
        End If

        'Maximun der fixen Kosten ermitteln
        If TableMonthlyDistrExpFix.Rows.Count > 0 Then
            ' The expense bar stacks fixed and variable costs, so the axis must also fit their sum
            ' for the same month and year. Each fixed row therefore looks for the variable row
            ' with a matching column 0 and column 1.
            For MonthIndex = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                AxisRightValue = Math.Max(AxisRightValue, TableMonthlyDistrExpFix.Rows(MonthIndex).Item(2))

                'überprüfen, ob fixe Kosten des Monats MonthIndex auch in der Variable TableMonthlyDistrExpVar (variable Kosten) enthalten sind und die Addition ebenfalls des Maximum betreffen kann
                If TableMonthlyDistrExpVar.Rows.Count > 0 Then
                    ' IndexVar stays -1 if no row matches, or if the matching variable amount is
                    ' the -1 marker. In either case only the single fixed amount counts toward the
                    ' maximum.
                    IndexVar = -1
                    For YearIndex = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                        If TableMonthlyDistrExpFix.Rows(MonthIndex).Item(0) = TableMonthlyDistrExpVar.Rows(YearIndex).Item(0) And TableMonthlyDistrExpFix.Rows(MonthIndex).Item(1) = TableMonthlyDistrExpVar.Rows(YearIndex).Item(1) Then
                            If Not TableMonthlyDistrExpVar.Rows(YearIndex).Item(2) = -1 Then
                                IndexVar = YearIndex
                            End If
                            Exit For
                        End If
                    Next
                    If IndexVar > -1 Then 'wurde variable Ausgabe Monat->YearIndex bereits in der Summe berücksichtigt
                        AxisRightValue = Math.Max(AxisRightValue, TableMonthlyDistrExpFix.Rows(MonthIndex).Item(2) + TableMonthlyDistrExpVar.Rows(IndexVar).Item(2))
                    End If
                End If
            Next
        End If
        'Maximum der variablen Kosten ermitteln
        If TableMonthlyDistrExpVar.Rows.Count > 0 Then
            ' Mirror pass over the variable rows, using the same month and year matching against
            ' the fixed table. It also takes each variable amount on its own into the maximum.
            For MonthIndex = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                AxisRightValue = Math.Max(AxisRightValue, TableMonthlyDistrExpVar.Rows(MonthIndex).Item(2))
                'überprüfen, ob variable Kosten des Monats MonthIndex auch in der Variable TableMonthlyDistrExpFix (fixe Kosten) enthalten sind und die Addition ebenfalls des Maximum betreffen kann
                If TableMonthlyDistrExpFix.Rows.Count > 0 Then
                    IndexVar = -1
                    For YearIndex = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                        If TableMonthlyDistrExpVar.Rows(MonthIndex).Item(0) = TableMonthlyDistrExpFix.Rows(YearIndex).Item(0) And TableMonthlyDistrExpVar.Rows(MonthIndex).Item(1) = TableMonthlyDistrExpFix.Rows(YearIndex).Item(1) Then
                            If Not TableMonthlyDistrExpFix.Rows(YearIndex).Item(2) = -1 Then
                                IndexVar = YearIndex
                            End If
                            Exit For
                        End If
                    Next
                    If IndexVar > -1 Then 'wurde fixe Ausgabe Monat->YearIndex bereits in der Summe berücksichtigt
                        AxisRightValue = Math.Max(AxisRightValue, TableMonthlyDistrExpVar.Rows(MonthIndex).Item(2) + TableMonthlyDistrExpFix.Rows(IndexVar).Item(2))
                    End If
                End If
            Next
        End If

        ' Each month gets a slot three bar widths wide: an income bar, an expense bar and one bar
        ' of gap. For a 1000-unit-wide chart showing 12 months, 800 / 12 / 3 gives about 22.2 per
        ' bar, and the shadow offset YearMargin is 20% of that, about 4.4.
        BarWidth = CSng((RectChart.Width * 0.8 / NumSummaryMonth) / 3)
        YearMargin = CSng(BarWidth * 0.2)
        'Rahmen an den Seiten zeichnen
        Graphic.DrawLine(RectPen, CSng(RectChart.Left + RectChart.Width * 0.1), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1), CSng(RectChart.Left + RectChart.Width * 0.1), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.8)) 'linker Rahmen

        '+++++++++++++ rechte Y-Skala zeichnen  +++++++++++++++++++++
        Zeichne_YSkalaDiagramm(Graphic, LineDiff, AxisRightValue, CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.8), CSng(RectChart.Left + RectChart.Width * 0.1), RectPen, PrintFontNormal, BlackSolidBrush, CSng(RectChart.Width * 0.01))
        '++++++++++++++++++++++++++++++++++++++++
        If NumSummaryMonth < 40 Then                                                        'prevent Overlap of Barnames
            ' Month labels are centred at 1.5 bar widths into each slot, where the income and
            ' expense bars meet. They are skipped entirely from 40 months upward so the text does
            ' not overlap. The month wraps from 13 back to 1 while labels advance one slot per
            ' month.
            PosBar = CSng(RectChart.Left + RectChart.Width * 0.1 + BarWidth * 1.5)
            MonthIndex = StartDate.Month
            For YearIndex = 0 To NumSummaryMonth - 1
                If MonthIndex = 13 Then MonthIndex = 1
                Graphic.DrawString(MonthIndicators(MonthIndex - 1), PrintFontNormal, BlackSolidBrush, PosBar - (Graphic.MeasureString(MonthIndicators(MonthIndex - 1), PrintFontNormal).Width / 2), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.08))
                MonthIndex += 1
                PosBar += BarWidth * 3
            Next
        End If
        ' The first bar starts half a bar width in, so income covers 0.5 to 1.5 bar widths of the
        ' slot and expenses cover 1.5 to 2.5. YearIndex tracks the calendar year and increments on
        ' each wrap, because table rows are matched by both month and year.
        PosBar = CSng(RectChart.Left + RectChart.Width * 0.1 + (BarWidth / 2))
        MonthIndex = StartDate.Month
        YearIndex = StartDate.Year
        For ColumnMargin = 0 To NumSummaryMonth - 1
            If MonthIndex = 13 Then
                MonthIndex = 1
                YearIndex += 1
            End If
            If TableMonthlyDistrInc.Rows.Count > 0 Then
                For IndexVar = 0 To TableMonthlyDistrInc.Rows.Count - 1                     'Einnahme zeichnen
                    If TableMonthlyDistrInc.Rows(IndexVar).Item(0) = MonthIndex And TableMonthlyDistrInc.Rows(IndexVar).Item(1) = YearIndex Then
                        If Not TableMonthlyDistrInc.Rows(IndexVar).Item(2) = -1 Then
                            ' Bar height is the amount divided by LineDiff, times 70% of the chart
                            ' height, so an amount equal to LineDiff reaches the top of the axis
                            ' band. The shadow is drawn first, shifted right and down by
                            ' YearMargin and shortened by the same amount so its bottom stays on
                            ' the baseline. The coloured bar is then painted over it.
                            If Shadow Then Graphic.FillRectangle(ShadowBrush, PosBar + YearMargin, CSng((RectChart.Top + RectChart.Height - RectChart.Height * 0.1 + YearMargin) - ((TableMonthlyDistrInc.Rows(IndexVar).Item(2) / LineDiff) * RectChart.Height * 0.7)), BarWidth, CSng(((TableMonthlyDistrInc.Rows(IndexVar).Item(2) / LineDiff) * RectChart.Height * 0.7) - YearMargin))
                            Graphic.FillRectangle(Col1Brush, PosBar, CSng((RectChart.Top + RectChart.Height - RectChart.Height * 0.1) - ((TableMonthlyDistrInc.Rows(IndexVar).Item(2) / LineDiff) * RectChart.Height * 0.7)), BarWidth, CSng((TableMonthlyDistrInc.Rows(IndexVar).Item(2) / LineDiff) * RectChart.Height * 0.7))
                        End If
                        Exit For
                    End If
                Next
            End If
            'Variablen zum Zeichen der Ausgaben vorbereiten
            AmountIncome = 0.0
            ' Despite its name, AmountIncome holds the month's fixed expense here, and AmountExp
            ' holds the variable expense. Both stay 0 when no row matches or the stored amount is
            ' the -1 marker.
            If TableMonthlyDistrExpFix.Rows.Count > 0 Then
                For IndexVar = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                    If TableMonthlyDistrExpFix.Rows(IndexVar).Item(0) = MonthIndex And TableMonthlyDistrExpFix.Rows(IndexVar).Item(1) = YearIndex Then
                        If TableMonthlyDistrExpFix.Rows(IndexVar).Item(2) > -1 Then AmountIncome = CSng(TableMonthlyDistrExpFix.Rows(IndexVar).Item(2))
                        Exit For
                    End If
                Next
            End If
            AmountExp = 0.0
            If TableMonthlyDistrExpVar.Rows.Count > 0 Then
                For IndexVar = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                    If TableMonthlyDistrExpVar.Rows(IndexVar).Item(0) = MonthIndex And TableMonthlyDistrExpVar.Rows(IndexVar).Item(1) = YearIndex Then
                        If TableMonthlyDistrExpVar.Rows(IndexVar).Item(2) > -1 Then AmountExp = CSng(TableMonthlyDistrExpVar.Rows(IndexVar).Item(2))
                        Exit For
                    End If
                Next
            End If

            ' The shadow covers the whole stacked height. The fixed part rises from the baseline,
            ' and the variable part sits directly on top of it, starting at the height of the
            ' combined sum.
            If Shadow Then Graphic.FillRectangle(ShadowBrush, PosBar + BarWidth + YearMargin, CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 + YearMargin - ((AmountIncome + AmountExp) / LineDiff * RectChart.Height * 0.7)), BarWidth, CSng(((AmountIncome + AmountExp) / LineDiff * RectChart.Height * 0.7) - YearMargin))
            Graphic.FillRectangle(Col2Brush, PosBar + BarWidth, CSng((RectChart.Top + RectChart.Height - RectChart.Height * 0.1) - (AmountIncome / LineDiff * RectChart.Height * 0.7)), BarWidth, CSng(AmountIncome / LineDiff * RectChart.Height * 0.7))
            Graphic.FillRectangle(Col3Brush, PosBar + BarWidth, CSng((RectChart.Top + RectChart.Height - RectChart.Height * 0.1) - ((AmountIncome + AmountExp) / LineDiff * RectChart.Height * 0.7)), BarWidth, CSng(AmountExp / LineDiff * RectChart.Height * 0.7))

            ' Advances to the next calendar month and the next three-bar slot. The baseline drawn
            ' after the loop is painted last because bars and shadows cover the line at the bottom
            ' edge.
            MonthIndex += 1
            PosBar += 3 * BarWidth
        Next
        'die untere Linie ausgeben (zuvor unsichtbar überzeichnet)
        Graphic.DrawLine(RectPen, CSng(RectChart.Left + RectChart.Width * 0.1), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1), CSng(RectChart.Left + RectChart.Width * 0.9), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1)) 'untere Linie   

    End Sub

    ''' <summary>
    ''' Lists entries top to bottom, with a colour swatch, a name and a right-aligned amount plus
    ''' currency, spacing rows two line heights apart. When a column fills, it moves to the next:
    ''' two columns in portrait and three in landscape. Once the last column is full, it writes
    ''' "..." with a localized "and more" and stops.
    ''' </summary>
    Public Sub Print_Legend(ByRef Graphic As Graphics, SumExpName() As String, SumExpAmount() As Single, SumExpShow() As Boolean, Colors() As Color, ShowValues As Boolean, ByRef RectLegend As Rectangle)

        Dim LegendPosX, LegendPosY As Single
        Dim ColIndex, DataIndex As Integer
        Dim LineHeight As Single
        Dim LegendSB As New SolidBrush(Colors(0))
        Dim MaxElemReached As Boolean = False
        Dim FontLegend As Font
        Dim Amount As String = ""
        Dim NumOutputValues As Integer = 0

        'Gültigkeit prüfen 
        If Not IsNothing(SumExpName) And Not IsNothing(SumExpAmount) Then
            ' Draws nothing unless both arrays exist and have the same upper bound. SumExpShow is
            ' read only in Development mode, so it must cover every name there.
            If UBound(SumExpName) = UBound(SumExpAmount) Then

                'is more output than 13 - >determine Font Arial 6
                'Start - Legend - Printing
                LegendPosX = RectLegend.Left
                LegendPosY = RectLegend.Top
                ColIndex = 0

                'Wieviele Namen zur Legende ausgeben mit Status "Zeichnen" ?
                If EvalName = "Development" Then
                    ' In Development mode only entries flagged for display are counted and drawn.
                    ' Otherwise every name counts.
                    For DataIndex = 0 To UBound(SumExpShow)
                        If SumExpShow(DataIndex) Then NumOutputValues += 1
                    Next
                Else
                    NumOutputValues = UBound(SumExpName) + 1
                End If

                ' Font size depends on the entry count. Portrait uses 8 pt above 26 entries and 10
                ' pt otherwise. Landscape uses 10 pt up to 9 entries, 8 pt for 10 to 12 and 6 pt
                ' from 13 upward.
                If GraphicOptions.PrintPortrait Then
                    If NumOutputValues > 26 Then
                        FontLegend = New Font("Arial", 8, FontStyle.Regular)
                    Else
                        FontLegend = New Font("Arial", 10, FontStyle.Regular)
                    End If
                Else
                    If NumOutputValues > 9 And NumOutputValues < 13 Then
                        FontLegend = New Font("Arial", 8, FontStyle.Regular)
                    ElseIf NumOutputValues >= 13 Then
                        FontLegend = New Font("Arial", 6, FontStyle.Regular)
                    Else
                        FontLegend = New Font("Arial", 10, FontStyle.Regular)
                    End If
                End If
                ' Row spacing is based on the height of "X" in the chosen font; each entry
                ' advances by twice this height.
                LineHeight = Graphic.MeasureString("X", FontLegend).Height

                For DataIndex = 0 To UBound(SumExpName)
                    ' The colour index advances for every entry, hidden ones included, so a colour
                    ' stays bound to its data position modulo the colour count. With 5 colours,
                    ' entry 7 uses Colors(2).
                    If ColIndex > UBound(Colors) Then
                        ColIndex = 0
                    End If
                    LegendSB.Color = Colors(ColIndex)

                    If (EvalName = "Development" And SumExpShow(DataIndex) = True) Or Not EvalName = "Development" Then
                        If GraphicOptions.PrintPortrait Then
                            ' A column break happens when the next row would start within two line
                            ' heights of the bottom. The landscape positions use CInt in both the
                            ' assignment and the comparisons so that the equality tests against
                            ' the current column hold after rounding.
                            If LegendPosY > RectLegend.Bottom - LineHeight * 2 And LegendPosX = RectLegend.Left Then
                                LegendPosX = CInt(RectLegend.Left + RectLegend.Width / 2)
                                LegendPosY = RectLegend.Top
                            End If
                        Else
                            If LegendPosY > RectLegend.Bottom - LineHeight * 2 And LegendPosX = RectLegend.Left Then
                                LegendPosX = CInt(RectLegend.Left + RectLegend.Width / 3)
                                LegendPosY = RectLegend.Top
                            ElseIf LegendPosY > RectLegend.Bottom - LineHeight * 2 And LegendPosX = CInt(RectLegend.Left + RectLegend.Width / 3) Then
                                LegendPosX = CInt(RectLegend.Left + RectLegend.Width * 2 / 3)
                                LegendPosY = RectLegend.Top
                            End If
                        End If
                        If GraphicOptions.PrintPortrait Then
                            ' Overflow is only declared in the last column, once it too has run
                            ' past the bottom limit.
                            If LegendPosX = CInt(RectLegend.Left + RectLegend.Width / 2) And LegendPosY > RectLegend.Bottom - LineHeight * 2 Then MaxElemReached = True
                        Else
                            If LegendPosX = CInt(RectLegend.Left + RectLegend.Width * 2 / 3) And LegendPosY > RectLegend.Bottom - LineHeight * 2 Then MaxElemReached = True
                        End If


                        If MaxElemReached = True Then
                            ' The ellipsis takes the place of the entry that no longer fits. For
                            ' an unknown language, the caption after it falls back to the German
                            ' text.
                            Graphic.DrawString("...", FontLegend, Brushes.Black, LegendPosX, LegendPosY)
                            Select Case MainOptions.Language
                                Case "Deutsch"
                                    Graphic.DrawString("und weitere", FontLegend, Brushes.Black, LegendPosX + (RectLegend.Width * 0.12), LegendPosY)
                                Case "English"
                                    Graphic.DrawString("and more", FontLegend, Brushes.Black, LegendPosX + (RectLegend.Width * 0.12), LegendPosY)
                                Case "Espanol"
                                    Graphic.DrawString("y más", FontLegend, Brushes.Black, LegendPosX + (RectLegend.Width * 0.12), LegendPosY)
                                Case Else
                                    Graphic.DrawString("und weitere", FontLegend, Brushes.Black, LegendPosX + (RectLegend.Width * 0.12), LegendPosY)
                            End Select
                            Exit For
                        End If
                        ' Swatch width is 10% of the legend width, and the name starts at 12%.
                        Graphic.FillRectangle(LegendSB, LegendPosX, LegendPosY, CSng(RectLegend.Width * 0.1), LineHeight)
                        Graphic.DrawString(SumExpName(DataIndex), FontLegend, Brushes.Black, LegendPosX + (RectLegend.Width * 0.12), LegendPosY)

                        ' Amounts always show two decimals. The text is right-aligned so it ends
                        ' 46% (portrait) or 30% (landscape) of the legend width past the column
                        ' start. A white strip as wide as the paper is filled from that point
                        ' first, blanking any long name text that would run under the amount.
                        Amount = Format(SumExpAmount(DataIndex), "0.00") & " " & MainOptions.DefCurr.Name
                        If GraphicOptions.PrintPortrait Then
                            Graphic.FillRectangle(Brushes.White, CSng(LegendPosX + (RectLegend.Width * 0.46 - Graphic.MeasureString(Amount, FontLegend).Width)), LegendPosY, CSng(prdEvalChart.DefaultPageSettings.PaperSize.Width), LineHeight)
                            Graphic.DrawString(Amount, FontLegend, Brushes.Black, LegendPosX + (RectLegend.Width * 0.46 - Graphic.MeasureString(Amount, FontLegend).Width), LegendPosY)
                        Else
                            Graphic.FillRectangle(Brushes.White, CSng(LegendPosX + (RectLegend.Width * 0.3 - Graphic.MeasureString(Amount, FontLegend).Width)), LegendPosY, CSng(prdEvalChart.DefaultPageSettings.PaperSize.Width), LineHeight)
                            Graphic.DrawString(Amount, FontLegend, Brushes.Black, LegendPosX + (RectLegend.Width * 0.3 - Graphic.MeasureString(Amount, FontLegend).Width), LegendPosY)
                        End If

                        ' Only drawn entries move the row position, so hidden entries leave no
                        ' gaps.
                        LegendPosY += LineHeight * 2
                    End If
                    ColIndex += 1
                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the expenses as one pie, each slice sized by its share of the total. Nothing is drawn
    ''' if the arrays differ in length, any amount is -1 or less, or the total is zero.
    ''' </summary>
    Public Sub Print_PieChart(ByRef Graphic As Graphics, SumExpName() As String, SumExpAmount() As Single, Shadow As Boolean, ByRef RectChart As Rectangle)
        Dim MasterSum As Single = 0
        Dim ExpSB As SolidBrush = New SolidBrush(GraphicOptions.ExpDistrColors(0))
        Dim ShadowBrush As New SolidBrush(Color.Gray)
        Dim DataIndex, ColIndex As Integer
        Dim StartPie, EndPie As Single
        Dim ShadowMargin As Single = CSng(RectChart.Width * 0.05)

        'Gültigkeit prüfen 
        If Not IsNothing(SumExpName) And Not IsNothing(SumExpAmount) Then
            If UBound(SumExpName) = UBound(SumExpAmount) Then
                'Master-Summe bestimmen
                For DataIndex = 0 To UBound(SumExpName)
                    ' An amount of -1 or less sets the sum to the -1 marker and stops, which
                    ' suppresses the whole chart.
                    If SumExpAmount(DataIndex) > -1 Then
                        MasterSum += SumExpAmount(DataIndex)
                    Else
                        MasterSum = -1
                        Exit For
                    End If
                Next
                If MasterSum > -1 Then
                    If MasterSum > 0 Then
                        'PieDiagramm drucken
                        If Shadow Then
                            ' The pie is a square half the chart width across, starting a quarter
                            ' of the width from the left and centred vertically at (height - width
                            ' / 2) / 2. For width 400 and height 300 it sits at 100, 50 with size
                            ' 200, while the shadow is 400 / 2.2, about 181.8 across, offset by
                            ' 20.
                            Graphic.FillPie(ShadowBrush, CSng(RectChart.Left + (RectChart.Width / 4) + ShadowMargin), CSng(RectChart.Top + ((RectChart.Height - RectChart.Width / 2) / 2)) + ShadowMargin, CSng(RectChart.Width / 2.2), CSng(RectChart.Width / 2.2), 0.0F, 360.0F)
                        End If

                        StartPie = 0
                        ColIndex = 0
                        For DataIndex = 0 To UBound(SumExpName)
                            If ColIndex > UBound(GraphicOptions.ExpDistrColors) Then ColIndex = 0
                            ' Each sweep angle is its share of 360 degrees, with slices laid end
                            ' to end starting at 0. Amounts of 30 and 90 give a 90 degree slice
                            ' followed by a 270 degree slice. Colours cycle through ExpDistrColors
                            ' as they do in the legend.
                            EndPie = StartPie + (SumExpAmount(DataIndex) / MasterSum * 360)
                            ExpSB.Color = GraphicOptions.ExpDistrColors(ColIndex)
                            Graphic.FillPie(ExpSB, CSng(RectChart.Left + (RectChart.Width / 4)), CSng(RectChart.Top + ((RectChart.Height - RectChart.Width / 2) / 2)), CSng(RectChart.Width / 2), CSng(RectChart.Width / 2), StartPie, EndPie - StartPie)
                            StartPie = EndPie
                            ColIndex += 1
                        Next
                    End If
                End If
            End If
        End If
    End Sub

#End Region

End Class
