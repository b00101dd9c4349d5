' Item entry handlers for a budget form that check the fields, build one grid row of ten cells for
' a heading, spend or income item, and place it in dgv1 through UpdateRow. btnUpdate_Click and
' UpdateRow share class-level mode flags (blnItemBefore, blnUpdateExisting, blnFound, blnNoAction)
' and the position intBefore. The click handler sets these flags from the duplicate prompt, and
' UpdateRow reads them to choose between replace, insert before, insert after or append, then
' resets them. blnNewBudget and blnSaveItems mark unsaved work, which btnShow_Click checks before
' it opens the monthly view.
Imports System.Data.OleDb
Partial Public Class frmItems
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates by type, then builds a ten-cell row: unique number, description, type, amount,
    ''' period, repeat, days per week, start month, end month and the joined monthly amounts. Errors
    ''' are collected in strError so that every problem is reported in one message.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim strError As String
        Dim intCount As Integer

        strError = ""
        intCount = 0
        ClearIncreaseAllBy()
        Select Case Me.cboType.Text
            Case "Heading"
                ' With an insert-before position pending, the heading gets a new unique number and
                ' goes straight to UpdateRow, with no duplicate search.
                If blnItemBefore = True Then
                    If Len(Trim(txtDesc.Text)) = 0 Then
                        strError = strError & "Description cannot be blank" & ControlChars.CrLf
                    End If
                    If Len(strError) > 0 Then
                        MsgBox("Erros detected" & ControlChars.CrLf & strError & "Fix before continuing")
                        Exit Sub
                    End If
                    blnNewBudget = True
                    Dim newRow As New DataGridViewRow
                    Dim newObj As New DataGridViewTextBoxCell
                    ' The global counter is advanced before formatting, so the first heading after
                    ' a counter of 41 gets "00042"; numbers above 99999 print in full.
                    glbUniqueNo = glbUniqueNo + 1
                    newObj.Value = Format(glbUniqueNo, "00000")
                    newRow.Cells.Add(newObj)
                    Dim newCell As New DataGridViewTextBoxCell
                    newCell.Style.Font = hdgFont
                    newCell.Value = txtDesc.Text
                    ' Color.FromArgb takes a packed ARGB integer; zero means no heading colour is
                    ' configured, and the cell keeps the grid's default background.
                    If Not IsDBNull(glbHeadingColor) Then
                        If glbHeadingColor <> 0 Then
                            Dim cellColor As Color = Color.FromArgb(glbHeadingColor)
                            newCell.Style.BackColor = cellColor
                        End If
                    End If
                    newRow.Cells.Add(newCell)
                    newCell = New DataGridViewTextBoxCell
                    newCell.Value = Me.cboType.Text
                    newRow.Cells.Add(newCell)
                    ' The seven empty cells pad heading rows to the same ten columns that item
                    ' rows fill.
                    newCell = New DataGridViewTextBoxCell
                    newCell.Value = ""
                    newRow.Cells.Add(newCell)

                    newCell = New DataGridViewTextBoxCell
                    newCell.Value = ""
                    newRow.Cells.Add(newCell)
                    newCell = New DataGridViewTextBoxCell
                    newCell.Value = ""
                    newRow.Cells.Add(newCell)
                    newCell = New DataGridViewTextBoxCell
                    newCell.Value = ""
                    newRow.Cells.Add(newCell)
                    newCell = New DataGridViewTextBoxCell
                    newCell.Value = ""
                    newRow.Cells.Add(newCell)
                    newCell = New DataGridViewTextBoxCell
                    newCell.Value = ""
                    newRow.Cells.Add(newCell)
                    newCell = New DataGridViewTextBoxCell
                    newCell.Value = ""
                    newRow.Cells.Add(newCell)
                    ' UpdateRow consumes and resets the mode flags, so the resets that follow only
                    ' repeat that cleanup.
                    UpdateRow(newRow)
                    blnItemBefore = False
                    blnNew = False
                    blnUpdateExisting = False

                    ClearFields()
                    blnSaveItems = True
                    Exit Select
                End If
                ' When no insert-before position is pending, the heading is first checked against
                ' existing descriptions so it can replace an entry.
                intCount = 0
                blnFound = False
                blnUpdateExisting = False
                blnNoAction = False

                ' Case-insensitive match against the description in column 1. Only the first match
                ' prompts. Yes makes UpdateRow replace the matching row. No sets blnNoAction, so
                ' UpdateRow adds nothing and clears the flag.
                Do While intCount < dgv1.Rows.Count
                    Dim checkAgainst As String = LCase(txtDesc.Text)
                    If checkAgainst = LCase(dgv1(1, intCount).Value) Then
                        Select Case MsgBox("Already exists in table. Do you want to replace entry?", MsgBoxStyle.YesNo)
                            Case MsgBoxResult.Yes
                                blnNoAction = False
                                blnFound = True
                                blnNew = False
                                blnItemBefore = False
                                blnUpdateExisting = True
                                intBefore = intCount
                                Exit Do
                            Case Else
                                blnNoAction = True
                                Exit Do
                        End Select
                    End If
                    intCount = intCount + 1

                Loop
                blnNewBudget = True
                Dim newRowHdg As New DataGridViewRow
                Dim newObjHdg As New DataGridViewTextBoxCell
                ' On this path the unique number cell is left empty rather than taking a new
                ' number from glbUniqueNo.
                newObjHdg.Value = ""
                newRowHdg.Cells.Add(newObjHdg)
                newObjHdg = New DataGridViewTextBoxCell
                newObjHdg.Style.Font = hdgFont
                newObjHdg.Value = txtDesc.Text
                If Not IsDBNull(glbHeadingColor) Then
                    If glbHeadingColor <> 0 Then
                        Dim cellColor As Color = Color.FromArgb(glbHeadingColor)
                        newObjHdg.Style.BackColor = cellColor
                    End If
                End If
                newRowHdg.Cells.Add(newObjHdg)
                newObjHdg = New DataGridViewTextBoxCell
                newObjHdg.Value = Me.cboType.Text
                newRowHdg.Cells.Add(newObjHdg)
                newObjHdg = New DataGridViewTextBoxCell
                newObjHdg.Value = ""
                newRowHdg.Cells.Add(newObjHdg)

                newObjHdg = New DataGridViewTextBoxCell
                newObjHdg.Value = ""
                newRowHdg.Cells.Add(newObjHdg)
                newObjHdg = New DataGridViewTextBoxCell
                newObjHdg.Value = ""
                newRowHdg.Cells.Add(newObjHdg)
                newObjHdg = New DataGridViewTextBoxCell
                newObjHdg.Value = ""
                newRowHdg.Cells.Add(newObjHdg)
                newObjHdg = New DataGridViewTextBoxCell
                newObjHdg.Value = ""
                newRowHdg.Cells.Add(newObjHdg)
                newObjHdg = New DataGridViewTextBoxCell
                newObjHdg.Value = ""
                newRowHdg.Cells.Add(newObjHdg)
                newObjHdg = New DataGridViewTextBoxCell
                newObjHdg.Value = ""
                newRowHdg.Cells.Add(newObjHdg)
                ' The flag is copied because UpdateRow clears blnNoAction before returning;
                ' without the copy a declined replace would go on to clear the fields and mark the
                ' items saved.
                Dim blnDeclined As Boolean = blnNoAction
                UpdateRow(newRowHdg)
                If blnDeclined Then Exit Sub
                blnChanged = True
                blnUpdateExisting = False
                blnNew = False
                blnItemBefore = False
                ClearFields()
                blnSaveItems = True
            Case "Spend", "Income"
                If Len(Trim(txtDesc.Text)) = 0 Then
                    strError = strError & "Description cannot be blank" & ControlChars.CrLf
                End If
                ' A blank amount is allowed only for Monthly, where the twelve per-month boxes can
                ' carry the values instead.
                If Len(Trim(txtAmt.Text)) = 0 Then
                    If Not Me.cboPeriod.Text = "Monthly" Then
                        strError = strError & "Amount cannot be zero" & ControlChars.CrLf
                    End If

                Else
                    If Not IsNumeric(Trim(txtAmt.Text)) Then
                        strError = strError & "Amount must be numeric" & ControlChars.CrLf
                    End If
                End If
                ' The accepted range is 0 to 12 inclusive.
                If Me.nudStartMonth.Value < 0 Or Me.nudStartMonth.Value > 12 Then
                    strError = strError & "Start Month must be greater than 0 and less than 12" & ControlChars.CrLf
                End If
                If Me.nudEndMonth.Value < 0 Or Me.nudEndMonth.Value > 12 Then
                    strError = strError & "End Month must be greater than 0 and less than 12" & ControlChars.CrLf
                End If
                If Me.nudStartMonth.Value > Me.nudEndMonth.Value Then
                    strError = strError & "End Month must be greater than or equal to start month" & ControlChars.CrLf
                End If
                If Me.cboPeriod.Text = "Weekly" Then
                    ' This is a string comparison, so "1" through "9" sort after "0" and raise the
                    ' error, while blank text does not.
                    If Me.cboDaysPerWeek.Text > "0" Then
                        strError = strError & "Days per week not permitted if Period is Weekly" & ControlChars.CrLf
                    End If
                    If Me.nudRepeat.Value = 0 Then
                        strError = strError & "Repeat of 0 not permitted if Period is Weekly" & ControlChars.CrLf
                    End If
                End If
                ' A repeat above zero rules out days per week; with no repeat, a Monthly item
                ' needs at least one of the twelve monthly amounts.
                If Me.nudRepeat.Value > 0 Then
                    If Me.cboDaysPerWeek.Text > "0" Then
                        strError = strError & "Days per week not permitted if repeat value greater than zero" & ControlChars.CrLf
                    End If
                Else
                    If Len(Trim(Me.txtAmt1.Text)) = 0 And _
                    Len(Trim(Me.txtAmt2.Text)) = 0 And _
                    Len(Trim(Me.txtAmt3.Text)) = 0 And _
                    Len(Trim(Me.txtAmt4.Text)) = 0 And _
                    Len(Trim(Me.txtAmt5.Text)) = 0 And _
                    Len(Trim(Me.txtAmt6.Text)) = 0 And _
                    Len(Trim(Me.txtAmt7.Text)) = 0 And _
                    Len(Trim(Me.txtAmt8.Text)) = 0 And _
                    Len(Trim(Me.txtAmt9.Text)) = 0 And _
                    Len(Trim(Me.txtAmt10.Text)) = 0 And _
                    Len(Trim(Me.txtAmt11.Text)) = 0 And _
                    Len(Trim(Me.txtAmt12.Text)) = 0 _
                    And Me.cboPeriod.Text = "Monthly" Then
                        strError = strError & "No repeat nominated and no individual amounts entered"
                    End If
                End If
                blnFound = False
                ' intCount is still 0 from the start of the handler, so the scan covers every list
                ' item and requires the typed period to equal one of them exactly.
                Do While intCount < Me.cboPeriod.Items.Count
                    If Me.cboPeriod.Text = Me.cboPeriod.Items.Item(intCount).ToString Then
                        blnFound = True
                        Exit Do
                    End If
                    intCount = intCount + 1
                Loop
                If blnFound = False Then
                    strError = strError & "Period is not one from the collection group" & ControlChars.CrLf
                End If
                ' The duplicate search runs only when validation passed, so invalid input never
                ' brings up the replace prompt.
                If Len(strError) = 0 Then
                    intCount = 0
                    blnFound = False
                    blnUpdateExisting = False
                    blnNoAction = False

                    ' Here the match is on the description in column 1. Yes switches UpdateRow to
                    ' replacing the matching row, which keeps its unique number, and No sets
                    ' blnNoAction.
                    Do While intCount < Me.dgv1.Rows.Count
                        Dim checkItemAgainst As String = LCase(txtDesc.Text)
                        If checkItemAgainst = LCase(dgv1(1, intCount).Value) Then
                            Select Case MsgBox("Already exists in table. Do you want to replace entry?", MsgBoxStyle.YesNo)
                                Case MsgBoxResult.Yes
                                    blnNoAction = False
                                    blnFound = True
                                    blnNew = False
                                    blnItemBefore = False
                                    blnUpdateExisting = True
                                    intBefore = intCount
                                    ' Copying the matched row's number into txtUniqueNo lets the
                                    ' row built below reuse it, so a replacement keeps its
                                    ' identity.
                                    txtUniqueNo.Text = dgv1(0, intCount).Value
                                    Exit Do
                                Case Else
                                    blnNoAction = True
                                    Exit Do
                            End Select
                        End If
                        intCount = intCount + 1
                    Loop
                End If
                If Len(strError) = 0 Then
                    blnNewBudget = True
                    Dim newRow As New DataGridViewRow
                    Dim newObj As New DataGridViewTextBoxCell
                    ' A new item takes whatever number txtUniqueNo already holds.
                    newObj.Value = Me.txtUniqueNo.Text
                    newRow.Cells.Add(newObj)
                    newObj = New DataGridViewTextBoxCell
                    newObj.Value = txtDesc.Text
                    newRow.Cells.Add(newObj)
                    newObj = New DataGridViewTextBoxCell
                    newObj.Value = Me.cboType.Text
                    newRow.Cells.Add(newObj)
                    newObj = New DataGridViewTextBoxCell
                    newObj.Value = FormatCell(txtAmt.Text)
                    newRow.Cells.Add(newObj)
                    newObj = New DataGridViewTextBoxCell
                    newObj.Value = Me.cboPeriod.Text
                    newRow.Cells.Add(newObj)
                    newObj = New DataGridViewTextBoxCell
                    newObj.Value = Me.nudRepeat.Value
                    newRow.Cells.Add(newObj)
                    newObj = New DataGridViewTextBoxCell
                    newObj.Value = Me.cboDaysPerWeek.Text
                    newRow.Cells.Add(newObj)
                    newObj = New DataGridViewTextBoxCell
                    newObj.Value = Me.nudStartMonth.Value
                    newRow.Cells.Add(newObj)
                    newObj = New DataGridViewTextBoxCell
                    newObj.Value = Me.nudEndMonth.Value
                    newRow.Cells.Add(newObj)
                    newObj = New DataGridViewTextBoxCell
                    ' Each month is followed by a colon, so the cell always holds twelve colons;
                    ' with only January set to 50 it reads "50" followed by twelve colons.
                    newObj.Value = txtAmt1.Text & ":" & txtAmt2.Text & ":" & txtAmt3.Text & ":" & txtAmt4.Text & ":" & txtAmt5.Text & ":" & txtAmt6.Text & ":" & txtAmt7.Text & ":" & txtAmt8.Text & ":" & txtAmt9.Text & ":" & txtAmt10.Text & ":" & txtAmt11.Text & ":" & txtAmt12.Text & ":"
                    newRow.Cells.Add(newObj)
                    ' Income colours the whole row through DefaultCellStyle, whereas headings
                    ' colour only the description cell.
                    If Me.cboType.Text = "Income" Then
                        If Not IsDBNull(glbIncomeColor) Then
                            If glbIncomeColor <> 0 Then
                                Dim cellColor As Color = Color.FromArgb(glbIncomeColor)
                                newRow.DefaultCellStyle.BackColor = cellColor
                            End If
                        End If
                    End If
                    Dim blnDeclined As Boolean = blnNoAction
                    UpdateRow(newRow)
                    ' A declined replace keeps the entry in the fields, and the items are not marked
                    ' changed.
                    If blnDeclined Then Exit Sub
                    ClearFields()
                    ' blnSaveItems is what btnShow_Click tests to offer a save before showing the
                    ' monthly details.
                    blnChanged = True
                    blnUpdateExisting = False
                    blnSaveItems = True
                    If Not blnNoAction Then
                        ClearFields()
                    Else
                        blnNoAction = True
                        Exit Sub
                    End If
                Else
                    MsgBox("Error(s) detected" & ControlChars.CrLf & strError)
                    Exit Sub
                End If
        ' Any other type text is rejected and the grid is left unchanged.
        Case Else
            MsgBox("data to be added has an incorrect Type")
        End Select

    End Sub

    ''' <summary>
    ''' Modes are tested in priority order: declined replace, replace existing, empty grid, found
    ''' match, insert before the selection, and otherwise insert after it. Each completed call
    ''' resets all mode flags, so callers must set them again before every call.
    ''' </summary>
    Private Sub UpdateRow(ByRef passRow As DataGridViewRow)
        ' The early exit clears only blnNoAction; the other flags keep their values.
        If blnNoAction = True Then
            blnNoAction = False
            Exit Sub
        End If
        If blnUpdateExisting Then
            ' Replacing needs a row selected in the grid, although the position itself comes from
            ' intBefore.
            If dgv1.SelectedRows.Count > 0 Then
                dgv1.Rows.RemoveAt(intBefore)
                dgv1.ClearSelection()
                ' After the removal, a position past the last index means the old row was last, so
                ' Add puts the new row back at the same index. For example, with 5 rows and
                ' intBefore 4, removal leaves 4 rows, 3 < 4, and Add places the row at index 4.
                If dgv1.Rows.Count - 1 < intBefore Then
                    dgv1.Rows.Add(passRow)
                Else
                    dgv1.Rows.Insert(intBefore, passRow)
                End If
                blnChanged = True
            Else
                MsgBox("No row selected to insert before")
            End If
        Else
            If dgv1.Rows.Count = 0 Then
                dgv1.Rows.Add(passRow)
                blnChanged = True
            Else
                If blnFound Then
                    If dgv1.SelectedRows.Count > 0 Then
                        dgv1.Rows.RemoveAt(intBefore)
                        ' The strict comparison sends the row to the end when it was in the last
                        ' two positions; with 5 rows and intBefore 3, removal leaves indexes 0 to
                        ' 3, 3 > 3 is false, and the row is appended at index 4.
                        If dgv1.Rows.Count - 1 > intBefore Then
                            dgv1.Rows.Insert(intBefore, passRow)
                        Else
                            dgv1.Rows.Add(passRow)
                        End If
                        blnChanged = True
                    End If

                Else
                    ' Insert-before needs exactly one selected row; otherwise the new row is
                    ' appended. Insert at intBefore pushes the selected row down one place.
                    If blnItemBefore Then
                        ''insert before 
                        If dgv1.SelectedRows.Count = 1 Then
                            dgv1.ClearSelection()
                            If intBefore > dgv1.Rows.Count - 1 Then
                                dgv1.Rows.Add(passRow)
                            Else
                                dgv1.Rows(intBefore).Selected = False
                                dgv1.Rows.Insert(intBefore, passRow)
                            End If
                        Else
                            dgv1.ClearSelection()
                            dgv1.Rows.Add(passRow)
                        End If
                    Else
                        ' Insert-after works out the target as intBefore + 1 and appends when that
                        ' would pass the end. With 5 rows and intBefore 2 the row goes in at index
                        ' 3; with intBefore 3 or 4 it is appended. The field intBefore itself is
                        ' advanced.
                        If dgv1.SelectedRows.Count = 1 Then
                            dgv1.ClearSelection()
                            If intBefore > dgv1.Rows.Count - 1 Then
                                dgv1.Rows.Add(passRow)
                            ElseIf intBefore + 1 > dgv1.Rows.Count - 1 Then
                                dgv1.Rows.Add(passRow)
                            Else
                                intBefore += 1
                                dgv1.Rows(intBefore).Selected = False
                                dgv1.Rows.Insert(intBefore, passRow)
                            End If

                        Else
                            dgv1.ClearSelection()
                            dgv1.Rows.Add(passRow)
                        End If
                    End If


                End If
            End If
        End If


        ' Clearing every mode flag here stops one update's mode from carrying over to the next
        ' click.
        blnUpdateExisting = False
        blnNew = False
        blnItemBefore = False
        blnFound = False
        blnNoAction = False
    End Sub

    ''' <summary>
    ''' Scrolls dgv1 so that the given row sits near the middle of the visible area, or at the top
    ''' when it is too close to the start.
    ''' </summary>
    Private Sub PositionRowInMiddle(ByVal PassRowIndex As Integer)
        ''to start lets determine how many rows will fit on screen
        ''first we get row index of selected row to be viewed

        Dim RowIndex As Integer
        Dim intNewTopRow As Integer
        Dim intMiddleRow As Integer


        RowIndex = PassRowIndex
        ' DisplayedRowCount(False) counts only fully visible rows, and CInt rounds halves to even,
        ' so 15 rows give 8 and 13 rows give 6.
        intMiddleRow = CInt(dgv1.DisplayedRowCount(False) / 2)
        ' With 15 visible rows and row 20 requested, the top row becomes 12; negative results are
        ' clamped to 0 below.
        intNewTopRow = RowIndex - intMiddleRow
        If intNewTopRow < 0 Then
            intNewTopRow = 0
        End If
        dgv1.FirstDisplayedScrollingRowIndex = intNewTopRow
    End Sub

    ''' <summary>
    ''' Resets the entry fields and the increase-all-by values and leaves update disabled until
    ''' fields are enabled again.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ClearFields()
        ClearIncreaseAllBy()
        SetFields(False)
        btnUpdate.Enabled = False
        blnNew = False

    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ''check if changes made to file but not saved
        Dim blnSave As Boolean = False
        ' Either flag means the grid holds changes that the monthly view would not reflect until
        ' they are saved.
        If blnNewBudget = True Or blnSaveItems = True Then
            Select Case MsgBox("Changes have been made that have not yet been updated to a file" & ControlChars.CrLf & _
                               "If the file is not saved before showing the details the changes will not be reflected" & ControlChars.CrLf & _
                               "Do you want to save the changes first?", _
                               MsgBoxStyle.YesNo)
                ' Declining continues without saving, and the flags stay set, so the prompt
                ' appears again next time.
                Case MsgBoxResult.No
                    blnSave = True
                Case Else
                    ' Only blnSaveItems is cleared; blnNewBudget keeps its value, and while either
                    ' flag is set the prompt returns on the next click.
                    Call Save_The_File()
                    blnSave = True
                    blnSaveItems = False
            End Select
        Else
            blnSave = True
        End If

        ' Both answers set blnSave, so the monthly form opens either way, after the entry state
        ' has been reset.
        If blnSave Then
            ClearFields()
            SetFields(False)
            btnUpdate.Enabled = False
            blnNew = False
            Dim frm As New frmMonthly
            ' ShowDialog is modal, so this form waits until frmMonthly closes.
            frm.ShowDialog()
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Saves without the unsaved-changes prompt that btnShow_Click uses.
        Call Save_The_File()
    End Sub
End Class
