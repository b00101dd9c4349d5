' Builds one row of the monthly budget grid from the record already split into the shared strArr,
' and spreads the item's amount over twelve month slots according to its frequency. AddNewRow
' calls one of FormatDaily, FormatWeekly, FormatMonthly or FormatYearly. That formatter fills the
' shared intMthVal and intTotal, which AddNewRow then reads back into cells. Each time a formatter
' books an amount it calls Totals, which goes through CalcMonthTotals into the per-month spend,
' income and total boxes. CalcMonthTotals then recomputes the running balances in CalcProgTotals.
' strArr must hold the record before AddNewRow runs, and blnFinish is shared across the
' formatters' loops.
Imports System.Drawing.Drawing2D
Imports Microsoft
Partial Public Class frmMonthly
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the record from strArr rather than from passRecord. Field 1 is the label, 2 the type,
    ''' 3 the amount, 4 the frequency, 5 the repeat, 6 a daily count, 7 and 8 the one-based start
    ''' and end months, and 9 a colon list of per-month values. The row ends with the type and field
    ''' 0, so both row kinds need sixteen grid columns.
    ''' </summary>
    Private Sub AddNewRow(ByVal passRecord As String)
        Dim newRow As New DataGridViewRow()
        Dim newCell As DataGridViewCell
        Dim formattedValue As String
        Dim intCount As Integer = 0

        If strArr(2) = "Heading" Then
            'set up head record
            newCell = New DataGridViewTextBoxCell()
            newCell.Value = strArr(1)
            newCell.Style.Font = hdgFont
            ' A colour of zero is treated as no colour. FromArgb takes the stored integer as a
            ' packed 32-bit ARGB value.
            If Not IsDBNull(glbHeadingColor) Then
                If glbHeadingColor <> 0 Then
                    Dim clor As Color = System.Drawing.Color.FromArgb(glbHeadingColor)
                    newCell.Style.BackColor = clor
                End If
            End If
            newRow.Cells.Add(newCell)

            ' The thirteen empty cells below pad a heading to fourteen cells, matching a data
            ' row's label, twelve months and total. This keeps the type and key cells in the same
            ' columns for both kinds of row.
            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

            newCell = New DataGridViewTextBoxCell()
            newCell.Value = ""
            newRow.Cells.Add(newCell)

        Else
            newCell = New DataGridViewTextBoxCell()
            newCell.Value = strArr(1)
            newRow.Cells.Add(newCell)

            ' The chosen formatter resets and fills intMthVal and intTotal, which the loop below
            ' reads. A frequency outside these four calls none of them.
            Select Case strArr(4)
                Case "Daily"
                    FormatDaily()
                Case "Weekly"
                    FormatWeekly()
                Case "Monthly"
                    FormatMonthly()
                Case "Yearly"
                    FormatYearly()
            End Select

            intCount = 0
            ' Month slots 0 to 11 become the twelve month columns in order, each passed through
            ' FormatCellZero so hidden zeroes show as blanks.
            For intCount = 0 To 11
                newCell = New DataGridViewTextBoxCell()
                formattedValue = FormatCellZero(intMthVal(intCount))
                newCell.Value = formattedValue
                'Set background color for actual months
                If blnAllowPaymentsAndIncome Then
                    ' FindActual is given the zero-based month index as text together with the
                    ' item label, and any nonzero result marks that month's cell.
                    If FindActual(CStr(intCount), strArr(1)) <> 0 Then
                        newCell.Style.BackColor = clrActualBackground
                    End If
                End If
                newRow.Cells.Add(newCell)
            Next
            newCell = New DataGridViewTextBoxCell()
            formattedValue = FormatCellZero(intTotal)
            newCell.Value = formattedValue
            newRow.Cells.Add(newCell)
        End If

        newCell = New DataGridViewTextBoxCell()
        newCell.Value = strArr(2)
        newRow.Cells.Add(newCell)
        newCell = New DataGridViewTextBoxCell()
        newCell.Value = strArr(0)
        newRow.Cells.Add(newCell)
        'Set Colour of Income row
        If strArr(2) = "Income" Then
            If Not IsDBNull(glbIncomeColor) Then
                If glbIncomeColor <> 0 Then
                    Dim clor As Color = System.Drawing.Color.FromArgb(glbIncomeColor)
                    ' When actuals are shown, only the label cell takes the income colour, so
                    ' month cells keep any actual-background colour set above. Otherwise the whole
                    ' row's default style is coloured.
                    If blnAllowPaymentsAndIncome Then
                        newRow.Cells(0).Style.BackColor = clor
                    Else
                        newRow.DefaultCellStyle.BackColor = clor
                    End If
                End If
            End If
        End If
        dgv1.Rows.Add(newRow)

    End Sub

    ''' <summary>
    ''' Turns an amount into cell text using the zero and comma switches. The two forms ending in #
    ''' give an empty string for zero, so a hidden zero shows as a blank cell. Callers that parse
    ''' these texts back must treat an empty box as zero.
    ''' </summary>
    Public Function FormatCellZero(ByVal passField As Integer) As String
        Dim formattedValue As String = ""

        If blnShowZeroes = True Then
            If blnShowCommas = True Then
                formattedValue = Format(passField, "##,###,##0")
            Else
                formattedValue = Format(passField, "G")
            End If
        Else
            ' For example, 1234567 with commas gives "1,234,567", and 0 gives "" in both branches
            ' here.
            If blnShowCommas = True Then
                formattedValue = Format(passField, "##,###,###")
            Else
                formattedValue = Format(passField, "########")
            End If

        End If
        FormatCellZero = formattedValue

    End Function

    ''' <summary>
    ''' Books a daily item one of two ways. A zero day period spreads a per-week amount by each
    ''' month's week count. A nonzero period counts single occurrences every strArr(5) days through
    ''' the cumulative day table strProgDays.
    ''' </summary>
    Private Sub FormatDaily()
        Dim intCount As Integer = 0
        Dim intAmount As Integer = 0
        Dim dblWeeks As Double = 0
        Dim intStart As Integer = 0
        Dim intEnd As Integer = 0
        Dim intPeriod As Integer = 0
        Dim intNoDays As Integer = 0

        Try
            For intCount = 0 To 11
                intMthVal(intCount) = 0
            Next
            ' A non-numeric amount throws here, and the catch shows "Daily Error" with the month
            ' slots already cleared.
            intAmount = strArr(3)

            ' Income and Spend get opposite signs, and blnIncomeNegative chooses which one is
            ' negative. Other types keep the sign as entered.
            If strArr(2) = "Income" And blnIncomeNegative = True Then
                intAmount = intAmount * -1
            ElseIf strArr(2) = "Spend" And blnIncomeNegative = False Then
                intAmount = intAmount * -1

            End If

            If Len(strArr(6)) = 0 Then
                dblWeeks = 0
            Else
                dblWeeks = strArr(6) / 7 '- number of daily instances per month
            End If

            ' The one-based start and end months become zero-based slot indexes. The start is
            ' clamped to at least 0, and the end to no earlier than the start.
            intStart = CInt(strArr(7)) - 1
            If intStart < 0 Then
                intStart = 0
            End If
            intEnd = CInt(strArr(8)) - 1
            If intEnd < intStart Then
                intEnd = intStart
            End If
            intPeriod = 0
            intPeriod = strArr(5) 'number of days between instance 

            intTotal = 0
            ' With no period and no daily count, nothing is booked and the row total stays 0.
            If intPeriod = 0 Then
                If dblWeeks <> 0 Then
                    intTotal = 0
                    ' Each product is stored into an Integer slot, so a fractional result is
                    ' rounded to a whole number.
                    For intCount = intStart To intEnd
                        ' This works out to weeks in the month times strArr(6) times the amount.
                        ' For example, 4.3 weeks with strArr(6) = 5 and 10 per day gives 215.
                        intMthVal(intCount) = strWeeksInMonths(intCount) * dblWeeks * 7 * intAmount
                        intTotal = intTotal + intMthVal(intCount)
                        Totals(strArr(2), intCount, intMthVal(intCount))
                    Next
                End If
            Else
                blnFinish = False
                intCount = intStart
                intNoDays = 0
                ' Counting starts from the day value at the start month, and the first occurrence
                ' is one period later. If strProgDays held 0, 31, 59 and the period were 14, days
                ' 14 and 28 would land in slot 0, 42 and 56 in slot 1, and 70 in slot 2.
                intNoDays = strProgDays(intCount)
                Do Until blnFinish = True
                    If intCount > intEnd + 1 Then
                        blnFinish = True
                        Exit Do
                    End If

                    intNoDays = intNoDays + intPeriod

                    ' Reads strProgDays(intEnd + 1), so the table needs an entry one past the last
                    ' month used. That entry serves as the closing day of the range.
                    If intNoDays > CInt(strProgDays(intEnd + 1)) Then
                        blnFinish = True
                        Exit Do
                    End If
                    ' Moves forward past every month whose closing day the occurrence has passed.
                    ' A long period can skip months that then get nothing.
                    Do While intNoDays > CInt(strProgDays(intCount + 1))
                        intCount = intCount + 1
                    Loop
                    If intCount > intEnd Then
                        blnFinish = True
                        Exit Do
                    End If
                    intMthVal(intCount) += intAmount
                    intTotal = intTotal + intAmount
                    Totals(strArr(2), intCount, intAmount)
                Loop
            End If
        Catch ex As Exception
            MsgBox("Daily Error")
        End Try

    End Sub

    ''' <summary>
    ''' Books a weekly item. A repeat of 1 scales the amount by each month's week count. Any other
    ''' repeat counts single occurrences every strArr(5) weeks through the cumulative week table
    ''' dblProgWeeks.
    ''' </summary>
    Private Sub FormatWeekly()
        Dim intCount As Integer = 0
        ' The amount is held as Object, so the arithmetic and additions on it below are late
        ' bound.
        Dim intAmt As Object
        Dim intNoWeeks As Integer = 0
        Dim intStart As Integer = 0
        Dim intEnd As Integer = 0

        Try
            intCount = 0
            intAmt = CInt(strArr(3))
            If strArr(2) = "Income" And blnIncomeNegative = True Then
                intAmt = intAmt * -1
            ElseIf strArr(2) = "Spend" And blnIncomeNegative = False Then
                intAmt = intAmt * -1
            End If

            ' Thirteen slots are cleared here, so intMthVal must have at least 13 entries.
            For intCount = 0 To 12
                intMthVal(intCount) = 0
            Next

            intStart = CInt(strArr(7)) - 1
            If intStart < 0 Then
                intStart = 0
            End If
            intEnd = CInt(strArr(8)) - 1
            If intEnd < intStart Then
                intEnd = intStart
            End If
            intTotal = 0
            intNoWeeks = 0
            intNoWeeks = strArr(5)

            If intNoWeeks = 1 Then
                'Every week
                If intNoWeeks + intStart > intEnd Then
                    intNoWeeks = intEnd - intStart
                End If

                For intCount = intStart To intEnd
                    ' With 4.3 weeks in a month and an amount of 100, that month gets 430.
                    intMthVal(intCount) = CDbl(strWeeksInMonths(intCount)) * intAmt
                    intTotal = intTotal + intMthVal(intCount)
                    Totals(strArr(2), intCount, intMthVal(intCount))
                Next
            Else
                blnFinish = False
                intCount = intStart
                Dim intWeek As Integer = 0
                ' The week counter is an Integer, so the fractional week value of the start month
                ' is rounded when stored.
                intWeek = dblProgWeeks(intStart) + 1
                Dim dblPrevious As Double = 0
                Dim dblNext As Double = 0
                Dim dblFirst As Double = 0
                dblPrevious = dblProgWeeks(intStart)
                dblNext = dblProgWeeks(intEnd + 1)
                dblFirst = dblProgWeeks(intStart)
                ' The first occurrence is booked in the start month before any stepping. If
                ' dblProgWeeks(0) were 0 and (1) were 4.4, a repeat of 2 would put weeks 1 and 3
                ' in slot 0 and week 5 in slot 1.
                intMthVal(intCount) = intAmt
                intTotal = intTotal + intAmt
                Totals(strArr(2), intCount, intMthVal(intCount))
                ' blnFinish is never set inside this loop, so the loop ends only through the Exit
                ' While once the month passes intEnd. A repeat below 1 would never move on, so such
                ' an item is booked in its start month only.
                While blnFinish = False And intNoWeeks > 0
                    intWeek = intWeek + CInt(strArr(5))
                    ' Reads dblProgWeeks(intCount + 1) before the end check, so the table needs an
                    ' entry one past the end month.
                    Do While intWeek > dblProgWeeks(intCount + 1)

                        intCount = intCount + 1

                        If intCount > intEnd Then
                            Exit While
                        End If

                    Loop
                    intMthVal(intCount) += intAmt
                    intTotal += intAmt
                    Totals(strArr(2), intCount, intAmt)
                End While
            End If
        Catch ex As Exception
            MsgBox("Weekly Error")
        End Try

    End Sub

    ''' <summary>
    ''' Books a monthly item. An empty amount takes all twelve values from the colon list in
    ''' strArr(9). Otherwise listed values are booked first, and the amount then repeats every
    ''' strArr(5) months between the start and end months wherever the list is empty.
    ''' </summary>
    Private Sub FormatMonthly()
        Dim intCount As Integer = 0
        Dim strMonthly() As String
        Dim intPerc As Integer = 0
        Dim intAmt As Integer = 0
        Dim intStart As Integer = 0
        Dim intEnd As Integer = 0
        Dim intNoMths As Integer = 0


        Try
            intCount = 0
            ' A non-numeric amount leaves intAmt at 0 instead of throwing.
            If IsNumeric(strArr(3)) Then
                intAmt = strArr(3)
            End If
            If strArr(2) = "Income" And blnIncomeNegative = True Then
                intAmt = intAmt * -1
            ElseIf strArr(2) = "Spend" And blnIncomeNegative = False Then
                intAmt = intAmt * -1
            End If
            For intCount = 0 To 12
                intMthVal(intCount) = 0

            Next

            intStart = CInt(strArr(7)) - 1
            If intStart < 0 Then
                intStart = 0
            End If
            intEnd = CInt(strArr(8)) - 1
            If intEnd < intStart Then
                intEnd = intStart
            End If
            intNoMths = 0
            intNoMths = strArr(5)

            ' Keeps the repeat from reaching past slot 11 from the start. For example, start slot
            ' 8 with a repeat of 6 becomes a repeat of 4.
            If intNoMths + intStart > 12 Then
                intNoMths = 12 - intStart
            End If

            intTotal = 0
            intPerc = 0
            'Calculate monthly percentages
            If Len(strArr(3)) = 0 Then
                ' This branch ignores the start and end months and books all twelve listed values.
                ' The list must split into at least twelve parts, or the index fails and "Monthly
                ' error" is shown.
                strMonthly = Split(strArr(9), ":")
                For intCount = 0 To 11
                    If Len(strMonthly(intCount)) = 0 Then
                        intPerc = 0
                    Else
                        intPerc = CInt(strMonthly(intCount))
                    End If
                    If strArr(2) = "Income" And blnIncomeNegative = True Then
                        intPerc = intPerc * -1
                    ElseIf strArr(2) = "Spend" And blnIncomeNegative = False Then
                        intPerc = intPerc * -1
                    End If

                    intMthVal(intCount) = intPerc

                    intTotal = intTotal + intPerc
                    Totals(strArr(2), intCount, intMthVal(intCount))
                Next
            Else
                ' Listed values are booked in any month that has one, even outside the start to
                ' end range.
                strMonthly = Split(strArr(9), ":")
                blnFinish = False
                intCount = intStart
                For intPerc = 0 To 11
                    If Len(strMonthly(intPerc)) > 0 Then
                        ' In this branch, any type other than Income follows the Spend sign rule.
                        If strArr(2) = "Income" Then
                            If blnIncomeNegative = True Then
                                intMthVal(intPerc) = CInt(strMonthly(intPerc)) * -1
                            Else
                                intMthVal(intPerc) = CInt(strMonthly(intPerc))
                            End If
                        Else
                            If blnIncomeNegative = False Then
                                intMthVal(intPerc) = CInt(strMonthly(intPerc)) * -1
                            Else
                                intMthVal(intPerc) = CInt(strMonthly(intPerc))
                            End If
                        End If
                        intTotal = intTotal + intMthVal(intPerc)
                        Totals(strArr(2), intPerc, intMthVal(intPerc))
                    End If
                Next
                ' A repeat of 0 books only the listed values.
                If intNoMths = 0 Then
                    intCount = intCount + 1

                Else
                    ' Starting one step before the start month makes the first step land on it.
                    ' With start slot 1, end 10 and a repeat of 3, slots 1, 4, 7 and 10 are
                    ' booked.
                    intPerc = intStart - intNoMths
                    Do While intPerc < intEnd
                        intPerc = intPerc + intNoMths
                        If intPerc > intEnd Then
                            Exit Do
                        End If
                        ' A month that already has a listed value keeps it, and the repeating
                        ' amount is not added on top.
                        If Len(strMonthly(intPerc)) = 0 Then
                            intTotal = intTotal + intAmt
                            intMthVal(intPerc) = intAmt
                            Totals(strArr(2), intPerc, intAmt)
                        End If
                    Loop
                End If
            End If
        Catch ex As Exception
            MsgBox("Monthly error")
        End Try

    End Sub

    ''' <summary>
    ''' Books the whole yearly amount in the start month only. The end month is not read, so the row
    ''' total equals that one amount.
    ''' </summary>
    Private Sub FormatYearly()
        Dim intCount As Integer = 0
        Dim intStart As Integer = 0
        Dim intAmount As Integer = 0

        Try
            intAmount = strArr(3)
            ' Any type other than Income takes the Spend sign rule here.
            If strArr(2) = "Income" Then
                If blnIncomeNegative = True Then
                    intAmount = intAmount * -1
                End If
            Else
                If blnIncomeNegative = False Then
                    intAmount = intAmount * -1
                End If
            End If
            For intCount = 0 To 12
                intMthVal(intCount) = 0
            Next
            intStart = CInt(strArr(7)) - 1
            If intStart < 0 Then
                intStart = 0
            End If
            intTotal = 0
            intMthVal(intStart) = intAmount
            intTotal = intMthVal(intStart)
            Totals(strArr(2), intStart, intAmount)

        Catch ex As Exception
            MsgBox("Yearly Error")
        End Try
    End Sub

    ''' <summary>
    ''' Routes one booked amount to the three text boxes of its zero-based month. Spend amounts are
    ''' added to glbBSMthVal, and every other type is added to glbBIMthVal.
    ''' </summary>
    Private Sub Totals(ByVal passType As String, ByVal PassMth As Integer, ByVal passValue As Integer)
        Try
            ' Month index 0 is the first month's boxes and 11 the twelfth. Each case passes the
            ' spend box, the income box and the net total box in that order.
            Select Case PassMth
                Case 0
                    CalcMonthTotals(passType, passValue, txtMth1, txtIMth1, txtTMth1)
                Case 1
                    CalcMonthTotals(passType, passValue, txtMth2, txtIMth2, txtTMth2)
                Case 2
                    CalcMonthTotals(passType, passValue, txtMth3, txtIMth3, txtTMth3)
                Case 3
                    CalcMonthTotals(passType, passValue, txtMth4, txtIMth4, txtTMth4)
                Case 4
                    CalcMonthTotals(passType, passValue, txtMth5, txtIMth5, txtTMth5)
                Case 5
                    CalcMonthTotals(passType, passValue, txtMth6, txtIMth6, txtTMth6)
                Case 6
                    CalcMonthTotals(passType, passValue, txtMth7, txtIMth7, txtTMth7)
                Case 7
                    CalcMonthTotals(passType, passValue, txtMth8, txtIMth8, txtTMth8)
                Case 8
                    CalcMonthTotals(passType, passValue, txtMth9, txtIMth9, txtTMth9)
                Case 9
                    CalcMonthTotals(passType, passValue, txtMth10, txtIMth10, txtTMth10)
                Case 10
                    CalcMonthTotals(passType, passValue, txtMth11, txtIMth11, txtTMth11)
                Case 11
                    CalcMonthTotals(passType, passValue, txtMth12, txtIMth12, txtTMth12)
                Case Else
                    MsgBox("Month is incorrect value. Value = " & PassMth.ToString)
            End Select

            If passType = "Spend" Then
                glbBSMthVal(PassMth) += passValue
            Else
                glbBIMthVal(PassMth) += passValue
            End If
        Catch ex As Exception
            MsgBox("Totals Error")
        End Try
    End Sub

    ''' <summary>
    ''' Adds one signed amount to the month's spend or income box and to the matching yearly box. It
    ''' also adds the amount to the month's net total and the overall total, then recomputes the
    ''' running balances. Because this runs for every booking, a daily item with many occurrences
    ''' updates the boxes many times.
    ''' </summary>
    Private Sub CalcMonthTotals(ByVal passType As String, ByVal passValue As Integer, ByRef passExpVal As TextBox, ByRef passIncVal As TextBox, ByRef passTotVal As TextBox)
        Dim intValue As Integer = 0
        Try
            intValue = passValue
            If passType = "Spend" Then
                ' An empty box counts as zero, because FormatCellZero writes "" for zero when
                ' zeroes are hidden. Parsing "" with CInt would throw.
                If Len(passExpVal.Text) = 0 Then
                    passExpVal.Text = FormatCellZero(intValue)
                Else
                    passExpVal.Text = FormatCellZero(CInt(passExpVal.Text) + intValue)
                End If

                ' The yearly box is set to "0" first so that CInt has something to parse.
                If Len(txtAnnualBudget.Text) = 0 Then
                    txtAnnualBudget.Text = "0"
                End If
                txtAnnualBudget.Text = FormatCellZero(CInt(txtAnnualBudget.Text) + intValue)
            Else
                If Len(passIncVal.Text) = 0 Then
                    passIncVal.Text = FormatCellZero(intValue)
                Else
                    passIncVal.Text = FormatCellZero(CInt(passIncVal.Text) + intValue)
                End If

                If Len(txtIncomeBudget.Text) = 0 Then
                    txtIncomeBudget.Text = "0"
                End If
                txtIncomeBudget.Text = FormatCellZero(CInt(txtIncomeBudget.Text) + intValue)
            End If

            ' The month's net total gets every amount whatever its type, so with income positive,
            ' spend reduces it.
            If Len(passTotVal.Text) = 0 Then
                passTotVal.Text = FormatCellZero(intValue)
            Else
                passTotVal.Text = FormatCellZero(CInt(passTotVal.Text) + intValue)
            End If

            If Len(txtMonthlyTotal.Text) = 0 Then
                txtMonthlyTotal.Text = "0"
            End If
            txtMonthlyTotal.Text = FormatCellZero(CInt(txtMonthlyTotal.Text) + intValue)

            ' Every booking triggers a full recomputation of all twelve running balances.
            CalcProgTotals()
        Catch ex As Exception
            MsgBox("CalcMonthTotals - Error = " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the running balance month by month. The first month is the start balance plus that
    ''' month's net total, and each later month is the previous balance plus its own net total. Any
    ''' box that CInt cannot parse ends the chain and shows the error message.
    ''' </summary>
    Private Sub CalcProgTotals()
        Try
            ClearTotals()
            ' For example, a start balance of 1000 with a first month total of -200 gives 800. A
            ' second month total of 50 then gives 850.
            txtPMth1.Text = FormatCellZero(CInt(txtStartBalance.Text) + CInt(txtTMth1.Text))
            ClearTotals()
            txtPMth2.Text = FormatCellZero(CInt(txtPMth1.Text) + CInt(txtTMth2.Text))
            ClearTotals()
            txtPMth3.Text = FormatCellZero(CInt(txtPMth2.Text) + CInt(txtTMth3.Text))
            ClearTotals()
            txtPMth4.Text = FormatCellZero(CInt(txtPMth3.Text) + CInt(txtTMth4.Text))

            ClearTotals()
            txtPMth5.Text = FormatCellZero(CInt(txtPMth4.Text) + CInt(txtTMth5.Text))
            ClearTotals()
            txtPMth6.Text = FormatCellZero(CInt(txtPMth5.Text) + CInt(txtTMth6.Text))

            ClearTotals()
            txtPMth7.Text = FormatCellZero(CInt(txtPMth6.Text) + CInt(txtTMth7.Text))

            ClearTotals()
            txtPMth8.Text = FormatCellZero(CInt(txtPMth7.Text) + CInt(txtTMth8.Text))
            ClearTotals()
            txtPMth9.Text = FormatCellZero(CInt(txtPMth8.Text) + CInt(txtTMth9.Text))

            ClearTotals()
            txtPMth10.Text = FormatCellZero(CInt(txtPMth9.Text) + CInt(txtTMth10.Text))

            ClearTotals()
            txtPMth11.Text = FormatCellZero(CInt(txtPMth10.Text) + CInt(txtTMth11.Text))

            ClearTotals()
            txtPMth12.Text = FormatCellZero(CInt(txtPMth11.Text) + CInt(txtTMth12.Text))

            SpaceTotals()
        Catch ex As Exception
            MsgBox("CalcProgTotals error = " & ex.Message)
        End Try
    End Sub

End Class
