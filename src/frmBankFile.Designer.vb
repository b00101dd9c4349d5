<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankFile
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
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.txtDescCol = New System.Windows.Forms.TextBox()
        Me.txtValueCol = New System.Windows.Forms.TextBox()
        Me.txtDateCol = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtbankfile = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.dgvBank = New System.Windows.Forms.DataGridView()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtFor = New System.Windows.Forms.TextBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.sfd1 = New System.Windows.Forms.SaveFileDialog()
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog()
        Me.FBD1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMonth = New System.Windows.Forms.TextBox()
        CType(Me.dgvBank, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAccept
        '
        Me.btnAccept.Location = New System.Drawing.Point(468, 178)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(137, 27)
        Me.btnAccept.TabIndex = 2
        Me.btnAccept.Text = "Accept file details"
        Me.btnAccept.UseVisualStyleBackColor = True
        '
        'txtDescCol
        '
        Me.txtDescCol.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDescCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescCol.Location = New System.Drawing.Point(126, 223)
        Me.txtDescCol.MaxLength = 40
        Me.txtDescCol.Name = "txtDescCol"
        Me.txtDescCol.Size = New System.Drawing.Size(30, 19)
        Me.txtDescCol.TabIndex = 183
        Me.txtDescCol.Text = "3"
        Me.txtDescCol.WordWrap = False
        '
        'txtValueCol
        '
        Me.txtValueCol.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtValueCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValueCol.Location = New System.Drawing.Point(126, 198)
        Me.txtValueCol.MaxLength = 40
        Me.txtValueCol.Name = "txtValueCol"
        Me.txtValueCol.Size = New System.Drawing.Size(30, 19)
        Me.txtValueCol.TabIndex = 182
        Me.txtValueCol.Text = "2"
        Me.txtValueCol.WordWrap = False
        '
        'txtDateCol
        '
        Me.txtDateCol.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDateCol.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDateCol.Location = New System.Drawing.Point(126, 173)
        Me.txtDateCol.MaxLength = 40
        Me.txtDateCol.Name = "txtDateCol"
        Me.txtDateCol.Size = New System.Drawing.Size(30, 19)
        Me.txtDateCol.TabIndex = 181
        Me.txtDateCol.Text = "1"
        Me.txtDateCol.WordWrap = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(52, 228)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 13)
        Me.Label13.TabIndex = 180
        Me.Label13.Text = "Description"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(52, 203)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 179
        Me.Label12.Text = "Value"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(52, 178)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 178
        Me.Label11.Text = "Date"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(72, 154)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(152, 13)
        Me.Label10.TabIndex = 177
        Me.Label10.Text = "What column in file belongs to "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(208, 86)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(263, 13)
        Me.Label9.TabIndex = 176
        Me.Label9.Text = "Date in file must be dd/mm/yyyy or mm/dd/yyyy format"
        '
        'txtbankfile
        '
        Me.txtbankfile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtbankfile.Enabled = False
        Me.txtbankfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbankfile.Location = New System.Drawing.Point(55, 101)
        Me.txtbankfile.MaxLength = 40
        Me.txtbankfile.Name = "txtbankfile"
        Me.txtbankfile.Size = New System.Drawing.Size(801, 19)
        Me.txtbankfile.TabIndex = 175
        Me.txtbankfile.WordWrap = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(52, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 13)
        Me.Label8.TabIndex = 174
        Me.Label8.Text = "Select Bank .csv file"
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(163, 123)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(105, 27)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "Select a file"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'dgvBank
        '
        Me.dgvBank.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBank.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.dgvBank.Location = New System.Drawing.Point(33, 248)
        Me.dgvBank.Name = "dgvBank"
        Me.dgvBank.RowHeadersVisible = False
        Me.dgvBank.Size = New System.Drawing.Size(1008, 316)
        Me.dgvBank.TabIndex = 168
        '
        'Column2
        '
        Me.Column2.HeaderText = "Col 1"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 200
        '
        'Column3
        '
        Me.Column3.HeaderText = "Col 2"
        Me.Column3.Name = "Column3"
        Me.Column3.Width = 200
        '
        'Column4
        '
        Me.Column4.HeaderText = "Col 3"
        Me.Column4.Name = "Column4"
        Me.Column4.Width = 200
        '
        'Column5
        '
        Me.Column5.HeaderText = "Col 4"
        Me.Column5.Name = "Column5"
        Me.Column5.Width = 200
        '
        'Column6
        '
        Me.Column6.HeaderText = "Col 5"
        Me.Column6.Name = "Column6"
        Me.Column6.Width = 200
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1053, 24)
        Me.MenuStrip1.TabIndex = 153
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(30, 40)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(59, 13)
        Me.Label20.TabIndex = 152
        Me.Label20.Text = "Budget for "
        '
        'txtFor
        '
        Me.txtFor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFor.Enabled = False
        Me.txtFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFor.Location = New System.Drawing.Point(95, 37)
        Me.txtFor.MaxLength = 40
        Me.txtFor.Name = "txtFor"
        Me.txtFor.Size = New System.Drawing.Size(473, 19)
        Me.txtFor.TabIndex = 154
        Me.txtFor.WordWrap = False
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(435, 570)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(106, 24)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(598, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 160
        Me.Label4.Text = "For Month"
        '
        'txtMonth
        '
        Me.txtMonth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtMonth.Enabled = False
        Me.txtMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMonth.Location = New System.Drawing.Point(663, 35)
        Me.txtMonth.MaxLength = 40
        Me.txtMonth.Name = "txtMonth"
        Me.txtMonth.Size = New System.Drawing.Size(193, 19)
        Me.txtMonth.TabIndex = 161
        Me.txtMonth.WordWrap = False
        '
        'frmBankFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1053, 604)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.txtDescCol)
        Me.Controls.Add(Me.txtValueCol)
        Me.Controls.Add(Me.txtDateCol)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtbankfile)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.dgvBank)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtFor)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMonth)
        Me.Name = "frmBankFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bank File import"
        CType(Me.dgvBank, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents txtDescCol As System.Windows.Forms.TextBox
    Friend WithEvents txtValueCol As System.Windows.Forms.TextBox
    Friend WithEvents txtDateCol As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtbankfile As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents dgvBank As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtFor As System.Windows.Forms.TextBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents sfd1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OFD1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FBD1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMonth As System.Windows.Forms.TextBox
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
