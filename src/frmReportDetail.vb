' Shows a detail report for the budget grid a caller passes in, for a chosen month range. It can
' export the report as CSV, print it with transactions and subtotals, or print a one-month
' worksheet. Each output first turns grid rows into fixed-width text lines held in list boxes
' built in code. FormatPrintLines merges budget rows from the passed grid with transaction rows
' from dgvTrans; FormatWorkSheetPrintLines keeps only positive budgets for one month. The lines
' are sorted as text, so their leading month number and row key set the output order, and each
' reader slices fields back out by character position. Printing uses a fresh PrintDocument: its
' BeginPrint handler resets cursor and row state, and its PrintPage handler draws rows until the
' page fills, keeping the next row, running subtotal and Y position in form fields between pages.
Imports System.Drawing.Printing

Public Class frmReportDetail
    Public Event BeginPrint As PrintEventHandler

    Private srLine As String            'Standard print line
    Private strArr() As String
    Public strWeeksInMonthsG() As String = New String() {"4.43", "4.0", "4.43", "4.29", "4.43", "4.29", "4.43", "4.43", "4.29", "4.43", "4.29", "4.43"}
    Private strWeeksInMonths(12) As String
    Private dblProgWeeks(13) As Double
    Public strDaysPerMonthG() As String = New String() {"0", "31", "28", "31", "30", "31", "30", "31", "31", "30", "31", "30", "31"}
    Public strProgDays(13) As String                'Non-cumulative days
    Private strDayValues(7) As String
    Private intTotal As Integer = 0
    Private intMthVal(12) As Integer            'Apportioned amout by month
    Private blnFinish As Boolean
    Private blnAbort As Boolean = False
    Private blnFirstOnPage As Boolean

    'Drawing a Page positions 
    Private XCor As Single
    ''' <summary>
    ''' Print cursor in page units. PrintHeading and the PrintPage handlers move it down as lines
    ''' are drawn, and the page-break test compares it with intBottomOfPage.
    ''' </summary>
    Private YCor As Single
    Private YCorSave As Single
    Private XCorSave As Single

    Private intLeftMargin As Int16
    Private intRightMargin As Int16
    Private intTopMargin As Int16
    ''' <summary>
    ''' Set in the BeginPrint handlers to marginTop plus PrintAreaHeight; rows stop once YCor passes
    ''' this value less 60.
    ''' </summary>
    Private intBottomOfPage As Int16
    Private intStartMargin As Int16
    Private font1 As New Font("Verdana", 14)

    'End printing variables
    Private intPrintRow As Integer = 0

    Private strPrintLine As String = ""
    Private intStartMonthNo As Integer = 0
    Private intEndMonthNo As Integer = 0
    ''' <summary>
    ''' Running sum of transaction amounts since the last heading or budget line, with intNoOfLines
    ''' counting how many were added. A subtotal is drawn only when more than one amount was summed
    ''' and the sum is not zero.
    ''' </summary>
    Private dblTotal As Double = 0
    Private intNoOfLines As Integer = 0

    Private dgv1 As New DataGridView

    ''' <summary>
    ''' One fixed-width line per output row, sorted as text before use. Characters 1-2 hold the
    ''' month number, 3-7 a five-digit row key, 8-47 the group name, 48-87 the item name, 88-93 the
    ''' code, 94-98 the PO, 99-158 the description and 159-168 the amount. The worksheet layout
    ''' differs after the item name.
    ''' </summary>
    Dim lstDtls As New ListBox

    ''' <summary>
    ''' One line per passed-grid row: characters 1-5 the row key, 6-45 the group name, 46-85 the
    ''' item name (blank for headings), then the column 15 value from character 86, which
    ''' transactions are matched against.
    ''' </summary>
    Dim lstLookup As New ListBox

    ' PrintDocument object for printing header and rows
    Private prn As System.Drawing.Printing.PrintDocument
    ' Integer variables to store the printable area height and width
    Dim PrintAreaHeight, PrintAreaWidth As Integer
    ''' <summary>
    ''' marginLeft, marginTop and the print area sizes are copied from the page settings after the
    ''' BeginPrint handlers clamp the margins.
    ''' </summary>
    Dim marginLeft As Integer
    Dim marginTop As Integer
    ''' <summary>
    ''' Grid supplied by the caller. Column 0 holds the row name, column 14 either the word Heading
    ''' or the value placed in the code field, column 15 the lookup key, and columns 1 to 12 the
    ''' monthly amounts, whose header text names the month.
    ''' </summary>
    Dim passDGV As New DataGridView
    Dim passMonth As String = ""

    ''' <summary>
    ''' Keeps the caller's grid and month. In VB, comparing a string with Nothing is also true for
    ''' an empty string, so both Nothing and "" become "All".
    ''' </summary>
    Public Sub New(ByVal _PassDGV As DataGridView, ByVal _PassMonth As String)

        InitializeComponent()

        passDGV = _PassDGV

        If _PassMonth = Nothing Then
            passMonth = "All"
        Else
            passMonth = _PassMonth
        End If

    End Sub

    ''' <summary>
    ''' Fills both month boxes from Return_Month_Names(glbCalendarType), skipping empty names, and
    ''' presets them from the passed month. It then closes the form unless the first grid row is a
    ''' heading, because the formatting routines take each row's group from the last heading seen.
    ''' </summary>
    Private Sub frmReportDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ScreenChange(Me)

        ' Only print and export are disabled here; the worksheet button is left as it is.
        If blnAllowPaymentsAndIncome = False Then
            btnPrint.Enabled = False
            btnExport.Enabled = False
        End If

        Dim strTemp() As String                                 'Actual data

        lblFor.Text = strCustomer

        Dim strHeader() As String
        Dim intCtr As Integer = 0

        strHeader = Return_Month_Names(glbCalendarType)         'Get month names

        For intCtr = 0 To 11
            If strHeader(intCtr) <> "" Then
                cboFromMonth.Items.Add(strHeader(intCtr))
                cboToMonth.Items.Add(strHeader(intCtr))
            End If
        Next

        ' "All" is set as text only and is not one of the items, so the buttons test the text
        ' rather than the selected index.
        If passMonth = "All" Then
            cboFromMonth.Text = "All"
            cboToMonth.Text = ""
        Else
            cboFromMonth.Text = passMonth
            cboToMonth.Text = passMonth
        End If

        ' OrElse keeps Item(14, 0) from being read when the grid has no rows.
        If passDGV.RowCount = 0 OrElse passDGV.Item(14, 0).Value <> "Heading" Then
            MsgBox("This part of the system requires a Heading to be the first entry in the Item list")
            Me.Close()

        End If

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Builds the lines for the chosen month range, asks for a CSV file name, writes one
    ''' comma-separated line per list entry and offers to open the file.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click

        'Format rows into print lines

        If Trim(cboFromMonth.Text) = "" Or Trim(cboFromMonth.Text) = "All" Then
            ' An empty or "All" From month means the whole year, positions 0 to 11.
            intStartMonthNo = 0
            intEndMonthNo = 11
        Else
            ' A From month with no To month becomes a one-month range. Equal months pass the check
            ' below.
            If Trim(cboToMonth.Text) = "" Then
                cboToMonth.Text = cboFromMonth.Text
            End If

            intStartMonthNo = Return_Month_No_From_Col_Header(cboFromMonth.Text)
            intEndMonthNo = Return_Month_No_From_Col_Header(cboToMonth.Text)

            If intEndMonthNo < intStartMonthNo Then
                MsgBox("To month must be greater than start month")
                Exit Sub
            End If

        End If
        ' FormatPrintLines reads intStartMonthNo and intEndMonthNo, so they must be set before
        ' this call.
        FormatPrintLines()


        'now format the output lines here 
        Try
            Dim intD As Integer = 0
            Dim intM As Integer = 0
            Dim strLine As String = ""
            Dim strDate As String = ""

            Dim strPO As String = ""
            Dim strAmount As String = ""
            Dim strCheckNo As String = ""
            Dim strDesc As String = ""
            Dim strWork As String = ""
            Dim strItemNo As String = ""
            Dim strCostCode As String = ""

            sfd1.InitialDirectory = ""

            sfd1.Filter = "All.csv|*.csv"
            Dim myResult As DialogResult = sfd1.ShowDialog()
            If myResult = Windows.Forms.DialogResult.OK Then
                Dim objWriter As System.IO.StreamWriter
                Try
                    ' With append set to False, an existing file is overwritten. If the file
                    ' cannot be opened, the export ends with a message.
                    objWriter = New System.IO.StreamWriter(sfd1.FileName, False)
                Catch ex As Exception
                    MsgBox("Nominated file cannot be opened or updated. Try another file name")
                    Exit Sub
                End Try

                Dim strMonthNames() As String = Return_Month_Names(glbCalendarType)        'Get the names of the months

                objWriter.Write(strLine)                'Put out the heading as the first line

                Try
                    ' Fields are cut from the same character positions FormatPrintLines wrote them
                    ' at.
                    For intD = 0 To lstDtls.Items.Count - 1

                        strAmount = Trim(Mid(lstDtls.Items(intD), 8, 40))                   'Group name

                        strCheckNo = Trim(Mid(lstDtls.Items(intD), 48, 40))                 'Budget item name

                        strCostCode = Trim(Mid(lstDtls.Items(intD), 88, 6))

                        strPO = Trim(Mid(lstDtls.Items(intD), 94, 5))                       'PO if applicable 

                        strDesc = Trim(Mid(lstDtls.Items(intD), 99, 60))                    'Description of the transaction

                        strItemNo = Trim(Mid(lstDtls.Items(intD), 159, 10))                 'Payment total received or expensed

                        ' A month prefix of two spaces, left when a column header matched no month
                        ' name, makes CInt throw. The outer Catch reports it, and the Finally
                        ' below still closes the file.
                        intM = CInt(Trim(Mid(lstDtls.Items(intD), 1, 2)))                   'Month number

                        strDate = glbMonthNamesG(intM).PadRight(3) + ","                    'Month name

                        strDate = strDate & strAmount + ","             'Group name

                        strDate = strDate & strCheckNo + ","            'Budget item name

                        strDate = strDate & strCostCode + ","

                        ' An empty PO marks a heading or budget line. The amount follows the code
                        ' with thousands commas stripped so it stays one field, and the empty PO
                        ' supplies that field's comma. For example, amount 1,200 and description
                        ' Rent end the line with ,1200,Rent,,
                        If strPO = "" Then
                            strDate = strDate & strItemNo.Replace(",", "")

                            strDate = strDate & strPO + ","                         'No PO number

                            If IsNumeric(strDesc) Then
                                strDate = strDate & "'" & strDesc & "',"            'Escape the budget value and the amount
                            Else
                                strDate = strDate & strDesc + ","            'Escape the budget value and the amount
                            End If

                            strDate = strDate & ","
                        Else
                            strDate = strDate & ","
                            strDate = strDate & strPO + ","                         'No PO number

                            If IsNumeric(strDesc) Then
                                strDate = strDate & "'" & strDesc & "',"            'Escape the budget value and the amount
                            Else
                                strDate = strDate & strDesc + ","            'Escape the budget value and the amount
                            End If

                            If IsNumeric(strItemNo) Then                                'Format the amount 
                                ' The ########.00 format keeps two decimals and drops a leading
                                ' zero, so 1234.5 gives 1234.50 and 0.5 gives .50.
                                strItemNo = Format(CDbl(strItemNo), "########.00")
                            End If
                            strDate = strDate & strItemNo + ","            'Escape the budget value and the amount
                        End If


                        strDate = strDate & vbNewLine           'Set up for the next line

                        objWriter.Write(strDate)


                    Next


                Finally
                    ' Closes the file even when a line fails, before the prompt below offers to
                    ' open it.
                    objWriter.Close()
                End Try

                Dim strExcelInfo As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo          'Ask to open the file just created
                If MsgBox("Do you want to open the file just created", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    strExcelInfo.FileName = sfd1.FileName
                    strExcelInfo.UseShellExecute = True
                    ' Mono cannot hand a document to the shell, so there xdg-open is asked to open it.
                    If Environment.OSVersion.Platform = PlatformID.Unix Then strExcelInfo.Arguments = """" & strExcelInfo.FileName & """" : strExcelInfo.FileName = "xdg-open"
                    System.Diagnostics.Process.Start(strExcelInfo)
                End If

            End If
        Catch ex As Exception
            MsgBox("Output error. Error = " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the month range the same way as the export, clears the running subtotal, builds the
    ''' lines and opens the print preview.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click

        'Format rows into print lines


        If cboFromMonth.Text = "" Or cboFromMonth.Text = "All" Then
            intStartMonthNo = 0
            intEndMonthNo = 11
        Else
            If Len(Trim(cboToMonth.Text)) = 0 Then
                cboToMonth.Text = cboFromMonth.Text
            End If

            intStartMonthNo = Return_Month_No_From_Col_Header(cboFromMonth.Text)
            intEndMonthNo = Return_Month_No_From_Col_Header(cboToMonth.Text)

            If intEndMonthNo < intStartMonthNo Then
                MsgBox("To month must be greater than start month")
                Exit Sub
            End If

        End If

        ' The subtotal state is shared with FullPagePrint and must start at zero for the first
        ' group.
        dblTotal = 0
        intNoOfLines = 0

        If passDGV.Rows.Count = 0 Then
            MsgBox("Nothing to print")
            Exit Sub
        End If

        FormatPrintLines()
        PrintReport()

    End Sub
    ''' <summary>
    ''' Rebuilds lstDtls and lstLookup from the passed grid and dgvTrans for months intStartMonthNo
    ''' to intEndMonthNo. Each grid row gets a running five-digit key in grid order. Its lines start
    ''' with a two-digit month index, so text sorting groups lines by month and then by key.
    ''' Transactions reuse the key of the grid row they match, which places them beside that row in
    ''' the sorted output.
    ''' </summary>
    Private Sub FormatPrintLines()

        Dim intD As Integer = 0
        Dim intM As Integer = 0
        Dim strDate As String = ""
        Dim strPO As String = ""
        Dim strAmount As String = ""
        Dim strCheckNo As String = ""
        Dim strDesc As String = ""
        Dim strWork As String = ""
        Dim strItemNo As String = ""
        Dim strCostCode As String = ""
        ' Group name used for rows that come before any heading; Load rejects grids whose first
        ' row is not a heading.
        Dim strHeading As String = "Unknown Group"
        Dim strTemp As String = ""
        Dim intTemp As Integer = 0

        Dim strLine As String = ""
        Dim strLineCost As String = ""
        Dim intMonthNo As Integer = 0
        Dim intD1 As Integer = 0
        Dim intD2 As Integer = 0
        Dim strMonthName As String = ""
        Dim strDesc1 As String = ""
        Dim strName As String = ""
        Dim strCtr As String = ""

        Dim intCtr As Integer = 0

        ' Sorted is off while lines are added so they keep insertion order. lstLookup is sorted
        ' after the grid pass and lstDtls at the end.
        lstDtls.Items.Clear()
        lstDtls.Sorted = False

        lstLookup.Items.Clear()
        lstLookup.Sorted = False

        For intD = 0 To passDGV.RowCount - 1             'Might be a total need in the future
            ' A heading row gets its own key and one line per selected month with only the group
            ' name filled. Keys rise in grid order, so that line sorts ahead of the group's item
            ' lines in the same month.
            If passDGV.Item(14, intD).Value = "Heading" Then            'Take this as the new heading 
                intCtr = intCtr + 1
                strTemp = Format(intCtr, "00000")
                strHeading = passDGV.Item(0, intD).Value.ToString.PadRight(40)
                ' For headings, the lookup line leaves the 40-character item name blank.
                lstLookup.Items.Add(strTemp & strHeading & "".PadRight(40) & passDGV.Item(15, intD).Value)
                ' Grid column intD1 holds year position intD1 - 1, so positions 0 to 11 map to
                ' columns 1 to 12. The header text, padded to three characters, is matched without
                ' regard to case against glbMonthNamesG to get the two-digit prefix; two spaces
                ' remain when nothing matches.
                For intD1 = intStartMonthNo + 1 To intEndMonthNo + 1                'Loop through the months
                    strDesc1 = "  "
                    For intD2 = 0 To 11
                        If LCase(passDGV.Columns(intD1).HeaderText.PadRight(3)) = LCase(glbMonthNamesG(intD2)) Then
                            strDesc1 = Format(intD2, "00")
                            Exit For
                        End If
                    Next

                    strDate = strDesc1 & strTemp & strHeading & "".PadRight(40) & "".PadRight(6) & "".PadRight(5) & "".PadRight(60) & "".PadRight(10)

                    lstDtls.Items.Add(strDate)
                Next
            Else            'Just a normal item row
                intCtr = intCtr + 1
                strTemp = Format(intCtr, "00000")
                ' Lookup line for an item: key, current group, item name, then the column 15
                ' value.
                lstLookup.Items.Add(strTemp & strHeading & passDGV.Item(0, intD).Value.ToString.PadRight(40) & passDGV.Item(15, intD).Value)
                ' Uses the same month-prefix lookup as the heading branch.
                For intD1 = intStartMonthNo + 1 To intEndMonthNo + 1                'Loop through the months
                    strDesc1 = "  "
                    For intD2 = 0 To 11
                        If LCase(passDGV.Columns(intD1).HeaderText.PadRight(3)) = LCase(glbMonthNamesG(intD2)) Then
                            strDesc1 = Format(intD2, "00")
                            Exit For
                        End If
                    Next

                    ' Budget line: column 14 fills the code field, PO and description stay blank,
                    ' and the month cell fills the amount with any minus sign turned into a space,
                    ' so -250 becomes " 250".
                    strDate = strDesc1 & strTemp & strHeading & passDGV.Item(0, intD).Value.ToString.PadRight(40) & passDGV.Item(14, intD).Value.ToString.PadRight(6) & "".PadRight(5) & "".PadRight(60) & passDGV.Item(intD1, intD).Value.ToString.Replace("-", " ").PadRight(10)


                    lstDtls.Items.Add(strDate)
                Next


            End If

        Next

        'Now need the details of the rows................................


        lstLookup.Sorted = True             'Allow for search on the lookup by costcenter (Name) and item (Description)

        'Now get the individual entries in the grid table and insert the values and create the print line base.
        'Set up for the first column with group name

        'Insert the values into the lines for the columns showing on the grid


        intD = 0
        ' Reads transactions from dgvTrans, whose column 0 starts with a two-digit calendar month.
        ' The loop stops at RowCount - 2, so the grid's final row is not read.
        For intD = 0 To dgvTrans.RowCount - 2


            'Start this for month 0 + start month and end month as on the user screen
            strDesc1 = Strings.Left(dgvTrans.Item(0, intD).Value.ToString, 2)           'Month number

            ' Month numbers here are calendar months 0 to 11; intStartMonthNo and intEndMonthNo are
            ' positions in the budget year, which starts at month glbCalendarType.
            If (CInt(strDesc1) + 13 - glbCalendarType) Mod 12 >= intStartMonthNo And (CInt(strDesc1) + 13 - glbCalendarType) Mod 12 <= intEndMonthNo Then
                ' Example of the test above: with glbCalendarType 7, month 06 gives (6 + 13 - 7)
                ' Mod 12 = 0 and month 05 gives 11. A range of 0 to 2 therefore keeps months 06,
                ' 07 and 08.
                strWork = dgvTrans.Item(7, intD).Value.ToString.PadRight(5)                        'PO and key to Lookup table

                ' Linear search on the five-character key. On a match the loop exits before the
                ' Unknown values below are set, so they remain only when no lookup line matches.
                ' The 99999 key then sorts after the grid rows' keys within that month.
                For intCtr = 0 To lstLookup.Items.Count - 1
                    If strWork = Mid(lstLookup.Items(intCtr), 86, 5) Then
                        strTemp = Mid(lstLookup.Items(intCtr), 1, 5)            'Key into the reference to get the group grouping
                        strHeading = Mid(lstLookup.Items(intCtr), 6, 40)        'Group name
                        strName = Mid(lstLookup.Items(intCtr), 46, 40)          'Then the item name
                        Exit For
                    End If
                    strTemp = "99999"
                    strHeading = "Unknown".PadRight(40)
                    strName = "Unknown".PadRight(40)
                Next

                ' Transaction line: month prefix from dgvTrans, the matched key, group and item,
                ' then dgvTrans columns 5, 1, 4 and 6 in the code, PO, description and amount
                ' fields. PadRight pads but does not cut, so a longer value shifts every later
                ' field.
                strDate = strDesc1 & strTemp & strHeading & strName & dgvTrans.Item(5, intD).Value.ToString.PadRight(6) & dgvTrans.Item(1, intD).Value.ToString.PadRight(5) & dgvTrans.Item(4, intD).Value.ToString.PadRight(60) & dgvTrans.Item(6, intD).Value.ToString.PadRight(10)

                lstDtls.Items.Add(strDate)


            End If

        Next intD

        'Do the individuals

        lstDtls.Sorted = True
        ' Lets pending window messages run before the caller goes on to print or export.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Builds a new landscape PrintDocument for each print, hooks the two handlers and shows it in
    ''' the preview dialog. ShowDialog returns when the preview is closed, and the page number is
    ''' then reset.
    ''' </summary>
    Private Sub PrintReport()

        ' code execution start from here after calling PrintReport() function 
        intPageNo = 0
        ' With blnPrinterSelection False, the first BeginPrint, which renders the preview, skips
        ' the printer dialog.
        blnCancelReport = False
        blnPrinterSelection = False

        prn = New Printing.PrintDocument()      ' Initialise “PrintDocument” object to variable “prn” 
        prn.DefaultPageSettings.Landscape = True ' Set Landscape mode = True 

        Try
            PrintPreviewDialog1.Document = prn
            ' Add handlers for the BeginPrint and PrintPage events
            AddHandler prn.BeginPrint, AddressOf StartFullPagePrint

            AddHandler prn.PrintPage, AddressOf FullPagePrint
            PrintPreviewDialog1.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        intPageNo = 0

    End Sub

    ''' <summary>
    ''' Runs at the start of every rendering of the document: once for the preview and again for
    ''' each print started from it. The first run only sets blnPrinterSelection. Later runs ask for
    ''' a printer and number of copies, and cancel the output if the dialog is dismissed. It then
    ''' clamps the margins and resets the cursor and intPrintRow, so the same lines can be drawn
    ''' again from row 0.
    ''' </summary>
    Private Sub StartFullPagePrint(sender As Object, e As PrintEventArgs)

        PrintPreviewDialog1.PrintPreviewControl.Zoom = 1
        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        blnCancelReport = False

        If blnPrinterSelection Then   ' Check to see if printer setup needs to be requested
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' sender is the PrintDocument raising the event; it is typed Object, so these
                ' settings are applied through late binding.
                sender.PrinterSettings.PrinterName = PrintDialog1.PrinterSettings.PrinterName
                sender.PrinterSettings.copies = PrintDialog1.PrinterSettings.copies  ' Select No of copies 
            Else
                blnCancelReport = True
            End If
        Else
            blnPrinterSelection = True
        End If
        If blnCancelReport = False Then    ' See if we can continue with processing 

            With prn.DefaultPageSettings

                ' Margins are only lowered, never raised: left to at most 20, and top and bottom
                ' to at most 50 hundredths of an inch.
                If .Margins.Left > 20 Then
                    .Margins.Left = 20
                End If
                If .Margins.Top > 50 Then
                    .Margins.Top = 50
                End If
                If .Margins.Bottom > 50 Then
                    .Margins.Bottom = 50
                End If

                ' Calculations on printable lines per page and print area width 
                PrintAreaHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                ' PaperSize is given in portrait terms, so in landscape its Width is the page
                ' height. For example, a paper size of 850 by 1100 with top and bottom 50, left 20
                ' and the default right margin of 100 gives a print height of 750 and a width of
                ' 980.
                PrintAreaWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                marginLeft = .Margins.Left
                marginTop = .Margins.Top

            End With

            ' Initialise print cursor X and Y

            XCor = marginLeft
            YCor = marginTop

            intBottomOfPage = marginTop + PrintAreaHeight           'Current print area
            intLeftMargin = marginLeft
            intRightMargin = PrintAreaWidth
            intStartMargin = intLeftMargin

            blnFirstOnPage = True           'Indicate first time on page
            intPrintRow = 0
        Else
            intPageNo = 0
        End If

    End Sub

    ' This will be the starting point to print the 
    Private Sub FullPagePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Draws one page per call: the heading, then rows from intPrintRow until the page fills.
        ' At that point it sets HasMorePages and returns, keeping intPrintRow, YCor and the
        ' subtotal for the next call.
        Dim strMonthName As String = ""
        Dim intMonthNo As Integer = 0
        Dim strHours As String = ""
        Dim strWork As String = ""
        Dim strType As String = "0"
        Dim strCheckNo As String = ""
        Dim strAmount As String = ""
        Dim strDesc As String = ""
        Dim lngNo As Long = 0
        Dim strGrpName As String = ""

        If blnCancelReport = False Then

            ' blnFirstOnPage is True after BeginPrint and after each page break, so each page
            ' starts with PrintHeading.
            If blnFirstOnPage = False Then GoTo test

            'Print the headings
            PrintHeading(e)
            blnFirstOnPage = False

test:
            While intPrintRow < lstDtls.Items.Count

                ' The break test runs before a row is read, so the row that did not fit is the
                ' first one printed on the next page. The YCor set here is replaced by
                ' PrintHeading.
                If YCor > intBottomOfPage - 60 Then
                    XCor = intLeftMargin
                    intStartMargin = intLeftMargin
                    YCor = marginTop + 10

                    blnFirstOnPage = True           'Indicate first time on page
                    e.HasMorePages = True           'Tell the spooler that there are pages to be printed.....
                    Exit Sub
                Else                'Keep going
                    XCor = intLeftMargin
                    intStartMargin = intLeftMargin
                    YCor += 10
                End If

                ' Fields are sliced from the lstDtls layout. A blank code marks a heading line, a
                ' blank PO a budget line, and anything else a transaction.
                strHours = Trim(Mid(lstDtls.Items(intPrintRow), 88, 6))
                strCheckNo = Trim(Mid(lstDtls.Items(intPrintRow), 94, 5))
                strAmount = Mid(lstDtls.Items(intPrintRow), 159, 10)
                strDesc = Mid(lstDtls.Items(intPrintRow), 99, 60)
                strWork = Mid(lstDtls.Items(intPrintRow), 48, 40)                               'Item name
                strGrpName = Mid(lstDtls.Items(intPrintRow), 8, 40)                             'Group name
                strMonthName = Mid(lstDtls.Items(intPrintRow), 1, 2)

                'Dates must be printable in the date format
                'Print all transactions


                If strHours = "" Then
                    ' Before a new group heading, the subtotal of the transactions just printed is
                    ' drawn at the fixed x positions 980 to 1050.
                    If intNoOfLines > 1 Then
                        'Print subtotal here
                        If dblTotal <> 0 Then
                            YCor -= 5
                            e.Graphics.DrawLine(Pens.Black, 1050 - 70, YCor, 1050, YCor)            'Shorter table
                            YCor += 10

                            strPrintLine = Format(dblTotal, "0.00").PadLeft(8)                   'Subtotal line
                            Using fntLine As New Font("Courier New", 8, FontStyle.Regular)
                                e.Graphics.DrawString(strPrintLine, fntLine, Brushes.Black, 1050 - 60, YCor)
                            End Using
                            YCor += 10
                        End If
                    End If

                    dblTotal = 0
                    intNoOfLines = 0

                    strPrintLine = strGrpName.PadRight(42)                                  'This is the budget group name
                    Using fntLine As New Font("Courier New", 10, FontStyle.Bold)
                        e.Graphics.DrawString(strPrintLine, fntLine, Brushes.Black, XCor, YCor)
                    End Using

                Else
                    intMonthNo = CInt(strMonthName)
                    strMonthName = glbMonthNamesG(intMonthNo).PadRight(3)           'This is the month transaction name

                    If strCheckNo = "" Then
                        ' Budget lines are indented 4 and transactions 7, both padded to 48
                        ' characters, the width of the Group/Item title.
                        strPrintLine = " ".PadRight(4) & strWork.PadRight(44)                      'Expanded description area
                    Else
                        strPrintLine = " ".PadRight(7) & strWork.PadRight(41)                      'Cheque/Voucher number area
                    End If

                    'Format the amount here for decimal places

                    If IsNumeric(strAmount) Then

                        ' Zero amounts print blank. Budgets show no decimals and transactions two,
                        ' and TriState.False leaves out thousands separators. So 1234.6 prints as
                        ' 1235 or 1234.60, and the later CDbl reads the transaction value back
                        ' unchanged.
                        If CDbl(strAmount) = 0 Then
                            strAmount = ""
                        Else
                            If strCheckNo = "" Then
                                strAmount = FormatNumber(CDbl(strAmount), 0, , TriState.False).PadLeft(9)
                            Else
                                strAmount = FormatNumber(CDbl(strAmount), 2, , TriState.False).PadLeft(10)
                            End If
                        End If

                    End If


                    ' A budget line ends the current run of transactions: any pending subtotal is
                    ' drawn and the running sum restarts.
                    If strCheckNo = "" Then
                        If intNoOfLines > 1 Then
                            'Print subtotal here
                            If dblTotal <> 0 Then
                                YCor -= 5
                                e.Graphics.DrawLine(Pens.Black, 1050 - 70, YCor, 1050, YCor)            'Shorter table
                                YCor += 10

                                strPrintLine = Format(dblTotal, "0.00").PadLeft(8)                   'Subtotal line
                                Using fntLine As New Font("Courier New", 8, FontStyle.Regular)
                                    e.Graphics.DrawString(strPrintLine, fntLine, Brushes.Black, 1050 - 60, YCor)
                                End Using
                                YCor += 10
                            End If
                        End If

                        dblTotal = 0
                        intNoOfLines = 0

                        'Displays the month name
                        strPrintLine += strMonthName.PadRight(6) & strHours.PadRight(7) & strAmount                    'Total line for non cheque/PO entries
                        Using fntLine As New Font("Courier New", 8, FontStyle.Bold)
                            e.Graphics.DrawString(strPrintLine, fntLine, Brushes.Black, XCor, YCor)
                        End Using

                    Else
                        strPrintLine += strMonthName.PadRight(6) & strHours.PadRight(7) & " ".PadRight(11) & strCheckNo.PadRight(6) & strDesc.PadRight(61) & strAmount           'Transaction line
                        'Accumulate subtotals for this print cycle

                        If IsNumeric(strAmount) Then
                            dblTotal += CDbl(strAmount)
                            intNoOfLines += 1
                        End If
                        Using fntLine As New Font("Courier New", 8, FontStyle.Regular)
                            e.Graphics.DrawString(strPrintLine, fntLine, Brushes.Black, XCor, YCor)
                        End Using
                    End If

                End If

                intPrintRow += 1            'Set up for next row
                YCor += 10
            End While

            ' After the last row, the final run's subtotal is drawn, then a rule across the page
            ' marks the end of the report.
            If intNoOfLines > 1 Then
                If dblTotal <> 0 Then
                    YCor += 5
                    e.Graphics.DrawLine(Pens.Black, 1050 - 70, YCor, 1050, YCor)            'Shorter line
                    YCor += 10

                    strPrintLine = Format(dblTotal, "0.00").PadLeft(8)                   'Subtotal line
                    Using fntLine As New Font("Courier New", 8, FontStyle.Regular)
                        e.Graphics.DrawString(strPrintLine, fntLine, Brushes.Black, 1050 - 60, YCor)
                    End Using
                    YCor += 10
                End If

            End If

            dblTotal = 0
            intNoOfLines = 0

            YCor += 12
            e.Graphics.DrawLine(Pens.Black, marginLeft, YCor, marginLeft + PrintAreaWidth, YCor)

        End If

        ' Reached only when every row is drawn or the output was cancelled, so the document ends
        ' here.
        e.HasMorePages = False
        intPageNo = 0           'Reset to the page number
    End Sub
    ''' <summary>
    ''' Draws the page header at the top margin: the customer label and current date, the page
    ''' number near the right edge, a rule and the column titles. It leaves YCor below the second
    ''' rule for the first row, and it raises intPageNo, which is set back to 0 after each completed
    ''' rendering.
    ''' </summary>
    Private Sub PrintHeading(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strWork As String = ""

        YCor = marginTop            'Reset on every new page print
        XCor = marginLeft
        intPageNo += 1

        strWork = lblFor.Text.PadRight(60) & "  Date " & Format(Now, "f")
        e.Graphics.DrawString(strWork, New Font("Courier New", 10, FontStyle.Bold), Brushes.Black, marginLeft, marginTop)

        strWork = "Page " & Format(intPageNo, "###0")
        e.Graphics.DrawString(strWork, New Font("Courier New", 10, FontStyle.Bold), Brushes.Black, PrintAreaWidth - 50, marginTop)

        YCor = marginTop + 20
        e.Graphics.DrawLine(Pens.Black, marginLeft, YCor, marginLeft + PrintAreaWidth, YCor)
        YCor += 2
        blnFirstOnPage = True           'Indicate first time on page

        strPrintLine = "Group/Item".PadRight(48) & "Month".PadRight(6) & "Type".PadRight(10) & "Budget".PadRight(9) & "Date".PadRight(6) & "Description".PadRight(61) & "Actual Amt"

        e.Graphics.DrawString(strPrintLine, New Font("Courier New", 8, FontStyle.Bold), Brushes.Black, XCor, YCor)
        YCor += 15
        e.Graphics.DrawLine(Pens.Black, marginLeft, YCor, marginLeft + PrintAreaWidth, YCor)
        YCor += 10

    End Sub
    Private Function NewX(ByRef passX As Int16, ByRef passIncr As Int16) As Int16

        Return passX + passIncr


    End Function

    ''' <summary>
    ''' The print, export and worksheet handlers all set intStartMonthNo again from the box text
    ''' before use, so this value is only interim.
    ''' </summary>
    Private Sub cboFromMonth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFromMonth.SelectedIndexChanged

        intStartMonthNo = cboFromMonth.SelectedIndex

    End Sub

    Private Sub cboToMonth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboToMonth.SelectedIndexChanged

        intEndMonthNo = cboToMonth.SelectedIndex

    End Sub

    ''' <summary>
    ''' Accepts exactly one month: From must name a month, and To must be empty or the same month.
    ''' Both ends of the range are then that month's position.
    ''' </summary>
    Private Sub btnPrintWorksheet_Click(sender As Object, e As EventArgs) Handles btnPrintWorksheet.Click

        'Format rows into print lines

        If cboFromMonth.Text = "" Or cboFromMonth.Text = "All" Or (Trim(cboToMonth.Text) <> "" And Trim(cboFromMonth.Text) <> Trim(cboToMonth.Text)) Then
            MsgBox("Must have one and one only month for this report")
            Exit Sub
        End If

        intStartMonthNo = Return_Month_No_From_Col_Header(cboFromMonth.Text)
        intEndMonthNo = intStartMonthNo

        dblTotal = 0                'For grand total
        intNoOfLines = 0

        If passDGV.Rows.Count = 0 Then
            MsgBox("Nothing to print")
            Exit Sub
        End If

        FormatWorkSheetPrintLines()                 'Different print line routine for these, as only one month
        PrintWorksheetReport()

    End Sub

    ''' <summary>
    ''' Builds the one-month worksheet lines. An item is kept only when its amount in column
    ''' intStartMonthNo + 1 reads as a number that CInt turns into more than zero, so 0.4 rounds to
    ''' 0 and is dropped. The counter rises only for kept rows, so sorting keeps grid order. After
    ''' the item name, characters 88-97 hold the budget and the column 14 value follows from
    ''' character 98.
    ''' </summary>
    Private Sub FormatWorkSheetPrintLines()         'Slightly different because of another format


        Dim intD As Integer = 0
        Dim intM As Integer = 0
        Dim strDate As String = ""
        Dim strPO As String = ""
        Dim strAmount As String = ""
        Dim strCheckNo As String = ""
        Dim strDesc As String = ""
        Dim strWork As String = ""
        Dim strItemNo As String = ""
        Dim strCostCode As String = ""
        Dim strHeading As String = ""
        Dim strTemp As String = ""
        Dim intTemp As Integer = 0
        Dim strBudget As String = ""

        Dim strLine As String = ""
        Dim strLineCost As String = ""
        Dim intMonthNo As Integer = 0
        Dim intD1 As Integer = 0
        Dim intD2 As Integer = 0
        Dim strMonthName As String = ""
        Dim strDesc1 As String = ""
        Dim strName As String = ""
        Dim strCtr As String = ""

        Dim intCtr As Integer = 0

        lstDtls.Items.Clear()
        lstDtls.Sorted = False

        For intD = 0 To passDGV.RowCount - 1             'Might be a total need in the future
            ' Heading rows add no line; they only set the group name carried into the items that
            ' follow.
            If passDGV.Item(14, intD).Value = "Heading" Then            'Take this as the new heading 
                strHeading = passDGV.Item(0, intD).Value.ToString.PadRight(40)

                strDesc1 = "  "
                For intD2 = 0 To 11
                    If LCase(passDGV.Columns(intStartMonthNo).HeaderText.PadRight(3)) = LCase(glbMonthNamesG(intD2)) Then
                        strDesc1 = Format(intD2, "00")
                        Exit For
                    End If
                Next

            Else
                ' Minus signs become spaces before the test, so -50 is read as 50 and kept.
                strBudget = Trim(passDGV.Item(intStartMonthNo + 1, intD).Value.ToString.Replace("-", " "))
                strTemp = Trim(passDGV.Item(14, intD).Value.ToString.PadRight(6))

                If IsNumeric(strBudget) Then
                    If CInt(strBudget) > 0 Then
                        intCtr = intCtr + 1
                        strCtr = Format(intCtr, "00000")

                        strDesc1 = "  "
                        For intD2 = 0 To 11
                            If LCase(passDGV.Columns(intStartMonthNo + 1).HeaderText.PadRight(3)) = LCase(glbMonthNamesG(intStartMonthNo)) Then
                                strDesc1 = Format(intD2, "00")
                                Exit For
                            End If
                        Next

                        strLine = strDesc1 & strCtr & strHeading & passDGV.Item(0, intD).Value.ToString.PadRight(40) & passDGV.Item(intStartMonthNo + 1, intD).Value.ToString.Replace("-", " ").PadRight(10) & strTemp
                        lstDtls.Items.Add(strLine)
                    End If
                End If

            End If

        Next

        'Now need the details of the rows................................

        lstDtls.Sorted = True           'Put in order

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same preview setup as PrintReport, but with the worksheet handlers.
    ''' </summary>
    Private Sub PrintWorksheetReport()

        ' code execution start from here after calling PrintReport() function 
        intPageNo = 0
        blnCancelReport = False
        blnPrinterSelection = False

        prn = New Printing.PrintDocument()      ' Initialise “PrintDocument” object to variable “prn” 
        prn.DefaultPageSettings.Landscape = True ' Set Landscape mode = True 

        Try
            PrintPreviewDialog1.Document = prn
            ' Add handlers for the BeginPrint and PrintPage events
            AddHandler prn.BeginPrint, AddressOf WorksheetStartFullPagePrint
            AddHandler prn.PrintPage, AddressOf WorksheetFullPagePrint
            PrintPreviewDialog1.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        intPageNo = 0

    End Sub

    ''' <summary>
    ''' Same start-of-rendering logic as StartFullPagePrint: the first run, for the preview, skips
    ''' the printer dialog and later runs ask for printer and copies. Then the margins are clamped
    ''' and the cursor and row index reset.
    ''' </summary>
    Private Sub WorksheetStartFullPagePrint(sender As Object, e As PrintEventArgs)

        PrintPreviewDialog1.PrintPreviewControl.Zoom = 1
        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        blnCancelReport = False

        If blnPrinterSelection Then   ' Check to see if printer setup needs to be requested
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                sender.PrinterSettings.PrinterName = PrintDialog1.PrinterSettings.PrinterName
                sender.PrinterSettings.copies = PrintDialog1.PrinterSettings.copies  ' Select No of copies 
            Else
                blnCancelReport = True
            End If
        Else
            blnPrinterSelection = True
        End If
        If blnCancelReport = False Then    ' See if we can continue with processing 

            With prn.DefaultPageSettings

                If .Margins.Left > 20 Then
                    .Margins.Left = 20
                End If
                If .Margins.Top > 50 Then
                    .Margins.Top = 50
                End If
                If .Margins.Bottom > 50 Then
                    .Margins.Bottom = 50
                End If

                ' Calculations on printable lines per page and print area width 
                PrintAreaHeight = .PaperSize.Width - .Margins.Top - .Margins.Bottom
                PrintAreaWidth = .PaperSize.Height - .Margins.Left - .Margins.Right
                marginLeft = .Margins.Left
                marginTop = .Margins.Top

            End With

            ' Initialise print cursor X and Y

            XCor = marginLeft
            YCor = marginTop

            intBottomOfPage = marginTop + PrintAreaHeight           'Current print area
            intLeftMargin = marginLeft
            intRightMargin = PrintAreaWidth
            intStartMargin = intLeftMargin

            blnFirstOnPage = True           'Indicate first time on page
            intPrintRow = 0
        Else
            intPageNo = 0
        End If

    End Sub

    ' This will be the starting point to print the 
    Private Sub WorksheetFullPagePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Draws one worksheet page per call from intPrintRow. It breaks to a new page with
        ' HasMorePages once YCor passes intBottomOfPage less 60.
        Dim strMonthName As String = ""
        Dim intMonthNo As Integer = 0
        Dim strHours As String = ""
        Dim strWork As String = ""
        Dim strType As String = "0"
        Dim strCheckNo As String = ""
        Dim strAmount As String = ""
        Dim strDesc As String = ""
        Dim lngNo As Long = 0
        Dim strGrpName As String = ""
        Dim strBudget As String = ""
        Dim strCostNo As String = ""
        Dim strHeading As String = ""
        ' strLastHeading is local, so it starts empty on every page and the first row of each page
        ' prints its group heading again.
        Dim strLastHeading As String = ""

        If blnCancelReport = False Then

            If blnFirstOnPage = False Then GoTo test

            'Print the headings
            WorkSheetPrintHeading(e)
            blnFirstOnPage = False

test:
            While intPrintRow < lstDtls.Items.Count

                If YCor > intBottomOfPage - 60 Then
                    XCor = intLeftMargin
                    intStartMargin = intLeftMargin
                    YCor = marginTop + 10

                    blnFirstOnPage = True           'Indicate first time on page
                    e.HasMorePages = True           'Tell the spooler that there are pages to be printed.....
                    Exit Sub
                Else                'Keep going
                    XCor = intLeftMargin
                    intStartMargin = intLeftMargin
                    YCor += 10
                End If

                ' Slices the worksheet layout: month 1-2, group 8-47, item 48-87, budget 88-97,
                ' and six characters of the column 14 value from 98.
                strMonthName = Mid(lstDtls.Items(intPrintRow), 1, 2)
                strHeading = Mid(lstDtls.Items(intPrintRow), 8, 40)                                'Group name
                strWork = Mid(lstDtls.Items(intPrintRow), 48, 40)                               'Item name
                strBudget = Mid(lstDtls.Items(intPrintRow), 88, 10) 'Budget
                strCostNo = Mid(lstDtls.Items(intPrintRow), 98, 6)                      'Cost no

                If strHeading <> strLastHeading Then                'The heading has to come out even if there is a subtotal
                    strLastHeading = strHeading
                    ' The group line also carries the code of the row that triggered it.
                    strPrintLine = strHeading.PadRight(40) & strCostNo                                  'This is the budget item heading
                    Using fntLine As New Font("Courier New", 10, FontStyle.Bold)
                        e.Graphics.DrawString(strPrintLine, fntLine, Brushes.Black, XCor, YCor)
                    End Using
                    YCor += 14
                End If
                ' Item rows are indented 20, with the name padded to 42 and the budget trimmed and
                ' right-aligned in 10, so " 250" prints as seven spaces then 250.
                strPrintLine = " ".PadRight(20) & strWork.PadRight(42) & Trim(strBudget).PadLeft(10)
                Using fntLine As New Font("Courier New", 8, FontStyle.Regular)
                    e.Graphics.DrawString(strPrintLine, fntLine, Brushes.Black, XCor, YCor)
                End Using
                YCor += 15

                intPrintRow += 1            'Set up for next row

            End While

        End If

        e.HasMorePages = False
        intPageNo = 0           'Reset to the page number
    End Sub
    ''' <summary>
    ''' Draws the worksheet header: the date and page number on one line, a title naming the month
    ''' from cboFromMonth, and the column titles. It leaves YCor below the last rule for the first
    ''' row.
    ''' </summary>
    Private Sub WorkSheetPrintHeading(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strWork As String = ""

        YCor = marginTop            'Reset on every new page print
        XCor = marginLeft
        intPageNo += 1

        strWork = lblFor.Text.PadRight(60) & "  Date " & Format(Now, "f") & "            Page " & Format(intPageNo, "###0")
        e.Graphics.DrawString(strWork, New Font("Courier New", 10, FontStyle.Bold), Brushes.Black, marginLeft, marginTop)

        YCor += 20
        strWork = "                  Worksheet report For Month " & cboFromMonth.Text & "      "
        e.Graphics.DrawString(strWork, New Font("Courier New", 10, FontStyle.Bold), Brushes.Black, XCor, YCor)
        YCor += 20
        e.Graphics.DrawLine(Pens.Black, marginLeft, YCor, marginLeft + PrintAreaWidth, YCor)
        YCor += 15

        blnFirstOnPage = True           'Indicate first time on page

        strPrintLine = "Group/Item".PadRight(68) & "Budget".PadRight(9)

        e.Graphics.DrawString(strPrintLine, New Font("Courier New", 8, FontStyle.Bold), Brushes.Black, XCor, YCor)
        YCor += 15
        e.Graphics.DrawLine(Pens.Black, marginLeft, YCor, marginLeft + PrintAreaWidth, YCor)
        YCor += 10


    End Sub
    Private Function NewY(ByRef passY As Int16, ByRef passIncr As Int16) As Int16

        Return passY + passIncr


    End Function

    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub

    Private Sub PrintPreviewDialog1_Load(sender As Object, e As EventArgs) Handles PrintPreviewDialog1.Load
        PrintButtonOfPreview(PrintPreviewDialog1)

    End Sub
End Class
