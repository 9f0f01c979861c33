<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.rdbRestore = New System.Windows.Forms.RadioButton()
        Me.rdbImport = New System.Windows.Forms.RadioButton()
        Me.dgvBackup = New System.Windows.Forms.DataGridView()
        Me.txtImport = New System.Windows.Forms.TextBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.btnSelectFile = New System.Windows.Forms.Button()
        Me.ofdImport = New System.Windows.Forms.OpenFileDialog()
        Me.grpImport = New System.Windows.Forms.GroupBox()
        Me.rdbRewardPoints = New System.Windows.Forms.RadioButton()
        Me.rdbExpVar = New System.Windows.Forms.RadioButton()
        Me.rdbExpFix = New System.Windows.Forms.RadioButton()
        Me.rdbIncome = New System.Windows.Forms.RadioButton()
        Me.rdbCarryOver = New System.Windows.Forms.RadioButton()
        Me.fbdImport = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.dgvBackup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpImport.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnImport
        '
        Me.btnImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImport.Location = New System.Drawing.Point(322, 390)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(115, 25)
        Me.btnImport.TabIndex = 0
        Me.btnImport.Text = "Import"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(201, 391)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(115, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'rdbRestore
        '
        Me.rdbRestore.AutoSize = True
        Me.rdbRestore.Location = New System.Drawing.Point(12, 12)
        Me.rdbRestore.Name = "rdbRestore"
        Me.rdbRestore.Size = New System.Drawing.Size(223, 17)
        Me.rdbRestore.TabIndex = 2
        Me.rdbRestore.TabStop = True
        Me.rdbRestore.Text = "Restore data from an earlier point in time..."
        Me.rdbRestore.UseVisualStyleBackColor = True
        '
        'rdbImport
        '
        Me.rdbImport.AutoSize = True
        Me.rdbImport.Location = New System.Drawing.Point(12, 216)
        Me.rdbImport.Name = "rdbImport"
        Me.rdbImport.Size = New System.Drawing.Size(79, 17)
        Me.rdbImport.TabIndex = 3
        Me.rdbImport.TabStop = True
        Me.rdbImport.Text = "Import file..."
        Me.rdbImport.UseVisualStyleBackColor = True
        '
        'dgvBackup
        '
        Me.dgvBackup.AllowUserToAddRows = False
        Me.dgvBackup.AllowUserToDeleteRows = False
        Me.dgvBackup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBackup.ColumnHeadersVisible = False
        Me.dgvBackup.Location = New System.Drawing.Point(33, 35)
        Me.dgvBackup.MultiSelect = False
        Me.dgvBackup.Name = "dgvBackup"
        Me.dgvBackup.ReadOnly = True
        Me.dgvBackup.RowHeadersVisible = False
        Me.dgvBackup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBackup.Size = New System.Drawing.Size(404, 91)
        Me.dgvBackup.TabIndex = 2
        '
        'txtImport
        '
        Me.txtImport.Location = New System.Drawing.Point(115, 239)
        Me.txtImport.Name = "txtImport"
        Me.txtImport.Size = New System.Drawing.Size(274, 20)
        Me.txtImport.TabIndex = 4
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(70, 242)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(26, 13)
        Me.lblFile.TabIndex = 4
        Me.lblFile.Text = "File:"
        '
        'btnSelectFile
        '
        Me.btnSelectFile.BackgroundImage = My.Resources.open
        Me.btnSelectFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectFile.Location = New System.Drawing.Point(402, 231)
        Me.btnSelectFile.Name = "btnSelectFile"
        Me.btnSelectFile.Size = New System.Drawing.Size(35, 35)
        Me.btnSelectFile.TabIndex = 5
        Me.btnSelectFile.UseVisualStyleBackColor = True
        '
        'grpImport
        '
        Me.grpImport.Controls.Add(Me.rdbRewardPoints)
        Me.grpImport.Controls.Add(Me.rdbExpVar)
        Me.grpImport.Controls.Add(Me.rdbExpFix)
        Me.grpImport.Controls.Add(Me.rdbIncome)
        Me.grpImport.Location = New System.Drawing.Point(115, 278)
        Me.grpImport.Name = "grpImport"
        Me.grpImport.Size = New System.Drawing.Size(322, 106)
        Me.grpImport.TabIndex = 6
        Me.grpImport.TabStop = False
        '
        'rdbRewardPoints
        '
        Me.rdbRewardPoints.AutoSize = True
        Me.rdbRewardPoints.Location = New System.Drawing.Point(6, 81)
        Me.rdbRewardPoints.Name = "rdbRewardPoints"
        Me.rdbRewardPoints.Size = New System.Drawing.Size(137, 17)
        Me.rdbRewardPoints.TabIndex = 0
        Me.rdbRewardPoints.TabStop = True
        Me.rdbRewardPoints.Text = "Reward Point Accounts"
        Me.rdbRewardPoints.UseVisualStyleBackColor = True
        '
        'rdbExpVar
        '
        Me.rdbExpVar.AutoSize = True
        Me.rdbExpVar.Location = New System.Drawing.Point(6, 58)
        Me.rdbExpVar.Name = "rdbExpVar"
        Me.rdbExpVar.Size = New System.Drawing.Size(112, 17)
        Me.rdbExpVar.TabIndex = 0
        Me.rdbExpVar.TabStop = True
        Me.rdbExpVar.Text = "Variable Expenses"
        Me.rdbExpVar.UseVisualStyleBackColor = True
        '
        'rdbExpFix
        '
        Me.rdbExpFix.AutoSize = True
        Me.rdbExpFix.Location = New System.Drawing.Point(6, 35)
        Me.rdbExpFix.Name = "rdbExpFix"
        Me.rdbExpFix.Size = New System.Drawing.Size(99, 17)
        Me.rdbExpFix.TabIndex = 0
        Me.rdbExpFix.TabStop = True
        Me.rdbExpFix.Text = "Fixed Expenses"
        Me.rdbExpFix.UseVisualStyleBackColor = True
        '
        'rdbIncome
        '
        Me.rdbIncome.AutoSize = True
        Me.rdbIncome.Location = New System.Drawing.Point(6, 12)
        Me.rdbIncome.Name = "rdbIncome"
        Me.rdbIncome.Size = New System.Drawing.Size(60, 17)
        Me.rdbIncome.TabIndex = 0
        Me.rdbIncome.TabStop = True
        Me.rdbIncome.Text = "Income"
        Me.rdbIncome.UseVisualStyleBackColor = True
        '
        'rdbCarryOver
        '
        Me.rdbCarryOver.AutoSize = True
        Me.rdbCarryOver.Location = New System.Drawing.Point(12, 167)
        Me.rdbCarryOver.Name = "rdbCarryOver"
        Me.rdbCarryOver.Size = New System.Drawing.Size(230, 17)
        Me.rdbCarryOver.TabIndex = 3
        Me.rdbCarryOver.TabStop = True
        Me.rdbCarryOver.Text = "Carry over data from previous version 6 .0..."
        Me.rdbCarryOver.UseVisualStyleBackColor = True
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 425)
        Me.Controls.Add(Me.grpImport)
        Me.Controls.Add(Me.btnSelectFile)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.txtImport)
        Me.Controls.Add(Me.dgvBackup)
        Me.Controls.Add(Me.rdbCarryOver)
        Me.Controls.Add(Me.rdbImport)
        Me.Controls.Add(Me.rdbRestore)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnImport)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmImport"
        Me.Text = "Import..."
        CType(Me.dgvBackup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpImport.ResumeLayout(False)
        Me.grpImport.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnImport As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents rdbRestore As RadioButton
    Friend WithEvents rdbImport As RadioButton
    Friend WithEvents dgvBackup As DataGridView
    Friend WithEvents txtImport As TextBox
    Friend WithEvents lblFile As Label
    Friend WithEvents btnSelectFile As Button
    Friend WithEvents ofdImport As OpenFileDialog
    Friend WithEvents grpImport As GroupBox
    Friend WithEvents rdbRewardPoints As RadioButton
    Friend WithEvents rdbExpVar As RadioButton
    Friend WithEvents rdbExpFix As RadioButton
    Friend WithEvents rdbIncome As RadioButton
    Friend WithEvents rdbCarryOver As RadioButton
    Friend WithEvents fbdImport As FolderBrowserDialog
End Class
