''' <summary>
''' The What If scenario screen, opened by What If? on the monthly summary of the budget
''' WhatIfUI.HomeBudget: rows Home (heading), Rent (spend 100), Gas (spend 50), Work (heading),
''' Salary (income 1000), each month; opening balance 500. Spend shows negative.
''' </summary>
Public Class WhatIfTests

    ''' <summary>
    ''' Rent's expected months and total, with no Inc/Dec, as RowOf gives them after the "|": twelve
    ''' months of -100, and -1,200 for the year, with a thousands separator.
    ''' </summary>
    Private Const Rent As String = "-100 -100 -100 -100 -100 -100 -100 -100 -100 -100 -100 -100 -1,200"
    ''' <summary>
    ''' Gas's expected unchanged row: twelve months of -50 and -600 for the year.
    ''' </summary>
    Private Const Gas As String = "-50 -50 -50 -50 -50 -50 -50 -50 -50 -50 -50 -50 -600"

    <Fact>
    Public Sub OpensWithSummaryItemsMonthsTotalsAndBalance()
        ' before holds the PDFs already printed before Print Screen is clicked, and szWindow keeps
        ' the window's client size for PrintedWindow to check against.
        Dim got As String = "", strPage As String = "", before As HashSet(Of String) = PrintedPdfs(), szWindow As Size
        OnWhatIf(New Answerer, Sub(w)
                                   ' The summary figures come straight from the budget. Spend for
                                   ' Jan is -100 - 50 = -150 and income is 1,000. The annual spend
                                   ' is 12 × -150 = -1,800. The balance after Jan is 500 - 150 +
                                   ' 1,000 = 1,350, and after Dec it is 500 + 12 × 850 = 10,700.
                                   got = RowOf(w, "Rent") & ";" & RowOf(w, "Salary") & ";" & w.dgv1.Columns(2).HeaderText & ";" &
                                   w.txtMth1.Text & ";" & w.txtIMth1.Text & ";" & w.txtAnnualBudget.Text & ";" & w.txtStartBalance.Text & ";" & w.txtPMth1.Text & ";" & w.txtPMth12.Text
                                   szWindow = w.ClientSize
                                   ' The window is drawn on the screen first, as its user sees it.
                                   Dim until As Date = Now.AddSeconds(1) : WaitFor(Function() Now > until)
                                   ' Clicked only after the one-second wait, so the window is
                                   ' already on the screen when it is printed.
                                   w.PrintScreeToolStripMenuItem.PerformClick()
                               End Sub)
        Assert.Equal("|" & Rent & ";|" & "1,000 1,000 1,000 1,000 1,000 1,000 1,000 1,000 1,000 1,000 1,000 1,000 12,000;Jan;-150;1,000;-1,800;500;1,350;10,700", got)
        ' Print Screen prints the window on a landscape page.
        PrintedWindow(before, szWindow, strPage).Dispose()
        ' The page size is width by height, and the wider width shows the page is landscape.
        Assert.Equal("841 x 595", strPage)
    End Sub

    <Fact>
    Public Sub WhatIfLeavesTheBudgetMonthTotalsOfWeekDetailsAlone()
        ' The What If screen works on its own figures. After a +10 on Rent and a move to year 1,
        ' the budget's month totals stay at -150 spend and 1,000 income.
        OnWhatIf(New Answerer().Reply("Changes have been made", "OK"), Sub(w)
                                                                            TypeInCell(w, "Rent", 0, "10")
                                                                            w.btnNextYear.PerformClick()
                                                                        End Sub)
        Assert.Equal(-150, glbBSMthVal(0))
        Assert.Equal(1000, glbBIMthVal(11))
    End Sub

    <Fact>
    Public Sub IncDecOnItemTakesAWholeAmountOrAPercent()
        Dim got As String = ""
        ' Salary's 1.5 is turned down with the "whole number" message. So its Inc/Dec cell is left
        ' empty and Salary keeps 1,000 a month.
        OnWhatIf(New Answerer().Reply("must be a whole number", "OK").Reply("Changes have been made", "OK"),
                 Sub(w)
                     TypeInCell(w, "Rent", 0, "10")
                     ' A 10% rise on Gas's 50 gives 55, shown as -55 a month and -660 for the
                     ' year.
                     TypeInCell(w, "Gas", 0, "10%")
                     TypeInCell(w, "Salary", 0, "1.5")
                     w.btnNextYear.PerformClick()
                     got = RowOf(w, "Rent") & ";" & RowOf(w, "Gas") & ";" & RowOf(w, "Salary")
                 End Sub)
        Assert.Equal("10|-110 -110 -110 -110 -110 -110 -110 -110 -110 -110 -110 -110 -1,320;10%|-55 -55 -55 -55 -55 -55 -55 -55 -55 -55 -55 -55 -660;" &
                     "|1,000 1,000 1,000 1,000 1,000 1,000 1,000 1,000 1,000 1,000 1,000 1,000 12,000", got)
    End Sub

    <Fact>
    Public Sub IncDecOnHeadingGoesToEveryItemUnderIt()
        Dim got As String = ""
        OnWhatIf(New Answerer().Reply("Changes have been made", "OK"),
                 Sub(w)
                     ' -20 typed on the heading Home is copied into Home, Rent and Gas, but not
                     ' into Work or Salary. In year 1 this gives Rent 100 - 20 = 80 and Gas 50 -
                     ' 20 = 30.
                     TypeInCell(w, "Home", 0, "-20")
                     got = IncDecs(w) & ";"
                     w.btnNextYear.PerformClick()
                     got &= RowOf(w, "Rent") & ";" & RowOf(w, "Gas")
                 End Sub)
        Assert.Equal("-20,-20,-20,,;-20|-80 -80 -80 -80 -80 -80 -80 -80 -80 -80 -80 -80 -960;-20|-30 -30 -30 -30 -30 -30 -30 -30 -30 -30 -30 -30 -360", got)
    End Sub

    <Fact>
    Public Sub ChangeSpendAndIncomeByPercentMarkEveryRowOfTheirType()
        Dim got As String = ""
        OnWhatIf(New Answerer(), Sub(w)
                                     ' Each box marks every row of its type with a percent: 3% for
                                     ' the two spend rows and 2.5% for Salary. Headings get
                                     ' nothing, and both boxes end up empty.
                                     TypeInBox(w, w.txtIncSpend, "3")
                                     TypeInBox(w, w.txtIncIncome, "2.5")
                                     got = IncDecs(w) & ";" & w.txtIncSpend.Text & w.txtIncIncome.Text
                                 End Sub)
        Assert.Equal(",3%,3%,,2.5%;", got)
    End Sub

    <Fact>
    Public Sub EditingAMonthCellRedoesTotals()
        Dim got As String = ""
        OnWhatIf(New Answerer(), Sub(w)
                                     ' Column 2 is Jan. Rent at 120 makes Jan's spend -170 and the
                                     ' Dec balance 10,700 - 20 = 10,680.
                                     TypeInCell(w, "Rent", 2, "120")
                                     got = RowOf(w, "Rent") & ";" & w.txtMth1.Text & ";" & w.txtPMth12.Text
                                 End Sub)
        Assert.Equal("|-120 -100 -100 -100 -100 -100 -100 -100 -100 -100 -100 -100 -1,220;-170;10,680", got)
    End Sub

    <Fact>
    Public Sub CalculateAppliesTheChangesOnceToTheYearShown()
        Dim got As String = ""
        ' The input box is answered with "C". Calculate then turns year 0's Rent into -110, and
        ' Next Year adds the 10 once more, giving -120 in year 1.
        OnWhatIf(New Answerer().Input("Worksheet Calculation options", "C").Reply("Changes have been made", "OK"),
                 Sub(w)
                     TypeInCell(w, "Rent", 0, "10")
                     w.btnCalculate.PerformClick()
                     ' The year is read next to the row, so "0" joins the "10|" Inc/Dec in the
                     ' expected text.
                     got = w.txtCurrentYear.Text & RowOf(w, "Rent") & ";"
                     w.btnNextYear.PerformClick()
                     got &= w.txtCurrentYear.Text & RowOf(w, "Rent")
                 End Sub)
        Assert.Equal("010|-110 -110 -110 -110 -110 -110 -110 -110 -110 -110 -110 -110 -1,320;110|-120 -120 -120 -120 -120 -120 -120 -120 -120 -120 -120 -120 -1,440", got)
    End Sub

    <Fact>
    Public Sub NextYearThreeTimesCompoundsPercentAndCarriesTheBalance()
        Dim got As String = ""
        OnWhatIf(New Answerer().Reply("Changes have been made", "OK"),
                 Sub(w)
                     ' The percent compounds on the month figure and rounds each year: 110, 121,
                     ' then 133 from 133.1. Each year starts from the last year's Dec balance. For
                     ' year 2 that is 20,780 + 12 × (1,000 - 121 - 50) = 30,728.
                     TypeInCell(w, "Rent", 0, "10%")
                     For i As Integer = 1 To 3
                         w.btnNextYear.PerformClick()
                         ' dgv1(2, 1) is column 2 (Jan) of row 1, which is Rent.
                         got &= w.txtCurrentYear.Text & ":" & w.dgv1(2, 1).Value & " " & w.txtStartBalance.Text & " " & w.txtPMth12.Text & ";"
                     Next
                 End Sub)
        Assert.Equal("1:-110 10,700 20,780;2:-121 20,780 30,728;3:-133 30,728 40,532;", got)
    End Sub

    <Fact>
    Public Sub PreviousYearShowsTheStoredYearDownToYearZero()
        Dim got As String = ""
        OnWhatIf(New Answerer().Reply("Changes have been made", "OK").Reply("Cannot go back past year 0", "OK"),
                 Sub(w)
                     TypeInCell(w, "Rent", 0, "10")
                     w.btnNextYear.PerformClick()
                     w.btnNextYear.PerformClick()
                     ' Gas is edited in year 2, then the loop steps back to years 1 and 0. Those
                     ' years show their stored figures, and their Gas Jan cell is not yellow.
                     TypeInCell(w, "Gas", 2, "70")
                     For i As Integer = 1 To 3
                         ' The third press is made at year 0. It brings the "past year 0" message,
                         ' and the year stays 0.
                         w.btnPrevYear.PerformClick()
                         got &= w.txtCurrentYear.Text & ":" & w.dgv1(2, 1).Value & " " & w.txtStartBalance.Text & " " & (w.dgv1(2, 2).Style.BackColor = Color.Yellow) & ";"
                     Next
                 End Sub)
        Assert.Equal("1:-110 10,700 False;0:-100 500 False;0:-100 500 False;", got)
    End Sub

    <Fact>
    Public Sub GoToYearForwardFromAStoredYearGoesExactlyThere()
        Dim got As String = ""
        OnWhatIf(New Answerer().Reply("Changes have been made", "OK"),
                 Sub(w)
                     TypeInCell(w, "Rent", 0, "10%")
                     w.btnNextYear.PerformClick()
                     w.btnNextYear.PerformClick()
                     ' Going from year 2 to 5 gives 100 × 1.1^5 = 161.05, shown as -161. Going
                     ' from year 3 to 5 again gives -161, so the target year counts from year 0,
                     ' not from the year shown.
                     TypeInBox(w, w.txtGoToYear, "5")
                     got = w.txtCurrentYear.Text & ":" & w.dgv1(2, 1).Value & ";"
                     w.btnNextYear.PerformClick()
                     TypeInBox(w, w.txtGoToYear, "5")
                     got &= w.txtCurrentYear.Text & ":" & w.dgv1(2, 1).Value
                 End Sub)
        Assert.Equal("5:-161;5:-161", got)
    End Sub

    <Fact>
    Public Sub GoToYearBackAfterChangesShowsThatYear()
        Dim got As String = ""
        OnWhatIf(New Answerer().Reply("Changes have been made", "OK").Reply("Going back to a prior year", "OK"),
                 Sub(w)
                     TypeInCell(w, "Rent", 0, "10")
                     w.btnNextYear.PerformClick()
                     w.btnNextYear.PerformClick()
                     w.btnNextYear.PerformClick()
                     ' The Gas edit is made in year 3. Going back to year 1 shows that year's
                     ' stored figures: Rent -110, Gas -50 and an opening balance of 10,700.
                     TypeInCell(w, "Gas", 2, "70")
                     TypeInBox(w, w.txtGoToYear, "1")
                     got = w.txtCurrentYear.Text & ":" & w.dgv1(2, 1).Value & " " & w.dgv1(2, 2).Value & " " & w.txtStartBalance.Text
                 End Sub)
        Assert.Equal("1:-110 -50 10,700", got)
    End Sub

    <Fact>
    Public Sub GoToYearStopsAtThirty()
        Dim got As String = ""
        OnWhatIf(New Answerer().Reply("Go To year must be 30 or less", "OK").Reply("Go To year must be 30 or less", "OK"),
                 Sub(w)
                     TypeInCell(w, "Rent", 0, "1")
                     ' Both 31 and -1 bring the "30 or less" message, and the screen stays at year
                     ' 0.
                     TypeInBox(w, w.txtGoToYear, "31")
                     got = w.txtCurrentYear.Text & w.txtGoToYear.Text & ";"
                     TypeInBox(w, w.txtGoToYear, "-1")
                     got &= w.txtCurrentYear.Text & w.txtGoToYear.Text & ";"
                     TypeInBox(w, w.txtGoToYear, "29")
                     ' Year 30 is reached step by step from year 29 with +1 a year, so Rent is 100
                     ' + 30 = 130.
                     TypeInBox(w, w.txtGoToYear, "30")
                     got &= w.txtCurrentYear.Text & ":" & w.dgv1(2, 1).Value
                 End Sub)
        Assert.Equal("00;00;30:-130", got)
    End Sub

    <Fact>
    Public Sub RestartGoesBackToTheSummary()
        Dim got As String = ""
        OnWhatIf(New Answerer().Reply("Changes have been made", "OK"),
                 Sub(w)
                     TypeInCell(w, "Rent", 0, "10")
                     TypeInCell(w, "Gas", 2, "70")
                     w.btnNextYear.PerformClick()
                     ' Restart brings back year 0 with the summary figures. Rent's Inc/Dec and the
                     ' Gas edit are both gone.
                     w.btnRestart.PerformClick()
                     got = w.txtCurrentYear.Text & ":" & RowOf(w, "Rent") & " " & RowOf(w, "Gas") & " " & w.txtStartBalance.Text & " " & w.txtPMth12.Text
                 End Sub)
        Assert.Equal("0:|" & Rent & " |" & Gas & " 500 10,700", got)
    End Sub

    <Fact>
    Public Sub ClearAllIncDecStopsTheChanges()
        Dim got As String = ""
        OnWhatIf(New Answerer().Reply("Changes have been made", "OK"),
                 Sub(w)
                     TypeInCell(w, "Home", 0, "10")
                     ' Clear All empties every Inc/Dec, so year 1 keeps the summary figures.
                     w.btnClearAll.PerformClick()
                     w.btnNextYear.PerformClick()
                     got = IncDecs(w) & " " & RowOf(w, "Rent") & " " & RowOf(w, "Gas")
                 End Sub)
        Assert.Equal(",,,, |" & Rent & " |" & Gas, got)
    End Sub

    <Fact>
    Public Sub CarryForwardOpenBalOffAndOn()
        Dim got As String = ""
        ' Each Reply answers at most one message box, so a second one is added here for this
        ' test's two moves on.
        OnWhatIf(New Answerer().Reply("Changes have been made", "OK").Reply("Changes have been made", "OK"),
                 Sub(w)
                     ' With the opening balance off, the box is hidden and Dec is 12 × 850 =
                     ' 10,200. Year 1 also starts with an empty balance box.
                     w.chkOpBal.Checked = False
                     got = w.txtStartBalance.Visible & " " & w.txtPMth12.Text & ";"
                     w.btnNextYear.PerformClick()
                     got &= w.txtStartBalance.Text & " " & w.txtPMth12.Text & ";"
                     w.chkOpBal.Checked = True
                     ' With 200 as the opening balance, Dec becomes 200 + 10,200 = 10,400. This is
                     ' carried into year 1, which ends at 10,400 + 10,200 = 20,600.
                     TypeInBox(w, w.txtStartBalance, "200")
                     w.btnNextYear.PerformClick()
                     got &= w.txtStartBalance.Text & " " & w.txtPMth12.Text
                 End Sub)
        Assert.Equal("False 10,200; 10,200;10,400 20,600", got)
    End Sub

    <Fact>
    Public Sub ChangingTheStartBalanceRedoesTheRunningBalance()
        Dim got As String = ""
        OnWhatIf(New Answerer().Reply("Figures changed on this screen", "OK"),
                 Sub(w)
                     ' A balance of -300 gives Jan -300 + 850 = 550 and Dec -300 + 10,200 = 9,900.
                     TypeInBox(w, w.txtStartBalance, "-300")
                     got = w.txtPMth1.Text & " " & w.txtPMth12.Text
                     w.btnExit.PerformClick()
                 End Sub)
        Assert.Equal("550 9,900", got)
    End Sub

    <Fact>
    Public Sub ExitWarnsOnlyWhenFiguresWereChanged()
        Dim a As New Answerer
        ' When nothing has changed, Exit shows no "Figures changed" message. Seen records every
        ' dialog the Answerer answered.
        OnWhatIf(a, Sub(w) w.btnExit.PerformClick())
        Assert.DoesNotContain(a.Seen, Function(s) s.Contains("Figures changed"))
        ' A new Answerer is made, since each rule is used once and the second run needs its own
        ' input box answer and warning reply.
        a = New Answerer().Input("Worksheet Calculation options", "C").Reply("Figures changed on this screen will not be reflected in the Budget", "OK")
        OnWhatIf(a, Sub(w)
                        TypeInCell(w, "Rent", 0, "5%")
                        w.btnCalculate.PerformClick()
                        w.btnExit.PerformClick()
                    End Sub)
        Assert.Contains(a.Seen, Function(s) s.Contains("Figures changed"))
    End Sub
End Class
