Imports System.Text.RegularExpressions

''' <summary>
''' The monthly summary (frmMonthly): loading, what-if edits, month rotation, export, printing,
''' Print Screen and exit; the detail report (frmReportDetail); and the scheduling rules.
''' </summary>
Public Class MonthlyTests

    Private Shared ReadOnly Household() As String = {
        "00001,Household,Heading",
        "00002,Rent,Spend,1200,Monthly,1,,1,12,::::::::::::",
        "00003,Salary,Income,2000,Monthly,1,,1,12,::::::::::::"}

    ''' <summary>Rent 1200 paid in Feb (calendar month 01) and 50 in Aug (07).</summary>
    Private Shared ReadOnly Paid() As String = {
        "01,05/02,Household,Rent,FebRentPaid,Spend,1200,00002",
        "07,05/08,Household,Rent,AugRentPaid,Spend,50,00002"}

    ''' <summary>Heading Misc with Item10 to Item43, spending 1 a month: with the rows above, over a page.</summary>
    Private Shared ReadOnly Misc() As String = {"00009,Misc,Heading"}.Concat(Enumerable.Range(10, 34).Select(Function(i) "000" & i & ",Item" & i & ",Spend,1,Monthly,1,,1,12,::::::::::::")).ToArray

    ''' <summary>
    ''' Joins the first 14 cells of a row with "|": the description, the twelve months and the
    ''' total. A cell whose Value is Nothing adds an empty field, so a heading row gives a name
    ''' followed by 13 bars.
    ''' </summary>
    Private Shared Function Cells(m As frmMonthly, row As Integer) As String
        Return String.Join("|", m.dgv1.Rows(row).Cells.Cast(Of DataGridViewCell).Take(14).Select(Function(c) c.Value))
    End Function

    <Fact>
    Public Sub SummaryLoadsBudgetPickedInItsDialog()
        Dim strBudget As String = MakeBudget("Home", Household)
        Using a As New Answerer
            a.Reply("open an existing budget", "No")
            Dim f As frmItems = StartItems(a)
            a.Reply("Do you want to save the changes first", "No").PickFile(strBudget)
            Dim rows As New List(Of String), totals As String = ""
            ShowSummary(f, a, Sub(m)
                                  rows.AddRange(Enumerable.Range(0, m.dgv1.RowCount).Select(Function(r) Cells(m, r)))
                                  totals = String.Join("|", m.txtMth1.Text, m.txtIMth1.Text, m.txtTMth1.Text, m.txtStartBalance.Text, m.txtPMth1.Text, m.txtPMth12.Text)
                              End Sub)
            f.Close()
            Assert.Equal({"Household|||||||||||||", "Rent" & String.Concat(Enumerable.Repeat("|-1,200", 12)) & "|-14,400",
                          "Salary" & String.Concat(Enumerable.Repeat("|2,000", 12)) & "|24,000"}, rows)
            ' Month 1 is -1,200 spent and 2,000 earned, a net of 800. The running balance after
            ' month 1 is 1000 + 800 = 1,800. After month 12 it is 1000 + 12 × 800 = 10,600.
            Assert.Equal("-1,200|2,000|800|1000|1,800|10,600", totals)
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub ActualCellIsColouredAndRightClickShowsItsMonth()
        Dim strWeek As String = "", colours As String = ""
        Using a As New Answerer
            a.Reply("Budget Item = Rent", "Yes")
            Within(Of frmEnterSpendDetails)(a, Sub(s) strWeek = FieldOf(s, "passWeek"))
            ' Calendar "7" starts the year in July. Column 1 is Jul, so Feb (calendar month 01 in
            ' Paid) lands in column 8 and Aug in column 2. Sep, in column 3, has no payment and
            ' keeps the plain colour.
            InSummary(MakeBudget("Home", Household, Paid), a,
                      Sub(m)
                          ' With the year starting in July, Feb is column 8 and Aug column 2.
                          colours = String.Join("|", {8, 2, 3}.Select(Function(c) m.dgv1(c, 1).Style.BackColor = clrActualBackground))
                          ClickCell(m, 8, 1, MouseButtons.Right)
                      End Sub, "7")
            Assert.Equal("True|True|False", colours)
            Assert.Contains(a.Seen, Function(x) x.Contains("Actual value entered = 1200"))
            ' The week runs from the 1st to the last day of Feb. DaysInMonth is taken for the
            ' current year, so the expected end day is 28 or 29.
            Assert.Equal("01/02 to " & Date.DaysInMonth(Now.Year, 2) & "/02", strWeek)
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub EditedCellAndStartBalanceCarryIntoTotalsAndExitWarns()
        Dim got As New List(Of String)
        Using a As New Answerer
            a.Reply("Figures changed on this screen will not be reflected", "OK")
            InSummary(MakeBudget("Home", Household), a,
                      Sub(m)
                          ' The edit goes through the grid's editing control, as a typed value
                          ' would, rather than by setting Value. Column 2 is Feb and row 1 is
                          ' Rent.
                          m.dgv1.CurrentCell = m.dgv1(2, 1)
                          m.dgv1.BeginEdit(True)
                          m.dgv1.EditingControl.Text = "1500"
                          m.dgv1.EndEdit()
                          ' Leaves the cell, as a click elsewhere would (else Mono fails at the end of the run).
                          m.dgv1.CurrentCell = Nothing
                          ' Rent's total becomes 11 × -1,200 - 1,500 = -14,700, and Feb's net is
                          ' 2,000 - 1,500 = 500. The balance after Feb is 1000 + 800 + 500 =
                          ' 2,300. After Dec it is 2,300 + 10 × 800 = 10,300.
                          got.Add(String.Join("|", m.dgv1(2, 1).Value, m.dgv1(13, 1).Value, m.txtMth2.Text, m.txtTMth2.Text, m.txtPMth2.Text, m.txtPMth12.Text))
                          m.txtStartBalance.Text = "2000"
                          ' OnLeave is called directly because the new start balance is only taken
                          ' up when the box is left. Raising it by 1000 moves every running
                          ' balance up by 1000: 2,800 and 11,300.
                          CallPrivate(m.txtStartBalance, "OnLeave", EventArgs.Empty)
                          got.Add(String.Join("|", m.txtPMth1.Text, m.txtPMth12.Text))
                          m.btnExit.PerformClick()
                      End Sub)
            Assert.Equal({"-1,500|-14,700|-1,500|500|2,300|10,300", "2,800|11,300"}, got)
            Assert.Contains(a.Seen, Function(s) s.Contains("Figures changed"))
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub HeaderClickBringsThatMonthFirstAndTotalsFollow()
        Dim got As New List(Of String)
        ' Rent has no single amount, and its twelve month fields are 1 to 12. Each column's value
        ' therefore names its calendar month, which lets the rotation be read off the totals.
        Dim lines() As String = {"00001,Household,Heading", "00002,Rent,Spend,,Monthly,1,,1,12,1:2:3:4:5:6:7:8:9:10:11:12:"}
        Using a As New Answerer
            InSummary(MakeBudget("Home", lines), a,
                      Sub(m)
                          For Each intCol As Integer In {4, 1}
                              ' Header clicks use row -1. The first click is on the Apr column and
                              ' the second on column index 1. Clicking Apr makes it the first
                              ' month, so txtMth1 becomes -4 and txtMth12 becomes -3 (Mar).
                              ClickCell(m, intCol, -1, MouseButtons.Left)
                              ' Columns are ordered by DisplayIndex, so the check is of the order
                              ' shown on screen, not of the column indexes. Skip(1) drops the
                              ' description column.
                              got.Add(String.Join(" ", m.dgv1.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).Skip(1).Take(12).Select(Function(c) c.HeaderText)) &
                                      "|" & m.txtMth1.Text & "|" & m.txtMth12.Text)
                          Next
                      End Sub)
            Assert.Equal({"Apr May Jun Jul Aug Sep Oct Nov Dec Jan Feb Mar|-4|-3",
                          "Jan Feb Mar Apr May Jun Jul Aug Sep Oct Nov Dec|-1|-12"}, got)
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub ExportSummaryWritesPlainNumbersAndOpensTheFile()
        Dim strCsv As String = Path.Combine(Path.GetTempPath, UniqueName() & ".csv")
        ' The viewer xdg-open finds for a .csv (through run-mailcap) copies it, to show it was opened.
        Dim strMailcap As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".mailcap")
        File.WriteAllText(strMailcap, "text/csv; cp %s " & strCsv & ".opened" & vbLf)
        Using a As New Answerer
            a.PickFile(strCsv).Reply("open the file just created", "Yes")
            Try
                ' The extra item's description holds quotes, to check how they are doubled in the
                ' CSV. The export is expected to drop the thousands separators the grid shows,
                ' writing -1200 and not -1,200.
                InSummary(MakeBudget("Home", Household.Concat({"00004,""Fun"" money,Spend,5,Monthly,1,,1,12,::::::::::::"}).ToArray), a, Sub(m) m.btnExport.PerformClick())
                WaitFor(Function() File.Exists(strCsv & ".opened"))
            Finally
                ' The mailcap file is removed even when the summary fails, so that its viewer is
                ' not left in place for other runs.
                File.Delete(strMailcap)
            End Try
            ' Each description is quoted, its own quotes doubled.
            Assert.Equal({"Description,Jan,Feb,Mar,Apr,May,Jun,Jul,Aug,Sep,Oct,Nov,Dec", """Household""" & New String(","c, 12),
                          """Rent""" & String.Concat(Enumerable.Repeat(",-1200", 12)), """Salary""" & String.Concat(Enumerable.Repeat(",2000", 12)),
                          """""""Fun"""" money""" & String.Concat(Enumerable.Repeat(",-5", 12))}, File.ReadAllLines(strCsv))
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub PrintSummaryFromPreviewPrintsEachGroupsSubtotalOnce()
        Dim strName As String = UniqueName()
        Dim lines() As String = {"00001,Household,Heading",
            "00002,Rent,Spend,100,Monthly,1,,1,12,::::::::::::", "00003,Food,Spend,50,Monthly,1,,1,12,::::::::::::",
            "00004,Spare,Spend,0,Monthly,1,,1,12,::::::::::::", "00005,Power,Spend,25,Monthly,1,,1,12,::::::::::::",
            "00006,Car,Heading",
            "00007,Fuel,Spend,30,Monthly,1,,1,12,::::::::::::", "00008,Parking,Spend,20,Monthly,1,,1,12,::::::::::::"}
        Using a As New Answerer
            PrintFromPreview(a)
            PrintFromPreview(a)
            ' The Misc rows push the summary past one page, so the page break, the subtotals and
            ' the last columns are all checked on a printed layout.
            InSummary(MakeBudget(strName, lines.Concat(Misc).ToArray), a,
                      Sub(m)
                          m.btnPrint.PerformClick()
                          m.btnPrint.PerformClick()
                      End Sub)
            ' One copy for each press.
            Dim texts As List(Of String) = PrintedTexts(strName, 2)
            Assert.Equal(2, texts.Count)
            Dim strText As String = texts(0)
            ' Household's subtotal takes in Power after the zero-total Spare; Car's is printed once.
            Assert.Matches("(?m)^ +-175 +-175 ", strText)
            Assert.Equal(1, Regex.Matches(strText, "(?m)^ +-50 +-50 ").Count)
            ' Dec and Total are on the page, and so is every row.
            Assert.Matches("(?m)^Rent( +-100){12} +-1,200$", strText)
            ' Each of the 34 Misc items must be printed with twelve -1 months and a -12 total.
            Assert.Equal(34, Regex.Matches(strText, "(?m)^Item\d\d( +-1){12} +-12$").Count)
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub PrintScreenPrintsTheWindow()
        ' Only PDFs written after this snapshot are searched, so output from earlier tests is not
        ' mistaken for this window.
        Dim before As HashSet(Of String) = PrintedPdfs()
        Dim szWindow As Size, strPage As String = ""
        Using a As New Answerer
            InSummary(MakeBudget("Home", Household), a,
                      Sub(m)
                          ' The client size is the size the printed picture must have for
                          ' PrintedWindow to accept it.
                          szWindow = m.ClientSize
                          m.PrintScreeToolStripMenuItem.PerformClick()
                      End Sub)
            Assert.Empty(a.Unexpected)
        End Using
        ' A landscape page holds one picture of the window's size, with the window's many colours.
        Dim bmp As Bitmap = PrintedWindow(before, szWindow, strPage)
        Assert.Equal("841 x 595", strPage)
        Dim colours As New HashSet(Of Color)
        ' Every seventh pixel is sampled in both directions. A blank or single-colour image would
        ' fail the check that more than 5 distinct colours are found.
        For x As Integer = 0 To bmp.Width - 1 Step 7
            For y As Integer = 0 To bmp.Height - 1 Step 7
                colours.Add(bmp.GetPixel(x, y))
            Next
        Next
        ' PdfImage returns a copy detached from its file, so it is disposed here once read.
        bmp.Dispose()
        Assert.True(colours.Count > 5)
    End Sub

    <Fact>
    Public Sub DetailReportPrintsAllOrOneMonthsTransactions()
        Dim strName As String = UniqueName()
        Using a As New Answerer
            ' Three preview answers are set up, one for each press in the detail report below.
            PrintFromPreview(a)
            PrintFromPreview(a)
            PrintFromPreview(a)
            ' Three presses in one window: All, then Feb twice.
            Within(Of frmReportDetail)(a, Sub(r)
                                              r.btnPrint.PerformClick()
                                              ' Choosing Feb limits the next prints to Feb's
                                              ' transactions, so AugRentPaid drops out of those
                                              ' two copies.
                                              r.cboFromMonth.Text = "Feb"
                                              r.btnPrint.PerformClick()
                                              r.btnPrint.PerformClick()
                                          End Sub)
            InSummary(MakeBudget(strName, Household, Paid), a, Sub(m) m.btnPrintDetail.PerformClick(), "7")
            ' One copy for each press.
            Dim texts As List(Of String) = PrintedTexts(strName, 3)
            Assert.Equal(3, texts.Count)
            ' Exactly one copy, the print of all months, holds both payments. Single throws if
            ' there are none or several.
            Dim strAll As String = texts.Single(Function(t) t.Contains("FebRentPaid") AndAlso t.Contains("AugRentPaid"))
            Assert.Equal(2, texts.Where(Function(t) t.Contains("FebRentPaid") AndAlso Not t.Contains("AugRentPaid")).Count)
            ' Actual Amt is on the page, with each transaction's amount, and so is every month's line.
            Assert.Matches("Actual Amt(.|\n)*FebRentPaid +1,200.00(.|\n)*AugRentPaid +50.00", strAll)
            ' The all-months report lists Salary's 2,000 once for each of the 12 months.
            Assert.Equal(12, Regex.Matches(strAll, "(?m)^ +Salary +\w+ +Income +2,000").Count)
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub DetailReportExportsPlainNumbers()
        Dim strCsv As String = Path.Combine(Path.GetTempPath, UniqueName() & ".csv")
        Using a As New Answerer
            a.PickFile(strCsv).Reply("open the file just created", "No")
            ' Exported by the Alt key shown on the button; a payment of an item no longer in the
            ' budget is exported under Unknown.
            Within(Of frmReportDetail)(a, Sub(r) CallPrivate(r, "ProcessMnemonic", r.btnExport.Text(r.btnExport.Text.IndexOf("&") + 1)))
            ' The extra payment refers to item 00050, which the budget does not have. It is
            ' expected under Unknown with its amount of 75.00.
            InSummary(MakeBudget("Home", Household, Paid.Concat({"01,06/02,Old,Gone,GonePaid,Spend,75,00050"}).ToArray), a, Sub(m) m.btnPrintDetail.PerformClick())
            Dim lines() As String = File.ReadAllLines(strCsv)
            Assert.Contains("Feb,Household,Rent,Spend,1200,,,", lines)
            Assert.Contains(lines, Function(l) l.StartsWith("Feb,Household,Rent,Spend,,") AndAlso l.EndsWith(",FebRentPaid,1200.00,"))
            Assert.Contains("Feb,Unknown,Unknown,Spend,,06/02,GonePaid,75.00,", lines)
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub DetailReportOnAnEmptyBudgetAsksForAHeading()
        Dim blnOpen As Boolean
        Using a As New Answerer
            a.Reply("requires a Heading to be the first entry", "OK")
            InSummary(MakeBudget("Home", {}), a,
                      Sub(m)
                          m.btnPrintDetail.PerformClick()
                          ' The summary must still be open after the refusal.
                          blnOpen = m.Visible
                      End Sub)
            Assert.True(blnOpen)
            Assert.Contains(a.Seen, Function(s) s.Contains("requires a Heading"))
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutActualsOnlyTheWorksheetPrints()
        Dim strName As String = UniqueName()
        Dim blnAllow As Boolean = blnAllowPaymentsAndIncome
        Dim offered As String = ""
        Using a As New Answerer
            PrintFromPreview(a)
            Within(Of frmReportDetail)(a, Sub(r)
                                              ' With payments off, only the worksheet button of
                                              ' the detail report is enabled. Print and Export are
                                              ' both disabled.
                                              offered = String.Join("|", r.btnPrint.Enabled, r.btnExport.Enabled, r.btnPrintWorksheet.Enabled)
                                              r.cboFromMonth.Text = "Feb"
                                              r.btnPrintWorksheet.PerformClick()
                                          End Sub)
            Try
                InSummary(MakeBudget(strName, Household.Concat(Misc).ToArray), a,
                          Sub(m)
                              offered = m.btnPrintDetail.Text
                              m.btnPrintDetail.PerformClick()
                          End Sub, before:=Sub() blnAllowPaymentsAndIncome = False)
            Finally
                blnAllowPaymentsAndIncome = blnAllow
            End Try
            Assert.Equal("False|False|True", offered)
            Dim strText As String = PrintedText(strName)
            ' On the worksheet Rent appears as 1,200, without the minus sign the summary grid uses
            ' for spending.
            Assert.Matches("Worksheet report For Month Feb(.|\n)*Rent +1,200", strText)
            ' The page number at the right edge, and every row.
            Assert.Contains("Page 1", strText)
            Assert.Equal(34, Regex.Matches(strText, "(?m)^ +Item\d\d +1$").Count)
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    Public Shared Sub UnreadableBudget()
        Using a As New Answerer
            a.Reply("Error in input file", "OK")
            InSummary(Environment.GetEnvironmentVariable("SB_BUDGET"), a, Sub(m) Return)
        End Using
    End Sub

    <Fact>
    Public Sub BudgetTheSummaryCannotReadLeavesNoDecryptedCopy()
        ' The main window loads both: a line of 8 fields ends the program in the summary, and a
        ' Spend line of 3 fields fails in loading it.
        For Each strLine As String In {"Gym,Spend,30,Monthly,1,,1,12", "00004,Misc,Spend"}
            Dim strBudget As String = MakeBudget("Home", Household.Concat({strLine}).ToArray)
            Environment.SetEnvironmentVariable("SB_BUDGET", strBudget)
            Dim intExit As Integer
            ' The scenario runs in a separate process because one of the lines ends the program,
            ' which would also end the test run.
            Dim strOut As String = RunChild("MonthlyTests.UnreadableBudget", intExit)
            Assert.DoesNotContain("Scenario returned", strOut)
            ' The folder must hold only the encrypted Home.cfg. MakeBudget deletes its plain file,
            ' so any other file would be one the program left behind.
            Assert.Equal({"Home.cfg"}, Directory.GetFiles(Path.GetDirectoryName(strBudget)).Select(Function(p) Path.GetFileName(p)))
        Next
    End Sub

    <Fact>
    Public Sub EachPeriodIsBookedInItsMonths()
        Dim rows As Dictionary(Of String, String) = Booked("1",
            "00002,Yearly,Spend,600,Yearly,1,,3,12,::::::::::::",
            "00003,Every3Months,Spend,100,Monthly,3,,2,12,::::::::::::",
            "00004,GivenMonths,Income,,Monthly,1,,1,12,1:::::::::::12:",
            "00005,Weekly,Spend,10,Weekly,1,,1,2,::::::::::::",
            "00006,Every6Weeks,Spend,90,Weekly,6,,1,12,::::::::::::",
            "00007,FiveDaysAWeek,Spend,4,Daily,0,5,1,6,::::::::::::",
            "00008,Every10Days,Spend,30,Daily,10,,1,12,::::::::::::",
            "00009,Snacks,Spend,5,Daily,45,,1,12,::::::::::::",
            "00010,NoRepeat,Spend,7,Weekly,0,,3,12,::::::::::::")
        Assert.Equal("", rows("messages"))
        ' A Yearly item starting in month 3 books 600 in Mar only.
        Assert.Equal("||-600||||||||||-600", rows("Yearly"))
        ' A repeat of 3 from month 2 books Feb, May, Aug and Nov: 4 × -100 = -400.
        Assert.Equal("|-100|||-100|||-100|||-100||-400", rows("Every3Months"))
        ' With no amount, the twelve colon fields are used: 1 in Jan and 12 in Dec. As income they
        ' show as positive, totalling 13.
        Assert.Equal("1|||||||||||12|13", rows("GivenMonths"))
        Assert.Equal("-44|-40|||||||||||-84", rows("Weekly"))
        ' -810 is nine payments of 90.
        Assert.Equal("-810", rows("Every6Weeks").Split("|"c).Last)
        ' Four a day on five days a week gives -89 in 31-day months, -86 in 30-day months and -80
        ' in Feb. Over Jan to Jun that sums to -519.
        Assert.Equal("-89|-80|-89|-86|-89|-86|||||||-519", rows("FiveDaysAWeek"))
        Assert.Equal("-90|-60|", rows("Every10Days").Substring(0, 8))
        ' -1080 is 36 payments of 30.
        Assert.EndsWith("|-1080", rows("Every10Days"))
        ' Days 45 to 360: Feb, Mar, May, Jun, Aug, Sep, Nov and Dec.
        Assert.Equal("|-5|-5||-5|-5||-5|-5||-5|-5|-40", rows("Snacks"))
        ' A weekly repeat of 0 (which the item screen refuses) books its start month only.
        Assert.Equal("||-7||||||||||-7", rows("NoRepeat"))
    End Sub

    <Fact>
    Public Sub YearStartingInJulyShiftsTheMonths()
        Dim rows As Dictionary(Of String, String) = Booked("7",
            "00002,FirstHalf,Spend,100,Monthly,1,,1,6,::::::::::::",
            "00003,Every10Days,Spend,30,Daily,10,,1,12,::::::::::::")
        Assert.Equal("", rows("messages"))
        Assert.Equal("Jul|Jan|Jun", rows("headers"))
        ' Months 1 to 6 count from the year's first column, so FirstHalf fills the first six
        ' columns, Jul to Dec.
        Assert.Equal("-100|-100|-100|-100|-100|-100|||||||-600", rows("FirstHalf"))
        ' Index 6 of the split is the seventh column, Jan. It books -90, the same as Jan does when
        ' the year starts in January.
        Assert.Equal("-90", rows("Every10Days").Split("|"c)(6))
        Assert.EndsWith("|-1080", rows("Every10Days"))
    End Sub

    ''' <summary>
    ''' Loads the items into the monthly summary with the year starting at month calendar, zeroes
    ''' blank, no thousands separators and spending negative; returns each item's months and total, and the headers
    ''' of the first, seventh and last month, and the messages shown.
    ''' </summary>
    Private Shared Function Booked(calendar As String, ParamArray lines() As String) As Dictionary(Of String, String)
        Dim saved() As Object = {strCurrentFileName, glbCalendarType, blnShowZeroes, blnShowCommas, blnIncomeNegative}
        Dim rows As New Dictionary(Of String, String)
        ' Setting strCurrentFileName lets frmMonthly load the budget directly, without the main
        ' window or its dialogs.
        strCurrentFileName = MakeBudget("Rules", {"00001,Household,Heading"}.Concat(lines).ToArray)
        glbCalendarType = calendar
        blnShowZeroes = False
        blnShowCommas = False
        blnIncomeNegative = False
        Try
            Using a As New Answerer, m As New frmMonthly
                m.Show()
                ' Any message shown while the window loads is unanswered and is recorded here. The
                ' tests expect this to be empty.
                rows("messages") = String.Join("|", a.Unexpected)
                ' Row 0 is the Household heading and is skipped.
                For r As Integer = 1 To m.dgv1.RowCount - 1
                    ' Rows are keyed by description, and the description and its bar are cut off
                    ' the front. Items sharing a description would overwrite one another.
                    rows(m.dgv1(0, r).Value) = Cells(m, r).Substring(Len(m.dgv1(0, r).Value) + 1)
                Next
                ' Columns 1, 7 and 12 give the first, seventh and last months, which is enough to
                ' check how the year has been rotated.
                rows("headers") = String.Join("|", m.dgv1.Columns(1).HeaderText, m.dgv1.Columns(7).HeaderText, m.dgv1.Columns(12).HeaderText)
            End Using
        Finally
            strCurrentFileName = saved(0) : glbCalendarType = saved(1) : blnShowZeroes = saved(2) : blnShowCommas = saved(3) : blnIncomeNegative = saved(4)
        End Try
        Return rows
    End Function
End Class
