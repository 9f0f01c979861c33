' Maps a cursor position on the evaluation chart back to the amount drawn there, and builds the
' category legend grid for the distribution view. GetValue_FromPosition rebuilds the chart
' geometry from the picture box size. It hit-tests either the monthly bar chart of the overview or
' the expenses pie chart, using the monthly tables and the per-category name and amount arrays
' held by the form. ShowLegendEvaluation picks the income, fixed or variable arrays by the checked
' radio button and passes them to Show_Legend, which fills the legend grid with a color cell, the
' name, the total and the share. In development mode the color column becomes an editable
' checkbox, and Save_DevelopmentShowItems writes those states back into the show array of the
' current table. Throughout, an amount of -1 or below is treated as invalid and shown as an error
' or skipped.
Partial Public Class frmEvaluation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the amount under Position, formatted with two decimals plus the default currency
    ''' name, or an empty string when nothing is hit. It also returns an empty string when the
    ''' evaluation is neither the overview nor the expenses pie chart. When two areas share an edge,
    ''' the later test in the loop overwrites the earlier result.
    ''' </summary>
    Public Function GetValue_FromPosition(ByVal Position As Point, ByVal PicBox As PictureBox) As String
        Dim Months, Counter, RowCounter, ValPos, StarDate_Month, StartDate_Year As Integer
        Dim CoefScale, UnitScale, GraphHeight, GraphWidth, BarPos, MaxValue, FixValue, VarValue As Single
        Dim ResultText As String
        Dim Radius, CenterDistX, CenterDistY, Angle, toConcat_Value, CursorAngle As Single
        Dim Sum_Name_toConcat() As String
        Dim Sum_Amount_toConcat() As Single
        Dim Sum_Amount_Total As Single = 0

        'Wert anhand der gegebenen Position auslesen

        'Anzahl Monate bestimmen
        Months = 0
        MaxValue = 0
        ValPos = -1
        ResultText = ""
        GraphWidth = PicBox.Width

        ' GraphHeight becomes the smaller of the box's width and height, so vertical sizes and the
        ' pie center are measured from the bottom edge of the box.
        If PicBox.Width > PicBox.Height Then
            GraphHeight = PicBox.Height
        Else
            GraphHeight = GraphWidth
        End If

        If EvalName = "Overview" Then
            If StartDate.Year = EndDate.Year Then
                ' Counts months inclusively. For example, start month 11 and end month 2 of the
                ' following year give (12 - 11 + 1) + 0 * 12 + 2 = 4.
                Months = EndDate.Month - StartDate.Month + 1
            Else
                Months = (12 - StartDate.Month + 1) + (EndDate.Year - StartDate.Year - 1) * 12 + EndDate.Month()
            End If

            ' MaxValue starts at 0, so -1 entries in column 2 can never raise it. Columns 0 and 1
            ' hold month and year, and column 2 holds the value.
            If TableMonthlyDistrInc.Rows.Count > 0 Then
                For Counter = 0 To TableMonthlyDistrInc.Rows.Count - 1
                    MaxValue = Math.Max(MaxValue, TableMonthlyDistrInc.Rows(Counter).Item(2))
                Next
            End If

            If TableMonthlyDistrExpFix.Rows.Count > 0 Then
                For Counter = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                    MaxValue = Math.Max(MaxValue, TableMonthlyDistrExpFix.Rows(Counter).Item(2))
                    If TableMonthlyDistrExpVar.Rows.Count > 0 Then
                        ValPos = -1
                        For RowCounter = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                            ' A fixed and a variable row belong together when month and year
                            ' match. Their sum is the height of the stacked bar, so it must fit
                            ' the scale as well.
                            If TableMonthlyDistrExpFix.Rows(Counter).Item(0) = TableMonthlyDistrExpVar.Rows(RowCounter).Item(0) And TableMonthlyDistrExpFix.Rows(Counter).Item(1) = TableMonthlyDistrExpVar.Rows(RowCounter).Item(1) Then
                                ' A matching variable row marked -1 leaves ValPos at -1, so the
                                ' stacked sum for that month is skipped. Either way, only the
                                ' first matching row is used.
                                If TableMonthlyDistrExpVar.Rows(RowCounter).Item(2) <> -1 Then ValPos = RowCounter
                                Exit For
                            End If

                        Next
                        If ValPos > -1 Then
                            MaxValue = Math.Max(MaxValue, TableMonthlyDistrExpFix.Rows(Counter).Item(2) + TableMonthlyDistrExpVar.Rows(ValPos).Item(2))
                        End If
                    End If

                Next
            End If

            ' Repeats the pairing from the variable side. The pair sums equal those already found,
            ' so what this loop adds is each single variable value.
            If TableMonthlyDistrExpVar.Rows.Count > 0 Then
                For Counter = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                    MaxValue = Math.Max(MaxValue, TableMonthlyDistrExpVar.Rows(Counter).Item(2))
                    If TableMonthlyDistrExpFix.Rows.Count > 0 Then
                        ValPos = -1
                        For RowCounter = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                            If TableMonthlyDistrExpVar.Rows(Counter).Item(0) = TableMonthlyDistrExpFix.Rows(RowCounter).Item(0) And TableMonthlyDistrExpVar.Rows(Counter).Item(1) = TableMonthlyDistrExpFix.Rows(RowCounter).Item(1) Then
                                If TableMonthlyDistrExpFix.Rows(RowCounter).Item(2) <> -1 Then ValPos = RowCounter
                                Exit For
                            End If
                        Next
                        If ValPos > -1 Then
                            MaxValue = Math.Max(MaxValue, TableMonthlyDistrExpVar.Rows(Counter).Item(2) + TableMonthlyDistrExpFix.Rows(ValPos).Item(2))
                        End If
                    End If
                Next
            End If

            ' UnitScale is the value at the top of the axis. A bar of value v is drawn v /
            ' UnitScale * 70 % of GraphHeight above a baseline that sits 10 % of GraphHeight above
            ' the box bottom.
            UnitScale = Determine_ScaleMax(MaxValue)

            'Koeffizient Skalenwert festlegen
            CoefScale = GraphWidth * 0.8 / Months / 3

            'Startpunt der Balken bestimmen
            BarPos = GraphWidth * 0.1 + CoefScale / 2

            ' The bars use 80 % of the width, with three CoefScale slots per month: income,
            ' stacked fixed/variable, then a gap. For example, a width of 600 with 4 months gives
            ' CoefScale 40, and the first bar starts at 60 + 20 = 80.
            StarDate_Month = StartDate.Month
            StartDate_Year = StartDate.Year

            For Counter = 0 To Months - 1
                ' The month wraps to 1 and the year advances before the month is used, so
                ' year-crossing ranges match the table rows.
                If StarDate_Month = 13 Then
                    StarDate_Month = 1
                    StartDate_Year = StartDate_Year + 1
                End If

                'Einnahmen
                If TableMonthlyDistrInc.Rows.Count > 0 Then
                    For RowCounter = 0 To TableMonthlyDistrInc.Rows.Count - 1
                        ' Tests the income bar in the first slot. For example, with box height
                        ' 400, GraphHeight 400, UnitScale 1000 and value 500, the bar spans Y from
                        ' 360 up to 360 - 140 = 220.
                        If TableMonthlyDistrInc.Rows(RowCounter).Item(0) = StarDate_Month And TableMonthlyDistrInc.Rows(RowCounter).Item(1) = StartDate_Year Then
                            If TableMonthlyDistrInc.Rows(RowCounter).Item(2) <> -1 Then
                                If Position.X >= BarPos And Position.X <= BarPos + CoefScale Then
                                    If Position.Y <= PicBox.Height - GraphHeight * 0.1 And Position.Y >= PicBox.Height - GraphHeight * 0.1 - TableMonthlyDistrInc.Rows(RowCounter).Item(2) / UnitScale * GraphHeight * 0.7 Then
                                        ResultText = Format(TableMonthlyDistrInc.Rows(RowCounter).Item(2), "0.00") & " " & MainOptions.DefCurr.Name
                                    End If
                                End If
                            End If
                            ' Stops at the first row for this month even when its value is -1, so
                            ' later duplicate rows are never looked at.
                            Exit For
                        End If
                    Next
                End If

                'Fixkosten
                FixValue = 0

                ' FixValue stays 0 when no row matches or the row is marked -1. That gives a
                ' zero-height segment that cannot be hit.
                If TableMonthlyDistrExpFix.Rows.Count > 0 Then
                    For RowCounter = 0 To TableMonthlyDistrExpFix.Rows.Count - 1
                        If TableMonthlyDistrExpFix.Rows(RowCounter).Item(0) = StarDate_Month And TableMonthlyDistrExpFix.Rows(RowCounter).Item(1) = StartDate_Year Then
                            If TableMonthlyDistrExpFix.Rows(RowCounter).Item(2) > -1 Then FixValue = TableMonthlyDistrExpFix.Rows(RowCounter).Item(2)
                            Exit For
                        End If
                    Next
                End If

                'variable Kosten
                VarValue = 0
                ' VarValue follows the same rule: 0 when there is no row or the row is invalid.
                If TableMonthlyDistrExpVar.Rows.Count > 0 Then
                    For RowCounter = 0 To TableMonthlyDistrExpVar.Rows.Count - 1
                        If TableMonthlyDistrExpVar.Rows(RowCounter).Item(0) = StarDate_Month And TableMonthlyDistrExpVar.Rows(RowCounter).Item(1) = StartDate_Year Then
                            If TableMonthlyDistrExpVar.Rows(RowCounter).Item(2) > -1 Then VarValue = TableMonthlyDistrExpVar.Rows(RowCounter).Item(2)
                            Exit For
                        End If
                    Next
                End If

                ' The second slot holds the stacked bar, with fixed costs from the baseline up and
                ' variable costs on top. A point in the lower band reports FixValue, and a point
                ' in the upper band reports VarValue.
                If Position.X >= BarPos + CoefScale And Position.X <= BarPos + 2 * CoefScale Then
                    If Position.Y <= PicBox.Height - GraphHeight * 0.1 And Position.Y >= PicBox.Height - GraphHeight * 0.1 - FixValue / UnitScale * GraphHeight * 0.7 Then
                        ResultText = Format(FixValue, "0.00") & " " & MainOptions.DefCurr.Name
                    ElseIf Position.Y <= PicBox.Height - GraphHeight * 0.1 - FixValue / UnitScale * GraphHeight * 0.7 And Position.Y >= PicBox.Height - GraphHeight * 0.1 - (FixValue + VarValue) / UnitScale * GraphHeight * 0.7 Then
                        ResultText = Format(VarValue, "0.00") & " " & MainOptions.DefCurr.Name
                    End If
                End If

                'Monat hochrechnen
                StarDate_Month = StarDate_Month + 1
                ' Moves on by three slots to the next month's income bar.
                BarPos = BarPos + 3 * CoefScale
            Next

        ElseIf EvalName = "Expenses" And GraphicOptions.ExpChartType = True Then
            ' Both arrays start with one empty element. Without category data the total stays 0,
            ' so no slice is reported.
            ReDim Sum_Name_toConcat(0), Sum_Amount_toConcat(0)

            'Differenz zum Mittelpunkt bestimmen
            CenterDistX = Position.X - GraphWidth / 2
            ' The pie center lies horizontally in the middle of the box and vertically half of
            ' GraphHeight above the bottom.
            CenterDistY = Position.Y - (PicBox.Height - GraphHeight / 2)

            'Radius bestimmen
            Radius = Math.Sqrt(CenterDistX * CenterDistX + CenterDistY * CenterDistY)

            ' Only points within GraphWidth / 4 of the center count as inside the pie.
            If Radius <= GraphWidth / 4 Then
                'Winkel bestimmen
                If CenterDistX >= 0 And CenterDistY >= 0 Then
                    ' Screen Y grows downward, so the angle runs clockwise from the right-hand
                    ' direction, from 0 up to 360 degrees. For example, dx = -3 and dy = -3 give
                    ' asin(-0.707) = -45, and 180 + 45 = 225. At the exact center dy / r is 0 / 0
                    ' = NaN, so no slice comparison succeeds.
                    Angle = Math.Asin(CenterDistY / Radius) * 180 / Math.PI
                ElseIf CenterDistX < 0 And CenterDistY >= 0 Then
                    Angle = 180 - Math.Asin(CenterDistY / Radius) * 180 / Math.PI
                ElseIf CenterDistX < 0 And CenterDistY < 0 Then
                    Angle = 180 - Math.Asin(CenterDistY / Radius) * 180 / Math.PI
                ElseIf CenterDistX >= 0 And CenterDistY < 0 Then
                    Angle = 360 + Math.Asin(CenterDistY / Radius) * 180 / Math.PI
                End If

                'Summen je Kategorie bestimmen
                If rdbDistrIncome.Checked = True Then
                    'Einnahmen
                    If IsNothing(Sum_NameInc) = False And IsNothing(Sum_AmountInc) = False Then
                        ' Copies names and amounts only when both arrays have the same upper
                        ' bound. Otherwise the single empty element stays and nothing is found.
                        If UBound(Sum_NameInc, 1) = UBound(Sum_AmountInc, 1) Then
                            For Counter = 0 To UBound(Sum_NameInc, 1)
                                ReDim Preserve Sum_Name_toConcat(Counter), Sum_Amount_toConcat(Counter)
                                Sum_Name_toConcat(Counter) = Sum_NameInc(Counter)
                                Sum_Amount_toConcat(Counter) = Sum_AmountInc(Counter)
                            Next
                        End If
                    End If
                ElseIf rdbDistrExpFix.Checked = True Then
                    'Fixkosten
                    If IsNothing(Sum_NameExpFix) = False And IsNothing(Sum_AmountExpFix) = False Then
                        If UBound(Sum_NameExpFix, 1) = UBound(Sum_AmountExpFix, 1) Then
                            For Counter = 0 To UBound(Sum_NameExpFix, 1)
                                ReDim Preserve Sum_Name_toConcat(Counter), Sum_Amount_toConcat(Counter)
                                Sum_Name_toConcat(Counter) = Sum_NameExpFix(Counter)
                                Sum_Amount_toConcat(Counter) = Sum_AmountExpFix(Counter)
                            Next
                        End If
                    End If
                ElseIf rdbDistrExpVar.Checked = True Then
                    'variable Kosten
                    If IsNothing(Sum_NameExpVar) = False And IsNothing(Sum_AmountExpVar) = False Then
                        If UBound(Sum_NameExpVar, 1) = UBound(Sum_AmountExpVar, 1) Then
                            For Counter = 0 To UBound(Sum_NameExpVar, 1)
                                ReDim Preserve Sum_Name_toConcat(Counter), Sum_Amount_toConcat(Counter)
                                Sum_Name_toConcat(Counter) = Sum_NameExpVar(Counter)
                                Sum_Amount_toConcat(Counter) = Sum_AmountExpVar(Counter)
                            Next
                        End If
                    End If
                End If

                'totalen Betrag je Kategorie
                For Counter = 0 To UBound(Sum_Name_toConcat, 1)
                    ' Any amount of -1 or below makes the total -1, and the pie lookup is then
                    ' skipped entirely.
                    If Sum_Amount_toConcat(Counter) > -1 Then
                        Sum_Amount_Total = Sum_Amount_Total + Sum_Amount_toConcat(Counter)
                    Else
                        Sum_Amount_Total = -1
                        Exit For
                    End If
                Next

                ' Slices follow one another in array order, each covering amount / total * 360
                ' degrees. For example, amounts 30 and 10 give 0 to 270 and 270 to 360, so an
                ' angle of 225 reports 30.00.
                If Sum_Amount_Total > -1 Then
                    If Sum_Amount_Total > 0 Then
                        toConcat_Value = 0
                        For Counter = 0 To UBound(Sum_Name_toConcat, 1)
                            CursorAngle = toConcat_Value + Sum_Amount_toConcat(Counter) / Sum_Amount_Total * 360
                            ' The upper edge is inclusive and the loop exits on the first hit, so
                            ' a boundary angle belongs to the earlier slice.
                            If Angle >= toConcat_Value And Angle <= CursorAngle Then
                                'Zuordnung bestimmen
                                ResultText = Format(Sum_Amount_toConcat(Counter), "0.00") & " " & MainOptions.DefCurr.Name
                                Exit For
                            End If
                            toConcat_Value = CursorAngle
                        Next
                    End If
                End If
            Else
                ' Points outside the pie radius clear the result.
                ResultText = ""
            End If
        End If

        GetValue_FromPosition = ResultText
    End Function

    ''' <summary>
    ''' Refreshes the legend for whichever distribution radio button is checked. If none is checked,
    ''' the grid is left as it is.
    ''' </summary>
    Public Sub ShowLegendEvaluation()
        'Legende wird für Einnahmen und Ausgaben identsich erstellt

        If rdbDistrIncome.Checked = True Then
            Show_Legend(Sum_NameInc, Sum_AmountInc, Sum_ShowInc, dgvDistribution)
        ElseIf rdbDistrExpFix.Checked = True Then
            Show_Legend(Sum_NameExpFix, Sum_AmountExpFix, Sum_ShowExpFix, dgvDistribution)
        ElseIf rdbDistrExpVar.Checked = True Then
            Show_Legend(Sum_NameExpVar, Sum_AmountExpVar, Sum_ShowExpVar, dgvDistribution)
        End If
    End Sub

    ''' <summary>
    ''' Builds a four-column table (color, name, total, share) and binds it to GridView. It then
    ''' adjusts alignment, sorting, read-only state and widths for the current evaluation, and
    ''' colors the first column per row.
    ''' </summary>
    Public Sub Show_Legend(ByVal SumExpName() As String, ByVal SumExpAmount() As Single, ByRef SumExpShow() As Boolean, ByRef GridView As DataGridView)
        Dim tblLegend As DataTable = New DataTable
        Dim NewRow As DataRow = Nothing
        Dim Row As Integer
        Dim TotalSum As Single = 0

        ' Header texts depend on the language option. Any unknown language gets English headers.
        Select Case MainOptions.Language
            Case "Deutsch"
                tblLegend.Columns.Add("Farbe")
                tblLegend.Columns.Add("Kategorie")
                tblLegend.Columns.Add("Summe")
                tblLegend.Columns.Add("Anteil")
            Case "English"
                tblLegend.Columns.Add("Color")
                tblLegend.Columns.Add("Category")
                tblLegend.Columns.Add("Total")
                tblLegend.Columns.Add("Share")
            Case "Espanol"
                tblLegend.Columns.Add("Color")
                tblLegend.Columns.Add("Categoría")
                tblLegend.Columns.Add("Total")
                tblLegend.Columns.Add("Compartir")
            Case Else
                tblLegend.Columns.Add("Color")
                tblLegend.Columns.Add("Category")
                tblLegend.Columns.Add("Total")
                tblLegend.Columns.Add("Share")
        End Select

        ' In development mode the first column holds the show flags, so it is typed Boolean and
        ' the grid displays it as checkboxes.
        If EvalName = "Development" Then tblLegend.Columns(0).DataType = GetType(Boolean)

        If IsNothing(SumExpName) = False And IsNothing(SumExpAmount) = False Then
            ' Rows are added only when the name, amount and show arrays share the same upper
            ' bound. Otherwise an empty table with headers is still bound.
            If UBound(SumExpName, 1) = UBound(SumExpAmount, 1) And UBound(SumExpName, 1) = UBound(SumExpShow, 1) Then

                'Total festlegen um Anteile der Kategorien bestimmen zu könne
                For Row = 0 To UBound(SumExpName, 1)
                    ' TotalSum becomes -1 as soon as one amount is invalid, and every share cell
                    ' then shows the error text.
                    If SumExpAmount(Row) > -1 Then
                        TotalSum = TotalSum + SumExpAmount(Row)
                    Else
                        TotalSum = -1
                        Exit For
                    End If
                Next

                For Row = 0 To UBound(SumExpName, 1)
                    NewRow = tblLegend.NewRow
                    If EvalName = "Development" Then
                        ' The flag comes from SumExpShow, which Save_DevelopmentShowItems fills
                        ' from the grid's checkboxes.
                        NewRow(0) = SumExpShow(Row)
                    Else
                        NewRow(0) = ""
                    End If

                    NewRow(1) = SumExpName(Row)
                    If SumExpAmount(Row) > -1 Then
                        NewRow(2) = Format(SumExpAmount(Row), "0.00") & " " & MainOptions.DefCurr.Name
                    Else
                        ' An invalid amount shows a localized error word, and unknown languages
                        ' get the German word.
                        Select Case MainOptions.Language 'Warnung
                            Case "Deutsch"
                                NewRow(2) = "Fehler"
                            Case "English"
                                NewRow(2) = "Error"
                            Case "Espanol"
                                NewRow(2) = "Error"
                            Case Else
                                NewRow(2) = "Fehler"
                        End Select
                    End If

                    ' The share is relative to the sum of all amounts. For example, amounts 25 and
                    ' 75 give 25.0 % and 75.0 %.
                    If SumExpAmount(Row) > -1 And TotalSum > 0 Then
                        NewRow(3) = Format((SumExpAmount(Row) / TotalSum) * 100, "0.0") & " %"
                    Else
                        Select Case MainOptions.Language 'Warnung
                            Case "Deutsch"
                                NewRow(3) = "Fehler"
                            Case "English"
                                NewRow(3) = "Error"
                            Case "Espanol"
                                NewRow(3) = "Error"
                            Case Else
                                NewRow(3) = "Fehler"
                        End Select
                    End If

                    tblLegend.Rows.Add(NewRow)
                Next
            End If
        End If

        ' Clearing the data source first makes the grid drop its old columns and rebuild them from
        ' the new table.
        GridView.DataSource = Nothing
        GridView.DataSource = tblLegend

        'Ausrichtung ändern
        GridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Right-aligns the amount and share columns. In both removal cases the text column that
        ' ends up at index 2 is right-aligned.
        GridView.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'Titelleisten-Sort fixieren
        GridView.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        GridView.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        GridView.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        GridView.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable

        ' Column widths are set by index before a column is removed. After a removal, the later
        ' columns shift one index down.
        If EvalName = "Expenses" Then
            GridView.Columns(0).ReadOnly = True
            GridView.Columns(1).ReadOnly = True
            GridView.Columns(2).ReadOnly = True
            GridView.Columns(3).ReadOnly = True
            ' In bar-chart mode the Total column is removed, so the Share column moves to index 2
            ' and keeps its right alignment.
            If GraphicOptions.ExpChartType = False Then
                GridView.Columns(0).Width = 50
                GridView.Columns(1).Width = 145
                GridView.Columns(2).Width = 90
                GridView.Columns(3).Width = 50
                GridView.Columns.Remove(GridView.Columns(2)) 'Spalte "Summe" entfernen
            Else
                GridView.Columns(0).Width = 50
                GridView.Columns(1).Width = 60
                GridView.Columns(2).Width = 85
                GridView.Columns(3).Width = 50
            End If
        ElseIf EvalName = "Development" Then
            GridView.Columns(0).ReadOnly = False
            GridView.Columns(1).ReadOnly = True
            GridView.Columns(2).ReadOnly = True
            GridView.Columns(3).ReadOnly = True
            GridView.Columns(0).Width = 50
            GridView.Columns(1).Width = 110
            GridView.Columns(2).Width = 85
            GridView.Columns(3).Width = 50
            ' In development mode the Share column is removed, leaving color/checkbox, name and
            ' total.
            GridView.Columns.Remove(GridView.Columns(3)) 'Spalte "Anteil" entfernen
            GridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The select button shows its enabled image only when the legend has rows.
            If GridView.RowCount > 0 Then btnDistrSelect.BackgroundImage = My.Resources.select_all Else btnDistrSelect.BackgroundImage = My.Resources.select_all_disabled
        End If

        'Farbe für jede Kategorie vergeben
        If GridView.RowCount > 0 Then
            ' Colors repeat cyclically through the configured array. For example, 3 colors over 5
            ' rows give indices 0, 1, 2, 0, 1. Other evaluation names get no colors.
            Dim CounterColor = 0
            For Row = 0 To GridView.RowCount - 1
                If EvalName = "Expenses" Then
                    GridView(0, Row).Style.BackColor = GraphicOptions.ExpDistrColors(CounterColor)
                    If CounterColor >= UBound(GraphicOptions.ExpDistrColors, 1) Then
                        CounterColor = 0
                    Else
                        CounterColor = CounterColor + 1
                    End If
                ElseIf EvalName = "Development" Then
                    GridView(0, Row).Style.BackColor = GraphicOptions.DevDistrColors(CounterColor)
                    If CounterColor >= UBound(GraphicOptions.DevDistrColors, 1) Then
                        CounterColor = 0
                    Else
                        CounterColor = CounterColor + 1
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies the checkbox states from the legend grid's first column into the show array of the
    ''' table named by TableName. It does this only in development mode and only when the row count
    ''' matches that array's length.
    ''' </summary>
    Private Sub Save_DevelopmentShowItems()
        Dim CurrItem As Integer = Nothing
        Dim TableShowValue() As Boolean = Nothing

        If EvalName = "Development" Then
            'Anzahl angezeigter Kategorien bestimmen und an Array übertragen
            If dgvDistribution.RowCount > 0 Then
                For CurrItem = 0 To dgvDistribution.RowCount - 1
                    ReDim Preserve TableShowValue(CurrItem)
                    ' Reads the flags from whatever legend the grid shows right now. The grid must
                    ' still hold this table's legend, or the lengths differ and nothing is copied.
                    TableShowValue(CurrItem) = dgvDistribution(0, CurrItem).Value
                Next
                ' The target array is chosen by TableName, not by the radio buttons that
                ' ShowLegendEvaluation uses.
                If TableName = "tabIncome" Then
                    If IsNothing(Sum_ShowInc) = False Then
                        ' A length mismatch leaves the stored flags unchanged instead of copying
                        ' part of them.
                        If UBound(TableShowValue, 1) = UBound(Sum_ShowInc, 1) Then
                            For CurrItem = 0 To UBound(Sum_ShowInc, 1)
                                Sum_ShowInc(CurrItem) = TableShowValue(CurrItem)
                            Next
                        End If
                    End If
                ElseIf TableName = "tabExpFix" Then
                    If IsNothing(Sum_ShowExpFix) = False Then
                        If UBound(TableShowValue, 1) = UBound(Sum_ShowExpFix, 1) Then
                            For CurrItem = 0 To UBound(Sum_ShowExpFix, 1)
                                Sum_ShowExpFix(CurrItem) = TableShowValue(CurrItem)
                            Next
                        End If
                    End If
                ElseIf TableName = "tabExpVar" Then
                    If IsNothing(Sum_ShowExpVar) = False Then
                        If UBound(TableShowValue, 1) = UBound(Sum_ShowExpVar, 1) Then
                            For CurrItem = 0 To UBound(Sum_ShowExpVar, 1)
                                Sum_ShowExpVar(CurrItem) = TableShowValue(CurrItem)
                            Next
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
