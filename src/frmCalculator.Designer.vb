<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalculator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCalculator))
        Me.lblResult = New System.Windows.Forms.Label()
        Me.btnCE = New System.Windows.Forms.Button()
        Me.btnPerc = New System.Windows.Forms.Button()
        Me.btnDiv = New System.Windows.Forms.Button()
        Me.btnMult = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btnMin = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btnPlus = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btnPoint = New System.Windows.Forms.Button()
        Me.btnSign = New System.Windows.Forms.Button()
        Me.btnEqual = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblResult
        '
        Me.lblResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblResult.Location = New System.Drawing.Point(12, 9)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(242, 32)
        Me.lblResult.TabIndex = 0
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCE
        '
        Me.btnCE.Location = New System.Drawing.Point(12, 61)
        Me.btnCE.Name = "btnCE"
        Me.btnCE.Size = New System.Drawing.Size(50, 40)
        Me.btnCE.TabIndex = 1
        Me.btnCE.TabStop = False
        Me.btnCE.Text = "CE"
        Me.btnCE.UseVisualStyleBackColor = True
        '
        'btnPerc
        '
        Me.btnPerc.Location = New System.Drawing.Point(76, 61)
        Me.btnPerc.Name = "btnPerc"
        Me.btnPerc.Size = New System.Drawing.Size(50, 40)
        Me.btnPerc.TabIndex = 1
        Me.btnPerc.TabStop = False
        Me.btnPerc.Text = "%"
        Me.btnPerc.UseVisualStyleBackColor = True
        '
        'btnDiv
        '
        Me.btnDiv.Location = New System.Drawing.Point(140, 61)
        Me.btnDiv.Name = "btnDiv"
        Me.btnDiv.Size = New System.Drawing.Size(50, 40)
        Me.btnDiv.TabIndex = 1
        Me.btnDiv.TabStop = False
        Me.btnDiv.Text = "/"
        Me.btnDiv.UseVisualStyleBackColor = True
        '
        'btnMult
        '
        Me.btnMult.Location = New System.Drawing.Point(204, 61)
        Me.btnMult.Name = "btnMult"
        Me.btnMult.Size = New System.Drawing.Size(50, 40)
        Me.btnMult.TabIndex = 1
        Me.btnMult.TabStop = False
        Me.btnMult.Text = "x"
        Me.btnMult.UseVisualStyleBackColor = True
        '
        'btn7
        '
        Me.btn7.Location = New System.Drawing.Point(12, 113)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(50, 40)
        Me.btn7.TabIndex = 1
        Me.btn7.TabStop = False
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = True
        '
        'btn8
        '
        Me.btn8.Location = New System.Drawing.Point(76, 113)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(50, 40)
        Me.btn8.TabIndex = 1
        Me.btn8.TabStop = False
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = True
        '
        'btn9
        '
        Me.btn9.Location = New System.Drawing.Point(140, 113)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(50, 40)
        Me.btn9.TabIndex = 1
        Me.btn9.TabStop = False
        Me.btn9.Text = "9"
        Me.btn9.UseVisualStyleBackColor = True
        '
        'btnMin
        '
        Me.btnMin.Location = New System.Drawing.Point(204, 113)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Size = New System.Drawing.Size(50, 40)
        Me.btnMin.TabIndex = 1
        Me.btnMin.TabStop = False
        Me.btnMin.Text = "-"
        Me.btnMin.UseVisualStyleBackColor = True
        '
        'btn4
        '
        Me.btn4.Location = New System.Drawing.Point(12, 165)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(50, 40)
        Me.btn4.TabIndex = 1
        Me.btn4.TabStop = False
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = True
        '
        'btn5
        '
        Me.btn5.Location = New System.Drawing.Point(76, 165)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(50, 40)
        Me.btn5.TabIndex = 1
        Me.btn5.TabStop = False
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = True
        '
        'btn6
        '
        Me.btn6.Location = New System.Drawing.Point(140, 165)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(50, 40)
        Me.btn6.TabIndex = 1
        Me.btn6.TabStop = False
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = True
        '
        'btnPlus
        '
        Me.btnPlus.Location = New System.Drawing.Point(204, 165)
        Me.btnPlus.Name = "btnPlus"
        Me.btnPlus.Size = New System.Drawing.Size(50, 40)
        Me.btnPlus.TabIndex = 1
        Me.btnPlus.TabStop = False
        Me.btnPlus.Text = "+"
        Me.btnPlus.UseVisualStyleBackColor = True
        '
        'btn1
        '
        Me.btn1.Location = New System.Drawing.Point(12, 217)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(50, 40)
        Me.btn1.TabIndex = 1
        Me.btn1.TabStop = False
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = True
        '
        'btn2
        '
        Me.btn2.Location = New System.Drawing.Point(76, 217)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(50, 40)
        Me.btn2.TabIndex = 1
        Me.btn2.TabStop = False
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = True
        '
        'btn3
        '
        Me.btn3.Location = New System.Drawing.Point(140, 217)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(50, 40)
        Me.btn3.TabIndex = 1
        Me.btn3.TabStop = False
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = True
        '
        'btn0
        '
        Me.btn0.Location = New System.Drawing.Point(12, 268)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(50, 40)
        Me.btn0.TabIndex = 1
        Me.btn0.TabStop = False
        Me.btn0.Text = "0"
        Me.btn0.UseVisualStyleBackColor = True
        '
        'btnPoint
        '
        Me.btnPoint.Location = New System.Drawing.Point(76, 268)
        Me.btnPoint.Name = "btnPoint"
        Me.btnPoint.Size = New System.Drawing.Size(50, 40)
        Me.btnPoint.TabIndex = 1
        Me.btnPoint.TabStop = False
        Me.btnPoint.Text = "."
        Me.btnPoint.UseVisualStyleBackColor = True
        '
        'btnSign
        '
        Me.btnSign.Location = New System.Drawing.Point(140, 268)
        Me.btnSign.Name = "btnSign"
        Me.btnSign.Size = New System.Drawing.Size(50, 40)
        Me.btnSign.TabIndex = 1
        Me.btnSign.TabStop = False
        Me.btnSign.Text = "+/-"
        Me.btnSign.UseVisualStyleBackColor = True
        '
        'btnEqual
        '
        Me.btnEqual.Location = New System.Drawing.Point(204, 217)
        Me.btnEqual.Name = "btnEqual"
        Me.btnEqual.Size = New System.Drawing.Size(50, 91)
        Me.btnEqual.TabIndex = 1
        Me.btnEqual.TabStop = False
        Me.btnEqual.Text = "="
        Me.btnEqual.UseVisualStyleBackColor = True
        '
        'frmCalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(270, 320)
        Me.Controls.Add(Me.btnSign)
        Me.Controls.Add(Me.btnEqual)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btnPlus)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btnPoint)
        Me.Controls.Add(Me.btnMin)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btnMult)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btnDiv)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btnPerc)
        Me.Controls.Add(Me.btnCE)
        Me.Controls.Add(Me.lblResult)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmCalculator"
        Me.Text = "Calculator"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblResult As Label
    Friend WithEvents btnCE As Button
    Friend WithEvents btnPerc As Button
    Friend WithEvents btnDiv As Button
    Friend WithEvents btnMult As Button
    Friend WithEvents btn7 As Button
    Friend WithEvents btn8 As Button
    Friend WithEvents btn9 As Button
    Friend WithEvents btnMin As Button
    Friend WithEvents btn4 As Button
    Friend WithEvents btn5 As Button
    Friend WithEvents btn6 As Button
    Friend WithEvents btnPlus As Button
    Friend WithEvents btn1 As Button
    Friend WithEvents btn2 As Button
    Friend WithEvents btn3 As Button
    Friend WithEvents btn0 As Button
    Friend WithEvents btnPoint As Button
    Friend WithEvents btnSign As Button
    Friend WithEvents btnEqual As Button
End Class
