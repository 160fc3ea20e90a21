''' <summary>
''' The image of a graphic window match, held both as bytes (PNG; MacroSettings stores these in the
''' macro file) and as an Image (shown by fScreen).
''' </summary>
Public Class cEImage

    Private _Data As Byte()
    Private _Image As Image

    Public Sub New(ByVal Data As Byte())
        _Data = Data
        If Data IsNot Nothing Then _Image = Image.FromStream(New IO.MemoryStream(Data))
    End Sub

    Public Sub New(ByVal Image As Image)
        _Image = Image
        If Image Is Nothing Then Exit Sub
        Dim ms As New IO.MemoryStream
        Image.Save(ms, Imaging.ImageFormat.Png)
        _Data = ms.ToArray
    End Sub

    Public ReadOnly Property Data() As Byte()
        Get
            Return _Data
        End Get
    End Property

    Public ReadOnly Property Image() As Image
        Get
            Return _Image
        End Get
    End Property

End Class
