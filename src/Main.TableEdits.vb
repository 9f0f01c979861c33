' Helpers of the main form that edit and redisplay its tables: a localized subtotal for the
' selected rows, editing one entry through a dialog, rebuilding the reward-points view, opening
' the options dialog, picking a row on right-click, the profit figure and carry-over entries. Data
' goes from the source DataTables into view tables and grids, and edits are written back to the
' source table before the view is rebuilt. Open_Options stores each grid's column widths as
' fractions of the grid width, and its sort column and order, into MainOptions before the dialog
' opens. It rebuilds every view from MainOptions afterwards, and Show_Table_RewardPoints reads
' those fractions back. Carry-over rows are matched on category, subcategory, amount and currency
' both when they are added and when a grid selection is mapped back to them.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes a status text for the selected rows of GridView into LabelRem in the configured
    ''' language; an unknown language falls back to the German text.
    ''' </summary>
    Private Sub Show_SubTotal(ByRef GridView As DataGridView, ByRef LabelRem As Label)
        Dim value As Single

        ' The subtotal is read from value after this call; a result of -1 or lower is shown as a
        ' currency error instead of a sum.
        Call ZwischenSumme(GridView, value)

        If GridView.SelectedRows.Count > 0 Then
            If value > -1 Then
                Select Case MainOptions.Language
                    Case "Deutsch"
                        If GridView.SelectedRows.Count = 1 Then
                            ' Example: value 12.5 with a default currency named EUR gives "1
                            ' Eintrag selektiert   /   Zwischensumme: 12.50 EUR".
                            LabelRem.Text = "1 Eintrag selektiert   /   Zwischensumme: " & Format(value, "0.00") & " " & MainOptions.DefCurr.Name
                        Else
                            LabelRem.Text = GridView.SelectedRows.Count & " Eintrӓge selektiert   /   Zwischensumme: " & Format(value, "0.00") & " " & MainOptions.DefCurr.Name
                        End If
                    Case "English"
                        If GridView.SelectedRows.Count = 1 Then
                            LabelRem.Text = "1 item selected   /   sub total: " & Format(value, "0.00") & " " & MainOptions.DefCurr.Name
                        Else
                            LabelRem.Text = GridView.SelectedRows.Count & " items selected   /   sub total: " & Format(value, "0.00") & " " & MainOptions.DefCurr.Name
                        End If
                    Case "Espanol"
                        If GridView.SelectedRows.Count = 1 Then
                            LabelRem.Text = "1 elemento seleccionado   /   sub total: " & Format(value, "0.00") & " " & MainOptions.DefCurr.Name
                        Else
                            LabelRem.Text = GridView.SelectedRows.Count & " elementos seleccionados   /   sub total: " & Format(value, "0.00") & " " & MainOptions.DefCurr.Name
                        End If
                    Case Else 'Deutsch
                        If GridView.SelectedRows.Count = 1 Then
                            LabelRem.Text = "1 Eintrag selektiert   /   Zwischensumme: " & Format(value, "0.00") & " " & MainOptions.DefCurr.Name
                        Else
                            LabelRem.Text = GridView.SelectedRows.Count & " Eintrӓge selektiert   /   Zwischensumme: " & Format(value, "0.00") & " " & MainOptions.DefCurr.Name
                        End If
                End Select
            Else
                Select Case MainOptions.Language
                    Case "Deutsch"
                        LabelRem.Text = "Wӓhrungsfehler (Berechnung nicht mӧglich)"
                    Case "English"
                        LabelRem.Text = "currency error (evaluation not possible)"
                    Case "Espanol"
                        LabelRem.Text = "error de divisa (no es posible evaluar)"
                    Case Else 'Deutsch
                        LabelRem.Text = "Wӓhrungsfehler (Berechnung nicht mӧglich)"
                End Select
            End If
        Else
            ' With no selected rows the label is cleared, whatever ZwischenSumme returned.
            LabelRem.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Edits the first selected grid row, found by lowest row index, by finding its source row in
    ''' Table through column 0. It passes that row's columns 1 to 5 (category, subcategory, date,
    ''' amount, currency) to the change dialog and copies the dialog's values back into the same
    ''' row.
    ''' </summary>
    Private Sub Change_Item_in_Table(ByRef Table As DataTable, ByRef TableView As DataTable, GridView As DataGridView)
        Dim FormItemChange As New frmItemChange
        Dim x, y, i As Integer

        i = -1
        If GridView.RowCount > 0 And Not IsNothing(Table) Then
            If Table.Rows.Count > 0 Then
                For x = 0 To GridView.RowCount - 1
                    If GridView.Rows(x).Selected Then
                        For y = 0 To Table.Rows.Count - 1
                            ' Column 0 serves as the key linking a grid row to its source row;
                            ' with duplicate keys the first source row wins.
                            If Table.Rows(y)(0) = GridView.Rows(x).Cells(0).Value Then
                                i = y
                                Exit For
                            End If
                        Next y
                        ' Only the first selected row is considered; if its key is not found in
                        ' Table, i stays -1 and nothing is changed.
                        Exit For
                    End If
                Next x
                If i > -1 Then          'Something is selected
                    FormItemChange.TableName = Table.TableName
                    FormItemChange.ItemCategory = Table.Rows(i)(1)
                    FormItemChange.ItemSubCategory = Table.Rows(i)(2)
                    FormItemChange.ItemDate = Table.Rows(i)(3)
                    FormItemChange.ItemAmount = Table.Rows(i)(4)
                    FormItemChange.ItemCurrency = Table.Rows(i)(5)
                    FormItemChange.ShowDialog()

                    Table.Rows(i)(1) = FormItemChange.ItemCategory
                    Table.Rows(i)(2) = FormItemChange.ItemSubCategory
                    Table.Rows(i)(3) = FormItemChange.ItemDate
                    Table.Rows(i)(4) = FormItemChange.ItemAmount
                    Table.Rows(i)(5) = FormItemChange.ItemCurrency

                    ' The view is rebuilt from the changed source table, then the edited entry is
                    ' selected again by its column-0 key.
                    Call Show_Table(Table, TableView, GridView)
                    Call Select_Item_In_GridView(Table, Table.Rows(i)(0), GridView)
                    ' Marks unsaved changes by enabling the save button and switching its image.
                    btnSave.Enabled = True         'Enables Saving
                    btnSave.BackgroundImage = My.Resources.save

                    ' The evaluation form is refreshed only if one currently exists.
                    If Not IsNothing(FormEvaluation) Then
                        Call FormEvaluation.Update_EvalData()
                        Call FormEvaluation.Draw_Chart()
                    End If
                End If
            End If
        End If
        ' The dialog is created at the top of the method and disposed on every path, including
        ' when nothing was selected.
        FormItemChange.Dispose()

    End Sub

    ''' <summary>
    ''' Rebuilds TableRewPointsView from TableRewPoints on each call, with column headers in the
    ''' configured language. Source columns 0, 2 and 3 become name, balance and link; source column
    ''' 1 is not shown. The grid is bound only while the reward-points tab is present.
    ''' </summary>
    Private Sub Show_Table_RewardPoints()
        Dim i As Integer
        Dim NewRow As DataRow = Nothing

        TableRewPointsView = New DataTable
        Select Case MainOptions.Language
            Case "Deutsch"
                TableRewPointsView.Columns.Add("Name")                    '0
                TableRewPointsView.Columns.Add("Punktestand")             '1
                TableRewPointsView.Columns.Add("Link")                    '2
            Case "English"
                TableRewPointsView.Columns.Add("Name")                    '0
                TableRewPointsView.Columns.Add("Balance")             '1
                TableRewPointsView.Columns.Add("Link")                    '2
            Case "Espanol"
                TableRewPointsView.Columns.Add("Nombre")                    '0
                TableRewPointsView.Columns.Add("Saldo")             '1
                TableRewPointsView.Columns.Add("Enlance")                    '2
            Case Else 'Deutsch
                TableRewPointsView.Columns.Add("Name")                    '0
                TableRewPointsView.Columns.Add("Punktestand")             '1
                TableRewPointsView.Columns.Add("Link")                    '2
        End Select
        ' Typed before the rows are added, so the balance sorts as a number (as in the options).
        TableRewPointsView.Columns(1).DataType = GetType(Single)

        ' A missing or empty source table leaves the view with headers but no rows.
        If Not IsNothing(TableRewPoints) Then
            If TableRewPoints.Rows.Count > 0 Then
                For i = 0 To TableRewPoints.Rows.Count - 1
                    NewRow = TableRewPointsView.NewRow
                    NewRow(0) = TableRewPoints.Rows(i)(0)
                    NewRow(1) = TableRewPoints.Rows(i)(2)
                    NewRow(2) = TableRewPoints.Rows(i)(3)
                    TableRewPointsView.Rows.Add(NewRow)
                Next i
            End If
        End If

        ' Four tabs means the reward-points tab is present; Open_Options adds or removes it before
        ' calling this method.
        If tabTableMain.TabCount = 4 Then
            dgvRewPoints.DataSource = TableRewPointsView
            dgvRewPoints.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvRewPoints.Columns.Item(2).DefaultCellStyle.ForeColor = Color.Blue
            dgvRewPoints.Columns.Item(2).DefaultCellStyle.Font = New Font(Font, FontStyle.Underline)

            ' Widths are stored as fractions of the grid width, e.g. 0.5 on a 400 pixel grid gives
            ' a 200 pixel column.
            dgvRewPoints.Columns(0).Width = MainOptions.ColWidthRewName * dgvRewPoints.Width
            dgvRewPoints.Columns(1).Width = MainOptions.ColWidthRewBalance * dgvRewPoints.Width
            dgvRewPoints.Columns(2).Width = MainOptions.ColWidthRewLink * dgvRewPoints.Width

            ' The stored direction is a SortOrder value saved by Open_Options, where 1 is
            ' Ascending; any other value, including 0 for None, sorts descending.
            If MainOptions.SortRewDirection = 1 Then
                dgvRewPoints.Sort(dgvRewPoints.Columns(MainOptions.SortRewColumn), System.ComponentModel.ListSortDirection.Ascending)
            Else
                dgvRewPoints.Sort(dgvRewPoints.Columns(MainOptions.SortRewColumn), System.ComponentModel.ListSortDirection.Descending)
            End If

            ' All three headers share the same context menu as the other tables.
            dgvRewPoints.Columns.Item(0).HeaderCell.ContextMenuStrip = cmnContextHeader
            dgvRewPoints.Columns.Item(1).HeaderCell.ContextMenuStrip = cmnContextHeader
            dgvRewPoints.Columns.Item(2).HeaderCell.ContextMenuStrip = cmnContextHeader


        End If

    End Sub

    ''' <summary>
    ''' Saves the current grid layout into MainOptions and shows the options dialog modally. It then
    ''' reapplies currency, language and version settings and rebuilds every table and combo box
    ''' from MainOptions, keeping the evaluation period and date the user had chosen before.
    ''' </summary>
    Private Sub Open_Options(ByRef FormOptions As frmOptions)
        Dim EvalPeriod As Integer = -1
        Dim Datum As Date

        Datum = DateAndTime.Today
        EvalPeriod = cmbEvalPeriod.SelectedIndex
        Datum = dtpDate.Value

        ' Layout is saved only for a grid bound to its six columns; column 0 is not saved.
        ' Example: a 150 pixel column in a 600 pixel grid is stored as 0.25.
        If dgvIncome.ColumnCount = 6 Then
            MainOptions.ColWidthInc_Categ = dgvIncome.Columns(1).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_SubCateg = dgvIncome.Columns(2).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Date = dgvIncome.Columns(3).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Amount = dgvIncome.Columns(4).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Curr = dgvIncome.Columns(5).Width / dgvIncome.Size.Width
            MainOptions.SortIncColumn = dgvIncome.SortedColumn.Index
            MainOptions.SortIncDirection = dgvIncome.SortOrder
        End If
        If dgvExpFix.ColumnCount = 6 Then
            MainOptions.ColWidthExpFix_Categ = dgvExpFix.Columns(1).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_SubCateg = dgvExpFix.Columns(2).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Date = dgvExpFix.Columns(3).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Amount = dgvExpFix.Columns(4).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Curr = dgvExpFix.Columns(5).Width / dgvExpFix.Size.Width
            MainOptions.SortExpFixColumn = dgvExpFix.SortedColumn.Index
            MainOptions.SortExpFixDirection = dgvExpFix.SortOrder
        End If
        If dgvExpVar.ColumnCount = 6 Then
            MainOptions.ColWidthExpVar_Categ = dgvExpVar.Columns(1).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_SubCateg = dgvExpVar.Columns(2).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Date = dgvExpVar.Columns(3).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Amount = dgvExpVar.Columns(4).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Curr = dgvExpVar.Columns(5).Width / dgvExpVar.Size.Width
            MainOptions.SortExpVarColumn = dgvExpVar.SortedColumn.Index
            MainOptions.SortExpVarDirection = dgvExpVar.SortOrder
        End If
        ' The reward-points layout is saved only while its tab is shown and the grid has its three
        ' columns.
        If tabTableMain.TabCount = 4 Then
            If dgvRewPoints.ColumnCount = 3 Then
                MainOptions.ColWidthRewName = dgvRewPoints.Columns(0).Width / dgvRewPoints.Size.Width
                MainOptions.ColWidthRewBalance = dgvRewPoints.Columns(1).Width / dgvRewPoints.Size.Width
                MainOptions.ColWidthRewLink = dgvRewPoints.Columns(2).Width / dgvRewPoints.Size.Width
                MainOptions.SortRewColumn = dgvRewPoints.SortedColumn.Index
                MainOptions.SortRewDirection = dgvRewPoints.SortOrder
            End If
        End If

        FormOptions.ShowDialog()

        ' Settings are reapplied before the tables are rebuilt, so the rebuilt views use the
        ' options chosen in the dialog.
        Call SetCurrency()
        Call SetLanguageMain()
        Call Set_FullVersionMain()

        Call Show_Table(TableIncome, TableIncomeView, dgvIncome)          'Income-Table
        Call Show_Table(TableExpFix, TableExpFixView, dgvExpFix)          'ExpFix-Table
        Call Show_Table(TableExpVar, TableExpVarView, dgvExpVar)          'ExpVar-Table
        ' The tab is added or removed before Show_Table_RewardPoints runs, because that method
        ' binds and sizes the grid only when four tabs exist.
        If Not MainOptions.ShowRewardPoints And tabTableMain.TabPages.Count > 3 Then
            tabTableMain.TabPages.Remove(tabRewPoints)
        ElseIf MainOptions.ShowRewardPoints And tabTableMain.TabPages.Count = 3 Then
            tabTableMain.TabPages.Add(tabRewPoints)
        End If
        Call Show_Table_RewardPoints()          'Table for Tabulator "Reward Points"

        Call Set_Categories()                   'Sets all Categories in ComboBoxes
        Call Set_SubCategories()
        ' Restores the values captured before the dialog, after the combo boxes have been
        ' refilled.
        cmbEvalPeriod.SelectedIndex = EvalPeriod  'Adjusts EvalPeriod-ComboBox to the value defined before change of MainOptions
        dtpDate.Value = Datum                     'Adjusts DateTimePicker to the value defined before change of MainOptions
        ' Column widths are applied last, once all grids are rebuilt.
        Call Set_ColumnWidth()
    End Sub

    ''' <summary>
    ''' Selects one row of GridView for a right-click at e.Y, scanning row heights from the header
    ''' downwards. If no row matches, it keeps the first already selected row; if there is none, the
    ''' selection is left unchanged.
    ''' </summary>
    Private Sub GridView_RightClick(ByRef GridView As DataGridView, e As MouseEventArgs)
        Dim x As Integer = 0
        Dim RowTop As Single
        Dim RowMouse As Single
        Dim PosIdx As Integer = -1         'Index to Position of Row (calculated by Mouse-Click)

        If GridView.Rows.Count > 0 Then         'Row identification
            ' Example: header 20, every row 22 high, first displayed row 0 and a click at Y 50
            ' give RowMouse 50 - 20 + 22 = 52. Row 0 spans 20 to 42 and row 1 spans 42 to 64, so
            ' row 1 is chosen.
            RowMouse = e.Y - GridView.ColumnHeadersHeight
            RowTop = GridView.ColumnHeadersHeight
            For x = 0 To GridView.FirstDisplayedScrollingRowIndex
                RowMouse = RowMouse + GridView.Rows.Item(x).Height
            Next x
            For x = 0 To GridView.Rows.Count - 1
                ' Both bounds are inclusive, so a value exactly on a border picks the upper row,
                ' the one with the lower index.
                If RowMouse >= RowTop And RowMouse <= RowTop + GridView.Rows.Item(x).Height Then
                    PosIdx = x
                    Exit For
                End If
                RowTop = RowTop + GridView.Rows.Item(x).Height
            Next x

            If PosIdx = -1 Then         'No Row is identified
                For x = 0 To GridView.Rows.Count - 1    'Find out if there's a Row already marked
                    If GridView.Rows.Item(x).Selected = True Then
                        PosIdx = x                    'There's a Row marked
                        Exit For
                    End If
                Next
            End If

            ' All rows are unselected first, so exactly one row is selected after a right-click.
            If PosIdx > -1 Then             'A Row is identified
                For x = 0 To GridView.Rows.Count - 1
                    GridView.Rows.Item(x).Selected = False      'First: no Row is marked
                Next x
                GridView.Rows.Item(PosIdx).Selected = True     'Second: the identified Row is marked
            End If
        End If

    End Sub

    ''' <summary>
    ''' Derives the profit label from the income and expense sum labels by parsing their texts. It
    ''' shows the error text if either label holds an English or German error word, and 0.00 if
    ''' either is empty. A negative result is coloured red. Example: 1200.00 and 1350.50 give
    ''' -150.50 in red.
    ''' </summary>
    Private Sub Update_ProfitOverview()
        If lblSumIncAmount.Text <> "Error" And lblSumIncAmount.Text <> "Fehler" And lblSumExpAmount.Text <> "Error" And lblSumExpAmount.Text <> "Fehler" Then
            If lblSumIncAmount.Text <> "" And lblSumExpAmount.Text <> "" Then
                lblSumTotalAmount.Text = Format(CSng(lblSumIncAmount.Text) - CSng(lblSumExpAmount.Text), "0.00")
                If CSng(lblSumIncAmount.Text) - CSng(lblSumExpAmount.Text) < 0 Then
                    lblSumTotalAmount.ForeColor = Color.Red
                Else
                    lblSumTotalAmount.ForeColor = Color.Black
                End If
            Else
                lblSumTotalAmount.Text = "0.00"
            End If
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    lblSumTotalAmount.Text = "Fehler"
                Case "English"
                    lblSumTotalAmount.Text = "Error"
                Case "Espanol"
                    lblSumTotalAmount.Text = "Error"
                Case Else 'Deutsch
                    lblSumTotalAmount.Text = "Error"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Adds the current income or expense input as a carry-over row, chosen by the table name
    ''' CarryOverIncome. Its columns are category, subcategory, date, amount, currency and a marker.
    ''' Placeholder combo texts in any of the three languages are stored as empty strings.
    ''' </summary>
    Private Sub AddCarryOverItem(ByRef CarryOverTable As DataTable)
        Dim NewRow As DataRow = Nothing
        Dim RecordExist As Boolean = False      'Indicates, that exactly the same item is already in CarryOver-Table
        Dim x, RowCount As Integer

        x = 0
        RowCount = 0
        If Not IsNothing(CarryOverTable) Then       'Table CarryOver is already defined
            NewRow = CarryOverTable.NewRow

            With cmbIncCategory
                If CarryOverTable.TableName = "CarryOverIncome" Then        'CarryOver-Table of Income
                    If .Text <> "Kategorie..." And .Text <> "Category..." And .Text <> "Categoría..." Then
                        NewRow(0) = cmbIncCategory.Text
                    Else
                        NewRow(0) = ""
                    End If
                    With cmbIncSubCateg
                        If .Text <> "Unterkategorie..." And .Text <> "Sub category..." And .Text <> "Sub categoría..." Then
                            NewRow(1) = cmbIncSubCateg.Text
                        Else
                            NewRow(1) = ""
                        End If
                    End With
                    ' Amounts are stored as "0.00" text, so 12.5 and 12.50 become the same value
                    ' for the duplicate check; non-numeric text makes CSng throw before anything
                    ' is added.
                    NewRow(3) = Format(CSng(txtIncAmount.Text), "0.00")
                Else                                                        'CarryOver-Table of Expenses
                    If cmbExpCategory.Text <> "Kategorie..." And cmbExpCategory.Text <> "Category..." And cmbExpCategory.Text <> "Categoría..." Then
                        NewRow(0) = cmbExpCategory.Text
                    Else
                        NewRow(0) = ""
                    End If
                    If cmbExpSubCateg.Text <> "Unterkategorie..." And cmbExpSubCateg.Text <> "Sub category..." And cmbExpSubCateg.Text <> "Sub categoría..." Then
                        NewRow(1) = cmbExpSubCateg.Text
                    Else
                        NewRow(1) = ""
                    End If
                    NewRow(3) = Format(CSng(txtExpAmount.Text), "0.00")
                End If
            End With
            NewRow(2) = dtpDate.Value.Date      'Date of CarryOver-Item

            NewRow(4) = MainOptions.DefCurr.Name    'Currency of CarryOver-Item
            NewRow(5) = "1_m"

            ' A row counts as a duplicate when category, subcategory, amount and currency all
            ' match; the date is ignored.
            If CarryOverTable.Rows.Count > 0 Then       'CarryOver-Table isn't empty
                For x = 0 To CarryOverTable.Rows.Count - 1
                    If CarryOverTable.Rows(x)(0) = NewRow(0) And CarryOverTable.Rows(x)(1) = NewRow(1) And CarryOverTable.Rows(x)(3) = NewRow(3) And CarryOverTable.Rows(x)(4) = NewRow(4) Then
                        RecordExist = True
                        RowCount = x
                        Exit For
                    End If
                Next
            End If
            ' A duplicate is not added again; only its date and marker are updated to the current
            ' values.
            If Not RecordExist Then         'No identical item exists in CarryOverTable
                CarryOverTable.Rows.Add(NewRow)
            Else                            'a corresponding item exists in CarryOverTable
                CarryOverTable.Rows(RowCount)(2) = dtpDate.Value.Date
                CarryOverTable.Rows(RowCount)(5) = "1_m"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps the first selected grid row to its carry-over row and returns that index, or -1 if
    ''' nothing is selected, a table is missing or empty, or no row matches. Grid columns 1, 2, 4
    ''' and 5 are compared with carry-over columns 0, 1, 3 and 4, the same fields AddCarryOverItem
    ''' uses to detect duplicates.
    ''' </summary>
    Private Function SelIdx_CarryOverTable(GridView As DataGridView, TableCarryOver As DataTable) As Integer
        Dim SelIdx As Integer = -1
        Dim i1 As Integer
        Dim i2 As Integer

        If Not IsNothing(TableCarryOver) Then               'TableCarryOver is defined
            If GridView.Rows.Count > 0 And TableCarryOver.Rows.Count > 0 Then
                For i1 = 0 To GridView.Rows.Count - 1
                    If GridView.Rows(i1).Selected Then      'Identified selected row of TableView
                        For i2 = 0 To TableCarryOver.Rows.Count - 1
                            If GridView.Item(1, i1).Value = TableCarryOver.Rows(i2)(0) And _
                                GridView.Item(2, i1).Value = TableCarryOver.Rows(i2)(1) And _
                                GridView.Item(4, i1).Value = TableCarryOver.Rows(i2)(3) And _
                                GridView.Item(5, i1).Value = TableCarryOver.Rows(i2)(4) Then    'Identified corresponding Item of TableCarryOver
                                SelIdx = i2
                                Exit For
                            End If
                        Next i2
                        ' Only the first selected row is checked, even when it has no matching
                        ' carry-over row.
                        Exit For
                    End If
                Next i1
            End If
        End If

        Return SelIdx
    End Function

End Class
