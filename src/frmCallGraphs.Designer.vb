<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCallGraphs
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboGraphType = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbProgressive = New System.Windows.Forms.RadioButton()
        Me.rbTotal = New System.Windows.Forms.RadioButton()
        Me.rbSpend = New System.Windows.Forms.RadioButton()
        Me.rbIncome = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblType = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintScreeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MSChart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkIncludeActuals = New System.Windows.Forms.CheckBox()
        Me.lblActual = New System.Windows.Forms.Label()
        Me.lblBudget = New System.Windows.Forms.Label()
        Me.txtClrBudget = New System.Windows.Forms.TextBox()
        Me.txtClrActual = New System.Windows.Forms.TextBox()
        Me.GroupBox2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.MSChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(790, 620)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Graph Type"
        '
        'cboGraphType
        '
        Me.cboGraphType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboGraphType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGraphType.FormattingEnabled = True
        Me.cboGraphType.Items.AddRange(New Object() {"0= Point", "1= Fast Point", "2 = Bubble", "3 = Line", "4 = Spline", "5 = Step Line", "6 = Fast Line", "7 = Bar", "8 = Stacked Bar", "10 = Column", "11 = Stacked Column", "13 = Area", "14 = Spline Area", "15 = Stacked Area", "17 = Pie", "25 = Radar"})
        Me.cboGraphType.Location = New System.Drawing.Point(859, 617)
        Me.cboGraphType.Name = "cboGraphType"
        Me.cboGraphType.Size = New System.Drawing.Size(140, 21)
        Me.cboGraphType.TabIndex = 3
        Me.cboGraphType.Tag = "10"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.rbProgressive)
        Me.GroupBox2.Controls.Add(Me.rbTotal)
        Me.GroupBox2.Controls.Add(Me.rbSpend)
        Me.GroupBox2.Controls.Add(Me.rbIncome)
        Me.GroupBox2.Location = New System.Drawing.Point(245, 612)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(324, 32)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        '
        'rbProgressive
        '
        Me.rbProgressive.AutoSize = True
        Me.rbProgressive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbProgressive.Location = New System.Drawing.Point(214, 9)
        Me.rbProgressive.Name = "rbProgressive"
        Me.rbProgressive.Size = New System.Drawing.Size(80, 17)
        Me.rbProgressive.TabIndex = 6
        Me.rbProgressive.Text = "Progressive"
        Me.rbProgressive.UseVisualStyleBackColor = True
        '
        'rbTotal
        '
        Me.rbTotal.AutoSize = True
        Me.rbTotal.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbTotal.Checked = True
        Me.rbTotal.Location = New System.Drawing.Point(159, 9)
        Me.rbTotal.Name = "rbTotal"
        Me.rbTotal.Size = New System.Drawing.Size(49, 17)
        Me.rbTotal.TabIndex = 5
        Me.rbTotal.TabStop = True
        Me.rbTotal.Text = "Total"
        Me.rbTotal.UseVisualStyleBackColor = True
        '
        'rbSpend
        '
        Me.rbSpend.AutoSize = True
        Me.rbSpend.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbSpend.Location = New System.Drawing.Point(9, 9)
        Me.rbSpend.Name = "rbSpend"
        Me.rbSpend.Size = New System.Drawing.Size(56, 17)
        Me.rbSpend.TabIndex = 4
        Me.rbSpend.Text = "Spend"
        Me.rbSpend.UseVisualStyleBackColor = True
        '
        'rbIncome
        '
        Me.rbIncome.AutoSize = True
        Me.rbIncome.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rbIncome.Location = New System.Drawing.Point(84, 9)
        Me.rbIncome.Name = "rbIncome"
        Me.rbIncome.Size = New System.Drawing.Size(60, 17)
        Me.rbIncome.TabIndex = 3
        Me.rbIncome.Text = "Income"
        Me.rbIncome.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(44, 612)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 35)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&Ok"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Location = New System.Drawing.Point(138, 612)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(88, 35)
        Me.cmdExit.TabIndex = 2
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblType.Location = New System.Drawing.Point(190, 24)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(71, 24)
        Me.lblType.TabIndex = 17
        Me.lblType.Text = "Spend"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.PrintScreeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1029, 24)
        Me.MenuStrip1.TabIndex = 75
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "Help"
        '
        'PrintScreeToolStripMenuItem
        '
        Me.PrintScreeToolStripMenuItem.Name = "PrintScreeToolStripMenuItem"
        Me.PrintScreeToolStripMenuItem.Size = New System.Drawing.Size(82, 20)
        Me.PrintScreeToolStripMenuItem.Text = "Print Screen"
        '
        'MSChart1
        '
        Me.MSChart1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ChartArea1.AxisX.Title = "Days or Months"
        ChartArea1.AxisY.Title = "Y axis"
        ChartArea1.CursorX.IsUserEnabled = True
        ChartArea1.CursorX.IsUserSelectionEnabled = True
        ChartArea1.Name = "Dollars"
        Me.MSChart1.ChartAreas.Add(ChartArea1)
        Me.MSChart1.Location = New System.Drawing.Point(12, 51)
        Me.MSChart1.Name = "MSChart1"
        Series1.ChartArea = "Dollars"
        Series1.CustomProperties = "LabelStyle=Center"
        Series1.EmptyPointStyle.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Series1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!)
        Series1.LegendText = "LEGEND"
        Series1.Name = "Dollars"
        Me.MSChart1.Series.Add(Series1)
        Me.MSChart1.Size = New System.Drawing.Size(1005, 514)
        Me.MSChart1.TabIndex = 76
        Title1.Name = "Chart Title"
        Me.MSChart1.Titles.Add(Title1)
        Me.MSChart1.Visible = False
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.Location = New System.Drawing.Point(190, 57)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(139, 24)
        Me.lblCompany.TabIndex = 17
        Me.lblCompany.Text = "All Customers"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(326, 605)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 13)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "Budget Figures to be included"
        '
        'chkIncludeActuals
        '
        Me.chkIncludeActuals.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkIncludeActuals.AutoSize = True
        Me.chkIncludeActuals.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIncludeActuals.Location = New System.Drawing.Point(585, 622)
        Me.chkIncludeActuals.Name = "chkIncludeActuals"
        Me.chkIncludeActuals.Size = New System.Drawing.Size(131, 17)
        Me.chkIncludeActuals.TabIndex = 79
        Me.chkIncludeActuals.Text = "Include Actual Figures"
        Me.chkIncludeActuals.UseVisualStyleBackColor = True
        '
        'lblActual
        '
        Me.lblActual.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblActual.AutoSize = True
        Me.lblActual.Location = New System.Drawing.Point(748, 578)
        Me.lblActual.Name = "lblActual"
        Me.lblActual.Size = New System.Drawing.Size(37, 13)
        Me.lblActual.TabIndex = 80
        Me.lblActual.Text = "Actual"
        '
        'lblBudget
        '
        Me.lblBudget.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblBudget.AutoSize = True
        Me.lblBudget.Location = New System.Drawing.Point(879, 578)
        Me.lblBudget.Name = "lblBudget"
        Me.lblBudget.Size = New System.Drawing.Size(41, 13)
        Me.lblBudget.TabIndex = 81
        Me.lblBudget.Text = "Budget"
        '
        'txtClrBudget
        '
        Me.txtClrBudget.Location = New System.Drawing.Point(929, 576)
        Me.txtClrBudget.Name = "txtClrBudget"
        Me.txtClrBudget.Size = New System.Drawing.Size(45, 20)
        Me.txtClrBudget.TabIndex = 82
        '
        'txtClrActual
        '
        Me.txtClrActual.Location = New System.Drawing.Point(793, 575)
        Me.txtClrActual.Name = "txtClrActual"
        Me.txtClrActual.Size = New System.Drawing.Size(45, 20)
        Me.txtClrActual.TabIndex = 83
        '
        'frmCallGraphs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1029, 651)
        Me.Controls.Add(Me.txtClrActual)
        Me.Controls.Add(Me.txtClrBudget)
        Me.Controls.Add(Me.lblBudget)
        Me.Controls.Add(Me.lblActual)
        Me.Controls.Add(Me.chkIncludeActuals)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MSChart1)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cboGraphType)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmCallGraphs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Graphs"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.MSChart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboGraphType As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSpend As System.Windows.Forms.RadioButton
    Friend WithEvents rbIncome As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MSChart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents PrintScreeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents rbProgressive As System.Windows.Forms.RadioButton
    Friend WithEvents rbTotal As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkIncludeActuals As System.Windows.Forms.CheckBox
    Friend WithEvents lblActual As System.Windows.Forms.Label
    Friend WithEvents lblBudget As System.Windows.Forms.Label
    Friend WithEvents txtClrBudget As System.Windows.Forms.TextBox
    Friend WithEvents txtClrActual As System.Windows.Forms.TextBox
End Class
