<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmEvalSubCateg
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEvalSubCateg))
        Me.dgvLegend = New System.Windows.Forms.DataGridView()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.picGraph = New System.Windows.Forms.PictureBox()
        Me.cdlEvalSubCateg = New System.Windows.Forms.ColorDialog()
        Me.lblShowValue = New System.Windows.Forms.Label()
        Me.prdEvalSubCateg = New System.Drawing.Printing.PrintDocument()
        Me.pdlEvalSubCateg = New System.Windows.Forms.PrintDialog()
        CType(Me.dgvLegend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvLegend
        '
        Me.dgvLegend.AllowUserToAddRows = False
        Me.dgvLegend.AllowUserToDeleteRows = False
        Me.dgvLegend.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLegend.Location = New System.Drawing.Point(12, 12)
        Me.dgvLegend.MultiSelect = False
        Me.dgvLegend.Name = "dgvLegend"
        Me.dgvLegend.RowHeadersVisible = False
        Me.dgvLegend.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLegend.Size = New System.Drawing.Size(246, 419)
        Me.dgvLegend.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.BackgroundImage = My.Resources.Resources.print
        Me.btnPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPrint.Location = New System.Drawing.Point(12, 438)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(40, 40)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'picGraph
        '
        Me.picGraph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picGraph.Location = New System.Drawing.Point(264, 12)
        Me.picGraph.Name = "picGraph"
        Me.picGraph.Size = New System.Drawing.Size(518, 466)
        Me.picGraph.TabIndex = 2
        Me.picGraph.TabStop = False
        '
        'lblShowValue
        '
        Me.lblShowValue.AutoSize = True
        Me.lblShowValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblShowValue.Location = New System.Drawing.Point(329, 297)
        Me.lblShowValue.Name = "lblShowValue"
        Me.lblShowValue.Size = New System.Drawing.Size(36, 15)
        Me.lblShowValue.TabIndex = 3
        Me.lblShowValue.Text = "Value"
        '
        'pdlEvalSubCateg
        '
        Me.pdlEvalSubCateg.UseEXDialog = True
        '
        'frmEvalSubCateg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(810, 505)
        Me.Controls.Add(Me.lblShowValue)
        Me.Controls.Add(Me.picGraph)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.dgvLegend)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(810, 505)
        Me.Name = "frmEvalSubCateg"
        Me.Text = "Sub Categories..."
        CType(Me.dgvLegend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvLegend As DataGridView
    Friend WithEvents btnPrint As Button
    Friend WithEvents picGraph As PictureBox
    Friend WithEvents cdlEvalSubCateg As ColorDialog
    Friend WithEvents lblShowValue As Label
    Friend WithEvents prdEvalSubCateg As Printing.PrintDocument
    Friend WithEvents pdlEvalSubCateg As PrintDialog
End Class
