' Describes keystroke macros as XML-serializable objects and finds the ones that apply to a
' window. A MacroObject pairs an array of MacroElement entries with one MacroSettings that says
' how the target window is matched, either by title and class or by a region image. The path
' constructor deserializes a whole MacroObject from a file, and Save writes it back. GetMacros
' loads every file in the configured macro folder and keeps those whose stored title equals the
' one asked for.
Imports System.IO
Imports System.Xml.Serialization
Imports RentaRex

Namespace RentaRex
Public Class MacroElement
    Private _Value As String
    Public Property Value() As String
        Get
            ' Text that parses as a date is reformatted only when DateFormat is set. The
            ' parameterized constructors leave DateFormat as Nothing, which compares equal to ""
            ' here, so those elements return the raw text.
            If IsDate(_Value) Then
                If DateFormat <> "" Then
                    Return CDate(_Value).ToString(DateFormat)
                Else
                    Return _Value
                End If
            Else
                Return _Value
            End If
        End Get
        Set(ByVal value As String)
            _Value = value
        End Set
    End Property
    Public MaxLength As Integer
    Public TabMode As TabModeEnum
    Public KeyDelay As Integer
    Public DateFormat As String
    Public Modifier As String
    ' Nothing sets or reads an element's Type, and an unset Type (0) is no ItemType member, which
    ' the serializer refuses; it stays out of the macro file.
    <XmlIgnore()> Public Type As ItemType
    ''' <summary>
    ''' Only this constructor gives every field a default. The others set just what they receive and
    ''' leave the rest at Nothing or zero.
    ''' </summary>
    Public Sub New()
        MaxLength = 0
        KeyDelay = 0
        Value = ""
        Modifier = ""
        DateFormat = ""
        TabMode = TabModeEnum.Tab_Allways
    End Sub
    Public Sub New(ByVal Value As String)
        Me.Value = Value
    End Sub
    Public Sub New(ByVal Value As String, ByVal MaxLength As Integer)
        Me.Value = Value
        Me.MaxLength = MaxLength
    End Sub
    Public Sub New(ByVal Value As String, ByVal TabMode As TabModeEnum)
        Me.Value = Value
        Me.TabMode = TabMode
    End Sub
    Public Sub New(ByVal Value As String, ByVal TabMode As TabModeEnum, ByVal MaxLength As Integer)
        Me.Value = Value
        Me.MaxLength = MaxLength
        Me.TabMode = TabMode
    End Sub
    Public Sub New(ByVal Value As String, ByVal TabMode As TabModeEnum, ByVal MaxLength As Integer, ByVal KeyDelay As Integer)
        Me.Value = Value
        Me.MaxLength = MaxLength
        Me.TabMode = TabMode
        Me.KeyDelay = KeyDelay
    End Sub
    Public Sub New(ByVal Value As String, ByVal TabMode As TabModeEnum, ByVal MaxLength As Integer, ByVal KeyDelay As Integer, ByVal Modifier As String)
        Me.Value = Value
        Me.MaxLength = MaxLength
        Me.TabMode = TabMode
        Me.KeyDelay = KeyDelay
        Me.Modifier = Modifier
    End Sub
End Class
Public Class MacroSettings
    Public WindowText As String
    Public WindowClass As String
    Public MatchClass As Boolean
    Public MatchType As MatchTypeEnum
    Public MatchImage As Byte()
    Public MatchImageDelta As Byte()
    Public WindowRegion As Rectangle
    Public Type As ItemType
    Public Sub New()
    End Sub
    Public Sub New(ByVal _WindowText As String)
        WindowText = _WindowText
    End Sub
    Public Sub New(ByVal _WindowText As String, ByVal _WindowClass As String)
        WindowText = _WindowText
        WindowClass = _WindowClass
        WindowRegion = New Rectangle
        ' MatchClass is True only for a non-empty class name. _WindowClass must not be Nothing,
        ' because its Length is read.
        If WindowClass.Length > 0 Then
            MatchClass = True
        Else
            MatchClass = False
        End If
        MatchType = MatchTypeEnum.Titlebar
    End Sub
    Public Sub New(ByVal ImageData As Byte(), ByVal ImageDelta As Byte(), ByVal _WindowRegion As Rectangle)
        MatchClass = False
        WindowText = ""
        WindowClass = ""
        WindowRegion = _WindowRegion
        MatchType = MatchTypeEnum.Window_Region
        MatchImage = ImageData
        MatchImageDelta = ImageDelta
    End Sub
End Class
Public Class MacroObject
    Private _File As String
    Public Elements As MacroElement()
    Public Settings As MacroSettings
    Public Property FileName() As String
        Get
            Return _File
        End Get
        Set(ByVal value As String)
            _File = value
        End Set
    End Property
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Deserializes a complete MacroObject and copies its parts onto this instance. The reader is
    ''' closed even when deserialization throws, so a missing or malformed file raises from here.
    ''' </summary>
    Public Sub New(ByVal XMLMacroFile As String)
        Dim tTextReader As TextReader
        Dim tMacroObject As MacroObject
        _File = XMLMacroFile
        Dim tSerializer As New XmlSerializer(GetType(MacroObject))
        tTextReader = New StreamReader(_File)
        Try
            tMacroObject = DirectCast(tSerializer.Deserialize(tTextReader), MacroObject)
        Finally
            tTextReader.Close()
        End Try
        Elements = tMacroObject.Elements
        Settings = tMacroObject.Settings
        ' The FileName serialized inside the file replaces the path passed in, so a later Save
        ' writes to that stored path, or to Nothing if the file held none.
        _File = tMacroObject._File
    End Sub
    ''' <summary>
    ''' Serializes the public fields and the FileName property over _File. It returns True on
    ''' completion, and I/O or serialization errors propagate instead.
    ''' </summary>
    Public Function Save() As Boolean
        Dim tTextWriter As TextWriter
        Dim tSerializer As New XmlSerializer(Me.GetType())
        tTextWriter = New StreamWriter(_File)
        tSerializer.Serialize(tTextWriter, Me)
        tTextWriter.Flush()
        tTextWriter.Close()
        tTextWriter = Nothing
        tSerializer = Nothing
        Return True
    End Function

End Class
Public Module MacroFunctions
    ''' <summary>
    ''' Returns Nothing, not an empty array, when nothing matches. Every file in the folder is
    ''' parsed, so a file that is not a serialized MacroObject makes the call throw.
    ''' </summary>
    Public Function GetMacros(ByVal WindowText As String) As MacroObject()
        Dim tFiles As String()
        Dim tMacro As MacroObject = Nothing
        Dim tMacros As MacroObject() = Nothing
        Dim iCount As Integer
        tFiles = Directory.GetFiles(mMain.dlSettings.MacroFolder)
        For Each tFile As String In tFiles
            tMacro = New MacroObject(tFile)
            If tMacro.Settings.WindowText = WindowText Then
                Try
                    ' On the first match tMacros is still Nothing, so GetUpperBound throws and the
                    ' Catch makes a one-slot array. Each later match grows it by one; for example,
                    ' upper bound 1 becomes 2 and the macro lands at index 2.
                    ReDim Preserve tMacros(tMacros.GetUpperBound(0) + 1)
                    iCount = tMacros.GetUpperBound(0)
                Catch ex As Exception
                    ReDim tMacros(0)
                    iCount = 0
                End Try
                tMacros(iCount) = tMacro
            End If
        Next
        Return tMacros
    End Function
End Module
End Namespace
