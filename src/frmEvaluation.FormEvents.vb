' Runs the evaluation window's lifecycle and switches it between its overview and distribution
' views. On load it copies the date range and period choice from FormMain, disables FormMain's
' three evaluation buttons, and opens the view named by EvalName by calling that view's click
' handler. Closing turns the main buttons back on and clears the shared FormEvaluation reference.
' EvalName holds the current view, and the Overview and Expenses handlers redraw only when it
' changes. Resizing, clicking the form and changing tabs lead back into SetFormSizeEval and
' Draw_Chart, and moving the window past the screen's working area sets the shared PaintNew flag.
Partial Public Class frmEvaluation
    Inherits System.Windows.Forms.Form

    Public Property StartDate As Date
    Public Property EndDate As Date
    ''' <summary>
    ''' The values compared in this file are "Overview", "Expenses" and "Development". Any other
    ''' value opens no view on load.
    ''' </summary>
    Public Property EvalName As String
    ''' <summary>
    ''' "tabIncome", "tabExpFix" and "tabExpVar" pick the matching distribution radio button. Load
    ''' replaces any other value, including Nothing or an empty string, with "tabIncome".
    ''' </summary>
    Public Property TableName As String
    Public Property NewStart As Boolean

    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub frmEvaluation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Form Auswertung und Diagramme
        Me.Cursor = Cursors.WaitCursor
        PaintNew = True
        ' Set before the view handlers run, so code reached through them can find this form.
        ' FormClosed sets it back to Nothing.
        FormEvaluation = Me

        StartDate = FormMain.StartDate
        EndDate = FormMain.EndDate

        SetLanguageEvaluation()

        ' These stay disabled for as long as this form is open. FormClosed enables all three
        ' again.
        FormMain.btnOverView.Enabled = False
        FormMain.btnExpenses.Enabled = False
        FormMain.btnDevelopment.Enabled = False

        tabMenuEvaluation.SelectedTab = tabView

        ' EvalName already equals the called handler's own name, so that handler's changed-view
        ' check fails. It only sets visibility and button styles and does not call Draw_Chart. For
        ' "Expenses" without the full version it shows the advert dialog instead.
        If EvalName = "Overview" Then
            Call btnOverview_Click(sender, e)

        ElseIf EvalName = "Expenses" Then
            Call btnExpenses_Click(sender, e)

        ElseIf EvalName = "Development" Then
            Call btnDevelopment_Click(sender, e)
        End If

        lblOvervIncCurr.Text = MainOptions.DefCurr.Name
        lblOvervExpFixCurr.Text = MainOptions.DefCurr.Name
        lblOvervExpVarCurr.Text = MainOptions.DefCurr.Name
        lblOvervProfitCurr.Text = MainOptions.DefCurr.Name

        cmbEvalPeriod.SelectedIndex = FormMain.cmbEvalPeriod.SelectedIndex
        rdbOvervTotalOverv.Checked = True

        ' Places the distribution group at the overview group's position, so the view handlers
        ' switch between the two just by toggling Visible.
        grpDistribution.Top = grpOverview.Top

        ' The select button starts with its disabled image and SelectAll set to True. It is
        ' enabled only when the form was opened for "Development".
        If EvalName = "Development" Then
            btnDistrSelect.Enabled = True
        Else
            btnDistrSelect.Enabled = False
        End If

        ' Button für Auswahl alle / keine
        btnDistrSelect.BackgroundImage = My.Resources.select_all_disabled
        SelectAll = True

        ' For example, TableName "tabExpVar" checks rdbDistrExpVar, while an unset or unknown name
        ' falls to the Else branch.
        If TableName = "tabIncome" Then
            rdbDistrIncome.Checked = True
        ElseIf TableName = "tabExpFix" Then
            rdbDistrExpFix.Checked = True
        ElseIf TableName = "tabExpVar" Then
            rdbDistrExpVar.Checked = True
        Else
            TableName = "tabIncome" ' Falls kein Wert zugewiesen wurde
            rdbDistrIncome.Checked = True
        End If

        lblShowValue.Text = ""
        lblShowValue.Visible = False

        PrintLineSpacingNormalRel = 1.3F
        PrintLineSpacingNormalRel_Bold = 1.3F

        Set_FullVersionEval()

        Me.Cursor = Cursors.Default
    End Sub

    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub frmEvaluation_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Form Evaluation
        FormMain.btnOverView.Enabled = True
        FormMain.btnExpenses.Enabled = True
        FormMain.btnDevelopment.Enabled = True
        ' Cleared so the shared reference no longer points at a form that has closed.
        FormEvaluation = Nothing
    End Sub

    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub frmEvaluation_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Formgröße ändern
        Call SetFormSizeEval()
        ' Resize fires again for every size change while the border is dragged, so both calls run
        ' each time.
        Call Draw_Chart()
    End Sub

    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub frmEvaluation_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' Chart zeichnen
        lblShowValue.Text = ""              ' Value anzeige ausblenden
        ' Clicking the form background hides any shown value and redraws the chart.
        lblShowValue.Visible = False
        Call Draw_Chart()
    End Sub

    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub frmEvaluation_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
        ' Wenn Form aus Hauptfenster heraus gezogen wird, Grafik löschen
        If Me.Left < My.Computer.Screen.WorkingArea.Left Then
            ' Each edge is tested against the working area in turn. For example, Left = -10 with a
            ' working area starting at 0 sets PaintNew. Nothing here resets the flag when the
            ' window moves back inside.
            PaintNew = True
        ElseIf Me.Right > My.Computer.Screen.WorkingArea.Right Then
            PaintNew = True
        ElseIf Me.Top < My.Computer.Screen.WorkingArea.Top Then
            PaintNew = True
        ElseIf Me.Bottom > My.Computer.Screen.WorkingArea.Bottom Then
            PaintNew = True
        End If
    End Sub

    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub tabMenuEvaluation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMenuEvaluation.SelectedIndexChanged
        ' Formgröße ändern
        Call SetFormSizeEval()
    End Sub

    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Form Evaluation schließen
        Me.Close()

    End Sub

    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub btnOverview_Click(sender As Object, e As EventArgs) Handles btnOverview.Click
        ' Group Übersicht sichtbar machen
        lblShowValue.Text = ""
        lblShowValue.Visible = False
        grpOverview.Visible = True
        grpDistribution.Visible = False
        btnDistrSelect.Visible = False

        ' Only the caption differs per language. Case Else reuses the English caption for any
        ' language setting not listed.
        Select Case MainOptions.Language
            Case "Deutsch"
                Select_Button(btnOverview, {btnExpenses, btnDevelopment}, "Auswertung...Übersicht", BtnSizeBig40, BtnSizeSmall40)
            Case "English"
                Select_Button(btnOverview, {btnExpenses, btnDevelopment}, "Evaluation...Overview", BtnSizeBig40, BtnSizeSmall40)
            Case "Espanol"
                Select_Button(btnOverview, {btnExpenses, btnDevelopment}, "Evaluación...Vista general", BtnSizeBig40, BtnSizeSmall40)
            Case Else
                Select_Button(btnOverview, {btnExpenses, btnDevelopment}, "Evaluation...Overview", BtnSizeBig40, BtnSizeSmall40)
        End Select

        ' The chart is redrawn only on an actual change of view, so a second click on the same
        ' button only restyles the buttons.
        If EvalName <> "Overview" Then
            EvalName = "Overview"
            Call Draw_Chart()
        End If

    End Sub

    ' ---------------------------------------------------------------------------------------------------------------------
    Private Sub btnExpenses_Click(sender As Object, e As EventArgs) Handles btnExpenses.Click
        ' Group Ausgaben sichtbar machen
        Dim frmAdvert As New frmAdvertiseFullVers

        lblShowValue.Text = ""
        lblShowValue.Visible = False

        ' Without the full version the view is not switched at all. The advert dialog is shown
        ' modally, and once it closes both this form and FormMain rerun their full-version setup.
        If MainOptions.FullVersion = False Then
            frmAdvert.FunctionName = "Expenses"
            frmAdvert.ShowDialog()
            Call Set_FullVersionEval()
            Call FormMain.Set_FullVersionMain()
        Else
            grpOverview.Visible = False
            grpDistribution.Visible = True
            btnDistrSelect.Visible = False

            Select Case MainOptions.Language
                Case "Deutsch"
                    Select_Button(btnExpenses, {btnOverview, btnDevelopment}, "Auswertung...Verteilung", BtnSizeBig40, BtnSizeSmall40)
                Case "English"
                    Select_Button(btnExpenses, {btnOverview, btnDevelopment}, "Evaluation...Distribution", BtnSizeBig40, BtnSizeSmall40)
                Case "Espanol"
                    Select_Button(btnExpenses, {btnOverview, btnDevelopment}, "Evaluación...Distribución", BtnSizeBig40, BtnSizeSmall40)
                Case Else
                    Select_Button(btnExpenses, {btnOverview, btnDevelopment}, "Evaluation...Distribution", BtnSizeBig40, BtnSizeSmall40)
            End Select


            ' Unlike the overview, this view refreshes the legend before drawing, and it does so
            ' only when EvalName actually changes.
            If EvalName <> "Expenses" Then
                EvalName = "Expenses"
                Call ShowLegendEvaluation()
                Draw_Chart()
            End If
        End If
    End Sub

End Class
