<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvertiseFullVers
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdvertiseFullVers))
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnBuyFullVers = New System.Windows.Forms.Button()
        Me.lnkMoreInfo = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(12, 9)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(381, 57)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description..."
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(283, 100)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(110, 40)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnBuyFullVers
        '
        Me.btnBuyFullVers.BackColor = System.Drawing.Color.Orange
        Me.btnBuyFullVers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuyFullVers.Location = New System.Drawing.Point(15, 100)
        Me.btnBuyFullVers.Name = "btnBuyFullVers"
        Me.btnBuyFullVers.Size = New System.Drawing.Size(262, 40)
        Me.btnBuyFullVers.TabIndex = 1
        Me.btnBuyFullVers.Text = "Activate / Buy Full Version"
        Me.btnBuyFullVers.UseVisualStyleBackColor = False
        '
        'lnkMoreInfo
        '
        Me.lnkMoreInfo.AutoSize = True
        Me.lnkMoreInfo.Location = New System.Drawing.Point(12, 75)
        Me.lnkMoreInfo.Name = "lnkMoreInfo"
        Me.lnkMoreInfo.Size = New System.Drawing.Size(165, 13)
        Me.lnkMoreInfo.TabIndex = 2
        Me.lnkMoreInfo.TabStop = True
        Me.lnkMoreInfo.Text = "...more information to this function"
        '
        'frmAdvertiseFullVers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 154)
        Me.Controls.Add(Me.lnkMoreInfo)
        Me.Controls.Add(Me.btnBuyFullVers)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAdvertiseFullVers"
        Me.Text = "Full Version Required..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnBuyFullVers As System.Windows.Forms.Button
    Friend WithEvents lnkMoreInfo As System.Windows.Forms.LinkLabel
End Class
