Imports Xunit
Imports DateCalc.CalviLio.DateTimeEx

Public Class CalculationTests

    <Fact>
    Public Sub FutureDateCountsBusinessDaysFromTheStartDate()
        ' As MainForm.GetDateCalcResults: the business date starts from the picker value.
        Dim bdtDate As New BusinessDateTime(#12/15/2026#, BusinessDateTimeType.Business)
        bdtDate.AddBusinessDays(30)
        Assert.Equal(#1/26/2027#, bdtDate.DateValue)
        bdtDate = New BusinessDateTime(#12/15/2026#, BusinessDateTimeType.Business)
        bdtDate.AddBusinessDays(-3)
        Assert.Equal(#12/10/2026#, bdtDate.DateValue)
    End Sub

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

    <Theory>
    <InlineData("2026-12-14", "2026-12-14", 0)>
    <InlineData("2026-12-14", "2026-12-21", 5)>
    <InlineData("2026-12-21", "2026-12-14", 5)>
    <InlineData("2026-12-19", "2026-12-20", 0)>
    Public Sub NumberOfBusinessDaysFromCountsAfterTheEarlierDateInEitherOrder(ByVal first As String, ByVal second As String, ByVal expected As Integer)
        Dim bdtDiff As New BusinessDateTime(Date.Parse(first), BusinessDateTimeType.Calendar)
        Assert.Equal(expected, bdtDiff.NumberOfBusinessDaysFrom(Date.Parse(second)))
    End Sub

End Class
