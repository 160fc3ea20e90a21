''' <summary>
''' Credit-card magnetic data. Track 1 is "%B&lt;number&gt;^&lt;SURNAME/FIRST&gt;^&lt;YYMM&gt;...?" and
''' track 2 ";&lt;number&gt;=&lt;YYMM&gt;...?". The reader's EM_DSTART/EM_DSTOP markers, "]M" and line
''' breaks are removed first. The members are what the credit-card macro tags type: CardName
''' [CCNAME], CardNumber [CCNUM], ExpirationDate [CCEXP] as "MM/YYYY" (parses as a date),
''' ExpirationMonth [CCEXPM] "MM" and ExpirationYear [CCEXPY] "YYYY".
''' </summary>
Public Class cCCParser
    Private _RawData As String
    Private _CardName As String = ""
    Private _CardNumber As String = ""
    Private _ExpMonth As String = ""
    Private _ExpYear As String = ""
    Private _DecodeError As Boolean

    Public ReadOnly Property CardName As String
        Get
            Return _CardName
        End Get
    End Property
    Public ReadOnly Property CardNumber As String
        Get
            Return _CardNumber
        End Get
    End Property
    Public ReadOnly Property ExpirationDate As String
        Get
            If _ExpMonth = "" Then Return ""
            Return _ExpMonth & "/" & _ExpYear
        End Get
    End Property
    Public ReadOnly Property ExpirationMonth As String
        Get
            Return _ExpMonth
        End Get
    End Property
    Public ReadOnly Property ExpirationYear As String
        Get
            Return _ExpYear
        End Get
    End Property
    ''' <summary>
    ''' Set when neither track gives a card number, or a track is cut short.
    ''' </summary>
    Public ReadOnly Property DecodeError As Boolean
        Get
            Return _DecodeError
        End Get
    End Property

    Public Sub New(ByVal RawCardData As String)
        _RawData = mMain.StripReaderMarks(RawCardData)
        Try
            ' '?' ends each track. Track 1 alone holds the name; both give number and expiry.
            For Each sTrack As String In _RawData.Split("?"c)
                If sTrack.StartsWith("%B") Then
                    Dim Parts() As String = sTrack.Substring(2).Split("^"c)
                    _CardNumber = Trim(Parts(0))
                    ' "DOE/JOHN" becomes "JOHN DOE"; a name without "/" is kept as it is.
                    Dim Names() As String = Parts(1).Split("/"c)
                    If Names.Length > 1 Then
                        _CardName = Trim(Trim(Names(1)) & " " & Trim(Names(0)))
                    Else
                        _CardName = Trim(Names(0))
                    End If
                    SetExpiration(Parts(2))
                ElseIf sTrack.StartsWith(";") Then
                    Dim Parts() As String = sTrack.Substring(1).Split("="c)
                    _CardNumber = Trim(Parts(0))
                    SetExpiration(Parts(1))
                End If
            Next
            If _CardNumber = "" Then _DecodeError = True
        Catch ex As Exception
            _DecodeError = True
        End Try
    End Sub

    ' The first four characters are YYMM; the year is taken in 20YY.
    Private Sub SetExpiration(ByVal sData As String)
        _ExpYear = "20" & sData.Substring(0, 2)
        _ExpMonth = sData.Substring(2, 2)
    End Sub
End Class
