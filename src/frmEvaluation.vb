' Declares a Windows Forms form: its designer-created controls, plus form-level state that its
' handlers share. That state comes in three parallel groups, suffixed Inc, ExpFix and ExpVar, each
' holding a table, name, amount and show arrays, and a sum, along with fonts for printing. The
' constructor builds the controls, and Dispose releases the designer container before disposing
' the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEvaluation
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, methods in this class can attach to their
    ''' events through Handles clauses.
    ''' </summary>
    Friend WithEvents lblOvervExpVar As Label
    Friend WithEvents lblOvervIncAmount As Label
    Friend WithEvents rdbOvervMonthly As RadioButton
    Friend WithEvents rdbOvervTotalOverv As RadioButton
    Friend WithEvents lblOvervProfit As Label
    Friend WithEvents lblOvervProfitCurr As Label
    Friend WithEvents lblOvervExpVarCurr As Label
    Friend WithEvents lblOvervExpFixCurr As Label
    Friend WithEvents lblOvervIncCurr As Label
    Friend WithEvents lblOvervProfitAmount As Label
    Friend WithEvents lblOvervExpVarAmount As Label
    Friend WithEvents lblOvervExpFixAmount As Label
    Friend WithEvents picEval As PictureBox
    Friend WithEvents grpDistribution As GroupBox
    Friend WithEvents rdbDistrExpVar As RadioButton
    Friend WithEvents rdbDistrExpFix As RadioButton
    Friend WithEvents rdbDistrIncome As RadioButton
    Friend WithEvents dgvDistribution As DataGridView
    Friend WithEvents btnDistrSelect As Button
    Friend WithEvents cmbEvalPeriod As ComboBox
    Friend WithEvents lblEvalPeriod As Label
    Friend WithEvents btnOptions As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnContact As Button
    Friend WithEvents stsStatus As StatusStrip
    Friend WithEvents tssStatus As ToolStripStatusLabel
    Friend WithEvents lblShowValue As Label
    Friend WithEvents btnPrintChart As Button
    Friend WithEvents prdEvalChart As System.Drawing.Printing.PrintDocument
    Friend WithEvents pdlEvalChart As PrintDialog
    Friend WithEvents cdlEval As ColorDialog

#Region "Variables"

    ''' <summary>
    ''' The array is declared without bounds, so it stays Nothing until ReDim sizes it or an array
    ''' is assigned to it.
    ''' </summary>
    Dim ttpButtons() As ToolTip

    'Evaluation tables
    Public TableViewEvalInc As DataTable
    ''' <summary>
    ''' These tables are Public, so other code can read or replace them through a form reference.
    ''' </summary>
    Public TableViewEvalExpFix As DataTable
    Public TableViewEvalExpVar As DataTable

    'Distribution tables
    Dim TableMonthlyDistrInc As DataTable
    Dim TableMonthlyDistrExpFix As DataTable
    Dim TableMonthlyDistrExpVar As DataTable

    'Development tables
    Dim TableDevelopmentInc() As DataTable
    Dim TableDevelopmentExpFix() As DataTable
    Dim TableDevelopmentExpVar() As DataTable

    Dim TableDevelopmentShow() As DataTable

    ''' <summary>
    ''' Like the table arrays above, these are declared unsized and remain Nothing until they are
    ''' dimensioned.
    ''' </summary>
    Dim Sum_NameInc() As String
    Dim Sum_NameExpFix() As String
    Dim Sum_NameExpVar() As String

    Dim Sum_AmountInc() As Single
    Dim Sum_AmountExpFix() As Single
    Dim Sum_AmountExpVar() As Single

    Dim Sum_ShowInc() As Boolean
    Dim Sum_ShowExpFix() As Boolean
    Dim Sum_ShowExpVar() As Boolean

    ''' <summary>
    ''' These Single totals start at 0 until they are assigned.
    ''' </summary>
    Dim EvalSumInc As Single
    Dim EvalSumExpFix As Single
    Dim EvalSumExpVar As Single

    ''' <summary>
    ''' Both flags start as False.
    ''' </summary>
    Dim SelectAll As Boolean
    Dim PaintNew As Boolean

    'Printing variables
    Dim PrintFontNormal As New Font("Arial", 10, FontStyle.Regular)
    ''' <summary>
    ''' Field initializers run after the base constructor but before the rest of New, so these fonts
    ''' exist before InitializeComponent runs.
    ''' </summary>
    Dim PrintFontNormal_Bold As New Font("Arial", 10, FontStyle.Bold)
    Dim PrintFontSmall As New Font("Arial", 8, FontStyle.Regular)
    Dim PrintLineSpacingNormalRel As Single
    Dim PrintLineSpacingNormalRel_Bold As Single

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is Nothing if the designer never added a component, and this check
            ' skips that case.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base Form still disposes even if disposing the
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
