Module Local
    ''' <summary>
    ''' Expects yyyyMMdd digits. Returns the default Date when the parts do not form a date; the
    ''' month-first string is read the same under every culture.
    ''' </summary>
    Public Function UnixDate(ByVal sUnixDate As String) As Date
        Dim Year As String
        Dim DayOfMonth As String
        Dim MonthOfYear As String

        Year = Left(sUnixDate, 4)
        MonthOfYear = Mid(sUnixDate, 5, 2)
        DayOfMonth = Right(sUnixDate, 2)
        Dim DateString As String
        DateString = MonthOfYear & "-" & DayOfMonth & "-" & Year
        If Date.TryParseExact(DateString, "MM-dd-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Nothing) Then
            UnixDate = Date.ParseExact(MonthOfYear & "-" & DayOfMonth & "-" & Year, "MM-dd-yyyy", Globalization.CultureInfo.InvariantCulture)
        Else
        End If
    End Function
End Module
