' STAND-IN for the vendor's licence web service (dbx, SOAP 1.1, namespace http://tempuri.org/), which cannot
' be reached here. It keeps no records and grants nothing: every operation that returns a string answers
' E_AUTH_FAILED, and SLM gets its empty response. Each request's operation and arguments are printed on one line,
' separated by tabs, in UTF-8.
Imports System.IO
Imports System.Net
Imports System.Text

Module Program
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly Tempuri As XNamespace = "http://tempuri.org/"
    Private ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"
    Private ReadOnly StringOperations As String() = {"CKT", "NT", "DT", "USV", "UR", "IR", "DR", "GSV", "GDV", "GC"}
    Private Const Refusal As String = "E_AUTH_FAILED"

    'Usage: LicenceService.exe [prefix], the prefix being the dbx URL's scheme, host and port (default http://localhost:8731/)
    Sub Main(ByVal args As String())
        Console.OutputEncoding = New UTF8Encoding(False)
        Dim listener As New HttpListener()
        listener.Prefixes.Add(If(args.Length > 0, args(0), "http://localhost:8731/"))
        listener.Start()
        Console.WriteLine("Licence service stand-in listening on " & listener.Prefixes.First())
        While True
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine("ERROR " & ex.Message)
                context.Response.StatusCode = 500
                context.Response.Close()
            End Try
        End While
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim operation As String = If(context.Request.Headers("SOAPAction"), "").Trim(""""c).Split("/"c).Last()
        Dim request As XDocument
        Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
            request = XDocument.Load(reader)
        End Using
        Dim call_ As XElement = request.Root.Element(Soap + "Body").Element(Tempuri + operation)
        Console.WriteLine(operation & vbTab & String.Join(vbTab, call_.Elements().Select(Function(a) a.Name.LocalName & "=" & a.Value.Replace(vbCr, " ").Replace(vbLf, " "))))
        Console.Out.Flush()

        Dim response As New XElement(Tempuri + (operation & "Response"))
        If StringOperations.Contains(operation) Then
            response.Add(New XElement(Tempuri + (operation & "Result"), Refusal))
        ElseIf operation = "GVFPS" Then
            response.Add(New XElement(Tempuri + "GVFPSResult", New XElement(Tempuri + "string", Refusal)))
        ElseIf operation = "GR" Then
            response.Add(New XElement(Tempuri + "GRResult", New XElement(Tempuri + "anyType", New XAttribute(Xsi + "type", "xsd:string"), New XAttribute(XNamespace.Xmlns + "xsd", "http://www.w3.org/2001/XMLSchema"), Refusal)))
        ElseIf operation <> "SLM" Then
            Throw New InvalidOperationException("Unknown operation " & operation)
        End If
        Dim envelope As New XDocument(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap.NamespaceName), New XAttribute(XNamespace.Xmlns + "xsi", Xsi.NamespaceName), New XElement(Soap + "Body", response)))

        Dim bytes As Byte() = Encoding.UTF8.GetBytes(envelope.ToString(SaveOptions.DisableFormatting))
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub
End Module
