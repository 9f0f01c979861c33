Option Strict On
Option Explicit On
Option Infer Off
Partial Public Class frmEvaluation
    Inherits System.Windows.Forms.Form

    Sub Set_FullVersionEval()

        ' The paid version shows full icons; otherwise the same three buttons get the faded
        ' _transp images.
        If MainOptions.FullVersion Then
            Me.btnExpenses.BackgroundImage = My.Resources.pie_chart
            Me.btnDevelopment.BackgroundImage = My.Resources.line_chart
            Me.btnPrintChart.BackgroundImage = My.Resources.print
        Else
            Me.btnExpenses.BackgroundImage = My.Resources.pie_chart_transp
            Me.btnDevelopment.BackgroundImage = My.Resources.line_chart_transp
            Me.btnPrintChart.BackgroundImage = My.Resources.print_transp
        End If

    End Sub

    'DAS IST DIE SAUBERE LÖSUNG!
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Draws on every repaint, so a requested redraw (PaintNew) is done as well.
        MyBase.OnPaint(e)
        Draw_Chart()
        PaintNew = False ' Set the boolean back to false to represent that it has been drawn while event is set
    End Sub

End Class
