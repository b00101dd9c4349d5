Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWhatIf
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Try/Finally makes the base Form release its handle and child controls even if disposing
		' the component container throws.
		Try
			' disposing is False when reached from the finalizer, where other managed objects may
			' already be finalized, so the container is only touched on an explicit Dispose.
			' components stays Nothing when the form holds no non-control components.
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' Runs after the container in every case, so the form's own resources are released
			' whatever happened above.
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PrintScreeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents txtCurrentYear As System.Windows.Forms.TextBox
	Friend WithEvents txtIncIncome As System.Windows.Forms.TextBox
	Friend WithEvents txtIncSpend As System.Windows.Forms.TextBox
	Friend WithEvents btnNextYear As System.Windows.Forms.Button
	Friend WithEvents btnCalculate As System.Windows.Forms.Button
	Friend WithEvents btnExit As System.Windows.Forms.Button
	Friend WithEvents btnPrevYear As System.Windows.Forms.Button
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents txtGoToYear As System.Windows.Forms.TextBox
	Friend WithEvents btnClearAll As System.Windows.Forms.Button
	Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents September As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkOpBal As System.Windows.Forms.CheckBox
    Friend WithEvents btnRestart As System.Windows.Forms.Button
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar

    'definition of variables
    Private srLine As String
    ''' <summary>
    ''' Arrays declared without bounds are Nothing until ReDim or assignment, so reading an element
    ''' or Length before sizing throws NullReferenceException. The same holds for every array field
    ''' below.
    ''' </summary>
    Private strArr() As String

    'Later goes on reverse run
    'so must be opposite to frm

    'from 7 to 15  48 to 56 on reverse

    'compare object amended

    'income changes

    'week array
    'month value for income

    'finish button
    Private blnFinish As Boolean


    'print

    'values passed from entry screen
    Private passStartBalance As String

    'create a dgv variable

    'stores the progressive values for next year

    'creates a new dgv1 but reduces the number of rows to one for progressive calcs

    'preserve original datagridviewvalues

    'this is the current year which increments by 1 going forward/reverse year

    'when finished calculates finalises values for next year

    ''' <summary>
    ''' prn is a separate field from PrintDocument1; assigning or configuring one does not affect
    ''' the other, and prn is Nothing until assigned.
    ''' </summary>
    Private prn As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' These Integer fields start at 0 until assigned, so any size or margin read before then is
    ''' zero.
    ''' </summary>
    Private PrintAreaHeight As Integer
    Private PrintAreaWidth As Integer
    Private marginLeft As Integer
    Private marginTop As Integer

End Class
