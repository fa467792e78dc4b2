Namespace CalviLio.DateTimeEx

    Public Class WeekOfYear

        ' Note the rules used to calculate week number must fail in 4 specific circumstances.
        ' Your method must be able to deal with these problem dates :
        ' 2005-01-01 ( should be week 53 )
        ' 2007-01-01	( should be week 01 )		
        ' 2007-12-31 ( should be week 01 )		
        ' 2011-01-01	( should be week 52 )
        Public Shared Function GetWeekNumber(ByVal inDate As Date) As Integer

            Dim bFailSpecialCase As Boolean = False
            Dim iDayOfTheYear As Integer = inDate.DayOfYear
            ' GetHashCode of a DayOfWeek gives its value, 0 for Sunday through 6 for Saturday.
            Dim JAN1_DOW As Integer = (New Date(inDate.Year, 1, 1)).DayOfWeek.GetHashCode
            Dim DEC31_DOW As Integer = (New Date(inDate.Year, 12, 31)).DayOfWeek.GetHashCode

            ' Example: a year starting on Saturday gives 1, so days 2 to 8 count as week 1 and day
            ' 1 as week 0.
            Dim iDaysToNextSunday As Integer = 7 - JAN1_DOW

            If JAN1_DOW = 4 OrElse DEC31_DOW = 4 Then bFailSpecialCase = True

            Dim iWknum As Integer = CInt(Math.Ceiling((iDayOfTheYear - iDaysToNextSunday) / 7))
            Dim iWknumRefined As Integer = iWknum
            If iDaysToNextSunday >= 3 Then iWknumRefined += 1

            If iWknumRefined > 52 AndAlso bFailSpecialCase = False Then iWknumRefined = 1

            ' Week 0 lies before the first counted week, so the previous year's last day supplies
            ' the number.
            If iWknumRefined = 0 Then
                ' Previous year
                Return GetWeekNumber(New Date(inDate.Year - 1, 12, 31))
            End If

            Return iWknumRefined
        End Function

    End Class


End Namespace
