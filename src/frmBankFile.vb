''' <summary>
''' Shows a modal dialog that loads a bank CSV file into a grid, lets the user choose which of the
''' first five columns hold the date, value and description, and hands the result back to the caller
''' as one comma-joined string. The Load handler fills in a default result, btnSelect_Click fills
''' the grid, and btnAccept_Click checks the column choices against the grid before writing the
''' chosen result and closing. The overloaded ShowDialog returns whatever ReturnParameter holds once
''' the form closes, so the result depends on which path closed it. The chosen date format is also
''' kept in the shared glbDateCSVFormat.
''' </summary>
Public Class frmBankFile
    Private passMonth As String = ""
    Private intMaxColumns As Integer = 0
    ''' <summary>
    ''' Holds the string that ShowDialog returns. It is set on Load, on a successful Accept and on
    ''' Exit, and whichever of these ran last wins.
    ''' </summary>
    Dim ReturnParameter As String

    Dim strFileName As String = "", strDateCol As String = "", strValueCol As String = "", strDescCol As String = ""
    Sub New(_PassMonth As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        passMonth = _PassMonth

    End Sub

    ''' <summary>
    ''' Blocks until the form closes and then returns ReturnParameter in place of a DialogResult. If
    ''' the window is closed any other way, the caller gets the default set on Load.
    ''' </summary>
    Overloads Function ShowDialog() As String
        MyBase.ShowDialog()
        Return ReturnParameter
    End Function


    Private Sub frmBankFile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ScreenChange(Me)
        Me.txtFor.Text = strCustomer
        Me.txtMonth.Text = passMonth
        ' This default has an empty file name, columns 1, 2 and 3, and the format ddMMyyyy.
        ReturnParameter = ",1,2,3," & "ddMMyyyy"
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Dim line As String = ""
        Dim recData() As String
        Dim i As Integer = 0
        Dim a As Integer = 0
        Dim OFD1 As New OpenFileDialog()
        OFD1.FileName = ""
        Dim arRecord(5) As String

        ' Sets the valid column range for Accept to 1 to 5, which matches the five grid columns
        ' filled below.
        intMaxColumns = 5
        If glbDefaultFolder <> "" Then OFD1.InitialDirectory = glbDefaultFolder
        OFD1.Filter = "*.csv|*.csv"
        ' Clears the grid before the file dialog opens, so cancelling the dialog leaves the grid
        ' empty.
        Me.dgvBank.Rows.Clear()
        Try
            If OFD1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                If System.IO.File.Exists(OFD1.FileName) Then
                    Dim Loadfile As New System.IO.StreamReader(OFD1.FileName)
                    Me.txtbankfile.Text = OFD1.FileName
                    i = 0
                    line = Loadfile.ReadLine
                    ' In VB an empty string equals Nothing, so the first blank line ends the load
                    ' just as end of file does.
                    Do Until line = Nothing
                        For a = 0 To 5
                            arRecord(a) = ""
                        Next

                        ' Removes every strquote from the line before splitting. Quoted fields are
                        ' not kept whole, so a comma inside a quoted field still splits it.
                        line = line.Replace(strquote, "")

                        recData = Split(line, ",")
                        ' A short line only shows a message and is skipped. Loading goes on with
                        ' the next line, so a file with many short lines shows one box for each.
                        If recData.Length < 3 Then
                            MsgBox("File nominated does not have the minimum of 3 columns. ie Date Value and description")
                        Else

                            ' Copies at most six fields and leaves missing ones as empty strings.
                            ' For example, a line with 4 fields fills slots 0 to 3, and slots 4
                            ' and 5 stay "".
                            For a = 0 To Math.Min(recData.Length - 1, 5)
                                If recData(a) <> Nothing Then
                                    arRecord(a) = recData(a)
                                End If

                            Next

                            dgvBank.Rows.Add(arRecord(0), arRecord(1), arRecord(2), arRecord(3), arRecord(4))
                        End If
                        line = Loadfile.ReadLine
                        i += 1
                    Loop
                    Loadfile.Close()
                    Loadfile = Nothing
                End If
            End If
        Catch ex As Exception
            MsgBox("Bank file cannot be read. Error = " & ex.Message)
        End Try
    End Sub
    Private Sub SelectColumns()

    End Sub

    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        Dim strError As String = ""
        Dim dteParsed As DateTime
        Dim resultdate() As String
        Dim count As Integer = 0
        Dim a As Integer = 0
        Dim intDatecountMMDD As Integer = 0
        Dim intDatecountDDMM As Integer = 0

        ' With more than two grid rows, row index 1 becomes the row used for the single-row checks
        ' below, and a row 0 without a date is allowed. With fewer rows, row 0 is used.
        If dgvBank.Rows.Count > 2 Then
            count = 1   'If the 2nd row is empty - dont analyse.
        End If

        'Check that 3 columns have values
        If Trim(txtDateCol.Text) = "" Or Trim(txtValueCol.Text) = "" Or Trim(txtDescCol.Text) = "" Then
            strError = strError & "Date, Value and Description column numbers must be entered" & vbNewLine
        End If
        If Len(strError) = 0 Then
            ' OrElse skips the range test when the text is not numeric, so the text is only
            ' compared with 1 and intMaxColumns once it is known to convert.
            If Not IsNumeric(txtDateCol.Text) OrElse ((txtDateCol.Text < 1) Or txtDateCol.Text > intMaxColumns) Then
                strError = strError & "Column for date not a valid number" & vbNewLine
            End If
            If Not IsNumeric(txtValueCol.Text) OrElse ((txtValueCol.Text < 1) Or txtValueCol.Text > intMaxColumns) Then
                strError = strError & "Column for value not a valid number" & vbNewLine
            End If
            If Not IsNumeric(txtDescCol.Text) OrElse ((txtDescCol.Text < 1) Or (txtDescCol.Text > intMaxColumns)) Then
                strError = strError & "Column for description not a valid number" & vbNewLine
            End If
        End If

        If Len(strError) = 0 Then
            If txtDateCol.Text = txtValueCol.Text Or txtDateCol.Text = txtDescCol.Text Or txtValueCol.Text = txtDescCol.Text Then
                strError = strError & "Column numbers for Date, Value and Description must be unique" & vbNewLine
            End If
        End If

        If Len(strError) = 0 Then
            intDatecountMMDD = 0
            intDatecountDDMM = 0
            ' Counts which date order each row fits. For "15/03/2020" the parts are 15 and 03,
            ' which is within 31 and 12, so it counts as DDMM. For "03/15/2020" the second part is
            ' 15, which is over 12, so it counts as MMDD.
            For a = 0 To dgvBank.RowCount - 1
                'Test for d/m date and m/d date
                If Not IsNothing(dgvBank(CInt(txtDateCol.Text - 1), a).Value) Then
                    resultdate = Split(dgvBank(CInt(txtDateCol.Text) - 1, a).Value, "/")
                    ' A header in row 0, which has no date, is passed over as in the single-row
                    ' checks below.
                    If resultdate.Length <> 3 And Not (a = 0 And count = 1) Then
                        strError = strError & "Date in selected file is not in correct format. Must have 2 '/' characters"
                        Exit For
                    ElseIf resultdate.Length = 3 Then
                        If resultdate(0) <= 31 And resultdate(1) <= 12 Then
                            intDatecountDDMM = intDatecountDDMM + 1
                        Else
                            intDatecountMMDD = intDatecountMMDD + 1
                        End If
                    End If
                End If
            Next

            ' A single row that fits only MMDD is enough to choose MM/dd/yyyy. Otherwise
            ' dd/MM/yyyy is chosen, even when every date would fit either order.
            If intDatecountMMDD = 0 Then
                glbDateCSVFormat = "dd/MM/yyyy"
            Else
                glbDateCSVFormat = "MM/dd/yyyy"
            End If

            If IsNumeric(Trim(txtDateCol.Text)) Then
                ' Only the one row at index count is parsed. It uses the chosen format with the
                ' invariant culture and no style flags, so single-digit days or months without a
                ' leading zero do not match.
                If Not Date.TryParseExact(dgvBank(CInt(txtDateCol.Text) - 1, count).Value, glbDateCSVFormat, _
                       System.Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, _
                        dteParsed) Then
                    strError = strError & "Column for date contains an invalid date" & vbNewLine
                End If
            Else
                strError = strError & "Date column nominated is not numeric" & vbNewLine
            End If

            ' Only the same single row is tested for a numeric value. Other rows are not checked
            ' here.
            If Not IsNumeric(dgvBank(CInt(txtValueCol.Text) - 1, count).Value) Then
                strError = strError & "Value column nominated is not numeric" & vbNewLine
            End If
        End If

        ' All checks add to one message, so the user sees every fault found before being asked to
        ' try again.
        If Len(strError) > 0 Then
            MsgBox(strError & "File format incorrect. Try another file or exit without loading.")
            Exit Sub

        End If
        strFileName = txtbankfile.Text
        strDateCol = txtDateCol.Text
        strValueCol = txtValueCol.Text
        strDescCol = txtDescCol.Text
        ' The result is file name, date column, value column, description column and date format,
        ' with column numbers starting at 1.
        ReturnParameter = strFileName & "," & strDateCol & "," & strValueCol & "," & strDescCol & "," & glbDateCSVFormat

        Me.Close()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        Dim strDocumentFirstpart As String
        strDocumentFirstpart = My.Application.Info.DirectoryPath
        Try
            Help.ShowHelp(frmHelp, strDocumentFirstpart & "\SimpleBudget.chm")

        Catch
            MsgBox("Help files could not be opened")
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Dim strSymbol As String
        strSymbol = Chr(169)
        MsgBox("Written by Alex Example at Example Software" & strSymbol & " 2017")
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        'Return the string in the format required back to the main form.
        'File name, date, value, description
        ReturnParameter = "," & strDateCol & "," & strValueCol & "," & strDescCol & ","
        Me.Close()
    End Sub
End Class
