Public Class frmPasswords

    Private Sub frmPasswords_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Call ScreenChange(Me)       'get the screen elements to appropriate sizes
        txtCurrentPassword.Text = "******"    'default value
        ' With no current password the current-password field is hidden and blank, so the match
        ' check in btnOK_Click passes.
        If strCurrentPassword = "" Then
            txtCurrentPassword.Text = ""
            txtCurrentPassword.Visible = False
            lblcurrent.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Entries are compared after trimming, and the new password is stored trimmed. Blank new and
    ''' confirm fields leave the file with no password.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        'check if the new and confirmed passwords match. if so accept them and replace current with new password
        If Trim(txtCurrentPassword.Text) = Trim(strCurrentPassword) Then
            If Trim(txtNewPassword.Text) = Trim(txtConfirmed.Text) Then
                strCurrentPassword = Trim(txtNewPassword.Text)
                Me.Close()
            Else        'fail the password change
                MsgBox("Confirmed password is not the same as the new password.")
                ' Both new fields are cleared on a mismatch, so both must be typed again.
                txtNewPassword.Text = ""        'blank password so that have to re-enter
                txtConfirmed.Text = ""
            End If
        Else
            MsgBox("Cannot change the password if you do not have the current password for this file")
        End If

    End Sub

    ''' <summary>
    ''' Leaving the box with a ';' in it clears the box and keeps focus there.
    ''' </summary>
    Private Sub txtNewPassword_Leave(sender As Object, e As EventArgs) Handles txtNewPassword.Leave
        'this check is alkso carried out in the form.validating procedure in the Mdiparent form
        'however here it rejects the entry when 'tabbing' out of textbox and back to the textbox wrongly allows the ; character again

        'do not allow ; character in the new passwords
        If txtNewPassword.Text.Contains(";") Then
            MsgBox("Passwords cannot contain the ';' character")
            txtNewPassword.Text = ""
            txtNewPassword.Focus()
        End If
    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub txtCurrentPassword_Leave(sender As Object, e As EventArgs) Handles txtCurrentPassword.Leave
        ' A mismatch clears the field and puts focus back in it.
        If Trim(txtCurrentPassword.Text) <> strCurrentPassword Then
            MsgBox("Password entered does not match the password for this file. Try again")
            txtCurrentPassword.Text = ""
            txtCurrentPassword.Focus()
        End If
    End Sub

    Private Sub txtCurrentPassword_TextChanged(sender As Object, e As EventArgs) Handles txtCurrentPassword.TextChanged

    End Sub
End Class
