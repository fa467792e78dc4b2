Imports Xunit
Imports DateCalc.CalviLio.DateTimeEx

Public Class CalculationTests

    <Fact>
    Public Sub FutureDateCountsBusinessDaysFromTheStartDate()
        ' As MainForm.GetDateCalcResults: the business date starts from the picker value.
        Dim bdtDate As New BusinessDateTime(#12/15/2026#, BusinessDateTimeType.Business)
        ' Thirty business days are six full weeks, so from Tuesday 15 December the loop lands 42
        ' calendar days on, on Tuesday 26 January.
        bdtDate.AddBusinessDays(30)
        Assert.Equal(#1/26/2027#, bdtDate.DateValue)
        bdtDate = New BusinessDateTime(#12/15/2026#, BusinessDateTimeType.Business)
        ' The count of -3 steps back over Monday 14, the weekend, Friday 11 and Thursday 10,
        ' counting only the weekdays.
        bdtDate.AddBusinessDays(-3)
        Assert.Equal(#12/10/2026#, bdtDate.DateValue)
    End Sub

    <Fact>
    Public Sub WeekNumberReaches53InAYearBeginningAndEndingOnThursday()
        ' 2026 begins and ends on Thursday, so its last week, Sunday 27 December to Saturday 2
        ' January, is week 53, and 2027's week 1 starts on Sunday 3 January.
        Assert.Equal(53, WeekOfYear.GetWeekNumber(#12/31/2026#))
        Assert.Equal(53, WeekOfYear.GetWeekNumber(#1/2/2027#))
        Assert.Equal(1, WeekOfYear.GetWeekNumber(#1/3/2027#))
        ' 31 December 2025 shares its week with Thursday 1 January 2026.
        Assert.Equal(1, WeekOfYear.GetWeekNumber(#12/31/2025#))
    End Sub

    ''' <summary>
    ''' Friday 18 and Saturday 19 both go forward to Monday 21, Monday 14 and Sunday 20 both go back
    ''' to the Friday before, and zero skips the loop, so a Saturday stays as given.
    ''' </summary>
    <Theory>
    <InlineData("2026-12-18", 1, "2026-12-21")>
    <InlineData("2026-12-19", 1, "2026-12-21")>
    <InlineData("2026-12-14", -1, "2026-12-11")>
    <InlineData("2026-12-20", -1, "2026-12-18")>
    <InlineData("2026-12-19", 0, "2026-12-19")>
    Public Sub AddBusinessDaysStepsOverWeekendsAndNeverCountsTheStart(ByVal start As String, ByVal days As Integer, ByVal expected As String)
        Dim bdtDate As New BusinessDateTime(Date.Parse(start), BusinessDateTimeType.Business)
        bdtDate.AddBusinessDays(days)
        Assert.Equal(Date.Parse(expected), bdtDate.DateValue)
    End Sub

    ''' <summary>
    ''' Monday to Monday counts Tuesday 15 to Monday 21, which is 5 business days, in either order.
    ''' Saturday to Sunday counts only the Sunday, so 0, and equal dates never enter the loop.
    ''' </summary>
    <Theory>
    <InlineData("2026-12-14", "2026-12-14", 0)>
    <InlineData("2026-12-14", "2026-12-21", 5)>
    <InlineData("2026-12-21", "2026-12-14", 5)>
    <InlineData("2026-12-19", "2026-12-20", 0)>
    Public Sub NumberOfBusinessDaysFromCountsAfterTheEarlierDateInEitherOrder(ByVal first As String, ByVal second As String, ByVal expected As Integer)
        ' NumberOfBusinessDaysFrom looks only at the dates, so the count is the same whichever
        ' type is passed.
        Dim bdtDiff As New BusinessDateTime(Date.Parse(first), BusinessDateTimeType.Calendar)
        Assert.Equal(expected, bdtDiff.NumberOfBusinessDaysFrom(Date.Parse(second)))
    End Sub

End Class
