' Draws the evaluation charts with GDI+ onto a Graphics object supplied by the caller. The monthly
' overview sets an income column beside a stacked fixed-plus-variable expense column for each
' month from StartDate to EndDate. The pie and column charts show a set of named expense totals.
' Each routine takes the smaller of the picture box's width and height as its chart height and
' skips amounts of -1, or for the pie and column charts anything at or below -1, instead of
' drawing them.
Imports System.Drawing.Printing


Partial Public Class frmEvaluation
    Inherits Form

    ''' <summary>
    ''' Draws the overview chart. It sets up the legend first and finds the largest single or
    ''' fixed-plus-variable monthly amount, which scales the Y axis. It then steps through the
    ''' months, placing an income column and a stacked expense column for each one. Each monthly
    ''' table row holds month, year and amount in columns 0, 1 and 2. Only the first row that
    ''' matches a given month and year is used.
    ''' </summary>
    Private Sub Draw_Overview_Long(ByRef Graphic As Drawing.Graphics, Shadow As Boolean)
        Dim Width_XAxis As Single
        Dim IncColWidth As Single  'Breite einer Incomeholumne
        Dim SmallDist As Single = 0.1F 'Kleiner Zwischenraum im Diagramm
        Dim Months As Integer = 0
        Dim Monat() As String = New String(11) {}
        Dim Text(2) As String
        Dim ExpVarPos As Integer
        Dim AmountMax As Single = 0.0F
        Dim ExpHdatPos As Integer = -1
        Dim MonthCount As Integer, ExpHdatCount As Integer
        Dim ExpColWidth As Single = 0.0F
        Dim ExpMaxWidth As Single = 0.0F 'Maximale Balkenbreite
        Dim Month As Integer, Year As Integer
        Dim MonthXPos As Single = 0
        Dim Current_IncAmount As Single, Current_ExpFixAmount As Single, Current_ExpVarAmount As Single
        Dim iLoop As Integer, jLoop As Integer
        'Zeichenoptionen vordefinieren
        Dim PenDash As New Pen(Color.DarkGray)
        Dim AxisFont As Font
        Dim AxisArea As Single
        Dim AxisWidth As Single
        Dim GrW As Single 'Grafiken Weite und Höhe
        Dim GrH As Single
        Dim PenBorder As New Pen(Color.DarkGray)
        Dim TextBrush As New SolidBrush(Color.Black)
        Dim BrushIncom As New SolidBrush(GraphicOptions.OvervColumnCol_1)
        Dim BrushFixE As New SolidBrush(GraphicOptions.OvervColumnCol_2)
        Dim BrushVarE As New SolidBrush(GraphicOptions.OvervColumnCol_3)
        Dim ShadowBrush As New SolidBrush(Color.Gray)

        'Maximale Größe der Grafik feststellen
        GrW = picEval.Width
        ' GrH becomes min(width, height), so the chart never runs taller than the box and stays
        ' square when the box is narrow.
        If picEval.Width > picEval.Height Then
            GrH = picEval.Height
        Else
            GrH = GrW
        End If
        'Sicherstellen, dass Zeichenfläche existiert
        If GrH = 0 Or GrW = 0 Then Return
        'Notwendige Zeichenformate festlegen
        AxisFont = New Font("Microsoft Sans Serif", GrH * 0.02)

        'Daten sammeln und formatieren
        If StartDate.Year = EndDate.Year Then
            ' Inclusive month count. Example: start month 11 and end month 2 two years later gives
            ' 12 - 11 + 1 + 1 * 12 + 2 = 16.
            Months = EndDate.Month - StartDate.Month + 1
        Else
            Months = 12 - StartDate.Month + 1 + (EndDate.Year - StartDate.Year - 1) * 12 + EndDate.Month
        End If
        'Monatsbezeichnungen festlegen (r_sel1)
        Determine_MonthIndicators(Monat, Months)

        'Spaltenbeschriftungen "String" initalisieren
        Select Case MainOptions.Language
            Case "Deutsch"
                Text(0) = "Einnahmen"
                Text(1) = "Fixe Ausg."
                Text(2) = "Var. Ausg."
            Case "English"
                Text(0) = "Income"
                Text(1) = "Fixed Exp."
                Text(2) = "Var. Exp."
            Case "Espanol"
                Text(0) = "Ingresos"
                Text(1) = "Gast. fijos"
                Text(2) = "Gast. var."
            Case Else
                Text(0) = "Income"
                Text(1) = "Fixed Exp."
                Text(2) = "Var. Exp."
        End Select

        'Rahmen zeichnen
        PenDash.Width = GrH * 0.0025
        ' Dashed frame around the legend strip near the top of the drawing area.
        Graphic.DrawRectangle(PenDash, CSng(0.1 * GrW), CSng(0.05 * GrH), CSng(0.8 * GrW), CSng(0.1 * GrH))

        'FarbLegende zeichnen
        Graphic.FillRectangle(BrushIncom, CSng(0.16 * GrW), CSng(0.08 * GrH), CSng(0.1 * GrW), CSng(0.04 * GrH))
        ' Vertically centres the label on its 0.04 * GrH colour box, using the height of "X" as
        ' the line height. The other two legend entries repeat this 0.25 * GrW further right.
        Graphic.DrawString(Text(0), AxisFont, TextBrush, 0.26 * GrW, CSng(0.08 * GrH + 0.04 * GrH / 2 - Graphic.MeasureString("X", AxisFont).Height / 2))

        'Farbcode zeichnen
        Graphic.FillRectangle(BrushFixE, CSng(0.41 * GrW), CSng(0.08 * GrH), CSng(0.1 * GrW), CSng(0.04 * GrH))
        Graphic.DrawString(Text(1), AxisFont, TextBrush, 0.51 * GrW, CSng(0.08 * GrH + 0.04 * GrH / 2 - Graphic.MeasureString("X", AxisFont).Height / 2))

        'Farbcode zeichnen
        Graphic.FillRectangle(BrushVarE, CSng(0.66 * GrW), CSng(0.08 * GrH), CSng(0.1 * GrW), CSng(0.04 * GrH))
        Graphic.DrawString(Text(2), AxisFont, TextBrush, 0.76 * GrW, CSng(0.08 * GrH + 0.04 * GrH / 2 - Graphic.MeasureString("X", AxisFont).Height / 2))

        'Maximales Monatsergebnis ermitteln = Maximale Ausgabenblockhöhe
        If TableMonthlyDistrInc.Rows.Count > 0 Then
            For iLoop = 0 To TableMonthlyDistrInc.Rows.Count - 1
                ' Income only competes with single values because it is drawn as an unstacked
                ' column.
                AmountMax = Math.Max(AmountMax, TableMonthlyDistrInc.Rows(iLoop)(2))
            Next
        End If
        ' Fixed and variable expenses are stacked, so the scale maximum must also cover their sum
        ' for the same month and year. Each fixed row searches the variable table for its partner.
        If TableMonthlyDistrExpFix.Rows.Count > 0 Then
            For iLoop = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                AmountMax = Math.Max(AmountMax, TableMonthlyDistrExpFix.Rows(iLoop)(2))
                If TableMonthlyDistrExpVar.Rows.Count > 0 Then
                    ExpHdatPos = -1
                    'Daten der Variblen Ausgaben durchsuchen
                    For ExpVarPos = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                        'Daten entpsrechen sich? erste Sortieroption
                        If TableMonthlyDistrExpFix.Rows(iLoop)(0) = TableMonthlyDistrExpVar.Rows(ExpVarPos)(0) And TableMonthlyDistrExpFix.Rows(iLoop)(1) = TableMonthlyDistrExpVar.Rows(ExpVarPos)(1) Then
                            'Daten entpsrechen sich? zweite Sortieroption
                            If TableMonthlyDistrExpVar.Rows(ExpVarPos)(2) <> -1 Then
                                ' A matching variable row holding -1 leaves ExpHdatPos at -1, so
                                ' only the fixed amount counts toward the maximum.
                                ExpHdatPos = ExpVarPos
                            End If
                            ' The search stops at the first month/year match even when that match
                            ' holds -1.
                            Exit For
                        End If
                    Next
                    'Einen Datensatz gefunden, dessen Hauptkategorie mit derselben von Nebenkategorie übereinstimmt
                    If ExpHdatPos > -1 Then
                        'Höhe aufaddieren
                        AmountMax = Math.Max(AmountMax, TableMonthlyDistrExpFix.Rows(iLoop)(2) + TableMonthlyDistrExpVar.Rows(ExpHdatPos)(2))
                    End If
                End If
            Next
        End If
        'Variable ausgaben akualisieren
        If TableMonthlyDistrExpVar.Rows.Count > 0 Then
            ' Mirror of the fixed loop. It catches variable months that have no fixed row, and
            ' repeats the summed check from the other side.
            For iLoop = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                AmountMax = Math.Max(AmountMax, TableMonthlyDistrExpVar.Rows(iLoop)(2))
                If TableMonthlyDistrExpFix.Rows.Count > 0 Then
                    ExpHdatPos = -1
                    ' Monatslisten der Fixen Ausgaben durchsuchen
                    For jLoop = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                        'Daten entpsrechen sich? erste Sortieroption
                        If TableMonthlyDistrExpVar.Rows(iLoop)(0) = TableMonthlyDistrExpFix.Rows(jLoop)(0) And TableMonthlyDistrExpVar.Rows(iLoop)(1) = TableMonthlyDistrExpFix.Rows(jLoop)(1) Then
                            'Daten entpsrechen sich? zweite Sortieroption
                            If TableMonthlyDistrExpFix.Rows(jLoop)(2) <> -1 Then
                                ExpHdatPos = jLoop
                            End If
                            Exit For
                        End If
                    Next
                    'Einen Datensatz gefunden, dessen Hauptkategorie mit derselben von Nebenkategorie übereinstimmt
                    If ExpHdatPos > -1 Then
                        'Höhe aufaddieren
                        AmountMax = Math.Max(AmountMax, TableMonthlyDistrExpVar.Rows(iLoop)(2) + TableMonthlyDistrExpFix.Rows(ExpHdatPos)(2))
                    End If
                End If
            Next
        End If

        'Breiten für kommende Zeichnung kalkulieren
        IncColWidth = CSng(GrW * 0.8 / Months / 3.0)
        ' Each month gets three column widths across 80 % of GrW: income, stacked expenses and a
        ' gap. Example: GrW 600 and 12 months give 480 / 12 / 3 = 13.33 per column. SmallDist, one
        ' fifth of that (2.67), is the shadow offset.
        SmallDist = CSng(0.2 * IncColWidth)

        'Kasten zeichnen
        Graphic.DrawLine(PenDash, CSng(GrW * 0.1), CSng(picEval.Height - GrH * 0.1), CSng(GrW * 0.1), CSng(picEval.Height - GrH * 0.8))

        'Y-Achse zeichnen
        Zeichne_YSkalaDiagramm(Graphic, Width_XAxis, AmountMax, CSng(picEval.Height - GrH * 0.1), CSng(picEval.Height - GrH * 0.8), CSng(GrW * 0.1), PenDash, AxisFont, TextBrush, GrW * 0.01)

        'X-Achse bei weniger als 40 Monaten mit separaten Monatsabsätzen versehen

        If Months < 40 Then
            ' Month labels start at 1.5 column widths, which is the boundary between a month's
            ' income and expense columns. Each label is centred there, and labels are left out
            ' when 40 or more months would crowd the axis.
            MonthXPos = CSng(GrW * 0.1 + IncColWidth * 1.5)
            Month = StartDate.Month
            For iLoop = 0 To Months - 1
                ' Monat is indexed by calendar month, so the counter wraps from 13 back to 1 when
                ' the range crosses a year end.
                If Month = 13 Then Month = 1
                Graphic.DrawString(Monat(Month - 1), AxisFont, TextBrush, MonthXPos - Graphic.MeasureString(Monat(Month - 1), AxisFont).Width / 2, CSng(picEval.Height - GrH * 0.08))
                Month += 1
                MonthXPos = MonthXPos + IncColWidth * 3
            Next
        End If
        ' Bars start half a column in. With slots of three widths, each slot runs income from 0.5
        ' to 1.5, expenses from 1.5 to 2.5, then a one-width gap before the next month.
        MonthXPos = CSng(GrW * 0.1 + IncColWidth / 2)
        'Farbfelder nacheinander zeichen
        Month = StartDate.Month
        Year = StartDate.Year
        For iLoop = 0 To Months - 1
            ' The year must advance together with the month wrap, or the table lookups below would
            ' match the wrong year.
            If Month = 13 Then
                Month = 1
                Year += 1
            End If
            'Einnahmedaten ablesen
            If TableMonthlyDistrInc.Rows.Count > 0 Then
                For jLoop = 0 To TableMonthlyDistrInc.Rows.Count - 1
                    'Monat und Jahr überprüfen
                    If TableMonthlyDistrInc.Rows(jLoop)(0) = Month And TableMonthlyDistrInc.Rows(jLoop)(1) = Year Then
                        ' -1 means no income value for the month, so no column is drawn.
                        If TableMonthlyDistrInc.Rows(jLoop)(2) <> -1 Then
                            If Shadow Then
                                ' Heights are amount / Width_XAxis * 0.7 * GrH, which is the span
                                ' between the baseline and the top of the axis line drawn above.
                                ' The shadow goes first and is shifted right and down by SmallDist
                                ' so the real column covers most of it.
                                Graphic.FillRectangle(ShadowBrush, MonthXPos + SmallDist, picEval.Height - GrH * 0.1 + SmallDist - TableMonthlyDistrInc.Rows(jLoop)(2) / Width_XAxis * GrH * 0.7, IncColWidth, TableMonthlyDistrInc.Rows(jLoop)(2) / Width_XAxis * GrH * 0.7 - SmallDist)
                            End If
                            Graphic.FillRectangle(BrushIncom, MonthXPos, picEval.Height - GrH * 0.1 - TableMonthlyDistrInc.Rows(jLoop)(2) / Width_XAxis * GrH * 0.7, IncColWidth, TableMonthlyDistrInc.Rows(jLoop)(2) / Width_XAxis * GrH * 0.7)
                        End If
                        Exit For
                    End If
                Next
            End If

            'Fixe Kosten ablesen
            Current_ExpFixAmount = 0
            If TableMonthlyDistrExpFix.Rows.Count > 0 Then
                For jLoop = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                    'Monat und Jahr überprüfen
                    If TableMonthlyDistrExpFix.Rows(jLoop)(0) = Month And TableMonthlyDistrExpFix.Rows(jLoop)(1) = Year Then
                        ' Missing rows and -1 values both leave the amount at 0, so the stacked
                        ' bar still draws, with zero height.
                        If TableMonthlyDistrExpFix.Rows(jLoop)(2) > -1 Then Current_ExpFixAmount = CType(TableMonthlyDistrExpFix.Rows(jLoop)(2), Single)
                        Exit For
                    End If
                Next
            End If

            'Variable Kosten ablesen
            Current_ExpVarAmount = 0
            ' Same lookup as for fixed expenses, but against the variable expense table.
            If TableMonthlyDistrExpVar.Rows.Count > 0 Then
                For jLoop = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                    'Monat und Jahr überprüfen
                    If TableMonthlyDistrExpVar.Rows(jLoop)(0) = Month And TableMonthlyDistrExpVar.Rows(jLoop)(1) = Year Then
                        If TableMonthlyDistrExpVar.Rows(jLoop)(2) > -1 Then Current_ExpVarAmount = CType(TableMonthlyDistrExpVar.Rows(jLoop)(2), Single)
                        Exit For
                    End If
                Next
            End If
            'Schatten zeichnen
            If Shadow Then Graphic.FillRectangle(ShadowBrush, MonthXPos + IncColWidth + SmallDist, CSng(picEval.Height - GrH * 0.1 + SmallDist - ((Current_ExpFixAmount + Current_ExpVarAmount) / Width_XAxis * GrH * 0.7)), IncColWidth, CSng(((Current_ExpFixAmount + Current_ExpVarAmount) / Width_XAxis * GrH * 0.7 - SmallDist)))

            'Balken zeichnen
            Graphic.FillRectangle(BrushFixE, MonthXPos + IncColWidth, CSng(picEval.Height - GrH * 0.1 - Current_ExpFixAmount / Width_XAxis * GrH * 0.7), IncColWidth, CSng(Current_ExpFixAmount / Width_XAxis * GrH * 0.7))
            ' The variable segment sits on top of the fixed one: its top is the baseline minus the
            ' combined height, and its height is the variable share alone.
            Graphic.FillRectangle(BrushVarE, MonthXPos + IncColWidth, CSng(picEval.Height - GrH * 0.1 - (Current_ExpFixAmount + Current_ExpVarAmount) / Width_XAxis * GrH * 0.7), IncColWidth, CSng(Current_ExpVarAmount / Width_XAxis * GrH * 0.7))

            Month += 1
            ' Moves on to the next month's three-column slot.
            MonthXPos = CSng(MonthXPos + 3 * IncColWidth)
        Next
        'X-Achse zeichnen
        Graphic.DrawLine(PenDash, CSng(GrW * 0.1), CSng(picEval.Height - GrH * 0.1), CSng(GrW * 0.9), CSng(picEval.Height - GrH * 0.1))
        ' All GDI objects made at the top of the method are released here. Nothing in the method
        ' returns between their creation and this point except the empty-area check.
        AxisFont.Dispose()
        PenDash.Dispose()
        PenBorder.Dispose()
        TextBrush.Dispose()
        BrushIncom.Dispose()
        BrushFixE.Dispose()
        BrushVarE.Dispose()
        ShadowBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Draws a pie with one slice per amount, coloured by cycling through
    ''' GraphicOptions.ExpDistrColors. Nothing is drawn if the arrays are missing or of different
    ''' lengths, if any amount is -1 or below, or if the total is zero.
    ''' </summary>
    Public Sub Draw_PieChart(ByRef Graphic As Drawing.Graphics, SumExpName As String(), SumExpAmount As Single(), ByRef PicBox As PictureBox, Shadow As Boolean)
        Dim BrushSumExp As New SolidBrush(GraphicOptions.ExpDistrColors(0))
        Dim GrW As Single 'Grafikenbreite
        Dim GrH As Single 'Grafikenhöhe
        Dim ShadowBrush As New SolidBrush(Color.Gray)
        Dim iLoop As Integer, Farbe As Integer 'Schleifenindizes
        Dim FromAngle As Single, ToAngle As Single 'Winkeldefinitionen
        Dim WinkelStart As Single = 0.0F 'Kreisbeginn
        Dim Summe As Single 'Gesamtsumme feststellen
        Dim r As Single 'Kreisradius

        'Maximale Größe der Grafik feststellen
        GrW = PicBox.Width
        If PicBox.Width > PicBox.Height Then
            GrH = PicBox.Height
        Else
            GrH = GrW
        End If
        'Sicherstellen, dass Zeichenfläche existiert
        If GrH = 0 Or GrW = 0 Then Return
        ' r is the shadow offset, 5 % of the width.
        r = CSng(0.05 * GrW)
        If Not IsNothing(SumExpName) And Not IsNothing(SumExpAmount) And GrW > 0 And GrH > 0 Then
            ' Names and amounts must have the same upper bound, since slices are indexed by the
            ' name array.
            If UBound(SumExpName) = UBound(SumExpAmount) Then
                'Summe feststellen
                For iLoop = 0 To UBound(SumExpName)
                    ' A single amount at or below -1 marks the whole set invalid: Summe becomes -1
                    ' and the pie is skipped.
                    If SumExpAmount(iLoop) > -1 Then
                        Summe = Summe + SumExpAmount(iLoop)
                    Else
                        Summe = -1
                        Exit For
                    End If
                Next
                'Kreisdiagramm zeichnen
                If Summe > -1 Then
                    ' A zero total would cause division by zero in the angle calculation.
                    If Summe > 0 Then
                        'Schatten zeichnen
                        If Shadow Then Graphic.FillPie(ShadowBrush, GrW / 4 + r, PicBox.Height - GrH + (GrH - GrW / 2) / 2 + r, CSng(GrW / 2.2), CSng(GrW / 2.2), 0, 360)

                        'Kuchenstückchen zeichnen
                        FromAngle = 0.0F
                        ' Colour index wraps to 0 once the palette runs out, so slices reuse
                        ' colours when there are more amounts than palette entries.
                        Farbe = 0
                        For iLoop = 0 To UBound(SumExpName)
                            If Farbe > UBound(GraphicOptions.ExpDistrColors) Then Farbe = 0
                            ' Sweep is proportional to the amount. Example: amounts 30 and 10 give
                            ' a total of 40, so slices run from 0 to 270 and from 270 to 360
                            ' degrees.
                            ToAngle = FromAngle + SumExpAmount(iLoop) / Summe * 360.0F
                            BrushSumExp.Color = GraphicOptions.ExpDistrColors(Farbe)
                            ' The pie is GrW/2 across and starts at GrW/4, which centres it
                            ' horizontally. Vertically it is centred within the bottom GrH of the
                            ' box.
                            Graphic.FillPie(BrushSumExp, GrW / 4, PicBox.Height - GrH + (GrH - GrW / 2) / 2, GrW / 2, GrW / 2, FromAngle, ToAngle - FromAngle)

                            FromAngle = ToAngle
                            Farbe = Farbe + 1
                        Next

                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws one column per amount, scaled to the largest amount, with optional value labels and
    ''' shadows. Amounts at or below -1 leave an empty slot but still use up a colour.
    ''' </summary>
    Public Sub Draw_ColumnChart(ByRef Graphic As Drawing.Graphics, SumExpName As String(), SumExpAmount As Single(), ByRef PicBox As PictureBox, Shadow As Boolean)
        Dim BrushSumExp As New SolidBrush(GraphicOptions.ExpDistrColors(0))
        Dim ShadowBrush As New SolidBrush(Color.Gray)
        Dim BackgroundBrush As New SolidBrush(GraphicOptions.ExpBackgroundCol)
        Dim AmountMax As Single = 0
        Dim GrW As Single, GrH As Single
        Dim CurXSpot As Single, CurYSpot As Single
        Dim ibh As Single = 0.0F 'Balkenbreite
        Dim iLoop As Integer, Farbe As Integer 'Schleifenindizes
        Dim ShWi As Single
        Dim AxisFont As Font
        Dim TextBrush As New SolidBrush(Color.Black)
        Dim PenDash As New Pen(Color.DarkGray)

        GrW = PicBox.Width
        If PicBox.Width > PicBox.Height Then
            GrH = PicBox.Height
        Else
            GrH = GrW
        End If

        'Sicherstellen, dass Zeichenfläche existiert
        If GrH = 0 Or GrW = 0 Then Return

        ' Fallback shadow width. It is replaced by 0.2 * ibh once the inputs have been checked.
        ShWi = CSng(0.0125 * GrW)
        PenDash.Width = GrH * 0.0025

        If Not IsNothing(SumExpName) And Not IsNothing(SumExpAmount) And GrW > 0 And GrH > 0 Then
            If UBound(SumExpName) = UBound(SumExpAmount) Then
                'Maximales Monatsergebnis ermitteln = Maximale Ausgabenblockhöhe
                For iLoop = 0 To UBound(SumExpName)
                    AmountMax = Math.Max(AmountMax, SumExpAmount(iLoop))
                Next
                ' Keeps the divisor positive when all amounts are zero or negative.
                If AmountMax <= 0 Then AmountMax = 1

                'Breiten kalkulieren
                ibh = CSng(GrW * 0.8 / (1.5 * (UBound(SumExpName) + 1) + 0.5))
                ' ibh fits n columns, each followed by a half-width gap, plus a leading half gap,
                ' into 80 % of the width. Example: n = 4 gives 0.8 * GrW / 6.5. The last column
                ' ends at 0.5 + 4.5 + 1 = 6 widths, leaving half a width at the end.
                ShWi = CSng(0.2 * ibh)

                'Schriftgröße
                If UBound(SumExpName) + 1 < 20 Then
                    ' Twenty or more columns switch to a smaller font so value labels can still
                    ' fit.
                    AxisFont = New Font("Microsoft Sans Serif", GrH * 0.02)
                Else
                    AxisFont = New Font("Microsoft Sans Serif", GrH * 0.012)
                End If

                'Balken zeichnen
                For iLoop = 0 To UBound(SumExpName)
                    ' The colour index advances for every entry, including skipped ones, so an
                    ' amount keeps the same colour position as its index.
                    If Farbe > UBound(GraphicOptions.ExpDistrColors) Then Farbe = 0
                    BrushSumExp.Color = GraphicOptions.ExpDistrColors(Farbe)
                    'Balkenposition
                    CurXSpot = CSng(0.1 * GrW + 0.5 * ibh + iLoop * 1.5 * ibh)
                    ' Top of the column, measured up from a baseline 0.1 * GrH above the box
                    ' bottom. A full-height column spans 0.8 * GrH.
                    CurYSpot = CSng(PicBox.Height - GrH * 0.1 - SumExpAmount(iLoop) / AmountMax * GrH * 0.8)
                    ' The value label sits just above the column on a 1.3-line-high background
                    ' patch. It is centred when it fits within ibh and left-aligned to the column
                    ' when it does not.
                    If SumExpAmount(iLoop) > -1 Then
                        'Zahlwert einblenden?
                        If GraphicOptions.ExpShowValues Then
                            'Zahl einblenden
                            If Graphic.MeasureString(Format(SumExpAmount(iLoop), "0.00"), AxisFont).Width <= ibh Then
                                'Hintergrund färben
                                Graphic.FillRectangle(BackgroundBrush, CurXSpot + ibh / 2 - Graphic.MeasureString(Format(SumExpAmount(iLoop), "0.00"), AxisFont).Width / 2, CSng(CurYSpot - Graphic.MeasureString("X", AxisFont).Height * 1.3), Graphic.MeasureString(Format(SumExpAmount(iLoop), "0.00"), AxisFont).Width, CSng(Graphic.MeasureString("X", AxisFont).Height * 1.3))
                                'Zahlwert darstellen
                                Graphic.DrawString(Format(SumExpAmount(iLoop), "0.00"), AxisFont, TextBrush, CurXSpot + ibh / 2 - Graphic.MeasureString(Format(SumExpAmount(iLoop), "0.00"), AxisFont).Width / 2, CurYSpot - Graphic.MeasureString("X", AxisFont).Height * 1.3)
                            Else
                                'Hintergrund färben
                                Graphic.FillRectangle(BackgroundBrush, CurXSpot, CSng(CurYSpot - Graphic.MeasureString("X", AxisFont).Height * 1.3), Graphic.MeasureString(Format(SumExpAmount(iLoop), "0.00"), AxisFont).Width, CSng(Graphic.MeasureString("X", AxisFont).Height * 1.3))
                                'Zahlwert darstellen
                                Graphic.DrawString(Format(SumExpAmount(iLoop), "0.00"), AxisFont, TextBrush, CurXSpot, CurYSpot - Graphic.MeasureString("X", AxisFont).Height * 1.3)
                            End If
                        End If
                        'Schatten zeichnen
                        If Shadow Then
                            ' The shadow is shifted by ShWi and shortened by the same amount, so
                            ' its bottom stays on the baseline.
                            Graphic.FillRectangle(ShadowBrush, CurXSpot + ShWi, CurYSpot + ShWi, ibh, CSng(SumExpAmount(iLoop) / AmountMax * GrH * 0.8 - ShWi))
                        End If
                        'Balken zeichnen
                        Graphic.FillRectangle(BrushSumExp, CurXSpot, CurYSpot, ibh, CSng(SumExpAmount(iLoop) / AmountMax * GrH * 0.8))
                    End If
                    ' Advances even for skipped entries (see the colour rule above).
                    Farbe = Farbe + 1
                Next
                ' The baseline runs from 10 % to 90 % of the width, at the same height the columns
                ' grow from.
                Graphic.DrawLine(PenDash, CSng(0.1 * GrW), CSng(PicBox.Height - GrH * 0.1), CSng(GrW - 0.1 * GrW), CSng(PicBox.Height - GrH * 0.1))
                AxisFont.Dispose()
            End If
        End If
        BrushSumExp.Dispose()
        ShadowBrush.Dispose()
        BackgroundBrush.Dispose()
        TextBrush.Dispose()
        PenDash.Dispose()
    End Sub

End Class
