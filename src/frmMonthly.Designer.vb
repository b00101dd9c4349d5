Partial Class frmMonthly
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMonthly))
        Me.txtAnnualBudget = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblFor = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.dgv1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.September = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sfd1 = New System.Windows.Forms.SaveFileDialog()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog()
        Me.lblSpend = New System.Windows.Forms.Label()
        Me.txtMth1 = New System.Windows.Forms.TextBox()
        Me.txtMth2 = New System.Windows.Forms.TextBox()
        Me.txtMth3 = New System.Windows.Forms.TextBox()
        Me.txtMth4 = New System.Windows.Forms.TextBox()
        Me.txtMth5 = New System.Windows.Forms.TextBox()
        Me.txtMth6 = New System.Windows.Forms.TextBox()
        Me.txtMth7 = New System.Windows.Forms.TextBox()
        Me.txtMth8 = New System.Windows.Forms.TextBox()
        Me.txtMth9 = New System.Windows.Forms.TextBox()
        Me.txtMth10 = New System.Windows.Forms.TextBox()
        Me.txtMth12 = New System.Windows.Forms.TextBox()
        Me.txtMth11 = New System.Windows.Forms.TextBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.txtTMth11 = New System.Windows.Forms.TextBox()
        Me.txtTMth12 = New System.Windows.Forms.TextBox()
        Me.txtTMth10 = New System.Windows.Forms.TextBox()
        Me.txtTMth9 = New System.Windows.Forms.TextBox()
        Me.txtTMth8 = New System.Windows.Forms.TextBox()
        Me.txtTMth7 = New System.Windows.Forms.TextBox()
        Me.txtTMth6 = New System.Windows.Forms.TextBox()
        Me.txtTMth5 = New System.Windows.Forms.TextBox()
        Me.txtTMth4 = New System.Windows.Forms.TextBox()
        Me.txtTMth3 = New System.Windows.Forms.TextBox()
        Me.txtTMth2 = New System.Windows.Forms.TextBox()
        Me.txtTMth1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtIMth11 = New System.Windows.Forms.TextBox()
        Me.txtIMth12 = New System.Windows.Forms.TextBox()
        Me.txtIMth10 = New System.Windows.Forms.TextBox()
        Me.txtIMth9 = New System.Windows.Forms.TextBox()
        Me.txtIMth8 = New System.Windows.Forms.TextBox()
        Me.txtIMth7 = New System.Windows.Forms.TextBox()
        Me.txtIMth6 = New System.Windows.Forms.TextBox()
        Me.txtIMth5 = New System.Windows.Forms.TextBox()
        Me.txtIMth4 = New System.Windows.Forms.TextBox()
        Me.txtIMth3 = New System.Windows.Forms.TextBox()
        Me.txtIMth2 = New System.Windows.Forms.TextBox()
        Me.txtIMth1 = New System.Windows.Forms.TextBox()
        Me.lblIncome = New System.Windows.Forms.Label()
        Me.txtIncomeBudget = New System.Windows.Forms.TextBox()
        Me.txtMonthlyTotal = New System.Windows.Forms.TextBox()
        Me.txtPMth11 = New System.Windows.Forms.TextBox()
        Me.txtPMth12 = New System.Windows.Forms.TextBox()
        Me.txtPMth10 = New System.Windows.Forms.TextBox()
        Me.txtPMth9 = New System.Windows.Forms.TextBox()
        Me.txtPMth8 = New System.Windows.Forms.TextBox()
        Me.txtPMth7 = New System.Windows.Forms.TextBox()
        Me.txtPMth6 = New System.Windows.Forms.TextBox()
        Me.txtPMth5 = New System.Windows.Forms.TextBox()
        Me.txtPMth4 = New System.Windows.Forms.TextBox()
        Me.txtPMth3 = New System.Windows.Forms.TextBox()
        Me.txtPMth2 = New System.Windows.Forms.TextBox()
        Me.txtPMth1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtStartBalance = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnGraph = New System.Windows.Forms.Button()
        Me.btnEnterDetails = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintScreeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrintDetail = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnWhatIf = New System.Windows.Forms.Button()
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtAnnualBudget
        '
        Me.txtAnnualBudget.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAnnualBudget.Location = New System.Drawing.Point(927, 587)
        Me.txtAnnualBudget.Name = "txtAnnualBudget"
        Me.txtAnnualBudget.ReadOnly = True
        Me.txtAnnualBudget.Size = New System.Drawing.Size(65, 20)
        Me.txtAnnualBudget.TabIndex = 74
        Me.txtAnnualBudget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(948, 675)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 69
        Me.Label8.Text = "Total"
        '
        'lblFor
        '
        Me.lblFor.AutoSize = True
        Me.lblFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFor.Location = New System.Drawing.Point(6, 27)
        Me.lblFor.Name = "lblFor"
        Me.lblFor.Size = New System.Drawing.Size(519, 17)
        Me.lblFor.TabIndex = 68
        Me.lblFor.Text = "Budget for XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Location = New System.Drawing.Point(214, 696)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(129, 24)
        Me.btnExport.TabIndex = 64
        Me.btnExport.Text = "E&xport Summary"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'dgv1
        '
        Me.dgv1.AllowUserToAddRows = False
        Me.dgv1.AllowUserToDeleteRows = False
        Me.dgv1.AllowUserToResizeColumns = False
        Me.dgv1.AllowUserToResizeRows = False
        Me.dgv1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.September, Me.Column10, Me.Column11, Me.Column12, Me.Column13, Me.Column14, Me.Column15})
        Me.dgv1.Location = New System.Drawing.Point(0, 50)
        Me.dgv1.MultiSelect = False
        Me.dgv1.Name = "dgv1"
        Me.dgv1.RowHeadersVisible = False
        Me.dgv1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgv1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgv1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgv1.Size = New System.Drawing.Size(1000, 524)
        Me.dgv1.TabIndex = 67
        '
        'Column1
        '
        Me.Column1.HeaderText = "Description"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 200
        '
        'Column2
        '
        Me.Column2.HeaderText = "Jan"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 60
        '
        'Column3
        '
        Me.Column3.HeaderText = "Feb"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 60
        '
        'Column4
        '
        Me.Column4.HeaderText = "Mar"
        Me.Column4.Name = "Column4"
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 60
        '
        'Column5
        '
        Me.Column5.HeaderText = "Apr"
        Me.Column5.Name = "Column5"
        Me.Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column5.Width = 60
        '
        'Column6
        '
        Me.Column6.HeaderText = "May"
        Me.Column6.Name = "Column6"
        Me.Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column6.Width = 60
        '
        'Column7
        '
        Me.Column7.HeaderText = "Jun"
        Me.Column7.Name = "Column7"
        Me.Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column7.Width = 60
        '
        'Column8
        '
        Me.Column8.HeaderText = "Jul"
        Me.Column8.Name = "Column8"
        Me.Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column8.Width = 60
        '
        'Column9
        '
        Me.Column9.HeaderText = "Aug"
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Width = 60
        '
        'September
        '
        Me.September.HeaderText = "Sep"
        Me.September.Name = "September"
        Me.September.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.September.Width = 60
        '
        'Column10
        '
        Me.Column10.HeaderText = "Oct"
        Me.Column10.Name = "Column10"
        Me.Column10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column10.Width = 60
        '
        'Column11
        '
        Me.Column11.HeaderText = "Nov"
        Me.Column11.Name = "Column11"
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column11.Width = 60
        '
        'Column12
        '
        Me.Column12.HeaderText = "Dec"
        Me.Column12.Name = "Column12"
        Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column12.Width = 60
        '
        'Column13
        '
        Me.Column13.HeaderText = "Total"
        Me.Column13.Name = "Column13"
        Me.Column13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column13.Width = 65
        '
        'Column14
        '
        Me.Column14.HeaderText = "Type"
        Me.Column14.Name = "Column14"
        Me.Column14.Visible = False
        '
        'Column15
        '
        Me.Column15.HeaderText = "UniqueID"
        Me.Column15.Name = "Column15"
        Me.Column15.Visible = False
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(581, 696)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(60, 24)
        Me.btnExit.TabIndex = 75
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'OFD1
        '
        Me.OFD1.FileName = "OpenFileDialog1"
        '
        'lblSpend
        '
        Me.lblSpend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSpend.AutoSize = True
        Me.lblSpend.Location = New System.Drawing.Point(19, 593)
        Me.lblSpend.Name = "lblSpend"
        Me.lblSpend.Size = New System.Drawing.Size(75, 13)
        Me.lblSpend.TabIndex = 76
        Me.lblSpend.Text = "Budget Spend"
        '
        'txtMth1
        '
        Me.txtMth1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth1.Location = New System.Drawing.Point(202, 586)
        Me.txtMth1.Name = "txtMth1"
        Me.txtMth1.ReadOnly = True
        Me.txtMth1.Size = New System.Drawing.Size(60, 20)
        Me.txtMth1.TabIndex = 77
        Me.txtMth1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth2
        '
        Me.txtMth2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth2.Location = New System.Drawing.Point(262, 586)
        Me.txtMth2.Name = "txtMth2"
        Me.txtMth2.ReadOnly = True
        Me.txtMth2.Size = New System.Drawing.Size(60, 20)
        Me.txtMth2.TabIndex = 78
        Me.txtMth2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth3
        '
        Me.txtMth3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth3.Location = New System.Drawing.Point(322, 586)
        Me.txtMth3.Name = "txtMth3"
        Me.txtMth3.ReadOnly = True
        Me.txtMth3.Size = New System.Drawing.Size(60, 20)
        Me.txtMth3.TabIndex = 79
        Me.txtMth3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth4
        '
        Me.txtMth4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth4.Location = New System.Drawing.Point(382, 586)
        Me.txtMth4.Name = "txtMth4"
        Me.txtMth4.ReadOnly = True
        Me.txtMth4.Size = New System.Drawing.Size(60, 20)
        Me.txtMth4.TabIndex = 80
        Me.txtMth4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth5
        '
        Me.txtMth5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth5.Location = New System.Drawing.Point(442, 586)
        Me.txtMth5.Name = "txtMth5"
        Me.txtMth5.ReadOnly = True
        Me.txtMth5.Size = New System.Drawing.Size(60, 20)
        Me.txtMth5.TabIndex = 81
        Me.txtMth5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth6
        '
        Me.txtMth6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth6.Location = New System.Drawing.Point(502, 586)
        Me.txtMth6.Name = "txtMth6"
        Me.txtMth6.ReadOnly = True
        Me.txtMth6.Size = New System.Drawing.Size(60, 20)
        Me.txtMth6.TabIndex = 82
        Me.txtMth6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth7
        '
        Me.txtMth7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth7.Location = New System.Drawing.Point(562, 586)
        Me.txtMth7.Name = "txtMth7"
        Me.txtMth7.ReadOnly = True
        Me.txtMth7.Size = New System.Drawing.Size(60, 20)
        Me.txtMth7.TabIndex = 83
        Me.txtMth7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth8
        '
        Me.txtMth8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth8.Location = New System.Drawing.Point(622, 586)
        Me.txtMth8.Name = "txtMth8"
        Me.txtMth8.ReadOnly = True
        Me.txtMth8.Size = New System.Drawing.Size(60, 20)
        Me.txtMth8.TabIndex = 84
        Me.txtMth8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth9
        '
        Me.txtMth9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth9.Location = New System.Drawing.Point(682, 586)
        Me.txtMth9.Name = "txtMth9"
        Me.txtMth9.ReadOnly = True
        Me.txtMth9.Size = New System.Drawing.Size(60, 20)
        Me.txtMth9.TabIndex = 85
        Me.txtMth9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth10
        '
        Me.txtMth10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth10.Location = New System.Drawing.Point(742, 586)
        Me.txtMth10.Name = "txtMth10"
        Me.txtMth10.ReadOnly = True
        Me.txtMth10.Size = New System.Drawing.Size(60, 20)
        Me.txtMth10.TabIndex = 86
        Me.txtMth10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth12
        '
        Me.txtMth12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth12.Location = New System.Drawing.Point(863, 586)
        Me.txtMth12.Name = "txtMth12"
        Me.txtMth12.ReadOnly = True
        Me.txtMth12.Size = New System.Drawing.Size(60, 20)
        Me.txtMth12.TabIndex = 89
        Me.txtMth12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMth11
        '
        Me.txtMth11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMth11.Location = New System.Drawing.Point(802, 586)
        Me.txtMth11.Name = "txtMth11"
        Me.txtMth11.ReadOnly = True
        Me.txtMth11.Size = New System.Drawing.Size(60, 20)
        Me.txtMth11.TabIndex = 90
        Me.txtMth11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(455, 696)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 24)
        Me.btnPrint.TabIndex = 91
        Me.btnPrint.Text = "&Print Summary"
        Me.btnPrint.UseVisualStyleBackColor = True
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
        'PrintDialog1
        '
        Me.PrintDialog1.AllowSomePages = True
        Me.PrintDialog1.UseEXDialog = True
        '
        'txtTMth11
        '
        Me.txtTMth11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth11.Location = New System.Drawing.Point(803, 639)
        Me.txtTMth11.Name = "txtTMth11"
        Me.txtTMth11.ReadOnly = True
        Me.txtTMth11.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth11.TabIndex = 104
        Me.txtTMth11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth12
        '
        Me.txtTMth12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth12.Location = New System.Drawing.Point(863, 639)
        Me.txtTMth12.Name = "txtTMth12"
        Me.txtTMth12.ReadOnly = True
        Me.txtTMth12.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth12.TabIndex = 103
        Me.txtTMth12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth10
        '
        Me.txtTMth10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth10.Location = New System.Drawing.Point(743, 639)
        Me.txtTMth10.Name = "txtTMth10"
        Me.txtTMth10.ReadOnly = True
        Me.txtTMth10.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth10.TabIndex = 102
        Me.txtTMth10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth9
        '
        Me.txtTMth9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth9.Location = New System.Drawing.Point(683, 639)
        Me.txtTMth9.Name = "txtTMth9"
        Me.txtTMth9.ReadOnly = True
        Me.txtTMth9.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth9.TabIndex = 101
        Me.txtTMth9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth8
        '
        Me.txtTMth8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth8.Location = New System.Drawing.Point(623, 639)
        Me.txtTMth8.Name = "txtTMth8"
        Me.txtTMth8.ReadOnly = True
        Me.txtTMth8.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth8.TabIndex = 100
        Me.txtTMth8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth7
        '
        Me.txtTMth7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth7.Location = New System.Drawing.Point(563, 639)
        Me.txtTMth7.Name = "txtTMth7"
        Me.txtTMth7.ReadOnly = True
        Me.txtTMth7.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth7.TabIndex = 99
        Me.txtTMth7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth6
        '
        Me.txtTMth6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth6.Location = New System.Drawing.Point(503, 639)
        Me.txtTMth6.Name = "txtTMth6"
        Me.txtTMth6.ReadOnly = True
        Me.txtTMth6.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth6.TabIndex = 98
        Me.txtTMth6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth5
        '
        Me.txtTMth5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth5.Location = New System.Drawing.Point(443, 639)
        Me.txtTMth5.Name = "txtTMth5"
        Me.txtTMth5.ReadOnly = True
        Me.txtTMth5.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth5.TabIndex = 97
        Me.txtTMth5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth4
        '
        Me.txtTMth4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth4.Location = New System.Drawing.Point(383, 639)
        Me.txtTMth4.Name = "txtTMth4"
        Me.txtTMth4.ReadOnly = True
        Me.txtTMth4.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth4.TabIndex = 96
        Me.txtTMth4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth3
        '
        Me.txtTMth3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth3.Location = New System.Drawing.Point(323, 639)
        Me.txtTMth3.Name = "txtTMth3"
        Me.txtTMth3.ReadOnly = True
        Me.txtTMth3.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth3.TabIndex = 95
        Me.txtTMth3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth2
        '
        Me.txtTMth2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth2.Location = New System.Drawing.Point(263, 639)
        Me.txtTMth2.Name = "txtTMth2"
        Me.txtTMth2.ReadOnly = True
        Me.txtTMth2.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth2.TabIndex = 94
        Me.txtTMth2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTMth1
        '
        Me.txtTMth1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTMth1.Location = New System.Drawing.Point(203, 639)
        Me.txtTMth1.Name = "txtTMth1"
        Me.txtTMth1.ReadOnly = True
        Me.txtTMth1.Size = New System.Drawing.Size(60, 20)
        Me.txtTMth1.TabIndex = 93
        Me.txtTMth1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 645)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 92
        Me.Label2.Text = "Monthly Total"
        '
        'txtIMth11
        '
        Me.txtIMth11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth11.Location = New System.Drawing.Point(802, 612)
        Me.txtIMth11.Name = "txtIMth11"
        Me.txtIMth11.ReadOnly = True
        Me.txtIMth11.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth11.TabIndex = 117
        Me.txtIMth11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth12
        '
        Me.txtIMth12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth12.Location = New System.Drawing.Point(863, 612)
        Me.txtIMth12.Name = "txtIMth12"
        Me.txtIMth12.ReadOnly = True
        Me.txtIMth12.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth12.TabIndex = 116
        Me.txtIMth12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth10
        '
        Me.txtIMth10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth10.Location = New System.Drawing.Point(742, 612)
        Me.txtIMth10.Name = "txtIMth10"
        Me.txtIMth10.ReadOnly = True
        Me.txtIMth10.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth10.TabIndex = 115
        Me.txtIMth10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth9
        '
        Me.txtIMth9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth9.Location = New System.Drawing.Point(682, 612)
        Me.txtIMth9.Name = "txtIMth9"
        Me.txtIMth9.ReadOnly = True
        Me.txtIMth9.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth9.TabIndex = 114
        Me.txtIMth9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth8
        '
        Me.txtIMth8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth8.Location = New System.Drawing.Point(622, 612)
        Me.txtIMth8.Name = "txtIMth8"
        Me.txtIMth8.ReadOnly = True
        Me.txtIMth8.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth8.TabIndex = 113
        Me.txtIMth8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth7
        '
        Me.txtIMth7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth7.Location = New System.Drawing.Point(562, 612)
        Me.txtIMth7.Name = "txtIMth7"
        Me.txtIMth7.ReadOnly = True
        Me.txtIMth7.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth7.TabIndex = 112
        Me.txtIMth7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth6
        '
        Me.txtIMth6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth6.Location = New System.Drawing.Point(502, 612)
        Me.txtIMth6.Name = "txtIMth6"
        Me.txtIMth6.ReadOnly = True
        Me.txtIMth6.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth6.TabIndex = 111
        Me.txtIMth6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth5
        '
        Me.txtIMth5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth5.Location = New System.Drawing.Point(442, 612)
        Me.txtIMth5.Name = "txtIMth5"
        Me.txtIMth5.ReadOnly = True
        Me.txtIMth5.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth5.TabIndex = 110
        Me.txtIMth5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth4
        '
        Me.txtIMth4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth4.Location = New System.Drawing.Point(382, 612)
        Me.txtIMth4.Name = "txtIMth4"
        Me.txtIMth4.ReadOnly = True
        Me.txtIMth4.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth4.TabIndex = 109
        Me.txtIMth4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth3
        '
        Me.txtIMth3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth3.Location = New System.Drawing.Point(322, 612)
        Me.txtIMth3.Name = "txtIMth3"
        Me.txtIMth3.ReadOnly = True
        Me.txtIMth3.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth3.TabIndex = 108
        Me.txtIMth3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth2
        '
        Me.txtIMth2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth2.Location = New System.Drawing.Point(262, 612)
        Me.txtIMth2.Name = "txtIMth2"
        Me.txtIMth2.ReadOnly = True
        Me.txtIMth2.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth2.TabIndex = 107
        Me.txtIMth2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIMth1
        '
        Me.txtIMth1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIMth1.Location = New System.Drawing.Point(202, 612)
        Me.txtIMth1.Name = "txtIMth1"
        Me.txtIMth1.ReadOnly = True
        Me.txtIMth1.Size = New System.Drawing.Size(60, 20)
        Me.txtIMth1.TabIndex = 106
        Me.txtIMth1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIncome
        '
        Me.lblIncome.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblIncome.AutoSize = True
        Me.lblIncome.Location = New System.Drawing.Point(19, 619)
        Me.lblIncome.Name = "lblIncome"
        Me.lblIncome.Size = New System.Drawing.Size(79, 13)
        Me.lblIncome.TabIndex = 105
        Me.lblIncome.Text = "Budget Income"
        '
        'txtIncomeBudget
        '
        Me.txtIncomeBudget.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtIncomeBudget.Location = New System.Drawing.Point(927, 612)
        Me.txtIncomeBudget.Name = "txtIncomeBudget"
        Me.txtIncomeBudget.ReadOnly = True
        Me.txtIncomeBudget.Size = New System.Drawing.Size(65, 20)
        Me.txtIncomeBudget.TabIndex = 118
        Me.txtIncomeBudget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMonthlyTotal
        '
        Me.txtMonthlyTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMonthlyTotal.Location = New System.Drawing.Point(927, 639)
        Me.txtMonthlyTotal.Name = "txtMonthlyTotal"
        Me.txtMonthlyTotal.ReadOnly = True
        Me.txtMonthlyTotal.Size = New System.Drawing.Size(65, 20)
        Me.txtMonthlyTotal.TabIndex = 119
        Me.txtMonthlyTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth11
        '
        Me.txtPMth11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth11.Location = New System.Drawing.Point(802, 668)
        Me.txtPMth11.Name = "txtPMth11"
        Me.txtPMth11.ReadOnly = True
        Me.txtPMth11.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth11.TabIndex = 133
        Me.txtPMth11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth12
        '
        Me.txtPMth12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth12.Location = New System.Drawing.Point(863, 668)
        Me.txtPMth12.Name = "txtPMth12"
        Me.txtPMth12.ReadOnly = True
        Me.txtPMth12.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth12.TabIndex = 132
        Me.txtPMth12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth10
        '
        Me.txtPMth10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth10.Location = New System.Drawing.Point(742, 668)
        Me.txtPMth10.Name = "txtPMth10"
        Me.txtPMth10.ReadOnly = True
        Me.txtPMth10.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth10.TabIndex = 131
        Me.txtPMth10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth9
        '
        Me.txtPMth9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth9.Location = New System.Drawing.Point(682, 668)
        Me.txtPMth9.Name = "txtPMth9"
        Me.txtPMth9.ReadOnly = True
        Me.txtPMth9.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth9.TabIndex = 130
        Me.txtPMth9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth8
        '
        Me.txtPMth8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth8.Location = New System.Drawing.Point(622, 668)
        Me.txtPMth8.Name = "txtPMth8"
        Me.txtPMth8.ReadOnly = True
        Me.txtPMth8.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth8.TabIndex = 129
        Me.txtPMth8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth7
        '
        Me.txtPMth7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth7.Location = New System.Drawing.Point(562, 668)
        Me.txtPMth7.Name = "txtPMth7"
        Me.txtPMth7.ReadOnly = True
        Me.txtPMth7.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth7.TabIndex = 128
        Me.txtPMth7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth6
        '
        Me.txtPMth6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth6.Location = New System.Drawing.Point(502, 668)
        Me.txtPMth6.Name = "txtPMth6"
        Me.txtPMth6.ReadOnly = True
        Me.txtPMth6.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth6.TabIndex = 127
        Me.txtPMth6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth5
        '
        Me.txtPMth5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth5.Location = New System.Drawing.Point(442, 668)
        Me.txtPMth5.Name = "txtPMth5"
        Me.txtPMth5.ReadOnly = True
        Me.txtPMth5.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth5.TabIndex = 126
        Me.txtPMth5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth4
        '
        Me.txtPMth4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth4.Location = New System.Drawing.Point(382, 668)
        Me.txtPMth4.Name = "txtPMth4"
        Me.txtPMth4.ReadOnly = True
        Me.txtPMth4.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth4.TabIndex = 125
        Me.txtPMth4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth3
        '
        Me.txtPMth3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth3.Location = New System.Drawing.Point(322, 668)
        Me.txtPMth3.Name = "txtPMth3"
        Me.txtPMth3.ReadOnly = True
        Me.txtPMth3.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth3.TabIndex = 124
        Me.txtPMth3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth2
        '
        Me.txtPMth2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth2.Location = New System.Drawing.Point(262, 668)
        Me.txtPMth2.Name = "txtPMth2"
        Me.txtPMth2.ReadOnly = True
        Me.txtPMth2.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth2.TabIndex = 123
        Me.txtPMth2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPMth1
        '
        Me.txtPMth1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtPMth1.Location = New System.Drawing.Point(202, 668)
        Me.txtPMth1.Name = "txtPMth1"
        Me.txtPMth1.ReadOnly = True
        Me.txtPMth1.Size = New System.Drawing.Size(60, 20)
        Me.txtPMth1.TabIndex = 122
        Me.txtPMth1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 675)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Progressive Total"
        '
        'txtStartBalance
        '
        Me.txtStartBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtStartBalance.Location = New System.Drawing.Point(131, 668)
        Me.txtStartBalance.Name = "txtStartBalance"
        Me.txtStartBalance.Size = New System.Drawing.Size(65, 20)
        Me.txtStartBalance.TabIndex = 135
        Me.txtStartBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtStartBalance, "If entering this field then it should be the bank balance less any credit card deb" & _
                "t less any unpaid bills for prior to the selected heading month")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(528, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(449, 13)
        Me.Label1.TabIndex = 136
        Me.Label1.Text = "Note: This is the budget expanded for 12 months and changes will not alter the ac" & _
            "tual budget."
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(107, 691)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 137
        Me.Label3.Text = "Opening Balance"
        '
        'btnGraph
        '
        Me.btnGraph.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGraph.Location = New System.Drawing.Point(349, 696)
        Me.btnGraph.Name = "btnGraph"
        Me.btnGraph.Size = New System.Drawing.Size(100, 24)
        Me.btnGraph.TabIndex = 138
        Me.btnGraph.Text = "&Graph Summary"
        Me.btnGraph.UseVisualStyleBackColor = True
        '
        'btnEnterDetails
        '
        Me.btnEnterDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnEnterDetails.Location = New System.Drawing.Point(777, 696)
        Me.btnEnterDetails.Name = "btnEnterDetails"
        Me.btnEnterDetails.Size = New System.Drawing.Size(93, 24)
        Me.btnEnterDetails.TabIndex = 139
        Me.btnEnterDetails.Text = "Enter Details"
        Me.btnEnterDetails.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.PrintScreeToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 141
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
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(12, 20)
        '
        'btnPrintDetail
        '
        Me.btnPrintDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrintDetail.Location = New System.Drawing.Point(876, 696)
        Me.btnPrintDetail.Name = "btnPrintDetail"
        Me.btnPrintDetail.Size = New System.Drawing.Size(124, 24)
        Me.btnPrintDetail.TabIndex = 142
        Me.btnPrintDetail.Text = "&Print/Export Detail"
        Me.btnPrintDetail.UseVisualStyleBackColor = True
        '
        'btnWhatIf
        '
        Me.btnWhatIf.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnWhatIf.Location = New System.Drawing.Point(668, 696)
        Me.btnWhatIf.Name = "btnWhatIf"
        Me.btnWhatIf.Size = New System.Drawing.Size(93, 24)
        Me.btnWhatIf.TabIndex = 143
        Me.btnWhatIf.Text = "What If?"
        Me.btnWhatIf.UseVisualStyleBackColor = True
        '
        'frmMonthly
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.btnWhatIf)
        Me.Controls.Add(Me.btnPrintDetail)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.btnEnterDetails)
        Me.Controls.Add(Me.btnGraph)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtStartBalance)
        Me.Controls.Add(Me.txtPMth11)
        Me.Controls.Add(Me.txtPMth12)
        Me.Controls.Add(Me.txtPMth10)
        Me.Controls.Add(Me.txtPMth9)
        Me.Controls.Add(Me.txtPMth8)
        Me.Controls.Add(Me.txtPMth7)
        Me.Controls.Add(Me.txtPMth6)
        Me.Controls.Add(Me.txtPMth5)
        Me.Controls.Add(Me.txtPMth4)
        Me.Controls.Add(Me.txtPMth3)
        Me.Controls.Add(Me.txtPMth2)
        Me.Controls.Add(Me.txtPMth1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMonthlyTotal)
        Me.Controls.Add(Me.txtIncomeBudget)
        Me.Controls.Add(Me.txtIMth11)
        Me.Controls.Add(Me.txtIMth12)
        Me.Controls.Add(Me.txtIMth10)
        Me.Controls.Add(Me.txtIMth9)
        Me.Controls.Add(Me.txtIMth8)
        Me.Controls.Add(Me.txtIMth7)
        Me.Controls.Add(Me.txtIMth6)
        Me.Controls.Add(Me.txtIMth5)
        Me.Controls.Add(Me.txtIMth4)
        Me.Controls.Add(Me.txtIMth3)
        Me.Controls.Add(Me.txtIMth2)
        Me.Controls.Add(Me.txtIMth1)
        Me.Controls.Add(Me.lblIncome)
        Me.Controls.Add(Me.txtTMth11)
        Me.Controls.Add(Me.txtTMth12)
        Me.Controls.Add(Me.txtTMth10)
        Me.Controls.Add(Me.txtTMth9)
        Me.Controls.Add(Me.txtTMth8)
        Me.Controls.Add(Me.txtTMth7)
        Me.Controls.Add(Me.txtTMth6)
        Me.Controls.Add(Me.txtTMth5)
        Me.Controls.Add(Me.txtTMth4)
        Me.Controls.Add(Me.txtTMth3)
        Me.Controls.Add(Me.txtTMth2)
        Me.Controls.Add(Me.txtTMth1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.txtMth11)
        Me.Controls.Add(Me.txtMth12)
        Me.Controls.Add(Me.txtMth10)
        Me.Controls.Add(Me.txtMth9)
        Me.Controls.Add(Me.txtMth8)
        Me.Controls.Add(Me.txtMth7)
        Me.Controls.Add(Me.txtMth6)
        Me.Controls.Add(Me.txtMth5)
        Me.Controls.Add(Me.txtMth4)
        Me.Controls.Add(Me.txtMth3)
        Me.Controls.Add(Me.txtMth2)
        Me.Controls.Add(Me.txtMth1)
        Me.Controls.Add(Me.lblSpend)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.txtAnnualBudget)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblFor)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.dgv1)
        Me.Name = "frmMonthly"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Monthly summary information"
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
