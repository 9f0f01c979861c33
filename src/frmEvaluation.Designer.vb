Partial Class frmEvaluation
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvaluation))
        Me.tabMenuEvaluation = New System.Windows.Forms.TabControl()
        Me.tabHome = New System.Windows.Forms.TabPage()
        Me.btnPrintChart = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.tabView = New System.Windows.Forms.TabPage()
        Me.lblEvalPeriod = New System.Windows.Forms.Label()
        Me.cmbEvalPeriod = New System.Windows.Forms.ComboBox()
        Me.btnDevelopment = New System.Windows.Forms.Button()
        Me.btnExpenses = New System.Windows.Forms.Button()
        Me.btnOverview = New System.Windows.Forms.Button()
        Me.tabTools = New System.Windows.Forms.TabPage()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.tabHelp = New System.Windows.Forms.TabPage()
        Me.btnContact = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.grpOverview = New System.Windows.Forms.GroupBox()
        Me.lblOvervProfitCurr = New System.Windows.Forms.Label()
        Me.lblOvervExpVarCurr = New System.Windows.Forms.Label()
        Me.lblOvervExpFixCurr = New System.Windows.Forms.Label()
        Me.lblOvervIncCurr = New System.Windows.Forms.Label()
        Me.lblOvervProfitAmount = New System.Windows.Forms.Label()
        Me.lblOvervExpVarAmount = New System.Windows.Forms.Label()
        Me.lblOvervExpFixAmount = New System.Windows.Forms.Label()
        Me.lblOvervIncAmount = New System.Windows.Forms.Label()
        Me.rdbOvervMonthly = New System.Windows.Forms.RadioButton()
        Me.rdbOvervTotalOverv = New System.Windows.Forms.RadioButton()
        Me.lblOvervProfit = New System.Windows.Forms.Label()
        Me.lblOvervExpVar = New System.Windows.Forms.Label()
        Me.lblOvervExpFix = New System.Windows.Forms.Label()
        Me.lblOvervInc = New System.Windows.Forms.Label()
        Me.grpDistribution = New System.Windows.Forms.GroupBox()
        Me.btnDistrSelect = New System.Windows.Forms.Button()
        Me.dgvDistribution = New System.Windows.Forms.DataGridView()
        Me.rdbDistrExpVar = New System.Windows.Forms.RadioButton()
        Me.rdbDistrExpFix = New System.Windows.Forms.RadioButton()
        Me.rdbDistrIncome = New System.Windows.Forms.RadioButton()
        Me.stsStatus = New System.Windows.Forms.StatusStrip()
        Me.tssStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblShowValue = New System.Windows.Forms.Label()
        Me.prdEvalChart = New System.Drawing.Printing.PrintDocument()
        Me.pdlEvalChart = New System.Windows.Forms.PrintDialog()
        Me.cdlEval = New System.Windows.Forms.ColorDialog()
        Me.picEval = New System.Windows.Forms.PictureBox()
        Me.tabMenuEvaluation.SuspendLayout()
        Me.tabHome.SuspendLayout()
        Me.tabView.SuspendLayout()
        Me.tabTools.SuspendLayout()
        Me.tabHelp.SuspendLayout()
        Me.grpOverview.SuspendLayout()
        Me.grpDistribution.SuspendLayout()
        CType(Me.dgvDistribution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsStatus.SuspendLayout()
        CType(Me.picEval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabMenuEvaluation
        '
        Me.tabMenuEvaluation.Controls.Add(Me.tabHome)
        Me.tabMenuEvaluation.Controls.Add(Me.tabView)
        Me.tabMenuEvaluation.Controls.Add(Me.tabTools)
        Me.tabMenuEvaluation.Controls.Add(Me.tabHelp)
        Me.tabMenuEvaluation.Location = New System.Drawing.Point(12, 12)
        Me.tabMenuEvaluation.Name = "tabMenuEvaluation"
        Me.tabMenuEvaluation.Padding = New System.Drawing.Point(10, 10)
        Me.tabMenuEvaluation.SelectedIndex = 0
        Me.tabMenuEvaluation.Size = New System.Drawing.Size(961, 110)
        Me.tabMenuEvaluation.TabIndex = 0
        '
        'tabHome
        '
        Me.tabHome.Controls.Add(Me.btnPrintChart)
        Me.tabHome.Controls.Add(Me.btnClose)
        Me.tabHome.Location = New System.Drawing.Point(4, 36)
        Me.tabHome.Name = "tabHome"
        Me.tabHome.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHome.Size = New System.Drawing.Size(953, 70)
        Me.tabHome.TabIndex = 0
        Me.tabHome.Text = "Home"
        Me.tabHome.UseVisualStyleBackColor = True
        '
        'btnPrintChart
        '
        Me.btnPrintChart.BackgroundImage = My.Resources.Resources.print
        Me.btnPrintChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrintChart.Location = New System.Drawing.Point(15, 15)
        Me.btnPrintChart.Name = "btnPrintChart"
        Me.btnPrintChart.Size = New System.Drawing.Size(40, 40)
        Me.btnPrintChart.TabIndex = 1
        Me.btnPrintChart.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackgroundImage = My.Resources.Resources.close
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.Location = New System.Drawing.Point(70, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(40, 40)
        Me.btnClose.TabIndex = 0
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'tabView
        '
        Me.tabView.Controls.Add(Me.lblEvalPeriod)
        Me.tabView.Controls.Add(Me.cmbEvalPeriod)
        Me.tabView.Controls.Add(Me.btnDevelopment)
        Me.tabView.Controls.Add(Me.btnExpenses)
        Me.tabView.Controls.Add(Me.btnOverview)
        Me.tabView.Location = New System.Drawing.Point(4, 36)
        Me.tabView.Name = "tabView"
        Me.tabView.Padding = New System.Windows.Forms.Padding(3)
        Me.tabView.Size = New System.Drawing.Size(953, 70)
        Me.tabView.TabIndex = 1
        Me.tabView.Text = "View"
        Me.tabView.UseVisualStyleBackColor = True
        '
        'lblEvalPeriod
        '
        Me.lblEvalPeriod.Location = New System.Drawing.Point(721, 29)
        Me.lblEvalPeriod.Name = "lblEvalPeriod"
        Me.lblEvalPeriod.Size = New System.Drawing.Size(66, 18)
        Me.lblEvalPeriod.TabIndex = 3
        Me.lblEvalPeriod.Text = "Show:"
        '
        'cmbEvalPeriod
        '
        Me.cmbEvalPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEvalPeriod.FormattingEnabled = True
        Me.cmbEvalPeriod.Location = New System.Drawing.Point(795, 26)
        Me.cmbEvalPeriod.Name = "cmbEvalPeriod"
        Me.cmbEvalPeriod.Size = New System.Drawing.Size(143, 21)
        Me.cmbEvalPeriod.TabIndex = 2
        '
        'btnDevelopment
        '
        Me.btnDevelopment.BackgroundImage = My.Resources.Resources.line_chart
        Me.btnDevelopment.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDevelopment.Location = New System.Drawing.Point(125, 15)
        Me.btnDevelopment.Name = "btnDevelopment"
        Me.btnDevelopment.Size = New System.Drawing.Size(40, 40)
        Me.btnDevelopment.TabIndex = 0
        Me.btnDevelopment.UseVisualStyleBackColor = True
        '
        'btnExpenses
        '
        Me.btnExpenses.BackgroundImage = My.Resources.Resources.pie_chart
        Me.btnExpenses.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExpenses.Location = New System.Drawing.Point(70, 15)
        Me.btnExpenses.Name = "btnExpenses"
        Me.btnExpenses.Size = New System.Drawing.Size(40, 40)
        Me.btnExpenses.TabIndex = 0
        Me.btnExpenses.UseVisualStyleBackColor = True
        '
        'btnOverview
        '
        Me.btnOverview.BackgroundImage = My.Resources.Resources.column_chart
        Me.btnOverview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOverview.Location = New System.Drawing.Point(15, 15)
        Me.btnOverview.Name = "btnOverview"
        Me.btnOverview.Size = New System.Drawing.Size(40, 40)
        Me.btnOverview.TabIndex = 0
        Me.btnOverview.UseVisualStyleBackColor = True
        '
        'tabTools
        '
        Me.tabTools.Controls.Add(Me.btnOptions)
        Me.tabTools.Location = New System.Drawing.Point(4, 36)
        Me.tabTools.Name = "tabTools"
        Me.tabTools.Size = New System.Drawing.Size(953, 70)
        Me.tabTools.TabIndex = 2
        Me.tabTools.Text = "Tools"
        Me.tabTools.UseVisualStyleBackColor = True
        '
        'btnOptions
        '
        Me.btnOptions.BackgroundImage = My.Resources.Resources.options
        Me.btnOptions.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnOptions.Location = New System.Drawing.Point(15, 15)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(40, 40)
        Me.btnOptions.TabIndex = 0
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'tabHelp
        '
        Me.tabHelp.Controls.Add(Me.btnContact)
        Me.tabHelp.Controls.Add(Me.btnHelp)
        Me.tabHelp.Location = New System.Drawing.Point(4, 36)
        Me.tabHelp.Name = "tabHelp"
        Me.tabHelp.Size = New System.Drawing.Size(953, 70)
        Me.tabHelp.TabIndex = 3
        Me.tabHelp.Text = "?"
        Me.tabHelp.UseVisualStyleBackColor = True
        '
        'btnContact
        '
        Me.btnContact.BackgroundImage = My.Resources.Resources.mail
        Me.btnContact.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnContact.Location = New System.Drawing.Point(70, 15)
        Me.btnContact.Name = "btnContact"
        Me.btnContact.Size = New System.Drawing.Size(40, 40)
        Me.btnContact.TabIndex = 1
        Me.btnContact.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.BackgroundImage = My.Resources.Resources.help
        Me.btnHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHelp.Location = New System.Drawing.Point(15, 15)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(40, 40)
        Me.btnHelp.TabIndex = 0
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'grpOverview
        '
        Me.grpOverview.Controls.Add(Me.lblOvervProfitCurr)
        Me.grpOverview.Controls.Add(Me.lblOvervExpVarCurr)
        Me.grpOverview.Controls.Add(Me.lblOvervExpFixCurr)
        Me.grpOverview.Controls.Add(Me.lblOvervIncCurr)
        Me.grpOverview.Controls.Add(Me.lblOvervProfitAmount)
        Me.grpOverview.Controls.Add(Me.lblOvervExpVarAmount)
        Me.grpOverview.Controls.Add(Me.lblOvervExpFixAmount)
        Me.grpOverview.Controls.Add(Me.lblOvervIncAmount)
        Me.grpOverview.Controls.Add(Me.rdbOvervMonthly)
        Me.grpOverview.Controls.Add(Me.rdbOvervTotalOverv)
        Me.grpOverview.Controls.Add(Me.lblOvervProfit)
        Me.grpOverview.Controls.Add(Me.lblOvervExpVar)
        Me.grpOverview.Controls.Add(Me.lblOvervExpFix)
        Me.grpOverview.Controls.Add(Me.lblOvervInc)
        Me.grpOverview.Location = New System.Drawing.Point(12, 128)
        Me.grpOverview.Name = "grpOverview"
        Me.grpOverview.Size = New System.Drawing.Size(277, 251)
        Me.grpOverview.TabIndex = 1
        Me.grpOverview.TabStop = False
        '
        'lblOvervProfitCurr
        '
        Me.lblOvervProfitCurr.AutoSize = True
        Me.lblOvervProfitCurr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOvervProfitCurr.Location = New System.Drawing.Point(231, 136)
        Me.lblOvervProfitCurr.Name = "lblOvervProfitCurr"
        Me.lblOvervProfitCurr.Size = New System.Drawing.Size(32, 13)
        Me.lblOvervProfitCurr.TabIndex = 3
        Me.lblOvervProfitCurr.Text = "CAD"
        '
        'lblOvervExpVarCurr
        '
        Me.lblOvervExpVarCurr.AutoSize = True
        Me.lblOvervExpVarCurr.Location = New System.Drawing.Point(231, 98)
        Me.lblOvervExpVarCurr.Name = "lblOvervExpVarCurr"
        Me.lblOvervExpVarCurr.Size = New System.Drawing.Size(29, 13)
        Me.lblOvervExpVarCurr.TabIndex = 3
        Me.lblOvervExpVarCurr.Text = "CAD"
        '
        'lblOvervExpFixCurr
        '
        Me.lblOvervExpFixCurr.AutoSize = True
        Me.lblOvervExpFixCurr.Location = New System.Drawing.Point(231, 60)
        Me.lblOvervExpFixCurr.Name = "lblOvervExpFixCurr"
        Me.lblOvervExpFixCurr.Size = New System.Drawing.Size(29, 13)
        Me.lblOvervExpFixCurr.TabIndex = 3
        Me.lblOvervExpFixCurr.Text = "CAD"
        '
        'lblOvervIncCurr
        '
        Me.lblOvervIncCurr.AutoSize = True
        Me.lblOvervIncCurr.Location = New System.Drawing.Point(231, 22)
        Me.lblOvervIncCurr.Name = "lblOvervIncCurr"
        Me.lblOvervIncCurr.Size = New System.Drawing.Size(29, 13)
        Me.lblOvervIncCurr.TabIndex = 3
        Me.lblOvervIncCurr.Text = "CAD"
        '
        'lblOvervProfitAmount
        '
        Me.lblOvervProfitAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOvervProfitAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOvervProfitAmount.Location = New System.Drawing.Point(145, 132)
        Me.lblOvervProfitAmount.Name = "lblOvervProfitAmount"
        Me.lblOvervProfitAmount.Size = New System.Drawing.Size(80, 20)
        Me.lblOvervProfitAmount.TabIndex = 2
        Me.lblOvervProfitAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOvervExpVarAmount
        '
        Me.lblOvervExpVarAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOvervExpVarAmount.Location = New System.Drawing.Point(145, 94)
        Me.lblOvervExpVarAmount.Name = "lblOvervExpVarAmount"
        Me.lblOvervExpVarAmount.Size = New System.Drawing.Size(80, 20)
        Me.lblOvervExpVarAmount.TabIndex = 2
        Me.lblOvervExpVarAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOvervExpFixAmount
        '
        Me.lblOvervExpFixAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOvervExpFixAmount.Location = New System.Drawing.Point(145, 56)
        Me.lblOvervExpFixAmount.Name = "lblOvervExpFixAmount"
        Me.lblOvervExpFixAmount.Size = New System.Drawing.Size(80, 20)
        Me.lblOvervExpFixAmount.TabIndex = 2
        Me.lblOvervExpFixAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOvervIncAmount
        '
        Me.lblOvervIncAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOvervIncAmount.Location = New System.Drawing.Point(145, 18)
        Me.lblOvervIncAmount.Name = "lblOvervIncAmount"
        Me.lblOvervIncAmount.Size = New System.Drawing.Size(80, 20)
        Me.lblOvervIncAmount.TabIndex = 2
        Me.lblOvervIncAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rdbOvervMonthly
        '
        Me.rdbOvervMonthly.AutoSize = True
        Me.rdbOvervMonthly.Location = New System.Drawing.Point(14, 217)
        Me.rdbOvervMonthly.Name = "rdbOvervMonthly"
        Me.rdbOvervMonthly.Size = New System.Drawing.Size(117, 17)
        Me.rdbOvervMonthly.TabIndex = 1
        Me.rdbOvervMonthly.TabStop = True
        Me.rdbOvervMonthly.Text = "Monthly Distribution"
        Me.rdbOvervMonthly.UseVisualStyleBackColor = True
        '
        'rdbOvervTotalOverv
        '
        Me.rdbOvervTotalOverv.AutoSize = True
        Me.rdbOvervTotalOverv.Location = New System.Drawing.Point(14, 188)
        Me.rdbOvervTotalOverv.Name = "rdbOvervTotalOverv"
        Me.rdbOvervTotalOverv.Size = New System.Drawing.Size(97, 17)
        Me.rdbOvervTotalOverv.TabIndex = 1
        Me.rdbOvervTotalOverv.TabStop = True
        Me.rdbOvervTotalOverv.Text = "Total Overview"
        Me.rdbOvervTotalOverv.UseVisualStyleBackColor = True
        '
        'lblOvervProfit
        '
        Me.lblOvervProfit.AutoSize = True
        Me.lblOvervProfit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOvervProfit.Location = New System.Drawing.Point(11, 136)
        Me.lblOvervProfit.Name = "lblOvervProfit"
        Me.lblOvervProfit.Size = New System.Drawing.Size(77, 13)
        Me.lblOvervProfit.TabIndex = 0
        Me.lblOvervProfit.Text = "Profit / Loss"
        '
        'lblOvervExpVar
        '
        Me.lblOvervExpVar.AutoSize = True
        Me.lblOvervExpVar.Location = New System.Drawing.Point(11, 98)
        Me.lblOvervExpVar.Name = "lblOvervExpVar"
        Me.lblOvervExpVar.Size = New System.Drawing.Size(94, 13)
        Me.lblOvervExpVar.TabIndex = 0
        Me.lblOvervExpVar.Text = "Variable Expenses"
        '
        'lblOvervExpFix
        '
        Me.lblOvervExpFix.AutoSize = True
        Me.lblOvervExpFix.Location = New System.Drawing.Point(11, 60)
        Me.lblOvervExpFix.Name = "lblOvervExpFix"
        Me.lblOvervExpFix.Size = New System.Drawing.Size(81, 13)
        Me.lblOvervExpFix.TabIndex = 0
        Me.lblOvervExpFix.Text = "Fixed Expenses"
        '
        'lblOvervInc
        '
        Me.lblOvervInc.AutoSize = True
        Me.lblOvervInc.Location = New System.Drawing.Point(11, 22)
        Me.lblOvervInc.Name = "lblOvervInc"
        Me.lblOvervInc.Size = New System.Drawing.Size(42, 13)
        Me.lblOvervInc.TabIndex = 0
        Me.lblOvervInc.Text = "Income"
        '
        'grpDistribution
        '
        Me.grpDistribution.Controls.Add(Me.btnDistrSelect)
        Me.grpDistribution.Controls.Add(Me.dgvDistribution)
        Me.grpDistribution.Controls.Add(Me.rdbDistrExpVar)
        Me.grpDistribution.Controls.Add(Me.rdbDistrExpFix)
        Me.grpDistribution.Controls.Add(Me.rdbDistrIncome)
        Me.grpDistribution.Location = New System.Drawing.Point(12, 395)
        Me.grpDistribution.Name = "grpDistribution"
        Me.grpDistribution.Size = New System.Drawing.Size(277, 356)
        Me.grpDistribution.TabIndex = 3
        Me.grpDistribution.TabStop = False
        '
        'btnDistrSelect
        '
        Me.btnDistrSelect.BackgroundImage = My.Resources.Resources.select_all
        Me.btnDistrSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDistrSelect.Location = New System.Drawing.Point(220, 81)
        Me.btnDistrSelect.Name = "btnDistrSelect"
        Me.btnDistrSelect.Size = New System.Drawing.Size(40, 40)
        Me.btnDistrSelect.TabIndex = 2
        Me.btnDistrSelect.UseVisualStyleBackColor = True
        '
        'dgvDistribution
        '
        Me.dgvDistribution.AllowUserToAddRows = False
        Me.dgvDistribution.AllowUserToDeleteRows = False
        Me.dgvDistribution.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDistribution.Location = New System.Drawing.Point(14, 127)
        Me.dgvDistribution.Name = "dgvDistribution"
        Me.dgvDistribution.RowHeadersVisible = False
        Me.dgvDistribution.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDistribution.Size = New System.Drawing.Size(246, 207)
        Me.dgvDistribution.TabIndex = 1
        '
        'rdbDistrExpVar
        '
        Me.rdbDistrExpVar.AutoSize = True
        Me.rdbDistrExpVar.Location = New System.Drawing.Point(14, 86)
        Me.rdbDistrExpVar.Name = "rdbDistrExpVar"
        Me.rdbDistrExpVar.Size = New System.Drawing.Size(112, 17)
        Me.rdbDistrExpVar.TabIndex = 0
        Me.rdbDistrExpVar.TabStop = True
        Me.rdbDistrExpVar.Text = "Variable Expenses"
        Me.rdbDistrExpVar.UseVisualStyleBackColor = True
        '
        'rdbDistrExpFix
        '
        Me.rdbDistrExpFix.AutoSize = True
        Me.rdbDistrExpFix.Location = New System.Drawing.Point(14, 53)
        Me.rdbDistrExpFix.Name = "rdbDistrExpFix"
        Me.rdbDistrExpFix.Size = New System.Drawing.Size(99, 17)
        Me.rdbDistrExpFix.TabIndex = 0
        Me.rdbDistrExpFix.TabStop = True
        Me.rdbDistrExpFix.Text = "Fixed Expenses"
        Me.rdbDistrExpFix.UseVisualStyleBackColor = True
        '
        'rdbDistrIncome
        '
        Me.rdbDistrIncome.AutoSize = True
        Me.rdbDistrIncome.Location = New System.Drawing.Point(14, 20)
        Me.rdbDistrIncome.Name = "rdbDistrIncome"
        Me.rdbDistrIncome.Size = New System.Drawing.Size(60, 17)
        Me.rdbDistrIncome.TabIndex = 0
        Me.rdbDistrIncome.TabStop = True
        Me.rdbDistrIncome.Text = "Income"
        Me.rdbDistrIncome.UseVisualStyleBackColor = True
        '
        'stsStatus
        '
        Me.stsStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssStatus})
        Me.stsStatus.Location = New System.Drawing.Point(0, 756)
        Me.stsStatus.Name = "stsStatus"
        Me.stsStatus.Size = New System.Drawing.Size(985, 22)
        Me.stsStatus.TabIndex = 4
        Me.stsStatus.Text = "StatusStrip1"
        '
        'tssStatus
        '
        Me.tssStatus.Name = "tssStatus"
        Me.tssStatus.Size = New System.Drawing.Size(0, 17)
        '
        'lblShowValue
        '
        Me.lblShowValue.AutoSize = True
        Me.lblShowValue.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblShowValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShowValue.Location = New System.Drawing.Point(341, 537)
        Me.lblShowValue.Margin = New System.Windows.Forms.Padding(5)
        Me.lblShowValue.Name = "lblShowValue"
        Me.lblShowValue.Padding = New System.Windows.Forms.Padding(3)
        Me.lblShowValue.Size = New System.Drawing.Size(42, 21)
        Me.lblShowValue.TabIndex = 5
        Me.lblShowValue.Text = "Value"
        '
        'pdlEvalChart
        '
        Me.pdlEvalChart.UseEXDialog = True
        '
        'picEval
        '
        Me.picEval.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picEval.Location = New System.Drawing.Point(295, 128)
        Me.picEval.Name = "picEval"
        Me.picEval.Size = New System.Drawing.Size(674, 495)
        Me.picEval.TabIndex = 2
        Me.picEval.TabStop = False
        '
        'frmEvaluation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(985, 778)
        Me.Controls.Add(Me.lblShowValue)
        Me.Controls.Add(Me.stsStatus)
        Me.Controls.Add(Me.grpDistribution)
        Me.Controls.Add(Me.picEval)
        Me.Controls.Add(Me.grpOverview)
        Me.Controls.Add(Me.tabMenuEvaluation)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(810, 505)
        Me.Name = "frmEvaluation"
        Me.Text = "Evaluation..."
        Me.tabMenuEvaluation.ResumeLayout(False)
        Me.tabHome.ResumeLayout(False)
        Me.tabView.ResumeLayout(False)
        Me.tabTools.ResumeLayout(False)
        Me.tabHelp.ResumeLayout(False)
        Me.grpOverview.ResumeLayout(False)
        Me.grpOverview.PerformLayout()
        Me.grpDistribution.ResumeLayout(False)
        Me.grpDistribution.PerformLayout()
        CType(Me.dgvDistribution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsStatus.ResumeLayout(False)
        Me.stsStatus.PerformLayout()
        CType(Me.picEval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tabMenuEvaluation As TabControl
    Friend WithEvents tabHome As TabPage
    Friend WithEvents tabView As TabPage
    Friend WithEvents tabTools As TabPage
    Friend WithEvents tabHelp As TabPage
    Friend WithEvents btnClose As Button
    Friend WithEvents btnExpenses As Button
    Friend WithEvents btnOverview As Button
    Friend WithEvents btnDevelopment As Button
    Friend WithEvents grpOverview As GroupBox
    Friend WithEvents lblOvervExpFix As Label
    Friend WithEvents lblOvervInc As Label
End Class
