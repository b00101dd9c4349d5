''' <summary>The jobs of the main window: opening, saving, exiting and editing the budget items.</summary>
Public Class ItemsTests
    ''' <summary>
    ''' The last field, 00003, is the highest code of the three items that Household writes.
    ''' </summary>
    Private Const Header As String = "Budget for Ann;250;Pword=;00003"
    Private ReadOnly Rent As String = "00002,Rent,Spend,300,Weekly,2,,1,12,::::::::::::"

    ''' <summary>
    ''' Builds a three-row budget (a heading, a weekly Spend item and a monthly Income item) under
    ''' the given file name.
    ''' </summary>
    Private Function Household(name As String) As String
        Return MakeItemsBudget(name, Header, "00001,Household,Heading", Rent, "00003,Pay,Income,900,Monthly,1,,1,12,::::::::::::")
    End Function

    <Fact>
    Public Sub OpenPickedBudgetSaveUnderNewNameAndOpenThatAgain()
        Dim strNew As String = Path.Combine(Folder, "Renamed.cfg")
        Using a As New Answerer
            Dim f As frmItems = OpenItems(a, Household("Open"))
            Assert.Equal({"Household", "Rent", "Pay"}, ItemsColumn(f, 1))
            Assert.Equal("Ann", f.txtFor.Text)
            Assert.Equal("250", f.txtOpeningBalance.Text)
            SaveAs(f, a, strNew)
            f.Close()
            ' Save As must write the lines back exactly as they were read.
            Assert.Equal({Header, "00001,Household,Heading", Rent, "00003,Pay,Income,900,Monthly,1,,1,12,::::::::::::"}, ReadBudget(strNew))
            f = OpenItems(a, strNew)
            Assert.Equal(strNew, f.txtFile.Text)
            Assert.Equal(3, f.dgv1.Rows.Count)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LastSavedFileIsOfferedAtStart()
        Dim strCfg As String = Household("Last")
        ' Stores the file as the last saved one under the key that the start-up question reads, so
        ' starting the program offers it.
        SaveSetting(RegoFunctions.DecodeProductCode(glbProductCode), "File", "LastFile", strCfg)
        Using a As New Answerer
            ' Two questions are answered Yes: open an existing budget, and take the most recent
            ' file.
            a.Reply("open an existing budget", "Yes").Reply("Most recent file saved was " & strCfg, "Yes")
            Dim f As frmItems = StartItems(a)
            Forget()
            Assert.Equal(strCfg, f.txtFile.Text)
            Assert.Equal(3, f.dgv1.Rows.Count)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub NewBudgetSavedToSameNameKeepsForAndOpeningBalance()
        Using a As New Answerer
            Dim f As frmItems = NewItems(a)
            Dim strCfg As String = f.txtFile.Text
            ' The ';' in the name is stored as a space, because ';' separates the header fields;
            ' "Bob;Sue" is saved and reread as "Bob Sue".
            f.txtFor.Text = "Bob;Sue"
            f.txtOpeningBalance.Text = "120"
            AddItem(f, "Car", "Spend", "800")
            a.Reply("This will save the budget information to the file " & strCfg, "Yes")
            f.btnSave.PerformClick()
            Forget()
            f.Close()
            ' An item added with only a description, kind and amount is saved as Yearly, repeat 1,
            ' months 1 to 12, with blank month amounts.
            Assert.Equal({"Budget for Bob Sue;120;Pword=;00001", "00001,Car,Spend,800,Yearly,1,,1,12,::::::::::::"}, ReadBudget(strCfg))
            f = OpenItems(a, strCfg)
            Assert.Equal("Bob Sue", f.txtFor.Text)
            Assert.Equal("120", f.txtOpeningBalance.Text)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Runs in a child process through RunChild. The first exit is declined at the second question,
    ''' so "Still open" is printed between the two attempts.
    ''' </summary>
    Public Shared Sub ExitWithUnsavedChanges()
        Using a As New Answerer
            Dim f As frmItems = NewItems(a)
            AddItem(f, "Car", "Spend", "800")
            a.Reply("Are you sure", "Yes").Reply("If you have not saved", "No")
            f.btnExit.PerformClick()
            Console.WriteLine("Still open")
            a.Reply("Are you sure", "Yes").Reply("If you have not saved", "Yes")
            f.btnExit.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' With nothing changed, only the first exit question is expected.
    ''' </summary>
    Public Shared Sub ExitWithoutChanges()
        Using a As New Answerer
            Dim f As frmItems = NewItems(a)
            a.Reply("Are you sure", "Yes")
            f.btnExit.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub ExitAsksAgainOnlyWithUnsavedChanges()
        Dim intExit As Integer
        Dim strOut As String = RunChild("ItemsTests.ExitWithUnsavedChanges", intExit)
        ' Carriage returns are removed so the question text and "Still open" can be matched across
        ' a bare line feed.
        Assert.Contains("If you have not saved your workings they will be lost. Do you really want to exit now" & vbLf & "Still open", strOut.Replace(vbCr, ""))
        ' Splitting on the phrase and subtracting one counts its occurrences, which must be two:
        ' one for each exit attempt.
        Assert.Equal(2, strOut.Split({"If you have not saved"}, StringSplitOptions.None).Length - 1)
        ' The output must not contain "Scenario returned", so a confirmed exit is expected to end
        ' the child before the scenario sub finishes.
        Assert.DoesNotContain("Scenario returned", strOut)
        strOut = RunChild("ItemsTests.ExitWithoutChanges", intExit)
        Assert.Contains("Are you sure you want to exit", strOut)
        ' Without unsaved changes, the second warning never appears.
        Assert.DoesNotContain("If you have not saved", strOut)
        Assert.DoesNotContain("Scenario returned", strOut)
    End Sub

    <Fact>
    Public Sub AddInsertBeforeMoveDeleteAndClearRows()
        Using a As New Answerer
            Dim f As frmItems = NewItems(a)
            AddItem(f, "A", "Spend", "1")
            AddItem(f, "B", "Spend", "2")
            AddItem(f, "C", "Spend", "3")
            ' Clicking row 1 (B) and inserting puts X before B: A, X, B, C.
            ClickRow(f, 1)
            f.btnInsert.PerformClick()
            Fill(f, "X", "Spend", "4")
            f.btnUpdate.PerformClick()
            Assert.Equal({"A", "X", "B", "C"}, ItemsColumn(f, 1))
            ClickRow(f, 1)
            ' X is at row 1, so Up gives X, A, B, C. Two Down clicks then move it to row 2: A, B,
            ' X, C.
            f.btnUp.PerformClick()
            Assert.Equal({"X", "A", "B", "C"}, ItemsColumn(f, 1))
            f.btnDown.PerformClick()
            f.btnDown.PerformClick()
            Assert.Equal({"A", "B", "X", "C"}, ItemsColumn(f, 1))
            ' Selecting row 0 adds to the selection, which still holds X. Delete removes both A
            ' and X, leaving B and C.
            f.dgv1.Rows(0).Selected = True
            f.btnDelete.PerformClick()
            Assert.Equal({"B", "C"}, ItemsColumn(f, 1))
            ClickRow(f, 1)
            Assert.Equal("C", f.txtDesc.Text)
            ' Clear empties the entry boxes and disables Update until another row is chosen or
            ' added.
            f.btnClear.PerformClick()
            Assert.Equal("", f.txtDesc.Text)
            Assert.False(f.btnUpdate.Enabled)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ClickedItemUpdatedWithNewEndMonthAndRepeatKeepsThemAfterReopen()
        Dim strCfg As String = Household("Months")
        Using a As New Answerer
            Dim f As frmItems = OpenItems(a, strCfg)
            ClickRow(f, 1)
            Assert.Equal({"Rent", "300", "Weekly"}, {f.txtDesc.Text, f.txtAmt.Text, f.cboPeriod.Text})
            Assert.Equal(2D, f.nudRepeat.Value)
            ' Row 1 was read as weekly with repeat 2. Its end month is changed to 6 and repeat to
            ' 4.
            f.nudEndMonth.Value = 6
            f.nudRepeat.Value = 4
            a.Reply("Already exists in table", "Yes").Reply("This will save", "Yes")
            f.btnUpdate.PerformClick()
            f.btnSave.PerformClick()
            Forget()
            f.Close()
            f = OpenItems(a, strCfg)
            Assert.Equal({"Household", "Rent", "Pay"}, ItemsColumn(f, 1))
            ' Column 5 holds the repeat and column 8 the end month in the item layout (code,
            ' description, kind, amount, period, repeat, days, start, end, months).
            Assert.Equal("4", f.dgv1(5, 1).Value)
            Assert.Equal("6", f.dgv1(8, 1).Value)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReplacingAnEntryReplacesTheRowOfThatNameForItemsAndHeadings()
        Using a As New Answerer
            Dim f As frmItems = OpenItems(a, Household("Replace"))
            ' Row 2 (Pay) is edited to "rent". This matches Rent regardless of case, so the row
            ' named Rent is replaced with Pay's values.
            ClickRow(f, 2)
            f.txtDesc.Text = "rent"
            a.Reply("Already exists in table", "Yes").Reply("Already exists in table", "Yes")
            f.btnUpdate.PerformClick()
            Assert.Equal({"Household", "rent", "Pay"}, ItemsColumn(f, 1))
            ' The replaced row now has kind Income. Codes stay 00001 to 00003, so no row was added
            ' or renumbered.
            Assert.Equal("Income", f.dgv1(2, 1).Value)
            Assert.Equal({"00001", "00002", "00003"}, ItemsColumn(f, 0))
            ' A heading of the same name in other case replaces the Household heading in the same
            ' way, which gives the second "Already exists" question.
            AddItem(f, "HOUSEHOLD", "Heading")
            Assert.Equal({"HOUSEHOLD", "rent", "Pay"}, ItemsColumn(f, 1))
            Assert.Equal(2, a.Seen.Where(Function(s) s.StartsWith("Already exists")).Count)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TwoItemsOfTheSamePeriodOneAfterTheOther()
        Using a As New Answerer
            Dim f As frmItems = NewItems(a)
            AddItem(f, "Gas", "Spend", "50", "Monthly")
            AddItem(f, "Water", "Spend", "30", "Monthly")
            ' Column 4 is the period. The second item must not lose the period chosen for it.
            Assert.Equal({"Monthly", "Monthly"}, ItemsColumn(f, 4))
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EveryKindOfItemIsSavedInTheFileFormat()
        Dim strCfg As String = Path.Combine(Folder, "Kinds.cfg")
        Using a As New Answerer
            Dim f As frmItems = NewItems(a)
            f.txtFor.Text = "Cat"
            AddItem(f, "Home", "Heading")
            ' The arguments are description, kind, amount, period, repeat, days, start month, end
            ' month and month amounts, in the same order as the saved fields.
            AddItem(f, "Rates", "Spend", "1200.5", "Yearly", 1, "", 3, 3)
            AddItem(f, "Salary", "Income", "", "Monthly", 0, "", 1, 12, "100:::::::::::250")
            AddItem(f, "Gym", "Spend", "15", "Weekly", 2, "", 2, 11)
            AddItem(f, "Bus", "Spend", "4", "Daily", 0, "5")
            SaveAs(f, a, strCfg)
            ' 1200.5 is saved as 1200.50. The eleven colons in "100:::::::::::250" give twelve
            ' month amounts; the saved value gains a trailing colon, making the thirteen fields
            ' that "::::::::::::" also has.
            Assert.Equal({"Budget for Cat;0;Pword=;00005", "00001,Home,Heading",
                          "00002,Rates,Spend,1200.50,Yearly,1,,3,3,::::::::::::",
                          "00003,Salary,Income,,Monthly,0,,1,12,100:::::::::::250:",
                          "00004,Gym,Spend,15,Weekly,2,,2,11,::::::::::::",
                          "00005,Bus,Spend,4,Daily,0,5,1,12,::::::::::::"}, ReadBudget(strCfg))
            ' Row 2 is the Income item, and it is coloured with the income colour.
            Assert.Equal(Color.FromArgb(glbIncomeColor), f.dgv1.Rows(2).DefaultCellStyle.BackColor)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FieldChecksRefuseWrongEntries()
        Using a As New Answerer
            ' Each field check shows its own message when the box is left, so one reply is queued
            ' per check.
            For Each s In {"If entered the Amount field must be numeric", "Values must be positive", "Must be blank or numeric",
                           "Must be a positive value", "If entered the Opening Balance must be numeric", "Days per week must be numeric and between 1 and 7",
                           "Must be numeric or Blank"}
                a.Reply(s, "OK")
            Next
            ' The two summary errors come from the two Update clicks. The invalid period comes
            ' from leaving the period box with "Fortnightly".
            a.Reply("Error(s) detected", "OK").Reply("Error(s) detected", "OK").Reply("Nominated period is not valid", "OK")
            Dim f As frmItems = NewItems(a)
            f.btnAddNew.PerformClick()
            TypeAndLeave(f.txtAmt, "ten")
            TypeAndLeave(f.txtAmt, "-5")
            Assert.Equal("", f.txtAmt.Text)
            TypeAndLeave(f.txtAmt1, "x")
            TypeAndLeave(f.txtAmt12, "-1")
            TypeAndLeave(f.txtOpeningBalance, "lots")
            f.nudRepeat.Value = 0
            TypeAndLeave(f.cboDaysPerWeek, "9")
            TypeAndLeave(f.cboPeriod, "Fortnightly")
            f.btnIncreaseAllBy.PerformClick()
            TypeAndLeave(f.txtIncreaseAllBy, "some")
            ' This entry is wrong in four ways at once: blank description, no amount, end month 3
            ' before start month 5, and days per week with a weekly period. All four are listed in
            ' one message.
            Fill(f, "", "Spend", "", "Weekly", 1, "3", 5, 3)
            f.btnUpdate.PerformClick()
            ' A monthly item with repeat 0 and no month amounts is refused with the second summary
            ' error.
            Fill(f, "Gift", "Spend", "", "Monthly", 0)
            f.btnUpdate.PerformClick()
            Assert.Empty(a.Unexpected)
            ' Eleven messages are seen in total. The nine before index 9 come from leaving fields,
            ' and indices 9 and 10 are the two summary errors.
            Assert.Equal(11, a.Seen.Count)
            Assert.Contains("Description cannot be blank" & vbCrLf & "Amount cannot be zero" & vbCrLf & "End Month must be greater than or equal to start month" &
                            vbCrLf & "Days per week not permitted if Period is Weekly", a.Seen(9))
            Assert.EndsWith("No repeat nominated and no individual amounts entered", a.Seen(10))
            ' No entry got past the checks, so the grid stays empty.
            Assert.Equal(0, f.dgv1.Rows.Count)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub IncreaseBySpendIncomeOrSelectedRowsRoundedOrNot()
        Using a As New Answerer
            Dim f As frmItems = OpenItems(a, MakeItemsBudget("Increase", Header, "00001,Food,Spend,47,Yearly,1,,1,12,::::::::::::",
                                                       "00002,Pay,Income,100,Monthly,1,,1,12,10::::::::::::", "00003,Fuel,Spend,20,Yearly,1,,1,12,::::::::::::"))
            f.btnIncreaseAllBy.PerformClick()
            f.txtIncreaseAllBy.Text = "10"
            f.chkIncSpend.Checked = True
            f.chkIncIncome.Checked = False
            f.btnIncreaseAllByOK.PerformClick()
            ' Spend only, with rounding on: 47 × 1.10 = 51.7, shown as 52; 20 × 1.10 = 22; Pay is
            ' left at 100.
            Assert.Equal({"52", "100", "22"}, ItemsColumn(f, 3))
            f.btnIncreaseAllBy.PerformClick()
            f.txtIncreaseAllBy.Text = "5"
            f.chkIncSpend.Checked = False
            f.chkIncIncome.Checked = True
            ' Rounding is off for this pass. Income only at 5% makes 100 into 105 and its first
            ' month amount 10 into 10.50.
            f.chkIncreaseAllBy.Checked = False
            f.btnIncreaseAllByOK.PerformClick()
            Assert.Equal({"52", "105", "22"}, ItemsColumn(f, 3))
            Assert.Equal("10.50::::::::::::", f.dgv1(9, 1).Value)
            f.dgv1.ClearSelection()
            f.dgv1.Rows(2).Selected = True
            f.btnIncreaseAllBy.PerformClick()
            f.txtIncreaseAllBy.Text = "50"
            ' Only the selected row (Fuel, a Spend item) is raised, even though Spend is unticked:
            ' 22 × 1.50 = 33.
            f.chkIncSel.Checked = True
            f.btnIncreaseAllByOK.PerformClick()
            Assert.Equal({"52", "105", "33"}, ItemsColumn(f, 3))
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    Private Function HeaderClick(col As Integer) As DataGridViewCellMouseEventArgs
        ' Row index -1 makes the event a click on the column header row rather than on a cell.
        Return New DataGridViewCellMouseEventArgs(col, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Function

    <Fact>
    Public Sub RightClickRenamesAndDescriptionHeaderHidesItsColumn()
        Using a As New Answerer
            ' The second rename returns blank, which is refused, so Pay keeps its name.
            a.Input("Type in new description", "Power").Input("Type in new description", "").Reply("Cannot have a blank description", "OK")
            Dim f As frmItems = OpenItems(a, Household("Rename"))
            ClickRow(f, 1, MouseButtons.Right)
            Assert.Equal("Power", f.dgv1(1, 1).Value)
            ClickRow(f, 2, MouseButtons.Right)
            Assert.Equal("Pay", f.dgv1(1, 2).Value)
            ' Clicking the description header hides that column. Clicking any other header,
            ' including column 0, shows it again.
            Raise(f.dgv1, "OnColumnHeaderMouseClick", HeaderClick(1))
            Assert.False(f.dgv1.Columns(1).Visible)
            Raise(f.dgv1, "OnColumnHeaderMouseClick", HeaderClick(2))
            Assert.True(f.dgv1.Columns(1).Visible)
            Raise(f.dgv1, "OnColumnHeaderMouseClick", HeaderClick(1))
            Raise(f.dgv1, "OnColumnHeaderMouseClick", HeaderClick(0))
            Assert.True(f.dgv1.Columns(1).Visible)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReadingTakesHeaderHeadingsAndItemsOfNineOrTenFields()
        Using a As New Answerer
            Dim f As frmItems = OpenItems(a, MakeItemsBudget("Format", "Home,Heading", "00004,Rent,Spend,300,Weekly,2,,1,12,::::::::::::",
                                                       "Pay,Income,900,Monthly,1,,1,12,::::::::::::"))
            ' Without a header line, the name box keeps this value and the opening balance is 0.
            Assert.Equal("XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX", f.txtFor.Text)
            Assert.Equal("0", f.txtOpeningBalance.Text)
            ' A line without a leading code leaves the code cell empty, while an item that has one
            ' keeps it as read.
            Assert.Equal({"", "00004", ""}, ItemsColumn(f, 0))
            Assert.Equal({"Home", "Rent", "Pay"}, ItemsColumn(f, 1))
            Assert.Equal({"Heading", "Spend", "Income"}, ItemsColumn(f, 2))
            ' The heading row fills only code, description and kind, and its description is bold.
            Assert.Equal(3, f.dgv1.Rows(0).Cells.Cast(Of DataGridViewCell).Count(Function(c) c.Value IsNot Nothing))
            Assert.True(f.dgv1(1, 0).Style.Font.Bold)
            Assert.Equal("900", f.dgv1(3, 2).Value)
            Assert.Equal("Home", dgvValids(1, 2).Value)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReadingTakesANameAndBalanceHeaderALineOfOneFieldAndShortMonthsAndNumbersOn()
        Using a As New Answerer
            ' The reply is queued in case this question is asked. The assert at the end only
            ' checks that no unexpected message appeared.
            a.Reply("File could not be opened", "Yes")
            ' This covers a header with only name and balance, a line of one field, and month
            ' amounts "5:6" giving only months 1 and 2.
            Dim strCfg As String = MakeItemsBudget("Short", "Budget for Ann;250", "Extras", "00001,Rent,Spend,300,Monthly,1,,1,12,5:6")
            Dim f As frmItems = OpenItems(a, strCfg)
            Assert.Equal({"Ann", "250"}, {f.txtFor.Text, f.txtOpeningBalance.Text})
            Assert.Equal({"Extras", "Rent"}, ItemsColumn(f, 1))
            ClickRow(f, 0)
            Assert.Equal("Extras", f.txtDesc.Text)
            ClickRow(f, 1)
            ' Missing month amounts are read as blank, so month 12 is empty.
            Assert.Equal({"5", "6", ""}, {f.txtAmt1.Text, f.txtAmt2.Text, f.txtAmt12.Text})
            a.Reply("This will save", "Yes")
            f.btnSave.PerformClick()
            Forget()
            Assert.Equal({"00002", "00001"}, ItemsColumn(f, 0))
            Assert.Equal("Budget for Ann;250;Pword=;00002", ReadBudget(strCfg)(0))
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ABudgetThatCannotBeReadLeavesNoPlainCopy()
        Dim strBefore() As String = Directory.GetFiles(Folder, "v*")
        Using a As New Answerer
            a.Reply("File could not be opened", "Yes")
            ' The ';' inside the name shifts the header fields, so the file cannot be read.
            OpenItems(a, MakeItemsBudget("Semicolon", "Budget for Smith; Jones;0;Pword=;00001", "00001,Rent,Spend,300,Weekly,2,,1,12,::::::::::::")).Close()
            Assert.Empty(a.Unexpected)
        End Using
        ' The set of files matching v* in Folder must be the same before and after the failed
        ' open.
        Assert.Equal(strBefore, Directory.GetFiles(Folder, "v*"))
    End Sub

    Public Shared Sub WrongFieldCount()
        ' The folder is printed so the parent test can find it in the child's output.
        Console.WriteLine("Folder " & Folder)
        Using a As New Answerer
            ' The process id keeps the file name unique to this child. The item has only five
            ' fields.
            OpenItems(a, MakeItemsBudget("Wrong" & Process.GetCurrentProcess.Id, "Budget for Ann;0;Pword=;00001", "00001,Rent,Spend,300,Weekly"))
        End Using
    End Sub

    <Fact>
    Public Sub ItemOfWrongFieldCountEndsTheProgram()
        Dim intExit As Integer
        ' Runs in a child because the bad item is expected to end the program; the absence of
        ' "Scenario returned" confirms it.
        Dim strOut As String = RunChild("ItemsTests.WrongFieldCount", intExit)
        Assert.Contains("Error in input file. Clear and start again", strOut)
        Assert.DoesNotContain("Scenario returned", strOut)
        ' Substring(7) drops the "Folder " prefix to get the path printed by the child.
        Dim strFolder As String = strOut.Split({vbLf}, StringSplitOptions.None).First(Function(l) l.StartsWith("Folder ")).Substring(7).Trim
        ' No file matching v* may remain in the child's folder after it ended.
        Assert.Empty(Directory.GetFiles(strFolder, "v*"))
    End Sub
End Class
