''' <summary>
''' Keeps one card swipe or barcode scan as raw text and, depending on the decoding type passed to
''' the constructor, either cuts it into MagTrack objects or strips it into a barcode value.
''' DecodeMag splits the text and feeds each piece to AddTrack, while DecodeBarcode fills _Value.
''' The Value overloads then pick raw or barcode text by DataType, or index into tracks and fields,
''' giving an empty string when an index does not exist.
''' </summary>
Public Class GenericCard
    Private _RawData As String
    Private _Value As String
    Private _Elements() As MagTrack
    Public DataType As DecodingType

    Public ReadOnly Property Tracks() As MagTrack()
        Get
            Return Me._Elements
        End Get
    End Property
    Public ReadOnly Property Value() As String
        Get
            ' A DataType value that matches none of these cases falls through, and the getter
            ' returns Nothing.
            Select Case DataType
                Case DecodingType.Decode_MagneticTracks
                    Return Me._RawData
                Case DecodingType.Decode_Code39_Barcode, DecodingType.Decode_Code128_Barcode
                    Return _Value
                Case DecodingType.Unknown_NoDecode
                    Return Me._RawData
            End Select
        End Get
    End Property
    Public ReadOnly Property Value(ByVal Track As Short) As String
        Get
            ' An index past the array, or a slot that holds no track, raises an error that is
            ' caught here and returned as an empty string.
            Try
                Return Me._Elements(Track).RawData
            Catch
                Return ""
            End Try

        End Get
    End Property
    Public ReadOnly Property Value(ByVal Track As Short, ByVal Field As Short) As String
        Get
            Try
                Return Me._Elements(Track).Fields(Field)

            Catch
                Return ""
            End Try

        End Get
    End Property

    Public ReadOnly Property RawData() As String
        Get
            Return _RawData
        End Get
    End Property
    Sub New(ByVal SourceData As String)
        Me._RawData = SourceData
        ReDim Me._Elements(1)
        Me.DataType = DecodingType.Unknown_NoDecode
    End Sub
    Public Sub New()

    End Sub
    Sub New(ByVal SourceData As String, ByVal DataDecodingType As ElnoBex.DecodingType)
        _RawData = SourceData
        ReDim _Elements(1)
        Me.DataType = DataDecodingType
        Select Case Me.DataType
            Case ElnoBex.DecodingType.Decode_MagneticTracks
                Me.DecodeMag()
            Case ElnoBex.DecodingType.Decode_Code39_Barcode, ElnoBex.DecodingType.Decode_Code128_Barcode
                Me.DecodeBarcode()
        End Select
    End Sub
    Private Sub AddTrack(ByVal sText As String)
        On Error Resume Next
        Dim NumTracks As Integer

        sText = Trim(sText)
        sText = sText.Replace(vbCr, "")
        sText = sText.Replace(vbLf, "")
        If sText <> "" Then
            ' Bounds start as 0 to 1, so the first track goes to index 1: the array grows to 0 to
            ' 2 and slot 1 is filled, which leaves index 0 and the new last slot empty.
            NumTracks = Me._Elements.GetUpperBound(0)
            ReDim Preserve Me._Elements(NumTracks + 1)
            Me._Elements(NumTracks) = New MagTrack(sText)
        End If
    End Sub
    Private Sub DecodeMag()
        On Error Resume Next
        Dim intTracks As Integer
        Dim Delimeter As Char
        Dim Tracks() As String
        Dim sTrack As String

        ' A carriage return is chosen over "?" as the track delimiter. With neither present, the
        ' unset Char is the null character, so the text usually stays in one piece.
        If InStr(Me._RawData, vbCr) Then
            Delimeter = ControlChars.Cr
        ElseIf InStr(Me._RawData, "?") Then
            Delimeter = "?"c
        End If

        Tracks = Me._RawData.Split(Delimeter)
        For intTracks = Tracks.GetLowerBound(0) To Tracks.GetUpperBound(0)
            sTrack = Tracks(intTracks)
            AddTrack(sTrack)
        Next
    End Sub
    Private Sub DecodeBarcode()
        _Value = _RawData.Replace("*", "")
    End Sub
    Private Function CleanTrack(ByVal Input As String) As String
        Return Input
    End Function
End Class
