Imports Xunit
Imports DateCalc.CalviLio.DateTimeEx

Public Class DifferenceTests

    <Fact>
    Public Sub DifferenceGivesEveryBreakdownTotalAndBusinessDays()
        ' As MainForm.GetDateDiffResults reads them.
        Dim dfDiff As New DateDifference(#1/15/2026#, #3/1/2026#)
        Assert.Equal(45, dfDiff.GetDifferenceDays().Days)
        AssertParts(0, 0, 6, 3, dfDiff.GetDifferenceWeeksDays())
        ' The calendar months guess 2, but 15 March passes 1 March, so it drops to 1. The 14 days
        ' from 15 February then make 2 weeks and 0 days.
        AssertParts(0, 1, 2, 0, dfDiff.GetDifferenceMonthsWeeksDays())
        AssertParts(0, 1, 2, 0, dfDiff.GetDifferenceYearsMonthsWeeksDays())
        Assert.Equal(45, dfDiff.GetTotalDays)
        Assert.Equal("6.43", dfDiff.GetTotalWeeks.ToString("N2"))
        ' One whole month plus 14 of the 28 days from 15 February to 15 March gives 1.5.
        Assert.Equal("1.50", dfDiff.GetTotalMonths.ToString("N2"))
        ' With no whole year, this is 45 of the 365 days to 15 January 2027, about 0.12.
        Assert.Equal("0.12", dfDiff.GetTotalYears.ToString("N2"))
        Dim bdtDiff As New BusinessDateTime(#1/15/2026#, BusinessDateTimeType.Calendar)
        ' Friday 16 January counts 1, and six full weeks to Friday 27 February add 30. The weekend
        ' of 28 February and 1 March adds nothing.
        Assert.Equal(31, bdtDiff.NumberOfBusinessDaysFrom(#3/1/2026#))
    End Sub

    <Fact>
    Public Sub WholeYearsAndMonthsShowNoFraction()
        Dim dfDiff As New DateDifference(#1/1/2026#, #1/1/2027#)
        ' 365 days are 52 weeks and 1 day.
        AssertParts(0, 0, 52, 1, dfDiff.GetDifferenceWeeksDays())
        AssertParts(0, 12, 0, 0, dfDiff.GetDifferenceMonthsWeeksDays())
        AssertParts(1, 0, 0, 0, dfDiff.GetDifferenceYearsMonthsWeeksDays())
        ' Twelve months reach the end exactly, so no days are left and the fraction adds 0.
        Assert.Equal(12.0, dfDiff.GetTotalMonths)
        Assert.Equal(1.0, dfDiff.GetTotalYears)
        ' The calendar months are 2 × 12 + 2 = 26, and 15 May 2026 does not pass 20 May, so all 26
        ' stay, giving 2 years, 2 months and 5 days.
        dfDiff = New DateDifference(#3/15/2024#, #5/20/2026#)
        AssertParts(2, 2, 0, 5, dfDiff.GetDifferenceYearsMonthsWeeksDays())
    End Sub

    <Fact>
    Public Sub MonthEndsCountAsAddMonthsReachesThem()
        ' 31 Jan + 1 month is 28 Feb, a whole month; a day less is none.
        Dim dfDiff As New DateDifference(#1/31/2026#, #2/28/2026#)
        AssertParts(0, 1, 0, 0, dfDiff.GetDifferenceMonthsWeeksDays())
        Assert.Equal(1.0, dfDiff.GetTotalMonths)
        ' AddMonths(1) reaches 28 February, past the end, so no whole month is left, and the 27
        ' days make 3 weeks and 6 days.
        dfDiff = New DateDifference(#1/31/2026#, #2/27/2026#)
        AssertParts(0, 0, 3, 6, dfDiff.GetDifferenceMonthsWeeksDays())
        ' 29 Feb + 1 year is 28 Feb.
        dfDiff = New DateDifference(#2/29/2024#, #2/28/2025#)
        ' AddMonths(12) lands on the end exactly, so all 12 months stay and split into 1 year and
        ' 0 months.
        AssertParts(1, 0, 0, 0, dfDiff.GetDifferenceYearsMonthsWeeksDays())
    End Sub

    <Fact>
    Public Sub ReversedOrderGivesTheSameFiguresAndTheSameDateGivesZeros()
        Dim forward As New DateDifference(#1/15/2026#, #3/1/2026#)
        ' The constructor swaps reversed dates, so both objects hold the same start and end.
        Dim reversed As New DateDifference(#3/1/2026#, #1/15/2026#)
        AssertParts(0, 1, 2, 0, reversed.GetDifferenceYearsMonthsWeeksDays())
        Assert.Equal(forward.GetTotalDays, reversed.GetTotalDays)
        Assert.Equal(forward.GetTotalMonths, reversed.GetTotalMonths)
        Assert.Equal(forward.GetTotalYears, reversed.GetTotalYears)
        Dim same As New DateDifference(#3/1/2026#, #3/1/2026#)
        AssertParts(0, 0, 0, 0, same.GetDifferenceYearsMonthsWeeksDays())
        ' With 0 whole months, the fraction is 0 days over the month after the start, which is
        ' exactly 0.
        Assert.Equal(0.0, same.GetTotalMonths)
        Assert.Equal(0.0, same.GetTotalYears)
    End Sub

    Private Shared Sub AssertParts(ByVal years As Integer, ByVal months As Integer, ByVal weeks As Integer, ByVal days As Integer, ByVal parts As DateDifference.DateParts)
        ' Compared as one array, so a failure shows all four fields together.
        Assert.Equal(New Integer() {years, months, weeks, days}, New Integer() {parts.Years, parts.Months, parts.Weeks, parts.Days})
    End Sub

End Class
