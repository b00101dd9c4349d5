' Lets the user choose background colors for five display elements, stored under the keys Button,
' Screen, Label, Income and Heading. On load, the saved global colors are painted onto each swatch
' text box and its sample control. Clicking a swatch passes that box and its sample to
' ChangeColor. OK writes each swatch with a nonzero Tag to settings and to the matching global,
' then closes the form.
Imports Microsoft.Win32
Imports System.Drawing
Public Class frmColor
    ''' <summary>
    ''' Each swatch's Click handler gives ChangeColor the swatch box and the sample control it
    ''' previews. btnOk later reads that box's Tag as the chosen color.
    ''' </summary>
    Private Sub txtButtonBG_Click(sender As System.Object, e As System.EventArgs) Handles txtButtonBG.Click
        ChangeColor(txtButtonBG, "B", btnSample)
    End Sub

    Private Sub txtButtonBG_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtButtonBG.TextChanged

    End Sub

    Private Sub txtScreenBG_Click(sender As System.Object, e As System.EventArgs) Handles txtScreenBG.Click
        ChangeColor(txtScreenBG, "B", lblScreen)
    End Sub

    Private Sub txtLabelBG_Click(sender As System.Object, e As System.EventArgs) Handles txtLabelBG.Click
        ChangeColor(txtLabelBG, "B", lblsample)
    End Sub
    ''' <summary>
    ''' Closes without touching settings or globals, so any picks made in this dialog are dropped.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    
    ''' <summary>
    ''' A swatch is saved and copied into its global only when its Tag is nonzero, so a category
    ''' never picked keeps its earlier setting. CInt turns the Tag back into the packed ARGB integer
    ''' that Load passes to Color.FromArgb.
    ''' </summary>
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        If txtButtonBG.Tag <> 0 Then
            Save_Settings_Color_Background("Button", CInt(txtButtonBG.Tag))
            glbButtonColor = CInt(txtButtonBG.Tag)
        End If
        If txtScreenBG.Tag <> 0 Then
            Save_Settings_Color_Background("Screen", CInt(txtScreenBG.Tag))
            glbScreenColor = CInt(txtScreenBG.Tag)
        End If
        If txtLabelBG.Tag <> 0 Then
            Save_Settings_Color_Background("Label", CInt(txtLabelBG.Tag))
            glbLabelColor = CInt(txtLabelBG.Tag)
        End If
        If txtIncomeBG.Tag <> 0 Then
            Save_Settings_Color_Background("Income", CInt(txtIncomeBG.Tag))
            glbIncomeColor = CInt(txtIncomeBG.Tag)
        End If
        If txtHeadingBG.Tag <> 0 Then
            Save_Settings_Color_Background("Heading", CInt(txtHeadingBG.Tag))
            glbHeadingColor = CInt(txtHeadingBG.Tag)
        End If
        Me.Close()
    End Sub

    Private Sub txtScreenBG_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtScreenBG.TextChanged

    End Sub

    Private Sub txtIncomeBG_Click(sender As System.Object, e As System.EventArgs) Handles txtIncomeBG.Click
        ChangeColor(txtIncomeBG, "B", lblIncome)
    End Sub

    Private Sub txtIncomeBG_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtIncomeBG.TextChanged

    End Sub

    ''' <summary>
    ''' Zero in a global means no saved color, so that sample keeps its designer color. Any other
    ''' value is read as packed ARGB (for example, &amp;HFFFF0000 gives opaque red) and painted onto
    ''' both the swatch and its sample.
    ''' </summary>
    Private Sub frmColor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The button swatch is first set to the sample's current color, so it matches the sample
        ' even when no global color is stored.
        txtButtonBG.BackColor = btnSample.BackColor
        If glbButtonColor <> 0 Then
            Dim clr As Color = Color.FromArgb(glbButtonColor)
            txtButtonBG.BackColor = clr
            btnSample.BackColor = clr
        End If
        If glbScreenColor <> 0 Then
            Dim clr As Color = Color.FromArgb(glbScreenColor)
            txtScreenBG.BackColor = clr
            lblScreen.BackColor = clr
        End If
        If glbLabelColor <> 0 Then
            Dim clr As Color = Color.FromArgb(glbLabelColor)
            txtLabelBG.BackColor = clr
            lblsample.BackColor = clr
        End If
        If glbIncomeColor <> 0 Then
            Dim clr As Color = Color.FromArgb(glbIncomeColor)
            txtIncomeBG.BackColor = clr
            lblIncome.BackColor = clr
        End If
        If glbHeadingColor <> 0 Then
            Dim clr As Color = Color.FromArgb(glbHeadingColor)
            txtHeadingBG.BackColor = clr
            lblHeading.BackColor = clr
        End If
    End Sub

    Private Sub txtHeadingBG_Click(sender As System.Object, e As System.EventArgs) Handles txtHeadingBG.Click
        ChangeColor(txtHeadingBG, "B", lblHeading)
    End Sub

    Private Sub txtHeadingBG_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtHeadingBG.TextChanged

    End Sub
End Class
