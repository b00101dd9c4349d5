Partial Class frmItems
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.txtAmt = New System.Windows.Forms.TextBox()
        Me.cboPeriod = New System.Windows.Forms.ComboBox()
        Me.nudRepeat = New System.Windows.Forms.NumericUpDown()
        Me.nudStartMonth = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboDaysPerWeek = New System.Windows.Forms.ComboBox()
        Me.dgv1 = New System.Windows.Forms.DataGridView()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Months = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.sfd1 = New System.Windows.Forms.SaveFileDialog()
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog()
        Me.gbMonths = New System.Windows.Forms.GroupBox()
        Me.lblMonth12 = New System.Windows.Forms.Label()
        Me.txtAmt12 = New System.Windows.Forms.TextBox()
        Me.lblMonth11 = New System.Windows.Forms.Label()
        Me.txtAmt11 = New System.Windows.Forms.TextBox()
        Me.lblMonth10 = New System.Windows.Forms.Label()
        Me.txtAmt10 = New System.Windows.Forms.TextBox()
        Me.lblMonth9 = New System.Windows.Forms.Label()
        Me.txtAmt9 = New System.Windows.Forms.TextBox()
        Me.lblMonth8 = New System.Windows.Forms.Label()
        Me.txtAmt8 = New System.Windows.Forms.TextBox()
        Me.lblMonth7 = New System.Windows.Forms.Label()
        Me.txtAmt7 = New System.Windows.Forms.TextBox()
        Me.lblMonth6 = New System.Windows.Forms.Label()
        Me.txtAmt6 = New System.Windows.Forms.TextBox()
        Me.lblMonth5 = New System.Windows.Forms.Label()
        Me.txtAmt5 = New System.Windows.Forms.TextBox()
        Me.lblMonth4 = New System.Windows.Forms.Label()
        Me.txtAmt4 = New System.Windows.Forms.TextBox()
        Me.lblMonth3 = New System.Windows.Forms.Label()
        Me.txtAmt3 = New System.Windows.Forms.TextBox()
        Me.lblMonth2 = New System.Windows.Forms.Label()
        Me.txtAmt2 = New System.Windows.Forms.TextBox()
        Me.lblMonth1 = New System.Windows.Forms.Label()
        Me.txtAmt1 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.nudEndMonth = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.SetDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetDefaultFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetDefaultColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetCalendarTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CombineExpenditureAndIncomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReverseSpenAndIncomeSignedFieldsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuppressZeroesOnMonthlySummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateDesktopIconToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddOrChangePasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CombineBudgetFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FBD1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.txtFor = New System.Windows.Forms.TextBox()
        Me.btnIncreaseAllBy = New System.Windows.Forms.Button()
        Me.txtIncreaseAllBy = New System.Windows.Forms.TextBox()
        Me.lblIncreaseAllBy = New System.Windows.Forms.Label()
        Me.btnIncreaseAllByOK = New System.Windows.Forms.Button()
        Me.chkIncreaseAllBy = New System.Windows.Forms.CheckBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtOpeningBalance = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtUniqueNo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.chkIncSpend = New System.Windows.Forms.CheckBox()
        Me.chkIncIncome = New System.Windows.Forms.CheckBox()
        Me.chkIncSel = New System.Windows.Forms.CheckBox()
        Me.ShowCommasOnMonthlySummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.nudRepeat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudStartMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMonths.SuspendLayout()
        CType(Me.nudEndMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.Location = New System.Drawing.Point(21, 590)
        Me.txtDesc.MaxLength = 32
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(271, 20)
        Me.txtDesc.TabIndex = 2
        '
        'txtAmt
        '
        Me.txtAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAmt.Location = New System.Drawing.Point(384, 590)
        Me.txtAmt.Name = "txtAmt"
        Me.txtAmt.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt.TabIndex = 4
        '
        'cboPeriod
        '
        Me.cboPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboPeriod.FormattingEnabled = True
        Me.cboPeriod.Items.AddRange(New Object() {"Yearly", "Monthly", "Weekly", "Daily"})
        Me.cboPeriod.Location = New System.Drawing.Point(448, 591)
        Me.cboPeriod.Name = "cboPeriod"
        Me.cboPeriod.Size = New System.Drawing.Size(87, 21)
        Me.cboPeriod.TabIndex = 5
        '
        'nudRepeat
        '
        Me.nudRepeat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudRepeat.Location = New System.Drawing.Point(541, 593)
        Me.nudRepeat.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudRepeat.Name = "nudRepeat"
        Me.nudRepeat.Size = New System.Drawing.Size(86, 20)
        Me.nudRepeat.TabIndex = 6
        '
        'nudStartMonth
        '
        Me.nudStartMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudStartMonth.Location = New System.Drawing.Point(728, 593)
        Me.nudStartMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudStartMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudStartMonth.Name = "nudStartMonth"
        Me.nudStartMonth.Size = New System.Drawing.Size(62, 20)
        Me.nudStartMonth.TabIndex = 8
        Me.nudStartMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 568)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Description"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(455, 568)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Period"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(543, 568)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Repeat Every"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(725, 568)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Start Month"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(634, 568)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Days Per Week"
        '
        'cboDaysPerWeek
        '
        Me.cboDaysPerWeek.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboDaysPerWeek.FormattingEnabled = True
        Me.cboDaysPerWeek.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7"})
        Me.cboDaysPerWeek.Location = New System.Drawing.Point(632, 591)
        Me.cboDaysPerWeek.Name = "cboDaysPerWeek"
        Me.cboDaysPerWeek.Size = New System.Drawing.Size(87, 21)
        Me.cboDaysPerWeek.TabIndex = 7
        '
        'dgv1
        '
        Me.dgv1.AllowUserToAddRows = False
        Me.dgv1.AllowUserToDeleteRows = False
        Me.dgv1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column9, Me.Column1, Me.Column8, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Months})
        Me.dgv1.Location = New System.Drawing.Point(3, 57)
        Me.dgv1.Name = "dgv1"
        Me.dgv1.RowHeadersVisible = False
        Me.dgv1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv1.Size = New System.Drawing.Size(1023, 462)
        Me.dgv1.TabIndex = 12
        '
        'Column9
        '
        Me.Column9.HeaderText = "Unique"
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Visible = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "Description"
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 200
        '
        'Column8
        '
        Me.Column8.HeaderText = "Type"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column8.Width = 80
        '
        'Column2
        '
        Me.Column2.HeaderText = "Amount"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 80
        '
        'Column3
        '
        Me.Column3.HeaderText = "Period"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 80
        '
        'Column4
        '
        Me.Column4.HeaderText = "Repeat Every"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        Me.Column5.HeaderText = "Days Per Week"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.Width = 80
        '
        'Column6
        '
        Me.Column6.HeaderText = "Start Month"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 80
        '
        'Column7
        '
        Me.Column7.HeaderText = "End Month"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column7.Width = 80
        '
        'Months
        '
        Me.Months.HeaderText = "Months"
        Me.Months.Name = "Months"
        Me.Months.ReadOnly = True
        Me.Months.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Months.Width = 220
        '
        'btnAddNew
        '
        Me.btnAddNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddNew.Location = New System.Drawing.Point(19, 534)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(106, 24)
        Me.btnAddNew.TabIndex = 1
        Me.btnAddNew.Text = "Add New"
        Me.btnAddNew.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.Location = New System.Drawing.Point(872, 588)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(66, 24)
        Me.btnUpdate.TabIndex = 10
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(14, 675)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(106, 24)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(141, 675)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(106, 24)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Location = New System.Drawing.Point(276, 675)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(106, 24)
        Me.btnClear.TabIndex = 22
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnShow
        '
        Me.btnShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShow.Location = New System.Drawing.Point(405, 675)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(152, 24)
        Me.btnShow.TabIndex = 13
        Me.btnShow.Text = "Show Monthly Information"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'btnInsert
        '
        Me.btnInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnInsert.Location = New System.Drawing.Point(138, 534)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(106, 24)
        Me.btnInsert.TabIndex = 51
        Me.btnInsert.Text = "Insert Before"
        Me.btnInsert.UseVisualStyleBackColor = True
        '
        'gbMonths
        '
        Me.gbMonths.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.gbMonths.Controls.Add(Me.lblMonth12)
        Me.gbMonths.Controls.Add(Me.txtAmt12)
        Me.gbMonths.Controls.Add(Me.lblMonth11)
        Me.gbMonths.Controls.Add(Me.txtAmt11)
        Me.gbMonths.Controls.Add(Me.lblMonth10)
        Me.gbMonths.Controls.Add(Me.txtAmt10)
        Me.gbMonths.Controls.Add(Me.lblMonth9)
        Me.gbMonths.Controls.Add(Me.txtAmt9)
        Me.gbMonths.Controls.Add(Me.lblMonth8)
        Me.gbMonths.Controls.Add(Me.txtAmt8)
        Me.gbMonths.Controls.Add(Me.lblMonth7)
        Me.gbMonths.Controls.Add(Me.txtAmt7)
        Me.gbMonths.Controls.Add(Me.lblMonth6)
        Me.gbMonths.Controls.Add(Me.txtAmt6)
        Me.gbMonths.Controls.Add(Me.lblMonth5)
        Me.gbMonths.Controls.Add(Me.txtAmt5)
        Me.gbMonths.Controls.Add(Me.lblMonth4)
        Me.gbMonths.Controls.Add(Me.txtAmt4)
        Me.gbMonths.Controls.Add(Me.lblMonth3)
        Me.gbMonths.Controls.Add(Me.txtAmt3)
        Me.gbMonths.Controls.Add(Me.lblMonth2)
        Me.gbMonths.Controls.Add(Me.txtAmt2)
        Me.gbMonths.Controls.Add(Me.lblMonth1)
        Me.gbMonths.Controls.Add(Me.txtAmt1)
        Me.gbMonths.Location = New System.Drawing.Point(10, 616)
        Me.gbMonths.Name = "gbMonths"
        Me.gbMonths.Size = New System.Drawing.Size(806, 55)
        Me.gbMonths.TabIndex = 55
        Me.gbMonths.TabStop = False
        Me.gbMonths.Visible = False
        '
        'lblMonth12
        '
        Me.lblMonth12.AutoSize = True
        Me.lblMonth12.Location = New System.Drawing.Point(734, 13)
        Me.lblMonth12.Name = "lblMonth12"
        Me.lblMonth12.Size = New System.Drawing.Size(56, 13)
        Me.lblMonth12.TabIndex = 78
        Me.lblMonth12.Text = "December"
        '
        'txtAmt12
        '
        Me.txtAmt12.Location = New System.Drawing.Point(734, 29)
        Me.txtAmt12.Name = "txtAmt12"
        Me.txtAmt12.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt12.TabIndex = 61
        '
        'lblMonth11
        '
        Me.lblMonth11.AutoSize = True
        Me.lblMonth11.Location = New System.Drawing.Point(666, 13)
        Me.lblMonth11.Name = "lblMonth11"
        Me.lblMonth11.Size = New System.Drawing.Size(56, 13)
        Me.lblMonth11.TabIndex = 76
        Me.lblMonth11.Text = "November"
        '
        'txtAmt11
        '
        Me.txtAmt11.Location = New System.Drawing.Point(668, 29)
        Me.txtAmt11.Name = "txtAmt11"
        Me.txtAmt11.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt11.TabIndex = 60
        '
        'lblMonth10
        '
        Me.lblMonth10.AutoSize = True
        Me.lblMonth10.Location = New System.Drawing.Point(608, 13)
        Me.lblMonth10.Name = "lblMonth10"
        Me.lblMonth10.Size = New System.Drawing.Size(45, 13)
        Me.lblMonth10.TabIndex = 74
        Me.lblMonth10.Text = "October"
        '
        'txtAmt10
        '
        Me.txtAmt10.Location = New System.Drawing.Point(602, 29)
        Me.txtAmt10.Name = "txtAmt10"
        Me.txtAmt10.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt10.TabIndex = 59
        '
        'lblMonth9
        '
        Me.lblMonth9.AutoSize = True
        Me.lblMonth9.Location = New System.Drawing.Point(534, 13)
        Me.lblMonth9.Name = "lblMonth9"
        Me.lblMonth9.Size = New System.Drawing.Size(58, 13)
        Me.lblMonth9.TabIndex = 72
        Me.lblMonth9.Text = "September"
        '
        'txtAmt9
        '
        Me.txtAmt9.Location = New System.Drawing.Point(536, 29)
        Me.txtAmt9.Name = "txtAmt9"
        Me.txtAmt9.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt9.TabIndex = 58
        '
        'lblMonth8
        '
        Me.lblMonth8.AutoSize = True
        Me.lblMonth8.Location = New System.Drawing.Point(476, 13)
        Me.lblMonth8.Name = "lblMonth8"
        Me.lblMonth8.Size = New System.Drawing.Size(40, 13)
        Me.lblMonth8.TabIndex = 70
        Me.lblMonth8.Text = "August"
        '
        'txtAmt8
        '
        Me.txtAmt8.Location = New System.Drawing.Point(470, 29)
        Me.txtAmt8.Name = "txtAmt8"
        Me.txtAmt8.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt8.TabIndex = 57
        '
        'lblMonth7
        '
        Me.lblMonth7.AutoSize = True
        Me.lblMonth7.Location = New System.Drawing.Point(410, 13)
        Me.lblMonth7.Name = "lblMonth7"
        Me.lblMonth7.Size = New System.Drawing.Size(25, 13)
        Me.lblMonth7.TabIndex = 68
        Me.lblMonth7.Text = "July"
        '
        'txtAmt7
        '
        Me.txtAmt7.Location = New System.Drawing.Point(404, 29)
        Me.txtAmt7.Name = "txtAmt7"
        Me.txtAmt7.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt7.TabIndex = 56
        '
        'lblMonth6
        '
        Me.lblMonth6.AutoSize = True
        Me.lblMonth6.Location = New System.Drawing.Point(344, 13)
        Me.lblMonth6.Name = "lblMonth6"
        Me.lblMonth6.Size = New System.Drawing.Size(30, 13)
        Me.lblMonth6.TabIndex = 66
        Me.lblMonth6.Text = "June"
        '
        'txtAmt6
        '
        Me.txtAmt6.Location = New System.Drawing.Point(338, 29)
        Me.txtAmt6.Name = "txtAmt6"
        Me.txtAmt6.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt6.TabIndex = 55
        '
        'lblMonth5
        '
        Me.lblMonth5.AutoSize = True
        Me.lblMonth5.Location = New System.Drawing.Point(278, 13)
        Me.lblMonth5.Name = "lblMonth5"
        Me.lblMonth5.Size = New System.Drawing.Size(27, 13)
        Me.lblMonth5.TabIndex = 64
        Me.lblMonth5.Text = "May"
        '
        'txtAmt5
        '
        Me.txtAmt5.Location = New System.Drawing.Point(272, 29)
        Me.txtAmt5.Name = "txtAmt5"
        Me.txtAmt5.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt5.TabIndex = 54
        '
        'lblMonth4
        '
        Me.lblMonth4.AutoSize = True
        Me.lblMonth4.Location = New System.Drawing.Point(212, 13)
        Me.lblMonth4.Name = "lblMonth4"
        Me.lblMonth4.Size = New System.Drawing.Size(27, 13)
        Me.lblMonth4.TabIndex = 62
        Me.lblMonth4.Text = "April"
        '
        'txtAmt4
        '
        Me.txtAmt4.Location = New System.Drawing.Point(206, 29)
        Me.txtAmt4.Name = "txtAmt4"
        Me.txtAmt4.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt4.TabIndex = 53
        '
        'lblMonth3
        '
        Me.lblMonth3.AutoSize = True
        Me.lblMonth3.Location = New System.Drawing.Point(146, 13)
        Me.lblMonth3.Name = "lblMonth3"
        Me.lblMonth3.Size = New System.Drawing.Size(37, 13)
        Me.lblMonth3.TabIndex = 60
        Me.lblMonth3.Text = "March"
        '
        'txtAmt3
        '
        Me.txtAmt3.Location = New System.Drawing.Point(140, 29)
        Me.txtAmt3.Name = "txtAmt3"
        Me.txtAmt3.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt3.TabIndex = 52
        '
        'lblMonth2
        '
        Me.lblMonth2.AutoSize = True
        Me.lblMonth2.Location = New System.Drawing.Point(80, 13)
        Me.lblMonth2.Name = "lblMonth2"
        Me.lblMonth2.Size = New System.Drawing.Size(48, 13)
        Me.lblMonth2.TabIndex = 58
        Me.lblMonth2.Text = "February"
        '
        'txtAmt2
        '
        Me.txtAmt2.Location = New System.Drawing.Point(74, 29)
        Me.txtAmt2.Name = "txtAmt2"
        Me.txtAmt2.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt2.TabIndex = 51
        '
        'lblMonth1
        '
        Me.lblMonth1.AutoSize = True
        Me.lblMonth1.Location = New System.Drawing.Point(14, 13)
        Me.lblMonth1.Name = "lblMonth1"
        Me.lblMonth1.Size = New System.Drawing.Size(44, 13)
        Me.lblMonth1.TabIndex = 56
        Me.lblMonth1.Text = "January"
        '
        'txtAmt1
        '
        Me.txtAmt1.Location = New System.Drawing.Point(8, 29)
        Me.txtAmt1.Name = "txtAmt1"
        Me.txtAmt1.Size = New System.Drawing.Size(58, 20)
        Me.txtAmt1.TabIndex = 50
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(21, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(59, 13)
        Me.Label20.TabIndex = 56
        Me.Label20.Text = "Budget for "
        '
        'nudEndMonth
        '
        Me.nudEndMonth.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudEndMonth.Location = New System.Drawing.Point(806, 591)
        Me.nudEndMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudEndMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudEndMonth.Name = "nudEndMonth"
        Me.nudEndMonth.Size = New System.Drawing.Size(53, 20)
        Me.nudEndMonth.TabIndex = 9
        Me.nudEndMonth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(802, 568)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 13)
        Me.Label21.TabIndex = 58
        Me.Label21.Text = "End Month"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetDefaultsToolStripMenuItem, Me.AboutToolStripMenuItem, Me.HelpToolStripMenuItem, Me.CreateDesktopIconToolStripMenuItem, Me.RegistrationToolStripMenuItem, Me.AddOrChangePasswordToolStripMenuItem, Me.CombineBudgetFilesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1036, 24)
        Me.MenuStrip1.TabIndex = 60
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'SetDefaultsToolStripMenuItem
        '
        Me.SetDefaultsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetDefaultFolderToolStripMenuItem, Me.SetDefaultColorsToolStripMenuItem, Me.SetCalendarTypeToolStripMenuItem, Me.CombineExpenditureAndIncomeToolStripMenuItem, Me.ReverseSpenAndIncomeSignedFieldsToolStripMenuItem, Me.SuppressZeroesOnMonthlySummaryToolStripMenuItem, Me.ShowCommasOnMonthlySummaryToolStripMenuItem, Me.AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem})
        Me.SetDefaultsToolStripMenuItem.Name = "SetDefaultsToolStripMenuItem"
        Me.SetDefaultsToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.SetDefaultsToolStripMenuItem.Text = "Set Defaults"
        '
        'SetDefaultFolderToolStripMenuItem
        '
        Me.SetDefaultFolderToolStripMenuItem.Name = "SetDefaultFolderToolStripMenuItem"
        Me.SetDefaultFolderToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.SetDefaultFolderToolStripMenuItem.Text = "Set default file folder"
        '
        'SetDefaultColorsToolStripMenuItem
        '
        Me.SetDefaultColorsToolStripMenuItem.Name = "SetDefaultColorsToolStripMenuItem"
        Me.SetDefaultColorsToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.SetDefaultColorsToolStripMenuItem.Text = "Set default colors"
        '
        'SetCalendarTypeToolStripMenuItem
        '
        Me.SetCalendarTypeToolStripMenuItem.Name = "SetCalendarTypeToolStripMenuItem"
        Me.SetCalendarTypeToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.SetCalendarTypeToolStripMenuItem.Text = "Set Calendar Start Month"
        '
        'CombineExpenditureAndIncomeToolStripMenuItem
        '
        Me.CombineExpenditureAndIncomeToolStripMenuItem.Name = "CombineExpenditureAndIncomeToolStripMenuItem"
        Me.CombineExpenditureAndIncomeToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.CombineExpenditureAndIncomeToolStripMenuItem.Text = "Combine Spend and Income"
        '
        'ReverseSpenAndIncomeSignedFieldsToolStripMenuItem
        '
        Me.ReverseSpenAndIncomeSignedFieldsToolStripMenuItem.Name = "ReverseSpenAndIncomeSignedFieldsToolStripMenuItem"
        Me.ReverseSpenAndIncomeSignedFieldsToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.ReverseSpenAndIncomeSignedFieldsToolStripMenuItem.Text = "Reverse Spend and Income signed fields"
        '
        'SuppressZeroesOnMonthlySummaryToolStripMenuItem
        '
        Me.SuppressZeroesOnMonthlySummaryToolStripMenuItem.Name = "SuppressZeroesOnMonthlySummaryToolStripMenuItem"
        Me.SuppressZeroesOnMonthlySummaryToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.SuppressZeroesOnMonthlySummaryToolStripMenuItem.Text = "Suppress Zeroes on Monthly Summary"
        '
        'AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem
        '
        Me.AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem.Name = "AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem"
        Me.AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem.Text = "Allow actual payments and income to be recorded"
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
        'CreateDesktopIconToolStripMenuItem
        '
        Me.CreateDesktopIconToolStripMenuItem.Name = "CreateDesktopIconToolStripMenuItem"
        Me.CreateDesktopIconToolStripMenuItem.Size = New System.Drawing.Size(147, 20)
        Me.CreateDesktopIconToolStripMenuItem.Text = "Create Desktop Shortcut"
        '
        'RegistrationToolStripMenuItem
        '
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        Me.RegistrationToolStripMenuItem.Size = New System.Drawing.Size(82, 20)
        Me.RegistrationToolStripMenuItem.Text = "Registration"
        '
        'AddOrChangePasswordToolStripMenuItem
        '
        Me.AddOrChangePasswordToolStripMenuItem.Name = "AddOrChangePasswordToolStripMenuItem"
        Me.AddOrChangePasswordToolStripMenuItem.Size = New System.Drawing.Size(150, 20)
        Me.AddOrChangePasswordToolStripMenuItem.Text = "Add or change password"
        '
        'CombineBudgetFilesToolStripMenuItem
        '
        Me.CombineBudgetFilesToolStripMenuItem.Name = "CombineBudgetFilesToolStripMenuItem"
        Me.CombineBudgetFilesToolStripMenuItem.Size = New System.Drawing.Size(135, 20)
        Me.CombineBudgetFilesToolStripMenuItem.Text = "Combine Budget Files"
        '
        'txtFor
        '
        Me.txtFor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFor.Location = New System.Drawing.Point(86, 29)
        Me.txtFor.MaxLength = 60
        Me.txtFor.Name = "txtFor"
        Me.txtFor.Size = New System.Drawing.Size(473, 19)
        Me.txtFor.TabIndex = 61
        Me.txtFor.WordWrap = False
        '
        'btnIncreaseAllBy
        '
        Me.btnIncreaseAllBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnIncreaseAllBy.Location = New System.Drawing.Point(380, 534)
        Me.btnIncreaseAllBy.Name = "btnIncreaseAllBy"
        Me.btnIncreaseAllBy.Size = New System.Drawing.Size(92, 24)
        Me.btnIncreaseAllBy.TabIndex = 62
        Me.btnIncreaseAllBy.Text = "Increase By"
        Me.btnIncreaseAllBy.UseVisualStyleBackColor = True
        '
        'txtIncreaseAllBy
        '
        Me.txtIncreaseAllBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIncreaseAllBy.Location = New System.Drawing.Point(483, 536)
        Me.txtIncreaseAllBy.Name = "txtIncreaseAllBy"
        Me.txtIncreaseAllBy.Size = New System.Drawing.Size(43, 20)
        Me.txtIncreaseAllBy.TabIndex = 63
        Me.txtIncreaseAllBy.Visible = False
        Me.txtIncreaseAllBy.WordWrap = False
        '
        'lblIncreaseAllBy
        '
        Me.lblIncreaseAllBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblIncreaseAllBy.AutoSize = True
        Me.lblIncreaseAllBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncreaseAllBy.Location = New System.Drawing.Point(527, 537)
        Me.lblIncreaseAllBy.Name = "lblIncreaseAllBy"
        Me.lblIncreaseAllBy.Size = New System.Drawing.Size(21, 17)
        Me.lblIncreaseAllBy.TabIndex = 64
        Me.lblIncreaseAllBy.Text = "%"
        Me.lblIncreaseAllBy.Visible = False
        '
        'btnIncreaseAllByOK
        '
        Me.btnIncreaseAllByOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnIncreaseAllByOK.Location = New System.Drawing.Point(876, 534)
        Me.btnIncreaseAllByOK.Name = "btnIncreaseAllByOK"
        Me.btnIncreaseAllByOK.Size = New System.Drawing.Size(42, 24)
        Me.btnIncreaseAllByOK.TabIndex = 65
        Me.btnIncreaseAllByOK.Text = "Ok"
        Me.btnIncreaseAllByOK.UseVisualStyleBackColor = True
        Me.btnIncreaseAllByOK.Visible = False
        '
        'chkIncreaseAllBy
        '
        Me.chkIncreaseAllBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkIncreaseAllBy.AutoSize = True
        Me.chkIncreaseAllBy.Checked = True
        Me.chkIncreaseAllBy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncreaseAllBy.Location = New System.Drawing.Point(767, 537)
        Me.chkIncreaseAllBy.Name = "chkIncreaseAllBy"
        Me.chkIncreaseAllBy.Size = New System.Drawing.Size(98, 17)
        Me.chkIncreaseAllBy.TabIndex = 66
        Me.chkIncreaseAllBy.Text = "Round to Full $"
        Me.chkIncreaseAllBy.UseVisualStyleBackColor = True
        Me.chkIncreaseAllBy.Visible = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(257, 534)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(106, 24)
        Me.btnDelete.TabIndex = 67
        Me.btnDelete.Text = "Delete Row(s)"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'cboType
        '
        Me.cboType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Items.AddRange(New Object() {"Spend", "Income", "Heading"})
        Me.cboType.Location = New System.Drawing.Point(304, 590)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(72, 21)
        Me.cboType.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(382, 568)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Amount"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(311, 568)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 69
        Me.Label7.Text = "Type"
        '
        'txtOpeningBalance
        '
        Me.txtOpeningBalance.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOpeningBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOpeningBalance.Location = New System.Drawing.Point(717, 32)
        Me.txtOpeningBalance.MaxLength = 40
        Me.txtOpeningBalance.Name = "txtOpeningBalance"
        Me.txtOpeningBalance.Size = New System.Drawing.Size(92, 19)
        Me.txtOpeningBalance.TabIndex = 71
        Me.txtOpeningBalance.Text = "0"
        Me.txtOpeningBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(568, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 13)
        Me.Label8.TabIndex = 70
        Me.Label8.Text = "Opening Balance for period"
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Location = New System.Drawing.Point(966, 602)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(46, 29)
        Me.btnUp.TabIndex = 67
        Me.btnUp.Text = "Up"
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Location = New System.Drawing.Point(966, 636)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(47, 29)
        Me.btnDown.TabIndex = 68
        Me.btnDown.Text = "Down"
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(961, 550)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(58, 49)
        Me.TextBox1.TabIndex = 78
        Me.TextBox1.Text = "Row Movement Control"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtUniqueNo
        '
        Me.txtUniqueNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtUniqueNo.Location = New System.Drawing.Point(166, 565)
        Me.txtUniqueNo.Name = "txtUniqueNo"
        Me.txtUniqueNo.Size = New System.Drawing.Size(58, 20)
        Me.txtUniqueNo.TabIndex = 80
        Me.txtUniqueNo.Visible = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(576, 679)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(51, 13)
        Me.Label9.TabIndex = 81
        Me.Label9.Text = "File Used"
        '
        'txtFile
        '
        Me.txtFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFile.Location = New System.Drawing.Point(632, 676)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(394, 20)
        Me.txtFile.TabIndex = 82
        '
        'chkIncSpend
        '
        Me.chkIncSpend.AutoSize = True
        Me.chkIncSpend.Checked = True
        Me.chkIncSpend.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncSpend.Location = New System.Drawing.Point(551, 537)
        Me.chkIncSpend.Name = "chkIncSpend"
        Me.chkIncSpend.Size = New System.Drawing.Size(57, 17)
        Me.chkIncSpend.TabIndex = 86
        Me.chkIncSpend.Text = "Spend"
        Me.chkIncSpend.UseVisualStyleBackColor = True
        Me.chkIncSpend.Visible = False
        '
        'chkIncIncome
        '
        Me.chkIncIncome.AutoSize = True
        Me.chkIncIncome.Checked = True
        Me.chkIncIncome.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIncIncome.Location = New System.Drawing.Point(612, 537)
        Me.chkIncIncome.Name = "chkIncIncome"
        Me.chkIncIncome.Size = New System.Drawing.Size(61, 17)
        Me.chkIncIncome.TabIndex = 87
        Me.chkIncIncome.Text = "Income"
        Me.chkIncIncome.UseVisualStyleBackColor = True
        Me.chkIncIncome.Visible = False
        '
        'chkIncSel
        '
        Me.chkIncSel.AutoSize = True
        Me.chkIncSel.Location = New System.Drawing.Point(675, 537)
        Me.chkIncSel.Name = "chkIncSel"
        Me.chkIncSel.Size = New System.Drawing.Size(68, 17)
        Me.chkIncSel.TabIndex = 88
        Me.chkIncSel.Text = "Selected"
        Me.chkIncSel.UseVisualStyleBackColor = True
        Me.chkIncSel.Visible = False
        '
        'ShowCommasOnMonthlySummaryToolStripMenuItem
        '
        Me.ShowCommasOnMonthlySummaryToolStripMenuItem.Name = "ShowCommasOnMonthlySummaryToolStripMenuItem"
        Me.ShowCommasOnMonthlySummaryToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.ShowCommasOnMonthlySummaryToolStripMenuItem.Text = "Show commas on Monthly Summary"
        '
        'frmItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1036, 701)
        Me.Controls.Add(Me.chkIncSel)
        Me.Controls.Add(Me.chkIncIncome)
        Me.Controls.Add(Me.chkIncSpend)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtUniqueNo)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.txtOpeningBalance)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.chkIncreaseAllBy)
        Me.Controls.Add(Me.btnIncreaseAllByOK)
        Me.Controls.Add(Me.lblIncreaseAllBy)
        Me.Controls.Add(Me.txtIncreaseAllBy)
        Me.Controls.Add(Me.btnIncreaseAllBy)
        Me.Controls.Add(Me.txtFor)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.nudEndMonth)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.gbMonths)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnAddNew)
        Me.Controls.Add(Me.dgv1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboDaysPerWeek)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudStartMonth)
        Me.Controls.Add(Me.nudRepeat)
        Me.Controls.Add(Me.cboPeriod)
        Me.Controls.Add(Me.txtAmt)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmItems"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Budget Items"
        CType(Me.nudRepeat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudStartMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMonths.ResumeLayout(False)
        Me.gbMonths.PerformLayout()
        CType(Me.nudEndMonth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
