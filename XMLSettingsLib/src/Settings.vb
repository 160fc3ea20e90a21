Imports System.Xml.Serialization
''' <summary>
''' COM clients bind to the ComClass ids below, so changing one breaks clients built against the
''' old ones.
''' </summary>
<ComClass(Settings.ClassId, Settings.InterfaceId, Settings.EventsId)> _
Public Class Settings
    'Guids required by COM, these will need to be changed
    'if you base a class on this one.

    Public Const ClassId As String = "E60B0885-4B4E-4498-8058-97C1FE5C54E5"
    Public Const InterfaceId As String = "FE2A6C2F-AB32-4AF5-ADC9-906C82850AB9"
    Public Const EventsId As String = "452B7CD4-AC61-46AA-8E92-6B8445937285"

    'An empty Public Sub New is required to support 
    'serialization.
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Fields start as "" rather than Nothing because XmlSerializer omits null strings, so every
    ''' property is written as an element. A property missing from a loaded file keeps this "".
    ''' </summary>
    Private _S1 As String = ""
    Public Property S1() As String
        Get
            Return _S1
        End Get
        Set(ByVal Value As String)
            _S1 = Value
        End Set
    End Property

    Private _S2 As String = ""
    Public Property S2() As String
        Get
            Return _S2
        End Get
        Set(ByVal Value As String)
            _S2 = Value
        End Set
    End Property

    Private _S3 As String = ""
    Public Property S3() As String
        Get
            Return _S3
        End Get
        Set(ByVal Value As String)
            _S3 = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer only writes public read/write properties and names each element after its
    ''' property, so renaming one leaves values in existing files unread.
    ''' </summary>
    Private _ProductName As String = ""
    Public Property ProductName() As String
        Get
            Return _ProductName
        End Get
        Set(ByVal Value As String)
            _ProductName = Value
        End Set
    End Property

    Private _D1 As String = ""
    Public Property D1() As String
        Get
            Return _D1
        End Get
        Set(ByVal Value As String)
            _D1 = Value
        End Set
    End Property

    Private _D2 As String = ""
    Public Property D2() As String
        Get
            Return _D2
        End Get
        Set(ByVal Value As String)
            _D2 = Value
        End Set
    End Property

    Private _ServerAddr As String = ""
    Public Property ServerAddr() As String
        Get
            Return _ServerAddr
        End Get
        Set(ByVal Value As String)
            _ServerAddr = Value
        End Set
    End Property
End Class
