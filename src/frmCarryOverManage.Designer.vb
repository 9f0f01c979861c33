<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCarryOverManage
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCarryOverManage))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tabIncExpFix = New System.Windows.Forms.TabControl()
        Me.tabIncome = New System.Windows.Forms.TabPage()
        Me.btnEditIncome = New System.Windows.Forms.Button()
        Me.btnDelIncome = New System.Windows.Forms.Button()
        Me.dgvIncome = New System.Windows.Forms.DataGridView()
        Me.tabExpFix = New System.Windows.Forms.TabPage()
        Me.btnEditExpFix = New System.Windows.Forms.Button()
        Me.btnDelExpFix = New System.Windows.Forms.Button()
        Me.dgvExpFix = New System.Windows.Forms.DataGridView()
        Me.tabIncExpFix.SuspendLayout()
        Me.tabIncome.SuspendLayout()
        CType(Me.dgvIncome, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabExpFix.SuspendLayout()
        CType(Me.dgvExpFix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(267, 306)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(110, 25)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'tabIncExpFix
        '
        Me.tabIncExpFix.Controls.Add(Me.tabIncome)
        Me.tabIncExpFix.Controls.Add(Me.tabExpFix)
        Me.tabIncExpFix.Location = New System.Drawing.Point(12, 12)
        Me.tabIncExpFix.Name = "tabIncExpFix"
        Me.tabIncExpFix.Padding = New System.Drawing.Point(10, 10)
        Me.tabIncExpFix.SelectedIndex = 0
        Me.tabIncExpFix.Size = New System.Drawing.Size(369, 288)
        Me.tabIncExpFix.TabIndex = 1
        '
        'tabIncome
        '
        Me.tabIncome.Controls.Add(Me.btnEditIncome)
        Me.tabIncome.Controls.Add(Me.btnDelIncome)
        Me.tabIncome.Controls.Add(Me.dgvIncome)
        Me.tabIncome.Location = New System.Drawing.Point(4, 36)
        Me.tabIncome.Name = "tabIncome"
        Me.tabIncome.Padding = New System.Windows.Forms.Padding(3)
        Me.tabIncome.Size = New System.Drawing.Size(361, 248)
        Me.tabIncome.TabIndex = 0
        Me.tabIncome.Text = "Income"
        Me.tabIncome.UseVisualStyleBackColor = True
        '
        'btnEditIncome
        '
        Me.btnEditIncome.BackgroundImage = My.Resources.Resources.edit
        Me.btnEditIncome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEditIncome.Location = New System.Drawing.Point(6, 202)
        Me.btnEditIncome.Name = "btnEditIncome"
        Me.btnEditIncome.Size = New System.Drawing.Size(35, 35)
        Me.btnEditIncome.TabIndex = 3
        Me.btnEditIncome.UseVisualStyleBackColor = True
        '
        'btnDelIncome
        '
        Me.btnDelIncome.BackgroundImage = My.Resources.Resources.delete
        Me.btnDelIncome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDelIncome.Location = New System.Drawing.Point(47, 202)
        Me.btnDelIncome.Name = "btnDelIncome"
        Me.btnDelIncome.Size = New System.Drawing.Size(35, 35)
        Me.btnDelIncome.TabIndex = 4
        Me.btnDelIncome.UseVisualStyleBackColor = True
        '
        'dgvIncome
        '
        Me.dgvIncome.AllowUserToAddRows = False
        Me.dgvIncome.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvIncome.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvIncome.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIncome.Location = New System.Drawing.Point(6, 6)
        Me.dgvIncome.Name = "dgvIncome"
        Me.dgvIncome.ReadOnly = True
        Me.dgvIncome.RowHeadersVisible = False
        Me.dgvIncome.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvIncome.Size = New System.Drawing.Size(349, 190)
        Me.dgvIncome.TabIndex = 0
        '
        'tabExpFix
        '
        Me.tabExpFix.Controls.Add(Me.btnEditExpFix)
        Me.tabExpFix.Controls.Add(Me.btnDelExpFix)
        Me.tabExpFix.Controls.Add(Me.dgvExpFix)
        Me.tabExpFix.Location = New System.Drawing.Point(4, 36)
        Me.tabExpFix.Name = "tabExpFix"
        Me.tabExpFix.Padding = New System.Windows.Forms.Padding(3)
        Me.tabExpFix.Size = New System.Drawing.Size(361, 248)
        Me.tabExpFix.TabIndex = 1
        Me.tabExpFix.Text = "Fixed Expenses"
        Me.tabExpFix.UseVisualStyleBackColor = True
        '
        'btnEditExpFix
        '
        Me.btnEditExpFix.BackgroundImage = My.Resources.Resources.edit
        Me.btnEditExpFix.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEditExpFix.Location = New System.Drawing.Point(6, 202)
        Me.btnEditExpFix.Name = "btnEditExpFix"
        Me.btnEditExpFix.Size = New System.Drawing.Size(35, 35)
        Me.btnEditExpFix.TabIndex = 2
        Me.btnEditExpFix.UseVisualStyleBackColor = True
        '
        'btnDelExpFix
        '
        Me.btnDelExpFix.BackgroundImage = My.Resources.Resources.delete
        Me.btnDelExpFix.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDelExpFix.Location = New System.Drawing.Point(47, 202)
        Me.btnDelExpFix.Name = "btnDelExpFix"
        Me.btnDelExpFix.Size = New System.Drawing.Size(35, 35)
        Me.btnDelExpFix.TabIndex = 2
        Me.btnDelExpFix.UseVisualStyleBackColor = True
        '
        'dgvExpFix
        '
        Me.dgvExpFix.AllowUserToAddRows = False
        Me.dgvExpFix.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvExpFix.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvExpFix.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvExpFix.Location = New System.Drawing.Point(6, 6)
        Me.dgvExpFix.Name = "dgvExpFix"
        Me.dgvExpFix.ReadOnly = True
        Me.dgvExpFix.RowHeadersVisible = False
        Me.dgvExpFix.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvExpFix.Size = New System.Drawing.Size(349, 190)
        Me.dgvExpFix.TabIndex = 1
        '
        'frmCarryOverManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 343)
        Me.Controls.Add(Me.tabIncExpFix)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCarryOverManage"
        Me.Text = "Manage income and fixed expenses..."
        Me.tabIncExpFix.ResumeLayout(False)
        Me.tabIncome.ResumeLayout(False)
        CType(Me.dgvIncome, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabExpFix.ResumeLayout(False)
        CType(Me.dgvExpFix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As Button
    Friend WithEvents tabIncExpFix As TabControl
    Friend WithEvents tabIncome As TabPage
    Friend WithEvents tabExpFix As TabPage
    Friend WithEvents dgvIncome As DataGridView
    Friend WithEvents dgvExpFix As DataGridView
    Friend WithEvents btnEditIncome As Button
    Friend WithEvents btnDelIncome As Button
    Friend WithEvents btnEditExpFix As Button
    Friend WithEvents btnDelExpFix As Button
End Class
