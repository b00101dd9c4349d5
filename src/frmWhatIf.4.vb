Partial Public Class frmWhatIf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 0 takes a change value for any row type. Month columns take amounts for Spend and
    ''' Income rows only. Anything else is reverted to strOldCellValue.
    ''' </summary>
    Private Sub dgv1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv1.CellEndEdit

        'The checking of the value for both spend and income is done in the
        'spend and income leave events. This is meant to do it for value entered into a cell
        Dim intNewValue As Integer = 0
        Dim strCellType As String = ""
        Dim passRowIndex As Integer = 0
        Dim strNewValue As String = ""

        If e.ColumnIndex = 0 And e.RowIndex < dgv1.RowCount Then


            strCellType = dgv1(15, e.RowIndex).Value
            strNewValue = Trim(dgv1(0, e.RowIndex).Value)

            If strNewValue.Length > 0 Then

                'Check if is a whole value
                If Microsoft.VisualBasic.Right(strNewValue, 1) <> "%" Then
                    Try
                        ' Rejects anything CInt would round or reformat: "1.5" and "5.0" fail the
                        ' comparison, and text throws and is caught.
                        If strNewValue <> CStr(CInt(strNewValue)) Then
                            MsgBox("if not a percentage then must be a whole number ie no decimal places")
                            dgv1(e.ColumnIndex, e.RowIndex).Value = strOldCellValue
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MsgBox("if not a percentage then must be a whole number ie no decimal places")
                        dgv1(e.ColumnIndex, e.RowIndex).Value = strOldCellValue
                        Exit Sub
                    End Try
                    ' Stores the integer form of the accepted value.
                    strNewValue = CInt(strNewValue)
                    'Check is percentage value
                Else
                    ' Every % sign is removed before the numeric check, then a single one is put
                    ' back.
                    strNewValue = strNewValue.Replace("%", "")

                    'Check if string is numeric
                    Try
                        Dim dblCheck As Double = CDbl(strNewValue)
                    Catch ex As Exception
                        MsgBox("Must be numeric followed by a % character and may have decimal places")
                        dgv1(e.ColumnIndex, e.RowIndex).Value = strOldCellValue
                        Exit Sub
                    End Try

                    strNewValue = strNewValue & "%"

                End If

                Select Case strCellType
                    Case "Heading"

                        'Check through the spends and add % to all the speds for this heading
                        For passRowIndex = e.RowIndex + 1 To dgv1.RowCount - 1

                            ' All rows below the heading get the value, whatever their type, until
                            ' the next Heading row or the end of the grid.
                            If dgv1(15, passRowIndex).Value = "Heading" Then Exit For
                            dgv1(0, passRowIndex).Value = strNewValue
                            blnChangedFigures = True

                        Next

                    Case "Spend"

                        dgv1(0, e.RowIndex).Value = strNewValue
                        blnChangedFigures = True

                    Case "Income"

                        dgv1(0, e.RowIndex).Value = strNewValue
                        blnChangedFigures = True

                    Case Else

                End Select


            End If


        ElseIf e.ColumnIndex > 1 And e.ColumnIndex < 14 Then

            'Check if the value has changed in one of the month columns
            If e.RowIndex >= 0 And e.RowIndex <= dgv1.RowCount - 1 Then
                ' An edit that leaves the value unchanged does not touch colour or totals.
                If strOldCellValue <> dgv1(e.ColumnIndex, e.RowIndex).Value Then

                    strCellType = dgv1(15, e.RowIndex).Value
                    ' A typed value clears the unrounded Tag figure, so the next percentage change
                    ' starts from what was typed.
                    dgv1(e.ColumnIndex, e.RowIndex).Tag = ""

                    If strCellType = "Spend" Or strCellType = "Income" Then

                        'Check if value in cell is numeric
                        If IsNumeric(dgv1(e.ColumnIndex, e.RowIndex).Value) Or Len(dgv1(e.ColumnIndex, e.RowIndex).Value) = 0 Then
                        Else
                            'If not then need to inform user with message
                            MsgBox("Entered value must be numeric or blank")
                            dgv1(e.ColumnIndex, e.RowIndex).Value = strOldCellValue
                            Exit Sub
                        End If

                        If Len(dgv1(e.ColumnIndex, e.RowIndex).Value) = 0 Then
                            intNewValue = 0
                        Else
                            intNewValue = CInt(dgv1(e.ColumnIndex, e.RowIndex).Value)
                        End If

                        ' Signs follow blnIncomeNegative. When it is True, income is stored
                        ' negative and spend positive, otherwise the reverse. With it False, a
                        ' spend typed as 50 is stored as -50.
                        If strCellType = "Income" Then
                            If blnIncomeNegative = True Then
                                If intNewValue >= 0 Then intNewValue = intNewValue * -1
                            Else
                                If intNewValue < 0 Then intNewValue = intNewValue * -1
                            End If

                        Else
                            If blnIncomeNegative = True Then
                                If intNewValue < 0 Then intNewValue = intNewValue * -1
                            Else
                                If intNewValue >= 0 Then intNewValue = intNewValue * -1
                            End If
                        End If

                        strNewCellValue = intNewValue.ToString

                        'Set the changed cell's colour
                        dgv1.CurrentCell.Style.BackColor = Color.Yellow

                        ' A blank old value becomes "0" so CInt in the calls below does not throw.
                        If Len(Trim(strOldCellValue)) = 0 Then strOldCellValue = "0"
                        'Update the total across for this row
                        CalcCrossTotals(e.RowIndex, strOldCellValue, intNewValue)

                        'Update total for the column
                        Call Totals(dgv1(15, e.RowIndex).Value, dgv1.Columns(e.ColumnIndex).Index - 2, CInt(strNewCellValue) - CInt(strOldCellValue))

                        strOldCellValue = ""
                        strNewCellValue = ""

                        dgv1(e.ColumnIndex, e.RowIndex).Value = FormatCellZero(intNewValue)

                        blnChangedFigures = True

                    Else

                        'If not a spend or income then put original value back
                        dgv1(e.ColumnIndex, e.RowIndex).Value = strOldCellValue

                    End If

                End If
            End If

        Else

            'If it is a string value put back to the original value
            dgv1(e.ColumnIndex, e.RowIndex).Value = strOldCellValue

        End If


    End Sub

    Private Sub txtIncIncome_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIncIncome.TextChanged

    End Sub


    ''' <summary>
    ''' Keeps column 14 in step with a single month change without re-adding the whole row.
    ''' </summary>
    Private Sub CalcCrossTotals(ByVal passRowIndex As Integer, ByVal passOldValue As String, ByVal passNewValue As Integer)

        Dim intOldValue As Integer = 0
        Dim intNewValue As Integer = 0
        Dim intTotalValue As Integer = 0
        Dim strFormattedValue As String = ""

        'This needs to calculate the total for a row and put it into the cell
        'Find the value in Cell 14. Add passNewValue, subtract passOldValue Put total back in 14

        If Len(Trim(passOldValue)) = 0 Then
            intOldValue = 0
        Else
            intOldValue = CInt(passOldValue)
        End If

        intNewValue = passNewValue

        If IsNumeric(dgv1(14, passRowIndex).Value) Then
            intTotalValue = dgv1(14, passRowIndex).Value
        Else
            intTotalValue = 0
        End If

        ' The row total is updated by difference rather than re-added: total 1200, old 100, new
        ' 150 gives 1250. A non-numeric total counts as 0.
        intTotalValue = intTotalValue - intOldValue + intNewValue
        strFormattedValue = FormatCellZero(intTotalValue)
        dgv1(14, passRowIndex).Value = strFormattedValue

    End Sub

    Private Sub txtIncSpend_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIncSpend.Enter
        strIncOld = Trim(txtIncSpend.Text)
    End Sub

    Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click

        Dim intRemoveIndex As Integer = 0

        For intRemoveIndex = 0 To dgv1.RowCount - 1
            dgv1(0, intRemoveIndex).Value = ""
        Next

    End Sub

    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click

        Dim strTarget As String
        blnCalculate = True

        'Check if figures have changed. If not then can skip the options
        If blnChangedFigures = True Then

            'This allows the option to not use the changes
            strTarget = InputBox("This will recalculate future years based on the changes made on this worksheet" & Chr(13) & Chr(10) & _
            "Enter C to Continue" & Chr(13) & Chr(10) & _
            "Enter F to Forget these changes " & Chr(13) & Chr(10) & _
            "Enter R to Restart from the Base worksheet", "Worksheet Calculation options", "C")
            ' InputBox returns an empty string on Cancel, and an empty string equals Nothing here,
            ' so clearing the box and pressing OK is also treated as Cancel.
            If strTarget = Nothing Then
                MsgBox("Cancel clicked", MsgBoxStyle.Information)
                Exit Sub
            End If
            Select Case UCase(strTarget)
                Case Is = "C"
                    'Continue with calculation
                Case Is = "F"

                    'Return back to worksheet to before changes
                    CopyDGVToAnother(SingleYear(txtCurrentYear.Text), dgv1)


                    ' F puts back the grid and opening balance stored for the current year index.
                    txtStartBalance.Text = FormatCellZero(intProgBal(txtCurrentYear.Text))

                    Call ZeroAllTotals()
                    CalculateTotals(dgv1)
                    txtGoToYear.Text = "0"
                    blnChangedFigures = False
                    Exit Sub
                Case Is = "R"
                    ' R goes back to the base worksheet, its opening balance (when ticked) and year 0.
                    CopyDGVToAnother(OriginalDGV1, dgv1)


                    If chkOpBal.Checked = True Then
                        txtStartBalance.Text = FormatCellZeroString(passStartBalance)
                    Else
                        txtStartBalance.Text = ""
                    End If

                    Call ZeroAllTotals()
                    CalculateTotals(dgv1)
                    txtGoToYear.Text = "0"
                    txtCurrentYear.Text = "0"

                    blnChangedFigures = False
                    Exit Sub
                Case Else
                    MsgBox("Invalid entry to request")
                    Exit Sub
            End Select

        End If

        'Procedure to recalculate the entire dgv1 and then put values back onto dgv1
        Call RecalculateDGV1()

        'Procedure to add totals 
        Call ZeroAllTotals()
        CalculateTotals(dgv1)

        blnCalculate = False

    End Sub

    ''' <summary>
    ''' Applies each row's column 0 change to its twelve month cells, in place.
    ''' </summary>
    Private Sub RecalculateDGV1()

        'The dgv1 grid needs to be recalculated based on the new assumptions
        Dim intRowIndex As Integer = 0
        Dim intMonthIndex As Integer = 0
        Dim intCellOldValue As Integer = 0
        Dim strCopyOldValue As String = ""
        Dim strCellNewValue As String = ""
        Dim dblPercentageValue As Double = 0
        Dim dblPercentageChange As Double = 0
        Dim dblMoneyValue As Double = 0
        Dim dblCellNewValue As Double = 0
        Dim blnPercentage As Boolean = False


        '[) If cell is blank just ignore
        '[) If value is percentage then do on each cell
        '[) As the money level will be turned into a string will need to check for negatives and change as required


        For intRowIndex = 0 To dgv1.RowCount - 1

            blnPercentage = False

            If dgv1(15, intRowIndex).Value = "Heading" Then Continue For

            ' Column 0 is not cleared after use, so the same change is applied again at every
            ' recalculation, e.g. on each Next Year step.
            If Trim(dgv1(0, intRowIndex).Value) = "" Then
            Else

                'If spend or income. Sets % to the value in the row element
                strCellNewValue = Trim(dgv1(0, intRowIndex).Value)

                'Check it is a percentage
                If strCellNewValue.Contains("%") Then
                    'Create a value of the % as a double
                    blnPercentage = True
                    strCellNewValue = strCellNewValue.Replace("%", "")
                    If IsNumeric(strCellNewValue) Then
                        ' A percentage that is not numeric counts as 0, which leaves the month
                        ' amount unchanged.
                        dblPercentageChange = CDbl(strCellNewValue)
                    Else
                        dblPercentageChange = 0
                    End If
                Else

                    ' A fixed change must be a whole number. Its sign is then applied according to
                    ' the row type below.
                    dblMoneyValue = CInt(strCellNewValue)

                End If

                For intMonthIndex = 2 To 13

                    'If cell is a spend or income then get the value and calculate
                    Select Case dgv1(15, intRowIndex).Value

                        Case "Spend"

                            ' Blank and zero months are skipped, so a change never fills a month
                            ' that had no amount.
                            If Trim(dgv1(intMonthIndex, intRowIndex).Value).Length > 0 And Trim(dgv1(intMonthIndex, intRowIndex).Value) <> "0" Then

                                strCopyOldValue = Trim(dgv1(intMonthIndex, intRowIndex).Value)
                                intCellOldValue = CInt(Trim(dgv1(intMonthIndex, intRowIndex).Value))

                                If blnPercentage Then
                                    ' Tag holds the unrounded figure from the previous percentage
                                    ' step. When it is empty or not numeric, the shown whole value
                                    ' is used as the base instead.
                                    If Microsoft.VisualBasic.IsNumeric(dgv1(intMonthIndex, intRowIndex).Tag) Then
                                        dblPercentageValue = CDbl(dgv1(intMonthIndex, intRowIndex).Tag)
                                    Else
                                        dblPercentageValue = CDbl(Trim(dgv1(intMonthIndex, intRowIndex).Value))
                                    End If

                                    ' The unrounded result is kept in Tag with two decimals so the
                                    ' change compounds without rounding loss. 100 at 3% gives
                                    ' 103.00, next year 106.09, which shows as 106.
                                    dblPercentageValue = (dblPercentageChange / 100 * dblPercentageValue) + dblPercentageValue
                                    dgv1(intMonthIndex, intRowIndex).Tag = Format(dblPercentageValue, "0.00")
                                    dblCellNewValue = CInt(dblPercentageValue)

                                Else

                                    ' A fixed change also clears Tag, so a later percentage step
                                    ' starts from the new whole value.
                                    dgv1(intMonthIndex, intRowIndex).Tag = ""

                                    If blnIncomeNegative = True Then
                                        ' Spend is positive here: 40 with 10 gives 50. With a zero
                                        ' or negative change the result is held at 0 or above, so
                                        ' 40 with -50 gives 0.
                                        dblCellNewValue = dblMoneyValue

                                        If dblCellNewValue > 0 Then
                                            dblCellNewValue = intCellOldValue + dblCellNewValue
                                        Else
                                            dblCellNewValue = intCellOldValue + dblCellNewValue
                                            If dblCellNewValue < 0 Then dblCellNewValue = 0

                                        End If
                                    Else
                                        ' Spend is negative here, so a positive change makes it
                                        ' more negative: -40 with 10 gives -50. A result of zero
                                        ' or above becomes 0, so -40 with -50 gives 0.
                                        dblCellNewValue = dblMoneyValue

                                        If dblCellNewValue > 0 Then
                                            dblCellNewValue = intCellOldValue - dblCellNewValue
                                        Else
                                            dblCellNewValue = intCellOldValue - dblCellNewValue
                                            If dblCellNewValue >= 0 Then dblCellNewValue = 0

                                        End If

                                    End If

                                End If

                                dgv1(intMonthIndex, intRowIndex).Value = dblCellNewValue.ToString

                                'If the cell has been changed then recalculate the row totals
                                Call CalcCrossTotals(intRowIndex, strCopyOldValue, CInt(dgv1(intMonthIndex, intRowIndex).Value))

                            End If

                        Case "Income"

                            If Trim(dgv1(intMonthIndex, intRowIndex).Value).Length > 0 And Trim(dgv1(intMonthIndex, intRowIndex).Value) <> "0" Then

                                strCopyOldValue = Trim(dgv1(intMonthIndex, intRowIndex).Value)
                                intCellOldValue = CInt(Trim(dgv1(intMonthIndex, intRowIndex).Value))

                                If blnPercentage Then
                                    If Microsoft.VisualBasic.IsNumeric(dgv1(intMonthIndex, intRowIndex).Tag) Then
                                        dblPercentageValue = CDbl(dgv1(intMonthIndex, intRowIndex).Tag)
                                    Else
                                        dblPercentageValue = CDbl(Trim(dgv1(intMonthIndex, intRowIndex).Value))
                                    End If


                                    dblPercentageValue = (dblPercentageChange / 100 * dblPercentageValue) + dblPercentageValue
                                    dgv1(intMonthIndex, intRowIndex).Tag = Format(dblPercentageValue, "0.00")
                                    dblCellNewValue = CInt(dblPercentageValue)

                                Else

                                    'Subtract as the income passage is negative
                                    If blnIncomeNegative = True Then

                                        ' Income is negative here, so the change is subtracted:
                                        ' -100 with 20 gives -120. Any result above 0 becomes 0.
                                        dblCellNewValue = dblMoneyValue

                                        If dblCellNewValue > 0 Then
                                            dblCellNewValue = intCellOldValue - dblCellNewValue
                                            If dblCellNewValue > 0 Then dblCellNewValue = 0
                                        Else
                                            dblCellNewValue = intCellOldValue - dblCellNewValue
                                            If dblCellNewValue > 0 Then dblCellNewValue = 0

                                        End If

                                    Else

                                        ' Income is positive here: 100 with 20 gives 120. With
                                        ' -150 the result is held at 0.
                                        dblCellNewValue = dblMoneyValue

                                        'Ensures that a positive value is always at this point.

                                        If dblCellNewValue > 0 Then
                                            dblCellNewValue = intCellOldValue + dblCellNewValue
                                        Else
                                            dblCellNewValue = intCellOldValue + dblCellNewValue
                                            If dblCellNewValue <= 0 Then dblCellNewValue = 0

                                        End If

                                    End If


                                End If

                                dgv1(intMonthIndex, intRowIndex).Value = dblCellNewValue.ToString

                                'If the cell has been changed then recalculate the row totals
                                Call CalcCrossTotals(intRowIndex, strCopyOldValue, CInt(dgv1(intMonthIndex, intRowIndex).Value))

                            End If

                        Case Else
                            'Do nothing


                    End Select

                Next

            End If


        Next

        'Ensure all the totals are zero
        Call ZeroAllTotals()
        ' Row totals were adjusted cell by cell above. All totals are then rebuilt from the grid.
        CalculateTotals(dgv1)

    End Sub


    Private Sub btnRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestart.Click

        'Procedure to reset everything to the original settings
        Dim intYearIndex As Integer = 0

        'Clear the two textboxes
        txtIncSpend.Text = ""
        txtIncIncome.Text = ""
        txtCurrentYear.Text = "0"
        txtGoToYear.Text = "0"

        'Clear all the gdv's for each current year
        'Reset all years to 0
        For intYearIndex = 1 To 31

            ' Each year gets a fresh empty grid with no rows, which is how Next Year tells that a
            ' year has not been built.
            SingleYear(intYearIndex) = New DataGridView

            intProgBal(intYearIndex) = 0
        Next

        'Copy the original worksheet back to as current worksheet
        CopyDGVToAnother(OriginalDGV1, dgv1)

        'Put back the original values of the opening balance
        If chkOpBal.Checked = True Then
            txtStartBalance.Text = FormatCellZeroString(passStartBalance)
        Else
            txtStartBalance.Text = ""
        End If

        'Reset everything to zero
        'And recalculate all the other values
        Call ZeroAllTotals()
        CalculateTotals(dgv1)


        txtGoToYear.Text = "0"
        txtCurrentYear.Text = "0"

    End Sub


    Private Sub txtIncSpend_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIncSpend.Leave

        Dim strPercent As String = ""
        Dim intRowIndex As Integer = 0

        'Check if there is any text in this text box
        strIncNew = Trim(txtIncSpend.Text)

        If strIncNew = "" Then
        Else

            'It has text. First check if changed
            If strIncOld <> strIncNew Then

                'Need to find each spend row and replace the % value in column 1

                'Remove % sign
                strPercent = strIncNew.Replace("%", "")

                'Check the value is numeric
                Try
                    ' CInt accepts decimals by rounding, so "2.5" passes and only non-numeric text
                    ' is rejected. The entry as typed is what gets written to the rows.
                    Dim intCheck As Integer = CInt(strPercent)
                Catch ex As Exception
                    MsgBox("Value entered must be numeric. Can have decimal points if required")
                    strIncNew = ""
                    strIncOld = ""
                    txtIncSpend.Text = ""
                    Exit Sub
                End Try

                If strIncNew <> "" Then

                    For intRowIndex = 0 To dgv1.RowCount - 1

                        'check if the row is a spend
                        If dgv1(15, intRowIndex).Value = "Spend" Then

                            ' Overwrites any per-row change on every Spend row. Heading and Income
                            ' rows keep theirs.
                            dgv1(0, intRowIndex).Value = strIncNew & "%"
                            blnChangedFigures = True

                        End If
                    Next
                End If
            End If

            ' The box is emptied after applying, so the same figure can be entered and applied
            ' again later.
            strIncNew = ""
            txtIncSpend.Text = ""


        End If


        'This checks current worksheet if spend exists. If so then
        'put a % next to each spend. Excludes any that are totals and headings


    End Sub


    Private Sub btnNextYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextYear.Click


        'A variable to index through the classes and grids for each year
        Dim intYearIndex As Integer = 0


        ' Year 30 is the last one. SingleYear and intProgBal are indexed up to 31.
        If CInt(txtCurrentYear.Text) >= 30 Then
            MsgBox("MaximumSize years to step forward is 30")
            Exit Sub

        ElseIf blnChangedFigures Then
            'The display will need to be calculated to the next year. Any changes will be lost
            MsgBox("Changes have been made to the worksheet and so future years will need to be recalculated based on the current settings. All changes to future years will be overriden", MsgBoxStyle.Information)

            'Add 1 to year value that you are stepping through
            txtCurrentYear.Text = CStr(CInt(txtCurrentYear.Text) + 1)

            If chkOpBal.Checked = True Then
                ' The previous year's final balance becomes this year's opening balance. It must
                ' be set before the totals are recalculated so the running balance starts from it.
                txtStartBalance.Text = txtPMth12.Text
            End If

            Call RecalculateDGV1()

            'Add totals code
            Call ZeroAllTotals()
            CalculateTotals(dgv1)

            'Add it to the array
            CopyDGVToAnother(dgv1, SingleYear(txtCurrentYear.Text))

            'This just keeps up to date with the value along the row
            If chkOpBal.Checked = True Then
                If IsNumeric(txtStartBalance.Text) Then
                    intProgBal(txtCurrentYear.Text) = CInt(txtStartBalance.Text)
                Else
                    intProgBal(txtCurrentYear.Text) = 0
                End If

            End If

            CopyDGVToAnother(dgv1, EntryIntoCurrentYear)

            ' Later years were projected from older figures, so they are emptied to be rebuilt one
            ' step at a time.
            ClearYearsFrom(CInt(txtCurrentYear.Text) + 1)

            txtGoToYear.Text = "0"

            blnChangedFigures = False

        Else
            'This skips through the next year from what ever input stage grid this is
            txtCurrentYear.Text = CStr(CInt(txtCurrentYear.Text) + 1)

            intYearIndex = txtCurrentYear.Text

            'Compare the row count size to entered grid 1
            If SingleYear(intYearIndex).RowCount <> dgv1.RowCount Then

                ' A stored year whose row count differs from dgv1, including an empty one, is
                ' rebuilt from the current grid. Unlike the other branches, later years are left
                ' as they are.
                If chkOpBal.Checked = True Then
                    txtStartBalance.Text = txtPMth12.Text
                End If

                Call RecalculateDGV1()

                'Add NEW totals code
                Call ZeroAllTotals()
                CalculateTotals(dgv1)

                CopyDGVToAnother(dgv1, SingleYear(intYearIndex))
                If chkOpBal.Checked = True Then
                    If IsNumeric(txtStartBalance.Text) Then
                        intProgBal(intYearIndex) = CInt(txtStartBalance.Text)
                    Else
                        intProgBal(intYearIndex) = 0
                    End If
                End If

                CopyDGVToAnother(dgv1, EntryIntoCurrentYear)

                txtGoToYear.Text = "0"

                blnChangedFigures = False

            Else

                If chkOpBal.Checked = True Then
                    txtStartBalance.Text = txtPMth12.Text
                End If

                Call RecalculateDGV1()

                'Add NEW totals code
                Call ZeroAllTotals()
                CalculateTotals(dgv1)

                CopyDGVToAnother(dgv1, SingleYear(intYearIndex))
                If chkOpBal.Checked = True Then
                    If IsNumeric(txtStartBalance.Text) Then
                        intProgBal(intYearIndex) = CInt(txtStartBalance.Text)
                    Else
                        intProgBal(intYearIndex) = 0
                    End If

                End If

                CopyDGVToAnother(dgv1, EntryIntoCurrentYear)

                ClearYearsFrom(CInt(txtCurrentYear.Text) + 1)

                txtGoToYear.Text = "0"

                blnChangedFigures = False

            End If

        End If


    End Sub

    Private Sub ClearYearsFrom(ByVal passStart As Integer)

        Dim intYear As Integer = 0

        Try

            ' Index 31 is the top of both arrays. Any error ends the clearing with no message.
            For intYear = passStart To 31
                SingleYear(intYear).Rows.Clear()
                SingleYear(intYear).Columns.Clear()
                intProgBal(intYear) = 0
            Next

        Catch ex As Exception
        End Try

    End Sub

    Private Sub txtGoToYear_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGoToYear.TextChanged

    End Sub

    Private Sub txtIncIncome_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIncIncome.Enter

        strIncOld = Trim(txtIncIncome.Text)

    End Sub

    Private Sub txtIncIncome_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIncIncome.Leave

        Dim strPercent As String = ""
        Dim intRowIndex As Integer = 0

        'Check if there is any text in this text box
        strIncNew = Trim(txtIncIncome.Text)

        If strIncNew = "" Then
        Else
            'It has text. First check if changed
            If strIncOld <> strIncNew Then

                'Need to find each income row and replace the % value in column 1

                'Remove % sign
                strPercent = strIncNew.Replace("%", "")

                'Check the value is numeric
                Try
                    Dim intCheck As Integer = CInt(strPercent)
                Catch ex As Exception
                    MsgBox("Value entered must be numeric. Can have decimal points if required")
                    strIncNew = ""
                    strIncOld = ""
                    txtIncIncome.Text = ""
                    Exit Sub
                End Try


                If strIncNew <> "" Then

                    For intRowIndex = 0 To dgv1.RowCount - 1

                        'check if the row is an income
                        If dgv1(15, intRowIndex).Value = "Income" Then

                            ' Overwrites any per-row change on every Income row. Heading and Spend
                            ' rows keep theirs.
                            dgv1(0, intRowIndex).Value = strIncNew & "%"
                            blnChangedFigures = True

                        End If
                    Next

                End If
            End If

            strIncNew = ""
            txtIncIncome.Text = ""


        End If

    End Sub

    Private Sub dgv1_CellErrorTextNeeded(ByVal sender As Object, ByVal e As DataGridViewCellErrorTextNeededEventArgs) Handles dgv1.CellErrorTextNeeded

    End Sub

    Private Sub chkOpBal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOpBal.CheckedChanged

        Dim intYearIndex As Integer = 0

        ' Skipped while blnLoad is True, so setting the box during loading does not reset the
        ' balances.
        If blnLoad = False Then

            If chkOpBal.Checked = False Then
                txtStartBalance.Visible = False
                lblOpBal.Visible = False
                txtStartBalance.Text = ""
                'Clear all the year values to zero
                For intYearIndex = 0 To 31
                    ' Turning the opening balance off drops every stored yearly balance, indices 0
                    ' to 31.
                    intProgBal(intYearIndex) = 0
                Next
            Else
                txtStartBalance.Text = ""
                txtStartBalance.Visible = True
                lblOpBal.Visible = True
                ' Turning it on also starts every stored yearly balance from 0.
                For intYearIndex = 0 To 31
                    intProgBal(intYearIndex) = 0
                Next
            End If

            Call ZeroAllTotals()
            Call CalculateTotals(dgv1)

        End If

    End Sub

End Class
