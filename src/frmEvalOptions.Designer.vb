<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEvalOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvalOptions))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tabOptions = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.grpGenPrinting = New System.Windows.Forms.GroupBox()
        Me.rdbGenPrintLandsc = New System.Windows.Forms.RadioButton()
        Me.rdbGenPrintPortr = New System.Windows.Forms.RadioButton()
        Me.chkGenLinkData = New System.Windows.Forms.CheckBox()
        Me.chkGenLinkTimeFrame = New System.Windows.Forms.CheckBox()
        Me.tabOverview = New System.Windows.Forms.TabPage()
        Me.chkOvervShadow = New System.Windows.Forms.CheckBox()
        Me.chkOvervShowValues = New System.Windows.Forms.CheckBox()
        Me.btnOvervProfit = New System.Windows.Forms.Button()
        Me.btnOvervExpVar = New System.Windows.Forms.Button()
        Me.lblOvervProfitValue = New System.Windows.Forms.Label()
        Me.btnOvervExpFix = New System.Windows.Forms.Button()
        Me.lblOvervExpVarValue = New System.Windows.Forms.Label()
        Me.btnOvervIncome = New System.Windows.Forms.Button()
        Me.lblOvervExpFixValue = New System.Windows.Forms.Label()
        Me.lblOvervProfit = New System.Windows.Forms.Label()
        Me.btnOvervBackgr = New System.Windows.Forms.Button()
        Me.lblOvervExpVar = New System.Windows.Forms.Label()
        Me.lblOvervIncValue = New System.Windows.Forms.Label()
        Me.lblOvervExpFix = New System.Windows.Forms.Label()
        Me.lblOvervBackgrValue = New System.Windows.Forms.Label()
        Me.lblOvervIncome = New System.Windows.Forms.Label()
        Me.lblOvervColumn = New System.Windows.Forms.Label()
        Me.lblOvervBackgr = New System.Windows.Forms.Label()
        Me.tabIncExp = New System.Windows.Forms.TabPage()
        Me.chkExpShadow = New System.Windows.Forms.CheckBox()
        Me.chkExpShowValue = New System.Windows.Forms.CheckBox()
        Me.rdbExpColChart = New System.Windows.Forms.RadioButton()
        Me.rdbExpPieChart = New System.Windows.Forms.RadioButton()
        Me.dgvExpColCateg = New System.Windows.Forms.DataGridView()
        Me.btnExpColCateg = New System.Windows.Forms.Button()
        Me.btnExpBackgr = New System.Windows.Forms.Button()
        Me.lblExpBackgrValue = New System.Windows.Forms.Label()
        Me.lblExpColCateg = New System.Windows.Forms.Label()
        Me.lblExpBackgr = New System.Windows.Forms.Label()
        Me.tabDevelopment = New System.Windows.Forms.TabPage()
        Me.chkDevGridLines = New System.Windows.Forms.CheckBox()
        Me.dgvDevColCateg = New System.Windows.Forms.DataGridView()
        Me.btnDevColCateg = New System.Windows.Forms.Button()
        Me.btnDevBackgr = New System.Windows.Forms.Button()
        Me.lblDevBackgrValue = New System.Windows.Forms.Label()
        Me.lblDevColCateg = New System.Windows.Forms.Label()
        Me.lblDevBackgr = New System.Windows.Forms.Label()
        Me.cldEvalOptions = New System.Windows.Forms.ColorDialog()
        Me.tabOptions.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.grpGenPrinting.SuspendLayout()
        Me.tabOverview.SuspendLayout()
        Me.tabIncExp.SuspendLayout()
        CType(Me.dgvExpColCateg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDevelopment.SuspendLayout()
        CType(Me.dgvDevColCateg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(248, 353)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(115, 25)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(127, 353)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(115, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.tabGeneral)
        Me.tabOptions.Controls.Add(Me.tabOverview)
        Me.tabOptions.Controls.Add(Me.tabIncExp)
        Me.tabOptions.Controls.Add(Me.tabDevelopment)
        Me.tabOptions.Location = New System.Drawing.Point(7, 8)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Padding = New System.Drawing.Point(10, 10)
        Me.tabOptions.SelectedIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(360, 339)
        Me.tabOptions.TabIndex = 2
        '
        'tabGeneral
        '
        Me.tabGeneral.Controls.Add(Me.grpGenPrinting)
        Me.tabGeneral.Controls.Add(Me.chkGenLinkData)
        Me.tabGeneral.Controls.Add(Me.chkGenLinkTimeFrame)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 36)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(352, 299)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "General"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'grpGenPrinting
        '
        Me.grpGenPrinting.Controls.Add(Me.rdbGenPrintLandsc)
        Me.grpGenPrinting.Controls.Add(Me.rdbGenPrintPortr)
        Me.grpGenPrinting.Location = New System.Drawing.Point(20, 93)
        Me.grpGenPrinting.Name = "grpGenPrinting"
        Me.grpGenPrinting.Size = New System.Drawing.Size(317, 79)
        Me.grpGenPrinting.TabIndex = 1
        Me.grpGenPrinting.TabStop = False
        Me.grpGenPrinting.Text = "Printing"
        '
        'rdbGenPrintLandsc
        '
        Me.rdbGenPrintLandsc.AutoSize = True
        Me.rdbGenPrintLandsc.Location = New System.Drawing.Point(20, 44)
        Me.rdbGenPrintLandsc.Name = "rdbGenPrintLandsc"
        Me.rdbGenPrintLandsc.Size = New System.Drawing.Size(78, 17)
        Me.rdbGenPrintLandsc.TabIndex = 0
        Me.rdbGenPrintLandsc.TabStop = True
        Me.rdbGenPrintLandsc.Text = "Landscape"
        Me.rdbGenPrintLandsc.UseVisualStyleBackColor = True
        '
        'rdbGenPrintPortr
        '
        Me.rdbGenPrintPortr.AutoSize = True
        Me.rdbGenPrintPortr.Location = New System.Drawing.Point(20, 21)
        Me.rdbGenPrintPortr.Name = "rdbGenPrintPortr"
        Me.rdbGenPrintPortr.Size = New System.Drawing.Size(58, 17)
        Me.rdbGenPrintPortr.TabIndex = 0
        Me.rdbGenPrintPortr.TabStop = True
        Me.rdbGenPrintPortr.Text = "Portrait"
        Me.rdbGenPrintPortr.UseVisualStyleBackColor = True
        '
        'chkGenLinkData
        '
        Me.chkGenLinkData.AutoSize = True
        Me.chkGenLinkData.Location = New System.Drawing.Point(20, 55)
        Me.chkGenLinkData.Name = "chkGenLinkData"
        Me.chkGenLinkData.Size = New System.Drawing.Size(185, 17)
        Me.chkGenLinkData.TabIndex = 0
        Me.chkGenLinkData.Text = "Link Data of Graphic with Table..."
        Me.chkGenLinkData.UseVisualStyleBackColor = True
        '
        'chkGenLinkTimeFrame
        '
        Me.chkGenLinkTimeFrame.AutoSize = True
        Me.chkGenLinkTimeFrame.Location = New System.Drawing.Point(20, 20)
        Me.chkGenLinkTimeFrame.Name = "chkGenLinkTimeFrame"
        Me.chkGenLinkTimeFrame.Size = New System.Drawing.Size(211, 17)
        Me.chkGenLinkTimeFrame.TabIndex = 0
        Me.chkGenLinkTimeFrame.Text = "Link Timeframe of Graphic with Table..."
        Me.chkGenLinkTimeFrame.UseVisualStyleBackColor = True
        '
        'tabOverview
        '
        Me.tabOverview.Controls.Add(Me.chkOvervShadow)
        Me.tabOverview.Controls.Add(Me.chkOvervShowValues)
        Me.tabOverview.Controls.Add(Me.btnOvervProfit)
        Me.tabOverview.Controls.Add(Me.btnOvervExpVar)
        Me.tabOverview.Controls.Add(Me.lblOvervProfitValue)
        Me.tabOverview.Controls.Add(Me.btnOvervExpFix)
        Me.tabOverview.Controls.Add(Me.lblOvervExpVarValue)
        Me.tabOverview.Controls.Add(Me.btnOvervIncome)
        Me.tabOverview.Controls.Add(Me.lblOvervExpFixValue)
        Me.tabOverview.Controls.Add(Me.lblOvervProfit)
        Me.tabOverview.Controls.Add(Me.btnOvervBackgr)
        Me.tabOverview.Controls.Add(Me.lblOvervExpVar)
        Me.tabOverview.Controls.Add(Me.lblOvervIncValue)
        Me.tabOverview.Controls.Add(Me.lblOvervExpFix)
        Me.tabOverview.Controls.Add(Me.lblOvervBackgrValue)
        Me.tabOverview.Controls.Add(Me.lblOvervIncome)
        Me.tabOverview.Controls.Add(Me.lblOvervColumn)
        Me.tabOverview.Controls.Add(Me.lblOvervBackgr)
        Me.tabOverview.Location = New System.Drawing.Point(4, 36)
        Me.tabOverview.Name = "tabOverview"
        Me.tabOverview.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOverview.Size = New System.Drawing.Size(352, 299)
        Me.tabOverview.TabIndex = 1
        Me.tabOverview.Text = "Overviews"
        Me.tabOverview.UseVisualStyleBackColor = True
        '
        'chkOvervShadow
        '
        Me.chkOvervShadow.AutoSize = True
        Me.chkOvervShadow.Location = New System.Drawing.Point(186, 258)
        Me.chkOvervShadow.Name = "chkOvervShadow"
        Me.chkOvervShadow.Size = New System.Drawing.Size(65, 17)
        Me.chkOvervShadow.TabIndex = 6
        Me.chkOvervShadow.Text = "Shadow"
        Me.chkOvervShadow.UseVisualStyleBackColor = True
        '
        'chkOvervShowValues
        '
        Me.chkOvervShowValues.AutoSize = True
        Me.chkOvervShowValues.Location = New System.Drawing.Point(21, 258)
        Me.chkOvervShowValues.Name = "chkOvervShowValues"
        Me.chkOvervShowValues.Size = New System.Drawing.Size(88, 17)
        Me.chkOvervShowValues.TabIndex = 5
        Me.chkOvervShowValues.Text = "Show Values"
        Me.chkOvervShowValues.UseVisualStyleBackColor = True
        '
        'btnOvervProfit
        '
        Me.btnOvervProfit.Location = New System.Drawing.Point(186, 203)
        Me.btnOvervProfit.Name = "btnOvervProfit"
        Me.btnOvervProfit.Size = New System.Drawing.Size(45, 28)
        Me.btnOvervProfit.TabIndex = 4
        Me.btnOvervProfit.Text = "..."
        Me.btnOvervProfit.UseVisualStyleBackColor = True
        '
        'btnOvervExpVar
        '
        Me.btnOvervExpVar.Location = New System.Drawing.Point(186, 158)
        Me.btnOvervExpVar.Name = "btnOvervExpVar"
        Me.btnOvervExpVar.Size = New System.Drawing.Size(45, 28)
        Me.btnOvervExpVar.TabIndex = 3
        Me.btnOvervExpVar.Text = "..."
        Me.btnOvervExpVar.UseVisualStyleBackColor = True
        '
        'lblOvervProfitValue
        '
        Me.lblOvervProfitValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOvervProfitValue.Location = New System.Drawing.Point(116, 203)
        Me.lblOvervProfitValue.Name = "lblOvervProfitValue"
        Me.lblOvervProfitValue.Size = New System.Drawing.Size(42, 28)
        Me.lblOvervProfitValue.TabIndex = 1
        Me.lblOvervProfitValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOvervExpFix
        '
        Me.btnOvervExpFix.Location = New System.Drawing.Point(186, 113)
        Me.btnOvervExpFix.Name = "btnOvervExpFix"
        Me.btnOvervExpFix.Size = New System.Drawing.Size(45, 28)
        Me.btnOvervExpFix.TabIndex = 2
        Me.btnOvervExpFix.Text = "..."
        Me.btnOvervExpFix.UseVisualStyleBackColor = True
        '
        'lblOvervExpVarValue
        '
        Me.lblOvervExpVarValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOvervExpVarValue.Location = New System.Drawing.Point(116, 158)
        Me.lblOvervExpVarValue.Name = "lblOvervExpVarValue"
        Me.lblOvervExpVarValue.Size = New System.Drawing.Size(42, 28)
        Me.lblOvervExpVarValue.TabIndex = 1
        Me.lblOvervExpVarValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOvervIncome
        '
        Me.btnOvervIncome.Location = New System.Drawing.Point(186, 68)
        Me.btnOvervIncome.Name = "btnOvervIncome"
        Me.btnOvervIncome.Size = New System.Drawing.Size(45, 28)
        Me.btnOvervIncome.TabIndex = 1
        Me.btnOvervIncome.Text = "..."
        Me.btnOvervIncome.UseVisualStyleBackColor = True
        '
        'lblOvervExpFixValue
        '
        Me.lblOvervExpFixValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOvervExpFixValue.Location = New System.Drawing.Point(116, 113)
        Me.lblOvervExpFixValue.Name = "lblOvervExpFixValue"
        Me.lblOvervExpFixValue.Size = New System.Drawing.Size(42, 28)
        Me.lblOvervExpFixValue.TabIndex = 1
        Me.lblOvervExpFixValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOvervProfit
        '
        Me.lblOvervProfit.AutoSize = True
        Me.lblOvervProfit.Location = New System.Drawing.Point(237, 213)
        Me.lblOvervProfit.Name = "lblOvervProfit"
        Me.lblOvervProfit.Size = New System.Drawing.Size(70, 13)
        Me.lblOvervProfit.TabIndex = 0
        Me.lblOvervProfit.Text = "(Profit / Loss)"
        '
        'btnOvervBackgr
        '
        Me.btnOvervBackgr.Location = New System.Drawing.Point(186, 18)
        Me.btnOvervBackgr.Name = "btnOvervBackgr"
        Me.btnOvervBackgr.Size = New System.Drawing.Size(45, 28)
        Me.btnOvervBackgr.TabIndex = 0
        Me.btnOvervBackgr.Text = "..."
        Me.btnOvervBackgr.UseVisualStyleBackColor = True
        '
        'lblOvervExpVar
        '
        Me.lblOvervExpVar.AutoSize = True
        Me.lblOvervExpVar.Location = New System.Drawing.Point(237, 165)
        Me.lblOvervExpVar.Name = "lblOvervExpVar"
        Me.lblOvervExpVar.Size = New System.Drawing.Size(100, 13)
        Me.lblOvervExpVar.TabIndex = 0
        Me.lblOvervExpVar.Text = "(Variable Expenses)"
        '
        'lblOvervIncValue
        '
        Me.lblOvervIncValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOvervIncValue.Location = New System.Drawing.Point(116, 68)
        Me.lblOvervIncValue.Name = "lblOvervIncValue"
        Me.lblOvervIncValue.Size = New System.Drawing.Size(42, 28)
        Me.lblOvervIncValue.TabIndex = 1
        Me.lblOvervIncValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOvervExpFix
        '
        Me.lblOvervExpFix.AutoSize = True
        Me.lblOvervExpFix.Location = New System.Drawing.Point(237, 121)
        Me.lblOvervExpFix.Name = "lblOvervExpFix"
        Me.lblOvervExpFix.Size = New System.Drawing.Size(87, 13)
        Me.lblOvervExpFix.TabIndex = 0
        Me.lblOvervExpFix.Text = "(Fixed Expenses)"
        '
        'lblOvervBackgrValue
        '
        Me.lblOvervBackgrValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOvervBackgrValue.Location = New System.Drawing.Point(116, 18)
        Me.lblOvervBackgrValue.Name = "lblOvervBackgrValue"
        Me.lblOvervBackgrValue.Size = New System.Drawing.Size(42, 28)
        Me.lblOvervBackgrValue.TabIndex = 1
        Me.lblOvervBackgrValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOvervIncome
        '
        Me.lblOvervIncome.AutoSize = True
        Me.lblOvervIncome.Location = New System.Drawing.Point(237, 76)
        Me.lblOvervIncome.Name = "lblOvervIncome"
        Me.lblOvervIncome.Size = New System.Drawing.Size(48, 13)
        Me.lblOvervIncome.TabIndex = 0
        Me.lblOvervIncome.Text = "(Income)"
        '
        'lblOvervColumn
        '
        Me.lblOvervColumn.AutoSize = True
        Me.lblOvervColumn.Location = New System.Drawing.Point(18, 76)
        Me.lblOvervColumn.Name = "lblOvervColumn"
        Me.lblOvervColumn.Size = New System.Drawing.Size(47, 13)
        Me.lblOvervColumn.TabIndex = 0
        Me.lblOvervColumn.Text = "Columns"
        '
        'lblOvervBackgr
        '
        Me.lblOvervBackgr.AutoSize = True
        Me.lblOvervBackgr.Location = New System.Drawing.Point(18, 26)
        Me.lblOvervBackgr.Name = "lblOvervBackgr"
        Me.lblOvervBackgr.Size = New System.Drawing.Size(65, 13)
        Me.lblOvervBackgr.TabIndex = 0
        Me.lblOvervBackgr.Text = "Background"
        '
        'tabIncExp
        '
        Me.tabIncExp.Controls.Add(Me.chkExpShadow)
        Me.tabIncExp.Controls.Add(Me.chkExpShowValue)
        Me.tabIncExp.Controls.Add(Me.rdbExpColChart)
        Me.tabIncExp.Controls.Add(Me.rdbExpPieChart)
        Me.tabIncExp.Controls.Add(Me.dgvExpColCateg)
        Me.tabIncExp.Controls.Add(Me.btnExpColCateg)
        Me.tabIncExp.Controls.Add(Me.btnExpBackgr)
        Me.tabIncExp.Controls.Add(Me.lblExpBackgrValue)
        Me.tabIncExp.Controls.Add(Me.lblExpColCateg)
        Me.tabIncExp.Controls.Add(Me.lblExpBackgr)
        Me.tabIncExp.Location = New System.Drawing.Point(4, 36)
        Me.tabIncExp.Name = "tabIncExp"
        Me.tabIncExp.Size = New System.Drawing.Size(352, 299)
        Me.tabIncExp.TabIndex = 2
        Me.tabIncExp.Text = "Income/Expenses"
        Me.tabIncExp.UseVisualStyleBackColor = True
        '
        'chkExpShadow
        '
        Me.chkExpShadow.AutoSize = True
        Me.chkExpShadow.Location = New System.Drawing.Point(186, 260)
        Me.chkExpShadow.Name = "chkExpShadow"
        Me.chkExpShadow.Size = New System.Drawing.Size(65, 17)
        Me.chkExpShadow.TabIndex = 8
        Me.chkExpShadow.Text = "Shadow"
        Me.chkExpShadow.UseVisualStyleBackColor = True
        '
        'chkExpShowValue
        '
        Me.chkExpShowValue.AutoSize = True
        Me.chkExpShowValue.Location = New System.Drawing.Point(186, 227)
        Me.chkExpShowValue.Name = "chkExpShowValue"
        Me.chkExpShowValue.Size = New System.Drawing.Size(88, 17)
        Me.chkExpShowValue.TabIndex = 7
        Me.chkExpShowValue.Text = "Show Values"
        Me.chkExpShowValue.UseVisualStyleBackColor = True
        '
        'rdbExpColChart
        '
        Me.rdbExpColChart.AutoSize = True
        Me.rdbExpColChart.Location = New System.Drawing.Point(21, 259)
        Me.rdbExpColChart.Name = "rdbExpColChart"
        Me.rdbExpColChart.Size = New System.Drawing.Size(88, 17)
        Me.rdbExpColChart.TabIndex = 6
        Me.rdbExpColChart.TabStop = True
        Me.rdbExpColChart.Text = "Column Chart"
        Me.rdbExpColChart.UseVisualStyleBackColor = True
        '
        'rdbExpPieChart
        '
        Me.rdbExpPieChart.AutoSize = True
        Me.rdbExpPieChart.Location = New System.Drawing.Point(21, 226)
        Me.rdbExpPieChart.Name = "rdbExpPieChart"
        Me.rdbExpPieChart.Size = New System.Drawing.Size(68, 17)
        Me.rdbExpPieChart.TabIndex = 6
        Me.rdbExpPieChart.TabStop = True
        Me.rdbExpPieChart.Text = "Pie Chart"
        Me.rdbExpPieChart.UseVisualStyleBackColor = True
        '
        'dgvExpColCateg
        '
        Me.dgvExpColCateg.AllowUserToAddRows = False
        Me.dgvExpColCateg.AllowUserToDeleteRows = False
        Me.dgvExpColCateg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExpColCateg.Location = New System.Drawing.Point(21, 95)
        Me.dgvExpColCateg.MultiSelect = False
        Me.dgvExpColCateg.Name = "dgvExpColCateg"
        Me.dgvExpColCateg.ReadOnly = True
        Me.dgvExpColCateg.RowHeadersVisible = False
        Me.dgvExpColCateg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvExpColCateg.Size = New System.Drawing.Size(312, 112)
        Me.dgvExpColCateg.TabIndex = 5
        '
        'btnExpColCateg
        '
        Me.btnExpColCateg.Location = New System.Drawing.Point(186, 61)
        Me.btnExpColCateg.Name = "btnExpColCateg"
        Me.btnExpColCateg.Size = New System.Drawing.Size(45, 28)
        Me.btnExpColCateg.TabIndex = 2
        Me.btnExpColCateg.Text = "..."
        Me.btnExpColCateg.UseVisualStyleBackColor = True
        '
        'btnExpBackgr
        '
        Me.btnExpBackgr.Location = New System.Drawing.Point(186, 18)
        Me.btnExpBackgr.Name = "btnExpBackgr"
        Me.btnExpBackgr.Size = New System.Drawing.Size(45, 28)
        Me.btnExpBackgr.TabIndex = 2
        Me.btnExpBackgr.Text = "..."
        Me.btnExpBackgr.UseVisualStyleBackColor = True
        '
        'lblExpBackgrValue
        '
        Me.lblExpBackgrValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblExpBackgrValue.Location = New System.Drawing.Point(116, 18)
        Me.lblExpBackgrValue.Name = "lblExpBackgrValue"
        Me.lblExpBackgrValue.Size = New System.Drawing.Size(42, 28)
        Me.lblExpBackgrValue.TabIndex = 4
        Me.lblExpBackgrValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExpColCateg
        '
        Me.lblExpColCateg.AutoSize = True
        Me.lblExpColCateg.Location = New System.Drawing.Point(18, 69)
        Me.lblExpColCateg.Name = "lblExpColCateg"
        Me.lblExpColCateg.Size = New System.Drawing.Size(74, 13)
        Me.lblExpColCateg.TabIndex = 3
        Me.lblExpColCateg.Text = "Column Colors"
        '
        'lblExpBackgr
        '
        Me.lblExpBackgr.AutoSize = True
        Me.lblExpBackgr.Location = New System.Drawing.Point(18, 26)
        Me.lblExpBackgr.Name = "lblExpBackgr"
        Me.lblExpBackgr.Size = New System.Drawing.Size(65, 13)
        Me.lblExpBackgr.TabIndex = 3
        Me.lblExpBackgr.Text = "Background"
        '
        'tabDevelopment
        '
        Me.tabDevelopment.Controls.Add(Me.chkDevGridLines)
        Me.tabDevelopment.Controls.Add(Me.dgvDevColCateg)
        Me.tabDevelopment.Controls.Add(Me.btnDevColCateg)
        Me.tabDevelopment.Controls.Add(Me.btnDevBackgr)
        Me.tabDevelopment.Controls.Add(Me.lblDevBackgrValue)
        Me.tabDevelopment.Controls.Add(Me.lblDevColCateg)
        Me.tabDevelopment.Controls.Add(Me.lblDevBackgr)
        Me.tabDevelopment.Location = New System.Drawing.Point(4, 36)
        Me.tabDevelopment.Name = "tabDevelopment"
        Me.tabDevelopment.Size = New System.Drawing.Size(352, 299)
        Me.tabDevelopment.TabIndex = 3
        Me.tabDevelopment.Text = "Development"
        Me.tabDevelopment.UseVisualStyleBackColor = True
        '
        'chkDevGridLines
        '
        Me.chkDevGridLines.AutoSize = True
        Me.chkDevGridLines.Location = New System.Drawing.Point(21, 224)
        Me.chkDevGridLines.Name = "chkDevGridLines"
        Me.chkDevGridLines.Size = New System.Drawing.Size(96, 17)
        Me.chkDevGridLines.TabIndex = 12
        Me.chkDevGridLines.Text = "Show Gridlines"
        Me.chkDevGridLines.UseVisualStyleBackColor = True
        '
        'dgvDevColCateg
        '
        Me.dgvDevColCateg.AllowUserToAddRows = False
        Me.dgvDevColCateg.AllowUserToDeleteRows = False
        Me.dgvDevColCateg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDevColCateg.Location = New System.Drawing.Point(21, 95)
        Me.dgvDevColCateg.MultiSelect = False
        Me.dgvDevColCateg.Name = "dgvDevColCateg"
        Me.dgvDevColCateg.ReadOnly = True
        Me.dgvDevColCateg.RowHeadersVisible = False
        Me.dgvDevColCateg.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDevColCateg.Size = New System.Drawing.Size(312, 112)
        Me.dgvDevColCateg.TabIndex = 11
        '
        'btnDevColCateg
        '
        Me.btnDevColCateg.Location = New System.Drawing.Point(186, 61)
        Me.btnDevColCateg.Name = "btnDevColCateg"
        Me.btnDevColCateg.Size = New System.Drawing.Size(45, 28)
        Me.btnDevColCateg.TabIndex = 6
        Me.btnDevColCateg.Text = "..."
        Me.btnDevColCateg.UseVisualStyleBackColor = True
        '
        'btnDevBackgr
        '
        Me.btnDevBackgr.Location = New System.Drawing.Point(186, 18)
        Me.btnDevBackgr.Name = "btnDevBackgr"
        Me.btnDevBackgr.Size = New System.Drawing.Size(45, 28)
        Me.btnDevBackgr.TabIndex = 7
        Me.btnDevBackgr.Text = "..."
        Me.btnDevBackgr.UseVisualStyleBackColor = True
        '
        'lblDevBackgrValue
        '
        Me.lblDevBackgrValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDevBackgrValue.Location = New System.Drawing.Point(116, 18)
        Me.lblDevBackgrValue.Name = "lblDevBackgrValue"
        Me.lblDevBackgrValue.Size = New System.Drawing.Size(42, 28)
        Me.lblDevBackgrValue.TabIndex = 10
        Me.lblDevBackgrValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDevColCateg
        '
        Me.lblDevColCateg.AutoSize = True
        Me.lblDevColCateg.Location = New System.Drawing.Point(18, 69)
        Me.lblDevColCateg.Name = "lblDevColCateg"
        Me.lblDevColCateg.Size = New System.Drawing.Size(67, 13)
        Me.lblDevColCateg.TabIndex = 8
        Me.lblDevColCateg.Text = "Trace Colors"
        '
        'lblDevBackgr
        '
        Me.lblDevBackgr.AutoSize = True
        Me.lblDevBackgr.Location = New System.Drawing.Point(18, 26)
        Me.lblDevBackgr.Name = "lblDevBackgr"
        Me.lblDevBackgr.Size = New System.Drawing.Size(65, 13)
        Me.lblDevBackgr.TabIndex = 9
        Me.lblDevBackgr.Text = "Background"
        '
        'frmEvalOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(371, 390)
        Me.Controls.Add(Me.tabOptions)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmEvalOptions"
        Me.Text = "Options..."
        Me.tabOptions.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabGeneral.PerformLayout()
        Me.grpGenPrinting.ResumeLayout(False)
        Me.grpGenPrinting.PerformLayout()
        Me.tabOverview.ResumeLayout(False)
        Me.tabOverview.PerformLayout()
        Me.tabIncExp.ResumeLayout(False)
        Me.tabIncExp.PerformLayout()
        CType(Me.dgvExpColCateg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDevelopment.ResumeLayout(False)
        Me.tabDevelopment.PerformLayout()
        CType(Me.dgvDevColCateg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tabOptions As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabOverview As System.Windows.Forms.TabPage
    Friend WithEvents tabIncExp As System.Windows.Forms.TabPage
    Friend WithEvents tabDevelopment As System.Windows.Forms.TabPage
    Friend WithEvents chkGenLinkData As System.Windows.Forms.CheckBox
    Friend WithEvents chkGenLinkTimeFrame As System.Windows.Forms.CheckBox
    Friend WithEvents chkOvervShadow As System.Windows.Forms.CheckBox
    Friend WithEvents chkOvervShowValues As System.Windows.Forms.CheckBox
    Friend WithEvents btnOvervProfit As System.Windows.Forms.Button
    Friend WithEvents btnOvervExpVar As System.Windows.Forms.Button
    Friend WithEvents lblOvervProfitValue As System.Windows.Forms.Label
    Friend WithEvents btnOvervExpFix As System.Windows.Forms.Button
    Friend WithEvents lblOvervExpVarValue As System.Windows.Forms.Label
    Friend WithEvents btnOvervIncome As System.Windows.Forms.Button
    Friend WithEvents lblOvervExpFixValue As System.Windows.Forms.Label
    Friend WithEvents lblOvervProfit As System.Windows.Forms.Label
    Friend WithEvents btnOvervBackgr As System.Windows.Forms.Button
    Friend WithEvents lblOvervExpVar As System.Windows.Forms.Label
    Friend WithEvents lblOvervIncValue As System.Windows.Forms.Label
    Friend WithEvents lblOvervExpFix As System.Windows.Forms.Label
    Friend WithEvents lblOvervBackgrValue As System.Windows.Forms.Label
    Friend WithEvents lblOvervIncome As System.Windows.Forms.Label
    Friend WithEvents lblOvervColumn As System.Windows.Forms.Label
    Friend WithEvents lblOvervBackgr As System.Windows.Forms.Label
    Friend WithEvents cldEvalOptions As System.Windows.Forms.ColorDialog
    Friend WithEvents dgvExpColCateg As System.Windows.Forms.DataGridView
    Friend WithEvents btnExpColCateg As System.Windows.Forms.Button
    Friend WithEvents btnExpBackgr As System.Windows.Forms.Button
    Friend WithEvents lblExpBackgrValue As System.Windows.Forms.Label
    Friend WithEvents lblExpColCateg As System.Windows.Forms.Label
    Friend WithEvents lblExpBackgr As System.Windows.Forms.Label
    Friend WithEvents rdbExpColChart As System.Windows.Forms.RadioButton
    Friend WithEvents rdbExpPieChart As System.Windows.Forms.RadioButton
    Friend WithEvents chkExpShadow As System.Windows.Forms.CheckBox
    Friend WithEvents chkExpShowValue As System.Windows.Forms.CheckBox
    Friend WithEvents dgvDevColCateg As System.Windows.Forms.DataGridView
    Friend WithEvents btnDevColCateg As System.Windows.Forms.Button
    Friend WithEvents btnDevBackgr As System.Windows.Forms.Button
    Friend WithEvents lblDevBackgrValue As System.Windows.Forms.Label
    Friend WithEvents lblDevColCateg As System.Windows.Forms.Label
    Friend WithEvents lblDevBackgr As System.Windows.Forms.Label
    Friend WithEvents chkDevGridLines As System.Windows.Forms.CheckBox
    Friend WithEvents grpGenPrinting As System.Windows.Forms.GroupBox
    Friend WithEvents rdbGenPrintLandsc As System.Windows.Forms.RadioButton
    Friend WithEvents rdbGenPrintPortr As System.Windows.Forms.RadioButton
End Class
