Public Class frmCalendar

    ''' <summary>
    ''' True while Load sets the combo text, so validation is skipped; Load draws the grid itself.
    ''' </summary>
    Dim blnLoad As Boolean = True

    Private Sub cboMonth_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMonth.Leave
        Validate_Start_Month()
    End Sub

    Private Sub cboMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMonth.SelectedIndexChanged
        If blnLoad Then
            Exit Sub
        End If
        Validate_Start_Month()
    End Sub

    Private Sub Validate_Start_Month()
        If cboMonth.Text = "" Then
            Exit Sub
        End If
        If IsNumeric(cboMonth.Text) Then
            If CInt(cboMonth.Text) <= 0 Or CInt(cboMonth.Text) > 12 Then
                MsgBox("Month must be in the range 1 to 12")
                btnCancel.Focus()
                Exit Sub
            End If
            Display_Months_In_Grid()
        Else
            MsgBox("Month must be numeric")
            cboMonth.Text = ""
            btnCancel.Focus()
        End If
    End Sub

    Private Sub frmCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        blnLoad = True
        ' "G" starts the year in month 1 and "F" in month 7; any other numeric stored value is used
        ' as the month number itself, and an empty or other one shows month 1.
        If glbCalendarType = "G" Then
            cboMonth.Text = "1"
        ElseIf glbCalendarType = "F" Then
            cboMonth.Text = "7"
        ElseIf IsNumeric(glbCalendarType) Then
            cboMonth.Text = glbCalendarType
        Else
            cboMonth.Text = "1"
        End If

        dgvMonths.Rows.Add()
        Display_Months_In_Grid()
        blnLoad = False
    End Sub
    Private Sub Display_Months_In_Grid()
        Dim strMonths() As String
        Dim intCount As Integer = 0
        strMonths = Return_Month_Names(CInt(cboMonth.Text))
        intCount = 0
        ' Fills cells 0 to 11 of row 0, so Return_Month_Names must return at least twelve names.
        Do While intCount <= 11
            dgvMonths.Item(intCount, 0).Value = strMonths(intCount)
            intCount += 1
        Loop
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Stores the month number itself rather than a "G" or "F" code; an empty or invalid month
        ' is not stored.
        If Not IsNumeric(cboMonth.Text) OrElse CInt(cboMonth.Text) <= 0 OrElse CInt(cboMonth.Text) > 12 Then
            MsgBox("Month must be in the range 1 to 12")
            Exit Sub
        End If
        Save_Settings_Calendar(cboMonth.Text)
        glbCalendarType = cboMonth.Text
        Me.Close()
    End Sub

End Class
