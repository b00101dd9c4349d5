Imports System.Math
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.OleDb
Imports System
Partial Public Class frmMonthly
    Inherits System.Windows.Forms.Form

    Private Sub btnGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraph.Click
        'get the data into arrays
        Dim intMonthPlan(12) As Integer
        Dim intMonthActual(12) As Integer
        Dim intMthTotOutgoings(12) As Integer
        Dim intProgBalance(12) As Integer
        Dim strMthName(12) As String

        Dim intColNo As Integer = 0
        Dim intNewColNo As Integer = 0
        Dim intC1 As Integer = 0
        Dim intIndexNo As Integer = 0
        ' Non-numeric text counts as 0. CInt rounds halves to even, so "12.5" becomes 12 and
        ' "13.5" becomes 14.
        If IsNumeric(txtMth1.Text) Then intMonthPlan(0) = CInt(txtMth1.Text) Else intMonthPlan(0) = 0
        If IsNumeric(txtMth2.Text) Then intMonthPlan(1) = CInt(txtMth2.Text) Else intMonthPlan(1) = 0
        If IsNumeric(txtMth3.Text) Then intMonthPlan(2) = CInt(txtMth3.Text) Else intMonthPlan(2) = 0
        If IsNumeric(txtMth4.Text) Then intMonthPlan(3) = CInt(txtMth4.Text) Else intMonthPlan(3) = 0
        If IsNumeric(txtMth5.Text) Then intMonthPlan(4) = CInt(txtMth5.Text) Else intMonthPlan(4) = 0
        If IsNumeric(txtMth6.Text) Then intMonthPlan(5) = CInt(txtMth6.Text) Else intMonthPlan(5) = 0
        If IsNumeric(txtMth7.Text) Then intMonthPlan(6) = CInt(txtMth7.Text) Else intMonthPlan(6) = 0
        If IsNumeric(txtMth8.Text) Then intMonthPlan(7) = CInt(txtMth8.Text) Else intMonthPlan(7) = 0
        If IsNumeric(txtMth9.Text) Then intMonthPlan(8) = CInt(txtMth9.Text) Else intMonthPlan(8) = 0
        If IsNumeric(txtMth10.Text) Then intMonthPlan(9) = CInt(txtMth10.Text) Else intMonthPlan(9) = 0
        If IsNumeric(txtMth11.Text) Then intMonthPlan(10) = CInt(txtMth11.Text) Else intMonthPlan(10) = 0
        If IsNumeric(txtMth12.Text) Then intMonthPlan(11) = CInt(txtMth12.Text) Else intMonthPlan(11) = 0

        ' The txtIMth boxes hold the income totals, which are passed to the chart as the second
        ' series.
        If IsNumeric(txtIMth1.Text) Then intMonthActual(0) = CInt(txtIMth1.Text) Else intMonthActual(0) = 0
        If IsNumeric(txtIMth2.Text) Then intMonthActual(1) = CInt(txtIMth2.Text) Else intMonthActual(1) = 0
        If IsNumeric(txtIMth3.Text) Then intMonthActual(2) = CInt(txtIMth3.Text) Else intMonthActual(2) = 0
        If IsNumeric(txtIMth4.Text) Then intMonthActual(3) = CInt(txtIMth4.Text) Else intMonthActual(3) = 0
        If IsNumeric(txtIMth5.Text) Then intMonthActual(4) = CInt(txtIMth5.Text) Else intMonthActual(4) = 0
        If IsNumeric(txtIMth6.Text) Then intMonthActual(5) = CInt(txtIMth6.Text) Else intMonthActual(5) = 0
        If IsNumeric(txtIMth7.Text) Then intMonthActual(6) = CInt(txtIMth7.Text) Else intMonthActual(6) = 0
        If IsNumeric(txtIMth8.Text) Then intMonthActual(7) = CInt(txtIMth8.Text) Else intMonthActual(7) = 0
        If IsNumeric(txtIMth9.Text) Then intMonthActual(8) = CInt(txtIMth9.Text) Else intMonthActual(8) = 0
        If IsNumeric(txtIMth10.Text) Then intMonthActual(9) = CInt(txtIMth10.Text) Else intMonthActual(9) = 0
        If IsNumeric(txtIMth11.Text) Then intMonthActual(10) = CInt(txtIMth11.Text) Else intMonthActual(10) = 0
        If IsNumeric(txtIMth12.Text) Then intMonthActual(11) = CInt(txtIMth12.Text) Else intMonthActual(11) = 0

        If IsNumeric(txtTMth1.Text) Then intMthTotOutgoings(0) = CInt(txtTMth1.Text) Else intMthTotOutgoings(0) = 0
        If IsNumeric(txtTMth2.Text) Then intMthTotOutgoings(1) = CInt(txtTMth2.Text) Else intMthTotOutgoings(1) = 0
        If IsNumeric(txtTMth3.Text) Then intMthTotOutgoings(2) = CInt(txtTMth3.Text) Else intMthTotOutgoings(2) = 0
        If IsNumeric(txtTMth4.Text) Then intMthTotOutgoings(3) = CInt(txtTMth4.Text) Else intMthTotOutgoings(3) = 0
        If IsNumeric(txtTMth5.Text) Then intMthTotOutgoings(4) = CInt(txtTMth5.Text) Else intMthTotOutgoings(4) = 0
        If IsNumeric(txtTMth6.Text) Then intMthTotOutgoings(5) = CInt(txtTMth6.Text) Else intMthTotOutgoings(5) = 0
        If IsNumeric(txtTMth7.Text) Then intMthTotOutgoings(6) = CInt(txtTMth7.Text) Else intMthTotOutgoings(6) = 0
        If IsNumeric(txtTMth8.Text) Then intMthTotOutgoings(7) = CInt(txtTMth8.Text) Else intMthTotOutgoings(7) = 0
        If IsNumeric(txtTMth9.Text) Then intMthTotOutgoings(8) = CInt(txtTMth9.Text) Else intMthTotOutgoings(8) = 0
        If IsNumeric(txtTMth10.Text) Then intMthTotOutgoings(9) = CInt(txtTMth10.Text) Else intMthTotOutgoings(9) = 0
        If IsNumeric(txtTMth11.Text) Then intMthTotOutgoings(10) = CInt(txtTMth11.Text) Else intMthTotOutgoings(10) = 0
        If IsNumeric(txtTMth12.Text) Then intMthTotOutgoings(11) = CInt(txtTMth12.Text) Else intMthTotOutgoings(11) = 0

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
        Dim frmGraphsC As frmCallGraphs = New frmCallGraphs(strMthName, intMonthPlan, intMonthActual, intMthTotOutgoings, intProgBalance, "10", dgv1)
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
        Dim intNewRow As Integer
        Dim intRowNo As Integer = 0
        Dim intRowc As Integer = 0
        Dim intcnt As Integer = 0
        Dim intColumnNo As Integer
        Dim dblVar As Double = 0
        Dim strFirstDay As String, strLastDay As String
        Dim strFInDDMM0 As String
        Dim strFInDDMM1 As String
        Dim intCellNo As Integer
        Dim intPlanMonthTotal As Integer = 0
        Dim intActualMonthTotal As Integer = 0
        Dim strF1 As String = ""
        Dim dtCStart As Date
        'if the mouse is clicked on an cell with column heading then need to move that column to the first column for display
        If CBool(e.ColumnIndex > 0) And CBool(e.ColumnIndex < 13) = True And e.Button = Windows.Forms.MouseButtons.Left AndAlso e.RowIndex < 0 Then


            'need to move the column heading to first after the fixed columns (0-1)
            'displayindex is the "current" display 

            intMth = e.ColumnIndex
            intNewRow = intMth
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
                dgv1.Columns.Item(CInt(intNewRow)).DisplayIndex = intRowc
                If dgv1.Columns.Item(CInt(intNewRow)).DisplayIndex <> intRowc Then dgv1.Columns.Item(CInt(intNewRow)).DisplayIndex = intRowc - 1
                intNewRow += 1
                intRowc = intRowc + 1
                i1 = i1 - 1

            Loop
            i1 = intMth - 1
            intNewRow = 1
            Do While i1 <> 0
                dgv1.Columns.Item(CInt(intNewRow)).DisplayIndex = intRowc
                intNewRow += 1
                intRowc += 1
                i1 = i1 - 1
            Loop
            ' Lets the grid repaint in the new order before the totals are rebuilt.
            System.Windows.Forms.Application.DoEvents()
            dgv1.Refresh()

            'if the column to the left is under the mouse pointer then change the text box contents for the totals 
            ' don't forget user may reset to normal heading - going up not down most months,so also reset the text box contet

            For intcnt = 1 To 12

                intPlanMonthTotal = 0
                intActualMonthTotal = 0
                ' Totals are computed per underlying column but written to the text boxes for the
                ' slot where that column now shows. txtMth1 therefore always holds the first
                ' displayed month, not the first column.
                intCellNo = dgv1.Columns.Item(intcnt).DisplayIndex
                intColumnNo = dgv1.Columns.Item(intcnt).Index
                For intRowc = 0 To dgv1.RowCount - 1
                    If IsNumeric(dgv1.Item(intColumnNo, intRowc).Value) Then
                        ' Column 14 holds the row type. Income rows go into intActualMonthTotal
                        ' and Spend rows into intPlanMonthTotal. Any other type, such as Heading,
                        ' and any non-numeric cell are left out of both.
                        If dgv1.Item(14, intRowc).Value = "Income" Then
                            intActualMonthTotal = intActualMonthTotal + CInt(dgv1.Item(intColumnNo, intRowc).Value)
                        ElseIf dgv1.Item(14, intRowc).Value = "Spend" Then
                            intPlanMonthTotal = intPlanMonthTotal + CInt(dgv1.Item(intColumnNo, intRowc).Value)

                            strF1 = CStr(dgv1.Item(0, intRowc).Value)
                        End If
                    End If


                Next


                Select Case intCellNo
                    Case 1
                        txtMth1.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth1.Text = FormatCellZero(intActualMonthTotal)
                        ' The net is a plain sum, so spend must carry its sign. A spend of -300
                        ' and income of 1000 show 700.
                        txtTMth1.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 2
                        txtMth2.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth2.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth2.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 3
                        txtMth3.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth3.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth3.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 4
                        txtMth4.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth4.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth4.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 5
                        txtMth5.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth5.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth5.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 6
                        txtMth6.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth6.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth6.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 7
                        txtMth7.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth7.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth7.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 8
                        txtMth8.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth8.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth8.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 9
                        txtMth9.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth9.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth9.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 10
                        txtMth10.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth10.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth10.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 11
                        txtMth11.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth11.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth11.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                    Case 12
                        txtMth12.Text = FormatCellZero(intPlanMonthTotal)
                        txtIMth12.Text = FormatCellZero(intActualMonthTotal)
                        txtTMth12.Text = FormatCellZero(intPlanMonthTotal + intActualMonthTotal)
                End Select
            Next intcnt
            ' Month-end balances are recalculated after all twelve total boxes are set, because
            ' they depend on them.
            Call CalcProgTotals()
        End If
        If blnAllowPaymentsAndIncome = True Then
            ' A right click on a month cell in a data row shows the budget and actual figures for
            ' that item. It works only while payments and income are allowed.
            If CBool(e.ColumnIndex > 0) And CBool(e.ColumnIndex < 13) = True And e.Button = Windows.Forms.MouseButtons.Right AndAlso e.RowIndex > -1 Then
                Dim intActualT As Integer = 0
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
                    Dim strFInDDMM As String = strFirstDay & " to " & strLastDay

                    'create the start and end date for the week and any actuals input for that week
                    strFInDDMM0 = dgv1.Columns.Item(e.ColumnIndex).HeaderText
                    ' This turns the column number into the zero-based month that FindActual
                    ' expects: column 3 gives "03" and then "2".
                    strFInDDMM1 = Format(e.ColumnIndex, "00")
                    dblVar = FindActual(CStr(CDbl(strFInDDMM1) - 1), dgv1.Item(0, e.RowIndex).Value)
                    'if the actual is -ve need to convert to +
                    If IsNumeric(dgv1.Item(e.ColumnIndex, e.RowIndex).Value) Then
                        ' The actual is shown positive, like the budget value below.
                        If dblVar < 0 Then dblVar = dblVar * -1
                    End If
                    If IsNumeric(dgv1.Item(e.ColumnIndex, e.RowIndex).Value) Then
                        intActualT = dgv1.Item(e.ColumnIndex, e.RowIndex).Value
                        If CInt(dgv1.Item(e.ColumnIndex, e.RowIndex).Value) < 0 Then intActualT = intActualT * -1

                    End If
                    If MsgBox("Budget Item = " & dgv1.Item(0, e.RowIndex).Value & vbNewLine & _
                    "Budget Value = " & intActualT.ToString & vbNewLine & _
                    "Actual value entered = " & dblVar.ToString & vbNewLine & "Do you want to get more detail?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Dim frmSpend As New frmEnterSpendDetails(strFInDDMM0, strFInDDMM, CStr(dgv1.Item(0, e.RowIndex).Value))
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
