''' <summary>
''' Two helpers for raw reader text: a yes/no test of a string against a fixed list of '%'-prefixed
''' two-letter codes, and a cleaner that strips reader markers and line breaks from a swipe. Both
''' credit-card and players-card parsers run each swipe through StripReaderMarks before they split
''' it, so the track separators they look for ('?', '^', '=', '|') stay as the reader sent them.
''' </summary>
Module mMain
    ''' <summary>
    ''' This is true only for exactly '%' followed by a listed two-letter code. The list includes DC
    ''' and the territories. Any other length or text returns false.
    ''' </summary>
    Friend Function CheckDLStateMatch(ByVal InputData As String) As Boolean
        ' The whole input must equal one listed code, so a longer swipe has to be cut to its first
        ' three characters before this call.
        Select Case InputData
            Case "%AK" : Return True
            Case "%AL" : Return True
            Case "%AR" : Return True
            Case "%AS" : Return True
            Case "%AZ" : Return True
            Case "%CA" : Return True
            Case "%CO" : Return True
            Case "%CT" : Return True
            Case "%DC" : Return True
            Case "%DE" : Return True
            Case "%FL" : Return True
            Case "%FM" : Return True
            Case "%GA" : Return True
            Case "%GU" : Return True
            Case "%HI" : Return True
            Case "%IA" : Return True
            Case "%ID" : Return True
            Case "%IL" : Return True
            Case "%IN" : Return True
            Case "%KS" : Return True
            Case "%KY" : Return True
            Case "%LA" : Return True
            Case "%MA" : Return True
            Case "%ME" : Return True
            Case "%MD" : Return True
            Case "%MH" : Return True
            Case "%MI" : Return True
            Case "%MN" : Return True
            Case "%MO" : Return True
            Case "%MP" : Return True
            Case "%MS" : Return True
            Case "%MT" : Return True
            Case "%NC" : Return True
            Case "%ND" : Return True
            Case "%NE" : Return True
            Case "%NH" : Return True
            Case "%NJ" : Return True
            Case "%NM" : Return True
            Case "%NV" : Return True
            Case "%NY" : Return True
            Case "%OH" : Return True
            Case "%OK" : Return True
            Case "%OR" : Return True
            Case "%PA" : Return True
            Case "%PR" : Return True
            Case "%PW" : Return True
            Case "%RI" : Return True
            Case "%SC" : Return True
            Case "%SD" : Return True
            Case "%TN" : Return True
            Case "%TX" : Return True
            Case "%UT" : Return True
            Case "%VI" : Return True
            Case "%VT" : Return True
            Case "%VA" : Return True
            Case "%WA" : Return True
            Case "%WI" : Return True
            Case "%WV" : Return True
            Case "%WY" : Return True


        End Select
        ' Anything unlisted lands here, e.g. "CA" without the '%' or "%CAX" with an extra
        ' character.
        Return False
    End Function

    ''' <summary>
    ''' The swipe without the reader's EM_DSTART/EM_DSTOP markers, "]M" and line breaks.
    ''' </summary>
    Friend Function StripReaderMarks(ByVal RawCardData As String) As String
        ' Example: "EM_DSTART%B123^DOE/JOHN^2512?EM_DSTOP" becomes "%B123^DOE/JOHN^2512?". A
        ' Nothing input throws here; cCCParser calls this before its Try, so that error reaches
        ' its caller rather than setting DecodeError.
        Return RawCardData.Replace("EM_DSTART", "").Replace("EM_DSTOP", "").Replace("]M", "").Replace(vbCr, "").Replace(vbLf, "")
    End Function
End Module
