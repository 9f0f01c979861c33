' Draws a four-column bar chart of income, fixed expenses, variable expenses and their difference
' (income minus both expenses) into a given rectangle of a Graphics surface. Labels come from a
' language switch, and colours and the show-values flag come from the shared GraphicOptions and
' MainOptions objects. Layout is computed from fractions of the chart rectangle, so the same code
' scales to any size. Two branches handle a chart with only non-negative values and one with a
' negative value, where the zero line has to be lifted off the bottom.
Imports System.Math

Partial Public Class frmEvaluation
   Inherits System.Windows.Forms.Form



   ''' <summary>
   ''' Everything is drawn in the coordinate space of RectChart. The columns keep a 10% margin of
   ''' its height at the bottom and use 80% of its height for the tallest value. Nothing is
   ''' returned; a caller sees only what was painted.
   ''' </summary>
   Private Sub Print_OverviewShort(ByRef Graphic As Graphics, ByVal SumInc As Single, ByVal SumExpFix As Single, ByVal SumExpVar As Single, ByVal Shadow As Boolean, ByRef RectChart As Rectangle)

      ' Five captions: the three sums, then one for a negative difference and one for a positive
      ' one. Only one of the last two is used per call, chosen by the branch below.
      Dim Keys$(4)
      Dim MaxVal!
      Dim MinVal!
      Dim XPos!
      ' The four column colours are taken in order from the overview column colour options;
      ' BrushDiff fills whichever difference column is drawn.
      Dim BrushInc As New SolidBrush(GraphicOptions.OvervColumnCol_1)
      Dim BrushExpFix As New SolidBrush(GraphicOptions.OvervColumnCol_2)
      Dim BrushExpVar As New SolidBrush(GraphicOptions.OvervColumnCol_3)
      Dim BrushDiff As New SolidBrush(GraphicOptions.OvervColumnCol_4)
      Dim BrushShadow As New SolidBrush(Color.Gray)
      Dim BrushText As New SolidBrush(Color.Black)
      Dim PenLine As New Pen(Color.DarkGray)
      ' The shadow offset is 1.25% of the chart width, e.g. 12.5 for a width of 1000.
      Dim ShadowSize! = 0.0125 * RectChart.Width
      Dim RelColumnWidth! = 0.16
      Dim OffsetLeft! = 0.1
      ' The width minus a 10% margin on each side is split into four equal slots, and the gap is
      ' what a slot leaves beside its column. For width 1000: (1000 - 200) / 4 - 160 = 40. Each
      ' column starts at slot start + NewGap / 2, so it sits centred in its slot.
      Dim NewGap! = (RectChart.Width - 2 * OffsetLeft * RectChart.Width) / 4 - RelColumnWidth * RectChart.Width
      PenLine.Width = 0.1

      ' Any language other than the three listed falls back to the English captions.
      Select Case MainOptions.Language
         Case "Deutsch"
            Keys = {"Einnahmen", "Fixe Ausg.", "Variable Ausg.", "Fehlbetrag", "Überschuss"}
         Case "English"
            Keys = {"Income", "Fixed Exp.", "Variable Exp.", "Loss", "Profit"}
         Case "Espanol"
            Keys = {"Ingresos", "Gast. fijos", "Gast. var.", "Pérdidas", "Ganancias "}
         Case Else
            Keys = {"Income", "Fixed Exp.", "Variable Exp.", "Loss", "Profit"}
      End Select

      ' A sum of exactly -1 makes the method draw nothing. When all three sums are zero it also
      ' exits, and that exit keeps MaxVal above zero for the divisions in the non-negative branch.
      If SumInc = -1 Or SumExpFix = -1 Or SumExpVar = -1 Then
         Exit Sub
      ElseIf SumInc = 0 And SumExpFix = 0 And SumExpVar = 0 Then
         Exit Sub
      End If

      ' MaxVal and MinVal cover all four plotted values, the difference included, so they set the
      ' vertical scale.
      MaxVal = Max(SumInc, SumExpFix)
      MaxVal = Max(MaxVal, SumExpVar)
      MaxVal = Max(MaxVal, SumInc - (SumExpFix + SumExpVar))
      MinVal = Min(SumInc, SumExpFix)
      MinVal = Min(MinVal, SumExpVar)
      MinVal = Min(MinVal, SumInc - (SumExpFix + SumExpVar))

      ' With a negative value, the vertical scale spans MaxVal + |MinVal| and the zero line is
      ' lifted |MinVal| / (MaxVal + |MinVal|) of the 80% band above the bottom. Example: height
      ' 500, income 800, expenses 600 and 400 give a difference of -200. The range is 1000, so the
      ' zero line sits 80 above the bottom margin.
      If MinVal < 0 Then
         XPos = RectChart.Left + OffsetLeft * RectChart.Width
         ' The shadow is drawn first so the column paints over it. It is moved right and down by
         ' ShadowSize and shortened by ShadowSize, so its bottom meets the column's bottom on the
         ' zero line.
         If Shadow = True Then Graphic.FillRectangle(BrushShadow, CSng(XPos + NewGap / 2 + ShadowSize), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 + ShadowSize - (SumInc + Abs(MinVal)) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumInc / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8 - ShadowSize))
         ' Positive columns rise from the zero line. Their top is (value + |MinVal|) / range of
         ' the band above the bottom margin, and their height is value / range. In the example,
         ' income reaches the top of the band (1000 / 1000) with height 320 of the 400-high band.
         Graphic.FillRectangle(BrushInc, CSng(XPos + NewGap / 2), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - (SumInc + Abs(MinVal)) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumInc / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8))
         ' The caption is centred horizontally in the column by subtracting half its measured
         ' width. It sits just below the zero line: 0.08 of the height above the bottom, moved up
         ' by the zero-line offset.
         Graphic.DrawString(Keys(0), PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Keys(0), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.08 - Abs(MinVal) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8)
         ' The amount is formatted to two decimals with the default currency's name appended. It
         ' is placed 0.05 of the height above the column top (0.15 instead of 0.1 from the
         ' bottom).
         If GraphicOptions.OvervShowValues = True Then Graphic.DrawString(Format(SumInc, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Format(SumInc, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.15 - (SumInc + Abs(MinVal)) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8)
         ' Each step moves XPos by one slot (column width plus gap), keeping the four columns
         ' evenly spaced.
         XPos = XPos + RelColumnWidth * RectChart.Width + NewGap
         If Shadow = True Then Graphic.FillRectangle(BrushShadow, CSng(XPos + NewGap / 2 + ShadowSize), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 + ShadowSize - (SumExpFix + Abs(MinVal)) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumExpFix / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8 - ShadowSize))
         Graphic.FillRectangle(BrushExpFix, CSng(XPos + NewGap / 2), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - (SumExpFix + Abs(MinVal)) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumExpFix / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8))
         Graphic.DrawString(Keys(1), PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Keys(1), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.08 - Abs(MinVal) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8)
         If GraphicOptions.OvervShowValues = True Then Graphic.DrawString(Format(SumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Format(SumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.15 - (SumExpFix + Abs(MinVal)) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8)
         XPos = XPos + RelColumnWidth * RectChart.Width + NewGap
         If Shadow = True Then Graphic.FillRectangle(BrushShadow, CSng(XPos + NewGap / 2 + ShadowSize), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 + ShadowSize - (SumExpVar + Abs(MinVal)) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumExpVar / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8 - ShadowSize))
         Graphic.FillRectangle(BrushExpVar, CSng(XPos + NewGap / 2), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - (SumExpVar + Abs(MinVal)) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumExpVar / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8))
         Graphic.DrawString(Keys(2), PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Keys(2), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.08 - Abs(MinVal) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8)
         If GraphicOptions.OvervShowValues = True Then Graphic.DrawString(Format(SumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Format(SumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.15 - (SumExpVar + Abs(MinVal)) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8)
         XPos = XPos + RelColumnWidth * RectChart.Width + NewGap
         ' This shadow starts at the zero line and is lengthened by ShadowSize, so it shows below
         ' the downward column rather than beside its base.
         If Shadow = True Then Graphic.FillRectangle(BrushShadow, CSng(XPos + NewGap / 2 + ShadowSize), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - Abs(MinVal) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(Abs(MinVal) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8 + ShadowSize))
         ' The difference column hangs from the zero line down to the bottom margin. Its height is
         ' taken from MinVal, the most negative of the four values, not from the difference
         ' itself.
         Graphic.FillRectangle(BrushDiff, CSng(XPos + NewGap / 2), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - Abs(MinVal) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(Abs(MinVal) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8))
         ' The loss caption goes above the zero line, since the column occupies the space below
         ' it.
         Graphic.DrawString(Keys(3), PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Keys(3), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.15 - Abs(MinVal) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8)
         ' The difference amount is placed at a fixed 0.07 of the height above the bottom, under
         ' the hanging column.
         If GraphicOptions.OvervShowValues = True Then Graphic.DrawString(Format((SumInc - (SumExpFix + SumExpVar)), "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Format((SumInc - (SumExpFix + SumExpVar)), "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.07)
         ' The grey line marks the zero level across the inner 80% of the width, at the same
         ' height the positive columns start from.
         Graphic.DrawLine(PenLine, CSng(RectChart.Left + OffsetLeft * RectChart.Width), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - Abs(MinVal) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8), CSng(RectChart.Left + RectChart.Width - OffsetLeft * RectChart.Width), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - Abs(MinVal) / (MaxVal + Abs(MinVal)) * RectChart.Height * 0.8))
      Else
         ' In this branch no plotted value is negative, so the zero line is the bottom margin and
         ' each height is value / MaxVal of the 80% band. Example: income 1000, expenses 300 and
         ' 200 give a difference of 500. Income fills the band, and the difference column is half
         ' as tall.
         XPos = RectChart.Left + OffsetLeft * RectChart.Width
         ' As in the other branch, the shadow is drawn first, offset right and down and shortened
         ' so its bottom lines up with the column's.
         If Shadow = True Then Graphic.FillRectangle(BrushShadow, CSng(XPos + NewGap / 2 + ShadowSize), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 + ShadowSize - SumInc / MaxVal * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumInc / MaxVal * RectChart.Height * 0.8 - ShadowSize))
         Graphic.FillRectangle(BrushInc, CSng(XPos + NewGap / 2), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - SumInc / MaxVal * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumInc / MaxVal * RectChart.Height * 0.8))
         ' Captions here sit at a fixed 0.08 of the height above the bottom, just under the
         ' baseline.
         Graphic.DrawString(Keys(0), PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Keys(0), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.08)
         If GraphicOptions.OvervShowValues = True Then Graphic.DrawString(Format(SumInc, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Format(SumInc, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.15 - SumInc / MaxVal * RectChart.Height * 0.8)
         XPos = XPos + RelColumnWidth * RectChart.Width + NewGap
         If Shadow = True Then Graphic.FillRectangle(BrushShadow, CSng(XPos + NewGap / 2 + ShadowSize), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 + ShadowSize - SumExpFix / MaxVal * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumExpFix / MaxVal * RectChart.Height * 0.8 - ShadowSize))
         Graphic.FillRectangle(BrushExpFix, CSng(XPos + NewGap / 2), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - SumExpFix / MaxVal * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumExpFix / MaxVal * RectChart.Height * 0.8))
         Graphic.DrawString(Keys(1), PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Keys(1), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.08)
         If GraphicOptions.OvervShowValues = True Then Graphic.DrawString(Format(SumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Format(SumExpFix, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.15 - SumExpFix / MaxVal * RectChart.Height * 0.8)
         XPos = XPos + RelColumnWidth * RectChart.Width + NewGap
         If Shadow = True Then Graphic.FillRectangle(BrushShadow, CSng(XPos + NewGap / 2 + ShadowSize), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 + ShadowSize - SumExpVar / MaxVal * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumExpVar / MaxVal * RectChart.Height * 0.8 - ShadowSize))
         Graphic.FillRectangle(BrushExpVar, CSng(XPos + NewGap / 2), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - SumExpVar / MaxVal * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng(SumExpVar / MaxVal * RectChart.Height * 0.8))
         Graphic.DrawString(Keys(2), PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Keys(2), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.08)
         If GraphicOptions.OvervShowValues = True Then Graphic.DrawString(Format(SumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Format(SumExpVar, "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.15 - SumExpVar / MaxVal * RectChart.Height * 0.8)
         XPos = XPos + RelColumnWidth * RectChart.Width + NewGap
         ' The fourth column plots the difference itself, which is non-negative here, with the
         ' same value / MaxVal scaling as the other three.
         If Shadow = True Then Graphic.FillRectangle(BrushShadow, CSng(XPos + NewGap / 2 + ShadowSize), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 + ShadowSize - (SumInc - (SumExpFix + SumExpVar)) / MaxVal * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng((SumInc - (SumExpFix + SumExpVar)) / MaxVal * RectChart.Height * 0.8 - ShadowSize))
         Graphic.FillRectangle(BrushDiff, CSng(XPos + NewGap / 2), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1 - (SumInc - (SumExpFix + SumExpVar)) / MaxVal * RectChart.Height * 0.8), CSng(RelColumnWidth * RectChart.Width), CSng((SumInc - (SumExpFix + SumExpVar)) / MaxVal * RectChart.Height * 0.8))
         ' The profit caption (fifth key) is used instead of the loss caption, because in this
         ' branch the difference is not negative.
         Graphic.DrawString(Keys(4), PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Keys(4), PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.08)
         If GraphicOptions.OvervShowValues = True Then Graphic.DrawString(Format((SumInc - (SumExpFix + SumExpVar)), "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal, BrushText, XPos + NewGap / 2 + RelColumnWidth * RectChart.Width / 2 - Graphic.MeasureString(Format((SumInc - (SumExpFix + SumExpVar)), "0.00") & " " & MainOptions.DefCurr.Name, PrintFontNormal).Width / 2, RectChart.Top + RectChart.Height - RectChart.Height * 0.15 - (SumInc - (SumExpFix + SumExpVar)) / MaxVal * RectChart.Height * 0.8)
         XPos = XPos + RelColumnWidth * RectChart.Width + NewGap
         ' The baseline is drawn at the bottom margin across the inner 80% of the width, under all
         ' four columns.
         Graphic.DrawLine(PenLine, CSng(RectChart.Left + OffsetLeft * RectChart.Width), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1), CSng(RectChart.Left + RectChart.Width - OffsetLeft * RectChart.Width), CSng(RectChart.Top + RectChart.Height - RectChart.Height * 0.1))
      End If

   End Sub


End Class
