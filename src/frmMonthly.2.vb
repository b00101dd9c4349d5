' Loads a budget file into the monthly grid when the form opens. The load handler first lays out
' the grid for the calendar chosen by glbCalendarType, rotating the month headers, the
' weeks-per-month values and the running day and week totals so the year starts at that month. It
' then takes strCurrentFileName, or asks for a .cfg file, and has Decrypt produce a temporary copy
' beside it. It reads the optional header line for the customer name and starting balance and
' passes each later line to AddNewRow. blnLoad is set at the start and cleared only after a full
' read.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Collections
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms

Partial Public Class frmMonthly
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads; the shared tables it fills (strWeeksInMonths, strProgDays,
    ''' dblProgWeeks) and the zeroed month values are all set before the first AddNewRow call near
    ''' the end.
    ''' </summary>
    Private Sub frmMonthly_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared only in the last statement of this method, so the early Exit Sub paths and End
        ' leave it True.
        blnLoad = True
        ScreenChange(Me)
        If Not blnAllowPaymentsAndIncome Then
            btnPrintDetail.Text = "Print Worksheet"
        End If
        Dim arrMonthNames() As String
        ' Columns 1 to 12 are the month columns; element 0 of the names returned for
        ' glbCalendarType goes to column 1, so the grid starts at the calendar's first month.
        arrMonthNames = Return_Month_Names(glbCalendarType)
        dgv1.Columns(1).HeaderText = arrMonthNames(0)
        dgv1.Columns(2).HeaderText = arrMonthNames(1)
        dgv1.Columns(3).HeaderText = arrMonthNames(2)
        dgv1.Columns(4).HeaderText = arrMonthNames(3)
        dgv1.Columns(5).HeaderText = arrMonthNames(4)
        dgv1.Columns(6).HeaderText = arrMonthNames(5)
        dgv1.Columns(7).HeaderText = arrMonthNames(6)
        dgv1.Columns(8).HeaderText = arrMonthNames(7)
        dgv1.Columns(9).HeaderText = arrMonthNames(8)
        dgv1.Columns(10).HeaderText = arrMonthNames(9)
        dgv1.Columns(11).HeaderText = arrMonthNames(10)
        dgv1.Columns(12).HeaderText = arrMonthNames(11)

        dgv1.Columns(1).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(2).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(3).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(4).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(5).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(6).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(7).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(8).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(9).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(10).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(11).ToolTipText = "Click on the month name to make this month the first in the grid"
        dgv1.Columns(12).ToolTipText = "Click on the month name to make this month the first in the grid"

        ' Column 0 is left as designed; columns 13 to 15 hold the total, type and id, and only the
        ' 12 month columns and the total are right-aligned as numbers.
        dgv1.Columns(13).HeaderText = "Total"
        dgv1.Columns(14).HeaderText = "Type"
        dgv1.Columns(15).HeaderText = "UniqueID"
        dgv1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgv1.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        ' In combined view the two rows of monthly budget boxes are hidden and the grid grows down
        ' to 5 pixels above txtTMth1; otherwise the boxes show and the grid returns to a fixed 531
        ' pixels.
        If blnCombine Then
            dgv1.Height = txtTMth1.Top - dgv1.Top - 5
            lblSpend.Visible = False
            txtMth1.Visible = False
            txtMth2.Visible = False
            txtMth3.Visible = False
            txtMth4.Visible = False
            txtMth5.Visible = False
            txtMth6.Visible = False
            txtMth7.Visible = False
            txtMth8.Visible = False
            txtMth9.Visible = False
            txtMth10.Visible = False
            txtMth11.Visible = False
            txtMth12.Visible = False
            txtAnnualBudget.Visible = False
            lblIncome.Visible = False
            txtIMth1.Visible = False
            txtIMth2.Visible = False
            txtIMth3.Visible = False
            txtIMth4.Visible = False
            txtIMth5.Visible = False
            txtIMth6.Visible = False
            txtIMth7.Visible = False
            txtIMth8.Visible = False
            txtIMth9.Visible = False
            txtIMth10.Visible = False
            txtIMth11.Visible = False
            txtIMth12.Visible = False
            txtIncomeBudget.Visible = False
        Else
            dgv1.Height = 531
            lblSpend.Visible = True
            txtMth1.Visible = True
            txtMth2.Visible = True
            txtMth3.Visible = True
            txtMth4.Visible = True
            txtMth5.Visible = True
            txtMth6.Visible = True
            txtMth7.Visible = True
            txtMth8.Visible = True
            txtMth9.Visible = True
            txtMth10.Visible = True
            txtMth11.Visible = True
            txtMth12.Visible = True
            txtAnnualBudget.Visible = True
            lblIncome.Visible = True
            txtIMth1.Visible = True
            txtIMth2.Visible = True
            txtIMth3.Visible = True
            txtIMth4.Visible = True
            txtIMth5.Visible = True
            txtIMth6.Visible = True
            txtIMth7.Visible = True
            txtIMth8.Visible = True
            txtIMth9.Visible = True
            txtIMth10.Visible = True
            txtIMth11.Visible = True
            txtIMth12.Visible = True
            txtIncomeBudget.Visible = True
        End If
        ' Details entry is offered only when payments and income are allowed, matching the
        ' worksheet caption given to the print button above.
        If Not blnAllowPaymentsAndIncome Then
            btnEnterDetails.Visible = False
        Else
            btnEnterDetails.Visible = True
        End If

        Dim intCount As Integer
        intCount = 0
        Dim intCount2 As Integer
        intCount2 = 0
        Dim intStartMonth As Integer  'intStartMonth is the loop index value of the first month in the queue
        intCount = 0
        ' Rotates the 12 weeks-per-month values so index 0 is the calendar's first month. For
        ' glbCalendarType 4 the start index is 3, giving strWeeksInMonthsG(3) to (11) and then (0)
        ' to (2), as the index wraps from 11 back to 0.
        intStartMonth = CInt(glbCalendarType) - 1
        intCount2 = 0
        Do Until intCount2 = 12
            strWeeksInMonths(intCount2) = strWeeksInMonthsG(intStartMonth)
            If intStartMonth = 11 Then
                intStartMonth = 0  'reset counter
            Else
                intStartMonth = intStartMonth + 1
            End If
            intCount2 = intCount2 + 1
        Loop
        intStartMonth = CInt(glbCalendarType) - 1
        Dim intMthsum As Integer
        intCount2 = 0
        ' Entry 0 is 0 and each later entry adds one more month's days, so the 13 entries are
        ' running totals, e.g. months of 31, 28 and 31 days give 0, 31, 59, 90. Unlike the loop
        ' above, the index wraps only after reaching 12, and to 1, as month n sits at index n.
        Do Until intCount2 = 13  '12 then next month . This is last month before start month to ensure final value is 364
            If intCount2 = 0 Then
                strProgDays(intCount2) = 0 '0 first
            Else
                intMthsum = CInt(strDaysPerMonthG(intStartMonth)) + CInt(strProgDays(intCount2 - 1))
                strProgDays(intCount2) = intMthsum.ToString
            End If
            If intStartMonth = 12 Then
                intStartMonth = 1  'reset counter
            Else
                intStartMonth = intStartMonth + 1
            End If
            intCount2 = intCount2 + 1
        Loop

        ' Sets the four 12-month value arrays to zero before any row is read, so each load starts
        ' them from zero.
        intCount = 0
        intCount2 = 0
        Do Until intCount = 12
            glbBSMthVal(intCount) = 0
            glbBIMthVal(intCount) = 0
            glbASMthVal(intCount) = 0
            glbAIMthVal(intCount) = 0
            intCount = intCount + 1
        Loop
        intCount = 0

        Dim strReadIn As String
        strReadIn = ""
        ' A file already chosen earlier is reused; otherwise strReadIn stays empty and the dialog
        ' below is shown.
        If Len(strCurrentFileName) > 0 Then
            strReadIn = strCurrentFileName
        End If
        ' Same running-total pattern as strProgDays, over weeks: with 4.3, 4.0 and 4.4 weeks in
        ' the first three months, entries 0 to 3 are 0, 4.3, 8.3 and 12.7.
        dblProgWeeks(0) = 0
        intCount = 1
        Do Until intCount = 13
            dblProgWeeks(intCount) = dblProgWeeks(intCount - 1) + strWeeksInMonths(intCount - 1)
            intCount = intCount + 1
        Loop
        ' The dialog is shown when no name is set or the named file no longer exists. If OK is
        ' pressed but the file does not exist, strReadIn keeps its old value, and an empty one
        ' then fails the folder check below. Cancel closes the form and returns before anything is
        ' read.
        If Len(strReadIn) > 0 And File.Exists(strReadIn) Then

        Else
            OFD1.FileName = ""
            OFD1.Filter = "*.cfg|*.cfg"
            If OFD1.ShowDialog() = DialogResult.OK Then
                If File.Exists(OFD1.FileName) Then
                    strReadIn = OFD1.FileName
                    strCurrentFileName = OFD1.FileName
                End If
            Else
                MsgBox("File name request cancelled")
                OFD1.Dispose()
                Me.Close()
                Exit Sub
            End If
            OFD1.Dispose()
        End If
        Dim strFolder As String
        Dim strFile As String
        Dim intCount4 As Integer
        strFolder = ""
        intCount4 = 0
        Dim strA1() As String
        ' The folder is everything before the last \ or /. At least three parts are required,
        ' so "C:\Budget\home.cfg" gives "C:\Budget\". A file directly in a drive root, or an empty
        ' name, is rejected.
        strA1 = Split(strReadIn.Replace("/", "\"), "\")

        If strA1.Length < 3 Then
            MsgBox("Folder path cannot be determined. File cannot be read.")
            Exit Sub
        Else
            For intCount4 = 0 To strA1.Length - 2
                strFolder = strFolder & strA1(intCount4) & "\"
            Next
        End If
        ' The temporary copy sits in the same folder, named v plus the time to the millisecond,
        ' for example C:\Budget\v143005123. Decrypt is given the source and this path, and the
        ' copy is then read as text and deleted in the Finally block.
        strFile = strFolder & "v" & Format(Now(), "hhmmssfff")
        Decrypt(strReadIn, strFile)
        Dim objReader As New System.IO.StreamReader(strFile)
        Try
            ' In Visual Basic a string compared with Nothing counts as equal when it is empty, so
            ' reading stops at end of file and also at the first blank line.
            srLine = objReader.ReadLine
            Do While srLine <> Nothing
                ' A header line is optional. "Budget for " is 11 characters, so Mid from position
                ' 12 takes the name: "Budget for Home;1500" gives name Home and starting balance
                ' 1500. A header without a semicolon keeps the previous strCustomer and balance
                ' text.
                If srLine.StartsWith("Budget for") Then
                    strArr = Split(srLine, ";")
                    If strArr.Length > 1 Then
                        strCustomer = Trim(Mid(strArr(0), 12, Len(strArr(0)) - 11))
                        txtStartBalance.Text = strArr(1)
                        If Not blnShowZeroes Then
                            If txtStartBalance.Text = "0" Then
                                txtStartBalance.Text = ""
                            End If
                        End If
                    End If
                    lblFor.Text = "Budget for " & strCustomer
                    srLine = objReader.ReadLine
                Else
                    lblFor.Text = "Budget for XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
                    strCustomer = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
                    txtStartBalance.Text = ""
                End If
                ' Every remaining line is a data row. When this loop ends srLine is empty or
                ' Nothing, so the outer loop ends too and its body runs only once.
                Do While srLine <> Nothing
                    strArr = Split(srLine, ",")
                    ' Only lines of 1, 2, 3, 9 or 10 comma-separated fields are accepted. Any other
                    ' count shows a message, deletes the decrypted copy (End runs no Finally) and End
                    ' stops the whole application at once, without closing forms.
                    If strArr.Length <> 9 And strArr.Length <> 10 And strArr.Length <> 1 And strArr.Length <> 2 And strArr.Length <> 3 Then
                        MsgBox("Error in input file. Clear and start again")
                        objReader.Close()
                        File.Delete(strFile)
                        End
                    End If
                    ' Lines of 2 or 9 fields get a leading empty field, so AddNewRow only ever
                    ' receives 1, 3 or 10 fields; strArr is split again so it matches the padded
                    ' line.
                    If strArr.Length = 2 Then
                        srLine = "," & srLine
                    ElseIf strArr.Length = 9 Then
                        srLine = "," & srLine
                    End If
                    strArr = Split(srLine, ",")
                    Call AddNewRow(srLine)
                    srLine = objReader.ReadLine
                Loop

            Loop
        Finally
            ' Runs on normal completion and on exceptions while reading, so the decrypted copy is
            ' removed in both cases.
            objReader.Close()
            objReader = Nothing
            File.Delete(strFile)
        End Try
        blnLoad = False

    End Sub
    Private Sub frmMonthly_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
    End Sub
End Class
