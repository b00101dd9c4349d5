' Event handlers for the budget items form. The combine handler takes a "~"-separated list of file
' names from a file-selection dialog and appends each file to the grid, passing one
' opening-balance variable through every append. Two menu handlers show the current state of a
' shared yes/no flag, flip it on confirmation and save the new value as "Yes" or "No". Three
' checkbox handlers keep the "selected" option exclusive of the spend and income options.
Partial Public Class frmItems
    Inherits System.Windows.Forms.Form

    Private Sub CombineBudgetFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CombineBudgetFilesToolStripMenuItem.Click

        Dim frm As New frmFiles
        Dim arr() As String
        Dim intIndex As Integer = 0
        Dim intOpeningBalance As Integer = 0

        If blnAllowPaymentsAndIncome Then
            MsgBox("Combining Budget files does not combine " & _
               "the associated Transaction detail files")
        End If

        ' A blank or non-numeric box leaves the balance at 0, and CInt rounds decimals to the
        ' nearest even integer, so "12.5" becomes 12.
        If IsNumeric(txtOpeningBalance.Text) Then intOpeningBalance = CInt(txtOpeningBalance.Text)
        ' The dialog's result is treated as file names joined by "~", and an empty result skips
        ' the merge.
        Dim strFileList As String = frm.ShowDialog()
        If Len(strFileList) <> 0 Then
            arr = Split(strFileList, "~")
            ' The last split element is never appended, so "a~b~" splits into three elements and
            ' only indices 0 and 1 are processed.
            Do While intIndex < arr.Length - 1
                ' The same balance variable goes to each append call, and its final value is
                ' written back to the text box below.
                AppendAFile(dgv1, arr(intIndex), intOpeningBalance)
                intIndex += 1
            Loop
            blnNewBudget = True
            txtOpeningBalance.Text = intOpeningBalance.ToString
        End If

    End Sub

    Private Sub btnEnterDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' A non-empty current file name is required before the details dialog can open.
        If Len(strCurrentFileName) > 0 Then
            Dim frm As New frmWeekDtls
            frm.ShowDialog()
        Else
            MsgBox("No Budget details have been entered and saved." & vbCrLf & " This must be done " & _
                   "before entering actual spend and income details")
        End If

    End Sub

    Private Sub AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem.Click

        Dim strMsg As String = ""

        If blnAllowPaymentsAndIncome Then
            strMsg = "Currently allows actual spend and income to be recorded."
        Else
            strMsg = "Currently supressing actual spend and income to be recorded."
        End If

        If MsgBox(strMsg & _
               vbCrLf & _
               "Do you want to change setting?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The flag is flipped before saving, so the saved text always matches the new value.
            ' Answering No changes neither the flag nor the saved setting.
            If blnAllowPaymentsAndIncome Then
                blnAllowPaymentsAndIncome = False
            Else
                blnAllowPaymentsAndIncome = True
            End If
            If blnAllowPaymentsAndIncome Then
                'save settings
                Call Save_Settings_AllowPaymentsAndIncome("Yes")
            Else
                Call Save_Settings_AllowPaymentsAndIncome("No")
            End If
        Else
            MsgBox("Setting will remain unchanged")
        End If

    End Sub

    Private Sub cboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles cboType.SelectedIndexChanged

    End Sub

    Private Sub chkIncSpend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles chkIncSpend.CheckedChanged
        ' Only checking a box clears the other option. Clearing chkIncSel raises its own handler,
        ' but with Checked false that handler does nothing, so the two handlers cannot loop.
        If chkIncSpend.Checked Then
            chkIncSel.Checked = False
        End If
    End Sub

    Private Sub chkIncIncome_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles chkIncIncome.CheckedChanged

        If chkIncIncome.Checked Then
            chkIncSel.Checked = False
        End If

    End Sub

    Private Sub chkIncSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles chkIncSel.CheckedChanged

        ' Checking "selected" clears both spend and income. Either of those can still be checked
        ' alone or together.
        If chkIncSel.Checked Then
            chkIncSpend.Checked = False
            chkIncIncome.Checked = False
        End If
    End Sub

    Private Sub ShowCommasOnMonthlySummaryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
       Handles ShowCommasOnMonthlySummaryToolStripMenuItem.Click

        Dim strMsg As String = ""

        If blnShowCommas Then
            strMsg = "Currently showing Commas on the summary screen."
        Else
            strMsg = "Currently supressing Commas on the summary screen."
        End If

        If MsgBox(strMsg & _
               vbCrLf & _
               "Do you want to change setting?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The comma setting uses the same flip-then-save pattern, storing "Yes" or "No" to
            ' match the new flag.
            If blnShowCommas Then
                blnShowCommas = False
            Else
                blnShowCommas = True
            End If
            If blnShowCommas Then
                'save settings
                Call Save_Settings_ShowCommas("Yes")
            Else
                Call Save_Settings_ShowCommas("No")
            End If
        Else
            MsgBox("Setting will remain unchanged")
        End If

    End Sub

End Class
