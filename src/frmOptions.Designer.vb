<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.tabOptions = New System.Windows.Forms.TabControl()
        Me.tabCategories = New System.Windows.Forms.TabPage()
        Me.lblCategSubCateg = New System.Windows.Forms.Label()
        Me.lblCategCategories = New System.Windows.Forms.Label()
        Me.btnCategAdd = New System.Windows.Forms.Button()
        Me.btnCategSort = New System.Windows.Forms.Button()
        Me.btnCategDown = New System.Windows.Forms.Button()
        Me.btnCategUp = New System.Windows.Forms.Button()
        Me.btnCategDelete = New System.Windows.Forms.Button()
        Me.btnCategEdit = New System.Windows.Forms.Button()
        Me.lblCategNew = New System.Windows.Forms.Label()
        Me.txtSubCategNew = New System.Windows.Forms.TextBox()
        Me.txtCategNew = New System.Windows.Forms.TextBox()
        Me.rdbCategExpVar = New System.Windows.Forms.RadioButton()
        Me.rdbCategExpFix = New System.Windows.Forms.RadioButton()
        Me.rdbCategInc = New System.Windows.Forms.RadioButton()
        Me.lstSubCateg = New System.Windows.Forms.ListBox()
        Me.lstCateg = New System.Windows.Forms.ListBox()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.chkGenAnimateButtons = New System.Windows.Forms.CheckBox()
        Me.txtGenPassWordConf = New System.Windows.Forms.TextBox()
        Me.txtGenPassWord = New System.Windows.Forms.TextBox()
        Me.lblGenPassWordConf = New System.Windows.Forms.Label()
        Me.chkGenPassWord = New System.Windows.Forms.CheckBox()
        Me.grpGenAutomaticCarryOver = New System.Windows.Forms.GroupBox()
        Me.btnGenManageCarryOver = New System.Windows.Forms.Button()
        Me.chkGenCarryOverExpFix = New System.Windows.Forms.CheckBox()
        Me.chkGenCarryOverInc = New System.Windows.Forms.CheckBox()
        Me.chkGenSaveDefaultValues = New System.Windows.Forms.CheckBox()
        Me.btnGenColWidthReset = New System.Windows.Forms.Button()
        Me.chkGenSaveColWidth = New System.Windows.Forms.CheckBox()
        Me.cmbGenLanguage = New System.Windows.Forms.ComboBox()
        Me.lblGenLanguage = New System.Windows.Forms.Label()
        Me.tabCurrency = New System.Windows.Forms.TabPage()
        Me.txtCurFixExchRate = New System.Windows.Forms.TextBox()
        Me.lblCurFixExchRateCurr = New System.Windows.Forms.Label()
        Me.lblCurrExchRate = New System.Windows.Forms.Label()
        Me.lblCurFixExchRate = New System.Windows.Forms.Label()
        Me.rdbUseFixExchRate = New System.Windows.Forms.RadioButton()
        Me.rdbUseCurrExchRate = New System.Windows.Forms.RadioButton()
        Me.cmbCurrCurrencies = New System.Windows.Forms.ComboBox()
        Me.lblCurCurrency = New System.Windows.Forms.Label()
        Me.pnlCurInfoExchRate = New System.Windows.Forms.Panel()
        Me.tabRewPoints = New System.Windows.Forms.TabPage()
        Me.btnRewEdit = New System.Windows.Forms.Button()
        Me.btnRewDelete = New System.Windows.Forms.Button()
        Me.btnRewAdd = New System.Windows.Forms.Button()
        Me.txtRewNotes = New System.Windows.Forms.TextBox()
        Me.txtRewLink = New System.Windows.Forms.TextBox()
        Me.txtRewName = New System.Windows.Forms.TextBox()
        Me.lblRewNotes = New System.Windows.Forms.Label()
        Me.lblRewLink = New System.Windows.Forms.Label()
        Me.lblRewName = New System.Windows.Forms.Label()
        Me.dgvRewPointAcc = New System.Windows.Forms.DataGridView()
        Me.chkRewShowRewPointAcc = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ttpHelpCurr = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.tabOptions.SuspendLayout()
        Me.tabCategories.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.grpGenAutomaticCarryOver.SuspendLayout()
        Me.tabCurrency.SuspendLayout()
        Me.tabRewPoints.SuspendLayout()
        CType(Me.dgvRewPointAcc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.tabCategories)
        Me.tabOptions.Controls.Add(Me.tabGeneral)
        Me.tabOptions.Controls.Add(Me.tabCurrency)
        Me.tabOptions.Controls.Add(Me.tabRewPoints)
        Me.tabOptions.Location = New System.Drawing.Point(5, 6)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Padding = New System.Drawing.Point(10, 10)
        Me.tabOptions.SelectedIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(690, 370)
        Me.tabOptions.TabIndex = 0
        '
        'tabCategories
        '
        Me.tabCategories.Controls.Add(Me.lblCategSubCateg)
        Me.tabCategories.Controls.Add(Me.lblCategCategories)
        Me.tabCategories.Controls.Add(Me.btnCategAdd)
        Me.tabCategories.Controls.Add(Me.btnCategSort)
        Me.tabCategories.Controls.Add(Me.btnCategDown)
        Me.tabCategories.Controls.Add(Me.btnCategUp)
        Me.tabCategories.Controls.Add(Me.btnCategDelete)
        Me.tabCategories.Controls.Add(Me.btnCategEdit)
        Me.tabCategories.Controls.Add(Me.lblCategNew)
        Me.tabCategories.Controls.Add(Me.txtSubCategNew)
        Me.tabCategories.Controls.Add(Me.txtCategNew)
        Me.tabCategories.Controls.Add(Me.rdbCategExpVar)
        Me.tabCategories.Controls.Add(Me.rdbCategExpFix)
        Me.tabCategories.Controls.Add(Me.rdbCategInc)
        Me.tabCategories.Controls.Add(Me.lstSubCateg)
        Me.tabCategories.Controls.Add(Me.lstCateg)
        Me.tabCategories.Location = New System.Drawing.Point(4, 36)
        Me.tabCategories.Name = "tabCategories"
        Me.tabCategories.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCategories.Size = New System.Drawing.Size(682, 330)
        Me.tabCategories.TabIndex = 0
        Me.tabCategories.Text = "Categories"
        Me.tabCategories.UseVisualStyleBackColor = True
        '
        'lblCategSubCateg
        '
        Me.lblCategSubCateg.AutoSize = True
        Me.lblCategSubCateg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategSubCateg.Location = New System.Drawing.Point(340, 30)
        Me.lblCategSubCateg.Name = "lblCategSubCateg"
        Me.lblCategSubCateg.Size = New System.Drawing.Size(92, 13)
        Me.lblCategSubCateg.TabIndex = 12
        Me.lblCategSubCateg.Text = "Sub categories"
        '
        'lblCategCategories
        '
        Me.lblCategCategories.AutoSize = True
        Me.lblCategCategories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategCategories.Location = New System.Drawing.Point(187, 30)
        Me.lblCategCategories.Name = "lblCategCategories"
        Me.lblCategCategories.Size = New System.Drawing.Size(67, 13)
        Me.lblCategCategories.TabIndex = 11
        Me.lblCategCategories.Text = "Categories"
        '
        'btnCategAdd
        '
        Me.btnCategAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCategAdd.Location = New System.Drawing.Point(483, 207)
        Me.btnCategAdd.Name = "btnCategAdd"
        Me.btnCategAdd.Size = New System.Drawing.Size(110, 25)
        Me.btnCategAdd.TabIndex = 7
        Me.btnCategAdd.Text = "Add..."
        Me.btnCategAdd.UseVisualStyleBackColor = True
        '
        'btnCategSort
        '
        Me.btnCategSort.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.abc_up_22
        Me.btnCategSort.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCategSort.Location = New System.Drawing.Point(483, 54)
        Me.btnCategSort.Name = "btnCategSort"
        Me.btnCategSort.Size = New System.Drawing.Size(35, 30)
        Me.btnCategSort.TabIndex = 9
        Me.btnCategSort.TabStop = False
        Me.btnCategSort.UseVisualStyleBackColor = True
        '
        'btnCategDown
        '
        Me.btnCategDown.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.down_small_22
        Me.btnCategDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCategDown.Location = New System.Drawing.Point(483, 158)
        Me.btnCategDown.Name = "btnCategDown"
        Me.btnCategDown.Size = New System.Drawing.Size(35, 30)
        Me.btnCategDown.TabIndex = 8
        Me.btnCategDown.TabStop = False
        Me.btnCategDown.UseVisualStyleBackColor = True
        '
        'btnCategUp
        '
        Me.btnCategUp.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.up_small_22
        Me.btnCategUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCategUp.Location = New System.Drawing.Point(483, 123)
        Me.btnCategUp.Name = "btnCategUp"
        Me.btnCategUp.Size = New System.Drawing.Size(35, 30)
        Me.btnCategUp.TabIndex = 7
        Me.btnCategUp.TabStop = False
        Me.btnCategUp.UseVisualStyleBackColor = True
        '
        'btnCategDelete
        '
        Me.btnCategDelete.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.delete
        Me.btnCategDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCategDelete.Location = New System.Drawing.Point(231, 245)
        Me.btnCategDelete.Name = "btnCategDelete"
        Me.btnCategDelete.Size = New System.Drawing.Size(35, 35)
        Me.btnCategDelete.TabIndex = 6
        Me.btnCategDelete.TabStop = False
        Me.btnCategDelete.UseVisualStyleBackColor = True
        '
        'btnCategEdit
        '
        Me.btnCategEdit.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.edit
        Me.btnCategEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCategEdit.Location = New System.Drawing.Point(190, 245)
        Me.btnCategEdit.Name = "btnCategEdit"
        Me.btnCategEdit.Size = New System.Drawing.Size(35, 35)
        Me.btnCategEdit.TabIndex = 5
        Me.btnCategEdit.TabStop = False
        Me.btnCategEdit.UseVisualStyleBackColor = True
        '
        'lblCategNew
        '
        Me.lblCategNew.AutoSize = True
        Me.lblCategNew.Location = New System.Drawing.Point(131, 213)
        Me.lblCategNew.Name = "lblCategNew"
        Me.lblCategNew.Size = New System.Drawing.Size(38, 13)
        Me.lblCategNew.TabIndex = 4
        Me.lblCategNew.Text = "New..."
        '
        'txtSubCategNew
        '
        Me.txtSubCategNew.Location = New System.Drawing.Point(343, 210)
        Me.txtSubCategNew.Name = "txtSubCategNew"
        Me.txtSubCategNew.Size = New System.Drawing.Size(134, 20)
        Me.txtSubCategNew.TabIndex = 6
        '
        'txtCategNew
        '
        Me.txtCategNew.Location = New System.Drawing.Point(190, 210)
        Me.txtCategNew.Name = "txtCategNew"
        Me.txtCategNew.Size = New System.Drawing.Size(134, 20)
        Me.txtCategNew.TabIndex = 5
        '
        'rdbCategExpVar
        '
        Me.rdbCategExpVar.AutoSize = True
        Me.rdbCategExpVar.Location = New System.Drawing.Point(15, 96)
        Me.rdbCategExpVar.Name = "rdbCategExpVar"
        Me.rdbCategExpVar.Size = New System.Drawing.Size(112, 17)
        Me.rdbCategExpVar.TabIndex = 2
        Me.rdbCategExpVar.TabStop = True
        Me.rdbCategExpVar.Text = "Variable Expenses"
        Me.rdbCategExpVar.UseVisualStyleBackColor = True
        '
        'rdbCategExpFix
        '
        Me.rdbCategExpFix.AutoSize = True
        Me.rdbCategExpFix.Location = New System.Drawing.Point(15, 62)
        Me.rdbCategExpFix.Name = "rdbCategExpFix"
        Me.rdbCategExpFix.Size = New System.Drawing.Size(99, 17)
        Me.rdbCategExpFix.TabIndex = 1
        Me.rdbCategExpFix.TabStop = True
        Me.rdbCategExpFix.Text = "Fixed Expenses"
        Me.rdbCategExpFix.UseVisualStyleBackColor = True
        '
        'rdbCategInc
        '
        Me.rdbCategInc.AutoSize = True
        Me.rdbCategInc.Location = New System.Drawing.Point(15, 28)
        Me.rdbCategInc.Name = "rdbCategInc"
        Me.rdbCategInc.Size = New System.Drawing.Size(60, 17)
        Me.rdbCategInc.TabIndex = 0
        Me.rdbCategInc.TabStop = True
        Me.rdbCategInc.Text = "Income"
        Me.rdbCategInc.UseVisualStyleBackColor = True
        '
        'lstSubCateg
        '
        Me.lstSubCateg.FormattingEnabled = True
        Me.lstSubCateg.Location = New System.Drawing.Point(343, 54)
        Me.lstSubCateg.Name = "lstSubCateg"
        Me.lstSubCateg.Size = New System.Drawing.Size(134, 134)
        Me.lstSubCateg.TabIndex = 4
        '
        'lstCateg
        '
        Me.lstCateg.FormattingEnabled = True
        Me.lstCateg.Location = New System.Drawing.Point(190, 54)
        Me.lstCateg.Name = "lstCateg"
        Me.lstCateg.Size = New System.Drawing.Size(134, 134)
        Me.lstCateg.TabIndex = 3
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.chkGenAnimateButtons)
        Me.tabGeneral.Controls.Add(Me.txtGenPassWordConf)
        Me.tabGeneral.Controls.Add(Me.txtGenPassWord)
        Me.tabGeneral.Controls.Add(Me.lblGenPassWordConf)
        Me.tabGeneral.Controls.Add(Me.chkGenPassWord)
        Me.tabGeneral.Controls.Add(Me.grpGenAutomaticCarryOver)
        Me.tabGeneral.Controls.Add(Me.btnGenColWidthReset)
        Me.tabGeneral.Controls.Add(Me.chkGenSaveColWidth)
        Me.tabGeneral.Controls.Add(Me.cmbGenLanguage)
        Me.tabGeneral.Controls.Add(Me.lblGenLanguage)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 36)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(682, 330)
        Me.tabGeneral.TabIndex = 1
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'chkGenAnimateButtons
        '
        Me.chkGenAnimateButtons.AutoSize = True
        Me.chkGenAnimateButtons.Location = New System.Drawing.Point(21, 228)
        Me.chkGenAnimateButtons.Name = "chkGenAnimateButtons"
        Me.chkGenAnimateButtons.Size = New System.Drawing.Size(103, 17)
        Me.chkGenAnimateButtons.TabIndex = 11
        Me.chkGenAnimateButtons.Text = "Animate Buttons"
        Me.chkGenAnimateButtons.UseVisualStyleBackColor = True
        Me.chkGenAnimateButtons.Visible = False
        '
        'txtGenPassWordConf
        '
        Me.txtGenPassWordConf.Location = New System.Drawing.Point(377, 295)
        Me.txtGenPassWordConf.Name = "txtGenPassWordConf"
        Me.txtGenPassWordConf.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtGenPassWordConf.Size = New System.Drawing.Size(140, 20)
        Me.txtGenPassWordConf.TabIndex = 10
        '
        'txtGenPassWord
        '
        Me.txtGenPassWord.Enabled = False
        Me.txtGenPassWord.Location = New System.Drawing.Point(377, 258)
        Me.txtGenPassWord.Name = "txtGenPassWord"
        Me.txtGenPassWord.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtGenPassWord.Size = New System.Drawing.Size(140, 20)
        Me.txtGenPassWord.TabIndex = 9
        '
        'lblGenPassWordConf
        '
        Me.lblGenPassWordConf.AutoSize = True
        Me.lblGenPassWordConf.Location = New System.Drawing.Point(247, 298)
        Me.lblGenPassWordConf.Name = "lblGenPassWordConf"
        Me.lblGenPassWordConf.Size = New System.Drawing.Size(79, 13)
        Me.lblGenPassWordConf.TabIndex = 6
        Me.lblGenPassWordConf.Text = "Please confirm:"
        '
        'chkGenPassWord
        '
        Me.chkGenPassWord.AutoSize = True
        Me.chkGenPassWord.Location = New System.Drawing.Point(21, 261)
        Me.chkGenPassWord.Name = "chkGenPassWord"
        Me.chkGenPassWord.Size = New System.Drawing.Size(157, 17)
        Me.chkGenPassWord.TabIndex = 8
        Me.chkGenPassWord.Text = "Enable password protection"
        Me.chkGenPassWord.UseVisualStyleBackColor = True
        '
        'grpGenAutomaticCarryOver
        '
        Me.grpGenAutomaticCarryOver.Controls.Add(Me.btnGenManageCarryOver)
        Me.grpGenAutomaticCarryOver.Controls.Add(Me.chkGenCarryOverExpFix)
        Me.grpGenAutomaticCarryOver.Controls.Add(Me.chkGenCarryOverInc)
        Me.grpGenAutomaticCarryOver.Controls.Add(Me.chkGenSaveDefaultValues)
        Me.grpGenAutomaticCarryOver.Location = New System.Drawing.Point(6, 100)
        Me.grpGenAutomaticCarryOver.Name = "grpGenAutomaticCarryOver"
        Me.grpGenAutomaticCarryOver.Size = New System.Drawing.Size(670, 113)
        Me.grpGenAutomaticCarryOver.TabIndex = 4
        Me.grpGenAutomaticCarryOver.TabStop = False
        '
        'btnGenManageCarryOver
        '
        Me.btnGenManageCarryOver.Location = New System.Drawing.Point(554, 74)
        Me.btnGenManageCarryOver.Name = "btnGenManageCarryOver"
        Me.btnGenManageCarryOver.Size = New System.Drawing.Size(110, 25)
        Me.btnGenManageCarryOver.TabIndex = 7
        Me.btnGenManageCarryOver.Text = "Manage..."
        Me.btnGenManageCarryOver.UseVisualStyleBackColor = True
        '
        'chkGenCarryOverExpFix
        '
        Me.chkGenCarryOverExpFix.AutoSize = True
        Me.chkGenCarryOverExpFix.Location = New System.Drawing.Point(15, 79)
        Me.chkGenCarryOverExpFix.Name = "chkGenCarryOverExpFix"
        Me.chkGenCarryOverExpFix.Size = New System.Drawing.Size(199, 17)
        Me.chkGenCarryOverExpFix.TabIndex = 6
        Me.chkGenCarryOverExpFix.Text = "Carry over fix expenses automatically"
        Me.chkGenCarryOverExpFix.UseVisualStyleBackColor = True
        '
        'chkGenCarryOverInc
        '
        Me.chkGenCarryOverInc.AutoSize = True
        Me.chkGenCarryOverInc.Location = New System.Drawing.Point(15, 49)
        Me.chkGenCarryOverInc.Name = "chkGenCarryOverInc"
        Me.chkGenCarryOverInc.Size = New System.Drawing.Size(175, 17)
        Me.chkGenCarryOverInc.TabIndex = 5
        Me.chkGenCarryOverInc.Text = "Carry over income automatically"
        Me.chkGenCarryOverInc.UseVisualStyleBackColor = True
        '
        'chkGenSaveDefaultValues
        '
        Me.chkGenSaveDefaultValues.AutoSize = True
        Me.chkGenSaveDefaultValues.Location = New System.Drawing.Point(15, 19)
        Me.chkGenSaveDefaultValues.Name = "chkGenSaveDefaultValues"
        Me.chkGenSaveDefaultValues.Size = New System.Drawing.Size(379, 17)
        Me.chkGenSaveDefaultValues.TabIndex = 4
        Me.chkGenSaveDefaultValues.Text = "Save default values for income and fix expenses and suggest automatically"
        Me.chkGenSaveDefaultValues.UseVisualStyleBackColor = True
        '
        'btnGenColWidthReset
        '
        Me.btnGenColWidthReset.Location = New System.Drawing.Point(285, 52)
        Me.btnGenColWidthReset.Name = "btnGenColWidthReset"
        Me.btnGenColWidthReset.Size = New System.Drawing.Size(110, 22)
        Me.btnGenColWidthReset.TabIndex = 3
        Me.btnGenColWidthReset.Text = "Reset"
        Me.btnGenColWidthReset.UseVisualStyleBackColor = True
        '
        'chkGenSaveColWidth
        '
        Me.chkGenSaveColWidth.AutoSize = True
        Me.chkGenSaveColWidth.Location = New System.Drawing.Point(21, 56)
        Me.chkGenSaveColWidth.Name = "chkGenSaveColWidth"
        Me.chkGenSaveColWidth.Size = New System.Drawing.Size(179, 17)
        Me.chkGenSaveColWidth.TabIndex = 2
        Me.chkGenSaveColWidth.Text = "Automatically save column width"
        Me.chkGenSaveColWidth.UseVisualStyleBackColor = True
        '
        'cmbGenLanguage
        '
        Me.cmbGenLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGenLanguage.FormattingEnabled = True
        Me.cmbGenLanguage.Items.AddRange(New Object() {"Deutsch", "English"})
        Me.cmbGenLanguage.Location = New System.Drawing.Point(98, 14)
        Me.cmbGenLanguage.Name = "cmbGenLanguage"
        Me.cmbGenLanguage.Size = New System.Drawing.Size(121, 21)
        Me.cmbGenLanguage.TabIndex = 1
        '
        'lblGenLanguage
        '
        Me.lblGenLanguage.Location = New System.Drawing.Point(15, 13)
        Me.lblGenLanguage.Name = "lblGenLanguage"
        Me.lblGenLanguage.Size = New System.Drawing.Size(68, 20)
        Me.lblGenLanguage.TabIndex = 0
        Me.lblGenLanguage.Text = "Language"
        Me.lblGenLanguage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabCurrency
        '
        Me.tabCurrency.Controls.Add(Me.txtCurFixExchRate)
        Me.tabCurrency.Controls.Add(Me.lblCurFixExchRateCurr)
        Me.tabCurrency.Controls.Add(Me.lblCurrExchRate)
        Me.tabCurrency.Controls.Add(Me.lblCurFixExchRate)
        Me.tabCurrency.Controls.Add(Me.rdbUseFixExchRate)
        Me.tabCurrency.Controls.Add(Me.rdbUseCurrExchRate)
        Me.tabCurrency.Controls.Add(Me.cmbCurrCurrencies)
        Me.tabCurrency.Controls.Add(Me.lblCurCurrency)
        Me.tabCurrency.Controls.Add(Me.pnlCurInfoExchRate)
        Me.tabCurrency.Location = New System.Drawing.Point(4, 36)
        Me.tabCurrency.Name = "tabCurrency"
        Me.tabCurrency.Size = New System.Drawing.Size(682, 330)
        Me.tabCurrency.TabIndex = 2
        Me.tabCurrency.Text = "Currency"
        Me.tabCurrency.UseVisualStyleBackColor = True
        '
        'txtCurFixExchRate
        '
        Me.txtCurFixExchRate.Location = New System.Drawing.Point(217, 179)
        Me.txtCurFixExchRate.Name = "txtCurFixExchRate"
        Me.txtCurFixExchRate.Size = New System.Drawing.Size(76, 20)
        Me.txtCurFixExchRate.TabIndex = 5
        Me.txtCurFixExchRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCurFixExchRateCurr
        '
        Me.lblCurFixExchRateCurr.Location = New System.Drawing.Point(299, 179)
        Me.lblCurFixExchRateCurr.Name = "lblCurFixExchRateCurr"
        Me.lblCurFixExchRateCurr.Size = New System.Drawing.Size(40, 20)
        Me.lblCurFixExchRateCurr.TabIndex = 4
        Me.lblCurFixExchRateCurr.Text = "CAD"
        Me.lblCurFixExchRateCurr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurrExchRate
        '
        Me.lblCurrExchRate.Location = New System.Drawing.Point(141, 103)
        Me.lblCurrExchRate.Name = "lblCurrExchRate"
        Me.lblCurrExchRate.Size = New System.Drawing.Size(322, 20)
        Me.lblCurrExchRate.TabIndex = 4
        Me.lblCurrExchRate.Text = "1.00 CAD ="
        Me.lblCurrExchRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurFixExchRate
        '
        Me.lblCurFixExchRate.Location = New System.Drawing.Point(141, 178)
        Me.lblCurFixExchRate.Name = "lblCurFixExchRate"
        Me.lblCurFixExchRate.Size = New System.Drawing.Size(70, 20)
        Me.lblCurFixExchRate.TabIndex = 4
        Me.lblCurFixExchRate.Text = "1.00 CAD ="
        Me.lblCurFixExchRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdbUseFixExchRate
        '
        Me.rdbUseFixExchRate.AutoSize = True
        Me.rdbUseFixExchRate.Location = New System.Drawing.Point(98, 150)
        Me.rdbUseFixExchRate.Name = "rdbUseFixExchRate"
        Me.rdbUseFixExchRate.Size = New System.Drawing.Size(149, 17)
        Me.rdbUseFixExchRate.TabIndex = 2
        Me.rdbUseFixExchRate.TabStop = True
        Me.rdbUseFixExchRate.Text = "Use fixed exchange rate..."
        Me.rdbUseFixExchRate.UseVisualStyleBackColor = True
        '
        'rdbUseCurrExchRate
        '
        Me.rdbUseCurrExchRate.AutoSize = True
        Me.rdbUseCurrExchRate.Location = New System.Drawing.Point(98, 73)
        Me.rdbUseCurrExchRate.Name = "rdbUseCurrExchRate"
        Me.rdbUseCurrExchRate.Size = New System.Drawing.Size(160, 17)
        Me.rdbUseCurrExchRate.TabIndex = 2
        Me.rdbUseCurrExchRate.TabStop = True
        Me.rdbUseCurrExchRate.Text = "Use current exchange rate..."
        Me.rdbUseCurrExchRate.UseVisualStyleBackColor = True
        '
        'cmbCurrCurrencies
        '
        Me.cmbCurrCurrencies.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrCurrencies.FormattingEnabled = True
        Me.cmbCurrCurrencies.Location = New System.Drawing.Point(98, 14)
        Me.cmbCurrCurrencies.Name = "cmbCurrCurrencies"
        Me.cmbCurrCurrencies.Size = New System.Drawing.Size(79, 21)
        Me.cmbCurrCurrencies.TabIndex = 1
        '
        'lblCurCurrency
        '
        Me.lblCurCurrency.Location = New System.Drawing.Point(15, 13)
        Me.lblCurCurrency.Name = "lblCurCurrency"
        Me.lblCurCurrency.Size = New System.Drawing.Size(68, 20)
        Me.lblCurCurrency.TabIndex = 0
        Me.lblCurCurrency.Text = "Currency"
        Me.lblCurCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCurInfoExchRate
        '
        Me.pnlCurInfoExchRate.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.exclamation
        Me.pnlCurInfoExchRate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlCurInfoExchRate.Location = New System.Drawing.Point(337, 63)
        Me.pnlCurInfoExchRate.Name = "pnlCurInfoExchRate"
        Me.pnlCurInfoExchRate.Size = New System.Drawing.Size(35, 35)
        Me.pnlCurInfoExchRate.TabIndex = 3
        '
        'tabRewPoints
        '
        Me.tabRewPoints.Controls.Add(Me.btnRewEdit)
        Me.tabRewPoints.Controls.Add(Me.btnRewDelete)
        Me.tabRewPoints.Controls.Add(Me.btnRewAdd)
        Me.tabRewPoints.Controls.Add(Me.txtRewNotes)
        Me.tabRewPoints.Controls.Add(Me.txtRewLink)
        Me.tabRewPoints.Controls.Add(Me.txtRewName)
        Me.tabRewPoints.Controls.Add(Me.lblRewNotes)
        Me.tabRewPoints.Controls.Add(Me.lblRewLink)
        Me.tabRewPoints.Controls.Add(Me.lblRewName)
        Me.tabRewPoints.Controls.Add(Me.dgvRewPointAcc)
        Me.tabRewPoints.Controls.Add(Me.chkRewShowRewPointAcc)
        Me.tabRewPoints.Location = New System.Drawing.Point(4, 36)
        Me.tabRewPoints.Name = "tabRewPoints"
        Me.tabRewPoints.Size = New System.Drawing.Size(682, 330)
        Me.tabRewPoints.TabIndex = 3
        Me.tabRewPoints.Text = "Reward Points"
        Me.tabRewPoints.UseVisualStyleBackColor = True
        '
        'btnRewEdit
        '
        Me.btnRewEdit.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.edit
        Me.btnRewEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRewEdit.Location = New System.Drawing.Point(243, 281)
        Me.btnRewEdit.Name = "btnRewEdit"
        Me.btnRewEdit.Size = New System.Drawing.Size(35, 35)
        Me.btnRewEdit.TabIndex = 6
        Me.btnRewEdit.UseVisualStyleBackColor = True
        '
        'btnRewDelete
        '
        Me.btnRewDelete.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.delete
        Me.btnRewDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRewDelete.Location = New System.Drawing.Point(284, 281)
        Me.btnRewDelete.Name = "btnRewDelete"
        Me.btnRewDelete.Size = New System.Drawing.Size(35, 35)
        Me.btnRewDelete.TabIndex = 5
        Me.btnRewDelete.UseVisualStyleBackColor = True
        '
        'btnRewAdd
        '
        Me.btnRewAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRewAdd.Location = New System.Drawing.Point(209, 218)
        Me.btnRewAdd.Name = "btnRewAdd"
        Me.btnRewAdd.Size = New System.Drawing.Size(110, 25)
        Me.btnRewAdd.TabIndex = 4
        Me.btnRewAdd.Text = "Add..."
        Me.btnRewAdd.UseVisualStyleBackColor = True
        '
        'txtRewNotes
        '
        Me.txtRewNotes.Location = New System.Drawing.Point(121, 134)
        Me.txtRewNotes.Multiline = True
        Me.txtRewNotes.Name = "txtRewNotes"
        Me.txtRewNotes.Size = New System.Drawing.Size(198, 62)
        Me.txtRewNotes.TabIndex = 3
        '
        'txtRewLink
        '
        Me.txtRewLink.Location = New System.Drawing.Point(121, 92)
        Me.txtRewLink.Name = "txtRewLink"
        Me.txtRewLink.Size = New System.Drawing.Size(198, 20)
        Me.txtRewLink.TabIndex = 2
        '
        'txtRewName
        '
        Me.txtRewName.Location = New System.Drawing.Point(121, 50)
        Me.txtRewName.Name = "txtRewName"
        Me.txtRewName.Size = New System.Drawing.Size(198, 20)
        Me.txtRewName.TabIndex = 1
        '
        'lblRewNotes
        '
        Me.lblRewNotes.AutoSize = True
        Me.lblRewNotes.Location = New System.Drawing.Point(41, 137)
        Me.lblRewNotes.Name = "lblRewNotes"
        Me.lblRewNotes.Size = New System.Drawing.Size(38, 13)
        Me.lblRewNotes.TabIndex = 2
        Me.lblRewNotes.Text = "Notes:"
        '
        'lblRewLink
        '
        Me.lblRewLink.AutoSize = True
        Me.lblRewLink.Location = New System.Drawing.Point(41, 95)
        Me.lblRewLink.Name = "lblRewLink"
        Me.lblRewLink.Size = New System.Drawing.Size(30, 13)
        Me.lblRewLink.TabIndex = 2
        Me.lblRewLink.Text = "Link:"
        '
        'lblRewName
        '
        Me.lblRewName.AutoSize = True
        Me.lblRewName.Location = New System.Drawing.Point(41, 53)
        Me.lblRewName.Name = "lblRewName"
        Me.lblRewName.Size = New System.Drawing.Size(38, 13)
        Me.lblRewName.TabIndex = 2
        Me.lblRewName.Text = "Name:"
        '
        'dgvRewPointAcc
        '
        Me.dgvRewPointAcc.AllowUserToAddRows = False
        Me.dgvRewPointAcc.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvRewPointAcc.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvRewPointAcc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRewPointAcc.Location = New System.Drawing.Point(343, 50)
        Me.dgvRewPointAcc.MultiSelect = False
        Me.dgvRewPointAcc.Name = "dgvRewPointAcc"
        Me.dgvRewPointAcc.ReadOnly = True
        Me.dgvRewPointAcc.RowHeadersVisible = False
        Me.dgvRewPointAcc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRewPointAcc.Size = New System.Drawing.Size(327, 266)
        Me.dgvRewPointAcc.TabIndex = 7
        '
        'chkRewShowRewPointAcc
        '
        Me.chkRewShowRewPointAcc.AutoSize = True
        Me.chkRewShowRewPointAcc.Location = New System.Drawing.Point(15, 13)
        Me.chkRewShowRewPointAcc.Name = "chkRewShowRewPointAcc"
        Me.chkRewShowRewPointAcc.Size = New System.Drawing.Size(170, 17)
        Me.chkRewShowRewPointAcc.TabIndex = 0
        Me.chkRewShowRewPointAcc.Text = "Show reward point accounts..."
        Me.chkRewShowRewPointAcc.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(569, 386)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(110, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(453, 386)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ttpHelpCurr
        '
        Me.ttpHelpCurr.AutoPopDelay = 10000
        Me.ttpHelpCurr.InitialDelay = 500
        Me.ttpHelpCurr.ReshowDelay = 100
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(698, 423)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOptions"
        Me.Text = "Options"
        Me.tabOptions.ResumeLayout(False)
        Me.tabCategories.ResumeLayout(False)
        Me.tabCategories.PerformLayout()
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.grpGenAutomaticCarryOver.ResumeLayout(False)
        Me.grpGenAutomaticCarryOver.PerformLayout()
        Me.tabCurrency.ResumeLayout(False)
        Me.tabCurrency.PerformLayout()
        Me.tabRewPoints.ResumeLayout(False)
        Me.tabRewPoints.PerformLayout()
        CType(Me.dgvRewPointAcc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabOptions As TabControl
    Friend WithEvents tabCategories As TabPage
    Friend WithEvents tabGeneral As TabPage
    Friend WithEvents tabCurrency As TabPage
    Friend WithEvents tabRewPoints As TabPage
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents cmbGenLanguage As ComboBox
    Friend WithEvents lblGenLanguage As Label
    Friend WithEvents lblCurCurrency As Label
    Friend WithEvents cmbCurrCurrencies As ComboBox
    Friend WithEvents pnlCurInfoExchRate As Panel
    Friend WithEvents rdbUseFixExchRate As RadioButton
    Friend WithEvents rdbUseCurrExchRate As RadioButton
    Friend WithEvents txtCurFixExchRate As TextBox
    Friend WithEvents lblCurFixExchRateCurr As Label
    Friend WithEvents lblCurFixExchRate As Label
    Friend WithEvents lblCurrExchRate As Label
    Friend WithEvents ttpHelpCurr As ToolTip
    Friend WithEvents rdbCategExpVar As RadioButton
    Friend WithEvents rdbCategExpFix As RadioButton
    Friend WithEvents rdbCategInc As RadioButton
    Friend WithEvents lstSubCateg As ListBox
    Friend WithEvents lstCateg As ListBox
    Friend WithEvents txtSubCategNew As TextBox
    Friend WithEvents txtCategNew As TextBox
    Friend WithEvents lblCategNew As Label
    Friend WithEvents btnCategEdit As Button
    Friend WithEvents btnCategDown As Button
    Friend WithEvents btnCategUp As Button
    Friend WithEvents btnCategDelete As Button
    Friend WithEvents btnCategSort As Button
    Friend WithEvents btnCategAdd As Button
    Friend WithEvents lblCategSubCateg As Label
    Friend WithEvents lblCategCategories As Label
    Friend WithEvents btnGenColWidthReset As Button
    Friend WithEvents chkGenSaveColWidth As CheckBox
    Friend WithEvents grpGenAutomaticCarryOver As GroupBox
    Friend WithEvents chkGenSaveDefaultValues As CheckBox
    Friend WithEvents chkGenCarryOverExpFix As CheckBox
    Friend WithEvents chkGenCarryOverInc As CheckBox
    Friend WithEvents btnGenManageCarryOver As Button
    Friend WithEvents txtGenPassWordConf As TextBox
    Friend WithEvents txtGenPassWord As TextBox
    Friend WithEvents lblGenPassWordConf As Label
    Friend WithEvents chkGenPassWord As CheckBox
    Friend WithEvents chkRewShowRewPointAcc As CheckBox
    Friend WithEvents btnRewEdit As Button
    Friend WithEvents btnRewDelete As Button
    Friend WithEvents btnRewAdd As Button
    Friend WithEvents txtRewNotes As TextBox
    Friend WithEvents txtRewLink As TextBox
    Friend WithEvents txtRewName As TextBox
    Friend WithEvents lblRewNotes As Label
    Friend WithEvents lblRewLink As Label
    Friend WithEvents lblRewName As Label
    Friend WithEvents dgvRewPointAcc As DataGridView
    Friend WithEvents chkGenAnimateButtons As CheckBox
    Friend WithEvents HelpProvider1 As HelpProvider
End Class
