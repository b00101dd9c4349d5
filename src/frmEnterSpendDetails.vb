' Records actual spend and income for one month and week against budget items. On load it decrypts
' the budget file into a temporary copy and fills dgv1 with heading and item rows. It fills dgv2
' with this month's transactions from the dgvTrans grid, while dgv3 holds lines read from a bank
' CSV chosen through frmBankFile. Clicking an item in dgv1, and optionally a bank line in dgv3 or
' a transaction in dgv2, fills the entry boxes; OK then adds, replaces or moves transactions,
' steered by the shared flags and saved row indexes. Saving writes other months from dgvTrans and
' this month from dgv2 to a temporary file, encrypts it over the transactions file and calls
' LoadDGVTrans.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.IO
Imports System


Public Class frmEnterSpendDetails
    Dim passWeek As String = ""
    Dim passMonth As String = ""
    Dim passItem As String = ""
    ''' <summary>
    ''' Two-digit month index counted from zero (e.g. "02" for the third month name), or two spaces
    ''' when the month is missing or not found; it matches column 0 of dgvTrans and the month field
    ''' of saved lines.
    ''' </summary>
    Dim strPassMonthNo As String = ""
    ''' <summary>
    ''' Last heading seen by AddNewRow, so each following item row can carry its heading in column
    ''' 0.
    ''' </summary>
    Dim strHeading As String = ""
    ''' <summary>
    ''' True while dgv2 holds changes not yet written; SaveOptionIfChange asks about saving only
    ''' when it is set.
    ''' </summary>
    Dim blnChange As Boolean = False
    ''' <summary>
    ''' Index in dgv2 of the transaction picked by dgv2_CellClick, used by btnOK_Click to replace it
    ''' and by btnRemove_Click to delete it.
    ''' </summary>
    Dim intSaveDGV2Row As Integer = 0
    ''' <summary>
    ''' Index in dgv3 of the bank line picked in single mode, removed by btnOK_Click once it has
    ''' been entered as a transaction.
    ''' </summary>
    Dim intSaveDGV3Row As Integer = 0
    ''' <summary>
    ''' True while the entry boxes hold a dgv2 transaction being edited, so OK replaces that row in
    ''' place instead of adding one.
    ''' </summary>
    Dim blnChangeRow As Boolean = False
    ''' <summary>
    ''' True while the entry boxes came from a dgv3 bank line, so OK also removes that line and it
    ''' cannot be entered twice.
    ''' </summary>
    Dim blnChangeDGV3Row As Boolean = False

    Public Sub New(_PassMonth As String, _PassWeek As String, Optional _passItem As String = "")

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim intMonth As Integer = 0

        ' For a String, comparing with Nothing is also true for "", so an empty month is treated
        ' like a missing one.
        If _PassMonth = Nothing Then
            passMonth = ""
            strPassMonthNo = "  "
        Else
            passMonth = _PassMonth
            ' Month names are matched case-insensitively, e.g. "march" against a third entry of
            ' "March" gives "02"; each miss sets two spaces until a match exits the loop.
            For intMonth = 0 To 11
                If LCase(passMonth) = LCase(glbMonthNamesG(intMonth)) Then
                    strPassMonthNo = Format(intMonth, "00")
                    Exit For
                End If
                strPassMonthNo = "  "
            Next
        End If

        If _PassWeek = Nothing Then
            passWeek = ""
        Else
            passWeek = _PassWeek
        End If

        If IsNothing(_passItem) Then
            passItem = ""
        Else
            passItem = _passItem
        End If


    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub frmEnterSpendDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim intCount As Integer = 0
        Dim intZ As Integer = 0
        Dim strFileName As String = ""
        Dim strNewFile As String = ""
        Dim strPath As String = ""
        Dim strSplit() As String
        Dim intZ1 As Integer
        Dim TextFileReader As StreamReader

        ScreenChange(Me)


        txtFor.Text = strCustomer
        txtWeek.Text = passWeek
        txtMonth.Text = passMonth
        Return_Month_Names(CInt(glbCalendarType))

        intZ = 0
        intCount = 0
        intCount = CInt(glbCalendarType) - 1

        strFileName = ""
        If Len(strCurrentFileName) > 0 Then
            strFileName = strCurrentFileName
        End If
        ' A budget file must already exist on disk; otherwise the form closes before anything is
        ' loaded.
        If Len(strFileName) > 0 And File.Exists(strFileName) Then
        Else
            MsgBox("No budget file exists. Setup budget and save before entering actual spend and income information")
            Close()
            Exit Sub
        End If

        strPath = ""
        intZ1 = 0
        ' The folder is rebuilt from every part but the last, e.g. "C:\Budgets\Home.cfg" splits
        ' into three parts and gives "C:\Budgets\"; fewer than three parts means no usable folder.
        strSplit = Split(Replace(strFileName, "/", "\"), "\")
        If strSplit.Length < 3 Then
            MsgBox("Folder path cannot be determined. File cannot be read.")
            Exit Sub
        End If
        For intZ1 = 0 To strSplit.Length - 2
            strPath = strPath & strSplit(intZ1) & "\"
        Next
        ' The decrypted copy gets a name made of "v" and time digits in the same folder, and is
        ' deleted once read.
        strNewFile = strPath & "v" & Format(Now, "hhmmssfff")
        Decrypt(strFileName, strNewFile)


        TextFileReader = New StreamReader(strNewFile)
        Dim dataGridHeadingStyle As New DataGridViewCellStyle() With {.Font = New System.Drawing.Font("Verdana", 8, FontStyle.Bold)}
        dataGridHeadingStyle.BackColor = Color.Yellow
        dgv1.Columns(1).HeaderCell.Style = dataGridHeadingStyle
        ' In VB a String compared with Nothing is equal when it is empty, so reading stops at end
        ' of file and also at the first empty line.
        srLine = TextFileReader.ReadLine()

        While srLine <> Nothing
            If srLine <> Nothing Then
                ' The title line starting "Budget for" is skipped; every other line becomes a row
                ' in dgv1.
                If srLine.StartsWith("Budget for") Then
                Else
                    strArr = Split(srLine, ",")
                    ' Only lines of 1, 2, 3, 9 or 10 comma fields are accepted; any other count
                    ' deletes the decrypted copy and ends the whole application.
                    If Not (strArr.Length = 10 Or strArr.Length = 1 Or strArr.Length = 3 Or strArr.Length = 9 Or strArr.Length = 2) Then
                        MsgBox("Error in input file. Clear and start again")
                        TextFileReader.Close()
                        File.Delete(strNewFile)
                        End
                    End If
                    ' Lines of 2 and 9 fields have no unique number; an empty first field lines
                    ' them up with the 3 and 10 field layouts, as the budget screens read them. A
                    ' line of 1 field is a description alone, and gets an empty last field as well.
                    If strArr.Length = 2 Or strArr.Length = 9 Then strArr = Split("," & srLine, ",")
                    If strArr.Length = 1 Then strArr = Split("," & srLine & ",", ",")
                    ' AddNewRow reads the shared strArr just normalised above, not its parameter,
                    ' so the padding steps must run first.
                    AddNewRow(srLine)
                End If
                srLine = TextFileReader.ReadLine()

            End If
        End While
        TextFileReader.Close()
        TextFileReader = Nothing
        File.Delete(strNewFile)

        cboDate.Items.Clear()
        ' The week text is expected as "dd/MM to dd/MM"; e.g. "03/04 to 09/04" adds "03/04" and
        ' then "04/04" up to "09/04", taking the month from characters 4 and 5 of the start date.
        strArr = Split(passWeek, " to ")
        cboDate.Items.Add(strArr(0))
        intZ = CInt(Strings.Left(strArr(0), 2))
        For intCount = 0 To 32
            intZ += 1
            If intZ > CInt(Strings.Left(strArr(1), 2)) Then Exit For
            cboDate.Items.Add(Format(intZ, "00") & "/" & Mid(strArr(0), 4, 2))
        Next

        Load_DGV2()
        ' When opened for one item, every item row (column 0 starting "D") whose name equals it is
        ' highlighted.
        If passItem <> "" Then
            For intCount = 0 To dgv1.RowCount - 1
                If Strings.Left(CStr(dgv1(0, intCount).Value), 1) = "D" Then
                    If passItem = dgv1(1, intCount).Value Then
                        dgv1.Rows(intCount).DefaultCellStyle.BackColor = clrActualBackground
                    End If
                End If
            Next
        End If
        ' Clearing passItem here stops later Load_DGV2 calls, such as from btnClear_Click, from
        ' highlighting again.
        passItem = ""

    End Sub


    ''' <summary>
    ''' Copies this month's rows from dgvTrans into dgv2, joining heading and item into one
    ''' "heading/item" cell and showing the month name in place of its index.
    ''' </summary>
    Private Sub Load_DGV2()
        Dim intRecord As Integer = 0
        Dim strValue As String = ""
        Dim strHold() As String

        dgv2.Rows.Clear()
        ' RowCount - 2 skips the empty new-row line at the end of the grid.
        For intRecord = 0 To dgvTrans.RowCount - 2
            ' Values are right-aligned in 11 characters, e.g. 12.5 becomes "      12.50", and the
            ' padding is trimmed off again when saving.
            strValue = Format(CDbl(dgvTrans(6, intRecord).Value), "#.00").PadLeft(11)
            If LCase(Trim(dgvTrans(0, intRecord).Value)) = LCase(Trim(strPassMonthNo)) Then
                dgv2.Rows.Add(passMonth, dgvTrans(1, intRecord).Value, dgvTrans(2, intRecord).Value & "/" & dgvTrans(3, intRecord).Value, dgvTrans(4, intRecord).Value, dgvTrans(5, intRecord).Value, _
                              strValue, dgvTrans(7, intRecord).Value)
            End If
        Next
        If passItem <> "" Then
            For intRecord = 0 To dgv2.RowCount - 2
                ' Rows whose item part, after the slash, equals passItem are highlighted.
                strHold = Split(CStr(dgv2(2, intRecord).Value), "/")
                If strHold.Length = 2 Then
                    If passItem = strHold(1) Then
                        dgv2.Rows(intRecord).DefaultCellStyle.BackColor = clrActualBackground
                    End If
                End If
            Next
        End If
        ' Sorting on the "dd/MM" date text keeps days in order within the month; it also fires
        ' dgv2_Sorted, which clears the entry boxes.
        dgv2.Sort(dgv2.Columns(1), ListSortDirection.Ascending)


    End Sub

    ''' <summary>
    ''' Builds one four-cell dgv1 row from strArr: kind code, name, type code and unique number
    ''' taken from field 0.
    ''' </summary>
    Private Sub AddNewRow(passRecord As String)
        Dim aRow As New DataGridViewRow
        Dim aCell As DataGridViewCell


        ' A heading row gets kind "H", the heading font and colour, and an empty type; it also
        ' becomes strHeading for the item rows after it.
        If strArr(2) = "Heading" Then
            aCell = New DataGridViewTextBoxCell
            aCell.Value = "H"
            aRow.Cells.Add(aCell)
            aCell = New DataGridViewTextBoxCell
            aCell.Value = strArr(1)
            aCell.Style.Font = hdgFont
            strHeading = strArr(1)

            If Not IsDBNull(glbHeadingColor) Then
                If glbHeadingColor <> Nothing Then
                    Dim cl As Color = System.Drawing.Color.FromArgb(glbHeadingColor)
                    aCell.Style.BackColor = cl
                End If
            End If
            aRow.Cells.Add(aCell)
            aCell = New DataGridViewTextBoxCell
            aCell.Value = ""
            aRow.Cells.Add(aCell)
            aCell = New DataGridViewTextBoxCell
            aCell.Value = strArr(0)
            aRow.Cells.Add(aCell)

        Else
            aCell = New DataGridViewTextBoxCell
            ' Item rows get "D" plus their heading, e.g. "DHome" under heading "Home";
            ' dgv1_CellClick strips the first character to rebuild "Home/item".
            aCell.Value = "D" & strHeading
            aRow.Cells.Add(aCell)
            aCell = New DataGridViewTextBoxCell
            aCell.Value = strArr(1)
            aRow.Cells.Add(aCell)
            aCell = New DataGridViewTextBoxCell

            ' Any type other than "Income" is shown as spend ("S").
            If strArr(2) = "Income" Then
                aCell.Value = "I"
            Else
                aCell.Value = "S"
            End If
            aRow.Cells.Add(aCell)
            aCell = New DataGridViewTextBoxCell
            aCell.Value = strArr(0)
            aRow.Cells.Add(aCell)
        End If
        ' Income rows are coloured across the whole row, on top of any heading colour.
        If strArr(2) = "Income" Then
            If Not IsDBNull(glbIncomeColor) Then
                If glbIncomeColor <> Nothing Then
                    Dim cl As Color = System.Drawing.Color.FromArgb(glbIncomeColor)
                    aRow.DefaultCellStyle.BackColor = cl
                End If
            End If
        End If

        dgv1.Rows.Add(aRow)
    End Sub


    Private Sub dgv1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv1.CellContentClick

    End Sub


    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim strErrMess As String = ""
        Dim strValue As String = ""
        Dim strDesc As String = ""
        Dim dr As DataGridViewRow
        Dim strDate As String = ""
        ' All validation messages are collected and shown together; in multi mode the value boxes
        ' are not checked because each bank line brings its own value.
        If Len(Trim(txtBudgetItem.Text)) = 0 Then
            strErrMess = "No Budget item has been selected" & vbCrLf
        End If
        If Len(Trim(txtDescription.Text)) = 0 Then
            strErrMess = strErrMess & "No description has been entered" & vbCrLf
        End If
        If Len(Trim(txtValue.Text)) = 0 And (ckbMulti.Checked = False) Then
            strErrMess = strErrMess & "No value has been entered" & vbCrLf
        End If
        If Not IsNumeric(txtValue.Text) And (ckbMulti.Checked = False) Then strErrMess = strErrMess & "The value must be numeric" & vbCrLf

        ' Multi entry cannot edit a dgv2 row; unticking the box also runs ckbMulti_CheckedChanged,
        ' which empties the description box.
        If ckbMulti.Checked And blnChangeRow Then
            strErrMess = strErrMess & "Multi option cannot be used when selecting from Budget transaction grid"
            ckbMulti.Checked = False
        End If


        If Len(strErrMess) > 0 Then
            MsgBox(strErrMess)
            Exit Sub
        End If

        If ckbMulti.Checked Then
            ' Leaving the default multi description means each transaction takes its bank line's
            ' own description; answering Yes returns so a shared description can be typed.
            If txtDescription.Text = glbMultiDesc Then
                If MsgBox("Do you want to accept the default description from the Bank file for each selected item " + vbCrLf + _
                              " or use a generic description" + vbCrLf + _
                              "Select Yes to type in a generic description and then select OK again", vbYesNo) = vbYes Then
                    Exit Sub
                End If
            End If
            For Each dr In dgv3.SelectedRows
                If txtDescription.Text = glbMultiDesc Then
                    strDesc = CStr(dr.Cells(2).Value)
                Else
                    strDesc = txtDescription.Text
                End If
                ' The date is the first five characters of the bank line's displayed date, which
                ' fits dgv2's "dd/MM" dates only when the display format starts that way.
                strDate = Mid(CStr(dr.Cells(0).Value), 1, 5)

                Try
                    ' A bank value that cannot be converted is written as zero, after a message,
                    ' rather than stopping the whole batch.
                    strValue = Format(CDbl(Trim(CStr(dr.Cells(1).Value))), "########.00").PadLeft(11)
                Catch ex As Exception
                    MsgBox("Invalid value detected. Replaced with zero")
                    strValue = "0.00".PadLeft(11)

                End Try

                dgv2.Rows.Add(passMonth, strDate, txtBudgetItem.Text, strDesc, txtType.Text, strValue, _
                        txtUniqueNo.Text)
                ' Each entered bank line is removed from dgv3 so it cannot be entered a second
                ' time.
                dgv3.Rows.Remove(dr)
            Next
            dgv2.Sort(dgv2.Columns(1), ListSortDirection.Ascending)
            dgv3.ClearSelection()
            blnChange = True

        Else

            ' When editing, the old dgv2 row is removed and the new values are inserted at the
            ' same index, so the row keeps its place without a sort.
            If blnChangeRow Then
                dgv2.Rows.RemoveAt(intSaveDGV2Row)

            End If
            If blnChangeDGV3Row Then
                dgv3.Rows.RemoveAt(intSaveDGV3Row)
            End If

            blnChange = True

            ' The value has already passed the numeric check, so the conversion is only reached
            ' with a number.
            strValue = Format(CDbl(Trim(txtValue.Text)), "########.00").PadLeft(11)
            If blnChangeRow Then
                dgv2.Rows.Insert(intSaveDGV2Row, passMonth, cboDate.Text, txtBudgetItem.Text, txtDescription.Text, txtType.Text, strValue, _
                        txtUniqueNo.Text)
            Else
                dgv2.Rows.Add(passMonth, cboDate.Text, txtBudgetItem.Text, txtDescription.Text, txtType.Text, strValue, _
                        txtUniqueNo.Text)
                dgv2.Sort(dgv2.Columns(1), ListSortDirection.Ascending)
            End If


        End If

        ' Resetting the boxes and both flags means the next OK adds a fresh row unless another row
        ' is picked first.
        cboDate.SelectedIndex = -1
        txtDescription.Text = ""
        txtValue.Text = ""
        ckbMulti.Checked = False
        cboDate.Enabled = True
        txtDescription.Enabled = True
        txtType.Enabled = False
        txtValue.Enabled = True
        btnOK.Enabled = True
        btnRemove.Enabled = False
        btnRemove.Visible = False
        blnChangeRow = False
        blnChangeDGV3Row = False

    End Sub

    Private Sub txtDescription_TextChanged(sender As Object, e As EventArgs) Handles txtDescription.TextChanged
        'Commas are not allowed in the description - they are removed
        'cursor is placed at end if only TextChange handles it
        If InStr(txtDescription.Text, ",") Then
            txtDescription.Text = Replace(txtDescription.Text, ",", "")
            txtDescription.Select(Len(txtDescription.Text) + 1, 1)
        End If

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Save_Trans_File()
        MsgBox("Information has been saved")

    End Sub

    ''' <summary>
    ''' Writes the transactions file again from two sources: rows of other months from dgvTrans and
    ''' this month's rows from dgv2, which replace the month's rows in dgvTrans.
    ''' </summary>
    Private Sub Save_Trans_File()
        Dim intLevel1 As Integer = 0
        Dim intLevel2 As Integer = 0
        Dim strNew As String = ""
        Dim strHold As String = ""
        blnChange = False
        blnChangeRow = False

        strNew = ""
        If strCurrentTransFileName = "" Then
            ' Without a stored name the transactions file sits beside the budget file with ".cfg"
            ' replaced by ".trx", e.g. "Home.cfg" becomes "Home.trx".
            strCurrentTransFileName = Replace(strCurrentFileName, ".cfg", ".trx")
        End If
        ' The temporary plain-text file goes in the same folder as the transactions file, found as
        ' in the load step.
        Dim strSplit As String() = Split(Replace(strCurrentTransFileName, "/", "\"), "\")
        If strSplit.Length < 3 Then
            MsgBox("Folder path cannot be determined. File cannot be read.")
            Exit Sub
        End If
        For intLevel1 = 0 To strSplit.Length - 2
            strNew = strNew & strSplit(intLevel1) & "\"
        Next
        Dim strNewFileName As String = strNew & "v" & Format(Now, "hhmmssfff")
        Dim fileWriter As New System.IO.StreamWriter(strNewFileName, False)
        '****  write out all records that are not for this month


        For intLevel2 = 0 To dgvTrans.RowCount - 2
            ' E.g. with strPassMonthNo "02", every dgvTrans row marked "02" is left out here and
            ' written again from dgv2 below.
            If LCase(dgvTrans(0, intLevel2).Value) = LCase(strPassMonthNo) Then
                '*** Dont put back the values for the ones updated on screen
            Else
                strHold = dgvTrans(0, intLevel2).Value & ","
                strHold = strHold & dgvTrans(1, intLevel2).Value & ","
                strHold = strHold & dgvTrans(2, intLevel2).Value & ","
                strHold = strHold & dgvTrans(3, intLevel2).Value & ","
                strHold = strHold & dgvTrans(4, intLevel2).Value & ","
                strHold = strHold & dgvTrans(5, intLevel2).Value & ","
                ' Trim drops the padding that Load_DGV2 and btnOK_Click add to values.
                strHold = strHold & Trim(dgvTrans(6, intLevel2).Value) & ","
                strHold = strHold & dgvTrans(7, intLevel2).Value

                fileWriter.Write(strHold & vbCrLf)


            End If
        Next

        fileWriter.Flush()

        '*****Write the current month's transactions from the grid
        If dgv2.Rows.Count > 1 Then
            For intLevel2 = 0 To dgv2.Rows.Count - 2
                ' Each saved line has eight fields: month index, date, heading, item, description,
                ' type, value and unique no. The "heading/item" text is split back into two
                ' fields; with no slash, or more than one, both are written empty. A comma typed into
                ' a description cell is dropped, as from the Description box.
                strHold = strPassMonthNo & ","
                strHold = strHold & dgv2(1, intLevel2).Value & ","
                Dim sarr() As String = Split(CStr(dgv2(2, intLevel2).Value), "/")
                If sarr.Length = 2 Then
                    strHold = strHold & sarr(0) & "," & sarr(1) & ","
                Else
                    strHold = strHold & ",,"
                End If
                strHold = strHold & Replace(CStr(dgv2(3, intLevel2).Value), ",", "") & ","
                strHold = strHold & dgv2(4, intLevel2).Value & ","
                strHold = strHold & Trim(dgv2(5, intLevel2).Value) & ","
                strHold = strHold & dgv2(6, intLevel2).Value

                fileWriter.Write(strHold & vbCrLf)
            Next


        End If
        fileWriter.Flush()

        fileWriter.Close()
        fileWriter = Nothing

        ' The plain file is encrypted over the transactions file and then deleted, so only the
        ' encrypted form is left.
        Encrypt(strNewFileName, strCurrentTransFileName)
        Application.DoEvents()
        File.Delete(strNewFileName)
        Application.DoEvents()

        LoadDGVTrans()

        ' The boxes are emptied and disabled until a budget item is picked again in dgv1.
        blnChange = False
        txtBudgetItem.Text = ""
        cboDate.SelectedIndex = -1
        txtDescription.Text = ""
        txtValue.Text = ""
        btnRemove.Enabled = False
        btnRemove.Visible = False
        cboDate.Enabled = False
        txtDescription.Enabled = False
        txtType.Enabled = False
        txtValue.Enabled = False
        btnOK.Enabled = False
        btnRemove.Enabled = False
        btnRemove.Visible = False

    End Sub

    ''' <summary>
    ''' Deletes the dgv2 row picked by dgv2_CellClick; the button is only shown after such a pick,
    ''' so intSaveDGV2Row is set.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click

        dgv2.Rows.RemoveAt(intSaveDGV2Row)

        cboDate.SelectedIndex = -1
        txtDescription.Text = ""
        txtValue.Text = ""
        txtType.Text = ""
        btnRemove.Enabled = False
        btnRemove.Visible = False
        blnChangeRow = False
        blnChangeDGV3Row = False
        blnChange = True



    End Sub

    Private Sub dgv2_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv2.CellContentClick

    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click

        ' Copies the backup file over the transactions file and reloads both grids; with no backup
        ' file nothing happens.
        If File.Exists(strCurrentTransFileName + "Backup") Then
            Try
                System.IO.File.Copy(strCurrentTransFileName + "Backup", _
                             strCurrentTransFileName, True)

                LoadDGVTrans()
                Load_DGV2()


            Catch ex As Exception
                MsgBox("backup file cannot be restored. Error = " & ex.Message)
            End Try
        End If

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click

        ' SaveOptionIfChange clears blnChange, so the Closing handler that Close then raises does
        ' not ask a second time.
        SaveOptionIfChange()
        Close()
    End Sub
    Private Sub SaveOptionIfChange()
        ' Answering No also clears blnChange, so the question is asked once per change set.
        If blnChange Then
            If MsgBox("Transactions have been changed" & vbCrLf & "Do you want to save the changes?", vbYesNo) = vbYes Then

                Save_Trans_File()
            End If
            blnChange = False
        End If

    End Sub

    ''' <summary>
    ''' Sorting moves rows, so a saved dgv2 index would point to the wrong row; editing state is
    ''' cleared and boxes disabled until a new pick.
    ''' </summary>
    Private Sub dgv2_Sorted(sender As Object, e As EventArgs) Handles dgv2.Sorted
        blnChangeRow = False
        txtBudgetItem.Text = ""
        cboDate.SelectedIndex = -1
        txtDescription.Text = ""
        txtValue.Text = ""
        btnRemove.Enabled = False
        btnRemove.Visible = False
        cboDate.Enabled = False
        txtDescription.Enabled = False
        txtType.Enabled = False
        txtValue.Enabled = False
        btnOK.Enabled = False
        btnRemove.Enabled = False
        btnRemove.Visible = False
    End Sub

    Private Sub dgv3_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv3.CellContentClick

    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        Dim b() As String
        Dim strDate As String = ""
        Dim datTest As Date
        Dim dblValue As Double = 0

        ' The dialog returns five comma-separated parts: bank file path, date, value and
        ' description column numbers, and the CSV date format.
        Dim fcBankFile As frmBankFile = New frmBankFile(passMonth)
        ' dgv3 stays disabled unless a bank file is found and read.
        dgv3.Enabled = False
        b = Split(fcBankFile.ShowDialog(), ",")
        fcBankFile.Dispose()

        txtbankfile.Text = b(0)
        txtDateCol.Text = b(1)
        txtValueCol.Text = b(2)
        txtDescCol.Text = b(3)
        glbDateCSVFormat = b(4)
        dgv3.Rows.Clear()
        If Len(Trim(txtbankfile.Text)) > 0 AndAlso (System.IO.File.Exists(txtbankfile.Text)) Then
            Dim TextFileReader As StreamReader
            TextFileReader = New StreamReader(txtbankfile.Text)


            Try
                Dim sr As String = ""
                sr = TextFileReader.ReadLine()
                While sr <> Nothing

                    ' Quote characters are removed and runs of spaces collapse to one before the
                    ' line is split on commas.
                    sr = sr.Replace(strquote, "")
                    sr = System.Text.RegularExpressions.Regex.Replace(sr, " {2,}", " ")
                    b = Split(sr, ",")
                    ' Column numbers are entered counting from 1, hence the minus one. A line too short
                    ' for the columns, or without a date in its date column (a header), is left out.
                    If b.Length >= Math.Max(CInt(txtDateCol.Text), Math.Max(CInt(txtValueCol.Text), CInt(txtDescCol.Text))) AndAlso _
                       DateTime.TryParseExact(b(CInt(txtDateCol.Text) - 1), glbDateCSVFormat, Nothing, Globalization.DateTimeStyles.None, datTest) Then
                        strDate = Format(datTest, "MM")
                        If IsNumeric(b(CInt(txtValueCol.Text) - 1)) Then
                            dblValue = CDbl(b(CInt(txtValueCol.Text) - 1))
                            ' Values are stored without sign, e.g. "-12.50" becomes 12.5, shown as
                            ' "12.50".
                            If dblValue < 0 Then dblValue = dblValue * -1
                        Else
                            dblValue = 0
                        End If
                        ' strPassMonthNo counts months from zero while "MM" counts from one, so
                        ' index "02" keeps bank lines of month "03".
                        If CInt(strDate) = CInt(strPassMonthNo) + 1 Then
                            strDate = Format(datTest, glbDateDisplayedFormat)
                            dgv3.Rows.Add({strDate, FormatNumber(dblValue, 2, , TriState.False), b(CInt(txtDescCol.Text) - 1)})
                        End If
                    End If
                    sr = TextFileReader.ReadLine()
                End While
            Finally
                TextFileReader.Close()
            End Try
            TextFileReader = Nothing
            dgv3.Enabled = True
        End If


    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        Dim strpath As String = My.Application.Info.DirectoryPath
        Try
            ' The help file is looked for in the folder the application runs from; any failure to
            ' open it gives a message.
            Help.ShowHelp(frmHelp, strpath + "\SimpleBudget.chm")
        Catch ex As Exception
            MsgBox("Help files could not be opened")

        End Try

    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Dim strSymbol As String = Chr(169)
        MsgBox("Written by Alex Morgan at Northwind Tools" & strSymbol & " 2017")
    End Sub

    ''' <summary>
    ''' Loads a clicked bank line into the entry boxes, or in multi mode only prepares OK for all
    ''' selected lines.
    ''' </summary>
    Private Sub dgv3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv3.CellClick
        Dim sResult As String = ""
        Dim datResult As DateTime
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        If ckbMulti.Checked = False And dgv3.SelectedRows.Count > 1 Then
            MsgBox("Multi checkbox is not ticked and multiple rows have been chosen." & vbCrLf & "Selection will be cleared")
            dgv3.ClearSelection()
            cboDate.SelectedIndex = -1
            txtDescription.Text = ""
            txtValue.Text = ""
            blnChangeDGV3Row = False
            Exit Sub
        End If
        ' A budget item must be picked in dgv1 first, because OK writes the bank line against
        ' txtBudgetItem.
        If Trim(txtBudgetItem.Text) = "" Then
            MsgBox("Budget item must be chosen before selecting item from Bank file")
            dgv3.ClearSelection()
            blnChangeDGV3Row = False
            Exit Sub
        End If
        ' Picking a bank line ends any dgv2 edit, so OK adds a new transaction.
        blnChangeRow = False
        blnChangeDGV3Row = False

        If IsNothing(dgv3(0, e.RowIndex).Value) Then
        Else
            sResult = CStr((dgv3(0, e.RowIndex).Value))

            ' The date must parse exactly in the display format and the value must be numeric
            ' before the line is used.
            If DateTime.TryParseExact(CStr(dgv3(0, e.RowIndex).Value), glbDateDisplayedFormat, _
                                             System.Globalization.CultureInfo.InvariantCulture, _
                                             System.Globalization.DateTimeStyles.None, _
                                            datResult) And IsNumeric(dgv3(1, e.RowIndex).Value) Then
                ' In multi mode the row index is not kept; btnOK_Click works from
                ' dgv3.SelectedRows.
                If ckbMulti.Checked Then
                    btnOK.Enabled = True
                    cboDate.Enabled = False
                    txtDescription.Enabled = True
                    txtValue.Enabled = False
                    cboDate.SelectedIndex = -1
                    txtDescription.Text = glbMultiDesc
                    txtValue.Text = ""
                    blnChangeDGV3Row = True
                    Exit Sub
                End If
                btnOK.Enabled = True
                cboDate.Enabled = True
                txtDescription.Enabled = True
                txtValue.Enabled = True
                ' The bank date is shown as "dd/MM", and ShowDate adds it to the list when it
                ' falls outside the week.
                ShowDate(Format(datResult, "dd/MM"))
                txtDescription.Text = CStr(dgv3(2, e.RowIndex).Value)
                ' Shown with two decimals; the group separator is allowed here and IsNumeric is
                ' checked again at OK.
                txtValue.Text = FormatNumber((dgv3(1, e.RowIndex).Value), 2, TriState.True)
                intSaveDGV3Row = e.RowIndex
                blnChangeDGV3Row = True

            Else
                MsgBox("Date is not a valid date format")
                dgv3(0, e.RowIndex).Value = sResult
                dgv3.ClearSelection()
            End If

        End If

    End Sub

    Private Sub dgv1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv1.CellClick
        Dim strI As String
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        strI = ""
        ' Column 0 holds the kind letter and heading, e.g. "DHome" with item "Rent" gives
        ' "Home/Rent".
        strI = Mid(CStr(dgv1(0, e.RowIndex).Value), 2)
        txtBudgetItem.Text = strI & "/" & dgv1(1, e.RowIndex).Value
        If dgv1(2, e.RowIndex).Value = "I" Then
            txtType.Text = "Income"
        Else
            txtType.Text = "Spend"
        End If
        txtUniqueNo.Text = CStr(dgv1(3, e.RowIndex).Value)
        cboDate.Enabled = True
        txtDescription.Enabled = True
        txtType.Enabled = False
        txtValue.Enabled = True
        btnOK.Enabled = True
        btnRemove.Enabled = False
        btnRemove.Visible = False

        ' While a dgv2 row is being edited, its date, description and value are kept, so picking
        ' another item moves that transaction to the new item.
        If blnChangeRow = False Then
            cboDate.SelectedIndex = -1
            txtDescription.Text = ""
            txtValue.Text = ""
            ckbMulti.Checked = False
        End If

    End Sub

    ''' <summary>Shows the date in the Date box; a date outside the week is added to its days.</summary>
    Private Sub ShowDate(strDate As String)
        If Not cboDate.Items.Contains(strDate) Then cboDate.Items.Add(strDate)
        cboDate.Text = strDate
    End Sub

    Private Sub dgv2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv2.CellClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        ' Editing a dgv2 row is not tied to a bank line, so OK must not remove a dgv3 row.
        blnChangeDGV3Row = False
        If dgv2(0, e.RowIndex).Value = passMonth Then
            ShowDate(CStr(dgv2(1, e.RowIndex).Value))

            txtBudgetItem.Text = CStr(dgv2(2, e.RowIndex).Value)
            txtDescription.Text = CStr(dgv2(3, e.RowIndex).Value)
            txtType.Text = CStr(dgv2(4, e.RowIndex).Value)
            ' The value text keeps its left padding; the Trim in btnOK_Click removes it before
            ' conversion.
            txtValue.Text = CStr(dgv2(5, e.RowIndex).Value)

            txtUniqueNo.Text = CStr(dgv2(6, e.RowIndex).Value)


            cboDate.Enabled = True
            txtDescription.Enabled = True
            txtType.Enabled = False
            txtValue.Enabled = True
            btnOK.Enabled = True
            btnRemove.Enabled = True
            btnRemove.Visible = True

            blnChangeRow = True

            intSaveDGV2Row = e.RowIndex

        Else
            MsgBox("Can only alter transactions for the current month")
        End If


    End Sub

    Private Sub frmEnterSpendDetails_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        ' Runs for every way of closing; after btnExit_Click has asked, blnChange is already False
        ' and no second question appears.
        SaveOptionIfChange()

    End Sub



    Private Sub ckbMulti_CheckedChanged(sender As Object, e As EventArgs) Handles ckbMulti.CheckedChanged
        ' Ticking allows several bank lines to be selected and fills the default description
        ' meaning "use each line's own"; unticking restores single selection.
        If ckbMulti.Checked Then
            txtDescription.Text = glbMultiDesc
            cboDate.SelectedIndex = -1
            txtValue.Text = ""
            dgv3.MultiSelect = True
        Else
            txtDescription.Text = ""
            dgv3.MultiSelect = False

        End If

    End Sub


End Class
