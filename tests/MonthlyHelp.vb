Imports System.Reflection
Imports System.Runtime.ExceptionServices

''' <summary>
''' Budgets written for the tests of the monthly summary and the detail report, and the steps that
''' open those windows from the main window and read what they print.
''' </summary>
Public Module MonthlyHelp

    ''' <summary>
    ''' Writes a budget "Budget for name" with an opening balance of 1000 and the given lines, and
    ''' the transactions if any, into a new folder; returns the .cfg path, written with "/".
    ''' </summary>
    Public Function MakeBudget(name As String, lines() As String, Optional trx() As String = Nothing) As String
        Dim strDir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath, "sbm" & Guid.NewGuid.ToString("N"))).FullName
        Dim strPlain As String = Path.Combine(strDir, "plain")
        File.WriteAllText(strPlain, "Budget for " & name & ";1000;Pword=;00099" & vbCrLf & String.Join(vbCrLf, lines) & vbCrLf)
        Encrypt(strPlain, strDir & "/Home.cfg")
        If trx IsNot Nothing Then
            File.WriteAllText(strPlain, String.Join(vbCrLf, trx) & vbCrLf)
            Encrypt(strPlain, strDir & "/Home.trx")
        End If
        File.Delete(strPlain)
        Return strDir & "/Home.cfg"
    End Function

    ''' <summary>
    ''' A name no other run prints, to find this test's printed page by (digits, which the PDF's
    ''' text does not turn into ligatures).
    ''' </summary>
    Public Function UniqueName() As String
        Return "T" & (Guid.NewGuid.GetHashCode And Integer.MaxValue).ToString
    End Function

    ''' <summary>
    ''' Opens the budget in the main window as its most recent file, shows the monthly summary
    ''' (with the year starting at month calendar, and after before runs), runs work in it and
    ''' closes it; a failure in work is thrown here.
    ''' </summary>
    Public Sub InSummary(budget As String, a As Answerer, work As Action(Of frmMonthly), Optional calendar As String = Nothing, Optional before As Action = Nothing)
        SaveSetting("SB", "File", "LastFile", budget.Replace("/", "\"))
        a.Reply("open an existing budget", "Yes").Reply("Most recent file saved", "Yes")
        Dim f As frmItems = StartItems(a)
        DeleteSetting("SB", "File", "LastFile")
        Dim strCalendar As String = glbCalendarType
        Try
            If calendar IsNot Nothing Then glbCalendarType = calendar
            If before IsNot Nothing Then before()
            ShowSummary(f, a, work)
        Finally
            glbCalendarType = strCalendar
            f.Close()
        End Try
    End Sub

    ''' <summary>The dialogs worked by Within, to be disposed when the summary has closed.</summary>
    Private ReadOnly Shown As New List(Of Form)

    ''' <summary>A failure in work done inside a window, thrown when the window has closed.</summary>
    Private Failure As Exception

    ''' <summary>Clicks "Show Monthly Information" and runs work in the summary, then closes it.</summary>
    Public Sub ShowSummary(f As frmItems, a As Answerer, work As Action(Of frmMonthly))
        Failure = Nothing
        Within(a, work)
        f.btnShow.PerformClick()
        ' The program leaves its dialogs to the finalizer, where Mono fails on a form that has an
        ' owner and ends the run; so they are disposed here.
        For Each w As Form In Shown
            w.Dispose()
        Next
        Shown.Clear()
        If Failure IsNot Nothing Then ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    ''' <summary>
    ''' Runs work in the next modal window of type T once it has loaded and no window is open over
    ''' it, so that work may open further windows; the window is closed after it.
    ''' </summary>
    Public Sub Within(Of T As Form)(a As Answerer, work As Action(Of T))
        a.OnForm(Of T)(Sub(w)
                           Shown.Insert(0, w)
                           Dim tmr As New Timer With {.Interval = 100}
                           AddHandler tmr.Tick, Sub()
                                                    If Application.OpenForms.Cast(Of Form).Last(Function(x) x.Visible) IsNot w Then Return
                                                    tmr.Dispose()
                                                    Try
                                                        work(w)
                                                    Catch ex As Exception
                                                        If Failure Is Nothing Then Failure = ex
                                                    Finally
                                                        If w.Visible Then w.Close()
                                                    End Try
                                                End Sub
                           tmr.Start()
                       End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next print preview by clicking its Print button, answering the printer dialog
    ''' with OK, and closing it.
    ''' </summary>
    Public Sub PrintFromPreview(a As Answerer)
        Within(Of PrintPreviewDialog)(a, Sub(p)
                                             a.OnForm(Of Form)(Sub(d)
                                                                   Shown.Insert(0, d)
                                                                   d.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                                                               End Sub)
                                             Dim tb As ToolBar = p.Controls.OfType(Of ToolBar).First
                                             Dim btn As ToolBarButton = tb.Buttons.Cast(Of ToolBarButton).First(Function(b) b.ToolTipText = "Print")
                                             CallPrivate(tb, "OnButtonClick", New ToolBarButtonClickEventArgs(btn))
                                         End Sub)
    End Sub

    ''' <summary>The text of the page printed (to the PDF printer) that holds marker.</summary>
    Public Function PrintedText(marker As String) As String
        Return PrintedTexts(marker, 1)(0)
    End Function

    ''' <summary>
    ''' The texts of the printed documents that hold marker, at least count of them, read once the
    ''' printer's queue is empty.
    ''' </summary>
    Public Function PrintedTexts(marker As String, count As Integer) As List(Of String)
        Dim texts As New List(Of String)
        WaitFor(Function()
                    If Run("lpstat", "-o") <> "" Then Return False
                    texts = PrintedPdfs().Select(Function(p) Run("pdftotext", "-layout """ & p & """ -")).Where(Function(t) t.Contains(marker)).ToList
                    Return texts.Count >= count
                End Function, 60)
        Return texts
    End Function

    ''' <summary>The PDFs printed so far.</summary>
    Public Function PrintedPdfs() As HashSet(Of String)
        Return New HashSet(Of String)(If(Directory.Exists("/root/PDF"), Directory.GetFiles("/root/PDF", "*.pdf"), {}))
    End Function

    ''' <summary>
    ''' The picture of a window of the given size printed since the PDFs before (Print Screen),
    ''' with the size of its page.
    ''' </summary>
    Public Function PrintedWindow(before As HashSet(Of String), size As Size, ByRef page As String) As Bitmap
        Dim bmp As Bitmap = Nothing, strPdf As String = Nothing
        WaitFor(Function()
                    For Each strPdf In PrintedPdfs().Except(before)
                        bmp = PdfImage(strPdf)
                        If bmp IsNot Nothing AndAlso bmp.Size = size Then Return True
                    Next
                    Return False
                End Function, 60)
        page = Text.RegularExpressions.Regex.Match(Run("pdfinfo", """" & strPdf & """"), "Page size: +(\d+ x \d+)").Groups(1).Value
        Return bmp
    End Function

    ''' <summary>The first picture on a printed page, or Nothing.</summary>
    Public Function PdfImage(pdf As String) As Bitmap
        Dim strRoot As String = Path.Combine(Path.GetTempPath, UniqueName())
        Run("pdfimages", "-png """ & pdf & """ " & strRoot)
        If Not File.Exists(strRoot & "-000.png") Then Return Nothing
        Using bmp As New Bitmap(strRoot & "-000.png")
            Return New Bitmap(bmp)
        End Using
    End Function

    ''' <summary>Runs a program and returns what it wrote.</summary>
    Public Function Run(program As String, args As String) As String
        Dim psi As New ProcessStartInfo(program, args)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Using p As Process = Process.Start(psi)
            Dim strOut As String = p.StandardOutput.ReadToEnd
            p.WaitForExit()
            Return strOut
        End Using
    End Function

    ''' <summary>The value of a private field of the program.</summary>
    Public Function FieldOf(target As Object, name As String) As Object
        Return target.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    ''' <summary>Clicks a cell of the summary's grid (row -1 is the column header).</summary>
    Public Sub ClickCell(m As frmMonthly, col As Integer, row As Integer, button As MouseButtons)
        Dim rc As Rectangle = m.dgv1.GetCellDisplayRectangle(col, row, False)
        Dim e As New MouseEventArgs(button, 1, rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2, 0)
        CallPrivate(m.dgv1, "OnMouseDown", e)
        CallPrivate(m.dgv1, "OnMouseUp", e)
        CallPrivate(m.dgv1, "OnMouseClick", e)
    End Sub
End Module
