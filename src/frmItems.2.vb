' Drives the item grid of the budget form. On load it picks a storage folder, filling it from the
' program's own Data and FileStorage folders the first time, reads colours and options from
' settings, and then asks whether to open a budget file or start a new one. Opening goes through
' LoadFile, which decrypts the .cfg file to a temporary file beside it, checks any password in its
' header line, and fills dgv1 with item rows and dgvValids with a heading lookup. The transaction
' file shares the budget file's path with a .trx extension. Editing controls stay disabled until
' btnAddNew_Click enables them through SetFields and resets them through ClearFields.
Imports SimpleBudget.GeneralModule
Imports SimpleBudget.RegoFunctions
Imports System.IO

Partial Public Class frmItems
    Inherits System.Windows.Forms.Form

    Private Sub frmItems_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim blnLoaded As Boolean
        Dim strFile As String

        ' blnLoad stays True from here until the last line of this routine, marking the span in
        ' which the grids and fields are being filled.
        blnLoad = True

        RegistrationRoutines()
        ' A program folder on the v: drive serves as its own storage folder; otherwise data lives
        ' in SimpleBudget under the program-data folder. Substring(0, 3) takes the drive, colon
        ' and backslash, so "V:\Apps\Budget" gives "v:\" after LCase.
        If LCase(Trim(My.Application.Info.DirectoryPath).Substring(0, 3)) = "v:\" Then
            glbStorageFolder = My.Application.Info.DirectoryPath
        Else
            glbStorageFolder = glbProgramDataFolder + "\SimpleBudget"
            ' Copying happens only when the SimpleBudget folder is absent, so the program's files
            ' are copied once on first run and later runs leave existing data alone.
            If Not Directory.Exists(glbStorageFolder) Then
                Directory.CreateDirectory(glbStorageFolder)
                Dim strData As String
                strData = glbStorageFolder + "\Data"
                If Not Directory.Exists(strData) Then
                    Directory.CreateDirectory(strData)
                End If
                Dim ex As Exception
                ' Copy failures are ignored, so a missing source Data folder leaves an empty Data
                ' folder instead of stopping startup.
                Try
                    CopyFilesOnlyWithWildCard(My.Application.Info.DirectoryPath + "\Data\", "*.*", (glbStorageFolder + "\Data"))
                Catch ex
                End Try

                strData = glbStorageFolder + "\FileStorage"
                If Not Directory.Exists(strData) Then
                    Directory.CreateDirectory(strData)
                End If
                Try
                    CopyFilesOnlyWithWildCard(My.Application.Info.DirectoryPath + "\FileStorage\", "*.*", (glbStorageFolder + "\FileStorage"))
                Catch ex
                End Try

                ' strData holds the FileStorage path at this point, so that path is saved as the
                ' default folder.
                Save_Settings_Folder(strData)
            End If
        End If

        glbScreenColor = Get_Settings_Color_Background("Screen")
        glbButtonColor = Get_Settings_Color_Background("Button")
        glbLabelColor = Get_Settings_Color_Background("Label")
        glbIncomeColor = Get_Settings_Color_Background("Income")
        ' A stored colour of 0 counts as unset, so income rows fall back to light cyan and
        ' headings to yellow.
        If glbIncomeColor = 0 Then glbIncomeColor = Color.LightCyan.ToArgb
        glbHeadingColor = Get_Settings_Color_Background("Heading")
        If glbHeadingColor = 0 Then glbHeadingColor = Color.Yellow.ToArgb

        glbDefaultFolder = Get_Settings_Folder()
        glbCalendarType = Get_Settings_Calendar()
        blnCombine = Get_Settings_Combine()
        blnIncomeNegative = Get_Settings_Negative()
        blnShowZeroes = Get_Settings_ShowZeroes()
        blnShowCommas = Get_Settings_ShowCommas()
        blnAllowPaymentsAndIncome = Get_Settings_AllowPaymentsAndIncome()
        glbLastFileName = Get_Settings_Last_FileName()

        dgv1.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold, GraphicsUnit.Point)

        ChangeMonthLabels()
        ScreenChange(Me)

        ' LoadFile adds rows built cell by cell, so the grid columns must exist before any file is
        ' read.
        SetupDGVtrans()
        SetupDGVValids()

        ' dgvValids is emptied so the heading lookup holds only rows from the file about to be
        ' read.
        dgvValids.Rows.Clear()

        ' blnLoaded turns True only when the user accepts the most recent file; while it stays
        ' False the open dialog is shown instead.
        blnLoaded = False

        strFile = strCurrentFileName

        ' Yes offers the last saved file and then a file dialog; No starts a new budget named
        ' Budget.cfg without reading anything.
        If MsgBox("Click 'Yes' to open an existing budget file or 'No' to create a new budget", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If glbLastFileName <> "" Then
                ' When the remembered file has gone, a message is shown and control falls through
                ' to the file dialog.
                If File.Exists(glbLastFileName) Then
                    If MsgBox("Most recent file saved was " + glbLastFileName + vbCrLf + "Open most recently saved budget file?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        strFile = glbLastFileName
                        strCurrentFileName = glbLastFileName
                        blnNewBudget = False
                        blnLoaded = True
                    End If
                Else
                    MsgBox("Last saved file name cannot be found.")
                End If
            End If

            If blnLoaded Then
                LoadFile(strFile)
            Else
                Dim opf As New OpenFileDialog()
                opf.FileName = ""
                If glbDefaultFolder <> "" Then opf.InitialDirectory = glbDefaultFolder
                opf.Filter = "*.cfg|*.cfg"
                ' blnNewBudget becomes True again only when the user chooses to go on without a
                ' file, after cancelling the dialog or after a load error.
                blnNewBudget = False
                Try
                    ' Any exception from the dialog or from LoadFile lands in the Catch, which
                    ' disposes the dialog and offers the same choice to continue or quit; End
                    ' stops the application at once.
                    If opf.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If File.Exists(opf.FileName) Then
                            strFile = opf.FileName
                            strCurrentFileName = opf.FileName
                            LoadFile(strFile)
                        Else
                            MsgBox("File no longer exists. Try again")
                        End If
                    Else
                        If MsgBox("No file selected. Do you want to continue with no budget information", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Application.DoEvents()
                            End
                        Else
                            blnNewBudget = True
                        End If
                    End If
                    opf.Dispose()
                Catch
                    opf.Dispose()
                    If MsgBox("File could not be opened. Do you want to continue with no Budget information", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        End
                    Else
                        blnNewBudget = True
                    End If
                End Try
                opf = Nothing
            End If
        Else
            ' The new budget is Budget.cfg in the default folder, or a bare relative name when no
            ' default folder is set.
            If glbDefaultFolder = "" Then
                strFile = "Budget.cfg"
            Else
                strFile = strFile.Replace(glbDefaultFolder, "")
                strFile = glbDefaultFolder + "\Budget.cfg"
            End If
            strCurrentFileName = strFile
        End If


        txtFile.Text = strCurrentFileName
        ' The transaction file keeps the budget path with a .trx extension, e.g. C:\B\Home.cfg
        ' gives C:\B\Home.trx; it is worked out for new budgets too.
        strCurrentTransFileName = Path.ChangeExtension(strCurrentFileName, ".trx")
        LoadDGVTrans()

        ' Entry controls start disabled and are enabled only through Add New.
        SetFields(False)

        blnLoad = False

    End Sub

    ''' <summary>
    ''' Decrypts passFileName to a temporary file in the same folder, reads its header and item
    ''' lines, and appends each item to dgv1 and dgvValids. The temporary file is deleted in the
    ''' Finally block and before each End that stops the application.
    ''' </summary>
    Private Sub LoadFile(ByVal passFileName As String)

        Dim strCurrentHeading As String = ""
        Dim strFolder As String = ""
        Dim Arr() As String
        Dim intPathLoop As Integer

        ' Forward slashes are turned into backslashes, and at least three parts are needed:
        ' "C:\Budgets\Home.cfg" passes with C:, Budgets and Home.cfg, while "C:\Home.cfg" has two
        ' and is refused.
        Arr = Split(passFileName.Replace("/", "\"), "\")

        If Arr.Length < 3 Then
            MsgBox("Folder path cannot be determined. File cannot be read.")
            Exit Sub
        End If

        Dim strDecryptedFile As String
        Dim srInput As StreamReader

        ' Rebuilds the folder, with a trailing backslash, from every part except the file name.
        For intPathLoop = 0 To Arr.Length - 2
            strFolder += Arr(intPathLoop) + "\"
        Next
        ' The temporary name is "v" plus the 12-hour clock time down to milliseconds, so
        ' 14:05:09.042 gives v020509042.
        strDecryptedFile = strFolder + "v" + Format(Now, "hhmmssfff")
        Decrypt(passFileName, strDecryptedFile)
        srInput = New StreamReader(strDecryptedFile)
        Try
            ' In VB a String compared with Nothing is also equal when empty, so an empty file
            ' skips the loop and a blank line ends reading, leaving any later lines unread.
            srLine = srInput.ReadLine

            ' If Not file is empty
            Do Until srLine = Nothing

                ' The header reads "Budget for NAME;balance;Pword=secret;counter". Mid from 12
                ' skips the 11 characters of "Budget for ", so "Budget for Smith" gives "Smith";
                ' Mid from 7 skips "Pword=".
                If srLine.StartsWith("Budget for") Then
                    strArr = Split(srLine, ";")
                    If strArr.Length > 1 Then
                        strCustomer = Trim(Mid(strArr(0), 12, Len(strArr(0)) - 11))
                        txtOpeningBalance.Text = strArr(1)
                        If strArr.Length < 3 OrElse strArr(2) = "Pword=" Then
                            strCurrentPassword = ""
                        Else
                            strCurrentPassword = Trim(Mid(strArr(2), 7, Len(strArr(2)) - 6))
                        End If
                        ' A missing or empty counter starts at 0; item numbers read below can
                        ' raise it.
                        If strArr.Length < 4 OrElse Len(strArr(3)) = 0 Then
                            glbUniqueNo = 0
                        Else
                            glbUniqueNo = strArr(3)
                        End If
                    End If
                    txtFor.Text = strCustomer
                    If Not strCurrentPassword = "" Then
                        Dim strPasswordGuess As String = "Unknown"
                        ' Asks until the entry matches or is blank. A wrong entry is reset to
                        ' "Unknown" so the loop goes on; a blank one closes the reader, deletes
                        ' the decrypted copy and ends the application.
                        Do Until strPasswordGuess = strCurrentPassword Or Trim(strPasswordGuess) = ""
                            strPasswordGuess = Trim(InputBox("Enter the password for this file. Leave blank to exit", "Password entry"))
                            If strPasswordGuess <> "" Then
                                If strPasswordGuess = strCurrentPassword Then
                                    Exit Do
                                End If
                                MsgBox("Password does not match password for this file")
                                strPasswordGuess = "Unknown"
                            End If
                        Loop
                        If strPasswordGuess = "" Then
                            srInput.Close()
                            srInput = Nothing
                            File.Delete(strDecryptedFile)
                            MsgBox("Password does not match password for file. Application is closing")
                            End
                        End If
                    End If
                    ' The header line is used up here. Without a header, the branch below keeps
                    ' the first line so that it is read as an item.
                    srLine = srInput.ReadLine
                Else
                    ' With no header, placeholder text, a zero opening balance and no password are
                    ' used.
                    txtFor.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
                    strCustomer = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
                    txtOpeningBalance.Text = "0"
                    strCurrentPassword = ""
                End If

                ' Reads every remaining line; when it ends srLine is empty, so the outer loop ends
                ' too.
                Do Until srLine = Nothing

                    ' Loop through lines

                    strArr = Split(srLine, ",")
                    ' Only 1, 2, 3, 8, 9 or 10 fields are accepted; any other count deletes the
                    ' temporary file and ends the application.
                    If Not (strArr.Length = 8 Or strArr.Length = 9 Or strArr.Length = 10 Or strArr.Length = 1 Or strArr.Length = 2 Or strArr.Length = 3) Then
                        MsgBox("Error in input file. Clear and start again")
                        srInput.Close()
                        File.Delete(strDecryptedFile)
                        End
                    End If
                    ' Lines of 2 and 9 fields get an empty leading field, making 3 and 10, so
                    ' strArr(0) is always the first column. A line of 1 field is a description
                    ' alone, and gets an empty first and last field as well.
                    If strArr.Length = 2 Then
                        srLine = "," + srLine

                    ElseIf strArr.Length = 9 Then
                        srLine = "," + srLine
                    ElseIf strArr.Length = 1 Then
                        srLine = "," + srLine + ","
                    End If
                    ' After padding, "Food,Heading" becomes ",Food,Heading" and "Rent" becomes
                    ' ",Rent,", both three fields with an empty number. An 8-field line is left as
                    ' it is and, matching neither 3 nor 10 below, gets only three cells.
                    strArr = Split(srLine, ",")

                    Dim NewRow As New DataGridViewRow

                    Dim NewCell As DataGridViewCell = New DataGridViewTextBoxCell
                    ' The first cell holds the item number; an empty one stays blank and leaves
                    ' glbUniqueNo unchanged.
                    If Len(strArr(0)) = 0 Then
                        NewCell.Value = ""
                    Else
                        NewCell.Value = strArr(0)
                        ' The count is at least the highest number a row holds, so a header
                        ' without the count does not lead to a number being handed out twice.
                        If Val(strArr(0)) > glbUniqueNo Then glbUniqueNo = Val(strArr(0))
                    End If
                    NewRow.Cells.Add(NewCell)

                    NewCell = New DataGridViewTextBoxCell
                    NewCell.Value = strArr(1)
                    ' Three-field rows, that is headings and bare descriptions, show their
                    ' description in the heading font.
                    If strArr.Length = 3 Or strArr.Length = 4 Then
                        NewCell.Style.Font = hdgFont
                    End If

                    ' strCurrentHeading keeps the last heading seen, and each later row is recorded under
                    ' it in dgvValids.
                    If strArr(2) = "Heading" Then
                        ' The heading colour goes on the description cell only, while the income
                        ' colour below fills the whole row; a colour of 0 applies none.
                        strCurrentHeading = strArr(1)
                        Dim passColor As Color
                        If Not IsDBNull(glbHeadingColor) Then
                            If glbHeadingColor <> 0 Then
                                passColor = Color.FromArgb(glbHeadingColor)
                                NewCell.Style.BackColor = passColor
                            End If
                        End If
                    End If

                    NewRow.Cells.Add(NewCell)

                    NewCell = New DataGridViewTextBoxCell
                    NewCell.Value = strArr(2)
                    NewRow.Cells.Add(NewCell)

                    ' Only ten-field rows carry seven more values; the first passes through
                    ' FormatCell and the rest are copied as text.
                    If strArr.Length = 10 Then
                        NewCell = New DataGridViewTextBoxCell
                        NewCell.Value = FormatCell(strArr(3))
                        NewRow.Cells.Add(NewCell)

                        NewCell = New DataGridViewTextBoxCell
                        NewCell.Value = strArr(4)
                        NewRow.Cells.Add(NewCell)

                        NewCell = New DataGridViewTextBoxCell
                        NewCell.Value = strArr(5)
                        NewRow.Cells.Add(NewCell)

                        NewCell = New DataGridViewTextBoxCell
                        NewCell.Value = strArr(6)
                        NewRow.Cells.Add(NewCell)

                        NewCell = New DataGridViewTextBoxCell
                        NewCell.Value = strArr(7)
                        NewRow.Cells.Add(NewCell)

                        NewCell = New DataGridViewTextBoxCell
                        NewCell.Value = strArr(8)
                        NewRow.Cells.Add(NewCell)

                        NewCell = New DataGridViewTextBoxCell
                        NewCell.Value = strArr(9)
                        NewRow.Cells.Add(NewCell)
                    End If

                    If strArr(2) = "Income" Then            ' If Income
                        If Not IsDBNull(glbIncomeColor) Then
                            If glbIncomeColor <> 0 Then
                                Dim passColor As Color
                                passColor = Color.FromArgb(glbIncomeColor)
                                NewRow.DefaultCellStyle.BackColor = passColor
                            End If
                        End If
                    End If


                    dgv1.Rows.Add(NewRow)       ' Add Row to grid

                    ' Add to validation array
                    Dim NewRecord As New DataGridViewRow

                    ' dgvValids receives the first column, the heading in force and the
                    ' description, in the same order as rows go into dgv1; a failed Add is
                    ' ignored.
                    NewCell = New DataGridViewTextBoxCell
                    NewCell.Value = strArr(0)           ' Type
                    NewRecord.Cells.Add(NewCell)
                    NewCell = New DataGridViewTextBoxCell
                    NewCell.Value = strCurrentHeading       ' Current Heading
                    NewRecord.Cells.Add(NewCell)
                    NewCell = New DataGridViewTextBoxCell
                    NewCell.Value = strArr(1)           ' Description
                    NewRecord.Cells.Add(NewCell)
                    Try
                        dgvValids.Rows.Add(NewRecord)       ' Add Row to grid
                    Catch ex As Exception
                    End Try
                    srLine = srInput.ReadLine
                Loop
            Loop
        Finally
            srInput.Close()
            srInput = Nothing

            ' The decrypted plain-text copy is deleted whether reading succeeded or threw.
            File.Delete(strDecryptedFile)
        End Try
        ' DoEvents lets the filled grid repaint before the caller goes on.
        Application.DoEvents()

    End Sub

    Private Sub btnAddNew_Click(sender As System.Object, e As System.EventArgs) Handles btnAddNew.Click

        ' If more than one row is selected, display message and exit
        If dgv1.SelectedRows.Count > 1 Then
            MsgBox("Select only one row to add a new row after")
            dgv1.ClearSelection()
            Exit Sub
        End If

        SetFields(True)

        ClearFields()

        ClearIncreaseAllBy()

        ' Set that new_record has been chosen
        blnNew = True

        blnItemBefore = False

        ' Select Type field
        txtDesc.Focus()

    End Sub

    ''' <summary>
    ''' Enables or disables every item entry control and the Update button together; load passes
    ''' False and Add New passes True.
    ''' </summary>
    Private Sub SetFields(ByVal passValue As Boolean)

        ' Display/hide fields and buttons

        txtDesc.Enabled = passValue
        cboType.Enabled = passValue
        txtAmt.Enabled = passValue
        cboPeriod.Enabled = passValue
        nudRepeat.Enabled = passValue
        cboDaysPerWeek.Enabled = passValue
        nudStartMonth.Enabled = passValue
        nudEndMonth.Enabled = passValue
        btnUpdate.Enabled = passValue

    End Sub

    ''' <summary>
    ''' Resets the entry area to a blank Spend item and clears the new, update, change and move
    ''' flags.
    ''' </summary>
    Private Sub ClearFields()

        ' Clear all input fields so that only desired fields can be viewed

        txtUniqueNo.Text = ""
        txtDesc.Text = ""
        cboType.Text = "Spend"
        txtAmt.Text = ""
        ' The handler is detached while SelectedIndex is set to -1, so
        ' cboPeriod_SelectedIndexChanged does not run for the reset, then attached again.
        RemoveHandler cboPeriod.SelectedIndexChanged, AddressOf cboPeriod_SelectedIndexChanged
        cboPeriod.SelectedIndex = -1
        AddHandler cboPeriod.SelectedIndexChanged, AddressOf cboPeriod_SelectedIndexChanged
        cboDaysPerWeek.Text = ""
        nudRepeat.Value = 1
        nudStartMonth.Value = 1
        nudEndMonth.Value = 1
        blnNew = False
        blnUpdateExisting = False
        blnChanged = False
        blnMoveToBefore = False
        blnMoveToend = False
        ' The twelve month amounts are emptied and their group box hidden until a period calls for
        ' them.
        txtAmt1.Text = ""
        txtAmt2.Text = ""
        txtAmt3.Text = ""
        txtAmt4.Text = ""
        txtAmt5.Text = ""
        txtAmt6.Text = ""
        txtAmt7.Text = ""
        txtAmt8.Text = ""
        txtAmt9.Text = ""
        txtAmt10.Text = ""
        txtAmt11.Text = ""
        txtAmt12.Text = ""
        gbMonths.Visible = False

    End Sub

End Class
