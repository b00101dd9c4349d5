Imports System.IO

Partial Public Class frmItems
   Inherits System.Windows.Forms.Form

   Private Sub Save_The_File()
      '************************************************************************************
      '* This saves the CFG file which is encrypted 
      '*
      '* Set up default filename of Budget.cfg which can change if there is a default base
      '* path set. Get this done first so that if there is a problem with the path 
      '* we can quit before messing up the data
      '*
      '************************************************************************************

      'Set up the path and filename first. Get this checked so that the data is not messed up
      'if we have an issue with the path / filename
      Dim strOriginalName As String = "" 
      Dim strFileName As String = "" 
      Dim strContents As String = ""
      Dim intC As Object = 0

      ClearIncreaseAllBy() 

      If GeneralModule.strCurrentFileName = "" Then
         If GeneralModule.glbDefaultFolder <> "" Then
            strFileName = GeneralModule.glbDefaultFolder & "\" & "Budget.cfg" 
         Else
            strFileName = "Budget.cfg"
         End If
      Else
         strFileName = GeneralModule.strCurrentFileName
      End If

      ' The chosen name is stored globally before the user is asked, so it stays current even if
      ' the save is cancelled below.
      GeneralModule.strCurrentFileName = strFileName
      strOriginalName = strFileName

      ' Yes saves straight to strFileName. No opens the save dialog.
      If MsgBox("This will save the budget information to the file " & strFileName & vbCrLf & "Save to the existing file name", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
         'Save to the default directory if this exists, otherwise save where the application is run from
         If GeneralModule.glbDefaultFolder <> "" Then sfd1.InitialDirectory = GeneralModule.glbDefaultFolder
         sfd1.AddExtension = True
         sfd1.CheckFileExists = False
         sfd1.Filter = "*.cfg|*.cfg"
         ' The dialog does not warn on overwrite because the existing file is checked and deleted
         ' below, after asking the user.
         sfd1.OverwritePrompt = False
         If sfd1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strFileName = sfd1.FileName

            'Make sure the file ends with .cfg
            If UCase(Strings.Right(strFileName, 4)) <> ".CFG" Then
               strFileName = strFileName & ".cfg"
            End If

            ' To override the new filename
            'New filename - check if it already exists
            If File.Exists(sfd1.FileName) Then
               If MsgBox("File already exists. Do you wish to override?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                  Try
                     'Delete the old file. This will be replaced when the save happens
                     File.Delete(sfd1.FileName)
                     ' When an existing file is replaced, the .trx file beside it is removed as
                     ' well.
                     If File.Exists(Path.ChangeExtension(strFileName, ".trx")) Then
                        File.Delete(Path.ChangeExtension(strFileName, ".trx"))
                     End If
                  Catch ex As Exception
                     MsgBox("File cannot be saved to the nominated directory. Try another directory")
                     Exit Sub
                  End Try
               Else
                  Exit Sub
               End If
            End If

            'Set the global value Save the default file name
            GeneralModule.strCurrentFileName = sfd1.FileName

            'Update the filename on this form
            txtFile.Text = GeneralModule.strCurrentFileName
         Else
            Exit Sub
         End If
      End If

      'Get the path for the nominated file
      Dim strPath As String = ""
      Dim P As Int32 = 0
      Dim lines As String() = Split(strFileName.Replace("/", "\"), "\")

      ' The path must split into at least three parts on backslashes (or slashes). For example,
      ' "C:\Budgets\Budget.cfg" gives 3 parts and is saved, while "C:\Budget.cfg" gives 2 and the
      ' plain "Budget.cfg" default gives 1, and both are refused here.
      If lines.Length < 3 Then
         MsgBox("Folder path cannot be determined. File has not been saved.")
         Exit Sub
      End If

      For P = 0 To lines.Length - 2
         strPath = strPath & lines(P) & "\"
      Next

      'Set up a temporary file name in the same folder
      Dim TempFileName As String = strPath & "v" & Format(Now, "hhmmssfff")

      ' The plain text goes to the temporary file in the target folder first. Encrypt then writes
      ' it out as strFileName and the temporary file is deleted. The name has no extension and
      ' uses a 12-hour clock, so 2:05:09.123 in the afternoon gives "v020509123".
      Dim oWrite As StreamWriter = New StreamWriter(TempFileName, False)

      'Get any entries in the budget and copy into the output file
      'Also assign to the current index value the data from the datagridview

      If txtFor.Text.StartsWith("XXXXXXXXXXXXXXXXXXXXXXXXXXXX") Then
         ' While the name field still starts with the placeholder text, the user is asked who the
         ' budget is for before the first line is written.
         txtFor.Text = InputBox("Enter who this Budget is for", "XXXXXXXXXXXXXXXXXXXXXXXXXXXX")
         GeneralModule.strCustomer = txtFor.Text
      End If

      Dim strHeading As String = ""
      Dim strUniqueNo As String = ""

      'Give each entry without a unique code the next available code
      For intC = 0 To dgv1.Rows.Count - 1
         ' Codes are handed out before the first line is written, so the count stored in that line
         ' is the highest code issued. For example, if glbUniqueNo is 41, the first blank or
         ' "00000" row gets "00042" and the count becomes 42.
         strUniqueNo = dgv1.Item(0, intC).Value
         If Len(Trim(strUniqueNo)) = 0 Or strUniqueNo = "00000" Then
            GeneralModule.glbUniqueNo += 1
            dgv1.Item(0, intC).Value = Format(glbUniqueNo, "00000")
         End If
      Next

      'Save the general Budget information to the file and then the individual items
      ' A ";" in the name would split it from the balance on reading, so it is written as a space.
      oWrite.Write("Budget for " & txtFor.Text.Replace(";", " ") & ";" & Trim(txtOpeningBalance.Text) & ";Pword=" & GeneralModule.strCurrentPassword & ";" & Format(GeneralModule.glbUniqueNo, "00000") & ControlChars.NewLine)
      ' dgvValids is rebuilt on every save with code, heading and description. strHeading holds
      ' the last Heading row above each row, so rows before any heading get a blank heading.
      dgvValids.Rows.Clear()
      Dim objNewRow As DataGridViewRow

      For intC = 0 To dgv1.Rows.Count - 1
         ' Heading rows are written as 3 comma-separated fields and all other rows as 10. Column 9
         ' is written as it stands, and it holds the monthly amounts that are split on ":" when a
         ' row is loaded.
         If dgv1.Item(2, intC).Value = "Heading" Then
            strContents = dgv1.Item(0, intC).Value & ","
            strContents = strContents & dgv1.Item(1, intC).Value & ","
            strContents = strContents & dgv1.Item(2, intC).Value
            strHeading = dgv1.Item(1, intC).Value
         Else
            strContents = dgv1.Item(0, intC).Value & ","
            strContents = strContents & dgv1.Item(1, intC).Value & ","
            strContents = strContents & dgv1.Item(2, intC).Value & ","
            strContents = strContents & dgv1.Item(3, intC).Value & ","
            strContents = strContents & dgv1.Item(4, intC).Value & ","
            strContents = strContents & dgv1.Item(5, intC).Value & ","
            strContents = strContents & dgv1.Item(6, intC).Value & ","
            strContents = strContents & dgv1.Item(7, intC).Value & ","
            strContents = strContents & dgv1.Item(8, intC).Value & ","
            strContents = strContents & dgv1.Item(9, intC).Value
         End If

         'Need to store the key change otherwise all the values dgvValids.rows.add(dgv1.item(0...) does not save properly
         objNewRow = New DataGridViewRow
         Dim cellValue As DataGridViewCell
         cellValue = New DataGridViewTextBoxCell
         cellValue.Value = dgv1.Item(0, intC).Value
         objNewRow.Cells.Add(cellValue)
         cellValue = New DataGridViewTextBoxCell
         cellValue.Value = strHeading
         objNewRow.Cells.Add(cellValue)
         cellValue = New DataGridViewTextBoxCell
         cellValue.Value = dgv1.Item(1, intC).Value
         objNewRow.Cells.Add(cellValue)
         dgvValids.Rows.Add(objNewRow)

         oWrite.Write(strContents & ControlChars.NewLine)
      Next

      'Now close the output stream
      oWrite.Close()
      oWrite = Nothing

      'Success - Now create a cfg file from the temp file
      GeneralModule.Encrypt(TempFileName, strFileName)
      System.Windows.Forms.Application.DoEvents()
      File.Delete(TempFileName)
      System.Windows.Forms.Application.DoEvents()

      'Set the transaction file and the copy over the data to the new transaction file (it is saved separately)
      GeneralModule.strCurrentTransFileName = Path.ChangeExtension(GeneralModule.strCurrentFileName, ".trx")
      ' The transaction file is only carried over when the budget was saved under a new name.
      If LCase(GeneralModule.strCurrentFileName) <> LCase(strOriginalName) Then
         If File.Exists(Path.ChangeExtension(strOriginalName, ".trx")) Then
            Try
               File.Copy(Path.ChangeExtension(strOriginalName, ".trx"), GeneralModule.strCurrentTransFileName, True) 
            Catch ex As Exception
               'Do nothing if there is a problem
            End Try
         End If
      End If

      ' After a successful save the form leaves edit mode and the unsaved flags are cleared, so
      ' exiting does not give the unsaved warning.
      ClearFields()
      SetFields(False)
      btnUpdate.Enabled = False
      blnNew = False
      GeneralModule.blnNewBudget = False
      GeneralModule.blnSaveItems = False

      'Save the new last filename
      GeneralModule.Save_Settings_Last_FileName(GeneralModule.strCurrentFileName)

   End Sub 

   Private Sub cboPeriod_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPeriod.Leave
      cboPeriod.Text = Trim(cboPeriod.Text)
   
      ' A blank period is allowed when leaving the box. Any other text must be one of the four
      ' periods.
      If cboPeriod.Text = "Monthly" Or cboPeriod.Text = "Weekly" Or cboPeriod.Text = "Yearly" Or cboPeriod.Text = "Daily" Or cboPeriod.Text = "" Then
      Else
         MsgBox("Nominated period is not valid. Use down arrow to select the period required")
         cboPeriod.Text = ""
         cboPeriod.Focus()
         Exit Sub
      End If

   End Sub

   Private Sub cboPeriod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPeriod.SelectedIndexChanged
      ' The index is -1 when the text does not match a list entry.
      If cboPeriod.SelectedIndex = -1 Then
         MsgBox("Invalid setting. Try again")
         Exit Sub
      End If

      cboDaysPerWeek.Enabled = False
      ' A new period always resets the month range to the full year, 1 to 12.
      nudStartMonth.Value = 1
      nudEndMonth.Value = 12

      'Set the maximum number of repeats allowed for a period. Years can only have 1
      Select Case cboPeriod.Text
         Case "Yearly"
            nudRepeat.Maximum = 1
            gbMonths.Visible = False
         Case "Monthly"
            nudRepeat.Maximum = 12
            gbMonths.Visible = True
         Case "Weekly"
            nudRepeat.Maximum = 52
            gbMonths.Visible = False
         Case "Daily"
            nudRepeat.Maximum = 365
            cboDaysPerWeek.Enabled = True
            gbMonths.Visible = False
         Case Else
            MsgBox("Selection is invalid. Used drop down arrow to select period")
            cboPeriod.Text = ""
            cboPeriod.Focus()
            Exit Sub
      End Select

   End Sub

   ''' <summary>
   ''' End stops the program at once, without the form closing events.
   ''' </summary>
   Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
   
      If MsgBox("Are you sure you want to exit.", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
         ' blnSaveItems is False after a save, so End runs without a second warning.
         If blnSaveItems = False Then
            End
         ElseIf MsgBox("If you have not saved your workings they will be lost. Do you really want to exit now", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            System.Windows.Forms.Application.DoEvents()
            End
         Else
            'Cancel request to exit
            ClearIncreaseAllBy()
            Exit Sub
         End If
      Else
         ClearIncreaseAllBy()
         Exit Sub
      End If
   End Sub

   Private Sub dgv1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv1.CellContentClick
      'If the description header is clicked, hide the description column. Clicking another header shows it again
      If e.ColumnIndex = 1 And e.RowIndex = -1 Then
         If dgv1.Columns(1).Visible Then
            dgv1.Columns(1).Visible = False
         End If
      ElseIf (e.ColumnIndex = 0 Or e.ColumnIndex = 2) And (e.RowIndex = -1) Then
         If Not dgv1.Columns(1).Visible Then
            dgv1.Columns(1).Visible = True
         End If
      End If
   End Sub

   Private Sub dgv1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv1.ColumnHeaderMouseClick
      ' Mono raises no CellContentClick for a header, only this; the same rule then applies
      dgv1_CellContentClick(sender, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
   End Sub

   Private Sub dgv1_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgv1.CellMouseClick
      ClearIncreaseAllBy()

      If e.Button = MouseButtons.Right And e.RowIndex >= 0 Then
         ' Right-click editing of descriptions skips the first row and any row whose type is
         ' blank.
         If e.ColumnIndex = 1 And e.RowIndex > 0 Then
            If Len(Trim(dgv1.Item(2, e.RowIndex).Value)) > 1 Then
               'cell description here
               dgv1.Item(1, e.RowIndex).Selected = True
               dgv1.CurrentCell = dgv1.Item(1, e.RowIndex)
               Dim strNewDesc As String = InputBox("Type in new description", "Change description", dgv1.Item(1, e.RowIndex).Value)

               ' InputBox returns "" on Cancel, so cancelling also leaves the description
               ' unchanged.
               If Len(strNewDesc) = 0 Then
                  MsgBox("Cannot have a blank description")
                  Exit Sub
               Else
                  dgv1.Item(1, e.RowIndex).Value = strNewDesc 
               End If
            Else
               MsgBox("Cannot change this cell as it is not part of an existing item")
               Exit Sub
            End If
         End If
      ElseIf e.Button = MouseButtons.Left And e.RowIndex >= 0 Then
         'Set the current row as the global number as the item is about to be amended/deleted whatever
         intBefore = e.RowIndex
         Dim strArray() As String
         If Trim(dgv1.Item(2, intBefore).Value) = "Heading" Then
            ' The clicked row index is kept in intTemp and put back after ClearFields, so the same
            ' row stays the one being edited.
            Dim intTemp As Int32 = intBefore  
            ClearFields() 
            intBefore = intTemp

            'assign the text values so flag that this is a new item to be inserted in the existing records
            txtUniqueNo.Text = dgv1.Item(0, intBefore).Value
            txtDesc.Text = dgv1.Item(1, intBefore).Value
            cboType.Text = dgv1.Item(2, intBefore).Value
            txtDesc.Enabled = True
            cboType.Enabled = True

            ' Heading rows only allow the description and type to be changed. Amount, period and
            ' month fields stay disabled.
            txtAmt.Enabled = False
            cboPeriod.Enabled = False
            nudRepeat.Enabled = False
            cboDaysPerWeek.Enabled = False
            nudStartMonth.Enabled = False
            nudEndMonth.Enabled = False
            btnUpdate.Enabled = True
         Else

            'Clear the fields when moving to the next repeating item so what ever was in the fields before does not reappear
            If blnItemBefore Then
               Dim intTemp As Int32 = intBefore 
               ClearFields() 
               intBefore = intTemp
            Else
               txtUniqueNo.Text = dgv1.Item(0, intBefore).Value
               txtDesc.Text = dgv1.Item(1, intBefore).Value
               cboType.Text = dgv1.Item(2, intBefore).Value
               txtAmt.Text = dgv1.Item(3, intBefore).Value
               cboPeriod.Text = dgv1.Item(4, intBefore).Value
               nudRepeat.Value = Val(dgv1.Item(5, intBefore).Value)
               cboDaysPerWeek.Text = dgv1.Item(6, intBefore).Value
               nudStartMonth.Value = Math.Max(Val(dgv1.Item(7, intBefore).Value), 1)
               nudEndMonth.Value = Math.Max(Val(dgv1.Item(8, intBefore).Value), 1)
               ' Column 9 gets twelve more colons, so it splits into at least 12 parts, one for each
               ' monthly amount box; parts it lacks are blank.
               strArray = Split(dgv1.Item(9, intBefore).Value & StrDup(12, ":"), ":")
               txtAmt1.Text = GeneralModule.FormatCell(strArray(0))
               txtAmt2.Text = GeneralModule.FormatCell(strArray(1))
               txtAmt3.Text = GeneralModule.FormatCell(strArray(2))
               txtAmt4.Text = GeneralModule.FormatCell(strArray(3))
               txtAmt5.Text = GeneralModule.FormatCell(strArray(4))
               txtAmt6.Text = GeneralModule.FormatCell(strArray(5))
               txtAmt7.Text = GeneralModule.FormatCell(strArray(6))
               txtAmt8.Text = GeneralModule.FormatCell(strArray(7))
               txtAmt9.Text = GeneralModule.FormatCell(strArray(8))
               txtAmt10.Text = GeneralModule.FormatCell(strArray(9))
               txtAmt11.Text = GeneralModule.FormatCell(strArray(10))
               txtAmt12.Text = GeneralModule.FormatCell(strArray(11))
               If cboPeriod.Text = "Monthly" Then
                  gbMonths.Visible = True
               Else
                  gbMonths.Visible = False
               End If
            End If

            blnUpdateExisting = True
         
            SetFields(True)
        
         End If

         txtDesc.Focus()
      End If
   End Sub

   ''' <summary>
   ''' Blank is accepted and zero passes. Text that is not numeric or is negative is cleared and
   ''' focus returns to the box. The other monthly amount boxes follow the same rule.
   ''' </summary>
   Private Sub txtAmt1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmt1.Leave
      If Len(txtAmt1.Text) > 0 Then
         If Not IsNumeric(txtAmt1.Text) Then
            MsgBox("Must be blank or numeric")
            txtAmt1.Text = ""
            txtAmt1.Focus()
            Exit Sub
         ElseIf CDbl(txtAmt1.Text) < 0 Then
            MsgBox("Must be a positive value")
            txtAmt1.Text = ""
            txtAmt1.Focus()
         End If
      End If
   End Sub

   Private Sub txtAmt2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmt2.Leave
      If Len(txtAmt2.Text) > 0 Then
         If Not IsNumeric(txtAmt2.Text) Then
            MsgBox("Must be blank or numeric")
            txtAmt2.Text = ""
            txtAmt2.Focus()
            Exit Sub
         ElseIf CDbl(txtAmt2.Text) < 0 Then
            MsgBox("Must be a positive value")
            txtAmt2.Text = ""
            txtAmt2.Focus()
         End If
      End If
   End Sub

   Private Sub txtAmt3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmt3.Leave
      If Len(txtAmt3.Text) > 0 Then
         If Not IsNumeric(txtAmt3.Text) Then
            MsgBox("Must be blank or numeric")
            txtAmt3.Text = ""
            txtAmt3.Focus()
            Exit Sub
         ElseIf CDbl(txtAmt3.Text) < 0 Then
            MsgBox("Must be a positive value")
            txtAmt3.Text = ""
            txtAmt3.Focus()
         End If
      End If
   End Sub

   Private Sub txtAmt4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmt4.Leave
      If Len(txtAmt4.Text) > 0 Then
         If Not IsNumeric(txtAmt4.Text) Then
            MsgBox("Must be blank or numeric")
            txtAmt4.Text = ""
            txtAmt4.Focus()
            Exit Sub
         ElseIf CDbl(txtAmt4.Text) < 0 Then
            MsgBox("Must be a positive value")
            txtAmt4.Text = ""
            txtAmt4.Focus()
         End If
      End If
   End Sub

   Private Sub txtAmt5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmt5.Leave
      If Len(txtAmt5.Text) > 0 Then
         If Not IsNumeric(txtAmt5.Text) Then
            MsgBox("Must be blank or numeric")
            txtAmt5.Text = ""
            txtAmt5.Focus()
            Exit Sub
         ElseIf CDbl(txtAmt5.Text) < 0 Then
            MsgBox("Must be a positive value")
            txtAmt5.Text = ""
            txtAmt5.Focus()
         End If
      End If
   End Sub

   Private Sub txtAmt6_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmt6.Leave
      If Len(txtAmt6.Text) > 0 Then
         If Not IsNumeric(txtAmt6.Text) Then
            MsgBox("Must be blank or numeric")
            txtAmt6.Text = ""
            txtAmt6.Focus()
            Exit Sub
         ElseIf CDbl(txtAmt6.Text) < 0 Then
            MsgBox("Must be a positive value")
            txtAmt6.Text = ""
            txtAmt6.Focus()
         End If
      End If
   End Sub

   Private Sub txtAmt7_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmt7.Leave
      If Len(txtAmt7.Text) > 0 Then
         If Not IsNumeric(txtAmt7.Text) Then
            MsgBox("Must be blank or numeric")
            txtAmt7.Text = ""
            txtAmt7.Focus()
            Exit Sub
         ElseIf CDbl(txtAmt7.Text) < 0 Then
            MsgBox("Must be a positive value")
            txtAmt7.Text = ""
            txtAmt7.Focus()
         End If
      End If
   End Sub

End Class
