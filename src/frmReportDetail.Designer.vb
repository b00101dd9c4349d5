<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportDetail))
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.LabelFor = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.sfd1 = New System.Windows.Forms.SaveFileDialog()
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboFromMonth = New System.Windows.Forms.ComboBox()
        Me.cboToMonth = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblFor = New System.Windows.Forms.Label()
        Me.btnPrintWorksheet = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowSomePages = True
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPrint.Location = New System.Drawing.Point(328, 125)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(106, 24)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnExit.Location = New System.Drawing.Point(210, 125)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(106, 24)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'LabelFor
        '
        Me.LabelFor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFor.AutoSize = True
        Me.LabelFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFor.Location = New System.Drawing.Point(21, 17)
        Me.LabelFor.Name = "LabelFor"
        Me.LabelFor.Size = New System.Drawing.Size(78, 17)
        Me.LabelFor.TabIndex = 142
        Me.LabelFor.Text = "Budget for "
        '
        'btnExport
        '
        Me.btnExport.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnExport.Location = New System.Drawing.Point(92, 125)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(106, 24)
        Me.btnExport.TabIndex = 4
        Me.btnExport.Text = "&Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'sfd1
        '
        '
        'OFD1
        '
        Me.OFD1.FileName = "OpenFileDialog1"
        '
        'PageSetupDialog1
        '
        '
        'PrintDocument1
        '
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 160
        Me.Label1.Text = "From Month"
        '
        'cboFromMonth
        '
        Me.cboFromMonth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboFromMonth.FormattingEnabled = True
        Me.cboFromMonth.Location = New System.Drawing.Point(150, 48)
        Me.cboFromMonth.Name = "cboFromMonth"
        Me.cboFromMonth.Size = New System.Drawing.Size(166, 21)
        Me.cboFromMonth.TabIndex = 1
        '
        'cboToMonth
        '
        Me.cboToMonth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cboToMonth.FormattingEnabled = True
        Me.cboToMonth.Location = New System.Drawing.Point(440, 48)
        Me.cboToMonth.Name = "cboToMonth"
        Me.cboToMonth.Size = New System.Drawing.Size(166, 21)
        Me.cboToMonth.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(338, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 167
        Me.Label4.Text = "To Month"
        '
        'lblFor
        '
        Me.lblFor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFor.AutoSize = True
        Me.lblFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFor.Location = New System.Drawing.Point(105, 17)
        Me.lblFor.Name = "lblFor"
        Me.lblFor.Size = New System.Drawing.Size(26, 17)
        Me.lblFor.TabIndex = 170
        Me.lblFor.Text = "xxx"
        '
        'btnPrintWorksheet
        '
        Me.btnPrintWorksheet.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPrintWorksheet.Location = New System.Drawing.Point(446, 125)
        Me.btnPrintWorksheet.Name = "btnPrintWorksheet"
        Me.btnPrintWorksheet.Size = New System.Drawing.Size(106, 24)
        Me.btnPrintWorksheet.TabIndex = 171
        Me.btnPrintWorksheet.Text = "Print &Worksheet"
        Me.btnPrintWorksheet.UseVisualStyleBackColor = True
        '
        'frmReportDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(644, 174)
        Me.Controls.Add(Me.btnPrintWorksheet)
        Me.Controls.Add(Me.lblFor)
        Me.Controls.Add(Me.cboToMonth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboFromMonth)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.LabelFor)
        Me.Controls.Add(Me.btnExport)
        Me.Name = "frmReportDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Request"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents LabelFor As System.Windows.Forms.Label
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents sfd1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OFD1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFromMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cboToMonth As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblFor As System.Windows.Forms.Label
    Friend WithEvents btnPrintWorksheet As System.Windows.Forms.Button
End Class
