''' <summary>
''' Backs up all of the program's income, expense, reward-point, category and option data, or
''' exports one table as CSV, text or HTML. Load fills the comboboxes through SetLanguageExport.
''' Setting their selections there raises the handlers that show or hide the period and compute the
''' dates, and the radio buttons switch the export combos on or off. btnNext_Click reads the radio
''' buttons and the combobox indices, so the item order in SetLanguageExport and the index tests in
''' btnNext_Click must stay in step. StartDate and EndDate are copied from FormMain when the form is
''' built, and they are the period handed to Determine_StartEndDates and to the table filter.
''' </summary>
Public Class frmExport

    ''' <summary>
    ''' Date is a value type, so these hold FormMain's values at construction time. Later changes on
    ''' FormMain do not reach this form, while the export filter and file names use these fields.
    ''' </summary>
    Private StartDate As Date = FormMain.StartDate
    Private EndDate As Date = FormMain.EndDate

    ''' <summary>Do all things, when frmExport is loaded.</summary>
    Private Sub frmExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Runs first so the combo items exist before anything reads their indices. Setting
        ' SelectedIndex to 0 inside it already raises the cmbData and cmbPeriod change handlers.
        SetLanguageExport()
        ' Backup is the default mode. The explicit False on rdbExport keeps the pair consistent
        ' even if the buttons do not share a container, and whichever CheckedChanged handler fires
        ' then disables the export combos.
        rdbBackup.Checked = True
        rdbExport.Checked = False
        ' Recomputes the period once more with the final state of all combos.
        cmbPeriod_SelectedIndexChanged(sender, e)

    End Sub

    ''' <summary>Do all things, when backup radiobutton is changed.</summary>
    Private Sub rdbBackup_CheckedChanged(sender As Object, e As EventArgs) Handles rdbBackup.CheckedChanged

        ' Both radio handlers take the state from rdbExport alone, so whichever one fires, the
        ' three export combos end up enabled only in export mode.
        cmbData.Enabled = rdbExport.Checked
        cmbPeriod.Enabled = rdbExport.Checked
        cmbFormat.Enabled = rdbExport.Checked

    End Sub

    ''' <summary>Do all things, when export radiobutton is changed.</summary>
    Private Sub rdbExport_CheckedChanged(sender As Object, e As EventArgs) Handles rdbExport.CheckedChanged

        ' Same rule as rdbBackup_CheckedChanged; keep the two handlers in step.
        cmbData.Enabled = rdbExport.Checked
        cmbPeriod.Enabled = rdbExport.Checked
        cmbFormat.Enabled = rdbExport.Checked

    End Sub

    ''' <summary>Do all things, when cmbData is changed.</summary>
    Private Sub cmbData_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbData.SelectedIndexChanged

        ' Matches by item text, so both strings must equal the fourth cmbData item added in
        ' SetLanguageExport for each language. Reward points have no period, so the period choice
        ' is hidden. SelectedItem is an Object compared to a string under late binding.
        If cmbData.SelectedItem = "Punktekonten" Or cmbData.SelectedItem = "Reward Points" Then
            cmbPeriod.Visible = False
        Else
            cmbPeriod.Visible = True
        End If

    End Sub

    ''' <summary>Do all things, when combobox 'cmbPeriod' is changed.</summary>
    Private Sub cmbPeriod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPeriod.SelectedIndexChanged

        ' Indices 0 to 2 are the dated tables. Index 3 (reward points) and -1 (nothing selected)
        ' skip the date computation.
        If cmbData.SelectedIndex > -1 And cmbData.SelectedIndex < 3 Then
            ' Passes the form's StartDate and EndDate fields with the period combobox;
            ' btnNext_Click later filters rows and builds file names from these same fields.
            Call Determine_StartEndDates(StartDate, EndDate, cmbPeriod, True)
        End If

    End Sub

    ''' <summary>Do all things, when quit button is clicked.</summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>Do all things, when next button is clicked.</summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        ' Starts as the enum default 0, which is neither Yes nor No, so when no comma warning is
        ' shown, the later No test does not abort.
        Dim CheckAnwer As MsgBoxResult
        Dim Sep As String = ""
        Dim FileExt As String = ""
        Dim FileName As String = ""
        ' Passed to every write call and tested afterwards to choose between the success message
        ' and the error message.
        Dim NoData As Boolean = False
        ' Receives the period's rows for the dated tables; for reward points it is replaced by
        ' TableRewPoints itself.
        Dim DataTable As New DataTable
        ' Current culture's number format, read to detect a decimal comma that would clash with a
        ' comma separator.
        Dim NumbInfo As System.Globalization.NumberFormatInfo = System.Globalization.NumberFormatInfo.CurrentInfo
        Dim ExportCSV_Abort As Boolean = False

        ' ##### Backup #####
        If rdbBackup.Checked = True Then

            ' The filter limits the save dialog to .hbb files. Any language other than German gets
            ' the English text, as in the other switches here.
            Select Case MainOptions.Language
                Case "Deutsch"
                    sfdExport.Filter = "HBB Dateien (*.hbb)|*.hbb"
                Case "English"
                    sfdExport.Filter = "HBB Files (*.hbb)|*.hbb"
                Case Else
                    sfdExport.Filter = "HBB Files (*.hbb)|*.hbb"
            End Select
            Try
                ' If assigning the stored backup path throws, the default Backup folder under
                ' HomePath is used instead.
                sfdExport.InitialDirectory = MainOptions.BackUpPath
            Catch ex As Exception
                sfdExport.InitialDirectory = HomePath & "Backup"
            End Try
            ' The suggested name carries today's date as eight digits (year, month, day), so
            ' backups from different days get distinct default names.
            sfdExport.FileName = "Backup_HB70_" & Format(Today.Date, "yyyyMMdd") & ".hbb"
            If sfdExport.ShowDialog() = DialogResult.OK Then

                Try
                    ' Remove(Length - 4) drops the four-character .hbb extension to name a folder
                    ' beside the file. For example, D:\Save\Backup.hbb (18 characters) keeps its
                    ' first 14 characters, D:\Save\Backup, and the tables go into
                    ' D:\Save\Backup\HBDaten. CreateDirectory also creates missing parents and
                    ' succeeds if the folder exists.
                    System.IO.Directory.CreateDirectory(sfdExport.FileName.Remove(sfdExport.FileName.Length - 4) & "\HBDaten")

                    ' The four tables go into HBDaten with semicolon separators, regardless of the
                    ' export settings; all four writes share the one NoData flag.
                    Call Write_CSV(TableIncome, sfdExport.FileName.Remove(sfdExport.FileName.Length - 4) & "\HBDaten\DataIncome_70.csv", ";", NoData)
                    Call Write_CSV(TableExpFix, sfdExport.FileName.Remove(sfdExport.FileName.Length - 4) & "\HBDaten\DataExpFix_70.csv", ";", NoData)
                    Call Write_CSV(TableExpVar, sfdExport.FileName.Remove(sfdExport.FileName.Length - 4) & "\HBDaten\DataExpVar_70.csv", ";", NoData)
                    Call Write_CSV(TableRewPoints, sfdExport.FileName.Remove(sfdExport.FileName.Length - 4) & "\HBDaten\RewardPoints.csv", ";", NoData)

                    ' Category lists and the options file sit one level up, directly in the backup
                    ' folder.
                    Call Categ_Write(CategInc, sfdExport.FileName.Remove(sfdExport.FileName.Length - 4) & "\KategEin.hb")
                    Call Categ_Write(CategExpFix, sfdExport.FileName.Remove(sfdExport.FileName.Length - 4) & "\KategAusFix.hb")
                    Call Categ_Write(CategExpVar, sfdExport.FileName.Remove(sfdExport.FileName.Length - 4) & "\KategAusVar.hb")

                    ' Written before BackUpPath is updated below, so the saved copy holds the
                    ' backup path as it was before this run.
                    Call MainOptions_Write(sfdExport.FileName.Remove(sfdExport.FileName.Length - 4) & "\MainOptions.hb")

                    ' ##### Save path of Backupfile in options file... #####
                    If Not sfdExport.FileName.Contains(HomePath & "Backup") Then
                        ' A folder outside HomePath\Backup is remembered as the next starting
                        ' folder. Any path containing the default folder text, such as
                        ' HomePath\Backup\old\x.hbb, resets it to the default folder itself, so
                        ' the subfolder is not kept.
                        MainOptions.BackUpPath = GetDirectoryNameFromPath(sfdExport.FileName)
                    Else
                        MainOptions.BackUpPath = HomePath & "Backup"
                    End If

                    ' FileMode.Create truncates an existing .hbb. The file holds only a timestamp,
                    ' while the data lives in the folder beside it.
                    Dim FStream As New System.IO.FileStream(sfdExport.FileName, IO.FileMode.Create, IO.FileAccess.Write)
                    Dim FWriter As New System.IO.BinaryWriter(FStream)

                    ' BinaryWriter writes the string with a length prefix; CStr(Now) formats the
                    ' current date and time in the current culture.
                    FWriter.Write(CStr(Now))

                    ' Closing the writer also closes FStream.
                    FWriter.Close()

                    If NoData = False Then
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                MsgBox("Backup Ihrer Daten wurde erfolgreich abgeschlossen. Im Menüpunkt 'Home' - 'Import' kӧnnen Sie von nun an diesen Datenstand wiederherstellen.", Title:=MsgTitle)
                            Case "English"
                                MsgBox("Backup of your data completed successfully. From now on, you can restore to this level of data via the menu point 'Home' - 'Import'.", Title:=MsgTitle)
                            Case Else
                                MsgBox("Backup of your data completed successfully. From now on, you can restore to this level of data via the menu point 'Home' - 'Import'.", Title:=MsgTitle)
                        End Select
                    Else
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                MsgBox("Unbekannter Fehler bei der Datensicherung. Bitte nehmen Sie Kontakt zu Talmera Software auf um das Problem zu lӧsen.", Title:=MsgTitle)
                            Case "English"
                                MsgBox("Unspecified error during data backup. Please contact Talmera Software to find a solution for this problem.", Title:=MsgTitle)
                            Case Else
                                MsgBox("Unspecified error during data backup. Please contact Talmera Software to find a solution for this problem.", Title:=MsgTitle)
                        End Select
                    End If

                    ' Reached only after every write returned. An exception jumps to the catch
                    ' instead, leaving the form open for another attempt.
                    Me.Close()

                Catch ex As Exception
                    ' Shows the raw exception text; files written before the failure stay on disk.
                    MsgBox(ex.Message, Title:=MsgTitle)
                End Try
            End If

            ' ##### Export #####
        ElseIf rdbExport.Checked = True Then

            ' Follows the cmbFormat order: indices 0 and 2 get a semicolon, 1 a comma, 3 a tab.
            ' Index 4 (HTML) gets an empty separator, which Write_HTML does not take.
            If cmbFormat.SelectedIndex = 0 Or cmbFormat.SelectedIndex = 2 Then
                Sep = ";"
            ElseIf cmbFormat.SelectedIndex = 1 Then
                Sep = ","
            ElseIf cmbFormat.SelectedIndex = 3 Then
                Sep = vbTab
            Else
                Sep = ""
            End If

            If Sep = "," Then
                ' A comma separator is questioned only when the culture also writes decimals with
                ' a comma, where a value like 1,5 would split into two fields.
                If NumbInfo.NumberDecimalSeparator = "," Then
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            CheckAnwer = MsgBox("Das Kommazeichen wird von Ihrem System bereits als Trennzeichen für Zahlen verwendet. Dies wird zu Problemen bei der Weiterverarbeitung der exportierten Daten führen. Wӓhlen Sie stattdessen Semikolon als Trennzeichen. Mӧchten Sie mit dem Export trotzdem fortfahren?", MsgBoxStyle.YesNo, Title:=MsgTitle)
                        Case "English"
                            CheckAnwer = MsgBox("The comma is already used as seperator for numbers by your system. This will lead to problems when your exported data is read in by other applications. Select the semilcolon as seperator instead. Do you want to proceed with the export anyway?", MsgBoxStyle.YesNo, Title:=MsgTitle)
                        Case Else
                            CheckAnwer = MsgBox("The comma is already used as seperator for numbers by your system. This will lead to problems when your exported data is read in by other applications. Select the semilcolon as seperator instead. Do you want to proceed with the export anyway?", MsgBoxStyle.YesNo, Title:=MsgTitle)
                    End Select
                End If
                ' Only an explicit No aborts. Without a prompt the answer stays 0 and the export
                ' continues.
                If CheckAnwer = MsgBoxResult.No Then
                    ExportCSV_Abort = True
                End If
            Else
                ExportCSV_Abort = False
            End If

            If ExportCSV_Abort = False Then

                ' ##### Build file format and file name #####
                If cmbFormat.SelectedIndex = 0 Or cmbFormat.SelectedIndex = 1 Then
                    ' Extension by cmbFormat index: 0 and 1 give .csv, 2 and 3 give .txt, and 4
                    ' gives .html; it later picks both the dialog filter and the writer.
                    FileExt = ".csv"
                ElseIf cmbFormat.SelectedIndex = 2 Or cmbFormat.SelectedIndex = 3 Then
                    FileExt = ".txt"
                ElseIf cmbFormat.SelectedIndex = 4 Then
                    FileExt = ".html"
                End If

                If cmbData.SelectedIndex = 0 Then
                    ' Copies the source rows for the chosen period into DataTable. The False flag
                    ' is passed through unchanged.
                    Call Transfer_Table_To_TableView(TableIncome, DataTable, StartDate, EndDate, False)
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            ' The name spans the period as Einnahmen_YYYYMMDD-YYYYMMDD, using the
                            ' form's StartDate and EndDate.
                            FileName = "Einnahmen_" & Format(StartDate, "yyyyMMdd") & "-" & Format(EndDate, "yyyyMMdd")
                        Case "English"
                            FileName = "Income_" & Format(StartDate, "yyyyMMdd") & "-" & Format(EndDate, "yyyyMMdd")
                        Case Else
                            FileName = "Income_" & Format(StartDate, "yyyyMMdd") & "-" & Format(EndDate, "yyyyMMdd")
                    End Select
                ElseIf cmbData.SelectedIndex = 1 Then
                    Call Transfer_Table_To_TableView(TableExpFix, DataTable, StartDate, EndDate, False)
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            FileName = "AusgabenFix_" & Format(StartDate, "yyyyMMdd") & "-" & Format(EndDate, "yyyyMMdd")
                        Case "English"
                            FileName = "FixExpenses_" & Format(StartDate, "yyyyMMdd") & "-" & Format(EndDate, "yyyyMMdd")
                        Case Else
                            FileName = "FixExpenses_" & Format(StartDate, "yyyyMMdd") & "-" & Format(EndDate, "yyyyMMdd")
                    End Select
                ElseIf cmbData.SelectedIndex = 2 Then
                    Call Transfer_Table_To_TableView(TableExpVar, DataTable, StartDate, EndDate, False)
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            FileName = "AusgabenVariabel_" & Format(StartDate, "yyyyMMdd") & "-" & Format(EndDate, "yyyyMMdd")
                        Case "English"
                            FileName = "VariableExpenses_" & Format(StartDate, "yyyyMMdd") & "-" & Format(EndDate, "yyyyMMdd")
                        Case Else
                            FileName = "VariableExpenses_" & Format(StartDate, "yyyyMMdd") & "-" & Format(EndDate, "yyyyMMdd")
                    End Select
                ElseIf cmbData.SelectedIndex = 3 Then
                    ' No period filter here: DataTable now refers to TableRewPoints itself, so all
                    ' accounts count and the name carries no dates.
                    DataTable = TableRewPoints
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            FileName = "Punktekonten"
                        Case "English"
                            FileName = "RewardPoints"
                        Case Else
                            FileName = "RewardPoints"
                    End Select
                End If

                ' Only the rows copied into DataTable for the chosen period (for reward points: all
                ' accounts) count here. With none, no save dialog is shown and the form stays open.
                If DataTable.Rows.Count > 0 Then

                    Try
                        ' Export starts in CurrentPath, kept apart from the backup folder. If the
                        ' assignment throws, the user's Documents folder is used.
                        sfdExport.InitialDirectory = MainOptions.CurrentPath
                    Catch ex As Exception
                        sfdExport.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments)
                    End Try
                    ' The suggested name joins the table-and-period name with the extension chosen
                    ' by format, e.g. Income_YYYYMMDD-YYYYMMDD.csv.
                    sfdExport.FileName = FileName & FileExt
                    If FileExt = ".csv" Then
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                sfdExport.Filter = "CSV Dateien (*.csv)|*.csv"
                            Case "English"
                                sfdExport.Filter = "CSV Files (*.csv)|*.csv"
                            Case Else
                                sfdExport.Filter = "CSV Files (*.csv)|*.csv"
                        End Select
                    ElseIf FileExt = ".txt" Then
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                sfdExport.Filter = "Textdateien (*.txt)|*.txt"
                            Case "English"
                                sfdExport.Filter = "Text Files (*.txt)|*.txt"
                            Case Else
                                sfdExport.Filter = "Text Files (*.txt)|*.txt"
                        End Select
                    ElseIf FileExt = ".html" Then
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                sfdExport.Filter = "HTML Dateien (*.html)|*.html"
                            Case "English"
                                sfdExport.Filter = "HTML Files (*.html)|*.html"
                            Case Else
                                sfdExport.Filter = "HTML Files (*.html)|*.html"
                        End Select
                    End If
                    If sfdExport.ShowDialog() = DialogResult.OK Then
                        If FileExt = ".csv" Or FileExt = ".txt" Then
                            ' For reward points the global table is passed directly. DataTable
                            ' already refers to it, so both branches write the same rows.
                            If cmbData.SelectedIndex = 3 Then
                                ' The separator chosen earlier goes to Write_CSV for both .csv and
                                ' .txt, so a .txt file may be semicolon- or tab-separated.
                                Call Write_CSV(TableRewPoints, sfdExport.FileName, Sep, NoData)
                            Else
                                Call Write_CSV(DataTable, sfdExport.FileName, Sep, NoData)
                            End If
                        ElseIf FileExt = ".html" Then
                            If cmbData.SelectedIndex = 3 Then
                                Call Write_HTML(TableRewPoints, sfdExport.FileName, NoData)
                            Else
                                Call Write_HTML(DataTable, sfdExport.FileName, NoData)
                            End If
                        End If
                        ' Updated only after the dialog was confirmed, so a cancel keeps the
                        ' previous export folder.
                        MainOptions.CurrentPath = GetDirectoryNameFromPath(sfdExport.FileName)

                        If NoData = False Then
                            Select Case MainOptions.Language
                                Case "Deutsch"
                                    MsgBox("Datenexport erfolgreich abgeschlossen.", Title:=MsgTitle)
                                Case "English"
                                    MsgBox("Export of your data successfully completed.", Title:=MsgTitle)
                                Case Else
                                    MsgBox("Export of your data successfully completed.", Title:=MsgTitle)
                            End Select
                        Else
                            Select Case MainOptions.Language
                                Case "Deutsch"
                                    MsgBox("Unbekannter Fehler beim Export Ihrer Daten. Bitte nehmen Sie Kontakt zu Talmera Software auf um das Problem zu lӧsen.", Title:=MsgTitle)
                                Case "English"
                                    MsgBox("Unknown error while trying to export your data. Please contact Talmera Software to find a solution for this problem.", Title:=MsgTitle)
                                Case Else
                                    MsgBox("Unknown error while trying to export your data. Please contact Talmera Software to find a solution for this problem.", Title:=MsgTitle)
                            End Select
                        End If

                        ' Closes after a confirmed export; a cancelled dialog skips this and
                        ' leaves the form open.
                        Me.Close()

                    End If

                Else

                    ' The message quotes the visible cmbData item text, so it appears in the same
                    ' language as the lists.
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            MsgBox("Für den gewӓhlten Zeitraum sind keine Daten in der Tabelle '" & cmbData.SelectedItem & "' zum Export vorhanden.", Title:=MsgTitle)
                        Case "English"
                            MsgBox("There is no data in the table '" & cmbData.SelectedItem & "' for the selected time frame to export.", Title:=MsgTitle)
                        Case Else
                            MsgBox("There is no data in the table '" & cmbData.SelectedItem & "' for the selected time frame to export.", Title:=MsgTitle)
                    End Select

                End If

            End If

        End If

    End Sub

#Region "Language"

    ''' <summary>Set language in frmExport.</summary>
    Private Sub SetLanguageExport()

        ' Each branch refills all three comboboxes from scratch. The item order is read by index
        ' in btnNext_Click and the period handler, so reordering items here changes what gets
        ' exported.
        Select Case MainOptions.Language
            Case "Deutsch"

                ' The label shows the date and time when the form loads, not when the backup later
                ' runs.
                rdbBackup.Text = "Backup aller Daten (" & DateTime.Now.ToLongDateString & ", " & DateTime.Now.ToShortTimeString & ")"

                ' ##### btnClose #####
                btnCancel.Text = "Abbrechen"
                btnNext.Text = "Weiter"

                ' ##### cmbData #####
                cmbData.Items.Clear()
                ' cmbData order: 0 income, 1 fixed expenses, 2 variable expenses, 3 reward points.
                ' The last text must match the test in cmbData_SelectedIndexChanged.
                cmbData.Items.Add("Einnahmen")
                cmbData.Items.Add("Fixe Ausgaben")
                cmbData.Items.Add("Variable Ausgaben")
                cmbData.Items.Add("Punktekonten")
                ' After Clear the index is -1, so setting 0 raises SelectedIndexChanged, and the
                ' handler makes cmbPeriod visible again.
                cmbData.SelectedIndex = 0

                ' ##### cmbFormat #####
                cmbFormat.Items.Clear()
                ' cmbFormat order fixes separator and extension: 0 csv semicolon, 1 csv comma, 2
                ' txt semicolon, 3 txt tab, 4 html.
                cmbFormat.Items.Add("*.csv (Semikolon getrennt)")
                cmbFormat.Items.Add("*.csv (Komma getrennt)")
                cmbFormat.Items.Add("*.txt (Semikolon getrennt)")
                cmbFormat.Items.Add("*.txt (Tabulator getrennt)")
                cmbFormat.Items.Add("*.html (Web Page)")
                cmbFormat.SelectedIndex = 0

                ' ##### cmbPeriod #####
                cmbPeriod.Items.Clear()
                ' cmbPeriod is passed whole to Determine_StartEndDates, which reads its current
                ' selection.
                cmbPeriod.Items.Add("Selektierter Monat")
                cmbPeriod.Items.Add("Selektiertes Jahr")
                cmbPeriod.Items.Add("Alle Daten")
                cmbPeriod.Items.Add("Benutzerdefiniert")
                ' Filled last, so its change event sees cmbData already at index 0 and computes
                ' the dates.
                cmbPeriod.SelectedIndex = 0

                ' ##### pnlInfo #####

                ttpInfo.SetToolTip(pnlInfo, "Wӓhlen Sie 'Backup aller Daten' um eine komplette Sicherung Ihrer Daten zum jetzigen Zeitpunkt zu erzeugen." & vbLf & "Wӓhlen Sie 'Export' um Ihre Daten in einem bestimmten Format zu speichern um diese dann mit anderen Anwendungen weiter zu bearbeiten...")

            Case "English"

                ' Same texts as the fallback branch, which gives any unknown language setting
                ' complete, correctly ordered English lists.
                rdbBackup.Text = "Backup all Data (" & DateTime.Now.ToLongDateString & ", " & DateTime.Now.ToShortTimeString & ")"

                ' ##### btnClose #####
                btnCancel.Text = "Cancel"
                btnNext.Text = "Next"

                ' ##### cmbData #####
                cmbData.Items.Clear()
                cmbData.Items.Add("Income")
                cmbData.Items.Add("Fixed Expenses")
                cmbData.Items.Add("Variable Expenses")
                ' Must match the English test string in cmbData_SelectedIndexChanged, or reward
                ' points would keep the period visible.
                cmbData.Items.Add("Reward Points")
                cmbData.SelectedIndex = 0

                ' ##### cmbFormat #####
                cmbFormat.Items.Clear()
                cmbFormat.Items.Add("*.csv (Semicolon Delimited)")
                cmbFormat.Items.Add("*.csv (Comma Delimited)")
                cmbFormat.Items.Add("*.txt (Semicolon Delimited)")
                cmbFormat.Items.Add("*.txt (Tab Delimited)")
                cmbFormat.Items.Add("*.html (Web Page)")
                cmbFormat.SelectedIndex = 0

                ' ##### cmbPeriod #####
                cmbPeriod.Items.Clear()
                cmbPeriod.Items.Add("Selected Month")
                cmbPeriod.Items.Add("Selected Year")
                cmbPeriod.Items.Add("All Data")
                cmbPeriod.Items.Add("User Defined")
                cmbPeriod.SelectedIndex = 0

                ' ##### pnlInfo #####

                ttpInfo.SetToolTip(pnlInfo, "Select 'Backup all Data' to create a complete backup of all your data at the current time." & vbLf & "Select 'Export' to save your data in a specific format in order to manage the data in a different application...")

            Case Else

                ' Fallback for any language setting other than Deutsch or English; it repeats the
                ' English branch item by item, so the index mappings still hold.
                rdbBackup.Text = "Backup all Data (" & DateTime.Now.ToLongDateString & ", " & DateTime.Now.ToShortTimeString & ")"

                ' ##### btnClose #####
                btnCancel.Text = "Cancel"
                btnNext.Text = "Next"

                ' ##### cmbData #####
                cmbData.Items.Clear()
                cmbData.Items.Add("Income")
                cmbData.Items.Add("Fixed Expenses")
                cmbData.Items.Add("Variable Expenses")
                ' Same English text as tested in cmbData_SelectedIndexChanged, so the period is
                ' hidden for reward points under the fallback too.
                cmbData.Items.Add("Reward Points")
                cmbData.SelectedIndex = 0

                ' ##### cmbFormat #####
                cmbFormat.Items.Clear()
                cmbFormat.Items.Add("*.csv (Semicolon Delimited)")
                cmbFormat.Items.Add("*.csv (Comma Delimited)")
                cmbFormat.Items.Add("*.txt (Semicolon Delimited)")
                cmbFormat.Items.Add("*.txt (Tab Delimited)")
                cmbFormat.Items.Add("*.html (Web Page)")
                cmbFormat.SelectedIndex = 0

                ' ##### cmbPeriod #####
                cmbPeriod.Items.Clear()
                cmbPeriod.Items.Add("Selected Month")
                cmbPeriod.Items.Add("Selected Year")
                cmbPeriod.Items.Add("All Data")
                cmbPeriod.Items.Add("User Defined")
                cmbPeriod.SelectedIndex = 0

                ' ##### pnlInfo #####

                ttpInfo.SetToolTip(pnlInfo, "Select 'Backup all Data' to create a complete backup of all your data at the current time." & vbLf & "Select 'Export' to save your data in a specific format in order to manage the data in a different application...")

        End Select

    End Sub

#End Region

End Class
