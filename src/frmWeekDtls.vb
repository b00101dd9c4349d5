' Shows a twelve-month grid where each row holds a month name, up to six week cells from
' glbMonthWeeks, and then the actual and budget spend and income totals. On load the form fills
' the week table with CalcWeekDates and then builds the grid. Clicking a month or week cell opens
' frmEnterSpendDetails as a modal dialog, and the grid is rebuilt when it closes. Start New Year
' deletes the transactions file, reloads the transactions and rebuilds the grid.
Imports System.IO

Public Class frmWeekDtls
    Private Sub frmWeekDtls_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call ScreenChange(Me)
        txtFor.Text = strCustomer
        ' This must run before Display_screen, because the grid's week cells are read from
        ' glbMonthWeeks.
        Call CalcWeekDates()
        Call Display_screen()
    End Sub

    Private Sub Display_screen()
        'put the transactions into the grid. 

        Dim intidx As Integer = 0
        Dim strMon As String = ""
        ' A bound of 12 gives slots 0 to 12, and the grid reads only 0 to 11, so the returned
        ' month numbers are used directly as row indices.
        Dim intActSpd(12) As Integer
        Dim intActInc(12) As Integer
        Dim intBdgSpd(12) As Integer
        Dim intBdgInc(12) As Integer
        Dim intIncMlt As Integer = 0
        Dim intSpdMlt As Integer = 0

        ' The totals are recalculated on every display, so each redraw picks up transactions
        ' changed in the detail dialog.
        Call Calculate_Actual_GLB_Totals()

        ' Both kinds of value are shown as positive. If income is held negative, an income total
        ' of -500 shows as 500 and a spend of 200 stays 200. Otherwise a spend of -200 shows as
        ' 200.
        If blnIncomeNegative = True Then
            intIncMlt = -1  'The Income Values are held as negative and need to be changed
            intSpdMlt = 1
        Else
            intIncMlt = 1
            intSpdMlt = -1
        End If

        ' The totals are held by budget-year position; each goes to its calendar month's row.
        Dim intMonthNumbers() As Integer = Return_Column_Month_Numbers()
        For intidx = 0 To 11
            intActInc(intMonthNumbers(intidx)) = glbAIMthVal(intidx) * intIncMlt
            intBdgInc(intMonthNumbers(intidx)) = glbBIMthVal(intidx) * intIncMlt
            intActSpd(intMonthNumbers(intidx)) = glbASMthVal(intidx) * intSpdMlt
            intBdgSpd(intMonthNumbers(intidx)) = glbBSMthVal(intidx) * intSpdMlt
        Next
        ' Rows are cleared first because this method runs again after each dialog and after a new
        ' year, and would otherwise append a second set of twelve rows.
        dgv1.Rows.Clear()
        For intidx = 0 To 11
            strMon = glbMonthNamesG(intidx)

            ' Column order is the month name, six week cells, actual spend, actual income, budget
            ' spend and budget income. The "G" format prints the integer without separators.
            dgv1.Rows.Add({strMon, glbMonthWeeks(intidx, 0), glbMonthWeeks(intidx, 1), glbMonthWeeks(intidx, 2), glbMonthWeeks(intidx, 3), glbMonthWeeks(intidx, 4), glbMonthWeeks(intidx, 5), Format(intActSpd(intidx), "G"), Format(intActInc(intidx), "G"), Format(intBdgSpd(intidx), "G"), Format(intBdgInc(intidx), "G")})
        Next
    End Sub

    Private Sub dgv1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv1.CellContentClick

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        Dim strProgPath As String = My.Application.Info.DirectoryPath

        Try
            ' The help file is looked for beside the executable, and any failure to open it shows
            ' the message instead.
            Help.ShowHelp(GeneralModule.frmHelp, strProgPath & "\SimpleBudget.chm")
        Catch
            MsgBox("Help files could not be opened")
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Dim strCopyright As String = Chr(169)

        MsgBox("Written by Pat Doe at Northwind Tools" & strCopyright & " 2017")
    End Sub

    Private Sub btnNewYear_Click(sender As Object, e As EventArgs) Handles btnNewYear.Click
        If MsgBox("This will clear All transactions entered into the system." & vbCrLf &
                  "If you do not want to do this then go back to the Budget entry screen and save the files as a new name" & vbCrLf &
                  "Then come back here and Start New Year'" & vbCrLf &
                  "The old files will remain under the old file name but all transactions will be cleared from the New filename." & vbCrLf &
                  "Do you want to continue and delete the transactions?", vbYesNo) = vbYes Then
            If File.Exists(strCurrentTransFileName) = True Then
                File.Delete(strCurrentTransFileName)
            End If
            ' The file name is cleared even when no file existed, and the transactions held in
            ' memory are cleared with it, so later totals are built without them.
            strCurrentTransFileName = ""
            LoadDGVTrans()
            Call Display_screen()
        End If
    End Sub

    Private Sub dgv1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv1.CellClick
        'If the selected month has Transactions then the detail screen will be called up
        Dim strWeek As String = ""
        Dim strMonth As String = ""
        Dim intSearch As Integer = 0
        'See if the column selected is not a Month column and adjust if it is
        If e.RowIndex >= 0 And e.RowIndex <= 12 Then
            If e.ColumnIndex = 0 Then 'Month columm so check all weeks starting with the last
                ' Week columns are scanned from 6 down to 1, so the first non-empty cell found is
                ' the month's last filled week.
                For intSearch = 6 To 1 Step -1
                    If Trim(dgv1.Item(intSearch, e.RowIndex).Value) <> "" Then
                        'there was something within the row so process the results
                        strWeek = Strings.Left(Trim(dgv1.Item(1, e.RowIndex).Value), 9) & Strings.Right(Trim(dgv1.Item(intSearch, e.RowIndex).Value), 5)
                        strMonth = Trim(dgv1.Item(0, e.RowIndex).Value)
                        Exit For
                    End If
                Next
                ' If no week cell is filled, the dialog still opens with an empty month and week.
                Dim frm2 As New frmEnterSpendDetails(strMonth, strWeek, "")
                frm2.ShowDialog()
                Call Display_screen()
                Exit Sub
            Else
                ' Columns 1 to 6 are the week cells. Clicks on the total columns are refused.
                If e.ColumnIndex > 0 And e.ColumnIndex <= 6 Then
                    If Trim(dgv1.Item(e.ColumnIndex, e.RowIndex).Value) = "" Then
                        MsgBox("Select a week that has nominated days for the week in question")
                        Exit Sub
                    End If
                    strWeek = Trim(dgv1.Item(e.ColumnIndex, e.RowIndex).Value)
                    strMonth = Trim(dgv1.Item(0, e.RowIndex).Value)
                    Dim frm2 As New frmEnterSpendDetails(strMonth, strWeek, "")
                    frm2.ShowDialog()
                    ' The grid is redrawn after the modal dialog closes, so changed totals appear
                    ' at once.
                    Call Display_screen()
                    Exit Sub
                Else
                    MsgBox("Select one of the weeks for the month selected")
                    Exit Sub
                End If

            End If
        Else
            MsgBox("Select a row for one of the months displayed")
            Exit Sub
        End If

    End Sub


End Class
