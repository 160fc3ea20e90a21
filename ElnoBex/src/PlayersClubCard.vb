''' <summary>
''' Extends GenericCard to cut a magnetic-track swipe into up to ten positional fields, laid out by
''' an XML spec file. The constructor lets the base class decode the tracks first. Then, only for
''' magnetic data, it calls GetSpec to load the layout into Spec and ProcessCardData to slice the
''' raw text. GetSpec has to run first, because the slicing reads Spec.Type and Spec.Fixed.
''' </summary>
Public Class PlayersClubCard
    Inherits GenericCard

    Private _Field1 As String
    Private _Field2 As String
    Private _Field3 As String
    Private _Field4 As String
    Private _Field5 As String
    Private _Field6 As String
    Private _Field7 As String
    Private _Field8 As String
    Private _Field9 As String
    Private _Field10 As String

    Protected Spec As New XMLSettings
    Public ReadOnly Property Field1() As String
        Get
            Return _Field1
        End Get
    End Property
    Public ReadOnly Property Field2() As String
        Get
            Return _Field2
        End Get
    End Property
    Public ReadOnly Property Field3() As String
        Get
            Return _Field3
        End Get
    End Property
    Public ReadOnly Property Field4() As String
        Get
            Return _Field4
        End Get
    End Property
    Public ReadOnly Property Field5() As String
        Get
            Return _Field5
        End Get
    End Property
    Public ReadOnly Property Field6() As String
        Get
            Return _Field6
        End Get
    End Property
    Public ReadOnly Property Field7() As String
        Get
            Return _Field7
        End Get
    End Property
    Public ReadOnly Property Field8() As String
        Get
            Return _Field8
        End Get
    End Property
    Public ReadOnly Property Field9() As String
        Get
            Return _Field9
        End Get
    End Property
    Public ReadOnly Property Field10() As String
        Get
            Return _Field10
        End Get
    End Property

    Sub New(ByVal RawCardData As String, ByVal CardDataFormat As ElnoBex.DecodingType)
        MyBase.new(RawCardData, CardDataFormat)
        Select Case CardDataFormat
            Case DecodingType.Decode_MagneticTracks

                Me.GetSpec()
                Me.ProcessCardData(RawCardData)
        End Select
    End Sub

    Public Sub ProcessCardData(ByVal DS As String)
        ' A leading "%" drops the first three characters, and any other start drops only the first
        ' one, so spec positions count from what remains.
        If Left(DS, 1) = "%" Then
            DS = Mid(DS, 4)
        Else
            DS = Mid(DS, 2)
        End If

        If Spec.Type = "Fixed" Then
            Dim x As Integer
            ' This local array hides the Spec field inside the block, which is why the field is
            ' reached as Me.Spec.
            Dim Spec() As String
            Dim s As String
            Dim StartPos As Integer
            Dim EndPos As Integer
            Dim Length As Integer

            ' Fixed holds start:end pairs separated by "|", 1-based and inclusive. For example,
            ' "3:8" gives Length 6 and Mid(DS, 3, 6). SepData has ten slots, so the spec can list
            ' at most ten ranges, and fields with no range stay Nothing.
            Spec = Me.Spec.Fixed.Split("|"c)
            Dim SepData(9) As String
            x = 0

            For Each s In Spec
                StartPos = CType(Mid(s, 1, InStr(s, ":", CompareMethod.Binary) - 1), Integer)
                EndPos = CType(Mid(s, InStr(s, ":", CompareMethod.Binary) + 1), Integer)
                Length = EndPos - StartPos + 1
                SepData(x) = Mid(DS, StartPos, Length)
                x = x + 1
            Next
            Me._Field1 = SepData(0)
            Me._Field2 = SepData(1)
            Me._Field3 = SepData(2)
            Me._Field4 = SepData(3)
            Me._Field5 = SepData(4)
            Me._Field6 = SepData(5)
            Me._Field7 = SepData(6)
            Me._Field8 = SepData(7)
            Me._Field9 = SepData(8)
            Me._Field10 = SepData(9)
        End If
        If Spec.Type = "Sep" Then

        End If
    End Sub
    ' Where the spec file is read from; a reader of another install place overrides it.
    Protected Overridable ReadOnly Property SpecFile As String = "C:\Program Files\DL Data\player.spec.xml"
    Function GetSpec()
        On Error Resume Next
        Dim ds As New DataSet("player")

        ' Under On Error Resume Next, a missing file, table or column skips only the failing step
        ' and leaves the matching Spec value unchanged.
        ds.ReadXml(SpecFile)

        ' The function always returns Nothing; its only work is filling Spec.
        GetSpec = Nothing

        With ds.Tables("Spec").Rows(0)
            Spec.Type = CStr(.Item("Type"))
            Spec.Fixed = CStr(.Item("Fixed"))
            Spec.Separators = CStr(.Item("Separators"))
            Spec.TargetFields = CStr(.Item("TargetFields"))
        End With

        ds.Dispose()
        ds = Nothing
    End Function
End Class
