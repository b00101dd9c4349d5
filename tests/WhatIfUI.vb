''' <summary>Opens the What If screen as its user does, for WhatIfTests.</summary>
Public Module WhatIfUI

    ''' <summary>
    ''' A budget for Test with opening balance 500: heading Home holding Rent (spend 100 a month)
    ''' and Gas (spend 50 a month), heading Work holding Salary (income 1000 a month).
    ''' </summary>
    Public Const HomeBudget As String = "Budget for Test;500;Pword=;00005" & vbCrLf &
        "00001,Home,Heading" & vbCrLf &
        "00002,Rent,Spend,100,Monthly,1,0,1,12,100:100:100:100:100:100:100:100:100:100:100:100:" & vbCrLf &
        "00003,Gas,Spend,50,Monthly,1,0,1,12,50:50:50:50:50:50:50:50:50:50:50:50:" & vbCrLf &
        "00004,Work,Heading" & vbCrLf &
        "00005,Salary,Income,1000,Monthly,1,0,1,12,1000:1000:1000:1000:1000:1000:1000:1000:1000:1000:1000:1000:" & vbCrLf

    ''' <summary>
    ''' Opens the budget from the main window, clicks Show Monthly Information and then What If?,
    ''' runs work on the What If screen, and closes all. Dialogs are answered by answers, which
    ''' must then hold no unexpected message.
    ''' </summary>
    Public Sub OnWhatIf(answers As Answerer, work As Action(Of frmWhatIf))
        Dim strName As String = "whatif" & Guid.NewGuid.ToString("N")
        Dim strPlain As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath, strName)).FullName, "plain.txt")
        ' The program takes the folder from a path written with backslashes, as on Windows.
        Dim strCfg As String = Path.GetTempPath.TrimEnd("/"c) & "\" & strName & "\Home.cfg"
        File.WriteAllText(strPlain, HomeBudget)
        Encrypt(strPlain, strCfg)
        File.Delete(strPlain)
        Dim err As Exception = Nothing
        answers.Reply("open an existing budget", "Yes").PickFile(strCfg)
        Dim shown As New List(Of Form)
        ' Each screen is worked from its own message loop, so that the dialogs it opens are answered.
        answers.OnForm(Of frmMonthly)(Sub(m)
                                        shown.Add(m)
                                        m.BeginInvoke(Sub()
                                                          m.btnWhatIf.PerformClick()
                                                          m.Close()
                                                      End Sub)
                                    End Sub)
        answers.OnForm(Of frmWhatIf)(Sub(w)
                                       shown.Add(w)
                                       w.BeginInvoke(Sub()
                                                         Try
                                                             work(w)
                                                         Catch ex As Exception
                                                             err = ex
                                                         End Try
                                                         If Not w.IsDisposed Then w.Close()
                                                     End Sub)
                                   End Sub)
        Using answers
            Dim f As frmItems = StartItems(answers)
            f.btnShow.PerformClick()
            f.Close()
            ' The program leaves its closed dialogs to the finalizer, which cannot lay them out.
            shown.ForEach(Sub(x) x.Dispose())
        End Using
        If err IsNot Nothing Then Throw New Exception("On the What If screen", err)
        Assert.Empty(answers.Unexpected)
    End Sub

    Private Function RowNamed(w As frmWhatIf, desc As String) As DataGridViewRow
        Return w.dgv1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = desc)
    End Function

    ''' <summary>Types text into the cell of column col (0 Inc/Dec, 2 to 13 the months) of a row.</summary>
    Public Sub TypeInCell(w As frmWhatIf, desc As String, col As Integer, text As String)
        w.dgv1.CurrentCell = RowNamed(w, desc).Cells(col)
        w.dgv1.BeginEdit(True)
        w.dgv1.EditingControl.Text = text
        w.dgv1.EndEdit()
    End Sub

    ''' <summary>Types text into a box of the screen and moves on to the grid.</summary>
    Public Sub TypeInBox(w As frmWhatIf, box As TextBox, text As String)
        w.ActiveControl = box
        box.Text = text
        w.ActiveControl = w.dgv1
    End Sub

    ''' <summary>The Inc/Dec column of every row, from the top.</summary>
    Public Function IncDecs(w As frmWhatIf) As String
        Return String.Join(",", w.dgv1.Rows.Cast(Of DataGridViewRow).Select(Function(r) Trim(CStr(r.Cells(0).Value))))
    End Function

    ''' <summary>A row of the grid, by description: its Inc/Dec, then the twelve months and the total.</summary>
    Public Function RowOf(w As frmWhatIf, desc As String) As String
        Dim r As DataGridViewRow = RowNamed(w, desc)
        Return CStr(r.Cells(0).Value) & "|" & String.Join(" ", Enumerable.Range(2, 13).Select(Function(c) CStr(r.Cells(c).Value)))
    End Function
End Module
