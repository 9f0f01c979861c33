' Backs a restore/import dialog with three modes: restoring a backup file picked from a list,
' pulling the older CSV data out of a chosen folder, or importing one CSV/text/backup file into a
' chosen table. On load, the form fills dgvBackup with the backup files it can read from two
' folders, newest first, then sets its texts by language. The radio buttons drive Rdb_Change,
' which enables only the controls for the chosen mode. btnImport_Click reads that mode and either
' hands a table name and file path to frmImportConfirm or runs Import_OldData. Import_OldData
' finds the data folder, converts each CSV into the ID-carrying layout with
' Transfer_Table60_To_Table70, and appends the rows to the global tables with
' Add_ImportTable_To_Table70.
Imports System.ComponentModel
Imports System.IO

Public Class frmImport
    ''' <summary>
    ''' Holds one ToolTip for the file-select button, so SetLanguageImport can replace its text
    ''' instead of adding a new tooltip each time.
    ''' </summary>
    Private ttpButton As New ToolTip

    ''' <summary>
    ''' Builds the backup list from the "hbb" files in MainOptions.BackUpPath and, if that is a
    ''' different folder, in HomePath &amp; "Backup", then sorts it newest first and applies the
    ''' language texts.
    ''' </summary>
    Private Sub frmImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim DGVTable As New DataTable
        Dim FileName As String()
        Dim DateAndTime As Date
        Dim NewRow As DataRow

        ' FileName is reset so the Nothing check after Find_FilesInDirectory only passes when that
        ' call has filled the array.
        FileName = Nothing
        ' Setting rdbRestore raises its CheckedChanged event, so Rdb_Change runs here and the form
        ' opens in restore mode with the file controls disabled.
        rdbRestore.Checked = True
        rdbImport.Checked = False

        btnSelectFile.BackgroundImage = My.Resources.open_disabled

        ' Income is the default target table until a file name suggests another one in
        ' txtImport_TextChanged.
        rdbIncome.Checked = True
        rdbExpFix.Checked = False
        rdbExpVar.Checked = False
        rdbRewardPoints.Checked = False

        'Call to automatically set the wheight for the form based on the file ending
        txtImport_TextChanged(sender, e)

        DGVTable.Columns.Add("Date")
        DGVTable.Columns.Add("FileName")

        ' Typing the first column as Date makes the later descending sort order by time, not by
        ' text.
        DGVTable.Columns(0).DataType = GetType(Date)

        Find_FilesInDirectory(FileName, MainOptions.BackUpPath, "hbb")
        If IsNothing(FileName) = False Then
            ' UBound of an empty array is -1, so the loop is skipped when the folder has no
            ' matching files.
            If UBound(FileName) >= 0 Then
                For i = 0 To UBound(FileName) Step 1
                    Try
                        ' Each backup file must begin with a length-prefixed string that converts
                        ' to a Date; that string is the only part read here.
                        Using fileStream As New FileStream(FileName(i), FileMode.Open, FileAccess.Read), BinReader As New BinaryReader(fileStream)

                            ' The string read is converted to Date on assignment. A file that
                            ' can't be opened, is too short, or whose first string isn't a date
                            ' throws, and the empty Catch drops that file from the list.
                            DateAndTime = BinReader.ReadString
                        End Using

                        NewRow = DGVTable.NewRow
                        NewRow(0) = DateAndTime
                        NewRow(1) = FileName(i)
                        DGVTable.Rows.Add(NewRow)
                    Catch ex As Exception

                    End Try
                Next i
            End If
        End If
        ' The second folder is searched only when it differs from the configured backup path, so
        ' the same files are not listed twice.
        If MainOptions.BackUpPath <> HomePath & "Backup" Then
            ' FileName is passed again, so the results of the first search are replaced by the
            ' files of the second folder.
            Find_FilesInDirectory(FileName, HomePath & "Backup", "hbb")
            If IsNothing(FileName) = False Then
                If UBound(FileName) >= 0 Then
                    For i = 0 To UBound(FileName) Step 1
                        Try
                            Using fileStream As New FileStream(FileName(i), FileMode.Open, FileAccess.Read), BinReader As New BinaryReader(fileStream)
                                DateAndTime = BinReader.ReadString
                            End Using

                            NewRow = DGVTable.NewRow
                            NewRow(0) = DateAndTime
                            NewRow(1) = FileName(i)
                            DGVTable.Rows.Add(NewRow)
                        Catch ex As Exception

                        End Try
                    Next i
                End If
            End If
        End If

        dgvBackup.DataSource = DGVTable
        dgvBackup.Columns(0).Width = 170
        dgvBackup.Columns(1).Width = 450

        ' Sorting descending on the Date column puts the newest backup on top.
        dgvBackup.Sort(dgvBackup.Columns(0), ListSortDirection.Descending)

        ' Runs after the grid is bound, because the restore option text includes
        ' dgvBackup.Rows.Count.
        SetLanguageImport()
    End Sub

    ''' <summary>
    ''' Each of the three mode buttons calls the same handler, so the enabled state depends only on
    ''' which option is checked after the change.
    ''' </summary>
    Private Sub rdbImport_CheckedChanged(sender As Object, e As EventArgs) Handles rdbImport.CheckedChanged
        Rdb_Change()
    End Sub

    Private Sub rdbCarryOver_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCarryOver.CheckedChanged
        Rdb_Change()
    End Sub

    Private Sub rdbRestore_CheckedChanged(sender As Object, e As EventArgs) Handles rdbRestore.CheckedChanged
        Rdb_Change()
    End Sub

    ''' <summary>
    ''' Opens the file dialog in the folder used last and, on OK, remembers that folder and puts the
    ''' chosen path into txtImport, which raises txtImport_TextChanged.
    ''' </summary>
    Private Sub btnSelectFile_Click(sender As Object, e As EventArgs) Handles btnSelectFile.Click
        Try
            ' If MainOptions.CurrentPath can't be used as the start folder, the exception is
            ' caught and the user's Documents folder is used.
            ofdImport.InitialDirectory = MainOptions.CurrentPath
        Catch ex As Exception
            ofdImport.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        End Try

        ' The filter has two entries, CSV/text files and backup files; only the label text changes
        ' with the language.
        Select Case MainOptions.Language
            Case "Deutsch"
                ofdImport.Filter = "CSV/Text Dateien|*.csv; *.txt|HB Backup Dateien|*.hbb"
            Case "English"
                ofdImport.Filter = "CSV/Text Files|*.csv; *.txt|HB Backup Files|*.hbb"
            Case Else
                ofdImport.Filter = "CSV/Text Files|*.csv; *.txt|HB Backup Files|*.hbb"
        End Select

        Dim Result As DialogResult = ofdImport.ShowDialog

        If Result = DialogResult.OK Then
            ' The folder is stored only when GetDirectoryNameFromPath returns a value, so an
            ' earlier CurrentPath is kept otherwise.
            If IsNothing(GetDirectoryNameFromPath(ofdImport.FileName)) = False Then
                MainOptions.CurrentPath = GetDirectoryNameFromPath(ofdImport.FileName)
            End If
            txtImport.Text = ofdImport.FileName
        End If
    End Sub

    ''' <summary>
    ''' Resizes the form for the kind of file in txtImport and guesses the target table from
    ''' keywords in the file name.
    ''' </summary>
    Private Sub txtImport_TextChanged(sender As Object, e As EventArgs) Handles txtImport.TextChanged
        Dim FileName As String = ""
        ' The ".hbb" check is case-sensitive, so "Data.HBB" takes the CSV branch and shows the
        ' table choice.
        If txtImport.Text = "" Or txtImport.Text.Contains(".hbb") = True Then
            grpImport.Visible = False
            ' With the table group hidden the form is 365 high; the buttons are then placed 35
            ' pixels above the bottom of the new client area.
            Me.Height = 365

            btnCancel.Top = ClientSize.Height - 35
            btnImport.Top = btnCancel.Top
        Else
            ' Only the file name part is tested, so folder names in the path don't affect the
            ' guess.
            FileName = GetFileNameFromPath(txtImport.Text)
            ' Checks run in this order and the first match wins: "income_expenses_fix.csv" selects
            ' Income because the income test comes first.
            If FileName.ToLower.Contains("einnahmen") = True Or FileName.ToLower.Contains("income") = True Then
                rdbIncome.Checked = True
                rdbExpFix.Checked = False
                rdbExpVar.Checked = False
                rdbRewardPoints.Checked = False
            ElseIf FileName.ToLower.Contains("ausgaben") = True And
                FileName.ToLower.Contains("fix") = True Or
                FileName.ToLower.Contains("expenses") = True And
                FileName.ToLower.Contains("fix") = True Then
                rdbIncome.Checked = False
                rdbExpFix.Checked = True
                rdbExpVar.Checked = False
                rdbRewardPoints.Checked = False
            ElseIf FileName.ToLower.Contains("ausgaben") = True And
                FileName.ToLower.Contains("variabel") = True Or
                FileName.ToLower.Contains("expenses") = True And
                FileName.ToLower.Contains("variable") = True Then
                rdbIncome.Checked = False
                rdbExpFix.Checked = False
                rdbExpVar.Checked = True
                rdbRewardPoints.Checked = False
            ElseIf FileName.ToLower.Contains("punktekonten") = True Or
                 FileName.ToLower.Contains("rewardpoints") = True Then
                rdbIncome.Checked = False
                rdbExpFix.Checked = False
                rdbExpVar.Checked = False
                rdbRewardPoints.Checked = True
            Else
                rdbIncome.Checked = True
                rdbExpFix.Checked = False
                rdbExpVar.Checked = False
                rdbRewardPoints.Checked = False
            End If

            grpImport.Visible = True
            ' With the table group shown the form is 465 high, and the buttons move down to stay
            ' 35 pixels above the bottom.
            Me.Height = 465

            btnCancel.Top = ClientSize.Height - 35
            btnImport.Top = btnCancel.Top
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the import for the checked mode. The form closes only when the confirmation dialog
    ''' wasn't cancelled or the older-data import reports success; otherwise it stays open.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        Dim NewImportConfirmation As New frmImportConfirm
        Dim Success As Boolean = False
        If rdbRestore.Checked = True Then
            'Restore from backup
            If dgvBackup.RowCount > 0 Then
                If dgvBackup.SelectedRows.Count > 0 Then
                    NewImportConfirmation.TableName = "Backup"
                    ' Column 1 of the backup grid holds the full file path; the first selected row
                    ' is used.
                    NewImportConfirmation.FileName = dgvBackup.SelectedRows(0).Cells(1).Value
                    NewImportConfirmation.ShowDialog()

                    ' frmImportConfirm does the restore itself; this form reads only its Cancel
                    ' flag to decide whether to close.
                    If NewImportConfirmation.Cancel = False Then
                        Me.Close()
                    End If
                Else
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            MsgBox("Bitte wӓhlen Sie eine Backup Datei aus!", vbOKOnly, MsgTitle)
                        Case "English"
                            MsgBox("Please select a backup file from the list!", vbOKOnly, MsgTitle)
                        Case Else
                            MsgBox("Please select a backup file from the list!", vbOKOnly, MsgTitle)
                    End Select
                End If
            Else
                Select Case MainOptions.Language
                    Case "Deutsch"
                        MsgBox("Es wurden keine Backup Dateien gefunden. Sollten Sie vorher Backup Dateien erstellt haben und diese werden nicht angezeigt, treten Sie bitte mit Talmera Software in Kontakt für Hilfe diese Dateien in Ihrem System zu finden.", vbOKOnly, MsgTitle)
                    Case "English"
                        MsgBox("No backup files found. If you created backup files previously and they are not shown in the list, please contact Talmera Software to assist you in finding these files on your system.", vbOKOnly, MsgTitle)
                    Case Else
                        MsgBox("No backup files found. If you created backup files previously and they are not shown in the list, please contact Talmera Software to assist you in finding these files on your system.", vbOKOnly, MsgTitle)
                End Select
            End If
        ElseIf rdbCarryOver.Checked = True Then
            'Continue with old data from previous version (6.0)
            Try
                ' The folder dialog always starts in Documents; a failure to set that path is
                ' ignored and the dialog's own default is used.
                fbdImport.SelectedPath = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            Catch ex As Exception

            End Try

            Dim Result As DialogResult = fbdImport.ShowDialog

            If Result = DialogResult.OK Then
                ' Success is passed by reference and set by Import_OldData; the form closes only
                ' when it comes back True.
                Import_OldData(fbdImport.SelectedPath, False, Success)
                If Success = True Then

                    Me.Close()
                End If
            End If
        Else
            'Import from file
            If txtImport.Text <> "" Then
                ' A backup path entered in import mode is sent as a "Backup" restore, the same as
                ' picking it from the list.
                If txtImport.Text.Contains(".hbb") = True Then
                    NewImportConfirmation.TableName = "Backup"
                    NewImportConfirmation.FileName = txtImport.Text
                    NewImportConfirmation.ShowDialog()

                    If NewImportConfirmation.Cancel = False Then
                        Me.Close()
                    End If
                Else
                    ' The table name comes from whichever table button is checked;
                    ' txtImport_TextChanged or the user sets it before this point.
                    If rdbIncome.Checked = True Then
                        NewImportConfirmation.TableName = "Income"
                    ElseIf rdbExpFix.Checked = True Then
                        NewImportConfirmation.TableName = "ExpFix"
                    ElseIf rdbExpVar.Checked = True Then
                        NewImportConfirmation.TableName = "ExpVar"
                    ElseIf rdbRewardPoints.Checked = True Then
                        NewImportConfirmation.TableName = "RewardPoints"
                    End If
                    NewImportConfirmation.FileName = txtImport.Text
                    NewImportConfirmation.ShowDialog()

                    If NewImportConfirmation.Cancel = False Then
                        Me.Close()
                    End If
                End If
            Else
                Select Case MainOptions.Language
                    Case "Deutsch"
                        MsgBox("Bitte wӓhlen Sie eine Datei für den Import aus.", vbOKOnly, MsgTitle)

                    Case "English"
                        MsgBox("Please select a file to import.", vbOKOnly, MsgTitle)

                    Case Else
                        MsgBox("Please select a file to import.", vbOKOnly, MsgTitle)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the window title, option texts, label, Cancel button text and tooltip for "Deutsch" or
    ''' English. Any other language value gets the English texts.
    ''' </summary>
    Private Sub SetLanguageImport()
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Wiederherstellung / Import..."

                ' The backup count comes from the grid rows, so this must run after dgvBackup is
                ' filled in the load handler.
                rdbRestore.Text = "Daten von einem früheren Zeitpunkt wiederherstellen...(" & dgvBackup.Rows.Count & " Backup Dateien gefunden)"
                rdbCarryOver.Text = "Daten aus der früheren Version 6.0 übernehmen..."
                rdbImport.Text = "Aus Datei importieren..."

                btnCancel.Text = "Abbrechen"
                ttpButton.SetToolTip(btnSelectFile, "Datei auswӓhlen...")

                lblFile.Text = "Datei:"

                rdbIncome.Text = "Einnahmen"
                rdbExpFix.Text = "Fixe Ausgaben"
                rdbExpVar.Text = "Variable Ausgaben"
                rdbRewardPoints.Text = "Punktekonten"

            Case "English"
                Me.Text = "Restore / Import..."

                rdbRestore.Text = "Restore data from an earlier point in time...(" & dgvBackup.Rows.Count & " backup files found)"
                rdbCarryOver.Text = "Carry over data from previous version 6.0..."
                rdbImport.Text = "Import file..."

                btnCancel.Text = "Cancel"
                ttpButton.SetToolTip(btnSelectFile, "Browse...")

                lblFile.Text = "File:"

                rdbIncome.Text = "Income"
                rdbExpFix.Text = "Fixed Expenses"
                rdbExpVar.Text = "Variable Expenses"
                rdbRewardPoints.Text = "Reward Point Accounts"

            Case Else
                Me.Text = "Restore / Import..."

                rdbRestore.Text = "Restore data from an earlier point in time...(" & dgvBackup.Rows.Count & " backup files found)"
                rdbCarryOver.Text = "Carry over data from previous version 6.0..."
                rdbImport.Text = "Import file..."

                btnCancel.Text = "Cancel"
                ttpButton.SetToolTip(btnSelectFile, "Browse...")

                lblFile.Text = "File:"

                rdbIncome.Text = "Income"
                rdbExpFix.Text = "Fixed Expenses"
                rdbExpVar.Text = "Variable Expenses"
                rdbRewardPoints.Text = "Reward Point Accounts"

        End Select
    End Sub

    ''' <summary>
    ''' Enables the backup grid only in restore mode and the file controls only in import mode;
    ''' carry-over mode disables both.
    ''' </summary>
    Private Sub Rdb_Change()
        If rdbRestore.Checked = True Then
            dgvBackup.Enabled = True

            lblFile.Enabled = False
            txtImport.Enabled = False
            btnSelectFile.Enabled = False
            btnSelectFile.BackgroundImage = My.Resources.open_disabled
            ' Clearing the path raises txtImport_TextChanged, which collapses the form and hides
            ' the table choice when switching back to restore.
            txtImport.Text = ""
        ElseIf rdbCarryOver.Checked = True Then
            dgvBackup.Enabled = False
            lblFile.Enabled = False
            txtImport.Enabled = False
            btnSelectFile.Enabled = False
            ' Carry-over mode keeps any path already typed, since it doesn't clear txtImport.
            btnSelectFile.BackgroundImage = My.Resources.open_disabled
        Else
            dgvBackup.Enabled = False
            lblFile.Enabled = True
            txtImport.Enabled = True
            btnSelectFile.Enabled = True
            btnSelectFile.BackgroundImage = My.Resources.open
        End If
    End Sub

    ''' <summary>
    ''' Finds the older data folder from the chosen Path, reads up to three CSV files into new
    ''' tables with fresh IDs, asks for confirmation, appends the rows to TableIncome, TableExpFix
    ''' and TableExpVar, and leaves marker copies of the imported files. Success is False only when
    ''' no usable folder is found.
    ''' </summary>
    Public Sub Import_OldData(Path As String, ByVal Automatic As Boolean, ByRef Success As Boolean)
        Dim CorrectPath As String = ""
        Dim AlreadyImporedAns As MsgBoxResult
        Dim ImportConfAns As MsgBoxResult
        Dim ImportTable60 As DataTable
        Dim ImportIncome70 As DataTable = Nothing
        Dim ImportExpFix70 As DataTable = Nothing
        Dim ImportExpVar70 As DataTable = Nothing
        Dim LastID As Long
        Dim CountImportIncome As Integer
        Dim CountImportExpFix As Integer
        Dim CountImportExpVar As Integer

        ' If Path doesn't exist, CorrectPath stays empty and the folder-not-found message below is
        ' shown.
        If My.Computer.FileSystem.DirectoryExists(Path) = True Then
            ' The length checks keep Substring from getting a negative start index;
            ' "Haushaltsbuch" has 13 characters and "HouseholdAccountingBook" has 23, so a
            ' 20-character path is tested only against the shorter name.
            If Path.Length >= Len("Haushaltsbuch") And Path.Length >= Len("HouseholdAccountingBook") Then
                ' A Path that already ends with the book folder name is used as it is. The test is
                ' case-sensitive, so "...\haushaltsbuch" doesn't match here.
                If Path.Substring(Path.Length - Len("Haushaltsbuch")) = "Haushaltsbuch" _
                    Or Path.Substring(Path.Length - Len("HouseholdAccountingBook")) = "HouseholdAccountingBook" Then
                    CorrectPath = Path
                End If
            ElseIf Path.Length >= Len("Haushaltsbuch") And Path.Length < Len("HouseholdAccountingBook") Then
                If Path.Substring(Path.Length - Len("Haushaltsbuch")) = "Haushaltsbuch" Then
                    CorrectPath = Path
                End If
            End If

            If CorrectPath = "" Then
                ' A Path ending in "HBDaten" (7 characters) or "ShoppingList" (12 characters) is a
                ' subfolder, so its parent is used; "D:\Data\Haushaltsbuch\HBDaten" resolves to
                ' "D:\Data\Haushaltsbuch".
                If Path.Length >= Len("HBDaten") And Path.Length >= Len("ShoppingList") Then
                    If Path.Substring(Path.Length - Len("HBDaten")) = "HBDaten" _
                        Or Path.Substring(Path.Length - Len("ShoppingList")) = "ShoppingList" Then
                        CorrectPath = GetDirectoryNameFromPath(Path)
                    End If
                ElseIf Path.Length >= Len("HBDaten") And Path.Length < Len("ShoppingList") Then
                    If Path.Substring(Path.Length - Len("HBDaten")) = "HBDaten" Then
                        CorrectPath = GetDirectoryNameFromPath(Path)
                    End If
                End If
            End If

            ' As a last step, the book folder is looked for directly inside Path, with the German
            ' name tried first.
            If CorrectPath = "" Then
                If My.Computer.FileSystem.DirectoryExists(Path & "\Haushaltsbuch") = True Then
                    CorrectPath = Path & "\Haushaltsbuch"
                ElseIf My.Computer.FileSystem.DirectoryExists(Path & "\HouseholdAccountingBook") = True Then
                    CorrectPath = Path & "\HouseholdAccountingBook"
                End If
            End If
        End If

        If CorrectPath <> "" And My.Computer.FileSystem.DirectoryExists(CorrectPath) = True Then
            ' The data files always sit in an "HBDaten" subfolder of the resolved book folder, so
            ' every file path below is built from this.
            CorrectPath = CorrectPath & "\HBDaten"

            ' Each of the three files is optional; a missing file leaves its import table Nothing,
            ' and it then counts as 0 items.
            If My.Computer.FileSystem.FileExists(CorrectPath & "\DataIncome.csv") = True Then
                ImportTable60 = New DataTable

                ImportTable60.Columns.Add("Category")
                ImportTable60.Columns.Add("Sub category")
                ImportTable60.Columns.Add("Date")
                ImportTable60.Columns.Add("Amount")
                ImportTable60.Columns.Add("Currency")

                ' Typing Date and Amount lets the CSV values be converted when Read_CSV_DEF fills
                ' the table; the first argument True and the ";" delimiter are passed to it
                ' unchanged.
                ImportTable60.Columns(2).DataType = GetType(Date)
                ImportTable60.Columns(3).DataType = GetType(Single)

                Read_CSV_DEF(ImportTable60, CorrectPath & "\DataIncome.csv", True, ";")

                If ImportTable60.Rows.Count > 0 Then
                    ' New IDs continue from the ID in column 0 of the last row of the current
                    ' table. An empty or missing table gives -1, so the first imported row gets ID
                    ' 0; a last ID of 41 makes the imported rows 42, 43 and on.
                    If Not IsNothing(TableIncome) Then
                        If TableIncome.Rows.Count > 0 Then
                            LastID = TableIncome.Rows(TableIncome.Rows.Count - 1)(0)
                        Else
                            LastID = -1
                        End If
                    Else
                        LastID = -1
                    End If

                    Transfer_Table60_To_Table70(ImportTable60, ImportIncome70, LastID)
                End If
            End If

            If My.Computer.FileSystem.FileExists(CorrectPath & "\DataExpFix.csv") = True Then
                ImportTable60 = New DataTable

                ImportTable60.Columns.Add("Category")
                ImportTable60.Columns.Add("Sub category")
                ImportTable60.Columns.Add("Date")
                ImportTable60.Columns.Add("Amount")
                ImportTable60.Columns.Add("Currency")

                ImportTable60.Columns(2).DataType = GetType(Date)
                ImportTable60.Columns(3).DataType = GetType(Single)

                Read_CSV_DEF(ImportTable60, CorrectPath & "\DataExpFix.csv", True, ";")

                If ImportTable60.Rows.Count > 0 Then
                    If Not IsNothing(TableExpFix) Then
                        If TableExpFix.Rows.Count > 0 Then
                            LastID = TableExpFix.Rows(TableExpFix.Rows.Count - 1)(0)
                        Else
                            LastID = -1
                        End If
                    Else
                        LastID = -1
                    End If

                    Transfer_Table60_To_Table70(ImportTable60, ImportExpFix70, LastID)
                End If
            End If

            If My.Computer.FileSystem.FileExists(CorrectPath & "\DataExpVar.csv") = True Then
                ImportTable60 = New DataTable

                ImportTable60.Columns.Add("Category")
                ImportTable60.Columns.Add("Sub category")
                ImportTable60.Columns.Add("Date")
                ImportTable60.Columns.Add("Amount")
                ImportTable60.Columns.Add("Currency")

                ImportTable60.Columns(2).DataType = GetType(Date)
                ImportTable60.Columns(3).DataType = GetType(Single)

                Read_CSV_DEF(ImportTable60, CorrectPath & "\DataExpVar.csv", True, ";")

                If ImportTable60.Rows.Count > 0 Then
                    If Not IsNothing(TableExpVar) Then
                        If TableExpVar.Rows.Count > 0 Then
                            LastID = TableExpVar.Rows(TableExpVar.Rows.Count - 1)(0)
                        Else
                            LastID = -1
                        End If
                    Else
                        LastID = -1
                    End If

                    Transfer_Table60_To_Table70(ImportTable60, ImportExpVar70, LastID)
                End If
            End If

            ' The _AlreadyImp copies act as markers of an earlier import; if any one exists, the
            ' user must agree to add the data again before the counts are shown.
            If My.Computer.FileSystem.FileExists(CorrectPath & "\DataIncome_AlreadyImp.csv") = True Or
                My.Computer.FileSystem.FileExists(CorrectPath & "\DataExpFix_AlreadyImp.csv") = True Or
                My.Computer.FileSystem.FileExists(CorrectPath & "\DataExpVar_AlreadyImp.csv") = True Then

                Select Case MainOptions.Language
                    Case "Deutsch"
                        AlreadyImporedAns = MsgBox("Die bestehenden Daten aus Version 6.0 wurden zu einem früheren Zeitpunkt bereits importiert. Mӧchten Sie die Daten wirklich nochmals hinzufügen?", vbYesNo, MsgTitle)
                    Case "English"
                        AlreadyImporedAns = MsgBox("Existing data from version 6.0 were already imported at an earlier point in time. Do you really want to add the data again?", vbYesNo, MsgTitle)
                    Case Else
                        AlreadyImporedAns = MsgBox("Existing data from version 6.0 were already imported at an earlier point in time. Do you really want to add the data again?", vbYesNo, MsgTitle)
                End Select

                ' Answering No here leaves ImportConfAns at its default, which isn't Yes, so no
                ' rows are added, though Success is still set True below.
                If AlreadyImporedAns = MsgBoxResult.Yes Then
                    ' Counts come from the converted tables and are 0 for a table that was never
                    ' built.
                    If Not IsNothing(ImportIncome70) Then
                        CountImportIncome = ImportIncome70.Rows.Count
                    Else
                        CountImportIncome = 0
                    End If
                    If Not IsNothing(ImportExpFix70) Then
                        CountImportExpFix = ImportExpFix70.Rows.Count
                    Else
                        CountImportExpFix = 0
                    End If
                    If Not IsNothing(ImportExpVar70) Then
                        CountImportExpVar = ImportExpVar70.Rows.Count
                    Else
                        CountImportExpVar = 0
                    End If

                    Select Case MainOptions.Language
                        Case "Deutsch"
                            ImportConfAns = MsgBox("Es wurden folgende Daten gefunden: Einnahmen: " & CountImportIncome & " Eintrӓge, Fixe Ausgaben: " & CountImportExpFix & " Eintrӓge und Variable Ausgaben: " & CountImportExpVar & " Eintrӓge. Diese Daten werden an die bestehenden Eintrӓge angefügt.", vbYesNo, MsgTitle)
                        Case "English"
                            ImportConfAns = MsgBox("The following items were found: Income: " & CountImportIncome & " items, Fixed Expenses: " & CountImportExpFix & " items and Variable Expenses: " & CountImportExpVar & " items. These items will be added to your current data.", vbYesNo, MsgTitle)
                        Case Else
                            ImportConfAns = MsgBox("The following items were found: Income: " & CountImportIncome & " items, Fixed Expenses: " & CountImportExpFix & " items and Variable Expenses: " & CountImportExpVar & " items. These items will be added to your current data.", vbYesNo, MsgTitle)
                    End Select
                End If
            Else
                If Not IsNothing(ImportIncome70) Then
                    CountImportIncome = ImportIncome70.Rows.Count
                Else
                    CountImportIncome = 0
                End If
                If Not IsNothing(ImportExpFix70) Then
                    CountImportExpFix = ImportExpFix70.Rows.Count
                Else
                    CountImportExpFix = 0
                End If
                If Not IsNothing(ImportExpVar70) Then
                    CountImportExpVar = ImportExpVar70.Rows.Count
                Else
                    CountImportExpVar = 0
                End If

                Select Case MainOptions.Language
                    Case "Deutsch"
                        ImportConfAns = MsgBox("Es wurden folgende Daten gefunden: Einnahmen: " & CountImportIncome & " Eintrӓge, Fixe Ausgaben: " & CountImportExpFix & " Eintrӓge und Variable Ausgaben: " & CountImportExpVar & " Eintrӓge. Diese Daten werden an die bestehenden Eintrӓge angefügt.", vbYesNo, MsgTitle)
                    Case "English"
                        ImportConfAns = MsgBox("The following items were found: Income: " & CountImportIncome & " items, Fixed Expenses: " & CountImportExpFix & " items and Variable Expenses: " & CountImportExpVar & " items. These items will be added to your current data.", vbYesNo, MsgTitle)
                    Case Else
                        ImportConfAns = MsgBox("The following items were found: Income: " & CountImportIncome & " items, Fixed Expenses: " & CountImportExpFix & " items and Variable Expenses: " & CountImportExpVar & " items. These items will be added to your current data.", vbYesNo, MsgTitle)
                End Select
            End If

            ' Rows are added only after the user confirms the counts.
            If ImportConfAns = MsgBoxResult.Yes Then
                Add_ImportTable_To_Table70(ImportIncome70, TableIncome)
                Add_ImportTable_To_Table70(ImportExpFix70, TableExpFix)
                Add_ImportTable_To_Table70(ImportExpVar70, TableExpVar)

                ' A marker copy is made only where the source file exists and no marker is there
                ' yet, so an earlier marker is never overwritten.
                If My.Computer.FileSystem.FileExists(CorrectPath & "\DataIncome.csv") = True And My.Computer.FileSystem.FileExists(CorrectPath & "\DataIncome_AlreadyImp.csv") = False Then
                    My.Computer.FileSystem.CopyFile(CorrectPath & "\DataIncome.csv", CorrectPath & "\DataIncome_AlreadyImp.csv")
                End If
                If My.Computer.FileSystem.FileExists(CorrectPath & "\DataExpFix.csv") = True And My.Computer.FileSystem.FileExists(CorrectPath & "\DataExpFix_AlreadyImp.csv") = False Then
                    My.Computer.FileSystem.CopyFile(CorrectPath & "\DataExpFix.csv", CorrectPath & "\DataExpFix_AlreadyImp.csv")
                End If
                If My.Computer.FileSystem.FileExists(CorrectPath & "\DataExpVar.csv") = True And My.Computer.FileSystem.FileExists(CorrectPath & "\DataExpVar_AlreadyImp.csv") = False Then
                    My.Computer.FileSystem.CopyFile(CorrectPath & "\DataExpVar.csv", CorrectPath & "\DataExpVar_AlreadyImp.csv")
                End If
            End If

            ' Success is set whenever the folder was found, whatever the user answered, so the
            ' caller closes the form in that case.
            Success = True
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    MsgBox("Der Haushaltsbuch Ordner wurde nicht gefunden. Bitte wӓhlen Sie ein gültiges Verzeichnis!", vbOKOnly, MsgTitle)
                Case "English"
                    MsgBox("The HouseholdAccountingBook folder could not be found. Please select a valid directory!", vbOKOnly, MsgTitle)
                Case Else
                    MsgBox("The HouseholdAccountingBook folder could not be found. Please select a valid directory!", vbOKOnly, MsgTitle)
            End Select

            Success = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a new six-column table (ID, Category, Sub category, Date, Amount, Currency) and
    ''' copies each five-column row into columns 1 to 5, giving it the next ID after LastID.
    ''' </summary>
    Private Sub Transfer_Table60_To_Table70(ImportTable60 As DataTable, ByRef ImportTable70 As DataTable, LastID As Long)
        Dim Table70Row As DataRow

        ' The ByRef argument is replaced with a new table on every call, so the caller's variable
        ' stops being Nothing once a file had rows.
        ImportTable70 = New DataTable

        ImportTable70.Columns.Add("ID")
        ImportTable70.Columns.Add("Category")
        ImportTable70.Columns.Add("Sub category")
        ImportTable70.Columns.Add("Date")
        ImportTable70.Columns.Add("Amount")
        ImportTable70.Columns.Add("Currency")

        ImportTable70.Columns(0).DataType = GetType(Long)
        ImportTable70.Columns(3).DataType = GetType(Date)
        ImportTable70.Columns(4).DataType = GetType(Single)

        If ImportTable60.Rows.Count > 0 Then
            For i As Long = 0 To ImportTable60.Rows.Count - 1 Step 1
                Table70Row = ImportTable70.NewRow
                ' IDs run up by one per row; LastID is passed by value, so the caller's LastID
                ' doesn't change. With LastID -1 and three rows, the IDs are 0, 1 and 2.
                Table70Row(0) = LastID + 1
                LastID = Table70Row(0)
                Table70Row(1) = ImportTable60.Rows(i)(0)
                Table70Row(2) = ImportTable60.Rows(i)(1)
                Table70Row(3) = ImportTable60.Rows(i)(2)
                Table70Row(4) = ImportTable60.Rows(i)(3)
                Table70Row(5) = ImportTable60.Rows(i)(4)
                ImportTable70.Rows.Add(Table70Row)
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Appends every row of TableImport70 to Table70 by column position, so Table70 needs at least
    ''' six columns in the same order; a Nothing or empty import table adds nothing.
    ''' </summary>
    Private Sub Add_ImportTable_To_Table70(TableImport70 As DataTable, ByRef Table70 As DataTable)
        Dim Table70Row As DataRow

        If IsNothing(TableImport70) = False Then
            If TableImport70.Rows.Count > 0 Then
                For i As Long = 0 To TableImport70.Rows.Count - 1 Step 1
                    Table70Row = Table70.NewRow
                    ' The ID is copied as it was assigned in Transfer_Table60_To_Table70, so the
                    ' appended IDs continue from the last ID Table70 had when the import was
                    ' built.
                    Table70Row(0) = TableImport70.Rows(i)(0)
                    Table70Row(1) = TableImport70.Rows(i)(1)
                    Table70Row(2) = TableImport70.Rows(i)(2)
                    Table70Row(3) = TableImport70.Rows(i)(3)
                    Table70Row(4) = TableImport70.Rows(i)(4)
                    Table70Row(5) = TableImport70.Rows(i)(5)
                    Table70.Rows.Add(Table70Row)
                Next i
            End If
        End If
    End Sub
End Class
