<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemChange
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemChange))
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.cmbCateg = New System.Windows.Forms.ComboBox()
        Me.cmbSubCateg = New System.Windows.Forms.ComboBox()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.lblCurr = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(213, 13)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(155, 20)
        Me.dtpDate.TabIndex = 2
        '
        'cmbCateg
        '
        Me.cmbCateg.FormattingEnabled = True
        Me.cmbCateg.Location = New System.Drawing.Point(12, 12)
        Me.cmbCateg.Name = "cmbCateg"
        Me.cmbCateg.Size = New System.Drawing.Size(170, 21)
        Me.cmbCateg.TabIndex = 0
        '
        'cmbSubCateg
        '
        Me.cmbSubCateg.FormattingEnabled = True
        Me.cmbSubCateg.Location = New System.Drawing.Point(12, 51)
        Me.cmbSubCateg.Name = "cmbSubCateg"
        Me.cmbSubCateg.Size = New System.Drawing.Size(170, 21)
        Me.cmbSubCateg.TabIndex = 1
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(213, 52)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(93, 20)
        Me.txtAmount.TabIndex = 3
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCurr
        '
        Me.lblCurr.AutoSize = True
        Me.lblCurr.Location = New System.Drawing.Point(339, 55)
        Me.lblCurr.Name = "lblCurr"
        Me.lblCurr.Size = New System.Drawing.Size(29, 13)
        Me.lblCurr.TabIndex = 3
        Me.lblCurr.Text = "CAD"
        Me.lblCurr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(258, 98)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(110, 25)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frmItemChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(385, 135)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblCurr)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.cmbSubCateg)
        Me.Controls.Add(Me.cmbCateg)
        Me.Controls.Add(Me.dtpDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmItemChange"
        Me.Text = "Edit Item..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dtpDate As DateTimePicker
    Friend WithEvents cmbCateg As ComboBox
    Friend WithEvents cmbSubCateg As ComboBox
    Friend WithEvents txtAmount As TextBox
    Friend WithEvents lblCurr As Label
    Friend WithEvents btnOK As Button
End Class
