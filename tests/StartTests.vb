''' <summary>The start, first-start seeding, registration, shortcut, about and help jobs of the main window.</summary>
Public Class StartTests

    ''' <summary>
    ''' Deleting the SimpleBudget folder under StorageRoot makes this a first start, so the checks
    ''' see what the program seeds by itself: the help file under Data, the default folder
    ''' FileStorage, and Budget.cfg there as the name of a new budget.
    ''' </summary>
    <Fact>
    Public Sub FirstStartSeedsStorageAndNewBudgetIsBudgetCfgInDefaultFolder()
        Dim strStorage As String = Path.Combine(StorageRoot, "SimpleBudget")
        If Directory.Exists(strStorage) Then Directory.Delete(strStorage, True)
        Using a As New Answerer
            a.Reply("open an existing budget", "No")
            Dim f As frmItems = StartItems(a)
            Assert.True(File.Exists(Path.Combine(strStorage, "Data", "SimpleBudget.chm")))
            ' The program builds its own paths with backslashes, so the expected value is joined
            ' with "\" rather than with Path.Combine.
            Assert.Equal(StorageRoot & "\SimpleBudget\FileStorage", glbDefaultFolder)
            Assert.Equal(glbDefaultFolder & "\Budget.cfg", f.txtFile.Text)
            Assert.Empty(a.Unexpected)
            f.Close()
        End Using
    End Sub

    ''' <summary>
    ''' This is Shared and has no Fact because Program.Main invokes it by name, with no instance, in
    ''' a child process, where a wrong key that closes the program cannot take the test runner down
    ''' with it.
    ''' </summary>
    Public Shared Sub WrongRegistrationKey()
        Using a As New Answerer
            a.Reply("open an existing budget", "No")
            a.OnForm(Of frmRegistration)(Sub(r)
                                             ' The key goes to standard output so that the parent
                                             ' test can match its shape.
                                             Console.WriteLine("Key shown: " & r.txtAccessKey.Text)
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
        ' This matches four groups of four word characters joined by hyphens, such as
        ' "AB12-CD34-EF56-GH78".
        Assert.Matches("Key shown: \w{4}-\w{4}-\w{4}-\w{4}", strOut)
        Assert.Contains("Access key was incorrect. Program is closing", strOut)
        ' Program.Main prints "Scenario returned" only after the scenario comes back, so its
        ' absence shows that the program ended inside it.
        Assert.DoesNotContain("Scenario returned", strOut)
    End Sub

    ''' <summary>
    ''' Makes the help viewer a script that notes the file it is given, and returns where it notes
    ''' it.
    ''' </summary>
    Private Function HelpViewer() As String
        Dim strViewed As String = Path.Combine(StorageRoot, "viewed.txt")
        Dim strViewer As String = Path.Combine(StorageRoot, "viewer.sh")
        File.Delete(strViewed)
        ' The script writes all its arguments to viewed.txt, so that file ends up holding the path
        ' of the help file the program asked to show.
        File.WriteAllText(strViewer, "#!/bin/sh" & vbLf & "echo ""$@"" > " & strViewed & vbLf)
        ' Without the execute bit the script could not be started as the viewer.
        Process.Start("chmod", "+x " & strViewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", strViewer)
        Return strViewed
    End Function

    ''' <summary>The help file the viewer was given, once it has been started.</summary>
    Private Function HelpShown(strViewed As String) As String
        ' Waiting for text and not just for the file avoids reading it between its creation and
        ' the echo's write; Trim drops the newline that echo adds.
        WaitFor(Function() File.Exists(strViewed) AndAlso File.ReadAllText(strViewed) <> "")
        Return File.ReadAllText(strViewed).Trim
    End Function

    <Fact>
    Public Sub HelpOnTheSummaryAndOnWhatIfShowsTheHelpPage()
        Dim strViewed As String = HelpViewer()
        Dim strChm As String = ""
        Using a As New Answerer
            InSummary(MakeBudget("Home", {"00001,Rent,Spend,100,Monthly,1,0,1,12,::::::::::::"}), a,
                      Sub(m)
                          m.mnuHelp.PerformClick()
                          strChm = HelpShown(strViewed)
                      End Sub)
        End Using
        Assert.True(File.Exists(strChm), strChm)
        ' Deleting the note makes the next HelpShown wait for the What-If help, instead of
        ' returning the summary's path again at once.
        File.Delete(strViewed)
        OnWhatIf(New Answerer, Sub(w)
                                   w.mnuHelp.PerformClick()
                                   strChm = HelpShown(strViewed)
                               End Sub)
        Assert.True(File.Exists(strChm), strChm)
    End Sub

    <Fact>
    Public Sub ShortcutAboutAndHelpFromTheMenus()
        Dim strDesktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim strViewed As String = HelpViewer()
        Using a As New Answerer
            a.Reply("open an existing budget", "No")
            a.Reply("Written by", "OK")
            Dim f As frmItems = StartItems(a)
            f.CreateDesktopIconToolStripMenuItem.PerformClick()
            f.AboutToolStripMenuItem.PerformClick()
            f.HelpToolStripMenuItem.PerformClick()
            Assert.Contains("file:///" & Application.ExecutablePath.TrimStart("/"c), File.ReadAllText(Path.Combine(strDesktop, "SimpleBudget.url")))
            ' Two messages are seen, the same number as the replies registered above.
            Assert.Equal(2, a.Seen.Count)
            Assert.Empty(a.Unexpected)
            Dim strChm As String = HelpShown(strViewed)
            Assert.True(File.Exists(strChm), strChm)
            f.Close()
        End Using
    End Sub
End Class
