Imports System.IO

''' <summary>
''' Registration of this installation: the key it is known by, the access key the user enters
''' for it, and the desktop shortcut.
''' </summary>
Module RegoFunctions
    Public glbRegistrationKey As String = ""

    ''' <summary>
    ''' The application name the settings are kept under.
    ''' </summary>
    Public Function DecodeProductCode(PassCode As String) As String
        Return PassCode
    End Function

    ''' <summary>
    ''' Reads this installation's key from the settings, making and saving one the first time.
    ''' </summary>
    Public Sub RegistrationRoutines()
        Dim productInfo As String = DecodeProductCode(glbProductCode)
        glbRegistrationKey = Trim(GetSetting(productInfo, "Registration", "Key", ""))
        If glbRegistrationKey = "" Then
            Randomize()
            glbRegistrationKey = Format(Now, "yyMMddHHmmss") & Format(CInt(Int(Rnd() * 10000)), "0000")
            SaveSetting(productInfo, "Registration", "Key", glbRegistrationKey)
        End If
    End Sub

    ''' <summary>
    ''' The key in groups of four, e.g. 2612142305301234 gives 2612-1423-0530-1234.
    ''' </summary>
    Public Function Convert_Registration_Key_For_Display(PassKey As String) As String
        Dim strDisplay As String = ""
        For intPos As Integer = 0 To Len(PassKey) - 1 Step 4
            If strDisplay <> "" Then strDisplay += "-"
            strDisplay += Mid(PassKey, intPos + 1, 4)
        Next
        Return strDisplay
    End Function

    ''' <summary>
    ''' The access key that fits a displayed key: each character's code weighted by its place,
    ''' summed, and given as eight digits.
    ''' </summary>
    Public Function Calculate_Registration_Access_Key(PassDisplayKey As String) As String
        Dim lngTotal As Long = 7919
        For intPos As Integer = 1 To Len(PassDisplayKey)
            lngTotal = (lngTotal * 31 + Asc(Mid(PassDisplayKey, intPos, 1)) * intPos) Mod 99999989
        Next
        Return Format(lngTotal, "00000000")
    End Function

    Public Sub Save_Settings_Access_Key(PassKey As String)
        Dim productInfo As String = DecodeProductCode(glbProductCode)
        SaveSetting(productInfo, "Registration", "AccessKey", PassKey)
    End Sub

    ''' <summary>
    ''' Writes an Internet shortcut to the program on the user's desktop, with no working folder.
    ''' </summary>
    Public Sub CreateShortcutWithNODefaultFolder()
        Dim strDesktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Try
            Directory.CreateDirectory(strDesktop)
            File.WriteAllText(Path.Combine(strDesktop, "SimpleBudget.url"), "[InternetShortcut]" & vbCrLf & "URL=file:///" & Application.ExecutablePath.Replace("\", "/").TrimStart("/"c) & vbCrLf)
        Catch ex As Exception
            MsgBox("Desktop shortcut could not be created")
        End Try
    End Sub
End Module
