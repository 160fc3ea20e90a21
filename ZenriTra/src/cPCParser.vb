''' <summary>
''' Players-club card data, cut by ElnoBex's PlayersClubCard rule with the spec in player.spec.xml
''' beside the program (the file the macro designer lists the players-card tags from). TagValue
''' gives the field for each TargetFields tag: the Nth tag takes the Nth Fixed range.
''' </summary>
Public Class cPCParser
    Inherits ElnoBex.PlayersClubCard

    ''' <summary>
    ''' The reader's EM_DSTART/EM_DSTOP markers, "]M" and line breaks are removed first.
    ''' </summary>
    Public Sub New(ByVal RawCardData As String)
        MyBase.New(mMain.StripReaderMarks(RawCardData),
                   ElnoBex.DecodingType.Decode_MagneticTracks)
    End Sub

    ''' <summary>
    ''' The spec is read as the base reads it, from the file beside the program.
    ''' </summary>
    Protected Overrides ReadOnly Property SpecFile As String
        Get
            Return Application.StartupPath & "\player.spec.xml"
        End Get
    End Property

    ''' <summary>
    ''' The field for a tag of TargetFields ("TAG:Label|..."), given as "PID" or "[PID]". An unknown
    ''' tag, or one past the tenth, gives "".
    ''' </summary>
    Public ReadOnly Property TagValue(ByVal Tag As String) As String
        Get
            Dim Tags() As String = (Spec.TargetFields & "").Split("|"c)
            Dim Fields() As String = {Field1, Field2, Field3, Field4, Field5, Field6, Field7, Field8, Field9, Field10}
            For i As Integer = 0 To Math.Min(Tags.Length, 10) - 1
                If Tags(i).Split(":"c)(0) = Tag.Trim("["c, "]"c) Then Return Fields(i) & ""
            Next
            Return ""
        End Get
    End Property
End Class
