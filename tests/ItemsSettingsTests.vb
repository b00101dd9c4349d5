''' <summary>The Settings menu of the main window and its dialogs: colours, calendar, passwords, combining files.</summary>
Public Class ItemsSettingsTests
    ''' <summary>
    ''' Fixture budget lines. The header holds the name after "Budget for ", an opening balance of
    ''' 250, an empty Pword= field and the highest item code 00002. It is followed by a heading and
    ''' a weekly Spend item with blank month amounts.
    ''' </summary>
    Private ReadOnly Ann() As String = {"Budget for Ann;250;Pword=;00002", "00001,Household,Heading", "00002,Rent,Spend,300,Weekly,2,,1,12,::::::::::::"}

    ''' <summary>
    ''' The five flags are listed in the same order that ToggleAll clicks their menu items, because
    ''' Assert.Equal compares the arrays position by position.
    ''' </summary>
    Private Function Toggles() As Boolean()
        Return {blnCombine, blnIncomeNegative, blnShowZeroes, blnShowCommas, blnAllowPaymentsAndIncome}
    End Function

    ''' <summary>
    ''' The replies are queued before any click, because each menu click shows a question that must
    ''' already have its answer waiting.
    ''' </summary>
    Private Sub ToggleAll(f As frmItems, a As Answerer)
        ' The answer is picked from the current flag so that the click always inverts it. For
        ' example, when blnCombine is True, the reply is "No".
        a.Reply("Do you want to combine Expenditure and Income", If(blnCombine, "No", "Yes"))
        ' For the other four choices, the test expects a "Yes" to flip the flag each time,
        ' whatever its current state.
        For Each s In {"currently showing as negative values", "Zeroes on the summary screen", "Commas on the summary screen", "actual spend and income to be recorded"}
            a.Reply(s, "Yes")
        Next
        For Each m In {f.CombineExpenditureAndIncomeToolStripMenuItem, f.ReverseSpenAndIncomeSignedFieldsToolStripMenuItem, f.SuppressZeroesOnMonthlySummaryToolStripMenuItem,
                       f.ShowCommasOnMonthlySummaryToolStripMenuItem, f.AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem}
            m.PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' Two rounds of toggling, each followed by a fresh window. The first round checks that every
    ''' choice was stored inverted. The second puts all five back, so later tests see the settings
    ''' as they were.
    ''' </summary>
    <Fact>
    Public Sub SettingsMenuChoicesAreKeptAcrossARestart()
        Using a As New Answerer
            Dim f As frmItems = NewItems(a)
            Dim before() As Boolean = Toggles()
            ToggleAll(f, a)
            f.Close()
            f = NewItems(a)
            ' Select(Not b) builds the expected inverted array. For example, {False, True, False,
            ' False, True} becomes {True, False, True, True, False}.
            Assert.Equal(before.Select(Function(b) Not b), Toggles())
            ToggleAll(f, a)
            f.Close()
            f = NewItems(a)
            Assert.Equal(before, Toggles())
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DefaultFolderTakesTheBudgetAlongAndCancelLeavesIt()
        ' The transaction line records a 1200.00 rent spend, which is later looked for in the new
        ' folder to prove the data moved with the budget.
        Dim strDir As String = MakeTransBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,00002")
        Dim strNew As String = Directory.CreateDirectory(strDir & "New").FullName
        ' The current settings folder is kept so it can be written back at the end. Otherwise the
        ' next tests would start in the new folder.
        Dim strOld As String = Get_Settings_Folder()
        ' A start after the first keeps the folder set here.
        Directory.CreateDirectory(Path.Combine(StorageRoot, "SimpleBudget"))
        Save_Settings_Folder(Win(strDir))
        Using a As New Answerer
            WithBudget(strDir, a, Sub(f)
                                      ' The first dialog returns strNew. Picking a folder both
                                      ' renames the open budget to Budget.cfg in that folder and
                                      ' saves that folder as the settings folder.
                                      Dialog(Of FolderBrowserDialog)(a, Sub(d) d.SelectedPath = strNew)
                                      f.SetDefaultFolderToolStripMenuItem.PerformClick()
                                      Assert.Equal(strNew & "\Budget.cfg", f.txtFile.Text)
                                      Assert.Equal(strNew, Get_Settings_Folder())
                                      ' The second dialog is closed with its cancel button. After
                                      ' declining to clear the default and agreeing to save, the
                                      ' current file name must still be the one from the first
                                      ' choice.
                                      Dialog(Of FolderBrowserDialog)(a, Sub(d) d.SelectedPath = Folder, "cancelButton")
                                      a.Reply("Do you want to clear the default folder", "No").Reply("This will save", "Yes")
                                      f.SetDefaultFolderToolStripMenuItem.PerformClick()
                                      Assert.Equal(strNew & "\Budget.cfg", strCurrentFileName)
                                      f.btnSave.PerformClick()
                                  End Sub)
            ' The saved budget must exist in the new folder, not only under its new name in
            ' memory.
            Assert.True(File.Exists(Path.Combine(strNew, "Budget.cfg")))
            ' Reopening from the new folder and reading week details cell (7, 2) shows "1200". So
            ' the 1200.00 transaction travelled along and is displayed without decimals.
            WithBudget(strNew, a, Sub(f) OnWeekDetails(f, a, Sub(w) Assert.Equal("1200", w.dgv1(7, 2).Value)))
            ' Both the global and the stored folder are restored, because they are separate copies
            ' of the same choice.
            glbDefaultFolder = strOld
            Save_Settings_Folder(strOld)
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub ChosenColourShowsOnEveryScreenAndIsKept()
        ' Colour components 10, 20, 30 with full alpha. The asserts compare ToArgb values because
        ' Color equality also compares whether a colour is named, not only its channels.
        Dim clr As Color = Color.FromArgb(255, 10, 20, 30)
        Dim clrPasswords As Color
        Using a As New Answerer
            Dim f As frmItems = NewItems(a)
            Dialog(Of ColorDialog)(a, Sub(d) d.Color = clr)
            ' BeginInvoke posts the clicks to the message loop, so they run once the modal colour
            ' form is showing rather than before it opens.
            a.OnForm(Of frmColor)(Sub(c) c.BeginInvoke(Sub()
                                                           ' Clicking the screen background box opens the
                                                           ' ColorDialog, whose queued handler sets the chosen
                                                           ' colour.
                                                           Raise(c.txtScreenBG, "OnClick")
                                                           c.btnOk.PerformClick()
                                                       End Sub))
            ' The passwords form is opened only to read its back colour, showing that other
            ' screens pick up the new colour.
            a.OnForm(Of frmPasswords)(Sub(p)
                                          clrPasswords = p.BackColor
                                          p.btnExit.PerformClick()
                                      End Sub)
            f.SetDefaultColorsToolStripMenuItem.PerformClick()
            f.AddOrChangePasswordToolStripMenuItem.PerformClick()
            Assert.Equal(clr.ToArgb, f.BackColor.ToArgb)
            Assert.Equal(clr.ToArgb, clrPasswords.ToArgb)
            f.Close()
            f = NewItems(a)
            ' A fresh window still uses the colour, so it was stored and not only applied to the
            ' open form.
            Assert.Equal(clr.ToArgb, f.BackColor.ToArgb)
            ' Both the stored setting and the global are set back to 0, so later windows start
            ' with the default colour.
            Save_Settings_Color_Background("Screen", 0)
            glbScreenColor = 0
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CalendarStartMonthShowsTheMonthsInTheNewOrder()
        Dim preview As New List(Of String)
        Dim blnNewRow As Boolean = True
        Using a As New Answerer
            Dim f As frmItems = NewItems(a)
            ' Choosing month 7 in the combo is expected to refill the preview grid at once, before
            ' OK is pressed.
            a.OnForm(Of frmCalendar)(Sub(c) c.BeginInvoke(Sub()
                                                              c.cboMonth.SelectedItem = "7"
                                                              ' Row 0 must be a real data row. The empty new-row
                                                              ' placeholder would give blank cells and make the
                                                              ' month check meaningless.
                                                              blnNewRow = c.dgvMonths.Rows(0).IsNewRow
                                                              preview.AddRange(c.dgvMonths.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(x) CStr(x.Value)))
                                                              c.btnOK.PerformClick()
                                                          End Sub))
            f.SetCalendarTypeToolStripMenuItem.PerformClick()
            Assert.False(blnNewRow)
            ' A start month of 7 rotates the year: July through December, then January through
            ' June.
            Assert.Equal({"Jul", "Aug", "Sep", "Oct", "Nov", "Dec", "Jan", "Feb", "Mar", "Apr", "May", "Jun"}, preview)
            ' The main window's first and twelfth month labels follow the same order.
            Assert.Equal({"Jul", "Jun"}, {f.lblMonth1.Text, f.lblMonth12.Text})
            f.Close()
            f = NewItems(a)
            Assert.Equal("Jul", f.lblMonth1.Text)
            f.Close()
            ' A start month out of range in the settings starts the year in January.
            Save_Settings_Calendar("13")
            ' The stored "13" is reported when the window is created, and the year then starts in
            ' January.
            a.Reply("Logic error detected. Default to start at month 1", "OK")
            ' The Finally block writes back month 1 even if an assert fails, so other tests are
            ' not left with a shifted calendar.
            Try
                f = NewItems(a)
                Assert.Equal({"Jan", "Dec"}, {f.lblMonth1.Text, f.lblMonth12.Text})
                f.Close()
            Finally
                Save_Settings_Calendar("1")
                glbCalendarType = "1"
            End Try
            Assert.Empty(a.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub CalendarStoredEmptyOpensAtJanuaryAndOkKeepsAnInvalidMonthOut()
        Dim preview As New List(Of String), stored As New List(Of String)
        Dim strBefore As String = Get_Settings_Calendar()
        Using a As New Answerer
            Dim f As frmItems = NewItems(a)
            ' Each bad entry draws one message when the box is left and another on OK. "13" gives
            ' two range messages, and "x" gives a numeric message followed by a range message.
            a.Reply("Month must be in the range 1 to 12", "OK").Reply("Month must be in the range 1 to 12", "OK")
            a.Reply("Month must be numeric", "OK").Reply("Month must be in the range 1 to 12", "OK")
            ' The global is cleared after the window is built, so only the calendar dialog sees an
            ' empty start month.
            glbCalendarType = ""
            a.OnForm(Of frmCalendar)(Sub(c) c.BeginInvoke(Sub()
                                                              preview.AddRange(c.dgvMonths.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(x) CStr(x.Value)))
                                                              For Each s In {"13", "x"}
                                                                  TypeAndLeave(c.cboMonth, s)
                                                                  c.btnOK.PerformClick()
                                                                  ' The stored value is read after each rejected OK.
                                                                  ' Both reads must equal strBefore, proving that
                                                                  ' nothing invalid was saved.
                                                                  stored.Add(Get_Settings_Calendar())
                                                              Next
                                                              ' A valid "4" is then accepted, which closes the
                                                              ' dialog and makes April the first month.
                                                              TypeAndLeave(c.cboMonth, "4")
                                                              c.btnOK.PerformClick()
                                                          End Sub))
            f.SetCalendarTypeToolStripMenuItem.PerformClick()
            Assert.Equal({"Jan", "Dec"}, {preview(0), preview(11)})
            Assert.Equal({strBefore, strBefore}, stored)
            Assert.Equal("Apr", f.lblMonth1.Text)
            Save_Settings_Calendar("1")
            glbCalendarType = "1"
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PasswordIsAskedOnOpenAndOnlyTheRightOneOpens()
        Dim strCfg As String = Path.Combine(Folder, "Locked.cfg")
        Dim strLeft As String = Nothing
        Using a As New Answerer
            ' Both replies are queued before the dialog opens, because each is shown by a check
            ' inside it.
            a.Reply("Passwords cannot contain the ';' character", "OK").Reply("Confirmed password is not the same as the new password", "OK")
            Dim f As frmItems = OpenItems(a, MakeItemsBudget("Unlocked", Ann))
            a.OnForm(Of frmPasswords)(Sub(p) p.BeginInvoke(Sub()
                                                               ' A new password containing ';' is refused and the
                                                               ' box is emptied. strLeft records the emptied text.
                                                               TypeAndLeave(p.txtNewPassword, "a;b")
                                                               strLeft = p.txtNewPassword.Text
                                                               p.txtNewPassword.Text = "pw"
                                                               ' Mismatched confirmation "px" is refused first. The
                                                               ' second OK, with both boxes set to "pw", is the one
                                                               ' that is accepted.
                                                               p.txtConfirmed.Text = "px"
                                                               p.btnOK.PerformClick()
                                                               p.txtNewPassword.Text = "pw"
                                                               p.txtConfirmed.Text = "pw"
                                                               p.btnOK.PerformClick()
                                                           End Sub))
            f.AddOrChangePasswordToolStripMenuItem.PerformClick()
            Assert.Equal("", strLeft)
            Assert.Equal("pw", strCurrentPassword)
            SaveAs(f, a, strCfg)
            f.Close()
            ' The saved header carries the password in its Pword= field, between the opening
            ' balance and the last item code.
            Assert.Equal("Budget for Ann;250;Pword=pw;00002", ReadBudget(strCfg)(0))
            ' The in-memory password is cleared so that opening the saved file has to ask for it.
            strCurrentPassword = ""
            ' The wrong guess is refused with a message and the question is asked again. Exactly
            ' two prompts are seen, and the second one opens the two rows.
            a.Input("Enter the password for this file", "guess").Reply("Password does not match password for this file", "OK")
            a.Input("Enter the password for this file", "pw")
            f = OpenItems(a, strCfg)
            Assert.Equal(2, f.dgv1.Rows.Count)
            Assert.Equal(2, a.Seen.Where(Function(s) s.Contains("Enter the password")).Count)
            ' Cleared again so later tests open files without being asked for a password.
            strCurrentPassword = ""
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CombineBudgetFilesAddsTheirRowsAndSumsOpeningBalances()
        ' Opening balances are 20 and 30. With the open budget's 250, they sum to 300.
        Dim strFirst As String = MakeItemsBudget("Combine1", "Budget for Ann;20;Pword=;00001", "00001,Gas,Spend,50,Monthly,1,,1,12,::::::::::::")
        Dim strSecond As String = MakeItemsBudget("Combine2", "Budget for Bob;30;Pword=;00002", "00001,Cars,Heading", "00002,Fuel,Spend,60,Weekly,1,,1,12,::::::::::::")
        Using a As New Answerer
            Dim f As frmItems = OpenItems(a, MakeItemsBudget("Combine0", Ann))
            ' strFirst is picked twice. The duplicate third row is removed before Update, so Gas
            ' appears only once.
            a.Reply("Combining Budget files does not combine", "OK").PickFile(strFirst).PickFile(strSecond).PickFile(strFirst)
            a.OnForm(Of frmFiles)(Sub(ff) ff.BeginInvoke(Sub()
                                                             ff.btnAddFile.PerformClick()
                                                             ff.btnAddFile.PerformClick()
                                                             ff.btnAddFile.PerformClick()
                                                             ff.dgv1.ClearSelection()
                                                             ' Only row 2, the repeated file, is selected before
                                                             ' Delete.
                                                             ff.dgv1.Rows(2).Selected = True
                                                             ff.btnDelete.PerformClick()
                                                             ff.btnUpdate.PerformClick()
                                                         End Sub))
            f.CombineBudgetFilesToolStripMenuItem.PerformClick()
            ' The rows of each remaining file are appended after the open budget's own rows, in
            ' the order the files were added.
            Assert.Equal({"Household", "Rent", "Gas", "Cars", "Fuel"}, ItemsColumn(f, 1))
            Assert.Equal("300", f.txtOpeningBalance.Text)
            ' Leaving the files form with Exit changes nothing, so the row count stays at five.
            a.Reply("Combining Budget files does not combine", "OK").OnForm(Of frmFiles)(Sub(ff) ff.btnExit.PerformClick())
            f.CombineBudgetFilesToolStripMenuItem.PerformClick()
            Assert.Equal(5, f.dgv1.Rows.Count)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CombineLeavesOutAFileItCannotDecryptAndTakesAHeaderOfNameAndBalanceOnly()
        Dim strPlainDir As String = Directory.CreateDirectory(Path.Combine(Folder, "plain" & Guid.NewGuid.ToString("N"))).FullName
        Dim strPlain As String = Path.Combine(strPlainDir, "Plain.cfg")
        ' This file is written directly as text rather than through MakeItemsBudget, so combining
        ' reports a decryption failure and leaves the file out.
        File.WriteAllText(strPlain, "Budget for Plain;50;Pword=;00001" & vbCrLf & "00001,Gas,Spend,50,Monthly,1,,1,12,::::::::::::" & vbCrLf)
        ' A header of only name and balance is accepted. Its balance of 30 is added, and 250 + 30
        ' gives 280.
        Dim strShort As String = MakeItemsBudget("CombineShort", "Budget for Bob;30", "00001,Cars,Heading")
        Using a As New Answerer
            Dim f As frmItems = OpenItems(a, MakeItemsBudget("Combine3", Ann))
            a.Reply("Combining Budget files does not combine", "OK").PickFile(strPlain).PickFile(strShort).Reply("File decryption failure", "OK")
            a.OnForm(Of frmFiles)(Sub(ff) ff.BeginInvoke(Sub()
                                                             ff.btnAddFile.PerformClick()
                                                             ff.btnAddFile.PerformClick()
                                                             ff.btnUpdate.PerformClick()
                                                         End Sub))
            f.CombineBudgetFilesToolStripMenuItem.PerformClick()
            Assert.Equal({"Household", "Rent", "Cars"}, ItemsColumn(f, 1))
            Assert.Equal("280", f.txtOpeningBalance.Text)
            ' The folder holds only the plain file afterwards, so the failed attempt left no other
            ' file beside it.
            Assert.Equal({strPlain}, Directory.GetFiles(strPlainDir))
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub
End Class
