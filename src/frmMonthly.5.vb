' Prints the monthly budget grid as fixed-width text pages and handles a few form events.
' FullPagePrint runs once per page. On the first call and after each page break, it calls
' PrintHeading, which draws the title and column headers and fills arrCol, the map from print
' position to grid column. FullPagePrint then resumes at intPrintRow, prints detail rows with
' subtotals for each Heading group, and breaks pages by setting HasMorePages and returning. After
' the last row it prints grand totals taken from the form's text boxes. State shared across calls:
' intPrintRow, XCor/YCor, blnFirstOnPage, intNoOfLines, dblSubTotals and intPageNo.
Partial Public Class frmMonthly
    Inherits System.Windows.Forms.Form

    '-------------------------printing variables----------------

    '--------------------------printing------------------
    Private Sub FullPagePrint(ByVal sender As System.Object, _
    ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' intColNo receives the grid column index for each of the 13 print positions, read from
        ' arrCol.
        Dim intColNo As Integer = 0
        Dim intCounter As Integer = 0
        If Not blnCancelReport Then
            ' blnFirstOnPage is set by PrintHeading and cleared here, so the heading, and the
            ' arrCol mapping the row loop depends on, is produced once per page.
            If blnFirstOnPage Then
                PrintHeading(e)
                blnFirstOnPage = False
            End If


            ' intPrintRow survives between PrintPage calls, so each page continues where the
            ' previous one stopped; an ordinary row advances YCor by 20 in total.
            While intPrintRow < dgv1.Rows.Count
                ' Within 60 points of the bottom, coordinates are reset and another page is
                ' requested before intPrintRow advances, so this row prints first on the next
                ' page; group subtotals carry over.
                If YCor > (intBottomOfPage - 60) Then  '
                    XCor = intLeftMargin
                    intStartMargin = intLeftMargin
                    YCor = marginTop + 10
                    blnFirstOnPage = True
                    e.HasMorePages = True
                    Exit Sub

                End If
                XCor = intLeftMargin
                intStartMargin = intLeftMargin
                YCor += 10
                ' The description is cut or padded to exactly 32 characters so the 9-character
                ' figure columns line up in monospaced Courier New, e.g. "Groceries" becomes 9
                ' letters plus 23 spaces.
                strwork = Strings.Left(dgv1.Item(0, intPrintRow).Value.ToString, 32).PadRight(32)
                ' A Heading row is a group heading. The previous group's
                ' subtotals print first, then the heading in large bold, and then the accumulators
                ' restart.
                If dgv1.Item(14, intPrintRow).Value = "Heading" Then
                    'Do subtotals
                    If intNoOfLines > 1 Then
                        ' Subtotals print only when the group had more than one detail line; for a
                        ' 3-row group the rule is drawn 4 points above, from marginLeft + 250 to
                        ' the right edge, under the figures.
                        YCor -= 4
                        e.Graphics.DrawLine(Pens.Black, marginLeft + 250, YCor, _
                            marginLeft + PrintAreaWidth, YCor)
                        YCor += 4
                        ' 32 leading blanks put each subtotal under its detail column.
                        strworkSubTotals = "".PadRight(32)
                        For intCounter = 0 To 12
                            strworkSubTotals &= dblSubTotals(intCounter).ToString.PadLeft(9)
                        Next
                        Using fntRow As New Font("Courier New", 8, FontStyle.Regular)
                            e.Graphics.DrawString(strworkSubTotals, fntRow, Brushes.Black, XCor, YCor)
                        End Using
                        YCor += 10
                    End If

                    Using fntRow As New Font("Courier New", 12, FontStyle.Bold)
                        e.Graphics.DrawString(strwork, fntRow, Brushes.Black, XCor, YCor)
                    End Using
                    ' Counters restart so the new group's subtotal covers only its own rows.
                    intNoOfLines = 0
                    For intCounter = 0 To 12
                        dblSubTotals(intCounter) = 0
                    Next

                Else
                    ' Counts detail rows in the current group for the more-than-one test above.
                    intNoOfLines += 1

                    For intCounter = 0 To 12
                        ' Positions 0 to 11 are months in display order and position 12 is grid
                        ' column 13, as PrintHeading sets them.
                        intColNo = arrCol(intCounter)

                        ' Non-numeric cells still print but are not summed; CInt rounds, so a cell
                        ' of 12.5 adds 12, not 12.5.
                        If IsNumeric(dgv1.Item(intColNo, intPrintRow).Value) Then
                            dblSubTotals(intCounter) += CInt(dgv1.Item(intColNo, _
                                intPrintRow).Value)
                        End If
                        ' PadLeft never truncates, so a value over 9 characters pushes the
                        ' following columns right.
                        strwork &= dgv1.Item(intColNo, intPrintRow).Value.ToString.PadLeft(9)
                    Next
                    Using fntRow As New Font("Courier New", 8, FontStyle.Regular)
                        e.Graphics.DrawString(strwork, fntRow, Brushes.Black, XCor, YCor)
                    End Using
                End If
                intPrintRow += 1
                YCor += 10

            End While
            'Do subtotals, no more lines, but subtotals needed
            If intNoOfLines > 1 Then
                YCor += 4
                e.Graphics.DrawLine(Pens.Black, marginLeft + 250, YCor, _
                marginLeft + PrintAreaWidth, YCor)
                YCor += 4
                strworkSubTotals = "".PadRight(32)
                For intCounter = 0 To 12
                    strworkSubTotals &= dblSubTotals(intCounter).ToString.PadLeft(9)
                Next
                e.Graphics.DrawString(strworkSubTotals, New Font("Courier New", _
                        8, FontStyle.Regular), Brushes.Black, XCor, YCor)
                YCor += 10
            End If

            ' Two rules 2 points apart separate the body from the grand totals.
            YCor += 12
            e.Graphics.DrawLine(Pens.Black, marginLeft, YCor, marginLeft + PrintAreaWidth, YCor)
            YCor += 2
            e.Graphics.DrawLine(Pens.Black, marginLeft, YCor, marginLeft + PrintAreaWidth, YCor)
            ' Separate expense and income total rows appear only when blnCombine is False; the
            ' monthly and progressive rows always print.
            If blnCombine = False Then
                YCor += 10 'Expense totals
                strwork = "Expense Totals".PadRight(32)
                strwork &= txtMth1.Text.PadLeft(9)
                strwork &= txtMth2.Text.PadLeft(9)
                strwork &= txtMth3.Text.PadLeft(9)
                strwork &= txtMth4.Text.PadLeft(9)
                strwork &= txtMth5.Text.PadLeft(9)
                strwork &= txtMth6.Text.PadLeft(9)
                strwork &= txtMth7.Text.PadLeft(9)
                strwork &= txtMth8.Text.PadLeft(9)
                strwork &= txtMth9.Text.PadLeft(9)
                strwork &= txtMth10.Text.PadLeft(9)
                strwork &= txtMth11.Text.PadLeft(9)
                strwork &= txtMth12.Text.PadLeft(9)
                strwork &= txtAnnualBudget.Text.PadLeft(9)
                e.Graphics.DrawString(strwork, New Font("Courier New", _
                        8, FontStyle.Bold), Brushes.Black, XCor, YCor)
                YCor += 10 'Income totals
                strwork = "Income Totals".PadRight(32)
                strwork &= txtIMth1.Text.PadLeft(9)
                strwork &= txtIMth2.Text.PadLeft(9)
                strwork &= txtIMth3.Text.PadLeft(9)
                strwork &= txtIMth4.Text.PadLeft(9)
                strwork &= txtIMth5.Text.PadLeft(9)
                strwork &= txtIMth6.Text.PadLeft(9)
                strwork &= txtIMth7.Text.PadLeft(9)
                strwork &= txtIMth8.Text.PadLeft(9)
                strwork &= txtIMth9.Text.PadLeft(9)
                strwork &= txtIMth10.Text.PadLeft(9)
                strwork &= txtIMth11.Text.PadLeft(9)
                strwork &= txtIMth12.Text.PadLeft(9)
                strwork &= txtIncomeBudget.Text.PadLeft(9)
                e.Graphics.DrawString(strwork, New Font("Courier New", _
                        8, FontStyle.Bold), Brushes.Black, XCor, YCor)
            End If
            YCor += 10 'Monthly totals
            strwork = "Monthly Totals".PadRight(32)
            strwork &= txtTMth1.Text.PadLeft(9)
            strwork &= txtTMth2.Text.PadLeft(9)
            strwork &= txtTMth3.Text.PadLeft(9)
            strwork &= txtTMth4.Text.PadLeft(9)
            strwork &= txtTMth5.Text.PadLeft(9)
            strwork &= txtTMth6.Text.PadLeft(9)
            strwork &= txtTMth7.Text.PadLeft(9)
            strwork &= txtTMth8.Text.PadLeft(9)
            strwork &= txtTMth9.Text.PadLeft(9)
            strwork &= txtTMth10.Text.PadLeft(9)
            strwork &= txtTMth11.Text.PadLeft(9)
            strwork &= txtTMth12.Text.PadLeft(9)
            strwork &= txtMonthlyTotal.Text.PadLeft(9)
            e.Graphics.DrawString(strwork, New Font("Courier New", _
                    8, FontStyle.Bold), Brushes.Black, XCor, YCor)
            YCor += 10 'Progressive monthly totals
            ' A 20-character label plus the start balance in 12 characters fill the same 32
            ' characters as the description column, keeping the month figures aligned.
            strwork = "Progressive Totals".PadRight(20)
            strwork &= txtStartBalance.Text.PadRight(12)
            strwork &= txtPMth1.Text.PadLeft(9)
            strwork &= txtPMth2.Text.PadLeft(9)
            strwork &= txtPMth3.Text.PadLeft(9)
            strwork &= txtPMth4.Text.PadLeft(9)
            strwork &= txtPMth5.Text.PadLeft(9)
            strwork &= txtPMth6.Text.PadLeft(9)
            strwork &= txtPMth7.Text.PadLeft(9)
            strwork &= txtPMth8.Text.PadLeft(9)
            strwork &= txtPMth9.Text.PadLeft(9)
            strwork &= txtPMth10.Text.PadLeft(9)
            strwork &= txtPMth11.Text.PadLeft(9)
            strwork &= txtPMth12.Text.PadLeft(9)
            e.Graphics.DrawString(strwork, New Font("Courier New", _
                    8, FontStyle.Bold), Brushes.Black, XCor, YCor)

        End If


        'Last page

        e.HasMorePages = False
        ' Reached when the rows are exhausted or blnCancelReport is set; clearing HasMorePages
        ' ends the job and page numbering restarts at 1 for the next print.
        intPageNo = 0
    End Sub
    Private Sub PrintHeading(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Every page starts its layout from the top-left margin.
        YCor = marginTop   ' defined as in pts
        XCor = marginLeft   ' defined as in pts
        intPageNo += 1
        ' The title is padded to 50 characters before the print time, formatted with "f" (full
        ' date, short time).
        Dim strHeading As String = lblFor.Text.PadRight(50) & "  Date " & Format(Now(), "f")
        e.Graphics.DrawString(strHeading, New Font("Courier New", _
                10, FontStyle.Bold), Brushes.Black, _
                 marginLeft, marginTop)
        ' The page number is drawn near the right side, 50 points in from PrintAreaWidth.
        strHeading = "Page " & Format(intPageNo, "###0")
        e.Graphics.DrawString(strHeading, New Font("Courier New", _
                10, FontStyle.Bold), Brushes.Black, _
                PrintAreaWidth - 50, marginTop)
        YCor = marginTop + 20
        e.Graphics.DrawLine(Pens.Black, marginLeft, YCor, marginLeft + PrintAreaWidth, YCor)
        YCor += 2 'Move bellow line
        Dim intCounter, intColNo, intCol As Integer
        Dim arrColNo(12) As String
        Dim intNextCol As Object
        blnFirstOnPage = True
        strwork = "Description".PadRight(32)
        intColNo = 0
        intCol = 0
        intCounter = 0
        intColNo = 0
        ' For each display position 1 to 12, columns are scanned from index 0 until one has that
        ' DisplayIndex; its real Index goes into arrCol and its header into arrColNo. If a user
        ' dragged grid column 5 to display position 1, arrCol(0) becomes 5.
        For intCounter = 1 To 12
            intCol = 0
            intNextCol = 0
            While intCol <> intCounter
                intCol = dgv1.Columns.Item(intNextCol).DisplayIndex
                intColNo = dgv1.Columns.Item(intNextCol).Index
                arrCol(intCounter - 1) = intColNo
                intNextCol += 1

            End While

            arrColNo(intCounter - 1) = dgv1.Columns(intColNo).HeaderText

        Next
        ' The total column is always read from grid index 13, wherever it is displayed.
        arrCol(12) = 13 'Total Column

        strwork &= Trim(arrColNo(0)).PadLeft(9)
        strwork &= Trim(arrColNo(1)).PadLeft(9)
        strwork &= Trim(arrColNo(2)).PadLeft(9)
        strwork &= Trim(arrColNo(3)).PadLeft(9)
        strwork &= Trim(arrColNo(4)).PadLeft(9)
        strwork &= Trim(arrColNo(5)).PadLeft(9)
        strwork &= Trim(arrColNo(6)).PadLeft(9)
        strwork &= Trim(arrColNo(7)).PadLeft(9)
        strwork &= Trim(arrColNo(8)).PadLeft(9)
        strwork &= Trim(arrColNo(9)).PadLeft(9)
        strwork &= Trim(arrColNo(10)).PadLeft(9)
        strwork &= Trim(arrColNo(11)).PadLeft(9)
        strwork &= "Total".PadLeft(9)


        e.Graphics.DrawString(strwork, New Font("Courier New", _
        8, FontStyle.Bold), Brushes.Black, _
        XCor, YCor)

        ' Leaves 15 points under the header text for the rule, then 10 before the first detail
        ' row.
        YCor += 15
        e.Graphics.DrawLine(Pens.Black, marginLeft, YCor, marginLeft + PrintAreaWidth, YCor)
        YCor += 10
    End Sub
    ''' <summary>
    ''' Returns the sum of the two arguments; they are ByRef but left unchanged.
    ''' </summary>
    Private Function NewX(ByRef passX As Short, _
                        ByRef passIncr As Short) As Short
        NewX = passX + passIncr
    End Function
    ''' <summary>
    ''' Same addition as NewX, for the vertical coordinate.
    ''' </summary>
    Private Function NewY(ByRef passY As Short, _
                        ByRef passIncr As Short) As Short
        NewY = passY + passIncr
    End Function
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
    Handles PrintDocument1.PrintPage

    End Sub

    ''' <summary>
    ''' The preview dialog's print button is adjusted through PrintButtonOfPreview as soon as the
    ''' dialog loads.
    ''' </summary>
    Private Sub PrintPreviewDialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewDialog1.Load
        PrintButtonOfPreview(PrintPreviewDialog1)

    End Sub

    Private Sub txtStartBalance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartBalance.Leave
        ' Progressive totals depend on the start balance, so they are recomputed when the box
        ' loses focus.
        CalcProgTotals()
    End Sub

    Private Sub btnPrintDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintDetail.Click
        ' The detail report receives the grid itself; Dispose follows because a form shown with
        ' ShowDialog is not disposed on close.
        Dim frmDetail As frmReportDetail = New frmReportDetail(dgv1, "")
        frmDetail.ShowDialog()
        frmDetail.Dispose()

    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    Private Sub txtStartBalance_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartBalance.TextChanged
        ' blnLoad keeps text set during loading from marking the figures as changed.
        If blnLoad = False Then
            blnChangedFigures = True
        End If
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Dim DirectoryPath As String = My.Application.Info.DirectoryPath
        Try
            ' The help file is expected in the application folder; any failure to open it only
            ' shows a message.
            Help.ShowHelp(frmHelp, DirectoryPath & "\SimpleBudget.chm")
        Catch
            MsgBox("Help files could not be opened")
        End Try
    End Sub
End Class
