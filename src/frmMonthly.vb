' Defines the monthly-figures form's controls, a menu and a tooltip, and holds the form-level
' state that its other code shares. The arrays cover per-month integer and week figures, per-day
' text and subtotals, and there are page coordinates, margins, a font and a PrintDocument for
' printing. The constructor builds the controls through InitializeComponent, and Dispose releases
' the component container before the base Form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMonthly
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses bind event handlers to them. Every
    ''' Column field, including the one named September, is a DataGridView text column.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnGraph As System.Windows.Forms.Button
    Friend WithEvents btnEnterDetails As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintScreeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrintDetail As System.Windows.Forms.Button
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
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnWhatIf As System.Windows.Forms.Button

#Region "Global level variables"
    Private srLine As String
    Private strArr() As String
    ''' <summary>
    ''' In VB the number in brackets is the upper bound, so BSArr, BIarr and BTarr each hold 13
    ''' integers, indices 0 through 12.
    ''' </summary>
    Private BSArr(12) As Integer
    Private BIarr(12) As Integer
    Private BTarr(12) As Integer
    ''' <summary>
    ''' Each entry is that month's day count divided by seven, rounded to two places, starting with
    ''' January at index 0. For example, 31/7 gives 4.43, 28/7 gives 4.0 and 30/7 gives 4.29.
    ''' </summary>
    Public strWeeksInMonthsG() As String = {"4.43", "4.0", "4.43", "4.29", "4.43", "4.29", "4.43", "4.43", "4.29", "4.43", "4.29", "4.43"}
    Private strWeeksInMonths(12) As String
    ''' <summary>
    ''' An upper bound of 13 gives 14 elements, one more than the 13-slot arrays declared with bound
    ''' 12.
    ''' </summary>
    Private dblProgWeeks(13) As Double
    ''' <summary>
    ''' This array is indexed by month number from 1, with a "0" placeholder at index 0. So
    ''' February's days are strDaysPerMonthG(2) = "28", while its weeks figure is
    ''' strWeeksInMonthsG(1).
    ''' </summary>
    Public strDaysPerMonthG() As String = {"0", "31", "28", "31", "30", "31", "30", "31", "31", "30", "31", "30", "31"}
    Private strOldCellValue As String = ""
    Private strNewCellValue As String = ""
    Private intOldColumnNo As Integer = 0
    Public strProgDays(13) As String
    Private strDayValues(7) As String
    Private intTotal As Integer = 0
    Private intMthVal(12) As Integer
    Private blnFinish As Boolean
    Private blnChangedFigures As Boolean = False

#End Region

    Public Event BeginPrint As System.Drawing.Printing.PrintEventHandler

    Private blnFirstOnPage As Boolean
    Private XCor As Single
    Private YCor As Single
    Private YCorSave As Single
    Private XCorSave As Single
    Private intLeftMargin As Short
    Private intRightMargin As Short
    Private intTopMargin As Short
    Private intBottomOfPage As Short
    Private intStartMargin As Short
    Private font1 As New System.Drawing.Font("Verdana", 14.0F)
    Private intPrintRow As Integer = 0
    Private strwork As String = ""
    Private strworkSubTotals As String = ""
    Private arrCol(12) As Integer
    Private intNoOfLines As Integer = 0
    Private dblSubTotals(13) As Double
    Private prn As System.Drawing.Printing.PrintDocument
    Private PrintAreaHeight As Integer
    Private PrintAreaWidth As Integer
    Private marginLeft As Integer
    Private marginTop As Integer

    ''' <summary>
    ''' InitializeComponent has to run first so the control fields are assigned before any other
    ''' code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form disposal run even if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing True), and only
            ' when one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
