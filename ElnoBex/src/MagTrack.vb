''' <summary>
''' Splits one track's text into fields on "^", or on "=" when there is no "^", and passes each
''' piece through AddField. Sentinel characters are removed and empty pieces are dropped. Index 0 of
''' Fields stays Nothing, so fields start at index 1.
''' </summary>
Public Class MagTrack
    Private _RawData As String
    Private _Elements() As String

    Public ReadOnly Property Fields() As String()
        Get
            Return Me._Elements
        End Get
    End Property
    Public ReadOnly Property RawData() As String
        Get
            Return _RawData
        End Get
    End Property

    Friend Sub New(ByVal InputData As String)
        _RawData = InputData
        ReDim _Elements(0)
        Decode()

    End Sub
    Private Sub Decode()
        On Error Resume Next
        Dim Delimeter As Char
        Dim Recs As String()
        Dim Rec As String

        If InStr(_RawData, "^") Then
            Delimeter = "^"c
        ElseIf InStr(_RawData, "=") Then
            Delimeter = "="c
        End If

        If Delimeter <> "" Then
            Recs = _RawData.Split(Delimeter)
            For Each Rec In Recs
                AddField(Trim(Rec))
            Next
        Else
            AddField(Trim(_RawData))
        End If
    End Sub
    Private Sub AddField(ByVal Data As String)
        ' For example, %B1234^ABC^99? splits into %B1234, ABC and 99?, which become fields 1 to 3
        ' as B1234, ABC and 99.
        Data = Data.Replace(";", "")
        Data = Data.Replace("?", "")
        Data = Data.Replace("=", "")
        Data = Data.Replace("^", "")
        Data = Data.Replace("%", "")
        Data = Trim(Data)
        If Data <> "" Then
            Dim NC As Integer = Me._Elements.GetUpperBound(0) + 1
            ReDim Preserve Me._Elements(NC)
            Me._Elements(NC) = Data
        End If
    End Sub
End Class
