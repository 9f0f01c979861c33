' Shows a confirmation dialog before either restoring a backup or appending a delimited text file
' to one of the program's shared data tables, with TableName choosing the operation. The caller
' must set TableName and FileName before the form loads, because Load uses them to read the backup
' timestamp and build the localized warning. Pressing OK performs the restore or import on
' module-level tables and options and then closes. For imports, rows are parsed into a temporary
' typed DataTable first and then copied into the target table as new rows.
Imports System.IO

Public Class frmImportConfirm

    ''' <summary>
    ''' "Backup" means restore; "Income", "ExpFix", "ExpVar" and "RewardPoints" name an import
    ''' target; any other value builds no columns and adds to no table.
    ''' </summary>
    Private _TableName As String
    Property TableName() As String
        Get
            Return _TableName
        End Get
        Set(ByVal value As String)
            _TableName = value
        End Set
    End Property

    ''' <summary>
    ''' For a backup, a trailing ".hbb" in any case is stripped to get the folder holding the backup
    ''' files, while the same path is opened directly to read the stored timestamp.
    ''' </summary>
    Private _FileName As String
    Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

    ''' <summary>
    ''' True only when the Cancel button was pressed; it is reset to False on every load.
    ''' </summary>
    Private _Cancel As Boolean
    Property Cancel() As Boolean
        Get
            Return _Cancel
        End Get
        Set(ByVal value As Boolean)
            _Cancel = value
        End Set
    End Property

    Private Sub frmImportConfirm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs first, so TableName and FileName must already be set when the form is shown.
        Me.SetLanguageConfirmImport()

        Me.Cancel = False
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Cancel = True
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        '''''''''''''''''''''''''''
        'HBB:
        Dim BackupFile As String = ""

        '''''''''''''''''''''''''''
        'Tabellen Import
        Dim TableImport As DataTable = New DataTable
        Dim ColSep As String = ""
        Dim InputHeaderLine As String = ""
        Dim FullVersion As Boolean = False


        '''''''''''''''''''''''''''
        'HBB:
        If Me.TableName = "Backup" Then
            ' Remember the running program's flag before step 2 overwrites MainOptions from the
            ' backup.
            FullVersion = MainOptions.FullVersion

            ' For example "Backup1.hbb" becomes the folder "Backup1", while "Backup1" is used
            ' unchanged.
            BackupFile = If(Me.FileName.EndsWith(".hbb", StringComparison.OrdinalIgnoreCase), Me.FileName.Substring(0, Me.FileName.Length - 4), Me.FileName)

            'Step 1: Read in main data
            Read_HBData(BackupFile & "\")
            Read_HBRewPoints(BackupFile & "\HBDaten\RewardPoints.csv")
            ' Each category list is filled from its own file in the backup folder.
            Categ_ReadIn(CategInc, BackupFile & "\KategEin.hb")
            Categ_ReadIn(CategExpFix, BackupFile & "\KategAusFix.hb")
            Categ_ReadIn(CategExpVar, BackupFile & "\KategAusVar.hb")

            'Step 2: Read SystemOptions
            MainOptions_ReadIn(BackupFile & "\MainOptions.hb")
            'Keep FullVersion enabled from backup or from current program.
            If MainOptions.FullVersion Or FullVersion Then MainOptions.FullVersion = True

        Else
            '''''''''''''''''''''''''''
            'Star Money Tables:
            Try
                'Step 0: Detect column separator
                Using FStr As New FileStream(Me.FileName, FileMode.Open, FileAccess.Read), DStr As New StreamReader(FStr)
                    ' Only the first line is examined, and the separator found there is used for
                    ' the whole file; an empty file yields Nothing here, the exception is reported
                    ' and ColSep stays empty.
                    InputHeaderLine = DStr.ReadLine()

                    ' Tab beats semicolon and semicolon beats comma, so a header
                    ' "Category;Date,Amount" gives ";"; comma is the fallback even when none
                    ' appears.
                    If InputHeaderLine.Contains(vbTab) Then
                        ColSep = vbTab
                    ElseIf InputHeaderLine.Contains(";") Then
                        ColSep = ";"
                    Else
                        ColSep = ","
                    End If
                    DStr.Close()
                End Using
            Catch ex As Exception
                ' After an error ColSep stays empty, so step 2 is skipped and the empty import
                ' table adds nothing in step 3.
                MsgBox(ex.Message, , MsgTitle)
            End Try


            'Step 1: Build Datatable
            If Me.TableName = "Income" Or Me.TableName = "ExpFix" Or Me.TableName = "ExpVar" Then
                ' The column order must match both the file's columns and the index mapping in
                ' Add_ImportTable_To_Table.
                TableImport.Columns.Add("Category")
                TableImport.Columns.Add("Sub category")
                TableImport.Columns.Add("Date")
                TableImport.Columns.Add("Amount")
                TableImport.Columns.Add("Currency")
                ' Date and Amount are typed, so the table holds them as DateTime and Single
                ' instead of text.
                TableImport.Columns(2).DataType = GetType(System.DateTime)
                TableImport.Columns(3).DataType = GetType(System.Single)

            ElseIf Me.TableName = "RewardPoints" Then
                TableImport.Columns.Add("Name")
                TableImport.Columns.Add("Date")
                TableImport.Columns.Add("Balance")
                TableImport.Columns.Add("Link")
                TableImport.Columns.Add("Notes")
                TableImport.Columns(1).DataType = GetType(System.DateTime)
                TableImport.Columns(2).DataType = GetType(System.Single)

            End If


            'Step 2: Import Data
            If ColSep <> "" Then
                Read_CSV_DEF(TableImport, Me.FileName, True, ColSep)
            End If


            'Step 3: Pass data to main table
            If Me.TableName = "Income" Then
                ' Rows are appended to the shared table and existing rows are left as they are.
                Add_ImportTable_To_Table(TableImport, TableIncome)
            ElseIf Me.TableName = "ExpFix" Then
                Add_ImportTable_To_Table(TableImport, TableExpFix)
            ElseIf Me.TableName = "ExpVar" Then
                Add_ImportTable_To_Table(TableImport, TableExpVar)
            ElseIf Me.TableName = "RewardPoints" Then
                Add_ImportTable_To_Table(TableImport, TableRewPoints)
            End If
        End If

        ' Closes after OK whether the work finished or a read error was reported, leaving Cancel
        ' False.
        Me.Close()
    End Sub


    '########################################################################################
    'Helper functions
    Private Sub SetLanguageConfirmImport()
        ' Stays at the DateTime default if the backup header cannot be read, and that value then
        ' appears in the warning text.
        Dim time As DateTime = Nothing

        If Me.TableName = "Backup" Then
            'Read out stored time from backup file
            Try
                Using fileStream As FileStream = New FileStream(Me.FileName, FileMode.Open, FileAccess.Read), binReader As BinaryReader = New BinaryReader(fileStream)
                    ' The backup file starts with a length-prefixed string holding the backup
                    ' time, which CDate converts using the current culture.
                    time = CDate(binReader.ReadString())
                End Using
            Catch ex As Exception

                ' The read error is reported in the chosen language before the texts are built
                ' anyway.
                Select Case MainOptions.Language
                    Case "Deutsch"
                        MsgBox("Es wurden Probleme beim Einlesen der Datei festgestellt.", , MsgTitle)
                    Case "English"
                        MsgBox("Problems were encountered trying to read the file.", , MsgTitle)
                    Case Else
                        MsgBox("Problems were encountered trying to read the file.", , MsgTitle)
                End Select
            End Try
        End If

        ' Any language other than German falls back to the English texts.
        Select Case MainOptions.Language
            Case "Deutsch"
                If Me.TableName = "Backup" Then
                    Me.Text = "Wiederherstellung..."
                    Me.lblWarningText.Text = "Sind Sie sicher, dass Sie alle Daten auf den " & time & " zurücksetzen mӧchten? Es besteht nachtrӓglich keine Mӧglichleit mehr diesen Vorgang rückgӓngig zu machen. Alle Daten die nach dem " & time & " eingegeben wurden werden permanent gelӧscht."
                Else
                    Me.Text = "Import..."
                    Me.lblWarningText.Text = "Der Inhalt der zu importierenden Datei wird zum Inhalt der ausgewӓhlten Tabelle hinzugefügt, vorrausgesetzt die Formatierung der Import Datei ist korrekt. Ihre bestehenden Daten werden nicht verӓndert. Alle Datensӓtze aus der Datei werden neue Eintrӓge. Sollten Sie Probleme beim Importieren bekommen (z.B. Fehler beim Einlesen), wenden Sie sich bitte an Talmera Software."
                End If
                Me.btnCancel.Text = "Abbrechen"
            Case "English"
                If Me.TableName = "Backup" Then
                    Me.Text = "Restore data..."
                    Me.lblWarningText.Text = "Are you sure you want to restore all data to " & time & "? After you click OK, there is no possibility to go back. All data entered after " & time & " will be permanently deleted."
                Else
                    Me.Text = "Import..."
                    Me.lblWarningText.Text = "The content of the import file will be added to the selected table, provided the format of the input file is correct. Your existing data will not be altered. All lines of the file will be new entries. If you encounter any problems during import (e.g. error message during read in), please contact Talmera Software."
                End If
                Me.btnCancel.Text = "Cancel"
            Case Else
                If Me.TableName = "Backup" Then
                    Me.Text = "Restore data..."
                    Me.lblWarningText.Text = "Are you sure you want to restore all data to " & time & "? After you click OK, there is no possibility to go back. All data entered after " & time & " will be permanently deleted."
                Else
                    Me.Text = "Import..."
                    Me.lblWarningText.Text = "The content of the import file will be added to the selected table, provided the format of the input file is correct. Your existing data will not be altered. All lines of the file will be new entries. If you encounter any problems during import (e.g. error message during read in), please contact Talmera Software."
                End If
                Me.btnCancel.Text = "Cancel"
        End Select

    End Sub


    ''' <summary>
    ''' Appends every row of TableImport to Table as a new row, and does nothing if Table is Nothing
    ''' or TableImport is empty. For the three booking tables the target has an extra leading ID
    ''' column, so source column n goes to target column n+1 and each ID is the last row's ID plus
    ''' one, or 1 for an empty table; for example, if the last row has ID 41, two imported rows get
    ''' 42 and 43. Reward points rows are copied column for column.
    ''' </summary>
    Private Sub Add_ImportTable_To_Table(ByVal TableImport As DataTable, ByRef Table As DataTable)
        Dim RowNew As DataRow

        Dim idxRow As Integer = 0

        If IsNothing(Table) = False Then
            If TableImport.Rows.Count > 0 Then
                For idxRow = 0 To TableImport.Rows.Count - 1
                    RowNew = Table.NewRow()

                    If Me.TableName = "Income" Or Me.TableName = "ExpFix" Or Me.TableName = "ExpVar" Then
                        'Observe the unique ID
                        If Table.Rows.Count > 0 Then
                            RowNew(0) = Table.Rows(Table.Rows.Count - 1)(0) + 1
                        Else
                            RowNew(0) = 1
                        End If
                        RowNew(1) = TableImport.Rows(idxRow)(0)
                        RowNew(2) = TableImport.Rows(idxRow)(1)
                        RowNew(3) = TableImport.Rows(idxRow)(2)
                        RowNew(4) = TableImport.Rows(idxRow)(3)
                        RowNew(5) = TableImport.Rows(idxRow)(4)
                    Else
                        RowNew(0) = TableImport.Rows(idxRow)(0)
                        RowNew(1) = TableImport.Rows(idxRow)(1)
                        RowNew(2) = TableImport.Rows(idxRow)(2)
                        RowNew(3) = TableImport.Rows(idxRow)(3)
                        RowNew(4) = TableImport.Rows(idxRow)(4)
                    End If

                    ' Adding inside the loop makes this row the last one for the next iteration,
                    ' so IDs keep increasing.
                    Table.Rows.Add(RowNew)
                Next
            End If
        End If
    End Sub
End Class
