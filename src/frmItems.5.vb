' Event handlers for the budget items form: field checks that run when focus leaves a box, moving,
' inserting and deleting grid rows, a percentage increase applied to grid amounts, and menu
' actions that change stored settings. The handlers share form-level flags: blnSaveItems and
' blnNewBudget mark the budget as changed, blnLoad turns off change marking and row selection
' while a budget is loading, and intBefore holds a row position. The increase panel is shown by
' btnIncreaseAllBy, used by btnIncreaseAllByOK, and hidden again by ClearIncreaseAllBy. Grid
' column 2 holds the row type, column 3 the amount and column 9 twelve colon-separated month
' values.
Imports System.IO
Imports SimpleBudget.GeneralModule
Imports SimpleBudget.RegoFunctions
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmItems
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A blank box is allowed. Text that is not numeric, or is negative, is cleared and focus is
    ''' sent back, so the user cannot leave the box with a bad value. The txtAmt9 to txtAmt12
    ''' handlers below follow the same rule.
    ''' </summary>
    Private Sub txtAmt8_Leave(sender As Object, e As EventArgs) Handles txtAmt8.Leave
        If Len(txtAmt8.Text) > 0 Then
            If Not IsNumeric(txtAmt8.Text) Then
                MsgBox("Must be blank or numeric")
                txtAmt8.Text = ""
                txtAmt8.Focus()
            Else
                ' CDbl is only reached after IsNumeric has passed, so the conversion cannot fail
                ' here. Zero is accepted because only values below 0 are rejected.
                If CDbl(txtAmt8.Text) < 0 Then
                    MsgBox("Must be a positive value")
                    txtAmt8.Text = ""
                    txtAmt8.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtAmt9_Leave(sender As Object, e As EventArgs) Handles txtAmt9.Leave
        If Len(txtAmt9.Text) > 0 Then
            If Not IsNumeric(txtAmt9.Text) Then
                MsgBox("Must be blank or numeric")
                txtAmt9.Text = ""
                txtAmt9.Focus()
            Else
                If CDbl(txtAmt9.Text) < 0 Then
                    MsgBox("Must be a positive value")
                    txtAmt9.Text = ""
                    txtAmt9.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtAmt10_Leave(sender As Object, e As EventArgs) Handles txtAmt10.Leave
        If Len(txtAmt10.Text) > 0 Then
            If Not IsNumeric(txtAmt10.Text) Then
                MsgBox("Must be blank or numeric")
                txtAmt10.Text = ""
                txtAmt10.Focus()
            Else
                If CDbl(txtAmt10.Text) < 0 Then
                    MsgBox("Must be a positive value")
                    txtAmt10.Text = ""
                    txtAmt10.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtAmt11_Leave(sender As Object, e As EventArgs) Handles txtAmt11.Leave
        If Len(txtAmt11.Text) > 0 Then
            If Not IsNumeric(txtAmt11.Text) Then
                MsgBox("Must be blank or numeric")
                txtAmt11.Text = ""
                txtAmt11.Focus()
            Else
                If CDbl(txtAmt11.Text) < 0 Then
                    MsgBox("Must be a positive value")
                    txtAmt11.Text = ""
                    txtAmt11.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtAmt12_Leave(sender As Object, e As EventArgs) Handles txtAmt12.Leave
        If Len(txtAmt12.Text) > 0 Then
            If Not IsNumeric(txtAmt12.Text) Then
                MsgBox("Must be blank or numeric")
                txtAmt12.Text = ""
                txtAmt12.Focus()
            Else
                If CDbl(txtAmt12.Text) < 0 Then
                    MsgBox("Must be a positive value")
                    txtAmt12.Text = ""
                    txtAmt12.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtAmt1_TextChanged(sender As Object, e As EventArgs) Handles txtAmt1.TextChanged

    End Sub

    ''' <summary>
    ''' The month group box is shown only when the repeat is 1 and the period is "Monthly". For
    ''' example, repeat 2 with "Monthly", or repeat 1 with another period, hides it.
    ''' </summary>
    Private Sub nudRepeat_Leave(sender As Object, e As EventArgs) Handles nudRepeat.Leave
        If nudRepeat.Value = 1 And cboPeriod.Text = "Monthly" Then
            gbMonths.Visible = True
        Else
            gbMonths.Visible = False
        End If
    End Sub

    Private Sub nudRepeat_ValueChanged(sender As Object, e As EventArgs) Handles nudRepeat.ValueChanged

    End Sub

    ''' <summary>
    ''' Exactly one highlighted row is required. If more than one row is selected, the selection is
    ''' cleared so the user has to pick again.
    ''' </summary>
    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        Dim intStore As Integer
        If dgv1.SelectedRows.Count = 0 Then
            MsgBox("Highlight the row you want to insert before")
        Else
            If dgv1.SelectedRows.Count > 1 Then
                MsgBox("Select only one row to insert before")
                dgv1.ClearSelection()
            Else
                ' The three mode flags are set before the fields are enabled, so the next entry is
                ' treated as an insert and not as a new item or an update.
                blnUpdateExisting = False
                blnItemBefore = True
                blnNew = False
                ' intBefore is saved before ClearFields and restored after it, so the row position
                ' it holds survives the reset of the entry fields.
                intStore = intBefore
                ClearFields()
                intBefore = intStore
                ClearIncreaseAllBy()
                SetFields(True)
                txtDesc.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commas and slashes become spaces, so "Rent, flat/unit" is stored as "Rent  flat unit".
    ''' </summary>
    Private Sub txtDesc_Leave(sender As Object, e As EventArgs) Handles txtDesc.Leave
        txtDesc.Text = txtDesc.Text.Replace(",", " ")
        txtDesc.Text = txtDesc.Text.Replace("/", " ")
    End Sub

    Private Sub txtDesc_TextChanged(sender As Object, e As EventArgs) Handles txtDesc.TextChanged

    End Sub

    Private Sub SetDefaultColorsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetDefaultColorsToolStripMenuItem.Click
        Dim frmLoad As New frmColor


        ' The colour dialog is modal. ScreenChange runs only after it closes, so the chosen
        ' colours are applied to this form straight away.
        frmLoad.ShowDialog()
        ScreenChange(Me)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Dim strCopyright As String
        strCopyright = Chr(169)
        MsgBox("Written by Alex Morgan at Example Software" & strCopyright & " 2017")

    End Sub
    Private Sub SetDefaultFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetDefaultFolderToolStripMenuItem.Click
        ' The old folder is kept so the current file path can be rewritten and the old .cfg and
        ' .trx files can be copied over once a new folder is picked.
        Dim strOriginalstoragefolder As String


        strOriginalstoragefolder = ""
        If glbDefaultFolder <> "" Then
            strOriginalstoragefolder = glbDefaultFolder
        End If
        If glbDefaultFolder <> "" Then
            FBD1.SelectedPath = glbDefaultFolder
        End If
        ' On OK, the new folder is used for the current file, the transaction file name and the
        ' saved setting. On Cancel, the user may delete the stored folder setting instead;
        ' glbDefaultFolder itself is left as it is for this session.
        If FBD1.ShowDialog() = DialogResult.OK Then
            glbDefaultFolder = FBD1.SelectedPath
            ' A file in the old folder moves with the .cfg and .trx files copied below. Replace
            ' is case-sensitive.
            If strOriginalstoragefolder <> "" Then strCurrentFileName = strCurrentFileName.Replace(strOriginalstoragefolder, glbDefaultFolder)
            ' The transaction file sits next to the budget file with a .trx extension, so
            ' D:\Budgets\Home.cfg gives D:\Budgets\Home.trx.
            strCurrentTransFileName = Path.ChangeExtension(strCurrentFileName, ".trx")
            txtFile.Text = strCurrentFileName
            Call Save_Settings_Folder(glbDefaultFolder)
            ' Paths are compared without case because Windows paths are case-insensitive. The .cfg
            ' and .trx files are only copied when the folder really changes.
            If LCase(strOriginalstoragefolder) <> LCase(glbDefaultFolder) Then
                ' Directory.Exists is False for an empty path, so no copy is tried when there was
                ' no earlier folder.
                If Directory.Exists(strOriginalstoragefolder) Then
                    CopyFilesOnlyWithWildCard(strOriginalstoragefolder, "*.cfg", glbDefaultFolder)
                    CopyFilesOnlyWithWildCard(strOriginalstoragefolder, "*.trx", glbDefaultFolder)
                End If
            End If
        Else
            If MsgBox("Do you want to clear the default folder", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                DeleteSetting(DecodeProductCode(glbProductCode), "File", "Folder")
            End If
        End If
    End Sub

    Private Sub txtAmt_Leave(sender As Object, e As EventArgs) Handles txtAmt.Leave
        ' Trimming first means a box holding only spaces is treated as blank.
        txtAmt.Text = Trim(txtAmt.Text)

        If txtAmt.Text <> "" Then
            If IsNumeric(txtAmt.Text) Then
                If CDbl(txtAmt.Text) < 0 Then
                    MsgBox("Values must be positive. Use Spend or Income to establish type")
                    txtAmt.Text = ""
                    txtAmt.Focus()
                End If
            Else
                MsgBox("If entered the Amount field must be numeric")
                txtAmt.Text = ""
                txtAmt.Focus()
            End If

        End If
    End Sub

    Private Sub txtAmt_TextChanged(sender As Object, e As EventArgs) Handles txtAmt.TextChanged

    End Sub

    ''' <summary>
    ''' Days per week and the repeat period exclude each other: exactly one must be set. A value of
    ''' "0" counts as blank.
    ''' </summary>
    Private Sub cboDaysPerWeek_Leave(sender As Object, e As EventArgs) Handles cboDaysPerWeek.Leave
        Dim intDaysperweek As Integer

        cboDaysPerWeek.Text = Trim(cboDaysPerWeek.Text)

        If cboDaysPerWeek.Text = "0" Then
            cboDaysPerWeek.Text = ""
        End If

        If Len(cboDaysPerWeek.Text) > 0 Then
            ' If a day count is entered while the repeat is not 0, the count is cleared. The user
            ' has to clear the days first before changing the repeat.
            If nudRepeat.Value <> 0 Then
                MsgBox("If Days per Week is entered then the repeat period must be 0" & vbCrLf & "To change the repeat period clear the days per week first")
                cboDaysPerWeek.Text = ""
                cboDaysPerWeek.Focus()
                Exit Sub
            End If
        Else
            ' If both are empty, focus returns to this box but nothing is filled in, so the user
            ' must supply a value.
            If nudRepeat.Value = 0 Then
                MsgBox("If Days per Week is not entered then the repeat period must be used")
                cboDaysPerWeek.Focus()
                Exit Sub
            End If
        End If
        If IsNumeric(cboDaysPerWeek.Text) Then
            ' In-range text is stored back as a whole number. CInt rounds half to even, so "2.5"
            ' becomes "2" and "3.5" becomes "4". Out-of-range or non-numeric text is reset to "1".
            If CDbl(cboDaysPerWeek.Text) >= 1 And CDbl(cboDaysPerWeek.Text) <= 7 Then
                intDaysperweek = CInt(cboDaysPerWeek.Text)
                cboDaysPerWeek.Text = intDaysperweek.ToString

            Else
                MsgBox("Days per week must be numeric and between 1 and 7")
                cboDaysPerWeek.Text = "1"
                cboDaysPerWeek.Focus()
            End If
        Else
            If Trim(cboDaysPerWeek.Text) <> "" Then
                MsgBox("Days per week must be numeric and between 1 and 7")
                cboDaysPerWeek.Text = "1"
                cboDaysPerWeek.Focus()
            End If
        End If
    End Sub

    Private Sub cboDaysPerWeek_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDaysPerWeek.SelectedIndexChanged

    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click

        Try
            ' The help file is expected at Data\SimpleBudget.chm under glbStorageFolder. Any
            ' failure to open it shows a message instead of raising an error.
            Help.ShowHelp(frmHelp, glbStorageFolder & "\Data\SimpleBudget.chm")
        Catch ex As Exception
            MsgBox("Help files could not be opened")
        End Try

    End Sub

    Private Sub SetCalendarTypeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetCalendarTypeToolStripMenuItem.Click
        Dim frmloadcal As New frmCalendar
        frmloadcal.ShowDialog()
        ' The calendar dialog can change glbCalendarType, so the twelve month labels are rebuilt
        ' after it closes.
        ChangeMonthLabels()
    End Sub

    Private Sub txtFor_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Shows the increase panel. The whole-number checkbox starts ticked, so results are rounded
    ''' unless the user unticks it.
    ''' </summary>
    Private Sub btnIncreaseAllBy_Click(sender As Object, e As EventArgs) Handles btnIncreaseAllBy.Click
        txtIncreaseAllBy.Visible = True
        btnIncreaseAllByOK.Visible = True
        lblIncreaseAllBy.Visible = True
        chkIncreaseAllBy.Visible = True
        chkIncreaseAllBy.Checked = True
        chkIncSpend.Visible = True
        chkIncIncome.Visible = True
        chkIncSel.Visible = True
        txtIncreaseAllBy.Focus()
    End Sub

    ''' <summary>
    ''' Applies a percentage to every chosen row. For example, an amount of 200 with 5 gives 200 +
    ''' 200*5/100 = 210, and -10 gives 180.
    ''' </summary>
    Private Sub btnIncreaseAllByOK_Click(sender As Object, e As EventArgs) Handles btnIncreaseAllByOK.Click
        Dim intCount As Integer = 0
        Dim dblAmount As Double = 0
        Dim strMonthAmounts As String()
        Dim strDetail As String
        Dim blnResult As Boolean = False
        Dim strRowType As String = ""


        If Len(Trim(txtIncreaseAllBy.Text)) > 0 Then
            ' txtIncreaseAllBy_Leave clears non-numeric text, and it runs as focus moves to the OK
            ' button. Any non-blank text that reaches this line is therefore numeric.
            Dim dblIncrease As Double = CDbl(txtIncreaseAllBy.Text)
            intCount = 0
            For intCount = 0 To dgv1.RowCount - 1
                blnResult = False
                strRowType = Trim(CStr(dgv1.Item(2, intCount).Value))
                ' Heading rows are never changed. Any other row is changed if its type is ticked
                ' (Spend or Income), or if chkIncSel is ticked and the row is selected.
                If strRowType <> "Heading" Then
                    If strRowType = "Spend" And chkIncSpend.Checked Then
                        blnResult = True
                    End If
                    If strRowType = "Income" And chkIncIncome.Checked Then
                        blnResult = True
                    End If
                    If chkIncSel.Checked And dgv1.Rows(intCount).Selected Then
                        blnResult = True
                    End If

                    If blnResult Then
                        blnSaveItems = True
                        'Updating Item
                        If Len(Trim(CStr(dgv1.Item(3, intCount).Value))) > 0 Then
                            dblAmount = CDbl(Trim(CStr(dgv1.Item(3, intCount).Value)))
                            dblAmount = dblAmount + ((dblAmount * dblIncrease) / 100)
                            ' With whole numbers ticked, CInt rounds half to even: 10.5 becomes 10
                            ' and 11.5 becomes 12.
                            If chkIncreaseAllBy.Checked Then
                                dblAmount = CInt(dblAmount)
                            End If

                            dgv1.Item(3, intCount).Value = FormatCell(dblAmount.ToString)
                        End If
                        'updating Detail
                        strMonthAmounts = Split(CStr(dgv1.Item(9, intCount).Value), ":")
                        strDetail = IncreaseCellBy(strMonthAmounts(0), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(1), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(2), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(3), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(4), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(5), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(6), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(7), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(8), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(9), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(10), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        strDetail = strDetail & IncreaseCellBy(strMonthAmounts(11), txtIncreaseAllBy.Text, chkIncreaseAllBy.Checked) & ":"
                        dgv1.Item(9, intCount).Value = strDetail
                    End If

                End If
            Next intCount

        End If

        ' The panel is hidden even when the box was blank and nothing changed.
        ClearIncreaseAllBy()
    End Sub

    Private Sub ClearIncreaseAllBy()
        txtIncreaseAllBy.Visible = False
        btnIncreaseAllByOK.Visible = False
        lblIncreaseAllBy.Visible = False
        txtIncreaseAllBy.Text = ""
        ' The whole-number checkbox is ticked again so the next use starts from the same default.
        chkIncreaseAllBy.Checked = True
        chkIncreaseAllBy.Visible = False
        chkIncSpend.Visible = False
        chkIncIncome.Visible = False
        chkIncSel.Visible = False

    End Sub

    Private Sub txtIncreaseAllBy_Leave(sender As Object, e As EventArgs) Handles txtIncreaseAllBy.Leave
        ' Blank is allowed here; with a blank box, OK changes nothing.
        If Not IsNumeric(txtIncreaseAllBy.Text) Then
            If Len(Trim(txtIncreaseAllBy.Text)) > 0 Then
                MsgBox("Must be numeric or Blank")
                txtIncreaseAllBy.Text = ""
                txtIncreaseAllBy.Focus()
            End If
        End If
    End Sub

    Private Sub CreateDesktopIconToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateDesktopIconToolStripMenuItem.Click
        CreateShortcutWithNODefaultFolder()
    End Sub
    Private Sub ChangeMonthLabels()
        Dim strMonths() As String
        ' Return_Month_Names must return at least twelve names. Index 0 to 11 feed lblMonth1 to
        ' lblMonth12, in the order the calendar type defines.
        strMonths = Return_Month_Names(CInt(glbCalendarType))
        lblMonth1.Text = strMonths(0)
        lblMonth2.Text = strMonths(1)
        lblMonth3.Text = strMonths(2)
        lblMonth4.Text = strMonths(3)
        lblMonth5.Text = strMonths(4)
        lblMonth6.Text = strMonths(5)
        lblMonth7.Text = strMonths(6)
        lblMonth8.Text = strMonths(7)
        lblMonth9.Text = strMonths(8)
        lblMonth10.Text = strMonths(9)
        lblMonth11.Text = strMonths(10)
        lblMonth12.Text = strMonths(11)
    End Sub

    Private Sub CombineExpenditureAndIncomeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CombineExpenditureAndIncomeToolStripMenuItem.Click
        ' Both answers are saved, so choosing No also overwrites any earlier "Yes".
        If MsgBox("Do you want to combine Expenditure and Income", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Save_Settings_Combine("Yes")
            blnCombine = True
        Else
            Save_Settings_Combine("No")
            blnCombine = False
        End If
    End Sub

    Private Sub RegistrationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistrationToolStripMenuItem.Click
        Dim strResult As String
        Dim strAccessKey As String
        ' The stored registration key is converted into the form shown in the dialog. The key
        ' returned by the dialog is checked against an access key calculated from that displayed
        ' form.
        strAccessKey = Convert_Registration_Key_For_Display(glbRegistrationKey)
        Dim frmReg As New frmRegistration(strAccessKey)
        strResult = frmReg.ShowDialog
        ' A matching key is saved. Any other result ends the program at once through End, without
        ' the usual form closing events.
        If strResult = Calculate_Registration_Access_Key(strAccessKey) Then
            Call Save_Settings_Access_Key(strResult)
        Else
            MsgBox("Access key was incorrect. Program is closing")
            End
        End If
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        If dgv1.SelectedRows.Count = 0 Then
            MsgBox("Select the row or rows you want to move first")
            Exit Sub
        End If

        Dim intCount As Integer = 0
        Dim dgvArray() As Integer
        Dim RowDgv As DataGridViewRow
        Dim intMoved() As Integer
        Dim intMovedCount As Integer = 0

        intCount = 0
        ' The indexes of the selected rows are gathered first, because moving rows changes the
        ' grid while it is being walked.
        For Each RowDgv In dgv1.SelectedRows
            ReDim Preserve dgvArray(intCount)
            dgvArray(intCount) = RowDgv.Index
            intCount = intCount + 1
        Next

        ' Sort the rows ascending so rows are moved from top to bottom
        Array.Sort(dgvArray)

        For intCount = 0 To dgvArray.Length - 1
            ' A row already at index 0 cannot move up and is skipped.
            If dgvArray(intCount) <> 0 Then
                RowDgv = New DataGridViewRow
                RowDgv = dgv1.Rows(dgvArray(intCount))
                ' The row is removed and put back one place higher. Because blnLoad is False, the
                ' Insert raises dgv1_RowsAdded, which selects that row and sets intBefore.
                dgv1.Rows.RemoveAt(dgvArray(intCount))
                dgv1.Rows.Insert(dgvArray(intCount) - 1, RowDgv)
                intMovedCount = intMovedCount + 1
                ReDim Preserve intMoved(intMovedCount - 1)
                intMoved(intMoved.Length - 1) = dgvArray(intCount) - 1
            End If

        Next intCount

        ' The selection that RowsAdded made during the moves is cleared, and only the rows at
        ' their new positions are selected.
        dgv1.ClearSelection()
        If intMovedCount > 0 Then
            For intCount = 0 To intMoved.Length - 1
                dgv1.Rows(intMoved(intCount)).Selected = True
            Next
        End If
        blnSaveItems = True

    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        If dgv1.SelectedRows.Count = 0 Then
            MsgBox("Select the row or rows you want to move first")
            Exit Sub
        End If

        Dim intCount As Integer = 0
        Dim dgvArray() As Integer
        Dim RowDgv As DataGridViewRow
        Dim intMoved() As Integer
        Dim intMovedCount As Integer = 0

        intCount = 0
        For Each RowDgv In dgv1.SelectedRows
            ReDim Preserve dgvArray(intCount)
            dgvArray(intCount) = RowDgv.Index
            intCount = intCount + 1
        Next

        ' Sort the rows ascending first
        Array.Sort(dgvArray)
        ' Flip the array to sort from bottom to top
        Array.Reverse(dgvArray)

        ' Rows are handled from the bottom up so a lower row moves out of the way before the row
        ' above it. For example, rows 2 and 4 in a six-row grid move to 3 and 5. A row already
        ' last is skipped.
        For intCount = 0 To dgvArray.Length - 1
            If dgvArray(intCount) <> dgv1.Rows.Count - 1 Then
                RowDgv = New DataGridViewRow
                RowDgv = dgv1.Rows(dgvArray(intCount))
                dgv1.Rows.RemoveAt(dgvArray(intCount))
                dgv1.Rows.Insert(dgvArray(intCount) + 1, RowDgv)
                intMovedCount = intMovedCount + 1
                ReDim Preserve intMoved(intMovedCount - 1)
                intMoved(intMoved.Length - 1) = dgvArray(intCount) + 1
            End If

        Next intCount

        dgv1.ClearSelection()
        If intMovedCount > 0 Then
            For intCount = 0 To intMoved.Length - 1
                dgv1.Rows(intMoved(intCount)).Selected = True
            Next
        End If
        blnSaveItems = True
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click


        If dgv1.SelectedRows.Count = 0 Then
            MsgBox("Select the row or rows you want to move first")
            Exit Sub
        End If


        ' Every selected row is removed. The budget is then marked as changed and as needing a
        ' save, and the entry fields are cleared.
        For Each RowDgv As DataGridViewRow In dgv1.SelectedRows
            dgv1.Rows.Remove(RowDgv)
        Next
        dgv1.ClearSelection()
        blnNewBudget = True
        blnSaveItems = True
        ClearFields()

    End Sub

    Private Sub UseNegativeForIncomeOnSummaryToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Either answer sets blnIncomeNegative and saves the matching "Yes" or "No".
        If MsgBox("Do you wnat to use negative signs for Income on Monthly summary?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Save_Settings_Negative("Yes")
            blnIncomeNegative = True
        Else
            Save_Settings_Negative("No")
            blnIncomeNegative = False

        End If
    End Sub

    Private Sub txtOpeningBalance_Leave(sender As Object, e As EventArgs) Handles txtOpeningBalance.Leave
        ' Unlike the amount boxes, the opening balance may be negative. Only non-numeric text is
        ' rejected.
        If Len(txtOpeningBalance.Text) > 0 Then
            If Not IsNumeric(txtOpeningBalance.Text) Then
                MsgBox("If entered the Opening Balance must be numeric")
                txtOpeningBalance.Text = ""
                txtOpeningBalance.Focus()
            End If
        End If
    End Sub

    Private Sub ReverseSpenAndIncomeSignedFieldsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReverseSpenAndIncomeSignedFieldsToolStripMenuItem.Click
        Dim strType As String = ""


        ' The message shows the current setting. Yes flips blnIncomeNegative and saves the new
        ' value; No leaves both unchanged.
        If blnIncomeNegative Then strType = "Income is currently showing as negative values. " Else strType = "Spend is currently showing as negative values. "
        If MsgBox(strType & vbCrLf & "Do you want to change setting?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If blnIncomeNegative Then blnIncomeNegative = False Else blnIncomeNegative = True
            If blnIncomeNegative Then
                Save_Settings_Negative("Yes")
            Else
                Save_Settings_Negative("No")
            End If
        Else
            MsgBox("Setting will remain unchanged")
        End If

    End Sub

    Private Sub txtOpeningBalance_TextChanged(sender As Object, e As EventArgs) Handles txtOpeningBalance.TextChanged
        ' Edits made while a budget loads do not mark it as changed.
        If blnLoad = False Then
            blnNewBudget = True
            blnSaveItems = True
        End If

    End Sub

    Private Sub AddOrChangePasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddOrChangePasswordToolStripMenuItem.Click
        Dim RegPasswords As New frmPasswords

        RegPasswords.ShowDialog()
    End Sub

    Private Sub SuppressZeroesOnMonthlySummaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SuppressZeroesOnMonthlySummaryToolStripMenuItem.Click
        Dim strType As String = ""


        ' The message shows the current state. Yes flips blnShowZeroes and saves it; No leaves it
        ' unchanged.
        If blnShowZeroes Then strType = "Currently showing Zeroes on the summary screen." Else strType = "Currently supressing Zeroes on the summary screen."
        If MsgBox(strType & vbCrLf & "Do you want to change setting?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If blnShowZeroes Then blnShowZeroes = False Else blnShowZeroes = True
            If blnShowZeroes Then
                Save_Settings_ShowZeroes("Yes")
            Else
                Save_Settings_ShowZeroes("No")
            End If
        Else
            MsgBox("Setting will remain unchanged")
        End If

    End Sub

    Private Sub dgv1_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgv1.RowsAdded
        ' Outside loading, each added or inserted row is scrolled to the middle of the view and
        ' selected, and intBefore is set to its index. This includes rows re-inserted by btnUp and
        ' btnDown.
        If blnLoad = False Then
            Call PositionRowInMiddle(e.RowIndex)
            dgv1.Rows(e.RowIndex).Selected = True
            intBefore = e.RowIndex
        End If

    End Sub


End Class
