' Two-valued option choosing between calendar and business date handling.
Namespace CalviLio.DateTimeEx

    Public Enum BusinessDateTimeType
        Calendar
        Business
    End Enum

End Namespace
