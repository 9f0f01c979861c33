''' <summary>
''' Shows how one category's entries split across their sub categories. The form offers a legend
''' grid, a chart drawn into picGraph, a click-to-read value for pie charts, and a printout.
''' CategName and TableName must be set before the form loads. On Load, TableName picks one of
''' FormEvaluation's evaluation tables. The rows whose category equals CategName are copied and
''' handed to Gruppiere_Kategorien_Prozent with the evaluation date range. After that, the legend,
''' chart drawing, hit test and print routine all read the two parallel arrays Sum_NameSubCateg and
''' Sum_AmountSubCateg. Drawing goes to a temporary Graphics, so the chart is redrawn on every
''' paint, click and value display.
''' </summary>
Public Class frmEvalSubCateg

    Private _CategName As String
    Private _TableName As String
    Private ttpButtons() As ToolTip

    Private TableViewCateg As DataTable
    ''' <summary>
    ''' Parallel to Sum_AmountSubCateg: index i pairs a sub category name with its amount. An amount
    ''' not greater than -1 is treated as an error by the legend and the hit test.
    ''' </summary>
    Private Sum_NameSubCateg(0) As String
    Private Sum_AmountSubCateg(0) As Single

    ''' <summary>
    ''' Read in the window title and used as the filter on column 1 of the source table, so it has
    ''' to be set before Load.
    ''' </summary>
    Public Property CategName() As String
        Get
            Return _CategName
        End Get
        Set(value As String)
            _CategName = value
        End Set
    End Property

    ''' <summary>
    ''' Only "tabIncome" and "tabExpFix" are tested for; any other value, including an empty one,
    ''' selects the variable expense table.
    ''' </summary>
    Public Property TableName() As String
        Get
            Return _TableName
        End Get
        Set(value As String)
            _TableName = value
        End Set
    End Property

    ''' <summary>
    ''' The order matters: the title needs CategName, and the legend and chart both read the sums
    ''' that Update_TableViewCateg produces.
    ''' </summary>
    Private Sub frmEvalSubCateg_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetLanguageEvaluationSubCateg()

        If TableName = "tabIncome" Then
            Update_TableViewCateg(FormEvaluation.TableViewEvalInc)
        ElseIf TableName = "tabExpFix" Then
            Update_TableViewCateg(FormEvaluation.TableViewEvalExpFix)
        Else
            Update_TableViewCateg(FormEvaluation.TableViewEvalExpVar)
        End If

        Show_LegendSubCateg(Sum_NameSubCateg, Sum_AmountSubCateg, dgvLegend)

        Draw_Chart()

        lblShowValue.Text = ""
        lblShowValue.Visible = False
    End Sub

    ''' <summary>
    ''' The value label is hidden because its position was taken from the chart at its old size.
    ''' </summary>
    Private Sub frmEvalSubCateg_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        lblShowValue.Text = ""
        lblShowValue.Visible = False
        SetFormSizeEvalSubCateg()
    End Sub

    Private Sub frmEvalSubCateg_Click(sender As Object, e As EventArgs) Handles Me.Click
        lblShowValue.Text = ""
        lblShowValue.Visible = False
        Draw_Chart()
    End Sub

    ''' <summary>
    ''' i tracks the palette index of row ii and wraps to 0 after the last color, as
    ''' Show_LegendSubCateg does when coloring the legend. For example, with three colors, rows 0 to
    ''' 4 map to colors 0, 1, 2, 0, 1. i only advances on unselected rows.
    ''' </summary>
    Private Sub dgvLegend_DoubleClick(sender As Object, e As EventArgs) Handles dgvLegend.DoubleClick
        Dim i As Integer = 0
        Dim ii As Integer = -1

        If dgvLegend.RowCount > 0 Then
            For ii = 0 To dgvLegend.RowCount - 1
                If dgvLegend.Rows(ii).Selected Then
                    ' The dialog opens preset to the row's current color, so cancelling writes
                    ' that same color back. The result goes into the shared
                    ' GraphicOptions.ExpDistrColors table, which later draws read.
                    cdlEvalSubCateg.Color = GraphicOptions.ExpDistrColors(i)
                    cdlEvalSubCateg.ShowDialog()
                    GraphicOptions.ExpDistrColors(i) = cdlEvalSubCateg.Color
                Else
                    If i < UBound(GraphicOptions.ExpDistrColors) Then
                        i = i + 1
                    Else
                        i = 0
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only acts when value display is enabled. GetValueSubCateg_FromPosition returns text only for
    ''' pie charts, so for column charts this just hides the label and redraws.
    ''' </summary>
    Private Sub picGraph_MouseClick(sender As Object, e As MouseEventArgs) Handles picGraph.MouseClick
        Dim P1 As Point
        Dim ValueText As String = ""

        If GraphicOptions.ExpShowValues Then
            P1.X = e.X
            P1.Y = e.Y

            ValueText = GetValueSubCateg_FromPosition(P1, picGraph)
            If ValueText <> "" Then
                lblShowValue.Text = ValueText
                lblShowValue.Visible = True
                ' The click point is relative to picGraph; adding picGraph's Left and Top places
                ' the label at the same spot in the form's coordinates.
                lblShowValue.Left = P1.X + picGraph.Left
                lblShowValue.Top = P1.Y + picGraph.Top
                Draw_Chart()
            Else
                lblShowValue.Text = ""
                lblShowValue.Visible = False
                Draw_Chart()
            End If
        End If
    End Sub

    Private Sub dgvLegend_Click(sender As Object, e As EventArgs) Handles dgvLegend.Click
        If lblShowValue.Visible Then
            lblShowValue.Text = ""
            lblShowValue.Visible = False
            Draw_Chart()
        End If
    End Sub

    ''' <summary>
    ''' The file name for the print job is a localized prefix followed by the year and a two-digit
    ''' month and day; for example, month 3 becomes "03". Printing only starts when the print dialog
    ''' returns OK.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Select Case MainOptions.Language
            Case "Deutsch"
                prdEvalSubCateg.DocumentName = "Haushaltsbuch_Auswertung_"
            Case "English"
                prdEvalSubCateg.DocumentName = "Household_Accounting_Book_Evaluation_"
            Case "Espanol"
                prdEvalSubCateg.DocumentName = "Household_Accounting_Book_Evaluación_"
            Case Else
                prdEvalSubCateg.DocumentName = "Household_Accounting_Book_Evaluation_"
        End Select
        prdEvalSubCateg.DocumentName = prdEvalSubCateg.DocumentName & Today.Year & Format(Today.Month, "00") & Format(Today.Day, "00")

        pdlEvalSubCateg.Document = prdEvalSubCateg
        If pdlEvalSubCateg.ShowDialog = Windows.Forms.DialogResult.OK Then
            prdEvalSubCateg.Print()
        End If
    End Sub

    ''' <summary>
    ''' PaperSize reports portrait dimensions in hundredths of an inch, so they are swapped when the
    ''' page is landscape. All layout is in proportions of the page: a heading band 5% of the
    ''' height, 2% gaps, and a chart box with a 378:736 height-to-width ratio in portrait. No
    ''' further pages are requested, so the printout is one page.
    ''' </summary>
    Private Sub prdEvalSubCateg_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles prdEvalSubCateg.PrintPage
        Dim PapWidth As Integer = prdEvalSubCateg.DefaultPageSettings.PaperSize.Width
        Dim PapHeigth As Integer = prdEvalSubCateg.DefaultPageSettings.PaperSize.Height

        Dim BrushGray As New SolidBrush(Color.Gray)
        Dim BrushBlack As New SolidBrush(Color.Black)
        Dim FontLine As New Font("Arial", 12, FontStyle.Bold)
        Dim PenBlack As New Pen(Color.Black)

        Dim SelSubCat() As Boolean = Nothing

        Dim TempValue As Single
        Dim LineText As String

        Dim MarginLeft As Integer = prdEvalSubCateg.DefaultPageSettings.Margins.Left
        Dim MarginRight As Integer = prdEvalSubCateg.DefaultPageSettings.Margins.Right
        Dim MarginTop As Integer = prdEvalSubCateg.DefaultPageSettings.Margins.Top
        Dim MarginBottom As Integer = prdEvalSubCateg.DefaultPageSettings.Margins.Bottom
        Dim RecHeading As Rectangle
        Dim RecGraph_P As Rectangle
        Dim RecGraph_L As Rectangle
        Dim RecLegend_P As Rectangle
        Dim RecLegend_L As Rectangle
        Dim RecColumn As Rectangle
        Dim RecPrintPosition As Rectangle

        Dim i As Integer

        If prdEvalSubCateg.DefaultPageSettings.Landscape Then
            TempValue = PapWidth
            PapWidth = PapHeigth
            PapHeigth = TempValue
        End If

        LineText = Me.Text & " (" & FormEvaluation.StartDate & " - " & FormEvaluation.EndDate & ")"

        ' The heading spans the printable width between the left and right margins and is always
        ' drawn unrotated, before any transform is applied.
        RecHeading = New Rectangle(MarginLeft, MarginTop, PapWidth - MarginLeft - MarginRight, PapHeigth * 5 / 100)
        RecGraph_P = New Rectangle(MarginLeft, RecHeading.Bottom + PapHeigth * 2 / 100, RecHeading.Width, RecHeading.Width * 378 / 736)
        ' The landscape rectangles are given in rotated coordinates. After RotateTransform(90), a
        ' world point (x, y) lands on the page at (-y, x). X therefore runs down the page starting
        ' below the heading, and the negative Y maps to page x. The chart fills the right three
        ' quarters of the printable width, from MarginLeft + W/4 to MarginLeft + W, where W is the
        ' printable width.
        RecGraph_L = New Rectangle(RecHeading.Bottom + PapHeigth * 2 / 100, -1 * (MarginLeft + RecHeading.Width), PapHeigth - MarginTop - RecHeading.Height - PapHeigth * 2 / 100 - MarginBottom - PapHeigth * 3 / 100, RecHeading.Width * 3 / 4)
        RecLegend_P = New Rectangle(MarginLeft, RecGraph_P.Bottom + PapHeigth * 2 / 100, RecHeading.Width, PapHeigth - MarginBottom - RecGraph_P.Bottom - PapHeigth * 2 / 100)
        ' In the rotated layout, the legend takes the remaining left strip: from MarginLeft to the
        ' chart's left edge minus a 2% gap. It runs down the page alongside the chart.
        RecLegend_L = New Rectangle(RecHeading.Bottom + PapHeigth * 2 / 100, (-1 * (MarginLeft + RecHeading.Width - RecGraph_L.Height - PapHeigth * 2 / 100)), PapHeigth - MarginTop - RecHeading.Height - PapHeigth * 2 / 100 - MarginBottom - PapHeigth * 3 / 100, (RecHeading.Width - RecGraph_L.Height - PapHeigth * 2 / 100))
        RecColumn = New Rectangle()
        RecPrintPosition = New Rectangle()

        e.Graphics.FillRectangle(BrushGray, RecHeading)
        e.Graphics.DrawRectangle(PenBlack, RecHeading)
        ' The text is centered by subtracting its measured size from the band size and halving the
        ' rest, both horizontally and vertically.
        e.Graphics.DrawString(LineText, FontLine, BrushBlack, MarginLeft + ((PapWidth - MarginLeft - MarginRight) - e.Graphics.MeasureString(LineText, FontLine).Width) / 2, MarginTop + (RecHeading.Height - e.Graphics.MeasureString(LineText, FontLine).Height) / 2)

        If GraphicOptions.PrintPortrait Then
            RecColumn = RecGraph_P
            RecPrintPosition = RecLegend_P
        Else
            e.Graphics.RotateTransform(90)
            RecColumn = RecGraph_L
            RecPrintPosition = RecLegend_L
        End If
        e.Graphics.DrawRectangle(PenBlack, RecColumn)

        ' Every sub category is marked as selected for the legend printout. If the name array is
        ' Nothing, SelSubCat stays Nothing.
        If Not IsNothing(Sum_NameSubCateg) Then
            If UBound(Sum_NameSubCateg) > -1 Then
                For i = 0 To UBound(Sum_NameSubCateg)
                    ReDim Preserve SelSubCat(i)
                    SelSubCat(i) = True
                Next
            End If
        End If

        ' The legend and chart are drawn into RecPrintPosition and RecColumn, after any rotation,
        ' so they follow the portrait or landscape layout chosen above.
        FormEvaluation.Print_Legend(e.Graphics, Sum_NameSubCateg, Sum_AmountSubCateg, SelSubCat, GraphicOptions.ExpDistrColors, GraphicOptions.ExpShowValues, RecPrintPosition)

        If GraphicOptions.ExpChartType Then
            FormEvaluation.Print_PieChart(e.Graphics, Sum_NameSubCateg, Sum_AmountSubCateg, GraphicOptions.ExpShadow, RecColumn)
        Else
            FormEvaluation.Print_ColumnChart(e.Graphics, Sum_NameSubCateg, Sum_AmountSubCateg, GraphicOptions.ExpShadow, RecColumn)
        End If

        ' The brushes, font and pen are created for each printed page, so they are disposed here.
        BrushGray.Dispose()
        BrushBlack.Dispose()
        FontLine.Dispose()
        PenBlack.Dispose()
    End Sub

    ''' <summary>
    ''' A new ToolTip is created on each call. "Espanol" has no case here, so it gets the English
    ''' texts through Case Else.
    ''' </summary>
    Private Sub SetLanguageEvaluationSubCateg()
        ReDim ttpButtons(0)
        ttpButtons(0) = New ToolTip()

        Select Case MainOptions.Language
            Case "Deutsch"
                'Form
                Me.Text = "Unterkategorien..." & CategName
                'Buttons
                ttpButtons(0).SetToolTip(btnPrint, "Drucken")
            Case "English"
                'Form
                Me.Text = "Sub Categories..." & CategName
                'Buttons
                ttpButtons(0).SetToolTip(btnPrint, "Print")
            Case Else
                'Form
                Me.Text = "Sub Categories..." & CategName
                'Buttons
                ttpButtons(0).SetToolTip(btnPrint, "Print")
        End Select
    End Sub

    ''' <summary>
    ''' picGraph stretches to 12 pixels short of the right and bottom edges of the client area. The
    ''' print button is bottom-aligned with the chart, and the legend is shortened to leave room for
    ''' the button plus a margin.
    ''' </summary>
    Private Sub SetFormSizeEvalSubCateg()
        Dim MarginBetweenFields As Single = 12
        Dim RightMargin As Single = 12
        Dim DownMargin As Single = 12

        picGraph.Width = Me.ClientSize.Width - picGraph.Left - RightMargin
        picGraph.Height = Me.ClientSize.Height - picGraph.Top - DownMargin
        btnPrint.Top = picGraph.Bottom - btnPrint.Height
        dgvLegend.Height = picGraph.Height - btnPrint.Height - DownMargin
    End Sub

    ''' <summary>
    ''' Builds a six-column copy holding only the rows of the given table whose column 1 equals
    ''' CategName. Columns are copied by position, so the source must have the same column order. If
    ''' the source is Nothing or empty, an empty table with the columns is still passed on to the
    ''' grouping.
    ''' </summary>
    Private Sub Update_TableViewCateg(ByVal TableView As DataTable)
        Dim ii As Integer = 0
        Dim NewRow As DataRow = Nothing

        TableViewCateg = New DataTable
        TableViewCateg.Columns.Add("ID")
        TableViewCateg.Columns.Add("Category")
        TableViewCateg.Columns.Add("Sub category")
        TableViewCateg.Columns.Add("Date")
        TableViewCateg.Columns.Add("Amount")
        TableViewCateg.Columns.Add("Currency")
        ' Date and Amount are typed so that the grouping receives DateTime and Single values
        ' instead of strings.
        TableViewCateg.Columns(3).DataType = GetType(System.DateTime)
        TableViewCateg.Columns(4).DataType = GetType(System.Single)

        If Not IsNothing(TableView) Then
            If TableView.Rows.Count > 0 Then
                For ii = 0 To TableView.Rows.Count - 1
                    If TableView.Rows(ii)(1) = CategName Then
                        NewRow = TableViewCateg.NewRow
                        NewRow(0) = TableView.Rows(ii)(0)
                        NewRow(1) = TableView.Rows(ii)(1)
                        NewRow(2) = TableView.Rows(ii)(2)
                        NewRow(3) = TableView.Rows(ii)(3)
                        NewRow(4) = TableView.Rows(ii)(4)
                        NewRow(5) = TableView.Rows(ii)(5)
                        TableViewCateg.Rows.Add(NewRow)
                    End If
                Next
            End If
        End If

        Gruppiere_Kategorien_Prozent(TableViewCateg, Sum_NameSubCateg, Sum_AmountSubCateg, FormEvaluation.StartDate, FormEvaluation.EndDate, True)
    End Sub

    ''' <summary>
    ''' Builds a four-column legend: an empty color cell, the name, the amount with the default
    ''' currency, and the share of the total. If the two arrays differ in length, the grid gets the
    ''' columns but no rows.
    ''' </summary>
    Private Sub Show_LegendSubCateg(ByVal SumExpSubCategName() As String, ByVal SumExpSubCategAmount() As Single, ByRef GridView As DataGridView)
        Dim TableLegend As New DataTable
        Dim TotalSumExpSubCateg As Single = 0
        Dim NewRow As DataRow = Nothing

        Select Case MainOptions.Language
            Case "Deutsch"
                TableLegend.Columns.Add("Farbe")
                TableLegend.Columns.Add("Kategorie")
                TableLegend.Columns.Add("Summe")
                TableLegend.Columns.Add("Anteil")
            Case "English"
                TableLegend.Columns.Add("Color")
                TableLegend.Columns.Add("Category")
                TableLegend.Columns.Add("Total")
                TableLegend.Columns.Add("Share")
            Case "Espanol"
                TableLegend.Columns.Add("Color")
                TableLegend.Columns.Add("Categoría")
                TableLegend.Columns.Add("Total")
                TableLegend.Columns.Add("Compartir")
            Case Else
                TableLegend.Columns.Add("Color")
                TableLegend.Columns.Add("Category")
                TableLegend.Columns.Add("Total")
                TableLegend.Columns.Add("Share")
        End Select

        If Not IsNothing(SumExpSubCategName) And Not IsNothing(SumExpSubCategAmount) Then
            If UBound(SumExpSubCategName) = UBound(SumExpSubCategAmount) Then
                ' One amount not greater than -1 sets the total to -1, and the condition then
                ' keeps it there. Every share becomes "Error", while the valid amounts still show
                ' their value.
                For i = 0 To UBound(SumExpSubCategName)
                    If SumExpSubCategAmount(i) > -1 And TotalSumExpSubCateg > -1 Then
                        TotalSumExpSubCateg = TotalSumExpSubCateg + SumExpSubCategAmount(i)
                    Else
                        TotalSumExpSubCateg = -1
                    End If
                Next

                For i = 0 To UBound(SumExpSubCategName)
                    NewRow = TableLegend.NewRow
                    NewRow(1) = SumExpSubCategName(i)
                    If SumExpSubCategAmount(i) > -1 Then
                        NewRow(2) = Format(SumExpSubCategAmount(i), "0.00") & " " & MainOptions.DefCurr.Name
                    Else
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                NewRow(2) = "Fehler"
                            Case "English"
                                NewRow(2) = "Error"
                            Case "Espanol"
                                NewRow(2) = "Error"
                            Case Else
                                NewRow(2) = "Error"
                        End Select
                    End If
                    If SumExpSubCategAmount(i) > -1 And TotalSumExpSubCateg > -1 Then
                        ' The share is amount / total × 100 with one decimal. For example, amounts
                        ' 30, 10 and 60 give a total of 100 and shares of 30.0 %, 10.0 % and 60.0
                        ' %.
                        NewRow(3) = Format(SumExpSubCategAmount(i) / TotalSumExpSubCateg * 100, "0.0") & " %"
                    Else
                        Select Case MainOptions.Language
                            Case "Deutsch"
                                NewRow(3) = "Fehler"
                            Case "English"
                                NewRow(3) = "Error"
                            Case "Espanol"
                                NewRow(3) = "Error"
                            Case Else
                                NewRow(3) = "Error"
                        End Select
                    End If
                    TableLegend.Rows.Add(NewRow)
                Next
            End If
        End If

        ' Clearing DataSource first drops the previous binding, so the grid rebuilds its columns
        ' from TableLegend before they are styled by index.
        GridView.DataSource = Nothing
        GridView.DataSource = TableLegend
        GridView.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridView.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        GridView.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        GridView.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        GridView.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        GridView.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
        GridView.Columns(0).ReadOnly = True
        GridView.Columns(1).ReadOnly = True
        GridView.Columns(2).ReadOnly = True
        GridView.Columns(3).ReadOnly = True

        ' For column charts, the widths are set for all four columns and then the amount column is
        ' removed, leaving color, name and share.
        If Not GraphicOptions.ExpChartType Then
            GridView.Columns(0).Width = 50
            GridView.Columns(1).Width = 145
            GridView.Columns(2).Width = 90
            GridView.Columns(3).Width = 50
            GridView.Columns.Remove(GridView.Columns(2))
        Else
            GridView.Columns(0).Width = 50
            GridView.Columns(1).Width = 60
            GridView.Columns(2).Width = 85
            GridView.Columns(3).Width = 50
        End If

        Dim j As Integer = 0

        ' Row i is colored with palette entry i, wrapping to 0 after the last entry.
        ' dgvLegend_DoubleClick relies on this same mapping to find the color to edit.
        If GridView.RowCount > 0 Then
            For i = 0 To GridView.RowCount - 1
                GridView(0, i).Style.BackColor = GraphicOptions.ExpDistrColors(j)

                If j < UBound(GraphicOptions.ExpDistrColors) Then
                    j = j + 1
                Else
                    j = 0
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Refresh repaints picGraph right away with the new background, which wipes the previous
    ''' drawing. The chart is then drawn on a temporary Graphics, so it is not kept and must be
    ''' redrawn after every repaint.
    ''' </summary>
    Private Sub Draw_Chart()
        Dim ExpGraph As Graphics = Nothing

        picGraph.BackColor = GraphicOptions.ExpBackgroundCol
        picGraph.Refresh()
        ExpGraph = picGraph.CreateGraphics

        If GraphicOptions.ExpChartType Then
            FormEvaluation.Draw_PieChart(ExpGraph, Sum_NameSubCateg, Sum_AmountSubCateg, picGraph, GraphicOptions.ExpShadow)
        Else
            FormEvaluation.Draw_ColumnChart(ExpGraph, Sum_NameSubCateg, Sum_AmountSubCateg, picGraph, GraphicOptions.ExpShadow)
        End If

        ExpGraph.Dispose()
    End Sub

    ''' <summary>
    ''' Maps a click to a pie slice and returns that slice's amount with the default currency; for
    ''' column charts it always returns "". The pie is taken to be centered horizontally and to sit
    ''' on the bottom edge of the box. Its reference size is the smaller of width and height, and
    ''' clicks farther than a quarter of the width from the center hit nothing.
    ''' </summary>
    Public Function GetValueSubCateg_FromPosition(ByVal Position As Point, ByVal PicBox As PictureBox) As String
        Dim PictureBoxWidth As Single = PicBox.Width
        Dim PictureBoxHeight As Single

        If PicBox.Width > PicBox.Height Then
            PictureBoxHeight = PicBox.Height
        Else
            PictureBoxHeight = PictureBoxWidth
        End If
        Dim ValueText As String = ""

        If GraphicOptions.ExpChartType Then
            'Tortendiagramm
            Dim DiffX As Single
            Dim DiffY As Single
            Dim Diagonal As Single
            Dim AngleFromY As Single
            Dim AngleFromPos As Single
            Dim PercentageFromPos As Single
            Dim TempValue As Single
            Dim TotalValue As Single
            Dim Sum_NameSubCateg_Temp(0) As String
            Dim Sum_AmountSubCateg_Temp(0) As Single

            DiffX = Position.X - (PictureBoxWidth / 2)
            ' The center's y is the box height minus half the reference size. For example, a 400 ×
            ' 300 box puts the center at (200, 150); a 300 × 400 box puts it at (150, 250).
            DiffY = Position.Y - (PicBox.Height - (PictureBoxHeight / 2))

            Diagonal = Math.Sqrt(DiffX * DiffX + DiffY * DiffY)
            If Diagonal <= PictureBoxWidth / 4 Then
                ' The quadrant cases turn the arcsine into a clockwise screen angle from the
                ' rightward horizontal: below-right gives 0–90°, below-left 90–180°, above-left
                ' 180–270° and above-right 270–360°. For example, 10 px left and 10 px below the
                ' center gives 180 − 45 = 135°.
                If DiffX >= 0 And DiffY >= 0 Then
                    AngleFromY = Math.Asin(DiffY / Diagonal) * 180 / Math.PI
                ElseIf DiffX < 0 And DiffY >= 0 Then
                    AngleFromY = 180 - Math.Asin(DiffY / Diagonal) * 180 / Math.PI
                ElseIf DiffX < 0 And DiffY < 0 Then
                    AngleFromY = 180 - Math.Asin(DiffY / Diagonal) * 180 / Math.PI
                ElseIf DiffX >= 0 And DiffY < 0 Then
                    AngleFromY = 360 + Math.Asin(DiffY / Diagonal) * 180 / Math.PI
                End If

                ' A working copy is made only when both arrays exist and have the same length.
                ' Otherwise the temporary arrays keep their single empty slot with amount 0, which
                ' yields a total of 0 and no match.
                If Not IsNothing(Sum_NameSubCateg) And Not IsNothing(Sum_AmountSubCateg) Then
                    If UBound(Sum_NameSubCateg) = UBound(Sum_AmountSubCateg) Then
                        For i = 0 To UBound(Sum_NameSubCateg)
                            ReDim Preserve Sum_NameSubCateg_Temp(i)
                            ReDim Preserve Sum_AmountSubCateg_Temp(i)
                            Sum_NameSubCateg_Temp(i) = Sum_NameSubCateg(i)
                            Sum_AmountSubCateg_Temp(i) = Sum_AmountSubCateg(i)
                        Next
                    End If
                End If

                For i = 0 To UBound(Sum_NameSubCateg_Temp)
                    If Sum_AmountSubCateg_Temp(i) > -1 And TotalValue > -1 Then
                        TotalValue = TotalValue + Sum_AmountSubCateg_Temp(i)
                    Else
                        TotalValue = -1
                    End If
                Next

                ' Each slice spans its share of 360°, accumulated in array order, and the first
                ' slice whose range contains the angle wins; the boundaries are inclusive. For
                ' example, amounts 30, 10 and 60 give 0–108°, 108–144° and 144–360°, so 135°
                ' returns "10.00" with the currency name.
                If TotalValue > -1 Then
                    If TotalValue > 0 Then
                        TempValue = 0
                        For i = 0 To UBound(Sum_NameSubCateg_Temp)
                            PercentageFromPos = TempValue + ((Sum_AmountSubCateg_Temp(i) / TotalValue) * 360)
                            If AngleFromY >= TempValue And AngleFromY <= PercentageFromPos Then
                                ValueText = Format(Sum_AmountSubCateg_Temp(i), "0.00") & " " & MainOptions.DefCurr.Name
                                Exit For
                            End If
                            TempValue = PercentageFromPos
                        Next
                    End If
                End If
            Else
                ValueText = ""
            End If
        End If

        Return ValueText
    End Function


    ''' <summary>
    ''' Every repaint of the form redraws the chart, since the drawing in picGraph is not kept.
    ''' Because MyBase.OnPaint is not called, the form's Paint event is not raised.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Draw_Chart()
    End Sub

End Class
