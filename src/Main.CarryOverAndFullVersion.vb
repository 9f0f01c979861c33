Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    'Wird vom Windows Form-Designer benötigt.

#End Region


    ''' <summary>
    ''' Sets the carry-over interval (column 5) of the row at SelIdx, or, if SelIdx is out of range,
    ''' adds a row copied from the first selected grid row. Nothing happens if the table is Nothing.
    ''' </summary>
    Private Sub Change_CarryOverInterval(ByRef TableCarryOver As DataTable, GridView As DataGridView, SelIdx As Integer,
                                         Interval As String)
        'Inputs
        '   TableCarryOver : CarryOver table
        '   GridView       : GridView in which the change occured
        '   SelIdx         : Selected row
        '   Interval       : Value of button selected

        'Local declarations
        Dim NewRow As DataRow = Nothing
        Dim ListIdx As Integer = 0

        'Create dialog window
        Dim Dialog As New frmCarryOverEdit

        'Check if table exists
        If Not IsNothing(TableCarryOver) Then
            'Check if the selected row exists in the table
            If SelIdx > -1 And TableCarryOver.Rows.Count > 0 And SelIdx <= TableCarryOver.Rows.Count - 1 Then
                'Condition
                If Interval <> "userdef" Then
                    'Assign the value to the selected row

                    TableCarryOver.Rows(SelIdx)(5) = Interval
                Else
                    'Assign values to dialog window
                    If CStr(TableCarryOver.Rows(SelIdx)(0)) <> "" Then
                        ' The dialog title joins columns 0 and 1 with " - ", e.g. "Rent" and
                        ' "Flat" give "Rent - Flat". If either is empty, only the other is used.
                        ' If both are empty, ItemName keeps the dialog's own value.
                        Dialog.ItemName = CStr(TableCarryOver.Rows(SelIdx)(0))
                        If CStr(TableCarryOver.Rows(SelIdx)(1)) <> "" Then Dialog.ItemName = Dialog.ItemName & " - " & CStr(TableCarryOver.Rows(SelIdx)(1))
                    Else
                        If CStr(TableCarryOver.Rows(SelIdx)(1)) <> "" Then Dialog.ItemName = CStr(TableCarryOver.Rows(SelIdx)(1))
                    End If
                    ' Columns 2 and 3 must hold a date and a number, because CDate and CSng throw
                    ' on DBNull.
                    Dialog.ItemDate = CDate(TableCarryOver.Rows(SelIdx)(2))
                    Dialog.ItemAmount = CSng(TableCarryOver.Rows(SelIdx)(3))
                    ' The amount is only shown. Only ItemInterval is read back from the dialog.
                    Dialog.ItemAmountEnabled = False
                    Dialog.ItemCurr = CStr(TableCarryOver.Rows(SelIdx)(4))
                    ' The stored interval preselects the dialog. Whatever ItemInterval holds after
                    ' ShowDialog is written back, however the dialog was closed.
                    Dialog.ItemInterval = CStr(TableCarryOver.Rows(SelIdx)(5))

                    'Open Dialog
                    Dialog.ShowDialog()

                    'Assign result to table
                    TableCarryOver.Rows(SelIdx)(5) = Dialog.ItemInterval
                End If
            Else
                'Check if a row has been selected
                If Interval <> "userdef" Then
                    'Add an empty row
                    If GridView.Rows.Count > 0 Then
                        'Loop through the GridView
                        For ListIdx = 0 To GridView.Rows.Count - 1
                            ' Only the first selected grid row is copied, and Exit For stops at
                            ' it. With no selection, no row is added.
                            If GridView.Rows(ListIdx).Selected Then
                                'Create a new row
                                NewRow = TableCarryOver.NewRow
                                'Assign values to columns
                                NewRow(0) = GridView.Item(1, ListIdx).Value
                                ' Grid columns are offset by one from the table: grid column n+1
                                ' fills table column n, and grid column 0 is not copied.
                                NewRow(1) = GridView.Item(2, ListIdx).Value
                                NewRow(2) = GridView.Item(3, ListIdx).Value
                                NewRow(3) = GridView.Item(4, ListIdx).Value
                                NewRow(4) = GridView.Item(5, ListIdx).Value
                                NewRow(5) = Interval
                                'Add the row to the table
                                TableCarryOver.Rows.Add(NewRow)
                                Exit For
                            End If
                        Next
                    End If
                Else
                    'Add a new row and show dialog
                    If GridView.Rows.Count > 0 Then
                        'Loop through the GridView
                        For ListIdx = 0 To GridView.Rows.Count - 1
                            If GridView.Rows(ListIdx).Selected Then
                                'Create a new row
                                NewRow = TableCarryOver.NewRow
                                'Assign values to columns
                                NewRow(0) = GridView.Item(1, ListIdx).Value
                                NewRow(1) = GridView.Item(2, ListIdx).Value
                                NewRow(2) = GridView.Item(3, ListIdx).Value
                                NewRow(3) = GridView.Item(4, ListIdx).Value
                                NewRow(4) = GridView.Item(5, ListIdx).Value

                                'Assign values to dialog window
                                'New row 1 (column 0 - keep the itemname for the CarryOver table)
                                If CStr(NewRow(0)) <> "" Then
                                    Dialog.ItemName = CStr(NewRow(0))
                                    If CStr(NewRow(1)) <> "" Then Dialog.ItemName = Dialog.ItemName & " - " & CStr(NewRow(1))
                                Else
                                    If CStr(NewRow(1)) <> "" Then Dialog.ItemName = CStr(NewRow(1))
                                End If
                                Dialog.ItemDate = CDate(NewRow(2))
                                Dialog.ItemAmount = CSng(NewRow(3))
                                Dialog.ItemAmountEnabled = False
                                Dialog.ItemCurr = CStr(NewRow(4))
                                ' A new custom entry always opens with "1_m" preselected, not with
                                ' any earlier value.
                                Dialog.ItemInterval = "1_m"

                                'Open the form
                                Dialog.ShowDialog()

                                'Assign the interval
                                NewRow(5) = Dialog.ItemInterval

                                ' The row joins the table only after the dialog closes and column
                                ' 5 is set.
                                TableCarryOver.Rows.Add(NewRow)
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
        End If

        'Release the dialog window
        Dialog.Dispose()

    End Sub


#Region "Tools"
    ''' <summary>
    ''' Any language other than "Deutsch" gets the English title. Premium hides the upgrade button
    ''' and uses the non-"_transp" chart images.
    ''' </summary>
    Public Sub Set_FullVersionMain()
        If MainOptions.FullVersion Then
            Select Case MainOptions.Language
                Case "Deutsch"
                    Me.Text = "Haushaltsbuch...PREMIUM"
                Case "English"
                    Me.Text = "Household Accounting Book...PREMIUM"
                Case Else
                    Me.Text = "Household Accounting Book...PREMIUM"
            End Select
            Me.btnFullVersion.Visible = False
            Me.btnExpenses.BackgroundImage = My.Resources.pie_chart
            Me.btnDevelopment.BackgroundImage = My.Resources.line_chart
        Else
            Select Case MainOptions.Language
                Case "Deutsch"
                    Me.Text = "Haushaltsbuch"
                Case "English"
                    Me.Text = "Household Accounting Book"
                Case Else
                    Me.Text = "Household Accounting Book"
            End Select
            Me.btnFullVersion.Visible = True
            Me.btnExpenses.BackgroundImage = My.Resources.pie_chart_transp
            Me.btnDevelopment.BackgroundImage = My.Resources.line_chart_transp
        End If
    End Sub

#End Region

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
