' Stand-in for the update web service (namespace http://www.calmeren.com/) that the client com.calmeren.www.LorriNor in 003_LorriNor/src/com/calmeren/www/Reference.2.vb calls.

''' <summary>
''' Serves the two operations of the client that the program calls, GetLatestVersionNumber and GetDownloadPath,
''' as SOAP 1.1 document/literal wrapped calls over HTTP on 127.0.0.1 (and localhost), answering
''' from the command line:
''' UpdateService.exe --version X.Y.Z.W --download URL [--port N] (port 8731 unless given).
''' Every path on the port serves the service. A request the service cannot answer gets a SOAP
''' fault with HTTP status 500, as SOAP 1.1 asks.
''' </summary>
Module UpdateService

    Private Const SERVICE_NAMESPACE As String = "http://www.calmeren.com/"
    Private Const SOAP_NAMESPACE As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const DEFAULT_PORT As Integer = 8731

    Private sLatestVersionNumber As String
    Private sDownloadPath As String

    Function Main(ByVal args() As String) As Integer
        Dim iPort As Integer = DEFAULT_PORT
        Try
            For i As Integer = 0 To args.Length - 1 Step 2
                If i + 1 >= args.Length Then Throw New ArgumentException("No value after " & args(i))
                Select Case args(i)
                    Case "--port"
                        iPort = Integer.Parse(args(i + 1))
                    Case "--version"
                        sLatestVersionNumber = Version.Parse(args(i + 1)).ToString()
                    Case "--download"
                        sDownloadPath = New Uri(args(i + 1), UriKind.Absolute).ToString()
                    Case Else
                        Throw New ArgumentException("Unknown argument " & args(i))
                End Select
            Next
            If sLatestVersionNumber Is Nothing Or sDownloadPath Is Nothing Then Throw New ArgumentException("--version and --download are required")
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Console.Error.WriteLine("Usage: UpdateService.exe --version X.Y.Z.W --download URL [--port N]")
            Return 2
        End Try

        Dim hlListener As New HttpListener
        hlListener.Prefixes.Add("http://127.0.0.1:" & iPort & "/")
        hlListener.Prefixes.Add("http://localhost:" & iPort & "/")
        hlListener.Start()
        Console.WriteLine("Update service listening on http://127.0.0.1:" & iPort & "/ (version " & sLatestVersionNumber & ", download " & sDownloadPath & ")")

        Do
            Dim hlcContext As HttpListenerContext = hlListener.GetContext()
            Try
                Answer(hlcContext)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            Finally
                hlcContext.Response.Close()
            End Try
        Loop
    End Function

    ''' <summary>
    ''' The operation is the element inside the request's soap:Body (its name in the service's
    ''' namespace). A SOAPAction header, when sent, must name the same operation.
    ''' </summary>
    Private Sub Answer(ByVal hlcContext As HttpListenerContext)
        Dim hlrRequest As HttpListenerRequest = hlcContext.Request
        If hlrRequest.HttpMethod <> "POST" Then
            hlcContext.Response.StatusCode = 405
            hlcContext.Response.AddHeader("Allow", "POST")
            Exit Sub
        End If

        Dim xRequest As XDocument
        Try
            xRequest = XDocument.Load(hlrRequest.InputStream)
        Catch ex As Exception
            WriteEnvelope(hlcContext, Fault("Client", "The request is not XML: " & ex.Message))
            Exit Sub
        End Try

        Dim xnsSoap As XNamespace = SOAP_NAMESPACE
        Dim xOperation As XElement = Nothing
        If xRequest.Root.Name = xnsSoap + "Envelope" Then
            Dim xBody As XElement = xRequest.Root.Element(xnsSoap + "Body")
            If xBody IsNot Nothing Then xOperation = xBody.Elements().FirstOrDefault()
        Else
            WriteEnvelope(hlcContext, Fault("VersionMismatch", "Only SOAP 1.1 envelopes (" & SOAP_NAMESPACE & ") are served."))
            Exit Sub
        End If
        If xOperation Is Nothing OrElse xOperation.Name.NamespaceName <> SERVICE_NAMESPACE Then
            WriteEnvelope(hlcContext, Fault("Client", "The body holds no operation of " & SERVICE_NAMESPACE))
            Exit Sub
        End If

        Dim sOperation As String = xOperation.Name.LocalName
        Dim sSoapAction As String = hlrRequest.Headers("SOAPAction")
        If Not String.IsNullOrEmpty(sSoapAction) AndAlso sSoapAction.Trim(""""c) <> "" AndAlso sSoapAction.Trim(""""c) <> SERVICE_NAMESPACE & sOperation Then
            WriteEnvelope(hlcContext, Fault("Client", "SOAPAction " & sSoapAction & " does not match the operation " & sOperation))
            Exit Sub
        End If

        Dim sResult As String
        Select Case sOperation
            Case "GetLatestVersionNumber"
                sResult = sLatestVersionNumber
            Case "GetDownloadPath"
                sResult = sDownloadPath
            Case Else
                WriteEnvelope(hlcContext, Fault("Client", "Unknown operation " & sOperation))
                Exit Sub
        End Select

        Dim xnsService As XNamespace = SERVICE_NAMESPACE
        WriteEnvelope(hlcContext, New XElement(xnsService + (sOperation & "Response"),
                                               New XElement(xnsService + (sOperation & "Result"), sResult)))
    End Sub

    ''' <summary>
    ''' A SOAP 1.1 fault; Code is Client, Server or VersionMismatch.
    ''' </summary>
    Private Function Fault(ByVal Code As String, ByVal Message As String) As XElement
        Return <soap:Fault xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/">
                   <faultcode>soap:<%= Code %></faultcode>
                   <faultstring><%= Message %></faultstring>
               </soap:Fault>
    End Function

    ''' <summary>
    ''' Writes Content inside a SOAP 1.1 envelope as UTF-8 text/xml; a fault goes with status 500.
    ''' </summary>
    Private Sub WriteEnvelope(ByVal hlcContext As HttpListenerContext, ByVal Content As XElement)
        Dim xEnvelope As New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
            <soap:Envelope xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/" xmlns:xsi="http://www.w3.org/2001/XMLSchema-instance" xmlns:xsd="http://www.w3.org/2001/XMLSchema">
                <soap:Body><%= Content %></soap:Body>
            </soap:Envelope>)

        Dim bytBody() As Byte
        Using msBody As New MemoryStream
            Using swBody As New StreamWriter(msBody, New UTF8Encoding(False))
                xEnvelope.Save(swBody, SaveOptions.DisableFormatting)
            End Using
            bytBody = msBody.ToArray()
        End Using

        With hlcContext.Response
            .StatusCode = If(Content.Name.LocalName = "Fault" AndAlso Content.Name.NamespaceName = SOAP_NAMESPACE, 500, 200)
            .ContentType = "text/xml; charset=utf-8"
            .ContentLength64 = bytBody.Length
            .OutputStream.Write(bytBody, 0, bytBody.Length)
        End With
    End Sub

End Module
