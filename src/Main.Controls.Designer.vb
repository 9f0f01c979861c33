Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTabExpVarCurr As Label
    Friend WithEvents lblTabExpFixTotal As Label
    Friend WithEvents lblTabExpFixAmount As Label
    Friend WithEvents lblTabExpVarTotal As Label
    Friend WithEvents lblTabExpVarAmount As Label
    Friend WithEvents btnExpFixDelete As Button
    Friend WithEvents btnExpFixEdit As Button
    Friend WithEvents btnExpVarDelete As Button
    Friend WithEvents btnExpVarEdit As Button
    Friend WithEvents btnOptions As Button
    Friend WithEvents btnInfo As Button
    Friend WithEvents cmnContextHeader As ContextMenuStrip
    Friend WithEvents cmnContextIncExpFix As ContextMenuStrip
    Friend WithEvents cmbEvalPeriod As ComboBox
    Friend WithEvents lblEvalPeriod As Label
    Friend WithEvents cmnResetColWidth As ToolStripMenuItem
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnContact As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnRewManage As Button
    Friend WithEvents lblRewSummary As Label
    Friend WithEvents lblRewBalance As Label
    Friend WithEvents txtRewBalance As TextBox
    Friend WithEvents btnCalculator As Button
    Friend WithEvents btnCurrCalc As Button
    Friend WithEvents btnRegister As Button
    Friend WithEvents btnExport As Button
    Friend WithEvents btnImport As Button
    Friend WithEvents btnDevelopment As Button
    Friend WithEvents btnExpenses As Button
    Friend WithEvents btnOverView As Button
    Friend WithEvents cmnWeekly As ToolStripMenuItem
    Friend WithEvents cmnBiWeekly As ToolStripMenuItem
    Friend WithEvents cmnMonthly As ToolStripMenuItem
    Friend WithEvents cmnQuarterly As ToolStripMenuItem
    Friend WithEvents cmnSemiAnnual As ToolStripMenuItem
    Friend WithEvents cmnAnnually As ToolStripMenuItem
    Friend WithEvents cmnUserDefined As ToolStripMenuItem
    Friend WithEvents cmnNotCarryOver As ToolStripMenuItem
    Friend WithEvents btnPrint As Button
    Friend WithEvents btnFullVersion As Button
End Class
