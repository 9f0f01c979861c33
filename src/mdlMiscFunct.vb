' Shared helpers for filtering, converting and summing tables of dated amounts, plus drawing,
' path, text and UI utilities. Entry tables are read by position: the ID is in column 0, then
' category, subcategory, date, amount and currency in columns 1 to 5. Update_Evaluation_Data
' builds a date-filtered view with monthly and per-category results, and Update_Development_Data
' buckets a view of that layout by day, week or month. Both convert amounts through the shared
' Currencies list against MainOptions.DefCurr and use -1 to mark a failed conversion. Display
' headers, interval names and month or day abbreviations are picked by MainOptions.Language.
Imports System.Globalization
Imports System.Windows.Forms

Module mdlMiscFunct

    ''' <summary>
    ''' Replaces the caller's Table2 with a copy of Table1 named TableName. Clone brings over the
    ''' column schema without rows, so rows are then copied value by value by column index; this
    ''' works because the clone keeps Table1's column order. Table1 is only read. When Table1 has no
    ''' columns, the caller gets Nothing rather than an empty table.
    ''' </summary>
    Public Sub Swap_Table(ByVal Table1 As DataTable, _
                          ByRef Table2 As DataTable, ByVal TableName As String)

        'Declaration
        Dim i, j As Integer
        Dim NewRow As DataRow

        'Implement

        'Check if Table1 is empty
        If Table1.Columns.Count > 0 Then
            'Table is filled

            Table2 = Nothing
            'Set up new table
            Table2 = New DataTable(TableName)

            'Import column names from Table1 to Table2
            Table2 = Table1.Clone()
            ' Clone carries Table1's own name, so the requested name has to be set after cloning.
            Table2.TableName = TableName

            'Import data from Table1 to Table2
            If Table1.Rows.Count > 0 Then
                ' Each source row is copied into a fresh row of Table2 instead of adding the
                ' source DataRow itself, because a DataRow belongs to one table and cannot be
                ' added to another.
                For i = 0 To (Table1.Rows.Count - 1)
                    NewRow = Table2.NewRow
                    ' Values are matched by position, so the copy stays correct only while both
                    ' tables share the same column order.
                    For j = 0 To (Table1.Columns.Count - 1)
                        'Transfer value
                        NewRow.Item(j) = Table1.Rows(i).Item(j)
                    Next
                    'Add row to table
                    Table2.Rows.Add(NewRow)

                Next
            End If
        Else
            'Table1 is empty
            Table2 = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Returns the text after the last backslash or slash. Example: for "C:\a\b.txt" (10 characters)
    ''' the loop counts back from position 9 to the backslash at 5. That gives 5, so Right returns
    ''' "b.txt". Text with no backslash comes back whole, and an empty path gives Nothing.
    ''' </summary>
    Public Function GetFileNameFromPath(ByVal FilePath As String) As String

        'Declaration
        Dim i As Integer
        Dim CounterEntries As Integer = 1

        'implement

        'Set function to Null
        GetFileNameFromPath = Nothing

        'Check if Filepath is not empty
        If FilePath <> "" Then
            ' A slash separates folders as well (paths from the file dialogs under Mono).
            FilePath = Replace(FilePath, "/", "\")

            ' InStr is 1-based and returns 0 only when no backslash is present; because slashes
            ' were turned into backslashes just before, this also covers paths written with
            ' slashes.
            If InStr(FilePath, "\") = 0 Then
                'The string which should be split has no backslashes, i.e., only contains the file name.
                GetFileNameFromPath = FilePath
            Else

                'Find out how many entries between "\" and the end of the string
                For i = Len(FilePath) - 1 To 1 Step -1
                    If Mid(FilePath, i, 1) <> "\" Then
                        CounterEntries += 1
                    Else
                        Exit For
                    End If
                Next i

                If CounterEntries > 0 Then

                    'Extract File Name
                    GetFileNameFromPath = Right(FilePath, CounterEntries)

                Else
                    'No file name

                End If

            End If

        End If


    End Function

    ''' <summary>
    ''' Returns the folder part of FilePath by cutting the file name and one separator from the end.
    ''' Example: for "C:\a\b.txt" the file name is "b.txt" (5 characters), so Remove starts at 10 -
    ''' 5 - 1 = 4 and leaves "C:\a". The cut works by length only, so the result keeps the
    ''' separators of the input as given. The path needs at least one separator for the start index
    ''' to be zero or more; an empty path gives Nothing.
    ''' </summary>
    Public Function GetDirectoryNameFromPath(ByVal FilePath As String) As String

        'Declaration
        Dim FileName As String = ""

        'Implement

        'Set function to null
        GetDirectoryNameFromPath = Nothing

        'Check if file path is not empty
        If FilePath <> "" Then

            'Extract File Name
            FileName = GetFileNameFromPath(FilePath)
            'Extract Directory Path
            GetDirectoryNameFromPath = FilePath.Remove(FilePath.Length - FileName.Length - 1)


        End If

    End Function

    ''' <summary>
    ''' Builds a fresh TableView holding only the rows of Table whose date in column 3 lies between
    ''' StartDate and EndDate, both ends included. With TransferID set, all six source columns are
    ''' copied, including the ID in column 0. Without it, the ID is dropped and columns 1 to 5 move
    ''' down by one. The caller's TableView is always replaced, so a Nothing or empty Table yields a
    ''' table with headers and no rows.
    ''' </summary>
    Public Sub Transfer_Table_To_TableView(ByVal Table As DataTable, _
                                            ByRef TableView As DataTable, _
                                            ByVal StartDate As Date, ByVal EndDate As Date, ByVal TransferID As Boolean)
        'Declaration
        Dim i As Integer
        Dim FillRow As DataRow
        Dim Currencyfactor As Single = 0

        'Implement
        TableView = New DataTable

        ' The ID column must be added before the language-specific ones, because every later index
        ' in this method assumes it sits at position 0 when TransferID is set.
        If TransferID = True Then
            TableView.Columns.Add("ID")
        End If

        ' Only the header names depend on the language; the column order is the same in every
        ' branch, so code that reads these tables by index works for all languages.
        Select Case MainOptions.Language
            Case "Deutsch"
                'Set up column names
                TableView.Columns.Add("Kategorie")
                TableView.Columns.Add("Unterkategorie")
                TableView.Columns.Add("Datum")
                TableView.Columns.Add("Betrag")
                TableView.Columns.Add("Wӓhrung")
            Case "English"
                'Set up column names
                TableView.Columns.Add("Category")
                TableView.Columns.Add("Sub category")
                TableView.Columns.Add("Date")
                TableView.Columns.Add("Amount")
                TableView.Columns.Add("Currency")
            Case "Espanol"
                'Set up column names
                TableView.Columns.Add("Categoría")
                TableView.Columns.Add("Sub categoría")
                TableView.Columns.Add("Fecha")
                TableView.Columns.Add("Cantidad")
                TableView.Columns.Add("Divisa")
            ' An unrecognised language gets the English headers here.
            Case Else
                TableView.Columns.Add("Category")
                TableView.Columns.Add("Sub category")
                TableView.Columns.Add("Date")
                TableView.Columns.Add("Amount")
                TableView.Columns.Add("Currency")
        End Select

        'Change data type for columns "Datum" and "Betrag" to allow sorting
        If TransferID = True Then
            ' Typing the date and amount columns makes a bound grid sort them chronologically and
            ' numerically; as plain text, "10" would sort before "9". The indices shift by one
            ' depending on whether the ID column exists.
            TableView.Columns.Item(3).DataType = GetType(Date)
            TableView.Columns.Item(4).DataType = GetType(Single)
        Else
            TableView.Columns.Item(2).DataType = GetType(Date)
            TableView.Columns.Item(3).DataType = GetType(Single)
        End If

        'Copy data of table to table view.
        If IsNothing(Table) = False Then

            If Table.Rows.Count > 0 Then
                Try
                    For i = 0 To (Table.Rows.Count - 1)
                        ' The comparison is late-bound on the cell object, so column 3 must hold
                        ' something comparable to a Date; both bounds are inclusive, so an entry
                        ' dated exactly EndDate is kept.
                        If (Table.Rows(i).Item(3) >= StartDate) And _
                            (Table.Rows(i).Item(3) <= EndDate) Then

                            'Add new row
                            FillRow = TableView.NewRow()

                            ' Cells are copied position for position: the source order is ID,
                            ' category, subcategory, date, amount, currency.
                            If TransferID = True Then
                                FillRow(0) = Table.Rows(i).Item(0)
                                FillRow(1) = Table.Rows(i).Item(1)
                                FillRow(2) = Table.Rows(i).Item(2)
                                FillRow(3) = Table.Rows(i).Item(3)
                                FillRow(4) = Table.Rows(i).Item(4)
                                FillRow(5) = Table.Rows(i).Item(5)
                            Else
                                ' Without the ID column, each target index is one less than its
                                ' source index.
                                FillRow(0) = Table.Rows(i).Item(1)
                                FillRow(1) = Table.Rows(i).Item(2)
                                FillRow(2) = Table.Rows(i).Item(3)
                                FillRow(3) = Table.Rows(i).Item(4)
                                FillRow(4) = Table.Rows(i).Item(5)

                            End If

                            TableView.Rows.Add(FillRow)

                        End If

                    Next i


                Catch ex As Exception
                    ' Any failure, such as a value that cannot be compared or stored in the typed
                    ' date or amount column, stops the copy for the remaining rows. The rows
                    ' already added stay in TableView, and the message is shown under MsgTitle.
                    MsgBox(ex.Message, , MsgTitle)
                End Try

            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills ListFiles with the full paths of the files in DirectoryName that match the extension,
    ''' using the Visual Basic Dir function. The first call with a pattern starts the search, and
    ''' each later Dir() without arguments returns the next match until it returns an empty string.
    ''' Example: DirectoryName "C:\data" and FileExtension "csv" search "C:\data\*.csv", and a match
    ''' "x.csv" becomes "C:\data\x.csv". ListFiles stays Nothing when nothing matches, and errors
    ''' are swallowed, leaving whatever was collected.
    ''' </summary>
    Public Sub Find_FilesInDirectory(ByRef ListFiles() As String, ByVal DirectoryName As String, ByVal FileExtension As String)

        'Declaration
        Dim FileName As String = ""

        'Implement

        ListFiles = Nothing

        Try
            ' Dir keeps its search state globally between calls, so another Dir search started
            ' while this loop runs would make the following Dir() calls continue that other
            ' search.
            FileName = Dir(DirectoryName & "\" & "*." & FileExtension)

            'Check if there is at least one file in the folder
            If FileName <> "" Then

                ReDim ListFiles(0)
                ListFiles(0) = DirectoryName & "\" & FileName
            End If

            ' The array grows by one slot per further match with ReDim Preserve, so the list keeps
            ' the order in which Dir returns the names.
            Do
                'Next File
                FileName = Dir()

                If FileName = "" Then Exit Do

                ReDim Preserve ListFiles(UBound(ListFiles) + 1)
                ListFiles(UBound(ListFiles)) = DirectoryName & "\" & FileName

            Loop

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Grows or shrinks a square button around its centre when MainOptions.AnimateButtons is on,
    ''' and does nothing when it is off. Example: with BtnSizeBig 60 and BtnSizeSmall 50, the button
    ''' moves 5 pixels left and up while growing to 60, and 5 back while shrinking to 50. Any
    ''' direction other than "bigger" shrinks. Position changes are relative, so calls must
    ''' alternate; two "bigger" calls in a row move the button 10 pixels while its size stays 60.
    ''' </summary>
    Public Sub SetButtonSize(ByRef btnMenuButton As Button, ByVal direction As String, ByVal BtnSizeBig As Single, ByVal BtnSizeSmall As Single)

        'Check is animation is toggled on or off
        If MainOptions.AnimateButtons = True Then
            'Animation is toggled on

            If direction = "bigger" Then
                'Change Button size to bigger size
                btnMenuButton.Left = btnMenuButton.Left - (BtnSizeBig - BtnSizeSmall) / 2
                btnMenuButton.Top = btnMenuButton.Top - (BtnSizeBig - BtnSizeSmall) / 2
                btnMenuButton.Width = BtnSizeBig
                btnMenuButton.Height = BtnSizeBig

            Else
                'Change Button size to original smaller size
                btnMenuButton.Left = btnMenuButton.Left + (BtnSizeBig - BtnSizeSmall) / 2
                btnMenuButton.Top = btnMenuButton.Top + (BtnSizeBig - BtnSizeSmall) / 2
                btnMenuButton.Width = BtnSizeSmall
                btnMenuButton.Height = BtnSizeSmall

            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds all evaluation results for the StartDate to EndDate range from Table: the filtered
    ''' TableView, the per-month sums in TableMonthlyDistr, the per-category arrays, and the total
    ''' EvalSum with its label. The order matters. The old category names and show flags are saved
    ''' before the arrays are cleared. TableView is filled before the monthly and category steps
    ''' read it, and the total is computed last from the same view. Every ByRef table and array is
    ''' replaced rather than edited in place.
    ''' </summary>
    Public Sub Update_Evaluation_Data(ByRef Table As DataTable, _
                                        ByRef TableView As DataTable, _
                                        ByRef TableMonthlyDistr As DataTable, _
                                        ByRef EvalSum As Single, ByRef LabelSum As Label, _
                                        ByRef SumCategName() As String, _
                                        ByRef SumCategAmount() As Single, _
                                        ByRef SumCategShow() As Boolean, _
                                        ByVal StartDate As Date, ByVal EndDate As Date)

        'Declaration
        Dim ShowRow As DataRow = Nothing
        Dim i, j As Integer
        Dim CounterRowFound As Integer = 0
        Dim RowFound As Integer = -1
        Dim Currfactor As Single = 0
        Dim AmountEuro As Single = 0
        Dim SumCategNameTemp() As String = Nothing
        Dim SumCategShowTemp() As Boolean = Nothing
        ' Set when the category list differs from the saved one; it decides whether the saved show
        ' flags can be reused.
        Dim SumCategHasChanged As Boolean = False

        'Implement

        'Back up values of SumCategName and SumCategShow
        If Not IsNothing(SumCategName) And Not IsNothing(SumCategShow) Then

            ' A saved copy is taken only when both arrays have the same bounds and at least two
            ' entries. With a single entry the temporary arrays stay Nothing, and every category
            ' is shown again afterwards.
            If UBound(SumCategName) > 0 And (UBound(SumCategName) = UBound(SumCategShow)) Then

                ' Copying element by element keeps the saved values after the caller's arrays are
                ' set to Nothing further down.
                For i = 0 To UBound(SumCategName)
                    ReDim Preserve SumCategNameTemp(i)
                    ReDim Preserve SumCategShowTemp(i)
                    SumCategNameTemp(i) = SumCategName(i)
                    SumCategShowTemp(i) = SumCategShow(i)
                Next i

            End If

        End If

        'Initialize table
        TableView = New DataTable()

        'Set up column names
        Select Case MainOptions.Language
            Case "Deutsch"
                TableView.Columns.Add("ID")
                TableView.Columns.Add("Kategorie")
                TableView.Columns.Add("Unterkategorie")
                TableView.Columns.Add("Datum")
                TableView.Columns.Add("Betrag")
                TableView.Columns.Add("Wӓhrung")
            Case "English"
                TableView.Columns.Add("ID")
                TableView.Columns.Add("Category")
                TableView.Columns.Add("Sub category")
                TableView.Columns.Add("Date")
                TableView.Columns.Add("Amount")
                TableView.Columns.Add("Currency")
            Case "Espanol"
                TableView.Columns.Add("ID")
                TableView.Columns.Add("Categoría")
                TableView.Columns.Add("Sub categoría")
                TableView.Columns.Add("Fecha")
                TableView.Columns.Add("Cantidad")
                TableView.Columns.Add("Divisa")
            ' An unrecognised language gets the German headers here.
            Case Else
                TableView.Columns.Add("ID")
                TableView.Columns.Add("Kategorie")
                TableView.Columns.Add("Unterkategorie")
                TableView.Columns.Add("Datum")
                TableView.Columns.Add("Betrag")
                TableView.Columns.Add("Wӓhrung")
        End Select

        'Change data type for columns "Datum" and "Betrag" to allow sorting
        TableView.Columns.Item(3).DataType = GetType(Date)
        TableView.Columns.Item(4).DataType = GetType(Single)

        'Copy data of table to new datagridview. 
        'Only copy entries with dates between StartDate und EndDate
        If IsNothing(Table) = False Then

            If Table.Rows.Count > 0 Then
                Try
                    For i = 0 To (Table.Rows.Count - 1)
                        ' Rows outside the range are skipped; an entry dated exactly StartDate or
                        ' EndDate is included.
                        If (Table.Rows(i).Item(3) >= StartDate) And _
                            (Table.Rows(i).Item(3) <= EndDate) Then

                            'Add new row
                            ShowRow = TableView.NewRow()

                            ' All six columns are copied unchanged, so TableView keeps the source
                            ' layout with the ID in column 0, which the later steps and
                            ' Update_Development_Data index into.
                            ShowRow(0) = Table.Rows(i).Item(0)
                            ShowRow(1) = Table.Rows(i).Item(1)
                            ShowRow(2) = Table.Rows(i).Item(2)
                            ShowRow(3) = Table.Rows(i).Item(3)
                            ShowRow(4) = Table.Rows(i).Item(4)
                            ShowRow(5) = Table.Rows(i).Item(5)


                            TableView.Rows.Add(ShowRow)

                        End If

                    Next i

                Catch ex As Exception
                    ' A failing row stops the copy. The rows added before it remain, and the
                    ' monthly, category and total steps below still run on that partial view.
                    MsgBox(ex.Message, , MsgTitle)
                End Try
            End If
        End If

        'Update monthly distribution of expenses
        TableMonthlyDistr = New DataTable
        ' The monthly table has fixed Month, Year and Sum columns typed integer, integer and
        ' single, independent of the language, so the sums can be read back by position.
        TableMonthlyDistr.Columns.Add("Month")
        TableMonthlyDistr.Columns.Add("Year")
        TableMonthlyDistr.Columns.Add("Sum")
        TableMonthlyDistr.Columns.Item(0).DataType = GetType(Integer)
        TableMonthlyDistr.Columns.Item(1).DataType = GetType(Integer)
        TableMonthlyDistr.Columns.Item(2).DataType = GetType(Single)

        ' Each visible row is converted and then either added to its existing month-and-year row
        ' or starts a new one. Month rows keep the order of first appearance and are not sorted by
        ' date.
        If TableView.Rows.Count > 0 Then

            For i = 0 To (TableView.Rows.Count - 1)

                'Convert amount from selected currency into default currency
                Currfactor = 0
                ' Currencies is searched linearly for the row's currency name from column 5, and
                ' the first match wins. A missing list or an unknown name leaves the factor at 0.
                If IsNothing(Currencies) = False Then
                    For j = 0 To UBound(Currencies)

                        If Currencies(j).Name = TableView.Rows(i).Item(5) Then

                            ' The factor relates the row's currency to the default currency.
                            ' Example: a factor of 2 for the row's currency and 1 for the default
                            ' gives 2, so an amount of 10 counts as 20.
                            Currfactor = Currencies(j).Factor / MainOptions.DefCurr.Factor
                            Exit For
                        End If

                    Next j
                End If

                ' Currfactor is reset to 0 for every row, so 0 here means that no currency matched
                ' or that the matched factor was itself 0.
                If Currfactor = 0 Then
                    'If there was any error in the conversion rate the result will be a negative value
                    AmountEuro = -1
                Else
                    ' Cell values are late-bound objects and the product is stored in a Single, so
                    ' converted amounts carry single precision.
                    AmountEuro = TableView.Rows(i).Item(4) * Currfactor
                End If


                ' With no month rows yet, the search is skipped and the row always starts a new
                ' month entry.
                If TableMonthlyDistr.Rows.Count > 0 Then

                    'Check if dataset for this month has already been created in table "TableMonthlyDistr"
                    RowFound = -1
                    ' Month and year are both compared, so the same month in two different years
                    ' yields two rows.
                    For j = 0 To (TableMonthlyDistr.Rows.Count - 1)
                        If (TableMonthlyDistr.Rows(j).Item(0) = CDate(TableView.Rows(i).Item(3)).Month) And _
                            (TableMonthlyDistr.Rows(j).Item(1) = CDate(TableView.Rows(i).Item(3)).Year) Then
                            RowFound = j
                            Exit For
                        End If
                    Next j

                    If RowFound > -1 Then
                        'Dataset for current month/year has already been created.
                        'Need to update the expense for current month/year 
                        If AmountEuro = -1 Then
                            ' A failed conversion overwrites the month's sum with -1. Later
                            ' amounts for the same month leave that -1 in place.
                            TableMonthlyDistr.Rows(RowFound).Item(2) = -1
                        ElseIf TableMonthlyDistr.Rows(RowFound).Item(2) <> -1 Then
                            ' Adding only while the stored sum is not -1 keeps a month already
                            ' marked as failed from turning back into a number.
                            TableMonthlyDistr.Rows(RowFound).Item(2) = TableMonthlyDistr.Rows(RowFound).Item(2) + AmountEuro
                        End If

                    Else
                        'No dataset for current month/year has yet been created.
                        'Need to crate new dataset for current month/year
                        ShowRow = TableMonthlyDistr.NewRow()
                        ' A new month row takes the converted amount as its starting sum, so a
                        ' first row that failed to convert starts the month at -1.
                        ShowRow(0) = CDate(TableView.Rows(i).Item(3)).Month
                        ShowRow(1) = CDate(TableView.Rows(i).Item(3)).Year
                        ShowRow(2) = AmountEuro

                        'Add row to table
                        TableMonthlyDistr.Rows.Add(ShowRow)

                    End If

                Else
                    'No dataset for current month/year has yet been created.
                    'Need to crate new dataset for current month/year
                    ShowRow = TableMonthlyDistr.NewRow()
                    ' Same as the branch above, for the very first row when the monthly table is
                    ' still empty.
                    ShowRow(0) = CDate(TableView.Rows(i).Item(3)).Month
                    ShowRow(1) = CDate(TableView.Rows(i).Item(3)).Year
                    ShowRow(2) = AmountEuro

                    'Add row to table
                    TableMonthlyDistr.Rows.Add(ShowRow)

                End If
            Next i

        End If


        'Update categories: 
        'Store strings and statuses of SumCategName() and SumCategShow() (before recalculation) for later comparison
        SumCategName = Nothing
        ' The three arrays are cleared together, so a view with no rows leaves all of them Nothing
        ' for the caller.
        SumCategAmount = Nothing
        SumCategShow = Nothing


        If TableView.Rows.Count > 0 Then
            ' Each array gets a single slot before the grouping call fills the names and amounts;
            ' SumCategShow is sized separately below to match the names.
            ReDim SumCategName(0)
            ReDim SumCategAmount(0)
            ReDim SumCategShow(0)

            'Groups amounts according to categories 
            Gruppiere_Kategorien_Prozent(TableView, SumCategName, SumCategAmount, StartDate, EndDate, False)

            If Not IsNothing(SumCategName) Then

                ' Names count as changed unless the new list has at least two entries, the same
                ' length as before and the same name at every position. Example: saved [Food,
                ' Rent] and new [Food, Rent] keep the flags, while a new [Food, Rent, Travel] or
                ' [Rent, Food] resets them all to True.
                If Not IsNothing(SumCategNameTemp) Then
                    'If program is started for the first time then SumCatNameTemp is still nothing
                    If UBound(SumCategName) > 0 And (UBound(SumCategName) = UBound(SumCategNameTemp)) Then
                        'Check if the current category names differ from those before
                        For i = 0 To (UBound(SumCategName))

                            'Compare whether new category is identical to the previous one
                            If SumCategNameTemp(i) <> SumCategName(i) Then
                                'If new category differs from the previous one exit loop
                                SumCategHasChanged = True
                                Exit For
                            End If
                        Next i

                    Else
                        'positions do not match
                        SumCategHasChanged = True
                    End If

                End If

                ' Every category is shown whenever the old flags cannot be matched position by
                ' position to the new names, including the first run, when nothing was saved.
                If SumCategHasChanged = True Or IsNothing(SumCategShowTemp) Then
                    'If size of SumCategName differs from previous evaluation, and change all entries of SumCategShow to True; 
                    For i = 0 To UBound(SumCategName)
                        ReDim Preserve SumCategShow(i)
                        SumCategShow(i) = True
                    Next i
                Else
                    'In SumCategShowTemp check status of show/hide for each category
                    For i = 0 To UBound(SumCategName)
                        ReDim Preserve SumCategShow(i)
                        ' Flags are copied by index, which is valid only because the names were
                        ' checked to be identical at each index.
                        SumCategShow(i) = SumCategShowTemp(i)
                    Next i
                End If

            End If
        End If

        'Sum up total expenses
        GesamtSumme(TableView, EvalSum)

        ' The total is shown with two decimals, for example 12.5 as "12.50", and the decimal
        ' separator follows the current culture. A value of -1 or below gets an error word
        ' instead.
        If EvalSum > -1 Then
            LabelSum.Text = Format(EvalSum, "0.00")
        Else
            'There was an error in the calculation
            Select Case MainOptions.Language
                ' An unrecognised language falls back to the German error word.
                Case "Deutsch"
                    LabelSum.Text = "Fehler"
                Case "English"
                    LabelSum.Text = "Error"
                Case "Espanol"
                    LabelSum.Text = "Error"
                Case Else
                    LabelSum.Text = "Fehler"
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Builds one table per category in SumExpName, each listing summed amounts per time bucket
    ''' between StartDate and EndDate. The bucket size comes from the counts filled by
    ''' Determine_NumMonth_NumWeeks_NumDays: single days when NumDay is from 2 to 36, weeks ending
    ''' on Sunday when NumDay exceeds 36 and NumMonth is at most 3, and calendar months otherwise.
    ''' TableView must have category in column 1, date in 3, amount in 4 and currency in 5. Nothing
    ''' changes when SumExpName is Nothing.
    ''' </summary>
    Public Sub Update_Development_Data(ByVal TableView As DataTable, ByRef TableDevelopment() As DataTable, _
                                       ByVal SumExpName() As String, ByVal StartDate As Date, ByVal EndDate As Date)

        'Declaration

        Dim GregCal As New GregorianCalendar
        ' TempStartDate and Tempenddate bound the current bucket, and both ends are inclusive in
        ' the row filter below.
        Dim TempStartDate, Tempenddate As Date
        Dim NumMonth, NumWeek, NumDay As Integer

        Dim i, j, k As Integer
        Dim AmountSum As Single = 0
        Dim Currfactor As Single = 0
        Dim NewDataRow As DataRow = Nothing

        'Implement

        'Update Plot Development - Table 1 --------------------

        If IsNothing(SumExpName) = False Then

            ' The old array is dropped and grown again with ReDim Preserve one table per category,
            ' so TableDevelopment(j) always belongs to SumExpName(j).
            TableDevelopment = Nothing

            'Need to create table for belonging to each expense category
            Determine_NumMonth_NumWeeks_NumDays(StartDate, EndDate, NumMonth, NumWeek, NumDay)

            ' Categories are handled one after another, and each walks the same buckets over the
            ' same date range.
            For j = 0 To UBound(SumExpName)

                'Initialize table
                ReDim Preserve TableDevelopment(j)
                ' Each category's table has a Date label column and an Amount column; when
                ' TableView is Nothing or empty, it stays without rows.
                TableDevelopment(j) = New DataTable()

                'Set up column names
                TableDevelopment(j).Columns.Add("Date")
                TableDevelopment(j).Columns.Add("Amount")

                'Copy data of table to new datagridview. 
                If IsNothing(TableView) = False Then

                    If TableView.Rows.Count > 0 Then
                        'StartDate needs to be set to the first day of the month for all data.
                        'Set up datasets for each month
                        TempStartDate = StartDate
                        ' The first bucket starts at StartDate itself, not at the start of its
                        ' week or month; only its end is aligned.
                        Tempenddate = StartDate

                        'determine Enddate for first time interval
                        If NumDay > 1 And NumDay <= 36 Then
                            'set Enddate to the same day
                            Tempenddate = TempStartDate
                        ElseIf NumDay > 36 And NumMonth <= 3 Then
                            'determine Enddate for the first week
                            'Enddate needs to be the sunday. DayOfWeek =0 ... Sunday
                            If GregCal.GetDayOfWeek(TempStartDate) > 0 Then
                                ' GetDayOfWeek counts Sunday as 0, so adding 7 minus the weekday
                                ' reaches the next Sunday. Example: a Wednesday (3) plus 4 days
                                ' ends the first week on Sunday. A start on Sunday keeps the end
                                ' equal to the start, which gives a one-day first bucket.
                                Tempenddate = GregCal.AddDays(TempStartDate, 7 - GregCal.GetDayOfWeek(TempStartDate))
                            End If


                        Else
                            'Enddate should be the last day of the month
                            Tempenddate = New Date(TempStartDate.Year, TempStartDate.Month, GregCal.GetDaysInMonth(TempStartDate.Year, TempStartDate.Month))
                        End If

                        'Determine Sum for the current category per month
                        Do
                            ' The sum restarts for each bucket, and every row of TableView is
                            ' scanned again for each bucket and category.
                            AmountSum = 0

                            'Calculate amounts in default currency
                            'Determine sum
                            For i = 0 To (TableView.Rows.Count - 1)

                                'Only sum up data if within daterange of the specific month
                                If (TableView.Rows(i).Item(1) = SumExpName(j)) And _
                                    (CDate(TableView.Rows(i).Item(3)) >= TempStartDate) And _
                                    (CDate(TableView.Rows(i).Item(3)) <= Tempenddate) Then

                                    'Convert amount from selected currency into default currency
                                    Currfactor = 0
                                    ' The conversion works as in Update_Evaluation_Data: the row's
                                    ' currency factor divided by the default currency's factor,
                                    ' left at 0 when no currency matches.
                                    If IsNothing(Currencies) = False Then
                                        For k = 0 To UBound(Currencies)

                                            If Currencies(k).Name = TableView.Rows(i).Item(5) Then


                                                Currfactor = Currencies(k).Factor / MainOptions.DefCurr.Factor
                                                Exit For
                                            End If

                                        Next k
                                    End If

                                    If Currfactor = 0 Then
                                        'Quit Calculation if there was an error in the exchange rate
                                        AmountSum = -1
                                        ' One unconvertible row marks the whole bucket as -1 and
                                        ' skips the rest of that bucket's rows.
                                        Exit For
                                    Else
                                        ' Example: an amount of 10 in a currency with factor 2,
                                        ' against a default factor of 1, adds 20 to the bucket.
                                        AmountSum = AmountSum + TableView.Rows(i).Item(4) * Currfactor
                                    End If



                                End If
                            Next i

                            ' One row is written per bucket even when nothing fell into it, so
                            ' empty periods show as 0. The label is the day and weekday numbers
                            ' joined by a dash (a Wednesday the 5th gives "5-3"), or "W " plus the
                            ' week of the year counted with Monday-first, four-day-week rules, or
                            ' the month number 1 to 12.
                            NewDataRow = TableDevelopment(j).NewRow()
                            'set day

                            If NumDay > 1 And NumDay <= 36 Then
                                'Write day and weekday into NewDataRow
                                NewDataRow(0) = TempStartDate.Day & "-" & TempStartDate.DayOfWeek

                            ElseIf NumDay > 36 And NumMonth <= 3 Then

                                'Write month and week of year into NewDataRow
                                NewDataRow(0) = "W " & GregCal.GetWeekOfYear(TempStartDate, Globalization.CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday)
                            Else
                                'Write month into NewDataRow
                                NewDataRow(0) = TempStartDate.Month
                            End If

                            'set Sum
                            NewDataRow(1) = AmountSum

                            'Add New row to table
                            TableDevelopment(j).Rows.Add(NewDataRow)

                            'Set new start and end date
                            If Tempenddate >= EndDate Then
                                ' The loop ends right after the bucket that reaches EndDate has
                                ' been written, so the last period is never dropped.
                                Exit Do
                            End If


                            ' Each following bucket starts the day after the previous one ended;
                            ' in monthly mode that is always the first of a month.
                            TempStartDate = GregCal.AddDays(Tempenddate, 1)

                            ' After the first bucket, weeks run seven days from Monday to Sunday,
                            ' because the previous bucket ended on a Sunday.
                            If NumDay > 1 And NumDay <= 36 Then
                                'Set Enddate to the same day
                                Tempenddate = TempStartDate

                            ElseIf NumDay > 36 And NumMonth <= 3 Then
                                'Enddate needs to be the sunday. DayOfWeek =0 ... Sunday
                                Tempenddate = GregCal.AddDays(TempStartDate, 6)
                            Else
                                'Enddate should be the last day of the month
                                Tempenddate = New Date(TempStartDate.Year, TempStartDate.Month, GregCal.GetDaysInMonth(TempStartDate.Year, TempStartDate.Month))
                            End If


                            ' The final bucket is cut at EndDate, so the last day, week or month
                            ' can be shorter than the others.
                            If Tempenddate >= EndDate Then
                                Tempenddate = EndDate
                            End If


                        Loop

                    End If
                End If

            Next j


        End If

    End Sub

    ''' <summary>
    ''' Fills the first twelve slots of IndicatorMonth with month abbreviations in the current
    ''' language, with January at index 0, so month number m sits at index m - 1. More than 16
    ''' months gives a single letter each, otherwise a short name. The array must already have at
    ''' least twelve elements; NumMonths is only read.
    ''' </summary>
    Public Sub Determine_MonthIndicators(ByRef IndicatorMonth() As String, ByRef NumMonths As Integer)
        'Translate MonthString to short-hand form
        Select Case MainOptions.Language
            Case "Deutsch"
                If NumMonths > 16 Then
                    IndicatorMonth(0) = "J"
                    IndicatorMonth(1) = "F"
                    IndicatorMonth(2) = "M"
                    IndicatorMonth(3) = "A"
                    IndicatorMonth(4) = "M"
                    IndicatorMonth(5) = "J"
                    IndicatorMonth(6) = "J"
                    IndicatorMonth(7) = "A"
                    IndicatorMonth(8) = "S"
                    IndicatorMonth(9) = "O"
                    IndicatorMonth(10) = "N"
                    IndicatorMonth(11) = "D"
                Else
                    IndicatorMonth(0) = "Jan"
                    IndicatorMonth(1) = "Feb"
                    IndicatorMonth(2) = "März"
                    IndicatorMonth(3) = "Apr"
                    IndicatorMonth(4) = "Mai"
                    IndicatorMonth(5) = "Jun"
                    IndicatorMonth(6) = "Jul"
                    IndicatorMonth(7) = "Aug"
                    IndicatorMonth(8) = "Sept"
                    IndicatorMonth(9) = "Okt"
                    IndicatorMonth(10) = "Nov"
                    IndicatorMonth(11) = "Dez"
                End If
            Case "English"
                If NumMonths > 16 Then
                    IndicatorMonth(0) = "J"
                    IndicatorMonth(1) = "F"
                    IndicatorMonth(2) = "M"
                    IndicatorMonth(3) = "A"
                    IndicatorMonth(4) = "M"
                    IndicatorMonth(5) = "J"
                    IndicatorMonth(6) = "J"
                    IndicatorMonth(7) = "A"
                    IndicatorMonth(8) = "S"
                    IndicatorMonth(9) = "O"
                    IndicatorMonth(10) = "N"
                    IndicatorMonth(11) = "D"
                Else
                    IndicatorMonth(0) = "Jan"
                    IndicatorMonth(1) = "Feb"
                    IndicatorMonth(2) = "Mar"
                    IndicatorMonth(3) = "Apr"
                    IndicatorMonth(4) = "May"
                    IndicatorMonth(5) = "Jun"
                    IndicatorMonth(6) = "Jul"
                    IndicatorMonth(7) = "Aug"
                    IndicatorMonth(8) = "Sept"
                    IndicatorMonth(9) = "Oct"
                    IndicatorMonth(10) = "Nov"
                    IndicatorMonth(11) = "Dec"
                End If
            Case "Espanol"
                If NumMonths > 16 Then
                    IndicatorMonth(0) = "E"
                    IndicatorMonth(1) = "F"
                    IndicatorMonth(2) = "M"
                    IndicatorMonth(3) = "A"
                    IndicatorMonth(4) = "M"
                    IndicatorMonth(5) = "J"
                    IndicatorMonth(6) = "J"
                    IndicatorMonth(7) = "A"
                    IndicatorMonth(8) = "S"
                    IndicatorMonth(9) = "O"
                    IndicatorMonth(10) = "N"
                    IndicatorMonth(11) = "D"
                Else
                    IndicatorMonth(0) = "En"
                    IndicatorMonth(1) = "Feb"
                    IndicatorMonth(2) = "Mar"
                    IndicatorMonth(3) = "Abr"
                    IndicatorMonth(4) = "May"
                    IndicatorMonth(5) = "Jun"
                    IndicatorMonth(6) = "Jul"
                    IndicatorMonth(7) = "Ago"
                    IndicatorMonth(8) = "Sept"
                    IndicatorMonth(9) = "Oct"
                    IndicatorMonth(10) = "Nov"
                    IndicatorMonth(11) = "Dic"
                End If
            Case Else
                If NumMonths > 16 Then
                    IndicatorMonth(0) = "J"
                    IndicatorMonth(1) = "F"
                    IndicatorMonth(2) = "M"
                    IndicatorMonth(3) = "A"
                    IndicatorMonth(4) = "M"
                    IndicatorMonth(5) = "J"
                    IndicatorMonth(6) = "J"
                    IndicatorMonth(7) = "A"
                    IndicatorMonth(8) = "S"
                    IndicatorMonth(9) = "O"
                    IndicatorMonth(10) = "N"
                    IndicatorMonth(11) = "D"
                Else
                    IndicatorMonth(0) = "Jan"
                    IndicatorMonth(1) = "Feb"
                    IndicatorMonth(2) = "Mar"
                    IndicatorMonth(3) = "Apr"
                    IndicatorMonth(4) = "May"
                    IndicatorMonth(5) = "Jun"
                    IndicatorMonth(6) = "Jul"
                    IndicatorMonth(7) = "Aug"
                    IndicatorMonth(8) = "Sept"
                    IndicatorMonth(9) = "Oct"
                    IndicatorMonth(10) = "Nov"
                    IndicatorMonth(11) = "Dec"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Fills the first seven slots of IndicatorDay with weekday abbreviations in the current
    ''' language, starting with Sunday at index 0, which matches the numbering of the DayOfWeek
    ''' enumeration. More than 16 days gives one letter each, otherwise two. The array needs at
    ''' least seven elements; NumDays is only read.
    ''' </summary>
    Public Sub Determine_DayIndicators(ByRef IndicatorDay() As String, ByRef NumDays As Integer)
        'Translate day-name to short-hand form

        Select Case MainOptions.Language
            Case "Deutsch"
                If NumDays > 16 Then
                    IndicatorDay(0) = "S"
                    IndicatorDay(1) = "M"
                    IndicatorDay(2) = "D"
                    IndicatorDay(3) = "M"
                    IndicatorDay(4) = "D"
                    IndicatorDay(5) = "F"
                    IndicatorDay(6) = "S"
                Else
                    IndicatorDay(0) = "So"
                    IndicatorDay(1) = "Mo"
                    IndicatorDay(2) = "Di"
                    IndicatorDay(3) = "Mi"
                    IndicatorDay(4) = "Do"
                    IndicatorDay(5) = "Fr"
                    IndicatorDay(6) = "Sa"
                End If
            Case "English"
                If NumDays > 16 Then
                    IndicatorDay(0) = "S"
                    IndicatorDay(1) = "M"
                    IndicatorDay(2) = "T"
                    IndicatorDay(3) = "W"
                    IndicatorDay(4) = "T"
                    IndicatorDay(5) = "F"
                    IndicatorDay(6) = "S"
                Else
                    IndicatorDay(0) = "Su"
                    IndicatorDay(1) = "Mo"
                    IndicatorDay(2) = "Tu"
                    IndicatorDay(3) = "We"
                    IndicatorDay(4) = "Th"
                    IndicatorDay(5) = "Fr"
                    IndicatorDay(6) = "Sa"
                End If
            Case "Espanol"
                If NumDays > 16 Then
                    IndicatorDay(0) = "D"
                    IndicatorDay(1) = "L"
                    IndicatorDay(2) = "M"
                    IndicatorDay(3) = "M"
                    IndicatorDay(4) = "J"
                    IndicatorDay(5) = "V"
                    IndicatorDay(6) = "S"
                Else
                    IndicatorDay(0) = "Do"
                    IndicatorDay(1) = "Lu"
                    IndicatorDay(2) = "Ma"
                    IndicatorDay(3) = "Mi"
                    IndicatorDay(4) = "Ju"
                    IndicatorDay(5) = "Vi"
                    IndicatorDay(6) = "Sa"
                End If
            Case Else
                If NumDays > 16 Then
                    IndicatorDay(0) = "S"
                    IndicatorDay(1) = "M"
                    IndicatorDay(2) = "T"
                    IndicatorDay(3) = "W"
                    IndicatorDay(4) = "T"
                    IndicatorDay(5) = "F"
                    IndicatorDay(6) = "S"
                Else
                    IndicatorDay(0) = "Su"
                    IndicatorDay(1) = "Mo"
                    IndicatorDay(2) = "Tu"
                    IndicatorDay(3) = "We"
                    IndicatorDay(4) = "Th"
                    IndicatorDay(5) = "Fr"
                    IndicatorDay(6) = "Sa"
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Draws the tick marks and value labels of a vertical axis, and returns through SkalMax the
    ''' rounded maximum from Determine_ScaleMax. Y_0 is the pixel row of value 0 and Y_Max that of
    ''' SkalMax, so a value v is drawn at Y_0 - (Y_0 - Y_Max) * v / SkalMax. Each scale has its own
    ''' fixed set of 3 to 6 ticks, and no tick is drawn at 0. When Maximum is 0 or less, or above
    ''' 10000, SkalMax equals Maximum and no ticks are drawn.
    ''' </summary>
    Public Sub Zeichne_YSkalaDiagramm(ByRef Grafik As Graphics, _
                                      ByRef SkalMax As Single, ByVal Maximum As Single, _
                                      ByVal Y_0 As Single, ByVal Y_Max As Single, _
                                      ByVal RandLinks As Single, _
                                      ByVal ScalPen As Pen, ByVal ScalFont As Font, ByVal ScalBrush As Brush, _
                                      ByVal WidthMarks As Single)

        'Declaration
        Dim RangeMarks As Single
        Dim CoordFirstMark As Single
        Dim i As Integer

        'Implement
        RangeMarks = Y_0 - Y_Max
        i = 0


        ' SkalMax is ByRef, so the caller receives the same rounded maximum that the ticks below
        ' are spaced for.
        SkalMax = Determine_ScaleMax(Maximum)

        ' Labels start left of RandLinks by the width of a placeholder string such as "X.XX" and
        ' are centred on the tick by half the height of one character.
        If SkalMax = 1 Then
            For i = 1 To 4

                ' Example: with RangeMarks of 200 pixels, tick i = 2 lies 200 * 2 * 0.25 = 100
                ' pixels above Y_0 and is labelled 0.5.
                CoordFirstMark = Y_0 - (RangeMarks / 1) * i * 0.25

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 0.25), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("X.XX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 2 Then
            For i = 1 To 4

                ' Ticks fall at 0.5, 1, 1.5 and 2, a quarter of the height apart.
                CoordFirstMark = Y_0 - (RangeMarks / 2) * i * 0.5

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 0.5), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("X.X", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 3 Then
            ' For the scale of 3, one tick per whole unit, labelled 1, 2 and 3.
            For i = 1 To 3
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 3) * i

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString(i, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("X", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 5 Then
            For i = 1 To 5
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 5) * i

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString(i, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("X", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 10 Then
            For i = 1 To 4
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 10) * (i * 2.5)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 2.5), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("X.X", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 15 Then
            For i = 1 To 3
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 15) * (i * 5)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 5), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 20 Then
            For i = 1 To 4
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 20) * (i * 5)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 5), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 25 Then
            For i = 1 To 5
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 25) * (i * 5)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 5), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 30 Then
            For i = 1 To 3
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 30) * (i * 10)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 10), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 50 Then
            ' For the scale of 50 the axis is split into fifths, so tick i sits at i/5 of the
            ' height and is labelled i * 10.
            For i = 1 To 5
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 5) * i

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 10), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 75 Then
            ' Example: with RangeMarks of 150 pixels, tick i = 2 is labelled 50 and lies 150 / 75
            ' * 50 = 100 pixels above Y_0.
            For i = 1 To 3
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 75) * (i * 25)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 25), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 100 Then
            For i = 1 To 4
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 100) * (i * 25)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 25), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 150 Then
            For i = 1 To 6
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 150) * (i * 25)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 25), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 250 Then
            For i = 1 To 5
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 250) * (i * 50)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 50), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 500 Then
            For i = 1 To 5
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 500) * (i * 100)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 100), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 1000 Then
            ' Ticks every 250 up to 1000, with labels offset by the width of four placeholder
            ' characters.
            For i = 1 To 4
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 1000) * (i * 250)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 250), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 1500 Then
            For i = 1 To 3
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 1500) * (i * 500)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 500), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 2000 Then
            For i = 1 To 4
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 2000) * (i * 500)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 500), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 3000 Then
            For i = 1 To 6
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 3000) * (i * 500)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 500), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 5000 Then
            For i = 1 To 5
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 5000) * (i * 1000)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 1000), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 7500 Then
            For i = 1 To 3
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 7500) * (i * 2500)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 2500), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i
        ElseIf SkalMax = 10000 Then
            For i = 1 To 4
                'Berechne Koordinate der ersten Markierung
                CoordFirstMark = Y_0 - (RangeMarks / 10000) * (i * 2500)

                'Zeichne Markierung
                Grafik.DrawLine(ScalPen, RandLinks, CoordFirstMark, RandLinks + WidthMarks, CoordFirstMark)

                'Zeichne Kategorie
                Grafik.DrawString((i * 2500), ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXXX", ScalFont).Width, CoordFirstMark - (Grafik.MeasureString("X", ScalFont).Height / 2))
            Next i

        End If

    End Sub

    ''' <summary>
    ''' Rounds Maximum up to the next step of a fixed ladder so that axis ticks fall on round
    ''' values; each step's range excludes its lower bound and includes its upper one. Example: 420
    ''' gives 500, 100 gives 100 and 100.01 gives 150. Values of 0 or less, and values above 10000,
    ''' come back unchanged.
    ''' </summary>
    Public Function Determine_ScaleMax(ByVal Maximum As Single) As Single
        'Declaration
        Dim ScaleMax As Single = 0

        'Implement
        If (Maximum > 0) And (Maximum <= 1) Then
            ScaleMax = 1
        ElseIf (Maximum > 1) And (Maximum <= 2) Then
            ScaleMax = 2
        ElseIf (Maximum > 2) And (Maximum <= 3) Then
            ScaleMax = 3
        ElseIf (Maximum > 3) And (Maximum <= 5) Then
            ScaleMax = 5
        ElseIf (Maximum > 5) And (Maximum <= 10) Then
            ScaleMax = 10
        ElseIf (Maximum > 10) And (Maximum <= 15) Then
            ScaleMax = 15
        ElseIf (Maximum > 15) And (Maximum <= 20) Then
            ScaleMax = 20
        ElseIf (Maximum > 20) And (Maximum <= 25) Then
            ScaleMax = 25
        ElseIf (Maximum > 25) And (Maximum <= 30) Then
            ScaleMax = 30
        ElseIf (Maximum > 30) And (Maximum <= 50) Then
            ScaleMax = 50
        ElseIf (Maximum > 50) And (Maximum <= 75) Then
            ScaleMax = 75
        ElseIf (Maximum > 75) And (Maximum <= 100) Then
            ScaleMax = 100
        ElseIf (Maximum > 100) And (Maximum <= 150) Then
            ScaleMax = 150
        ElseIf (Maximum > 150) And (Maximum <= 250) Then
            ScaleMax = 250
        ElseIf (Maximum > 250) And (Maximum <= 500) Then
            ScaleMax = 500
        ElseIf (Maximum > 500) And (Maximum <= 1000) Then
            ScaleMax = 1000
        ElseIf (Maximum > 1000) And (Maximum <= 1500) Then
            ScaleMax = 1500
        ElseIf (Maximum > 1500) And (Maximum <= 2000) Then
            ScaleMax = 2000
        ElseIf (Maximum > 2000) And (Maximum <= 3000) Then
            ScaleMax = 3000
        ElseIf (Maximum > 3000) And (Maximum <= 5000) Then
            ScaleMax = 5000
        ElseIf (Maximum > 5000) And (Maximum <= 7500) Then
            ScaleMax = 7500
        ElseIf (Maximum > 7500) And (Maximum <= 10000) Then
            ScaleMax = 10000
        Else
            ScaleMax = Maximum
        End If

        Determine_ScaleMax = ScaleMax

    End Function

    ''' <summary>
    ''' Turns an interval code of the form count, underscore, unit into readable text in the current
    ''' language, where the unit is d, w, m or y. Example: "3_m" becomes "Quarterly" in English,
    ''' "7_d" and "1_w" both become "Weekly", and "10_d" becomes "every 10 days". Codes that do not
    ''' split into exactly two parts, or whose unit is none of the four letters, return an empty
    ''' string.
    ''' </summary>
    Public Function TranslateIntervalCarryOver(ByVal Interval As String) As String
        'Declaration
        Dim ArrayTemp() As String = Nothing

        'Implement
        TranslateIntervalCarryOver = ""

        ' Splitting on "_" puts the count in ArrayTemp(0) and the unit in ArrayTemp(1); a code
        ' such as "2_w_x" has three parts and is rejected by the bound check.
        ArrayTemp = Split(Interval, "_")
        If Not IsNothing(ArrayTemp) Then

            If UBound(ArrayTemp) = 1 Then
                ' The named intervals are checked first, so only counts without a word of their
                ' own fall through to the generic every-n phrases.
                If ArrayTemp(0) = "1" And ArrayTemp(1) = "d" Then
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            TranslateIntervalCarryOver = "Tӓglich"
                        Case "English"
                            TranslateIntervalCarryOver = "Daily"
                        Case "Espanol"
                            TranslateIntervalCarryOver = "Diario"
                        Case Else
                            TranslateIntervalCarryOver = "Daily"
                    End Select
                ElseIf ((ArrayTemp(0) = "1") And (ArrayTemp(1) = "w")) Or ((ArrayTemp(0) = "7") And (ArrayTemp(1) = "d")) Then
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            TranslateIntervalCarryOver = "Wӧchentlich"
                        Case "English"
                            TranslateIntervalCarryOver = "Weekly"
                        Case "Espanol"
                            TranslateIntervalCarryOver = "Semanal"
                        Case Else
                            TranslateIntervalCarryOver = "Weekly"
                    End Select
                ElseIf ((ArrayTemp(0) = "2") And (ArrayTemp(1) = "w")) Or ((ArrayTemp(0) = "14") And (ArrayTemp(1) = "d")) Then
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            TranslateIntervalCarryOver = "Zwei-wӧchentlich"
                        Case "English"
                            TranslateIntervalCarryOver = "Bi-weekly"
                        Case "Espanol"
                            TranslateIntervalCarryOver = "Cada dos semanas"
                        Case Else
                            TranslateIntervalCarryOver = "Bi-weekly"
                    End Select
                ElseIf ArrayTemp(0) = "1" And ArrayTemp(1) = "m" Then
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            TranslateIntervalCarryOver = "Monatlich"
                        Case "English"
                            TranslateIntervalCarryOver = "Monthly"
                        Case "Espanol"
                            TranslateIntervalCarryOver = "Mensual"
                        Case Else
                            TranslateIntervalCarryOver = "Monthly"
                    End Select
                ElseIf ArrayTemp(0) = "3" And ArrayTemp(1) = "m" Then
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            TranslateIntervalCarryOver = "Vierteljӓhrlich"
                        Case "English"
                            TranslateIntervalCarryOver = "Quarterly"
                        Case "Espanol"
                            TranslateIntervalCarryOver = "Trimestral"
                        Case Else
                            TranslateIntervalCarryOver = "Quarterly"
                    End Select
                ElseIf ArrayTemp(0) = "6" And ArrayTemp(1) = "m" Then
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            TranslateIntervalCarryOver = "Halbjӓhrlich"
                        Case "English"
                            TranslateIntervalCarryOver = "Semi-annually"
                        Case "Espanol"
                            TranslateIntervalCarryOver = "Semi-annually"
                        Case Else
                            TranslateIntervalCarryOver = "Semi-annually"
                    End Select
                ElseIf ArrayTemp(0) = "1" And ArrayTemp(1) = "y" Then
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            TranslateIntervalCarryOver = "Jӓhrlich"
                        Case "English"
                            TranslateIntervalCarryOver = "Annually"
                        Case "Espanol"
                            TranslateIntervalCarryOver = "Anual"
                        Case Else
                            TranslateIntervalCarryOver = "Annually"
                    End Select
                Else
                    ' The count text is inserted unchanged, so whatever stands before the
                    ' underscore appears verbatim in the phrase.
                    If (ArrayTemp(1) = "d") Then
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                TranslateIntervalCarryOver = "alle " & ArrayTemp(0) & " Tage"
                            Case "English"
                                TranslateIntervalCarryOver = "every " & ArrayTemp(0) & " days"
                            Case "Espanol"
                                TranslateIntervalCarryOver = "cada  " & ArrayTemp(0) & " dias"
                            Case Else
                                TranslateIntervalCarryOver = "alle " & ArrayTemp(0) & " Tage"
                        End Select
                    ElseIf (ArrayTemp(1) = "w") Then
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                TranslateIntervalCarryOver = "alle " & ArrayTemp(0) & " Wochen"

                            Case "English"
                                TranslateIntervalCarryOver = "every " & ArrayTemp(0) & " weeks"
                            Case "Espanol"
                                TranslateIntervalCarryOver = "cada " & ArrayTemp(0) & " semanas"
                            Case Else
                                TranslateIntervalCarryOver = "alle " & ArrayTemp(0) & " Wochen"
                        End Select
                    ElseIf (ArrayTemp(1) = "m") Then
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                TranslateIntervalCarryOver = "alle " & ArrayTemp(0) & " Monate"
                            Case "English"
                                TranslateIntervalCarryOver = "every " & ArrayTemp(0) & " months"
                            Case "Espanol"
                                TranslateIntervalCarryOver = "cada " & ArrayTemp(0) & " meses"
                            Case Else
                                TranslateIntervalCarryOver = "alle " & ArrayTemp(0) & " Monate"
                        End Select
                    ElseIf (ArrayTemp(1) = "y") Then
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                TranslateIntervalCarryOver = "alle " & ArrayTemp(0) & " Jahre"
                            Case "English"
                                TranslateIntervalCarryOver = "every " & ArrayTemp(0) & " years"
                            Case "Espanol"
                                TranslateIntervalCarryOver = "cada " & ArrayTemp(0) & " años"
                            Case Else
                                TranslateIntervalCarryOver = "alle " & ArrayTemp(0) & " Jahre"
                        End Select
                    End If
                End If

            End If

        End If

    End Function


    ''' <summary>
    ''' Lists the occurrences of recurring items that are due up to today but not yet present in
    ''' Table. Each row of TableCarryOverItems holds category, subcategory, first date, amount,
    ''' currency and an interval code in columns 0 to 5, and Table uses the entry layout with the ID
    ''' in column 0. The result, TableCarryOverItemsCurr, is always replaced and has five columns
    ''' without an ID, ordered by item and then by date.
    ''' </summary>
    Public Sub Determine_CarryOver(ByRef TableCarryOverItemsCurr As DataTable, ByVal TableCarryOverItems As DataTable, ByVal Table As DataTable)
        'Carry over items that have not been entered, yet.

        'Declaration
        Dim i, j As Integer
        Dim GregCal As New GregorianCalendar
        Dim ArrayTemp() As String = Nothing
        Dim CurrDate As Date = Nothing
        Dim RowFound As Boolean = False
        Dim RowToBeAdded As DataRow = Nothing

        'Implement

        TableCarryOverItemsCurr = New DataTable
        ' An unrecognised language gets German headers here, as in Update_Evaluation_Data.
        Select Case MainOptions.Language
            Case "Deutsch"
                TableCarryOverItemsCurr.Columns.Add("Kategorie")
                TableCarryOverItemsCurr.Columns.Add("Unterkategorie")
                TableCarryOverItemsCurr.Columns.Add("Datum")
                TableCarryOverItemsCurr.Columns.Add("Betrag")
                TableCarryOverItemsCurr.Columns.Add("Wӓhrung")
            Case "English"
                TableCarryOverItemsCurr.Columns.Add("Category")
                TableCarryOverItemsCurr.Columns.Add("Sub category")
                TableCarryOverItemsCurr.Columns.Add("Date")
                TableCarryOverItemsCurr.Columns.Add("Amount")
                TableCarryOverItemsCurr.Columns.Add("Currency")
            Case "Espanol"
                TableCarryOverItemsCurr.Columns.Add("Categoría")
                TableCarryOverItemsCurr.Columns.Add("Sub categoría")
                TableCarryOverItemsCurr.Columns.Add("Fecha")
                TableCarryOverItemsCurr.Columns.Add("Cantidad")
                TableCarryOverItemsCurr.Columns.Add("Divisa")
            Case Else
                TableCarryOverItemsCurr.Columns.Add("Kategorie")
                TableCarryOverItemsCurr.Columns.Add("Unterkategorie")
                TableCarryOverItemsCurr.Columns.Add("Datum")
                TableCarryOverItemsCurr.Columns.Add("Betrag")
                TableCarryOverItemsCurr.Columns.Add("Wӓhrung")

        End Select

        'Check if table for day intervals has content and if all items have been entered
        If Not IsNothing(TableCarryOverItems) And Not IsNothing(Table) Then
            ' If Table has no rows, every due occurrence is carried over.
            If TableCarryOverItems.Rows.Count > 0 Then

                ' Items are handled independently, and each walks its own sequence of dates from
                ' its first date onwards.
                For i = 0 To TableCarryOverItems.Rows.Count - 1

                    ' The interval code has the same count-and-unit form that
                    ' TranslateIntervalCarryOver reads, for example "2_w".
                    ArrayTemp = Split(TableCarryOverItems.Rows(i).Item(5), "_")

                    If Not IsNothing(ArrayTemp) Then
                        ' Items whose code does not split into exactly two parts are skipped
                        ' without notice.
                        If UBound(ArrayTemp) = 1 Then
                            CurrDate = TableCarryOverItems.Rows(i).Item(2)


                            Do
                                ' Dates up to and including Today are due, and the first date
                                ' after today ends the walk, so an item whose first date lies in
                                ' the future adds nothing.
                                If CurrDate > Today Then
                                    Exit Do
                                End If

                                ' An occurrence counts as entered only when a Table row matches
                                ' category, subcategory, exact date, amount and currency; changing
                                ' any of these in Table makes the occurrence show up again as
                                ' missing.
                                RowFound = False
                                'Check if enty exists
                                For j = 0 To Table.Rows.Count - 1

                                    'Check values: Category,SubCategory, Date, Sum, Currency
                                    'Note, that ID is not changed
                                    If (Table.Rows(j).Item(1) = TableCarryOverItems.Rows(i).Item(0)) And _
                                        (Table.Rows(j).Item(2) = TableCarryOverItems.Rows(i).Item(1)) And _
                                        (Table.Rows(j).Item(3) = CurrDate) And _
                                        (Table.Rows(j).Item(4) = TableCarryOverItems.Rows(i).Item(3)) And _
                                        (Table.Rows(j).Item(5) = TableCarryOverItems.Rows(i).Item(4)) Then
                                        'Row has already been added
                                        RowFound = True
                                        Exit For

                                    End If


                                Next j

                                'Create new entry
                                If RowFound = False Then
                                    ' The new row carries the occurrence date, not the item's
                                    ' first date.
                                    RowToBeAdded = TableCarryOverItemsCurr.NewRow()
                                    RowToBeAdded(0) = TableCarryOverItems.Rows(i).Item(0)
                                    RowToBeAdded(1) = TableCarryOverItems.Rows(i).Item(1)
                                    RowToBeAdded(2) = CurrDate
                                    RowToBeAdded(3) = TableCarryOverItems.Rows(i).Item(3)
                                    RowToBeAdded(4) = TableCarryOverItems.Rows(i).Item(4)

                                    'Add new row to table for entries to be addded
                                    TableCarryOverItemsCurr.Rows.Add(RowToBeAdded)

                                End If

                                'Calculate next date
                                If (ArrayTemp(1) = "d") Then
                                    ' Each step adds to the previous occurrence, not to the first
                                    ' date, so the sequence is built cumulatively.
                                    CurrDate = GregCal.AddDays(CurrDate, CInt(ArrayTemp(0)))
                                ElseIf (ArrayTemp(1) = "w") Then
                                    CurrDate = GregCal.AddWeeks(CurrDate, CInt(ArrayTemp(0)))
                                ElseIf (ArrayTemp(1) = "m") Then
                                    ' AddMonths clamps to the last day of a shorter month, and
                                    ' because steps build on each other, an item starting on the
                                    ' 31st moves to the 30th after a 30-day month and keeps that
                                    ' day or an earlier one from then on.
                                    CurrDate = GregCal.AddMonths(CurrDate, CInt(ArrayTemp(0)))
                                ElseIf (ArrayTemp(1) = "y") Then
                                    CurrDate = GregCal.AddYears(CurrDate, CInt(ArrayTemp(0)))
                                Else
                                    ' An unknown unit letter ends the whole routine at once, so
                                    ' later items are not processed; rows found so far stay in the
                                    ' result.
                                    Exit Sub
                                End If


                            Loop

                        End If
                    End If

                Next i
            End If


        End If


    End Sub


    ''' <summary>
    ''' Returns the longest leading part of InputStr whose width, measured with Graphic and
    ''' PrintFont, is at most GraphWidth. Prefix lengths are tried from 0 upwards, and the search
    ''' stops at the first one that is too wide, so there is one MeasureString call per character
    ''' that fits. An empty InputStr, or a width too small for the first character, gives an empty
    ''' string; InputStr itself is not changed.
    ''' </summary>
    Public Function Shorten_String(ByRef Graphic As Graphics, ByRef InputStr As String, ByVal GraphWidth As Single, ByVal PrintFont As Font) As String

        'Declaration
        Dim i As Integer
        Dim LenStr As Integer
        Dim ShortStr As String = ""

        'implement

        'Check length of string and reduce it until it fits
        LenStr = InputStr.Length

        ' The loop runs up to LenStr itself, because Substring(0, LenStr) is the whole string and
        ' must be tested too.
        For i = 0 To LenStr
            If Graphic.MeasureString(InputStr.Substring(0, i), PrintFont).Width <= GraphWidth Then
                ShortStr = InputStr.Substring(0, i)
            Else
                ' Stopping at the first overflow relies on the measured width growing as
                ' characters are added.
                Exit For
            End If

        Next i

        'Return string
        Shorten_String = ShortStr
    End Function

    ''' <summary>
    ''' Opens a web page or link with the system's browser. Mono 6.8 does not hand a URL from
    ''' Process.Start on to the desktop's opener, so there xdg-open is started with the URL.
    ''' </summary>
    Public Sub Open_Link(ByVal Link As String)
        ' The When filter catches only a Win32Exception and only on Unix; on other platforms, or
        ' for other exceptions, the error reaches the caller.
        Try
            Process.Start(Link)
        Catch ex As System.ComponentModel.Win32Exception When Environment.OSVersion.Platform = PlatformID.Unix
            ' The link is wrapped in double quotes (Chr(34)) so that a link with spaces reaches
            ' xdg-open as one argument; an error from this second call is not caught here.
            Process.Start("xdg-open", Chr(34) & Link & Chr(34))
        End Try
    End Sub

End Module
