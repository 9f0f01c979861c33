' Draws a short overview chart onto a caller-supplied Graphics as four bars: income, fixed
' expenses, variable expenses, and the balance (income minus both expenses). Draw_Overview_Short
' takes its size from the picEval control and splits the width into four equal slots between side
' margins. It then uses one of two layouts: bars standing on a bottom baseline when none of the
' four values is negative, or bars around a raised zero line when any is. Labels come from
' MainOptions.Language and MainOptions.DefCurr, while colours and the value-label switch come from
' GraphicOptions. DisposeAll frees the locally created pens, brushes and font on the early exits,
' and the normal path frees them one by one at the end.
Partial Public Class frmEvaluation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws four columns into ChartGraphic: income, fixed, variable and balance. The tallest value
    ''' fills 80% of PicHeight above a 10% bottom margin. Returns early without disposing ChartGraphic
    ''' on a zero-sized box, a -1 sum or all-zero sums. Otherwise it disposes ChartGraphic, so the
    ''' caller must not draw on it afterwards.
    ''' </summary>
    Private Sub Draw_Overview_Short(ByRef ChartGraphic As Graphics, ByVal SumInc As Single, ByVal SumExpFix As Single, ByVal SumExpVar As Single, ByVal Shadow As Boolean)
        ' Five labels: 0 to 2 name the first three bars, 3 is the balance label used only when
        ' some value is negative, and 4 is the one used otherwise.
        Dim Scale(4) As String
        Dim maxVal As Single = 0
        Dim minVal As Single = 0
        Dim PicHeight, PicWidth As Single
        Dim StartPointX As Single = 0
        Dim ShPen As New Pen(Color.DarkGray)
        Dim ShadowBrush As New SolidBrush(Color.Gray)
        ' The four column brushes take their colours in bar order from
        ' GraphicOptions.OvervColumnCol_1 to _4: income, fixed, variable, balance.
        Dim BrushInc As New SolidBrush(GraphicOptions.OvervColumnCol_1)
        Dim BrushExpFix As New SolidBrush(GraphicOptions.OvervColumnCol_2)
        Dim BrushExpVar As New SolidBrush(GraphicOptions.OvervColumnCol_3)
        Dim BrushBalance As New SolidBrush(GraphicOptions.OvervColumnCol_4)
        Dim TextBrush As New SolidBrush(Color.Black)
        ' PicHeight ends up as the smaller of the control's width and height, so vertical scaling
        ' never exceeds the shorter side; e.g. 500x400 gives PicHeight 400, 300x400 gives 300.
        PicWidth = picEval.Width
        If picEval.Width > picEval.Height Then
            PicHeight = picEval.Height
        Else
            PicHeight = PicWidth
        End If

        ' Stops before any size-derived value is used; AxisFont is not in the list because it is
        ' created only further down.
        If PicHeight = 0 Or PicWidth = 0 Then
            DisposeAll(ShPen, ShadowBrush, BrushInc, BrushExpFix, BrushExpVar, BrushBalance, TextBrush)
            Exit Sub
        End If
        ' The shadow offset is 1.25% of the width, so it is 6.25 at width 500.
        Dim Shadow_Size As Single = 0.0125 * PicWidth
        ' Spalt_Size is the bar width as a fraction of PicWidth, and MinHeight is the left and
        ' right margin fraction; both multiply PicWidth below, not PicHeight.
        Dim Spalt_Size As Single = 0.16
        Dim MinHeight As Single = 0.1
        ' ColWidth is the gap left in each slot beside the bar: (W - 0.2W)/4 - 0.16W = 0.04W. At
        ' W=500 it is 100 - 80 = 20. Each bar is drawn at slot start + ColWidth/2, so it sits
        ' centred in a 0.2W slot (first bar 60..140 in slot 50..150).
        Dim ColWidth As Single = (PicWidth - 2 * MinHeight * PicWidth) / 4 - Spalt_Size * PicWidth
        ' The font size scales with the drawing height at 2% of PicHeight, e.g. 8 at PicHeight
        ' 400.
        Dim AxisFont As New Font("Microsoft Sans Serif", PicHeight * 0.02)

        ' Picks the five labels by the configured language name; any unmatched value falls back to
        ' the English texts.
        Select Case MainOptions.Language
            Case "Deutsch"
                Scale(0) = "Einnahmen"
                Scale(1) = "Fixe Ausg."
                Scale(2) = "Variable Ausg."
                Scale(3) = "Fehlbetrag"
                Scale(4) = "Überschuss"
            Case "English"
                Scale(0) = "Income"
                Scale(1) = "Fixed Exp."
                Scale(2) = "Variable Exp."
                Scale(3) = "Loss"
                Scale(4) = "Profit"
            Case "Espanol"
                Scale(0) = "Ingresos"
                Scale(1) = "Gast. Fijos"
                Scale(2) = "Gast. Var."
                Scale(3) = "Pérdidas"
                Scale(4) = "Ganancias "
            Case Else
                Scale(0) = "Income"
                Scale(1) = "Fixed Exp."
                Scale(2) = "Variable Exp."
                Scale(3) = "Loss"
                Scale(4) = "Profit"
        End Select


        '-----------------------ENDE: ABRUFEN AUSGABESPRACHE UND SETZEN DER STANDARDWERTE-----------------------

        If SumInc = -1 Or SumExpFix = -1 Or SumExpVar = -1 Then
            ' A -1 in any sum skips drawing. AxisFont now exists, so it is freed here too.
            DisposeAll(ShPen, ShadowBrush, BrushInc, BrushExpFix, BrushExpVar, BrushBalance, TextBrush, AxisFont)
            Exit Sub
        End If
        ' Leaving out the all-zero case keeps maxVal above zero in the non-negative layout below,
        ' where every height is divided by maxVal.
        If SumInc = 0 And SumExpFix = 0 And SumExpVar = 0 Then
            DisposeAll(ShPen, ShadowBrush, BrushInc, BrushExpFix, BrushExpVar, BrushBalance, TextBrush, AxisFont)
            Exit Sub
        End If

        ' The axis line width follows the drawing height: 0.25% of PicHeight, so 1 at PicHeight
        ' 400.
        ShPen.Width = PicHeight * 0.0025

        ' maxVal and minVal span all four plotted values including the balance, so a negative
        ' balance alone is enough to switch to the zero-line layout.
        maxVal = Math.Max(SumInc, SumExpFix)
        maxVal = Math.Max(maxVal, SumExpVar)
        maxVal = Math.Max(maxVal, SumInc - (SumExpFix + SumExpVar))

        minVal = Math.Min(SumInc, SumExpFix)
        minVal = Math.Min(minVal, SumExpVar)
        minVal = Math.Min(minVal, SumInc - (SumExpFix + SumExpVar))

        ' Here the full range maxVal + |minVal| maps onto 80% of PicHeight. The zero line is
        ' lifted |minVal|/range of that above the bottom margin at picEval.Height - 0.1*PicHeight.
        ' Example: Inc 100, Fix 80, Var 70 gives a balance of -50, so the range is 150. At
        ' PicHeight 400 the zero line sits at 360 - 106.7 = 253.3 and the income bar runs from 40
        ' down to it.
        If minVal < 0 Then
            'Startposition der ersten Spalte
            StartPointX = MinHeight * PicWidth

            ' The shadow is shifted right and down by Shadow_Size and shortened by the same
            ' amount, so its bottom meets the bar's bottom. It is filled first so the bar paints
            ' over it.
            If Shadow = True Then
                'Zeichne Inc Shadow
                ChartGraphic.FillRectangle(ShadowBrush, StartPointX + ColWidth / 2 + Shadow_Size, CSng(picEval.Height - PicHeight * 0.1 + Shadow_Size - (SumInc + Math.Abs(minVal)) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumInc / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8 - Shadow_Size))
            End If
            'Zeichne Inc Diagramm
            ChartGraphic.FillRectangle(BrushInc, StartPointX + ColWidth / 2, CSng(picEval.Height - PicHeight * 0.1 - (SumInc + Math.Abs(minVal)) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumInc / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8))

            ' Each category label is centred under its bar (bar centre minus half the measured
            ' text width) and placed 0.02*PicHeight below the zero line.
            ChartGraphic.DrawString(Scale(0), AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Scale(0), AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.08 - Math.Abs(minVal) / (maxVal + (Math.Abs(minVal))) * PicHeight * 0.8))
            ' The value text is placed 0.05*PicHeight above the bar's top edge, centred the same
            ' way.
            If GraphicOptions.OvervShowValues = True Then ChartGraphic.DrawString(Format(SumInc, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Format(SumInc, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.15 - (SumInc + Math.Abs(minVal)) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8))
            ' Moves to the next 0.2W slot: bar width 0.16W plus the 0.04W gap.
            StartPointX = StartPointX + Spalt_Size * PicWidth + ColWidth

            If Shadow = True Then
                'Zeichne ExpFix Shadow
                ChartGraphic.FillRectangle(ShadowBrush, StartPointX + ColWidth / 2 + Shadow_Size, CSng(picEval.Height - PicHeight * 0.1 + Shadow_Size - (SumExpFix + Math.Abs(minVal)) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumExpFix / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8 - Shadow_Size))
            End If
            'Zeichne ExpFix Diagramm
            ChartGraphic.FillRectangle(BrushExpFix, StartPointX + ColWidth / 2, CSng(picEval.Height - PicHeight * 0.1 - (SumExpFix + Math.Abs(minVal)) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumExpFix / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8))

            ChartGraphic.DrawString(Scale(1), AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Scale(1), AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.08 - Math.Abs(minVal) / (maxVal + (Math.Abs(minVal))) * PicHeight * 0.8))
            If GraphicOptions.OvervShowValues = True Then ChartGraphic.DrawString(Format(SumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Format(SumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.15 - (SumExpFix + Math.Abs(minVal)) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8))
            StartPointX = StartPointX + Spalt_Size * PicWidth + ColWidth

            If Shadow = True Then
                'Zeichne ExpVar Shadow
                ChartGraphic.FillRectangle(ShadowBrush, StartPointX + ColWidth / 2 + Shadow_Size, CSng(picEval.Height - PicHeight * 0.1 + Shadow_Size - (SumExpVar + Math.Abs(minVal)) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumExpVar / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8 - Shadow_Size))
            End If
            'Zeichne ExpVar Diagramm
            ChartGraphic.FillRectangle(BrushExpVar, StartPointX + ColWidth / 2, CSng(picEval.Height - PicHeight * 0.1 - (SumExpVar + Math.Abs(minVal)) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumExpVar / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8))

            ChartGraphic.DrawString(Scale(2), AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Scale(2), AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.08 - Math.Abs(minVal) / (maxVal + (Math.Abs(minVal))) * PicHeight * 0.8))
            If GraphicOptions.OvervShowValues = True Then ChartGraphic.DrawString(Format(SumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Format(SumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.15 - (SumExpVar + Math.Abs(minVal)) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8))
            StartPointX = StartPointX + Spalt_Size * PicWidth + ColWidth

            ' The balance bar hangs down from the zero line with |minVal| as its length, so its
            ' bottom lands exactly on the bottom margin. Its shadow starts at the zero line and
            ' reaches Shadow_Size below the bar.
            If Shadow = True Then
                'Zeichne Saldo Shadow
                ChartGraphic.FillRectangle(ShadowBrush, StartPointX + ColWidth / 2 + Shadow_Size, CSng(picEval.Height - PicHeight * 0.1 - Math.Abs(minVal) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(Math.Abs(minVal) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8 + Shadow_Size))
            End If
            'Zeichne Saldo Diagramm
            ChartGraphic.FillRectangle(BrushBalance, StartPointX + ColWidth / 2, CSng(picEval.Height - PicHeight * 0.1 - Math.Abs(minVal) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(Math.Abs(minVal) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8))

            ' Because this bar points down, its label goes 0.05*PicHeight above the zero line and
            ' uses the loss text, Scale(3).
            ChartGraphic.DrawString(Scale(3), AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Scale(3), AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.15 - Math.Abs(minVal) / (maxVal + (Math.Abs(minVal))) * PicHeight * 0.8))
            ' The balance value goes at picEval.Height - 0.07*PicHeight, just under the bar's
            ' bottom at the 10% margin.
            If GraphicOptions.OvervShowValues = True Then ChartGraphic.DrawString(Format(SumInc - (SumExpFix + SumExpVar), "0.00") & " " & MainOptions.DefCurr.Name, AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Format(SumInc - (SumExpFix + SumExpVar), "0.00") & " " & MainOptions.DefCurr.Name, AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.07))

            ' The zero line spans from the left margin (0.1W) to the right margin (0.9W) at the
            ' lifted height.
            ChartGraphic.DrawLine(ShPen, MinHeight * PicWidth, CSng(picEval.Height - PicHeight * 0.1 - Math.Abs(minVal) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8), CSng(PicWidth - MinHeight * PicWidth), CSng(picEval.Height - PicHeight * 0.1 - Math.Abs(minVal) / (maxVal + Math.Abs(minVal)) * PicHeight * 0.8))
        Else
            'Startposition der ersten Spalte
            StartPointX = MinHeight * PicWidth

            ' All values are zero or more here, so heights are value/maxVal of 80% of PicHeight on
            ' a baseline at picEval.Height - 0.1*PicHeight. Example: Inc 200, Fix 50, Var 30 gives
            ' a balance of 120. At PicHeight 400 the bars are 320, 80, 48 and 192 tall.
            If Shadow = True Then
                'Zeichne Inc Shadow
                ChartGraphic.FillRectangle(ShadowBrush, StartPointX + ColWidth / 2 + Shadow_Size, CSng(picEval.Height - PicHeight * 0.1 + Shadow_Size - SumInc / maxVal * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumInc / maxVal * PicHeight * 0.8 - Shadow_Size))
            End If
            'Zeichne Inc Diagramm
            ChartGraphic.FillRectangle(BrushInc, StartPointX + ColWidth / 2, CSng(picEval.Height - PicHeight * 0.1 - SumInc / maxVal * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumInc / maxVal * PicHeight * 0.8))

            ' Category labels sit 0.02*PicHeight below the baseline.
            ChartGraphic.DrawString(Scale(0), AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Scale(0), AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.08))
            ' The value text is placed 0.05*PicHeight above the bar top.
            If GraphicOptions.OvervShowValues = True Then ChartGraphic.DrawString(Format(SumInc, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Format(SumInc, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.15 - SumInc / maxVal * PicHeight * 0.8))
            StartPointX = StartPointX + Spalt_Size * PicWidth + ColWidth

            If Shadow = True Then
                'Zeichne ExpFix Shadow
                ChartGraphic.FillRectangle(ShadowBrush, StartPointX + ColWidth / 2 + Shadow_Size, CSng(picEval.Height - PicHeight * 0.1 + Shadow_Size - SumExpFix / maxVal * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumExpFix / maxVal * PicHeight * 0.8 - Shadow_Size))
            End If
            'Zeichne ExpFix Diagramm
            ChartGraphic.FillRectangle(BrushExpFix, StartPointX + ColWidth / 2, CSng(picEval.Height - PicHeight * 0.1 - SumExpFix / maxVal * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumExpFix / maxVal * PicHeight * 0.8))

            ChartGraphic.DrawString(Scale(1), AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Scale(1), AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.08))
            If GraphicOptions.OvervShowValues = True Then ChartGraphic.DrawString(Format(SumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Format(SumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.15 - SumExpFix / maxVal * PicHeight * 0.8))
            StartPointX = StartPointX + Spalt_Size * PicWidth + ColWidth

            If Shadow = True Then
                'Zeichne ExpVar Shadow
                ChartGraphic.FillRectangle(ShadowBrush, StartPointX + ColWidth / 2 + Shadow_Size, CSng(picEval.Height - PicHeight * 0.1 + Shadow_Size - SumExpVar / maxVal * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumExpVar / maxVal * PicHeight * 0.8 - Shadow_Size))
            End If
            'Zeichne ExpVar Diagramm
            ChartGraphic.FillRectangle(BrushExpVar, StartPointX + ColWidth / 2, CSng(picEval.Height - PicHeight * 0.1 - SumExpVar / maxVal * PicHeight * 0.8), Spalt_Size * PicWidth, CSng(SumExpVar / maxVal * PicHeight * 0.8))

            ChartGraphic.DrawString(Scale(2), AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Scale(2), AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.08))
            If GraphicOptions.OvervShowValues = True Then ChartGraphic.DrawString(Format(SumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Format(SumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.15 - SumExpVar / maxVal * PicHeight * 0.8))
            StartPointX = StartPointX + Spalt_Size * PicWidth + ColWidth

            If Shadow = True Then
                'Zeichne Saldo Shadow
                ChartGraphic.FillRectangle(ShadowBrush, StartPointX + ColWidth / 2 + Shadow_Size, CSng(picEval.Height - PicHeight * 0.1 + Shadow_Size - (SumInc - (SumExpFix + SumExpVar)) / maxVal * PicHeight * 0.8), Spalt_Size * PicWidth, CSng((SumInc - (SumExpFix + SumExpVar)) / maxVal * PicHeight * 0.8 - Shadow_Size))
            End If
            'Zeichne Saldo Diagramm
            ChartGraphic.FillRectangle(BrushBalance, StartPointX + ColWidth / 2, CSng(picEval.Height - PicHeight * 0.1 - (SumInc - (SumExpFix + SumExpVar)) / maxVal * PicHeight * 0.8), Spalt_Size * PicWidth, CSng((SumInc - (SumExpFix + SumExpVar)) / maxVal * PicHeight * 0.8))

            ' In this layout the balance is never negative, so it takes the profit label Scale(4).
            ChartGraphic.DrawString(Scale(4), AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Scale(4), AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.08))
            If GraphicOptions.OvervShowValues = True Then ChartGraphic.DrawString(Format(SumInc - (SumExpFix + SumExpVar), "0.00") & " " & MainOptions.DefCurr.Name, AxisFont, TextBrush, StartPointX + ColWidth / 2 + Spalt_Size * PicWidth / 2 - (ChartGraphic.MeasureString(Format(SumInc - (SumExpFix + SumExpVar), "0.00") & " " & MainOptions.DefCurr.Name, AxisFont).Width / 2), CSng(picEval.Height - PicHeight * 0.15 - (SumInc - (SumExpFix + SumExpVar)) / maxVal * PicHeight * 0.8))
            StartPointX = StartPointX + Spalt_Size * PicWidth + ColWidth

            ' The baseline is drawn last, so it lies over the bars' lower edges.
            ChartGraphic.DrawLine(ShPen, MinHeight * PicWidth, CSng(picEval.Height - PicHeight * 0.1), CSng(PicWidth - MinHeight * PicWidth), CSng(picEval.Height - PicHeight * 0.1))
        End If

        'Speicher freigeben
        ChartGraphic.Dispose()
        ' Frees every pen, brush and font made at the top; the early exits free the same set
        ' through DisposeAll.
        ShPen.Dispose()
        TextBrush.Dispose()
        BrushInc.Dispose()
        BrushExpFix.Dispose()
        BrushExpVar.Dispose()
        BrushBalance.Dispose()
        ShadowBrush.Dispose()
        AxisFont.Dispose()

    End Sub

    ''' <summary>
    ''' Disposes any number of objects in argument order, skipping entries that are Nothing.
    ''' </summary>
    Private Sub DisposeAll(ByVal ParamArray items() As IDisposable)
        For Each item As IDisposable In items
            If item IsNot Nothing Then item.Dispose()
        Next
    End Sub

End Class
