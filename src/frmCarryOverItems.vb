''' <summary>
''' Shows the pending carried-over income and fixed-expense entries in one grid and lets the user
''' decide, row by row, which to keep. On load, the localized captions and a single tooltip are set
''' first. Show_Table_CarryOverCurrent then copies TableCarryOverIncCurrent and
''' TableCarryOverExpFixCurrent into a private table bound to dgvCarryOver, with every row checked.
''' The select button flips the check column of all rows at once. OK appends checked rows to
''' TableIncome or TableExpFix and removes unchecked rows from TableCarryOverIncome or
''' TableCarryOverExpFix; both OK and Cancel switch off the MainOptions carry-over flags when the
''' continue box is cleared, then close the form.
''' </summary>
Public Class frmCarryOverItems
    ''' <summary>
    ''' Grid source built by Show_Table_CarryOverCurrent: column 0 type abbreviation, 1 carry-over
    ''' flag, 2 category, 3 sub category, 4 date, 5 amount, 6 currency; btnOK_Click reads these same
    ''' positions through the grid.
    ''' </summary>
    Dim TempTableCarryOverIncExpFixCurr As DataTable
    ''' <summary>
    ''' Sized to one element by SetLanguageCarryOver; index 0 is the tooltip of btnSelect, so that
    ''' method must run before btnSelect_Click can use it.
    ''' </summary>
    Dim ttpButtons() As ToolTip
    ''' <summary>
    ''' True means the last click cleared every check box, so the next click sets them all again; it
    ''' starts False while all rows are checked.
    ''' </summary>
    Dim SelectAll As Boolean

    Private Sub frmCarryOverItems_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must come before the table is built so that ttpButtons exists and the captions are set.
        Call SetLanguageCarryOver()
        chkContCarryOver.Checked = True
        ' The image shows the action the next click performs; rows start checked, so the next
        ' action is clearing them.
        btnSelect.BackgroundImage = My.Resources.deselect_all
        SelectAll = False

        ' Built last, so the flag and image above already match the all-checked rows this creates.
        Call Show_Table_CarryOverCurrent()
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        ' Value written into every check cell; each branch below sets it, so the initial True is
        ' always overwritten.
        Dim L_set As Boolean = True
        Dim i_row As Integer = 0

        If dgvCarryOver.RowCount > 0 Then
            ' Toggle trace: the first click after load finds SelectAll False, takes the Else
            ' branch and clears all boxes; a second click finds True and checks them again.
            If SelectAll = True Then
                SelectAll = False
                btnSelect.BackgroundImage = My.Resources.deselect_all
                Select Case MainOptions.Language
                    Case "Deutsch"
                        ttpButtons(0).SetToolTip(btnSelect, "Alle de-selektieren...")
                    Case "English"
                        ttpButtons(0).SetToolTip(btnSelect, "De-select all...")
                    ' Any other language, Espanol included, gets the English tooltip.
                    Case Else
                        ttpButtons(0).SetToolTip(btnSelect, "De-select all...")
                End Select

                L_set = True
            Else
                SelectAll = True
                Select Case MainOptions.Language
                    Case "Deutsch"
                        ttpButtons(0).SetToolTip(btnSelect, "Alle selektieren...")
                    Case "English"
                        ttpButtons(0).SetToolTip(btnSelect, "Select all...")
                    Case Else
                        ttpButtons(0).SetToolTip(btnSelect, "Select all...")
                End Select

                ' The select-all icon now advertises that the next click re-checks all rows.
                btnSelect.BackgroundImage = My.Resources.select_all
                L_set = False
            End If

            If dgvCarryOver.RowCount > 0 Then
                ' Column 1 is the Boolean carry-over column; every row gets the same value.
                For i_row = 0 To (dgvCarryOver.RowCount - 1)
                    dgvCarryOver.Item(1, i_row).Value = L_set
                Next
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel leaves all tables untouched; only the continue box is honoured, switching both
        ' automatic carry-over options off when it is cleared.
        If chkContCarryOver.Checked = False Then
            MainOptions.CarryOverInc = False
            MainOptions.CarryOverExpFix = False
        End If
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim i_row As Integer, NewRowCurrent As DataRow = Nothing

        If dgvCarryOver.Rows.Count > 0 Then
            For i_row = 0 To (dgvCarryOver.Rows.Count - 1)
                ' Checked rows are appended to the live tables; unchecked rows are instead removed
                ' from the carry-over source tables.
                If dgvCarryOver.Item(1, i_row).Value = True Then
                    ' Income is recognised by the abbreviation Show_Table_CarryOverCurrent wrote
                    ' for the current language ("Inc", "Ein" or "Ingr"); every other value, such
                    ' as "Exp", "Ausg" or "Gast", is treated as a fixed expense.
                    If dgvCarryOver.Item(0, i_row).Value = "Inc" Or dgvCarryOver.Item(0, i_row).Value = "Ein" Or dgvCarryOver.Item(0, i_row).Value = "Ingr" Then
                        'Eine "Income"- Eintrag

                        'Newentry carry over in TableIncome
                        NewRowCurrent = TableIncome.NewRow
                        If IsNothing(TableIncome) = False Then
                            ' The new key is the last row's column 0 plus one, so a last key of 41
                            ' gives the added row 42; an empty table starts at 0.
                            If TableIncome.Rows.Count > 0 Then
                                'Daten an aktuelle Tabellen anfügen
                                NewRowCurrent(0) = TableIncome.Rows.Item((TableIncome.Rows.Count - 1)).Item(0) + 1
                            Else
                                NewRowCurrent(0) = 0
                            End If
                        Else
                            NewRowCurrent(0) = 0
                        End If
                        ' Grid columns 2 to 6 (category, sub category, date, amount, currency) map
                        ' one position lower onto table columns 1 to 5; the type and flag columns
                        ' are not stored.
                        NewRowCurrent(1) = dgvCarryOver.Item(2, i_row).Value
                        NewRowCurrent(2) = dgvCarryOver.Item(3, i_row).Value
                        NewRowCurrent(3) = dgvCarryOver.Item(4, i_row).Value
                        NewRowCurrent(4) = dgvCarryOver.Item(5, i_row).Value
                        NewRowCurrent(5) = dgvCarryOver.Item(6, i_row).Value

                        TableIncome.Rows.Add(NewRowCurrent)
                    Else
                        'Eine "Expense"- Eintrag

                        'Newentry carry over in TableExpFix
                        NewRowCurrent = TableExpFix.NewRow
                        If IsNothing(TableExpFix) = False Then
                            If TableExpFix.Rows.Count > 0 Then
                                'Daten an aktuelle Tabellen anfügen
                                NewRowCurrent(0) = TableExpFix.Rows.Item((TableExpFix.Rows.Count - 1)).Item(0) + 1
                            Else
                                NewRowCurrent(0) = 0
                            End If
                        Else
                            NewRowCurrent(0) = 0
                        End If
                        ' Same one-position shift from grid columns 2 to 6 as in the income
                        ' branch.
                        NewRowCurrent(1) = dgvCarryOver.Item(2, i_row).Value
                        NewRowCurrent(2) = dgvCarryOver.Item(3, i_row).Value
                        NewRowCurrent(3) = dgvCarryOver.Item(4, i_row).Value
                        NewRowCurrent(4) = dgvCarryOver.Item(5, i_row).Value
                        NewRowCurrent(5) = dgvCarryOver.Item(6, i_row).Value

                        TableExpFix.Rows.Add(NewRowCurrent)
                    End If
                Else
                    If dgvCarryOver.Item(0, i_row).Value = "Inc" Or dgvCarryOver.Item(0, i_row).Value = "Ein" Or dgvCarryOver.Item(0, i_row).Value = "Ingr" Then
                        'Eine "Income"- Eintrag

                        'Delete carry over in TableCarryOverIncome
                        If IsNothing(TableCarryOverIncome) = False Then
                            If TableCarryOverIncome.Rows.Count > 0 Then
                                For j_row = 0 To (TableCarryOverIncome.Rows.Count - 1)
                                    ' A row matches on category, sub category, amount and currency
                                    ' (table columns 0, 1, 3, 4 against grid 2, 3, 5, 6); the date
                                    ' in table column 2 is not compared, and only the first match
                                    ' is removed.
                                    If (TableCarryOverIncome.Rows(j_row).Item(0) = dgvCarryOver.Item(2, i_row).Value) And (TableCarryOverIncome.Rows(j_row).Item(1) = dgvCarryOver.Item(3, i_row).Value) And (TableCarryOverIncome.Rows(j_row).Item(3) = dgvCarryOver.Item(5, i_row).Value) And (TableCarryOverIncome.Rows(j_row).Item(4) = dgvCarryOver.Item(6, i_row).Value) Then
                                        ' Exit For after RemoveAt is required: the loop bound was
                                        ' fixed at the old count, so continuing after the rows
                                        ' shift would index past the end.
                                        TableCarryOverIncome.Rows.RemoveAt(j_row)
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Else
                        'Eine "Expense" (Fix)- Eintrag

                        'Delete carry over in TableCarryOverExpFix
                        If IsNothing(TableCarryOverExpFix) = False Then
                            If TableCarryOverExpFix.Rows.Count > 0 Then
                                For j_row = 0 To (TableCarryOverExpFix.Rows.Count - 1)
                                    ' Same match rule and single removal as for income, applied to
                                    ' TableCarryOverExpFix.
                                    If (TableCarryOverExpFix.Rows(j_row).Item(0) = dgvCarryOver.Item(2, i_row).Value) And (TableCarryOverExpFix.Rows(j_row).Item(1) = dgvCarryOver.Item(3, i_row).Value) And (TableCarryOverExpFix.Rows(j_row).Item(3) = dgvCarryOver.Item(5, i_row).Value) And (TableCarryOverExpFix.Rows(j_row).Item(4) = dgvCarryOver.Item(6, i_row).Value) Then
                                        TableCarryOverExpFix.Rows.RemoveAt(j_row)
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ' Runs after the table updates, so the chosen rows are still applied even when future
        ' automatic carry-over is switched off.
        If chkContCarryOver.Checked = False Then
            MainOptions.CarryOverInc = False
            MainOptions.CarryOverExpFix = False
        End If
        Me.Close()
    End Sub

    Private Sub SetLanguageCarryOver()
        ' One tooltip is enough because only btnSelect gets one; the loop still creates a tooltip
        ' for every slot up to UBound.
        ReDim ttpButtons(0)
        For i_full As Integer = 0 To UBound(ttpButtons)
            ttpButtons(i_full) = New ToolTip
        Next

        Select Case MainOptions.Language
            Case "Deutsch"
                ttpButtons(0).SetToolTip(btnSelect, "Alle de-selektieren...")
                Me.Text = "Automatische Übernahme..."
                btnCancel.Text = "Abbrechen"
                chkContCarryOver.Text = "Einnahmen und fixe Ausgaben auch weiterhin automatisch übernehmen..."
                lblMessage.Text = "Sie haben die Option gewӓhlt Einnahmen und/oder fixe Ausgaben automatisch in definierten Zeitabstӓnden zu übernehmen." & Chr(10) & "Folgende Eintrӓge werden übernommen...(nicht zutreffendes bitte abwӓhlen)"
            Case "English"
                ttpButtons(0).SetToolTip(btnSelect, "De-select all...")
                Me.Text = "Automatic carry over..."
                btnCancel.Text = "Cancel"
                chkContCarryOver.Text = "Keep on carrying over income and/or fixed expenses in the future..."
                lblMessage.Text = "You have chosen the option to carry over income and fixed expenses automatically in fix time spans." & Chr(10) & "The following items will be carried over...(de-select items you do not want to carry over)"
            ' Unlisted languages, Espanol included, fall back to English here, unlike
            ' Show_Table_CarryOverCurrent, whose default is German.
            Case Else
                ttpButtons(0).SetToolTip(btnSelect, "De-select all...")
                Me.Text = "Automatic carry over..."
                btnCancel.Text = "Cancel"
                chkContCarryOver.Text = "Keep on carrying over income and/or fixed expenses in the future..."
                lblMessage.Text = "You have chosen the option to carry over income and fixed expenses automatically in fix time spans." & Chr(10) & "The following items will be carried over...(de-select items you do not want to carry over)"
        End Select
    End Sub

    Private Sub Show_Table_CarryOverCurrent()
        Dim i_row As Integer = 0, NewRowCurrent As DataRow = Nothing
        Dim Type_Inc As String, Type_Exp As String

        ' A new table on each call, so headers and type markers always follow the current
        ' language.
        TempTableCarryOverIncExpFixCurr = New DataTable

        Select Case MainOptions.Language
            Case "Deutsch"
                TempTableCarryOverIncExpFixCurr.Columns.Add("Typ")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Übernehmen")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Kategorie")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Unterkategorie")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Datum")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Betrag")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Wӓhrung")
                ' Type_Inc is the marker btnOK_Click tests to route rows to TableIncome; changing
                ' these strings requires changing that test too.
                Type_Inc = "Ein"
                Type_Exp = "Ausg"
            Case "English"
                TempTableCarryOverIncExpFixCurr.Columns.Add("Type")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Carry-over")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Category")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Sub category")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Date")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Amount")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Currency")
                Type_Inc = "Inc"
                Type_Exp = "Exp"
            Case "Espanol"
                TempTableCarryOverIncExpFixCurr.Columns.Add("Tipo")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Arrastrar")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Categoría")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Sub categoría")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Fecha")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Cantidad")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Divisa")
                Type_Inc = "Ingr"
                Type_Exp = "Gast"
            ' Unknown languages get German headers and markers, which btnOK_Click still recognises
            ' through "Ein".
            Case Else
                TempTableCarryOverIncExpFixCurr.Columns.Add("Typ")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Übernehmen")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Kategorie")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Unterkategorie")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Datum")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Betrag")
                TempTableCarryOverIncExpFixCurr.Columns.Add("Wӓhrung")
                Type_Inc = "Ein"
                Type_Exp = "Ausg"
        End Select

        ' Columns.Add with only a name creates String columns; retyping here works because no rows
        ' exist yet, and the Boolean type makes the grid show check boxes in column 1.
        TempTableCarryOverIncExpFixCurr.Columns(1).DataType = GetType(Boolean)     'Carry-over
        TempTableCarryOverIncExpFixCurr.Columns(4).DataType = GetType(Date)     'Date
        ' Single matches the CSng conversion below; the grid format "0.00" set later shows 12.5 as
        ' 12.50.
        TempTableCarryOverIncExpFixCurr.Columns(5).DataType = GetType(Single)   'Amount

        If IsNothing(TableCarryOverIncCurrent) = False Then
            If TableCarryOverIncCurrent.Rows.Count > 0 Then
                For i_row = 0 To (TableCarryOverIncCurrent.Rows.Count - 1)
                    NewRowCurrent = TempTableCarryOverIncExpFixCurr.NewRow()
                    NewRowCurrent(0) = Type_Inc
                    ' Every entry starts selected, matching the deselect-all state set on load.
                    NewRowCurrent(1) = True
                    ' Source tables hold category, sub category, date, amount and currency in
                    ' columns 0 to 4; each is shifted two places right to make room for the type
                    ' and flag columns.
                    NewRowCurrent(2) = CStr(TableCarryOverIncCurrent.Rows.Item(i_row).Item(0))   'Categorie
                    NewRowCurrent(3) = CStr(TableCarryOverIncCurrent.Rows.Item(i_row).Item(1))   'Sub-Cat
                    NewRowCurrent(4) = CDate(TableCarryOverIncCurrent.Rows.Item(i_row).Item(2))  'Date
                    NewRowCurrent(5) = CSng(TableCarryOverIncCurrent.Rows.Item(i_row).Item(3))   'Amount
                    NewRowCurrent(6) = CStr(TableCarryOverIncCurrent.Rows.Item(i_row).Item(4))   'Currency
                    TempTableCarryOverIncExpFixCurr.Rows.Add(NewRowCurrent)
                Next
            End If
        End If

        ' Fixed expenses are appended after all income rows, so the grid lists income first.
        If IsNothing(TableCarryOverExpFixCurrent) = False Then
            If TableCarryOverExpFixCurrent.Rows.Count > 0 Then
                For i_row = 0 To (TableCarryOverExpFixCurrent.Rows.Count - 1)
                    NewRowCurrent = TempTableCarryOverIncExpFixCurr.NewRow()
                    NewRowCurrent(0) = Type_Exp
                    NewRowCurrent(1) = True
                    NewRowCurrent(2) = CStr(TableCarryOverExpFixCurrent.Rows.Item(i_row).Item(0))   'Categorie
                    NewRowCurrent(3) = CStr(TableCarryOverExpFixCurrent.Rows.Item(i_row).Item(1))   'Sub-Cat
                    NewRowCurrent(4) = CDate(TableCarryOverExpFixCurrent.Rows.Item(i_row).Item(2))  'Date
                    NewRowCurrent(5) = CSng(TableCarryOverExpFixCurrent.Rows.Item(i_row).Item(3))   'Amount
                    NewRowCurrent(6) = CStr(TableCarryOverExpFixCurrent.Rows.Item(i_row).Item(4))   'Currency
                    TempTableCarryOverIncExpFixCurr.Rows.Add(NewRowCurrent)
                Next
            End If
        End If

        ' Binding generates grid columns in table order, which is why the columns are configured
        ' by index below.
        dgvCarryOver.DataSource = TempTableCarryOverIncExpFixCurr

        dgvCarryOver.Columns(0).Width = 50
        dgvCarryOver.Columns(1).Width = 70
        dgvCarryOver.Columns(4).Width = 80
        dgvCarryOver.Columns(5).Width = 60
        dgvCarryOver.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvCarryOver.Columns(5).DefaultCellStyle.Format = "0.00"
        dgvCarryOver.Columns(6).Width = 60

        'Only the carry-over flag is changeable
        dgvCarryOver.Columns(0).ReadOnly = True
        ' Only column 1 is editable, so the user can change nothing but the carry-over choice that
        ' btnOK_Click reads.
        dgvCarryOver.Columns(1).ReadOnly = False
        dgvCarryOver.Columns(2).ReadOnly = True
        dgvCarryOver.Columns(3).ReadOnly = True
        dgvCarryOver.Columns(4).ReadOnly = True
        dgvCarryOver.Columns(5).ReadOnly = True
        dgvCarryOver.Columns(6).ReadOnly = True
    End Sub

End Class
