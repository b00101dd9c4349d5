' Builds a what-if copy of the main budget grid: the constructor keeps the passed grid and opening
' balance, and the Load handler copies every row of that grid into dgv1 with a blank leading cell,
' reordering cells through FindRealIndex. Load then snapshots dgv1 into SingleYear(0),
' EntryIntoCurrentYear and OriginalDGV1, seeds the first progressive balance from the opening
' balance, and runs CalculateTotals. The shared blnLoad flag is set at the start of Load and
' cleared at its end. blnCombine decides whether the spend and income month boxes are shown.
Partial Public Class frmWhatIf
    Inherits System.Windows.Forms.Form

  ' passdgv - parameter which holds main budget grid.
  Public Sub New(ByVal _PassDGV As System.Windows.Forms.DataGridView, ByVal _PassStartBalance As String)

    ' This call is required by the Windows Form Designer.

    Me.InitializeComponent()
    ' Must be set here, before Load runs, because Load reads this grid's columns and rows; it
    ' replaces the empty grid made by the field initializer.
    passdgv = _PassDGV
    ' Kept as text; Load only uses it when IsNumeric accepts it.
    passStartBalance = _PassStartBalance

  End Sub
  ' BSArr, BIarr and BTarr relate to the spend, income and total arrays
  Dim BSArr(12) As Integer
  Dim BIarr(12) As Integer
  Dim BTarr(12) As Integer
  ''' <summary>
  ''' VB array bounds are upper indexes, so these Pass arrays hold 14 elements (0 to 13) while
  ''' PassHeadings holds 13.
  ''' </summary>
  Dim PassSpend(13) As Integer
  Dim PassHeadings(12) As String
  Dim PassIncome(13) As Integer
  Dim PassTotal(13) As Integer
  Dim PassProgressive(13) As Integer

  Dim dblProgWeeks(13) As Double
  Dim strOldCellValue As String = ""
  Dim strNewCellValue As String = ""
  Dim strIncOld As String = ""
  Dim strIncNew As String = ""
  Dim strOldGoTo As String = ""
  Dim strNewGoTo As String = ""
  Dim intOldColumnNo As Integer = 0
  Dim strProgDays(13) As String
  Dim strDayValues(7) As String
  Dim intTotal As Integer = 0
  Dim intMthVal(12) As Integer
  Dim blnChangedFigures As Boolean = False
  ''' <summary>
  ''' Scratch buffers for one row at a time, indexed by source column number and overwritten for
  ''' each row copied in Load.
  ''' </summary>
  Dim ColValue(17) As String
  Dim ColFont(17) As Font
  Dim ColBackcolor(17) As Color
  ''' <summary>
  ''' Holds each passdgv column's DisplayIndex; 99 marks a slot with no column, and such slots are
  ''' skipped when rows are copied.
  ''' </summary>
  Dim ColConv(17) As Integer
  Dim passdgv As DataGridView = New DataGridView
  ''' <summary>
  ''' 32 grids, indexes 0 to 31; Load fills each with an empty grid and copies the loaded dgv1 into
  ''' index 0.
  ''' </summary>
  Dim SingleYear(31) As DataGridView
  ''' <summary>
  ''' Runs parallel to SingleYear; index 0 takes the opening balance.
  ''' </summary>
  Dim intProgBal(31) As Integer
  Dim EntryIntoCurrentYear As DataGridView = New DataGridView
  Dim OriginalDGV1 As DataGridView = New DataGridView
  Dim intCurrentYear As Integer = 0
  Dim blnCalculate As Boolean = False
  Private Sub frmWhatIf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim intCal As Integer
    Dim intCounter As Integer
    Dim intColCounter As Integer
    'set the screen to the correct size
    blnLoad = True
    ScreenChange(Me)
    Return_Month_Names(CInt(glbCalendarType))
    intColCounter = 0
    ' new for combined figure
    For intColCounter = 0 To 16
      ' Every slot starts at 99, so slots beyond passdgv's column count stay marked as unmapped.
      ColConv(intColCounter) = 99
    Next
    For intColCounter = 0 To passdgv.ColumnCount - 1
      ColConv(intColCounter) = passdgv.Columns(intColCounter).DisplayIndex
    Next
    intCal = 0
    For intColCounter = 1 To 12
      ' Month n is read from passdgv column FindRealIndex(n) and shown in dgv1 column n+1,
      ' matching the one-column shift from the blank first cell; month 1 lands in column 2, month
      ' 12 in column 13.
      intCal = FindRealIndex(intColCounter)
      dgv1.Columns(intColCounter + 1).HeaderText = passdgv.Columns(intCal).HeaderText
    Next intColCounter

    ' Columns 14 to 16 get fixed headings instead of copied ones.
    dgv1.Columns(14).HeaderText = "Total"

    dgv1.Columns(15).HeaderText = "Type"

    dgv1.Columns(16).HeaderText = "UniqueID"

    dgv1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    dgv1.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    'change the font in the column headers from italics to bold
    dgv1.ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 9, FontStyle.Bold, GraphicsUnit.Point)

    If blnCombine = True Then
      ' Combined view stretches the grid to 5 pixels above txtTMth1 and hides the spend and income
      ' month boxes; otherwise the grid is 501 high and the boxes are shown.
      dgv1.Height = txtTMth1.Top - dgv1.Top - 5
      lblSpend.Visible = False
      txtMth1.Visible = False
      txtMth2.Visible = False
      txtMth3.Visible = False
      txtMth4.Visible = False
      txtMth5.Visible = False
      txtMth6.Visible = False
      txtMth7.Visible = False
      txtMth8.Visible = False
      txtMth9.Visible = False
      txtMth10.Visible = False
      txtMth11.Visible = False
      txtMth12.Visible = False
      txtAnnualBudget.Visible = False
      lblIncome.Visible = False
      txtIMth1.Visible = False
      txtIMth2.Visible = False
      txtIMth3.Visible = False
      txtIMth4.Visible = False
      txtIMth5.Visible = False
      txtIMth6.Visible = False
      txtIMth7.Visible = False
      txtIMth8.Visible = False
      txtIMth9.Visible = False
      txtIMth10.Visible = False
      txtIMth11.Visible = False
      txtIMth12.Visible = False
      txtIncomeBudget.Visible = False
    Else
      dgv1.Height = 501
      lblSpend.Visible = True
      txtMth1.Visible = True
      txtMth2.Visible = True
      txtMth3.Visible = True
      txtMth4.Visible = True
      txtMth5.Visible = True
      txtMth6.Visible = True
      txtMth7.Visible = True
      txtMth8.Visible = True
      txtMth9.Visible = True
      txtMth10.Visible = True
      txtMth11.Visible = True
      txtMth12.Visible = True
      txtAnnualBudget.Visible = True
      lblIncome.Visible = True
      txtIMth1.Visible = True
      txtIMth2.Visible = True
      txtIMth3.Visible = True
      txtIMth4.Visible = True
      txtIMth5.Visible = True
      txtIMth6.Visible = True
      txtIMth7.Visible = True
      txtIMth8.Visible = True
      txtIMth9.Visible = True
      txtIMth10.Visible = True
      txtIMth11.Visible = True
      txtIMth12.Visible = True
      txtIncomeBudget.Visible = True
    End If
    Dim intRowCounter As Integer = 0
    Dim objDGVRow As DataGridViewRow
    Dim objDGVCell As DataGridViewCell

    intRowCounter = 0

    For intRowCounter = 0 To passdgv.RowCount - 1

      objDGVRow = New DataGridViewRow()
      objDGVCell = New DataGridViewTextBoxCell
      ' This blank first cell shifts every copied value one column right, so passdgv column c
      ' lands in dgv1 column c+1.
      objDGVCell.Value = ""
      objDGVRow.Cells.Add(objDGVCell)
      For intColCounter = 0 To passdgv.ColumnCount - 1
        If ColConv(intColCounter) = 99 Then
          'don't do anything
        Else
          ' The value is read from column FindRealIndex(c) but stored under c, so the row is
          ' rebuilt in the order FindRealIndex gives; font and back colour travel with the value.
          intCal = FindRealIndex(intColCounter)
          ColValue(passdgv.Columns(intColCounter).Index) = passdgv(intCal, intRowCounter).Value
          ColFont(passdgv.Columns(intColCounter).Index) = passdgv(intCal, intRowCounter).Style.Font
          ColBackcolor(passdgv.Columns(intColCounter).Index) = passdgv(intCal, intRowCounter).Style.BackColor
        End If
      Next
      For intColCounter = 0 To passdgv.ColumnCount - 1
            objDGVCell = New DataGridViewTextBoxCell
            objDGVCell.Value = ColValue(intColCounter)
            objDGVCell.Style.Font = ColFont(intColCounter)
            objDGVCell.Style.BackColor = ColBackcolor(intColCounter)
            objDGVCell.Tag = ""
            ' Cells coloured clrActualBackground in the main grid are shown white in this grid.
            If objDGVCell.Style.BackColor = clrActualBackground Then objDGVCell.Style.BackColor = Color.White
            objDGVRow.Cells.Add(objDGVCell)
      Next
      dgv1.Rows.Add(objDGVRow)
    Next
    lblFor.Text = "Budget for " & strCustomer

    intCounter = 0

    For intCounter = 0 To 31
      SingleYear(intCounter) = New DataGridView
      intProgBal(intCounter) = 0
    Next intCounter
    ' SingleYear(0) receives the grid as loaded, before the start balance is handled.
    CopyDGVToAnother(dgv1, SingleYear(0))

    'auto populate start balance if it has a value
    If IsNumeric(passStartBalance) Then
      ' CInt rounds a decimal string to the nearest even integer at .5, so "100.5" gives 100 in
      ' both the box and intProgBal(0).
      txtStartBalance.Text = FormatCellZero(CInt(passStartBalance))
      intProgBal(0) = CInt(passStartBalance)
      chkOpBal.Checked = True
    Else
      txtStartBalance.Text = ""
      intProgBal(0) = 0
    End If
    ' EntryIntoCurrentYear and OriginalDGV1 are both copies of dgv1 taken before CalculateTotals
    ' runs.
    CopyDGVToAnother(dgv1, EntryIntoCurrentYear)

    CopyDGVToAnother(dgv1, OriginalDGV1)

    ' Runs after the three copies are taken, so whatever it changes in dgv1 is not in them.
    CalculateTotals(dgv1)
    PBar1.BackColor = Color.White

    blnLoad = False

  End Sub
  ''' <summary>
  ''' Empty, so nothing extra happens when the form is first shown.
  ''' </summary>
  Private Sub frmWhatIf_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
  End Sub
End Class
