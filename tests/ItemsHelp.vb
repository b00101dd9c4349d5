Imports System.Reflection

''' <summary>Budget files, clicks and common dialogs for the tests of the main window.</summary>
Public Module ItemsHelp
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>The folder of this run's test budgets, written as Mono's dialogs give paths.</summary>
    Public ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(StorageRoot, "budgets")).FullName

    ''' <summary>Writes lines as a budget file encrypted by the program, and returns its path.</summary>
    Public Function MakeItemsBudget(name As String, ParamArray lines() As String) As String
        Dim strPlain As String = Path.Combine(Folder, name & ".txt")
        File.WriteAllText(strPlain, String.Join(vbCrLf, lines) & vbCrLf)
        Dim strCfg As String = Path.Combine(Folder, name & ".cfg")
        Encrypt(strPlain, strCfg)
        Return strCfg
    End Function

    ''' <summary>The plain lines of a budget file.</summary>
    Public Function ReadBudget(cfg As String) As String()
        Decrypt(cfg, cfg & ".txt")
        Return File.ReadAllLines(cfg & ".txt")
    End Function

    ''' <summary>Starts the main window on the budget picked in the Open dialog.</summary>
    Public Function OpenItems(a As Answerer, cfg As String) As frmItems
        a.Reply("open an existing budget", "Yes").Reply("Most recent file saved", "No").PickFile(cfg)
        Return StartItems(a)
    End Function

    ''' <summary>Starts the main window on a new budget, with no number or password left by another.</summary>
    Public Function NewItems(a As Answerer) As frmItems
        glbUniqueNo = 0
        strCurrentPassword = ""
        a.Reply("open an existing budget", "No")
        Return StartItems(a)
    End Function

    ''' <summary>Saves under the name picked in the Save dialog.</summary>
    Public Sub SaveAs(f As frmItems, a As Answerer, cfg As String)
        a.Reply("This will save the budget", "No").PickFile(cfg)
        f.btnSave.PerformClick()
        Forget()
    End Sub

    ''' <summary>Drops the last file saved, so that later starts are not offered it.</summary>
    Public Sub Forget()
        Try
            DeleteSetting(RegoFunctions.DecodeProductCode(glbProductCode), "File", "LastFile")
        Catch
        End Try
    End Sub

    ''' <summary>Adds an item through Add New and Update, as typed in the entry fields.</summary>
    Public Sub AddItem(f As frmItems, desc As String, type As String, Optional amount As String = "",
                       Optional period As String = "Yearly", Optional repeat As Integer = 1, Optional days As String = "",
                       Optional startMonth As Integer = 1, Optional endMonth As Integer = 12, Optional months As String = "")
        f.btnAddNew.PerformClick()
        Fill(f, desc, type, amount, period, repeat, days, startMonth, endMonth, months)
        f.btnUpdate.PerformClick()
    End Sub

    ''' <summary>Types into the entry fields; a Heading takes only its description.</summary>
    Public Sub Fill(f As frmItems, desc As String, type As String, Optional amount As String = "",
                    Optional period As String = "Yearly", Optional repeat As Integer = 1, Optional days As String = "",
                    Optional startMonth As Integer = 1, Optional endMonth As Integer = 12, Optional months As String = "")
        f.txtDesc.Text = desc
        f.cboType.SelectedItem = type
        If type = "Heading" Then Exit Sub
        f.txtAmt.Text = amount
        f.cboPeriod.SelectedItem = period
        f.nudRepeat.Value = repeat
        f.cboDaysPerWeek.Text = days
        f.nudStartMonth.Value = startMonth
        f.nudEndMonth.Value = endMonth
        Dim parts() As String = (months & StrDup(12, ":")).Split(":"c)
        For i As Integer = 1 To 12
            f.Controls.Find("txtAmt" & i, True)(0).Text = parts(i - 1)
        Next
    End Sub

    ''' <summary>A column of the grid, top to bottom.</summary>
    Public Function ItemsColumn(f As frmItems, col As Integer) As String()
        Return f.dgv1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(col).Value)).ToArray
    End Function

    ''' <summary>A mouse click on a cell of the grid; a left click selects its row first.</summary>
    Public Sub ClickRow(f As frmItems, row As Integer, Optional button As MouseButtons = MouseButtons.Left, Optional col As Integer = 1)
        If button = MouseButtons.Left Then
            f.dgv1.ClearSelection()
            f.dgv1.Rows(row).Selected = True
        End If
        Raise(f.dgv1, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, 0, 0, New MouseEventArgs(button, 1, 0, 0, 0)))
    End Sub

    ''' <summary>Raises an event of a control through its On... method, e.g. Raise(box, "OnLeave").</summary>
    Public Sub Raise(c As Control, method As String, Optional args As EventArgs = Nothing)
        Dim m As MethodInfo = c.GetType.GetMethods(Flags).First(Function(x) x.Name = method AndAlso x.GetParameters.Length = 1)
        m.Invoke(c, {If(args, EventArgs.Empty)})
    End Sub

    ''' <summary>Leaves a field holding text, as tabbing out of it does.</summary>
    Public Sub TypeAndLeave(c As Control, text As String)
        c.Text = text
        Raise(c, "OnLeave")
    End Sub

    ''' <summary>A common dialog (colour, folder) of type T is worked by act and closed with button.</summary>
    Public Sub Dialog(Of T As CommonDialog)(a As Answerer, act As Action(Of T), Optional button As String = "okButton")
        Dim rules = CType(GetType(Answerer).GetField("rules", Flags).GetValue(a), List(Of Func(Of Form, Boolean)))
        rules.Add(Function(f)
                      Dim owner = f.GetType.GetField("owner", Flags)
                      If owner Is Nothing OrElse Not TypeOf owner.GetValue(f) Is T Then Return False
                      Dim d As T = CType(owner.GetValue(f), T)
                      act(d)
                      CType(GetType(T).GetField(button, Flags).GetValue(d), Button).PerformClick()
                      Return True
                  End Function)
    End Sub
End Module
