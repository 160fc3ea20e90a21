' Stores named settings as columns of a single row in a "Settings" table, persisted as DataSet XML
' in one file. Read, Write and Delete each load the whole file into a fresh DataSet in the shared
' _Ds field and work on row 0. Changes rewrite the file through Write_XML, which puts the first
' line of an embedded template ahead of the XML. Assigning a path that does not exist creates it
' with an empty Settings table.
Imports System.Xml
Imports System.IO
Imports System.Reflection

' Objeto que crea y accede a las configuraciones
' almacenadas en un archivo XML

Namespace RentaRex
Public Class cXmlSettings
    Private _File As String, _Ds As DataSet
    Public Sub New(ByVal XMLFile As String)
        _File = XMLFile
        If Not File.Exists(XMLFile) Then
            Create_Empty_Settings_File(XMLFile)
        End If
    End Sub
    Public Property XMLFile() As String
        Get
            Return _File
        End Get
        Set(ByVal Value As String)
            _File = Value
            If Not File.Exists(Value) Then
                Create_Empty_Settings_File(Value)
            End If
        End Set
    End Property
    Public Function Read(ByVal ItemName As String) As Object
        Return ReadItem(ItemName)
    End Function
    Public Function Read(ByVal ItemName As String, ByVal DefaultValue As String) As Object
        Return ReadItem(ItemName, DefaultValue)
    End Function
    ''' <summary>
    ''' A missing table, row or column throws and becomes Nothing, so the default applies when one
    ''' was given. The result is then typed by its text: "15" comes back as the Integer 15, "false"
    ''' in any case as a Boolean, and anything else as a String.
    ''' </summary>
    Private Function ReadItem(ByVal ItemName As String, Optional ByVal DefaultValue As Object = Nothing) As Object
        _Ds = Nothing
        _Ds = New DataSet
        _Ds.ReadXml(_File)
        Dim tReturnValue As Object
        Try
            tReturnValue = _Ds.Tables("Settings").Rows(0)(ItemName)
        Catch ex As Exception
            tReturnValue = Nothing
        End Try
        _Ds.Dispose()
        _Ds = Nothing

        If tReturnValue Is Nothing Then
            If DefaultValue Is Nothing = False Then
                tReturnValue = DefaultValue
            End If
        End If
        If IsNumeric(tReturnValue) Then
            Return Convert.ToInt32(tReturnValue)
        Else
            If UCase(tReturnValue) = "TRUE" Then
                Return True
            ElseIf UCase(tReturnValue) = "FALSE" Then
                Return False
            Else
                Return CStr(tReturnValue)
            End If
        End If
    End Function
    Public Function Write(ByVal ItemName As String, ByVal ItemValue As String) As Boolean
        Dim tColExists As Boolean, tRow As DataRow, tCol As DataColumn
        _Ds = Nothing
        _Ds = New DataSet
        With _Ds
            ' Primer paso, Leer elementos previos del archivo
            .ReadXml(_File)

            ' Segundo paso, Agregar la nueva configuracion

            ' Crear la tabla de configuraciones
            Try
                ' Tables.Add throws when the file already had a Settings table, and the empty
                ' Catch lets that table stand.
                _Ds.Tables.Add("Settings")
            Catch
            End Try

            ' Confirmar que no exista la columna para slavar conflictos al
            ' acualizar el archivo
            For Each tCol In _Ds.Tables("Settings").Columns
                If tCol.ColumnName = ItemName Then
                    tColExists = True
                    Exit For
                End If
            Next
            If tColExists = False Then
                .Tables("Settings").Columns.Add(ItemName)
            End If

            ' Obtener la primer fila
            If .Tables("Settings").Rows.Count < 1 Then
                tRow = .Tables("Settings").NewRow
                tRow.Item(ItemName) = ItemValue
                .Tables("Settings").Rows.Add(tRow)
            Else
                tRow = .Tables("Settings").Rows(0)
                tRow.Item(ItemName) = ItemValue
            End If
        End With
        Write_XML(_Ds.GetXml)
        _Ds.Dispose()
        _Ds = Nothing
        Return True
    End Function
    Public Function Delete(ByVal ItemName As String) As Boolean
        Dim tItemRemoved As Boolean, tCol As DataColumn
        _Ds = Nothing
        _Ds = New DataSet
        ' Cargar los datos existentes
        _Ds.ReadXml(_File)
        ' Remover la columna
        Try
            For Each tCol In _Ds.Tables("Settings").Columns
                If tCol.ColumnName = ItemName Then
                    _Ds.Tables("Settings").Columns.Remove(tCol)
                    tItemRemoved = True
                    Exit For
                End If
            Next
        Catch
        End Try
        ' Sobrescribir el archivo
        If _Ds.Tables.Count > 0 AndAlso _Ds.Tables(0).Columns.Contains(ItemName) Then
            _Ds.Tables(0).Columns.Remove(ItemName)
        End If
        Write_XML(_Ds.GetXml)
        Return tItemRemoved
    End Function
    ''' <summary>
    ''' Write_XML targets _File, not FileName, so both callers set _File to this path first.
    ''' </summary>
    Private Sub Create_Empty_Settings_File(ByVal FileName As String)
        Dim tXml As String
        _Ds = New DataSet("Global")
        _Ds.Tables.Add("Settings")
        tXml = _Ds.GetXml
        _Ds.Dispose()
        _Ds = Nothing
        ' Sobrescribir el archivo con una mas una linea en blanco
        Write_XML(tXml)
    End Sub
    Private Sub Write_XML(ByVal SourceXML As String)
        Dim tXmlTemplate As String
        ' The resource must be embedded in this assembly; otherwise the stream is Nothing and the
        ' StreamReader constructor throws. Only its first line is kept, as the header.
        Dim tStream As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("DataSpooler.Template.xml")
        Dim tTextReader As TextReader = New StreamReader(tStream)
        tXmlTemplate = tTextReader.ReadLine()
        tTextReader.Close()
        tTextReader = Nothing

        ' Write to file
        Dim tTextWriter As TextWriter = New StreamWriter(_File)
        tTextWriter.Write(tXmlTemplate + Environment.NewLine + SourceXML)
        tTextWriter.Flush()
        tTextWriter.Close()
        tTextWriter = Nothing
        tTextReader = Nothing
    End Sub
End Class
End Namespace
