<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCurrCalculator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCurrCalculator))
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.cmbCurrInput = New System.Windows.Forms.ComboBox()
        Me.cmbCurrResult = New System.Windows.Forms.ComboBox()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlCurrCalc = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'txtInput
        '
        Me.txtInput.Location = New System.Drawing.Point(12, 12)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(120, 20)
        Me.txtInput.TabIndex = 0
        Me.txtInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbCurrInput
        '
        Me.cmbCurrInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrInput.FormattingEnabled = True
        Me.cmbCurrInput.Location = New System.Drawing.Point(151, 11)
        Me.cmbCurrInput.Name = "cmbCurrInput"
        Me.cmbCurrInput.Size = New System.Drawing.Size(76, 21)
        Me.cmbCurrInput.TabIndex = 1
        '
        'cmbCurrResult
        '
        Me.cmbCurrResult.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrResult.FormattingEnabled = True
        Me.cmbCurrResult.Location = New System.Drawing.Point(151, 65)
        Me.cmbCurrResult.Name = "cmbCurrResult"
        Me.cmbCurrResult.Size = New System.Drawing.Size(76, 21)
        Me.cmbCurrResult.TabIndex = 2
        '
        'lblResult
        '
        Me.lblResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblResult.Location = New System.Drawing.Point(12, 65)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(120, 21)
        Me.lblResult.TabIndex = 2
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInfo
        '
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Location = New System.Drawing.Point(12, 102)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(215, 60)
        Me.lblInfo.TabIndex = 2
        '
        'pnlCurrCalc
        '
        Me.pnlCurrCalc.BackgroundImage = My.Resources.Resources.down_small_22
        Me.pnlCurrCalc.Location = New System.Drawing.Point(63, 37)
        Me.pnlCurrCalc.Name = "pnlCurrCalc"
        Me.pnlCurrCalc.Size = New System.Drawing.Size(22, 22)
        Me.pnlCurrCalc.TabIndex = 3
        '
        'frmCurrCalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(241, 171)
        Me.Controls.Add(Me.pnlCurrCalc)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.cmbCurrResult)
        Me.Controls.Add(Me.cmbCurrInput)
        Me.Controls.Add(Me.txtInput)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCurrCalculator"
        Me.Text = "Currency Calculator"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtInput As TextBox
    Friend WithEvents cmbCurrInput As ComboBox
    Friend WithEvents cmbCurrResult As ComboBox
    Friend WithEvents lblResult As Label
    Friend WithEvents lblInfo As Label
    Friend WithEvents pnlCurrCalc As Panel
End Class
