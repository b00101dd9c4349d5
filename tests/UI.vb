Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the dialogs the program opens, as its user would. Each rule is tried, in the order
''' given, on every modal form that opens, and is used once. A message box that no rule fits is
''' noted in Unexpected and closed with its last button.
''' </summary>
Public Class Answerer
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    ''' <summary>Set in a child process, so that the parent reads each dialog answered.</summary>
    Public Shared Echo As Boolean = False
    Public ReadOnly Unexpected As New List(Of String)
    Private ReadOnly rules As New List(Of Func(Of Form, Boolean))
    Private ReadOnly handled As New HashSet(Of Form)
    Private WithEvents tmr As New System.Windows.Forms.Timer With {.Interval = 100}

    Public Sub New()
        tmr.Start()
    End Sub

    ''' <summary>A message box that holds fragment is answered with the button of that name.</summary>
    Public Function Reply(fragment As String, button As String) As Answerer
        rules.Add(Function(f) IsMessageBox(f) AndAlso TextOf(f).Contains(fragment) AndAlso ClickButton(f, button))
        Return Me
    End Function

    ''' <summary>An input box that holds fragment gets value typed and OK.</summary>
    Public Function Input(fragment As String, value As String) As Answerer
        rules.Add(Function(f)
                      Dim box = Controls(f).OfType(Of TextBox).FirstOrDefault
                      If IsMessageBox(f) OrElse box Is Nothing OrElse Not TextOf(f).Contains(fragment) Then Return False
                      box.Text = value
                      Return ClickButton(f, "OK")
                  End Function)
        Return Me
    End Function

    ''' <summary>A form of type T that opens modally is worked by act.</summary>
    Public Function OnForm(Of T As Form)(act As Action(Of T)) As Answerer
        rules.Add(Function(f)
                      If Not TypeOf f Is T Then Return False
                      act(CType(f, T))
                      Return True
                  End Function)
        Return Me
    End Function

    ''' <summary>A file dialog gets the path typed into its name box and is accepted.</summary>
    Public Function PickFile(path As String) As Answerer
        rules.Add(Function(f)
                      If Not TypeOf f.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f) Is FileDialog Then Return False
                      Dim box = Controls(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                      box.Text = path
                      Return ClickButton(f, "Open") OrElse ClickButton(f, "Save")
                  End Function)
        Return Me
    End Function

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If handled.Contains(f) OrElse Not f.Visible OrElse Not f.Modal Then Continue For
            Dim strText As String = TextOf(f)
            Dim rule = rules.FirstOrDefault(Function(r) r(f))
            If rule IsNot Nothing Then
                rules.Remove(rule)
            ElseIf IsMessageBox(f) Then
                Unexpected.Add(strText)
                Buttons(f).Last.PerformClick()
            Else
                Continue For
            End If
            handled.Add(f)
            ' A common dialog, and a print preview, shows the same form again each time it is
            ' opened (a closed preview is not seen to change Visible). A dialog left undisposed
            ' must not be finalized after its owner, or its finalizer fails the run.
            Dim shown As Form = f
            AddHandler f.VisibleChanged, Sub() If Not shown.Visible Then handled.Remove(shown)
            AddHandler f.FormClosed, Sub() handled.Remove(shown)
            GC.SuppressFinalize(f)
            Seen.Add(strText)
            If Echo Then Console.WriteLine(strText) : Console.Out.Flush()
        Next
    End Sub

    Public Shared Function IsMessageBox(f As Form) As Boolean
        Return f.GetType.Name = "MessageBoxForm"
    End Function

    ''' <summary>The message of a message box, else the form's title and the texts of its labels.</summary>
    Public Shared Function TextOf(f As Form) As String
        If IsMessageBox(f) Then Return CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
        Return f.Text & " " & String.Join(" ", Controls(f).OfType(Of Label).Select(Function(l) l.Text))
    End Function

    Private Shared Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    Private Shared Function Buttons(f As Form) As List(Of Button)
        Return Controls(f).OfType(Of Button).ToList
    End Function

    Private Shared Function ClickButton(f As Form, name As String) As Boolean
        Dim b = Buttons(f).FirstOrDefault(Function(x) x.Text.Replace("&", "") = name)
        If b Is Nothing Then Return False
        b.PerformClick()
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        tmr.Dispose()
    End Sub
End Class

''' <summary>Drives the program's forms from a test.</summary>
Public Module UI

    ''' <summary>
    ''' The folder that stands for ProgramData in this test run, so that the program's storage
    ''' folder starts out missing.
    ''' </summary>
    Public ReadOnly StorageRoot As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, "sbtest" & Process.GetCurrentProcess.Id)).FullName

    ''' <summary>Runs the message loop until done is true; fails after the given seconds.</summary>
    Public Sub WaitFor(done As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until done()
            If Now > until Then Throw New TimeoutException("Timed out waiting")
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Calls a member of the program that its form keeps private.</summary>
    Public Function CallPrivate(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Starts the program's main window as the program does, answering its start-up questions
    ''' with answers.
    ''' </summary>
    Public Function StartItems(answers As Answerer) As frmItems
        glbProgramDataFolder = StorageRoot
        ' What a new process of the program starts with.
        blnSaveItems = False
        blnNewBudget = True
        Dim f As New frmItems
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Runs a scenario of Program in a child process, for jobs that end the program, and returns
    ''' what it printed.
    ''' </summary>
    Public Function RunChild(scenario As String, ByRef exitCode As Integer) As String
        Dim psi As New ProcessStartInfo("mono", """" & Assembly.GetExecutingAssembly.Location & """ " & scenario)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            Dim strOut As String = p.StandardOutput.ReadToEnd
            If Not p.WaitForExit(60000) Then p.Kill()
            exitCode = p.ExitCode
            Return strOut
        End Using
    End Function
End Module
