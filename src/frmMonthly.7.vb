Partial Public Class frmMonthly
    Inherits System.Windows.Forms.Form

    Private Sub dgv1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgv1.CellEndEdit
        'some of the procudure have overlap with the same procedure in frmWeekly
        'Code changes in one location may need changes to the code in the other

        Dim intNewValue As Integer
        Dim strTransType As String
        strTransType = ""                       'used to find what the current  transaction type is in the given row

        ' subroutine used when the user is changing values In the figures cells
        ' All else should fail if entering any column except months 1 to 12

        If e.ColumnIndex > 0 And e.ColumnIndex < 13 Then
            If e.RowIndex >= 0 And e.RowIndex <= dgv1.RowCount - 1 Then
                ' An edit that leaves the text unchanged skips all totals work.
                If strOldCellValue <> dgv1(e.ColumnIndex, e.RowIndex).Value Then
                    ' Column 14 holds the row type, and rows of any other type have the cell put
                    ' back.
                    strTransType = dgv1.Item(14, e.RowIndex).Value 'get the transaction type 'spend' or 'income' for this row
                    'check that we are only allowed to enter data on spend or income rows
                    If strTransType = "Spend" Or strTransType = "Income" Then
                        ' need to find out if the entered value is a number or not
                        'only allow numeric entries
                        ' A number beyond the Integer range is refused like text, as CInt cannot hold it.
                        If (IsNumeric(dgv1(e.ColumnIndex, e.RowIndex).Value) AndAlso Math.Abs(CDbl(dgv1(e.ColumnIndex, e.RowIndex).Value)) <= Integer.MaxValue) Or Len(dgv1(e.ColumnIndex, e.RowIndex).Value) = 0 Then    'if it is numeric
                            'is this + or - to be entered - need to test if it starts with a - sign or has bracketed value
                            'always enter negative numbers for spending and positive for income  index 0= column 1 + 1 
                            If Len(dgv1(e.ColumnIndex, e.RowIndex).Value) = 0 Then      'if user deleted existing entry
                                ' Deleting an entry counts as zero, so the old amount is taken out
                                ' of both totals.
                                intNewValue = 0
                            Else
                                intNewValue = CInt(dgv1(e.ColumnIndex, e.RowIndex).Value)       'get new input in an integer
                            End If
                            ' With blnIncomeNegative False, income is stored positive and spending
                            ' negative; True swaps this. For example, typing 25 on a Spend row
                            ' stores -25, and typing -25 on an Income row stores 25.
                            If strTransType = "Income" Then
                                If blnIncomeNegative Then
                                    If intNewValue >= 0 Then intNewValue = intNewValue * -1
                                Else
                                    If intNewValue < 0 Then intNewValue = intNewValue * -1
                                End If

                            Else            'only other option is that it is a spend command
                                If blnIncomeNegative Then
                                    If intNewValue < 0 Then intNewValue = intNewValue * -1
                                Else
                                    If intNewValue >= 0 Then intNewValue = intNewValue * -1
                                End If
                            End If
                            strNewCellValue = intNewValue.ToString
                            'if code has got this far then is numeric and correct sign for spend / income
                            dgv1.CurrentCell.Style.BackColor = Color.Yellow      'highlight cell with an entry
                            ' A blank old cell counts as zero, so the difference passed to Totals
                            ' stays numeric.
                            If Len(Trim(strOldCellValue)) = 0 Then strOldCellValue = "0" 'need to correct itto a zero value
                            'note that intoldcellvalue saved as the negative ot positive value from entery
                            CalcCrossTotals(e.RowIndex, strOldCellValue, intNewValue)
                            'before going to totals, need to correct for the row totals calc in table
                            'Totals expects a positive transaction amount for either income or spends
                            Call Totals(dgv1.Item(14, e.RowIndex).Value, dgv1.Columns(e.ColumnIndex).DisplayIndex - 1, CInt(strNewCellValue) - CInt(strOldCellValue))

                            strOldCellValue = ""
                            strNewCellValue = ""
                            ' The cell is rewritten only after the totals have used intNewValue,
                            ' so the formatted text never feeds the arithmetic.
                            dgv1(e.ColumnIndex, e.RowIndex).Value = FormatCellZero(intNewValue)
                            ' Set only when an accepted amount has been stored.
                            blnChangedFigures = True         'now enable to save data to begin with
                        Else        'if datagrid entry is not numeric or blank
                            MsgBox("Entered value must be numeric or blank")
                            ' Non-numeric input is put back to the value before the edit, and the
                            ' totals are left alone.
                            dgv1(e.ColumnIndex, e.RowIndex).Value = strOldCellValue
                        End If
                    Else        'the entry is in an item that is not a spending or income transaction
                        'need to recover the original cell value
                        dgv1(e.ColumnIndex, e.RowIndex).Value = strOldCellValue
                    End If
                End If
            End If
        Else            'moving out of a culumn 1 to 12 inclusive (rest are formulas (1 to 4 for cols 13 and 14
            ' Columns outside 1 to 12 are put back to the value before the edit.
            dgv1(e.ColumnIndex, e.RowIndex).Value = strOldCellValue     'return cell value to original value
        End If
    End Sub

    ''' <summary>
    ''' Keeps the row total in column 13 in step by taking out the old amount and adding the new
    ''' one. For example, a total of -100 with old -20 and new -35 becomes -115. A non-numeric total
    ''' is taken as zero.
    ''' </summary>
    Private Sub CalcCrossTotals(passRowIndex As Integer, passOldValue As String, passNewValue As Integer)
        Dim intOldValue As Integer
        Dim intNewValue As Integer
        Dim intTotalAmount As Integer       'holds the totals amount
        Dim strCalc As String               'the actual value after neagtive numbers accounted for

        ' set up the required variables to neat values.  
        If Len(Trim(passOldValue)) = 0 Then
            intOldValue = 0
        Else
            intOldValue = CInt(passOldValue)
        End If
        intNewValue = passNewValue

        ' the next part is to get the current value of the total column for the row and adjust for the given change
        If IsNumeric(dgv1.Item(13, passRowIndex).Value) Then
            intTotalAmount = dgv1.Item(13, passRowIndex).Value
        Else
            intTotalAmount = 0
        End If
        intTotalAmount = intTotalAmount - intOldValue + intNewValue
        strCalc = FormatCellZero(intTotalAmount)
        dgv1.Item(13, passRowIndex).Value = strCalc
    End Sub
End Class
