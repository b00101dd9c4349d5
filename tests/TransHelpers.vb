''' <summary>Budget and transactions files for the tests of actual payments and income.</summary>
Public Module TransHelpers

    ''' <summary>A new folder holding Budget.cfg (a Rent spend and a Salary income) and, if given, Budget.trx.</summary>
    Public Function MakeTransBudget(ParamArray trxLines() As String) As String
        Dim strDir As String = Directory.CreateDirectory(Path.Combine(StorageRoot, "trans" & Guid.NewGuid.ToString("N").Substring(0, 8))).FullName
        WriteEncrypted(Path.Combine(strDir, "Budget.cfg"), {"Budget for Test;0;Pword=;00003", "00001,Household,Heading",
                       "00002,Rent,Spend,1200,Monthly,0,0,1,12,::::::::::::", "00003,Salary,Income,3000,Monthly,0,0,1,12,::::::::::::"})
        If trxLines.Length > 0 Then WriteEncrypted(Path.Combine(strDir, "Budget.trx"), trxLines)
        Return strDir
    End Function

    Public Sub WriteEncrypted(strFile As String, lines() As String)
        File.WriteAllText(strFile & ".txt", String.Join(vbCrLf, lines) & vbCrLf)
        Encrypt(strFile & ".txt", strFile)
        File.Delete(strFile & ".txt")
    End Sub

    Public Function ReadEncrypted(strFile As String) As String()
        Assert.True(File.Exists(strFile), strFile & " is missing")
        Decrypt(strFile, strFile & ".txt")
        Dim lines() As String = File.ReadAllLines(strFile & ".txt")
        File.Delete(strFile & ".txt")
        Return lines
    End Function

    ''' <summary>The path as the program writes its own, with backslashes (MONO_IOMAP maps them).</summary>
    Public Function Win(strPath As String) As String
        Return strPath.Replace("/", "\")
    End Function

    ''' <summary>
    ''' Starts the program and opens the budget in strDir as the most recently saved file, with
    ''' the start month given; run is then called on the main window, and the settings are put back.
    ''' </summary>
    Public Sub WithBudget(strDir As String, a As Answerer, run As Action(Of frmItems), Optional strStartMonth As String = "1")
        Dim strApp As String = RegoFunctions.DecodeProductCode(glbProductCode)
        Dim strLast As String = GetSetting(strApp, "File", "LastFile", "")
        Dim strCal As String = GetSetting(strApp, "Calendar", "Type", "1")
        Save_Settings_Last_FileName(Win(Path.Combine(strDir, "Budget.cfg")))
        Save_Settings_Calendar(strStartMonth)
        a.Reply("open an existing budget", "Yes").Reply("Most recent file saved", "Yes")
        Try
            Dim f As frmItems = StartItems(a)
            Try
                run(f)
            Finally
                f.Close()
            End Try
        Finally
            If strLast = "" Then DeleteSetting(strApp, "File", "LastFile") Else SaveSetting(strApp, "File", "LastFile", strLast)
            Save_Settings_Calendar(strCal)
            glbCalendarType = strCal
        End Try
    End Sub

    ''' <summary>Faults met in the forms worked by Later, thrown again by Check.</summary>
    Private ReadOnly faults As New List(Of Exception)
    ''' <summary>The forms worked by Later, disposed by Check (Mono fails finalizing them at exit).</summary>
    Private ReadOnly worked As New List(Of Form)

    ''' <summary>
    ''' When a form of type T opens modally, act is run on it from its own message loop (so that
    ''' the dialogs it opens are answered), and the form is then closed unless keepOpen.
    ''' </summary>
    Public Sub Later(Of T As Form)(a As Answerer, act As Action(Of T), Optional keepOpen As Boolean = False)
        a.OnForm(Of T)(Sub(x)
                           worked.Add(x)
                           x.BeginInvoke(Sub()
                                               Try
                                                   act(x)
                                               Catch ex As Exception
                                                   faults.Add(ex)
                                                   keepOpen = False
                                               End Try
                                               If Not keepOpen Then x.Close()
                                           End Sub)
                       End Sub)
    End Sub

    ''' <summary>Throws the first fault met in a form worked by Later, and any unexpected message.</summary>
    Public Sub Check(a As Answerer)
        Dim lst As New List(Of Exception)(faults)
        faults.Clear()
        For Each x As Form In Enumerable.Reverse(worked.ToList)
            x.Dispose()
        Next
        worked.Clear()
        If lst.Count > 0 Then Throw New Exception("In a form: " & lst(0).ToString)
        Assert.Empty(a.Unexpected)
    End Sub

    ''' <summary>Opens Week Details from the monthly summary and runs act on it.</summary>
    Public Sub OnWeekDetails(f As frmItems, a As Answerer, act As Action(Of frmWeekDtls))
        Later(Of frmMonthly)(a, Sub(m) m.btnEnterDetails.PerformClick())
        Later(a, act)
        f.btnShow.PerformClick()
        Check(a)
    End Sub

    ''' <summary>The texts of a grid's column, without the row for a new entry.</summary>
    Public Function Column(grid As DataGridView, intCol As Integer) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) Trim(CStr(r.Cells(intCol).Value))).ToArray
    End Function

    ''' <summary>A click on a cell of a grid, as the program handles it.</summary>
    Public Sub ClickTransCell(frm As Form, strGrid As String, intCol As Integer, intRow As Integer)
        CallPrivate(frm, strGrid & "_CellClick", Nothing, New DataGridViewCellEventArgs(intCol, intRow))
    End Sub
End Module
