' Runs the monthly figures screen: it fills or blanks 25 figure boxes, exports the grid dgv1 to a
' CSV file and prints it through a print preview. ClearTotals puts "0" into empty boxes, and
' SpaceTotals turns a plain "0" back into a blank unless blnShowZeroes is set. Export maps each
' grid display position from 1 to 12 to a column Index, so the file follows the column order the
' user has arranged. Printing runs from btnPrint_Click to PrintReport, and then to
' StartFullPagePrint on every BeginPrint, which sets the page layout in shared fields for the
' attached FullPagePrint handler.
Partial Public Class frmMonthly
    Inherits System.Windows.Forms.Form
    'SimpleBudget version 1.0.0.0


    Private Sub ClearTotals()
        ' Covers the start balance, the twelve P boxes and the twelve T boxes. A box is set to "0"
        ' only when it has no text at all, so a box holding spaces or other text keeps it.
        If Len(Me.txtStartBalance.Text) = 0 Then Me.txtStartBalance.Text = "0"
        If Len(Me.txtPMth1.Text) = 0 Then Me.txtPMth1.Text = "0"
        If Len(Me.txtPMth2.Text) = 0 Then Me.txtPMth2.Text = "0"
        If Len(Me.txtPMth3.Text) = 0 Then Me.txtPMth3.Text = "0"
        If Len(Me.txtPMth4.Text) = 0 Then Me.txtPMth4.Text = "0"
        If Len(Me.txtPMth5.Text) = 0 Then Me.txtPMth5.Text = "0"
        If Len(Me.txtPMth6.Text) = 0 Then Me.txtPMth6.Text = "0"
        If Len(Me.txtPMth7.Text) = 0 Then Me.txtPMth7.Text = "0"
        If Len(Me.txtPMth8.Text) = 0 Then Me.txtPMth8.Text = "0"
        If Len(Me.txtPMth9.Text) = 0 Then Me.txtPMth9.Text = "0"
        If Len(Me.txtPMth10.Text) = 0 Then Me.txtPMth10.Text = "0"
        If Len(Me.txtPMth11.Text) = 0 Then Me.txtPMth11.Text = "0"
        If Len(Me.txtPMth12.Text) = 0 Then Me.txtPMth12.Text = "0"
        If Len(Me.txtTMth1.Text) = 0 Then Me.txtTMth1.Text = "0"
        If Len(Me.txtTMth2.Text) = 0 Then Me.txtTMth2.Text = "0"
        If Len(Me.txtTMth3.Text) = 0 Then Me.txtTMth3.Text = "0"
        If Len(Me.txtTMth4.Text) = 0 Then Me.txtTMth4.Text = "0"
        If Len(Me.txtTMth5.Text) = 0 Then Me.txtTMth5.Text = "0"
        If Len(Me.txtTMth6.Text) = 0 Then Me.txtTMth6.Text = "0"
        If Len(Me.txtTMth7.Text) = 0 Then Me.txtTMth7.Text = "0"
        If Len(Me.txtTMth8.Text) = 0 Then Me.txtTMth8.Text = "0"
        If Len(Me.txtTMth9.Text) = 0 Then Me.txtTMth9.Text = "0"
        If Len(Me.txtTMth10.Text) = 0 Then Me.txtTMth10.Text = "0"
        If Len(Me.txtTMth11.Text) = 0 Then Me.txtTMth11.Text = "0"
        If Len(Me.txtTMth12.Text) = 0 Then Me.txtTMth12.Text = "0"
    End Sub

    ''' <summary>
    ''' Undoes ClearTotals for display on the same 25 boxes. Only text exactly equal to "0" is
    ''' blanked, so "0.00" or " 0" stays as it is, and with blnShowZeroes True nothing changes.
    ''' </summary>
    Private Sub SpaceTotals()
        If Not blnShowZeroes Then
            If Me.txtStartBalance.Text = "0" Then Me.txtStartBalance.Text = ""
            If Me.txtPMth1.Text = "0" Then Me.txtPMth1.Text = ""
            If Me.txtPMth2.Text = "0" Then Me.txtPMth2.Text = ""
            If Me.txtPMth3.Text = "0" Then Me.txtPMth3.Text = ""
            If Me.txtPMth4.Text = "0" Then Me.txtPMth4.Text = ""
            If Me.txtPMth5.Text = "0" Then Me.txtPMth5.Text = ""
            If Me.txtPMth6.Text = "0" Then Me.txtPMth6.Text = ""
            If Me.txtPMth7.Text = "0" Then Me.txtPMth7.Text = ""
            If Me.txtPMth8.Text = "0" Then Me.txtPMth8.Text = ""
            If Me.txtPMth9.Text = "0" Then Me.txtPMth9.Text = ""
            If Me.txtPMth10.Text = "0" Then Me.txtPMth10.Text = ""
            If Me.txtPMth11.Text = "0" Then Me.txtPMth11.Text = ""
            If Me.txtPMth12.Text = "0" Then Me.txtPMth12.Text = ""
            If Me.txtTMth1.Text = "0" Then Me.txtTMth1.Text = ""
            If Me.txtTMth2.Text = "0" Then Me.txtTMth2.Text = ""
            If Me.txtTMth3.Text = "0" Then Me.txtTMth3.Text = ""
            If Me.txtTMth4.Text = "0" Then Me.txtTMth4.Text = ""
            If Me.txtTMth5.Text = "0" Then Me.txtTMth5.Text = ""
            If Me.txtTMth6.Text = "0" Then Me.txtTMth6.Text = ""
            If Me.txtTMth7.Text = "0" Then Me.txtTMth7.Text = ""
            If Me.txtTMth8.Text = "0" Then Me.txtTMth8.Text = ""
            If Me.txtTMth9.Text = "0" Then Me.txtTMth9.Text = ""
            If Me.txtTMth10.Text = "0" Then Me.txtTMth10.Text = ""
            If Me.txtTMth11.Text = "0" Then Me.txtTMth11.Text = ""
            If Me.txtTMth12.Text = "0" Then Me.txtTMth12.Text = ""
        End If
    End Sub


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If blnChangedFigures Then
            ' Because the flag is cleared before the message, the warning is not repeated if Exit
            ' is pressed again before more figures change.
            blnChangedFigures = False 'so message only gets shown once
            MsgBox("Figures changed on this screen will not be reflected " &
            "in the Budget." & vbCrLf & "'Actual' detail changes made by clicking " &
            "on the 'Enter Details' button will be updated.")
        End If
        Me.Close()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Try
            Dim intRow As Integer = 0
            Dim intCol As Integer = 0

            ' array(i) will hold the column Index of the grid column shown at display position
            ' i+1. Only elements 0 to 11 are used.
            Dim array(12) As Integer
            Dim strPrintCard As String = ""

            Dim intColLocation As Integer = 0
            Dim intDGVcolumn As Integer = 0
            Dim intDisplayColumn As Integer = 0

            Dim strDataHeading(12) As String
            sfd1.InitialDirectory = ""

            sfd1.Filter = "All.csv|*.csv"
            If sfd1.ShowDialog() = DialogResult.OK Then
                ' False overwrites an existing file instead of appending. The Using block closes
                ' the file before the open prompt below.
                Using objWriter As New System.IO.StreamWriter(Me.sfd1.FileName, False)
                    intDisplayColumn = 0
                    ' For each display position from 1 to 12, the columns are scanned from Index 0
                    ' until one with that DisplayIndex is found. For example, if the column with
                    ' Index 5 has been dragged to position 1, the scan stops there and array(0) =
                    ' 5. Position 0 is never looked up. If no column has a given position,
                    ' Columns() throws and the Catch reports it.
                    For intCol = 1 To 12
                        intColLocation = 0
                        intDGVcolumn = 0
                        While intColLocation <> intCol
                            intColLocation = Me.dgv1.Columns(intDGVcolumn).DisplayIndex
                            intDisplayColumn = Me.dgv1.Columns(intDGVcolumn).Index
                            array(intCol - 1) = intDisplayColumn
                            intDGVcolumn += 1
                        End While
                        strDataHeading(intCol - 1) = Me.dgv1.Columns(intDisplayColumn).HeaderText
                    Next
                    ' The header line is a fixed "Description" followed by the twelve headings in
                    ' display order. The headings are written unquoted.
                    strPrintCard = "Description,"
                    strPrintCard &= strDataHeading(0) & ","
                    strPrintCard &= strDataHeading(1) & ","
                    strPrintCard &= strDataHeading(2) & ","
                    strPrintCard &= strDataHeading(3) & ","
                    strPrintCard &= strDataHeading(4) & ","
                    strPrintCard &= strDataHeading(5) & ","
                    strPrintCard &= strDataHeading(6) & ","
                    strPrintCard &= strDataHeading(7) & ","
                    strPrintCard &= strDataHeading(8) & ","
                    strPrintCard &= strDataHeading(9) & ","
                    strPrintCard &= strDataHeading(10) & ","
                    strPrintCard &= strDataHeading(11)
                    strPrintCard &= vbCrLf
                    objWriter.Write(strPrintCard)
                    For intRow = 0 To Me.dgv1.Rows.Count - 1
                        ' Column 0 by Index is always written first as the description, whatever its
                        ' display position, in quotes with its own quotes doubled. A value of Nothing
                        ' gives an empty field.
                        strPrintCard = strquote & Replace(Me.dgv1.Item(0, intRow).Value, strquote, strquote & strquote) & strquote & ","
                        intCol = 0
                        ' Each figure is read from the column mapped for its display position, and
                        ' every comma is removed. A value such as 1,234.50 is therefore written as
                        ' 1234.50 and stays one CSV field.
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "") & ","
                        intCol += 1
                        ' The twelfth figure gets no trailing comma, and each line ends with CR
                        ' LF.
                        strPrintCard &= Replace(Me.dgv1.Item(array(intCol), intRow).Value, ",", "")
                        strPrintCard &= vbCrLf
                        objWriter.Write(strPrintCard)
                    Next

                End Using
                If MsgBox("Do you want to open the file just created", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim pi As New System.Diagnostics.ProcessStartInfo
                    pi.FileName = sfd1.FileName
                    pi.UseShellExecute = True
                    ' Mono cannot hand a document to the shell, so there xdg-open is asked to open it.
                    If Environment.OSVersion.Platform = PlatformID.Unix Then pi.Arguments = """" & pi.FileName & """" : pi.FileName = "xdg-open"

                    System.Diagnostics.Process.Start(pi)
                End If

            End If
        Catch ex As Exception
            ' Any failure from the dialog, the writing or the viewer launch lands here. A partly
            ' written file is left on disk.
            MsgBox("Output error. Error = " & ex.Message)
        End Try
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim intMonth As Integer = 0
        If Me.dgv1.Rows.Count = 0 Then
            MsgBox("Nothing to print")
        Else
            intNoOfLines = 0
            ' Zeroes the twelve month subtotals and the line count before the report starts.
            For intMonth = 0 To 11
                dblSubTotals(intMonth) = 0
            Next
            PrintReport()
        End If
    End Sub

    ''' <summary>
    ''' Each call builds a new PrintDocument, so the two handlers are attached to a fresh object and
    ''' never doubled on an earlier one. Showing the preview fires BeginPrint for the preview
    ''' render, and printing from the preview fires it again.
    ''' </summary>
    Private Sub PrintReport()
        intPageNo = 0
        blnCancelReport = False
        ' False makes the first BeginPrint, the preview render, skip the printer dialog.
        ' StartFullPagePrint then sets it True, so a later print from the preview asks for a
        ' printer.
        blnPrinterSelection = False

        prn = New System.Drawing.Printing.PrintDocument()
        prn.DefaultPageSettings.Landscape = True
        Try
            PrintPreviewDialog1.Document = prn
            AddHandler prn.BeginPrint, AddressOf StartFullPagePrint
            AddHandler prn.PrintPage, AddressOf FullPagePrint
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Reset again once the preview closes, so the next run starts from page zero.
        intPageNo = 0
    End Sub
    Private Sub StartFullPagePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        PrintPreviewDialog1.PrintPreviewControl.Zoom = 1.0R
        PrintPreviewDialog1.WindowState = FormWindowState.Maximized
        blnCancelReport = False
        If blnPrinterSelection Then
            If Me.PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' sender is the PrintDocument being printed. The printer and number of copies
                ' chosen in the dialog are copied onto it through late binding.
                sender.PrinterSettings.PrinterName = Me.PrintDialog1.PrinterSettings.PrinterName
                sender.PrinterSettings.copies = Me.PrintDialog1.PrinterSettings.Copies
            Else
                ' Pressing Cancel in the printer dialog marks the run as cancelled and skips the
                ' layout setup below.
                blnCancelReport = True
            End If
        Else
            blnPrinterSelection = True
        End If

        If Not blnCancelReport Then
            With prn.DefaultPageSettings
                ' Margins are in hundredths of an inch and are only lowered, never raised: left to
                ' at most 20, top and bottom to at most 50. The right margin is left as it is.
                If .Margins.Left > 20 Then .Margins.Left = 20
                If .Margins.Top > 50 Then .Margins.Top = 50
                If .Margins.Bottom > 50 Then .Margins.Bottom = 50
                ' PaperSize gives portrait dimensions, so in landscape its Width is the printable
                ' height and its Height is the width. For Letter paper (850 by 1100) with the
                ' default margins of 100, the height is 850-50-50 = 750 and the width is
                ' 1100-20-100 = 980.
                PrintAreaHeight = .PaperSize.Width - .Margins.Top - _
                    .Margins.Bottom
                PrintAreaWidth = .PaperSize.Height - .Margins.Left - _
                    .Margins.Right
                marginLeft = .Margins.Left
                marginTop = .Margins.Top

            End With
            XCor = marginLeft
            YCor = marginTop
            ' With a top margin of 50 and a height of 750, the bottom of the page is at 800.
            intBottomOfPage = marginTop + PrintAreaHeight
            intLeftMargin = marginLeft
            intRightMargin = PrintAreaWidth
            intStartMargin = intLeftMargin
            blnFirstOnPage = True
            intPrintRow = 0
            intNoOfLines = 0
            ' ReDim without Preserve creates a new zeroed array of 14 elements, so subtotals
            ' restart on every run, whether preview or print.
            ReDim dblSubTotals(13)
        Else
            intPageNo = 0
        End If
    End Sub


End Class
