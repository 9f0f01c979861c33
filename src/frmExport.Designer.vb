<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExport))
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.rdbBackup = New System.Windows.Forms.RadioButton()
        Me.rdbExport = New System.Windows.Forms.RadioButton()
        Me.cmbData = New System.Windows.Forms.ComboBox()
        Me.cmbPeriod = New System.Windows.Forms.ComboBox()
        Me.cmbFormat = New System.Windows.Forms.ComboBox()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.ttpInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.sfdExport = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(218, 200)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(110, 25)
        Me.btnNext.TabIndex = 0
        Me.btnNext.Text = "Next"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(102, 200)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'rdbBackup
        '
        Me.rdbBackup.AutoSize = True
        Me.rdbBackup.Location = New System.Drawing.Point(12, 12)
        Me.rdbBackup.Name = "rdbBackup"
        Me.rdbBackup.Size = New System.Drawing.Size(101, 17)
        Me.rdbBackup.TabIndex = 2
        Me.rdbBackup.TabStop = True
        Me.rdbBackup.Text = "Backup all Data"
        Me.rdbBackup.UseVisualStyleBackColor = True
        '
        'rdbExport
        '
        Me.rdbExport.AutoSize = True
        Me.rdbExport.Location = New System.Drawing.Point(12, 51)
        Me.rdbExport.Name = "rdbExport"
        Me.rdbExport.Size = New System.Drawing.Size(55, 17)
        Me.rdbExport.TabIndex = 2
        Me.rdbExport.TabStop = True
        Me.rdbExport.Text = "Export"
        Me.rdbExport.UseVisualStyleBackColor = True
        '
        'cmbData
        '
        Me.cmbData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbData.FormattingEnabled = True
        Me.cmbData.Location = New System.Drawing.Point(45, 74)
        Me.cmbData.Name = "cmbData"
        Me.cmbData.Size = New System.Drawing.Size(118, 21)
        Me.cmbData.TabIndex = 3
        '
        'cmbPeriod
        '
        Me.cmbPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPeriod.FormattingEnabled = True
        Me.cmbPeriod.Location = New System.Drawing.Point(45, 140)
        Me.cmbPeriod.Name = "cmbPeriod"
        Me.cmbPeriod.Size = New System.Drawing.Size(118, 21)
        Me.cmbPeriod.TabIndex = 3
        '
        'cmbFormat
        '
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.FormattingEnabled = True
        Me.cmbFormat.Location = New System.Drawing.Point(45, 107)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(167, 21)
        Me.cmbFormat.TabIndex = 3
        '
        'pnlInfo
        '
        Me.pnlInfo.BackgroundImage = My.Resources.Resources.exclamation
        Me.pnlInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlInfo.Location = New System.Drawing.Point(293, 126)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(35, 35)
        Me.pnlInfo.TabIndex = 4
        '
        'ttpInfo
        '
        Me.ttpInfo.AutoPopDelay = 10000
        Me.ttpInfo.InitialDelay = 500
        Me.ttpInfo.ReshowDelay = 100
        '
        'frmExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 237)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.cmbFormat)
        Me.Controls.Add(Me.cmbPeriod)
        Me.Controls.Add(Me.cmbData)
        Me.Controls.Add(Me.rdbExport)
        Me.Controls.Add(Me.rdbBackup)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNext)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmExport"
        Me.Text = "Backup / Export"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnNext As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents rdbBackup As RadioButton
    Friend WithEvents rdbExport As RadioButton
    Friend WithEvents cmbData As ComboBox
    Friend WithEvents cmbPeriod As ComboBox
    Friend WithEvents cmbFormat As ComboBox
    Friend WithEvents pnlInfo As Panel
    Friend WithEvents ttpInfo As ToolTip
    Friend WithEvents sfdExport As SaveFileDialog
End Class
