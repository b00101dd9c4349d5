Imports System.Runtime.InteropServices
Public Class frmCallGraphs
    ''' <summary>
    ''' Declared but not read or written anywhere in this form.
    ''' </summary>
    Dim intsub As Short
    ''' <summary>
    ''' intRow is the point index for both chart-building loops in Display_Graph, so it must start
    ''' each loop at 0 and match the index of the point just added to each series.
    ''' </summary>
    Dim intRow As Short, intCol As Short
    ''' <summary>
    ''' Set True while the Load handler builds the first chart and cleared once that chart has been
    ''' drawn.
    ''' </summary>
    Dim blnLoad As Boolean = True
    ''' <summary>
    ''' These arrays hold 14 slots (0 to 13). The constructor zeroes slots 0 to 12 and then copies
    ''' over them whatever the caller passed, so a caller's array of up to 14 values fits.
    ''' </summary>
    Dim PassSpend(13) As Integer
    ''' <summary>
    ''' Only slots 0 to 11 are filled, one heading per budget month, in the order the caller
    ''' supplies.
    ''' </summary>
    Dim PassHeadings(12) As String
    Dim PassIncome(13) As Integer
    Dim PassTotal(13) As Integer
    Dim PassProgressive(13) As Integer
    Dim PassGraphType As String
    Dim passdgv As New DataGridView
    ''' <summary>
    ''' The caller must pass at least 12 headings, or the first loop throws
    ''' IndexOutOfRangeException. Each numeric array is copied into this form's own array, so the
    ''' chart reads these copies and not the caller's arrays. The grid reference is kept for the
    ''' drill-down form opened from a chart click.
    ''' </summary>
    Public Sub New(ByVal _PassHeadings() As String, ByVal _PassSpend() As Integer, ByVal _PassIncome() As Integer, ByVal _PassTotal() As Integer, ByVal _PassProgressive() As Integer, ByVal _PassGraphtype As String, ByVal _PassDGV As DataGridView)

        ' This call is required by the designer.
        InitializeComponent()
        Dim tmpInt As Integer = 0

        ' Add any initialization after the InitializeComponent() call.
        tmpInt = 0
        For tmpInt = 0 To 11
            PassHeadings(tmpInt) = _PassHeadings(tmpInt)

        Next
        tmpInt = 0
        For tmpInt = 0 To 12
            PassSpend(tmpInt) = 0
        Next
        ' A Nothing array shows a message but does not stop the form; its slots stay at the zeros
        ' written just above.
        If _PassSpend Is Nothing Then
            MsgBox("Nothing to Graph")
        Else
            ' The copy runs to the caller's length. A 13-element progressive array fills slots 0
            ' to 12, and an array longer than 14 throws IndexOutOfRangeException.
            For tmpInt = 0 To _PassSpend.Length - 1
                PassSpend(tmpInt) = _PassSpend(tmpInt)

            Next
        End If
        tmpInt = 0
        For tmpInt = 0 To 12
            PassIncome(tmpInt) = 0
        Next
        If _PassIncome Is Nothing Then
            MsgBox("Nothing to Graph")
        Else
            For tmpInt = 0 To _PassIncome.Length - 1
                PassIncome(tmpInt) = _PassIncome(tmpInt)

            Next
        End If
        tmpInt = 0
        For tmpInt = 0 To 12
            PassTotal(tmpInt) = 0
        Next
        If _PassTotal Is Nothing Then
            MsgBox("Nothing to Graph")
        Else
            For tmpInt = 0 To _PassTotal.Length - 1
                PassTotal(tmpInt) = _PassTotal(tmpInt)
            Next
        End If

        tmpInt = 0
        For tmpInt = 0 To 12
            PassProgressive(tmpInt) = 0
        Next
        If _PassProgressive Is Nothing Then
            MsgBox("Nothing to Graph")
        Else
            For tmpInt = 0 To _PassProgressive.Length - 1
                PassProgressive(tmpInt) = _PassProgressive(tmpInt)
            Next
        End If

        If _PassGraphtype Is Nothing Then
            PassGraphType = ""
            'initialised to nothing
        Else
            PassGraphType = _PassGraphtype
        End If
        ' Display_Graph turns cboGraphType.Tag, not this text, into the chart type. The Tag is
        ' filled by the combo's LostFocus and SelectedIndexChanged handlers.
        cboGraphType.Text = PassGraphType
        ' Replaces the grid created at declaration with the caller's grid, which
        ' MSChart1_MouseDown later hands to frmReportDetail.
        passdgv = _PassDGV


    End Sub
    ''' <summary>
    ''' The actuals box is ticked before Display_Graph runs so that the first chart already shows
    ''' the actuals series when blnAllowPaymentsAndIncome is set.
    ''' </summary>
    Private Sub frmCallGraphs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        blnLoad = True
        ScreenChange(Me)
        If blnAllowPaymentsAndIncome Then
            chkIncludeActuals.Checked = True
        End If
        Display_Graph()
        blnLoad = False


    End Sub


    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    Private Sub ClearChart()

    End Sub

#Region "Print Seciton"
    ''' <summary>
    ''' Declared WithEvents, so assigning a new PrintDocument in btnPrint_Click moves the
    ''' QueryPageSettings and PrintPage handlers onto the new instance.
    ''' </summary>
    Private WithEvents m_PrintDocument As New Drawing.Printing.PrintDocument
    Private m_PrintBitmap As Bitmap

    <DllImport("gdi32.dll", _
    CharSet:=CharSet.Auto, SetLastError:=True, _
    EntryPoint:="BitBlt")> _
    Private Shared Function BitBlt(ByVal hdcDest As IntPtr, _
    ByVal nXDest As Integer, ByVal nYDest As Integer, _
    ByVal nWidth As Integer, ByVal nHeight As Integer, _
    ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, _
    ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    End Function
    ''' <summary>
    ''' The GDI raster operation that copies source pixels straight to the destination.
    ''' </summary>
    Const SRCCOPY As Integer = &HCC0020

    ''' <summary>
    ''' The bitmap must be captured before Print is called, because the PrintPage handler draws
    ''' m_PrintBitmap.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Get the form's image.
        m_PrintBitmap = GetFormImage()

        ' Print the image.
        m_PrintDocument = New Drawing.Printing.PrintDocument
        m_PrintDocument.Print()

    End Sub

    ' Make a bitmap image of the form.
    Private Function GetFormImage() As Bitmap
        ' Create a Bitmap and draw the form on it.
        Dim gr As Graphics = CreateGraphics()
        ' The bitmap is sized to the client area and takes its resolution from the form's screen
        ' Graphics.
        Dim return_bm As New Bitmap(ClientSize.Width, ClientSize.Height, gr)
        Dim bm_gr As Graphics = Graphics.FromImage(return_bm)
        ' Both device contexts are taken only for the BitBlt call. They are released before their
        ' Graphics objects are disposed.
        Dim dest_device_context As IntPtr = bm_gr.GetHdc
        Dim src_Device_Context As IntPtr = gr.GetHdc
        BitBlt(dest_device_context, 0, 0, ClientSize.Width, ClientSize.Height, src_Device_Context, 0, 0, SRCCOPY)
        gr.ReleaseHdc(src_Device_Context)
        bm_gr.ReleaseHdc(dest_device_context)
        gr.Dispose()
        bm_gr.Dispose()

        Return return_bm
    End Function

    ' Set the page to landscape.
    Private Sub m_PrintDocument_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles m_PrintDocument.QueryPageSettings
        ' Applied to every page queried, which here is the single page printed.
        e.PageSettings.Landscape = True
    End Sub

    ' Print on one page.
    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, _
     ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDocument.PrintPage
        ' Centres the image within the margins. For example, a margin box 900 wide at X=50 and a
        ' 700-wide bitmap give x = 50 + 100 = 150. A bitmap wider than the margins gives a
        ' negative offset, so it overhangs both sides equally.
        Dim x As Integer = e.MarginBounds.X + _
            (e.MarginBounds.Width - m_PrintBitmap.Width) \ _
            2
        Dim y As Integer = e.MarginBounds.Y + _
            (e.MarginBounds.Height - m_PrintBitmap.Height) \ _
            2
        e.Graphics.DrawImage(m_PrintBitmap, x, y)
        ' The whole form image goes on one page.
        e.HasMorePages = False
    End Sub
#End Region

    Private Sub cboGraphType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGraphType.LostFocus
        ' Only numeric typed text is kept as the Tag, so a typed chart-type number takes effect on
        ' the next redraw.
        If IsNumeric(cboGraphType.Text) Then
            cboGraphType.Tag = cboGraphType.Text
        End If

    End Sub

    Private Sub cboGraphType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGraphType.SelectedIndexChanged
        Dim pos As Short = 0

        ' Item text is read as a number before "=". For example, "10 = Column" gives pos 4, Left
        ' takes "10 ", RTrim gives "10", and the Tag becomes "10".
        pos = CShort(InStr(1, cboGraphType.Text, "="))
        ' With no "=", pos becomes 1, so Left returns no characters for CShort to convert.
        If pos = 0 Then
            pos = 1
        End If
        pos = CShort(RTrim(Strings.Left(cboGraphType.Text, pos - 1)))
        cboGraphType.Tag = CStr(pos)



    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Redraws using the current radio choice, the actuals box and the chart-type Tag.
        Display_Graph()
    End Sub
    ''' <summary>
    ''' Fills GraphData with one row per plotted point: column 0 is the passed budget value, column
    ''' 1 the axis label, and column 2 the actual taken from the global month totals. It then
    ''' removes every existing series and legend and rebuilds the chart from rows 0 to maxj.
    ''' </summary>
    Private Sub Display_Graph()
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim maxj As Integer = 0
        Dim xLabel As String = ""
        ' Rows 0 to 13 and columns 0 to 3, of which only columns 0 to 2 are used.
        Dim GraphData(13, 3) As Object
        Dim Headings(12) As String
        Dim GraphHeader(13) As String
        Dim MonthSeq(12) As Integer

        For i = 0 To 11
            Headings(i) = PassHeadings(i)
        Next
        ' Maps each heading to its column in the calendar's month order, the order of the actual
        ' totals, so actuals line up with the budget's months; a heading with no match keeps index 0.
        Try
            For i = 0 To 11
                For j = 0 To 11
                    If Headings(i) = Return_Month_Names(glbCalendarType)(j) Then
                        MonthSeq(i) = j
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            MonthSeq(i) = j
        End Try
        ' Select Case True takes the first radio button whose Checked is True, tested in the order
        ' written.
        Select Case True
            Case rbSpend.Checked
                For i = 0 To Headings.Length - 1
                    GraphHeader(i) = Headings(i)
                Next
                For i = 0 To 11

                    GraphData(i, 0) = PassSpend(i)
                    GraphData(i, 1) = GraphHeader(i)
                    ' The heading's month position from MonthSeq selects the actual, so the actual
                    ' lands in the same row as its budget month.
                    GraphData(i, 2) = glbASMthVal(MonthSeq(i))
                Next
                maxj = 11
                lblType.Text = "Spend"
            Case rbIncome.Checked
                For i = 0 To Headings.Length - 1
                    GraphHeader(i) = Headings(i)
                Next
                For i = 0 To 11
                    GraphData(i, 0) = PassIncome(i)
                    GraphData(i, 1) = GraphHeader(i)
                    GraphData(i, 2) = glbAIMthVal(MonthSeq(i))

                Next
                maxj = 11
                lblType.Text = "Income"
            Case rbTotal.Checked
                For i = 0 To Headings.Length - 1
                    GraphHeader(i) = Headings(i)
                Next
                For i = 0 To 11
                    GraphData(i, 0) = PassTotal(i)
                    GraphData(i, 1) = GraphHeader(i)
                    ' Total actuals add the spend and income month totals for the same calendar
                    ' month.
                    GraphData(i, 2) = glbASMthVal(MonthSeq(i)) + glbAIMthVal(MonthSeq(i))
                Next
                maxj = 11
                lblType.Text = "Total"

            Case rbProgressive.Checked
                ' Progressive gives 13 rows. Row 0 is the opening balance and row i carries
                ' heading i-1, so row 1 is labelled Headings(0) and row 12 Headings(11).
                GraphHeader(0) = "Opening"

                For i = 1 To Headings.Length - 1
                    GraphHeader(i) = Headings(i - 1)
                Next
                For i = 0 To 12

                    GraphData(i, 0) = PassProgressive(i)
                    GraphData(i, 1) = GraphHeader(i)

                    ' Actuals are accumulated month by month, each row taking the month of its
                    ' heading through MonthSeq, from 0 at the opening: with month sums 100 then -30,
                    ' rows 1 and 2 hold 100 and 70.
                    If i = 0 Then
                        GraphData(i, 2) = 0
                    Else
                        GraphData(i, 2) = GraphData(i - 1, 2) + glbASMthVal(MonthSeq(i - 1)) + glbAIMthVal(MonthSeq(i - 1))
                    End If


                Next
                ' Thirteen rows are plotted here against twelve in the other cases.
                maxj = 12
                lblType.Text = "Progressive"
            Case Else
                MsgBox("No Radio button is selected.")
        End Select
        MSChart1.Visible = True
        With MSChart1

            'zoom area
            .ChartAreas("Dollars").AxisX.ScaleView.Zoomable = True
            .ChartAreas("Dollars").AxisY.ScaleView.Zoomable = True
            'the rest of the chart axis properties
            .ChartAreas("Dollars").AxisX.Interval = 1
            .ChartAreas("Dollars").AxisX.IsLabelAutoFit = False
            .ChartAreas("Dollars").AxisX.LabelStyle.Angle = -90
            .ChartAreas("Dollars").AxisX.Title = "Month"
            .ChartAreas("Dollars").AxisY.Title = "Dollars"

            ' Removes the series from index 0 one at a time, re-reading Count on each pass. An
            ' exception from RemoveAt is swallowed and the loop tries again.
            i = .Series.Count
            Do While i > 0
                Try
                    .Series.RemoveAt(0)
                Catch ex As Exception

                End Try
                i = .Series.Count
            Loop
            i = .Legends.Count
            Do While i > 0
                Try
                    .Legends.RemoveAt(0)
                Catch ex As Exception

                End Try
                i = .Legends.Count
            Loop
            ' With actuals shown, the series named "Income" carries column 0 (the passed values,
            ' blue) and "Spend" carries column 2 (the actuals, red). These colours match the
            ' txtClrBudget and txtClrActual swatches.
            If chkIncludeActuals.Checked Then
                lblActual.Visible = True
                txtClrActual.Visible = True
                'added for ratio analysis
                txtClrActual.BackColor = Color.Red
                txtClrBudget.BackColor = Color.Blue
                .Series.Add("Income")
                .Series.Add("Spend")
                .Series("Income").IsVisibleInLegend = True
                .Series("Income").Points.Clear()
                ' The Tag is converted with CInt to a SeriesChartType number. A Tag that was never
                ' set converts to 0.
                .Series("Income").ChartType = CInt(cboGraphType.Tag)


                .Series("Spend").IsVisibleInLegend = True
                .Series("Spend").Points.Clear()
                .Series("Spend").ChartType = CInt(cboGraphType.Tag)

                ' Both series start empty, so Points(intRow) is always the point added in the same
                ' pass.
                For intRow = 0 To maxj
                    With .Series("Income")
                        .Points.AddY(GraphData(intRow, 0).ToString)
                        If GraphData(intRow, 0) >= 0 Then
                            .Points(intRow).Color = Drawing.Color.Blue
                        Else
                            .Points(intRow).Color = Drawing.Color.Blue
                        End If
                    End With
                    With .Series("Spend")
                        .Points.AddY(GraphData(intRow, 2).ToString)
                        If GraphData(intRow, 2) >= 0 Then
                            .Points(intRow).Color = Drawing.Color.Red
                        Else
                            .Points(intRow).Color = Drawing.Color.Red
                        End If
                    End With

                    ' Both points get the same label, so the budget and actual for a month share
                    ' one x-axis category.
                    xLabel = GraphData(intRow, 1).ToString()
                    .Series("Income").Points(intRow).AxisLabel = xLabel

                    .Series("Spend").Points(intRow).AxisLabel = xLabel
                Next
            Else
                lblActual.Visible = False
                txtClrActual.Visible = False
                txtClrBudget.BackColor = Color.Blue
                .Series.Add("Dollars")
                ' The Column type set here is replaced two lines later by the type taken from the
                ' Tag.
                .Series("Dollars").ChartType = DataVisualization.Charting.SeriesChartType.Column
                .Series("Dollars").Points.Clear()
                .Series("Dollars").ChartType = CInt(cboGraphType.Tag)
                ' A legend is added only in this branch; the removal loop above cleared any
                ' earlier one.
                .Legends.Add(New DataVisualization.Charting.Legend("Legend1"))
                For intRow = 0 To maxj

                    With .Series("Dollars")

                        .Points.AddY(GraphData(intRow, 0).ToString)
                        If GraphData(intRow, 0) >= 0 Then
                            .Points(intRow).Color = Drawing.Color.Blue
                        Else
                            .Points(intRow).Color = Drawing.Color.Blue
                        End If
                    End With
                    xLabel = GraphData(intRow, 1).ToString()
                    .Series("Dollars").Points(intRow).AxisLabel = xLabel

                Next
            End If
        End With
        ' Lets pending paint messages run so the rebuilt chart shows at once.
        Application.DoEvents()

    End Sub
    Private Sub PrintScreeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintScreeToolStripMenuItem.Click
        ' Prints through the shared PrintMyForm routine rather than the PrintDocument handlers in
        ' this form.
        PrintMyForm(Me)
    End Sub

    ''' <summary>
    ''' A click off the plotted points shows a hint and stops. A left click on a data point opens
    ''' frmReportDetail as a modal dialog, given the constructor's grid and that point's trimmed
    ''' axis label. Any exception outside the inner Try is swallowed.
    ''' </summary>
    Private Sub MSChart1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MSChart1.MouseDown
        Try

            Dim result As System.Windows.Forms.DataVisualization.Charting.HitTestResult

            ' Call HitTest
            Try

                Dim myHitTestResult As DataVisualization.Charting.HitTestResult = MSChart1.HitTest(e.X, e.Y)


                ' HitTest reports a PointIndex below zero when no data point lies under the
                ' cursor.
                If myHitTestResult.PointIndex < 0 Then
                    MsgBox("Click on the drawn graph", MsgBoxStyle.Information)
                    Exit Sub
                Else
                    Dim cname As String = myHitTestResult.Series.Name
                    Dim sname As String = myHitTestResult.ChartArea.Name

                End If

            Catch myExce As Exception
                MsgBox(myExce.Message)
                Exit Sub
            End Try
            result = MSChart1.HitTest(e.X, e.Y)
            ' If the mouse is over a data point, show the
            ' details behind its label
            If result.ChartElementType = DataVisualization.Charting.ChartElementType.DataPoint Then

                ' Only reached when the hit element is a DataPoint, so the cast of result.Object
                ' succeeds.
                Dim datap As DataVisualization.Charting.DataPoint = CType(result.Object, DataVisualization.Charting.DataPoint)
                Dim gText As String = datap.AxisLabel.ToString


                If e.Button = Windows.Forms.MouseButtons.Left Then
                    ' The label is a month heading or "Opening", the same text placed on the point
                    ' in Display_Graph.
                    Dim newf As New frmReportDetail(passdgv, Trim(gText))
                    newf.ShowDialog()
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub MSChart1_Click(sender As System.Object, e As System.EventArgs) Handles MSChart1.Click

    End Sub


    Private Sub mnuHelp_Click(sender As Object, e As System.EventArgs) Handles mnuHelp.Click
        ' The help file is looked for in the application's own folder. If it cannot be opened, the
        ' user sees a message rather than an error.
        Dim ApPath As String = My.Application.Info.DirectoryPath

        Try
            Help.ShowHelp(frmHelp, ApPath & "\SimpleBudget.chm")
        Catch ex As Exception
            MsgBox("Help files could not be opened")
        End Try
    End Sub

End Class
