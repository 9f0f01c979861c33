Public Class frmCarryOverManage
    'This code run at import of the form
    Private Sub frmCarryOverManage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetLanguageCarryOverManage()
        'At default the Edit and Delete button are disabled
        btnEditIncome.Enabled = False
        btnEditIncome.BackgroundImage = My.Resources.edit_disabled
        btnDelIncome.Enabled = False
        btnDelIncome.BackgroundImage = My.Resources.delete_disabled
        btnEditExpFix.Enabled = False
        btnEditExpFix.BackgroundImage = My.Resources.edit_disabled
        btnDelExpFix.Enabled = False
        btnDelExpFix.BackgroundImage = My.Resources.delete_disabled
        'and the DataGridViews are filled with their date
        Show_Table_CarryOver(TableCarryOverIncome, TableCarryOverIncomeView, dgvIncome)
        Show_Table_CarryOver(TableCarryOverExpFix, TableCarryOverExpFixView, dgvExpFix)
        'The Edit and Delete button are getting enabled if there is any row in the DataGridView
        If dgvIncome.RowCount > 0 Then
            btnEditIncome.Enabled = True
            btnEditIncome.BackgroundImage = My.Resources.edit
            btnDelIncome.Enabled = True
            btnDelIncome.BackgroundImage = My.Resources.delete
        End If
        ' Each list decides its own buttons, so an empty income list does not affect the fixed
        ' expenses buttons.
        If dgvExpFix.RowCount > 0 Then
            btnEditExpFix.Enabled = True
            btnEditExpFix.BackgroundImage = My.Resources.edit
            btnDelExpFix.Enabled = True
            btnDelExpFix.BackgroundImage = My.Resources.delete
        End If
    End Sub
    'This code run if the ButtonEditIncome gets clicked
    Private Sub btnEditIncome_Click(sender As Object, e As EventArgs) Handles btnEditIncome.Click
        Change_Item_CarryOver(TableCarryOverIncome, TableCarryOverIncomeView, dgvIncome)
    End Sub
    'This code run if the ButtonDeleteIncome gets clicked
    Private Sub btnDelIncome_Click(sender As Object, e As EventArgs) Handles btnDelIncome.Click
        Remove_Items_From_Table_CarryOver(TableCarryOverIncome, TableCarryOverIncomeView, dgvIncome)
    End Sub
    'This code run if the ButtonEditExpFix gets clicked
    Private Sub btnEditExpFix_Click(sender As Object, e As EventArgs) Handles btnEditExpFix.Click
        Change_Item_CarryOver(TableCarryOverExpFix, TableCarryOverExpFixView, dgvExpFix)
    End Sub
    'This code run if the ButtonDeleteExpFix gets clicked
    Private Sub btnDelExpFix_Click(sender As Object, e As EventArgs) Handles btnDelExpFix.Click
        Remove_Items_From_Table_CarryOver(TableCarryOverExpFix, TableCarryOverExpFixView, dgvExpFix)
    End Sub
    'This code run if the DataGridViewIncome was double clicked
    Private Sub dgvIncome_DoubleClick(sender As Object, e As EventArgs) Handles dgvIncome.DoubleClick
        Change_Item_CarryOver(TableCarryOverIncome, TableCarryOverIncomeView, dgvIncome)
    End Sub
    'This code run if the DataGridViewExpFix was double clicked
    Private Sub dgvExpFix_DoubleClick(sender As Object, e As EventArgs) Handles dgvExpFix.DoubleClick
        Change_Item_CarryOver(TableCarryOverExpFix, TableCarryOverExpFixView, dgvExpFix)
    End Sub
    'This code run if the OK button was klicked
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
    'This sub set all visible text fields of frmCarryOverManage in the selected language. If a new 
    'language is added here the access is also required.
    Private Sub SetLanguageCarryOverManage()
        ' "Espanol" has no case here and gets the English form texts.
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Einnahmen und fixe Ausgaben verwalten..."
                Me.tabIncome.Text = "Einnahmen"
                Me.tabExpFix.Text = "Fixe Ausgaben"
            Case "English"
                Me.Text = "Manage income and fixed expenses..."
                Me.tabIncome.Text = "Income"
                Me.tabExpFix.Text = "Fixed expenses"
            Case Else
                Me.Text = "Manage income and fixed expenses..."
                Me.tabIncome.Text = "Income"
                Me.tabExpFix.Text = "Fixed expenses"
        End Select
    End Sub
    'This sub set the given view table to the given dataview. All needed columns get added and the 
    'date of the table will transfered without the primary key and the first column which is the detail.
    'The given table can also be empty.
    Private Sub Show_Table_CarryOver(Table As DataTable, ByRef TableView As DataTable, ByRef GridView As DataGridView)
        Dim i As Integer
        Dim dr As DataRow = Nothing
        'In the following select comand all needed columns of the table will be added.
        'The columntitles are switched by the selected language which are in scope with "Select Case".
        Select Case MainOptions.Language
            Case "Deutsch"
                TableView = New DataTable
                TableView.Columns.Add("Kategorie")
                TableView.Columns.Add("Unterkategorie")
                TableView.Columns.Add("Startdatum")
                TableView.Columns.Add("Betrag")
                TableView.Columns.Add("Wӓhrung")
                TableView.Columns.Add("Intervall")
            Case "English"
                TableView = New DataTable
                TableView.Columns.Add("Category")
                TableView.Columns.Add("Sub category")
                TableView.Columns.Add("Start date")
                TableView.Columns.Add("Amount")
                TableView.Columns.Add("Currency")
                TableView.Columns.Add("Interval")
            Case "Espanol"
                TableView = New DataTable
                TableView.Columns.Add("Categoría")
                TableView.Columns.Add("Sub categoría")
                TableView.Columns.Add("Fecha de comienzo")
                TableView.Columns.Add("Cantidad")
                TableView.Columns.Add("Divisa")
                TableView.Columns.Add("Intervalo")
            ' An unknown language gets German column titles here, while the form texts fall back
            ' to English.
            Case Else
                TableView = New DataTable
                TableView.Columns.Add("Kategorie")
                TableView.Columns.Add("Unterkategorie")
                TableView.Columns.Add("Startdatum")
                TableView.Columns.Add("Betrag")
                TableView.Columns.Add("Wӓhrung")
                TableView.Columns.Add("Intervall")
        End Select
        'Selected columns will be correctly set to the right datatype which are not text.
        TableView.Columns(2).DataType = GetType(Date)
        ' Column 2 holds dates and column 3 holds amounts as Single, so the grid sorts and formats
        ' them as values rather than text. Both types are set while the view table is still empty,
        ' because a DataTable does not allow a type change once the column holds data.
        TableView.Columns(3).DataType = GetType(System.Single)
        'If the given table has the value nothing stop processing the sub
        If Not IsNothing(Table) Then
            'If given table has no rows stop processing the sub
            If Table.Rows.Count > 0 Then
                'In case off any unforeseen errors users got the possibility to save their data or at least
                'screenshot before the programm strikes off and can save other tables before the programm 
                'closes completly.
                Try
                    Dim lastRow As Integer = Table.Rows.Count - 1
                    i = 0
                    'Adds all given rows inside the given table to the new view table.
                    Do While i <= lastRow
                        dr = TableView.NewRow
                        dr(0) = Table.Rows(i).Item(0)
                        dr(1) = Table.Rows(i).Item(1)
                        dr(2) = Table.Rows(i).Item(2)
                        dr(3) = Table.Rows(i).Item(3)
                        dr(4) = Table.Rows(i).Item(4)
                        ' The view shows the interval in the selected language, while the source
                        ' table keeps its stored value. Code that compares the two has to
                        ' translate first.
                        dr(5) = TranslateIntervalCarryOver(Table.Rows(i).Item(5))
                        TableView.Rows.Add(dr)
                        i = i + 1
                    Loop
                Catch ex As Exception
                    ' On an error, the rows copied so far stay in the view, and the grid below is
                    ' still bound to it.
                    MsgBox(ex.Message, , MsgTitle)
                End Try
            End If
        End If
        'Give the given datagridview the values of the view table.
        GridView.DataSource = TableView
        'Set the column width and format of the datagridview
        GridView.Columns.Item(2).Width = 85
        ' Amounts always show two decimals, for example 12.5 as "12.50".
        GridView.Columns.Item(3).DefaultCellStyle.Format = "0.00"
        GridView.Columns.Item(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridView.Columns.Item(3).Width = 60
        GridView.Columns.Item(4).Width = 60
    End Sub
    'Check how many rows of the gridview are selected and asking the user if they really want to delete
    'those row(s) from the list and if yes delete them.
    Private Sub Remove_Items_From_Table_CarryOver(ByRef Table As DataTable, ByRef TableView As DataTable, GridView As DataGridView)
        Dim i, y As Integer
        Dim iResult As MsgBoxResult = MsgBoxResult.No
        'The following code will be only processed if all essential preconditions are fulfilled
        If (GridView.RowCount > 0 And Not IsNothing(Table)) Then
            If GridView.SelectedRows.Count > 0 Then
                'The message to the user about the amount of the selected rows.
                'If one item is selected its different of more than one item is selected.
                Select Case MainOptions.Language
                    Case "Deutsch"
                        If GridView.SelectedRows.Count = 1 Then
                            iResult = MsgBox("Mӧchten Sie den selektierten Eintrag wirklich lӧschen?", MsgBoxStyle.YesNo, MsgTitle)
                        Else
                            iResult = MsgBox("Mӧchten Sie die selektierten Eintrӓge wirklich lӧschen?", MsgBoxStyle.YesNo, MsgTitle)
                        End If
                    Case "English"
                        iResult = MsgBox("Do you really want to delete the selected item(s)?", MsgBoxStyle.YesNo, MsgTitle)
                    Case "Espanol"
                        iResult = MsgBox("Realmente desea borrar el(los) elemento(s) seleccionado(s)?", MsgBoxStyle.YesNo, MsgTitle)
                    Case Else
                        If GridView.SelectedRows.Count = 1 Then
                            iResult = MsgBox("Mӧchten Sie den selektierten Eintrag wirklich lӧschen?", MsgBoxStyle.YesNo, MsgTitle)
                        Else
                            iResult = MsgBox("Mӧchten Sie die selektierten Eintrӓge wirklich lӧschen?", MsgBoxStyle.YesNo, MsgTitle)
                        End If
                End Select
                If iResult = MsgBoxResult.Yes Then
                    'If the user selects yes the selected rows will be deleted from the table and 
                    'the view table will be recreated by the given table.
                    For i = 0 To GridView.RowCount - 1
                        If GridView.Rows(i).Selected Then
                            For y = 0 To Table.Rows.Count - 1
                                ' A selected grid row is matched to the table by all six shown
                                ' values, with the stored interval translated the same way as the
                                ' grid shows it. Only the first equal table row is removed, so two
                                ' identical entries need two selected rows to remove both.
                                If Table.Rows(y).Item(0) = GridView.Rows(i).Cells(0).Value And
                                         Table.Rows(y).Item(1) = GridView.Rows(i).Cells(1).Value And
                                         Table.Rows(y).Item(2) = GridView.Rows(i).Cells(2).Value And
                                         Table.Rows(y).Item(3) = GridView.Rows(i).Cells(3).Value And
                                         Table.Rows(y).Item(4) = GridView.Rows(i).Cells(4).Value And
                                         TranslateIntervalCarryOver(Table.Rows(y).Item(5)) = GridView.Rows(i).Cells(5).Value Then
                                    ' Leaving the inner loop right after RemoveAt keeps y from
                                    ' running past the shortened row list.
                                    Table.Rows.RemoveAt(y)
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                    ' The view is rebuilt once, after all removals. TableView is ByRef, so the
                    ' caller's view variable then holds the new table.
                    Show_Table_CarryOver(Table, TableView, GridView)
                End If
            End If
        End If
    End Sub
    'This sub checks if at least one row of the given datagridview is selected and bring them into the
    'edit window.
    Private Sub Change_Item_CarryOver(ByRef Table As DataTable, ByRef TableView As DataTable, GridView As DataGridView)
        Dim frmCarryOverEdit = New frmCarryOverEdit
        Dim i, y As Integer
        Dim itemOriginal As Integer = 0
        Dim selectedRow As Integer = 0
        'The following code will be only processed if all essential preconditions are fulfilled
        If (GridView.RowCount > 0 And Not IsNothing(Table)) Then
            If GridView.SelectedRows.Count > 0 Then
                'Searches inside the given datagridview for the firs row which is selected and puts the 
                'current row inside the given table to the edit form.
                For i = 0 To GridView.RowCount - 1
                    If GridView.Rows(i).Selected Then
                        selectedRow = i
                        For y = 0 To Table.Rows.Count - 1
                            ' This match uses all six shown values, with the stored interval
                            ' translated the same way as the grid shows it. The first table row
                            ' that is equal in these wins.
                            If Table.Rows(y).Item(0) = CStr(GridView.Rows(i).Cells(0).Value) And
                                         Table.Rows(y).Item(1) = CStr(GridView.Rows(i).Cells(1).Value) And
                                         Table.Rows(y).Item(2) = CDate(GridView.Rows(i).Cells(2).Value) And
                                         Table.Rows(y).Item(3) = CSng(GridView.Rows(i).Cells(3).Value) And
                                         Table.Rows(y).Item(4) = CStr(GridView.Rows(i).Cells(4).Value) And
                                         TranslateIntervalCarryOver(Table.Rows(y).Item(5)) = CStr(GridView.Rows(i).Cells(5).Value) Then
                                itemOriginal = y
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
                'The new values of the selected row will be used for the process of opening the edit
                'form to make it easy for the user to see which row has been selected.
                If CType(Table.Rows(itemOriginal).Item(0), String) <> "" Then
                    frmCarryOverEdit.ItemName = CType(Table.Rows(itemOriginal).Item(0), String)
                    If CType(Table.Rows(itemOriginal).Item(1), String) <> "" Then
                        frmCarryOverEdit.ItemName = frmCarryOverEdit.ItemName & " - " & CType(Table.Rows(itemOriginal).Item(1), String)
                    End If
                Else
                    If CType(Table.Rows(itemOriginal).Item(1), String) <> "" Then
                        frmCarryOverEdit.ItemName = CType(Table.Rows(itemOriginal).Item(1), String)
                    End If
                End If
                ' A single table row feeds the edit form. The name is "Category - Subcategory"
                ' when both are set, for example "Salary - Bonus", only the part that is set when
                ' one is empty, and left unset when both are empty.
                frmCarryOverEdit.ItemDate = CType(Table.Rows(itemOriginal).Item(2), Date)
                frmCarryOverEdit.ItemAmount = CType(Table.Rows(itemOriginal).Item(3), Single)
                frmCarryOverEdit.ItemAmountEnabled = True
                frmCarryOverEdit.ItemCurr = CType(Table.Rows(itemOriginal).Item(4), String)
                frmCarryOverEdit.ItemInterval = CType(Table.Rows(itemOriginal).Item(5), String)
                'Open the edit form.
                frmCarryOverEdit.ShowDialog()
                'If the amount changed the date will be set to today otherwise the calculation will
                'be off.
                If frmCarryOverEdit.ItemAmount <> Table.Rows(itemOriginal).Item(3) Then
                    ' This runs before the new amount is written back, because the comparison
                    ' needs the old stored amount. A changed amount moves the start date to today,
                    ' and the interval calculation starts again from there.
                    Table.Rows(itemOriginal).Item(2) = Today()
                End If
                'Gives the edited values back to the original table.
                Table.Rows(itemOriginal).Item(3) = frmCarryOverEdit.ItemAmount
                ' Only the amount and the interval go back to the table. Category, subcategory,
                ' start date (apart from the reset above) and currency stay as they were.
                Table.Rows(itemOriginal).Item(5) = frmCarryOverEdit.ItemInterval

                Show_Table_CarryOver(Table, TableView, GridView)
                'Selects the original selected row
                For i = 0 To GridView.RowCount - 1
                    ' Binding a new data source selects a row by default, so every selection is
                    ' cleared first and only the edited row stays selected.
                    GridView.Rows.Item(i).Selected = False
                Next
                ' selectedRow is still valid after the rebuild. Editing neither adds nor removes
                ' rows, and the view is filled in table order.
                GridView.Rows.Item(selectedRow).Selected = True
            End If
        End If
        frmCarryOverEdit.Dispose()
    End Sub
End Class
