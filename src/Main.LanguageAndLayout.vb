' Drives the main form's carry-over context menu, its captions, its layout and its category lists.
' The carry-over handlers use tabTableMain.SelectedIndex to choose a pair: the income grid with
' its carry-over table, or the fixed-expense grid with its table. They turn the selected grid row
' into a carry-over row index with SelIdx_CarryOverTable, then either pass an interval code to
' Change_CarryOverInterval or delete that row. SetLanguageMain rebuilds the button tooltips and
' sets captions from MainOptions.Language. SetFormSize saves the current column widths into
' MainOptions as fractions of each grid's width, then moves and sizes the controls, and calls
' Set_ColumnWidth after the grids have their new size. SetCurrency and Set_Categories fill labels
' and combo boxes from MainOptions and from the CategInc, CategExpFix and CategExpVar arrays.
Partial Public Class Main
    Inherits Form


#Region "Context Carry Over Interval"

    ''' <summary>
    ''' Tab index 0 selects the income pair. Every other index selects the fixed-expense pair,
    ''' including the variable-expense and reward-point tabs. The interval code passed here is
    ''' "1_y".
    ''' </summary>
    Private Sub cmnAnnually_Click(sender As Object, e As EventArgs) Handles cmnAnnually.Click
        ' Starts at -1, but both branches overwrite it before it is used.
        Dim i As Integer = -1

        If tabTableMain.SelectedIndex = 0 Then
            ' The row index is for the carry-over table, not the grid, so the two can differ. In
            ' cmnNotCarryOver_Click, the guard treats -1 as "no matching carry-over row".
            i = SelIdx_CarryOverTable(dgvIncome, TableCarryOverIncome)
            Change_CarryOverInterval(TableCarryOverIncome, dgvIncome, i, "1_y")
        Else
            i = SelIdx_CarryOverTable(dgvExpFix, TableCarryOverExpFix)
            Change_CarryOverInterval(TableCarryOverExpFix, dgvExpFix, i, "1_y")
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as cmnAnnually_Click but passes the code "userdef". The choice of
    ''' table again depends only on whether tab 0 is selected.
    ''' </summary>
    Private Sub cmnUserDefined_Click(sender As Object, e As EventArgs) Handles cmnUserDefined.Click
        Dim i As Integer = -1

        If tabTableMain.SelectedIndex = 0 Then
            i = SelIdx_CarryOverTable(dgvIncome, TableCarryOverIncome)
            Change_CarryOverInterval(TableCarryOverIncome, dgvIncome, i, "userdef")
        Else
            i = SelIdx_CarryOverTable(dgvExpFix, TableCarryOverExpFix)
            Change_CarryOverInterval(TableCarryOverExpFix, dgvExpFix, i, "userdef")
        End If
    End Sub

    ''' <summary>
    ''' To stop carrying a row over, this handler deletes its entry from the carry-over table. The
    ''' row in the grid is left as it is.
    ''' </summary>
    Private Sub cmnNotCarryOver_Click(sender As Object, e As EventArgs) Handles cmnNotCarryOver.Click
        Dim i As Integer = -1

        If tabTableMain.SelectedIndex = 0 Then
            i = SelIdx_CarryOverTable(dgvIncome, TableCarryOverIncome)
            ' The row is removed only if the index is at least 0 and within the table. With 3
            ' rows, i = 2 removes the last row, and i = 3 or i = -1 does nothing. The Rows.Count >
            ' 0 test already follows from the other two. Because the operator is And, all three
            ' comparisons are always evaluated, which is harmless for plain integers.
            If i > -1 And TableCarryOverIncome.Rows.Count > 0 And i <= TableCarryOverIncome.Rows.Count - 1 Then
                TableCarryOverIncome.Rows.RemoveAt(i)
            End If
        Else
            i = SelIdx_CarryOverTable(dgvExpFix, TableCarryOverExpFix)
            If i > -1 And TableCarryOverExpFix.Rows.Count > 0 And i <= TableCarryOverExpFix.Rows.Count - 1 Then
                TableCarryOverExpFix.Rows.RemoveAt(i)
            End If
        End If
    End Sub

#End Region

#Region "Main Form"


    ''' <summary>
    ''' Can be called again at runtime. Each call replaces every tooltip and resets the captions,
    ''' the evaluation-period list and the carry-over menu texts for the current language.
    ''' </summary>
    Private Sub SetLanguageMain()
        Dim i As Integer = 0

        ' Disposes the tooltips from the previous call before creating new ones. Without this,
        ' repeated calls would leave several ToolTip components attached to the same buttons.
        If Not IsNothing(ttpButtons) Then
            For i = 0 To UBound(ttpButtons)
                If Not IsNothing(ttpButtons(i)) Then ttpButtons(i).Dispose()
            Next
        End If

        ' ReDim with an upper bound of 20 gives 21 elements, indices 0 to 20, one for each
        ' SetToolTip call below. To add a button, raise this bound and add the call in all three
        ' language branches.
        ReDim ttpButtons(20)

        For i = 0 To UBound(ttpButtons)

            ttpButtons(i) = New ToolTip()

        Next

        ' The match is an exact string comparison. Any value other than "Deutsch" or "English"
        ' falls to Case Else, which repeats the English texts. In Set_Categories, by contrast,
        ' unknown languages fall back to German.
        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Haushaltsbuch"

                ttpButtons(0).SetToolTip(btnClose, "Schließen")
                ttpButtons(1).SetToolTip(btnOptions, "Optionen")
                ttpButtons(2).SetToolTip(btnInfo, "Info")
                ttpButtons(3).SetToolTip(btnIncEdit, "Bearbeiten")
                ttpButtons(4).SetToolTip(btnExpFixEdit, "Bearbeiten")
                ttpButtons(5).SetToolTip(btnExpVarEdit, "Bearbeiten")
                ttpButtons(6).SetToolTip(btnIncDelete, "Entfernen")
                ttpButtons(7).SetToolTip(btnExpFixDelete, "Entfernen")
                ttpButtons(8).SetToolTip(btnExpVarDelete, "Entfernen")
                ttpButtons(9).SetToolTip(btnHelp, "Online Hilfe")
                ttpButtons(10).SetToolTip(btnContact, "Kontakt zu Talmera Software...")
                ttpButtons(11).SetToolTip(btnSave, "Daten speichern")
                ttpButtons(12).SetToolTip(btnCalculator, "Taschenrechner")
                ttpButtons(13).SetToolTip(btnCurrCalc, "Wӓhrungsrechner")
                ttpButtons(14).SetToolTip(btnRegister, "Online Registrierung...")
                ttpButtons(15).SetToolTip(btnExport, "Backup und Export...")
                ttpButtons(16).SetToolTip(btnImport, "Import...")
                ttpButtons(17).SetToolTip(btnOverView, "Übersicht")
                ttpButtons(18).SetToolTip(btnExpenses, "Verteilung")
                ttpButtons(19).SetToolTip(btnDevelopment, "Entwicklung")
                ttpButtons(20).SetToolTip(btnPrint, "Drucken")

                cmnContextHeader.Items(0).Text = "Spaltenbreite zurücksetzen..."

                ' FullVersionPrice is joined as text and always followed by the euro sign,
                ' whatever the language.
                btnFullVersion.Text = "Vollversion aktivieren / kaufen für " & FullVersionPrice & " €"
                tabMenuEval.Text = "Auswertung"
                tabMenuTools.Text = "Extras"
                lblEvalPeriod.Text = "Anzeige:"

                ' Clearing before adding stops the list from growing on every language change.
                ' Clearing also drops the current selection. The four entries always go in the
                ' same order in every branch, so index 0 is month, 1 is year, 2 is all data and 3
                ' is user-defined.
                cmbEvalPeriod.Items.Clear()

                cmbEvalPeriod.Items.Add("Gewӓhlter Monat")
                cmbEvalPeriod.Items.Add("Gewӓhltes Jahr")
                cmbEvalPeriod.Items.Add("Alle Daten")
                cmbEvalPeriod.Items.Add("Benutzerdefiniert")

                grpIncome.Text = "Einnahmen"
                grpExpenses.Text = "Ausgaben"
                rdbExpFix.Text = "fix"
                rdbExpVar.Text = "variabel"
                btnAddIncExp.Text = "Hinzufügen..."
                grpSummary.Text = "Zusammenfassung"
                lblSumTotIncDescr.Text = "Summe Einnahmen"
                lblSumTotExpDescr.Text = "Summe Ausgaben"
                lblSumProfDescr.Text = "Übersch. / Fehlbetr."
                tabIncome.Text = "Einnahmen"
                tabExpFix.Text = "Fixe Ausgaben"
                tabExpVar.Text = "Variable Ausgaben"
                tabRewPoints.Text = "Punktekonten"
                lblTabIncTotal.Text = "Summe:"
                lblTabExpFixTotal.Text = "Summe:"
                lblTabExpVarTotal.Text = "Summe:"
                btnRewManage.Text = "Verwalten..."
                lblRewBalance.Text = "Punktestand:"

                '... Context menu Carry Over

                cmnContextIncExpFix.Items(0).Text = "Wӧchentlich"
                ' These texts are set by position, so items 0 to 7 must keep the designer order.
                ' Items 5, 6 and 7 correspond to cmnAnnually, cmnUserDefined and cmnNotCarryOver.
                ' Those click handlers are wired with Handles, not by index, so reordering the
                ' menu would mislabel them silently.
                cmnContextIncExpFix.Items(1).Text = "Zwei-wӧchentlich"
                cmnContextIncExpFix.Items(2).Text = "Monatlich"
                cmnContextIncExpFix.Items(3).Text = "Vierteljӓhrlich"
                cmnContextIncExpFix.Items(4).Text = "Halbjӓhrlich"
                cmnContextIncExpFix.Items(5).Text = "Jӓhrlich"
                cmnContextIncExpFix.Items(6).Text = "Benutzerdefinert"
                cmnContextIncExpFix.Items(7).Text = "NICHT automatisch übernehmen..."

            ' Sets the same controls as the German branch. The only differences are the text and
            ' the order of two assignments.
            Case "English"
                Me.Text = "Household Accounting Book"

                ttpButtons(0).SetToolTip(btnClose, "Close")
                ttpButtons(1).SetToolTip(btnOptions, "Options")
                ttpButtons(2).SetToolTip(btnInfo, "Info")
                ttpButtons(3).SetToolTip(btnIncEdit, "Edit")
                ttpButtons(4).SetToolTip(btnExpFixEdit, "Edit")
                ttpButtons(5).SetToolTip(btnExpVarEdit, "Edit")
                ttpButtons(6).SetToolTip(btnIncDelete, "Delete")
                ttpButtons(7).SetToolTip(btnExpFixDelete, "Delete")
                ttpButtons(8).SetToolTip(btnExpVarDelete, "Delete")
                ttpButtons(9).SetToolTip(btnHelp, "Online Help")
                ttpButtons(10).SetToolTip(btnContact, "Contact to Talmera Software...")
                ttpButtons(11).SetToolTip(btnSave, "Save data")
                ttpButtons(12).SetToolTip(btnCalculator, "Calculator")
                ttpButtons(13).SetToolTip(btnCurrCalc, "Currency Calculator")
                ttpButtons(14).SetToolTip(btnRegister, "Register Online...")
                ttpButtons(15).SetToolTip(btnExport, "Backup and Export...")
                ttpButtons(16).SetToolTip(btnImport, "Import...")
                ttpButtons(17).SetToolTip(btnOverView, "Overview")
                ttpButtons(18).SetToolTip(btnExpenses, "Distribution")
                ttpButtons(19).SetToolTip(btnDevelopment, "Development")
                ttpButtons(20).SetToolTip(btnPrint, "Print")

                cmnContextHeader.Items(0).Text = "Reset column width..."

                btnFullVersion.Text = "Activate / buy full version for " & FullVersionPrice & " €"
                tabMenuEval.Text = "Evaluation"
                tabMenuTools.Text = "Tools"
                lblEvalPeriod.Text = "Show:"

                cmbEvalPeriod.Items.Clear()

                cmbEvalPeriod.Items.Add("Selected Month")
                cmbEvalPeriod.Items.Add("Selected Year")
                cmbEvalPeriod.Items.Add("All Data")
                cmbEvalPeriod.Items.Add("User Defined")

                grpIncome.Text = "Income"
                grpExpenses.Text = "Expenses"
                rdbExpFix.Text = "fixed"
                rdbExpVar.Text = "variable"
                grpSummary.Text = "Summary"
                btnAddIncExp.Text = "Add..."
                lblSumTotIncDescr.Text = "Total Income"
                lblSumTotExpDescr.Text = "Total Expenses"
                lblSumProfDescr.Text = "Profit / Loss"
                tabIncome.Text = "Income"
                tabExpFix.Text = "Fixed Expenses"
                tabExpVar.Text = "Variable Expenses"
                tabRewPoints.Text = "Reward Points"
                lblTabIncTotal.Text = "Total:"
                lblTabExpFixTotal.Text = "Total:"
                lblTabExpVarTotal.Text = "Total:"
                btnRewManage.Text = "Manage..."
                lblRewBalance.Text = "Balance:"

                '... Context menu carry over

                cmnContextIncExpFix.Items(0).Text = "Weekly"
                cmnContextIncExpFix.Items(1).Text = "Bi-weekly"
                cmnContextIncExpFix.Items(2).Text = "Monthly"
                cmnContextIncExpFix.Items(3).Text = "Quarterly"
                cmnContextIncExpFix.Items(4).Text = "Semi-annually"
                cmnContextIncExpFix.Items(5).Text = "Annually"
                cmnContextIncExpFix.Items(6).Text = "User defined"
                cmnContextIncExpFix.Items(7).Text = "Do NOT carry over automatically..."

            ' This fallback copies the English branch, so a change to one should be made to the
            ' other as well.
            Case Else

                Me.Text = "Household Accounting Book"

                ttpButtons(0).SetToolTip(btnClose, "Close")
                ttpButtons(1).SetToolTip(btnOptions, "Options")
                ttpButtons(2).SetToolTip(btnInfo, "Info")
                ttpButtons(3).SetToolTip(btnIncEdit, "Edit")
                ttpButtons(4).SetToolTip(btnExpFixEdit, "Edit")
                ttpButtons(5).SetToolTip(btnExpVarEdit, "Edit")
                ttpButtons(6).SetToolTip(btnIncDelete, "Delete")
                ttpButtons(7).SetToolTip(btnExpFixDelete, "Delete")
                ttpButtons(8).SetToolTip(btnExpVarDelete, "Delete")
                ttpButtons(9).SetToolTip(btnHelp, "Online Help")
                ttpButtons(10).SetToolTip(btnContact, "Contact to Talmera Software...")
                ttpButtons(11).SetToolTip(btnSave, "Save data")
                ttpButtons(12).SetToolTip(btnCalculator, "Calculator")
                ttpButtons(13).SetToolTip(btnCurrCalc, "Currency Calculator")
                ttpButtons(14).SetToolTip(btnRegister, "Register Online...")
                ttpButtons(15).SetToolTip(btnExport, "Backup and Export...")
                ttpButtons(16).SetToolTip(btnImport, "Import...")
                ttpButtons(17).SetToolTip(btnOverView, "Overview")
                ttpButtons(18).SetToolTip(btnExpenses, "Distribution")
                ttpButtons(19).SetToolTip(btnDevelopment, "Development")
                ttpButtons(20).SetToolTip(btnPrint, "Print")

                cmnContextHeader.Items(0).Text = "Reset column width..."

                btnFullVersion.Text = "Activate / buy full version for " & FullVersionPrice & " €"
                tabMenuEval.Text = "Evaluation"
                tabMenuTools.Text = "Tools"
                lblEvalPeriod.Text = "Show:"

                cmbEvalPeriod.Items.Clear()

                cmbEvalPeriod.Items.Add("Selected Month")
                cmbEvalPeriod.Items.Add("Selected Year")
                cmbEvalPeriod.Items.Add("All Data")
                cmbEvalPeriod.Items.Add("User Defined")

                grpIncome.Text = "Income"
                grpExpenses.Text = "Expenses"
                rdbExpFix.Text = "fixed"
                rdbExpVar.Text = "variable"
                grpSummary.Text = "Summary"
                btnAddIncExp.Text = "Add..."
                lblSumTotIncDescr.Text = "Total Income"
                lblSumTotExpDescr.Text = "Total Expenses"
                lblSumProfDescr.Text = "Profit / Loss"
                tabIncome.Text = "Income"
                tabExpFix.Text = "Fixed Expenses"
                tabExpVar.Text = "Variable Expenses"
                tabRewPoints.Text = "Reward Points"
                lblTabIncTotal.Text = "Total:"
                lblTabExpFixTotal.Text = "Total:"
                lblTabExpVarTotal.Text = "Total:"
                btnRewManage.Text = "Manage..."
                lblRewBalance.Text = "Balance:"

                '... Context menu carry over

                cmnContextIncExpFix.Items(0).Text = "Weekly"
                cmnContextIncExpFix.Items(1).Text = "Bi-weekly"
                cmnContextIncExpFix.Items(2).Text = "Monthly"
                cmnContextIncExpFix.Items(3).Text = "Quarterly"
                cmnContextIncExpFix.Items(4).Text = "Semi-annually"
                cmnContextIncExpFix.Items(5).Text = "Annually"
                cmnContextIncExpFix.Items(6).Text = "User defined"
                cmnContextIncExpFix.Items(7).Text = "Do NOT carry over automatically..."

        End Select
    End Sub

    ''' <summary>
    ''' The saved ratios hold the proportions the user gave the columns, so they can be reapplied to
    ''' a grid of a different width. For example, a 250 px column in a 1000 px grid is stored as
    ''' 0.25.
    ''' </summary>
    Private Sub SetFormSize()

        ''''''''''''''''''''''''''''''''''' SAVE COLUMN WIDTH ''''''''''''''''''''''''''''''''''''''''
        Dim spcH As Single = 12 '.. Space between Horizontal elements...
        ' spcH, spcL and spcV are outer margins of the form. lftR, rgtR and spcR are the smaller
        ' margins inside each tab page.
        Dim spcL As Single = 12 '.. Space between last Horizontal element and the right client side...
        Dim spcV As Single = 12 '... Space between Vertical elements...
        Dim lftR As Single = 6 '... Space between Listview and the left client side...
        Dim rgtR As Single = 6 '... Space between Listview and the right client side...
        Dim spcR As Single = 6 '... Space between Listview to the 'listview summary'...

        ' Column 0 is not saved; only columns 1 to 5 are. The width check prevents division by
        ' zero while the grid has no size yet. The column-count check ensures all five indexed
        ' columns exist. Integer / Integer gives a Double in Visual Basic, so the ratio keeps its
        ' fraction.
        If dgvIncome.ColumnCount = 6 And dgvIncome.Size.Width > 0 Then

            MainOptions.ColWidthInc_Categ = dgvIncome.Columns(1).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_SubCateg = dgvIncome.Columns(2).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Date = dgvIncome.Columns(3).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Amount = dgvIncome.Columns(4).Width / dgvIncome.Size.Width
            MainOptions.ColWidthInc_Curr = dgvIncome.Columns(5).Width / dgvIncome.Size.Width

        End If

        ' Stores the ratios for columns 1 to 5 of the fixed-expense grid, under the same guards as
        ' the income grid.
        If dgvExpFix.ColumnCount = 6 And dgvExpFix.Size.Width > 0 Then

            MainOptions.ColWidthExpFix_Categ = dgvExpFix.Columns(1).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_SubCateg = dgvExpFix.Columns(2).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Date = dgvExpFix.Columns(3).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Amount = dgvExpFix.Columns(4).Width / dgvExpFix.Size.Width
            MainOptions.ColWidthExpFix_Curr = dgvExpFix.Columns(5).Width / dgvExpFix.Size.Width

        End If


        ' Stores the ratios for columns 1 to 5 of the variable-expense grid, under the same
        ' guards.
        If dgvExpVar.ColumnCount = 6 And dgvExpVar.Size.Width > 0 Then

            MainOptions.ColWidthExpVar_Categ = dgvExpVar.Columns(1).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_SubCateg = dgvExpVar.Columns(2).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Date = dgvExpVar.Columns(3).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Amount = dgvExpVar.Columns(4).Width / dgvExpVar.Size.Width
            MainOptions.ColWidthExpVar_Curr = dgvExpVar.Columns(5).Width / dgvExpVar.Size.Width

        End If

        ' The reward-point ratios are saved only when the tab control has four tabs and the grid
        ' has a width. All three reward columns, indices 0 to 2, are stored, unlike the income and
        ' expense grids.
        If tabTableMain.TabCount = 4 And dgvRewPoints.Size.Width > 0 Then

            If dgvRewPoints.ColumnCount = 3 Then

                MainOptions.ColWidthRewName = dgvRewPoints.Columns(0).Width / dgvRewPoints.Size.Width
                MainOptions.ColWidthRewBalance = dgvRewPoints.Columns(1).Width / dgvRewPoints.Size.Width
                MainOptions.ColWidthRewLink = dgvRewPoints.Columns(2).Width / dgvRewPoints.Size.Width

            End If

        End If

        ' From here the menu tab control is stretched across the client area, leaving spcH on the
        ' left and spcL on the right.
        tabMenuMain.Left = spcH
        tabMenuMain.Width = ClientSize.Width - spcH - spcL

        ' Places the info button 55 px to the left of the Help page's right edge, so it follows
        ' the width of the page.
        btnInfo.Left = tabMenuHelp.Width - 55

        ' The combo box is right-aligned with margin spcL. The label is placed directly to its
        ' left with no gap, so a longer caption grows to the left.
        cmbEvalPeriod.Left = tabMenuEval.Width - cmbEvalPeriod.Width - spcL
        lblEvalPeriod.Left = cmbEvalPeriod.Left - lblEvalPeriod.Width

        ' Keeps the full-version button 300 px from the right edge of the Home page.
        btnFullVersion.Left = tabMenuHome.Width - 300

        ' The table control keeps its Left and Top from the designer. Only its width and height
        ' follow the client area, minus the right and bottom margins.
        tabTableMain.Width = ClientSize.Width - tabTableMain.Left - spcL
        tabTableMain.Height = ClientSize.Height - tabTableMain.Top - spcV

        ''''''' INCOME TABLE '''''''''

        dgvIncome.Left = lftR
        dgvIncome.Width = tabIncome.ClientSize.Width - lftR - rgtR
        ' Leaves 80 px below the grid for the summary label and the row with the total and the
        ' buttons.
        dgvIncome.Height = tabIncome.ClientSize.Height - 80

        ' Stacks the summary label spcR below the grid, and the total row spcR below that.
        lblTabIncSummary.Top = dgvIncome.Bottom + spcR
        lblTabIncSummary.Width = dgvIncome.Width

        lblTabIncTotal.Top = lblTabIncSummary.Bottom + spcR
        lblTabIncAmount.Top = lblTabIncTotal.Top
        lblTabIncCurr.Top = lblTabIncTotal.Top

        ' Builds a right-aligned chain from the grid's right edge: the currency label, then the
        ' amount to its left, then the caption. The positions depend on each label's current
        ' width, so a new amount or currency text needs another layout pass to line up.
        lblTabIncCurr.Left = dgvIncome.Right - lblTabIncCurr.Width
        lblTabIncAmount.Left = lblTabIncCurr.Left - lblTabIncAmount.Width
        lblTabIncTotal.Left = lblTabIncAmount.Left - lblTabIncTotal.Width

        ' The edit and delete buttons share the total row's Top and keep their horizontal
        ' positions from the designer.
        btnIncEdit.Top = lblTabIncSummary.Bottom + spcR
        btnIncDelete.Top = btnIncEdit.Top

        ''''''' EXPENSES TABLE FIX '''''''''

        dgvExpFix.Left = lftR
        ' Lays out the fixed-expense tab the same way as the income tab, with the same 80 px
        ' reserve.
        dgvExpFix.Width = tabExpFix.ClientSize.Width - lftR - rgtR
        dgvExpFix.Height = tabExpFix.ClientSize.Height - 80

        lblTabExpFixSummary.Top = dgvExpFix.Bottom + spcR
        lblTabExpFixSummary.Width = dgvExpFix.Width

        lblTabExpFixTotal.Top = lblTabExpFixSummary.Bottom + spcR
        lblTabExpFixAmount.Top = lblTabExpFixTotal.Top
        lblTabExpFixCurr.Top = lblTabExpFixTotal.Top

        lblTabExpFixCurr.Left = dgvExpFix.Right - lblTabExpFixCurr.Width
        lblTabExpFixAmount.Left = lblTabExpFixCurr.Left - lblTabExpFixAmount.Width
        lblTabExpFixTotal.Left = lblTabExpFixAmount.Left - lblTabExpFixTotal.Width

        btnExpFixEdit.Top = lblTabExpFixSummary.Bottom + spcR
        btnExpFixDelete.Top = btnExpFixEdit.Top

        dgvExpVar.Left = lftR
        ' Lays out the variable-expense tab the same way.
        dgvExpVar.Width = tabExpVar.ClientSize.Width - lftR - rgtR
        dgvExpVar.Height = tabExpVar.ClientSize.Height - 80

        lblTabExpVarSummary.Top = dgvExpVar.Bottom + spcR
        lblTabExpVarSummary.Width = dgvExpVar.Width

        lblTabExpVarTotal.Top = lblTabExpVarSummary.Bottom + spcR
        lblTabExpVarAmount.Top = lblTabExpVarTotal.Top
        lblTabExpVarCurr.Top = lblTabExpVarTotal.Top

        lblTabExpVarCurr.Left = dgvExpVar.Right - lblTabExpVarCurr.Width
        lblTabExpVarAmount.Left = lblTabExpVarCurr.Left - lblTabExpVarAmount.Width
        lblTabExpVarTotal.Left = lblTabExpVarAmount.Left - lblTabExpVarTotal.Width

        btnExpVarEdit.Top = lblTabExpVarSummary.Bottom + spcR
        btnExpVarDelete.Top = btnExpVarEdit.Top


        ''''''''''' REWARD POINTS '''''''''''''

        dgvRewPoints.Left = lftR
        dgvRewPoints.Width = tabRewPoints.ClientSize.Width - lftR - rgtR
        ' Reserves 110 px here, 30 px more than the other grids. Below the grid it holds the
        ' summary label, the manage button and the balance box.
        dgvRewPoints.Height = tabRewPoints.ClientSize.Height - 110

        lblRewSummary.Top = dgvRewPoints.Bottom + spcR
        lblRewSummary.Width = dgvRewPoints.Width

        btnRewManage.Top = lblRewSummary.Bottom + spcR

        txtRewBalance.Top = btnRewManage.Top
        ' The balance box is flush with the grid's right edge and shares its Top with the manage
        ' button.
        txtRewBalance.Left = dgvRewPoints.Right - txtRewBalance.Width

        ' Centres the label vertically on the text box. For example, a box at Top 400 with Height
        ' 20 and a label with Height 14 gives 400 + 10 - 7 = 403. Fractional results are rounded
        ' when assigned to the Integer property.
        lblRewBalance.Top = txtRewBalance.Top + txtRewBalance.Height / 2 - lblRewBalance.Height / 2
        lblRewBalance.Left = txtRewBalance.Left - lblRewBalance.Width

        ' Called only after all four grids have their final width, so any widths derived from the
        ' saved ratios use the new sizes.
        Set_ColumnWidth()

        ' The threshold is 740 - 12 = 728. Me.Height includes the window border and title bar, so
        ' the client area is smaller than this value.
        If Me.Height >= 740 - spcV Then

            grpSummary.Visible = True

        Else

            grpSummary.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' All eight currency labels show the same default currency name. Call this again whenever
    ''' MainOptions.DefCurr changes.
    ''' </summary>
    Private Sub SetCurrency()

        lblIncCurr.Text = MainOptions.DefCurr.Name
        lblExpCurr.Text = MainOptions.DefCurr.Name
        lblSumIncCurr.Text = MainOptions.DefCurr.Name
        lblSumExpCurr.Text = MainOptions.DefCurr.Name
        lblSumTotalCurr.Text = MainOptions.DefCurr.Name
        lblTabIncCurr.Text = MainOptions.DefCurr.Name
        lblTabExpFixCurr.Text = MainOptions.DefCurr.Name
        lblTabExpVarCurr.Text = MainOptions.DefCurr.Name

    End Sub


    ''' <summary>
    ''' Refills both category combo boxes. The income list always comes from CategInc. The expense
    ''' list depends on which expense radio button is checked. Afterwards all four combos show a
    ''' gray placeholder.
    ''' </summary>
    Private Sub Set_Categories()

        Dim i As Integer = 0
        Dim m As Integer = 0

        ' Only the category lists are cleared. The subcategory combos keep their items and only
        ' their Text is replaced below.
        cmbIncCategory.Items.Clear()
        cmbExpCategory.Items.Clear()

        ' An array that was never assigned is Nothing, and UBound would throw on it. In that case
        ' the income combo stays empty.
        If Not IsNothing(CategInc) Then

            m = UBound(CategInc)

            For i = 0 To m

                cmbIncCategory.Items.Add(CategInc(i).Name)

            Next

        End If

        ' If neither radio button is checked, or the chosen array is Nothing, the expense combo
        ' stays empty. Call this again after switching between fixed and variable so the list
        ' matches.
        If rdbExpFix.Checked = True And Not IsNothing(CategExpFix) Then

            m = UBound(CategExpFix)

            For i = 0 To m

                cmbExpCategory.Items.Add(CategExpFix(i).Name)

            Next


        ElseIf rdbExpVar.Checked = True And Not IsNothing(CategExpVar) Then

            m = UBound(CategExpVar)

            For i = 0 To m

                cmbExpCategory.Items.Add(CategExpVar(i).Name)

            Next

        End If

        ' This Select also recognises "Espanol", unlike SetLanguageMain. Unknown values get the
        ' German placeholders here, while SetLanguageMain falls back to English.
        Select Case MainOptions.Language
            Case "Deutsch"

                ' The prompt is assigned to Text and is not added as a list item, so it appears in
                ' the box without being a selectable entry.
                cmbIncCategory.Text = "Kategorie..."
                cmbExpCategory.Text = "Kategorie..."
                cmbIncSubCateg.Text = "Unterkategorie..."
                cmbExpSubCateg.Text = "Unterkategorie..."

            Case "English"

                cmbIncCategory.Text = "Category..."
                cmbExpCategory.Text = "Category..."
                cmbIncSubCateg.Text = "Sub category..."
                cmbExpSubCateg.Text = "Sub category..."

            Case "Espanol"

                cmbIncCategory.Text = "Categoría..."
                cmbExpCategory.Text = "Categoría..."
                cmbIncSubCateg.Text = "Sub categoría..."
                cmbExpSubCateg.Text = "Sub categoría..."

            Case Else

                cmbIncCategory.Text = "Kategorie..."
                cmbExpCategory.Text = "Kategorie..."
                cmbIncSubCateg.Text = "Unterkategorie..."
                cmbExpSubCateg.Text = "Unterkategorie..."

        End Select

        ' The gray fore colour is set after the placeholder texts, so all four combos start in the
        ' same gray prompt state on every call.
        cmbIncCategory.ForeColor = Color.Gray
        cmbIncSubCateg.ForeColor = Color.Gray

        cmbExpCategory.ForeColor = Color.Gray
        cmbExpSubCateg.ForeColor = Color.Gray

    End Sub


#End Region

End Class
