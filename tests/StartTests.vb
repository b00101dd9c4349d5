''' <summary>The start, registration, shortcut and about jobs of the main window.</summary>
Public Class StartTests

    <Fact>
    Public Sub NewBudgetAtStartIsBudgetCfgInDefaultFolder()
        Using a As New Answerer
            a.Reply("open an existing budget", "No")
            Dim f As frmItems = StartItems(a)
            Assert.Equal(glbDefaultFolder & "\Budget.cfg", f.txtFile.Text)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    Public Shared Sub WrongRegistrationKey()
        Using a As New Answerer
            a.Reply("open an existing budget", "No")
            a.OnForm(Of frmRegistration)(Sub(r)
                                             Console.WriteLine("Key shown: " & (r.txtAccessKey.Text <> ""))
                                             r.txtKey.Text = "wrong"
                                             r.btnOK.PerformClick()
                                         End Sub)
            a.Reply("Access key was incorrect", "OK")
            Dim f As frmItems = StartItems(a)
            f.RegistrationToolStripMenuItem.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub WrongRegistrationKeyEndsProgram()
        Dim intExit As Integer
        Dim strOut As String = RunChild("StartTests.WrongRegistrationKey", intExit)
        Assert.Contains("Key shown: True", strOut)
        Assert.Contains("Access key was incorrect. Program is closing", strOut)
        Assert.DoesNotContain("Scenario returned", strOut)
    End Sub
End Class
