''' <summary>
''' Lets the user edit the chart and print settings of the graphical evaluation on a working copy,
''' and commits them to the global GraphicOptions only on request. Load copies GraphicOptions into
''' TempGraphOptions with Swap_GraphicOptions, fills the four tabs from that copy, and builds the
''' two category-colour grids with Show_CategColors. After that, every control handler writes only
''' into TempGraphOptions, so the global settings stay untouched while the form is open. On OK,
''' ChangeTrue_EvalOpt decides whether anything differs; if so, the user is asked in the current
''' language and a Yes copies the working set back, while No, Cancel or an unchanged set just close
''' the form. While open, the form registers itself in FormEvalOptions, and it clears that reference
''' on close.
''' </summary>
Public Class frmEvalOptions

    ''' <summary>
    ''' Working copy of all options edited by the form. Load fills it from GraphicOptions, and it is
    ''' copied back only after a confirmed OK, so edits never reach the global settings directly.
    ''' </summary>
    Dim TempGraphOptions As GraphicOpt
    ''' <summary>
    ''' Table bound to dgvExpColCateg. Show_CategColors replaces it with a new DataTable through its
    ''' ByRef parameter each time that grid is rebuilt.
    ''' </summary>
    Dim TempTableCategColorsExp As DataTable
    ''' <summary>
    ''' Table bound to dgvDevColCateg, replaced the same way as the expense table whenever the
    ''' development grid is rebuilt.
    ''' </summary>
    Dim TempTableCategColorsDev As DataTable

    ''' <summary>
    ''' Order matters here: the entry tab is read first because the grid set-up below switches tabs,
    ''' and the options are copied before any control is set.
    ''' </summary>
    Private Sub frmEvalOptions_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim intSelEvalOptions As Integer

        ' Die Referenzvariablen (zwischen Formularen) setzen:
        intSelEvalOptions = tabOptions.SelectedIndex        ' vorgewählter Reiter bei Aufruf

        ' Published for other forms while this one is open; FormClosed sets it back to Nothing.
        FormEvalOptions = Me                                ' Form-Referenzvariable setzen
        SetLanguageEvalOptions()                            ' Das Formular übersetzen
        ' Must run before the controls are set, because each control is initialised from
        ' TempGraphOptions. Any CheckedChanged handler raised by these assignments writes the same
        ' value straight back into the copy, so the copy stays unchanged.
        Swap_GraphicOptions(TempGraphOptions, GraphicOptions)
        chkGenLinkTimeFrame.Checked = TempGraphOptions.LinkTimeFrame
        chkGenLinkData.Checked = TempGraphOptions.LinkGraphToTable
        ' PrintPortrait maps onto the two radio buttons: False checks Landscape, True checks
        ' Portrait.
        If TempGraphOptions.PrintPortrait = False Then
            rdbGenPrintPortr.Checked = False
            rdbGenPrintLandsc.Checked = True
        Else
            rdbGenPrintPortr.Checked = True
            rdbGenPrintLandsc.Checked = False
        End If

        ' The four column colours go to the swatch labels that SetLanguageEvalOptions captions as
        ' income, fixed expenses, variable expenses and profit/loss, in that order.
        chkOvervShowValues.Checked = TempGraphOptions.OvervShowValues
        chkOvervShadow.Checked = TempGraphOptions.OvervShadow
        lblOvervBackgrValue.BackColor = TempGraphOptions.OvervBackgroundCol
        lblOvervIncValue.BackColor = TempGraphOptions.OvervColumnCol_1
        lblOvervExpFixValue.BackColor = TempGraphOptions.OvervColumnCol_2
        lblOvervExpVarValue.BackColor = TempGraphOptions.OvervColumnCol_3
        lblOvervProfitValue.BackColor = TempGraphOptions.OvervColumnCol_4

        chkExpShowValue.Checked = TempGraphOptions.ExpShowValues
        chkExpShadow.Checked = TempGraphOptions.ExpShadow
        lblExpBackgrValue.BackColor = TempGraphOptions.ExpBackgroundCol

        If TempGraphOptions.ExpChartType = True Then    ' True = Pie Chart; False = Column Chart
            rdbExpPieChart.Checked = True
            rdbExpColChart.Checked = False
        Else
            rdbExpPieChart.Checked = False
            rdbExpColChart.Checked = True
        End If

        ' The expense grid sits on tab index 2. That tab is brought to the front while
        ' Show_CategColors fills and colours the grid, then the tab selected on entry is restored.
        tabOptions.SelectedIndex = 2
        Show_CategColors(TempTableCategColorsExp, dgvExpColCateg, TempGraphOptions.ExpDistrColors)

        tabOptions.SelectedIndex = intSelEvalOptions

        lblDevBackgrValue.BackColor = TempGraphOptions.DevBackgroundCol
        chkDevGridLines.Checked = TempGraphOptions.DevGridLines

        ' Same sequence for the development grid on tab index 3; afterwards the entry tab is
        ' selected again.
        tabOptions.SelectedIndex = 3
        Show_CategColors(TempTableCategColorsDev, dgvDevColCateg, TempGraphOptions.DevDistrColors)
        tabOptions.SelectedIndex = intSelEvalOptions
        ' Runs last, so the enable state for the full or basic version applies to controls that
        ' already show their loaded values.
        Set_VersionEvalOptions()

    End Sub

    ''' <summary>
    ''' Runs for OK and Cancel alike, since both end in Me.Close.
    ''' </summary>
    Private Sub frmEvalOptions_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Referenzvariablen (zwischen Formularen) freigeben:
        FormEvalOptions = Nothing                           ' Formular-Referenzvariable aufheben
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Keine Änderungsabgleich, nicht Übernehmen - einfach schließen:
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a Yes answer commits. A No leaves GraphicOptions as it was and the working copy is
    ''' dropped with the form; when nothing differs, no question is asked at all.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Optionen der grafischen Auswertung aus dem temporären Datensatz in 
        ' die globale Variable übertragen
        If ChangeTrue_EvalOpt() = True Then
            Dim Result As MsgBoxResult

            ' The prompt text is chosen by MainOptions.Language; any value other than the three
            ' listed names falls back to English.
            Select Case MainOptions.Language
                Case "Deutsch"
                    Result = MsgBox("Mӧchten Sie die Ӓnderungen speichern?", MsgBoxStyle.YesNo, MsgTitle)
                Case "English"
                    Result = MsgBox("Do you want to save changes?", MsgBoxStyle.YesNo, MsgTitle)
                Case "Espanol"
                    Result = MsgBox("Desea salvar los cambios?", MsgBoxStyle.YesNo, MsgTitle)
                Case Else
                    Result = MsgBox("Do you want to save changes?", MsgBoxStyle.YesNo, MsgTitle)
            End Select

            If Result = MsgBoxResult.Yes Then
                ' Target comes first, so the working copy is written into the global
                ' GraphicOptions, including fresh copies of both colour arrays.
                Swap_GraphicOptions(GraphicOptions, TempGraphOptions)
            End If
            Me.Close()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each option handler writes the control state straight into the working copy, which is what
    ''' ChangeTrue_EvalOpt later compares.
    ''' </summary>
    Private Sub chkGenLinkTimeFrame_CheckedChanged(sender As Object, e As EventArgs) Handles chkGenLinkTimeFrame.CheckedChanged
        TempGraphOptions.LinkTimeFrame = chkGenLinkTimeFrame.Checked
    End Sub

    Private Sub chkGenLinkData_CheckedChanged(sender As Object, e As EventArgs) Handles chkGenLinkData.CheckedChanged
        TempGraphOptions.LinkGraphToTable = chkGenLinkData.Checked
    End Sub

    Private Sub rdbGenPrintPortr_CheckedChanged(sender As Object, e As EventArgs) Handles rdbGenPrintPortr.CheckedChanged
        TempGraphOptions.PrintPortrait = rdbGenPrintPortr.Checked
    End Sub

    ''' <summary>
    ''' Reads the Portrait button rather than its own state, so both radio events leave
    ''' PrintPortrait equal to whether Portrait is checked. A switch raises both events, and they
    ''' agree.
    ''' </summary>
    Private Sub rdbGenPrintLandsc_CheckedChanged(sender As Object, e As EventArgs) Handles rdbGenPrintLandsc.CheckedChanged
        TempGraphOptions.PrintPortrait = rdbGenPrintPortr.Checked
    End Sub

    ''' <summary>
    ''' Seeds the dialog with the current colour so it opens on it. Only an OK answer updates the
    ''' working copy and the swatch label, so cancelling leaves both as they were.
    ''' </summary>
    Private Sub btnOvervBackgr_Click(sender As Object, e As EventArgs) Handles btnOvervBackgr.Click
        cldEvalOptions.Color = TempGraphOptions.OvervBackgroundCol
        If cldEvalOptions.ShowDialog() = DialogResult.OK Then
            TempGraphOptions.OvervBackgroundCol = cldEvalOptions.Color
            lblOvervBackgrValue.BackColor = cldEvalOptions.Color
        End If
    End Sub

    Private Sub btnOvervIncome_Click(sender As Object, e As EventArgs) Handles btnOvervIncome.Click
        cldEvalOptions.Color = TempGraphOptions.OvervColumnCol_1
        If cldEvalOptions.ShowDialog() = DialogResult.OK Then
            TempGraphOptions.OvervColumnCol_1 = cldEvalOptions.Color
            lblOvervIncValue.BackColor = cldEvalOptions.Color
        End If
    End Sub

    Private Sub btnOvervExpFix_Click(sender As Object, e As EventArgs) Handles btnOvervExpFix.Click
        cldEvalOptions.Color = TempGraphOptions.OvervColumnCol_2
        If cldEvalOptions.ShowDialog() = DialogResult.OK Then
            TempGraphOptions.OvervColumnCol_2 = cldEvalOptions.Color
            lblOvervExpFixValue.BackColor = cldEvalOptions.Color
        End If
    End Sub

    Private Sub btnOvervExpVar_Click(sender As Object, e As EventArgs) Handles btnOvervExpVar.Click
        cldEvalOptions.Color = TempGraphOptions.OvervColumnCol_3
        If cldEvalOptions.ShowDialog() = DialogResult.OK Then
            TempGraphOptions.OvervColumnCol_3 = cldEvalOptions.Color
            lblOvervExpVarValue.BackColor = cldEvalOptions.Color
        End If
    End Sub

    Private Sub btnOvervProfit_Click(sender As Object, e As EventArgs) Handles btnOvervProfit.Click
        cldEvalOptions.Color = TempGraphOptions.OvervColumnCol_4
        If cldEvalOptions.ShowDialog() = DialogResult.OK Then
            TempGraphOptions.OvervColumnCol_4 = cldEvalOptions.Color
            lblOvervProfitValue.BackColor = cldEvalOptions.Color
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a swatch label behaves exactly like pressing its button.
    ''' </summary>
    Private Sub lblOvervBackgrValue_DoubleClick(sender As Object, e As EventArgs) Handles lblOvervBackgrValue.DoubleClick
        btnOvervBackgr_Click(sender, e)
    End Sub

    Private Sub lblOvervIncValue_DoubleClick(sender As Object, e As EventArgs) Handles lblOvervIncValue.DoubleClick
        btnOvervIncome_Click(sender, e)
    End Sub

    Private Sub lblOvervExpFixValue_DoubleClick(sender As Object, e As EventArgs) Handles lblOvervExpFixValue.DoubleClick
        btnOvervExpFix_Click(sender, e)
    End Sub

    Private Sub lblOvervExpVarValue_DoubleClick(sender As Object, e As EventArgs) Handles lblOvervExpVarValue.DoubleClick
        btnOvervExpVar_Click(sender, e)
    End Sub

    Private Sub lblOvervProfitValue_DoubleClick(sender As Object, e As EventArgs) Handles lblOvervProfitValue.DoubleClick
        btnOvervProfit_Click(sender, e)
    End Sub

    Private Sub chkOvervShowValues_CheckedChanged(sender As Object, e As EventArgs) Handles chkOvervShowValues.CheckedChanged
        TempGraphOptions.OvervShowValues = chkOvervShowValues.Checked
    End Sub

    Private Sub chkOvervShadow_CheckedChanged(sender As Object, e As EventArgs) Handles chkOvervShadow.CheckedChanged
        TempGraphOptions.OvervShadow = chkOvervShadow.Checked
    End Sub

    Private Sub rdbExpPieChart_CheckedChanged(sender As Object, e As EventArgs) Handles rdbExpPieChart.CheckedChanged
        TempGraphOptions.ExpChartType = rdbExpPieChart.Checked
    End Sub

    ''' <summary>
    ''' As with the print-orientation pair, both chart-type buttons store whether Pie is checked:
    ''' True means pie chart, False column chart.
    ''' </summary>
    Private Sub rdbExpColChart_CheckedChanged(sender As Object, e As EventArgs) Handles rdbExpColChart.CheckedChanged
        TempGraphOptions.ExpChartType = rdbExpPieChart.Checked
    End Sub

    Private Sub chkExpShowValue_CheckedChanged(sender As Object, e As EventArgs) Handles chkExpShowValue.CheckedChanged
        TempGraphOptions.ExpShowValues = chkExpShowValue.Checked
    End Sub

    Private Sub chkExpShadow_CheckedChanged(sender As Object, e As EventArgs) Handles chkExpShadow.CheckedChanged
        TempGraphOptions.ExpShadow = chkExpShadow.Checked
    End Sub

    Private Sub btnExpBackgr_Click(sender As Object, e As EventArgs) Handles btnExpBackgr.Click
        cldEvalOptions.Color = TempGraphOptions.ExpBackgroundCol
        If cldEvalOptions.ShowDialog() = DialogResult.OK Then
            TempGraphOptions.ExpBackgroundCol = cldEvalOptions.Color
            lblExpBackgrValue.BackColor = cldEvalOptions.Color
        End If
    End Sub

    Private Sub lblExpBackgrValue_DoubleClick(sender As Object, e As EventArgs) Handles lblExpBackgrValue.DoubleClick
        btnExpBackgr_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Finds the first selected grid row and lets the user recolour the category colour shown in
    ''' that row. intDistrIdx runs alongside the row index and wraps to 0 after the last colour,
    ''' matching how Show_CategColors assigns colours to rows. With three colours (upper bound 2)
    ''' and row 4 selected, the index goes 0,1,2,0,1, so colour 1 is edited. With no rows or no
    ''' selected row, nothing happens.
    ''' </summary>
    Private Sub btnExpColCateg_Click(sender As Object, e As EventArgs) Handles btnExpColCateg.Click
        Dim intSelCell As Integer = 0           ' Row-Nummer der selektierten Tabellenzelle
        Dim intDistrIdx As Integer = 0          ' Liste der Farben- und Kategorien-Index

        If dgvExpColCateg.RowCount > 0 Then
            ' Ermitteln, welche Zelle der Tabelle ausgewählt bzw. markiert wurde
            For intSelCell = 0 To dgvExpColCateg.RowCount - 1
                If dgvExpColCateg.Rows(intSelCell).Selected = True Then
                    ' Auswahl von Farben getroffen. Farbe der Kategorie auswählen, dann Farben 
                    ' für Kategorie in Option-Variable übertragen
                    cldEvalOptions.Color = TempGraphOptions.ExpDistrColors(intDistrIdx)
                    ' The dialog result is not checked here, so the colour held by the dialog is
                    ' written back and the grid rebuilt whichever button closes it.
                    cldEvalOptions.ShowDialog()
                    TempGraphOptions.ExpDistrColors(intDistrIdx) = cldEvalOptions.Color
                    ' Rebuilding rebinds the grid to a new table so the first column shows the new
                    ' colour. The next line selects the edited row again afterwards.
                    Show_CategColors(TempTableCategColorsExp, dgvExpColCateg, TempGraphOptions.ExpDistrColors)
                    dgvExpColCateg.Rows(intSelCell).Selected = True
                    ' Only the first selected row is handled.
                    Exit For
                End If
                If intDistrIdx < UBound(TempGraphOptions.ExpDistrColors) Then
                    intDistrIdx = intDistrIdx + 1
                Else
                    intDistrIdx = 0
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the grid opens the colour dialog for the selected row, the same as the
    ''' button.
    ''' </summary>
    Private Sub dgvExpColCateg_DoubleClick(sender As Object, e As EventArgs) Handles dgvExpColCateg.DoubleClick
        btnExpColCateg_Click(sender, e)
    End Sub

    Private Sub btnDevBackgr_Click(sender As Object, e As EventArgs) Handles btnDevBackgr.Click
        cldEvalOptions.Color = TempGraphOptions.DevBackgroundCol
        If cldEvalOptions.ShowDialog() = DialogResult.OK Then
            TempGraphOptions.DevBackgroundCol = cldEvalOptions.Color
            lblDevBackgrValue.BackColor = cldEvalOptions.Color
        End If
    End Sub

    Private Sub lblDevBackgrValue_DoubleClick(sender As Object, e As EventArgs) Handles lblDevBackgrValue.DoubleClick
        btnDevBackgr_Click(sender, e)
    End Sub

    Private Sub chkDevGridLines_CheckedChanged(sender As Object, e As EventArgs) Handles chkDevGridLines.CheckedChanged
        TempGraphOptions.DevGridLines = chkDevGridLines.Checked
    End Sub

    ''' <summary>
    ''' Uses the same row-to-colour mapping as btnExpColCateg_Click, applied to the development grid
    ''' and DevDistrColors. For example, two colours and row 3 selected give indices 0,1,0,1, so
    ''' colour 1 is edited.
    ''' </summary>
    Private Sub btnDevColCateg_Click(sender As Object, e As EventArgs) Handles btnDevColCateg.Click
        Dim intSelCell As Integer = 0           ' Row-Nummer der selektierten Tabellenzelle
        Dim intDistrIdx As Integer = 0          ' Liste der Farben- und Kategorien-Index

        If dgvDevColCateg.RowCount > 0 Then
            For intSelCell = 0 To dgvDevColCateg.RowCount - 1
                If dgvDevColCateg.Rows(intSelCell).Selected = True Then
                    ' Auwahl von Farben getroffen. Farbe der Kategorie auswählen, dann Farben 
                    ' für Kategorie in Option-Variable übertragen
                    cldEvalOptions.Color = TempGraphOptions.DevDistrColors(intDistrIdx)
                    cldEvalOptions.ShowDialog()
                    TempGraphOptions.DevDistrColors(intDistrIdx) = cldEvalOptions.Color
                    Show_CategColors(TempTableCategColorsDev, dgvDevColCateg, TempGraphOptions.DevDistrColors)
                    dgvDevColCateg.Rows(intSelCell).Selected = True
                    Exit For
                End If
                If intDistrIdx < UBound(TempGraphOptions.DevDistrColors) Then
                    intDistrIdx = intDistrIdx + 1
                Else
                    intDistrIdx = 0
                End If
            Next
        End If
    End Sub

    Private Sub dgvDevColCateg_DoubleClick(sender As Object, e As EventArgs) Handles dgvDevColCateg.DoubleClick
        btnDevColCateg_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Sets all captions by MainOptions.Language. "Deutsch" gets German texts; "English" and every
    ''' other value, including "Espanol", get the English ones. The caption of btnOK is not touched
    ''' here.
    ''' </summary>
    Private Sub SetLanguageEvalOptions()
        Select Case MainOptions.Language
            Case "Deutsch"
                ' Formular Evaluierungsoptionen:
                Me.Text = "Optionen..."
                ' Reitertitel:
                tabGeneral.Text = "Allgemein"
                tabOverview.Text = "Übersichten"
                tabIncExp.Text = "Einnahmen/Ausgaben"
                tabDevelopment.Text = "Entwicklung"
                ' Reiter "Allgemein":
                chkGenLinkTimeFrame.Text = "Zeitfenster für die Anzeige mit Tabelle verlinken..."
                chkGenLinkData.Text = "Daten der Anzeige mit Tabelle verlinken..."
                grpGenPrinting.Text = "Drucken"
                rdbGenPrintPortr.Text = "Hochformat"
                rdbGenPrintLandsc.Text = "Querformat"
                ' Reiter "Übersichten":
                lblOvervBackgr.Text = "Hintergrund"
                lblOvervColumn.Text = "Sӓulen"
                lblOvervIncome.Text = "(Einnahmen)"
                lblOvervExpFix.Text = "(Fixe Ausgaben)"
                lblOvervExpVar.Text = "(Variable Ausgaben)"
                lblOvervProfit.Text = "(Übersch. / Fehlbetr.)"
                chkOvervShowValues.Text = "Werte anzeigen"
                chkOvervShadow.Text = "Schatten"
                ' Reiter "Einnahmen/Ausgaben":
                lblExpBackgr.Text = "Hintergrund"
                lblExpColCateg.Text = "Sӓulenfarben"
                rdbExpPieChart.Text = "Tortendiagramm"
                rdbExpColChart.Text = "Sӓulendiagramm"
                chkExpShadow.Text = "Schatten"
                chkExpShowValue.Text = "Werte anzeigen"
                ' Reiter Entwicklung:
                lblDevBackgr.Text = "Hintergrund"
                lblDevColCateg.Text = "Linienfarben"
                chkDevGridLines.Text = "Gitternetzlinien"
                ' Schaltflächen
                btnCancel.Text = "Abbrechen"
            Case "English"
                Me.Text = "Options..."
                ' Reitertitel:
                tabGeneral.Text = "General"
                tabOverview.Text = "Overviews"
                tabIncExp.Text = "Income/Expenses"
                tabDevelopment.Text = "Development"
                ' Reiter "Allgemein":
                chkGenLinkTimeFrame.Text = "Link Timeframe of Graphic with Table..."
                chkGenLinkData.Text = "Link Data of Graphic with Table..."
                grpGenPrinting.Text = "Printing"
                rdbGenPrintPortr.Text = "Portrait"
                rdbGenPrintLandsc.Text = "Landscape"
                ' Reiter "Übersichten":
                lblOvervBackgr.Text = "Background"
                lblOvervColumn.Text = "Columns"
                lblOvervIncome.Text = "(Income)"
                lblOvervExpFix.Text = "(Fixed Expenses)"
                lblOvervExpVar.Text = "(Variable Expenses)"
                lblOvervProfit.Text = "(Profit / Loss)"
                chkOvervShowValues.Text = "Show Values"
                chkOvervShadow.Text = "Shadow"
                ' Reiter "Einnahmen/Ausgaben":
                lblExpBackgr.Text = "Background"
                lblExpColCateg.Text = "Column Colors"
                rdbExpPieChart.Text = "Pie Chart"
                rdbExpColChart.Text = "Column Chart"
                chkExpShadow.Text = "Shadow"
                chkExpShowValue.Text = "Show Values"
                ' Reiter Entwicklung:
                lblDevBackgr.Text = "Background"
                lblDevColCateg.Text = "Trace Colors"
                chkDevGridLines.Text = "Show Gridlines"
                btnCancel.Text = "Cancel"
            Case Else
                Me.Text = "Options..."
                ' Reitertitel:
                tabGeneral.Text = "General"
                tabOverview.Text = "Overviews"
                tabIncExp.Text = "Income/Expenses"
                tabDevelopment.Text = "Development"
                ' Reiter "Allgemein":
                chkGenLinkTimeFrame.Text = "Link Timeframe of Graphic with Table..."
                chkGenLinkData.Text = "Link Data of Graphic with Table..."
                grpGenPrinting.Text = "Printing"
                rdbGenPrintPortr.Text = "Portrait"
                rdbGenPrintLandsc.Text = "Landscape"
                ' Reiter "Übersichten":
                lblOvervBackgr.Text = "Background"
                lblOvervColumn.Text = "Columns"
                lblOvervIncome.Text = "(Income)"
                lblOvervExpFix.Text = "(Fixed Expenses)"
                lblOvervExpVar.Text = "(Variable Expenses)"
                lblOvervProfit.Text = "(Profit / Loss)"
                chkOvervShowValues.Text = "Show Values"
                chkOvervShadow.Text = "Shadow"
                ' Reiter "Einnahmen/Ausgaben":
                lblExpBackgr.Text = "Background"
                lblExpColCateg.Text = "Column Colors"
                rdbExpPieChart.Text = "Pie Chart"
                rdbExpColChart.Text = "Column Chart"
                chkExpShadow.Text = "Shadow"
                chkExpShowValue.Text = "Show Values"
                ' Reiter Entwicklung:
                lblDevBackgr.Text = "Background"
                lblDevColCateg.Text = "Trace Colors"
                chkDevGridLines.Text = "Show Gridlines"
                btnCancel.Text = "Cancel"
        End Select
    End Sub

    ''' <summary>
    ''' Copies every option field from OptionSource into OptionTarget, which is ByRef so the
    ''' caller's variable receives the values. Both colour arrays are re-dimensioned to the source's
    ''' upper bound and filled element by element. The target thus ends with its own arrays of equal
    ''' size rather than the source's, which keeps colour edits in the working copy away from
    ''' GraphicOptions until OK.
    ''' </summary>
    Private Sub Swap_GraphicOptions(ByRef OptionTarget As GraphicOpt, OptionSource As GraphicOpt)
        OptionTarget.LinkTimeFrame = OptionSource.LinkTimeFrame
        OptionTarget.LinkGraphToTable = OptionSource.LinkGraphToTable
        OptionTarget.PrintPortrait = OptionSource.PrintPortrait
        OptionTarget.OvervShowValues = OptionSource.OvervShowValues
        OptionTarget.OvervShadow = OptionSource.OvervShadow
        OptionTarget.OvervBackgroundCol = OptionSource.OvervBackgroundCol
        OptionTarget.OvervColumnCol_1 = OptionSource.OvervColumnCol_1
        OptionTarget.OvervColumnCol_2 = OptionSource.OvervColumnCol_2
        OptionTarget.OvervColumnCol_3 = OptionSource.OvervColumnCol_3
        OptionTarget.OvervColumnCol_4 = OptionSource.OvervColumnCol_4

        OptionTarget.ExpShowValues = OptionSource.ExpShowValues
        OptionTarget.ExpShadow = OptionSource.ExpShadow
        OptionTarget.ExpBackgroundCol = OptionSource.ExpBackgroundCol
        OptionTarget.ExpChartType = OptionSource.ExpChartType
        ' The upper bound is taken from the source: a source bound of 7 gives a target of 8
        ' colours, indices 0 to 7.
        ReDim OptionTarget.ExpDistrColors(UBound(OptionSource.ExpDistrColors))
        Dim i As Integer
        For i = 0 To UBound(OptionSource.ExpDistrColors)
            OptionTarget.ExpDistrColors(i) = OptionSource.ExpDistrColors(i)
        Next

        OptionTarget.DevBackgroundCol = OptionSource.DevBackgroundCol
        ReDim OptionTarget.DevDistrColors(UBound(OptionSource.DevDistrColors))
        For i = 0 To UBound(OptionSource.DevDistrColors)
            OptionTarget.DevDistrColors(i) = OptionSource.DevDistrColors(i)
        Next
        OptionTarget.DevGridLines = OptionSource.DevGridLines
    End Sub

    ''' <summary>
    ''' Compares the working copy with GraphicOptions field by field. It returns True at the first
    ''' difference, and False when every checked field matches.
    ''' </summary>
    Private Function ChangeTrue_EvalOpt() As Boolean
        Dim i As Integer

        ' Starts as False, so a run through every check without finding a difference returns
        ' False.
        ChangeTrue_EvalOpt = False
        ' - LinkTimeFrame
        If TempGraphOptions.LinkTimeFrame <> GraphicOptions.LinkTimeFrame Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - LinkGraphToTable
        If TempGraphOptions.LinkGraphToTable <> GraphicOptions.LinkGraphToTable Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - PrintPortrait
        If TempGraphOptions.PrintPortrait <> GraphicOptions.PrintPortrait Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - OvervShowValues
        If TempGraphOptions.OvervShowValues <> GraphicOptions.OvervShowValues Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - OvervShadow
        If TempGraphOptions.OvervShadow <> GraphicOptions.OvervShadow Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - OvervBackgorundCol
        If TempGraphOptions.OvervBackgroundCol <> GraphicOptions.OvervBackgroundCol Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - OvervColumnCol_1
        If TempGraphOptions.OvervColumnCol_1 <> GraphicOptions.OvervColumnCol_1 Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - OvervColumnCol_2
        If TempGraphOptions.OvervColumnCol_2 <> GraphicOptions.OvervColumnCol_2 Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - OvervColumnCol_3
        If TempGraphOptions.OvervColumnCol_3 <> GraphicOptions.OvervColumnCol_3 Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - OvervColumnCol_4
        If TempGraphOptions.OvervColumnCol_4 <> GraphicOptions.OvervColumnCol_4 Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - ExpShowValues
        If TempGraphOptions.ExpShowValues <> GraphicOptions.ExpShowValues Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - ExpShadow
        If TempGraphOptions.ExpShadow <> GraphicOptions.ExpShadow Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - ExpBackgroundCol
        If TempGraphOptions.ExpBackgroundCol <> GraphicOptions.ExpBackgroundCol Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - ExpChartType
        If TempGraphOptions.ExpChartType <> GraphicOptions.ExpChartType Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - ExpDistrColors
        If IsNothing(TempGraphOptions.ExpDistrColors) = False And _
                IsNothing(GraphicOptions.ExpDistrColors) = False Then
            ' Colour arrays count as changed only when both exist, have the same upper bound and
            ' differ at some index; arrays of different length, or a missing array, are treated as
            ' unchanged. Swap_GraphicOptions gives the copy the same bound and this form never
            ' resizes the arrays, so the lengths match in normal use.
            If UBound(TempGraphOptions.ExpDistrColors) = UBound(GraphicOptions.ExpDistrColors) Then
                For i = 0 To UBound(GraphicOptions.ExpDistrColors)
                    If TempGraphOptions.ExpDistrColors(i) <> GraphicOptions.ExpDistrColors(i) Then
                        ChangeTrue_EvalOpt = True
                        Exit Function
                    End If
                Next
            End If
        End If
        ' - DevBackgroundCol
        If TempGraphOptions.DevBackgroundCol <> GraphicOptions.DevBackgroundCol Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - DevGridLines
        If TempGraphOptions.DevGridLines <> GraphicOptions.DevGridLines Then
            ChangeTrue_EvalOpt = True
            Exit Function
        End If
        ' - DevDistrColors
        If IsNothing(TempGraphOptions.DevDistrColors) = False And _
                IsNothing(GraphicOptions.DevDistrColors) = False Then
            ' Same rule for the development colours: checked only when both arrays exist and share
            ' an upper bound.
            If UBound(TempGraphOptions.DevDistrColors) = UBound(GraphicOptions.DevDistrColors) Then
                For i = 0 To UBound(GraphicOptions.DevDistrColors)
                    If TempGraphOptions.DevDistrColors(i) <> GraphicOptions.DevDistrColors(i) Then
                        ChangeTrue_EvalOpt = True
                        Exit Function
                    End If
                Next
            End If
        End If

    End Function


    ''' <summary>
    ''' Builds a new four-column table (a blank swatch column plus the income, fixed-expense and
    ''' variable-expense category names) and binds it to the given grid. The names come from
    ''' Gruppiere_Kategorien_Prozent over TableIncome, TableExpFix and TableExpVar for the StartDate
    ''' to EndDate range of FormEvaluation. The table is ByRef, so the caller's field holds the
    ''' bound table afterwards.
    ''' </summary>
    Private Sub Show_CategColors(ByRef TableCategColors As DataTable, ByRef CategColorGridView As DataGridView, _
                              CategColors() As Color)
        Dim MaxIdx As Integer = -1
        Dim RowCount As Integer
        Dim GrpNames1(0) As String
        Dim GrpNames2(0) As String
        Dim GrpNames3(0) As String
        Dim GrpValues1(0) As Single
        Dim GrpValues2(0) As Single
        Dim GrpValues3(0) As Single
        Dim NewDataRow As DataRow = Nothing

        ' Headers depend on the language: German for "Deutsch", English for any other value.
        TableCategColors = New DataTable
        Select Case MainOptions.Language
            Case "Deutsch"
                TableCategColors.Columns.Add("Farbe")
                TableCategColors.Columns.Add("Einnahmen")
                TableCategColors.Columns.Add("Fixe Ausg.")
                TableCategColors.Columns.Add("Var. Ausg.")
            Case "English"
                TableCategColors.Columns.Add("Color")
                TableCategColors.Columns.Add("Income")
                TableCategColors.Columns.Add("Fix Exp.")
                TableCategColors.Columns.Add("Var. Exp.")
            Case Else
                TableCategColors.Columns.Add("Color")
                TableCategColors.Columns.Add("Income")
                TableCategColors.Columns.Add("Fix Exp.")
                TableCategColors.Columns.Add("Var. Exp.")
        End Select

        ' Only the name arrays are used below; the value arrays stay unread in this method.
        Gruppiere_Kategorien_Prozent(TableIncome, GrpNames1, GrpValues1, FormEvaluation.StartDate, _
                                     FormEvaluation.EndDate, False)
        Gruppiere_Kategorien_Prozent(TableExpFix, GrpNames2, GrpValues2, FormEvaluation.StartDate, _
                                     FormEvaluation.EndDate, False)
        Gruppiere_Kategorien_Prozent(TableExpVar, GrpNames3, GrpValues3, FormEvaluation.StartDate, _
                                     FormEvaluation.EndDate, False)
        ' Row count follows the longest of the three name lists. Name bounds of 2, 4 and 0 give
        ' MaxIdx 4, so five rows, with the income column blank in rows 3 and 4 and the variable
        ' column blank in rows 1 to 4.
        MaxIdx = Math.Max(UBound(GrpNames1), UBound(GrpNames2))
        MaxIdx = Math.Max(MaxIdx, (UBound(GrpNames3)))
        If IsNothing(TableCategColors) = False And MaxIdx > -1 Then
            For RowCount = 0 To MaxIdx
                NewDataRow = TableCategColors.NewRow
                ' The first column carries no text; it only shows a colour through the cell style
                ' set further down.
                NewDataRow(0) = ""
                If RowCount <= UBound(GrpNames1) Then
                    NewDataRow(1) = CStr(GrpNames1(RowCount))
                Else
                    NewDataRow(1) = ""
                End If
                If RowCount <= UBound(GrpNames2) Then
                    NewDataRow(2) = CStr(GrpNames2(RowCount))
                Else
                    NewDataRow(2) = ""
                End If
                If RowCount <= UBound(GrpNames3) Then
                    NewDataRow(3) = CStr(GrpNames3(RowCount))
                Else
                    NewDataRow(3) = ""
                End If
                TableCategColors.Rows.Add(NewDataRow)
            Next
            If TableCategColors.Columns.Count > 0 Then
                ' Binding the new table replaces whatever the grid showed before, which is why the
                ' colour handlers select their row again afterwards.
                CategColorGridView.DataSource = TableCategColors
                ' Setzen der Spaltenbreite
                CategColorGridView.Columns(0).Width = 60
                CategColorGridView.Columns(1).Width = 80
                CategColorGridView.Columns(2).Width = 80
                CategColorGridView.Columns(3).Width = 80
                ' Löschen der Sortierfunktion
                CategColorGridView.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
                CategColorGridView.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
                CategColorGridView.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
                CategColorGridView.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable

                ' Einfärben der Tabellenzellen entsprechend der hinterlegten Farben
                Dim ColorIdx As Integer = 0
                ' The colour of row n is CategColors(n mod count): the index wraps to 0 after the
                ' last element, so with three colours five rows get indices 0,1,2,0,1. The colour
                ' click handlers compute the same index when a row is edited.
                For RowCount = 0 To (CategColorGridView.RowCount - 1)
                    CategColorGridView(0, RowCount).Style.BackColor = CategColors(ColorIdx)
                    If ColorIdx < UBound(CategColors) Then
                        ColorIdx = ColorIdx + 1
                    Else
                        ColorIdx = 0
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' When MainOptions.FullVersion is set, enables the printing group and every control on the
    ''' income/expense and development tabs; otherwise it disables the same set. Controls not
    ''' listed, such as those on the overview tab, keep their state. Disabled controls still show
    ''' the values loaded from the working copy.
    ''' </summary>
    Private Sub Set_VersionEvalOptions()
        If MainOptions.FullVersion Then
            ' Vollversion
            grpGenPrinting.Enabled = True         ' 1.4.04 Gruppe Drucken
            lblExpBackgr.Enabled = True           ' 1.4 Evaluierung: Einnahmen/Ausgaben
            lblExpBackgrValue.Enabled = True
            btnExpBackgr.Enabled = True
            lblExpColCateg.Enabled = True
            btnExpColCateg.Enabled = True
            dgvExpColCateg.Enabled = True
            rdbExpColChart.Enabled = True
            rdbExpPieChart.Enabled = True
            chkExpShadow.Enabled = True
            chkExpShowValue.Enabled = True
            lblDevBackgr.Enabled = True
            lblDevBackgrValue.Enabled = True
            btnDevBackgr.Enabled = True
            lblDevColCateg.Enabled = True
            btnDevColCateg.Enabled = True
            dgvDevColCateg.Enabled = True
            chkDevGridLines.Enabled = True
        Else
            ' Grundversion
            grpGenPrinting.Enabled = False        ' 1.4.04 Gruppe Drucken
            lblExpBackgr.Enabled = False          ' 1.4 Evaluierung: Einnahmen/Ausgaben
            lblExpBackgrValue.Enabled = False
            btnExpBackgr.Enabled = False
            lblExpColCateg.Enabled = False
            btnExpColCateg.Enabled = False
            dgvExpColCateg.Enabled = False
            rdbExpColChart.Enabled = False
            rdbExpPieChart.Enabled = False
            chkExpShadow.Enabled = False
            chkExpShowValue.Enabled = False
            lblDevBackgr.Enabled = False
            lblDevBackgrValue.Enabled = False
            btnDevBackgr.Enabled = False
            lblDevColCateg.Enabled = False
            btnDevColCateg.Enabled = False
            dgvDevColCateg.Enabled = False
            chkDevGridLines.Enabled = False
        End If

    End Sub

End Class
