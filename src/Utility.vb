' Helpers for time-of-day text and the device owner name. ValidateTimeString matches 12-hour and
' 24-hour patterns using the current culture's time separator, while ParseTimeString inserts that
' separator into bare digit times and reattaches any AM/PM designator. GetDeviceOwnerName reads
' through Registry.GetValue.
Imports System.Text
Imports System.Globalization

Public Class Utility

    ''' <summary>
    ''' Quoted literals keep '-', 'T' and ':' fixed whatever the culture's separators; HH gives
    ''' 24-hour time, with no fraction or offset.
    ''' </summary>
    Public Const SORTABLE_DATETIME_FORMAT As String = "yyyy'-'MM'-'dd'T'HH':'mm':'ss"

    Public Shared Function ValidateTimeString(ByVal text As String) As Boolean

        ' hhmm, HHmm, hh:mm, HH:mm, hhmmtt, hhmmTT, hmmtt, hmmTT - also with . instead of : 
        Dim re As System.Text.RegularExpressions.Regex
        ' The culture separator is escaped into the pattern; "9:30 pm" matches the 12-hour branch
        ' and "23.59" the 24-hour one.
        re = New System.Text.RegularExpressions.Regex(String.Format("^((([0]?[1-9]|1[0-2])(:|\.|\{0})[0-5][0-9]( )?(AM|am|aM|Am|a.m.|PM|pm|pM|Pm|p.m.))|(([0]?[0-9]|1[0-9]|2[0-3])(:|\.|\{0})[0-5][0-9]))$", CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator))
        Return re.IsMatch(text)

    End Function


    Public Shared Function ParseTimeString(ByVal timestring As String) As String

        ' Upper-casing lets lower-case input match the culture's designators.
        timestring = timestring.ToUpper()

        ' Text already holding the separator comes back only upper-cased.
        If timestring.IndexOf(CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator) <> -1 Then
            Return timestring
        End If

        Dim AMPM As String = String.Empty

        If CultureInfo.CurrentCulture.DateTimeFormat.AMDesignator.Trim.Length > 0 AndAlso timestring.IndexOf(CultureInfo.CurrentCulture.DateTimeFormat.AMDesignator) > -1 Then
            ' A.M. is used
            AMPM = timestring.Substring(timestring.IndexOf(CultureInfo.CurrentCulture.DateTimeFormat.AMDesignator))
            ' Everything from the designator onward is cut off, so "930PM" yields AMPM "PM" and
            ' time "930".
            timestring = timestring.Substring(0, timestring.Length - AMPM.Length).Trim

        ElseIf CultureInfo.CurrentCulture.DateTimeFormat.PMDesignator.Trim.Length > 0 AndAlso timestring.IndexOf(CultureInfo.CurrentCulture.DateTimeFormat.PMDesignator) > -1 Then
            ' P.M. is used
            AMPM = timestring.Substring(timestring.IndexOf(CultureInfo.CurrentCulture.DateTimeFormat.PMDesignator))
            timestring = timestring.Substring(0, timestring.Length - AMPM.Length).Trim

        End If

        ' With a ':' separator "930" becomes "9:30" and "1745" becomes "17:45"; other lengths pass
        ' through.
        If timestring.Trim.Length = 3 Then
            ' hmm
            timestring = String.Format("{0}{1}{2}", timestring.Substring(0, 1), CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator, timestring.Substring(1, 2))
        ElseIf timestring.Trim.Length = 4 Then
            ' HHmm
            timestring = String.Format("{0}{1}{2}", timestring.Substring(0, 2), CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator, timestring.Substring(2, 2))
        End If


        If AMPM.Length > 0 Then
            timestring = String.Format("{0} {1}", timestring, AMPM)
        End If

        Return timestring

    End Function

    Public Shared Function GetDeviceOwnerName() As String
        Dim result As String = String.Empty
        Dim bytes As Byte() = Registry.GetValue(Registry.RootKey.CurrentUser, "ControlPanel\Owner", "Owner")
        If bytes IsNot Nothing Then
            ' The first 72 bytes, 36 UTF-16 characters, are decoded, so the value must hold at
            ' least that many; null padding and spaces are then trimmed.
            result = System.Text.Encoding.Unicode.GetString(bytes, 0, 72).TrimEnd(Char.MinValue).Trim
        End If
        Return result
    End Function

End Class
