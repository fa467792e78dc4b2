Namespace CalviLio.DateTimeEx

    ''' <summary>
    ''' The span between two dates, whichever order they come in.
    ''' </summary>
    Public Class DateDifference

        ''' <summary>
        ''' One breakdown of the span. Each Get... call fills only the fields of its breakdown.
        ''' </summary>
        Public Class DateParts
            Public Years As Integer
            Public Months As Integer
            Public Weeks As Integer
            Public Days As Integer
        End Class

        ''' <summary>
        ''' The earlier of the two dates.
        ''' </summary>
        Private mStartDate As Date
        ''' <summary>
        ''' The later of the two dates.
        ''' </summary>
        Private mEndDate As Date

        Public Sub New(ByVal startDate As Date, ByVal endDate As Date)
            If startDate > endDate Then
                mStartDate = endDate.Date
                mEndDate = startDate.Date
            Else
                mStartDate = startDate.Date
                mEndDate = endDate.Date
            End If
        End Sub

        Public Function GetDifferenceDays() As DateParts
            Dim parts As New DateParts
            parts.Days = GetTotalDays
            Return parts
        End Function

        Public Function GetDifferenceWeeksDays() As DateParts
            Return GetWeeksDays(0)
        End Function

        Public Function GetDifferenceMonthsWeeksDays() As DateParts
            Dim months As Integer = GetWholeMonths()
            Dim parts As DateParts = GetWeeksDays(months)
            parts.Months = months
            Return parts
        End Function

        Public Function GetDifferenceYearsMonthsWeeksDays() As DateParts
            Dim parts As DateParts = GetDifferenceMonthsWeeksDays()
            parts.Years = parts.Months \ 12
            parts.Months = parts.Months Mod 12
            Return parts
        End Function

        Public ReadOnly Property GetTotalDays() As Integer
            Get
                Return (mEndDate - mStartDate).Days
            End Get
        End Property

        Public ReadOnly Property GetTotalWeeks() As Double
            Get
                Return GetTotalDays / 7
            End Get
        End Property

        Public ReadOnly Property GetTotalMonths() As Double
            Get
                Return GetTotal(1)
            End Get
        End Property

        Public ReadOnly Property GetTotalYears() As Double
            Get
                Return GetTotal(12)
            End Get
        End Property

        ''' <summary>
        ''' The most months that, added to the start with Date.AddMonths, do not pass the end.
        ''' </summary>
        Private Function GetWholeMonths() As Integer
            Dim months As Integer = (mEndDate.Year - mStartDate.Year) * 12 + mEndDate.Month - mStartDate.Month
            If mStartDate.AddMonths(months) > mEndDate Then months -= 1
            Return months
        End Function

        ''' <summary>
        ''' The days from the start plus that many months to the end, as Weeks and Days.
        ''' </summary>
        Private Function GetWeeksDays(ByVal months As Integer) As DateParts
            Dim parts As New DateParts
            Dim days As Integer = (mEndDate - mStartDate.AddMonths(months)).Days
            parts.Weeks = days \ 7
            parts.Days = days Mod 7
            Return parts
        End Function

        ''' <summary>
        ''' The whole units of that many months, plus the remaining days as a fraction of the unit
        ''' that follows them.
        ''' </summary>
        Private Function GetTotal(ByVal monthsPerUnit As Integer) As Double
            Dim units As Integer = GetWholeMonths() \ monthsPerUnit
            Dim unitStart As Date = mStartDate.AddMonths(units * monthsPerUnit)
            Dim unitEnd As Date = mStartDate.AddMonths((units + 1) * monthsPerUnit)
            Return units + (mEndDate - unitStart).Days / (unitEnd - unitStart).Days
        End Function

    End Class

End Namespace
