<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCarryOverItems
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCarryOverItems))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkContCarryOver = New System.Windows.Forms.CheckBox()
        Me.dgvCarryOver = New System.Windows.Forms.DataGridView()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.pnlExcl = New System.Windows.Forms.Panel()
        Me.btnSelect = New System.Windows.Forms.Button()
        CType(Me.dgvCarryOver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(591, 401)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(110, 25)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(475, 401)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(110, 25)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'chkContCarryOver
        '
        Me.chkContCarryOver.AutoSize = True
        Me.chkContCarryOver.Location = New System.Drawing.Point(66, 356)
        Me.chkContCarryOver.Name = "chkContCarryOver"
        Me.chkContCarryOver.Size = New System.Drawing.Size(343, 17)
        Me.chkContCarryOver.TabIndex = 1
        Me.chkContCarryOver.Text = "Keep on carrying over income and/or fixed expenses in the future..."
        Me.chkContCarryOver.UseVisualStyleBackColor = True
        '
        'dgvCarryOver
        '
        Me.dgvCarryOver.AllowUserToAddRows = False
        Me.dgvCarryOver.AllowUserToDeleteRows = False
        Me.dgvCarryOver.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCarryOver.Location = New System.Drawing.Point(66, 94)
        Me.dgvCarryOver.MultiSelect = False
        Me.dgvCarryOver.Name = "dgvCarryOver"
        Me.dgvCarryOver.RowHeadersVisible = False
        Me.dgvCarryOver.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCarryOver.Size = New System.Drawing.Size(635, 231)
        Me.dgvCarryOver.TabIndex = 2
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(63, 19)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(639, 72)
        Me.lblMessage.TabIndex = 3
        Me.lblMessage.Text = "You have chosen the option to carry over income and fixed expenses automatically i" &
    "n fix time spans. The following items will be carried over..."
        '
        'pnlExcl
        '
        Me.pnlExcl.BackgroundImage = My.Resources.Resources.exclamation
        Me.pnlExcl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlExcl.Location = New System.Drawing.Point(12, 19)
        Me.pnlExcl.Name = "pnlExcl"
        Me.pnlExcl.Size = New System.Drawing.Size(45, 45)
        Me.pnlExcl.TabIndex = 4
        '
        'btnSelect
        '
        Me.btnSelect.BackgroundImage = My.Resources.Resources.select_all
        Me.btnSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelect.Location = New System.Drawing.Point(12, 94)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(45, 45)
        Me.btnSelect.TabIndex = 5
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'frmCarryOverItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(714, 438)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.pnlExcl)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.dgvCarryOver)
        Me.Controls.Add(Me.chkContCarryOver)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCarryOverItems"
        Me.Text = "Automatic carry over..."
        CType(Me.dgvCarryOver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents chkContCarryOver As CheckBox
    Friend WithEvents dgvCarryOver As DataGridView
    Friend WithEvents lblMessage As Label
    Friend WithEvents pnlExcl As Panel
    Friend WithEvents btnSelect As Button
End Class
