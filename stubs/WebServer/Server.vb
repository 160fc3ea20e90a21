' Stand-in for the vendor's web server, which these machines cannot reach. It answers two things
' on 127.0.0.1 at the port given on the command line:
' - POST: the registration SOAP service (namespace SeltanorWebRegister, document/literal wrapped),
'   as called by the WebRegister proxy of the activation wizard and the web updater. It stands in
'   for a licence server, so every operation refuses: customer not found, product not valid, no
'   licences, support expired, status expired, registrations not saved, no key.
' - GET: the update site's files, read from the folder given on the command line by the request's
'   path; a client that sets http_proxy=http://127.0.0.1:PORT reaches it with the URLs unchanged.
' Usage: WebServer.exe PORT FOLDER (e.g. mono bin/WebServer.exe 8765 stubs/WebServer/site)
Module Server
    Const Ns As String = "SeltanorWebRegister"

    ' Each operation of the proxy and its refusal.
    Function Refusal(ByVal Operation As String) As String
        Select Case Operation
            Case "LocateCustomer", "IsProductValid", "IsFirstTime"
                Return "false"
            Case "isExpired"
                Return "True"
            Case "LicensePurchased", "LicenseRemaining", "DaysRemaining", "HowManyTempDays"
                Return "0"
            Case "CheckStatus"
                Return "X"
            Case "SaveCustomerInfo", "SaveRegistationInfo", "UpdateStatusInfo"
                Return "err"
            Case "CustomerName", "GetExpiration", "Register", "Register_T"
                Return ""
        End Select
        Return Nothing
    End Function

    ' A plain HTTP/1.1 server on a TcpListener: HttpListener answers "Invalid host" to the proxy-form
    ' requests (GET http://updates.example/...) that http_proxy makes.
    Sub Main(ByVal args() As String)
        Dim listener As New Sockets.TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Listening on 127.0.0.1:" & args(0) & ", files from " & args(1))
        Do
            Using client As Sockets.TcpClient = listener.AcceptTcpClient()
                client.ReceiveTimeout = 10000
                Try
                    Answer(client.GetStream(), args(1))
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Sub Answer(ByVal stream As Stream, ByVal folder As String)
        Dim requestLine() As String = ReadLine(stream).Split(" "c)
        Dim length As Integer = 0
        Dim line As String = ReadLine(stream)
        Do While line <> ""
            Dim name As String = line.Split(":"c)(0).Trim().ToLowerInvariant()
            Dim value As String = line.Substring(line.IndexOf(":"c) + 1).Trim()
            If name = "content-length" Then length = CInt(value)
            If name = "expect" AndAlso value.ToLowerInvariant() = "100-continue" Then
                Dim go() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                stream.Write(go, 0, go.Length)
            End If
            line = ReadLine(stream)
        Loop
        Dim body(length - 1) As Byte
        Dim got As Integer = 0
        Do While got < length
            Dim n As Integer = stream.Read(body, got, length - got)
            If n = 0 Then Exit Do
            got += n
        Loop
        Dim target As String = requestLine(1)
        If target.StartsWith("/") Then target = "http://127.0.0.1" & target
        If requestLine(0) = "POST" Then
            AnswerSoap(stream, body)
        Else
            ServeFile(stream, New Uri(target), folder)
        End If
    End Sub

    Function ReadLine(ByVal stream As Stream) As String
        Dim line As New Text.StringBuilder
        Dim b As Integer = stream.ReadByte()
        Do While b >= 0 AndAlso b <> 10
            If b <> 13 Then line.Append(ChrW(b))
            b = stream.ReadByte()
        Loop
        Return line.ToString()
    End Function

    Sub AnswerSoap(ByVal stream As Stream, ByVal body() As Byte)
        Dim request As New XmlDocument
        request.Load(New MemoryStream(body))
        Dim nsm As New XmlNamespaceManager(request.NameTable)
        nsm.AddNamespace("soap", "http://schemas.xmlsoap.org/soap/envelope/")
        Dim call1 As XmlNode = request.SelectSingleNode("/soap:Envelope/soap:Body/*", nsm)
        Dim answer As String = Nothing
        If call1 IsNot Nothing AndAlso call1.NamespaceURI = Ns Then answer = Refusal(call1.LocalName)
        Dim xml As New MemoryStream
        Dim w As New XmlTextWriter(xml, New Text.UTF8Encoding(False))
        w.WriteStartDocument()
        w.WriteStartElement("soap", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/")
        w.WriteStartElement("soap", "Body", "http://schemas.xmlsoap.org/soap/envelope/")
        If answer Is Nothing Then
            w.WriteStartElement("soap", "Fault", "http://schemas.xmlsoap.org/soap/envelope/")
            w.WriteElementString("faultcode", "soap:Client")
            w.WriteElementString("faultstring", "Unknown operation")
        Else
            w.WriteStartElement(call1.LocalName & "Response", Ns)
            w.WriteElementString(call1.LocalName & "Result", Ns, answer)
        End If
        w.WriteEndDocument()
        w.Flush()
        Send(stream, If(answer Is Nothing, "500 Internal Server Error", "200 OK"), "text/xml; charset=utf-8", xml.ToArray())
        Console.WriteLine("SOAP " & If(call1 Is Nothing, "?", call1.LocalName) & " -> " & If(answer, "fault"))
    End Sub

    Sub ServeFile(ByVal stream As Stream, ByVal url As Uri, ByVal folder As String)
        Dim root As String = Path.GetFullPath(folder)
        Dim full As String = Path.GetFullPath(Path.Combine(root, Uri.UnescapeDataString(url.AbsolutePath).TrimStart("/"c)))
        Console.WriteLine("GET " & url.ToString())
        If full.StartsWith(root) AndAlso File.Exists(full) Then
            Send(stream, "200 OK", "application/octet-stream", File.ReadAllBytes(full))
        Else
            Send(stream, "404 Not Found", "text/plain", Text.Encoding.ASCII.GetBytes("Not found"))
        End If
    End Sub

    Sub Send(ByVal stream As Stream, ByVal status As String, ByVal type As String, ByVal body() As Byte)
        Dim head As String = "HTTP/1.1 " & status & vbCrLf & "Content-Type: " & type & vbCrLf & _
            "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
        Dim headBytes() As Byte = Text.Encoding.ASCII.GetBytes(head)
        stream.Write(headBytes, 0, headBytes.Length)
        stream.Write(body, 0, body.Length)
    End Sub
End Module
