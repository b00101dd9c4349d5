Partial Class frmItems
    Inherits System.Windows.Forms.Form

    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FBD1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetCalendarTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtFor As System.Windows.Forms.TextBox
    Friend WithEvents btnIncreaseAllBy As System.Windows.Forms.Button
    Friend WithEvents txtIncreaseAllBy As System.Windows.Forms.TextBox
    Friend WithEvents lblIncreaseAllBy As System.Windows.Forms.Label
    Friend WithEvents btnIncreaseAllByOK As System.Windows.Forms.Button
    Friend WithEvents chkIncreaseAllBy As System.Windows.Forms.CheckBox
    Friend WithEvents CreateDesktopIconToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CombineExpenditureAndIncomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegistrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtOpeningBalance As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ReverseSpenAndIncomeSignedFieldsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddOrChangePasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SuppressZeroesOnMonthlySummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CombineBudgetFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtUniqueNo As System.Windows.Forms.TextBox
    Friend WithEvents AllowActualPaymentsAndIncomeToBeRecordedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents chkIncSpend As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncIncome As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncSel As System.Windows.Forms.CheckBox
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Months As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShowCommasOnMonthlySummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
