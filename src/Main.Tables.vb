' Code for the main form's three ledger grids (income, fixed expenses, variable expenses) and the
' input area above them. Set_SubCategories fills the sub-category combo boxes from the category
' arrays for the chosen category. Add_Item_to_Table builds a row from the input controls and
' returns its new Id. Show_Table filters a table into its view table for StartDate–EndDate, binds
' the view to the grid, applies widths and sorting from MainOptions, and shows the total.
' Select_Item_In_GridView and Remove_Items_from_Table locate grid rows through the hidden Id in
' column 0.
Imports System.ComponentModel

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Declarations"


#End Region

#Region "Methods"

#Region "UpBox"

    ''' <summary>
    ''' Rebuilds both sub-category combos from the selected category index. Each SubCateg list is
    ''' read entry by entry until the sentinel "break" is reached. For example,
    ''' {"Rent","Power","break"} gives two items, and "Rent" is preselected.
    ''' </summary>
    Private Sub Set_SubCategories()


        Dim h As Integer = 0
        Dim Cat As Integer = 0
        Dim SubCat As String = ""

        ' Static
        cmbIncSubCateg.Items.Clear()
        ' Runs only when the income array exists and a category is selected. The combo index is
        ' used directly as the array index, so combo items and array entries must be in the same
        ' order.
        If IsNothing(CategInc) = False And cmbIncCategory.SelectedIndex > -1 Then
            Cat = cmbIncCategory.SelectedIndex
            If Cat > -1 And Cat <= UBound(CategInc) Then
                SubCat = CategInc(Cat).SubCateg(0)
                h = 0
                Do While SubCat <> "break"
                    cmbIncSubCateg.Items.Add(SubCat)
                    h = h + 1
                    SubCat = CategInc(Cat).SubCateg(h)
                Loop
                ' A non-empty list preselects its first entry in black. An empty list shows a grey
                ' placeholder. Add_Item_to_Table compares against these exact placeholder strings
                ' to store an empty sub-category, so they must stay in step.
                If cmbIncSubCateg.Items.Count > 0 Then
                    cmbIncSubCateg.ForeColor = Color.Black
                    cmbIncSubCateg.Text = cmbIncSubCateg.Items(0)
                Else
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            cmbIncSubCateg.Text = "Unterkategorie..."
                        Case "English"
                            cmbIncSubCateg.Text = "Sub category..."
                        Case "Espanol"
                            cmbIncSubCateg.Text = "Sub categoría..."
                        ' An unrecognised language falls back to the German text.
                        Case Else
                            cmbIncSubCateg.Text = "Unterkategorie..."
                    End Select
                    cmbIncSubCateg.ForeColor = Color.Gray
                End If
            End If
        End If

        'Fixed & Variable
        cmbExpSubCateg.Items.Clear()
        ' Fixed and variable expenses share one pair of combos, and the radio button decides which
        ' category array feeds them. If neither is checked, or the chosen array is Nothing, the
        ' combo stays empty after Clear.
        If rdbExpFix.Checked = True And IsNothing(CategExpFix) = False Then
            Cat = cmbExpCategory.SelectedIndex
            If Cat > -1 And Cat <= UBound(CategExpFix) Then
                SubCat = CategExpFix(Cat).SubCateg(0)
                h = 0
                Do While SubCat <> "break"
                    cmbExpSubCateg.Items.Add(SubCat)
                    h = h + 1
                    SubCat = CategExpFix(Cat).SubCateg(h)
                Loop
                If cmbExpSubCateg.Items.Count > 0 Then
                    cmbExpSubCateg.ForeColor = Color.Black
                    cmbExpSubCateg.Text = cmbExpSubCateg.Items(0)
                Else
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            cmbExpSubCateg.Text = "Unterkategorie..."
                        Case "English"
                            cmbExpSubCateg.Text = "Sub category..."
                        Case "Espanol"
                            cmbExpSubCateg.Text = "Sub categoría..."
                        Case Else
                            cmbExpSubCateg.Text = "Unterkategorie..."
                    End Select
                    cmbExpSubCateg.ForeColor = Color.Gray
                End If
            End If
        ElseIf rdbExpVar.Checked = True And IsNothing(CategExpVar) = False Then
            Cat = cmbExpCategory.SelectedIndex
            If Cat > -1 And Cat <= UBound(CategExpVar) Then
                SubCat = CategExpVar(Cat).SubCateg(0)
                h = 0
                Do While SubCat <> "break"
                    cmbExpSubCateg.Items.Add(SubCat)
                    h = h + 1
                    SubCat = CategExpVar(Cat).SubCateg(h)
                Loop
                If cmbExpSubCateg.Items.Count > 0 Then
                    cmbExpSubCateg.ForeColor = Color.Black
                    cmbExpSubCateg.Text = cmbExpSubCateg.Items(0)
                Else
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            cmbExpSubCateg.Text = "Unterkategorie..."
                        Case "English"
                            cmbExpSubCateg.Text = "Sub category..."
                        Case "Espanol"
                            cmbExpSubCateg.Text = "Sub categoría..."
                        Case Else
                            cmbExpSubCateg.Text = "Unterkategorie..."
                    End Select
                    cmbExpSubCateg.ForeColor = Color.Gray
                End If
            End If
        End If

    End Sub

#End Region

#Region "DownBox"

#Region "DataTable"

    ''' <summary>
    ''' Fills TableView from Table for the StartDate–EndDate range, then binds the grid to
    ''' TableView, not to Table. The code assumes this column layout: 0 Id (hidden), 1 category, 2
    ''' sub-category, 3 date, 4 amount, 5 currency.
    ''' </summary>
    Private Sub Show_Table(Table As DataTable, ByRef TableView As DataTable, ByRef GridView As DataGridView)

        Dim Total As Single = 0

        ' Set to the total label of whichever grid is shown. Only the three grid names below
        ' select a label.
        Dim LabSum As Label = Nothing

        ' Von Object in TableView Uebertragen
        Call Transfer_Table_To_TableView(Table, TableView, StartDate, EndDate, True)

        GridView.DataSource = TableView
        GridView.Columns(0).Visible = False ' Id
        GridView.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight ' Currency
        GridView.Columns(4).DefaultCellStyle.Format = "0.00" ' Currency
        GridView.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight ' Amount

        ' The branch is chosen by control name. Each column width is a stored fraction multiplied
        ' by the grid width; for example, 0.25 × 800 gives a 200-pixel column.
        If GridView.Name = "dgvIncome" Then

            ' Default-Einstellungen
            GridView.Columns(1).Width = MainOptions.ColWidthInc_Categ * dgvIncome.Width
            GridView.Columns(2).Width = MainOptions.ColWidthInc_SubCateg * dgvIncome.Width
            GridView.Columns(3).Width = MainOptions.ColWidthInc_Date * dgvIncome.Width
            GridView.Columns(4).Width = MainOptions.ColWidthInc_Amount * dgvIncome.Width
            GridView.Columns(5).Width = MainOptions.ColWidthInc_Curr * dgvIncome.Width
            LabSum = lblTabIncAmount

            ' Sortieren (aufsteigend)
            If MainOptions.SortIncDirection = 1 Then
                ' A stored direction of 1 sorts ascending and any other value sorts descending.
                ' The sort column is a stored column index.
                GridView.Sort(GridView.Columns(MainOptions.SortIncColumn), System.ComponentModel.ListSortDirection.Ascending)
            Else
                GridView.Sort(GridView.Columns(MainOptions.SortIncColumn), System.ComponentModel.ListSortDirection.Descending)
            End If

            ' Rechte Maus-Kontext anzeigen: Expenses, CarryOver
            Call Show_ContextCarryOver()

        ElseIf GridView.Name = "dgvExpFix" Then

            ' Default-Einstellungen
            GridView.Columns(1).Width = MainOptions.ColWidthExpFix_Categ * dgvExpFix.Width
            GridView.Columns(2).Width = MainOptions.ColWidthExpFix_SubCateg * dgvExpFix.Width
            GridView.Columns(3).Width = MainOptions.ColWidthExpFix_Date * dgvExpFix.Width
            GridView.Columns(4).Width = MainOptions.ColWidthExpFix_Amount * dgvExpFix.Width
            GridView.Columns(5).Width = MainOptions.ColWidthExpFix_Curr * dgvExpFix.Width
            LabSum = lblTabExpFixAmount

            ' Sortieren (aufsteigend)
            If MainOptions.SortExpFixDirection = 1 Then
                GridView.Sort(GridView.Columns(MainOptions.SortExpFixColumn), System.ComponentModel.ListSortDirection.Ascending)
            Else
                GridView.Sort(GridView.Columns(MainOptions.SortExpFixColumn), System.ComponentModel.ListSortDirection.Descending)
            End If

            ' Rechte Maus-Kontext anzeigen: Expenses, CarryOver
            Call Show_ContextCarryOver()

        ElseIf GridView.Name = "dgvExpVar" Then

            ' Default-Einstellungen

            GridView.Columns(1).Width = MainOptions.ColWidthExpVar_Categ * dgvExpVar.Width
            GridView.Columns(2).Width = MainOptions.ColWidthExpVar_SubCateg * dgvExpVar.Width
            GridView.Columns(3).Width = MainOptions.ColWidthExpVar_Date * dgvExpVar.Width
            GridView.Columns(4).Width = MainOptions.ColWidthExpVar_Amount * dgvExpVar.Width
            GridView.Columns(5).Width = MainOptions.ColWidthExpVar_Curr * dgvExpVar.Width
            LabSum = lblTabExpVarAmount

            ' Sortieren (aufsteigend)
            If MainOptions.SortExpVarDirection = 1 Then
                ' The variable-expense grid gets no carry-over menu refresh here.
                GridView.Sort(GridView.Columns(MainOptions.SortExpVarColumn), System.ComponentModel.ListSortDirection.Ascending)
            Else
                GridView.Sort(GridView.Columns(MainOptions.SortExpVarColumn), System.ComponentModel.ListSortDirection.Descending)
            End If

        End If

        ' Contextmenu für Sortierung
        GridView.Columns(1).HeaderCell.ContextMenuStrip = cmnContextHeader
        GridView.Columns(2).HeaderCell.ContextMenuStrip = cmnContextHeader
        GridView.Columns(3).HeaderCell.ContextMenuStrip = cmnContextHeader
        GridView.Columns(4).HeaderCell.ContextMenuStrip = cmnContextHeader
        GridView.Columns(5).HeaderCell.ContextMenuStrip = cmnContextHeader

        ' Gesamtsumme aller ausgegebenen Zeilen
        Call GesamtSumme(TableView, Total)

        ' Gesamtbetrag anzeigen
        If Total > -1 Then
            ' Any total above -1 is shown with two decimals, for example 1234.5 as "1234.50".
            ' Anything else is treated as an error result and shows localised error text.
            LabSum.Text = Format(Total, "0.00")
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    LabSum.Text = "Fehler"
                Case "English"
                    LabSum.Text = "Error"
                Case "Espanol"
                    LabSum.Text = "Error"
                Case Else
                    LabSum.Text = "Fehler"
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Attaches the shared carry-over context menu to the income and fixed-expense grids only when
    ''' that grid's carry-over option is on and it has rows. Otherwise the menu is removed, so
    ''' right-clicking an empty grid offers nothing.
    ''' </summary>
    Private Sub Show_ContextCarryOver()

        If MainOptions.CarryOverInc = True And dgvIncome.Rows.Count > 0 Then
            dgvIncome.ContextMenuStrip = cmnContextIncExpFix
        Else
            dgvIncome.ContextMenuStrip = Nothing
        End If

        If MainOptions.CarryOverExpFix = True And dgvExpFix.Rows.Count > 0 Then
            dgvExpFix.ContextMenuStrip = cmnContextIncExpFix
        Else
            dgvExpFix.ContextMenuStrip = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Reapplies the stored width fractions to every bound grid at its current size. The
    ''' ColumnCount checks make it do nothing for a grid that has not been bound yet.
    ''' </summary>
    Private Sub Set_ColumnWidth()
        Dim g As Graphics = Nothing
        Dim MyFont As Font = dgvIncome.Font

        ' Measures sample text in the grid font to get minimum widths for the income amount and
        ' currency columns. The Graphics object is disposed as soon as the measuring is done.
        g = dgvIncome.CreateGraphics()
        Dim sizeCurr As Single = g.MeasureString("WWW", MyFont).Width
        Dim sizeAmount As Single = g.MeasureString("WWW.WW", MyFont).Width
        g.Dispose()

        If dgvIncome.ColumnCount = 6 Then
            dgvIncome.Columns(1).Width = MainOptions.ColWidthInc_Categ * dgvIncome.Width
            dgvIncome.Columns(2).Width = MainOptions.ColWidthInc_SubCateg * dgvIncome.Width
            dgvIncome.Columns(3).Width = MainOptions.ColWidthInc_Date * dgvIncome.Width
            If MainOptions.ColWidthInc_Amount * dgvIncome.Width < sizeAmount Then
                dgvIncome.Columns(4).Width = sizeAmount
            Else
                dgvIncome.Columns(4).Width = MainOptions.ColWidthInc_Amount * dgvIncome.Width
            End If
            If MainOptions.ColWidthInc_Curr * dgvIncome.Width < sizeCurr Then
                dgvIncome.Columns(5).Width = sizeCurr
            Else
                dgvIncome.Columns(5).Width = MainOptions.ColWidthInc_Curr * dgvIncome.Width
            End If
        End If

        If dgvExpFix.ColumnCount = 6 Then
            dgvExpFix.Columns(1).Width = MainOptions.ColWidthExpFix_Categ * dgvExpFix.Width
            dgvExpFix.Columns(2).Width = MainOptions.ColWidthExpFix_SubCateg * dgvExpFix.Width
            dgvExpFix.Columns(3).Width = MainOptions.ColWidthExpFix_Date * dgvExpFix.Width
            dgvExpFix.Columns(4).Width = MainOptions.ColWidthExpFix_Amount * dgvExpFix.Width
            dgvExpFix.Columns(5).Width = MainOptions.ColWidthExpFix_Curr * dgvExpFix.Width
        End If

        If dgvExpVar.ColumnCount = 6 Then
            dgvExpVar.Columns(1).Width = MainOptions.ColWidthExpVar_Categ * dgvExpVar.Width
            dgvExpVar.Columns(2).Width = MainOptions.ColWidthExpVar_SubCateg * dgvExpVar.Width
            dgvExpVar.Columns(3).Width = MainOptions.ColWidthExpVar_Date * dgvExpVar.Width
            dgvExpVar.Columns(4).Width = MainOptions.ColWidthExpVar_Amount * dgvExpVar.Width
            dgvExpVar.Columns(5).Width = MainOptions.ColWidthExpVar_Curr * dgvExpVar.Width
        End If

        ' The reward-points grid exists only when a fourth tab is present, and it uses its own
        ' three fractions.
        If tabTableMain.TabCount = 4 Then
            If dgvRewPoints.ColumnCount = 3 Then
                dgvRewPoints.Columns(0).Width = MainOptions.ColWidthRewName * dgvRewPoints.Width
                dgvRewPoints.Columns(1).Width = MainOptions.ColWidthRewBalance * dgvRewPoints.Width
                dgvRewPoints.Columns(2).Width = MainOptions.ColWidthRewLink * dgvRewPoints.Width
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends one row built from the input controls. The new Id is the last row's Id plus 1 (last
    ''' Id 7 gives 8), or 0 for an empty table, and it is returned through NewId for selecting the
    ''' row afterwards. Because it uses the last row rather than the highest Id, Ids rely on rows
    ''' staying in insertion order.
    ''' </summary>
    Private Sub Add_Item_to_Table(ByRef Table As DataTable, ByRef NewId As Integer)

        Dim NewRow As DataRow = Nothing

        '----- Zeile zu Tabelle hinzufügen -------------------------------------------------------------------

        ' Neue Zeile erstellen und Id ermitteln
        NewRow = Table.NewRow
        NewId = -1
        If IsNothing(Table) = False Then ' Ueberpruefung, ob Tabellen-Objekt existiert
            If Table.Rows.Count > 0 Then
                NewRow(0) = Table.Rows(Table.Rows.Count - 1)(0) + 1 ' NewId
            Else
                NewRow(0) = 0
            End If
        Else
            NewRow(0) = 0
        End If

        ' NewId takes its value from the row's Id cell, so the caller receives the same Id that is
        ' stored in the row.
        NewId = NewRow(0)

        ' Zeilen-Inhalte übertragen
        If Table.TableName = "Income" Then

            ' Placeholder texts in all three languages are stored as an empty category, so a hint
            ' never becomes data.
            If cmbIncCategory.Text <> "" And _
                    cmbIncCategory.Text <> "Kategorie..." And _
                    cmbIncCategory.Text <> "Category..." And _
                    cmbIncCategory.Text <> "Categoría..." Then
                NewRow(1) = cmbIncCategory.Text ' Category
            Else
                NewRow(1) = ""
            End If

            If cmbIncSubCateg.Text <> "" And _
                    cmbIncSubCateg.Text <> "Unterkategorie..." And _
                    cmbIncSubCateg.Text <> "Sub category..." And _
                    cmbIncSubCateg.Text <> "Sub categoría..." Then
                NewRow(2) = cmbIncSubCateg.Text ' SubCat
            Else
                NewRow(2) = ""
            End If

            NewRow(3) = dtpDate.Value ' Date
            ' The amount text is converted with CSng and stored as a two-decimal string, for
            ' example "12.5" becomes "12.50". Text that is not numeric makes CSng throw, and the
            ' row is not added.
            NewRow(4) = Format(CSng(txtIncAmount.Text), "0.00") ' Amount
            ' Each new row is stamped with the default currency's name. It is not read from any
            ' input control.
            NewRow(5) = MainOptions.DefCurr.Name ' Currency

        ElseIf Table.TableName = "ExpFix" Or Table.TableName = "ExpVar" Then

            If cmbExpCategory.Text <> "" And _
                    cmbExpCategory.Text <> "Kategorie..." And _
                    cmbExpCategory.Text <> "Category..." And _
                    cmbExpCategory.Text <> "Categoría..." Then
                NewRow(1) = cmbExpCategory.Text ' Category
            Else
                NewRow(1) = ""
            End If

            If cmbExpSubCateg.Text <> "" And _
                    cmbExpSubCateg.Text <> "Unterkategorie..." And _
                    cmbExpSubCateg.Text <> "Sub category..." And _
                    cmbExpSubCateg.Text <> "Sub categoría..." Then
                NewRow(2) = cmbExpSubCateg.Text ' SubCat
            Else
                NewRow(2) = ""
            End If

            NewRow(3) = dtpDate.Value ' Date
            NewRow(4) = Format(CSng(txtExpAmount.Text), "0.00") ' Amount
            NewRow(5) = MainOptions.DefCurr.Name ' Currency

        End If

        ' Neue Zeile in Tabelle einfügen
        Table.Rows.Add(NewRow)

    End Sub

    ''' <summary>
    ''' Selects the grid row whose hidden Id equals ID, or falls back to the first row. An ID of -1
    ''' or a Nothing table leaves the selection unchanged. The grid must already be rebound so that
    ''' a newly added Id is present.
    ''' </summary>
    Private Sub Select_Item_In_GridView(Table As DataTable, ID As Integer, ByRef GridView As DataGridView)
        Dim h As Integer = 0
        Dim hNewRow As Integer = -1

        If IsNothing(Table) = False And ID <> -1 Then ' Ueberpruefung, ob ID gesetzt ist

            If GridView.RowCount > 0 Then

                ' Alle Zeilen abwählen
                For h = 0 To GridView.Rows.Count - 1
                    ' All rows are cleared first so that only one row ends up selected.
                    GridView.Rows(h).Selected = False
                Next

                ' Zeile suchen, die verläntert werden soll
                For h = 0 To GridView.Rows.Count - 1
                    ' Stops at the first matching Id.
                    If ID = GridView.Rows(h).Cells(0).Value Then
                        hNewRow = h
                        Exit For
                    End If
                Next

                ' Zeile selektieren
                If hNewRow > -1 Then
                    GridView.Rows(hNewRow).Selected = True ' "verlängerte Zeile"
                Else
                    GridView.Rows(0).Selected = True
                End If

                ' Column 1 is used because column 0 is hidden and a hidden cell cannot become the
                ' current cell. Setting it also scrolls the selected row into view.
                GridView.CurrentCell = GridView.Item(1, GridView.SelectedRows(0).Index) ' (Cell, Row)

            End If

        End If
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, each selected grid row is deleted from Table by Id. Income and
    ''' fixed-expense rows also remove one matching carry-over row. The grid is then rebuilt, a
    ''' nearby row is selected, saving is enabled and the evaluation is refreshed.
    ''' </summary>
    Private Sub Remove_Items_from_Table(ByRef Table As DataTable, ByRef TableView As DataTable, GridView As DataGridView)

        Dim h As Integer = 0
        Dim hh As Integer = 0
        Dim Sure As MsgBoxResult = MsgBoxResult.No
        Dim hNewSelRow As Integer = -1

        ' Ueberpruefung, ob im GridView Zeilen existieren und das Table-Objekt angelegt ist
        If GridView.RowCount > 0 And IsNothing(Table) = False Then

            ' Ueberpruefung, ob eine Zeile angewählt wurde
            If GridView.SelectedRows.Count > 0 Then

                ' Sicherheitsabfrage
                Select Case MainOptions.Language
                    Case "Deutsch"
                        If GridView.SelectedRows.Count = 1 Then
                            ' Only the German text distinguishes one entry from several; the other
                            ' languages use a single wording.
                            Sure = MsgBox("Mӧchten Sie den selektierten Eintrag wirklich lӧschen?", MsgBoxStyle.YesNo, MsgTitle)
                        Else
                            Sure = MsgBox("Mӧchten Sie die selektierten Eintrӓge wirklich lӧschen?", MsgBoxStyle.YesNo, MsgTitle)
                        End If
                    Case "English"
                        Sure = MsgBox("Do you really want to delete the selected item(s)?", MsgBoxStyle.YesNo, MsgTitle)
                    Case "Espanol"
                        Sure = MsgBox("Realmente desea borrara el (los) elemento(s)?", MsgBoxStyle.YesNo, MsgTitle)
                    Case Else
                        Sure = MsgBox("Do you really want to delete the selected item(s)?", MsgBoxStyle.YesNo, MsgTitle)
                End Select

                ' Bei "Ja" weiter, Bei "Nein" Funktion verlassen
                If Sure = MsgBoxResult.Yes Then

                    ' Rows are read from the grid while entries are removed from Table. The grid
                    ' is only rebound afterwards by Show_Table, so its row indexes stay the same
                    ' during this loop.
                    For h = 0 To GridView.RowCount - 1

                        ' Ueberpruefung, ob Zeile angewählt wurde
                        If GridView.Rows(h).Selected = True Then

                            ' Index der ersten untersten Zeile ermitteln
                            If hNewSelRow = -1 Then
                                ' The loop runs top-down, so this keeps the lowest selected index,
                                ' which becomes the reselection point.
                                hNewSelRow = h
                            End If

                            ' Zeile aus FilterTab rausloeschen
                            For hh = 0 To Table.Rows.Count - 1
                                ' Exiting after RemoveAt matters because removal shifts later rows
                                ' up, and only one row per Id is deleted.
                                If Table.Rows(hh)(0) = GridView.Rows(h).Cells(0).Value Then
                                    Table.Rows.RemoveAt(hh)
                                    Exit For
                                End If
                            Next

                            If Table.TableName = "Income" Then

                                ' Zeile aus Carry_Over_Inc herausloeschen
                                If TableCarryOverIncome.Rows.Count > 0 Then
                                    For hh = 0 To TableCarryOverIncome.Rows.Count - 1
                                        ' Carry-over rows have no Id, so they are matched by
                                        ' content. Carry-over columns 0, 1, 3 and 4 are compared
                                        ' with grid columns 1, 2, 4 and 5, and carry-over column 2
                                        ' is not compared. Only the first match is removed, so
                                        ' identical carry-over entries disappear one per deleted
                                        ' row.
                                        If TableCarryOverIncome.Rows(hh)(0) = GridView.Rows(h).Cells(1).Value And
                                            TableCarryOverIncome.Rows(hh)(1) = GridView.Rows(h).Cells(2).Value And
                                            TableCarryOverIncome.Rows(hh)(3) = GridView.Rows(h).Cells(4).Value And
                                            TableCarryOverIncome.Rows(hh)(4) = GridView.Rows(h).Cells(5).Value Then
                                            TableCarryOverIncome.Rows.RemoveAt(hh)
                                            Exit For
                                        End If
                                    Next
                                End If

                            ElseIf Table.TableName = "ExpFix" Then

                                ' Zeile aus Carry_Over_ExpFix herausloeschen
                                If TableCarryOverExpFix.Rows.Count > 0 Then
                                    For hh = 0 To TableCarryOverExpFix.Rows.Count - 1
                                        If TableCarryOverExpFix.Rows(hh)(0) = GridView.Rows(h).Cells(1).Value And
                                            TableCarryOverExpFix.Rows(hh)(1) = GridView.Rows(h).Cells(2).Value And
                                            TableCarryOverExpFix.Rows(hh)(3) = GridView.Rows(h).Cells(4).Value And
                                            TableCarryOverExpFix.Rows(hh)(4) = GridView.Rows(h).Cells(5).Value Then
                                            TableCarryOverExpFix.Rows.RemoveAt(hh)
                                            Exit For
                                        End If
                                    Next
                                End If

                            End If

                        End If
                    Next

                    ' Tabelle anzeigen
                    Call Show_Table(Table, TableView, GridView)

                    ' Reselects only when something was selected and rows remain after filtering.
                    If hNewSelRow > -1 And GridView.RowCount > 0 Then

                        ' Alle Zeilen abwählen
                        For h = 0 To GridView.RowCount - 1
                            GridView.Rows(h).Selected = False
                        Next

                        ' Neue Zeile und fokussieren
                        If hNewSelRow > 0 Then
                            If hNewSelRow <= (GridView.RowCount - 1) Then
                                GridView.Rows(hNewSelRow).Selected = True
                            Else
                                GridView.Rows(GridView.RowCount - 1).Selected = True
                            End If
                        Else
                            GridView.Rows(0).Selected = True
                        End If

                        GridView.CurrentCell = GridView.Item(1, GridView.SelectedRows(0).Index) ' (Cell, Row)

                    End If

                    ' Speichern-Button aktivieren: Dateneingabe
                    btnSave.Enabled = True
                    btnSave.BackgroundImage = My.Resources.save

                    ' Auswertung berechnen und anzeigen
                    If IsNothing(FormEvaluation) = False Then
                        FormEvaluation.Update_EvalData()
                        FormEvaluation.Draw_Chart()
                    End If

                End If

            End If

        End If

    End Sub

#End Region


#End Region

#End Region

End Class
