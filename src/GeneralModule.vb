Imports System.IO
Imports System.Drawing.Font
Imports System.Drawing.Printing
Imports System.Security.Cryptography

''' <summary>
''' Holds the budgeting program's shared state and helpers. User preferences are kept with
''' GetSetting and SaveSetting under an application name built by RegoFunctions.DecodeProductCode
''' from glbProductCode. Colours, stored as ARGB integers, and font sizes are applied to forms, and
''' month names and numbers are rotated to start at the configured first month of the budget year.
''' Encrypted files pass through a temporary plain-text copy before being loaded into the in-memory
''' grids. AppendAFile must run before LoadDGVTrans, because it fills dgvValids (unique number to
''' group and item), which LoadDGVTrans uses to resolve each transaction;
''' Calculate_Actual_GLB_Totals then sums dgvTrans into glbASMthVal and glbAIMthVal.
''' </summary>
Module GeneralModule
    Public strCustomer As String = ""
    Public strCurrentPassword = ""
    Public strCurrentFileName As String = ""
    Public strCurrentTransFileName As String = ""
    Public strMoveArray(100) As String
    ''' <summary>
    ''' AppendAFile gives this font to the name cell of three-field lines.
    ''' </summary>
    Public hdgFont As New Font("arial", 10, FontStyle.Bold)
    Public intPageNo As Integer = 0
    ''' <summary>
    ''' Scratch line and field array shared by AppendAFile and LoadDGVTrans; each call overwrites
    ''' whatever the other left here.
    ''' </summary>
    Public srLine As String
    Public strArr() As String
    ''' <summary>
    ''' Last colour picked in ChangeColor, as an ARGB integer.
    ''' </summary>
    Public intColor As Integer
    ''' <summary>
    ''' The glb...Color fields hold ARGB integers; 0 means "not set", which ControlColor and
    ''' AppendAFile treat as keeping the default colour.
    ''' </summary>
    Public glbButtonColor As Integer
    Public glbScreenColor As Integer
    Public glbLabelColor As Integer
    Public glbIncomeColor As Integer
    Public glbHeadingColor As Integer
    Public blnCancelReport As Boolean = False
    Public blnPrinterSelection As Boolean = False
    Public blnNewBudget As Boolean = True
    Public blnCombine As Boolean = True
    Public blnIncomeNegative As Boolean = True
    Public blnShowZeroes As Boolean = True
    Public blnShowCommas As Boolean = True
    Public blnAllowPaymentsAndIncome As Boolean = True
    Public clrActualBackground As Color = Color.LawnGreen
    Public glbDateCSVFormat As String = "ddMMyyyy"
    Public glbDateDisplayedFormat As String = "dd/MM/yyyy"
    Public glbMultiDesc As String = "Multiple selection in progress"
    Public frmHelp As New Form
    ''' <summary>
    ''' A double-quote character.
    ''' </summary>
    Public strquote As Char = Chr(34)
    ''' <summary>
    ''' The machine-wide application data folder, resolved once when the module is first used.
    ''' </summary>
    Public glbProgramDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
    Public glbStorageFolder As String = ""
    Public blnSaveItems As Boolean = False
    Public blnLoad As Boolean = False
    Public glbDefaultFolder As String = ""
    Public glbLastFileName As String = ""
    ''' <summary>
    ''' First month of the budget year, as text "1" to "12"; Return_Month_Names and
    ''' Return_Column_Month_Numbers rotate their output to start there.
    ''' </summary>
    Public glbCalendarType As String = "1"
    Public glbOldFontSize As Single
    Public glbNewFontSize As Single
    Public glbProductCode As String = "SB"
    ''' <summary>
    ''' Index 0 is January; the lookups below compare against these three-letter names.
    ''' </summary>
    Public glbMonthNamesG() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
    ''' <summary>
    ''' VB bounds make this 13 by 7; CalcWeekDates uses rows 0 to 11 (calendar months) and columns 0
    ''' to 6 (weeks).
    ''' </summary>
    Public glbMonthWeeks(12, 6) As String
    ''' <summary>
    ''' These grids are never placed on a form; they serve as in-memory tables. SetupDGVtrans and
    ''' SetupDGVValids give them their columns.
    ''' </summary>
    Public dgvTrans As DataGridView = New DataGridView
    Public dgvValids As DataGridView = New DataGridView
    Public dgvAItemMths As DataGridView = New DataGridView
    Public glbUniqueNo As Integer = 0
    Public glbBSMthVal(12) As Integer
    Public glbBIMthVal(12) As Integer
    ''' <summary>
    ''' Indexed by budget column position 0 to 11, not by calendar month;
    ''' Calculate_Actual_GLB_Totals refills them, and slot 12 is never written.
    ''' </summary>
    Public glbASMthVal(12) As Double
    Public glbAIMthVal(12) As Double

    ''' <summary>
    ''' Fills glbMonthWeeks with "dd/MM to dd/MM" ranges for every month of the current year, with
    ''' weeks running Sunday to Saturday and clipped to the month's ends.
    ''' </summary>
    Sub CalcWeekDates()
        Dim intDaysCount2 As Integer = 0
        Dim intLoopCount As Integer = 0
        Dim strEnd As String = ""
        Dim strMth As String = ""
        ' Column 0 is not cleared here because the first week of every month is always written
        ' below.
        For intLoopCount = 0 To 11
            glbMonthWeeks(intLoopCount, 1) = ""
            glbMonthWeeks(intLoopCount, 2) = ""
            glbMonthWeeks(intLoopCount, 3) = ""
            glbMonthWeeks(intLoopCount, 4) = ""
            glbMonthWeeks(intLoopCount, 5) = ""
            glbMonthWeeks(intLoopCount, 6) = ""
        Next
        Dim blnLeapYear As Boolean = False
        ' A year counts as a leap year when it divides by 4; that alone picks 29 or 28 for
        ' February.
        If CInt(Format(Now, "yyyy")) Mod 4 = 0 Then
            blnLeapYear = True
        End If
        For intLoopCount = 0 To 11
            Select Case glbMonthNamesG(intLoopCount)
                Case "Jan"
                    strMth = "01" : strEnd = "31"
                Case "Feb"
                    strMth = "02"
                    If blnLeapYear = True Then
                        strEnd = "29"
                    Else
                        strEnd = "28"
                    End If
                Case "Mar" : strMth = "03" : strEnd = "31"
                Case "Apr" : strMth = "04" : strEnd = "30"
                Case "May" : strMth = "05" : strEnd = "31"
                Case "Jun" : strMth = "06" : strEnd = "30"
                Case "Jul" : strMth = "07" : strEnd = "31"
                Case "Aug" : strMth = "08" : strEnd = "31"
                Case "Sep" : strMth = "09" : strEnd = "30"
                Case "Oct" : strMth = "10" : strEnd = "31"
                Case "Nov" : strMth = "11" : strEnd = "30"
                Case "Dec" : strMth = "12" : strEnd = "31"
            End Select
            Dim DStart As Date
            Dim DEnd As Date
            ' The "yyyy-MM-dd" form is parsed the same way whatever the regional date order.
            DStart = Date.Parse(Now.Year & "-" & strMth & "-" & "01")
            DEnd = Date.Parse(Now.Year & "-" & strMth & "-" & strEnd)
            ' DayOfWeek counts Sunday as 0 and Saturday as 6.
            Dim intFirstDayOfWeek As Integer = DStart.DayOfWeek
            Dim intExtraDays As Integer = 0
            Dim strStartString As String = ""
            ' The first week runs to Saturday: a month starting on Wednesday (3) gets 6 - 3 = 3
            ' extra days, so its first range is the 1st to the 4th.
            intExtraDays = 6 - intFirstDayOfWeek
            For intDaysCount2 = 0 To 6
                ' Once the previous week ended on the month's last day, DStart has moved into the
                ' next month and no more weeks are written. For example, the week ending 31/03
                ' moves DStart to 01/04 and stops March.
                If DStart.Month <> DEnd.Month Then Exit For
                Dim dteNextDay As Date = DateAdd(DateInterval.Day, intExtraDays, DStart)
                ' Clips the last week to the month end, so a week that would run to 02/05 becomes
                ' "dd/04 to 30/04".
                If dteNextDay.Month <> DEnd.Month Then dteNextDay = DEnd
                strStartString = Format(DStart, "dd/MM") & " to " & Format(dteNextDay, "dd/MM")
                glbMonthWeeks(intLoopCount, intDaysCount2) = strStartString
                DStart = DateAdd(DateInterval.Day, 1, dteNextDay)
                ' Each later week starts the day after the previous Saturday and covers 7 days
                ' (start plus 6).
                intExtraDays = 6
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shows a colour dialog; on OK it paints PassObject's background and the sample's foreground
    ''' ("F") or background (any other value). It stores the ARGB value in PassObject.Tag for the
    ''' caller to save. Cancel changes nothing. Members are reached late-bound through Object.
    ''' </summary>
    Sub ChangeColor(ByRef PassObject As Object, passGround As String, ByRef PassSample As Object)
        Dim clrDialog As New ColorDialog
        If clrDialog.ShowDialog = DialogResult.OK Then
            intColor = clrDialog.Color.ToArgb
            Dim gr As Color = Color.FromArgb(intColor)
            If passGround = "F" Then
                PassObject.backcolor = gr
                PassSample.forecolor = gr
            Else
                PassObject.BackColor = gr
                PassSample.backcolor = gr
            End If
            PassObject.tag = intColor
        End If
    End Sub

    ''' <summary>
    ''' Reads key PassType from the "Color" section. A missing key ("*" default) or a non-numeric
    ''' value gives 0, which callers treat as "use the default colour".
    ''' </summary>
    Function Get_Settings_Color_Background(PassType As String) As Integer
        Dim passColor As String = Trim(GetSetting(RegoFunctions.DecodeProductCode(glbProductCode), "Color", PassType, "*"))
        If passColor = "*" Then
            Return 0
        ElseIf IsNumeric(passColor) Then
            Return CInt(passColor)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' A missing setting yields the program folder; a saved folder that no longer exists yields ""
    ''' rather than a fallback.
    ''' </summary>
    Function Get_Settings_Folder() As String
        Dim passfolder As String = Trim(GetSetting(RegoFunctions.DecodeProductCode(glbProductCode), "File", "Folder", "*"))
        If passfolder = "*" Then
            Return My.Application.Info.DirectoryPath
        ElseIf Directory.Exists(passfolder) Then
            Return passfolder
        Else
            Return ""
        End If
    End Function

    Sub Save_Settings_Folder(PassFolder As String)
        ' An empty argument is ignored. A folder that does not exist removes the stored value, so
        ' the next Get_Settings_Folder returns the program folder.
        If PassFolder <> "" Then
            Dim productInfo As String = RegoFunctions.DecodeProductCode(glbProductCode)
            If Directory.Exists(PassFolder) Then
                SaveSetting(productInfo, "File", "Folder", PassFolder)
            Else
                DeleteSetting(productInfo, "File", "Folder")
            End If
        End If
    End Sub

    ''' <summary>
    ''' A missing setting returns "" silently; a stale one also returns "" but first shows the
    ''' stored name in a message box.
    ''' </summary>
    Public Function Get_Settings_Last_FileName() As String
        Dim passfilename As String = Trim(GetSetting(RegoFunctions.DecodeProductCode(glbProductCode), "File", "LastFile", "*"))
        If passfilename = "*" Then
            Return ""
        ElseIf File.Exists(passfilename) Then
            Return passfilename
        Else
            MsgBox("Last file no longer exists. File name was " & passfilename)
            Return ""
        End If
    End Function

    Public Sub Save_Settings_Last_FileName(PassFileName As String)
        If PassFileName <> "" Then
            Dim productInfo As String = RegoFunctions.DecodeProductCode(glbProductCode)
            ' Only an existing file is remembered; otherwise the setting is deleted so the stale
            ' name is not offered next time.
            If File.Exists(PassFileName) Then
                SaveSetting(productInfo, "File", "LastFile", PassFileName)
            Else
                DeleteSetting(productInfo, "File", "LastFile")
            End If
        End If
    End Sub

    Public Sub Save_Settings_Calendar(PassCalendar As String)
        Dim productInfo As String = RegoFunctions.DecodeProductCode(glbProductCode)
        SaveSetting(productInfo, "Calendar", "Type", PassCalendar)
    End Sub

    ''' <summary>
    ''' Defaults to "1" (a January start) when nothing is stored.
    ''' </summary>
    Public Function Get_Settings_Calendar() As String
        Dim passCalendarType As String = Trim(GetSetting(RegoFunctions.DecodeProductCode(glbProductCode), "Calendar", "Type", "*"))
        If passCalendarType = "*" Then
            Return "1"
        Else
            Return passCalendarType
        End If
    End Function

    Public Sub Save_Settings_Color_Background(Passtype As String, PassColor As Integer)
        Dim productInfo As String = RegoFunctions.DecodeProductCode(glbProductCode)
        ' SaveSetting keeps the integer as text; Get_Settings_Color_Background turns it back with
        ' CInt.
        SaveSetting(productInfo, "Color", Passtype, PassColor)
    End Sub

    ''' <summary>
    ''' When the new value is DBNull (the text is also cleared) or 0, the field takes its colour
    ''' from passOrigColorField and Tag records an ARGB value. Any other value becomes the colour of
    ''' both the field and the sample and is stored in Tag as is.
    ''' </summary>
    Private Sub SetaColor(ByRef passField As Object, ByVal passNewColorField As Object, ByVal passOrigColorField As Object, ByVal passGround As Object, ByRef passSamplefield As Object)
        If IsDBNull(passNewColorField) Then
            passField.Text = ""
            If passGround = "B" Then
                passField.BackColor = passOrigColorField.BackColor
                passField.Tag = passField.BackColor.ToArgb
            Else
                passField.backcolor = passOrigColorField.foreColor
                passField.Tag = passField.foreColor.ToArgb
            End If
        ElseIf passNewColorField = 0 Then
            If passGround = "B" Then
                passField.BackColor = passOrigColorField.BackColor
                passField.Tag = passField.BackColor.ToArgb
            Else
                passField.backColor = passOrigColorField.foreColor
                passField.Tag = passField.foreColor.ToArgb
            End If
        Else
            Dim i As Integer = passNewColorField
            Dim gr As Color = Color.FromArgb(i)
            If passGround = "B" Then
                passField.BackColor = gr
                passSamplefield.BackColor = gr
                passField.Tag = i
            Else
                passField.backColor = gr
                passSamplefield.foreColor = gr
                passField.Tag = i
            End If
        End If
    End Sub

    Public Sub Save_Settings_Combine(PassCombine As String)
        Dim productInfo As String = RegoFunctions.DecodeProductCode(glbProductCode)
        SaveSetting(productInfo, "Combine", "Type", PassCombine)
    End Sub

    ''' <summary>
    ''' Only the exact, case-sensitive text "Yes" gives True; a missing key or any other text gives
    ''' False. The Negative and ShowZeroes readers follow the same rule.
    ''' </summary>
    Public Function Get_Settings_Combine() As Boolean
        Dim passCombine As String = Trim(GetSetting(RegoFunctions.DecodeProductCode(glbProductCode), "Combine", "Type", "*"))
        If passCombine = "*" Then
            Return False
        ElseIf passCombine = "Yes" Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub Save_Settings_Negative(PassNegative As String)
        Dim productInfo As String = RegoFunctions.DecodeProductCode(glbProductCode)
        SaveSetting(productInfo, "Negative", "Type", PassNegative)
    End Sub

    ''' <summary>
    ''' Read into blnIncomeNegative elsewhere, it flips the signs used in
    ''' Calculate_Actual_GLB_Totals.
    ''' </summary>
    Public Function Get_Settings_Negative() As Boolean
        Dim passNegative As String = Trim(GetSetting(RegoFunctions.DecodeProductCode(glbProductCode), "Negative", "Type", "*"))
        If passNegative = "*" Then
            Return False
        ElseIf passNegative = "Yes" Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub Save_Settings_ShowZeroes(PassShowZeroes As String)
        Dim productInfo As String = RegoFunctions.DecodeProductCode(glbProductCode)
        SaveSetting(productInfo, "ShowZeroes", "Type", PassShowZeroes)
    End Sub

    Public Sub Save_Settings_ShowCommas(PassShowCommas As String)
        Dim productInfo As String = RegoFunctions.DecodeProductCode(glbProductCode)
        SaveSetting(productInfo, "ShowCommas", "Type", PassShowCommas)
    End Sub

    Public Sub Save_Settings_AllowPaymentsAndIncome(PassAllowPaymentsAndIncome As String)
        Dim productInfo As String = RegoFunctions.DecodeProductCode(glbProductCode)
        SaveSetting(productInfo, "AllowPaymentsAndIncome", "Type", PassAllowPaymentsAndIncome)
    End Sub

    Public Function Get_Settings_ShowZeroes() As Boolean
        Dim passShowZeroes As String = Trim(GetSetting(RegoFunctions.DecodeProductCode(glbProductCode), "ShowZeroes", "Type", "*"))
        If passShowZeroes = "*" Then
            Return False
        ElseIf passShowZeroes = "Yes" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Unlike Combine, Negative and ShowZeroes, a missing key defaults to True here; stored text
    ''' other than "Yes" still gives False.
    ''' </summary>
    Public Function Get_Settings_ShowCommas() As Boolean
        Dim passCommas As String = Trim(GetSetting(RegoFunctions.DecodeProductCode(glbProductCode), "ShowCommas", "Type", "*"))
        If passCommas = "*" Then
            Return True
        ElseIf passCommas = "Yes" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' A missing key defaults to True, matching the field's initial value; this flag decides
    ''' whether SetupDGVtrans and LoadDGVTrans build dgvAItemMths.
    ''' </summary>
    Public Function Get_Settings_AllowPaymentsAndIncome() As Boolean
        Dim passAllowPaymentsAndIncome As String = Trim(GetSetting(RegoFunctions.DecodeProductCode(glbProductCode), "AllowPaymentsAndIncome", "Type", "*"))
        If passAllowPaymentsAndIncome = "*" Then
            Return True
        ElseIf passAllowPaymentsAndIncome = "Yes" Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub ScreenChange(ByRef PassForm As Form)
        ' The icon is loaded from an embedded resource named relative to the form's own type, so
        ' the resource must sit in that type's assembly and namespace.
        PassForm.Icon = New Icon(PassForm.GetType, "SimpleBudget.ico")
        ControlColor(PassForm, glbScreenColor, "B")
        ' Only the form's direct children are visited; buttons and labels inside panels or group
        ' boxes keep their colours.
        For Each ctrl As Control In PassForm.Controls
            If TypeOf ctrl Is Button Then
                ControlColor(ctrl, glbButtonColor, "B")
            End If
            If TypeOf ctrl Is Label Then
                ControlColor(ctrl, glbLabelColor, "B")
            End If
        Next
    End Sub

    ''' <summary>
    ''' "B" sets the background and anything else the foreground. A zero background resets buttons
    ''' to the system Control colour and leaves other controls alone; a zero foreground changes
    ''' nothing.
    ''' </summary>
    Public Sub ControlColor(ByRef PassControl As Control, PassColorVal As Integer, PassGround As String)
        If PassGround = "B" Then
            If Not IsDBNull(PassColorVal) Then
                If PassColorVal <> 0 Then
                    Dim gr As Color = Color.FromArgb(PassColorVal)
                    PassControl.BackColor = gr
                Else
                    If TypeOf PassControl Is Button Then PassControl.BackColor = Color.FromKnownColor(KnownColor.Control)
                End If
            Else
                If TypeOf PassControl Is Button Then PassControl.BackColor = Color.FromKnownColor(KnownColor.Control)
            End If
        Else
            If Not IsDBNull(PassColorVal) Then
                If PassColorVal <> 0 Then
                    Dim gr As Color = Color.FromArgb(PassColorVal)
                    PassControl.ForeColor = gr
                End If
            End If
        End If
    End Sub

    Public Sub FontChange(ByRef PassForm As Form)
        ' Like ScreenChange, only top-level buttons and labels are reached.
        For Each ctrl As Control In PassForm.Controls
            If TypeOf ctrl Is Button Then
                ControlFont(ctrl, glbOldFontSize, glbNewFontSize)
            End If
            If TypeOf ctrl Is Label Then
                ControlFont(ctrl, glbOldFontSize, glbNewFontSize)
            End If
        Next
    End Sub

    Public Sub ControlFont(ByRef PassControl As Control, PassOldFontSize As Single, PassNewFontSize As Single)
        If Not IsDBNull(PassNewFontSize) Then
            If PassNewFontSize <> 0 Then
                Dim f As Font = PassControl.Font
                ' Only fonts at exactly the old size change. With old 8.25 and new 10, a label at
                ' 8.25 becomes 10 while a heading at 12 keeps its size. Name and style are kept.
                If f.Size = PassOldFontSize Then PassControl.Font = New Font(f.Name, PassNewFontSize, f.Style)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Normalises amount text. Blank gives "". "12.5" (dot at position 3 of 4) becomes "12.50".
    ''' "12.00" (dot at position 3 of 5) loses ".00" and becomes "12". "12.50" and values without a
    ''' dot pass through, the latter untrimmed.
    ''' </summary>
    Public Function FormatCell(PassVal As String) As String
        Dim strVal As String = ""
        Dim strNewStr As String = Trim(PassVal)
        If Len(Trim(strNewStr)) = 0 Then
            strVal = ""
        ElseIf strNewStr.Contains(".") Then
            ' InStr is 1-based, so "dot at Len - 1" means exactly one digit follows it.
            If InStr(strNewStr, ".") = Len(strNewStr) - 1 Then
                strNewStr = strNewStr & "0"
            ElseIf InStr(strNewStr, ".") = Len(strNewStr) - 2 Then
                strNewStr = strNewStr.Replace(".00", "")
            End If
            strVal = strNewStr
        Else
            strVal = PassVal
        End If
        Return strVal
    End Function

    ''' <summary>
    ''' Returns "" unless both arguments are numeric. Otherwise it adds passIncreasePercentage per
    ''' cent to the value.
    ''' </summary>
    Public Function IncreaseCellBy(PassVal As String, passIncreasePercentage As String, passFullDollar As Boolean) As String
        Dim passoutVal As String = ""
        Dim passNumberVal As Double = 0
        Dim passIntVal As Integer = 0
        Dim passIncrease As Double = 0
        If IsNumeric(PassVal) And IsNumeric(passIncreasePercentage) Then
            passNumberVal = PassVal
            passIncrease = passIncreasePercentage
            If passFullDollar Then
                ' Assigning to an Integer rounds half to even: 100 plus 2.5% = 102.5 gives 102,
                ' while 103.5 would give 104.
                passIntVal = (passNumberVal + ((passNumberVal * passIncrease) / 100))
                passoutVal = FormatCell(passIntVal.ToString)
            Else
                ' Without rounding, 100 plus 2.5% gives 102.5, which FormatCell turns into
                ' "102.50".
                passoutVal = FormatCell(passNumberVal + CDbl(((passNumberVal * passIncrease) / 100).ToString))
            End If
        End If
        Return passoutVal
    End Function

    ''' <summary>
    ''' Returns the 0-based calendar month for a three-letter name, ignoring case and surrounding
    ''' spaces. An unmatched name returns 0, the same as "Jan".
    ''' </summary>
    Public Function Return_Month_No(passMonth As String) As Integer
        Dim intLoop As Integer = 0
        Dim intMonthNo As Integer = 0
        Try
            intLoop = 0
            For intLoop = 0 To 11
                If Trim(LCase(passMonth)) = LCase(glbMonthNamesG(intLoop)) Then
                    intMonthNo = intLoop
                    Exit For
                End If
            Next
            Return intMonthNo
        Catch
            MsgBox("Logic error detected. Default to start at month 1. ie January")
            Return intMonthNo
        End Try
    End Function

    Public Function Return_Month_No_From_Col_Header(passMonth As String) As Integer
        ' Matches against the rotated names, so the result is a column position. With calendar
        ' type "7", "Jul" gives 0 and "Jan" gives 6.
        Dim strMonths() As String = Return_Month_Names(glbCalendarType)
        Dim intLoop As Integer = 0
        Dim intMonthNo As Integer = 0
        Try
            intLoop = 0
            For intLoop = 0 To 11
                If Trim(LCase(passMonth)) = LCase(strMonths(intLoop)) Then
                    intMonthNo = intLoop
                    Exit For
                End If
            Next
            Return intMonthNo
        Catch
            MsgBox("Logic error detected. Default to start at month 1. ie January")
            Return intMonthNo
        End Try
    End Function

    ''' <summary>
    ''' Builds the 12 month abbreviations starting at PassMonth (1 to 12). For 7 that is Jul to Dec,
    ''' then Jan to Jun. The array has 13 slots and the last stays Nothing.
    ''' </summary>
    Public Function Return_Month_Names(PassMonth As Integer) As String()
        Dim intloopcount2 As Integer = 0
        Dim intFirstmonth As Integer = PassMonth - 1
        Dim strMonthNames(12) As String
        Try
            intloopcount2 = 0
            Do While intloopcount2 < 12
                ' A PassMonth outside 1 to 12 puts the index out of range; the Catch then shows a
                ' message and returns the plain Jan-to-Dec order.
                strMonthNames(intloopcount2) = glbMonthNamesG(intFirstmonth)
                intFirstmonth = intFirstmonth + 1
                ' Wraps from December back to January.
                If intFirstmonth = 12 Then intFirstmonth = 0
                intloopcount2 = intloopcount2 + 1
            Loop
            Return strMonthNames
        Catch
            MsgBox("Logic error detected. Default to start at month 1. ie January")
            For intloopcount2 = 0 To 11
                strMonthNames(intloopcount2) = glbMonthNamesG(intloopcount2)
            Next
            Return strMonthNames
        End Try
    End Function

    ''' <summary>
    ''' Gives the 0-based calendar month for each column position under glbCalendarType. Type "4"
    ''' yields 3, 4, ... 11, 0, 1, 2. The text value converts implicitly to a number.
    ''' </summary>
    Public Function Return_Column_Month_Numbers() As Integer()
        Dim intloopcount2 As Integer = 0
        Dim intMonthNumber As Integer = glbCalendarType - 1
        Dim intMonthNumbers(12) As Integer
        Try
            Do While intloopcount2 < 12
                intMonthNumbers(intloopcount2) = intMonthNumber
                intMonthNumber = intMonthNumber + 1
                If intMonthNumber = 12 Then intMonthNumber = 0
                intloopcount2 = intloopcount2 + 1
            Loop
            Return intMonthNumbers
        Catch
            MsgBox("Logic error detected. Default to start at month 1. ie January")
            ' The fallback fills all 13 slots with 0 to 12, so columns map straight to calendar
            ' months.
            For intloopcount2 = 0 To 12
                intMonthNumbers(intloopcount2) = intloopcount2
            Next
            Return intMonthNumbers
        End Try
    End Function

    Public Sub CopyFilesOnlyWithWildCard(passFolderSource As String, passWildCards As String, passFolderDest As String)
        Try
            ' Searches subfolders too, but every match lands directly in passFolderDest; files
            ' with the same name overwrite each other, and the last one copied remains.
            Dim filesToCopy As String() = Directory.GetFiles(passFolderSource, passWildCards, IO.SearchOption.AllDirectories)
            For Each FileName As String In filesToCopy
                If File.Exists(FileName) Then
                    ' Existing destination files are overwritten. Any failure ends the copy at
                    ' that point with one message box.
                    File.Copy(FileName, IO.Path.Combine(passFolderDest, IO.Path.GetFileName(FileName)), True)
                End If
            Next
        Catch ex As Exception
            MsgBox("Copying files from " & passFolderSource & "with wildcard = " & passWildCards & " To " & passFolderDest & vbCrLf & "error = " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Encrypts a whole file with DES, using a fixed key and IV that Decrypt must repeat. It
    ''' returns False after a message on any error, and an output file already created may be left
    ''' partial.
    ''' </summary>
    Public Function Encrypt(ByVal passInputFileName As String, ByVal passOutputFileName As String) As Boolean
        Try
            Dim DES As New DESCryptoServiceProvider
            DES.Key = System.Text.ASCIIEncoding.ASCII.GetBytes("12345678")
            DES.IV = System.Text.ASCIIEncoding.ASCII.GetBytes("12345678")
            Dim desencrypt As ICryptoTransform = DES.CreateEncryptor(DES.Key, DES.IV)
            Using inFile As FileStream = New FileStream(passInputFileName, FileMode.Open, FileAccess.Read), outFile As FileStream = New FileStream(passOutputFileName, FileMode.Create, FileAccess.Write)
                Dim encryptStream As CryptoStream = New CryptoStream(outFile, desencrypt, CryptoStreamMode.Write)
                ' The whole input is read into memory; an empty file gives a zero-length array, so
                ' only a padding block is written.
                Dim byt(inFile.Length - 1) As Byte
                inFile.Read(byt, 0, byt.Length)
                encryptStream.Write(byt, 0, byt.Length)
                ' Closing the CryptoStream writes the final padded block and must come before
                ' outFile closes, or the output is cut short.
                encryptStream.Close()
                inFile.Close()
                outFile.Close()
            End Using
            Return True
        Catch ex As Exception
            MsgBox("File encryption failure. Error = " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reverses Encrypt with the same key and IV. It reads through a StreamReader and writes with a
    ''' StreamWriter, so the output is text re-encoded by the writer rather than a byte-for-byte
    ''' copy.
    ''' </summary>
    Public Function Decrypt(ByVal passInputFileName As String, ByVal passOutputFileName As String) As Boolean
        Try
            Dim DES As New DESCryptoServiceProvider
            DES.Key = System.Text.ASCIIEncoding.ASCII.GetBytes("12345678")
            DES.IV = System.Text.ASCIIEncoding.ASCII.GetBytes("12345678")
            Using fsread As New FileStream(passInputFileName, FileMode.Open, FileAccess.Read)
                Dim desdecrypt As ICryptoTransform = DES.CreateDecryptor(DES.Key, DES.IV)
                Dim cryptostreamDecr As New CryptoStream(fsread, desdecrypt, CryptoStreamMode.Read)
                Dim orignalFileData As New StreamReader(cryptostreamDecr)
                Using Writer As New StreamWriter(passOutputFileName)
                    Writer.Write(orignalFileData.ReadToEnd)
                    cryptostreamDecr.Close()
                    orignalFileData.Close()
                    Writer.Close()
                End Using
            End Using
            Return True
        Catch ex As Exception
            MsgBox("File decryption failure. Error = " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decrypts a budget file, appends its lines as rows to passDGV, and records unique number,
    ''' group and item for each line in dgvValids. It returns True after the whole file is read and
    ''' adds the file's opening balance to passOpeningBalance; the rows are appended, so calls for
    ''' several files combine them.
    ''' </summary>
    Public Function AppendAFile(ByRef passDGV As DataGridView, passFileName As String, ByRef passOpeningBalance As Integer) As Boolean
        Dim blnOpenBalanceFound As Boolean = False
        Dim strFolder As String = ""
        Dim intOBalance As Integer = 0
        Dim strOBalance As String = ""
        Dim intfolderloopcount As Integer = 0
        Dim strGroup As String = ""
        Dim strValPassword As String = ""
        Dim strArr2() As String
        ' Rebuilds the file's folder from the path: "C:\Budgets\home.sb" splits into three parts
        ' and gives "C:\Budgets\". Fewer than three parts is rejected before anything is read.
        strArr2 = Split(passFileName.Replace("/", "\"), "\")
        If strArr2.Length < 3 Then
            MsgBox("Folder path cannot be determined. File cannot be read.")
            Return blnOpenBalanceFound
        End If
        For intfolderloopcount = 0 To strArr2.Length - 2
            strFolder = strFolder & strArr2(intfolderloopcount) & "\"
        Next

        SetupDGVtrans()
        SetupDGVValids()
        dgvValids.Rows.Clear()
        ' The plain-text copy goes beside the source file, named "v" plus the time down to
        ' milliseconds (12-hour clock).
        Dim passTempFileName = strFolder & "v" & Format(Now, "hhmmssfff")
        ' On a decrypt failure the temporary file is removed; File.Delete does not raise an error
        ' when the file is absent.
        If Not Decrypt(passFileName, passTempFileName) Then
            File.Delete(passTempFileName)
            Return blnOpenBalanceFound
        End If
        ' Opened before the Try so the Finally can always close it. Every Return inside, including
        ' the early ones, still deletes the plain-text copy.
        Dim sr As StreamReader = New StreamReader(passTempFileName)
        Try
            srLine = sr.ReadLine()

            If srLine Is Nothing Then
                MsgBox("Nominated file " & passFileName & " is not in the correct format")
                Return blnOpenBalanceFound
            End If
            strGroup = ""
            strValPassword = ""
            Dim intSeparatorPos As Integer = 0
            ' The first line has two forms. Without ":::", fields are separated by ";": the
            ' customer starts at character 12 of field 0, field 1 is the opening balance, and an
            ' optional field 2 carries a 6-character prefix before the password. With ":::", the
            ' customer lies between character 12 and the separator, and up to 10 characters after
            ' the separator are the balance.
            intSeparatorPos = InStr(srLine, ":::")
            If intSeparatorPos = 0 Then
                strArr = Split(srLine, ";")
                If strArr.Length > 1 Then
                    strCustomer = Trim(Mid(strArr(0), 12, Len(strArr(0)) - 11))
                    strOBalance = strArr(1)
                    If strArr.Length < 3 OrElse strArr(2) = "Pword=" Then strValPassword = "" Else strValPassword = Trim(Mid(strArr(2), 7, Len(strArr(2)) - 6))
                End If
            Else
                strCustomer = Mid(srLine, 12, intSeparatorPos - 12)
                strOBalance = Trim(Mid(srLine, intSeparatorPos + 3, 10))
                strValPassword = ""
            End If
            ' The check applies only when the file stores a password; a mismatch returns False
            ' before any row is added to passDGV.
            If strValPassword <> "" Then
                If strValPassword <> strCurrentPassword Then
                    MsgBox("Nominated file " & passFileName & " has a password mismatch and is ignorerd")
                    Return blnOpenBalanceFound
                End If
            End If

            ' A blank or non-numeric balance counts as 0; CInt rounds a decimal balance to a whole
            ' number.
            If strOBalance = "" Then
                intOBalance = 0
            ElseIf IsNumeric(strOBalance) Then
                intOBalance = CInt(strOBalance)
            Else
                intOBalance = 0
            End If

            srLine = sr.ReadLine()
            ' In VB an empty string equals Nothing, so a blank line ends reading just as the end
            ' of the file does.
            Do Until srLine = Nothing
                ' data added so make a child record
                strArr = Split(srLine, ",")
                ' Only lines of 2, 3, 9 or 10 comma fields are accepted. Any other count shows a
                ' message, deletes the temporary file, and End then terminates the whole
                ' application.
                If Not (strArr.Length = 3 Or strArr.Length = 10 Or strArr.Length = 2 Or strArr.Length = 9) Then
                    MsgBox("Error in input file. Clear and start again")
                    sr.Close()
                    File.Delete(passTempFileName)
                    End
                End If
                ' Two- and nine-field lines lack the leading unique-number field; a comma is
                ' prepended so they split into 3 and 10 fields with an empty first field.
                If strArr.Length = 2 Then
                    srLine = "," & srLine
                ElseIf strArr.Length = 9 Then
                    srLine = "," & srLine
                End If
                strArr = Split(srLine, ",")
                Dim row As New DataGridViewRow
                Dim cell As DataGridViewCell = New DataGridViewTextBoxCell()
                If Len(strArr(0)) = 0 Then cell.Value = "" Else cell.Value = strArr(0)
                row.Cells.Add(cell)
                cell = New DataGridViewTextBoxCell()
                cell.Value = strArr(1)
                ' Three-field lines (after the padding above) get the bold heading font on their
                ' name cell.
                If strArr.Length = 3 Or strArr.Length = 4 Then cell.Style.Font = hdgFont
                ' A "Heading" line becomes the current group, which is recorded for every
                ' following line in dgvValids until the next heading.
                If strArr(2) = "Heading" Then
                    strGroup = strArr(1)
                    If IsDBNull(glbHeadingColor) Then
                    ElseIf glbHeadingColor = 0 Then
                    Else
                        Dim gr As Color = Color.FromArgb(glbHeadingColor)
                        cell.Style.BackColor = gr
                    End If
                End If
                row.Cells.Add(cell)
                cell = New DataGridViewTextBoxCell()
                cell.Value = strArr(2)
                row.Cells.Add(cell)
                ' Ten-field lines carry seven more values; the first of them (field 3) is
                ' normalised through FormatCell.
                If strArr.Length = 10 Then
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = FormatCell(strArr(3))
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(4)
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(5)
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(6)
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(7)
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(8)
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(9)
                    row.Cells.Add(cell)
                End If
                ' colors
                If strArr(2) = "Income" AndAlso Not IsDBNull(glbIncomeColor) AndAlso glbIncomeColor <> 0 Then
                    Dim gr As Color = Color.FromArgb(glbIncomeColor)
                    row.DefaultCellStyle.BackColor = gr
                End If
                passDGV.Rows.Add(row)

                ' The dgvValids row pairs the line's unique number with the current heading and
                ' the line's name; LoadDGVTrans looks transactions up by that number.
                Dim rowv As New DataGridViewRow
                cell = New DataGridViewTextBoxCell()
                cell.Value = strArr(0)
                rowv.Cells.Add(cell)
                cell = New DataGridViewTextBoxCell()
                cell.Value = strGroup
                rowv.Cells.Add(cell)
                cell = New DataGridViewTextBoxCell()
                cell.Value = strArr(1)
                rowv.Cells.Add(cell)
                Try
                    ' An error while adding this row is swallowed, so the budget row above stays
                    ' and only the lookup entry is missed.
                    dgvValids.Rows.Add(rowv)
                Catch ex As Exception
                End Try

                srLine = sr.ReadLine()
            Loop
        Finally
            sr.Close()
            sr = Nothing
            File.Delete(passTempFileName)
        End Try
        ' Lets the window repaint after a long load.
        Application.DoEvents()
        ' The balance is added only after every line was read, so an early return leaves the
        ' caller's total unchanged.
        passOpeningBalance += intOBalance
        blnOpenBalanceFound = True
        Return blnOpenBalanceFound
    End Function

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below connect QueryPageSettings and PrintPage to
    ''' whichever document PrintMyForm creates.
    ''' </summary>
    Private WithEvents m_PrintDocument As PrintDocument
    Private m_PrintBitmap As Bitmap
    ''' <summary>
    ''' BitBlt from gdi32 copies a block of pixels between device contexts; SRCCOPY makes it a
    ''' straight copy.
    ''' </summary>
    Private Declare Auto Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
    Private Const SRCCOPY As Integer = &HCC0020

    ''' <summary>
    ''' Mono's print preview has a toolbar whose Print button does nothing; there it prints the
    ''' document, as the preview's Print button does on Windows (whose preview has no ToolBar).
    ''' The toolbar is hooked once, though the preview loads each time it is shown.
    ''' </summary>
    Public Sub PrintButtonOfPreview(PassDialog As PrintPreviewDialog)
        ' The Where filter skips toolbars whose Tag is already set; setting Tag to "Print" is what
        ' keeps a second call from adding a second handler.
        For Each tb As ToolBar In PassDialog.Controls.OfType(Of ToolBar)().Where(Function(t) t.Tag Is Nothing)
            tb.Tag = "Print"
            AddHandler tb.ButtonClick, Sub(sender, e)
                                           ' The handler acts only on the button whose tooltip
                                           ' reads "Print"; PassDialog.Document must already be
                                           ' assigned when it is clicked.
                                           If e.Button.ToolTipText <> "Print" Then Exit Sub
                                           ' Replacing the controller routes printing through
                                           ' PointPrintController's page scaling; being a
                                           ' StandardPrintController, it shows no progress dialog.
                                           PassDialog.Document.PrintController = New PointPrintController
                                           PassDialog.Document.Print()
                                       End Sub
        Next
    End Sub

    ''' <summary>
    ''' libgdiplus prints text at coordinates taken as points, but lines and images in the page
    ''' unit (1/100 inch); in points scaled by 0.72 all land where the preview shows them. The
    ''' scale is set anew on each page, which is drawn with the same Graphics.
    ''' </summary>
    Private Class PointPrintController
        Inherits StandardPrintController
        Public Overrides Function OnStartPage(document As PrintDocument, e As PrintPageEventArgs) As Graphics
            Dim g As Graphics = MyBase.OnStartPage(document, e)
            g.PageUnit = GraphicsUnit.Point
            g.ResetTransform()
            ' At 0.72 points per unit, a coordinate of 100 hundredths of an inch lands at 72
            ' points, which is exactly one inch.
            g.ScaleTransform(0.72F, 0.72F)
            Return g
        End Function

        ' Told "landscape", CUPS turns the pages after the first a second time and cuts their right
        ' side; the pages are drawn landscape already, so CUPS is not told.
        Public Overrides Sub OnEndPrint(document As PrintDocument, e As PrintEventArgs)
            ' The setting is restored after the base call so later previews and prints of the same
            ' document still lay out in landscape.
            Dim blnLandscape As Boolean = document.DefaultPageSettings.Landscape
            document.DefaultPageSettings.Landscape = False
            MyBase.OnEndPrint(document, e)
            document.DefaultPageSettings.Landscape = blnLandscape
        End Sub
    End Class

    ''' <summary>
    ''' Prints a snapshot of the form's client area on one landscape page. The bitmap must be
    ''' captured before Print runs, because the PrintPage handler reads m_PrintBitmap.
    ''' </summary>
    Public Sub PrintMyForm(ByVal MyForm As Form)
        m_PrintBitmap = GetFormImage(MyForm)
        m_PrintDocument = New PrintDocument
        m_PrintDocument.DefaultPageSettings.Landscape = True
        m_PrintDocument.Print()
    End Sub

    ''' <summary>
    ''' Copies the form's client area as it appears on screen, pixel for pixel, into a new bitmap.
    ''' </summary>
    Private Function GetFormImage(ByVal MyForm As Form) As Bitmap
        ' Make a Graphics object to take the image.
        Dim frmGraphics As Graphics = MyForm.CreateGraphics()
        ' Make a Bitmap to hold the image.
        Dim bm As New Bitmap(MyForm.ClientSize.Width, MyForm.ClientSize.Height, frmGraphics)
        ' Copy the image onto the Bitmap.
        Dim bm_graphics As Graphics = Graphics.FromImage(bm)
        ' Each GetHdc locks its Graphics until the matching ReleaseHdc, so both handles are
        ' released before the objects are disposed.
        Dim hdc_bm As IntPtr = bm_graphics.GetHdc
        Dim hdc_form As IntPtr = frmGraphics.GetHdc
        BitBlt(hdc_bm, 0, 0, MyForm.ClientSize.Width, MyForm.ClientSize.Height, hdc_form, 0, 0, SRCCOPY)
        frmGraphics.ReleaseHdc(hdc_form)
        bm_graphics.ReleaseHdc(hdc_bm)
        frmGraphics.Dispose()
        bm_graphics.Dispose()
        Return bm
    End Function

    Private Sub m_PrintDocument_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles m_PrintDocument.QueryPageSettings
        ' Asked before every page, so each page is landscape regardless of printer defaults.
        e.PageSettings.Landscape = True
    End Sub

    ' Center the image on the page.
    Private Sub m_PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDocument.PrintPage
        ' Integer division centres the bitmap within the margins: margin width 1000 and bitmap
        ' width 800 put it 100 units in from the left margin. A bitmap wider than the margins
        ' starts left of the margin.
        Dim x As Integer = e.MarginBounds.X + (e.MarginBounds.Width - m_PrintBitmap.Width) \ 2
        Dim y As Integer = e.MarginBounds.Y + (e.MarginBounds.Height - m_PrintBitmap.Height) \ 2
        e.Graphics.DrawImage(m_PrintBitmap, x, y)
        ' The snapshot always fits on one page.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Gives dgvTrans its eight columns in the order LoadDGVTrans fills them. When payments and
    ''' income are allowed, it also gives dgvAItemMths item, group and twelve month columns, whose
    ''' month columns are indexed by transaction month plus 2.
    ''' </summary>
    Public Sub SetupDGVtrans()
        dgvTrans.ColumnCount = 8
        dgvTrans.Columns(0).Name = "Month"
        dgvTrans.Columns(1).Name = "Date"
        dgvTrans.Columns(2).Name = "Group"
        dgvTrans.Columns(3).Name = "Item"
        dgvTrans.Columns(4).Name = "Description"
        dgvTrans.Columns(5).Name = "Type"
        dgvTrans.Columns(6).Name = "Value"
        dgvTrans.Columns(7).Name = "Unique No"
        If blnAllowPaymentsAndIncome Then
            dgvAItemMths.ColumnCount = 14
            dgvAItemMths.Columns(0).Name = "Item"
            dgvAItemMths.Columns(1).Name = "Group"
            dgvAItemMths.Columns(2).Name = "Month 1"
            dgvAItemMths.Columns(3).Name = "Month 2"
            dgvAItemMths.Columns(4).Name = "Month 3"
            dgvAItemMths.Columns(5).Name = "Month 4"
            dgvAItemMths.Columns(6).Name = "Month 5"
            dgvAItemMths.Columns(7).Name = "Month 6"
            dgvAItemMths.Columns(8).Name = "Month 7"
            dgvAItemMths.Columns(9).Name = "Month 8"
            dgvAItemMths.Columns(10).Name = "Month 9"
            dgvAItemMths.Columns(11).Name = "Month 10"
            dgvAItemMths.Columns(12).Name = "Month 11"
            dgvAItemMths.Columns(13).Name = "Month 12"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds dgvTrans and dgvAItemMths from the encrypted transaction file. Group and item names
    ''' are resolved through dgvValids, so AppendAFile must have loaded the budget first. When the
    ''' file is missing, both grids are simply left empty.
    ''' </summary>
    Public Sub LoadDGVTrans()
        Dim strDefaultFolder As String = ""
        Dim strArr2() As String
        Dim intfolderloopcount As Integer = 0
        Dim intValsLoopCount As Integer = 0
        Dim intLoopCountTransMonth As Integer = 0
        Dim blnFound As Boolean = False
        Dim strGroup As String = ""
        Dim strItem As String = ""
        Dim dblCurrentValue As Double = 0
        dgvTrans.Rows.Clear()
        dgvAItemMths.Rows.Clear()
        If File.Exists(strCurrentTransFileName) Then
            Try
                ' Keeps a copy with "Backup" appended to the name before reading; a failed copy is
                ' ignored.
                File.Copy(strCurrentTransFileName, strCurrentTransFileName & "Backup", True)
            Catch passExc As Exception
            End Try
            strArr2 = Split(Replace(strCurrentTransFileName, "/", "\"), "\")
            If strArr2.Length < 3 Then
                MsgBox("Folder path cannot be determined. File cannot be read.")
                Exit Sub
            End If
            For intfolderloopcount = 0 To strArr2.Length - 2
                strDefaultFolder = strDefaultFolder & strArr2(intfolderloopcount) & "\"
            Next
            Dim passTempFileName = strDefaultFolder & "t" & Format(Now, "hhmmssfff")
            Dim sr As StreamReader = Nothing
            Try
                ' The return value is not checked; if decrypting fails, the reader below raises an
                ' exception and control moves to the Catch branch.
                Decrypt(strCurrentTransFileName, passTempFileName)
                sr = New StreamReader(passTempFileName)
                srLine = sr.ReadLine()
                Do Until srLine = Nothing
                    strArr = Split(srLine, ",")
                    ' Each line must have 8 fields: month number, date, two fields not used here,
                    ' description, type, value and unique number. Any other count deletes both the
                    ' temporary file and the transaction file, then End terminates the
                    ' application.
                    If strArr.Length <> 8 Then
                        MsgBox("Error in transaction input file. File will be cleared so you can start again")
                        sr.Close()
                        File.Delete(passTempFileName)
                        File.Delete(strCurrentTransFileName)
                        End
                    End If
                    Dim row As New DataGridViewRow
                    blnFound = False
                    strGroup = ""
                    strItem = ""
                    intValsLoopCount = 0
                    ' Stopping at RowCount - 2 leaves out the final row, which, with
                    ' AllowUserToAddRows at its default, is the empty new row. A unique number
                    ' with no match leaves group and item blank.
                    For intValsLoopCount = 0 To dgvValids.RowCount - 2
                        If CInt(strArr(7)) = Val(dgvValids(0, intValsLoopCount).Value) Then
                            blnFound = True
                            strGroup = dgvValids(1, intValsLoopCount).Value
                            strItem = dgvValids(2, intValsLoopCount).Value
                            Exit For
                        End If
                    Next
                    ' Group and item come from dgvValids rather than from fields 2 and 3 of the
                    ' line, so renames in the budget show up here.
                    Dim cell As DataGridViewCell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(0)
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(1)
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strGroup
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strItem
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(4)
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(5)
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = FormatCell(strArr(6))
                    row.Cells.Add(cell)
                    cell = New DataGridViewTextBoxCell()
                    cell.Value = strArr(7)
                    row.Cells.Add(cell)
                    dgvTrans.Rows.Add(row)
                    ' create actual based items report
                    If blnAllowPaymentsAndIncome Then
                        blnFound = False
                        intValsLoopCount = 0
                        ' Stops at Rows.Count - 1, again leaving out the new row. Rows match on
                        ' item name alone, so equal names in different groups share one row.
                        Do While Not blnFound And Not (intValsLoopCount = dgvAItemMths.Rows.Count - 1)
                            If strItem = dgvAItemMths(0, intValsLoopCount).Value Then
                                blnFound = True
                                dblCurrentValue = CDbl(strArr(6))
                                dgvAItemMths(CInt(strArr(0)) + 2, intValsLoopCount).Value = dblCurrentValue + CDbl(dgvAItemMths(CInt(strArr(0)) + 2, intValsLoopCount).Value)
                                Exit Do
                            End If
                            intValsLoopCount += 1
                        Loop
                        ' A first sighting creates the row with this value in its month and "0" in
                        ' the other eleven.
                        If blnFound = False Then
                            ' NEW ITEM
                            Dim itemrow As New DataGridViewRow
                            Dim itemcell As DataGridViewCell = New DataGridViewTextBoxCell()
                            itemcell.Value = strItem   ' ITEM
                            itemrow.Cells.Add(itemcell)
                            itemcell = New DataGridViewTextBoxCell()
                            itemcell.Value = strGroup   ' GROUP
                            itemrow.Cells.Add(itemcell)
                            For intLoopCountTransMonth = 0 To 11
                                itemcell = New DataGridViewTextBoxCell()
                                If intLoopCountTransMonth = CInt(strArr(0)) Then
                                    itemcell.Value = strArr(6)    ' VALUE
                                Else
                                    itemcell.Value = "0"
                                End If
                                itemrow.Cells.Add(itemcell)
                            Next
                            dgvAItemMths.Rows.Add(itemrow)
                            blnFound = True
                        End If
                    End If
                    srLine = sr.ReadLine()
                Loop
                sr.Close()
                sr = Nothing
                File.Delete(passTempFileName)
                Application.DoEvents()
            Catch
                ' Any error while reading ends here. Both the temporary and transaction files are
                ' deleted, and rows already added stay in the grids.
                MsgBox("Transaction file is corrupt. The application will delete the current transaction file")
                If sr IsNot Nothing Then sr.Close()
                File.Delete(passTempFileName)
                File.Delete(strCurrentTransFileName)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds up actual spend and income per budget column from dgvTrans into glbASMthVal and
    ''' glbAIMthVal; LoadDGVTrans must have filled dgvTrans first.
    ''' </summary>
    Public Sub Calculate_Actual_GLB_Totals()
        Dim intLoop1 As Integer = 0
        Dim intLoop2 As Integer = 0
        Dim dte As Date
        Dim strMonths(12) As String
        Dim intMonthNumbers() As Integer = Return_Column_Month_Numbers()
        For intLoop1 = 0 To 11
            dte = Date.ParseExact("2018" & "-" & glbMonthNamesG(intMonthNumbers(intLoop1)) & "-01", "yyyy-MMM-dd", Nothing)
            strMonths(intLoop1) = Trim(Format(dte, "MMMM"))
            ' Both accumulators are zeroed before summing, so repeated calls do not double-count.
            glbASMthVal(intLoop1) = 0
            glbAIMthVal(intLoop1) = 0
        Next
        For intLoop1 = 0 To dgvTrans.RowCount - 2
            For intLoop2 = 0 To 11
                ' The transaction month is a two-digit 0-based number. Under calendar type "7",
                ' January ("00") matches column 6.
                If LCase(Trim(dgvTrans(0, intLoop1).Value)) = Format(intMonthNumbers(intLoop2), "00") Then
                    ' Only the type "Spend" counts as spending; every other type is summed as
                    ' income.
                    If dgvTrans(5, intLoop1).Value = "Spend" Then
                        ' With blnIncomeNegative True, a spend of 40 adds 40 and an income of 100
                        ' subtracts 100; with it False, the signs swap.
                        If blnIncomeNegative = False Then
                            ' The cell holds text, which converts implicitly to Double here; a
                            ' non-numeric value raises an error.
                            glbASMthVal(intLoop2) -= dgvTrans(6, intLoop1).Value
                        Else
                            glbASMthVal(intLoop2) += dgvTrans(6, intLoop1).Value
                        End If
                    Else
                        If blnIncomeNegative Then
                            glbAIMthVal(intLoop2) -= dgvTrans(6, intLoop1).Value
                        Else
                            glbAIMthVal(intLoop2) += dgvTrans(6, intLoop1).Value
                        End If
                    End If
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Three columns matching the cells AppendAFile adds to each dgvValids row: unique number,
    ''' group, item.
    ''' </summary>
    Public Sub SetupDGVValids()
        dgvValids.ColumnCount = 3
        dgvValids.Columns(0).Name = "Unique No"
        dgvValids.Columns(1).Name = "Group"
        dgvValids.Columns(2).Name = "Item"
    End Sub

End Module
