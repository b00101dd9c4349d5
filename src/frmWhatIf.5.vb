' Moves the what-if worksheet to a chosen year from 0 to 30, restoring or rebuilding each year's
' grid on the way. On entering the Go To box the old value is saved. On leaving, the new value is
' checked, and a change either loads a stored year from SingleYear into dgv1 or recalculates year
' by year. Each rebuilt grid is saved, and when the opening balance box is ticked, so is each
' year's start balance in intProgBal. blnChangedFigures decides whether stored years can be reused
' and is cleared after a completed move. Pressing Return in four text boxes becomes a Tab, so it
' moves focus the same way a click away would.
Partial Public Class frmWhatIf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Comparing strNewGoTo with strOldGoTo relies on txtGoToYear_Enter having saved the old value
    ''' when this box gained focus.
    ''' </summary>
    Private Sub txtGoToYear_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGoToYear.Leave
        Dim intValue As Integer = 0
        Dim intCurrentYear As Integer = 0
        Dim BarMax As Integer = 0
        strNewGoTo = txtGoToYear.Text
        If IsNumeric(txtGoToYear.Text) = True Then
            intValue = txtGoToYear.Text
            ' Only 0 to 30 is accepted; anything else restores the saved value and leaves the
            ' grids untouched.
            If intValue >= 31 Or intValue < 0 Then ' Go To Value > 30 or below year 0
                MsgBox("Go To year must be 30 or less and not negative")
                txtGoToYear.Text = strOldGoTo
                Exit Sub
            End If
            If strNewGoTo <> strOldGoTo Then ' If change is made to Go To year
                If blnChangedFigures = True Then ' If changed figures and change Go To year
                    ' With edited figures, moving back discards the edits: the stored grid and
                    ' opening balance for the target year replace dgv1, and totals are rebuilt
                    ' from it.
                    If intValue < CInt(txtCurrentYear.Text) Then ' Go back to past year
                        MsgBox("Going back to a prior year. The changes you have made to this worksheet will not be applied")
                        txtCurrentYear.Text = txtGoToYear.Text
                        CopyDGVToAnother(SingleYear(intValue), dgv1)
                        If chkOpBal.Checked = True Then
                            txtStartBalance.Text = FormatCellZero(intProgBal(intValue))
                        End If
                        ZeroAllTotals()
                        CalculateTotals(dgv1)
                    Else ' Go forward through time
                        PBar1.Visible = True
                        ' BarMax is the number of years to step; for example, going from year 2 to
                        ' 5 gives 3.
                        BarMax = CInt(txtGoToYear.Text) - CInt(txtCurrentYear.Text)
                        If BarMax < 0 Then
                            BarMax *= -1
                        End If
                        PBar1.Maximum = BarMax
                        PBar1.Value = 0
                        ' Stored years after the target are cleared because they were built from
                        ' figures that have now changed.
                        ClearYearsFrom(intValue + 1)
                        ' VB evaluates For bounds once, so raising txtCurrentYear inside the loop
                        ' does not change the count; from year 2 to 5 the loop runs three times
                        ' and builds years 3, 4 and 5.
                        For intCurrentYear = CInt(txtCurrentYear.Text) To CInt(txtGoToYear.Text) - 1
                            txtCurrentYear.Text = CInt(txtCurrentYear.Text) + 1
                            If chkOpBal.Checked = True Then
                                ' Each new year opens with the previous year's month 12 balance.
                                txtStartBalance.Text = txtPMth12.Text
                            End If
                            RecalculateDGV1()
                            ZeroAllTotals()
                            CalculateTotals(dgv1)
                            CopyDGVToAnother(dgv1, SingleYear(txtCurrentYear.Text))
                            If chkOpBal.Checked = True Then
                                If IsNumeric(txtStartBalance.Text) = True Then
                                    ' Saves the year's opening balance so a later jump back can
                                    ' restore it; a non-numeric balance is stored as 0.
                                    intProgBal(txtCurrentYear.Text) = CInt(txtStartBalance.Text)
                                Else
                                    intProgBal(txtCurrentYear.Text) = 0
                                End If
                            End If
                            PBar1.Value += 1
                        Next intCurrentYear
                        ' After stepping forward, the final grid is also kept in
                        ' EntryIntoCurrentYear.
                        CopyDGVToAnother(dgv1, EntryIntoCurrentYear)
                        PBar1.Visible = False
                    End If ' End of new Go To is less than old or bigger
                    blnChangedFigures = False
                Else ' Changing go to without changing figures
                    ' Without edits, a stored grid with the same row count as dgv1 is taken as
                    ' current and simply loaded.
                    If SingleYear(txtGoToYear.Text).RowCount = dgv1.RowCount Then
                        CopyDGVToAnother(SingleYear(txtGoToYear.Text), dgv1)
                        If chkOpBal.Checked = True Then
                            txtStartBalance.Text = FormatCellZero(intProgBal(intValue))
                        End If
                        ZeroAllTotals()
                        CalculateTotals(dgv1)
                        txtCurrentYear.Text = txtGoToYear.Text
                    Else
                        ' Finds the first year, from the current or the target year whichever is
                        ' lower, whose stored grid does not match, which is where recalculation must
                        ' resume.
                        For intCurrentYear = Math.Min(CInt(txtCurrentYear.Text), intValue) To 30
                            If SingleYear(intCurrentYear).RowCount <> dgv1.RowCount Then
                                Exit For
                            End If
                        Next intCurrentYear
                        ' The For loop leaves intCurrentYear at 31 only when every year through 30
                        ' matched.
                        If intCurrentYear = 31 Then
                            MsgBox("More than 30 entries exist where 30 is the maximum. Please press the restart button")
                            Exit Sub
                        End If
                        PBar1.Visible = True
                        PBar1.Maximum = CInt(txtGoToYear.Text)
                        PBar1.Value = 0
                        ' Year 1 has no earlier year to resume from. Otherwise the last matching
                        ' year is reloaded as the base.
                        If intCurrentYear - 1 <> 0 Then
                            CopyDGVToAnother(SingleYear(intCurrentYear - 1), dgv1)
                            If chkOpBal.Checked = True Then
                                txtStartBalance.Text = FormatCellZero(intProgBal(intCurrentYear - 1))
                            End If
                            ZeroAllTotals()
                            CalculateTotals(dgv1)
                        End If
                        ' Rebuilding runs from the first mismatch to the target. For example, with
                        ' current year 3, target 7 and the first mismatch at 5, year 4 is
                        ' reloaded, the count is 7 - 5 + 1 = 3, and years 5, 6 and 7 are built.
                        txtCurrentYear.Text = intCurrentYear - 1
                        intCurrentYear = CInt(txtGoToYear.Text) - intCurrentYear + 1
                        Do While intCurrentYear <> 0
                            txtCurrentYear.Text = CInt(txtCurrentYear.Text) + 1
                            If chkOpBal.Checked = True Then
                                txtStartBalance.Text = txtPMth12.Text
                            End If
                            RecalculateDGV1()
                            ZeroAllTotals()
                            CalculateTotals(dgv1)
                            CopyDGVToAnother(dgv1, SingleYear(txtCurrentYear.Text))
                            If chkOpBal.Checked = True Then
                                If IsNumeric(txtStartBalance.Text) = True Then
                                    intProgBal(txtCurrentYear.Text) = CInt(txtStartBalance.Text)
                                Else
                                    intProgBal(txtCurrentYear.Text) = 0
                                End If
                            End If
                            PBar1.Value += 1
                            intCurrentYear -= 1
                        Loop
                        PBar1.Visible = False
                    End If
                End If
                blnChangedFigures = False
                Exit Sub
            End If
        Else
            MsgBox("Go To year must be numeric and 30 or less")
            txtGoToYear.Text = strOldGoTo
        End If
    End Sub
    ''' <summary>
    ''' Saves the value on entry so Leave can detect a change and restore it after invalid input.
    ''' </summary>
    Private Sub txtGoToYear_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGoToYear.Enter
        strOldGoTo = txtGoToYear.Text
    End Sub
    Private Sub txtIncSpend_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtIncSpend.KeyPress
    End Sub
    ''' <summary>
    ''' Return is swallowed and replaced by a Tab keystroke, moving focus to the next control.
    ''' </summary>
    Private Sub txtIncSpend_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtIncSpend.KeyDown
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
    Private Sub txtIncIncome_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtIncIncome.KeyDown
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' In the Go To box this focus change fires txtGoToYear_Leave, so pressing Return applies the
    ''' new year.
    ''' </summary>
    Private Sub txtGoToYear_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtGoToYear.KeyDown
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
    ''' <summary>
    ''' The opening balance box uses the same Return-to-Tab handling.
    ''' </summary>
    Private Sub txtStartBalance_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtStartBalance.KeyDown
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            e.Handled = True
            SendKeys.Send("{TAB}")
        End If
    End Sub
End Class
