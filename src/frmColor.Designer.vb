<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtButtonBG = New System.Windows.Forms.TextBox()
        Me.txtScreenBG = New System.Windows.Forms.TextBox()
        Me.btnSample = New System.Windows.Forms.Button()
        Me.lblScreen = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtLabelBG = New System.Windows.Forms.TextBox()
        Me.lblsample = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIncomeBG = New System.Windows.Forms.TextBox()
        Me.lblIncome = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHeadingBG = New System.Windows.Forms.TextBox()
        Me.lblHeading = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(33, 53)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 13)
        Me.Label14.TabIndex = 66
        Me.Label14.Text = "Button colour"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(33, 77)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(73, 13)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "Screen colour"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtButtonBG
        '
        Me.txtButtonBG.BackColor = System.Drawing.SystemColors.Control
        Me.txtButtonBG.Location = New System.Drawing.Point(255, 50)
        Me.txtButtonBG.Name = "txtButtonBG"
        Me.txtButtonBG.Size = New System.Drawing.Size(39, 20)
        Me.txtButtonBG.TabIndex = 2
        Me.txtButtonBG.Tag = "0"
        '
        'txtScreenBG
        '
        Me.txtScreenBG.Location = New System.Drawing.Point(255, 74)
        Me.txtScreenBG.Name = "txtScreenBG"
        Me.txtScreenBG.Size = New System.Drawing.Size(39, 20)
        Me.txtScreenBG.TabIndex = 3
        Me.txtScreenBG.Tag = "0"
        '
        'btnSample
        '
        Me.btnSample.Location = New System.Drawing.Point(311, 49)
        Me.btnSample.Name = "btnSample"
        Me.btnSample.Size = New System.Drawing.Size(84, 19)
        Me.btnSample.TabIndex = 70
        Me.btnSample.Text = "Button"
        Me.btnSample.UseVisualStyleBackColor = True
        '
        'lblScreen
        '
        Me.lblScreen.AutoSize = True
        Me.lblScreen.Location = New System.Drawing.Point(314, 77)
        Me.lblScreen.Name = "lblScreen"
        Me.lblScreen.Size = New System.Drawing.Size(28, 13)
        Me.lblScreen.TabIndex = 71
        Me.lblScreen.Text = "Test"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(168, 198)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(82, 26)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(269, 198)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 26)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(33, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 13)
        Me.Label13.TabIndex = 77
        Me.Label13.Text = "Label colour"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLabelBG
        '
        Me.txtLabelBG.BackColor = System.Drawing.SystemColors.Control
        Me.txtLabelBG.Location = New System.Drawing.Point(255, 23)
        Me.txtLabelBG.Name = "txtLabelBG"
        Me.txtLabelBG.Size = New System.Drawing.Size(39, 20)
        Me.txtLabelBG.TabIndex = 1
        '
        'lblsample
        '
        Me.lblsample.AutoSize = True
        Me.lblsample.Location = New System.Drawing.Point(314, 26)
        Me.lblsample.Name = "lblsample"
        Me.lblsample.Size = New System.Drawing.Size(28, 13)
        Me.lblsample.TabIndex = 79
        Me.lblsample.Text = "Test"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(33, 102)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 80
        Me.Label1.Text = "Color of Income "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIncomeBG
        '
        Me.txtIncomeBG.Location = New System.Drawing.Point(255, 99)
        Me.txtIncomeBG.Name = "txtIncomeBG"
        Me.txtIncomeBG.Size = New System.Drawing.Size(39, 20)
        Me.txtIncomeBG.TabIndex = 4
        Me.txtIncomeBG.Tag = "0"
        '
        'lblIncome
        '
        Me.lblIncome.AutoSize = True
        Me.lblIncome.Location = New System.Drawing.Point(314, 102)
        Me.lblIncome.Name = "lblIncome"
        Me.lblIncome.Size = New System.Drawing.Size(28, 13)
        Me.lblIncome.TabIndex = 82
        Me.lblIncome.Text = "Test"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 129)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = "Color of Heading"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHeadingBG
        '
        Me.txtHeadingBG.Location = New System.Drawing.Point(255, 126)
        Me.txtHeadingBG.Name = "txtHeadingBG"
        Me.txtHeadingBG.Size = New System.Drawing.Size(39, 20)
        Me.txtHeadingBG.TabIndex = 5
        Me.txtHeadingBG.Tag = "0"
        '
        'lblHeading
        '
        Me.lblHeading.AutoSize = True
        Me.lblHeading.Location = New System.Drawing.Point(314, 129)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(28, 13)
        Me.lblHeading.TabIndex = 85
        Me.lblHeading.Text = "Test"
        '
        'frmColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 236)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtHeadingBG)
        Me.Controls.Add(Me.lblHeading)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtIncomeBG)
        Me.Controls.Add(Me.lblIncome)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtLabelBG)
        Me.Controls.Add(Me.lblsample)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtButtonBG)
        Me.Controls.Add(Me.txtScreenBG)
        Me.Controls.Add(Me.btnSample)
        Me.Controls.Add(Me.lblScreen)
        Me.Name = "frmColor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set Colors"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtButtonBG As System.Windows.Forms.TextBox
    Friend WithEvents txtScreenBG As System.Windows.Forms.TextBox
    Friend WithEvents btnSample As System.Windows.Forms.Button
    Friend WithEvents lblScreen As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtLabelBG As System.Windows.Forms.TextBox
    Friend WithEvents lblsample As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIncomeBG As System.Windows.Forms.TextBox
    Friend WithEvents lblIncome As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHeadingBG As System.Windows.Forms.TextBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
End Class
