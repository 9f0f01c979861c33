''' <summary>
''' Converts amounts from booking tables and grids into the default currency and adds them up, and
''' works out the date ranges and period lengths used for reports. Each amount in column 4 is
''' multiplied by the factor of the currency named in column 5, divided by the factor of
''' mdlDataInOut.MainOptions.DefCurr. If a currency cannot be converted, the total or group becomes
''' -1 instead of a number. The period selection reads FormMain.dtpDate and, for the full range, the
''' date column 3 of TableIncome, TableExpFix and TableExpVar. The resulting start and end dates
''' drive the month, week and day counts and the category grouping. All results come back through
''' ByRef parameters.
''' </summary>
Module mdlCalculation

    'Gesamtsumme ermitteln (alle Positionen der Tabelle)
    Sub GesamtSumme(Tabelle As DataTable, ByRef Ergebnis As Single) 'Für Gesamtsumme
        Dim ZeilenIndex, Param_spind As Integer
        Dim CurrFact As Single = 0

        ' Ergebnis is reset first, so a null or empty table yields 0 rather than whatever value
        ' the caller passed in.
        Ergebnis = 0

        If Not IsNothing(Tabelle) Then
            If Tabelle.Rows.Count > 0 Then
                For ZeilenIndex = 0 To Tabelle.Rows.Count - 1
                    'Umrechnungsfaktor ermitteln: Native_Currency / Default_Currency
                    CurrFact = 0
                    ' CurrFact is reset for each row, so a match from an earlier row cannot carry
                    ' over. For example, an amount of 100 in a currency with factor 2 and a
                    ' default factor of 4 adds 100 * 2 / 4 = 50.
                    If Not IsNothing(mdlDataInOut.Currencies) Then
                        For Param_spind = 0 To UBound(mdlDataInOut.Currencies)
                            ' The currency name in column 5 is compared against each entry in
                            ' turn, and the first match decides the factor.
                            If mdlDataInOut.Currencies(Param_spind).Name = Tabelle.Rows(ZeilenIndex).Item(5) Then
                                'Natürliche Währung = Referenzwährung
                                CurrFact = mdlDataInOut.Currencies(Param_spind).Factor / mdlDataInOut.MainOptions.DefCurr.Factor
                                Exit For
                            End If
                        Next
                    End If

                    ' This also catches a missing Currencies array. The -1 marks the whole total
                    ' as unusable, and rows after it are not summed.
                    If CurrFact = 0 Then 'Währung liegt in Currencies nicht vor -> kann nicht umgerechnet werden
                        Ergebnis = -1
                        Exit For
                    End If

                    'Betrag umgerechnet in Standard-Währung
                    Ergebnis = Ergebnis + Tabelle.Rows(ZeilenIndex).Item(4) * CurrFact
                Next
            End If
        End If
    End Sub

    'Zwischensumme ermitteln (alle markierten Positionen)
    Sub ZwischenSumme(Grid As DataGridView, ByRef Ergebnis As Single) 'Für Zwischensummen
        Dim ZeilenIndex, Param_spind As Integer
        Dim CurrFact As Single = 0

        Ergebnis = 0

        ' This is the same accumulation as GesamtSumme, but only over selected rows, and cells are
        ' read by column index first and row index second. Unselected rows add nothing, so an
        ' empty selection leaves 0.
        If Grid.RowCount > 0 Then
            For ZeilenIndex = 0 To Grid.Rows.Count - 1
                If Grid.Rows(ZeilenIndex).Selected Then
                    'Umrechnungsfaktor ermitteln: Native_Currency / Default_Currency
                    CurrFact = 0
                    If Not IsNothing(mdlDataInOut.Currencies) Then
                        For Param_spind = 0 To UBound(mdlDataInOut.Currencies)
                            If mdlDataInOut.Currencies(Param_spind).Name = CStr(Grid.Item(5, ZeilenIndex).Value) Then
                                'Natürliche Währung = Referenzwährung
                                CurrFact = mdlDataInOut.Currencies(Param_spind).Factor / mdlDataInOut.MainOptions.DefCurr.Factor
                                Exit For
                            End If
                        Next
                    End If

                    ' A single unconvertible selected row turns the subtotal into -1 and ends the
                    ' scan.
                    If CurrFact = 0 Then 'Währung liegt in Currencies nicht vor -> kann nicht umgerechnet werden
                        Ergebnis = -1
                        Exit For
                    End If

                    'Betrag umgerechnet in Standard-Währung
                    Ergebnis = Ergebnis + CType(Grid.Item(4, ZeilenIndex).Value, Single) * CurrFact
                End If
            Next
        End If
    End Sub

    'Startdatum und Endedatum in Abhängigkeit von ComboBox Period und der Eingabe eines individuellen Zeitraums ermitteln
    Sub Determine_StartEndDates(ByRef StartDate As Date, ByRef EndDate As Date, cmbPeriod As ComboBox, ShowDateSelect As Boolean)
        Dim GreCal As New Globalization.GregorianCalendar
        Dim FormStartEndSelect As New frmMiscStartEndDate
        Dim i As Integer = 0

        ' With no selection, or an index above 3, the ByRef dates stay as the caller passed them.
        ' The dialog form is created up front and disposed at the end in every case.
        If cmbPeriod.SelectedIndex > -1 Then
            If cmbPeriod.SelectedIndex = 0 Then 'Monat
                ' This covers the first through the last day of the picker's month. GetDaysInMonth
                ' supplies the last day, so February of a leap year ends on day 29.
                StartDate = New Date(FormMain.dtpDate.Value.Year, FormMain.dtpDate.Value.Month, 1)
                EndDate = New Date(FormMain.dtpDate.Value.Year, FormMain.dtpDate.Value.Month, GreCal.GetDaysInMonth(FormMain.dtpDate.Value.Year, FormMain.dtpDate.Value.Month))
            ElseIf cmbPeriod.SelectedIndex = 1 Then 'Jahr
                StartDate = New Date(FormMain.dtpDate.Value.Year, 1, 1)
                EndDate = New Date(FormMain.dtpDate.Value.Year, 12, 31)
            ElseIf cmbPeriod.SelectedIndex = 2 Then 'Alles
                ' Both bounds start at today and only widen, so the range taken from the three
                ' tables always includes today, even when every booking lies in the past or the
                ' future.
                StartDate = Today
                EndDate = Today

                If Not IsNothing(TableIncome) Then
                    If TableIncome.Rows.Count > 0 Then
                        For i = 0 To TableIncome.Rows.Count - 1
                            If CDate(TableIncome.Rows(i).Item(3)) < StartDate Then StartDate = TableIncome.Rows(i).Item(3)
                            If CDate(TableIncome.Rows(i).Item(3)) > EndDate Then EndDate = TableIncome.Rows(i).Item(3)
                        Next
                    End If
                End If

                If Not IsNothing(TableExpFix) Then
                    If TableExpFix.Rows.Count > 0 Then
                        For i = 0 To TableExpFix.Rows.Count - 1
                            If CDate(TableExpFix.Rows(i).Item(3)) < StartDate Then StartDate = TableExpFix.Rows(i).Item(3)
                            If CDate(TableExpFix.Rows(i).Item(3)) > EndDate Then EndDate = TableExpFix.Rows(i).Item(3)
                        Next
                    End If
                End If

                If Not IsNothing(TableExpVar) Then
                    If TableExpVar.Rows.Count > 0 Then
                        For i = 0 To TableExpVar.Rows.Count - 1
                            If CDate(TableExpVar.Rows(i).Item(3)) < StartDate Then StartDate = TableExpVar.Rows(i).Item(3)
                            If CDate(TableExpVar.Rows(i).Item(3)) > EndDate Then EndDate = TableExpVar.Rows(i).Item(3)
                        Next
                    End If
                End If
            ElseIf cmbPeriod.SelectedIndex = 3 Then 'Individuell
                'Falls StartDate, EndDate in den Default-Intervall-Werte -> Intervall auf den ausgewählten Monat stellen
                If ShowDateSelect Then
                    ' The picker's MinDate and MaxDate act as unset markers. If either one is
                    ' passed in, the dialog opens with the picker's current month; otherwise it
                    ' opens with the range passed in.
                    If StartDate = FormMain.dtpDate.MinDate Or EndDate = FormMain.dtpDate.MaxDate Then
                        FormStartEndSelect.ItemStartDate = New Date(FormMain.dtpDate.Value.Year, FormMain.dtpDate.Value.Month, 1)
                        FormStartEndSelect.ItemEndDate = New Date(FormMain.dtpDate.Value.Year, FormMain.dtpDate.Value.Month, GreCal.GetDaysInMonth(FormMain.dtpDate.Value.Year, FormMain.dtpDate.Value.Month))
                    Else
                        FormStartEndSelect.ItemStartDate = StartDate
                        FormStartEndSelect.ItemEndDate = EndDate
                    End If

                    ' ShowDialog blocks until the form closes, and ItemStartDate and ItemEndDate
                    ' are then copied back into the ByRef dates.
                    FormStartEndSelect.ShowDialog()

                    StartDate = FormStartEndSelect.ItemStartDate
                    EndDate = FormStartEndSelect.ItemEndDate
                End If
            End If
        End If
        FormStartEndSelect.Dispose()
    End Sub

    'Bestimmt Anzahl der Monate, Anzahl der (vollen) Wochen und die Anzahl der Tage für einen gegebenen Zeitraum
    Sub Determine_NumMonth_NumWeeks_NumDays(StartDate As Date, EndDate As Date, ByRef NumMonth As Integer, ByRef NumWeeks As Integer, ByRef NumDays As Integer)
        Dim GreCal As New Globalization.GregorianCalendar
        Dim DatCalc As Date

        'Anzahl der einzelnen Tage
        If StartDate.Year = EndDate.Year Then
            ' All counts are inclusive of both ends; for example, March to May gives 5 - 3 + 1 = 3
            ' months.
            NumMonth = EndDate.Month - StartDate.Month + 1
            ' Week numbers use FirstFourDayWeek with weeks starting on Monday, and the partial
            ' weeks at both ends count as whole weeks.
            NumWeeks = GreCal.GetWeekOfYear(EndDate, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday) - GreCal.GetWeekOfYear(StartDate, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday) + 1
            ' Early January can fall in the last week of the previous year, which makes the start
            ' week number larger than the end week number. For example, start week 53 and end week
            ' 10 give 10 - 53 + 1 = -42, and adding 53 gives 11.
            If StartDate.Month = 1 And GreCal.GetWeekOfYear(StartDate, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday) > GreCal.GetWeekOfYear(EndDate, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday) Then NumWeeks = NumWeeks + GreCal.GetWeekOfYear(StartDate, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
            ' This is the day-of-year difference plus one; for example, day 32 to day 59 gives 28
            ' days.
            NumDays = GreCal.GetDayOfYear(EndDate) - GreCal.GetDayOfYear(StartDate) + 1
        Else
            ' The count is the months left in the start year, plus 12 for each full year in
            ' between, plus the months of the end year. For example, November to February two
            ' years later gives 2 + 12 + 2 = 16.
            NumMonth = (12 - StartDate.Month + 1) + ((EndDate.Year - StartDate.Year) - 1) * 12 + EndDate.Month
            DatCalc = New Date(StartDate.Year, 12, 31)
            ' This counts the weeks from the start date to the last week of its year. The January
            ' correction here uses a threshold of 50, because no end week in the same year is
            ' available to compare against.
            NumWeeks = GreCal.GetWeekOfYear(DatCalc, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday) - GreCal.GetWeekOfYear(StartDate, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday) + 1
            If StartDate.Month = 1 And GreCal.GetWeekOfYear(StartDate, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday) > 50 Then NumWeeks = NumWeeks + GreCal.GetWeekOfYear(StartDate, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)

            ' Each later year, up to and including the end year, adds its full week count,
            ' measured as the week number of 31 December.
            For i = StartDate.Year + 1 To EndDate.Year
                DatCalc = New Date(i, 12, 31)
                NumWeeks = NumWeeks + GreCal.GetWeekOfYear(DatCalc, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
            Next
            ' DatCalc still holds 31 December of the end year here, so that year's full week count
            ' is replaced by the week number of EndDate itself.
            NumWeeks = NumWeeks - GreCal.GetWeekOfYear(DatCalc, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday) + GreCal.GetWeekOfYear(EndDate, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)

            ' For example, a start on day 364 of a 365-day year gives 2 days. The next year's 365
            ' days make 367, and an end on day 2 of that year subtracts 363, leaving 4.
            NumDays = GreCal.GetDaysInYear(StartDate.Year) - GreCal.GetDayOfYear(StartDate) + 1
            For i = StartDate.Year + 1 To EndDate.Year
                NumDays = NumDays + GreCal.GetDaysInYear(i)
            Next
            NumDays = NumDays - (GreCal.GetDaysInYear(EndDate.Year) - GreCal.GetDayOfYear(EndDate))
        End If
    End Sub

    'Gruppierung nach Kategorien für alle ausgewählten Punkte und Berechnung des Prozentanteils
    Sub Gruppiere_Kategorien_Prozent(Tabelle As DataTable, ByRef Summe_Name() As String, ByRef Summe_Betrag() As Single, StartDate As Date, EndDate As Date, UnterKateg As Boolean)
        Dim i, m As Integer
        Dim Kategorie As String
        Dim CurrFact As Single
        Dim flag As Boolean
        Dim hilfe_String As String
        Dim hilfe_Single As Single

        If Not IsNothing(Tabelle) Then
            ' A null table leaves the arrays untouched. A row is included when its column 3 date
            ' lies between StartDate and EndDate, inclusive. It is grouped by column 1, or by
            ' column 2 when UnterKateg is set. Entries already in the arrays are merged into, so a
            ' fresh grouping starts from one empty slot with a Nothing name and amount 0.
            For i = 0 To Tabelle.Rows.Count - 1
                'Entsprechende Parameter erfassen
                If Tabelle.Rows(i).Item(3) >= StartDate And Tabelle.Rows(i).Item(3) <= EndDate Then
                    'Kategorie oder Unterkategorie
                    If Not UnterKateg Then
                        Kategorie = Tabelle.Rows(i).Item(1)
                    Else
                        Kategorie = Tabelle.Rows(i).Item(2)
                    End If

                    'Umrechnungsfaktor Earned Currency -> Default Currency
                    CurrFact = 0
                    ' An unknown currency leaves CurrFact at 0, and the group's amount then
                    ' becomes -1.
                    For m = 0 To UBound(mdlDataInOut.Currencies)
                        If mdlDataInOut.Currencies(m).Name = Tabelle.Rows(i).Item(5) Then
                            'Natürliche Währung = Referenzwährung
                            CurrFact = mdlDataInOut.Currencies(m).Factor / mdlDataInOut.MainOptions.DefCurr.Factor
                            Exit For
                        End If
                    Next

                    'Prüfen, ob Kategorie schon vorhanden ist
                    For m = 0 To UBound(Summe_Name)
                        If Kategorie = Summe_Name(m) Then
                            ' An empty category equals the unset first slot (Nothing), so the name is stored too.
                            Summe_Name(m) = Kategorie
                            'Summe_Betrag = Summe_Betrag + Betrag aus Tabelle
                            If CurrFact = 0 Then 'Betrag nicht umrechenbar
                                Summe_Betrag(m) = -1
                            Else 'Betrag umrechenbar
                                'Vergleichen, ob Summe -1 (Währung war zuvor nicht umrechenbar) ist
                                If Summe_Betrag(m) > -1 Then
                                    ' A group that has become -1 stays -1, so later convertible
                                    ' amounts for that category are never added to it.
                                    Summe_Betrag(m) = Summe_Betrag(m) + Tabelle.Rows(i).Item(4) * CurrFact
                                Else 'Wert in Default Currency ist nicht bestimmbar
                                    Summe_Betrag(m) = -1
                                End If
                            End If
                            ' flag ends as False only after a match, because every non-matching
                            ' slot sets it to True and a match leaves the loop immediately.
                            flag = False
                            Exit For
                        Else
                            flag = True
                        End If
                    Next

                    ' For a new category, arrays still in the initial state (one slot, amount 0,
                    ' name Nothing) reuse slot 0 through a plain ReDim, which clears it. Otherwise
                    ' both arrays grow by one with Preserve, and the new entry goes into the last
                    ' slot.
                    If flag Then
                        'Array vergrößern
                        If UBound(Summe_Name) = 0 And Summe_Betrag(0) = 0 And IsNothing(Summe_Name(0)) Then
                            ReDim Summe_Name(0)
                            ReDim Summe_Betrag(0)
                        Else
                            ReDim Preserve Summe_Name(UBound(Summe_Name) + 1)
                            ReDim Preserve Summe_Betrag(UBound(Summe_Betrag) + 1)
                        End If

                        If CurrFact = 0 Then 'Betrag nicht umrechenbar
                            Summe_Name(UBound(Summe_Name)) = Kategorie
                            Summe_Betrag(UBound(Summe_Betrag)) = -1
                        Else 'Betrag umrechenbar
                            'Neuen Parameter hinzufügen
                            Summe_Name(UBound(Summe_Name)) = Kategorie
                            Summe_Betrag(UBound(Summe_Betrag)) = Tabelle.Rows(i).Item(4) * CurrFact
                        End If
                    End If
                End If
            Next

            'Arrayinhalt am Ende nach der Betrag-Größe sortieren
            For i = 0 To UBound(Summe_Name)
                ' This is an exchange sort in descending order: each pass moves the largest
                ' remaining amount to position i and swaps the names along with it. For example,
                ' [5, -1, 20] becomes [20, -1, 5] and then [20, 5, -1], so -1 groups sink below
                ' positive totals.
                For m = i To UBound(Summe_Name)
                    If Summe_Betrag(i) < Summe_Betrag(m) Then
                        hilfe_String = Summe_Name(i)
                        hilfe_Single = Summe_Betrag(i)

                        Summe_Name(i) = Summe_Name(m)
                        Summe_Betrag(i) = Summe_Betrag(m)

                        Summe_Name(m) = hilfe_String
                        Summe_Betrag(m) = hilfe_Single
                    End If
                Next
            Next
        End If
    End Sub

End Module
