Imports System.Xml.Serialization
Imports System.IO
Public Class MacroObject

    Private _File As String
    Public Property FileName As String
        Get
            Return _File
        End Get
        Set(value As String)
            _File = value
        End Set
    End Property

    Public Elements() As MacroElement
    Public Settings As MacroSettings

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor to create the instance it fills
    ''' while reading.
    ''' </summary>
    Sub New()
    End Sub
    Sub New(ByVal XMLMacroFile As String)
        _File = XMLMacroFile
        Dim xmlSerial As New System.Xml.Serialization.XmlSerializer(GetType(MacroObject))
        ' Using closes the file also when it does not read as a macro.
        Using reader As System.IO.TextReader = New System.IO.StreamReader(_File)
            Dim obj As MacroObject = CType(xmlSerial.Deserialize(reader), MacroObject)
            Me.Elements = obj.Elements
            Me.Settings = obj.Settings
            ' The path stays the file that was read, whatever FileName the XML stores, so a later
            ' Save writes back there.
            Me._File = XMLMacroFile
            reader.Close()
        End Using

    End Sub

    Public Function Save() As Boolean
        ' Save the current _Macro file. False indicates failure.
        Try
            Dim writer As TextWriter
            Dim xmlSerializer As New XmlSerializer(Me.GetType())
            ' StreamWriter replaces any existing file content rather than appending.
            writer = New StreamWriter(_File)

            xmlSerializer.Serialize(writer, Me)
            writer.Flush()
            writer.Close()
            writer = Nothing
            xmlSerializer = Nothing
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

End Class
