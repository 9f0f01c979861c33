' Draws a line chart of category amounts over time onto a Graphics, and prints one evaluation page
' with a title bar, a chart, and either a legend or a summary table. Draw_DevelopmentChart scales
' everything to the picEval size. It first finds the largest shown amount, then draws the axes,
' the Y scale and the X labels. Last it plots one coloured point series per shown category. The
' PrintPage handler builds a page title from the selected radio button and the language. It
' computes an upright and a rotated set of rectangles and sends the form's shared sums, names and
' tables to the print routines for Overview, Expenses or Development. Print_OverviewTable writes
' income, expenses, their breakdown and the balance, and shows an error word for any sum at or
' below -1.
Imports VB = Microsoft.VisualBasic
Partial Public Class frmEvaluation
    Inherits System.Windows.Forms.Form

    'Tabellen für Einnahmen, fixe Ausgaben und variable Ausgaben zur Berechnung der Entwicklung

    'String-Array für jeweilige Kategorienamen für Einnahmen, fixe Ausgaben, sonstige Ausgaben

    'Summenwerte der jeweiligen Kategorien eines Auswertungszeitraums

    'Boolsche Variablen, ob Kategorie angezeigt wird

    'Summenwerte des Auswertungszeitraums

    'Druckeinstellungen


    Private Sub Draw_DevelopmentChart(ByRef Graphic As Graphics, TableDevelopment() As DataTable, SumExpName() As String, SumExpShow() As Boolean)
        'Initialisierung von Variablen zur Anzahl von Monaten, Wochen und Tagen
        Dim NumMonth As Integer = 0
        ' These counts are passed to Determine_NumMonth_NumWeeks_NumDays together with StartDate
        ' and EndDate. After that call they decide whether the X axis is labelled by days, weeks
        ' or months.
        Dim NumWeeks As Integer = 0
        Dim NumDays As Integer = 0
        'Distanz zweier Elemente 
        Dim ElementDist As Single = 0
        'Schleifenvariablen 
        Dim i, j As Integer
        ' This is the pixel step between neighbouring X positions, not a day count. It is 80% of
        ' the width divided by (count - 1). Day labels are used for 2 to 36 days, weeks for more
        ' than 36 days with NumMonth <= 3, and months otherwise. Example: width 500 and 11 days
        ' gives 400 / 10 = 40 px per step.
        Dim NumAddDays As Single
        'Breite und Höhe der Zeichenfläche in Pixel
        Dim picSingleLen, picMaxHeight As Single
        'String-Array für Monate 
        Dim MonthNames(11) As String
        'String-Array für Tage bei nur wenigen ankreuzten Ausgabekategorien 
        Dim DayNames(6) As String
        'Array für Datum-Tag-Text
        Dim DateDayText() As String = Nothing
        ' Y pixel of the current and of the previous plotted point; -1 in SumNeg means no earlier
        ' point yet. ElementDistPrev is the X pixel of the previous plotted point.
        Dim SumPos, SumNeg, ElementDistPrev As Single
        'Maximum eines Diagramms 
        Dim ChrtMax As Single
        'Range zwischen Minimum und Maximum 
        Dim ChrtRange As Single
        'Startindex der vom Benutzer ausgewählten Farben für die jeweilige Ausgabenkategorie
        Dim ColorIndex As Integer = 0
        'Stift zum Zeichnen 
        Dim GridPen, MarkPen As New Pen(Drawing.Color.DarkGray)
        ' LinePen and FillBrush start with colour 0. The plotting loop recolours them per category
        ' and cycles through indices 0 to 9. The index advances for hidden categories too, so a
        ' category's colour depends only on its position, and category 11 reuses colour 0.
        Dim LinePen As New Pen(mdlDataInOut.GraphicOptions.DevDistrColors(0))
        'Schriftart 
        Dim MarkFont As Font
        'Schrift- und Füllfarbe 
        Dim DrawBrush As New SolidBrush(Drawing.Color.Black)
        Dim FillBrush As New SolidBrush(mdlDataInOut.GraphicOptions.DevDistrColors(0))

        'Breite und Höhe festlegen
        picSingleLen = picEval.Width
        '2:1-Format falls Höhe zu gering
        If picEval.Width > picEval.Height Then
            ' picMaxHeight ends up as the smaller of width and height. Vertical positions are
            ' measured up from picEval.Height, so the chart sits in the lower part of a tall box.
            ' Example: 600x300 gives 300, and 300x600 also gives 300.
            picMaxHeight = picEval.Height
        Else
            picMaxHeight = picSingleLen
        End If
        'Breite zu schmal oder Array mit Namen und Tabellen darf nicht leer sein 
        If picMaxHeight = 0.0! Or picSingleLen = 0.0! Then
            ' A zero-sized picture box leaves here before the font is created, because a font size
            ' of 0 is not accepted. Only the pens and brushes made so far need releasing.
            GridPen.Dispose()
            MarkPen.Dispose()
            LinePen.Dispose()
            DrawBrush.Dispose()
            FillBrush.Dispose()
            Return
        End If

        'Schrift einstellen 
        MarkFont = New Font("Microsoft Sans Serif", CSng(picMaxHeight * 0.02))

        'Stiftbreite einstellen
        GridPen.Width = CSng(picMaxHeight * 0.0025)
        ' Pen widths scale with the drawing height. Example: a height of 400 gives 1 px for the
        ' grid and line pens.
        LinePen.Width = CSng(picMaxHeight * 0.0025)
        ' The mark pen is slightly thinner, 0.2% of the height. For a height of 400 that is 0.8
        ' px.
        MarkPen.Width = CSng(picMaxHeight * 0.002)

        ' Without names or tables only the cleanup below runs. The loops run to UBound(SumExpName)
        ' and index SumExpShow and TableDevelopment with the same i, so all three must have at
        ' least that many entries.
        If IsNothing(SumExpName) = False And IsNothing(TableDevelopment) = False Then
            'Kategoriefelder mit Daten screenen, Bereichsbegrenzung der Zahlenwerte wählen und umrechnen
            Call Determine_NumMonth_NumWeeks_NumDays(StartDate, EndDate, NumMonth, NumWeeks, NumDays)

            'Schleife zur Festsetzung von ChartMax von Tab_Evaluation_TableDevelopment
            'Durchlaufen aller Kategorie-Datentabellen 
            For i = 0 To UBound(SumExpName)
                'Prüfen, ob Kreculartabelle gezeichnet werden soll und ob Tabelleninhalt existiert 
                If SumExpShow(i) = True And TableDevelopment(i).Rows.Count > 0 Then
                    'Prüfen, ob zuvor größter Wert überschritten wurde 
                    For j = 0 To TableDevelopment(i).Rows.Count - 1
                        ' Column 1 holds the amount, and CLng rounds it to a whole number before
                        ' comparing. ChrtMax starts at 0, so negative amounts never raise it.
                        ' Example: amounts 12.4 and 87.6 give ChrtMax 88.
                        ChrtMax = Math.Max(ChrtMax, CLng(TableDevelopment(i).Rows(j)(1)))
                    Next j
                End If
            Next i

            '2 Linien zeichnen, unten -> Bodenplatte
            Graphic.DrawLine(GridPen, CSng(picSingleLen * 0.1), CSng(picEval.Height - picMaxHeight * 0.1), CSng(picSingleLen * 0.9), CSng(picEval.Height - picMaxHeight * 0.1))
            'nach links -> Abgrenzung Diagramm links
            Graphic.DrawLine(GridPen, CSng(picSingleLen * 0.1), CSng(picEval.Height - picMaxHeight * 0.1), CSng(picSingleLen * 0.1), CSng(picEval.Height - picMaxHeight * 0.9))

            'Skala auf der Y-Achse einzeichnen - reelle Zahlen
            If mdlDataInOut.GraphicOptions.DevGridLines = True Then
                ' ChrtRange is not assigned anywhere else in this method before it divides every
                ' point's height in the plotting loop. With grid lines on, the scale uses MarkPen
                ' and a length of 80% of the width.
                Call Zeichne_YSkalaDiagramm(Graphic, ChrtRange, ChrtMax, CSng(picEval.Height - (picMaxHeight * 0.1)), CSng(picEval.Height - (picMaxHeight * 0.9)), CSng(picSingleLen * 0.1), MarkPen, MarkFont, DrawBrush, CSng(picSingleLen * 0.8))
            Else
                ' Without grid lines the same scale call gets the axis pen and 1% of the width
                ' instead of 80%.
                Call Zeichne_YSkalaDiagramm(Graphic, ChrtRange, ChrtMax, CSng(picEval.Height - (picMaxHeight * 0.1)), CSng(picEval.Height - (picMaxHeight * 0.9)), CSng(picSingleLen * 0.1), GridPen, MarkFont, DrawBrush, CSng(picSingleLen * 0.01))
            End If

            'Beginn X-Achse zur Zeitskalierung
            ElementDist = CSng(picSingleLen * 0.1)
            'wenn <= 36 Tage Intervall - gemeinsames Intervall Monat, Woche, Tag bestimmen
            If NumDays > 1 And NumDays <= 36 Then
                'Intervall eines Tages bestimmen
                NumAddDays = CSng(picSingleLen * 0.8) / (NumDays - 1)

                'Gemeinsame Intervall – Benenne Tag bestimmen
                Call Determine_DayIndicators(DayNames, NumDays)

                'Gemeinsame Intervall  – Benenne Tag setzen mithilfe des 1. Kategorie-ExpFix-Feldes
                If TableDevelopment(0).Rows.Count > 0 Then
                    'Zähler DateDayText
                    For i = 0 To TableDevelopment(0).Rows.Count - 1
                        ' Column 0 is split at "-". Part 0 becomes the label, and part 1 indexes
                        ' DayNames, so it must convert to 0..6. Example: "14-3" prints "14" with
                        ' DayNames(3) below it. Labels come from the first table only, so all
                        ' tables must share its row dates.
                        DateDayText = Split(TableDevelopment(0).Rows(i)(0), "-")

                        ' Each label is centred on its X position by subtracting half its measured
                        ' width. Its top sits at 9% of the height from the bottom, just under the
                        ' base line at 10%.
                        Graphic.DrawString(DateDayText(0), MarkFont, DrawBrush, ElementDist - Graphic.MeasureString(DateDayText(0), MarkFont).Width / 2, CSng(picEval.Height - (picMaxHeight * 0.09)))
                        ' The weekday name goes one text line lower, offset by the measured height
                        ' of "X".
                        Graphic.DrawString(DayNames(DateDayText(1)), MarkFont, DrawBrush, ElementDist - Graphic.MeasureString(DayNames(DateDayText(1)), MarkFont).Width / 2, CSng(picEval.Height - (picMaxHeight * 0.09) + Graphic.MeasureString("X", MarkFont).Height))
                        'Gitterlinien ziehen
                        If mdlDataInOut.GraphicOptions.DevGridLines = True Then
                            ' Vertical grid lines run from the base line at 10% up to the top of
                            ' the plot at 90% of picMaxHeight.
                            Graphic.DrawLine(MarkPen, ElementDist, CSng(picEval.Height - (picMaxHeight * 0.1)), ElementDist, CSng(picEval.Height - picMaxHeight * 0.9))
                        End If
                        'nächster Eintrag Datumsangabe auf X-Achse
                        ElementDist += NumAddDays
                    Next i
                End If

                'wenn > 36 Tage Intervall - nach Wochen bestimmen
            ElseIf NumDays > 36 And NumMonth <= 3 Then
                'Intervall einer Woche bestimmen 
                NumAddDays = CSng(picSingleLen * 0.8) / (NumWeeks - 1)

                'Gemeinsame Intervall  – Benenne Tag setzen mithilfe des 1. Kategorie-ExpFix-Feldes
                If TableDevelopment(0).Rows.Count > 0 Then
                    'Zähler i
                    For i = 0 To TableDevelopment(0).Rows.Count - 1

                        ' Week labels print column 0 as it is, with no second line. One step is
                        ' used per row, so the row count should match NumWeeks for the last label
                        ' to land on the right edge.
                        Graphic.DrawString(CStr(TableDevelopment(0).Rows(i)(0)), MarkFont, DrawBrush, ElementDist - Graphic.MeasureString(CStr(TableDevelopment(0).Rows(i)(0)), MarkFont).Width / 2, CSng(picEval.Height - (picMaxHeight * 0.09)))
                        'Gitterlinien ziehen
                        If mdlDataInOut.GraphicOptions.DevGridLines = True Then
                            ' Same vertical grid line as in the day branch, drawn at each week
                            ' position.
                            Graphic.DrawLine(MarkPen, ElementDist, CSng(picEval.Height - (picMaxHeight * 0.1)), ElementDist, CSng(picEval.Height - picMaxHeight * 0.9))
                        End If
                        'nächster Eintrag Datumsangabe auf X-Achse
                        ElementDist += NumAddDays
                    Next i
                End If
            Else
                'Intervall eines Monats bestimmen
                NumAddDays = CSng(picSingleLen * 0.8) / (NumMonth - 1)

                'Monatsbenennung festlegen
                Call Determine_MonthIndicators(MonthNames, NumMonth)

                'Gemeinsame Intervall  – Benenne Tag setzen mithilfe des 1. Kategorie-ExpFix-Feldes
                If TableDevelopment(0).Rows.Count > 0 Then
                    'Zähler
                    j = StartDate.Month
                    'wenn Monatsabkürzung Platz hat
                    If Graphic.MeasureString("X", MarkFont).Width < NumAddDays Then
                        ' Month labels and month grid lines are drawn only if one character fits
                        ' in a step. This loop counts NumMonth, not table rows, and the points
                        ' below still use the same step.
                        For i = 1 To NumMonth
                            ' j starts at StartDate.Month, so MonthNames is read from that month
                            ' on. Example: a November start with NumMonth 4 reads indices 10, 11,
                            ' 0, 1.
                            Graphic.DrawString(MonthNames(j - 1), MarkFont, DrawBrush, ElementDist - Graphic.MeasureString(MonthNames(j - 1), MarkFont).Width / 2, CSng(picEval.Height - (picMaxHeight * 0.09)))
                            'Gitterlinien ziehen
                            If mdlDataInOut.GraphicOptions.DevGridLines = True Then
                                ' Grid lines appear only together with the month labels, so narrow
                                ' month steps leave the plot without vertical lines.
                                Graphic.DrawLine(MarkPen, ElementDist, CSng(picEval.Height - (picMaxHeight * 0.1)), ElementDist, CSng(picEval.Height - picMaxHeight * 0.9))
                            End If
                            'nächster Eintrag Datumsangabe auf X-Achse
                            ElementDist += NumAddDays
                            ' After December, j wraps back to 1 so the labels continue into the
                            ' next year.
                            j += 1
                            'neues Jahr beginnt 
                            If j = 13 Then j = 1
                        Next i
                    End If
                End If
            End If

            '-----------------------------------------------------------------------------------------------------------------
            'Farb-Array festlegen für Kategorien für Einnahmen, fixe Ausgaben und variable Ausgaben
            'Schleife Anzahl der auszuwertenden Kategoriezahl
            For i = 0 To UBound(SumExpName)
                'ChartColor-Index muss auf 0-9 beschränkt bleiben
                If ColorIndex > 9 Then ColorIndex = 0

                'Umfärbung Halbkreise
                FillBrush.Color = mdlDataInOut.GraphicOptions.DevDistrColors(ColorIndex)
                'Umfärbung Linien zwischen Halbkreisen
                LinePen.Color = mdlDataInOut.GraphicOptions.DevDistrColors(ColorIndex)
                'nächster Eintrag ChartColor
                ColorIndex += 1

                'in Diagramm angezeigte Kategorien
                If SumExpShow(i) = True And TableDevelopment(i).Rows.Count > 0 Then
                    'Übergang auf nächstes Feldelement für Datumdifferenz
                    ElementDist = CSng(picSingleLen * 0.1)

                    '-1 zurücksetzen, dient als Prüfelement
                    SumNeg = -1
                    'Schleife Anzahl der Elemente initialisieren
                    For j = 0 To TableDevelopment(i).Rows.Count - 1
                        'Intervallbestimmung größer als Übergangsverlauf 
                        If TableDevelopment(i).Rows(j)(1) > -1 Then
                            ' The point's Y is the base line minus the amount's share of ChrtRange
                            ' times 80% of picMaxHeight. Example: Height 400, picMaxHeight 400,
                            ' ChrtRange 100, amount 50 gives 360 - 0.5 * 320 = 200. Rows at or
                            ' below -1 are not plotted.
                            SumPos = CSng(CSng(picEval.Height - (picMaxHeight * 0.1)) - (TableDevelopment(i).Rows(j)(1) / ChrtRange * picMaxHeight * 0.8))

                            'Datum-Kreise einzeichnen
                            Graphic.FillEllipse(FillBrush, ElementDist - CSng(picSingleLen * 0.003), SumPos - CSng(picSingleLen * 0.003), CSng(picSingleLen * 0.006), CSng(picSingleLen * 0.006))
                            'bei Zahlen gibt es Übergänge
                            If SumNeg > -1 Then
                                ' The line runs from the last plotted point. SumNeg is still -1
                                ' before the first point, so that point gets no line.
                                Graphic.DrawLine(LinePen, ElementDistPrev, SumNeg, ElementDist, SumPos)
                            End If
                            'Zahlenübergang wird als nächstes gespeichert, um als Zahlenwert zu fungieren 
                            SumNeg = SumPos
                            ' Keeping the X of the last plotted point lets the next line bridge
                            ' any skipped rows in between.
                            ElementDistPrev = ElementDist
                        End If
                        ' X advances for every row, plotted or not, so each point stays under the
                        ' label drawn for the same row index.
                        ElementDist += NumAddDays
                    Next j
                End If
            Next i
        End If

        'Zeichenobjekte freigeben
        GridPen.Dispose()
        MarkPen.Dispose()
        LinePen.Dispose()
        DrawBrush.Dispose()
        FillBrush.Dispose()
        ' MarkFont is created only after the early return, so it is released on this path alone.
        MarkFont.Dispose()
    End Sub

    ''' <summary>
    ''' The drawing objects made here are not reused between pages. HasMorePages is never set, so
    ''' the print job ends after this one page.
    ''' </summary>
    Private Sub prdEvalChart_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles prdEvalChart.PrintPage
        'Hintergrund und Text initialisieren
        Dim PrintShadowBrush = New SolidBrush(Drawing.Color.Gray)
        Dim PrintTextBrush = New SolidBrush(Drawing.Color.Black)
        Dim PrintTextFont = New Font("Arial", 12, FontStyle.Bold)
        Dim PrintTextPen = New Pen(Drawing.Color.Black)

        'Rechteckdeklaration 
        Dim TextRect As Rectangle
        ' The "Rot" rectangles are in the coordinate system after RotateTransform(90), where a
        ' point (x, y) lands on the page at (-y, x). A rotated rectangle's X is therefore a page
        ' Y. Its negative Y, -(RectMarginL + TextRect.Width), is the right edge of the text area,
        ' and the rectangle extends leftward by its Height.
        Dim PRect, PRectRot            As Rectangle
        Dim GRect, GRectRot         As Rectangle
        Dim KRect, KRectRot         As Rectangle
        Dim DrawRect, AdressRect, BalanceRect As Rectangle

        'Beschriftung auslesen
        Dim PrintText As String
        Dim PaperW, PaperH, TempVar As Single
        Dim RectMarginL, RectMarginR, RectMarginT, RectMarginB As Single

        'Doppelte Breitenbemaßung, da Querformat 
        PaperW = prdEvalChart.DefaultPageSettings.PaperSize.Width
        PaperH = prdEvalChart.DefaultPageSettings.PaperSize.Height
        ' PaperSize reports portrait dimensions, so in landscape width and height are swapped to
        ' make PaperW the wide side. Example: 827x1169 becomes PaperW 1169, PaperH 827.
        If prdEvalChart.DefaultPageSettings.Landscape = True Then
            TempVar = PaperW
            PaperW = PaperH
            PaperH = TempVar
        End If

        'TextPrint ermitteln, Überschriften
        If rdbDistrIncome.Checked = True Then

            ' StartDate and EndDate are joined with &, so they print in their default string form.
            ' Any language other than German falls back to English.
            Select Case mdlDataInOut.MainOptions.Language
                Case "Deutsch"
                    PrintText = "Einnahmen (" & StartDate & " - " & EndDate & ")"
                Case "English"
                    PrintText = "Income (" & StartDate & " - " & EndDate & ")"
                Case Else
                    PrintText = "Income (" & StartDate & " - " & EndDate & ")"
            End Select

        ElseIf rdbDistrExpFix.Checked = True Then

            Select Case mdlDataInOut.MainOptions.Language
                Case "Deutsch"
                    PrintText = "Fixe Ausgaben (" & StartDate & " - " & EndDate & ")"
                Case "English"
                    PrintText = "Fix Expenses (" & StartDate & " - " & EndDate & ")"
                Case Else
                    PrintText = "Fix Expenses (" & StartDate & " - " & EndDate & ")"
            End Select

        Else

            Select Case mdlDataInOut.MainOptions.Language
                Case "Deutsch"
                    PrintText = "Variable Ausgaben (" & StartDate & " - " & EndDate & ")"
                Case "English"
                    PrintText = "Variable Expenses (" & StartDate & " - " & EndDate & ")"
                Case Else
                    PrintText = "Variable Expenses (" & StartDate & " - " & EndDate & ")"
            End Select

        End If

        'aktuelle Stellung der Druckränder
        RectMarginL = prdEvalChart.DefaultPageSettings.Margins.Left
        RectMarginR = prdEvalChart.DefaultPageSettings.Margins.Right
        RectMarginT = prdEvalChart.DefaultPageSettings.Margins.Top
        RectMarginB = prdEvalChart.DefaultPageSettings.Margins.Bottom


        'Größe und Abstände der Rechtecke definieren 
        TextRect = New Rectangle(New Point(CInt(RectMarginL), CInt(RectMarginT)), New Size(CInt(PaperW - RectMarginL - RectMarginR), CInt(PaperH * 0.05)))

        ' The table box sits 2% of the page height below the title. It is eight bold text lines
        ' high, scaled by the line-spacing factor.
        PRect = New Rectangle(New Point(CInt(RectMarginL), CInt(RectMarginT + TextRect.Height + PaperH * 0.02)), New Size(TextRect.Width, CInt(e.Graphics.MeasureString("X", PrintFontNormal_Bold).Height * 8 * PrintLineSpacingNormalRel)))
        ' The rotated table box runs the usable page height, minus the title, a 2% gap and a 3%
        ' bottom reserve. It is six bold lines wide and sits at the right edge of the text area.
        PRectRot = New Rectangle(CInt(TextRect.Bottom + PaperH * 0.02), -1 * (RectMarginL + TextRect.Width), CInt(PaperH - RectMarginT - TextRect.Height - PaperH * 0.02 - RectMarginB - PaperH * 0.03), CInt(e.Graphics.MeasureString("X", PrintFontNormal_Bold).Height * 6 * PrintLineSpacingNormalRel))

        ' Resetting to empty rectangles leaves KRect and KRectRot empty for Overview, which draws
        ' no legend.
        GRect = Nothing
        GRectRot = Nothing
        KRect = Nothing
        KRectRot = Nothing

        If EvalName = "Overview" Then
            ' For Overview the chart goes below the table, with its height at a fixed 378:736
            ' ratio to its width. Example: a width of 736 gives a height of 378.
            GRect = New Rectangle(New Point(CInt(RectMarginL), CInt(PRect.Bottom + PaperH * 0.02)), New Size(TextRect.Width, CInt(TextRect.Width * 378 / 736)))
            ' The rotated chart fills the part of the text width left of the table strip and the
            ' 2% gap.
            GRectRot = New Rectangle(CInt(TextRect.Bottom + PaperH * 0.02), CInt(-1 * (RectMarginL + TextRect.Width - PRectRot.Height - PaperH * 0.02)), CInt(PaperH - RectMarginT - TextRect.Height - PaperH * 0.02 - RectMarginB - PaperH * 0.03), CInt(TextRect.Width - PRectRot.Height - PaperH * 0.02))
        Else
            ' Without a table the chart starts directly 2% below the title.
            GRect = New Rectangle(New Point(CInt(RectMarginL), CInt(TextRect.Bottom + PaperH * 0.02)), New Size(TextRect.Width, CInt(TextRect.Width * 378 / 736)))
            ' The rotated chart takes 75% of the text width, measured from the right edge.
            GRectRot = New Rectangle(CInt(TextRect.Bottom + PaperH * 0.02), CInt(-1 * (RectMarginL + TextRect.Width)), CInt(PaperH - RectMarginT - TextRect.Height - PaperH * 0.02 - RectMarginB - PaperH * 0.03), CInt(TextRect.Width * 0.75))
            ' The legend box fills the page from 2% below the chart down to the bottom margin.
            KRect = New Rectangle(New Point(CInt(RectMarginL), CInt(GRect.Bottom + PaperH * 0.02)), New Size(TextRect.Width, CInt(PaperH - RectMarginB - GRect.Bottom - PaperH * 0.02)))
            ' The rotated legend takes what is left of the text width, to the left of the chart.
            KRectRot = New Rectangle(CInt(TextRect.Bottom + PaperH * 0.02), CInt(-1 * (RectMarginL + TextRect.Width - GRectRot.Height - PaperH * 0.02)), CInt(PaperH - RectMarginT - TextRect.Height - PaperH * 0.02 - RectMarginB - PaperH * 0.03), CInt(TextRect.Width - GRectRot.Height - PaperH * 0.02))
        End If

        DrawRect = Nothing
        AdressRect = Nothing
        BalanceRect = Nothing

        'Textfeld erstellen 
        e.Graphics.FillRectangle(PrintShadowBrush, TextRect)
        ' The title box is shaded first and then outlined, so the border stays visible.
        e.Graphics.DrawRectangle(PrintTextPen, TextRect)
        ' The title is centred across the printable width and vertically inside its box. It is
        ' drawn before any rotation, so it always prints upright.
        e.Graphics.DrawString(PrintText, PrintTextFont, PrintTextBrush, CSng(RectMarginL + ((PaperW - RectMarginL - RectMarginR - e.Graphics.MeasureString(PrintText, PrintTextFont).Width) / 2)), CSng(RectMarginT + ((TextRect.Height - e.Graphics.MeasureString(PrintText, PrintTextFont).Height) / 2)))

        ' PrintPortrait picks the upright rectangles. Otherwise the page is rotated about its
        ' origin and every later drawing uses the Rot set.
        If mdlDataInOut.GraphicOptions.PrintPortrait = True Then
            DrawRect = GRect
            AdressRect = PRect
            BalanceRect = KRect
        Else
            'Graphic machen 
            e.Graphics.RotateTransform(90)
            ' From here on all coordinates are interpreted in the rotated system, including those
            ' inside the called print routines.
            DrawRect = GRectRot
            AdressRect = PRectRot
            BalanceRect = KRectRot
        End If

        'Rechteck Überschriften/ Daten/Summe(Tabelle) je nach Art der Auswertung einzeichnen
        If EvalName = "Overview" Then
            'Übersichtstabelle
            e.Graphics.DrawRectangle(PrintTextPen, AdressRect)
        Else
            'Legende
        End If
        'linke Graphic: Diagrammoberfläche
        e.Graphics.DrawRectangle(PrintTextPen, DrawRect)

        '------------------------------------------------------------------------------------------
        'Einnahmen Ausgaben Graphen einzeichnen
        If EvalName = "Overview" Then
            'Übersichtstabelle
            Call Print_OverviewTable(e.Graphics, EvalSumInc, EvalSumExpFix, EvalSumExpVar, AdressRect)

            'Diagramm
            If rdbOvervTotalOverv.Checked = True Then
                'Tortendiagramm 
                Call Print_OverviewShort(e.Graphics, EvalSumInc, EvalSumExpFix, EvalSumExpVar, mdlDataInOut.GraphicOptions.ExpShadow, DrawRect)
            Else
                'Balkendiagramm
                Call Print_Overview_Long(e.Graphics, mdlDataInOut.GraphicOptions.OvervShadow, DrawRect)
            End If
        ElseIf EvalName = "Expenses" Then
            'Legende 
            'Graphic, Sum_AmountIncOver, ExpDistrColors, ExpShowValues, Legend Rectangle 
            'Diagramm 
            'Graphic, Data, ExpShadow, Rectangle 
            'rechte Graphic einzeichnen 
            'Kreisdiagramm
            If rdbDistrIncome.Checked = True Then
                ' The legend goes into BalanceRect. ExpChartType True selects a pie chart and
                ' False a column chart, both in DrawRect.
                Call Print_Legend(e.Graphics, Sum_NameInc, Sum_AmountInc, Sum_ShowInc, mdlDataInOut.GraphicOptions.ExpDistrColors, mdlDataInOut.GraphicOptions.ExpShowValues, BalanceRect)
                If mdlDataInOut.GraphicOptions.ExpChartType = True Then
                    'Tortendiagramm einzeichnen
                    Call Print_PieChart(e.Graphics, Sum_NameInc, Sum_AmountInc, mdlDataInOut.GraphicOptions.ExpShadow, DrawRect)
                Else
                    'Balkendiagramm 
                    Call Print_ColumnChart(e.Graphics, Sum_NameInc, Sum_AmountInc, mdlDataInOut.GraphicOptions.ExpShadow, DrawRect)
                End If
            ElseIf rdbDistrExpFix.Checked = True Then
                Call Print_Legend(e.Graphics, Sum_NameExpFix, Sum_AmountExpFix, Sum_ShowExpFix, mdlDataInOut.GraphicOptions.ExpDistrColors, mdlDataInOut.GraphicOptions.ExpShowValues, BalanceRect)
                If mdlDataInOut.GraphicOptions.ExpChartType = True Then
                    'Tortendiagramm einzeichnen
                    Call Print_PieChart(e.Graphics, Sum_NameExpFix, Sum_AmountExpFix, mdlDataInOut.GraphicOptions.ExpShadow, DrawRect)
                Else
                    'Balkendiagramm 
                    Call Print_ColumnChart(e.Graphics, Sum_NameExpFix, Sum_AmountExpFix, mdlDataInOut.GraphicOptions.ExpShadow, DrawRect)
                End If
            ElseIf rdbDistrExpVar.Checked = True Then
                Call Print_Legend(e.Graphics, Sum_NameExpVar, Sum_AmountExpVar, Sum_ShowExpVar, mdlDataInOut.GraphicOptions.ExpDistrColors, mdlDataInOut.GraphicOptions.ExpShowValues, BalanceRect)
                If mdlDataInOut.GraphicOptions.ExpChartType = True Then
                    'Tortendiagramm einzeichnen
                    Call Print_PieChart(e.Graphics, Sum_NameExpVar, Sum_AmountExpVar, mdlDataInOut.GraphicOptions.ExpShadow, DrawRect)
                Else
                    'Balkendiagramm
                    Call Print_ColumnChart(e.Graphics, Sum_NameExpVar, Sum_AmountExpVar, mdlDataInOut.GraphicOptions.ExpShadow, DrawRect)
                End If
            End If

        ElseIf EvalName = "Development" Then
            'Legende 
            'Graphic, Data, ExpShadow, Rectangle 
            'Diagramm
            If rdbDistrIncome.Checked = True Then
                ' Development passes DevDistrColors, the palette that Draw_DevelopmentChart cycles
                ' through, and passes False where Expenses passes ExpShowValues.
                Call Print_Legend(e.Graphics, Sum_NameInc, Sum_AmountInc, Sum_ShowInc, mdlDataInOut.GraphicOptions.DevDistrColors, False, BalanceRect)
                ' The table set, names and show flags all come from the same category group as the
                ' legend above.
                Call Print_DevelopmentChart(e.Graphics, TableDevelopmentInc, Sum_NameInc, Sum_ShowInc, DrawRect)
            ElseIf rdbDistrExpFix.Checked = True Then
                Call Print_Legend(e.Graphics, Sum_NameExpFix, Sum_AmountExpFix, Sum_ShowExpFix, mdlDataInOut.GraphicOptions.DevDistrColors, False, BalanceRect)
                Call Print_DevelopmentChart(e.Graphics, TableDevelopmentExpFix, Sum_NameExpFix, Sum_ShowExpFix, DrawRect)
            ElseIf rdbDistrExpVar.Checked = True Then
                Call Print_Legend(e.Graphics, Sum_NameExpVar, Sum_AmountExpVar, Sum_ShowExpVar, mdlDataInOut.GraphicOptions.DevDistrColors, False, BalanceRect)
                Call Print_DevelopmentChart(e.Graphics, TableDevelopmentExpVar, Sum_NameExpVar, Sum_ShowExpVar, DrawRect)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Labels start at 2% of the width. Amounts are right-aligned so they end at 80%, and the
    ''' currency name starts at 85%. A sum at or below -1 is shown as the error word instead of a
    ''' number.
    ''' </summary>
    Private Sub Print_OverviewTable(ByRef Graphic As Graphics, GraphSumInc As Single, GraphSumExpFix As Single, GraphSumExpVar As Single, ByRef RectTable As Rectangle)
        'Deklarationen 
        Dim PrintText(6) As String
        Dim PrintPosX As Single
        Dim PrintPosY As Single
        ' The normal line spacing only sets the first row's offset from the top. Every later row
        ' advances by the bold spacing.
        Dim LineSpace As Single = PrintLineSpacingNormalRel * Graphic.MeasureString("X", PrintFontNormal).Height
        Dim LineSpaceBold As Single = PrintLineSpacingNormalRel_Bold * Graphic.MeasureString("X", PrintFontNormal_Bold).Height
        Dim DrawPen As Pen = New Pen(Drawing.Color.DarkGray)

        'Text setzen, Inhalte lange Übersicht
        Select Case mdlDataInOut.MainOptions.Language
            Case "Deutsch"
                PrintText(0) = "Einnahmen"
                PrintText(1) = "Ausgaben"
                PrintText(2) = "Fixe Ausg."
                PrintText(3) = "Variable Ausg."
                PrintText(4) = "Fehlbetrag"
                PrintText(5) = "Überschuss"
                ' The error word is used whenever a sum fails the "> -1" test. A value such as
                ' -0.5 still prints as a number.
                PrintText(6) = "Fehler"
            Case "English"
                PrintText(0) = "Income"
                PrintText(1) = "Expenses"
                PrintText(2) = "Fixed Exp."
                PrintText(3) = "Variable Exp."
                PrintText(4) = "Loss"
                PrintText(5) = "Profit"
                PrintText(6) = "Error"
            Case Else
                PrintText(0) = "Income"
                PrintText(1) = "Expenses"
                PrintText(2) = "Fixed Exp."
                PrintText(3) = "Variable Exp."
                PrintText(4) = "Loss"
                PrintText(5) = "Profit"
                PrintText(6) = "Error"
        End Select

        ' y-Koordinate für Text setzen
        PrintPosY = CSng(RectTable.Top + LineSpace)

        'Einnahmen einzeichnen 
        PrintPosX = CSng(RectTable.Left + (RectTable.Width * 0.02))
        Graphic.DrawString(PrintText(0), PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)

        'mathematisches Runden auf 2 Dezimalstellen 
        If GraphSumInc > -1 Then
            ' Right alignment subtracts the measured text width from the 80% mark. Example: left
            ' 100, width 600 and text width 60 give 520, so the text ends at 580.
            PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString(Format(GraphSumInc, "0.00"), PrintFontNormal_Bold).Width))
            Graphic.DrawString(Format(GraphSumInc, "0.00"), PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)
        Else
            PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString(PrintText(6), PrintFontNormal_Bold).Width))
            Graphic.DrawString(PrintText(6), PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)
        End If

        ' The currency name starts at a fixed column, so it lines up across all rows.
        PrintPosX = CSng(RectTable.Left + (0.85 * RectTable.Width))
        Graphic.DrawString(mdlDataInOut.MainOptions.DefCurr.Name, PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)

        ' Ausgaben einzeichnen
        PrintPosX = CSng(RectTable.Left + (RectTable.Width * 0.02))
        ' Each new row moves down by one bold line height.
        PrintPosY += LineSpaceBold
        Graphic.DrawString(PrintText(1), PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)

        'mathematisches Runden auf 2 Dezimalstellen 
        If GraphSumExpFix > -1 And GraphSumExpVar > -1 Then
            ' The total shows only if both parts are valid; otherwise the error word replaces it.
            PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString(Format(GraphSumExpFix + GraphSumExpVar, "0.00"), PrintFontNormal_Bold).Width))
            Graphic.DrawString(Format(GraphSumExpFix + GraphSumExpVar, "0.00"), PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)
        Else
            PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString(PrintText(6), PrintFontNormal_Bold).Width))
            Graphic.DrawString(PrintText(6), PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)
        End If

        PrintPosX = CSng(RectTable.Left + (0.85 * RectTable.Width))
        Graphic.DrawString(mdlDataInOut.MainOptions.DefCurr.Name, PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)

        ' bei hohen Rechtecken (= Portrait)
        If mdlDataInOut.GraphicOptions.PrintPortrait = True Then

            ' fixe Ausgaben Ausgabe untereinander 
            PrintPosX = CSng(RectTable.Left + (RectTable.Width * 0.04))
            ' In portrait the two parts go on their own indented rows, 4% in from the left, in the
            ' normal font.
            PrintPosY += LineSpaceBold
            Graphic.DrawString(PrintText(2), PrintFontNormal, Brushes.Black, PrintPosX, PrintPosY)

            'mathematisches Runden auf 2 Dezimalstellen 
            If GraphSumExpFix > -1 Then
                ' "(" is joined to the amount and ")" to the currency name, so the bracket spans
                ' both columns. The "(" is included when measuring, so the alignment stays at 80%.
                PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString("(" & Format(GraphSumExpFix, "0.00"), PrintFontNormal).Width))
                Graphic.DrawString("(" & Format(GraphSumExpFix, "0.00"), PrintFontNormal, Brushes.Black, PrintPosX, PrintPosY)
            Else
                PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString("(" & PrintText(6), PrintFontNormal).Width))
                Graphic.DrawString("(" & PrintText(6), PrintFontNormal, Brushes.Black, PrintPosX, PrintPosY)
            End If

            PrintPosX = CSng(RectTable.Left + (0.85 * RectTable.Width))
            ' The closing bracket follows the currency name in the normal font.
            Graphic.DrawString(mdlDataInOut.MainOptions.DefCurr.Name & ")", PrintFontNormal, Brushes.Black, PrintPosX, PrintPosY)

            ' variable Ausgaben Ausgabe untereinander 
            PrintPosX = CSng(RectTable.Left + (RectTable.Width * 0.04))
            PrintPosY += LineSpaceBold
            ' Variable expenses use the same two-column bracket layout as the fixed row above.
            Graphic.DrawString(PrintText(3), PrintFontNormal, Brushes.Black, PrintPosX, PrintPosY)

            'mathematisches Runden auf 2 Dezimalstellen 
            If GraphSumExpVar > -1 Then
                PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString("(" & Format(GraphSumExpVar, "0.00"), PrintFontNormal).Width))
                Graphic.DrawString("(" & Format(GraphSumExpVar, "0.00"), PrintFontNormal, Brushes.Black, PrintPosX, PrintPosY)
            Else
                PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString("(" & PrintText(6), PrintFontNormal).Width))
                Graphic.DrawString("(" & PrintText(6), PrintFontNormal, Brushes.Black, PrintPosX, PrintPosY)
            End If

            PrintPosX = CSng(RectTable.Left + (0.85 * RectTable.Width))
            Graphic.DrawString(mdlDataInOut.MainOptions.DefCurr.Name & ")", PrintFontNormal, Brushes.Black, PrintPosX, PrintPosY)

        ' breite Rechtecke 
        Else

            '' fixe und variable Ausgaben Ausgabe nebeneinander 
            PrintPosX = CSng(RectTable.Left + (RectTable.Width * 0.02) + (Graphic.MeasureString(PrintText(1), PrintFontNormal_Bold).Width * 1.5))
            ' In landscape the breakdown shares the Expenses row, because PrintPosY is not
            ' advanced. It starts 1.5 label widths from the left, and the sums are formatted
            ' directly without the "> -1" test.
            Graphic.DrawString("(" & PrintText(2) & ": " & Format(GraphSumExpFix, "0.00") & " " & mdlDataInOut.MainOptions.DefCurr.Name & " + " & PrintText(3) & ": " & Format(GraphSumExpVar, "0.00") & " " & mdlDataInOut.MainOptions.DefCurr.Name & ")", PrintFontNormal, Brushes.Black, PrintPosX, PrintPosY)

        End If

        'Trennungsstrich
        PrintPosX = CSng(RectTable.Left + (RectTable.Width * 0.02))
        PrintPosY += LineSpaceBold
        ' The separator runs from 2% to 98% of the width, one bold line below the last row.
        Graphic.DrawLine(DrawPen, PrintPosX, PrintPosY, CSng(RectTable.Right - (RectTable.Width * 0.02)), PrintPosY)

        'Restbetrag einzeichnen 
        PrintPosY += LineSpaceBold
        'Umrechnung Gesamtbetrag nicht auf 0.00, da diese für Diagramm und Tabelle identisch sein muss 
        If GraphSumInc > -1 And GraphSumExpFix > -1 And GraphSumExpVar > -1 Then
            ' A balance of zero or more prints as the profit word in black. A negative balance
            ' prints in red. Example: 1000 - (600 + 550) prints the loss word with -150.00.
            If (GraphSumInc - (GraphSumExpFix + GraphSumExpVar)) >= 0 Then
                ' PrintPosX is still the 2% left edge set for the separator line.
                Graphic.DrawString(PrintText(5), PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)

                PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString(Format(GraphSumInc - (GraphSumExpFix + GraphSumExpVar), "0.00"), PrintFontNormal_Bold).Width))
                Graphic.DrawString(Format(GraphSumInc - (GraphSumExpFix + GraphSumExpVar), "0.00"), PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)

                PrintPosX = CSng(RectTable.Left + (0.85 * RectTable.Width))
                Graphic.DrawString(mdlDataInOut.MainOptions.DefCurr.Name, PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)
            Else
                ' All three cells of a negative balance use a red brush.
                Graphic.DrawString(PrintText(4), PrintFontNormal_Bold, Brushes.Red, PrintPosX, PrintPosY)

                PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString(Format(GraphSumInc - (GraphSumExpFix + GraphSumExpVar), "0.00"), PrintFontNormal_Bold).Width))
                Graphic.DrawString(Format(GraphSumInc - (GraphSumExpFix + GraphSumExpVar), "0.00"), PrintFontNormal_Bold, Brushes.Red, PrintPosX, PrintPosY)

                PrintPosX = CSng(RectTable.Left + (0.85 * RectTable.Width))
                Graphic.DrawString(mdlDataInOut.MainOptions.DefCurr.Name, PrintFontNormal_Bold, Brushes.Red, PrintPosX, PrintPosY)
            End If
        Else
            ' If any sum is invalid, only the error word appears in the amount column, with no
            ' label or currency.
            PrintPosX = CSng(RectTable.Left + (0.8 * RectTable.Width) - (Graphic.MeasureString(PrintText(6), PrintFontNormal_Bold).Width))
            Graphic.DrawString(PrintText(6), PrintFontNormal_Bold, Brushes.Black, PrintPosX, PrintPosY)
        End If

    End Sub
End Class
