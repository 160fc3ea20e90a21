Module Local
    ''' <summary>
    ''' Expects yyyyMMdd digits. Returns the default Date when the parts do not form a date under
    ''' the current culture.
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
        If IsDate(DateString) Then
            UnixDate = CType((MonthOfYear & "-" & DayOfMonth & "-" & Year), Date)
        Else
        End If
    End Function
End Module
