Imports System.Xml
Imports System.Globalization
Imports System.IO
Imports System.Text


''' <summary>
''' Holds the program's shared state in public module fields and saves and loads it: options, chart
''' settings, currencies, categories, and the income, fixed-expense, variable-expense, reward-point
''' and carry-over tables. Each kind of data has a read routine and a write routine that must agree
''' exactly on field order. The binary files hold every value as a string through
''' BinaryReader/BinaryWriter, and the tables use delimited text with placeholder escapes. The
''' option readers fall back to built-in defaults when a file is missing or unreadable.
''' Currencies_ReadIn needs MainOptions loaded first, and MainOptions_Write needs FormMain to exist,
''' because both read values from there.
''' </summary>
Module mdlDataInOut
    Public SoftwareType As String = "DL"
    Public MsgTitle As String = "Household Accounting Book 7.0"
    Public MasterPassword As String = "<MASTER_PASSWORD>"
    ''' <summary>
    ''' HomePath ends in a backslash, so callers append folder and file names to it directly, as in
    ''' HomePath &amp; "HBDaten".
    ''' </summary>
    Public HomePath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\HouseholdAccountingBook\"
    Public FullVersionPrice As String = "3.99"
    Public LinkToDocumentationMainPath As String = "http://www.budget-docs.example/"

    Public MainFrmDefHeight As Object = 740
    Public MainFrmDefWidth As Object = 1150
    Public BtnSizeBig40 As Object = 50
    Public BtnSizeSmall40 As Object = 40
    Public BtnSizeBig35 As Object = 40
    Public BtnSizeSmall35 As Object = 35

    ''' <summary>
    ''' These widths are used whenever saved widths are switched off or the options file cannot be
    ''' read. The five table defaults add up to 0.97.
    ''' </summary>
    Public DefWidthColCateg As Single = 0.25
    Public DefWidthColSubCateg As Single = 0.25
    Public DefWidthColDate As Single = 0.18
    Public DefWidthColAmount As Single = 0.16
    Public DefWidthColCurr As Single = 0.13

    ''' <summary>
    ''' The three reward-point defaults also add up to 0.97.
    ''' </summary>
    Public DefWidthColRewName As Single = 0.33
    Public DefWidthColRewBalance As Single = 0.2
    Public DefWidthColRewLink As Single = 0.44

    ''' <summary>
    ''' MainOptions_ReadIn and MainOptions_Write store these fields in declaration order, one string
    ''' each. Of BaseCurr only the name is stored, while DefCurr keeps its name, factor and date. A
    ''' new field must be added at the same position in both routines, or every later value is read
    ''' into the wrong field.
    ''' </summary>
    Public Structure Opt
        Dim Language As String
        Dim FullVersion As Boolean
        Dim BaseCurr As Curr
        Dim DefCurr As Curr
        Dim CurrentExchRate As Boolean
        Dim StartPosX As Single
        Dim StartPosY As Single
        Dim IsFullScreen As Boolean
        Dim SelExpFix As Boolean
        Dim SaveColWidth As Boolean
        Dim SaveDefaultIncExp As Boolean
        Dim CarryOverInc As Boolean
        Dim CarryOverExpFix As Boolean
        ''' <summary>
        ''' Holds the Name of the selected tab page of tabTableMain, as MainOptions_Write records
        ''' it. The default is "tabIncome".
        ''' </summary>
        Dim SelectedTab As String
        Dim PasswordActive As Boolean
        Dim Password As String
        Dim ShowRewardPoints As Boolean
        Dim BackUpPath As String
        Dim CurrentPath As String
        Dim AnimateButtons As Boolean
        Dim ColWidthInc_Categ As Single
        Dim ColWidthInc_SubCateg As Single
        Dim ColWidthInc_Date As Single
        Dim ColWidthInc_Amount As Single
        Dim ColWidthInc_Curr As Single
        Dim ColWidthExpFix_Categ As Single
        Dim ColWidthExpFix_SubCateg As Single
        Dim ColWidthExpFix_Date As Single
        Dim ColWidthExpFix_Amount As Single
        Dim ColWidthExpFix_Curr As Single
        Dim ColWidthExpVar_Categ As Single
        Dim ColWidthExpVar_SubCateg As Single
        Dim ColWidthExpVar_Date As Single
        Dim ColWidthExpVar_Amount As Single
        Dim ColWidthExpVar_Curr As Single
        Dim ColWidthRewName As Single
        Dim ColWidthRewBalance As Single
        Dim ColWidthRewLink As Single
        ''' <summary>
        ''' Each pair holds a grid's sorted column index and the integer value of its SortOrder.
        ''' When no column is sorted or no file exists, both values are 1.
        ''' </summary>
        Dim SortIncColumn As Integer
        Dim SortIncDirection As Integer
        Dim SortExpFixColumn As Integer
        Dim SortExpFixDirection As Integer
        Dim SortExpVarColumn As Integer
        Dim SortExpVarDirection As Integer
        Dim SortRewColumn As Integer
        Dim SortRewDirection As Integer
        Dim PrintTableSummary As Boolean
        Dim PrintTableAllItems As Boolean
        Dim PrintGraphOverView As Boolean
        Dim PrintGraphOvervTotal As Boolean
        Dim PrintGraphDistribution As Boolean
        Dim PrintGraphDistrPie As Boolean
        Dim PrintGraphDevelopment As Boolean
    End Structure

    Public MainOptions As Opt

    ''' <summary>
    ''' GraphicOptions_ReadIn and GraphicOptions_Write store these fields in this order. Colours are
    ''' kept as HTML colour strings, and each distribution array is kept as ten consecutive strings.
    ''' </summary>
    Public Structure GraphicOpt
        Dim LinkTimeFrame As Boolean
        Dim LinkGraphToTable As Boolean
        Dim PrintPortrait As Boolean
        Dim OvervShowValues As Boolean
        Dim OvervShadow As Boolean
        Dim OvervBackgroundCol As Color
        Dim OvervColumnCol_1 As Color
        Dim OvervColumnCol_2 As Color
        Dim OvervColumnCol_3 As Color
        Dim OvervColumnCol_4 As Color
        Dim ExpShowValues As Boolean
        Dim ExpShadow As Boolean
        Dim ExpBackgroundCol As Color
        Dim ExpChartType As Boolean
        ''' <summary>
        ''' GraphicOptions_ReadIn sizes both arrays to ten entries (indices 0 to 9) before it reads
        ''' anything.
        ''' </summary>
        Dim ExpDistrColors() As Color
        Dim DevBackgroundCol As Color
        Dim DevDistrColors() As Color
        Dim DevGridLines As Boolean
    End Structure

    Public GraphicOptions As GraphicOpt

    ''' <summary>
    ''' SubCateg and DefVal are parallel arrays sharing one index. The last sub-category of each
    ''' list is the text "break", which Categ_ReadIn uses as its end marker and Categ_Write writes
    ''' like any other entry.
    ''' </summary>
    Public Structure Categ
        Dim Name As String
        Dim SubCateg() As String
        Dim DefVal() As Single
    End Structure

    ''' <summary>
    ''' After Currencies_ReadIn, Factor is the value of one unit of this currency expressed in the
    ''' base currency, so the base currency itself has factor 1.
    ''' </summary>
    Public Structure Curr
        Dim Name As String
        Dim Factor As Single
        Dim CurrencyDate As DateTime
    End Structure

    ''' <summary>
    ''' Currencies_ReadIn and TransferCurr replace this array as a whole; no code here edits single
    ''' entries.
    ''' </summary>
    Public Currencies() As Curr

    Public CategInc() As Categ
    Public CategExpFix() As Categ
    Public CategExpVar() As Categ


    Public FormMain As Main
    Public FormEvaluation As frmEvaluation
    Public FormEvalOptions As frmEvalOptions

    ''' <summary>
    ''' Read_HBData and Read_HBRewPoints assign new DataTable instances to these fields, so a
    ''' reference taken earlier keeps pointing at the old table.
    ''' </summary>
    Public TableIncome As New DataTable("Income")
    Public TableIncomeView As New DataTable("IncomeView")
    Public TableExpFix As New DataTable("ExpFix")
    Public TableExpFixView As New DataTable("ExpFixView")
    Public TableExpVar As New DataTable("ExpVar")
    Public TableExpVarView As New DataTable("ExpVarView")
    Public TableRewPoints As New DataTable("RewardPoints")
    Public TableRewPointsView As New DataTable("RewardPointsView")

    ''' <summary>
    ''' Read_CarryOverIncExpFix takes one of these ByRef and replaces it with a new table of the
    ''' same name.
    ''' </summary>
    Public TableCarryOverIncome As New DataTable("CarryOverIncome")
    Public TableCarryOverIncomeView As New DataTable("CarryOverIncomeView")
    Public TableCarryOverExpFix As New DataTable("CarryOverExpFix")
    Public TableCarryOverExpFixView As New DataTable("CarryOverExpFixView")
    Public TableCarryOverIncCurrent As New DataTable("CarryOverIncomeCurrent")
    Public TableCarryOverExpFixCurrent As New DataTable("CarryOverExpFixCurrent")

    ''' <summary>
    ''' Makes sure HomePath and its HBDaten and Backup subfolders exist. Calling it again when they
    ''' already exist changes nothing.
    ''' </summary>
    Sub Create_Folders()

        If Directory.Exists(HomePath) = False Then
            Directory.CreateDirectory(HomePath)
            Directory.CreateDirectory(HomePath & "HBDaten")
            Directory.CreateDirectory(HomePath & "Backup")
        Else
            If Directory.Exists(HomePath & "HBDaten") = False Then Directory.CreateDirectory(HomePath & "HBDaten")
            If Directory.Exists(HomePath & "Backup") = False Then Directory.CreateDirectory(HomePath & "Backup")
        End If

    End Sub

    ''' <summary>
    ''' Loads MainOptions from the binary options file in the order MainOptions_Write uses. Each
    ''' value comes back as a string and is converted implicitly on assignment, so "True" and
    ''' "False" become Booleans, and numbers and dates are parsed in the current culture, the same
    ''' culture CStr used when writing.
    ''' </summary>
    Sub MainOptions_ReadIn(ByVal Path As String)
        ' A culture name such as "en-GB". Only the catch block uses it, to pick the default
        ' language and base currency.
        Dim SysLanguage As String = System.Globalization.CultureInfo.CurrentCulture.ToString
        ' OpenOrCreate with read access creates an empty file when none exists, so the first
        ' ReadString hits the end of the stream and the catch block fills in defaults. The stream
        ' is opened before the Try, so a failure to open, such as a missing folder, reaches the
        ' caller.
        Dim Filestream As FileStream = New FileStream(Path, FileMode.OpenOrCreate, FileAccess.Read)
        Dim BinaerReader As BinaryReader = New BinaryReader(Filestream)

        Try
            MainOptions.Language = BinaerReader.ReadString
            MainOptions.FullVersion = BinaerReader.ReadString
            ' The base currency's factor and date are not stored; each load resets them to 1 and
            ' today.
            MainOptions.BaseCurr.Name = BinaerReader.ReadString
            MainOptions.BaseCurr.Factor = 1
            MainOptions.BaseCurr.CurrencyDate = Today
            MainOptions.DefCurr.Name = BinaerReader.ReadString
            MainOptions.DefCurr.Factor = BinaerReader.ReadString
            MainOptions.DefCurr.CurrencyDate = BinaerReader.ReadString
            MainOptions.CurrentExchRate = BinaerReader.ReadString
            MainOptions.StartPosX = BinaerReader.ReadString
            MainOptions.StartPosY = BinaerReader.ReadString
            MainOptions.IsFullScreen = BinaerReader.ReadString
            MainOptions.SelExpFix = BinaerReader.ReadString

            MainOptions.SaveColWidth = BinaerReader.ReadString
            MainOptions.SaveDefaultIncExp = BinaerReader.ReadString
            MainOptions.CarryOverInc = BinaerReader.ReadString
            MainOptions.CarryOverExpFix = BinaerReader.ReadString
            MainOptions.SelectedTab = BinaerReader.ReadString

            MainOptions.PasswordActive = BinaerReader.ReadString
            MainOptions.Password = BinaerReader.ReadString
            MainOptions.ShowRewardPoints = BinaerReader.ReadString
            MainOptions.BackUpPath = BinaerReader.ReadString
            MainOptions.CurrentPath = BinaerReader.ReadString
            MainOptions.AnimateButtons = BinaerReader.ReadString
            MainOptions.ColWidthInc_Categ = BinaerReader.ReadString
            MainOptions.ColWidthInc_SubCateg = BinaerReader.ReadString
            MainOptions.ColWidthInc_Date = BinaerReader.ReadString
            MainOptions.ColWidthInc_Amount = BinaerReader.ReadString
            MainOptions.ColWidthInc_Curr = BinaerReader.ReadString
            MainOptions.ColWidthExpFix_Categ = BinaerReader.ReadString
            MainOptions.ColWidthExpFix_SubCateg = BinaerReader.ReadString
            MainOptions.ColWidthExpFix_Date = BinaerReader.ReadString
            MainOptions.ColWidthExpFix_Amount = BinaerReader.ReadString
            MainOptions.ColWidthExpFix_Curr = BinaerReader.ReadString
            MainOptions.ColWidthExpVar_Categ = BinaerReader.ReadString
            MainOptions.ColWidthExpVar_SubCateg = BinaerReader.ReadString
            MainOptions.ColWidthExpVar_Date = BinaerReader.ReadString
            MainOptions.ColWidthExpVar_Amount = BinaerReader.ReadString
            MainOptions.ColWidthExpVar_Curr = BinaerReader.ReadString
            MainOptions.ColWidthRewName = BinaerReader.ReadString
            MainOptions.ColWidthRewBalance = BinaerReader.ReadString
            MainOptions.ColWidthRewLink = BinaerReader.ReadString

            ' With saved widths switched off, the widths just read are thrown away for the
            ' defaults. They still had to be read, so that the stream stays aligned for the sort
            ' and print values that follow.
            If MainOptions.SaveColWidth = False Then
                MainOptions.ColWidthInc_Categ = DefWidthColCateg
                MainOptions.ColWidthInc_SubCateg = DefWidthColSubCateg
                MainOptions.ColWidthInc_Date = DefWidthColDate
                MainOptions.ColWidthInc_Amount = DefWidthColAmount
                MainOptions.ColWidthInc_Curr = DefWidthColCurr
                MainOptions.ColWidthExpFix_Categ = DefWidthColCateg
                MainOptions.ColWidthExpFix_SubCateg = DefWidthColSubCateg
                MainOptions.ColWidthExpFix_Date = DefWidthColDate
                MainOptions.ColWidthExpFix_Amount = DefWidthColAmount
                MainOptions.ColWidthExpFix_Curr = DefWidthColCurr
                MainOptions.ColWidthExpVar_Categ = DefWidthColCateg
                MainOptions.ColWidthExpVar_SubCateg = DefWidthColSubCateg
                MainOptions.ColWidthExpVar_Date = DefWidthColDate
                MainOptions.ColWidthExpVar_Amount = DefWidthColAmount
                MainOptions.ColWidthExpVar_Curr = DefWidthColCurr

                MainOptions.ColWidthRewName = DefWidthColRewName
                MainOptions.ColWidthRewBalance = DefWidthColRewBalance
                MainOptions.ColWidthRewLink = DefWidthColRewLink
            End If

            MainOptions.SortIncColumn = BinaerReader.ReadString
            MainOptions.SortIncDirection = BinaerReader.ReadString
            MainOptions.SortExpFixColumn = BinaerReader.ReadString
            MainOptions.SortExpFixDirection = BinaerReader.ReadString
            MainOptions.SortExpVarColumn = BinaerReader.ReadString
            MainOptions.SortExpVarDirection = BinaerReader.ReadString
            MainOptions.SortRewColumn = BinaerReader.ReadString
            MainOptions.SortRewDirection = BinaerReader.ReadString

            MainOptions.PrintTableSummary = BinaerReader.ReadString
            MainOptions.PrintTableAllItems = BinaerReader.ReadString
            MainOptions.PrintGraphOverView = BinaerReader.ReadString
            MainOptions.PrintGraphOvervTotal = BinaerReader.ReadString
            MainOptions.PrintGraphDistribution = BinaerReader.ReadString
            MainOptions.PrintGraphDistrPie = BinaerReader.ReadString
            MainOptions.PrintGraphDevelopment = BinaerReader.ReadString

        Catch ex As Exception
            ' Any failure while reading, including a file that ends early, lands here and
            ' overwrites every option with a default, so a partly read file never mixes stored and
            ' default values. Only the first two letters choose the language: "en-AU" gives
            ' English, while "de-AT" or "fr-FR" give Deutsch.
            Select Case SysLanguage.Substring(0, 2)
                Case "en"
                    MainOptions.Language = "English"
                Case Else
                    MainOptions.Language = "Deutsch"
            End Select

            ' The base currency depends on the full culture name. "en-CA" and "fr-CA" give CAD,
            ' "en-US", "en-GB" and "en-AU" give their own currencies, and every other culture,
            ' "en-IE" included, gives EUR.
            Select Case SysLanguage
                Case "en-CA", "fr-CA"
                    MainOptions.BaseCurr.Name = "CAD"
                Case "en-US"
                    MainOptions.BaseCurr.Name = "USD"
                Case "en-GB"
                    MainOptions.BaseCurr.Name = "GBP"
                Case "en-AU"
                    MainOptions.BaseCurr.Name = "AUD"
                Case Else
                    MainOptions.BaseCurr.Name = "EUR"
            End Select


            MainOptions.FullVersion = False
            MainOptions.BaseCurr.Factor = 1.0
            MainOptions.BaseCurr.CurrencyDate = Today
            ' The default currency starts as a copy of the base currency, with factor 1 and
            ' today's date.
            MainOptions.DefCurr.Name = MainOptions.BaseCurr.Name
            MainOptions.DefCurr.Factor = MainOptions.BaseCurr.Factor
            MainOptions.DefCurr.CurrencyDate = MainOptions.BaseCurr.CurrencyDate
            MainOptions.CurrentExchRate = False
            MainOptions.StartPosX = 150
            MainOptions.StartPosY = 150
            MainOptions.IsFullScreen = False
            MainOptions.SelExpFix = True
            MainOptions.SaveColWidth = True
            MainOptions.SaveDefaultIncExp = True
            MainOptions.CarryOverInc = False
            MainOptions.CarryOverExpFix = False

            MainOptions.SelectedTab = "tabIncome"
            MainOptions.PasswordActive = False
            MainOptions.Password = ""
            MainOptions.ShowRewardPoints = True
            ' Points at the Backup folder that Create_Folders creates under HomePath.
            MainOptions.BackUpPath = HomePath + "Backup"
            MainOptions.CurrentPath = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

            MainOptions.AnimateButtons = False

            MainOptions.ColWidthInc_Categ = DefWidthColCateg
            MainOptions.ColWidthInc_SubCateg = DefWidthColSubCateg
            MainOptions.ColWidthInc_Date = DefWidthColDate
            MainOptions.ColWidthInc_Amount = DefWidthColAmount
            MainOptions.ColWidthInc_Curr = DefWidthColCurr
            MainOptions.ColWidthExpFix_Categ = DefWidthColCateg
            MainOptions.ColWidthExpFix_SubCateg = DefWidthColSubCateg
            MainOptions.ColWidthExpFix_Date = DefWidthColDate
            MainOptions.ColWidthExpFix_Amount = DefWidthColAmount
            MainOptions.ColWidthExpFix_Curr = DefWidthColCurr
            MainOptions.ColWidthExpVar_Categ = DefWidthColCateg
            MainOptions.ColWidthExpVar_SubCateg = DefWidthColSubCateg
            MainOptions.ColWidthExpVar_Date = DefWidthColDate
            MainOptions.ColWidthExpVar_Amount = DefWidthColAmount
            MainOptions.ColWidthExpVar_Curr = DefWidthColCurr

            MainOptions.ColWidthRewName = DefWidthColRewName
            MainOptions.ColWidthRewBalance = DefWidthColRewBalance
            MainOptions.ColWidthRewLink = DefWidthColRewLink

            MainOptions.SortIncColumn = 1
            MainOptions.SortIncDirection = 1
            MainOptions.SortExpFixColumn = 1
            MainOptions.SortExpFixDirection = 1
            MainOptions.SortExpVarColumn = 1
            MainOptions.SortExpVarDirection = 1
            MainOptions.SortRewColumn = 1
            MainOptions.SortRewDirection = 1

            MainOptions.PrintTableSummary = True
            MainOptions.PrintTableAllItems = True
            MainOptions.PrintGraphOverView = True
            MainOptions.PrintGraphOvervTotal = True
            MainOptions.PrintGraphDistribution = True
            MainOptions.PrintGraphDistrPie = True
            MainOptions.PrintGraphDevelopment = True


        Finally
            ' The Finally block runs after both the normal read and the defaults path, so the
            ' SoftwareType check and the position check below apply in either case.
            BinaerReader.Close()
            If SoftwareType = "CD" Or SoftwareType = "ST" Then
                MainOptions.FullVersion = True
            End If
            ' A start position outside the primary screen is reset. For example, a saved X of 2500
            ' on a primary screen 1920 pixels wide moves the window back to 150,150. A window left
            ' of or above the primary screen has a negative coordinate and is reset too.
            If (MainOptions.StartPosX < 0 Or MainOptions.StartPosY < 0) Or (MainOptions.StartPosX > Screen.PrimaryScreen.Bounds.Size.Width Or MainOptions.StartPosY > Screen.PrimaryScreen.Bounds.Size.Height) Then
                MainOptions.StartPosX = 150
                MainOptions.StartPosY = 150
            End If

        End Try


    End Sub

    ''' <summary>
    ''' Writes MainOptions in the exact order MainOptions_ReadIn reads it, each value as a string
    ''' through CStr. The window position, maximized state, selected tab and grid sort state come
    ''' straight from FormMain, so the main form must exist and be loaded when this runs.
    ''' FileMode.Create truncates any earlier file.
    ''' </summary>
    Sub MainOptions_Write(ByVal Path As String)
        Dim Filestream As FileStream = New FileStream(Path, FileMode.Create, FileAccess.Write)
        Dim BinaerWriter As BinaryWriter = New BinaryWriter(Filestream)


        BinaerWriter.Write(MainOptions.Language)
        BinaerWriter.Write(CStr(MainOptions.FullVersion))
        BinaerWriter.Write(MainOptions.BaseCurr.Name)
        BinaerWriter.Write(MainOptions.DefCurr.Name)
        BinaerWriter.Write(CStr(MainOptions.DefCurr.Factor))
        BinaerWriter.Write(CStr(MainOptions.DefCurr.CurrencyDate))
        BinaerWriter.Write(CStr(MainOptions.CurrentExchRate))
        ' Stores the form's current location rather than StartPosX/StartPosY, so the next start
        ' uses where the window was at the time of saving.
        BinaerWriter.Write(CStr(FormMain.Location.X))
        BinaerWriter.Write(CStr(FormMain.Location.Y))

        ' The full-screen flag records whether the form is maximized right now, not the
        ' IsFullScreen value held in MainOptions.
        If FormMain.WindowState = FormWindowState.Maximized Then
            BinaerWriter.Write(CStr(True))
        Else
            BinaerWriter.Write(CStr(False))
        End If

        BinaerWriter.Write(CStr(MainOptions.SelExpFix))

        BinaerWriter.Write(CStr(MainOptions.SaveColWidth))
        BinaerWriter.Write(CStr(MainOptions.SaveDefaultIncExp))
        BinaerWriter.Write(CStr(MainOptions.CarryOverInc))
        BinaerWriter.Write(CStr(MainOptions.CarryOverExpFix))
        BinaerWriter.Write(FormMain.tabTableMain.SelectedTab.Name)
        BinaerWriter.Write(CStr(MainOptions.PasswordActive))
        BinaerWriter.Write(MainOptions.Password)
        BinaerWriter.Write(CStr(MainOptions.ShowRewardPoints))
        BinaerWriter.Write(MainOptions.BackUpPath)
        BinaerWriter.Write(MainOptions.CurrentPath)
        BinaerWriter.Write(CStr(MainOptions.AnimateButtons))
        BinaerWriter.Write(CStr(MainOptions.ColWidthInc_Categ))
        BinaerWriter.Write(CStr(MainOptions.ColWidthInc_SubCateg))
        BinaerWriter.Write(CStr(MainOptions.ColWidthInc_Date))
        BinaerWriter.Write(CStr(MainOptions.ColWidthInc_Amount))
        BinaerWriter.Write(CStr(MainOptions.ColWidthInc_Curr))
        BinaerWriter.Write(CStr(MainOptions.ColWidthExpFix_Categ))
        BinaerWriter.Write(CStr(MainOptions.ColWidthExpFix_SubCateg))
        BinaerWriter.Write(CStr(MainOptions.ColWidthExpFix_Date))
        BinaerWriter.Write(CStr(MainOptions.ColWidthExpFix_Amount))
        BinaerWriter.Write(CStr(MainOptions.ColWidthExpFix_Curr))
        BinaerWriter.Write(CStr(MainOptions.ColWidthExpVar_Categ))
        BinaerWriter.Write(CStr(MainOptions.ColWidthExpVar_SubCateg))
        BinaerWriter.Write(CStr(MainOptions.ColWidthExpVar_Date))
        BinaerWriter.Write(CStr(MainOptions.ColWidthExpVar_Amount))
        BinaerWriter.Write(CStr(MainOptions.ColWidthExpVar_Curr))
        BinaerWriter.Write(CStr(MainOptions.ColWidthRewName))
        BinaerWriter.Write(CStr(MainOptions.ColWidthRewBalance))
        BinaerWriter.Write(CStr(MainOptions.ColWidthRewLink))
        ' SortedColumn is Nothing when the grid has no sorted column, and the exception that
        ' follows writes the pair 1, 1 instead. The index is evaluated before the first Write, so
        ' the file never gets only half a pair. CStr of the SortOrder enum gives its numeric
        ' value, which the reader assigns back to an Integer.
        Try
            BinaerWriter.Write(CStr(FormMain.dgvIncome.SortedColumn.Index))
            BinaerWriter.Write(CStr(FormMain.dgvIncome.SortOrder))
        Catch ex As Exception
            BinaerWriter.Write(CStr(1))
            BinaerWriter.Write(CStr(1))
        End Try

        Try
            BinaerWriter.Write(CStr(FormMain.dgvExpFix.SortedColumn.Index))
            BinaerWriter.Write(CStr(FormMain.dgvExpFix.SortOrder))
        Catch ex As Exception
            BinaerWriter.Write(CStr(1))
            BinaerWriter.Write(CStr(1))
        End Try

        Try
            BinaerWriter.Write(CStr(FormMain.dgvExpVar.SortedColumn.Index))
            BinaerWriter.Write(CStr(FormMain.dgvExpVar.SortOrder))
        Catch ex As Exception
            BinaerWriter.Write(CStr(1))
            BinaerWriter.Write(CStr(1))
        End Try

        Try
            BinaerWriter.Write(CStr(FormMain.dgvRewPoints.SortedColumn.Index))
            BinaerWriter.Write(CStr(FormMain.dgvRewPoints.SortOrder))
        Catch ex As Exception
            BinaerWriter.Write(CStr(1))
            BinaerWriter.Write(CStr(1))
        End Try

        BinaerWriter.Write(CStr(MainOptions.PrintTableSummary))
        BinaerWriter.Write(CStr(MainOptions.PrintTableAllItems))
        BinaerWriter.Write(CStr(MainOptions.PrintGraphOverView))
        BinaerWriter.Write(CStr(MainOptions.PrintGraphOvervTotal))
        BinaerWriter.Write(CStr(MainOptions.PrintGraphDistribution))
        BinaerWriter.Write(CStr(MainOptions.PrintGraphDistrPie))
        BinaerWriter.Write(CStr(MainOptions.PrintGraphDevelopment))


        BinaerWriter.Close()

    End Sub

    ''' <summary>
    ''' Loads the chart settings in the order GraphicOptions_Write uses. ColorTranslator.FromHtml
    ''' turns the stored colour strings back into colours. Any read or parse error replaces every
    ''' setting with a default.
    ''' </summary>
    Sub GraphicOptions_ReadIn(ByVal Path As String)
        Dim i As Integer = -1

        ' The arrays are sized before the Try, so both the reading loops and Initialize_Colors in
        ' the catch block find them allocated. Each reading loop takes exactly ten colours.
        ReDim GraphicOptions.ExpDistrColors(9)
        ReDim GraphicOptions.DevDistrColors(9)

        ' As with the options file, a missing file is created empty, and reading it leads straight
        ' to the defaults.
        Dim Filestream As FileStream = New FileStream(Path, FileMode.OpenOrCreate, FileAccess.Read)
        Dim BinaerReader As BinaryReader = New BinaryReader(Filestream)

        Try
            GraphicOptions.LinkTimeFrame = BinaerReader.ReadString
            GraphicOptions.LinkGraphToTable = BinaerReader.ReadString
            GraphicOptions.PrintPortrait = BinaerReader.ReadString

            GraphicOptions.OvervShowValues = BinaerReader.ReadString
            GraphicOptions.OvervShadow = BinaerReader.ReadString
            GraphicOptions.OvervBackgroundCol = ColorTranslator.FromHtml(BinaerReader.ReadString)
            GraphicOptions.OvervColumnCol_1 = ColorTranslator.FromHtml(BinaerReader.ReadString)
            GraphicOptions.OvervColumnCol_2 = ColorTranslator.FromHtml(BinaerReader.ReadString)
            GraphicOptions.OvervColumnCol_3 = ColorTranslator.FromHtml(BinaerReader.ReadString)
            GraphicOptions.OvervColumnCol_4 = ColorTranslator.FromHtml(BinaerReader.ReadString)

            GraphicOptions.ExpShowValues = BinaerReader.ReadString
            GraphicOptions.ExpShadow = BinaerReader.ReadString
            GraphicOptions.ExpBackgroundCol = ColorTranslator.FromHtml(BinaerReader.ReadString)
            GraphicOptions.ExpChartType = BinaerReader.ReadString

            For i = 0 To UBound(GraphicOptions.ExpDistrColors)
                GraphicOptions.ExpDistrColors(i) = ColorTranslator.FromHtml(BinaerReader.ReadString)
            Next

            GraphicOptions.DevBackgroundCol = ColorTranslator.FromHtml(BinaerReader.ReadString)

            For i = 0 To UBound(GraphicOptions.DevDistrColors)
                GraphicOptions.DevDistrColors(i) = ColorTranslator.FromHtml(BinaerReader.ReadString)
            Next
            GraphicOptions.DevGridLines = BinaerReader.ReadString


        Catch ex As Exception
            GraphicOptions.LinkTimeFrame = True
            GraphicOptions.LinkGraphToTable = False
            GraphicOptions.PrintPortrait = True

            GraphicOptions.OvervShowValues = True
            GraphicOptions.OvervShadow = True
            GraphicOptions.OvervBackgroundCol = Color.White
            GraphicOptions.OvervColumnCol_1 = ColorTranslator.FromHtml("#d73c1e")
            GraphicOptions.OvervColumnCol_2 = ColorTranslator.FromHtml("#1e95d5")
            GraphicOptions.OvervColumnCol_3 = ColorTranslator.FromHtml("#97e330")
            GraphicOptions.OvervColumnCol_4 = ColorTranslator.FromHtml("#e3e030")

            GraphicOptions.ExpShowValues = True
            GraphicOptions.ExpShadow = True
            GraphicOptions.ExpBackgroundCol = Color.White
            GraphicOptions.ExpChartType = True

            ' Initialize_Colors fills each array from its ten-colour palette in order.
            Initialize_Colors(GraphicOptions.ExpDistrColors)

            GraphicOptions.DevBackgroundCol = Color.White

            Initialize_Colors(GraphicOptions.DevDistrColors)
            GraphicOptions.DevGridLines = True

        Finally
            BinaerReader.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Writes the chart settings in the order GraphicOptions_ReadIn expects. ColorTranslator.ToHtml
    ''' gives a name for named colours, such as "White", and a "#rrggbb" string for others; FromHtml
    ''' accepts both forms.
    ''' </summary>
    Sub GraphicOptions_Write(ByVal Path As String)
        Dim i As Integer

        Dim Filestream As FileStream = New FileStream(Path, FileMode.Create, FileAccess.Write)
        Dim BinaerWriter As BinaryWriter = New BinaryWriter(Filestream)

        BinaerWriter.Write(CStr(GraphicOptions.LinkTimeFrame))
        BinaerWriter.Write(CStr(GraphicOptions.LinkGraphToTable))
        BinaerWriter.Write(CStr(GraphicOptions.PrintPortrait))

        BinaerWriter.Write(CStr(GraphicOptions.OvervShowValues))
        BinaerWriter.Write(CStr(GraphicOptions.OvervShadow))
        BinaerWriter.Write(ColorTranslator.ToHtml(GraphicOptions.OvervBackgroundCol))
        BinaerWriter.Write(ColorTranslator.ToHtml(GraphicOptions.OvervColumnCol_1))
        BinaerWriter.Write(ColorTranslator.ToHtml(GraphicOptions.OvervColumnCol_2))
        BinaerWriter.Write(ColorTranslator.ToHtml(GraphicOptions.OvervColumnCol_3))
        BinaerWriter.Write(ColorTranslator.ToHtml(GraphicOptions.OvervColumnCol_4))

        BinaerWriter.Write(CStr(GraphicOptions.ExpShowValues))
        BinaerWriter.Write(CStr(GraphicOptions.ExpShadow))
        BinaerWriter.Write(ColorTranslator.ToHtml(GraphicOptions.ExpBackgroundCol))
        BinaerWriter.Write(CStr(GraphicOptions.ExpChartType))

        ' Each colour loop writes ten entries when the arrays have the size GraphicOptions_ReadIn
        ' gives them, which matches the fixed ten the reader takes for each array.
        For i = 0 To UBound(GraphicOptions.ExpDistrColors)
            BinaerWriter.Write(ColorTranslator.ToHtml(GraphicOptions.ExpDistrColors(i)))
        Next

        BinaerWriter.Write(ColorTranslator.ToHtml(GraphicOptions.DevBackgroundCol))

        For i = 0 To UBound(GraphicOptions.ExpDistrColors)
            BinaerWriter.Write(ColorTranslator.ToHtml(GraphicOptions.DevDistrColors(i)))
        Next

        BinaerWriter.Write(CStr(GraphicOptions.DevGridLines))

        BinaerWriter.Close()

    End Sub

    ''' <summary>
    ''' Builds Currencies in three layers: the built-in table, then the cached Currencies.csv, then
    ''' the European Central Bank daily reference-rate XML when CurrentExchRate is on. Each later
    ''' layer replaces the current array only if TransferCurr accepts it. MainOptions must already
    ''' hold the base and default currency, because the conversion to base-currency factors and
    ''' TransferCurr's checks both use them.
    ''' </summary>
    Sub Currencies_ReadIn()
        Dim Path As String = HomePath + "Currencies.csv"
        Dim url As String = "http://www.ecb.europa.eu/stats/eurofxref/eurofxref-daily.xml"
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim BaseCurrValue As Single = 1
        Dim OutPutLine As String = ""
        Dim OutPutBits() As String
        Dim CurrTemp() As Curr = Nothing

        ' Built-in fallback rates, 32 entries indexed 0 to 31, with EUR at factor 1.
        ReDim Currencies(31)

        Currencies(0).Name = "EUR"
        Currencies(0).Factor = 1
        Currencies(1).Name = "USD"
        Currencies(1).Factor = 1.092
        Currencies(2).Name = "JPY"
        Currencies(2).Factor = 132.25
        Currencies(3).Name = "BGN"
        Currencies(3).Factor = 1.9558
        Currencies(4).Name = "CZK"
        Currencies(4).Factor = 27.026
        Currencies(5).Name = "DKK"
        Currencies(5).Factor = 7.4628
        Currencies(6).Name = "GBP"
        Currencies(6).Factor = 0.7641
        Currencies(7).Name = "HUF"
        Currencies(7).Factor = 312.03
        Currencies(8).Name = "PLN"
        Currencies(8).Factor = 4.4398
        Currencies(9).Name = "RON"
        Currencies(9).Factor = 4.5352
        Currencies(10).Name = "SEK"
        Currencies(10).Factor = 9.3483
        Currencies(11).Name = "CHF"
        Currencies(11).Factor = 1.1144
        Currencies(12).Name = "NOK"
        Currencies(12).Factor = 9.4845
        Currencies(13).Name = "HRK"
        Currencies(13).Factor = 7.66
        Currencies(14).Name = "RUB"
        Currencies(14).Factor = 82.8472
        Currencies(15).Name = "TRY"
        Currencies(15).Factor = 3.2365
        Currencies(16).Name = "AUD"
        Currencies(16).Factor = 1.5388
        Currencies(17).Name = "BRL"
        Currencies(17).Factor = 4.4294
        Currencies(18).Name = "CAD"
        Currencies(18).Factor = 1.5363
        Currencies(19).Name = "CNY"
        Currencies(19).Factor = 7.181
        Currencies(20).Name = "HKD"
        Currencies(20).Factor = 8.5101
        Currencies(21).Name = "IDR"
        Currencies(21).Factor = 14967.64
        Currencies(22).Name = "ILS"
        Currencies(22).Factor = 4.3084
        Currencies(23).Name = "INR"
        Currencies(23).Factor = 74.1039
        Currencies(24).Name = "KRW"
        Currencies(24).Factor = 1318.6
        Currencies(25).Name = "MXN"
        Currencies(25).Factor = 20.0054
        Currencies(26).Name = "MYR"
        Currencies(26).Factor = 4.5296
        Currencies(27).Name = "NZD"
        Currencies(27).Factor = 1.6788
        Currencies(28).Name = "PHP"
        Currencies(28).Factor = 52.082
        Currencies(29).Name = "SGD"
        Currencies(29).Factor = 1.555
        Currencies(30).Name = "THB"
        Currencies(30).Factor = 38.973
        Currencies(31).Name = "ZAR"
        Currencies(31).Factor = 17.4927

        ' Finds the base currency's raw factor. If the base currency is not in the table,
        ' BaseCurrValue stays 1.
        For i = 0 To UBound(Currencies)
            If MainOptions.BaseCurr.Name = Currencies(i).Name Then
                BaseCurrValue = Currencies(i).Factor
            End If
        Next
        ' Turns each factor into the value of one unit in the base currency. Example with base
        ' USD: BaseCurrValue is 1.092, so EUR becomes 1.092 / 1 = 1.092, USD becomes 1, and JPY
        ' becomes 1.092 / 132.25, about 0.0083. Every entry also gets the same fixed built-in
        ' date.
        For i = 0 To UBound(Currencies)
            Currencies(i).Factor = BaseCurrValue / Currencies(i).Factor
            Currencies(i).CurrencyDate = New Date(2016, 1, 29)
        Next

        Try
            ' The cache is optional. If the file cannot be opened, the outer catch swallows the
            ' error and CurrTemp stays Nothing, which TransferCurr ignores.
            Dim Filestream As FileStream = New FileStream(Path, FileMode.Open, FileAccess.Read)
            Dim Streamreader As StreamReader = New StreamReader(Filestream)
            Try
                ' The file has no header, because Currencies_Write writes none, so the first line
                ' is already data. Having exactly three ";"-separated fields on it is the only
                ' format check. The factors are taken as stored, without the division applied to
                ' the built-in table.
                OutPutLine = Streamreader.ReadLine
                OutPutBits = Split(OutPutLine, ";")

                If UBound(OutPutBits) = 2 Then
                    ReDim CurrTemp(0)
                    CurrTemp(0).Name = OutPutBits(0)
                    CurrTemp(0).Factor = OutPutBits(1)
                    CurrTemp(0).CurrencyDate = OutPutBits(2)
                    i = 1
                    Do
                        OutPutLine = Streamreader.ReadLine
                        ' ReadLine returns Nothing at the end of the file, and Nothing equals ""
                        ' in a VB string comparison, so the loop stops at the first blank line or
                        ' at the end of the file.
                        If OutPutLine = "" Then Exit Do
                        OutPutBits = Nothing
                        OutPutBits = Split(OutPutLine, ";")
                        ' The array grows before its fields are filled. A line that fails part
                        ' way, for example one with too few fields, therefore leaves a partly
                        ' filled last entry, and the inner catch keeps everything read so far. If
                        ' that entry's factor is still 0, TransferCurr rejects the whole set.
                        ReDim Preserve CurrTemp(UBound(CurrTemp) + 1)
                        CurrTemp(i).Name = OutPutBits(0)
                        CurrTemp(i).Factor = OutPutBits(1)
                        CurrTemp(i).CurrencyDate = OutPutBits(2)
                        i += 1
                    Loop
                End If

            Catch ex As Exception

            Finally
                Streamreader.Close()
            End Try
        Catch ex As Exception

        End Try

        ' Applies the cached rates if they pass TransferCurr's checks; otherwise the built-in
        ' table stays.
        TransferCurr(Currencies, CurrTemp)

        If MainOptions.CurrentExchRate = True Then
            Try
                ' The XML is fetched synchronously. Any network or parse error is caught, and
                ' Currencies stays as the earlier layers left it.
                Dim reader As XmlReader = XmlReader.Create(url)
                Dim xml As XNode
                Try
                    reader.MoveToContent()

                    xml = XNode.ReadFrom(reader)
                Finally
                    reader.Close()
                End Try
                ' The fetched XML is turned back into text and split on line feeds. Each element
                ' carrying both a currency and a rate must therefore sit on its own line.
                Dim XMLLines() As String = Split(xml.ToString, Chr(10))
                Dim CI As Integer = -1
                Dim RI As Integer = -1
                Dim GP As Integer = -1
                Dim RateString As String = ""


                ' EUR is added first with factor 1 and today's date, the same value it has in the
                ' built-in table.
                If UBound(XMLLines) > 0 Then
                    ReDim CurrTemp(0)
                    CurrTemp(0).Name = "EUR"
                    CurrTemp(0).Factor = 1
                    CurrTemp(0).CurrencyDate = Today
                    For i = 0 To UBound(XMLLines)
                        CI = -1
                        RI = -1
                        CI = XMLLines(i).IndexOf("currency")
                        RI = XMLLines(i).IndexOf("rate")
                        ' Only lines containing both "currency" and "rate" become entries.
                        ' Example: a line with currency="USD" rate="1.5" gives Name "USD", the
                        ' three characters after the first quote following "currency", and Factor
                        ' 1.5, the characters between the quotes following "rate". The rate is
                        ' parsed with the invariant culture, so the dot is always the decimal
                        ' separator.
                        If CI > -1 And RI > -1 Then
                            ReDim Preserve CurrTemp(UBound(CurrTemp) + 1)
                            GP = CI
                            Do While GP <= XMLLines(i).Length - 1
                                If XMLLines(i).Substring(GP, 1) = Chr(34) Then
                                    CurrTemp(UBound(CurrTemp)).Name = XMLLines(i).Substring(GP + 1, 3)
                                    Exit Do
                                End If
                                GP += 1
                            Loop
                            GP = RI
                            Do While GP <= XMLLines(i).Length - 1
                                If XMLLines(i).Substring(GP, 1) = Chr(34) Then
                                    GP += 1
                                    RateString = ""
                                    Do
                                        If XMLLines(i).Substring(GP, 1) = Chr(34) Then
                                            Exit Do
                                        End If
                                        RateString += XMLLines(i).Substring(GP, 1)
                                        GP += 1
                                    Loop
                                    CurrTemp(UBound(CurrTemp)).Factor = Single.Parse(RateString, CultureInfo.InvariantCulture)
                                    Exit Do
                                End If
                                GP += 1
                            Loop
                            CurrTemp(UBound(CurrTemp)).CurrencyDate = Today
                        End If
                    Next
                    ' Applies the same normalisation as for the built-in table: find the base
                    ' currency's raw rate, then divide it by each rate. If the base currency is
                    ' absent, BaseCurrValue keeps its earlier value, but TransferCurr rejects the
                    ' set anyway because the base currency is missing.
                    For i = 0 To UBound(CurrTemp)
                        If MainOptions.BaseCurr.Name = CurrTemp(i).Name Then
                            BaseCurrValue = CurrTemp(i).Factor
                        End If
                    Next
                    For i = 0 To UBound(CurrTemp)
                        CurrTemp(i).Factor = BaseCurrValue / CurrTemp(i).Factor
                    Next
                    TransferCurr(Currencies, CurrTemp)
                End If
            Catch ex As Exception
            End Try
        End If

        ' The default currency takes on the new factor and date only when live rates are on. The
        ' first entry matching by name is used.
        If MainOptions.CurrentExchRate = True Then
            For i = 0 To UBound(Currencies)
                If Currencies(i).Name = MainOptions.DefCurr.Name Then
                    MainOptions.DefCurr.Factor = Currencies(i).Factor
                    MainOptions.DefCurr.CurrencyDate = Currencies(i).CurrencyDate
                    Exit For
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Copies SourceCurr into TargetCurr entry by entry, but only if the source is not Nothing,
    ''' contains both the base and the default currency by name, and has every factor above 0.
    ''' Otherwise TargetCurr is left unchanged. TargetCurr is ByRef, so the ReDim replaces the
    ''' caller's array with one of the source's length.
    ''' </summary>
    Sub TransferCurr(ByRef TargetCurr() As Curr, ByRef SourceCurr() As Curr)
        Dim i As Integer = 0
        Dim IsBaseCurrency As Boolean = False
        Dim IsCurrNumeric As Boolean = False
        Dim IsDefCurrency As Boolean = False

        If IsNothing(SourceCurr) = False Then
            For i = 0 To UBound(SourceCurr)
                If SourceCurr(i).Name = MainOptions.BaseCurr.Name Then
                    IsBaseCurrency = True
                    Exit For
                End If
            Next

            For i = 0 To UBound(SourceCurr)
                If SourceCurr(i).Name = MainOptions.DefCurr.Name Then
                    IsDefCurrency = True
                    Exit For
                End If
            Next

            For i = 0 To UBound(SourceCurr)
                ' IsNumeric on a Single field is always true, so in effect the test is Factor > 0.
                ' A single zero or negative factor rejects the whole source.
                If IsNumeric(SourceCurr(i).Factor) = True And SourceCurr(i).Factor > 0 Then
                    IsCurrNumeric = True
                Else
                    IsCurrNumeric = False
                    Exit For
                End If
            Next

            If IsBaseCurrency = True And IsCurrNumeric = True And IsDefCurrency = True Then
                ReDim TargetCurr(UBound(SourceCurr))
                For i = 0 To UBound(SourceCurr)
                    TargetCurr(i).Name = SourceCurr(i).Name
                    TargetCurr(i).Factor = SourceCurr(i).Factor
                    TargetCurr(i).CurrencyDate = SourceCurr(i).CurrencyDate
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one "name;factor;date" line per currency, with no header, which is the layout
    ''' Currencies_ReadIn reads back. CStr formats the factor and date in the current culture, and
    ''' implicit conversion reads them back in that same culture. Errors are shown in a message box
    ''' instead of being raised.
    ''' </summary>
    Sub Currencies_Write()
        Dim Path As String = HomePath + "Currencies.csv"
        Dim i As Integer = 0
        Dim OutPutLine As String = ""


        If IsNothing(Currencies) = False Then
            Try
                Dim Filestream As FileStream = New FileStream(Path, FileMode.Create, FileAccess.Write)
                Dim Streamwriter As StreamWriter = New StreamWriter(Filestream, Encoding.UTF8)


                For i = 0 To UBound(Currencies)
                    OutPutLine = Currencies(i).Name + ";" + CStr(Currencies(i).Factor) + ";" + CStr(Currencies(i).CurrencyDate)
                    Streamwriter.WriteLine(OutPutLine)
                Next

                Streamwriter.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message, MsgTitle)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Fills the three category arrays with starter categories in the current language: one income,
    ''' two fixed-expense and three variable-expense categories. Each gets only the "break" end
    ''' marker as sub-category, with default value 0. Any language other than "Deutsch" gets the
    ''' English names.
    ''' </summary>
    Sub Categ_Initialize()
        Select Case MainOptions.Language
            Case "Deutsch"
                ReDim CategInc(0)
                ReDim CategInc(0).SubCateg(0)
                ReDim CategInc(0).DefVal(0)

                CategInc(0).Name = "Gehalt"
                CategInc(0).SubCateg(0) = "break"
                CategInc(0).DefVal(0) = 0

                ReDim CategExpFix(1)
                ReDim CategExpFix(0).SubCateg(0)
                ReDim CategExpFix(0).DefVal(0)
                ReDim CategExpFix(1).SubCateg(0)
                ReDim CategExpFix(1).DefVal(0)

                CategExpFix(0).Name = "Miete"
                CategExpFix(0).SubCateg(0) = "break"
                CategExpFix(0).DefVal(0) = 0

                CategExpFix(1).Name = "Versicherung"
                CategExpFix(1).SubCateg(0) = "break"
                CategExpFix(1).DefVal(0) = 0

                ReDim CategExpVar(2)
                ReDim CategExpVar(0).SubCateg(0)
                ReDim CategExpVar(0).DefVal(0)
                ReDim CategExpVar(1).SubCateg(0)
                ReDim CategExpVar(1).DefVal(0)
                ReDim CategExpVar(2).SubCateg(0)
                ReDim CategExpVar(2).DefVal(0)

                CategExpVar(0).Name = "Lebensmittel"
                CategExpVar(0).SubCateg(0) = "break"
                CategExpVar(0).DefVal(0) = 0

                CategExpVar(1).Name = "Haushaltsartikel"
                CategExpVar(1).SubCateg(0) = "break"
                CategExpVar(1).DefVal(0) = 0

                CategExpVar(2).Name = "Sonstiges"
                CategExpVar(2).SubCateg(0) = "break"
                CategExpVar(2).DefVal(0) = 0

            Case "English"
                ReDim CategInc(0)
                ReDim CategInc(0).SubCateg(0)
                ReDim CategInc(0).DefVal(0)

                CategInc(0).Name = "Salary"
                CategInc(0).SubCateg(0) = "break"
                CategInc(0).DefVal(0) = 0

                ReDim CategExpFix(1)
                ReDim CategExpFix(0).SubCateg(0)
                ReDim CategExpFix(0).DefVal(0)
                ReDim CategExpFix(1).SubCateg(0)
                ReDim CategExpFix(1).DefVal(0)

                CategExpFix(0).Name = "Rent"
                CategExpFix(0).SubCateg(0) = "break"
                CategExpFix(0).DefVal(0) = 0

                CategExpFix(1).Name = "Insurance"
                CategExpFix(1).SubCateg(0) = "break"
                CategExpFix(1).DefVal(0) = 0

                ReDim CategExpVar(2)
                ReDim CategExpVar(0).SubCateg(0)
                ReDim CategExpVar(0).DefVal(0)
                ReDim CategExpVar(1).SubCateg(0)
                ReDim CategExpVar(1).DefVal(0)
                ReDim CategExpVar(2).SubCateg(0)
                ReDim CategExpVar(2).DefVal(0)

                CategExpVar(0).Name = "Groceries"
                CategExpVar(0).SubCateg(0) = "break"
                CategExpVar(0).DefVal(0) = 0

                CategExpVar(1).Name = "Household Items"
                CategExpVar(1).SubCateg(0) = "break"
                CategExpVar(1).DefVal(0) = 0

                CategExpVar(2).Name = "Misc"
                CategExpVar(2).SubCateg(0) = "break"
                CategExpVar(2).DefVal(0) = 0


            Case Else
                ReDim CategInc(0)
                ReDim CategInc(0).SubCateg(0)
                ReDim CategInc(0).DefVal(0)

                CategInc(0).Name = "Salary"
                CategInc(0).SubCateg(0) = "break"
                CategInc(0).DefVal(0) = 0

                ReDim CategExpFix(1)
                ReDim CategExpFix(0).SubCateg(0)
                ReDim CategExpFix(0).DefVal(0)
                ReDim CategExpFix(1).SubCateg(0)
                ReDim CategExpFix(1).DefVal(0)

                CategExpFix(0).Name = "Rent"
                CategExpFix(0).SubCateg(0) = "break"
                CategExpFix(0).DefVal(0) = 0

                CategExpFix(1).Name = "Insurance"
                CategExpFix(1).SubCateg(0) = "break"
                CategExpFix(1).DefVal(0) = 0

                ReDim CategExpVar(2)
                ReDim CategExpVar(0).SubCateg(0)
                ReDim CategExpVar(0).DefVal(0)
                ReDim CategExpVar(1).SubCateg(0)
                ReDim CategExpVar(1).DefVal(0)
                ReDim CategExpVar(2).SubCateg(0)
                ReDim CategExpVar(2).DefVal(0)

                CategExpVar(0).Name = "Groceries"
                CategExpVar(0).SubCateg(0) = "break"
                CategExpVar(0).DefVal(0) = 0

                CategExpVar(1).Name = "Household Items"
                CategExpVar(1).SubCateg(0) = "break"
                CategExpVar(1).DefVal(0) = 0

                CategExpVar(2).Name = "Misc"
                CategExpVar(2).SubCateg(0) = "break"
                CategExpVar(2).DefVal(0) = 0
        End Select
    End Sub

    ''' <summary>
    ''' Reads a file written by Categ_Write. For each category it reads the name, then pairs of
    ''' default value and sub-category name until a sub-category named "break". Example: "Rent",
    ''' "500", "Flat", "0", "break" gives Rent with SubCateg {"Flat", "break"} and DefVal {500, 0}.
    ''' </summary>
    Sub Categ_ReadIn(ByRef Category() As Categ, ByVal Path As String)
        Dim i As Integer
        Dim j As Integer
        Dim LineSequence As String

        ' A missing file leaves Category untouched, for example with the defaults from
        ' Categ_Initialize.
        If Not File.Exists(Path) Then Exit Sub

        Dim Filestream As FileStream = New FileStream(Path, FileMode.Open, FileAccess.Read)
        Dim BinaerReader As BinaryReader = New BinaryReader(Filestream)

        Try
            i = 0
            ' An existing file replaces the array completely; an empty file leaves Category as
            ' Nothing.
            Category = Nothing

            ' PeekChar returns -1 at the end of the stream, so a new category begins only while
            ' bytes remain.
            Do While BinaerReader.PeekChar <> -1
                LineSequence = BinaerReader.ReadString
                ReDim Preserve Category(i)
                Category(i).Name = LineSequence
                j = 0
                Do
                    ReDim Preserve Category(i).SubCateg(j)
                    ReDim Preserve Category(i).DefVal(j)
                    ' The default value is read as a string and converted to Single on assignment
                    ' in the current culture. A value that does not convert raises an exception
                    ' that is not caught here; it reaches the caller after the Finally closes the
                    ' reader.
                    Category(i).DefVal(j) = BinaerReader.ReadString
                    LineSequence = BinaerReader.ReadString

                    Category(i).SubCateg(j) = LineSequence
                    If LineSequence = "break" Then Exit Do
                    j += 1
                Loop
                i += 1
            Loop

        Catch ex As EndOfStreamException

        Finally
            ' A file that ends early raises EndOfStreamException, which is swallowed. The
            ' categories read so far are kept, and the last one may lack its "break" marker.
            BinaerReader.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Writes each category's name followed by its default value and sub-category pairs. It adds no
    ''' end marker of its own, so each SubCateg list must already end with "break" for Categ_ReadIn
    ''' to find the boundary, and DefVal must have at least as many entries as SubCateg. The file is
    ''' truncated first, so a Nothing array leaves an empty file.
    ''' </summary>
    Sub Categ_Write(ByVal Category() As Categ, ByVal Path As String)
        Dim i As Integer
        Dim j As Integer

        Dim Filestream As FileStream = New FileStream(Path, FileMode.Create, FileAccess.Write)
        Dim BinaerWriter As BinaryWriter = New BinaryWriter(Filestream)

        If IsNothing(Category) = False Then
            For i = 0 To UBound(Category)
                BinaerWriter.Write(Category(i).Name)

                For j = 0 To UBound(Category(i).SubCateg)
                    BinaerWriter.Write(CStr(Category(i).DefVal(j)))
                    BinaerWriter.Write(Category(i).SubCateg(j))
                Next
            Next
        End If
        BinaerWriter.Close()


    End Sub

    ''' <summary>
    ''' Creates fresh income, fixed-expense and variable-expense tables with the columns ID,
    ''' Category, Sub category, Date, Amount and Currency, then fills them from three files under
    ''' ReadDirectory. ReadDirectory must end with a path separator, because the file names are
    ''' appended to it directly.
    ''' </summary>
    Sub Read_HBData(ByVal ReadDirectory As String)

        TableIncome = New DataTable("Income")

        TableIncome.Columns.Add("ID")
        TableIncome.Columns.Add("Category")
        TableIncome.Columns.Add("Sub category")
        TableIncome.Columns.Add("Date")
        TableIncome.Columns.Add("Amount")
        TableIncome.Columns.Add("Currency")

        TableExpFix = New DataTable("ExpFix")

        TableExpFix.Columns.Add("ID")
        TableExpFix.Columns.Add("Category")
        TableExpFix.Columns.Add("Sub category")
        TableExpFix.Columns.Add("Date")
        TableExpFix.Columns.Add("Amount")
        TableExpFix.Columns.Add("Currency")

        TableExpVar = New DataTable("ExpVar")

        TableExpVar.Columns.Add("ID")
        TableExpVar.Columns.Add("Category")
        TableExpVar.Columns.Add("Sub category")
        TableExpVar.Columns.Add("Date")
        TableExpVar.Columns.Add("Amount")
        TableExpVar.Columns.Add("Currency")

        ' Column types are set while the tables are still empty, which DataTable allows.
        ' Read_CSV_DEF then converts each text field to its column's type on assignment: Long for
        ' ID, Date for Date, Single for Amount.
        TableIncome.Columns(0).DataType = GetType(Long)
        TableIncome.Columns(3).DataType = GetType(Date)
        TableIncome.Columns(4).DataType = GetType(Single)

        TableExpFix.Columns(0).DataType = GetType(Long)
        TableExpFix.Columns(3).DataType = GetType(Date)
        TableExpFix.Columns(4).DataType = GetType(Single)

        TableExpVar.Columns(0).DataType = GetType(Long)
        TableExpVar.Columns(3).DataType = GetType(Date)
        TableExpVar.Columns(4).DataType = GetType(Single)


        Read_CSV_DEF(TableIncome, ReadDirectory + "HBDaten\DataIncome_70.csv", True, ";")
        Read_CSV_DEF(TableExpFix, ReadDirectory + "HBDaten\DataExpFix_70.csv", True, ";")
        Read_CSV_DEF(TableExpVar, ReadDirectory + "HBDaten\DataExpVar_70.csv", True, ";")

    End Sub

    ''' <summary>
    ''' Appends rows from a delimited text file to ImportTable. The first line is a header whose
    ''' field count must equal the table's column count; its names are not compared. Each later line
    ''' becomes a row, matched to columns by position.
    ''' </summary>
    Sub Read_CSV_DEF(ByRef ImportTable As DataTable, ByVal Path As String, ByVal RemoveLineBreak As Boolean, ByVal Delim As String)

        Dim i As Integer = 0
        Dim OutputLine As String = ""

        Try
            ' If the file cannot be opened, the outer catch swallows the error and the table keeps
            ' whatever rows it had.
            Dim Filestream As FileStream = New FileStream(Path, FileMode.Open, FileAccess.Read)
            Dim Streamreader As StreamReader = New StreamReader(Filestream)

            Dim OutputBits() As String
            Dim newrow As DataRow

            Try
                OutputLine = Streamreader.ReadLine
                OutputBits = Split(OutputLine, Delim, -1)
                ' Example: for the six-column income table, the header must split into exactly six
                ' fields (UBound 5). A header with five fields shows the format message, and
                ' nothing is read.
                If UBound(OutputBits) = ImportTable.Columns.Count - 1 Then
                    Do
                        OutputLine = Streamreader.ReadLine
                        ' As in Currencies_ReadIn, a blank line or the end of the file ends the
                        ' import.
                        If OutputLine = "" Then Exit Do
                        OutputBits = Nothing
                        OutputBits = Split(OutputLine, Delim, -1)
                        If UBound(OutputBits) >= 0 Then
                            newrow = ImportTable.NewRow
                            For i = 0 To UBound(OutputBits)
                                ' Only the <semicolon> and <br> placeholders are restored; these
                                ' are the ones Write_CSV produces with ";" as delimiter. Line
                                ' breaks become a space when RemoveLineBreak is True, which every
                                ' call in this module passes.
                                If OutputBits(i) <> "" Then
                                    OutputBits(i) = Replace(OutputBits(i), "<semicolon>", ";")
                                    If RemoveLineBreak = False Then
                                        OutputBits(i) = Replace(OutputBits(i), "<br>", vbCrLf)
                                    Else
                                        OutputBits(i) = Replace(OutputBits(i), "<br>", " ")

                                    End If
                                End If
                                ' Assigning text to a typed column converts it. A value that does
                                ' not convert, or a line with more fields than columns, throws;
                                ' the inner catch shows the message, and rows added before stay in
                                ' the table. A line with fewer fields leaves the remaining columns
                                ' as DBNull.
                                newrow(i) = OutputBits(i)
                            Next
                            ImportTable.Rows.Add(newrow)
                        End If

                    Loop
                Else
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            MsgBox("Datei enstpricht nicht dem definiertem Tabellenformat! Einlesen nicht möglich.", , MsgTitle)
                        Case "English"
                            MsgBox("File does not correspond to the defined table-format! Read-in not possible.", , MsgTitle)
                        Case "Espanol"
                            MsgBox("El archivo no corresponde con el formato de la tabla definida!", , MsgTitle)
                        Case Else
                            MsgBox("File does not correspond to the defined table-format! Read-in not possible.", , MsgTitle)
                    End Select
                    ' Exit Sub inside the Try still runs the Finally, so the reader is closed.
                    Exit Sub
                End If

                Streamreader.Close()
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                Streamreader.Close()
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the column captions as a header line, then one line per row, joined with Delim and
    ''' encoded as UTF-8. IsError is reset at the start and set when an exception has been shown to
    ''' the user; in that case the file may be incomplete.
    ''' </summary>
    Sub Write_CSV(ByVal ExportTable As DataTable, ByVal Path As String, ByVal Delim As String, ByRef IsError As Boolean)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim OutputLine As String = ""
        Dim OutputBit As String = ""
        IsError = False

        Try
            Dim Filestream As FileStream = New FileStream(Path, FileMode.Create, FileAccess.Write)
            Dim Streamwriter As StreamWriter = New StreamWriter(Filestream, Encoding.UTF8)


            If ExportTable IsNot Nothing Then
                ' Every caption but the last is followed by Delim, so captions A, B and C with ";"
                ' give "A;B;C".
                If ExportTable.Columns.Count > 1 Then
                    For i = 0 To ExportTable.Columns.Count - 2
                        OutputLine = OutputLine + ExportTable.Columns(i).Caption + Delim
                    Next
                End If
                OutputLine += ExportTable.Columns(ExportTable.Columns.Count - 1).Caption
                Streamwriter.WriteLine(OutputLine)

                If ExportTable.Rows.Count > 0 Then
                    For i = 0 To ExportTable.Rows.Count - 1
                        OutputLine = ""
                        If ExportTable.Columns.Count > 1 Then
                            For j = 0 To ExportTable.Columns.Count - 2
                                OutputBit = Replace(ExportTable.Rows(i).Item(j), vbCrLf, "<br>")
                                OutputBit = Replace(OutputBit, Chr(13) + Chr(10), "<br>")
                                ' Escaping depends on whether IsNumeric accepts the cell and on
                                ' the delimiter. With "," a numeric cell has its commas turned
                                ' into dots so it stays one field, and a text cell gets "<comma>".
                                ' Text gets "<tab>" or "<semicolon>" for those delimiters. Example
                                ' with ";": the note "a;b" is written as "a<semicolon>b", and
                                ' Read_CSV_DEF turns it back into "a;b".
                                If IsNumeric(OutputBit) = True And Delim = "," Then
                                    OutputBit = Replace(OutputBit, ",", ".")
                                ElseIf IsNumeric(OutputBit) = False And Delim = "," Then
                                    OutputBit = Replace(OutputBit, ",", "<comma>")
                                ElseIf IsNumeric(OutputBit) = False And Delim = vbTab Then
                                    OutputBit = Replace(OutputBit, vbTab, "<tab>")
                                ElseIf IsNumeric(OutputBit) = False And Delim = ";" Then
                                    OutputBit = Replace(OutputBit, ";", "<semicolon>")
                                End If
                                OutputLine = OutputLine + OutputBit + Delim
                            Next
                        End If

                        ' The last column gets the same escaping but no trailing delimiter, which
                        ' keeps the field count equal to the header's.
                        OutputBit = Replace(ExportTable.Rows(i).Item(ExportTable.Columns.Count - 1), vbCrLf, "<br>")
                        OutputBit = Replace(OutputBit, Chr(13) + Chr(10), "<br>")
                        If IsNumeric(OutputBit) = True And Delim = "," Then
                            OutputBit = Replace(OutputBit, ",", ".")
                        ElseIf IsNumeric(OutputBit) = False And Delim = "," Then
                            OutputBit = Replace(OutputBit, ",", "<comma>")
                        ElseIf IsNumeric(OutputBit) = False And Delim = vbTab Then
                            OutputBit = Replace(OutputBit, vbTab, "<tab>")
                        ElseIf IsNumeric(OutputBit) = False And Delim = ";" Then
                            OutputBit = Replace(OutputBit, ";", "<semicolon>")
                        End If
                        OutputLine += OutputBit
                        Streamwriter.WriteLine(OutputLine)
                    Next
                End If
            End If
            Streamwriter.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, MsgTitle)
            IsError = True
        End Try

    End Sub

    ''' <summary>
    ''' Creates a fresh reward-points table with Name, Date, Balance, Link and Notes, typing Date as
    ''' Date and Balance as Single. It fills the table from Path through Read_CSV_DEF, so the file's
    ''' header must have five fields.
    ''' </summary>
    Sub Read_HBRewPoints(ByVal Path As String)

        TableRewPoints = New DataTable("RewardPoints")

        TableRewPoints.Columns.Add("Name")
        TableRewPoints.Columns.Add("Date")
        TableRewPoints.Columns.Add("Balance")
        TableRewPoints.Columns.Add("Link")
        TableRewPoints.Columns.Add("Notes")

        TableRewPoints.Columns(1).DataType = GetType(Date)
        TableRewPoints.Columns(2).DataType = GetType(Single)

        Read_CSV_DEF(TableRewPoints, Path, True, ";")

    End Sub

    ''' <summary>
    ''' Writes the table as a bordered HTML table: one row of captions, then one row per data row,
    ''' in UTF-8. Like Write_CSV, it shows errors in a message box and reports them through IsError.
    ''' </summary>
    Sub Write_HTML(ByRef ExportTable As DataTable, ByVal Path As String, ByRef IsError As Boolean)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim OutputLine As String = ""
        IsError = False

        Try
            Dim Filestream As FileStream = New FileStream(Path, FileMode.Create, FileAccess.Write)
            Dim Streamwriter As StreamWriter = New StreamWriter(Filestream, Encoding.UTF8)


            If ExportTable IsNot Nothing Then
                Streamwriter.WriteLine("<html>")
                Streamwriter.WriteLine("<table border='1px' cellpadding='0px' cellspacing='0px'>")

                If ExportTable.Columns.Count > 0 Then
                    OutputLine = "<tr>"
                    For i = 0 To ExportTable.Columns.Count - 1
                        OutputLine += "<td>" + ExportTable.Columns(i).Caption + "</td>"
                    Next
                    OutputLine += "</tr>"
                    Streamwriter.WriteLine(OutputLine)
                End If

                For i = 0 To ExportTable.Rows.Count - 1
                    OutputLine = "<tr>"
                    For j = 0 To ExportTable.Columns.Count - 1
                        ' Cells are chosen in this order. Text containing "http", in any letter
                        ' case, becomes a link whose href and visible text are both HTML-encoded.
                        ' Otherwise a numeric cell is right-aligned with two decimals, so 3.5
                        ' becomes "3.50". Anything else is written HTML-encoded.
                        If CStr(ExportTable.Rows(i).Item(j)).ToLower.Contains("http") = True Then
                            OutputLine = OutputLine + "<td><a href='" & Net.WebUtility.HtmlEncode(CStr(ExportTable.Rows(i).Item(j))) & "'>" & Net.WebUtility.HtmlEncode(CStr(ExportTable.Rows(i).Item(j))) & "</a></td>"
                        ElseIf IsNumeric(ExportTable.Rows(i).Item(j)) Then
                            OutputLine += "<td style='text-align: right'>" + Format(CSng(ExportTable.Rows(i).Item(j)), "0.00") + "</td>"
                        Else
                            OutputLine = OutputLine + "<td>" & Net.WebUtility.HtmlEncode(CStr(ExportTable.Rows(i).Item(j))) & "</td>"
                        End If

                    Next
                    OutputLine += "</tr>"
                    Streamwriter.WriteLine(OutputLine)
                Next

                Streamwriter.WriteLine("</table>")
                Streamwriter.WriteLine("</html>")
            End If
            Streamwriter.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, MsgTitle)
            IsError = True
        End Try

    End Sub

    ''' <summary>
    ''' Fills GraphColor in place from a fixed ten-colour palette in order, starting again at the
    ''' first colour after the tenth. Example: a twelve-entry array gets the ten colours, then Red
    ''' and Blue at indices 10 and 11. A Nothing or empty array is left alone.
    ''' </summary>
    Sub Initialize_Colors(ByRef GraphColor() As Color)
        Dim Counter As Integer = 0
        Dim Color() As Color
        Dim i As Integer

        ReDim Color(9)
        Color(0) = System.Drawing.Color.Red
        Color(1) = System.Drawing.Color.Blue
        Color(2) = System.Drawing.Color.Green
        Color(3) = System.Drawing.Color.Yellow
        Color(4) = System.Drawing.Color.Black
        Color(5) = System.Drawing.Color.Orange
        Color(6) = System.Drawing.Color.Violet
        Color(7) = System.Drawing.Color.Chocolate
        Color(8) = System.Drawing.Color.Cyan
        Color(9) = System.Drawing.Color.Gray


        If IsNothing(GraphColor) = False Then
            If GraphColor.Count > 0 Then
                Counter = 0
                For i = 0 To UBound(GraphColor)
                    If Counter > UBound(Color) Then Counter = 0
                    GraphColor(i) = Color(Counter)
                    Counter += 1

                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Replaces Tabelle with a new table of the same name and six columns, then reads rows of six
    ''' strings each in the order Write_CarryOverIncExpFix writes them. Date is typed Date and
    ''' Amount Single. Tabelle must not be Nothing, because its TableName is read before it is
    ''' replaced.
    ''' </summary>
    Sub Read_CarryOverIncExpFix(ByRef Tabelle As DataTable, ByVal Path As String)
        Dim row As DataRow = Nothing
        Tabelle = New DataTable(Tabelle.TableName)

        Tabelle.Columns.Add("Category")
        Tabelle.Columns.Add("Sub category")
        Tabelle.Columns.Add("Date")
        Tabelle.Columns.Add("Amount")
        Tabelle.Columns.Add("Currency")
        Tabelle.Columns.Add("Interval")
        Tabelle.Columns(2).DataType = GetType(Date)
        Tabelle.Columns(3).DataType = GetType(Single)

        ' OpenOrCreate creates an empty file when none exists, which gives an empty table.
        Dim Filestream As FileStream = New FileStream(Path, FileMode.OpenOrCreate, FileAccess.Read)
        Dim BinaerReader As BinaryReader = New BinaryReader(Filestream)

        Try
            ' Any error ends reading silently. Completed rows stay, while a row read part way is
            ' not added, because Rows.Add comes last.
            Do While BinaerReader.PeekChar <> -1
                row = Tabelle.NewRow
                row(0) = BinaerReader.ReadString
                row(1) = BinaerReader.ReadString
                ' CDate and CSng convert the date and amount strings in the current culture,
                ' matching the CStr calls in the writer.
                row(2) = CDate(BinaerReader.ReadString)
                row(3) = CSng(BinaerReader.ReadString)
                row(4) = BinaerReader.ReadString
                row(5) = BinaerReader.ReadString
                Tabelle.Rows.Add(row)
            Loop
        Catch ex As Exception

        End Try

        BinaerReader.Close()

    End Sub

    ''' <summary>
    ''' Truncates the file and writes six values per row in column order. The date and amount go
    ''' through CStr, and the other columns are written as they are. Read_CarryOverIncExpFix reads
    ''' all six back as strings.
    ''' </summary>
    Sub Write_CarryOverIncExpFix(ByRef Tabelle As DataTable, ByVal Path As String)
        Dim i As Integer
        Dim Filestream As FileStream = New FileStream(Path, FileMode.Create, FileAccess.Write)
        Dim BinaerWriter As BinaryWriter = New BinaryWriter(Filestream)
        If Tabelle.Rows.Count > 0 Then
            For i = 0 To Tabelle.Rows.Count - 1
                BinaerWriter.Write(Tabelle.Rows(i)(0))
                BinaerWriter.Write(Tabelle.Rows(i)(1))
                BinaerWriter.Write(CStr(Tabelle.Rows(i)(2)))
                BinaerWriter.Write(CStr(Tabelle.Rows(i)(3)))
                BinaerWriter.Write(Tabelle.Rows(i)(4))
                BinaerWriter.Write(Tabelle.Rows(i)(5))
            Next
        End If
        BinaerWriter.Close()
    End Sub

End Module
