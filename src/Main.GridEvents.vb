' Handles the main form's grid and label events for the reward-points list, the income and expense
' tables and their totals. Reward rows in dgvRewPoints are tied back to TableRewPoints by
' comparing three grid cells with table columns 0, 2 and 3 rather than by row position. The
' balance box, the edit dialog and the link column all use that lookup, and edits write into the
' table, call Show_Table_RewardPoints and enable the save button. Text changes in the per-table
' amount labels cascade into the sum labels, whose own changes call Update_ProfitOverview. The
' carry-over context menu is set from the selected row's stored interval when it opens, and each
' interval item writes its code back through Change_CarryOverInterval.
Imports System.ComponentModel

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the selected grid row in TableRewPoints and fills the summary label and the balance
    ''' box from it. Grid columns 0, 1 and 2 are matched against table items 0, 2 and 3, and the
    ''' first match wins, so two entries with equal name, balance and link always resolve to the
    ''' earlier table row. With no selection or no table both controls are cleared; with a selection
    ''' but no match they keep their previous text.
    ''' </summary>
    Private Sub dgvRewPoints_SelectionChanged(sender As Object, e As EventArgs) Handles dgvRewPoints.SelectionChanged
        'Diese Prozedur zeigt die Kurzbeschreibung und die Bilanz des gewählten 
        'Rewards an.

        Dim idxToShow As Integer = -1
        Dim idxTable As Integer = 0

        If dgvRewPoints.SelectedRows.Count > 0 And Not IsNothing(TableRewPoints) Then
            For idxTable = 0 To TableRewPoints.Rows.Count - 1
                If dgvRewPoints(0, dgvRewPoints.SelectedRows(0).Index).Value = TableRewPoints.Rows(idxTable).Item(0) And
                                dgvRewPoints(1, dgvRewPoints.SelectedRows(0).Index).Value = TableRewPoints.Rows(idxTable).Item(2) And
                                dgvRewPoints(2, dgvRewPoints.SelectedRows(0).Index).Value = TableRewPoints.Rows(idxTable).Item(3) Then
                    idxToShow = idxTable
                    Exit For
                End If
            Next idxTable

            If idxToShow > -1 Then
                ' Item(1) holds the date shown as existing since; any language other than the
                ' three listed gets the German wording, the same as the Deutsch case.
                Select Case MainOptions.Language
                    Case "Deutsch"
                        lblRewSummary.Text = "Besteht seit " & TableRewPoints.Rows(idxToShow).Item(1)
                    Case "English"
                        lblRewSummary.Text = "Existing since " & TableRewPoints.Rows(idxToShow).Item(1)
                    Case "Espanol"
                        lblRewSummary.Text = "Existe desde " & TableRewPoints.Rows(idxToShow).Item(1)
                    Case Else
                        lblRewSummary.Text = "Besteht seit " & TableRewPoints.Rows(idxToShow).Item(1)
                End Select
                ' Notes in Item(4) are appended in parentheses only when non-empty, e.g. a date
                ' plus the note "card" gives "Existing since <date>  (card)".
                If TableRewPoints.Rows(idxToShow).Item(4) <> "" Then
                    lblRewSummary.Text = lblRewSummary.Text + "  (" & TableRewPoints.Rows(idxToShow).Item(4) & ")"
                End If
                ' Writing the balance into the box raises its TextChanged handler, so the value
                ' passes through Kontr_TextBox_Zahl like typed input.
                txtRewBalance.Text = TableRewPoints.Rows(idxToShow).Item(2)
            End If
        Else
            lblRewSummary.Text = ""
            txtRewBalance.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Commits a typed balance to the selected reward when Enter is pressed; every other key is
    ''' passed through untouched.
    ''' </summary>
    Private Sub txtRewBalance_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRewBalance.KeyPress
        Dim idxRow As Integer = -1
        Dim idxTable As Integer = -1
        Dim idx As Integer = 0

        'Falls Enter gedrückt wird, muss der Saldo übernommen werden und Listenansicht
        'aktualisiert werden.
        If e.KeyChar = Chr(13) Then     '=Enter
            ' Width ratios are column width divided by grid width, e.g. a 150-pixel name column in
            ' a 500-pixel grid stores 0.3; the sort column and direction are stored with them.
            ' This runs only when the grid has exactly three columns, before any refresh below.
            If dgvRewPoints.ColumnCount = 3 Then
                MainOptions.ColWidthRewName = dgvRewPoints.Columns(0).Width / dgvRewPoints.Size.Width
                MainOptions.ColWidthRewBalance = dgvRewPoints.Columns(1).Width / dgvRewPoints.Size.Width
                MainOptions.ColWidthRewLink = dgvRewPoints.Columns(2).Width / dgvRewPoints.Size.Width
                MainOptions.SortRewColumn = dgvRewPoints.SortedColumn.Index
                MainOptions.SortRewDirection = dgvRewPoints.SortOrder
            End If

            If txtRewBalance.Text <> "" Then
                ' AndAlso binds looser than And, so CSng runs only after IsNumeric succeeds. A
                ' zero or non-numeric entry is not written to the table, yet the box is still
                ' cleared and the save button still enabled below, because those steps depend only
                ' on the text being non-empty.
                If IsNumeric(txtRewBalance.Text) AndAlso CSng(txtRewBalance.Text) <> 0 And dgvRewPoints.SelectedRows.Count > 0 And Not IsNothing(TableRewPoints) Then

                    idxRow = dgvRewPoints.SelectedRows(0).Index

                    If idxRow > -1 Then
                        For idx = 0 To TableRewPoints.Rows.Count - 1
                            ' Same three-cell lookup as in the selection handler: grid columns 0,
                            ' 1 and 2 against table items 0, 2 and 3.
                            If dgvRewPoints(0, idxRow).Value = TableRewPoints.Rows(idx).Item(0) And
                                dgvRewPoints(1, idxRow).Value = TableRewPoints.Rows(idx).Item(2) And
                                dgvRewPoints(2, idxRow).Value = TableRewPoints.Rows(idx).Item(3) Then
                                idxTable = idx
                                Exit For
                            End If
                        Next idx

                        If idxTable > -1 Then
                            MainOptions.ColWidthRewName = dgvRewPoints.Columns(0).Width / dgvRewPoints.Width
                            MainOptions.ColWidthRewBalance = dgvRewPoints.Columns(1).Width / dgvRewPoints.Width
                            MainOptions.ColWidthRewLink = dgvRewPoints.Columns(2).Width / dgvRewPoints.Width
                            ' The new balance replaces Item(2) as a Single; the grid is then
                            ' refilled through Show_Table_RewardPoints and the row at the old
                            ' index position is selected again.
                            TableRewPoints.Rows(idxTable).Item(2) = CSng(txtRewBalance.Text)
                            Show_Table_RewardPoints()
                            dgvRewPoints.Rows(idxRow).Selected = True
                        End If
                    End If
                End If
                ' Clearing the box raises TextChanged once more; focus is returned so the next
                ' balance can be typed straight away.
                txtRewBalance.Text = ""
                txtRewBalance.Focus()

                btnSave.Enabled = True
                btnSave.BackgroundImage = My.Resources.save
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the current text and caret position to Kontr_TextBox_Zahl and writes whatever the two
    ''' variables then hold back into the box, so that routine decides the final content and caret
    ''' placement.
    ''' </summary>
    Private Sub txtRewBalance_TextChanged(sender As Object, e As EventArgs) Handles txtRewBalance.TextChanged
        Dim selStart As Integer = txtRewBalance.SelectionStart
        Dim txtText As String = txtRewBalance.Text

        Kontr_TextBox_Zahl(txtText, selStart)

        txtRewBalance.Text = txtText
        txtRewBalance.SelectionStart = selStart
    End Sub

    ''' <summary>
    ''' Selecting all text on click lets a newly typed balance replace the shown one instead of
    ''' being inserted into it.
    ''' </summary>
    Private Sub txtRewBalance_Click(sender As Object, e As EventArgs) Handles txtRewBalance.Click
        txtRewBalance.SelectAll()
    End Sub

    ''' <summary>
    ''' Opens frmOptRewPointEdit for the selected reward and writes name, link and notes back if any
    ''' of them changed. The dialog's result value is not checked; a change is detected only by
    ''' comparing its three properties with the table row afterwards.
    ''' </summary>
    Private Sub dgvRewPoints_DoubleClick(sender As Object, e As EventArgs) Handles dgvRewPoints.DoubleClick
        'Das Eigenschaftsfenster des gedoppelklickten Rewards soll geöffnet werden.
        Dim frmProp As New frmOptRewPointEdit
        Dim idxRow As Integer = -1
        Dim idxTable As Integer = -1
        Dim idx As Integer
        Dim idx2 As Integer

        ' Same capture of width ratios and sort state as on Enter in the balance box.
        If dgvRewPoints.ColumnCount = 3 Then
            MainOptions.ColWidthRewName = dgvRewPoints.Columns(0).Width / dgvRewPoints.Size.Width
            MainOptions.ColWidthRewBalance = dgvRewPoints.Columns(1).Width / dgvRewPoints.Size.Width
            MainOptions.ColWidthRewLink = dgvRewPoints.Columns(2).Width / dgvRewPoints.Size.Width
            MainOptions.SortRewColumn = dgvRewPoints.SortedColumn.Index
            MainOptions.SortRewDirection = dgvRewPoints.SortOrder
        End If

        If dgvRewPoints.RowCount > 0 And Not IsNothing(TableRewPoints) Then
            If TableRewPoints.Rows.Count > 0 Then
                ' Only the first selected grid row is used; its position is kept in idxRow for
                ' reselection, and its table row is found with the three-cell match.
                For idx = 0 To dgvRewPoints.RowCount - 1
                    If dgvRewPoints.Rows(idx).Selected = True Then
                        idxRow = idx
                        For idx2 = 0 To TableRewPoints.Rows.Count - 1
                            If dgvRewPoints(0, idx).Value = TableRewPoints.Rows(idx2).Item(0) And
                                dgvRewPoints(1, idx).Value = TableRewPoints.Rows(idx2).Item(2) And
                                dgvRewPoints(2, idx).Value = TableRewPoints.Rows(idx2).Item(3) Then
                                idxTable = idx2
                                Exit For
                            End If
                        Next idx2
                        Exit For
                    End If
                Next idx

                If idxTable > -1 Then
                    frmProp.ItemName = TableRewPoints.Rows(idxTable).Item(0)
                    frmProp.ItemLink = TableRewPoints.Rows(idxTable).Item(3)
                    frmProp.ItemNotes = TableRewPoints.Rows(idxTable).Item(4)
                    frmProp.ShowDialog()

                    If frmProp.ItemName <> TableRewPoints.Rows(idxTable).Item(0) Or
                        frmProp.ItemLink <> TableRewPoints.Rows(idxTable).Item(3) Or
                        frmProp.ItemNotes <> TableRewPoints.Rows(idxTable).Item(4) Then

                        TableRewPoints.Rows(idxTable).Item(0) = frmProp.ItemName
                        ' Any edit resets Item(1), the existing-since date, to today, not only an
                        ' edit of the name.
                        TableRewPoints.Rows(idxTable).Item(1) = Date.Today
                        TableRewPoints.Rows(idxTable).Item(3) = frmProp.ItemLink
                        TableRewPoints.Rows(idxTable).Item(4) = frmProp.ItemNotes
                        Show_Table_RewardPoints()

                        ' Every row is deselected after the refresh so that only the row at the
                        ' old position ends up selected.
                        For idx = 0 To dgvRewPoints.RowCount - 1
                            dgvRewPoints.Rows(idx).Selected = False
                        Next idx
                        dgvRewPoints.Rows(idxRow).Selected = True

                        btnSave.Enabled = True
                        btnSave.BackgroundImage = My.Resources.save
                    End If
                End If
            End If
        End If
        ' The dialog is disposed on every path, including when no row or table entry was found and
        ' it was never shown.
        frmProp.Dispose()
    End Sub

    ''' <summary>
    ''' Shows a hand cursor over the link area: below the header, at or above the bottom of the last
    ''' row, and right of the first two columns. For example, a 23-pixel header with four 22-pixel
    ''' rows gives a bottom edge of 111, and columns of 150 and 100 pixels start the link area at x
    ''' = 250. With no rows the cursor is left as it was.
    ''' </summary>
    Private Sub dgvRewPoints_MouseMove(sender As Object, e As MouseEventArgs) Handles dgvRewPoints.MouseMove
        Dim dgvHeight As Single = 0
        Dim idx As Integer = 0

        If dgvRewPoints.RowCount > 0 Then
            dgvHeight = dgvRewPoints.ColumnHeadersHeight
            For idx = 0 To dgvRewPoints.RowCount - 1
                dgvHeight = dgvHeight + dgvRewPoints.Rows(idx).Height
            Next idx
            If e.Y > dgvRewPoints.ColumnHeadersHeight And e.Y <= dgvHeight And e.X >= dgvRewPoints.Columns(0).Width + dgvRewPoints.Columns(1).Width Then
                dgvRewPoints.Cursor = Cursors.Hand
            Else
                dgvRewPoints.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' On a left click inside the same link area as the mouse-move test, every selected row with a
    ''' non-empty link in column 2 is opened.
    ''' </summary>
    Private Sub dgvRewPoints_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvRewPoints.MouseDown
        Dim dgvHeight As Single = 0
        Dim idx As Integer = 0

        ' Mono's grid does not show a header cell's menu itself.
        If e.Button = MouseButtons.Right And dgvRewPoints.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.ColumnHeader Then cmnContextHeader.Show(dgvRewPoints, e.Location)
        If dgvRewPoints.Rows.Count > 0 Then
            If e.Button = MouseButtons.Left Then
                For idx = 0 To dgvRewPoints.Rows.Count - 1
                    ' This sum leaves out the header height, which is added back in the comparison
                    ' below; the bottom edge is tested with < here and with <= in the mouse-move
                    ' handler.
                    dgvHeight = dgvHeight + dgvRewPoints.Rows(idx).Height
                Next
                ' GridView_RightClick is called on every left button press in a non-empty grid,
                ' before the link-area test.
                Call GridView_RightClick(dgvRewPoints, e)
                If e.Y > dgvRewPoints.ColumnHeadersHeight And e.Y < dgvRewPoints.ColumnHeadersHeight + dgvHeight And e.X >= dgvRewPoints.Columns(0).Width + dgvRewPoints.Columns(1).Width Then
                    For idx = 0 To dgvRewPoints.Rows.Count - 1
                        If dgvRewPoints.Rows(idx).Selected = True And CStr(dgvRewPoints(2, idx).Value) <> "" Then
                            Try
                                ' The link is passed to Open_Link, so it opens with whatever
                                ' the system associates with it. Any failure is shown in a message
                                ' box instead of stopping the handler.
                                Open_Link(CStr(dgvRewPoints(2, idx).Value))
                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, MsgTitle)
                            End Try
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' On a right click the grid first goes through GridView_RightClick, then gets the header menu
    ''' if a column header was hit; the Opening handler below cancels the row menu while this header
    ''' menu is visible.
    ''' </summary>
    Private Sub dgvIncome_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvIncome.MouseDown
        If e.Button = MouseButtons.Right Then
            Call GridView_RightClick(dgvIncome, e)
            If dgvIncome.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.ColumnHeader Then cmnContextHeader.Show(dgvIncome, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Same right-click handling as for the income grid.
    ''' </summary>
    Private Sub dgvExpFix_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvExpFix.MouseDown
        If e.Button = MouseButtons.Right Then
            Call GridView_RightClick(dgvExpFix, e)
            If dgvExpFix.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.ColumnHeader Then cmnContextHeader.Show(dgvExpFix, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' Same right-click handling as for the income grid.
    ''' </summary>
    Private Sub dgvExpVar_MouseDown(sender As Object, e As MouseEventArgs) Handles dgvExpVar.MouseDown
        If e.Button = MouseButtons.Right Then
            Call GridView_RightClick(dgvExpVar, e)
            If dgvExpVar.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.ColumnHeader Then cmnContextHeader.Show(dgvExpVar, e.Location)
        End If
    End Sub

    ''' <summary>
    ''' A change in either sum label recalculates the profit overview, so it follows the cascade
    ''' from the per-table labels below.
    ''' </summary>
    Private Sub lblSumIncAmount_TextChanged(sender As Object, e As EventArgs) Handles lblSumIncAmount.TextChanged
        Call Update_ProfitOverview()
    End Sub
    Private Sub lblSumExpAmount_TextChanged(sender As Object, e As EventArgs) Handles lblSumExpAmount.TextChanged
        Call Update_ProfitOverview()
    End Sub

    ''' <summary>
    ''' Mirrors the income table total into the sum label. An error text in either language becomes
    ''' the error text of the current language, an empty total becomes "0.00", and otherwise the
    ''' text is parsed with CSng and formatted to two decimals, e.g. "12.5" becomes "12.50" with a
    ''' point as decimal separator.
    ''' </summary>
    Private Sub lblTabIncAmount_TextChanged(sender As Object, e As EventArgs) Handles lblTabIncAmount.TextChanged
        If lblTabIncAmount.Text <> "Error" And lblTabIncAmount.Text <> "Fehler" Then
            If lblTabIncAmount.Text <> "" Then
                lblSumIncAmount.Text = Format(CSng(lblTabIncAmount.Text), "0.00")
            Else
                lblSumIncAmount.Text = "0.00"
            End If
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    lblSumIncAmount.Text = "Fehler"
                Case "English"
                    lblSumIncAmount.Text = "Error"
                Case "Espanol"
                    lblSumIncAmount.Text = "Error"
                Case Else
                    lblSumIncAmount.Text = "Error"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The expense sum is fixed plus variable, e.g. 100 and 25.5 give "125.50". Either label
    ''' holding an error text yields the error text, and either being empty yields an empty sum,
    ''' whereas an empty income total shows "0.00".
    ''' </summary>
    Private Sub lblTabExpFixAmount_TextChanged(sender As Object, e As EventArgs) Handles lblTabExpFixAmount.TextChanged
        If lblTabExpFixAmount.Text <> "Error" And lblTabExpFixAmount.Text <> "Fehler" And lblTabExpVarAmount.Text <> "Error" And lblTabExpVarAmount.Text <> "Fehler" Then
            If lblTabExpFixAmount.Text <> "" And lblTabExpVarAmount.Text <> "" Then
                lblSumExpAmount.Text = Format(CSng(lblTabExpFixAmount.Text) + CSng(lblTabExpVarAmount.Text), "0.00")
            Else
                lblSumExpAmount.Text = ""
            End If
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    lblSumExpAmount.Text = "Fehler"
                Case "English"
                    lblSumExpAmount.Text = "Error"
                Case "Espanol"
                    lblSumExpAmount.Text = "Error"
                Case Else
                    lblSumExpAmount.Text = "Error"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Identical to the fixed-expense handler, so a change in either expense label recomputes the
    ''' same sum.
    ''' </summary>
    Private Sub lblTabExpVarAmount_TextChanged(sender As Object, e As EventArgs) Handles lblTabExpVarAmount.TextChanged
        If lblTabExpFixAmount.Text <> "Error" And lblTabExpFixAmount.Text <> "Fehler" And lblTabExpVarAmount.Text <> "Error" And lblTabExpVarAmount.Text <> "Fehler" Then
            If lblTabExpFixAmount.Text <> "" And lblTabExpVarAmount.Text <> "" Then
                lblSumExpAmount.Text = Format(CSng(lblTabExpFixAmount.Text) + CSng(lblTabExpVarAmount.Text), "0.00")
            Else
                lblSumExpAmount.Text = ""
            End If
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    lblSumExpAmount.Text = "Fehler"
                Case "English"
                    lblSumExpAmount.Text = "Error"
                Case "Espanol"
                    lblSumExpAmount.Text = "Error"
                Case Else
                    lblSumExpAmount.Text = "Error"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets the check marks of the carry-over context menu to match the selected row's stored
    ''' interval before the menu opens.
    ''' </summary>
    Private Sub cmnContextIncExpFix_Opening(sender As Object, e As CancelEventArgs) Handles cmnContextIncExpFix.Opening
        'Die Checked-Eingeschaft des Contextmenüs der Einnahmen-, Ausgaben-(Fix) Tabelle
        'muss an den Eintrag in der DGV angepasst werden.
        Dim idxSelRow As Integer = -1
        Dim idx As Integer = 0

        ' A right click on a column header has opened the header menu (the grids' MouseDown).
        If cmnContextHeader.Visible Then e.Cancel = True : Exit Sub

        'Damit kein Ausgangspunkt vorgegeben ist, werden zunächst alle Optionsfelder
        'unchecked gemacht.
        cmnWeekly.Checked = False
        cmnBiWeekly.Checked = False
        cmnMonthly.Checked = False
        cmnQuarterly.Checked = False
        cmnSemiAnnual.Checked = False
        cmnAnnually.Checked = False
        cmnUserDefined.Checked = False
        cmnNotCarryOver.Checked = False

        'Feststellen, ob Einnahmen- oder Ausgaben-(Fix) Tabelle
        If tabTableMain.SelectedIndex = 0 Then      'Einnahmen-Tabelle
            ' SelIdx_CarryOverTable gives an index into the carry-over table, and any value
            ' outside 0 to Rows.Count - 1 counts as not carried over. The code in Item(5) is
            ' translated and compared with the captions in order; the first equal caption is
            ' checked, and a code matching none of the six checks cmnUserDefined.
            idxSelRow = SelIdx_CarryOverTable(dgvIncome, TableCarryOverIncome)
            If idxSelRow > -1 And idxSelRow <= TableCarryOverIncome.Rows.Count - 1 Then
                'Interval des gewählten Eintrags feststellen
                If cmnWeekly.Text = TranslateIntervalCarryOver(CStr(TableCarryOverIncome.Rows(idxSelRow).Item(5))) Then
                    'Beim entsprechenden Eintrag das Optionsfeld checked machen
                    cmnWeekly.Checked = True
                    cmnWeekly.Select()
                ElseIf cmnBiWeekly.Text = TranslateIntervalCarryOver(CStr(TableCarryOverIncome.Rows(idxSelRow).Item(5))) Then
                    cmnBiWeekly.Checked = True
                    cmnBiWeekly.Select()
                ElseIf cmnMonthly.Text = TranslateIntervalCarryOver(CStr(TableCarryOverIncome.Rows(idxSelRow).Item(5))) Then
                    cmnMonthly.Checked = True
                    cmnMonthly.Select()
                ElseIf cmnQuarterly.Text = TranslateIntervalCarryOver(CStr(TableCarryOverIncome.Rows(idxSelRow).Item(5))) Then
                    cmnQuarterly.Checked = True
                    cmnQuarterly.Select()
                ElseIf cmnSemiAnnual.Text = TranslateIntervalCarryOver(CStr(TableCarryOverIncome.Rows(idxSelRow).Item(5))) Then
                    cmnSemiAnnual.Checked = True
                    cmnSemiAnnual.Select()
                ElseIf cmnAnnually.Text = TranslateIntervalCarryOver(CStr(TableCarryOverIncome.Rows(idxSelRow).Item(5))) Then
                    cmnAnnually.Checked = True
                    cmnAnnually.Select()
                Else
                    cmnUserDefined.Checked = True
                    cmnUserDefined.Select()
                End If
            Else
                cmnNotCarryOver.Checked = True
                cmnNotCarryOver.Select()
            End If
        Else                        'Ausgaben-(Fix) Tabelle
            ' Every tab other than index 0 lands here, so the fixed-expense table is used for any
            ' other selected tab; the matching is the same as for income.
            idxSelRow = SelIdx_CarryOverTable(dgvExpFix, TableCarryOverExpFix)
            If idxSelRow > -1 And idxSelRow <= TableCarryOverExpFix.Rows.Count - 1 Then
                'Interval des gewählten Eintrags feststellen
                If cmnWeekly.Text = TranslateIntervalCarryOver(CStr(TableCarryOverExpFix.Rows(idxSelRow).Item(5))) Then
                    'Beim entsprechenden Eintrag das Optionsfeld checked machen
                    cmnWeekly.Checked = True
                    cmnWeekly.Select()
                ElseIf cmnBiWeekly.Text = TranslateIntervalCarryOver(CStr(TableCarryOverExpFix.Rows(idxSelRow).Item(5))) Then
                    cmnBiWeekly.Checked = True
                    cmnBiWeekly.Select()
                ElseIf cmnMonthly.Text = TranslateIntervalCarryOver(CStr(TableCarryOverExpFix.Rows(idxSelRow).Item(5))) Then
                    cmnMonthly.Checked = True
                    cmnMonthly.Select()
                ElseIf cmnQuarterly.Text = TranslateIntervalCarryOver(CStr(TableCarryOverExpFix.Rows(idxSelRow).Item(5))) Then
                    cmnQuarterly.Checked = True
                    cmnQuarterly.Select()
                ElseIf cmnSemiAnnual.Text = TranslateIntervalCarryOver(CStr(TableCarryOverExpFix.Rows(idxSelRow).Item(5))) Then
                    cmnSemiAnnual.Checked = True
                    cmnSemiAnnual.Select()
                ElseIf cmnAnnually.Text = TranslateIntervalCarryOver(CStr(TableCarryOverExpFix.Rows(idxSelRow).Item(5))) Then
                    cmnAnnually.Checked = True
                    cmnAnnually.Select()
                Else
                    cmnUserDefined.Checked = True
                    cmnUserDefined.Select()
                End If
            Else
                cmnNotCarryOver.Checked = True
                cmnNotCarryOver.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the code "1_w" to the selected carry-over row of the income or fixed-expense table,
    ''' chosen by the selected tab as in the Opening handler. The index from SelIdx_CarryOverTable
    ''' is passed on without a range check.
    ''' </summary>
    Private Sub cmnWeekly_Click(sender As Object, e As EventArgs) Handles cmnWeekly.Click
        Dim idxSelRow As Integer = -1

        If tabTableMain.SelectedIndex = 0 Then      'Einnahmen-Tabelle
            idxSelRow = SelIdx_CarryOverTable(dgvIncome, TableCarryOverIncome)
            Call Change_CarryOverInterval(TableCarryOverIncome, dgvIncome, idxSelRow, "1_w")
        Else                                        'Ausgaben-(Fix) Tabelle
            idxSelRow = SelIdx_CarryOverTable(dgvExpFix, TableCarryOverExpFix)
            Call Change_CarryOverInterval(TableCarryOverExpFix, dgvExpFix, idxSelRow, "1_w")
        End If
    End Sub

    ''' <summary>
    ''' Same as the weekly item, with the code "2_w".
    ''' </summary>
    Private Sub cmnBiWeekly_Click(sender As Object, e As EventArgs) Handles cmnBiWeekly.Click
        Dim idxSelRow As Integer = -1

        If tabTableMain.SelectedIndex = 0 Then      'Einnahmen-Tabelle
            idxSelRow = SelIdx_CarryOverTable(dgvIncome, TableCarryOverIncome)
            Call Change_CarryOverInterval(TableCarryOverIncome, dgvIncome, idxSelRow, "2_w")
        Else                                        'Ausgaben-(Fix) Tabelle
            idxSelRow = SelIdx_CarryOverTable(dgvExpFix, TableCarryOverExpFix)
            Call Change_CarryOverInterval(TableCarryOverExpFix, dgvExpFix, idxSelRow, "2_w")
        End If
    End Sub

    ''' <summary>
    ''' Same as the weekly item, with the code "1_m".
    ''' </summary>
    Private Sub cmnMonthly_Click(sender As Object, e As EventArgs) Handles cmnMonthly.Click
        Dim idxSelRow As Integer = -1

        If tabTableMain.SelectedIndex = 0 Then      'Einnahmen-Tabelle
            idxSelRow = SelIdx_CarryOverTable(dgvIncome, TableCarryOverIncome)
            Call Change_CarryOverInterval(TableCarryOverIncome, dgvIncome, idxSelRow, "1_m")
        Else                                        'Ausgaben-(Fix) Tabelle
            idxSelRow = SelIdx_CarryOverTable(dgvExpFix, TableCarryOverExpFix)
            Call Change_CarryOverInterval(TableCarryOverExpFix, dgvExpFix, idxSelRow, "1_m")
        End If

    End Sub

    ''' <summary>
    ''' Same as the weekly item, with the code "3_m".
    ''' </summary>
    Private Sub cmnQuarterly_Click(sender As Object, e As EventArgs) Handles cmnQuarterly.Click
        Dim idxSelRow As Integer = -1

        If tabTableMain.SelectedIndex = 0 Then      'Einnahmen-Tabelle
            idxSelRow = SelIdx_CarryOverTable(dgvIncome, TableCarryOverIncome)
            Call Change_CarryOverInterval(TableCarryOverIncome, dgvIncome, idxSelRow, "3_m")
        Else                                        'Ausgaben-(Fix) Tabelle
            idxSelRow = SelIdx_CarryOverTable(dgvExpFix, TableCarryOverExpFix)
            Call Change_CarryOverInterval(TableCarryOverExpFix, dgvExpFix, idxSelRow, "3_m")
        End If
    End Sub

    ''' <summary>
    ''' Same as the weekly item, with the code "6_m".
    ''' </summary>
    Private Sub cmnSemiAnnual_Click(sender As Object, e As EventArgs) Handles cmnSemiAnnual.Click
        Dim idxSelRow As Integer = -1

        If tabTableMain.SelectedIndex = 0 Then      'Einnahmen-Tabelle
            idxSelRow = SelIdx_CarryOverTable(dgvIncome, TableCarryOverIncome)
            Call Change_CarryOverInterval(TableCarryOverIncome, dgvIncome, idxSelRow, "6_m")
        Else                                        'Ausgaben-(Fix) Tabelle
            idxSelRow = SelIdx_CarryOverTable(dgvExpFix, TableCarryOverExpFix)
            Call Change_CarryOverInterval(TableCarryOverExpFix, dgvExpFix, idxSelRow, "6_m")
        End If
    End Sub
End Class
