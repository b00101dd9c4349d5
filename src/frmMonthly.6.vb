Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System
Partial Public Class frmMonthly
    Inherits System.Windows.Forms.Form

    Private Sub btnGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraph.Click
        'get the data into arrays
        Dim intMonthSpend(12) As Integer
        Dim intMonthIncome(12) As Integer
        Dim intMonthTotal(12) As Integer
        Dim intProgBalance(12) As Integer
        Dim strMthName(12) As String

        Dim intColNo As Integer = 0
        Dim intNewColNo As Integer = 0
        Dim intC1 As Integer = 0
        Dim intIndexNo As Integer = 0
        ' Non-numeric text counts as 0. CInt rounds halves to even, so "12.5" becomes 12 and
        ' "13.5" becomes 14.
        If IsNumeric(txtMth1.Text) Then intMonthSpend(0) = CInt(txtMth1.Text) Else intMonthSpend(0) = 0
        If IsNumeric(txtMth2.Text) Then intMonthSpend(1) = CInt(txtMth2.Text) Else intMonthSpend(1) = 0
        If IsNumeric(txtMth3.Text) Then intMonthSpend(2) = CInt(txtMth3.Text) Else intMonthSpend(2) = 0
        If IsNumeric(txtMth4.Text) Then intMonthSpend(3) = CInt(txtMth4.Text) Else intMonthSpend(3) = 0
        If IsNumeric(txtMth5.Text) Then intMonthSpend(4) = CInt(txtMth5.Text) Else intMonthSpend(4) = 0
        If IsNumeric(txtMth6.Text) Then intMonthSpend(5) = CInt(txtMth6.Text) Else intMonthSpend(5) = 0
        If IsNumeric(txtMth7.Text) Then intMonthSpend(6) = CInt(txtMth7.Text) Else intMonthSpend(6) = 0
        If IsNumeric(txtMth8.Text) Then intMonthSpend(7) = CInt(txtMth8.Text) Else intMonthSpend(7) = 0
        If IsNumeric(txtMth9.Text) Then intMonthSpend(8) = CInt(txtMth9.Text) Else intMonthSpend(8) = 0
        If IsNumeric(txtMth10.Text) Then intMonthSpend(9) = CInt(txtMth10.Text) Else intMonthSpend(9) = 0
        If IsNumeric(txtMth11.Text) Then intMonthSpend(10) = CInt(txtMth11.Text) Else intMonthSpend(10) = 0
        If IsNumeric(txtMth12.Text) Then intMonthSpend(11) = CInt(txtMth12.Text) Else intMonthSpend(11) = 0

        ' The txtIMth boxes hold the income totals, which are passed to the chart as the second
        ' series.
        If IsNumeric(txtIMth1.Text) Then intMonthIncome(0) = CInt(txtIMth1.Text) Else intMonthIncome(0) = 0
        If IsNumeric(txtIMth2.Text) Then intMonthIncome(1) = CInt(txtIMth2.Text) Else intMonthIncome(1) = 0
        If IsNumeric(txtIMth3.Text) Then intMonthIncome(2) = CInt(txtIMth3.Text) Else intMonthIncome(2) = 0
        If IsNumeric(txtIMth4.Text) Then intMonthIncome(3) = CInt(txtIMth4.Text) Else intMonthIncome(3) = 0
        If IsNumeric(txtIMth5.Text) Then intMonthIncome(4) = CInt(txtIMth5.Text) Else intMonthIncome(4) = 0
        If IsNumeric(txtIMth6.Text) Then intMonthIncome(5) = CInt(txtIMth6.Text) Else intMonthIncome(5) = 0
        If IsNumeric(txtIMth7.Text) Then intMonthIncome(6) = CInt(txtIMth7.Text) Else intMonthIncome(6) = 0
        If IsNumeric(txtIMth8.Text) Then intMonthIncome(7) = CInt(txtIMth8.Text) Else intMonthIncome(7) = 0
        If IsNumeric(txtIMth9.Text) Then intMonthIncome(8) = CInt(txtIMth9.Text) Else intMonthIncome(8) = 0
        If IsNumeric(txtIMth10.Text) Then intMonthIncome(9) = CInt(txtIMth10.Text) Else intMonthIncome(9) = 0
        If IsNumeric(txtIMth11.Text) Then intMonthIncome(10) = CInt(txtIMth11.Text) Else intMonthIncome(10) = 0
        If IsNumeric(txtIMth12.Text) Then intMonthIncome(11) = CInt(txtIMth12.Text) Else intMonthIncome(11) = 0

        If IsNumeric(txtTMth1.Text) Then intMonthTotal(0) = CInt(txtTMth1.Text) Else intMonthTotal(0) = 0
        If IsNumeric(txtTMth2.Text) Then intMonthTotal(1) = CInt(txtTMth2.Text) Else intMonthTotal(1) = 0
        If IsNumeric(txtTMth3.Text) Then intMonthTotal(2) = CInt(txtTMth3.Text) Else intMonthTotal(2) = 0
        If IsNumeric(txtTMth4.Text) Then intMonthTotal(3) = CInt(txtTMth4.Text) Else intMonthTotal(3) = 0
        If IsNumeric(txtTMth5.Text) Then intMonthTotal(4) = CInt(txtTMth5.Text) Else intMonthTotal(4) = 0
        If IsNumeric(txtTMth6.Text) Then intMonthTotal(5) = CInt(txtTMth6.Text) Else intMonthTotal(5) = 0
        If IsNumeric(txtTMth7.Text) Then intMonthTotal(6) = CInt(txtTMth7.Text) Else intMonthTotal(6) = 0
        If IsNumeric(txtTMth8.Text) Then intMonthTotal(7) = CInt(txtTMth8.Text) Else intMonthTotal(7) = 0
        If IsNumeric(txtTMth9.Text) Then intMonthTotal(8) = CInt(txtTMth9.Text) Else intMonthTotal(8) = 0
        If IsNumeric(txtTMth10.Text) Then intMonthTotal(9) = CInt(txtTMth10.Text) Else intMonthTotal(9) = 0
        If IsNumeric(txtTMth11.Text) Then intMonthTotal(10) = CInt(txtTMth11.Text) Else intMonthTotal(10) = 0
        If IsNumeric(txtTMth12.Text) Then intMonthTotal(11) = CInt(txtTMth12.Text) Else intMonthTotal(11) = 0

        ' Balance index 0 is the start balance and indexes 1 to 12 are the month-end balances, so
        ' this array uses all 13 elements. The other arrays use only 0 to 11.
        If IsNumeric(txtStartBalance.Text) Then intProgBalance(0) = CInt(txtStartBalance.Text) Else intProgBalance(0) = 0
        If IsNumeric(txtPMth1.Text) Then intProgBalance(1) = CInt(txtPMth1.Text) Else intProgBalance(1) = 0
        If IsNumeric(txtPMth2.Text) Then intProgBalance(2) = CInt(txtPMth2.Text) Else intProgBalance(2) = 0
        If IsNumeric(txtPMth3.Text) Then intProgBalance(3) = CInt(txtPMth3.Text) Else intProgBalance(3) = 0
        If IsNumeric(txtPMth4.Text) Then intProgBalance(4) = CInt(txtPMth4.Text) Else intProgBalance(4) = 0
        If IsNumeric(txtPMth5.Text) Then intProgBalance(5) = CInt(txtPMth5.Text) Else intProgBalance(5) = 0
        If IsNumeric(txtPMth6.Text) Then intProgBalance(6) = CInt(txtPMth6.Text) Else intProgBalance(6) = 0
        If IsNumeric(txtPMth7.Text) Then intProgBalance(7) = CInt(txtPMth7.Text) Else intProgBalance(7) = 0
        If IsNumeric(txtPMth8.Text) Then intProgBalance(8) = CInt(txtPMth8.Text) Else intProgBalance(8) = 0
        If IsNumeric(txtPMth9.Text) Then intProgBalance(9) = CInt(txtPMth9.Text) Else intProgBalance(9) = 0
        If IsNumeric(txtPMth10.Text) Then intProgBalance(10) = CInt(txtPMth10.Text) Else intProgBalance(10) = 0
        If IsNumeric(txtPMth11.Text) Then intProgBalance(11) = CInt(txtPMth11.Text) Else intProgBalance(11) = 0
        If IsNumeric(txtPMth12.Text) Then intProgBalance(12) = CInt(txtPMth12.Text) Else intProgBalance(12) = 0

        'first get the actual month names from the dgv headings
        '**NOTE** the index is the actual index from column no 0, whereas the DisplayIndex can be changed when the column is moved in the dgv
        intColNo = 0
        ' Month names are collected in displayed order, not Index order, so the chart matches the
        ' rotated grid. For each slot 1 to 12 the scan starts again at column 0 and stops at the
        ' column shown in that slot.
        For intC1 = 1 To 12
            intNewColNo = 0
            intIndexNo = 0
            Do While intNewColNo <> intC1
                intNewColNo = dgv1.Columns.Item(intIndexNo).DisplayIndex
                intColNo = dgv1.Columns.Item(intIndexNo).Index
                intIndexNo = intIndexNo + 1
            Loop
            strMthName(intC1 - 1) = dgv1.Columns.Item(intColNo).HeaderText

        Next

        ' Actual totals are recalculated before the chart form reads the grid.
        Call Calculate_Actual_GLB_Totals()
        'call the chart form passing chart type graph wanted
        Dim frmGraphsC As frmCallGraphs = New frmCallGraphs(strMthName, intMonthSpend, intMonthIncome, intMonthTotal, intProgBalance, "10", dgv1)
        ' ShowDialog will make the dialog modal so that code 
        ' execution stops until the dialog is closed or hidden
        frmGraphsC.ShowDialog()

    End Sub

    Private Sub btnEnterDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterDetails.Click
        'go to form which will cover 5 weeks ading in which weeks the actual will be input
        'call form which will enable user to enter the actual spend/income figures
        Dim intRNo As Integer = 0
        Dim intO As Integer = 0

        ' Len of an unset file name is 0, so the weekly entry form opens only after a budget file
        ' name exists.
        If Len(strCurrentFileName) > 0 Then
            Dim frmWeek As New frmWeekDtls
            frmWeek.ShowDialog()
            ' Recolouring runs only when payments and income are allowed, and only for rows with a
            ' numeric value in column 13.
            If blnAllowPaymentsAndIncome = True Then
                'for each budget line set the backgound to the actual color then make white if no actual input
                For intRNo = 0 To dgv1.Rows.Count - 1
                    If IsNothing(dgv1.Item(13, intRNo).Value) = False Then
                        If IsNumeric(dgv1.Item(13, intRNo).Value) Then
                            For intO = 0 To 11
                                ' Any non-zero actual total, positive or negative, keeps the actual
                                ' colour. A zero total turns the cell white.
                                If FindActual(CStr(intO), dgv1.Item(0, intRNo).Value) <> 0 Then
                                    dgv1.Item(intO + 1, intRNo).Style.BackColor = clrActualBackground

                                Else
                                    dgv1.Item(intO + 1, intRNo).Style.BackColor = Color.White
                                End If
                            Next
                        End If
                    End If
                Next intRNo
            End If
        Else
            MsgBox("No Budget details have been entered and saved." & vbNewLine & " This must be done before entering actual spend and income details")
        End If

    End Sub

    Private Sub PrintScreeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintScreeToolStripMenuItem.Click
        PrintMyForm(Me)
    End Sub
    Private Sub dgv1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv1.CellContentClick

    End Sub

    Private Sub dgv1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv1.CellClick

    End Sub
    ''' <summary>
    ''' _passMth is a zero-based month offset, read against grid column _passMth + 1 by its own
    ''' Index. Rotating the display does not change which month it refers to. A non-numeric _passMth
    ''' means column 1.
    ''' </summary>
    Public Function FindActual(ByVal _passMth As String, ByVal _PassItem As String) As Double
        'find all the monthly actual figures appearing for the given item and return the total spend
        Dim intRNo As Integer = 0
        Dim intATemp As Integer = 0
        Dim intMNo As Integer = 0
        Dim strF1 As String = ""
        Dim dbvar As Double = 0
        If IsNumeric(_passMth) Then intMNo = _passMth

        ' The header of that column is looked up by trimmed, case-insensitive match in the month
        ' name list. Its position selects the data column in dgvAItemMths, two to the right: a
        ' match at position 2 reads column 4.
        Dim astrMths() As String = Return_Month_Names(1)
        'first find the month actual column no., which is the column no in the dgvAItemMths datagrid view
        'which is set to start with.- 1 from the dgv1
        intATemp = 0
        Try

            intATemp = 0
            Do

                If LCase(Trim(astrMths(intATemp))) = LCase(Trim((dgv1.Columns(intMNo + 1).HeaderText))) Then Exit Do
                intATemp = intATemp + 1
            Loop While intATemp <= 11

        Catch ex As Exception
            intATemp = 1
        End Try
        'then find the column for the item passed
        If Not IsNothing(_PassItem) Then strF1 = _PassItem
        ' Only the first row whose item name matches is read. If no row matches, 0 is returned.
        For intRNo = 0 To dgvAItemMths.Rows.Count - 1
            If Not IsNothing(dgvAItemMths.Item(0, intRNo).Value) Then
                If dgvAItemMths.Item(0, intRNo).Value = strF1 Then
                    dbvar = dgvAItemMths.Item(intATemp + 2, intRNo).Value
                    Exit For
                End If
            End If

        Next intRNo
        Return dbvar

    End Function
    

    ' Mono raises only ColumnHeaderMouseClick for a click on a column header; Windows raises both,
    ' and bringing the same month first twice changes nothing.
    Private Sub dgv1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv1.CellMouseClick, dgv1.ColumnHeaderMouseClick
        Dim intMth As Integer = 0
        Dim intNextColumn As Integer
        Dim intRowNo As Integer = 0
        Dim intRowc As Integer = 0
        Dim intcnt As Integer = 0
        Dim intColumnNo As Integer
        Dim dblVar As Double = 0
        Dim strFirstDay As String, strLastDay As String
        Dim strMonthName As String
        Dim intCellNo As Integer
        Dim intSpendMonthTotal As Integer = 0
        Dim intIncomeMonthTotal As Integer = 0
        Dim dtCStart As Date
        'if the mouse is clicked on an cell with column heading then need to move that column to the first column for display
        If e.ColumnIndex > 0 And e.ColumnIndex < 13 And e.Button = Windows.Forms.MouseButtons.Left AndAlso e.RowIndex < 0 Then


            'need to move the column heading to first after the fixed columns (0-1)
            'displayindex is the "current" display 

            intMth = e.ColumnIndex
            intNextColumn = intMth
            intRowc = 1
            ' Rotates the months so the clicked column shows first after the fixed column 0.
            ' Clicking column 4 puts columns 4 to 12 in slots 1 to 9 and columns 1 to 3 in slots
            ' 10 to 12. Clicking column 1 leaves the second loop empty and restores the normal
            ' order.
            Dim i1 As Integer = 13 - intMth
            Do While i1 <> 0

                ' Slots are filled in ascending order, so each assignment only shifts columns that
                ' have not been placed yet. intRowc carries on into the second loop for the same
                ' reason. Mono instead sorts a tie with the column already in that slot by Index, so
                ' a column left behind it goes one slot lower, after the column placed before it.
                dgv1.Columns.Item(intNextColumn).DisplayIndex = intRowc
                If dgv1.Columns.Item(intNextColumn).DisplayIndex <> intRowc Then dgv1.Columns.Item(intNextColumn).DisplayIndex = intRowc - 1
                intNextColumn += 1
                intRowc = intRowc + 1
                i1 = i1 - 1

            Loop
            i1 = intMth - 1
            intNextColumn = 1
            Do While i1 <> 0
                dgv1.Columns.Item(intNextColumn).DisplayIndex = intRowc
                intNextColumn += 1
                intRowc += 1
                i1 = i1 - 1
            Loop
            ' Lets the grid repaint in the new order before the totals are rebuilt.
            System.Windows.Forms.Application.DoEvents()
            dgv1.Refresh()

            'if the column to the left is under the mouse pointer then change the text box contents for the totals 
            ' don't forget user may reset to normal heading - going up not down most months,so also reset the text box contet

            For intcnt = 1 To 12

                intSpendMonthTotal = 0
                intIncomeMonthTotal = 0
                ' Totals are computed per underlying column but written to the text boxes for the
                ' slot where that column now shows. txtMth1 therefore always holds the first
                ' displayed month, not the first column.
                intCellNo = dgv1.Columns.Item(intcnt).DisplayIndex
                intColumnNo = dgv1.Columns.Item(intcnt).Index
                For intRowc = 0 To dgv1.RowCount - 1
                    If IsNumeric(dgv1.Item(intColumnNo, intRowc).Value) Then
                        ' Column 14 holds the row type. Income rows go into intIncomeMonthTotal
                        ' and Spend rows into intSpendMonthTotal. Any other type, such as Heading,
                        ' and any non-numeric cell are left out of both.
                        If dgv1.Item(14, intRowc).Value = "Income" Then
                            intIncomeMonthTotal = intIncomeMonthTotal + CInt(dgv1.Item(intColumnNo, intRowc).Value)
                        ElseIf dgv1.Item(14, intRowc).Value = "Spend" Then
                            intSpendMonthTotal = intSpendMonthTotal + CInt(dgv1.Item(intColumnNo, intRowc).Value)
                        End If
                    End If


                Next


                Select Case intCellNo
                    Case 1
                        txtMth1.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth1.Text = FormatCellZero(intIncomeMonthTotal)
                        ' The net is a plain sum, so spend must carry its sign. A spend of -300
                        ' and income of 1000 show 700.
                        txtTMth1.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 2
                        txtMth2.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth2.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth2.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 3
                        txtMth3.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth3.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth3.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 4
                        txtMth4.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth4.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth4.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 5
                        txtMth5.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth5.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth5.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 6
                        txtMth6.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth6.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth6.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 7
                        txtMth7.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth7.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth7.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 8
                        txtMth8.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth8.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth8.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 9
                        txtMth9.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth9.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth9.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 10
                        txtMth10.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth10.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth10.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 11
                        txtMth11.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth11.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth11.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                    Case 12
                        txtMth12.Text = FormatCellZero(intSpendMonthTotal)
                        txtIMth12.Text = FormatCellZero(intIncomeMonthTotal)
                        txtTMth12.Text = FormatCellZero(intSpendMonthTotal + intIncomeMonthTotal)
                End Select
            Next intcnt
            ' Month-end balances are recalculated after all twelve total boxes are set, because
            ' they depend on them.
            Call CalcProgTotals()
        End If
        If blnAllowPaymentsAndIncome = True Then
            ' A right click on a month cell in a data row shows the budget and actual figures for
            ' that item. It works only while payments and income are allowed.
            If e.ColumnIndex > 0 And e.ColumnIndex < 13 And e.Button = Windows.Forms.MouseButtons.Right AndAlso e.RowIndex > -1 Then
                Dim intBudgetValue As Integer = 0
                If Not IsNothing(dgv1.Item(0, e.RowIndex).Value) Then
                    dtCStart = Now
                    ' The month name is the clicked column's header, and the year is always the
                    ' current one.
                    strFirstDay = CStr(dtCStart.Year) & "-" & dgv1.Columns(e.ColumnIndex).HeaderText & "-" & "01"
                    dtCStart = CDate(strFirstDay)
                    ' The last day is the first of the next month minus one day. For February in a
                    ' leap year this gives "01/02 to 29/02".
                    dtCStart = dtCStart.AddMonths(1)
                    dtCStart = dtCStart.AddDays(-1)
                    strLastDay = dtCStart.ToString("dd/MM")
                    strFirstDay = CDate(strFirstDay).ToString("dd/MM")
                    Dim strDateRange As String = strFirstDay & " to " & strLastDay

                    'create the start and end date for the week and any actuals input for that week
                    strMonthName = dgv1.Columns.Item(e.ColumnIndex).HeaderText
                    ' This turns the column number into the zero-based month that FindActual
                    ' expects: column 3 gives "2".
                    dblVar = FindActual(CStr(e.ColumnIndex - 1), dgv1.Item(0, e.RowIndex).Value)
                    'if the actual is -ve need to convert to +
                    If IsNumeric(dgv1.Item(e.ColumnIndex, e.RowIndex).Value) Then
                        ' The actual is shown positive, like the budget value below.
                        If dblVar < 0 Then dblVar = dblVar * -1
                    End If
                    If IsNumeric(dgv1.Item(e.ColumnIndex, e.RowIndex).Value) Then
                        intBudgetValue = dgv1.Item(e.ColumnIndex, e.RowIndex).Value
                        If CInt(dgv1.Item(e.ColumnIndex, e.RowIndex).Value) < 0 Then intBudgetValue = intBudgetValue * -1

                    End If
                    If MsgBox("Budget Item = " & dgv1.Item(0, e.RowIndex).Value & vbNewLine & _
                    "Budget Value = " & intBudgetValue.ToString & vbNewLine & _
                    "Actual value entered = " & dblVar.ToString & vbNewLine & "Do you want to get more detail?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Dim frmSpend As New frmEnterSpendDetails(strMonthName, strDateRange, CStr(dgv1.Item(0, e.RowIndex).Value))
                        frmSpend.ShowDialog()
                        For intRowNo = 0 To dgv1.RowCount - 1
                            ' Heading rows are skipped. Here any non-zero actual colours the cell,
                            ' and cells that are already coloured are not set back to white.
                            If dgv1.Item(14, intRowNo).Value <> "Heading" Then
                                For intMth = 0 To 11
                                    dblVar = FindActual(CStr(intMth), dgv1.Item(0, intRowNo).Value)
                                    If dblVar <> 0 Then
                                        dgv1.Item(intMth + 1, intRowNo).Style.BackColor = clrActualBackground
                                    End If
                                Next intMth
                            End If
                        Next intRowNo


                    End If


                End If

            End If
        End If


    End Sub

    Private Sub btnWhatIf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWhatIf.Click

        Dim frmAdvice As New frmWhatIf(dgv1, txtStartBalance.Text)
        frmAdvice.ShowDialog()


    End Sub

    Private Sub dgv1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv1.CellEnter
        ' Keeps the cell value and column from before any edit. An empty cell stores Nothing.
        strOldCellValue = dgv1.Item(e.ColumnIndex, e.RowIndex).Value
        intOldColumnNo = e.ColumnIndex
    End Sub


End Class
