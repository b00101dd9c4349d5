''' <summary>Actual payments and income: Week Details, Enter money details, the bank file, the .trx file.</summary>
Public Class TransTests

    <Fact>
    Public Sub WeekDetailsShowsSavedActualsByCalendarMonth()
        Dim strDir As String = MakeBudget("02,05/03,Household,Rent,March rent,Spend,1200.00,00002")
        Using a As New Answerer
            WithBudget(strDir, a, Sub(f)
                                      OnWeekDetails(f, a, Sub(w)
                                                              Assert.Equal(12, w.dgv1.RowCount)
                                                              Assert.Equal("Mar", w.dgv1(0, 2).Value)
                                                              Assert.Equal("1200", w.dgv1(7, 2).Value)
                                                              Assert.Equal("0", w.dgv1(7, 8).Value)
                                                          End Sub)
                                  End Sub, "7")
        End Using
    End Sub
End Class
