' A local stand-in for the maker's web service (Service1.asmx: HelloWorld, GetSuggest, GetVersion,
' SOAP 1.1 document/literal) and its activation page, which here refuses every code.
' Usage: mono WebServer.exe [--port 8765] [--version 1.0.0] [--suggestions file]
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Module Program
    Private Const ServiceNs As String = "http://www.rentals.example/RentalGuy/"
    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Private Version As String = "1.0.0"
    Private SuggestionFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "suggestions.txt")

    Sub Main(ByVal args() As String)
        Dim Port As Integer = 8765
        For i As Integer = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--port" : Port = CInt(args(i + 1))
                Case "--version" : Version = args(i + 1)
                Case "--suggestions" : SuggestionFile = Path.GetFullPath(args(i + 1))
                Case Else : Throw New ArgumentException("Unknown option " & args(i))
            End Select
        Next
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Listener.Start()
        Console.WriteLine("Listening on http://127.0.0.1:" & Port & "/ (version " & Version & ", suggestions to " & SuggestionFile & ")")
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Try
                Answer(Context)
            Catch ex As Exception
                Console.WriteLine("Error: " & ex.Message)
                Reply(Context.Response, 500, "text/plain", ex.Message)
            End Try
        Loop
    End Sub

    ''' <summary>Routes a request: the activation page by GET, the web service by POST.</summary>
    Private Sub Answer(ByVal Context As HttpListenerContext)
        Dim Request As HttpListenerRequest = Context.Request
        Dim PagePath As String = Request.Url.AbsolutePath
        If Request.HttpMethod = "GET" AndAlso PagePath.Equals("/RentalGuy/ActivateApplication.aspx", StringComparison.OrdinalIgnoreCase) Then
            Console.WriteLine("Activation refused: C=" & Request.QueryString("C") & " R=" & Request.QueryString("R"))
            Reply(Context.Response, 200, "text/plain", "CodeErr")
        ElseIf Request.HttpMethod = "POST" AndAlso PagePath.Equals("/Service1.asmx", StringComparison.OrdinalIgnoreCase) Then
            Dim Envelope As New XmlDocument
            Envelope.Load(Request.InputStream)
            Dim Names As New XmlNamespaceManager(Envelope.NameTable)
            Names.AddNamespace("soap", SoapNs)
            Dim Operation As XmlElement = CType(Envelope.SelectSingleNode("/soap:Envelope/soap:Body/*", Names), XmlElement)
            If Operation Is Nothing OrElse Operation.NamespaceURI <> ServiceNs Then
                Reply(Context.Response, 500, "text/xml; charset=utf-8", Fault("No operation of " & ServiceNs & " in the request body"))
                Return
            End If
            Dim Result As String
            Select Case Operation.LocalName
                Case "HelloWorld"
                    Result = "Hello World"
                Case "GetVersion"
                    Result = Version
                Case "GetSuggest"
                    Dim Suggestion As XmlNode = Operation.Item("theSuggest", ServiceNs)
                    Dim Text As String = If(Suggestion Is Nothing, "", Suggestion.InnerText)
                    File.AppendAllText(SuggestionFile, DateTime.Now.ToString("s") & vbTab & Text.Replace(vbCr, " ").Replace(vbLf, " ") & Environment.NewLine)
                    Console.WriteLine("Suggestion: " & Text)
                    Result = "Suggestion received"
                Case Else
                    Reply(Context.Response, 500, "text/xml; charset=utf-8", Fault("Unknown operation " & Operation.LocalName))
                    Return
            End Select
            Reply(Context.Response, 200, "text/xml; charset=utf-8", Response(Operation.LocalName, Result))
        Else
            Reply(Context.Response, 404, "text/plain", "Not found")
        End If
    End Sub

    ''' <summary>A wrapped document/literal reply: OpResponse/OpResult, typed xsd:string.</summary>
    Private Function Response(ByVal Operation As String, ByVal Result As String) As String
        Return Envelope(Sub(w)
                            w.WriteStartElement(Operation & "Response", ServiceNs)
                            w.WriteStartElement(Operation & "Result", ServiceNs)
                            w.WriteAttributeString("xsi", "type", "http://www.w3.org/2001/XMLSchema-instance", "xsd:string")
                            w.WriteString(Result)
                            w.WriteEndElement()
                            w.WriteEndElement()
                        End Sub)
    End Function

    ''' <summary>A SOAP 1.1 fault blamed on the client.</summary>
    Private Function Fault(ByVal Message As String) As String
        Return Envelope(Sub(w)
                            w.WriteStartElement("soap", "Fault", SoapNs)
                            w.WriteElementString("faultcode", "soap:Client")
                            w.WriteElementString("faultstring", Message)
                            w.WriteEndElement()
                        End Sub)
    End Function

    Private Function Envelope(ByVal WriteBody As Action(Of XmlWriter)) As String
        Dim Text As New StringWriter
        Using w As XmlWriter = XmlWriter.Create(Text, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            w.WriteStartElement("soap", "Envelope", SoapNs)
            w.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            w.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")
            w.WriteStartElement("soap", "Body", SoapNs)
            WriteBody(w)
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & Text.ToString()
    End Function

    Private Sub Reply(ByVal Output As HttpListenerResponse, ByVal Status As Integer, ByVal ContentType As String, ByVal Body As String)
        Dim Bytes() As Byte = Encoding.UTF8.GetBytes(Body)
        Output.StatusCode = Status
        Output.ContentType = ContentType
        Output.ContentLength64 = Bytes.Length
        Output.OutputStream.Write(Bytes, 0, Bytes.Length)
        Output.OutputStream.Close()
    End Sub
End Module
