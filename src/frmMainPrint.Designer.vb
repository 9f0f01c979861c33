<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainPrint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainPrint))
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblTimeFrame = New System.Windows.Forms.Label()
        Me.cmbTimeFrame = New System.Windows.Forms.ComboBox()
        Me.grpTables = New System.Windows.Forms.GroupBox()
        Me.chkTableAllItems = New System.Windows.Forms.CheckBox()
        Me.chkTableSummary = New System.Windows.Forms.CheckBox()
        Me.grpCharts = New System.Windows.Forms.GroupBox()
        Me.rdbChartMonthlyDistr = New System.Windows.Forms.RadioButton()
        Me.rdbChartTotalOverv = New System.Windows.Forms.RadioButton()
        Me.chkChartOverview = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdbChartColumn = New System.Windows.Forms.RadioButton()
        Me.rdbChartPie = New System.Windows.Forms.RadioButton()
        Me.chkChartDevelopment = New System.Windows.Forms.CheckBox()
        Me.chkChartDistribution = New System.Windows.Forms.CheckBox()
        Me.pdlMainPrint = New System.Windows.Forms.PrintDialog()
        Me.pdcMainPrint = New System.Drawing.Printing.PrintDocument()
        Me.grpTables.SuspendLayout()
        Me.grpCharts.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(203, 356)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(100, 25)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(97, 356)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(100, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblTimeFrame
        '
        Me.lblTimeFrame.AutoSize = True
        Me.lblTimeFrame.Location = New System.Drawing.Point(12, 22)
        Me.lblTimeFrame.Name = "lblTimeFrame"
        Me.lblTimeFrame.Size = New System.Drawing.Size(56, 13)
        Me.lblTimeFrame.TabIndex = 2
        Me.lblTimeFrame.Text = "Timeframe"
        '
        'cmbTimeFrame
        '
        Me.cmbTimeFrame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTimeFrame.FormattingEnabled = True
        Me.cmbTimeFrame.Location = New System.Drawing.Point(153, 19)
        Me.cmbTimeFrame.Name = "cmbTimeFrame"
        Me.cmbTimeFrame.Size = New System.Drawing.Size(149, 21)
        Me.cmbTimeFrame.TabIndex = 3
        '
        'grpTables
        '
        Me.grpTables.Controls.Add(Me.chkTableAllItems)
        Me.grpTables.Controls.Add(Me.chkTableSummary)
        Me.grpTables.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTables.Location = New System.Drawing.Point(12, 64)
        Me.grpTables.Name = "grpTables"
        Me.grpTables.Size = New System.Drawing.Size(290, 85)
        Me.grpTables.TabIndex = 4
        Me.grpTables.TabStop = False
        Me.grpTables.Text = "Tables..."
        '
        'chkTableAllItems
        '
        Me.chkTableAllItems.AutoSize = True
        Me.chkTableAllItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTableAllItems.Location = New System.Drawing.Point(18, 53)
        Me.chkTableAllItems.Name = "chkTableAllItems"
        Me.chkTableAllItems.Size = New System.Drawing.Size(65, 17)
        Me.chkTableAllItems.TabIndex = 0
        Me.chkTableAllItems.Text = "All Items"
        Me.chkTableAllItems.UseVisualStyleBackColor = True
        '
        'chkTableSummary
        '
        Me.chkTableSummary.AutoSize = True
        Me.chkTableSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTableSummary.Location = New System.Drawing.Point(18, 30)
        Me.chkTableSummary.Name = "chkTableSummary"
        Me.chkTableSummary.Size = New System.Drawing.Size(69, 17)
        Me.chkTableSummary.TabIndex = 0
        Me.chkTableSummary.Text = "Summary"
        Me.chkTableSummary.UseVisualStyleBackColor = True
        '
        'grpCharts
        '
        Me.grpCharts.Controls.Add(Me.rdbChartMonthlyDistr)
        Me.grpCharts.Controls.Add(Me.rdbChartTotalOverv)
        Me.grpCharts.Controls.Add(Me.chkChartOverview)
        Me.grpCharts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpCharts.Location = New System.Drawing.Point(12, 165)
        Me.grpCharts.Name = "grpCharts"
        Me.grpCharts.Size = New System.Drawing.Size(290, 83)
        Me.grpCharts.TabIndex = 4
        Me.grpCharts.TabStop = False
        Me.grpCharts.Text = "Charts..."
        '
        'rdbChartMonthlyDistr
        '
        Me.rdbChartMonthlyDistr.AutoSize = True
        Me.rdbChartMonthlyDistr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbChartMonthlyDistr.Location = New System.Drawing.Point(146, 53)
        Me.rdbChartMonthlyDistr.Name = "rdbChartMonthlyDistr"
        Me.rdbChartMonthlyDistr.Size = New System.Drawing.Size(117, 17)
        Me.rdbChartMonthlyDistr.TabIndex = 1
        Me.rdbChartMonthlyDistr.TabStop = True
        Me.rdbChartMonthlyDistr.Text = "Monthly Distribution"
        Me.rdbChartMonthlyDistr.UseVisualStyleBackColor = True
        '
        'rdbChartTotalOverv
        '
        Me.rdbChartTotalOverv.AutoSize = True
        Me.rdbChartTotalOverv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbChartTotalOverv.Location = New System.Drawing.Point(43, 53)
        Me.rdbChartTotalOverv.Name = "rdbChartTotalOverv"
        Me.rdbChartTotalOverv.Size = New System.Drawing.Size(97, 17)
        Me.rdbChartTotalOverv.TabIndex = 1
        Me.rdbChartTotalOverv.TabStop = True
        Me.rdbChartTotalOverv.Text = "Total Overview"
        Me.rdbChartTotalOverv.UseVisualStyleBackColor = True
        '
        'chkChartOverview
        '
        Me.chkChartOverview.AutoSize = True
        Me.chkChartOverview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChartOverview.Location = New System.Drawing.Point(18, 30)
        Me.chkChartOverview.Name = "chkChartOverview"
        Me.chkChartOverview.Size = New System.Drawing.Size(71, 17)
        Me.chkChartOverview.TabIndex = 0
        Me.chkChartOverview.Text = "Overview"
        Me.chkChartOverview.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdbChartColumn)
        Me.GroupBox1.Controls.Add(Me.rdbChartPie)
        Me.GroupBox1.Controls.Add(Me.chkChartDevelopment)
        Me.GroupBox1.Controls.Add(Me.chkChartDistribution)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 254)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(290, 96)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'rdbChartColumn
        '
        Me.rdbChartColumn.AutoSize = True
        Me.rdbChartColumn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbChartColumn.Location = New System.Drawing.Point(146, 42)
        Me.rdbChartColumn.Name = "rdbChartColumn"
        Me.rdbChartColumn.Size = New System.Drawing.Size(88, 17)
        Me.rdbChartColumn.TabIndex = 4
        Me.rdbChartColumn.TabStop = True
        Me.rdbChartColumn.Text = "Column Chart"
        Me.rdbChartColumn.UseVisualStyleBackColor = True
        '
        'rdbChartPie
        '
        Me.rdbChartPie.AutoSize = True
        Me.rdbChartPie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdbChartPie.Location = New System.Drawing.Point(43, 42)
        Me.rdbChartPie.Name = "rdbChartPie"
        Me.rdbChartPie.Size = New System.Drawing.Size(68, 17)
        Me.rdbChartPie.TabIndex = 5
        Me.rdbChartPie.TabStop = True
        Me.rdbChartPie.Text = "Pie Chart"
        Me.rdbChartPie.UseVisualStyleBackColor = True
        '
        'chkChartDevelopment
        '
        Me.chkChartDevelopment.AutoSize = True
        Me.chkChartDevelopment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChartDevelopment.Location = New System.Drawing.Point(18, 72)
        Me.chkChartDevelopment.Name = "chkChartDevelopment"
        Me.chkChartDevelopment.Size = New System.Drawing.Size(89, 17)
        Me.chkChartDevelopment.TabIndex = 2
        Me.chkChartDevelopment.Text = "Development"
        Me.chkChartDevelopment.UseVisualStyleBackColor = True
        '
        'chkChartDistribution
        '
        Me.chkChartDistribution.AutoSize = True
        Me.chkChartDistribution.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChartDistribution.Location = New System.Drawing.Point(18, 19)
        Me.chkChartDistribution.Name = "chkChartDistribution"
        Me.chkChartDistribution.Size = New System.Drawing.Size(167, 17)
        Me.chkChartDistribution.TabIndex = 3
        Me.chkChartDistribution.Text = "Distribution Income/Expenses"
        Me.chkChartDistribution.UseVisualStyleBackColor = True
        '
        'pdlMainPrint
        '
        Me.pdlMainPrint.UseEXDialog = True
        '
        'pdcMainPrint
        '
        '
        'frmMainPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 393)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpCharts)
        Me.Controls.Add(Me.grpTables)
        Me.Controls.Add(Me.cmbTimeFrame)
        Me.Controls.Add(Me.lblTimeFrame)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMainPrint"
        Me.Text = "Print..."
        Me.grpTables.ResumeLayout(False)
        Me.grpTables.PerformLayout()
        Me.grpCharts.ResumeLayout(False)
        Me.grpCharts.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTimeFrame As System.Windows.Forms.Label
    Friend WithEvents cmbTimeFrame As System.Windows.Forms.ComboBox
    Friend WithEvents grpTables As System.Windows.Forms.GroupBox
    Friend WithEvents grpCharts As System.Windows.Forms.GroupBox
    Friend WithEvents chkTableAllItems As System.Windows.Forms.CheckBox
    Friend WithEvents chkTableSummary As System.Windows.Forms.CheckBox
    Friend WithEvents rdbChartMonthlyDistr As System.Windows.Forms.RadioButton
    Friend WithEvents rdbChartTotalOverv As System.Windows.Forms.RadioButton
    Friend WithEvents chkChartOverview As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbChartColumn As System.Windows.Forms.RadioButton
    Friend WithEvents rdbChartPie As System.Windows.Forms.RadioButton
    Friend WithEvents chkChartDevelopment As System.Windows.Forms.CheckBox
    Friend WithEvents chkChartDistribution As System.Windows.Forms.CheckBox
    Friend WithEvents pdlMainPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents pdcMainPrint As System.Drawing.Printing.PrintDocument
End Class
