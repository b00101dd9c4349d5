Partial Public Class frmWhatIf
    Inherits Form

    ' dgv1 display index (shown on screen)
    ' SingleYear real index (internally stored)
    ' As a concept - columns can be shuffled and still be referred to by their order (display index)
    ' To do this the column is shown via its DisplayIndex property, and referred to via its Index
    ' property. A table (ColConv) is used to convert between these 2 values, defined when grid
    ' headers are set up.
    Private Function FindRealIndex(ByVal passDisplayIndex As Integer) As Integer
        ' Converts col no into its previous order number (or sequential number for when added)
        ' Used when getting data from the displayed grid - to make sure it ends up in the correct place. 

        Dim intTempCounter As Integer = 0
        Dim intColNo As Integer = 0

        ' ColConv is searched for real indexes 0 to 15. A display index that is not found returns
        ' 0, and if values repeat the first match wins. For example, ColConv(3) = 5 gives
        ' FindRealIndex(5) = 3.
        For intTempCounter = 0 To 15
            If ColConv(intTempCounter) = passDisplayIndex Then
                intColNo = intTempCounter
                Exit For
            End If
        Next
        Return intColNo
    End Function
    ''' <summary>
    ''' This is the reverse of FindRealIndex, a direct lookup; passRealIndex must be a valid ColConv
    ''' index.
    ''' </summary>
    Private Function FindDisplayIndex(ByVal passRealIndex As Integer) As Integer
        ' Converts col no into its previous order number (or sequential number for when added)
        ' Used when getting data from the displayed grid - to make sure it ends up in the correct place. 

        Return ColConv(passRealIndex)
    End Function

    ''' <summary>
    ''' Makes passDestDGV a full copy of passSourceDGV (columns, rows, values, fonts, back colours
    ''' and tags), replacing whatever it held.
    ''' </summary>
    Private Sub CopyDGVToAnother(ByRef passSourceDGV As DataGridView, ByRef passDestDGV As DataGridView)
        ' ********** Destination DataGridView is setup by copying from frmNewColumns **************
        ' Columns have already been added, rows as well but these must be cleared
        ' to avoid duplicate rows. (Number of rows dictates size of grid, not the grid size property)

        passDestDGV.AllowUserToAddRows = False    ' set to false for code to succeed

        ' Columns are cleared too and rebuilt from clones of the source columns, so cell positions
        ' line up one to one in the copy loop below.
        passDestDGV.Rows.Clear()
        passDestDGV.Columns.Clear()

        ' This is always true after the Clear above.
        If passDestDGV.Columns.Count = 0 Then       ' Column list is completely cleared so this function will rebuild it.
            For Each passedColumn As DataGridViewColumn In passSourceDGV.Columns
                passDestDGV.Columns.Add(TryCast(passedColumn.Clone, DataGridViewColumn))
            Next
        End If

        Dim tempRow As New DataGridViewRow      ' Start again, ensuring there are no duplicates - make sure there is always a new row

        For intRowTempCounter As Integer = 0 To passSourceDGV.Rows.Count - 1
            ' The cloned row brings the cell layout. Value, a style of the cell's own and Tag are
            ' then copied cell by cell by position, which relies on the columns matching.
            tempRow = passSourceDGV.Rows(intRowTempCounter).Clone     ' don't pass pointers to source - use copy
            Dim intColTempCounter As Integer = 0    ' Needed to track where we are within the cell you create for each row

            For Each passedCell As DataGridViewCell In passSourceDGV.Rows(intRowTempCounter).Cells
                tempRow.Cells(intColTempCounter).Value = passedCell.Value
                tempRow.Cells(intColTempCounter).Style = New DataGridViewCellStyle(passedCell.Style)
                tempRow.Cells(intColTempCounter).Tag = passedCell.Tag
                intColTempCounter = intColTempCounter + 1
            Next

            passDestDGV.Rows.Add(tempRow)
        Next
    End Sub

    Public Function FormatCellZeroString(ByVal passField As String) As String
        ' This function will cover both and validate for a number before using the FormatCellZero function.

        Dim intReturnVal As Integer = 0
        Dim strReturnVal As String = ""

        ' Make sure it's a number first
        If IsNumeric(Trim(passField)) Then
            ' Assigning the trimmed text to an Integer rounds any fraction with banker's rounding,
            ' so "2.5" gives 2. It throws on values outside the Integer range.
            intReturnVal = Trim(passField)
            strReturnVal = FormatCellZero(intReturnVal)
        Else
            ' Blank or non-numeric text always returns an empty string.
            strReturnVal = ""
        End If

        Return strReturnVal

    End Function

    Public Function FormatCellZero(ByVal passField As Integer) As String
        ' Will take the number and format it depending on the settings of the show 0s and commas

        Dim strReturnVal As String = ""
        ' Return zero values?
        If blnShowZeroes Then
            ' With commas?
            If blnShowCommas Then
                ' The trailing 0 keeps a single "0" for zero; 1234567 gives "1,234,567".
                strReturnVal = Format(passField, "##,###,##0")
            Else
                strReturnVal = Format(passField, "G")
            End If
        Else
            ' No 0s
            If blnShowCommas Then
                ' With only # placeholders a zero value formats as an empty string, which is how
                ' zeroes are hidden; 1234 gives "1,234".
                strReturnVal = Format(passField, "##,###,###")
            Else
                ' Zero gives ""; 1234 gives "1234".
                strReturnVal = Format(passField, "########")
            End If
        End If

        Return strReturnVal
    End Function
    Private Sub CalculateTotals(ByVal passGrid As DataGridView)
        ' Takes a grid full of data and calculates the totals in the Global variables
        ' COL 15 is the income / spend col (See constants)
        ' Cols 2 - 13 are months 1 - 12

        Dim intTempCounter As Integer = 0
        Dim intGridCounter As Integer = 0
        Dim intColCounter As Integer = 0

        ' Check all not empty before sending to Totals

        For intGridCounter = 0 To passGrid.RowCount - 1
            intTempCounter = 0
            ' Grid columns 2 to 13 map to month indexes 0 to 11 passed to Totals. Column 15 holds
            ' the spend or income type.
            For intColCounter = 2 To 13     ' Months are cols 2 - 13
                ' Trim of an empty cell gives "", so empty cells add nothing.
                If Trim(passGrid.Item(intColCounter, intGridCounter).Value) <> "" Then

                    Totals(passGrid.Item(15, intGridCounter).Value,
                              intTempCounter,
                                    passGrid.Item(intColCounter, intGridCounter).Value)
                End If

                intTempCounter = intTempCounter + 1

            Next
        Next
    End Sub

    ''' <summary>
    ''' Adds one grid value to the month boxes. PassMth is 0 based, so 0 is month 1.
    ''' </summary>
    Private Sub Totals(ByVal passType As String,
                      ByVal PassMth As Integer,
                    ByVal passValue As Integer)


        ' Look after the insert so Totals can just do additions.

        ' Datatypes in table are all integers

        ' INPUT:    passType - spend / income item
        '           PassMth - column no - used as month no.
        '           passvalue - amt to be added / subtracted

        Try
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
                ' Only month indexes 0 to 11 have boxes.
                Case Else
                    MsgBox("Month is incorrect value. Value = " & PassMth.ToString)
            End Select

        Catch ex As Exception
            MsgBox("Totals Error")
        End Try

    End Sub
    ''' <summary>
    ''' Adds passValue onto the month's spend or income box, the annual spend or income total, the
    ''' month subtotal and txtMonthlyTotal.
    ''' </summary>
    Private Sub CalcMonthTotals(ByVal passType As String, ByVal passValue As Integer, ByRef passExpVal As TextBox, ByRef passIncVal As TextBox, ByRef passTotVal As TextBox)
        ' First, make sure there's a number there we can add to. 
        Try

            Dim intTempValue As Integer = passValue

            If passType = "Spend" Then
                ' Hidden-zero formatting can leave a box empty, so an empty box means no total
                ' yet, and the value is written as is rather than added.
                If Len(passExpVal.Text) = 0 Then
                    passExpVal.Text = FormatCellZero(intTempValue)
                Else
                    passExpVal.Text = FormatCellZero((CInt(passExpVal.Text) + intTempValue))
                End If
                If Len(txtAnnualBudget.Text) = 0 Then
                    txtAnnualBudget.Text = "0"
                End If
                txtAnnualBudget.Text = FormatCellZero((CInt(txtAnnualBudget.Text) + intTempValue))

            Else    ' is an income entry
                If Len(passIncVal.Text) = 0 Then
                    passIncVal.Text = FormatCellZero(intTempValue)
                Else
                    passIncVal.Text = FormatCellZero((CInt(passIncVal.Text) + intTempValue))
                End If
                If Len(txtIncomeBudget.Text) = 0 Then
                    txtIncomeBudget.Text = "0"
                End If
                txtIncomeBudget.Text = FormatCellZero((CInt(txtIncomeBudget.Text) + intTempValue))
            End If

            ' The month subtotal takes the value with its own sign for both spend and income. Any
            ' netting has to come from the sign of the grid value.
            If Len(passTotVal.Text) = 0 Then
                passTotVal.Text = FormatCellZero(intTempValue)
            Else
                passTotVal.Text = FormatCellZero((CInt(passTotVal.Text) + intTempValue))
            End If

            If Len(txtMonthlyTotal.Text) = 0 Then
                txtMonthlyTotal.Text = "0"
            End If
            txtMonthlyTotal.Text = FormatCellZero(CInt(txtMonthlyTotal.Text) + intTempValue)

            ' The running balance is recomputed after every single value added, so filling from a
            ' full grid repeats it once per non-empty month cell.
            CalcProgTotals()
        Catch ex As Exception
            MsgBox("CalcMonthTotals - Error = " & ex.Message)
        End Try
    End Sub

    Private Sub CalcProgTotals()
        ' Calculates the progressive total columns on the form

        Try

            ' Empty boxes, including the start balance, become "0" here so the CInt calls below
            ' have a number to read. SpaceTotals blanks them again at the end.
            ClearTotals()       ' Will check for values in Totals columns and replace with Zero or Spaces as appropriate

            ' Each month reads the previous month's balance, so the steps must run in order from 1
            ' to 12. For example, a start of 1000, a month 1 subtotal of -200 and a month 2
            ' subtotal of 300 give 800 and then 1100.
            txtPMth1.Text = FormatCellZero((CInt(txtStartBalance.Text) + CInt(txtTMth1.Text)))
            ' ClearTotals runs again after every step because FormatCellZero returns "" for a zero
            ' result when zeroes are hidden. CInt("") would then throw before the next month is
            ' reached.
            ClearTotals()
            txtPMth2.Text = FormatCellZero((CInt(txtPMth1.Text) + CInt(txtTMth2.Text)))
            ClearTotals()
            txtPMth3.Text = FormatCellZero((CInt(txtPMth2.Text) + CInt(txtTMth3.Text)))
            ClearTotals()
            txtPMth4.Text = FormatCellZero((CInt(txtPMth3.Text) + CInt(txtTMth4.Text)))
            ClearTotals()
            txtPMth5.Text = FormatCellZero((CInt(txtPMth4.Text) + CInt(txtTMth5.Text)))
            ClearTotals()
            txtPMth6.Text = FormatCellZero((CInt(txtPMth5.Text) + CInt(txtTMth6.Text)))
            ClearTotals()
            txtPMth7.Text = FormatCellZero((CInt(txtPMth6.Text) + CInt(txtTMth7.Text)))
            ClearTotals()
            txtPMth8.Text = FormatCellZero((CInt(txtPMth7.Text) + CInt(txtTMth8.Text)))
            ClearTotals()
            txtPMth9.Text = FormatCellZero((CInt(txtPMth8.Text) + CInt(txtTMth9.Text)))
            ClearTotals()
            txtPMth10.Text = FormatCellZero((CInt(txtPMth9.Text) + CInt(txtTMth10.Text)))
            ClearTotals()
            txtPMth11.Text = FormatCellZero((CInt(txtPMth10.Text) + CInt(txtTMth11.Text)))
            ClearTotals()
            txtPMth12.Text = FormatCellZero((CInt(txtPMth11.Text) + CInt(txtTMth12.Text)))

            SpaceTotals()       ' If user doesn't want 0 values then this part will set to ""

        Catch ex As Exception
            MsgBox("CalcProgTotals error = " & ex.Message)
        End Try
    End Sub

    Private Sub ClearTotals()
        ' Takes Totals and checks for empty values, sets to zero prior to adding / subtracting

        ' PROGRESSIVES
        If Len(txtStartBalance.Text) = 0 Then
            txtStartBalance.Text = "0"
        End If
        If Len(txtPMth1.Text) = 0 Then
            txtPMth1.Text = "0"
        End If
        If Len(txtPMth2.Text) = 0 Then
            txtPMth2.Text = "0"
        End If
        If Len(txtPMth3.Text) = 0 Then
            txtPMth3.Text = "0"
        End If
        If Len(txtPMth4.Text) = 0 Then
            txtPMth4.Text = "0"
        End If
        If Len(txtPMth5.Text) = 0 Then
            txtPMth5.Text = "0"
        End If
        If Len(txtPMth6.Text) = 0 Then
            txtPMth6.Text = "0"
        End If
        If Len(txtPMth7.Text) = 0 Then
            txtPMth7.Text = "0"
        End If
        If Len(txtPMth8.Text) = 0 Then
            txtPMth8.Text = "0"
        End If
        If Len(txtPMth9.Text) = 0 Then
            txtPMth9.Text = "0"
        End If
        If Len(txtPMth10.Text) = 0 Then
            txtPMth10.Text = "0"
        End If
        If Len(txtPMth11.Text) = 0 Then
            txtPMth11.Text = "0"
        End If
        If Len(txtPMth12.Text) = 0 Then
            txtPMth12.Text = "0"
        End If


        ' SUBTOTALS
        If Len(txtTMth1.Text) = 0 Then
            txtTMth1.Text = "0"
        End If
        If Len(txtTMth2.Text) = 0 Then
            txtTMth2.Text = "0"
        End If
        If Len(txtTMth3.Text) = 0 Then
            txtTMth3.Text = "0"
        End If
        If Len(txtTMth4.Text) = 0 Then
            txtTMth4.Text = "0"
        End If
        If Len(txtTMth5.Text) = 0 Then
            txtTMth5.Text = "0"
        End If
        If Len(txtTMth6.Text) = 0 Then
            txtTMth6.Text = "0"
        End If
        If Len(txtTMth7.Text) = 0 Then
            txtTMth7.Text = "0"
        End If
        If Len(txtTMth8.Text) = 0 Then
            txtTMth8.Text = "0"
        End If
        If Len(txtTMth9.Text) = 0 Then
            txtTMth9.Text = "0"
        End If
        If Len(txtTMth10.Text) = 0 Then
            txtTMth10.Text = "0"
        End If
        If Len(txtTMth11.Text) = 0 Then
            txtTMth11.Text = "0"
        End If
        If Len(txtTMth12.Text) = 0 Then
            txtTMth12.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' With zeroes hidden, FormatCellZero already returns "" for zero. A "0" here comes from
    ''' ClearTotals placeholders or from what was typed into the start balance.
    ''' </summary>
    Private Sub SpaceTotals()
        ' Will put blanks into the textboxes with values of 0
        ' Only if you don't want to show 0 values.

        If Not blnShowZeroes Then
            ' Start balance
            If txtStartBalance.Text = "0" Then
                txtStartBalance.Text = ""
            End If
            ' PROGRESSIVES
            If txtPMth1.Text = "0" Then
                txtPMth1.Text = ""
            End If
            If txtPMth2.Text = "0" Then
                txtPMth2.Text = ""
            End If
            If txtPMth3.Text = "0" Then
                txtPMth3.Text = ""
            End If
            If txtPMth4.Text = "0" Then
                txtPMth4.Text = ""
            End If
            If txtPMth5.Text = "0" Then
                txtPMth5.Text = ""
            End If
            If txtPMth6.Text = "0" Then
                txtPMth6.Text = ""
            End If
            If txtPMth7.Text = "0" Then
                txtPMth7.Text = ""
            End If
            If txtPMth8.Text = "0" Then
                txtPMth8.Text = ""
            End If
            If txtPMth9.Text = "0" Then
                txtPMth9.Text = ""
            End If
            If txtPMth10.Text = "0" Then
                txtPMth10.Text = ""
            End If
            If txtPMth11.Text = "0" Then
                txtPMth11.Text = ""
            End If
            If txtPMth12.Text = "0" Then
                txtPMth12.Text = ""
            End If

            ' SUBTOTALS
            If txtTMth1.Text = "0" Then
                txtTMth1.Text = ""
            End If
            If txtTMth2.Text = "0" Then
                txtTMth2.Text = ""
            End If
            If txtTMth3.Text = "0" Then
                txtTMth3.Text = ""
            End If
            If txtTMth4.Text = "0" Then
                txtTMth4.Text = ""
            End If
            If txtTMth5.Text = "0" Then
                txtTMth5.Text = ""
            End If
            If txtTMth6.Text = "0" Then
                txtTMth6.Text = ""
            End If
            If txtTMth7.Text = "0" Then
                txtTMth7.Text = ""
            End If
            If txtTMth8.Text = "0" Then
                txtTMth8.Text = ""
            End If
            If txtTMth9.Text = "0" Then
                txtTMth9.Text = ""
            End If
            If txtTMth10.Text = "0" Then
                txtTMth10.Text = ""
            End If
            If txtTMth11.Text = "0" Then
                txtTMth11.Text = ""
            End If
            If txtTMth12.Text = "0" Then
                txtTMth12.Text = ""
            End If
        End If
    End Sub


    ''' <summary>
    ''' Boxes are set to "" rather than "0"; the adding routines treat an empty box as zero. The
    ''' start balance is left as it is.
    ''' </summary>
    Private Sub ZeroAllTotals()
        ' Takes Totals and Progs zeroes all totals in the Textbox controls
        ' MONTH TOTALS
        txtMth1.Text = ""
        txtIMth1.Text = ""
        txtTMth1.Text = ""
        txtPMth1.Text = ""
        txtMth2.Text = ""
        txtIMth2.Text = ""
        txtTMth2.Text = ""
        txtPMth2.Text = ""
        txtMth3.Text = ""
        txtIMth3.Text = ""
        txtTMth3.Text = ""
        txtPMth3.Text = ""
        txtMth4.Text = ""
        txtIMth4.Text = ""
        txtTMth4.Text = ""
        txtPMth4.Text = ""
        txtMth5.Text = ""
        txtIMth5.Text = ""
        txtTMth5.Text = ""
        txtPMth5.Text = ""
        txtMth6.Text = ""
        txtIMth6.Text = ""
        txtTMth6.Text = ""
        txtPMth6.Text = ""
        txtMth7.Text = ""
        txtIMth7.Text = ""
        txtTMth7.Text = ""
        txtPMth7.Text = ""
        txtMth8.Text = ""
        txtIMth8.Text = ""
        txtTMth8.Text = ""
        txtPMth8.Text = ""
        txtMth9.Text = ""
        txtIMth9.Text = ""
        txtTMth9.Text = ""
        txtPMth9.Text = ""
        txtMth10.Text = ""
        txtIMth10.Text = ""
        txtTMth10.Text = ""
        txtPMth10.Text = ""
        txtMth11.Text = ""
        txtIMth11.Text = ""
        txtTMth11.Text = ""
        txtPMth11.Text = ""
        txtMth12.Text = ""
        txtIMth12.Text = ""
        txtTMth12.Text = ""

        txtPMth12.Text = ""
        ' Grand total
        txtAnnualBudget.Text = ""
        txtIncomeBudget.Text = ""
        txtMonthlyTotal.Text = ""
    End Sub

    ''' <summary>
    ''' This has no Handles clause. btnExit.Click is handled by btnExit_Click_1 below, which does
    ''' the same.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs)
        If blnChangedFigures Then
            ' The flag is cleared before the message so the warning shows once.
            blnChangedFigures = False
            MsgBox("Figures changed on this screen will not be reflected in the Budget." & Chr(13) & Chr(10) &
                   "'Actual' detail changes made by clicking on the 'Enter Details' button will be updated.")
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the running balance is redone, from the month subtotals already on screen.
    ''' </summary>
    Private Sub txtStartBalance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartBalance.Leave
        ' Calculate progressive totals but not budget details.

        CalcProgTotals()
    End Sub

    Private Sub txtStartBalance_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartBalance.TextChanged
        ' If startbalance changed then can assume user wasn't just refreshing for legacy data as would never change it for those. Will register as a change

        If Not blnLoad Then
            ' blnLoad keeps loading by code from counting as a user change. CalcProgTotals also
            ' rewrites this box between "" and "0", which raises this event too.
            blnChangedFigures = True
        End If

    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click

        Try
            ' The help file is expected under the storage folder's Data subfolder. Any failure to
            ' open it only shows a message.
            Help.ShowHelp(frmHelp, glbStorageFolder & "\Data\SimpleBudget.chm")
        Catch
            MsgBox("Help files could not be opened")
        End Try

    End Sub
    Private Sub PrintScreeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintScreeToolStripMenuItem.Click
        PrintMyForm(Me)
    End Sub

    Private Sub dgv1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv1.CellContentClick

    End Sub

    Private Sub dgv1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv1.CellClick

    End Sub

    Private Sub dgv1_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv1.CellMouseClick
        ' Not interested in the mouse click but the enter event. Only use in cell Entry

    End Sub

    Private Sub txtMth9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMth9.TextChanged

    End Sub

    Private Sub txtIMth3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIMth3.TextChanged

    End Sub

    Private Sub btnExit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If blnChangedFigures Then
            ' The flag is cleared before the message so the warning shows once per change.
            blnChangedFigures = False
            MsgBox("Figures changed on this screen will not be reflected in the Budget." & Chr(13) & Chr(10) &
                   "'Actual' detail changes made by clicking on the 'Enter Details' button will be updated.")
        End If
        Me.Close()
    End Sub

    Private Sub btnPrevYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevYear.Click
        ' THIS IS A COPY OF THE CODE USED IN GO TO YEAR -
        ' WIll dump the current grid so manipulations can occur and refresh from the dgv associated with the SingleYear global array.

        Dim intTempYear As Integer = 0

        ' DO NOT RESET the Grid Counter - it may be used in some routines

        ' Just actually make sure 
        If CInt(txtCurrentYear.Text) = 0 Then
            MsgBox("Cannot go back past year 0. Use the restart button")
            Exit Sub
        End If

        ' Year 0 is the floor, checked above, so SingleYear is never read at a negative index.
        txtCurrentYear.Text = CInt(txtCurrentYear.Text) - 1

        intTempYear = CInt(txtCurrentYear.Text)

        ' When the row counts differ, the current grid is recalculated and copied into that year
        ' instead of being loaded from it. This path returns early and leaves the start balance
        ' and txtGoToYear as they were.
        If SingleYear(intTempYear).RowCount <> dgv1.RowCount Then
            ' Different length so is a newly added row in that year.
            ' Will need to recalculate the grid. 
            RecalculateDGV1()       ' Refills the grid so subtotals all worked out automatically
            ' Then rebuild the totals
            ZeroAllTotals()
            CalculateTotals(dgv1)
            ' Then update all years done.
            CopyDGVToAnother(dgv1, SingleYear(intTempYear))
            CopyDGVToAnother(dgv1, EntryIntoCurrentYear)
            ' Figures just rebuilt from stored data count as unchanged.
            blnChangedFigures = False

            Exit Sub

        End If

        CopyDGVToAnother(SingleYear(intTempYear), dgv1)

        If chkOpBal.Checked Then
            ' intProgBal is read with the same year number used for SingleYear.
            txtStartBalance.Text = FormatCellZero(intProgBal(intTempYear))
        Else
            txtStartBalance.Text = ""
        End If

        ' The totals routines only add onto what is already in the boxes. They must be emptied
        ' before CalculateTotals, or this year's figures would be added on top of those already
        ' shown.
        ZeroAllTotals()
        ' Now re-create the Totals on the right.
        CalculateTotals(dgv1)
        ' EntryIntoCurrentYear is kept as a copy of the grid now on screen.
        CopyDGVToAnother(dgv1, EntryIntoCurrentYear)


        txtGoToYear.Text = "0"

        ' Figures just loaded from stored data count as unchanged.
        blnChangedFigures = False

    End Sub

    Private Sub txtIncSpend_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIncSpend.TextChanged

    End Sub

    Private Sub dgv1_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv1.CellEnter
        ' The value is captured on entering the cell, before any edit, and is Nothing for an empty
        ' cell.
        strOldCellValue = dgv1.Item(e.ColumnIndex, e.RowIndex).Value
        intOldColumnNo = e.ColumnIndex

    End Sub

End Class
