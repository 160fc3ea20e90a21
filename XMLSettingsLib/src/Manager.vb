Imports System.Xml.Serialization
Imports System.IO
<ComClass(Manager.ClassId, Manager.InterfaceId, Manager.EventsId)> _
Public Class Manager
    'Guids required by COM, these will need to be changed
    'if you base a class on this one.

    Public Const ClassId As String = "231FD31B-3D06-4664-A76F-35CA80F61EA3"
    Public Const InterfaceId As String = "55011D1F-AA65-4654-9B22-B5C9123B1FBD"
    Public Const EventsId As String = "00C004DD-5F0D-47E4-A2F6-2980149321D3"

    'An empty Public Sub New is required to support 
    'serialization.
    Public Sub New()

    End Sub

    ''' <summary>
    ''' FileMode.Create replaces any existing file, so each save writes the whole Settings object. A
    ''' missing directory or no write access throws before anything is written.
    ''' </summary>
    Public Sub Save(ByVal Settings As Settings, ByVal fileName As String)
        'Initialize the XmlSerializer, passing it the type of class
        'that is to be serialized.
        Dim mySerializer As XmlSerializer = New XmlSerializer(GetType(Settings))
        'Create a FileStream to write with.
        Dim myFileStream As Stream = File.Open(fileName, FileMode.Create, FileAccess.Write)
        'Serialize the settings and close the stream.
        mySerializer.Serialize(myFileStream, Settings)
        myFileStream.Close()
    End Sub

    ''' <summary>
    ''' FileMode.Open throws if the file does not exist. Elements the file lacks keep their Settings
    ''' defaults.
    ''' </summary>
    Public Function Load(ByVal fileName As String) As Settings
        Dim retClass As Settings

        Dim mySerializer As XmlSerializer = New XmlSerializer(GetType(Settings))
        'Create a FileStream to read with.
        Dim myFileStream As Stream = File.Open(fileName, FileMode.Open, FileAccess.Read)
        'Load the settings from the serialized XML file.
        retClass = CType(mySerializer.Deserialize(myFileStream), Settings)
        'Close the stream.
        myFileStream.Close()

        Load = retClass
    End Function

    Function GetSpecialFolder(ByVal folderID As String) As String
        ' folderID must be a member name of Environment.SpecialFolder, such as "ApplicationData".
        ' The match is case-sensitive, and an unknown name throws ArgumentException.
        Dim specialFolder As Environment.SpecialFolder = CType([Enum].Parse(GetType(Environment.SpecialFolder), folderID), Environment.SpecialFolder)
        GetSpecialFolder = Environment.GetFolderPath(specialFolder)
    End Function
End Class
