Imports System.IO

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Created on every start, but shown only when the password option is active.
        Dim FormPass As New frmPassWord

        ' Assigned before any other step, so anything called below that refers to FormMain already
        ' sees this instance.
        FormMain = Me

        ' ---------------------------------------------------------------
        ' set initial properties ----------------------------------------
        ' ---------------------------------------------------------------
        dtpDate.Value = Today

        ' ---------------------------------------------------------------
        ' create temp and Resources folder -----------------------------
        ' ---------------------------------------------------------------
        Create_Folders()

        ' ---------------------------------------------------------------
        ' read in following options ------------------------------------
        ' ---------------------------------------------------------------
        '   - MainOptions
        ' ---------------------------------------------------------------
        MainOptions_ReadIn(HomePath & "MainOptions.hb")

        ' ---------------------------------------------------------------
        ' set language of hard coded labels ----------------------------
        ' ---------------------------------------------------------------
        ' this is done after reading in the main options beacuse the 
        ' here the language of the program can be read from the option
        ' file. this should be done prior to any further functions to ensure,
        ' that if a function brings out a message, this message is given in 
        ' the language the user selected
        ' ---------------------------------------------------------------
        SetLanguageMain()

        ' ---------------------------------------------------------------
        ' read in of graphic options  ----------------------------------
        ' ---------------------------------------------------------------
        '   - GraphicOptions
        ' ---------------------------------------------------------------
        '   the name of File and the path need to be given
        ' ---------------------------------------------------------------
        GraphicOptions_ReadIn(HomePath & "GraphicOptions.hb")

        ' ---------------------------------------------------------------
        ' set location and size of the main form -----------------------
        ' ---------------------------------------------------------------
        'set location and width
        Me.Location = New Point(MainOptions.StartPosX, MainOptions.StartPosY)

        'set width
        If My.Computer.Screen.WorkingArea.Size.Width > MainFrmDefWidth Then
            ' The stored start position is kept only when the working area is strictly wider than
            ' the default width. Otherwise the form moves to the top-left corner and takes the
            ' full working-area width. For example, a working area 1024 wide and a larger default
            ' width give X = 0 and Width = 1024. An equal width also takes this path.
            Me.Width = MainFrmDefWidth
        Else
            Me.Location = New Point(0, 0)
            Me.Width = My.Computer.Screen.WorkingArea.Size.Width
        End If

        'set height
        If My.Computer.Screen.WorkingArea.Size.Height > MainFrmDefHeight Then
            ' Same rule for the height. Either dimension alone can move the form to (0, 0), even
            ' if the other one fits.
            Me.Height = MainFrmDefHeight
        Else
            Me.Location = New Point(0, 0)
            Me.Height = My.Computer.Screen.WorkingArea.Size.Height
        End If

        ' ---------------------------------------------------------------
        ' set the form to full screen if FullScreen is active 
        ' (depends on read in of Options under Maintenance) ------------
        ' ---------------------------------------------------------------
        If MainOptions.IsFullScreen Then Me.WindowState = FormWindowState.Maximized

        ' ---------------------------------------------------------------
        ' read in of all currencies (which the user has selected) ------
        ' ---------------------------------------------------------------
        Currencies_ReadIn()

        ' ---------------------------------------------------------------
        ' set currency of deposits to be displayed on the form ---------
        ' ---------------------------------------------------------------
        SetCurrency()

        ' ---------------------------------------------------------------
        ' read in of categories and subcategories (ini Parameters) -----
        ' ---------------------------------------------------------------

        'initalise categories
        Categ_Initialize()

        ' categories income 
        Categ_ReadIn(CategInc, HomePath & "KategEin.hb")
        ' categories income - fix expenses
        Categ_ReadIn(CategExpFix, HomePath & "KategAusFix.hb")
        ' categories income - variable expenses
        Categ_ReadIn(CategExpVar, HomePath & "KategAusVar.hb")

        ' ---------------------------------------------------------------
        ' set the disabled Edit and Delete buttons ---------------------
        ' ---------------------------------------------------------------
        btnIncEdit.Enabled = False : btnIncEdit.BackgroundImage = My.Resources.edit_disabled
        ' Edit and Delete start disabled. Each button's Enabled state and its background image are
        ' set together, so they always match.
        btnIncDelete.Enabled = False : btnIncDelete.BackgroundImage = My.Resources.delete_disabled
        btnExpFixEdit.Enabled = False : btnExpFixEdit.BackgroundImage = My.Resources.edit_disabled
        btnExpFixDelete.Enabled = False : btnExpFixDelete.BackgroundImage = My.Resources.delete_disabled
        btnExpVarEdit.Enabled = False : btnExpVarEdit.BackgroundImage = My.Resources.edit_disabled
        btnExpVarDelete.Enabled = False : btnExpVarDelete.BackgroundImage = My.Resources.delete_disabled

        ' ---------------------------------------------------------------
        ' read in of all financial data (income and expenses) ----------
        ' ---------------------------------------------------------------
        Read_HBData(HomePath)

        ' ---------------------------------------------------------------
        ' set disabled save Button -------------------------------------
        ' ---------------------------------------------------------------
        btnSave.Enabled = False
        ' Save starts disabled after loading, so freshly read data counts as unchanged.
        btnSave.BackgroundImage = My.Resources.save_disabled

        ' ---------------------------------------------------------------
        ' determine start and end dates to ensure that all datasets (like
        ' Income, expenses) have the same period selected. The most
        ' In the evaluation part of the main form, this period is
        ' set equal to month ------------------------------------------
        ' ---------------------------------------------------------------

        ' selects per default month in the combobox
        cmbEvalPeriod.SelectedIndex = 0

        ' determines start and end date
        Determine_StartEndDates(StartDate, EndDate, cmbEvalPeriod, True)

        ' ---------------------------------------------------------------
        ' show data grids ----------------------------------------------
        ' ---------------------------------------------------------------
        Show_Table(TableIncome, TableIncomeView, dgvIncome)
        Show_Table(TableExpFix, TableExpFixView, dgvExpFix)
        Show_Table(TableExpVar, TableExpVarView, dgvExpVar)

        ' ---------------------------------------------------------------
        ' set Radio Buttons (of TabPage Expenses - Variable and Fix) ---
        ' ---------------------------------------------------------------
        tabMenuMain.SelectedTab = tabMenuEval
        ' Both radio buttons are set explicitly from the stored choice, so exactly one is checked.
        If MainOptions.SelExpFix Then
            rdbExpFix.Checked = True
            rdbExpVar.Checked = False
        Else
            rdbExpFix.Checked = False
            rdbExpVar.Checked = True
        End If

        ' ---------------------------------------------------------------
        ' remove reward Points TabPage if not active -------------------
        ' ---------------------------------------------------------------
        If Not MainOptions.ShowRewardPoints Then tabTableMain.TabPages.Remove(tabRewPoints)

        ' ---------------------------------------------------------------
        ' set combobox Entries (of categories and subcategories) -------
        ' ---------------------------------------------------------------
        Set_Categories()
        ' Subcategories are set after categories, in the same order as after an import.
        Set_SubCategories()

        ' ---------------------------------------------------------------
        ' set selected Tab (of datatabs) -------------------------------
        ' ---------------------------------------------------------------
        Try
            ' The reward-points page may have been removed a few lines above, so a stored
            ' selection of that page cannot be restored here. Any exception from this lookup falls
            ' back to the income tab.
            tabTableMain.SelectedTab = tabTableMain.TabPages(MainOptions.SelectedTab)

        Catch ex As Exception
            ' necessary because earlier program versions didnt save the name of the selected
            ' datapart but the index number (and the name is more robust if interchanges in positions are done)
            tabTableMain.SelectedTab = tabTableMain.TabPages("tabIncome")
        End Try

        ' ---------------------------------------------------------------
        ' read in all reward points data ------------------------------
        ' ---------------------------------------------------------------
        Read_HBRewPoints(HomePath & "HBDaten\RewardPoints.csv")

        ' ---------------------------------------------------------------
        ' show reward point data grid ----------------------------------
        ' ---------------------------------------------------------------
        Show_Table_RewardPoints()

        ' ---------------------------------------------------------------
        ' read in CarryOverable Income and Expenses --------------------
        ' ---------------------------------------------------------------
        Read_CarryOverIncExpFix(TableCarryOverIncome, HomePath & "CarryOverInc.hb")
        ' Read before the password check, whose Close writes back every file at once, and before
        ' Main_Shown uses these tables to work out the carry-over items.
        Read_CarryOverIncExpFix(TableCarryOverExpFix, HomePath & "CarryOverExpFix.hb")

        ' ---------------------------------------------------------------
        ' check password -----------------------------------------------
        ' ---------------------------------------------------------------
        ' only executed if Password is active
        ' ---------------------------------------------------------------
        If MainOptions.PasswordActive Then
            FormPass.ShowDialog()
            ' Close does not leave this method: the full-version and focus steps still run after
            ' a failed password check.
            If Not FormPass.CheckPassed Then Me.Close()
        End If

        ' ---------------------------------------------------------------
        ' set the full version ----------------------------------------
        ' ---------------------------------------------------------------
        Set_FullVersionMain()

        ' ---------------------------------------------------------------
        ' set focus on ExpAmount textbox ------------------------------
        ' ---------------------------------------------------------------
        txtExpAmount.Focus()

    End Sub

    ''' <summary>
    ''' Writes back every file that Load reads, to the same paths and under the same names. A file
    ''' renamed in one handler must be renamed in the other.
    ''' </summary>
    Private Sub Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim KeepImportedData As Boolean = False

        ' ---------------------------------------------------------------
        ' set column width of the data grid views ----------------------
        ' ---------------------------------------------------------------
        If dgvIncome.ColumnCount = 6 Then
            ' Widths are stored as fractions of the grid width, not in pixels, so they scale with
            ' the window. For example, a 150 px column in a 600 px grid is stored as 0.25. The
            ' slash is floating division, so a zero-width grid yields Infinity or NaN rather than
            ' an exception. Column 0 is not stored. Nothing is stored unless the grid has exactly
            ' six columns, which keeps the previous values.
            MainOptions.ColWidthInc_Categ = dgvIncome.Columns(1).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_SubCateg = dgvIncome.Columns(2).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Date = dgvIncome.Columns(3).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Amount = dgvIncome.Columns(4).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Curr = dgvIncome.Columns(5).Width / dgvIncome.Size.Width
        End If

        If dgvExpFix.ColumnCount = 6 Then
            MainOptions.ColWidthExpFix_Categ = dgvExpFix.Columns(1).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_SubCateg = dgvExpFix.Columns(2).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Date = dgvExpFix.Columns(3).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Amount = dgvExpFix.Columns(4).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Curr = dgvExpFix.Columns(5).Width / dgvExpFix.Size.Width
        End If

        If dgvExpVar.ColumnCount = 6 Then
            MainOptions.ColWidthExpVar_Categ = dgvExpVar.Columns(1).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_SubCateg = dgvExpVar.Columns(2).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Date = dgvExpVar.Columns(3).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Amount = dgvExpVar.Columns(4).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Curr = dgvExpVar.Columns(5).Width / dgvExpVar.Size.Width
        End If

        If dgvRewPoints.ColumnCount = 3 Then
            ' All three reward columns, including column 0, are stored as fractions. This runs
            ' even when the reward tab was removed, as long as the grid still has three columns.
            MainOptions.ColWidthRewName = dgvRewPoints.Columns(0).Width / dgvRewPoints.Size.Width
            MainOptions.ColWidthRewBalance = dgvRewPoints.Columns(1).Width / dgvRewPoints.Size.Width
            MainOptions.ColWidthRewLink = dgvRewPoints.Columns(2).Width / dgvRewPoints.Size.Width
        End If

        ' ---------------------------------------------------------------
        ' write options, parameters and data to files ------------------
        ' ---------------------------------------------------------------

        ' ---------------------------------------------------------------
        ' write main options -------------------------------------------
        ' ---------------------------------------------------------------
        MainOptions_Write(HomePath & "MainOptions.hb")

        ' ---------------------------------------------------------------
        ' write graphic options  ----------------------------------------
        ' ---------------------------------------------------------------
        '   the name of File and the path need to be given
        ' ---------------------------------------------------------------
        GraphicOptions_Write(HomePath & "GraphicOptions.hb")

        ' ---------------------------------------------------------------
        ' write currency ----------------------------------------------
        ' ---------------------------------------------------------------
        Currencies_Write()

        ' ---------------------------------------------------------------
        ' write categories --------------------------------------------
        ' ---------------------------------------------------------------
        Categ_Write(CategInc, HomePath & "KategEin.hb")
        Categ_Write(CategExpFix, HomePath & "KategAusFix.hb")
        Categ_Write(CategExpVar, HomePath & "KategAusVar.hb")

        ' ---------------------------------------------------------------
        ' write financial data files (Income and Expenses) -------------
        '---------------------------------------------------------------
        Write_CSV(TableIncome, HomePath & "HBDaten\DataIncome_70.csv", ";", KeepImportedData)
        Write_CSV(TableExpFix, HomePath & "HBDaten\DataExpFix_70.csv", ";", KeepImportedData)
        Write_CSV(TableExpVar, HomePath & "HBDaten\DataExpVar_70.csv", ";", KeepImportedData)
        '---------------------------------------------------------------
        ' write reward point data --------------------------------------
        ' ---------------------------------------------------------------
        Write_CSV(TableRewPoints, HomePath & "HBDaten\RewardPoints.csv", ";", KeepImportedData)

        ' ---------------------------------------------------------------
        ' write CarryOverable Income and Expenses --------------------
        ' ---------------------------------------------------------------
        Write_CarryOverIncExpFix(TableCarryOverIncome, HomePath & "CarryOverInc.hb")
        Write_CarryOverIncExpFix(TableCarryOverExpFix, HomePath & "CarryOverExpFix.hb")

    End Sub

    ''' <summary>
    ''' Setting Width, Height or WindowState during Load also raises this event, so SetFormSize can
    ''' run before the grids are filled.
    ''' </summary>
    Private Sub Main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        SetFormSize()
    End Sub

    ''' <summary>
    ''' Runs after Load, so the carry-over dialog appears only once the form is visible and after
    ''' the password check in Load.
    ''' </summary>
    Private Sub Main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim FormCarryOver As New frmCarryOverItems

        ' ---------------------------------------------------------------
        ' check for carry over items and show carry over form if there
        ' are any not added items (from the last period) ---------------
        ' ---------------------------------------------------------------
        If MainOptions.CarryOverInc Or MainOptions.CarryOverExpFix Then

            ' determines carry over which would be added if form frmCarryOverItems is called
            If MainOptions.CarryOverInc Then Determine_CarryOver(TableCarryOverIncCurrent, TableCarryOverIncome, TableIncome)
            If MainOptions.CarryOverExpFix Then Determine_CarryOver(TableCarryOverExpFixCurrent, TableCarryOverExpFix, TableExpFix)

            ' shows carry over form if data in any carry over table
            If Not IsNothing(TableCarryOverIncCurrent) Or Not IsNothing(TableCarryOverExpFixCurrent) Then

                ' shows carry over form only if data in any carry over table
                If TableCarryOverIncCurrent.Rows.Count > 0 Or TableCarryOverExpFixCurrent.Rows.Count > 0 Then

                    'Show carry over form
                    FormCarryOver.ShowDialog()

                    ' show Income and expense datagrids
                    Show_Table(TableIncome, TableIncomeView, dgvIncome)
                    Show_Table(TableExpFix, TableExpFixView, dgvExpFix)
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Resets only the grid of the currently selected tab. The names compared below must match the
    ''' TabPage control names.
    ''' </summary>
    Private Sub cmnResetColWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnResetColWidth.Click

        ' ---------------------------------------------------------------
        ' reset column width to default values for the individual grid views (depends on the selected tab)
        ' ---------------------------------------------------------------
        If tabTableMain.SelectedTab.Name = "tabIncome" Then
            MainOptions.ColWidthInc_Categ = DefWidthColCateg
            MainOptions.ColWidthInc_SubCateg = DefWidthColSubCateg
            MainOptions.ColWidthInc_Date = DefWidthColDate
            MainOptions.ColWidthInc_Amount = DefWidthColAmount
            MainOptions.ColWidthInc_Curr = DefWidthColCurr

        ElseIf tabTableMain.SelectedTab.Name = "tabExpFix" Then
            MainOptions.ColWidthExpFix_Categ = DefWidthColCateg
            MainOptions.ColWidthExpFix_SubCateg = DefWidthColSubCateg
            MainOptions.ColWidthExpFix_Date = DefWidthColDate
            MainOptions.ColWidthExpFix_Amount = DefWidthColAmount
            MainOptions.ColWidthExpFix_Curr = DefWidthColCurr

        ElseIf tabTableMain.SelectedTab.Name = "tabExpVar" Then
            MainOptions.ColWidthExpVar_Categ = DefWidthColCateg
            MainOptions.ColWidthExpVar_SubCateg = DefWidthColSubCateg
            MainOptions.ColWidthExpVar_Date = DefWidthColDate
            MainOptions.ColWidthExpVar_Amount = DefWidthColAmount
            MainOptions.ColWidthExpVar_Curr = DefWidthColCurr

        ElseIf tabTableMain.SelectedTab.Name = "tabRewPoints" Then
            MainOptions.ColWidthRewName = DefWidthColRewName
            MainOptions.ColWidthRewBalance = DefWidthColRewBalance
            MainOptions.ColWidthRewLink = DefWidthColRewLink

        End If

        ' ---------------------------------------------------------------
        ' set the new column width -------------------------------------
        ' ---------------------------------------------------------------
        Set_ColumnWidth()
    End Sub

    Private Sub btnSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.MouseEnter
        ' The hover enlarges the button and leaving shrinks it back. Both calls pass the same size
        ' pair, so the button returns to its original size.
        SetButtonSize(btnSave, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.MouseLeave
        SetButtonSize(btnSave, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    ''' <summary>
    ''' Writes only the four data files. Options, categories, currencies and carry-over items are
    ''' written only in Main_FormClosed.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim KeepImportedData As Boolean = False

        Write_CSV(TableIncome, HomePath & "HBDaten\DataIncome_70.csv", ";", KeepImportedData)
        Write_CSV(TableExpFix, HomePath & "HBDaten\DataExpFix_70.csv", ";", KeepImportedData)
        Write_CSV(TableExpVar, HomePath & "HBDaten\DataExpVar_70.csv", ";", KeepImportedData)
        Write_CSV(TableRewPoints, HomePath & "HBDaten\RewardPoints.csv", ";", KeepImportedData)

        ' Disabled again after writing, and changed data is expected to re-enable it. Enabled and
        ' the image are always set together.
        btnSave.Enabled = False
        btnSave.BackgroundImage = My.Resources.save_disabled

    End Sub


#Region " IMPORT EXPORT "

    Private Sub btnExport_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.MouseEnter
        SetButtonSize(btnExport, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnExport_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.MouseLeave
        SetButtonSize(btnExport, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Dim FormExport As New frmExport
        FormExport.ShowDialog()
    End Sub

    Private Sub btnImport_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.MouseEnter
        SetButtonSize(btnImport, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnImport_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.MouseLeave
        SetButtonSize(btnImport, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    ''' <summary>
    ''' After the import, everything that depends on options, categories or data is re-applied from
    ''' memory, in roughly the order Load uses.
    ''' </summary>
    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click

        Dim FormImport As New frmImport

        ' ---------------------------------------------------------------
        ' show import form ---------------------------------------------
        ' ---------------------------------------------------------------
        FormImport.ShowDialog()

        ' ---------------------------------------------------------------
        ' set labels ----------------------------------------------------
        ' ---------------------------------------------------------------
        SetLanguageMain()

        ' ---------------------------------------------------------------
        ' set disabled Edit and Delete buttons again ------------------
        ' ---------------------------------------------------------------
        btnIncEdit.Enabled = False : btnIncEdit.BackgroundImage = My.Resources.edit_disabled
        btnIncDelete.Enabled = False : btnIncDelete.BackgroundImage = My.Resources.delete_disabled
        btnExpFixEdit.Enabled = False : btnExpFixEdit.BackgroundImage = My.Resources.edit_disabled
        btnExpFixDelete.Enabled = False : btnExpFixDelete.BackgroundImage = My.Resources.delete_disabled
        btnExpVarEdit.Enabled = False : btnExpVarEdit.BackgroundImage = My.Resources.edit_disabled
        btnExpVarDelete.Enabled = False : btnExpVarDelete.BackgroundImage = My.Resources.delete_disabled

        ' ---------------------------------------------------------------
        ' set disabled save Button about ------------------------------
        ' ---------------------------------------------------------------
        btnSave.Enabled = False
        btnSave.BackgroundImage = My.Resources.save_disabled

        ' ---------------------------------------------------------------
        ' reset start and end dates to ensure that all datasets (like
        ' Income, expenses) have the same period selected. The most
        ' In the evaluation part of the main form, this period is
        ' set equal to month ------------------------------------------
        ' ---------------------------------------------------------------

        ' selects per default month in the combobox
        cmbEvalPeriod.SelectedIndex = 0

        ' determines start and end date
        Determine_StartEndDates(StartDate, EndDate, cmbEvalPeriod, True)

        ' ---------------------------------------------------------------
        ' show data grids (content depends on the imported data) ------
        ' ---------------------------------------------------------------
        Show_Table(TableIncome, TableIncomeView, dgvIncome)
        Show_Table(TableExpFix, TableExpFixView, dgvExpFix)
        Show_Table(TableExpVar, TableExpVarView, dgvExpVar)

        ' ---------------------------------------------------------------
        ' show or delete reward point TabPage depending on selection ---
        ' in options and the already present number of tab page -------
        ' ---------------------------------------------------------------
        If Not MainOptions.ShowRewardPoints And tabTableMain.TabPages.Count > 3 Then
            tabTableMain.TabPages.Remove(tabRewPoints)

        ElseIf MainOptions.ShowRewardPoints And tabTableMain.TabPages.Count = 3 Then
            tabTableMain.TabPages.Add(tabRewPoints)
        End If

        ' ---------------------------------------------------------------
        ' set reward point data grid -----------------------------------
        ' ---------------------------------------------------------------
        Show_Table_RewardPoints()

        ' ---------------------------------------------------------------
        ' set combobox Entries (of categories and subcategories) -------
        ' ---------------------------------------------------------------
        Set_Categories()
        Set_SubCategories()

        ' ---------------------------------------------------------------
        ' set currency of deposits to be displayed on the form ---------
        ' ---------------------------------------------------------------
        SetCurrency()

        ' ---------------------------------------------------------------
        ' set the full version ----------------------------------------
        ' ---------------------------------------------------------------
        Set_FullVersionMain()

    End Sub

#End Region

#Region " OTHER BUTTONS "

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub btnClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.MouseEnter
        SetButtonSize(btnClose, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.MouseLeave
        SetButtonSize(btnClose, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click

        ' ---------------------------------------------------------------
        ' open print form ---------------------------------------------
        ' ---------------------------------------------------------------
        Dim Printform As New frmMainPrint

        ' ---------------------------------------------------------------
        ' shows print form with standard settings, which equals print the
        ' evaluation properties selected in the evaluation part of the 
        ' main form ---------------------------------------------------
        ' ---------------------------------------------------------------
        Printform.StartDate = StartDate
        Printform.EndDate = EndDate
        Printform.NewStart = True
        Printform.ShowDialog()

    End Sub

    Private Sub btnFullVersion_Click(sender As Object, e As EventArgs) Handles btnFullVersion.Click

        Dim FullVersion As New frmFullVersion

        FullVersion.ShowDialog()
        ' Called after the modal dialog closes, so any change made in it shows on the main form at
        ' once.
        Set_FullVersionMain()

    End Sub

    Private Sub btnOverView_MouseEnter(sender As Object, e As EventArgs) Handles btnOverView.MouseEnter
        SetButtonSize(btnOverView, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnOverView_MouseLeave(sender As Object, e As EventArgs) Handles btnOverView.MouseLeave
        SetButtonSize(btnOverView, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnExpenses_MouseEnter(sender As Object, e As EventArgs) Handles btnExpenses.MouseEnter
        SetButtonSize(btnExpenses, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnExpenses_MouseLeave(sender As Object, e As EventArgs) Handles btnExpenses.MouseLeave
        SetButtonSize(btnExpenses, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnDevelopment_MouseEnter(sender As Object, e As EventArgs) Handles btnDevelopment.MouseEnter
        SetButtonSize(btnDevelopment, "bigger", BtnSizeBig40, BtnSizeSmall40)
    End Sub

    Private Sub btnDevelopment_MouseLeave(sender As Object, e As EventArgs) Handles btnDevelopment.MouseLeave
        SetButtonSize(btnDevelopment, "smaller", BtnSizeBig40, BtnSizeSmall40)
    End Sub

#End Region

End Class
