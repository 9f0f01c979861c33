Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabMenuMain = New System.Windows.Forms.TabControl()
        Me.tabMenuHome = New System.Windows.Forms.TabPage()
        Me.tabMenuEval = New System.Windows.Forms.TabPage()
        Me.tabMenuTools = New System.Windows.Forms.TabPage()
        Me.tabMenuHelp = New System.Windows.Forms.TabPage()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnFullVersion = New System.Windows.Forms.Button()
        Me.btnOverView = New System.Windows.Forms.Button()
        Me.btnExpenses = New System.Windows.Forms.Button()
        Me.btnDevelopment = New System.Windows.Forms.Button()
        Me.lblEvalPeriod = New System.Windows.Forms.Label()
        Me.cmbEvalPeriod = New System.Windows.Forms.ComboBox()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.btnCalculator = New System.Windows.Forms.Button()
        Me.btnCurrCalc = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnContact = New System.Windows.Forms.Button()
        Me.btnRegister = New System.Windows.Forms.Button()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.grpIncome = New System.Windows.Forms.GroupBox()
        Me.cmbIncCategory = New System.Windows.Forms.ComboBox()
        Me.cmbIncSubCateg = New System.Windows.Forms.ComboBox()
        Me.txtIncAmount = New System.Windows.Forms.TextBox()
        Me.lblIncCurr = New System.Windows.Forms.Label()
        Me.grpExpenses = New System.Windows.Forms.GroupBox()
        Me.rdbExpFix = New System.Windows.Forms.RadioButton()
        Me.rdbExpVar = New System.Windows.Forms.RadioButton()
        Me.cmbExpCategory = New System.Windows.Forms.ComboBox()
        Me.cmbExpSubCateg = New System.Windows.Forms.ComboBox()
        Me.txtExpAmount = New System.Windows.Forms.TextBox()
        Me.lblExpCurr = New System.Windows.Forms.Label()
        Me.btnAddIncExp = New System.Windows.Forms.Button()
        Me.grpSummary = New System.Windows.Forms.GroupBox()
        Me.lblSumTotIncDescr = New System.Windows.Forms.Label()
        Me.lblSumIncAmount = New System.Windows.Forms.Label()
        Me.lblSumIncCurr = New System.Windows.Forms.Label()
        Me.lblSumTotExpDescr = New System.Windows.Forms.Label()
        Me.lblSumExpAmount = New System.Windows.Forms.Label()
        Me.lblSumExpCurr = New System.Windows.Forms.Label()
        Me.lblSumProfDescr = New System.Windows.Forms.Label()
        Me.lblSumTotalAmount = New System.Windows.Forms.Label()
        Me.lblSumTotalCurr = New System.Windows.Forms.Label()
        Me.tabTableMain = New System.Windows.Forms.TabControl()
        Me.tabIncome = New System.Windows.Forms.TabPage()
        Me.dgvIncome = New System.Windows.Forms.DataGridView()
        Me.lblTabIncSummary = New System.Windows.Forms.Label()
        Me.lblTabIncTotal = New System.Windows.Forms.Label()
        Me.lblTabIncAmount = New System.Windows.Forms.Label()
        Me.lblTabIncCurr = New System.Windows.Forms.Label()
        Me.btnIncEdit = New System.Windows.Forms.Button()
        Me.btnIncDelete = New System.Windows.Forms.Button()
        Me.tabExpFix = New System.Windows.Forms.TabPage()
        Me.dgvExpFix = New System.Windows.Forms.DataGridView()
        Me.lblTabExpFixSummary = New System.Windows.Forms.Label()
        Me.lblTabExpFixTotal = New System.Windows.Forms.Label()
        Me.lblTabExpFixAmount = New System.Windows.Forms.Label()
        Me.lblTabExpFixCurr = New System.Windows.Forms.Label()
        Me.btnExpFixEdit = New System.Windows.Forms.Button()
        Me.btnExpFixDelete = New System.Windows.Forms.Button()
        Me.tabExpVar = New System.Windows.Forms.TabPage()
        Me.dgvExpVar = New System.Windows.Forms.DataGridView()
        Me.lblTabExpVarSummary = New System.Windows.Forms.Label()
        Me.lblTabExpVarTotal = New System.Windows.Forms.Label()
        Me.lblTabExpVarAmount = New System.Windows.Forms.Label()
        Me.lblTabExpVarCurr = New System.Windows.Forms.Label()
        Me.btnExpVarEdit = New System.Windows.Forms.Button()
        Me.btnExpVarDelete = New System.Windows.Forms.Button()
        Me.tabRewPoints = New System.Windows.Forms.TabPage()
        Me.dgvRewPoints = New System.Windows.Forms.DataGridView()
        Me.lblRewSummary = New System.Windows.Forms.Label()
        Me.btnRewManage = New System.Windows.Forms.Button()
        Me.lblRewBalance = New System.Windows.Forms.Label()
        Me.txtRewBalance = New System.Windows.Forms.TextBox()
        Me.cmnContextHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnResetColWidth = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnContextIncExpFix = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnWeekly = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnBiWeekly = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnMonthly = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnQuarterly = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnSemiAnnual = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnAnnually = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnUserDefined = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnNotCarryOver = New System.Windows.Forms.ToolStripMenuItem()
        Me.tabMenuMain.SuspendLayout()
        Me.tabMenuHome.SuspendLayout()
        Me.tabMenuEval.SuspendLayout()
        Me.tabMenuTools.SuspendLayout()
        Me.tabMenuHelp.SuspendLayout()
        Me.grpIncome.SuspendLayout()
        Me.grpExpenses.SuspendLayout()
        Me.grpSummary.SuspendLayout()
        Me.tabTableMain.SuspendLayout()
        Me.tabIncome.SuspendLayout()
        Me.tabExpFix.SuspendLayout()
        Me.tabExpVar.SuspendLayout()
        Me.tabRewPoints.SuspendLayout()
        CType(Me.dgvIncome, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvExpFix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvExpVar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRewPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnContextHeader.SuspendLayout()
        Me.cmnContextIncExpFix.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMenuMain
        '
        Me.tabMenuMain.Controls.Add(Me.tabMenuHome)
        Me.tabMenuMain.Controls.Add(Me.tabMenuEval)
        Me.tabMenuMain.Controls.Add(Me.tabMenuTools)
        Me.tabMenuMain.Controls.Add(Me.tabMenuHelp)
        Me.tabMenuMain.Location = New System.Drawing.Point(12, 6)
        Me.tabMenuMain.Name = "tabMenuMain"
        Me.tabMenuMain.SelectedIndex = 0
        Me.tabMenuMain.Size = New System.Drawing.Size(1110, 100)
        Me.tabMenuMain.TabIndex = 0
        '
        'tabMenuHome
        '
        Me.tabMenuHome.Controls.Add(Me.btnSave)
        Me.tabMenuHome.Controls.Add(Me.btnExport)
        Me.tabMenuHome.Controls.Add(Me.btnImport)
        Me.tabMenuHome.Controls.Add(Me.btnPrint)
        Me.tabMenuHome.Controls.Add(Me.btnClose)
        Me.tabMenuHome.Controls.Add(Me.btnFullVersion)
        Me.tabMenuHome.Location = New System.Drawing.Point(4, 22)
        Me.tabMenuHome.Name = "tabMenuHome"
        Me.tabMenuHome.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMenuHome.Size = New System.Drawing.Size(1102, 74)
        Me.tabMenuHome.TabIndex = 1
        Me.tabMenuHome.Text = "Start"
        Me.tabMenuHome.UseVisualStyleBackColor = True
        '
        'tabMenuEval
        '
        Me.tabMenuEval.Controls.Add(Me.btnOverView)
        Me.tabMenuEval.Controls.Add(Me.btnExpenses)
        Me.tabMenuEval.Controls.Add(Me.btnDevelopment)
        Me.tabMenuEval.Controls.Add(Me.lblEvalPeriod)
        Me.tabMenuEval.Controls.Add(Me.cmbEvalPeriod)
        Me.tabMenuEval.Location = New System.Drawing.Point(4, 22)
        Me.tabMenuEval.Name = "tabMenuEval"
        Me.tabMenuEval.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMenuEval.Size = New System.Drawing.Size(1102, 74)
        Me.tabMenuEval.TabIndex = 2
        Me.tabMenuEval.Text = "Evaluation"
        Me.tabMenuEval.UseVisualStyleBackColor = True
        '
        'tabMenuTools
        '
        Me.tabMenuTools.Controls.Add(Me.btnOptions)
        Me.tabMenuTools.Controls.Add(Me.btnCalculator)
        Me.tabMenuTools.Controls.Add(Me.btnCurrCalc)
        Me.tabMenuTools.Location = New System.Drawing.Point(4, 22)
        Me.tabMenuTools.Name = "tabMenuTools"
        Me.tabMenuTools.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMenuTools.Size = New System.Drawing.Size(1102, 74)
        Me.tabMenuTools.TabIndex = 3
        Me.tabMenuTools.Text = "Tools"
        Me.tabMenuTools.UseVisualStyleBackColor = True
        '
        'tabMenuHelp
        '
        Me.tabMenuHelp.Controls.Add(Me.btnHelp)
        Me.tabMenuHelp.Controls.Add(Me.btnContact)
        Me.tabMenuHelp.Controls.Add(Me.btnRegister)
        Me.tabMenuHelp.Controls.Add(Me.btnInfo)
        Me.tabMenuHelp.Location = New System.Drawing.Point(4, 22)
        Me.tabMenuHelp.Name = "tabMenuHelp"
        Me.tabMenuHelp.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMenuHelp.Size = New System.Drawing.Size(1102, 74)
        Me.tabMenuHelp.TabIndex = 4
        Me.tabMenuHelp.Text = "?"
        Me.tabMenuHelp.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.save_disabled
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSave.Location = New System.Drawing.Point(15, 15)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(40, 40)
        Me.btnSave.TabIndex = 5
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.export
        Me.btnExport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExport.Location = New System.Drawing.Point(70, 15)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(40, 40)
        Me.btnExport.TabIndex = 6
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        Me.btnImport.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.import
        Me.btnImport.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnImport.Location = New System.Drawing.Point(125, 15)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(40, 40)
        Me.btnImport.TabIndex = 7
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.print
        Me.btnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrint.Location = New System.Drawing.Point(180, 15)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(40, 40)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.close
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.Location = New System.Drawing.Point(235, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(40, 40)
        Me.btnClose.TabIndex = 9
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnFullVersion
        '
        Me.btnFullVersion.Location = New System.Drawing.Point(802, 15)
        Me.btnFullVersion.Name = "btnFullVersion"
        Me.btnFullVersion.Size = New System.Drawing.Size(280, 40)
        Me.btnFullVersion.TabIndex = 10
        Me.btnFullVersion.Text = "Activate / buy full version"
        Me.btnFullVersion.UseVisualStyleBackColor = True
        '
        'btnOverView
        '
        Me.btnOverView.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.column_chart
        Me.btnOverView.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOverView.Location = New System.Drawing.Point(15, 15)
        Me.btnOverView.Name = "btnOverView"
        Me.btnOverView.Size = New System.Drawing.Size(40, 40)
        Me.btnOverView.TabIndex = 11
        Me.btnOverView.UseVisualStyleBackColor = True
        '
        'btnExpenses
        '
        Me.btnExpenses.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.pie_chart_transp
        Me.btnExpenses.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExpenses.Location = New System.Drawing.Point(70, 15)
        Me.btnExpenses.Name = "btnExpenses"
        Me.btnExpenses.Size = New System.Drawing.Size(40, 40)
        Me.btnExpenses.TabIndex = 12
        Me.btnExpenses.UseVisualStyleBackColor = True
        '
        'btnDevelopment
        '
        Me.btnDevelopment.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.line_chart_transp
        Me.btnDevelopment.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDevelopment.Location = New System.Drawing.Point(125, 15)
        Me.btnDevelopment.Name = "btnDevelopment"
        Me.btnDevelopment.Size = New System.Drawing.Size(40, 40)
        Me.btnDevelopment.TabIndex = 13
        Me.btnDevelopment.UseVisualStyleBackColor = True
        '
        'lblEvalPeriod
        '
        Me.lblEvalPeriod.AutoSize = True
        Me.lblEvalPeriod.Location = New System.Drawing.Point(880, 28)
        Me.lblEvalPeriod.Name = "lblEvalPeriod"
        Me.lblEvalPeriod.Size = New System.Drawing.Size(37, 13)
        Me.lblEvalPeriod.TabIndex = 14
        Me.lblEvalPeriod.Text = "Show:"
        '
        'cmbEvalPeriod
        '
        Me.cmbEvalPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEvalPeriod.FormattingEnabled = True
        Me.cmbEvalPeriod.Location = New System.Drawing.Point(920, 25)
        Me.cmbEvalPeriod.Name = "cmbEvalPeriod"
        Me.cmbEvalPeriod.Size = New System.Drawing.Size(170, 21)
        Me.cmbEvalPeriod.TabIndex = 15
        '
        'btnOptions
        '
        Me.btnOptions.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.options
        Me.btnOptions.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOptions.Location = New System.Drawing.Point(15, 15)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(40, 40)
        Me.btnOptions.TabIndex = 16
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'btnCalculator
        '
        Me.btnCalculator.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.calculator
        Me.btnCalculator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCalculator.Location = New System.Drawing.Point(70, 15)
        Me.btnCalculator.Name = "btnCalculator"
        Me.btnCalculator.Size = New System.Drawing.Size(40, 40)
        Me.btnCalculator.TabIndex = 17
        Me.btnCalculator.UseVisualStyleBackColor = True
        '
        'btnCurrCalc
        '
        Me.btnCurrCalc.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.curr_calc
        Me.btnCurrCalc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCurrCalc.Location = New System.Drawing.Point(125, 15)
        Me.btnCurrCalc.Name = "btnCurrCalc"
        Me.btnCurrCalc.Size = New System.Drawing.Size(40, 40)
        Me.btnCurrCalc.TabIndex = 18
        Me.btnCurrCalc.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.help
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHelp.Location = New System.Drawing.Point(15, 15)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(40, 40)
        Me.btnHelp.TabIndex = 19
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnContact
        '
        Me.btnContact.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.mail
        Me.btnContact.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnContact.Location = New System.Drawing.Point(70, 15)
        Me.btnContact.Name = "btnContact"
        Me.btnContact.Size = New System.Drawing.Size(40, 40)
        Me.btnContact.TabIndex = 20
        Me.btnContact.UseVisualStyleBackColor = True
        '
        'btnRegister
        '
        Me.btnRegister.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.register
        Me.btnRegister.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRegister.Location = New System.Drawing.Point(125, 15)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.Size = New System.Drawing.Size(40, 40)
        Me.btnRegister.TabIndex = 21
        Me.btnRegister.UseVisualStyleBackColor = True
        '
        'btnInfo
        '
        Me.btnInfo.Location = New System.Drawing.Point(1047, 15)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(40, 40)
        Me.btnInfo.TabIndex = 22
        Me.btnInfo.Text = "Info"
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(12, 120)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(265, 20)
        Me.dtpDate.TabIndex = 23
        '
        'grpIncome
        '
        Me.grpIncome.Controls.Add(Me.cmbIncCategory)
        Me.grpIncome.Controls.Add(Me.cmbIncSubCateg)
        Me.grpIncome.Controls.Add(Me.txtIncAmount)
        Me.grpIncome.Controls.Add(Me.lblIncCurr)
        Me.grpIncome.Location = New System.Drawing.Point(12, 150)
        Me.grpIncome.Name = "grpIncome"
        Me.grpIncome.Size = New System.Drawing.Size(265, 108)
        Me.grpIncome.TabIndex = 24
        Me.grpIncome.TabStop = False
        Me.grpIncome.Text = "Income"
        '
        'cmbIncCategory
        '
        Me.cmbIncCategory.FormattingEnabled = True
        Me.cmbIncCategory.Location = New System.Drawing.Point(10, 20)
        Me.cmbIncCategory.Name = "cmbIncCategory"
        Me.cmbIncCategory.Size = New System.Drawing.Size(245, 21)
        Me.cmbIncCategory.TabIndex = 25
        '
        'cmbIncSubCateg
        '
        Me.cmbIncSubCateg.FormattingEnabled = True
        Me.cmbIncSubCateg.Location = New System.Drawing.Point(10, 47)
        Me.cmbIncSubCateg.Name = "cmbIncSubCateg"
        Me.cmbIncSubCateg.Size = New System.Drawing.Size(245, 21)
        Me.cmbIncSubCateg.TabIndex = 26
        '
        'txtIncAmount
        '
        Me.txtIncAmount.Location = New System.Drawing.Point(10, 75)
        Me.txtIncAmount.Name = "txtIncAmount"
        Me.txtIncAmount.Size = New System.Drawing.Size(180, 20)
        Me.txtIncAmount.TabIndex = 27
        Me.txtIncAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIncCurr
        '
        Me.lblIncCurr.Location = New System.Drawing.Point(196, 78)
        Me.lblIncCurr.Name = "lblIncCurr"
        Me.lblIncCurr.Size = New System.Drawing.Size(59, 13)
        Me.lblIncCurr.TabIndex = 28
        Me.lblIncCurr.Text = "EUR"
        '
        'grpExpenses
        '
        Me.grpExpenses.Controls.Add(Me.rdbExpFix)
        Me.grpExpenses.Controls.Add(Me.rdbExpVar)
        Me.grpExpenses.Controls.Add(Me.cmbExpCategory)
        Me.grpExpenses.Controls.Add(Me.cmbExpSubCateg)
        Me.grpExpenses.Controls.Add(Me.txtExpAmount)
        Me.grpExpenses.Controls.Add(Me.lblExpCurr)
        Me.grpExpenses.Location = New System.Drawing.Point(12, 266)
        Me.grpExpenses.Name = "grpExpenses"
        Me.grpExpenses.Size = New System.Drawing.Size(265, 135)
        Me.grpExpenses.TabIndex = 29
        Me.grpExpenses.TabStop = False
        Me.grpExpenses.Text = "Expenses"
        '
        'rdbExpFix
        '
        Me.rdbExpFix.AutoSize = True
        Me.rdbExpFix.Checked = True
        Me.rdbExpFix.Location = New System.Drawing.Point(10, 19)
        Me.rdbExpFix.Name = "rdbExpFix"
        Me.rdbExpFix.Size = New System.Drawing.Size(40, 17)
        Me.rdbExpFix.TabIndex = 30
        Me.rdbExpFix.TabStop = True
        Me.rdbExpFix.Text = "fix"
        Me.rdbExpFix.UseVisualStyleBackColor = True
        '
        'rdbExpVar
        '
        Me.rdbExpVar.AutoSize = True
        Me.rdbExpVar.Location = New System.Drawing.Point(130, 19)
        Me.rdbExpVar.Name = "rdbExpVar"
        Me.rdbExpVar.Size = New System.Drawing.Size(60, 17)
        Me.rdbExpVar.TabIndex = 31
        Me.rdbExpVar.Text = "variable"
        Me.rdbExpVar.UseVisualStyleBackColor = True
        '
        'cmbExpCategory
        '
        Me.cmbExpCategory.FormattingEnabled = True
        Me.cmbExpCategory.Location = New System.Drawing.Point(10, 46)
        Me.cmbExpCategory.Name = "cmbExpCategory"
        Me.cmbExpCategory.Size = New System.Drawing.Size(245, 21)
        Me.cmbExpCategory.TabIndex = 32
        '
        'cmbExpSubCateg
        '
        Me.cmbExpSubCateg.FormattingEnabled = True
        Me.cmbExpSubCateg.Location = New System.Drawing.Point(10, 73)
        Me.cmbExpSubCateg.Name = "cmbExpSubCateg"
        Me.cmbExpSubCateg.Size = New System.Drawing.Size(245, 21)
        Me.cmbExpSubCateg.TabIndex = 33
        '
        'txtExpAmount
        '
        Me.txtExpAmount.Location = New System.Drawing.Point(10, 101)
        Me.txtExpAmount.Name = "txtExpAmount"
        Me.txtExpAmount.Size = New System.Drawing.Size(180, 20)
        Me.txtExpAmount.TabIndex = 34
        Me.txtExpAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblExpCurr
        '
        Me.lblExpCurr.Location = New System.Drawing.Point(196, 104)
        Me.lblExpCurr.Name = "lblExpCurr"
        Me.lblExpCurr.Size = New System.Drawing.Size(59, 13)
        Me.lblExpCurr.TabIndex = 35
        Me.lblExpCurr.Text = "EUR"
        '
        'btnAddIncExp
        '
        Me.btnAddIncExp.Location = New System.Drawing.Point(12, 409)
        Me.btnAddIncExp.Name = "btnAddIncExp"
        Me.btnAddIncExp.Size = New System.Drawing.Size(265, 30)
        Me.btnAddIncExp.TabIndex = 36
        Me.btnAddIncExp.Text = "Add..."
        Me.btnAddIncExp.UseVisualStyleBackColor = True
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.lblSumTotIncDescr)
        Me.grpSummary.Controls.Add(Me.lblSumIncAmount)
        Me.grpSummary.Controls.Add(Me.lblSumIncCurr)
        Me.grpSummary.Controls.Add(Me.lblSumTotExpDescr)
        Me.grpSummary.Controls.Add(Me.lblSumExpAmount)
        Me.grpSummary.Controls.Add(Me.lblSumExpCurr)
        Me.grpSummary.Controls.Add(Me.lblSumProfDescr)
        Me.grpSummary.Controls.Add(Me.lblSumTotalAmount)
        Me.grpSummary.Controls.Add(Me.lblSumTotalCurr)
        Me.grpSummary.Location = New System.Drawing.Point(12, 449)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(265, 100)
        Me.grpSummary.TabIndex = 37
        Me.grpSummary.TabStop = False
        Me.grpSummary.Text = "Summary"
        '
        'lblSumTotIncDescr
        '
        Me.lblSumTotIncDescr.Location = New System.Drawing.Point(10, 22)
        Me.lblSumTotIncDescr.Name = "lblSumTotIncDescr"
        Me.lblSumTotIncDescr.Size = New System.Drawing.Size(115, 20)
        Me.lblSumTotIncDescr.TabIndex = 38
        Me.lblSumTotIncDescr.Text = "Total Income"
        Me.lblSumTotIncDescr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSumIncAmount
        '
        Me.lblSumIncAmount.Location = New System.Drawing.Point(125, 22)
        Me.lblSumIncAmount.Name = "lblSumIncAmount"
        Me.lblSumIncAmount.Size = New System.Drawing.Size(85, 20)
        Me.lblSumIncAmount.TabIndex = 39
        Me.lblSumIncAmount.Text = "0.00"
        Me.lblSumIncAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumIncCurr
        '
        Me.lblSumIncCurr.Location = New System.Drawing.Point(212, 22)
        Me.lblSumIncCurr.Name = "lblSumIncCurr"
        Me.lblSumIncCurr.Size = New System.Drawing.Size(45, 20)
        Me.lblSumIncCurr.TabIndex = 40
        Me.lblSumIncCurr.Text = "EUR"
        Me.lblSumIncCurr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSumTotExpDescr
        '
        Me.lblSumTotExpDescr.Location = New System.Drawing.Point(10, 46)
        Me.lblSumTotExpDescr.Name = "lblSumTotExpDescr"
        Me.lblSumTotExpDescr.Size = New System.Drawing.Size(115, 20)
        Me.lblSumTotExpDescr.TabIndex = 41
        Me.lblSumTotExpDescr.Text = "Total Expenses"
        Me.lblSumTotExpDescr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSumExpAmount
        '
        Me.lblSumExpAmount.Location = New System.Drawing.Point(125, 46)
        Me.lblSumExpAmount.Name = "lblSumExpAmount"
        Me.lblSumExpAmount.Size = New System.Drawing.Size(85, 20)
        Me.lblSumExpAmount.TabIndex = 42
        Me.lblSumExpAmount.Text = "0.00"
        Me.lblSumExpAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumExpCurr
        '
        Me.lblSumExpCurr.Location = New System.Drawing.Point(212, 46)
        Me.lblSumExpCurr.Name = "lblSumExpCurr"
        Me.lblSumExpCurr.Size = New System.Drawing.Size(45, 20)
        Me.lblSumExpCurr.TabIndex = 43
        Me.lblSumExpCurr.Text = "EUR"
        Me.lblSumExpCurr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSumProfDescr
        '
        Me.lblSumProfDescr.Location = New System.Drawing.Point(10, 70)
        Me.lblSumProfDescr.Name = "lblSumProfDescr"
        Me.lblSumProfDescr.Size = New System.Drawing.Size(115, 20)
        Me.lblSumProfDescr.TabIndex = 44
        Me.lblSumProfDescr.Text = "Profit / Loss"
        Me.lblSumProfDescr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSumTotalAmount
        '
        Me.lblSumTotalAmount.Location = New System.Drawing.Point(125, 70)
        Me.lblSumTotalAmount.Name = "lblSumTotalAmount"
        Me.lblSumTotalAmount.Size = New System.Drawing.Size(85, 20)
        Me.lblSumTotalAmount.TabIndex = 45
        Me.lblSumTotalAmount.Text = "0.00"
        Me.lblSumTotalAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumTotalCurr
        '
        Me.lblSumTotalCurr.Location = New System.Drawing.Point(212, 70)
        Me.lblSumTotalCurr.Name = "lblSumTotalCurr"
        Me.lblSumTotalCurr.Size = New System.Drawing.Size(45, 20)
        Me.lblSumTotalCurr.TabIndex = 46
        Me.lblSumTotalCurr.Text = "EUR"
        Me.lblSumTotalCurr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabTableMain
        '
        Me.tabTableMain.Controls.Add(Me.tabIncome)
        Me.tabTableMain.Controls.Add(Me.tabExpFix)
        Me.tabTableMain.Controls.Add(Me.tabExpVar)
        Me.tabTableMain.Controls.Add(Me.tabRewPoints)
        Me.tabTableMain.Location = New System.Drawing.Point(290, 115)
        Me.tabTableMain.Name = "tabTableMain"
        Me.tabTableMain.SelectedIndex = 0
        Me.tabTableMain.Size = New System.Drawing.Size(832, 574)
        Me.tabTableMain.TabIndex = 47
        '
        'tabIncome
        '
        Me.tabIncome.Controls.Add(Me.dgvIncome)
        Me.tabIncome.Controls.Add(Me.lblTabIncSummary)
        Me.tabIncome.Controls.Add(Me.lblTabIncTotal)
        Me.tabIncome.Controls.Add(Me.lblTabIncAmount)
        Me.tabIncome.Controls.Add(Me.lblTabIncCurr)
        Me.tabIncome.Controls.Add(Me.btnIncEdit)
        Me.tabIncome.Controls.Add(Me.btnIncDelete)
        Me.tabIncome.Location = New System.Drawing.Point(4, 22)
        Me.tabIncome.Name = "tabIncome"
        Me.tabIncome.Padding = New System.Windows.Forms.Padding(3)
        Me.tabIncome.Size = New System.Drawing.Size(824, 548)
        Me.tabIncome.TabIndex = 48
        Me.tabIncome.Text = "Income"
        Me.tabIncome.UseVisualStyleBackColor = True
        '
        'dgvIncome
        '
        Me.dgvIncome.AllowUserToAddRows = False
        Me.dgvIncome.AllowUserToDeleteRows = False
        Me.dgvIncome.AllowUserToResizeRows = False
        Me.dgvIncome.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvIncome.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIncome.Location = New System.Drawing.Point(6, 6)
        Me.dgvIncome.Name = "dgvIncome"
        Me.dgvIncome.ReadOnly = True
        Me.dgvIncome.RowHeadersVisible = False
        Me.dgvIncome.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvIncome.Size = New System.Drawing.Size(812, 458)
        Me.dgvIncome.TabIndex = 49
        '
        'lblTabIncSummary
        '
        Me.lblTabIncSummary.Location = New System.Drawing.Point(6, 470)
        Me.lblTabIncSummary.Name = "lblTabIncSummary"
        Me.lblTabIncSummary.Size = New System.Drawing.Size(812, 20)
        Me.lblTabIncSummary.TabIndex = 50
        Me.lblTabIncSummary.Text = ""
        Me.lblTabIncSummary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTabIncTotal
        '
        Me.lblTabIncTotal.Location = New System.Drawing.Point(623, 496)
        Me.lblTabIncTotal.Name = "lblTabIncTotal"
        Me.lblTabIncTotal.Size = New System.Drawing.Size(60, 20)
        Me.lblTabIncTotal.TabIndex = 51
        Me.lblTabIncTotal.Text = "Total:"
        Me.lblTabIncTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTabIncAmount
        '
        Me.lblTabIncAmount.Location = New System.Drawing.Point(683, 496)
        Me.lblTabIncAmount.Name = "lblTabIncAmount"
        Me.lblTabIncAmount.Size = New System.Drawing.Size(90, 20)
        Me.lblTabIncAmount.TabIndex = 52
        Me.lblTabIncAmount.Text = "0.00"
        Me.lblTabIncAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTabIncCurr
        '
        Me.lblTabIncCurr.Location = New System.Drawing.Point(773, 496)
        Me.lblTabIncCurr.Name = "lblTabIncCurr"
        Me.lblTabIncCurr.Size = New System.Drawing.Size(45, 20)
        Me.lblTabIncCurr.TabIndex = 53
        Me.lblTabIncCurr.Text = "EUR"
        Me.lblTabIncCurr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnIncEdit
        '
        Me.btnIncEdit.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.edit_disabled
        Me.btnIncEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIncEdit.Location = New System.Drawing.Point(6, 496)
        Me.btnIncEdit.Name = "btnIncEdit"
        Me.btnIncEdit.Size = New System.Drawing.Size(35, 35)
        Me.btnIncEdit.TabIndex = 54
        Me.btnIncEdit.UseVisualStyleBackColor = True
        '
        'btnIncDelete
        '
        Me.btnIncDelete.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.delete_disabled
        Me.btnIncDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnIncDelete.Location = New System.Drawing.Point(47, 496)
        Me.btnIncDelete.Name = "btnIncDelete"
        Me.btnIncDelete.Size = New System.Drawing.Size(35, 35)
        Me.btnIncDelete.TabIndex = 55
        Me.btnIncDelete.UseVisualStyleBackColor = True
        '
        'tabExpFix
        '
        Me.tabExpFix.Controls.Add(Me.dgvExpFix)
        Me.tabExpFix.Controls.Add(Me.lblTabExpFixSummary)
        Me.tabExpFix.Controls.Add(Me.lblTabExpFixTotal)
        Me.tabExpFix.Controls.Add(Me.lblTabExpFixAmount)
        Me.tabExpFix.Controls.Add(Me.lblTabExpFixCurr)
        Me.tabExpFix.Controls.Add(Me.btnExpFixEdit)
        Me.tabExpFix.Controls.Add(Me.btnExpFixDelete)
        Me.tabExpFix.Location = New System.Drawing.Point(4, 22)
        Me.tabExpFix.Name = "tabExpFix"
        Me.tabExpFix.Padding = New System.Windows.Forms.Padding(3)
        Me.tabExpFix.Size = New System.Drawing.Size(824, 548)
        Me.tabExpFix.TabIndex = 56
        Me.tabExpFix.Text = "Fixed Expenses"
        Me.tabExpFix.UseVisualStyleBackColor = True
        '
        'dgvExpFix
        '
        Me.dgvExpFix.AllowUserToAddRows = False
        Me.dgvExpFix.AllowUserToDeleteRows = False
        Me.dgvExpFix.AllowUserToResizeRows = False
        Me.dgvExpFix.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvExpFix.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExpFix.Location = New System.Drawing.Point(6, 6)
        Me.dgvExpFix.Name = "dgvExpFix"
        Me.dgvExpFix.ReadOnly = True
        Me.dgvExpFix.RowHeadersVisible = False
        Me.dgvExpFix.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvExpFix.Size = New System.Drawing.Size(812, 458)
        Me.dgvExpFix.TabIndex = 57
        '
        'lblTabExpFixSummary
        '
        Me.lblTabExpFixSummary.Location = New System.Drawing.Point(6, 470)
        Me.lblTabExpFixSummary.Name = "lblTabExpFixSummary"
        Me.lblTabExpFixSummary.Size = New System.Drawing.Size(812, 20)
        Me.lblTabExpFixSummary.TabIndex = 58
        Me.lblTabExpFixSummary.Text = ""
        Me.lblTabExpFixSummary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTabExpFixTotal
        '
        Me.lblTabExpFixTotal.Location = New System.Drawing.Point(623, 496)
        Me.lblTabExpFixTotal.Name = "lblTabExpFixTotal"
        Me.lblTabExpFixTotal.Size = New System.Drawing.Size(60, 20)
        Me.lblTabExpFixTotal.TabIndex = 59
        Me.lblTabExpFixTotal.Text = "Total:"
        Me.lblTabExpFixTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTabExpFixAmount
        '
        Me.lblTabExpFixAmount.Location = New System.Drawing.Point(683, 496)
        Me.lblTabExpFixAmount.Name = "lblTabExpFixAmount"
        Me.lblTabExpFixAmount.Size = New System.Drawing.Size(90, 20)
        Me.lblTabExpFixAmount.TabIndex = 60
        Me.lblTabExpFixAmount.Text = "0.00"
        Me.lblTabExpFixAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTabExpFixCurr
        '
        Me.lblTabExpFixCurr.Location = New System.Drawing.Point(773, 496)
        Me.lblTabExpFixCurr.Name = "lblTabExpFixCurr"
        Me.lblTabExpFixCurr.Size = New System.Drawing.Size(45, 20)
        Me.lblTabExpFixCurr.TabIndex = 61
        Me.lblTabExpFixCurr.Text = "EUR"
        Me.lblTabExpFixCurr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExpFixEdit
        '
        Me.btnExpFixEdit.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.edit_disabled
        Me.btnExpFixEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExpFixEdit.Location = New System.Drawing.Point(6, 496)
        Me.btnExpFixEdit.Name = "btnExpFixEdit"
        Me.btnExpFixEdit.Size = New System.Drawing.Size(35, 35)
        Me.btnExpFixEdit.TabIndex = 62
        Me.btnExpFixEdit.UseVisualStyleBackColor = True
        '
        'btnExpFixDelete
        '
        Me.btnExpFixDelete.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.delete_disabled
        Me.btnExpFixDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExpFixDelete.Location = New System.Drawing.Point(47, 496)
        Me.btnExpFixDelete.Name = "btnExpFixDelete"
        Me.btnExpFixDelete.Size = New System.Drawing.Size(35, 35)
        Me.btnExpFixDelete.TabIndex = 63
        Me.btnExpFixDelete.UseVisualStyleBackColor = True
        '
        'tabExpVar
        '
        Me.tabExpVar.Controls.Add(Me.dgvExpVar)
        Me.tabExpVar.Controls.Add(Me.lblTabExpVarSummary)
        Me.tabExpVar.Controls.Add(Me.lblTabExpVarTotal)
        Me.tabExpVar.Controls.Add(Me.lblTabExpVarAmount)
        Me.tabExpVar.Controls.Add(Me.lblTabExpVarCurr)
        Me.tabExpVar.Controls.Add(Me.btnExpVarEdit)
        Me.tabExpVar.Controls.Add(Me.btnExpVarDelete)
        Me.tabExpVar.Location = New System.Drawing.Point(4, 22)
        Me.tabExpVar.Name = "tabExpVar"
        Me.tabExpVar.Padding = New System.Windows.Forms.Padding(3)
        Me.tabExpVar.Size = New System.Drawing.Size(824, 548)
        Me.tabExpVar.TabIndex = 64
        Me.tabExpVar.Text = "Variable Expenses"
        Me.tabExpVar.UseVisualStyleBackColor = True
        '
        'dgvExpVar
        '
        Me.dgvExpVar.AllowUserToAddRows = False
        Me.dgvExpVar.AllowUserToDeleteRows = False
        Me.dgvExpVar.AllowUserToResizeRows = False
        Me.dgvExpVar.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvExpVar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExpVar.Location = New System.Drawing.Point(6, 6)
        Me.dgvExpVar.Name = "dgvExpVar"
        Me.dgvExpVar.ReadOnly = True
        Me.dgvExpVar.RowHeadersVisible = False
        Me.dgvExpVar.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvExpVar.Size = New System.Drawing.Size(812, 458)
        Me.dgvExpVar.TabIndex = 65
        '
        'lblTabExpVarSummary
        '
        Me.lblTabExpVarSummary.Location = New System.Drawing.Point(6, 470)
        Me.lblTabExpVarSummary.Name = "lblTabExpVarSummary"
        Me.lblTabExpVarSummary.Size = New System.Drawing.Size(812, 20)
        Me.lblTabExpVarSummary.TabIndex = 66
        Me.lblTabExpVarSummary.Text = ""
        Me.lblTabExpVarSummary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTabExpVarTotal
        '
        Me.lblTabExpVarTotal.Location = New System.Drawing.Point(623, 496)
        Me.lblTabExpVarTotal.Name = "lblTabExpVarTotal"
        Me.lblTabExpVarTotal.Size = New System.Drawing.Size(60, 20)
        Me.lblTabExpVarTotal.TabIndex = 67
        Me.lblTabExpVarTotal.Text = "Total:"
        Me.lblTabExpVarTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTabExpVarAmount
        '
        Me.lblTabExpVarAmount.Location = New System.Drawing.Point(683, 496)
        Me.lblTabExpVarAmount.Name = "lblTabExpVarAmount"
        Me.lblTabExpVarAmount.Size = New System.Drawing.Size(90, 20)
        Me.lblTabExpVarAmount.TabIndex = 68
        Me.lblTabExpVarAmount.Text = "0.00"
        Me.lblTabExpVarAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTabExpVarCurr
        '
        Me.lblTabExpVarCurr.Location = New System.Drawing.Point(773, 496)
        Me.lblTabExpVarCurr.Name = "lblTabExpVarCurr"
        Me.lblTabExpVarCurr.Size = New System.Drawing.Size(45, 20)
        Me.lblTabExpVarCurr.TabIndex = 69
        Me.lblTabExpVarCurr.Text = "EUR"
        Me.lblTabExpVarCurr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExpVarEdit
        '
        Me.btnExpVarEdit.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.edit_disabled
        Me.btnExpVarEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExpVarEdit.Location = New System.Drawing.Point(6, 496)
        Me.btnExpVarEdit.Name = "btnExpVarEdit"
        Me.btnExpVarEdit.Size = New System.Drawing.Size(35, 35)
        Me.btnExpVarEdit.TabIndex = 70
        Me.btnExpVarEdit.UseVisualStyleBackColor = True
        '
        'btnExpVarDelete
        '
        Me.btnExpVarDelete.BackgroundImage = Global.Haushaltsbuch_70.My.Resources.Resources.delete_disabled
        Me.btnExpVarDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExpVarDelete.Location = New System.Drawing.Point(47, 496)
        Me.btnExpVarDelete.Name = "btnExpVarDelete"
        Me.btnExpVarDelete.Size = New System.Drawing.Size(35, 35)
        Me.btnExpVarDelete.TabIndex = 71
        Me.btnExpVarDelete.UseVisualStyleBackColor = True
        '
        'tabRewPoints
        '
        Me.tabRewPoints.Controls.Add(Me.dgvRewPoints)
        Me.tabRewPoints.Controls.Add(Me.lblRewSummary)
        Me.tabRewPoints.Controls.Add(Me.btnRewManage)
        Me.tabRewPoints.Controls.Add(Me.lblRewBalance)
        Me.tabRewPoints.Controls.Add(Me.txtRewBalance)
        Me.tabRewPoints.Location = New System.Drawing.Point(4, 22)
        Me.tabRewPoints.Name = "tabRewPoints"
        Me.tabRewPoints.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRewPoints.Size = New System.Drawing.Size(824, 548)
        Me.tabRewPoints.TabIndex = 72
        Me.tabRewPoints.Text = "Reward Points"
        Me.tabRewPoints.UseVisualStyleBackColor = True
        '
        'dgvRewPoints
        '
        Me.dgvRewPoints.AllowUserToAddRows = False
        Me.dgvRewPoints.AllowUserToDeleteRows = False
        Me.dgvRewPoints.AllowUserToResizeRows = False
        Me.dgvRewPoints.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvRewPoints.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRewPoints.Location = New System.Drawing.Point(6, 6)
        Me.dgvRewPoints.MultiSelect = False
        Me.dgvRewPoints.Name = "dgvRewPoints"
        Me.dgvRewPoints.ReadOnly = True
        Me.dgvRewPoints.RowHeadersVisible = False
        Me.dgvRewPoints.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRewPoints.Size = New System.Drawing.Size(812, 458)
        Me.dgvRewPoints.TabIndex = 73
        '
        'lblRewSummary
        '
        Me.lblRewSummary.Location = New System.Drawing.Point(6, 444)
        Me.lblRewSummary.Name = "lblRewSummary"
        Me.lblRewSummary.Size = New System.Drawing.Size(812, 20)
        Me.lblRewSummary.TabIndex = 74
        Me.lblRewSummary.Text = ""
        Me.lblRewSummary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRewManage
        '
        Me.btnRewManage.Location = New System.Drawing.Point(6, 470)
        Me.btnRewManage.Name = "btnRewManage"
        Me.btnRewManage.Size = New System.Drawing.Size(110, 25)
        Me.btnRewManage.TabIndex = 75
        Me.btnRewManage.Text = "Manage..."
        Me.btnRewManage.UseVisualStyleBackColor = True
        '
        'lblRewBalance
        '
        Me.lblRewBalance.AutoSize = True
        Me.lblRewBalance.Location = New System.Drawing.Point(660, 474)
        Me.lblRewBalance.Name = "lblRewBalance"
        Me.lblRewBalance.Size = New System.Drawing.Size(49, 13)
        Me.lblRewBalance.TabIndex = 76
        Me.lblRewBalance.Text = "Balance:"
        '
        'txtRewBalance
        '
        Me.txtRewBalance.Location = New System.Drawing.Point(718, 470)
        Me.txtRewBalance.Name = "txtRewBalance"
        Me.txtRewBalance.Size = New System.Drawing.Size(100, 20)
        Me.txtRewBalance.TabIndex = 77
        Me.txtRewBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmnContextHeader
        '
        Me.cmnContextHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnResetColWidth})
        Me.cmnContextHeader.Name = "cmnContextHeader"
        Me.cmnContextHeader.Size = New System.Drawing.Size(260, 26)
        '
        'cmnResetColWidth
        '
        Me.cmnResetColWidth.Name = "cmnResetColWidth"
        Me.cmnResetColWidth.Size = New System.Drawing.Size(259, 22)
        Me.cmnResetColWidth.Text = "Reset column width..."
        '
        'cmnContextIncExpFix
        '
        Me.cmnContextIncExpFix.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnWeekly, Me.cmnBiWeekly, Me.cmnMonthly, Me.cmnQuarterly, Me.cmnSemiAnnual, Me.cmnAnnually, Me.cmnUserDefined, Me.cmnNotCarryOver})
        Me.cmnContextIncExpFix.Name = "cmnContextIncExpFix"
        Me.cmnContextIncExpFix.Size = New System.Drawing.Size(260, 180)
        '
        'cmnWeekly
        '
        Me.cmnWeekly.Name = "cmnWeekly"
        Me.cmnWeekly.Size = New System.Drawing.Size(259, 22)
        Me.cmnWeekly.Text = "Weekly"
        '
        'cmnBiWeekly
        '
        Me.cmnBiWeekly.Name = "cmnBiWeekly"
        Me.cmnBiWeekly.Size = New System.Drawing.Size(259, 22)
        Me.cmnBiWeekly.Text = "Bi-weekly"
        '
        'cmnMonthly
        '
        Me.cmnMonthly.Name = "cmnMonthly"
        Me.cmnMonthly.Size = New System.Drawing.Size(259, 22)
        Me.cmnMonthly.Text = "Monthly"
        '
        'cmnQuarterly
        '
        Me.cmnQuarterly.Name = "cmnQuarterly"
        Me.cmnQuarterly.Size = New System.Drawing.Size(259, 22)
        Me.cmnQuarterly.Text = "Quarterly"
        '
        'cmnSemiAnnual
        '
        Me.cmnSemiAnnual.Name = "cmnSemiAnnual"
        Me.cmnSemiAnnual.Size = New System.Drawing.Size(259, 22)
        Me.cmnSemiAnnual.Text = "Semi-annually"
        '
        'cmnAnnually
        '
        Me.cmnAnnually.Name = "cmnAnnually"
        Me.cmnAnnually.Size = New System.Drawing.Size(259, 22)
        Me.cmnAnnually.Text = "Annually"
        '
        'cmnUserDefined
        '
        Me.cmnUserDefined.Name = "cmnUserDefined"
        Me.cmnUserDefined.Size = New System.Drawing.Size(259, 22)
        Me.cmnUserDefined.Text = "User defined"
        '
        'cmnNotCarryOver
        '
        Me.cmnNotCarryOver.Name = "cmnNotCarryOver"
        Me.cmnNotCarryOver.Size = New System.Drawing.Size(259, 22)
        Me.cmnNotCarryOver.Text = "Do NOT carry over automatically..."
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1134, 701)
        Me.Controls.Add(Me.tabTableMain)
        Me.Controls.Add(Me.grpSummary)
        Me.Controls.Add(Me.btnAddIncExp)
        Me.Controls.Add(Me.grpExpenses)
        Me.Controls.Add(Me.grpIncome)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.tabMenuMain)
        Me.Name = "Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Household Accounting Book"
        Me.cmnContextHeader.ResumeLayout(False)
        Me.cmnContextIncExpFix.ResumeLayout(False)
        CType(Me.dgvIncome, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvExpFix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvExpVar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRewPoints, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRewPoints.ResumeLayout(False)
        Me.tabRewPoints.PerformLayout()
        Me.tabExpVar.ResumeLayout(False)
        Me.tabExpVar.PerformLayout()
        Me.tabExpFix.ResumeLayout(False)
        Me.tabExpFix.PerformLayout()
        Me.tabIncome.ResumeLayout(False)
        Me.tabIncome.PerformLayout()
        Me.tabTableMain.ResumeLayout(False)
        Me.grpSummary.ResumeLayout(False)
        Me.grpSummary.PerformLayout()
        Me.grpExpenses.ResumeLayout(False)
        Me.grpExpenses.PerformLayout()
        Me.grpIncome.ResumeLayout(False)
        Me.grpIncome.PerformLayout()
        Me.tabMenuHelp.ResumeLayout(False)
        Me.tabMenuHelp.PerformLayout()
        Me.tabMenuTools.ResumeLayout(False)
        Me.tabMenuTools.PerformLayout()
        Me.tabMenuEval.ResumeLayout(False)
        Me.tabMenuEval.PerformLayout()
        Me.tabMenuHome.ResumeLayout(False)
        Me.tabMenuHome.PerformLayout()
        Me.tabMenuMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
        'Mono rebuilds the bound columns of a DataGridView when its handle is created. The grids get
        'their handles here, so the column settings made when the tables are shown stay.
        Me.dgvIncome.Handle.ToInt64()
        Me.dgvExpFix.Handle.ToInt64()
        Me.dgvExpVar.Handle.ToInt64()
        Me.dgvRewPoints.Handle.ToInt64()

    End Sub
End Class
