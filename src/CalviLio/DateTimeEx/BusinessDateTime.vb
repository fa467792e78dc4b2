Namespace CalviLio.DateTimeEx

    ''' <summary>
    ''' A date that moves in business days, Monday to Friday.
    ''' </summary>
    Public Class BusinessDateTime

        Private mDateValue As Date
        Private mType As BusinessDateTimeType

        Public Sub New(ByVal value As Date, ByVal type As BusinessDateTimeType)
            mDateValue = value
            mType = type
        End Sub

        Public ReadOnly Property DateValue() As Date
            Get
                Return mDateValue
            End Get
        End Property

        ''' <summary>
        ''' Moves the date by that many business days, back for a negative count. Saturdays and
        ''' Sundays are stepped over and the start itself is never counted, so Friday + 1 and
        ''' Saturday + 1 are both the Monday after.
        ''' </summary>
        Public Sub AddBusinessDays(ByVal days As Integer)
            Dim remaining As Integer = Math.Abs(days)
            Do While remaining > 0
                mDateValue = mDateValue.AddDays(Math.Sign(days))
                If IsBusinessDay(mDateValue) Then remaining -= 1
            Loop
        End Sub

        ''' <summary>
        ''' The business days after the earlier of the two dates, up to and including the later one.
        ''' </summary>
        Public Function NumberOfBusinessDaysFrom(ByVal other As Date) As Integer
            Dim current As Date = mDateValue.Date
            Dim last As Date = other.Date
            If current > last Then
                current = other.Date
                last = mDateValue.Date
            End If
            Dim count As Integer = 0
            Do While current < last
                current = current.AddDays(1)
                If IsBusinessDay(current) Then count += 1
            Loop
            Return count
        End Function

        Private Shared Function IsBusinessDay(ByVal value As Date) As Boolean
            Return value.DayOfWeek <> DayOfWeek.Saturday AndAlso value.DayOfWeek <> DayOfWeek.Sunday
        End Function

    End Class

End Namespace
