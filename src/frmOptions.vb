''' <summary>
''' Lets the user edit working copies of the program options, of the income, fixed-expense and
''' variable-expense category arrays, and of the reward-points table. At load, Swap_Options,
''' Swap_Categ and Swap_Table fill the Temp fields from the shared values, and every control handler
''' then changes only those copies. btnOK_Click checks the password and the fixed exchange rate,
''' asks ChangeTrue whether anything differs and, on Yes, runs the copy routines the other way.
''' Cancel, or a No answer, copies nothing back. Each category's SubCateg list and its parallel
''' DefVal list end in a "break" entry, and IndexCateg records which category the subcategory list
''' shows.
''' </summary>
Public Class frmOptions

    ''' <summary>
    ''' Six tooltips, indices 0 to 5, created in SetLanguageOptions. Each is bound to one icon
    ''' button (category edit, delete, up, down, reward edit, delete) with text in the form's
    ''' language.
    ''' </summary>
    Private ttpButtons() As ToolTip

    ''' <summary>
    ''' Working copy of MainOptions. The General, Currency and Reward tab handlers write here, and
    ''' ChangeTrue compares it field by field with MainOptions before Swap_Options copies it back on
    ''' a confirmed save.
    ''' </summary>
    Private TempOptions As Opt

    ''' <summary>
    ''' Working copies of the three category arrays, filled by Swap_Categ at load. Nothing means
    ''' that type has no categories yet, and AddCateg, Delete_Categ and the display routines test
    ''' for that before calling UBound.
    ''' </summary>
    Private TempCategInc As Categ()
    Private TempCategExpFix As Categ()
    Private TempCategExpVar As Categ()

    ''' <summary>
    ''' Editable copy of TableRewPoints. btnRewAdd_Click writes its columns in the order name, date,
    ''' balance, link, notes, and every other reward routine reads them by those positions.
    ''' </summary>
    Private TempTableRewPoints As DataTable
    ''' <summary>
    ''' Display table rebuilt by Show_RewPointTable and bound to dgvRewPointAcc. Its rows are copied
    ''' from TempTableRewPoints in the same order, which btnRewEdit_Click uses to turn a table row
    ''' index into a grid row index.
    ''' </summary>
    Private TempTableRewPointsView As DataTable

    ''' <summary>
    ''' Index, in the checked type's Temp array, of the category whose subcategories lstSubCateg
    ''' shows; it starts at 0. It changes only when lstCateg gets a real selection. So after a click
    ''' in the subcategory list clears lstCateg, it still names the parent category, which the
    ''' subcategory add, edit, delete and move paths need.
    ''' </summary>
    Private IndexCateg As Integer

    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Loop counter for filling the currency list.
        Dim i As Integer = 0

        ' Die Kategorien und Optionen werden beim "öffnen" von Optionen in temporäre Felder kopiert, um auch bei "Cancel" sämtliche Änderungen rückgängig machen zu können.
        ' Erst wenn man mit dem Button "OK" bestätigt, werden die temporären Daten wieder zurück in die "richtigen" Variabel kopiert.

        Call SetLanguageOptions()

        ' Swap_Options and Swap_Categ take the target first, so these calls copy the shared values
        ' into the Temp fields. SetLanguageOptions, called just before, reads MainOptions.Language
        ' and not the copy.
        Call Swap_Options(TempOptions, MainOptions)

        ' Each call rebuilds the Temp array from the shared array with newly created subcategory
        ' and DefVal arrays. Changes made in this form therefore stay out of CategInc, CategExpFix
        ' and CategExpVar until btnOK_Click copies them back.
        Call Swap_Categ(TempCategInc, CategInc)
        Call Swap_Categ(TempCategExpFix, CategExpFix)
        Call Swap_Categ(TempCategExpVar, CategExpVar)

        ' --------- Category Management ------------
        rdbCategInc.Checked = True

        ' These disabled states are only a starting point. Show_Categ below selects the first
        ' category whenever the list has items, and lstCateg_SelectedIndexChanged then enables
        ' Edit, Delete, Up, Down and Sort again.
        btnCategEdit.Enabled = False
        btnCategEdit.BackgroundImage = My.Resources.edit_disabled
        btnCategDelete.Enabled = False
        btnCategDelete.BackgroundImage = My.Resources.delete_disabled

        btnCategUp.Enabled = False
        btnCategUp.BackgroundImage = My.Resources.up_small_221
        btnCategDown.Enabled = False
        btnCategDown.BackgroundImage = My.Resources.down_small_221
        btnCategSort.Enabled = False
        btnCategSort.BackgroundImage = My.Resources.abc_up_22_dis

        ' Show_Categ's selection of item 0 runs lstCateg_SelectedIndexChanged, which sets
        ' IndexCateg and lists that category's subcategories before Show_SubCateg reads it.
        Call Show_Categ()
        ' When the checked type has no categories, no category is selected, so this call is what
        ' empties the subcategory list.
        Call Show_SubCateg()

        ' ---------- General Options ----------------
        cmbGenLanguage.Items.Clear()
        ' The item texts must match the Case labels "Deutsch", "English" and "Espanol" used
        ' throughout the form, because cmbGenLanguage_SelectedIndexChanged stores the selected
        ' text unchanged in TempOptions.Language.
        cmbGenLanguage.Items.Add("Deutsch")
        cmbGenLanguage.Items.Add("English")
        cmbGenLanguage.Items.Add("Espanol")

        'cmb-Box wird auf Eintrag "Sprache" gestellt, um zu sehen, welche Sprache aktuell eingestellt ist
        cmbGenLanguage.SelectedItem = TempOptions.Language

        ' Each assignment can raise its CheckedChanged handler, which writes the same value back
        ' into TempOptions, so loading the controls leaves the copy unchanged.
        chkGenSaveColWidth.Checked = TempOptions.SaveColWidth
        chkGenSaveDefaultValues.Checked = TempOptions.SaveDefaultIncExp
        chkGenCarryOverInc.Checked = TempOptions.CarryOverInc
        chkGenCarryOverExpFix.Checked = TempOptions.CarryOverExpFix
        chkGenAnimateButtons.Checked = TempOptions.AnimateButtons

        ' chkGenPassWord_CheckedChanged enables or disables the password box to match this value.
        chkGenPassWord.Checked = TempOptions.PasswordActive
        ' Setting the password text raises txtGenPassWord_TextChanged, which empties the
        ' confirmation box and shows it when the password is not empty. That is why the
        ' confirmation is filled afterwards and hidden again only after that. Reversing these
        ' lines would leave the confirmation empty, and OK would then report a mismatch.
        txtGenPassWord.Text = TempOptions.Password
        txtGenPassWordConf.Text = TempOptions.Password
        txtGenPassWordConf.Visible = False
        lblGenPassWordConf.Visible = False

        ' -------- Currency Options ----------------
        cmbCurrCurrencies.Items.Clear()

        ' Combo items are added in the order of the Currencies array, so a combo index is also an
        ' index into Currencies. btnOK_Click and cmbCurrCurrencies_SelectedIndexChanged both rely
        ' on that.
        If IsNothing(Currencies) = False Then
            For i = 0 To UBound(Currencies)
                cmbCurrCurrencies.Items.Add(Currencies(i).Name)
            Next

            ' Selecting by name raises cmbCurrCurrencies_SelectedIndexChanged, which fills the
            ' rate label and the fixed-rate box from the matching Currencies entry.
            cmbCurrCurrencies.SelectedItem = MainOptions.DefCurr.Name
        End If


        ' Setting the radio buttons raises their handlers, which store CurrentExchRate from
        ' rdbUseCurrExchRate and redraw the currency controls for that choice.
        If TempOptions.CurrentExchRate = True Then
            rdbUseCurrExchRate.Checked = True
            rdbUseFixExchRate.Checked = False
        Else
            rdbUseCurrExchRate.Checked = False
            rdbUseFixExchRate.Checked = True
        End If

        ' Runs after the handlers above, which may have put the list rate into this box, so the
        ' box ends up showing the stored DefCurr factor instead. "0.0000" always gives four
        ' decimals: a factor of 0.68 appears as 0.6800, with the culture's decimal separator.
        txtCurFixExchRate.Text = Format(MainOptions.DefCurr.Factor, "0.0000")
        ' Shows the base currency name beside the fixed-rate input; the currency selection handler
        ' changes only this label's Enabled state, never its text.
        lblCurFixExchRateCurr.Text = MainOptions.BaseCurr.Name

        ' ------- Reward Points Options ----------------

        chkRewShowRewPointAcc.Checked = TempOptions.ShowRewardPoints  'CheckChanged Event wird anschließend ausgelöst

        ' Assigning Checked raises CheckedChanged only when the value actually changes. The
        ' handler is therefore called directly, so the reward input controls match the stored
        ' option in every case.
        Call chkRewShowRewPointAcc_CheckedChanged(sender, e)

        ' dgvRewPointAcc_SelectionChanged switches these back on once a grid row is selected.
        btnRewEdit.Enabled = False
        btnRewEdit.BackgroundImage = My.Resources.edit_disabled
        btnRewDelete.Enabled = False
        btnRewDelete.BackgroundImage = My.Resources.delete_disabled

        ' Unlike Swap_Options and Swap_Categ, this call takes the shared table first and the
        ' working copy second. btnOK_Click passes them in the reverse order, with "RewardPoints",
        ' to save.
        Call Swap_Table(TableRewPoints, TempTableRewPoints, "TempRewardPoints")

        ' Builds the localized display table from the working copy and binds it to the grid.
        Call Show_RewPointTable()


    End Sub

    ''' <summary>
    ''' Closes without running any copy routine, so nothing edited in the Temp fields reaches
    ''' MainOptions, the shared category arrays, Currencies or TableRewPoints.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        'Änderungen wurden anscheinend nicht gespeichert
        Me.Close()

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' Answer of the save prompt. It also receives the result of the exchange-rate message,
        ' which is never read.
        Dim M_Result As MsgBoxResult

        ' Password kontrollieren
        If chkGenPassWord.Checked = True Then  'Passwortschutz active
            ' A checked box with an empty password is treated like an unchecked box: protection is
            ' stored as off and the password as empty, without an error.
            If txtGenPassWord.Text = "" Then
                TempOptions.PasswordActive = False
                TempOptions.Password = ""
            Else
                TempOptions.PasswordActive = True
                ' The confirmation must match exactly. On a mismatch the user is sent back to the
                ' General tab with the password selected and the confirmation emptied, and Exit
                ' Sub keeps the form open with nothing saved. The PasswordActive value already set
                ' above changes only the working copy.
                If txtGenPassWord.Text <> txtGenPassWordConf.Text Then
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            MsgBox("Es ist ein Fehler aufgetreten. Bitte überprüfen Sie das Passwort!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)

                        Case "English"
                            MsgBox("An error was detected. Please re-enter the password!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)

                        Case "Espanol"
                            MsgBox("Se detectó un error. Favor re-introducir la contraseña!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)

                        Case Else
                            MsgBox("An error was detected. Please re-enter the password!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)
                    End Select
                    ' Focus and selection put the user back into the password box to retype it.
                    txtGenPassWord.Focus()
                    txtGenPassWord.SelectAll()
                    txtGenPassWordConf.Text = ""
                    ' Selects the page by its name "tabGeneral"; the exchange-rate error below
                    ' selects its page by position instead.
                    tabOptions.SelectedTab = tabOptions.TabPages("tabGeneral")
                    Exit Sub
                Else
                    ' Stored only after the confirmation matched.
                    TempOptions.Password = txtGenPassWord.Text
                End If
            End If
        Else
            ' Unchecking always clears the stored password, whatever is still typed in the box.
            TempOptions.PasswordActive = False
            TempOptions.Password = ""
        End If


        ' neue Währung als "DefCurr" setzen, nur wenn Währung auch in Liste ist (sonst ist keine Währung definiert / DefCurr = "")

        If cmbCurrCurrencies.SelectedIndex > -1 And cmbCurrCurrencies.SelectedIndex <= UBound(Currencies) Then
            ' The guard keeps the combo index inside Currencies. When nothing is selected, DefCurr
            ' keeps its loaded name, factor and date.
            TempOptions.DefCurr.Name = cmbCurrCurrencies.SelectedItem

            'prüfen, ob "DefCurr" = "BaseCurr", denn dann sind Differenzen = 0   
            If TempOptions.DefCurr.Name = MainOptions.BaseCurr.Name Then
                ' The default currency equals the base currency, so the factor is fixed at 1 and
                ' the date set to today, whichever radio button is checked.
                TempOptions.DefCurr.Factor = 1
                TempOptions.DefCurr.CurrencyDate = Today
            Else  'hier werden die verschiedenen Umrechnungskurse in den Hauptteil kopiert und anschließend die Bud und Table angepasst
                ' CurrentExchRate was set by the radio handlers. True takes rate and date from the
                ' Currencies entry at the combo index; False takes the number typed in
                ' txtCurFixExchRate.
                If TempOptions.CurrentExchRate = True Then 'aktueller Umrechnungskurs soll verwendet werden
                    TempOptions.DefCurr.Factor = Currencies(cmbCurrCurrencies.SelectedIndex).Factor
                    TempOptions.DefCurr.CurrencyDate = Currencies(cmbCurrCurrencies.SelectedIndex).CurrencyDate
                Else ' Umrechnung beruht auf einem festen Wert, welcher vom User eingegeben wurde
                    If IsNumeric(txtCurFixExchRate.Text) Then
                        ' CSng reads the text using the current culture's decimal separator, for
                        ' example "0,6800" under a German culture. Text that is not a number
                        ' gets the prompt below instead.
                        TempOptions.DefCurr.Factor = CSng(txtCurFixExchRate.Text)
                        ' A typed rate has no source date, so today's date is stored with it.
                        TempOptions.DefCurr.CurrencyDate = Today
                    Else
                        ' Non-numeric text, an empty box included, stops the save with this
                        ' prompt. "Espanol" has no case here and gets the English text from Case
                        ' Else.
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                M_Result = MsgBox("Bitte geben Sie einen Wert für den Umrechnungsfaktor der Wӓhrung ein!", MsgBoxStyle.DefaultButton1 + MsgBoxStyle.OkOnly, MsgTitle)
                            Case "English"
                                M_Result = MsgBox("Please enter a value for the exchange rate of the currency!", MsgBoxStyle.DefaultButton1 + MsgBoxStyle.OkOnly, MsgTitle)
                            Case Else
                                M_Result = MsgBox("Please enter a value for the exchange rate of the currency!", MsgBoxStyle.DefaultButton1 + MsgBoxStyle.OkOnly, MsgTitle)
                        End Select

                        ' SelectTab(2) picks the third page by position, so reordering the tab
                        ' pages changes which page this opens. Focus then goes to the rate box,
                        ' and Exit Sub keeps the form open.
                        tabOptions.SelectTab(2)
                        txtCurFixExchRate.Focus()
                        Exit Sub
                    End If
                End If
            End If
        End If

        'alte und neue Einstellungen vergleichen und wenn sich etwas geändert hat
        'User fragen ob er die Änderungen speichern möchte


        If ChangeTrue() = True Then
            ' The prompt appears only when ChangeTrue found a difference; with none, the form
            ' closes at the Else below without asking.
            Select Case MainOptions.Language
                Case "Deutsch"
                    M_Result = MsgBox("Mӧchten Sie die Ӓnderungen speichern?", MsgBoxStyle.YesNo, MsgTitle)
                Case "English"
                    M_Result = MsgBox("Do you want to save changes?", MsgBoxStyle.YesNo, MsgTitle)
                Case "Espanol"
                    M_Result = MsgBox("Desea salvar los cambios?", MsgBoxStyle.YesNo, MsgTitle)
                Case Else
                    M_Result = MsgBox("Do you want to save changes?", MsgBoxStyle.YesNo, MsgTitle)
            End Select

            ' Only a Yes answer copies anything back. On No the form still closes after End If, so
            ' the edits are dropped just as with Cancel.
            If M_Result = MsgBoxResult.Yes Then 'Ja Antwort speichern
                ' sichern der Einstellungen
                Call Swap_Options(MainOptions, TempOptions)
                ' The conversions read the rate from Currencies, so a fixed rate is stored there too.
                If cmbCurrCurrencies.SelectedIndex > -1 Then Currencies(cmbCurrCurrencies.SelectedIndex).Factor = MainOptions.DefCurr.Factor


                'Kategorien und Unterkategorien speichern
                Call Swap_Categ(CategInc, TempCategInc)
                ' The category arrays are copied back with the shared array as target. Swap_Categ
                ' rebuilds each target to the copy's length, so deleted categories also disappear
                ' from the shared arrays.
                Call Swap_Categ(CategExpFix, TempCategExpFix)
                Call Swap_Categ(CategExpVar, TempCategExpVar)


                'Reward Points speichern
                Call Swap_Table(TempTableRewPoints, TableRewPoints, "RewardPoints")

            End If

            ' Reached for both answers of the prompt.
            Me.Close()

        Else 'keine Änderungen gefunden
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Works only when at least one of the two name boxes has text; with both empty the click does
    ''' nothing. The checked radio button chooses which working array AddCateg extends, passed ByRef
    ''' so AddCateg can replace a Nothing array with a new one.
    ''' </summary>
    Private Sub btnCategAdd_Click(sender As Object, e As EventArgs) Handles btnCategAdd.Click


        If txtCategNew.Text <> "" Or txtSubCategNew.Text <> "" Then
            'neuen Kategoriebegriff definieren
            If rdbCategInc.Checked = True Then
                Call AddCateg(TempCategInc)
            ElseIf rdbCategExpFix.Checked = True Then
                Call AddCateg(TempCategExpFix)
            ElseIf rdbCategExpVar.Checked = True Then
                Call AddCateg(TempCategExpVar)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Clearing the subcategory selection leaves a selection in only one of the two lists, so Edit,
    ''' Delete, Move and Sort act on the clicked category.
    ''' </summary>
    Private Sub lstCateg_Click(sender As Object, e As EventArgs) Handles lstCateg.Click
        'alle Unterkategorien anzeigen
        lstSubCateg.SelectedIndex = -1 'löscht die Markierung in der Liste von Unterkategorien
        Call Show_SubCateg()


    End Sub

    ''' <summary>
    ''' Clearing the category selection makes the edit, delete, move and sort handlers, which test
    ''' lstCateg first, fall through to their subcategory branch. IndexCateg is not touched, so
    ''' those branches still know the parent category.
    ''' </summary>
    Private Sub lstSubCateg_Click(sender As Object, e As EventArgs) Handles lstSubCateg.Click
        lstCateg.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' IndexCateg follows only real selections. The -1 produced by Items.Clear or by a click in the
    ''' subcategory list leaves it unchanged.
    ''' </summary>
    Private Sub lstCateg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstCateg.SelectedIndexChanged


        If lstCateg.SelectedIndex > -1 Then 'um zu sehen welche Kategorie im Moment "Selected" ist
            IndexCateg = lstCateg.SelectedIndex
            Call Show_SubCateg()
        End If


        ' Buttons are enabled while either list has a selection. The same block is repeated in
        ' lstSubCateg_SelectedIndexChanged, and the two must stay identical.
        If lstCateg.SelectedIndex > -1 Or lstSubCateg.SelectedIndex > -1 Then
            btnCategEdit.Enabled = True
            btnCategDelete.Enabled = True

            btnCategEdit.BackgroundImage = My.Resources.edit
            btnCategDelete.BackgroundImage = My.Resources.delete

            ' Up, Down and Sort change their images together with their Enabled state.
            btnCategUp.Enabled = True
            btnCategUp.BackgroundImage = My.Resources.up_small_22
            btnCategDown.Enabled = True
            btnCategDown.BackgroundImage = My.Resources.down_small_22
            btnCategSort.Enabled = True
            btnCategSort.BackgroundImage = My.Resources.abc_up_22
        Else
            btnCategEdit.Enabled = False
            btnCategDelete.Enabled = False


            btnCategEdit.BackgroundImage = My.Resources.edit_disabled
            btnCategDelete.BackgroundImage = My.Resources.delete_disabled

            btnCategUp.Enabled = False
            btnCategUp.BackgroundImage = My.Resources.up_small_221
            btnCategDown.Enabled = False
            btnCategDown.BackgroundImage = My.Resources.down_small_221
            btnCategSort.Enabled = False
            btnCategSort.BackgroundImage = My.Resources.abc_up_22_dis
        End If


    End Sub

    ''' <summary>
    ''' Same button logic as lstCateg_SelectedIndexChanged. A subcategory selection changes nothing
    ''' else, because IndexCateg already holds its parent.
    ''' </summary>
    Private Sub lstSubCateg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSubCateg.SelectedIndexChanged


        ' hier weiß man in welche Hauptkategorie (evtl. "sinnlos")
        If lstCateg.SelectedIndex > -1 Or lstSubCateg.SelectedIndex > -1 Then
            btnCategEdit.Enabled = True
            btnCategDelete.Enabled = True

            btnCategEdit.BackgroundImage = My.Resources.edit
            btnCategDelete.BackgroundImage = My.Resources.delete

            btnCategUp.Enabled = True
            btnCategUp.BackgroundImage = My.Resources.up_small_22
            btnCategDown.Enabled = True
            btnCategDown.BackgroundImage = My.Resources.down_small_22
            btnCategSort.Enabled = True
            btnCategSort.BackgroundImage = My.Resources.abc_up_22
        Else
            btnCategEdit.Enabled = False
            btnCategDelete.Enabled = False


            btnCategEdit.BackgroundImage = My.Resources.edit_disabled
            btnCategDelete.BackgroundImage = My.Resources.delete_disabled

            btnCategUp.Enabled = False
            btnCategUp.BackgroundImage = My.Resources.up_small_221
            btnCategDown.Enabled = False
            btnCategDown.BackgroundImage = My.Resources.down_small_221
            btnCategSort.Enabled = False
            btnCategSort.BackgroundImage = My.Resources.abc_up_22_dis
        End If

    End Sub

    ''' <summary>
    ''' Switching the category type reloads both lists from the newly checked Temp array. Show_Categ
    ''' and Show_SubCateg read whichever radio button is checked, so it does not matter which of the
    ''' three handlers runs. Unlike the list handlers, these three update only Edit and Delete, not
    ''' Up, Down and Sort.
    ''' </summary>
    Private Sub rdbCategInc_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCategInc.CheckedChanged
        Call Show_Categ()
        Call Show_SubCateg()
        If lstCateg.SelectedIndex > -1 Or lstSubCateg.SelectedIndex > -1 Then
            btnCategEdit.Enabled = True
            btnCategDelete.Enabled = True

            btnCategEdit.BackgroundImage = My.Resources.edit
            btnCategDelete.BackgroundImage = My.Resources.delete
        Else
            btnCategEdit.Enabled = False
            btnCategDelete.Enabled = False


            btnCategEdit.BackgroundImage = My.Resources.edit_disabled
            btnCategDelete.BackgroundImage = My.Resources.delete_disabled
        End If
    End Sub

    ''' <summary>
    ''' Same steps for the fixed-expense type.
    ''' </summary>
    Private Sub rdbCategExpFix_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCategExpFix.CheckedChanged
        Call Show_Categ()
        Call Show_SubCateg()

        If lstCateg.SelectedIndex > -1 Or lstSubCateg.SelectedIndex > -1 Then
            btnCategEdit.Enabled = True
            btnCategDelete.Enabled = True

            btnCategEdit.BackgroundImage = My.Resources.edit
            btnCategDelete.BackgroundImage = My.Resources.delete
        Else
            btnCategEdit.Enabled = False
            btnCategDelete.Enabled = False


            btnCategEdit.BackgroundImage = My.Resources.edit_disabled
            btnCategDelete.BackgroundImage = My.Resources.delete_disabled
        End If
    End Sub

    ''' <summary>
    ''' Same steps for the variable-expense type.
    ''' </summary>
    Private Sub rdbCategExpVar_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCategExpVar.CheckedChanged
        Call Show_Categ()
        Call Show_SubCateg()

        If lstCateg.SelectedIndex > -1 Or lstSubCateg.SelectedIndex > -1 Then
            btnCategEdit.Enabled = True
            btnCategDelete.Enabled = True

            btnCategEdit.BackgroundImage = My.Resources.edit
            btnCategDelete.BackgroundImage = My.Resources.delete
        Else
            btnCategEdit.Enabled = False
            btnCategDelete.Enabled = False


            btnCategEdit.BackgroundImage = My.Resources.edit_disabled
            btnCategDelete.BackgroundImage = My.Resources.delete_disabled
        End If
    End Sub

    ''' <summary>
    ''' ChrW(Keys.Enter) is the carriage-return character that KeyPress reports for the Enter key,
    ''' so pressing Enter here acts like clicking Add.
    ''' </summary>
    Private Sub txtCategNew_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCategNew.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            Call btnCategAdd_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Passes the text, the caret position and the forbidden characters ";", "&lt;", "&gt;", ","
    ''' and tab to Kontr_TextBox_PreventChar, then writes Str_t and start back into the box.
    ''' Assigning Text resets the caret, so the saved position is restored last. The Text assignment
    ''' raises this handler once more when the text differs.
    ''' </summary>
    Private Sub txtCategNew_TextChanged(sender As Object, e As EventArgs) Handles txtCategNew.TextChanged
        'Verbotene Zeichen für Kategorienamen

        Dim start As Integer

        Dim Str_t As String

        ' Five entries, indices 0 to 4. The reward boxes below pass only the first three, so
        ' commas and tabs stay allowed there.
        Dim forbiddenChar(4) As String

        forbiddenChar(0) = ";"
        forbiddenChar(1) = "<"
        forbiddenChar(2) = ">"
        forbiddenChar(3) = ","
        forbiddenChar(4) = vbTab

        start = txtCategNew.SelectionStart

        Str_t = txtCategNew.Text

        Call Kontr_TextBox_PreventChar(Str_t, start, forbiddenChar)

        txtCategNew.Text = Str_t

        txtCategNew.SelectionStart = start
    End Sub

    ''' <summary>
    ''' Enter in the subcategory box also acts as Add. AddCateg uses txtCategNew when it has text,
    ''' and otherwise adds to the category at IndexCateg.
    ''' </summary>
    Private Sub txtSubCategNew_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSubCategNew.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            Call btnCategAdd_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Same character filter as txtCategNew_TextChanged, applied to the subcategory box.
    ''' </summary>
    Private Sub txtSubCategNew_TextChanged(sender As Object, e As EventArgs) Handles txtSubCategNew.TextChanged

        'Verbotene Zeichen für Kategorienamen
        Dim start As Integer

        Dim Str_t As String

        Dim forbiddenChar(4) As String

        forbiddenChar(0) = ";"
        forbiddenChar(1) = "<"
        forbiddenChar(2) = ">"
        forbiddenChar(3) = ","
        forbiddenChar(4) = vbTab

        start = txtSubCategNew.SelectionStart

        Str_t = txtSubCategNew.Text

        Call Kontr_TextBox_PreventChar(Str_t, start, forbiddenChar)

        txtSubCategNew.Text = Str_t

        txtSubCategNew.SelectionStart = start
    End Sub

    ''' <summary>
    ''' Renames through the modal frmMiscEditName: the selected text goes in as ItemName and is read
    ''' back after ShowDialog returns. A category selection takes priority over a subcategory
    ''' selection, and an unchanged name writes nothing.
    ''' </summary>
    Private Sub btnCategEdit_Click(sender As Object, e As EventArgs) Handles btnCategEdit.Click

        Dim frmEditCateg As frmMiscEditName = New frmMiscEditName
        Dim SelectedName As String = ""

        'prüfen welche Kategorie bzw. Untergategorie ausgewählt ist und in ItemName schreiben

        If lstCateg.SelectedIndex > -1 Then
            SelectedName = lstCateg.Items(lstCateg.SelectedIndex)

        ElseIf lstSubCateg.SelectedIndex > -1 Then
            SelectedName = lstSubCateg.Items(lstSubCateg.SelectedIndex)

        Else
            ' Neither list has a selection; the button is normally disabled then.
            Exit Sub 'sollte nicht vorkommen
        End If

        'selected Name übergeben
        frmEditCateg.ItemName = SelectedName

        'Formular anzeigen
        frmEditCateg.ShowDialog()

        'Namen bei SelectedIndex der Categ übertragen

        If SelectedName <> frmEditCateg.ItemName Then

            ' The subcategory list index equals the SubCateg array index, because Show_SubCateg
            ' lists the entries in array order up to "break".
            If rdbCategInc.Checked = True Then
                If lstCateg.SelectedIndex > -1 Then
                    Call Edit_Categ(TempCategInc, lstCateg.SelectedIndex, frmEditCateg.ItemName)
                ElseIf lstSubCateg.SelectedIndex > -1 Then
                    Call Edit_SubCateg(TempCategInc, lstSubCateg.SelectedIndex, frmEditCateg.ItemName)
                End If

            ElseIf rdbCategExpFix.Checked = True Then
                If lstCateg.SelectedIndex > -1 Then
                    Call Edit_Categ(TempCategExpFix, lstCateg.SelectedIndex, frmEditCateg.ItemName)
                ElseIf lstSubCateg.SelectedIndex > -1 Then
                    Call Edit_SubCateg(TempCategExpFix, lstSubCateg.SelectedIndex, frmEditCateg.ItemName)
                End If

            ElseIf rdbCategExpVar.Checked = True Then
                If lstCateg.SelectedIndex > -1 Then
                    Call Edit_Categ(TempCategExpVar, lstCateg.SelectedIndex, frmEditCateg.ItemName)
                ElseIf lstSubCateg.SelectedIndex > -1 Then
                    Call Edit_SubCateg(TempCategExpVar, lstSubCateg.SelectedIndex, frmEditCateg.ItemName)
                End If
            End If
        End If

        ' Disposed only after ItemName has been read.
        frmEditCateg.Dispose()

    End Sub

    ''' <summary>
    ''' Deletes from the working array of the checked type. A category selection deletes that
    ''' category with all its subcategories; otherwise the selected subcategory under IndexCateg is
    ''' deleted.
    ''' </summary>
    Private Sub btnCategDelete_Click(sender As Object, e As EventArgs) Handles btnCategDelete.Click


        ' nur zum ober- bzw. untersten Level gehen, dort löschen und wenn oberster Level gelöscht wurde, Unterstufen auch mitlöschen (abfrage, obwohl sicher?)

        If lstCateg.SelectedIndex > -1 Then
            If rdbCategInc.Checked = True Then
                Call Delete_Categ(TempCategInc)
            ElseIf rdbCategExpFix.Checked = True Then
                Call Delete_Categ(TempCategExpFix)
            ElseIf rdbCategExpVar.Checked = True Then
                Call Delete_Categ(TempCategExpVar)
            End If

        ElseIf lstSubCateg.SelectedIndex > -1 Then
            If rdbCategInc.Checked = True Then
                Call Delete_SubCateg(TempCategInc)
            ElseIf rdbCategExpFix.Checked = True Then
                Call Delete_SubCateg(TempCategExpFix)
            ElseIf rdbCategExpVar.Checked = True Then
                Call Delete_SubCateg(TempCategExpVar)
            End If
        End If

    End Sub

    ''' <summary>
    ''' SortCategAsc is Static, so it keeps its value across clicks for the life of the form
    ''' instance and starts False. The first click sorts descending and sets it True; the next sorts
    ''' ascending and sets it False again. The icon changes on each click.
    ''' </summary>
    Private Sub btnCategSort_Click(sender As Object, e As EventArgs) Handles btnCategSort.Click
        'Sortfunktion aufrufen. Bei Übergabe True = Aufsteigend; False = Absteigend
        'je nach Hauptkategorien oder Unterkästchen ausgewählt ist

        'ACHTUNG wenn dies sortiert wird, dann muss die Unterkategorie am "TopLevel" der Hauptkategorie auch benannt werden, damit ist diese Funktion
        'auch für Hauptkategorie in obersgten Level geeignet

        Static SortCategAsc As Boolean

        ' A category selection sorts whole categories. Otherwise Sort_Categ_Alphabet finds the
        ' parent from the contents of lstSubCateg.
        If lstCateg.SelectedIndex > -1 Then

            If rdbCategInc.Checked = True Then
                Call Sort_Categ_Alphabet(SortCategAsc, "Category", TempCategInc)
            ElseIf rdbCategExpFix.Checked = True Then
                Call Sort_Categ_Alphabet(SortCategAsc, "Category", TempCategExpFix)
            Else
                Call Sort_Categ_Alphabet(SortCategAsc, "Category", TempCategExpVar)
            End If
            Call Show_Categ()
            Call Show_SubCateg()
            ' After reordering, the first category is selected, so IndexCateg and the subcategory
            ' list refer to whatever category now sits at position 0.
            lstCateg.SelectedIndex = 0
        ElseIf lstSubCateg.SelectedIndex > -1 Then

            If rdbCategInc.Checked = True Then
                Call Sort_Categ_Alphabet(SortCategAsc, "SubCategory", TempCategInc)
            ElseIf rdbCategExpFix.Checked = True Then
                Call Sort_Categ_Alphabet(SortCategAsc, "SubCategory", TempCategExpFix)
            Else
                Call Sort_Categ_Alphabet(SortCategAsc, "SubCategory", TempCategExpVar)
            End If
            Call Show_SubCateg()
            ' The first subcategory is selected and lstCateg stays cleared, so the next click
            ' sorts subcategories again.
            lstSubCateg.SelectedIndex = 0

        End If


        If SortCategAsc Then
            btnCategSort.BackgroundImage = My.Resources.abc_up_22
            SortCategAsc = False
        Else
            btnCategSort.BackgroundImage = My.Resources.abc_down_22
            SortCategAsc = True
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected category or subcategory one place up in the working array of the checked
    ''' type. MoveCateg checks the bounds and reselects the moved entry.
    ''' </summary>
    Private Sub btnCategUp_Click(sender As Object, e As EventArgs) Handles btnCategUp.Click

        If lstCateg.SelectedIndex > -1 Then
            If rdbCategInc.Checked = True Then
                Call MoveCateg(TempCategInc, "Category", True)
            ElseIf rdbCategExpFix.Checked = True Then
                Call MoveCateg(TempCategExpFix, "Category", True)
            Else
                Call MoveCateg(TempCategExpVar, "Category", True)
            End If
        ElseIf lstSubCateg.SelectedIndex > -1 Then
            If rdbCategInc.Checked = True Then
                Call MoveCateg(TempCategInc, "SubCategory", True)
            ElseIf rdbCategExpFix.Checked = True Then
                Call MoveCateg(TempCategExpFix, "SubCategory", True)
            Else
                Call MoveCateg(TempCategExpVar, "SubCategory", True)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Same as btnCategUp_Click, one place down.
    ''' </summary>
    Private Sub btnCategDown_Click(sender As Object, e As EventArgs) Handles btnCategDown.Click
        If lstCateg.SelectedIndex > -1 Then
            If rdbCategInc.Checked = True Then
                Call MoveCateg(TempCategInc, "Category", False)
            ElseIf rdbCategExpFix.Checked = True Then
                Call MoveCateg(TempCategExpFix, "Category", False)
            Else
                Call MoveCateg(TempCategExpVar, "Category", False)
            End If
        ElseIf lstSubCateg.SelectedIndex > -1 Then
            If rdbCategInc.Checked = True Then
                Call MoveCateg(TempCategInc, "SubCategory", False)
            ElseIf rdbCategExpFix.Checked = True Then
                Call MoveCateg(TempCategExpFix, "SubCategory", False)
            Else
                Call MoveCateg(TempCategExpVar, "SubCategory", False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the working copy changes. This form's own texts come from MainOptions.Language, so they
    ''' switch language only after the choice is saved and the form is opened again.
    ''' </summary>
    Private Sub cmbGenLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGenLanguage.SelectedIndexChanged

        TempOptions.Language = cmbGenLanguage.SelectedItem

    End Sub

    Private Sub chkGenSaveColWidth_CheckedChanged(sender As Object, e As EventArgs) Handles chkGenSaveColWidth.CheckedChanged
        TempOptions.SaveColWidth = chkGenSaveColWidth.Checked
    End Sub

    Private Sub chkGenSaveDefaultValues_CheckedChanged(sender As Object, e As EventArgs) Handles chkGenSaveDefaultValues.CheckedChanged
        TempOptions.SaveDefaultIncExp = chkGenSaveDefaultValues.Checked
    End Sub

    Private Sub chkGenCarryOverInc_CheckedChanged(sender As Object, e As EventArgs) Handles chkGenCarryOverInc.CheckedChanged
        TempOptions.CarryOverInc = chkGenCarryOverInc.Checked
    End Sub


    Private Sub chkGenCarryOverExpFix_CheckedChanged(sender As Object, e As EventArgs) Handles chkGenCarryOverExpFix.CheckedChanged
        TempOptions.CarryOverExpFix = chkGenCarryOverExpFix.Checked
    End Sub

    ''' <summary>
    ''' Resets every stored column width to the default constants, in the working copy only.
    ''' ChangeTrue then sees the difference, and the widths are kept only if the save is confirmed.
    ''' </summary>
    Private Sub btnGenColWidthReset_Click(sender As Object, e As EventArgs) Handles btnGenColWidthReset.Click

        TempOptions.ColWidthInc_Categ = DefWidthColCateg
        TempOptions.ColWidthInc_SubCateg = DefWidthColSubCateg
        TempOptions.ColWidthInc_Date = DefWidthColDate
        TempOptions.ColWidthInc_Amount = DefWidthColAmount
        TempOptions.ColWidthInc_Curr = DefWidthColCurr

        TempOptions.ColWidthExpFix_Categ = DefWidthColCateg
        TempOptions.ColWidthExpFix_SubCateg = DefWidthColSubCateg
        TempOptions.ColWidthExpFix_Date = DefWidthColDate
        TempOptions.ColWidthExpFix_Amount = DefWidthColAmount
        TempOptions.ColWidthExpFix_Curr = DefWidthColCurr

        TempOptions.ColWidthExpVar_Categ = DefWidthColCateg
        TempOptions.ColWidthExpVar_SubCateg = DefWidthColSubCateg
        TempOptions.ColWidthExpVar_Date = DefWidthColDate
        TempOptions.ColWidthExpVar_Amount = DefWidthColAmount
        TempOptions.ColWidthExpVar_Curr = DefWidthColCurr

        TempOptions.ColWidthRewName = DefWidthColRewName
        TempOptions.ColWidthRewBalance = DefWidthColRewBalance
        TempOptions.ColWidthRewLink = DefWidthColRewLink
    End Sub

    Private Sub chkGenAnimateButtons_CheckedChanged(sender As Object, e As EventArgs) Handles chkGenAnimateButtons.CheckedChanged
        TempOptions.AnimateButtons = chkGenAnimateButtons.Checked
    End Sub

    ''' <summary>
    ''' Enter in the password box moves to the confirmation box with its text selected.
    ''' </summary>
    Private Sub txtGenPassWord_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGenPassWord.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            txtGenPassWordConf.Focus()
            txtGenPassWordConf.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Any change to the password empties the confirmation, so it must be retyped after every edit.
    ''' The confirmation controls are shown only while a password is present; an emptied password
    ''' hides them, and btnOK_Click then stores protection as off.
    ''' </summary>
    Private Sub txtGenPassWord_TextChanged(sender As Object, e As EventArgs) Handles txtGenPassWord.TextChanged

        ' wenn ein passwort eingetragen wird, wird in txtGenPassWordConf gelöscht

        txtGenPassWordConf.Text = ""

        If txtGenPassWord.Text <> "" Then
            lblGenPassWordConf.Visible = True
            txtGenPassWordConf.Visible = True
        Else
            lblGenPassWordConf.Visible = False
            txtGenPassWordConf.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Unchecking only disables the box and keeps its text; btnOK_Click ignores that text and
    ''' clears the stored password when the box is unchecked.
    ''' </summary>
    Private Sub chkGenPassWord_CheckedChanged(sender As Object, e As EventArgs) Handles chkGenPassWord.CheckedChanged
        'hier kann eingestellt werden ob ein Passwort aktiv ist oder nicht

        If chkGenPassWord.Checked = True Then
            txtGenPassWord.Enabled = True
        Else
            txtGenPassWord.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Opens the carry-over manager modally; nothing from it is read back into the working copies.
    ''' </summary>
    Private Sub btnGenManageCarryOver_Click(sender As Object, e As EventArgs) Handles btnGenManageCarryOver.Click
        Dim newCarryOver As frmCarryOverManage = New frmCarryOverManage

        newCarryOver.ShowDialog()
    End Sub

    ''' <summary>
    ''' Both radio handlers read rdbUseCurrExchRate, so the flag is right whichever of the pair
    ''' raises the event. Both then redraw the currency controls.
    ''' </summary>
    Private Sub rdbUseCurrExchRate_CheckedChanged(sender As Object, e As EventArgs) Handles rdbUseCurrExchRate.CheckedChanged
        TempOptions.CurrentExchRate = rdbUseCurrExchRate.Checked
        Call cmbCurrCurrencies_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub rdbUseFixExchRate_CheckedChanged(sender As Object, e As EventArgs) Handles rdbUseFixExchRate.CheckedChanged
        TempOptions.CurrentExchRate = rdbUseCurrExchRate.Checked
        Call cmbCurrCurrencies_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Redraws the exchange-rate controls for the selected currency. Inside the Currencies range, a
    ''' currency other than the base enables either the live-rate label or the fixed-rate input, as
    ''' the radio buttons choose; the base currency disables both. Example: a selected "USD" with
    ''' factor 1.0825 and base "EUR" gives "1 USD = 1.0825 EUR (Date: ...)", with the culture's
    ''' decimal separator.
    ''' </summary>
    Private Sub cmbCurrCurrencies_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCurrCurrencies.SelectedIndexChanged

        If cmbCurrCurrencies.SelectedIndex > -1 And cmbCurrCurrencies.SelectedIndex <= UBound(Currencies) Then

            '2. wird nur gemacht wenn die aktuelle Währung (cmbCurrCurrencies.SelectedItem)
            '   ungleich Basis-Währung (MainOptions.BaseCurr.Name) ist,
            '   denn dann steht der Umrechnungsfaktor auf 1.00
            '   außerdem wird hier zum ersten Mal "label.text" angesprochen
            '   die Sichtbarkeit von Umrechnungsfelder.


            lblCurrExchRate.Text = ""

            If cmbCurrCurrencies.SelectedItem <> MainOptions.BaseCurr.Name Then

                If rdbUseCurrExchRate.Checked = True Then
                    lblCurrExchRate.Enabled = True
                    lblCurFixExchRate.Enabled = False
                    txtCurFixExchRate.Enabled = False
                    lblCurFixExchRateCurr.Enabled = False
                Else
                    lblCurrExchRate.Enabled = False
                    lblCurFixExchRate.Enabled = True
                    txtCurFixExchRate.Enabled = True
                    lblCurFixExchRateCurr.Enabled = True
                End If

                ' The four decimals shown come from the Currencies factor, never from a typed
                ' fixed rate.
                lblCurrExchRate.Text = "1 " & cmbCurrCurrencies.SelectedItem & " = " & Format(Currencies(cmbCurrCurrencies.SelectedIndex).Factor, "0.0000") & " " & MainOptions.BaseCurr.Name

                ' The date is appended as text in the current culture's date format. "Espanol"
                ' falls to Case Else and gets the English word.
                Select Case MainOptions.Language
                    Case "Deutsch"
                        lblCurrExchRate.Text = lblCurrExchRate.Text & " (Datum: " & Currencies(cmbCurrCurrencies.SelectedIndex).CurrencyDate & ")"
                    Case "English"
                        lblCurrExchRate.Text = lblCurrExchRate.Text & " (Date: " & Currencies(cmbCurrCurrencies.SelectedIndex).CurrencyDate & ")"
                    Case Else
                        lblCurrExchRate.Text = lblCurrExchRate.Text & " (Date: " & Currencies(cmbCurrCurrencies.SelectedIndex).CurrencyDate & ")"
                End Select

            Else 'umrechnungskurse ausblenden
                lblCurrExchRate.Enabled = False
                lblCurFixExchRate.Enabled = False
                txtCurFixExchRate.Enabled = False
                lblCurFixExchRateCurr.Enabled = False
            End If

            ' immer durchlaufen und nur das obere sind je nach pos. verandert
            lblCurFixExchRate.Text = "1 " & cmbCurrCurrencies.SelectedItem
            ' Runs on every selection change and every radio toggle, so a fixed rate typed earlier
            ' is replaced by the list rate of the selected currency. At load, frmOptions_Load
            ' writes the stored factor back afterwards.
            txtCurFixExchRate.Text = Format(Currencies(cmbCurrCurrencies.SelectedIndex).Factor, "0.0000")

        Else
            ' Outside the Currencies range, only the label changes, to a localized error word; the
            ' enabled states and the fixed-rate box keep what they had.
            Select Case MainOptions.Language
                Case "Deutsch"
                    lblCurrExchRate.Text = "Fehler"
                Case "English"
                    lblCurrExchRate.Text = "Error"
                Case "Espanol"
                    lblCurrExchRate.Text = "Error"
                Case Else
                    lblCurrExchRate.Text = "Error"
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Stores the reward-points flag. The name, link and notes inputs and the Add button are
    ''' enabled only while it is checked; the grid and its edit and delete buttons are not affected.
    ''' </summary>
    Private Sub chkRewShowRewPointAcc_CheckedChanged(sender As Object, e As EventArgs) Handles chkRewShowRewPointAcc.CheckedChanged

        TempOptions.ShowRewardPoints = chkRewShowRewPointAcc.Checked

        If chkRewShowRewPointAcc.Checked = True Then
            lblRewName.Enabled = True
            txtRewName.Enabled = True
            lblRewLink.Enabled = True
            txtRewLink.Enabled = True
            lblRewNotes.Enabled = True
            txtRewNotes.Enabled = True

            btnRewAdd.Enabled = True
        Else
            lblRewName.Enabled = False
            txtRewName.Enabled = False
            lblRewLink.Enabled = False
            txtRewLink.Enabled = False
            lblRewNotes.Enabled = False
            txtRewNotes.Enabled = False

            btnRewAdd.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Appends a new account to the working table with today's date and a balance of 0, in the
    ''' column order name, date, balance, link, notes. A name is required; link and notes may be
    ''' empty.
    ''' </summary>
    Private Sub btnRewAdd_Click(sender As Object, e As EventArgs) Handles btnRewAdd.Click
        Dim newrow As DataRow = Nothing

        If txtRewName.Text = "" Then
            ' The message follows the form's language. "Espanol" has its own case, and any other
            ' value gets the German text from Case Else.
            Select Case MainOptions.Language
                Case "Deutsch"
                    MsgBox("Bitte geben Sie einen Namen für das neue Punktekonto ein!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)
                Case "English"
                    MsgBox("Please enter a name for the new reward points account!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)
                Case "Espanol"
                    MsgBox("Favor introducir un nombre para la nueva cuenta de puntos por premio!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)
                Case Else
                    MsgBox("Bitte geben Sie einen Namen für das neue Punktekonto ein!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)
            End Select

            txtRewName.Focus()
        Else
            newrow = TempTableRewPoints.NewRow()
            newrow(0) = txtRewName.Text
            newrow(1) = Date.Today
            newrow(2) = 0
            newrow(3) = txtRewLink.Text
            newrow(4) = txtRewNotes.Text
            TempTableRewPoints.Rows.Add(newrow)

            ' The grid is rebound so the new row appears, and the inputs are cleared for the next
            ' entry.
            Call Show_RewPointTable()

            txtRewName.Text = ""
            txtRewLink.Text = ""
            txtRewNotes.Text = ""
            txtRewName.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Enter moves focus from the name to the link, and the link handler below moves it on to the
    ''' notes.
    ''' </summary>
    Private Sub txtRewName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRewName.KeyPress

        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            txtRewLink.Focus()
        End If

    End Sub
    Private Sub txtRewLink_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRewLink.KeyPress

        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            txtRewNotes.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Link, name and notes share a three-character filter: only ";", "&lt;" and "&gt;" go to
    ''' Kontr_TextBox_PreventChar, so commas and tabs remain allowed here, unlike in category names.
    ''' </summary>
    Private Sub txtRewLink_TextChanged(sender As Object, e As EventArgs) Handles txtRewLink.TextChanged
        'Verbotene Zeichen für Kategorienamen
        Dim start As Integer

        Dim Str_t As String

        Dim forbiddenChar(2) As String

        forbiddenChar(0) = ";"
        forbiddenChar(1) = "<"
        forbiddenChar(2) = ">"

        start = txtRewLink.SelectionStart

        Str_t = txtRewLink.Text

        Call Kontr_TextBox_PreventChar(Str_t, start, forbiddenChar)

        txtRewLink.Text = Str_t

        txtRewLink.SelectionStart = start
    End Sub


    ''' <summary>
    ''' Same three-character filter for the account name.
    ''' </summary>
    Private Sub txtRewName_TextChanged(sender As Object, e As EventArgs) Handles txtRewName.TextChanged
        'Verbotene Zeichen für Kategorienamen
        Dim start As Integer

        Dim Str_t As String

        Dim forbiddenChar(2) As String

        forbiddenChar(0) = ";"
        forbiddenChar(1) = "<"
        forbiddenChar(2) = ">"

        start = txtRewName.SelectionStart

        Str_t = txtRewName.Text

        Call Kontr_TextBox_PreventChar(Str_t, start, forbiddenChar)

        txtRewName.Text = Str_t

        txtRewName.SelectionStart = start
    End Sub

    ''' <summary>
    ''' Same three-character filter for the notes text.
    ''' </summary>
    Private Sub txtRewNotes_TextChanged(sender As Object, e As EventArgs) Handles txtRewNotes.TextChanged
        'Verbotene Zeichen für Kategorienamen
        Dim start As Integer

        Dim Str_t As String

        Dim forbiddenChar(2) As String

        forbiddenChar(0) = ";"
        forbiddenChar(1) = "<"
        forbiddenChar(2) = ">"

        start = txtRewNotes.SelectionStart

        Str_t = txtRewNotes.Text

        Call Kontr_TextBox_PreventChar(Str_t, start, forbiddenChar)

        txtRewNotes.Text = Str_t

        txtRewNotes.SelectionStart = start
    End Sub

    ''' <summary>
    ''' Edit and Delete follow whether the grid has any selected row.
    ''' </summary>
    Private Sub dgvRewPointAcc_SelectionChanged(sender As Object, e As EventArgs) Handles dgvRewPointAcc.SelectionChanged

        ' Buttons "Edit" und "Delete aktivieren, wenn selection gemacht wurde
        If dgvRewPointAcc.SelectedRows.Count = 0 Then
            btnRewEdit.Enabled = False
            btnRewEdit.BackgroundImage = My.Resources.edit_disabled
            btnRewDelete.Enabled = False
            btnRewDelete.BackgroundImage = My.Resources.delete_disabled
        Else
            btnRewEdit.Enabled = True
            btnRewEdit.BackgroundImage = My.Resources.edit
            btnRewDelete.Enabled = True
            btnRewDelete.BackgroundImage = My.Resources.delete
        End If

    End Sub

    ''' <summary>
    ''' The grid shows TempTableRewPointsView, so the selected row is found in TempTableRewPoints by
    ''' comparing all five columns, and the first equal row is removed. Only the first selected grid
    ''' row is handled: the outer Exit Sub ends the search after it even when no equal row was
    ''' found.
    ''' </summary>
    Private Sub btnRewDelete_Click(sender As Object, e As EventArgs) Handles btnRewDelete.Click

        Dim i_view As Integer = 0
        Dim i_temp As Integer = 0
        '1.find row with selection
        For i_view = 0 To dgvRewPointAcc.RowCount - 1
            If dgvRewPointAcc.Rows(i_view).Selected = True Then
                For i_temp = 0 To TempTableRewPoints.Rows.Count - 1
                    ' The Object cell values are compared with VB's =, and And evaluates all five
                    ' comparisons instead of stopping at the first unequal one.
                    If TempTableRewPoints.Rows(i_temp)(0) = dgvRewPointAcc.Rows(i_view).Cells(0).Value And _
                                TempTableRewPoints.Rows(i_temp)(1) = dgvRewPointAcc.Rows(i_view).Cells(1).Value And _
                                TempTableRewPoints.Rows(i_temp)(2) = dgvRewPointAcc.Rows(i_view).Cells(2).Value And _
                                TempTableRewPoints.Rows(i_temp)(3) = dgvRewPointAcc.Rows(i_view).Cells(3).Value And _
                                TempTableRewPoints.Rows(i_temp)(4) = dgvRewPointAcc.Rows(i_view).Cells(4).Value Then

                        ' RemoveAt shifts later rows down; the view is rebuilt at once, and Exit
                        ' Sub leaves before the loop indexes move on.
                        TempTableRewPoints.Rows.RemoveAt(i_temp)

                        Call Show_RewPointTable()
                        Exit Sub
                    End If
                Next

                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Edits the name, link and notes of the selected account through the modal frmOptRewPointEdit.
    ''' The matching row of TempTableRewPoints is found by comparing all five columns with the first
    ''' selected grid row. The balance column is never changed here, and the date column is set to
    ''' today whenever any of the three texts changed.
    ''' </summary>
    Private Sub btnRewEdit_Click(sender As Object, e As EventArgs) Handles btnRewEdit.Click
        Dim frmEditReward As frmOptRewPointEdit = New frmOptRewPointEdit
        Dim i_tempTable As Integer = -1

        If dgvRewPointAcc.SelectedRows.Count > 0 Then
            'search for index in TempRewardPointTable
            For i_view = 0 To dgvRewPointAcc.RowCount - 1
                If dgvRewPointAcc.Rows(i_view).Selected = True Then
                    For i_temp = 0 To TempTableRewPoints.Rows.Count - 1
                        If TempTableRewPoints.Rows(i_temp)(0) = dgvRewPointAcc.Rows(i_view).Cells(0).Value And _
                                TempTableRewPoints.Rows(i_temp)(1) = dgvRewPointAcc.Rows(i_view).Cells(1).Value And _
                                TempTableRewPoints.Rows(i_temp)(2) = dgvRewPointAcc.Rows(i_view).Cells(2).Value And _
                                TempTableRewPoints.Rows(i_temp)(3) = dgvRewPointAcc.Rows(i_view).Cells(3).Value And _
                                TempTableRewPoints.Rows(i_temp)(4) = dgvRewPointAcc.Rows(i_view).Cells(4).Value Then
                            ' The first equal row wins; i_tempTable stays -1 when none matches,
                            ' and nothing is edited.
                            i_tempTable = i_temp
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next

            If i_tempTable > -1 Then  'just to play it save
                'Data to Edit window

                frmEditReward.ItemName = TempTableRewPoints.Rows(i_tempTable)(0)
                frmEditReward.ItemLink = TempTableRewPoints.Rows(i_tempTable)(3)
                frmEditReward.ItemNotes = TempTableRewPoints.Rows(i_tempTable)(4)

                'Show Form
                frmEditReward.ShowDialog()

                'Data from Edit Window to TempRewardPoints

                If frmEditReward.ItemName <> TempTableRewPoints.Rows(i_tempTable)(0) Or _
                    frmEditReward.ItemLink <> TempTableRewPoints.Rows(i_tempTable)(3) Or _
                    frmEditReward.ItemNotes <> TempTableRewPoints.Rows(i_tempTable)(4) Then

                    ' Nothing is written when the dialog returns the same three values, so the
                    ' stored date stays as it was.
                    TempTableRewPoints.Rows(i_tempTable)(0) = frmEditReward.ItemName
                    TempTableRewPoints.Rows(i_tempTable)(1) = Date.Today
                    TempTableRewPoints.Rows(i_tempTable)(3) = frmEditReward.ItemLink
                    TempTableRewPoints.Rows(i_tempTable)(4) = frmEditReward.ItemNotes

                    ' Rebuilds the view; the selection is then set explicitly below.
                    Call Show_RewPointTable()

                    ' mark editet line (to make the look that you get back that correct line)

                    For i_view = 0 To dgvRewPointAcc.RowCount - 1
                        dgvRewPointAcc.Rows(i_view).Selected = False
                    Next

                    ' The table index is used as the grid row index, because Show_RewPointTable
                    ' copies rows in table order.
                    dgvRewPointAcc.Rows(i_tempTable).Selected = True

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the grid acts like the Edit button; with no selected row, btnRewEdit_Click
    ''' does nothing.
    ''' </summary>
    Private Sub dgvRewPointAcc_DoubleClick(sender As Object, e As EventArgs) Handles dgvRewPointAcc.DoubleClick
        Call btnRewEdit_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Sets the form's texts and tooltips from MainOptions.Language, not from the working copy.
    ''' "Deutsch" and "English" have their own cases; every other value, "Espanol" included, gets
    ''' the English texts of Case Else.
    ''' </summary>
    Private Sub SetLanguageOptions()

        Dim i As Integer

        ' ReDim with upper bound 5 gives six slots, each filled with a new ToolTip; the loop uses
        ' UBound, so the count is set in one place.
        ReDim ttpButtons(5)  ' alles was mit Button zu tun hat

        For i = 0 To UBound(ttpButtons)
            ttpButtons(i) = New ToolTip()
        Next i


        Select Case MainOptions.Language
            Case "Deutsch"
                Me.Text = "Optionen"

                'ToolTips definieren
                ttpButtons(0).SetToolTip(btnCategEdit, "Bearbeiten")
                ttpButtons(1).SetToolTip(btnCategDelete, "Entfernen")
                ttpButtons(2).SetToolTip(btnCategUp, "nach oben...")
                ttpButtons(3).SetToolTip(btnCategDown, "nach unten...")
                ttpButtons(4).SetToolTip(btnRewEdit, "Bearbeiten")
                ttpButtons(5).SetToolTip(btnRewDelete, "Entfernen")

                btnCancel.Text = "Abbrechen"

                tabCategories.Text = "Kategorien"
                tabGeneral.Text = "Allgemein"
                tabCurrency.Text = "Wӓhrung"
                tabRewPoints.Text = "Punktekonten"

                rdbCategInc.Text = "Einkommen"
                rdbCategExpFix.Text = "Fixe Ausgaben"
                rdbCategExpVar.Text = "Variable Ausgaben"

                lblCategCategories.Text = "Kategorien"
                lblCategSubCateg.Text = "Unterkategorien"
                lblCategNew.Text = "Neu..."
                btnCategAdd.Text = "Hinzufügen..."
                lblGenLanguage.Text = "Sprache"
                chkGenSaveColWidth.Text = "Spaltenbreite automatisch speichern"
                btnGenColWidthReset.Text = "Zurücksetzen"
                chkGenSaveDefaultValues.Text = "Default Werte für Einnahmen und fixe Ausgaben speichern und automatisch vorschlagen"
                chkGenCarryOverInc.Text = "Einnahmen automatisch übernehmen"
                chkGenCarryOverExpFix.Text = "Fixe Ausgaben automatisch übernehmen"
                btnGenManageCarryOver.Text = "Verwalten..."
                chkGenPassWord.Text = "Passwortschutz aktivieren"
                lblGenPassWordConf.Text = "Bitte bestӓtigen:"
                lblCurCurrency.Text = "Wӓhrung"
                rdbUseCurrExchRate.Text = "Aktuellen Umrechnungsfaktor verwenden..."
                rdbUseFixExchRate.Text = "Festgelegten Umrechnungsfaktor verwenden..."
                ' The tooltip text is split into lines with vbLf inside one string.
                ttpHelpCurr.SetToolTip(pnlCurInfoExchRate, "Es werden die aktuellen Umrechnungskurse der Europӓischen Zentralbank (EZB) verwendet." & vbLf & "Vorraussetzung für die Aktualisierung ist, dass Ihr Computer mit dem Internet verbunden ist und" & vbLf & "Ihre Virenschutz Software dem Programm ermӧglicht auf das Internet zuzugreifen...")

                chkRewShowRewPointAcc.Text = "Punktekonten anzeigen..."
                btnRewAdd.Text = "Hinzufügen..."
                lblRewNotes.Text = "Bemerkungen:"

            Case "English"
                Me.Text = "Options"

                'ToolTips definieren
                ttpButtons(0).SetToolTip(btnCategEdit, "Edit")
                ttpButtons(1).SetToolTip(btnCategDelete, "Delete")
                ttpButtons(2).SetToolTip(btnCategUp, "move up...")
                ttpButtons(3).SetToolTip(btnCategDown, "move down...")
                ttpButtons(4).SetToolTip(btnRewEdit, "Edit")
                ttpButtons(5).SetToolTip(btnRewDelete, "Delete")

                btnCancel.Text = "Cancel"

                tabCategories.Text = "Categories"
                tabGeneral.Text = "General"
                tabCurrency.Text = "Currency"
                tabRewPoints.Text = "Reward Points"

                rdbCategInc.Text = "Income"
                rdbCategExpFix.Text = "Fixed Expenses"
                rdbCategExpVar.Text = "Variable Expenses"

                lblCategCategories.Text = "Categories"
                lblCategSubCateg.Text = "Sub categories"
                lblCategNew.Text = "New..."
                btnCategAdd.Text = "Add..."
                lblGenLanguage.Text = "Language"
                chkGenSaveColWidth.Text = "Automatically save column width"
                btnGenColWidthReset.Text = "Reset"
                chkGenSaveDefaultValues.Text = "Save default values for income and fixed expenses and suggest automatically"
                chkGenCarryOverInc.Text = "Carry over income automatically"
                chkGenCarryOverExpFix.Text = "Carry over fixed expenses automatically"
                btnGenManageCarryOver.Text = "Manage..."
                chkGenPassWord.Text = "Enable password protection"
                lblGenPassWordConf.Text = "Please confirm:"
                lblCurCurrency.Text = "Currency"
                rdbUseCurrExchRate.Text = "Use current exchange rate..."
                rdbUseFixExchRate.Text = "Use fixed exchange rate..."
                ttpHelpCurr.SetToolTip(pnlCurInfoExchRate, "The software uses current exchange rates from the European Central Bank (ECB)." & vbLf & "For updating the latest exchange rates, your computer needs to be connected to the internet" & vbLf & "and your anti-virus software has to allow the program to access the internet...")
                chkRewShowRewPointAcc.Text = "Show reward point accounts..."
                btnRewAdd.Text = "Add..."
                lblRewNotes.Text = "Notes:"

            Case Else
                Me.Text = "Options"

                'ToolTips definieren
                ttpButtons(0).SetToolTip(btnCategEdit, "Edit")
                ttpButtons(1).SetToolTip(btnCategDelete, "Delete")
                ttpButtons(2).SetToolTip(btnCategUp, "move up...")
                ttpButtons(3).SetToolTip(btnCategDown, "move down...")
                ttpButtons(4).SetToolTip(btnRewEdit, "Edit")
                ttpButtons(5).SetToolTip(btnRewDelete, "Delete")

                btnCancel.Text = "Cancel"

                tabCategories.Text = "Categories"
                tabGeneral.Text = "General"
                tabCurrency.Text = "Currency"
                tabRewPoints.Text = "Reward Points"

                rdbCategInc.Text = "Income"
                rdbCategExpFix.Text = "Fixed Expenses"
                rdbCategExpVar.Text = "Variable Expenses"

                lblCategCategories.Text = "Categories"
                lblCategSubCateg.Text = "Sub categories"
                lblCategNew.Text = "New..."
                btnCategAdd.Text = "Add..."
                lblGenLanguage.Text = "Language"
                chkGenSaveColWidth.Text = "Automatically save column width"
                btnGenColWidthReset.Text = "Reset"
                chkGenSaveDefaultValues.Text = "Save default values for income and fixed expenses and suggest automatically"
                chkGenCarryOverInc.Text = "Carry over income automatically"
                chkGenCarryOverExpFix.Text = "Carry over fixed expenses automatically"
                btnGenManageCarryOver.Text = "Manage..."
                chkGenPassWord.Text = "Enable password protection"
                lblGenPassWordConf.Text = "Please confirm:"
                lblCurCurrency.Text = "Currency"
                rdbUseCurrExchRate.Text = "Use current exchange rate..."
                rdbUseFixExchRate.Text = "Use fixed exchange rate..."
                ttpHelpCurr.SetToolTip(pnlCurInfoExchRate, "The software uses current exchange rates from the European Central Bank (ECB)." & vbLf & "For updating the latest exchange rates, your computer needs to be connected to the internet...")
                chkRewShowRewPointAcc.Text = "Show reward point accounts..."
                btnRewAdd.Text = "Add..."
                lblRewNotes.Text = "Notes:"
        End Select


    End Sub


    '------------- Prozeduren --------------


    Private Sub Swap_Options(ByRef OptionTarget As Opt, OptionSource As Opt)

        'Options hin und her tauschen
        OptionTarget.Language = OptionSource.Language
        ' Copies every option field from OptionSource into OptionTarget, which is ByRef so the
        ' assignments reach the caller's variable. Every field that ChangeTrue compares is copied
        ' here. A field added to Opt therefore needs a line both here and in ChangeTrue, or its
        ' edits are lost or go unnoticed.
        OptionTarget.SaveColWidth = OptionSource.SaveColWidth

        OptionTarget.ColWidthInc_Categ = OptionSource.ColWidthInc_Categ
        OptionTarget.ColWidthInc_SubCateg = OptionSource.ColWidthInc_SubCateg
        OptionTarget.ColWidthInc_Date = OptionSource.ColWidthInc_Date
        OptionTarget.ColWidthInc_Amount = OptionSource.ColWidthInc_Amount
        OptionTarget.ColWidthInc_Curr = OptionSource.ColWidthInc_Curr

        OptionTarget.ColWidthExpFix_Categ = OptionSource.ColWidthExpFix_Categ
        OptionTarget.ColWidthExpFix_SubCateg = OptionSource.ColWidthExpFix_SubCateg
        OptionTarget.ColWidthExpFix_Date = OptionSource.ColWidthExpFix_Date
        OptionTarget.ColWidthExpFix_Amount = OptionSource.ColWidthExpFix_Amount
        OptionTarget.ColWidthExpFix_Curr = OptionSource.ColWidthExpFix_Curr

        OptionTarget.ColWidthExpVar_Categ = OptionSource.ColWidthExpVar_Categ
        OptionTarget.ColWidthExpVar_SubCateg = OptionSource.ColWidthExpVar_SubCateg
        OptionTarget.ColWidthExpVar_Date = OptionSource.ColWidthExpVar_Date
        OptionTarget.ColWidthExpVar_Amount = OptionSource.ColWidthExpVar_Amount
        OptionTarget.ColWidthExpVar_Curr = OptionSource.ColWidthExpVar_Curr

        OptionTarget.ColWidthRewName = OptionSource.ColWidthRewName
        OptionTarget.ColWidthRewBalance = OptionSource.ColWidthRewBalance
        OptionTarget.ColWidthRewLink = OptionSource.ColWidthRewLink

        OptionTarget.SaveDefaultIncExp = OptionSource.SaveDefaultIncExp
        OptionTarget.CarryOverInc = OptionSource.CarryOverInc
        OptionTarget.CarryOverExpFix = OptionSource.CarryOverExpFix

        OptionTarget.AnimateButtons = OptionSource.AnimateButtons
        OptionTarget.PasswordActive = OptionSource.PasswordActive
        OptionTarget.Password = OptionSource.Password

        OptionTarget.CurrentExchRate = OptionSource.CurrentExchRate
        ' DefCurr is copied member by member. CurrencyDate is copied, but ChangeTrue does not
        ' compare it, so a change of date alone does not bring up the save prompt.
        OptionTarget.DefCurr.Name = OptionSource.DefCurr.Name
        OptionTarget.DefCurr.Factor = OptionSource.DefCurr.Factor
        OptionTarget.DefCurr.CurrencyDate = OptionSource.DefCurr.CurrencyDate

        OptionTarget.ShowRewardPoints = OptionSource.ShowRewardPoints


    End Sub

    ''' <summary>
    ''' Copies a category array element by element into CategTarget. CategTarget is ByRef, so a
    ''' Nothing target can be created and a Nothing source can empty it.
    ''' </summary>
    Private Sub Swap_Categ(ByRef CategTarget As Categ(), CategSource As Categ())

        Dim i As Integer = 0
        Dim j As Integer = 0

        If IsNothing(CategSource) = False Then
            For i = 0 To UBound(CategSource)
                ' ReDim Preserve to i on every pass also trims a longer target. A target with 5
                ' categories and a source with 2 is cut to 1 element at i = 0 and grown to 2 at i
                ' = 1, so the result always has the source's length.
                ReDim Preserve CategTarget(i)
                CategTarget(i).Name = CategSource(i).Name

                ' The loop includes the "break" entry at the end of SubCateg, so the terminator
                ' and its DefVal are copied too. The same Preserve resizing gives each SubCateg
                ' and DefVal the source's length.
                For j = 0 To UBound(CategSource(i).SubCateg)

                    ReDim Preserve CategTarget(i).SubCateg(j)
                    ReDim Preserve CategTarget(i).DefVal(j)

                    CategTarget(i).SubCateg(j) = CategSource(i).SubCateg(j)
                    CategTarget(i).DefVal(j) = CategSource(i).DefVal(j)
                Next

            Next
        Else
            ' A Nothing source empties the target, which is how a type whose categories were all
            ' deleted is saved.
            CategTarget = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Returns True as soon as one working copy differs from its shared counterpart, checking
    ''' categories first, then options, then reward points. With no difference it stays False.
    ''' </summary>
    Private Function ChangeTrue() As Boolean
        Dim i_3 As Integer = 0

        ChangeTrue = False


        'Unterfunktionen zurückgeben
        If IsEqualCateg(TempCategInc, CategInc) = False Then
            ' IsEqualCateg compares names and subcategory texts only, so a difference in DefVal
            ' alone is not reported.
            ChangeTrue = True
            Exit Function
        End If

        If IsEqualCateg(TempCategExpFix, CategExpFix) = False Then
            ChangeTrue = True
            Exit Function
        End If

        If IsEqualCateg(TempCategExpVar, CategExpVar) = False Then
            ChangeTrue = True
            Exit Function
        End If

        '-------- Optionen überprüfen ----------------

        If TempOptions.Language <> MainOptions.Language Then
            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.SaveColWidth <> MainOptions.SaveColWidth Then
            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.SaveColWidth <> MainOptions.SaveColWidth Then
            ChangeTrue = True
            Exit Function
        End If

        ' Widths are checked per grid; any one differing column is enough.
        If TempOptions.ColWidthInc_Categ <> MainOptions.ColWidthInc_Categ Or _
            TempOptions.ColWidthInc_SubCateg <> MainOptions.ColWidthInc_SubCateg Or _
            TempOptions.ColWidthInc_Date <> MainOptions.ColWidthInc_Date Or _
            TempOptions.ColWidthInc_Amount <> MainOptions.ColWidthInc_Amount Or _
            TempOptions.ColWidthInc_Curr <> MainOptions.ColWidthInc_Curr Then

            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.ColWidthExpFix_Categ <> MainOptions.ColWidthExpFix_Categ Or _
            TempOptions.ColWidthExpFix_SubCateg <> MainOptions.ColWidthExpFix_SubCateg Or _
            TempOptions.ColWidthExpFix_Date <> MainOptions.ColWidthExpFix_Date Or _
            TempOptions.ColWidthExpFix_Amount <> MainOptions.ColWidthExpFix_Amount Or _
            TempOptions.ColWidthExpFix_Curr <> MainOptions.ColWidthExpFix_Curr Then

            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.ColWidthExpVar_Categ <> MainOptions.ColWidthExpVar_Categ Or _
            TempOptions.ColWidthExpVar_SubCateg <> MainOptions.ColWidthExpVar_SubCateg Or _
            TempOptions.ColWidthExpVar_Date <> MainOptions.ColWidthExpVar_Date Or _
            TempOptions.ColWidthExpVar_Amount <> MainOptions.ColWidthExpVar_Amount Or _
            TempOptions.ColWidthExpVar_Curr <> MainOptions.ColWidthExpVar_Curr Then

            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.ColWidthRewName <> MainOptions.ColWidthRewName Or _
            TempOptions.ColWidthRewBalance <> MainOptions.ColWidthRewBalance Or _
            TempOptions.ColWidthRewLink <> MainOptions.ColWidthRewLink Then

            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.SaveDefaultIncExp <> MainOptions.SaveDefaultIncExp Then
            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.CarryOverInc <> MainOptions.CarryOverInc Then
            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.CarryOverExpFix <> MainOptions.CarryOverExpFix Then
            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.AnimateButtons <> MainOptions.AnimateButtons Then
            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.PasswordActive <> MainOptions.PasswordActive Then
            ChangeTrue = True
            Exit Function
        End If


        ' Compared as text, so a password re-entered identically counts as no change.
        If TempOptions.Password <> MainOptions.Password Then
            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.DefCurr.Name <> MainOptions.DefCurr.Name Then
            ChangeTrue = True
            Exit Function
        End If


        If TempOptions.CurrentExchRate <> MainOptions.CurrentExchRate Then
            ChangeTrue = True
            Exit Function
        End If

        ' Single values are compared exactly: typing 0.6800 where 0.68 is stored is no change,
        ' while any other digit is.
        If TempOptions.DefCurr.Factor <> MainOptions.DefCurr.Factor Then
            ChangeTrue = True
            Exit Function
        End If

        If TempOptions.ShowRewardPoints <> MainOptions.ShowRewardPoints Then
            ChangeTrue = True
            Exit Function
        End If

        ' ------------- Überprüfen der Reward Points --------------
        'rows defined (all data from file), evtal. unnecessary (but for security)
        If IsNothing(TableRewPoints) = False And IsNothing(TempTableRewPoints) = False Then


            ' A different row count means a change, without looking at the contents.
            If TableRewPoints.Rows.Count <> TempTableRewPoints.Rows.Count Then 'Zeileanzahl unterschiedlich
                ChangeTrue = True
                Exit Function

            Else
                ' Rows are compared by position, so the same accounts in a different order count
                ' as a change.
                For i_3 = 0 To TableRewPoints.Rows.Count - 1

                    If TableRewPoints.Rows(i_3)(0) <> TempTableRewPoints.Rows(i_3)(0) Or _
                        TableRewPoints.Rows(i_3)(1) <> TempTableRewPoints.Rows(i_3)(1) Or _
                        TableRewPoints.Rows(i_3)(2) <> TempTableRewPoints.Rows(i_3)(2) Or _
                        TableRewPoints.Rows(i_3)(3) <> TempTableRewPoints.Rows(i_3)(3) Or _
                        TableRewPoints.Rows(i_3)(4) <> TempTableRewPoints.Rows(i_3)(4) Then

                        ChangeTrue = True
                        Exit Function

                    End If

                Next
            End If

        Else   ' Table nothing or TempTable nothing and one of them has entries, therefore not the same
            ' This Else runs whenever either table is Nothing, also when both are, and then
            ' reports a change.
            ChangeTrue = True
            Exit Function

        End If

    End Function


    ''' <summary>
    ''' Adds to the given working array in one of two modes. With text in txtCategNew, it appends a
    ''' category whose SubCateg and DefVal hold only the "break" terminator; when txtSubCategNew
    ''' also has text, that becomes its first subcategory. With only txtSubCategNew filled, it adds
    ''' the subcategory to the category at IndexCateg.
    ''' </summary>
    Private Sub AddCateg(ByRef Category As Categ())

        Dim IndexNewSubCateg As Integer = -1

        If txtCategNew.Text <> "" Then 'neue Kategorie definieren
            If IsNothing(Category) = True Then
                ' A Nothing array becomes a one-element array; otherwise the array grows by one at
                ' the end.
                ReDim Category(0)
            Else
                ReDim Preserve Category(UBound(Category) + 1)
            End If

            Category(UBound(Category)).Name = txtCategNew.Text
            ReDim Preserve Category(UBound(Category)).SubCateg(0)
            ' Every new category starts with the terminator entry, because Show_SubCateg reads
            ' entries until it finds "break".
            Category(UBound(Category)).SubCateg(0) = "break"
            ReDim Preserve Category(UBound(Category)).DefVal(0)
            Category(UBound(Category)).DefVal(0) = 0

            ' Show_Categ selects item 0. The next line moves the selection to the new category,
            ' which sets IndexCateg to it through lstCateg_SelectedIndexChanged.
            Call Show_Categ()

            'Neue Kategorie selectieren
            lstCateg.SelectedIndex = lstCateg.Items.Count - 1

            If txtSubCategNew.Text <> "" Then 'neue Unterkategorie definieren
                ' Uses the array's last index, the category just added, rather than the list
                ' selection.
                IndexNewSubCateg = UBound(Category)

                ' Grows SubCateg by one, writes "break" into the new last slot and the new name
                ' into the slot before it. Example: {"break"} becomes {"break", ""} and then
                ' {"Rent", "break"}. DefVal is resized to match, and both slots get 0.
                ReDim Preserve Category(IndexNewSubCateg).SubCateg(UBound(Category(IndexNewSubCateg).SubCateg) + 1)
                Category(IndexNewSubCateg).SubCateg(UBound(Category(IndexNewSubCateg).SubCateg)) = "break"
                Category(IndexNewSubCateg).SubCateg(UBound(Category(IndexNewSubCateg).SubCateg) - 1) = txtSubCategNew.Text
                ReDim Preserve Category(IndexNewSubCateg).DefVal(UBound(Category(IndexNewSubCateg).SubCateg))
                Category(IndexNewSubCateg).DefVal(UBound(Category(IndexNewSubCateg).SubCateg)) = 0
                Category(IndexNewSubCateg).DefVal(UBound(Category(IndexNewSubCateg).SubCateg) - 1) = 0

                Call Show_SubCateg()

            End If

            ' Both boxes are cleared, and focus returns for the next category.
            txtCategNew.Text = ""
            txtSubCategNew.Text = ""

            txtCategNew.Focus()
        Else
            ' Without a category selection, IndexCateg keeps its last value, so after a click in
            ' the subcategory list the new entry goes into the category shown there.
            If lstCateg.SelectedIndex > -1 Then
                IndexCateg = lstCateg.SelectedIndex
            End If

            ' Only a Nothing array is refused; when categories exist, the subcategory is added to
            ' the category at IndexCateg.
            If IsNothing(Category) = True Then
                Select Case MainOptions.Language
                    Case "Deutsch"
                        MsgBox("Um eine Unterkategorie hinzuzufügen selektieren Sie bitte zunӓchst eine Kategorie in der Liste!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)
                    Case "English"
                        MsgBox("To add a sub category, select a category first!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)
                    Case "Espanol"
                        MsgBox("Para definir una subcategoría, una categoría debe existir!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)
                    Case Else
                        MsgBox("To add a sub category, select a category first!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, MsgTitle)
                End Select
            Else
                ' Same insertion before the terminator: {"Rent", "Gas", "break"} becomes {"Rent",
                ' "Gas", "Water", "break"}, with DefVal 0 for the new entry and the terminator.
                ReDim Preserve Category(IndexCateg).SubCateg(UBound(Category(IndexCateg).SubCateg) + 1)
                Category(IndexCateg).SubCateg(UBound(Category(IndexCateg).SubCateg)) = "break"
                Category(IndexCateg).SubCateg(UBound(Category(IndexCateg).SubCateg) - 1) = txtSubCategNew.Text
                ReDim Preserve Category(IndexCateg).DefVal(UBound(Category(IndexCateg).SubCateg))
                Category(IndexCateg).DefVal(UBound(Category(IndexCateg).SubCateg)) = 0
                Category(IndexCateg).DefVal(UBound(Category(IndexCateg).SubCateg) - 1) = 0

                Call Show_SubCateg()

                ' Clearing the category selection makes the new subcategory the active item for
                ' the edit, delete and move buttons. IndexCateg is left unchanged by this.
                lstCateg.SelectedIndex = -1
                lstSubCateg.SelectedIndex = lstSubCateg.Items.Count - 1

                txtSubCategNew.Text = ""
                txtSubCategNew.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Refills lstCateg with the category names of the checked type's working array in array order,
    ''' so a list index is also an array index. A Nothing array leaves the list empty.
    ''' </summary>
    Private Sub Show_Categ()

        Dim i As Integer = 0

        ' Clear also resets the selection to -1.
        lstCateg.Items.Clear()

        If rdbCategInc.Checked = True And IsNothing(TempCategInc) = False Then

            For i = 0 To UBound(TempCategInc)
                lstCateg.Items.Add(TempCategInc(i).Name)
            Next

        ElseIf rdbCategExpFix.Checked = True And IsNothing(TempCategExpFix) = False Then

            For i = 0 To UBound(TempCategExpFix)
                lstCateg.Items.Add(TempCategExpFix(i).Name)
            Next

        ElseIf rdbCategExpVar.Checked = True And IsNothing(TempCategExpVar) = False Then

            For i = 0 To UBound(TempCategExpVar)
                lstCateg.Items.Add(TempCategExpVar(i).Name)
            Next
        End If

        If lstCateg.Items.Count > 0 Then
            ' This selection raises lstCateg_SelectedIndexChanged, which sets IndexCateg to 0 and
            ' lists its subcategories. With an empty list, IndexCateg keeps its old value.
            lstCateg.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Lists the subcategories of category IndexCateg of the checked type, adding SubCateg entries
    ''' from index 0 until it reaches "break". Example: {"Rent", "Gas", "break"} adds Rent and Gas
    ''' and stops at index 2; {"break"} adds nothing.
    ''' </summary>
    Private Sub Show_SubCateg()
        Dim i As Integer = 0
        Dim SearchString As String = ""

        lstSubCateg.Items.Clear()

        If rdbCategInc.Checked = True And IsNothing(TempCategInc) = False Then

            If IsNothing(TempCategInc) = False Then

                ' IndexCateg may still hold a position from another type or from a deleted
                ' category, so it is checked against the array first. Out of range leaves the list
                ' empty.
                If IndexCateg <= UBound(TempCategInc) Then
                    SearchString = TempCategInc(IndexCateg).SubCateg(0)

                    ' The loop depends on the terminator; a SubCateg without "break" would be read
                    ' past its last index.
                    Do Until SearchString = "break"
                        lstSubCateg.Items.Add(TempCategInc(IndexCateg).SubCateg(i))
                        i = i + 1

                        SearchString = TempCategInc(IndexCateg).SubCateg(i)
                    Loop

                End If
            End If

        ElseIf rdbCategExpFix.Checked = True And IsNothing(TempCategExpFix) = False Then

            If IsNothing(TempCategExpFix) = False Then
                If IndexCateg <= UBound(TempCategExpFix) Then
                    SearchString = TempCategExpFix(IndexCateg).SubCateg(0)

                    Do Until SearchString = "break"
                        lstSubCateg.Items.Add(TempCategExpFix(IndexCateg).SubCateg(i))
                        i = i + 1

                        SearchString = TempCategExpFix(IndexCateg).SubCateg(i)
                    Loop

                End If
            End If


        ElseIf rdbCategExpVar.Checked = True And IsNothing(TempCategExpVar) = False Then

            If IsNothing(TempCategExpVar) = False Then

                If IndexCateg <= UBound(TempCategExpVar) Then
                    SearchString = TempCategExpVar(IndexCateg).SubCateg(0)

                    Do Until SearchString = "break"
                        lstSubCateg.Items.Add(TempCategExpVar(IndexCateg).SubCateg(i))
                        i = i + 1

                        SearchString = TempCategExpVar(IndexCateg).SubCateg(i)
                    Loop

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Two Nothing arrays are equal, and one Nothing array is not. Otherwise both arrays need the
    ''' same length and, position by position, the same names and the same SubCateg entries up to
    ''' Categ_1's last index, "break" included; DefVal is not compared.
    ''' </summary>
    Private Function IsEqualCateg(Categ_1() As Categ, Categ_2() As Categ) As Boolean
        Dim i As Integer = 0
        Dim ii As Integer = 0

        IsEqualCateg = True

        ' hier wird nur überprüft ob das Array gleich ist
        ' wenn ein Eintrag unterschiedlich ist, gibt die Funktion false zurück

        If IsNothing(Categ_1) = False And IsNothing(Categ_2) = False Then

            ' Different category counts are unequal without further checks.
            If UBound(Categ_1) = UBound(Categ_2) Then
                For i = 0 To UBound(Categ_1)
                    If Categ_1(i).Name = Categ_2(i).Name Then
                        For ii = 0 To UBound(Categ_1(i).SubCateg)
                            If Categ_1(i).SubCateg(ii) <> Categ_2(i).SubCateg(ii) Then
                                IsEqualCateg = False
                                Exit Function
                            End If
                        Next
                    Else
                        IsEqualCateg = False
                        Exit For
                    End If
                Next
            Else
                IsEqualCateg = False
            End If

        Else
            If IsNothing(Categ_1) = True And IsNothing(Categ_2) = True Then
                IsEqualCateg = True
            Else
                IsEqualCateg = False
            End If

        End If

    End Function

    ''' <summary>
    ''' Deletes the category at IndexCateg from the working array, shifting later categories down,
    ''' and then reselects a neighbour. Three shapes are handled: the last of several is cut off,
    ''' the only one leaves Nothing, and any other is overwritten by moving every later category one
    ''' place down before the end is trimmed.
    ''' </summary>
    Private Sub Delete_Categ(ByRef Category As Categ())

        Dim i As Integer = 0
        Dim IndexSelect As Integer = -1
        ' Starting at Yes means a category without subcategories is deleted without asking.
        Dim M_Result As MsgBoxResult = MsgBoxResult.Yes


        'Hauptkategorie entfenen (Achtung vorher fragen ob wirklich ... alle Unterkategorien löschen?." Dann alle Unterkategorien mit treffendem Index entfernen)
        If IsNothing(Category) = False Then
            If IndexCateg <= UBound(Category) Then
                '-------- Kontrolle ob Unterkategorien vorhanden (falls ja, Abfrage) -------
                If UBound(Category(IndexCateg).SubCateg) > 0 Then
                    ' Asked only when SubCateg holds more than the terminator, that is, at least
                    ' one real subcategory.
                    Select Case MainOptions.Language
                        Case "Deutsch"
                            M_Result = MsgBox("Mӧchten Sie die selektierte Kategorie samt aller Unterkategorien lӧschen?", MsgBoxStyle.YesNo, MsgTitle)
                        Case "English"
                            M_Result = MsgBox("Do you want to delete the selected category including all sub categories?", MsgBoxStyle.YesNo, MsgTitle)
                        Case Else
                            M_Result = MsgBox("Do you want to delete the selected category including all sub categories?", MsgBoxStyle.YesNo, MsgTitle)
                    End Select
                End If


                If M_Result = MsgBoxResult.Yes Then
                    '--------------- Verschieben der Ermäuerung ------------
                    '--- letzten selektierten Index zu groß, Array um einen Eintrag verkleinern ---
                    If IndexCateg = UBound(Category) And UBound(Category) <> 0 Then
                        ' Example: with 3 categories and IndexCateg 2, the array is trimmed to
                        ' indices 0 and 1.
                        ReDim Preserve Category(IndexCateg - 1)
                        '---- letzter selektierter Index im Array ist das letzte Array, aber nicht nur ein element vorhanden ---- 

                        '---- Kategorie ist einziger, es wird eine Leere Kategorie übergeben
                    ElseIf UBound(Category) = 0 Then
                        ' Deleting the only category leaves Nothing, which the display and add
                        ' routines treat as an empty type.
                        Category = Nothing

                        '---- wenn zweit oder vorletztes Element gelöscht wird, muß (falls vorhanden) letzte Element übernommen werden ---- 
                    Else
                        ' Example: with 4 categories and index 1 deleted, category 2 is copied to
                        ' 1 and 3 to 2, their subcategory and DefVal arrays resized to the
                        ' source's length. The array is then trimmed to indices 0 to 2.
                        For i = IndexCateg To UBound(Category) - 1
                            Category(i).Name = Category(i + 1).Name

                            For ii = 0 To UBound(Category(i + 1).SubCateg)

                                ReDim Preserve Category(i).SubCateg(ii)
                                ReDim Preserve Category(i).DefVal(ii)

                                Category(i).SubCateg(ii) = Category(i + 1).SubCateg(ii)
                                Category(i).DefVal(ii) = Category(i + 1).DefVal(ii)
                            Next
                        Next

                        ReDim Preserve Category(UBound(Category) - 1)
                    End If

                    ' Saved before Show_Categ, whose selection of item 0 moves IndexCateg.
                    IndexSelect = IndexCateg

                    Call Show_Categ()

                    ' Index der zu Löschen Kategorie = Index von lstCateg setzen und
                    ' von lstCateg IndexSelect >-1
                    ' bei der neuen Kategorie

                    'Sonderfall: wenn ein weiterer Eintrag in der Liste vorhanden ist, dieser Index übernehmen
                    ' wenn letzter Eintrag der Kategorie gelöscht wurde, Index um eins verkleinern

                    If lstCateg.Items.Count = 0 Then
                        ' An empty list allows no selection, so Edit and Delete are switched off;
                        ' Up, Down and Sort keep their state.
                        lstCateg.SelectedIndex = -1
                        btnCategEdit.Enabled = False
                        btnCategDelete.Enabled = False

                        btnCategEdit.BackgroundImage = My.Resources.edit_disabled
                        btnCategDelete.BackgroundImage = My.Resources.delete_disabled

                    ElseIf IndexSelect = lstCateg.Items.Count Then 'prüft ob aktueller Index < als die Anzahl in der Liste
                        ' When the last category was deleted, the new last one is selected. With 3
                        ' categories and index 2 deleted, the list has 2 items, so index 1 is
                        ' selected.
                        lstCateg.SelectedIndex = IndexSelect - 1    'Index wird um einen verkleinert
                    Else
                        lstCateg.SelectedIndex = IndexSelect
                    End If

                    ' Lists the subcategories of the newly selected category, which the selection
                    ' handler has made IndexCateg.
                    Call Show_SubCateg()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected subcategory from category IndexCateg without a prompt. Later entries,
    ''' terminator included, move one place left, and SubCateg and DefVal are trimmed by one.
    ''' Example: {"Rent", "Gas", "Water", "break"} with Gas selected becomes {"Rent", "Water",
    ''' "break"}.
    ''' </summary>
    Private Sub Delete_SubCateg(ByRef Category As Categ())

        Dim i As Integer = 0
        Dim IndexSelect As Integer = -1

        'kategorie und Select Index in Unterkategorie auslesen und entfernen (Achtung hier immer Unterkategorie, die Hauptkategorie gibt ja nur den Index des Arrays an)
        If IsNothing(Category) = False Then
            If IndexCateg <= UBound(Category) Then
                If lstSubCateg.SelectedIndex <= UBound(Category(IndexCateg).SubCateg) Then


                    For i = lstSubCateg.SelectedIndex To UBound(Category(IndexCateg).SubCateg) - 1
                        Category(IndexCateg).SubCateg(i) = Category(IndexCateg).SubCateg(i + 1)
                        Category(IndexCateg).DefVal(i) = Category(IndexCateg).DefVal(i + 1)
                    Next

                    ReDim Preserve Category(IndexCateg).SubCateg(UBound(Category(IndexCateg).SubCateg) - 1)
                    ReDim Preserve Category(IndexCateg).DefVal(UBound(Category(IndexCateg).DefVal) - 1)

                    ' Saved before Show_SubCateg, which clears the list and its selection.
                    IndexSelect = lstSubCateg.SelectedIndex

                    Call Show_SubCateg()

                    'Sonderfall: wenn ein weiterer Eintrag in der Liste vorhanden ist, dieser Index übernehmen
                    ' wenn letzter Eintrag der Kategorie gelöscht wurde, Index um eins verkleinern
                    If lstSubCateg.Items.Count = 0 Then
                        ' The category has no subcategories left, so Edit and Delete are switched
                        ' off.
                        lstSubCateg.SelectedIndex = -1
                        btnCategEdit.Enabled = False
                        btnCategDelete.Enabled = False


                        btnCategEdit.BackgroundImage = My.Resources.edit_disabled
                        btnCategDelete.BackgroundImage = My.Resources.delete_disabled

                    ElseIf IndexSelect = lstSubCateg.Items.Count Then 'prüft ob aktueller Index < als die Anzahl in der Liste
                        ' Deleting the last subcategory selects the one before it: with 3 items
                        ' and index 2 deleted, 2 remain and index 1 is selected.
                        lstSubCateg.SelectedIndex = IndexSelect - 1    'Index wird um einen verkleinert
                    Else
                        lstSubCateg.SelectedIndex = IndexSelect
                    End If

                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Renames the category at the given index in the working array and redraws both lists;
    ''' Show_Categ moves the selection back to the first category.
    ''' </summary>
    Private Sub Edit_Categ(ByRef Category As Categ(), IdxChange As Integer, NewName As String)
        ' editieren der Hauptkategorie
        If IsNothing(Category) = False Then
            If IdxChange <= UBound(Category) Then
                Category(IdxChange).Name = NewName

                Call Show_Categ()
                Call Show_SubCateg()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames one SubCateg entry of the category at IndexCateg. IdxChange is the subcategory list
    ''' index, which equals the array index. Only the subcategory list is redrawn.
    ''' </summary>
    Private Sub Edit_SubCateg(ByRef Category As Categ(), IdxChange As Integer, NewName As String)
        '_Neuer Name ist gefunden. Jetzt Name in TempCateg an richtige Stelle ändern. (erster Index über IndexCateg und zweiter über IdxChange (Index an gewünschter Stelle, je nach "Aufrufer")
        If IsNothing(Category) = False Then
            If IndexCateg > -1 And IndexCateg <= UBound(Category) Then
                If IdxChange <= UBound(Category(IndexCateg).SubCateg) Then
                    Category(IndexCateg).SubCateg(IdxChange) = NewName


                    Call Show_SubCateg()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Sorts the working array alphabetically, ignoring case through CompareMethod.Text. With
    ''' SortType "Category" it reorders whole categories, moving SubCateg and DefVal with each name.
    ''' With any other SortType it sorts the real subcategories of the category found by
    ''' Get_Kateg_Von_UnterKateg and leaves "break" last. Both are exchange sorts: each position is
    ''' compared with every later one and swapped whenever the pair is out of order.
    ''' </summary>
    Private Sub Sort_Categ_Alphabet(SortAsc As Boolean, SortType As String, ByRef SortCateg As Categ())
        'Alphabetische Sortierfunktion


        Dim i_1_S1 As Integer
        Dim i_2_S1 As Integer
        Dim i_1_S2 As Integer
        ' Set by a comparison and cleared after each swap, so only the current pair is swapped.
        Dim Change As Boolean = False
        ' Holds the later index of the pair to swap; it equals i_2_S1 whenever Change is True.
        Dim FirstPos As Integer = 0
        Dim KatNr As Integer
        ' Temporary copy of one category during a swap.
        Dim SortBuffer2 As Categ

        If IsNothing(SortCateg) = False Then

            ' SortType entscheidet zwischen Hauptkategorie (ganzes Array ist gemeint) oder nur "einzelnen" Unterkategorien (subArray is gemeint)
            ' falls SortCateg = Category() also Hauptkategorie
            If SortType = "Category" Then
                'ganzes Array durchgehen um erste Kategorie mit allen anderen zu vergleichen
                If UBound(SortCateg) > 0 Then
                    ' Example, ascending, names "b", "A", "c": at i = 0, "b" and "A" are out of
                    ' order and swapped, giving "A", "b", "c"; "A" against "c", then "b" against
                    ' "c", need no swap. After pass i, the smallest remaining name (the largest
                    ' when descending) sits at position i.
                    For i_1_S1 = 0 To UBound(SortCateg)
                        For i_2_S1 = i_1_S1 + 1 To UBound(SortCateg)
                            If SortAsc = True Then
                                If StrComp(SortCateg(i_1_S1).Name, SortCateg(i_2_S1).Name, CompareMethod.Text) > 0 Then
                                    Change = True
                                    FirstPos = i_2_S1
                                End If
                            Else
                                If StrComp(SortCateg(i_1_S1).Name, SortCateg(i_2_S1).Name, CompareMethod.Text) < 0 Then
                                    Change = True
                                    FirstPos = i_2_S1
                                End If
                            End If
                            ' The three-step swap goes through SortBuffer2 and copies element by
                            ' element, so each category ends up with its own subcategory and
                            ' DefVal arrays.
                            If Change = True Then 'Kategoriebegriff mit werten tauschen
                                'Buffer für Kategoriebegriff
                                SortBuffer2.Name = SortCateg(i_1_S1).Name
                                'Buffer für Unterkategoriebegriffe
                                For i_1_S2 = 0 To UBound(SortCateg(i_1_S1).SubCateg)
                                    If i_1_S2 = 0 Then
                                        ReDim SortBuffer2.SubCateg(0)
                                        ReDim SortBuffer2.DefVal(0)
                                    Else
                                        ReDim Preserve SortBuffer2.SubCateg(i_1_S2)
                                        ReDim Preserve SortBuffer2.DefVal(i_1_S2)
                                    End If
                                    SortBuffer2.SubCateg(i_1_S2) = SortCateg(i_1_S1).SubCateg(i_1_S2)
                                    SortBuffer2.DefVal(i_1_S2) = SortCateg(i_1_S1).DefVal(i_1_S2)
                                Next
                                'erster Kategoriebegriff zweiter übergeben
                                SortCateg(i_1_S1).Name = SortCateg(FirstPos).Name
                                'erster Unterkategorie Array zweiten zuweisen
                                'erstes Array durchgehen
                                For i_1_S2 = 0 To UBound(SortCateg(FirstPos).SubCateg)
                                    If i_1_S2 = 0 Then
                                        ' ReDim without Preserve at index 0 drops the old
                                        ' subcategory array of position i_1_S1. SortBuffer2
                                        ' already holds a copy of that array.
                                        ReDim SortCateg(i_1_S1).SubCateg(0)
                                        ReDim SortCateg(i_1_S1).DefVal(0)
                                    Else
                                        ReDim Preserve SortCateg(i_1_S1).SubCateg(i_1_S2)
                                        ReDim Preserve SortCateg(i_1_S1).DefVal(i_1_S2)
                                    End If
                                    SortCateg(i_1_S1).SubCateg(i_1_S2) = SortCateg(FirstPos).SubCateg(i_1_S2)
                                    SortCateg(i_1_S1).DefVal(i_1_S2) = SortCateg(FirstPos).DefVal(i_1_S2)
                                Next
                                'zweiter Kategoriebegriff erster übergeben
                                SortCateg(FirstPos).Name = SortBuffer2.Name
                                'puffer Array zweiten übergeben
                                For i_1_S2 = 0 To UBound(SortBuffer2.SubCateg)
                                    If i_1_S2 = 0 Then
                                        ReDim SortCateg(FirstPos).SubCateg(0)
                                        ReDim SortCateg(FirstPos).DefVal(0)
                                    Else
                                        ReDim Preserve SortCateg(FirstPos).SubCateg(i_1_S2)
                                        ReDim Preserve SortCateg(FirstPos).DefVal(i_1_S2)
                                    End If
                                    SortCateg(FirstPos).SubCateg(i_1_S2) = SortBuffer2.SubCateg(i_1_S2)
                                    SortCateg(FirstPos).DefVal(i_1_S2) = SortBuffer2.DefVal(i_1_S2)
                                Next
                                Change = False
                            End If

                        Next
                    Next
                End If
                'SortType entscheidet zwischen Hauptkategorie (ganzes Array ist gemeint) oder nur "einzelnen" Unterkategorien (subArray is gemeint)
                'falls SortCateg = SubCategory() also Unterkategorie
            Else
                '1. herausfinden zu welcher Hauptkategorie dieser Index gehört (alle Sub kategorien verglichen, dh ist das Array um "1" kleiner als die Anzahl)
                KatNr = Get_Kateg_Von_UnterKateg(SortCateg)

                If KatNr > -1 Then
                    'ganzes Array durchgehen um erste Kategorie mit allen anderen zu vergleichen
                    If UBound(SortCateg(KatNr).SubCateg) > 1 Then
                        ' Needs at least two real subcategories. The upper bound UBound - 1 keeps
                        ' "break" out of the comparisons, so it stays last.
                        For i_1_S1 = 0 To UBound(SortCateg(KatNr).SubCateg) - 1
                            For i_2_S1 = i_1_S1 + 1 To UBound(SortCateg(KatNr).SubCateg) - 1
                                If SortAsc = True Then
                                    If StrComp(SortCateg(KatNr).SubCateg(i_1_S1), SortCateg(KatNr).SubCateg(i_2_S1), CompareMethod.Text) > 0 Then
                                        Change = True
                                        FirstPos = i_2_S1
                                    End If
                                Else
                                    If StrComp(SortCateg(KatNr).SubCateg(i_1_S1), SortCateg(KatNr).SubCateg(i_2_S1), CompareMethod.Text) < 0 Then
                                        Change = True
                                        FirstPos = i_2_S1
                                    End If
                                End If
                                If Change = True Then 'Kategoriebegriff mit werten tauschen
                                    'Buffer für Kategoriebegriff
                                    ReDim SortBuffer2.SubCateg(0)
                                    ReDim SortBuffer2.DefVal(0)
                                    SortBuffer2.SubCateg(0) = SortCateg(KatNr).SubCateg(i_1_S1)
                                    SortBuffer2.DefVal(0) = SortCateg(KatNr).DefVal(i_1_S1)
                                    SortCateg(KatNr).SubCateg(i_1_S1) = SortCateg(KatNr).SubCateg(i_2_S1)
                                    SortCateg(KatNr).DefVal(i_1_S1) = SortCateg(KatNr).DefVal(i_2_S1)
                                    SortCateg(KatNr).SubCateg(i_2_S1) = SortBuffer2.SubCateg(0)
                                    SortCateg(KatNr).DefVal(i_2_S1) = SortBuffer2.DefVal(0)
                                    Change = False
                                End If

                            Next
                        Next
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Returns the index of the category in KategTyp whose real subcategories equal the items of
    ''' lstSubCateg in count and order, or -1. Because SubCateg carries the extra terminator, its
    ''' UBound equals the list's item count: {"Rent", "Gas", "break"} has UBound 2 and matches a
    ''' list showing Rent and Gas. When several categories have the same subcategory list, the
    ''' lowest index is returned.
    ''' </summary>
    Private Function Get_Kateg_Von_UnterKateg(KategTyp As Categ()) As Integer
        'findet die Kategorie wo Subkategorien verglichen werden mussen (alles andere sollte nach der Funktion Delete_Categ(1) bereinigt sein
        Dim i As Integer
        Dim ii As Integer
        ' True only after every compared entry matched; it ends the outer loop.
        Dim found As Boolean = False

        Get_Kateg_Von_UnterKateg = -1

        'In der Unterkategorie ist immer ein "break", daher ist immer eine Datei größer als 0
        If IsNothing(KategTyp) = False Then
            For i = 0 To UBound(KategTyp)
                'existieren die Subcategorien?
                If UBound(KategTyp(i).SubCateg) > 0 And UBound(KategTyp(i).SubCateg) = lstSubCateg.Items.Count Then
                    ' Any differing entry sets found to False and leaves this category.
                    For ii = 0 To UBound(KategTyp(i).SubCateg) - 1
                        'sind ii-te Element des Arrays so groß wie die Anzahl Einträge in Listbox für Subcategorien, dann sind alle subcats gleich
                        If KategTyp(i).SubCateg(ii) = lstSubCateg.Items(ii) Then
                            found = True
                            Get_Kateg_Von_UnterKateg = i
                        Else
                            found = False
                            Exit For
                        End If

                    Next
                End If
                'alle subcategorien gleich und gefunden (abbrechen)
                If found = True Then
                    Exit For
                End If

            Next

            ' wenn  (IsNothing(KategTyp) = True) Then kein Zugriff auf richtige Liste (hätte auch nicht sein sollen)
        Else
            Get_Kateg_Von_UnterKateg = -1
        End If

    End Function


    ''' <summary>
    ''' Swaps the selected category or subcategory with its neighbour above (Up True) or below, then
    ''' redraws and reselects it at its new position. Moves out of range do nothing. A category
    ''' moves up only from index 1 and down only up to UBound - 1. A subcategory moves down only up
    ''' to UBound(SubCateg) - 2, so "break" is never swapped: in {"Rent", "Gas", "break"}, only Rent
    ''' may move down.
    ''' </summary>
    Private Sub MoveCateg(ByRef SortCategory As Categ(), SortType As String, Up As Boolean)
        ' Buffer holding the selected entry during the three-step swap.
        Dim CategCopy As Categ = Nothing
        Dim SelectedItem As Integer = 0
        Dim IndexKateg As Integer = 0
        Dim ii As Integer = 0

        'nur wenn index ungleich 0 ist (der untere oder obere, je nach Richtung) maximaler Kategorie ist (darf nicht versucht werden)
        If IsNothing(SortCategory) = False Then
            If SortType = "Category" Then
                ' The list index equals the array index, because Show_Categ lists categories in
                ' array order.
                SelectedItem = lstCateg.SelectedIndex
                If SelectedItem > -1 Then
                    If (Up = True And SelectedItem > 0) Or (Up = False And SelectedItem <= UBound(SortCategory) - 1) Then
                        'ereten Index in Sort Array zu Buffer SortBuffer1 kopieren
                        CategCopy.Name = SortCategory(SelectedItem).Name

                        ' Copies the selected category into CategCopy element by element, so its
                        ' entries survive the overwriting below.
                        For ii = 0 To UBound(SortCategory(SelectedItem).SubCateg)

                            ' nur erstes "original" Arraylement Redim, ne spätere sind mit den ReDim gleich Vergrößert und mit der For - Schleife gefüllt
                            If ii = 0 Then
                                ReDim CategCopy.SubCateg(0)
                                ReDim CategCopy.DefVal(0)
                            Else
                                ReDim Preserve CategCopy.SubCateg(ii)
                                ReDim Preserve CategCopy.DefVal(ii)
                            End If
                            CategCopy.SubCateg(ii) = SortCategory(SelectedItem).SubCateg(ii)
                            CategCopy.DefVal(ii) = SortCategory(SelectedItem).DefVal(ii)
                        Next
                        If Up = True Then   '2.Index in Sort Array zu Sort 1 kopieren
                            SortCategory(SelectedItem).Name = SortCategory(SelectedItem - 1).Name
                            For ii = 0 To UBound(SortCategory(SelectedItem - 1).SubCateg)
                                If ii = 0 Then
                                    ReDim SortCategory(SelectedItem).SubCateg(0)
                                    ReDim SortCategory(SelectedItem).DefVal(0)
                                Else
                                    ReDim Preserve SortCategory(SelectedItem).SubCateg(ii)
                                    ReDim Preserve SortCategory(SelectedItem).DefVal(ii)
                                End If
                                SortCategory(SelectedItem).SubCateg(ii) = SortCategory(SelectedItem - 1).SubCateg(ii)
                                SortCategory(SelectedItem).DefVal(ii) = SortCategory(SelectedItem - 1).DefVal(ii)
                            Next
                            '3. Buffer SortBuffer1 in Index 2 kopieren
                            SortCategory(SelectedItem - 1).Name = CategCopy.Name
                            For ii = 0 To UBound(CategCopy.SubCateg)
                                If ii = 0 Then
                                    ReDim SortCategory(SelectedItem - 1).SubCateg(0)
                                    ReDim SortCategory(SelectedItem - 1).DefVal(0)
                                Else
                                    ReDim Preserve SortCategory(SelectedItem - 1).SubCateg(ii)
                                    ReDim Preserve SortCategory(SelectedItem - 1).DefVal(ii)
                                End If
                                SortCategory(SelectedItem - 1).SubCateg(ii) = CategCopy.SubCateg(ii)
                                SortCategory(SelectedItem - 1).DefVal(ii) = CategCopy.DefVal(ii)
                            Next
                            ' Show_Categ selects item 0, so the selection is then moved to the
                            ' entry's new position, which also makes it IndexCateg.
                            Call Show_Categ()
                            Call Show_SubCateg()
                            lstCateg.SelectedIndex = SelectedItem - 1
                        Else
                            'Index 2 in Sort Array zu Sort 1 kopieren
                            SortCategory(SelectedItem).Name = SortCategory(SelectedItem + 1).Name

                            For ii = 0 To UBound(SortCategory(SelectedItem + 1).SubCateg)
                                If ii = 0 Then
                                    ReDim SortCategory(SelectedItem).SubCateg(0)
                                    ReDim SortCategory(SelectedItem).DefVal(0)
                                Else
                                    ReDim Preserve SortCategory(SelectedItem).SubCateg(ii)
                                    ReDim Preserve SortCategory(SelectedItem).DefVal(ii)
                                End If
                                SortCategory(SelectedItem).SubCateg(ii) = SortCategory(SelectedItem + 1).SubCateg(ii)
                                SortCategory(SelectedItem).DefVal(ii) = SortCategory(SelectedItem + 1).DefVal(ii)
                            Next
                            ' 3. Buffer SortBuffer1 in Index 2 kopieren
                            SortCategory(SelectedItem + 1).Name = CategCopy.Name
                            For ii = 0 To UBound(CategCopy.SubCateg)
                                If ii = 0 Then
                                    ReDim SortCategory(SelectedItem + 1).SubCateg(0)
                                    ReDim SortCategory(SelectedItem + 1).DefVal(0)
                                Else
                                    ReDim Preserve SortCategory(SelectedItem + 1).SubCateg(ii)
                                    ReDim Preserve SortCategory(SelectedItem + 1).DefVal(ii)
                                End If
                                SortCategory(SelectedItem + 1).SubCateg(ii) = CategCopy.SubCateg(ii)
                                SortCategory(SelectedItem + 1).DefVal(ii) = CategCopy.DefVal(ii)
                            Next
                            Call Show_Categ()
                            Call Show_SubCateg()
                            lstCateg.SelectedIndex = SelectedItem + 1
                        End If
                    End If
                End If
            Else ' -----------  SortType = "SubCategory" ------------------
                'nur wenn index ungleich 0 ist (der untere oder obere, je nach Richtung) maximaler Kategorie ist (darf nicht versucht werden)
                SelectedItem = lstSubCateg.SelectedIndex


                ' SortType entscheidet zwischen Hauptkategorie (ganzes Array ist gemeint) oder nur "einzelnen" Unterkategorien (subArray is gemeint)
                If SelectedItem > -1 Then

                    ' The parent is found from the subcategory list contents rather than from
                    ' IndexCateg.
                    IndexKateg = Get_Kateg_Von_UnterKateg(SortCategory)
                    If IndexKateg > -1 Then
                        If (Up = True And SelectedItem > 0) Or (Up = False And SelectedItem <= UBound(SortCategory(IndexKateg).SubCateg) - 2) Then
                            'ereten Index in Sort Array zu Buffer SortBuffer1 kopieren
                            ReDim CategCopy.SubCateg(0)
                            ReDim CategCopy.DefVal(0)
                            CategCopy.SubCateg(0) = SortCategory(IndexKateg).SubCateg(SelectedItem)
                            CategCopy.DefVal(0) = SortCategory(IndexKateg).DefVal(SelectedItem)
                            'ablaufen ob engangen Kategoriebegriff raufschieberen oder runterschieben
                            If Up = True Then   '2.Index in Sort Array zu Sort 1 kopieren
                                SortCategory(IndexKateg).SubCateg(SelectedItem) = SortCategory(IndexKateg).SubCateg(SelectedItem - 1)
                                SortCategory(IndexKateg).DefVal(SelectedItem) = SortCategory(IndexKateg).DefVal(SelectedItem - 1)
                                '3. Buffer SortBuffer1 in Index 2 kopieren
                                SortCategory(IndexKateg).SubCateg(SelectedItem - 1) = CategCopy.SubCateg(0)
                                SortCategory(IndexKateg).DefVal(SelectedItem - 1) = CategCopy.DefVal(0)

                                ' Only the subcategory list is redrawn; the moved entry is
                                ' selected again at its new position.
                                Call Show_SubCateg()
                                lstSubCateg.SelectedIndex = SelectedItem - 1
                            Else
                                'Index 2 in Sort Array zu Sort 1 kopieren
                                SortCategory(IndexKateg).SubCateg(SelectedItem) = SortCategory(IndexKateg).SubCateg(SelectedItem + 1)
                                SortCategory(IndexKateg).DefVal(SelectedItem) = SortCategory(IndexKateg).DefVal(SelectedItem + 1)
                                ' 3. Buffer SortBuffer1 in Index 2 kopieren
                                SortCategory(IndexKateg).SubCateg(SelectedItem + 1) = CategCopy.SubCateg(0)
                                SortCategory(IndexKateg).DefVal(SelectedItem + 1) = CategCopy.DefVal(0)

                                Call Show_SubCateg()
                                lstSubCateg.SelectedIndex = SelectedItem + 1
                            End If
                        End If
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the display table from TempTableRewPoints and binds it to the grid. Column headers
    ''' follow MainOptions.Language, with German headers for any value other than the three known
    ''' languages. Rows are copied in table order, which btnRewEdit_Click relies on when it
    ''' reselects a row.
    ''' </summary>
    Private Sub Show_RewPointTable()
        Dim i As Integer = 0
        Dim newrow As DataRow = Nothing

        ' A new table on each call, so headers and rows are always rebuilt from scratch.
        TempTableRewPointsView = New DataTable()

        Select Case MainOptions.Language
            Case "Deutsch"
                TempTableRewPointsView.Columns.Add("Name")
                TempTableRewPointsView.Columns.Add("Datum")
                TempTableRewPointsView.Columns.Add("Punktestand")
                TempTableRewPointsView.Columns.Add("Link")
                TempTableRewPointsView.Columns.Add("Bemerkungen")

            Case "English"
                TempTableRewPointsView.Columns.Add("Name")
                TempTableRewPointsView.Columns.Add("Date")
                TempTableRewPointsView.Columns.Add("Balance")
                TempTableRewPointsView.Columns.Add("Link")
                TempTableRewPointsView.Columns.Add("Notes")

            Case "Espanol"
                TempTableRewPointsView.Columns.Add("Nombre")
                TempTableRewPointsView.Columns.Add("Fecha")
                TempTableRewPointsView.Columns.Add("Saldo")
                TempTableRewPointsView.Columns.Add("Enlace")
                TempTableRewPointsView.Columns.Add("Notas")


            Case Else
                TempTableRewPointsView.Columns.Add("Name")
                TempTableRewPointsView.Columns.Add("Datum")
                TempTableRewPointsView.Columns.Add("Punktestand")
                TempTableRewPointsView.Columns.Add("Link")
                TempTableRewPointsView.Columns.Add("Bemerkungen")

        End Select


        ' DataType is set while the table is still empty, as a DataTable lets a column's type
        ' change only before it holds data.
        TempTableRewPointsView.Columns(1).DataType = GetType(Date)
        TempTableRewPointsView.Columns(2).DataType = GetType(Single)

        ' A Nothing working table leaves the grid with headers but no rows.
        If IsNothing(TempTableRewPoints) = False Then
            For i = 0 To TempTableRewPoints.Rows.Count - 1
                newrow = TempTableRewPointsView.NewRow()
                newrow(0) = TempTableRewPoints.Rows(i)(0)
                newrow(1) = TempTableRewPoints.Rows(i)(1)
                newrow(2) = TempTableRewPoints.Rows(i)(2)
                newrow(3) = TempTableRewPoints.Rows(i)(3)
                newrow(4) = TempTableRewPoints.Rows(i)(4)
                TempTableRewPointsView.Rows.Add(newrow)
            Next

        End If

        ' The grid's columns follow the bound table, so the styles below are applied after binding
        ' and address columns by position.
        dgvRewPointAcc.DataSource = TempTableRewPointsView

        ' The balance is right-aligned, and the link column is drawn blue and underlined.
        dgvRewPointAcc.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvRewPointAcc.Columns(3).DefaultCellStyle.ForeColor = Color.Blue
        dgvRewPointAcc.Columns(3).DefaultCellStyle.Font = New Font(Me.Font, FontStyle.Underline)

        ' Fixed pixel widths for the date and balance columns; the other columns keep their
        ' default widths.
        dgvRewPointAcc.Columns(1).Width = 80
        dgvRewPointAcc.Columns(2).Width = 60
    End Sub


End Class
