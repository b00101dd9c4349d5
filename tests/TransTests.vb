''' <summary>Actual payments and income: Week Details, Enter money details, the bank file, the .trx file.</summary>
Public Class TransTests

    ''' <summary>
    ''' The calendar is started in month 7, yet the twelve rows still run from January. March is
    ''' therefore row 2 (Jan 0, Feb 1, Mar 2) and holds the 1200 rent, while September, row 8, holds
    ''' 0.
    ''' </summary>
    <Fact>
    Public Sub WeekDetailsShowsSavedActualsByCalendarMonth()
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,00002")
        Using a As New Answerer
            WithBudget(strDir, a, Sub(f)
                                      OnWeekDetails(f, a, Sub(w)
                                                              Assert.Equal(12, w.dgv1.RowCount)
                                                              Assert.Equal("Mar", w.dgv1(0, 2).Value)
                                                              ' Column 7 of a month row holds its actual total,
                                                              ' shown as a whole number: the saved 1200.00 appears
                                                              ' as "1200".
                                                              Assert.Equal("1200", w.dgv1(7, 2).Value)
                                                              Assert.Equal("0", w.dgv1(7, 8).Value)
                                                              ' This is registered before the click below, so the
                                                              ' handler is waiting when the cell click opens Enter
                                                              ' money details modally from inside Week Details'
                                                              ' own handler.
                                                              Later(Of frmEnterSpendDetails)(a, Sub(e)
                                                                                                    Assert.Equal(w.dgv1(2, 2).Value, e.txtWeek.Text)
                                                                                                    ' The first date offered is the first five
                                                                                                    ' characters of the week text in column 2. For
                                                                                                    ' example, "08/03 to 14/03" offers "08/03".
                                                                                                    Assert.Equal(CStr(w.dgv1(2, 2).Value).Substring(0, 5), e.cboDate.Items(0))
                                                                                                    Assert.Equal({"March rent"}, Column(e.dgv2, 3))
                                                                                                End Sub)
                                                              ' Column 2 of row 2 is a week of March rather than
                                                              ' the whole month, which is column 0.
                                                              ClickTransCell(w, "dgv1", 2, 2)
                                                          End Sub)
                                  End Sub, "7")
        End Using
    End Sub

    ''' <summary>Opens Enter money details for March (or, by its column, a week of March) from Week Details and runs act on it.</summary>
    Private Sub OnMarch(f As frmItems, a As Answerer, act As Action(Of frmEnterSpendDetails), Optional intCol As Integer = 0)
        ' Later is given True, so act must close Enter money details itself through its Exit
        ' button; Later still closes it if act throws.
        OnWeekDetails(f, a, Sub(w)
                                Later(a, act, True)
                                ' The row is 2 for March, and intCol chooses between the whole
                                ' month (0) and one of its weeks.
                                ClickTransCell(w, "dgv1", intCol, 2)
                            End Sub)
    End Sub

    ''' <summary>Picks a budget item, then types date, description and value and presses OK.</summary>
    Private Sub Enter(e As frmEnterSpendDetails, intItemRow As Integer, strDate As String, strDesc As String, strValue As String)
        ' Column 1 of dgv1 holds the budget lines in file order. In MakeTransBudget's budget, row
        ' 0 is the Household heading, row 1 is Rent and row 2 is Salary.
        ClickTransCell(e, "dgv1", 1, intItemRow)
        e.cboDate.Text = strDate
        e.txtDescription.Text = strDesc
        e.txtValue.Text = strValue
        e.btnOK.PerformClick()
    End Sub

    ''' <summary>
    ''' The saved file shows the edit and the removal at work. Of Rent 1200 and Pay 3000, the rent
    ''' is changed to 1250 and the pay is removed, so only one line remains, with its value written
    ''' to two decimals as 1250.00.
    ''' </summary>
    <Fact>
    Public Sub EnterChangeRemoveAndSaveTransactions()
        Dim strDir As String = MakeTransBudget()
        Using a As New Answerer
            ' The single save below answers this message; a second save message would be
            ' unexpected and fail Check.
            a.Reply("Information has been saved", "OK")
            WithBudget(strDir, a, Sub(f) OnMarch(f, a, Sub(e)
                                                           Enter(e, 1, "05/03", "March rent", "1200")
                                                           Enter(e, 2, "15/03", "Pay", "3000")
                                                           ' Clicking a row of dgv2 loads that transaction into
                                                           ' the fields, so the OK that follows changes it in
                                                           ' place rather than adding a third line.
                                                           ClickTransCell(e, "dgv2", 0, 0)
                                                           e.txtValue.Text = "1250"
                                                           e.btnOK.PerformClick()
                                                           ClickTransCell(e, "dgv2", 0, 1)
                                                           e.btnRemove.PerformClick()
                                                           e.btnSave.PerformClick()
                                                           e.btnExit.PerformClick()
                                                       End Sub))
            Assert.Equal({"02,05/03,Household,Rent,March rent,Spend,1250.00,00002"}, ReadEncrypted(Path.Combine(strDir, "Budget.trx")))
        End Using
    End Sub

    ''' <summary>
    ''' This is Shared because Program.Main calls it with no instance in a child process. It gets
    ''' its folder from SB_TRX_DIR, since the child receives only the scenario name.
    ''' </summary>
    Public Shared Sub CommaInADescriptionCell()
        Using a As New Answerer
            a.Reply("Information has been saved", "OK")
            ' OnMarch is an instance method, so this Shared scenario makes a TransTests just to
            ' reach it.
            WithBudget(Environment.GetEnvironmentVariable("SB_TRX_DIR"), a, Sub(f) Call New TransTests().OnMarch(f, a, Sub(e)
                                                                                                                      ' The cell is set directly, as typing into the grid
                                                                                                                      ' would, bypassing the description box that Enter
                                                                                                                      ' uses.
                                                                                                                      e.dgv2(3, 0).Value = "Rent, March"
                                                                                                                      e.btnSave.PerformClick()
                                                                                                                      e.btnExit.PerformClick()
                                                                                                                  End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub ACommaTypedIntoADescriptionCellIsNotSaved()
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,00002")
        ' The variable is set in this process so that the child started by RunChild inherits it.
        Environment.SetEnvironmentVariable("SB_TRX_DIR", strDir)
        ' Run apart: without the comma dropped, reading the saved file back ends the program.
        Dim intExit As Integer
        Dim strOut As String = RunChild("TransTests.CommaInADescriptionCell", intExit)
        ' The comma is dropped but its space is kept: "Rent, March" is saved as "Rent March", so
        ' the line keeps its eight fields.
        Assert.Contains("Scenario returned", strOut)
        Assert.Equal({"02,05/03,Household,Rent,Rent March,Spend,1200.00,00002"}, ReadEncrypted(Path.Combine(strDir, "Budget.trx")))
    End Sub

    ''' <summary>
    ''' The form is opened on a week of March (column 2). The rent dated 20/03 and the bank line of
    ''' 25/03 are saved with their own dates, even though they need not fall in that week.
    ''' </summary>
    <Fact>
    Public Sub AWeekKeepsTheOwnDatesOfATransactionAndABankLineOutsideIt()
        Dim strDir As String = MakeTransBudget("02,20/03,Household,Rent,March rent,Spend,1200.00,00002")
        Dim strFirst As String = ""
        Using a As New Answerer
            a.Reply("Information has been saved", "OK")
            WithBudget(strDir, a, Sub(f) OnMarch(f, a, Sub(e)
                                                           ' The first date offered for the week is kept, to
                                                           ' build the Pay line expected in the file.
                                                           strFirst = CStr(e.cboDate.Items(0))
                                                           Enter(e, 2, strFirst, "Pay", "3000")
                                                           ' After OK the date box is emptied, so the next
                                                           ' entry starts with no date.
                                                           Assert.Equal("", e.cboDate.Text)
                                                           ClickTransCell(e, "dgv2", 0, 1)
                                                           ' Row 1 of dgv2 is the existing rent, and loading it
                                                           ' brings back its own date 20/03 rather than a date
                                                           ' of the week.
                                                           Assert.Equal("20/03", e.cboDate.Text)
                                                           e.txtValue.Text = "1100"
                                                           e.btnOK.PerformClick()
                                                           Assert.Equal("", e.cboDate.Text)
                                                           ' The bank line's -45.20 becomes a Spend of 45.20
                                                           ' dated 25/03, once Rent (row 1) and the bank row
                                                           ' are clicked.
                                                           LocateBankFile(e, a, "25/03/2024,-45.20,Supermarket")
                                                           ClickTransCell(e, "dgv1", 1, 1)
                                                           ClickTransCell(e, "dgv3", 0, 0)
                                                           e.btnOK.PerformClick()
                                                           e.btnSave.PerformClick()
                                                           e.btnExit.PerformClick()
                                                       End Sub, 2))
            ' The file holds the Pay at the week's first date, the rent changed from 1200 to 1100,
            ' and the supermarket line, each keeping its own date.
            Assert.Equal({"02," & strFirst & ",Household,Salary,Pay,Income,3000.00,00003", "02,20/03,Household,Rent,March rent,Spend,1100.00,00002",
                          "02,25/03,Household,Rent,Supermarket,Spend,45.20,00002"}, ReadEncrypted(Path.Combine(strDir, "Budget.trx")))
        End Using
    End Sub

    ''' <summary>
    ''' Restore drops the unsaved Pay and leaves only the saved rent. Exit then finds the unsaved
    ''' Bonus, asks whether to save, and the Yes writes it.
    ''' </summary>
    <Fact>
    Public Sub RestoreUndoesAndExitAsksToSave()
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,00002")
        Using a As New Answerer
            a.Reply("Do you want to save the changes", "Yes")
            WithBudget(strDir, a, Sub(f) OnMarch(f, a, Sub(e)
                                                           Enter(e, 2, "15/03", "Pay", "3000")
                                                           e.btnClear.PerformClick()
                                                           ' Column 3 of dgv2 holds the descriptions.
                                                           Assert.Equal({"March rent"}, Column(e.dgv2, 3))
                                                           Enter(e, 2, "16/03", "Bonus", "100")
                                                           e.btnExit.PerformClick()
                                                       End Sub))
            ' The question was asked; only its saved result is checked in the file below.
            Assert.Contains(a.Seen, Function(x) x.Contains("save the changes"))
            Assert.Equal({"02,05/03,Household,Rent,March rent,Spend,1200.00,00002", "02,16/03,Household,Salary,Bonus,Income,100.00,00003"},
                         ReadEncrypted(Path.Combine(strDir, "Budget.trx")))
        End Using
    End Sub

    ''' <summary>
    ''' The first run saves the budget and then a March rent. The second run starts the program
    ''' again and finds that rent in the monthly colours, the printed detail report and Week
    ''' Details.
    ''' </summary>
    <Fact>
    Public Sub SavedTransactionsAreShownAfterRestart()
        Dim strDir As String = MakeTransBudget()
        Using a As New Answerer
            a.Reply("Save to the existing file name", "Yes").Reply("Information has been saved", "OK")
            WithBudget(strDir, a, Sub(f)
                                      f.btnSave.PerformClick()
                                      OnMarch(f, a, Sub(e)
                                                        Enter(e, 1, "05/03", "March rent", "1200")
                                                        e.btnSave.PerformClick()
                                                        e.btnExit.PerformClick()
                                                    End Sub)
                                  End Sub)
        End Using
        Using a As New Answerer
            Dim lstReport As ListBox = Nothing
            ' Every handler of the second run is set before the program starts. The frmMonthly
            ' handler registers those of the forms it opens, each before the click that opens it.
            Later(Of frmMonthly)(a, Sub(m)
                                        ' Cell (3,1) carries the actual background and cell (4,1)
                                        ' does not, so the colour marks where an actual was saved
                                        ' and not the whole row.
                                        Assert.Equal(clrActualBackground, m.dgv1(3, 1).Style.BackColor)
                                        Assert.NotEqual(clrActualBackground, m.dgv1(4, 1).Style.BackColor)
                                        ' The print preview opened by Print gets an empty act, so
                                        ' Later only closes it.
                                        Later(Of PrintPreviewDialog)(a, Sub(p) Return)
                                        Later(Of frmReportDetail)(a, Sub(r)
                                                                         r.btnPrint.PerformClick()
                                                                         ' lstDtls is a private field read by reflection. It
                                                                         ' is kept in lstReport so that it can be checked
                                                                         ' after every form has been closed.
                                                                         lstReport = r.GetType.GetField("lstDtls", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(r)
                                                                     End Sub)
                                        m.btnPrintDetail.PerformClick()
                                        ' In Week Details, March is row 2 and column 7 its actual,
                                        ' as after the first run's save.
                                        Later(Of frmWeekDtls)(a, Sub(w) Assert.Equal("1200", w.dgv1(7, 2).Value))
                                        m.btnEnterDetails.PerformClick()
                                    End Sub)
            WithBudget(strDir, a, Sub(f) f.btnShow.PerformClick())
            ' Assertions failing inside the forms are collected by Later instead of thrown, and
            ' Check throws the first of them.
            Check(a)
            Assert.Contains(lstReport.Items.Cast(Of String), Function(s) s.Contains("March rent"))
        End Using
    End Sub

    ''' <summary>Locate Bank File: picks the CSV file with the given lines, or closes by the title bar when none.</summary>
    Private Sub LocateBankFile(e As frmEnterSpendDetails, a As Answerer, ParamArray csv() As String)
        ' With no lines, the bank form is closed as soon as it opens, so no file is picked.
        If csv.Length = 0 Then
            Later(Of frmBankFile)(a, Sub(b) Return)
        Else
            ' A fresh name on each call keeps several calls in one test from writing the same
            ' file.
            Dim strCsv As String = Path.Combine(StorageRoot, "bank" & Guid.NewGuid.ToString("N") & ".csv")
            File.WriteAllLines(strCsv, csv)
            ' The file is queued before the form opens, to answer the file dialog that the form's
            ' Select shows.
            a.PickFile(strCsv)
            Later(Of frmBankFile)(a, Sub(b)
                                         b.btnSelect.PerformClick()
                                         b.btnAccept.PerformClick()
                                     End Sub)
        End If
        ' The handlers above must be in place before this click, which opens the bank form
        ' modally.
        e.btnSelect.PerformClick()
    End Sub

    <Fact>
    Public Sub BankFileRowsBecomeTransactionsOneOrSeveral()
        Dim strDir As String = MakeTransBudget()
        Using a As New Answerer
            ' Refusing the default description comes up with the several-line entry; each save is
            ' answered by its own reply.
            a.Reply("accept the default description", "No").Reply("Information has been saved", "OK")
            WithBudget(strDir, a, Sub(f) OnMarch(f, a, Sub(e)
                                                           LocateBankFile(e, a, "05/03/2024,-45.20,Supermarket", "02/04/2024,-10.00,April", "12/03/2024,-30.00,Fuel", "20/03/2024,-8.50,Chemist")
                                                           ' The April line is left out because the form is for
                                                           ' March; the other three keep their file order.
                                                           Assert.Equal({"05/03/2024", "12/03/2024", "20/03/2024"}, Column(e.dgv3, 0))
                                                           ClickTransCell(e, "dgv1", 1, 1)
                                                           ClickTransCell(e, "dgv3", 0, 0)
                                                           ' The bank row fills the fields: the date is cut to
                                                           ' day and month, and the value loses its minus, so
                                                           ' -45.20 shows as "45.20".
                                                           Assert.Equal({"05/03", "Supermarket", "45.20"}, {e.cboDate.Text, e.txtDescription.Text, e.txtValue.Text})
                                                           e.btnOK.PerformClick()
                                                           ClickTransCell(e, "dgv1", 1, 1)
                                                           ' Supermarket has already left dgv3, so rows 0 and 1
                                                           ' are now Fuel and Chemist, and with Multi checked
                                                           ' both are taken by one OK.
                                                           e.ckbMulti.Checked = True
                                                           e.dgv3.Rows(0).Selected = True
                                                           e.dgv3.Rows(1).Selected = True
                                                           ClickTransCell(e, "dgv3", 0, 1)
                                                           e.btnOK.PerformClick()
                                                           ' Every bank line used leaves dgv3 empty, and dgv2
                                                           ' then holds all three as Rent spends.
                                                           Assert.Empty(Column(e.dgv3, 0))
                                                           Assert.Equal({"Supermarket", "Fuel", "Chemist"}, Column(e.dgv2, 3))
                                                           Assert.Equal({"45.20", "30.00", "8.50"}, Column(e.dgv2, 5))
                                                           e.btnSave.PerformClick()
                                                           e.btnExit.PerformClick()
                                                       End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub BankFileDatesDayFirstUnlessAMonthPasses12AndClosingReturnsNoFile()
        Dim strDir As String = MakeTransBudget()
        Using a As New Answerer
            a.Reply("Information has been saved", "OK")
            WithBudget(strDir, a, Sub(f) OnMarch(f, a, Sub(e)
                                                           LocateBankFile(e, a)
                                                           Assert.Equal("", e.txtbankfile.Text)
                                                           ' "03/15/2024" has 15 in its second place, which
                                                           ' cannot be a month. The file is therefore read as
                                                           ' MM/dd/yyyy and both dates are shown day first:
                                                           ' 05/03/2024 and 15/03/2024.
                                                           LocateBankFile(e, a, "03/05/2024,-1,A", "03/15/2024,-2,B")
                                                           Assert.Equal("MM/dd/yyyy", glbDateCSVFormat)
                                                           Assert.Equal({"05/03/2024", "15/03/2024"}, Column(e.dgv3, 0))
                                                           ' Here 15 stands first, so the file is read as
                                                           ' dd/MM/yyyy, and both lines again fall in March.
                                                           LocateBankFile(e, a, "05/03/2024,-1,A", "15/03/2024,-2,B")
                                                           Assert.Equal("dd/MM/yyyy", glbDateCSVFormat)
                                                           Assert.Equal(2, Column(e.dgv3, 0).Length)
                                                           e.btnExit.PerformClick()
                                                       End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub BankFileHeaderAndShortLinesAreLeftOut()
        Dim strDir As String = MakeTransBudget()
        Using a As New Answerer
            a.Reply("minimum of 3 columns", "OK")
            WithBudget(strDir, a, Sub(f) OnMarch(f, a, Sub(e)
                                                           ' The header's first field is no date, and
                                                           ' "31/03/2024,-5" has only two fields, so of three
                                                           ' lines only the supermarket one remains.
                                                           LocateBankFile(e, a, "Date,Value,Description", "05/03/2024,-45.20,Supermarket", "31/03/2024,-5")
                                                           Assert.Equal({"05/03/2024"}, Column(e.dgv3, 0))
                                                           e.btnExit.PerformClick()
                                                       End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub LocateBankFileTellsOfAFileOrColumnItCannotUse()
        Dim strCsv As String = Path.Combine(StorageRoot, "bank" & Guid.NewGuid.ToString("N") & ".csv")
        File.WriteAllLines(strCsv, {"05/03/2024,-45.20,Supermarket"})
        Using a As New Answerer
            ' The two PickFile calls answer the two Select clicks, in order. The read failure of
            ' the first comes between them.
            a.PickFile(strCsv).Reply("cannot be read", "OK").PickFile(strCsv)
            a.Reply("Column for date not a valid number", "OK").Reply("Column for value not a valid number", "OK")
            WithBudget(MakeTransBudget(), a, Sub(f) OnMarch(f, a, Sub(e)
                                                                      ' Given True, Later does not close the bank form
                                                                      ' after act.
                                                                      Later(Of frmBankFile)(a, Sub(b)
                                                                                                   ' Locked, as by a spreadsheet that has it open.
                                                                                                   Using New FileStream(strCsv, FileMode.Open, FileAccess.Read, FileShare.None)
                                                                                                       b.btnSelect.PerformClick()
                                                                                                   End Using
                                                                                                   b.btnSelect.PerformClick()
                                                                                                   ' "a" is not a column number, so Accept refuses it
                                                                                                   ' with the date column message.
                                                                                                   b.txtDateCol.Text = "a"
                                                                                                   b.btnAccept.PerformClick()
                                                                                                   b.txtDateCol.Text = "1"
                                                                                                   ' The line has three fields, so column 10 is refused
                                                                                                   ' with the value column message; column 2 is then
                                                                                                   ' accepted.
                                                                                                   b.txtValueCol.Text = "10"
                                                                                                   b.btnAccept.PerformClick()
                                                                                                   b.txtValueCol.Text = "2"
                                                                                                   b.btnAccept.PerformClick()
                                                                                               End Sub, True)
                                                                      e.btnSelect.PerformClick()
                                                                      Assert.Equal({"05/03/2024"}, Column(e.dgv3, 0))
                                                                      e.btnExit.PerformClick()
                                                                  End Sub))
            ' There are three messages in all: the locked read and the two refused columns.
            Assert.Equal(3, a.Seen.Where(Function(s) s.Contains("cannot be read") OrElse s.Contains("not a valid number")).Count)
        End Using
    End Sub

    ''' <summary>
    ''' The budget mixes numbered lines with "Savings,Heading", "Bonus,Income,…" and "Notes", which
    ''' have no number, while the only transaction is for item 00009, which the budget lacks.
    ''' </summary>
    <Fact>
    Public Sub EnterMoneyDetailsListsBudgetLinesWithoutTheirNumber()
        ' A payment to an item no longer in the budget is looked for past the lines without a number.
        Dim strDir As String = MakeTransBudget("02,06/03,Household,Gone,Old item paid,Spend,75.00,00009")
        WriteEncrypted(Path.Combine(strDir, "Budget.cfg"), {"Budget for Test;0;Pword=;00002", "00001,Household,Heading",
                       "00002,Rent,Spend,1200,Monthly,0,0,1,12,::::::::::::", "Savings,Heading", "Bonus,Income,100,Monthly,0,0,1,12,::::::::::::", "Notes"})
        Using a As New Answerer
            WithBudget(strDir, a, Sub(f)
                                      ' The form is built directly with a month and week text and
                                      ' shown without waiting, so no Later is needed and Using
                                      ' disposes it.
                                      Using e As New frmEnterSpendDetails("Mar", "08/03 to 14/03")
                                          e.Show()
                                          Assert.Equal({"Household", "Rent", "Savings", "Bonus", "Notes"}, Column(e.dgv1, 1))
                                          Assert.Equal({"", "S", "", "I", "S"}, Column(e.dgv1, 2))
                                      End Using
                                  End Sub)
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub StartNewYearClearsTransactions()
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,00002")
        ' Starting at -1 tells a handler that never ran apart from a real 0.
        Dim dblActual As Double = -1
        Using a As New Answerer
            a.Reply("delete the transactions", "Yes")
            WithBudget(strDir, a, Sub(f)
                                      Later(Of frmMonthly)(a, Sub(m)
                                                                  m.btnEnterDetails.PerformClick()
                                                                  ' FindActual runs only after the Week Details opened
                                                                  ' by the click above has closed, so it sees the
                                                                  ' actuals after New Year.
                                                                  dblActual = m.FindActual("2", "Rent")
                                                              End Sub)
                                      Later(Of frmWeekDtls)(a, Sub(w)
                                                                   Assert.Equal("1200", w.dgv1(7, 2).Value)
                                                                   w.btnNewYear.PerformClick()
                                                                   ' New Year clears the actuals at once: March's 1200
                                                                   ' shows as 0.
                                                                   Assert.Equal("0", w.dgv1(7, 2).Value)
                                                               End Sub)
                                      f.btnShow.PerformClick()
                                      Check(a)
                                  End Sub)
        End Using
        Assert.Equal(0, dblActual)
        ' New Year also removes the transactions file itself.
        Assert.False(File.Exists(Path.Combine(strDir, "Budget.trx")))
    End Sub

    ''' <summary>
    ''' Saves the budget under strName in the folder a/b of strDir, typed as "strDir/a\b\strName"
    ''' (the save takes a path of at least three parts split on "\").
    ''' </summary>
    Private Sub SaveAs(strDir As String, strName As String, ParamArray replies() As String)
        ' The folder a/b must exist before the save dialog's answer points into it.
        Directory.CreateDirectory(Path.Combine(strDir, "a", "b"))
        Using a As New Answerer
            ' The typed path mixes separators, so splitting on "\" gives at least three parts:
            ' strDir & "/a", "b" and strName.
            a.Reply("Save to the existing file name", "No").PickFile(strDir & "/a\b\" & strName)
            ' Each reply given is answered Yes, such as an overwrite question.
            For Each strReply As String In replies
                a.Reply(strReply, "Yes")
            Next
            WithBudget(strDir, a, Sub(f) f.btnSave.PerformClick())
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsNewNameTakesTheTransactions()
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,00002")
        ' Saving under a new name writes New.trx beside New.cfg with the budget's transactions,
        ' while Budget.trx stays in place.
        SaveAs(strDir, "New.cfg")
        Assert.Equal({"02,05/03,Household,Rent,March rent,Spend,1200.00,00002"}, ReadEncrypted(Path.Combine(strDir, "a", "b", "New.trx")))
        Assert.True(File.Exists(Path.Combine(strDir, "Budget.trx")))
    End Sub

    <Fact>
    Public Sub SaveAsOverAnotherBudgetReplacesItsTransactionsOnly()
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,00002")
        Dim strOther As String = Path.Combine(strDir, "a", "b", "Other")
        ' Other.cfg starts as a copy of this budget, with its own transactions for another month.
        Directory.CreateDirectory(Path.Combine(strDir, "a", "b"))
        File.Copy(Path.Combine(strDir, "Budget.cfg"), strOther & ".cfg")
        WriteEncrypted(strOther & ".trx", {"03,01/04,Household,Rent,Other rent,Spend,5.00,00002"})
        ' Declined, the budget keeps its own name: the next plain Save leaves Other alone.
        Using a As New Answerer
            ' Saving over Other.cfg is declined at "File already exists".
            a.Reply("Save to the existing file name", "No").PickFile(strOther & ".cfg").Reply("File already exists", "No")
            WithBudget(strDir, a, Sub(f)
                                      f.txtFor.Text = "Changed"
                                      f.btnSave.PerformClick()
                                      ' After the decline the budget keeps its own file name.
                                      Assert.Equal(Win(Path.Combine(strDir, "Budget.cfg")), f.txtFile.Text)
                                      ' The second save, to the existing name, needs its own
                                      ' reply, added while the program runs.
                                      a.Reply("Save to the existing file name", "Yes")
                                      f.btnSave.PerformClick()
                                  End Sub)
            Assert.Empty(a.Unexpected)
        End Using
        ' Other.cfg still has the title "Budget for Test", so "Changed" went only to Budget.cfg.
        Assert.Equal("Budget for Test;0;Pword=;00003", ReadEncrypted(strOther & ".cfg")(0))
        ' Accepted this time, the save replaces Other's transactions with the budget's; Budget.trx
        ' remains.
        SaveAs(strDir, "Other.cfg", "File already exists")
        Assert.Equal({"02,05/03,Household,Rent,March rent,Spend,1200.00,00002"}, ReadEncrypted(strOther & ".trx"))
        Assert.True(File.Exists(Path.Combine(strDir, "Budget.trx")))
    End Sub

    <Fact>
    Public Sub SavingAgainDoesNotAddTheActualsAgain()
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,00002")
        Dim dblActual As Double = -1
        Using a As New Answerer
            ' There is one reply per save.
            a.Reply("Information has been saved", "OK").Reply("Information has been saved", "OK")
            WithBudget(strDir, a, Sub(f)
                                      Later(Of frmMonthly)(a, Sub(m)
                                                                  m.btnEnterDetails.PerformClick()
                                                                  dblActual = m.FindActual("2", "Rent")
                                                              End Sub)
                                      ' Column 0 of March (row 2) opens Enter money details for
                                      ' the whole month.
                                      Later(Of frmWeekDtls)(a, Sub(w) ClickTransCell(w, "dgv1", 0, 2))
                                      Later(Of frmEnterSpendDetails)(a, Sub(e)
                                                                            e.btnSave.PerformClick()
                                                                            e.btnSave.PerformClick()
                                                                        End Sub)
                                      f.btnShow.PerformClick()
                                      Check(a)
                                  End Sub)
        End Using
        ' FindActual runs after both saves and finds 1200, not 2400, so the second save did not
        ' add the rent again.
        Assert.Equal(1200, dblActual)
    End Sub

    <Fact>
    Public Sub TransactionsReadAndSavedWithForwardSlashPaths()
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,00002")
        Using a As New Answerer
            a.Reply("Information has been saved", "OK")
            WithBudget(strDir, a, Sub(f)
                                      ' The program's file names are set with forward slashes, as
                                      ' Path.Combine makes them here, before the transactions are
                                      ' loaded by hand.
                                      strCurrentFileName = Path.Combine(strDir, "Budget.cfg")
                                      strCurrentTransFileName = Path.Combine(strDir, "Budget.trx")
                                      LoadDGVTrans()
                                      ' The grid has one row for the single saved rent and one
                                      ' more row; with no transactions it has just 1.
                                      Assert.Equal(2, dgvTrans.RowCount)
                                      Later(Of frmWeekDtls)(a, Sub(w) ClickTransCell(w, "dgv1", 0, 2))
                                      Later(Of frmEnterSpendDetails)(a, Sub(e)
                                                                            Enter(e, 2, "15/03", "Pay", "3000")
                                                                            e.btnSave.PerformClick()
                                                                        End Sub)
                                      ' Week Details is opened directly and modally here, not
                                      ' through the monthly summary, so the handlers above answer
                                      ' it.
                                      Using w As New frmWeekDtls
                                          w.ShowDialog()
                                      End Using
                                      Check(a)
                                  End Sub)
        End Using
        ' The file holds two lines, the rent and the Pay, so it was saved through the same
        ' forward-slash name.
        Assert.Equal(2, ReadEncrypted(Path.Combine(strDir, "Budget.trx")).Length)
    End Sub

    ''' <summary>
    ''' This is Shared for the child process, which gets its folder from SB_TRX_DIR.
    ''' </summary>
    Public Shared Sub ShortTransactionLine()
        Using a As New Answerer
            OpenItems(a, Path.Combine(Environment.GetEnvironmentVariable("SB_TRX_DIR"), "Budget.cfg"))
        End Using
    End Sub

    <Fact>
    Public Sub ShortTransactionLineEndsTheProgramAndClearsTheFile()
        ' The line has seven fields, lacking the item number.
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00")
        Environment.SetEnvironmentVariable("SB_TRX_DIR", strDir)
        Dim intExit As Integer
        Dim strOut As String = RunChild("TransTests.ShortTransactionLine", intExit)
        Assert.Contains("Error in transaction input file", strOut)
        Assert.DoesNotContain("Scenario returned", strOut)
        ' Although the program ends, the file is removed first.
        Assert.False(File.Exists(Path.Combine(strDir, "Budget.trx")))
        Using a As New Answerer
            ' A restart then finds no transactions: the grid holds only its single row.
            WithBudget(strDir, a, Sub(f) Assert.Equal(1, dgvTrans.RowCount))
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub CorruptTransactionsFileIsDeleted()
        ' The item number is not a number, so the program keeps running: it reports the file as
        ' corrupt and deletes it.
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,notanumber")
        Using a As New Answerer
            a.Reply("Transaction file is corrupt", "OK")
            WithBudget(strDir, a, Sub(f) Assert.Equal(1, dgvTrans.RowCount))
            Assert.Empty(a.Unexpected)
        End Using
        Assert.False(File.Exists(Path.Combine(strDir, "Budget.trx")))
    End Sub
End Class
