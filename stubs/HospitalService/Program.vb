' Stands in for the hospital-registration SOAP web service (namespace MiratraSecureSocketLayerIntf)
' reached through the generated ServiceReference1 proxy: an HTTP listener on 127.0.0.1 that
' answers SOAP 1.1 document-literal wrapped requests, plus operator commands to approve or
' decline a registered hospital.
'
' Usage: mono HospitalService.exe [port]        (default port 7102)
'   SOAP endpoint: http://127.0.0.1:<port>/MiratraSecureSocketLayerIntf
'   Operator:      GET /operator/approve/<hospitalid>, /operator/decline/<hospitalid>, /operator/list
'                  or the lines "approve <id>", "decline <id>", "list" on an interactive stdin.

Module Program
    Const ServiceNs As String = "MiratraSecureSocketLayerIntf"
    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const EndpointPath As String = "/MiratraSecureSocketLayerIntf"

    ReadOnly store As New HospitalStore
    ReadOnly logGate As New Object

    Function Main(args As String()) As Integer
        Dim port As Integer = 7102
        If args.Length > 0 AndAlso Not Integer.TryParse(args(0), port) Then
            Console.Error.WriteLine("usage: HospitalService.exe [port]")
            Return 2
        End If
        Try
            Console.OutputEncoding = New UTF8Encoding(False)
        Catch
        End Try

        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        Try
            listener.Start()
        Catch ex As Exception
            Console.Error.WriteLine("cannot listen on 127.0.0.1:" & port & ": " & ex.Message)
            Return 1
        End Try
        Log("listening on http://127.0.0.1:" & port & EndpointPath)

        Dim interactive = False
        Try
            interactive = Not Console.IsInputRedirected
        Catch
        End Try
        If interactive Then
            Dim t As New Thread(AddressOf ReadOperatorLines) With {.IsBackground = True}
            t.Start()
        End If

        While listener.IsListening
            Dim ctx = listener.GetContext()
            ThreadPool.QueueUserWorkItem(Sub(state) Handle(ctx))
        End While
        Return 0
    End Function

    Sub Log(line As String)
        SyncLock logGate
            Console.WriteLine(Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & line)
        End SyncLock
    End Sub

    Sub ReadOperatorLines()
        ' Read the raw stream rather than Console.ReadLine, so that Mono's terminal driver does not
        ' write its control sequences to the operator's terminal.
        Using input As New StreamReader(Console.OpenStandardInput(), New UTF8Encoding(False))
            Dim line As String = input.ReadLine()
            While line IsNot Nothing
                If line.Trim() <> "" Then Log(OperatorCommand(line.Trim().Split({" "c}, StringSplitOptions.RemoveEmptyEntries)))
                line = input.ReadLine()
            End While
        End Using
    End Sub

    ''' <summary>parts: verb and optional hospital id, e.g. {"approve", "12345678"}.</summary>
    Function OperatorCommand(parts As String()) As String
        Dim verb = If(parts.Length > 0, parts(0).ToLowerInvariant(), "")
        Dim id = If(parts.Length > 1, parts(1), "")
        Select Case verb
            Case "approve" : Return store.SetState(id, "approved")
            Case "decline" : Return store.SetState(id, "declined")
            Case "list" : Return store.Describe().TrimEnd()
            Case Else : Return "commands: approve <hospitalid> | decline <hospitalid> | list"
        End Select
    End Function

    Sub Handle(ctx As HttpListenerContext)
        Try
            Dim path = ctx.Request.Url.AbsolutePath
            If path.StartsWith("/operator/", StringComparison.OrdinalIgnoreCase) Then
                Dim parts = path.Substring("/operator/".Length).Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim answer = OperatorCommand(parts.Select(Function(p) Uri.UnescapeDataString(p)).ToArray())
                Log(ctx.Request.HttpMethod & " " & path & " -> " & answer.Replace(vbLf, "; "))
                Reply(ctx, 200, "text/plain; charset=utf-8", answer & vbLf)
            ElseIf path.TrimEnd("/"c).Equals(EndpointPath, StringComparison.OrdinalIgnoreCase) AndAlso ctx.Request.HttpMethod = "POST" Then
                HandleSoap(ctx)
            ElseIf path.TrimEnd("/"c).Equals(EndpointPath, StringComparison.OrdinalIgnoreCase) Then
                Log(ctx.Request.HttpMethod & " " & path & " -> 200 (info)")
                Reply(ctx, 200, "text/plain; charset=utf-8", "POST SOAP 1.1 requests here; operations: " & String.Join(", ", HospitalStore.Operations) & vbLf)
            Else
                Log(ctx.Request.HttpMethod & " " & path & " -> 404")
                Reply(ctx, 404, "text/plain; charset=utf-8", "not found" & vbLf)
            End If
        Catch ex As Exception
            Log("error: " & ex.Message)
            Try
                Reply(ctx, 500, "text/plain; charset=utf-8", ex.Message)
            Catch
            End Try
        End Try
    End Sub

    Sub HandleSoap(ctx As HttpListenerContext)
        Dim doc As XDocument
        Try
            doc = XDocument.Load(ctx.Request.InputStream)
        Catch ex As Exception
            Log("POST " & EndpointPath & " -> fault: unreadable XML")
            Reply(ctx, 500, "text/xml; charset=utf-8", Fault("soap:Client", "request is not XML: " & ex.Message))
            Return
        End Try
        Dim body = doc.Root.Elements().FirstOrDefault(Function(x) x.Name.LocalName = "Body")
        Dim opEl = If(body Is Nothing, Nothing, body.Elements().FirstOrDefault())

        ' Operation from SOAPAction "MiratraSecureSocketLayerIntf/<Op>", else from the body element.
        Dim op = If(ctx.Request.Headers("SOAPAction"), "").Trim().Trim(""""c)
        op = op.Substring(op.LastIndexOf("/"c) + 1)
        If Not HospitalStore.Operations.Contains(op) AndAlso opEl IsNot Nothing Then op = opEl.Name.LocalName
        If opEl Is Nothing OrElse Not HospitalStore.Operations.Contains(op) Then
            Log("POST " & EndpointPath & " " & op & " -> fault: unknown operation")
            Reply(ctx, 500, "text/xml; charset=utf-8", Fault("soap:Client", "unknown operation '" & op & "'"))
            Return
        End If

        ' Wrapped form: <Op><OpData><RequestHeader/>...</OpData></Op>; also accept the fields directly under <Op>.
        Dim data = opEl.Elements().FirstOrDefault()
        If data Is Nothing OrElse data.Name.LocalName = "RequestHeader" OrElse Not data.HasElements Then data = opEl

        Dim r = store.Execute(op, data)
        Dim hdr = data.Elements().FirstOrDefault(Function(x) x.Name.LocalName = "RequestHeader")
        Dim user = HospitalStore.Kid(hdr, "userid")
        Log("POST " & op & " userid=" & user & " hospitalid=" & HospitalStore.Kid(data, "hospitalid") &
            If(op.StartsWith("Member") AndAlso op <> "MemberInquery", " Getr=" & HospitalStore.Kid(data, "Getr"), "") &
            " -> " & r.Status & " " & r.Code & " " & r.Text)
        Reply(ctx, 200, "text/xml; charset=utf-8", Envelope(op, user, r))
    End Sub

    Function MemberListElement(ns As XNamespace, members As List(Of Member)) As XElement
        Return New XElement(ns + "MemberList",
            members.Select(Function(m) New XElement(ns + "MemList",
                New XElement(ns + "Userdn", If(m.Userdn, "")),
                New XElement(ns + "Getr", If(m.Getr, "")),
                New XElement(ns + "ValidFrom", If(m.ValidFrom, "")),
                New XElement(ns + "ValidTo", If(m.ValidTo, "")),
                New XElement(ns + "RegDate", If(m.RegDate, "")))))
    End Function

    ''' <summary>
    ''' SOAP 1.1 reply: Body/&lt;Op&gt;Response/&lt;Op&gt;Result holding userid, status, reason
    ''' (the status XML as escaped text) and, for MemberInquery, the typed MemberList.
    ''' </summary>
    Function Envelope(op As String, user As String, r As OpResult) As String
        Dim ns As XNamespace = ServiceNs
        Dim soap As XNamespace = SoapNs
        Dim statusXml As New XElement("result", New XElement("status", r.Code), New XElement("reason", r.Text))
        If r.Members IsNot Nothing Then statusXml.Add(MemberListElement(XNamespace.None, r.Members))

        Dim result As New XElement(ns + (op & "Result"),
            New XElement(ns + "userid", user),
            New XElement(ns + "status", r.Status),
            New XElement(ns + "reason", statusXml.ToString(SaveOptions.DisableFormatting)))
        If r.Members IsNot Nothing Then result.Add(MemberListElement(ns, r.Members))

        Dim env As New XElement(soap + "Envelope",
            New XAttribute(XNamespace.Xmlns + "soap", SoapNs),
            New XElement(soap + "Body", New XElement(ns + (op & "Response"), New XAttribute("xmlns", ServiceNs), result)))
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & env.ToString(SaveOptions.DisableFormatting)
    End Function

    Function Fault(code As String, text As String) As String
        Dim soap As XNamespace = SoapNs
        Dim env As New XElement(soap + "Envelope",
            New XAttribute(XNamespace.Xmlns + "soap", SoapNs),
            New XElement(soap + "Body", New XElement(soap + "Fault",
                New XElement("faultcode", code), New XElement("faultstring", text))))
        Return "<?xml version=""1.0"" encoding=""utf-8""?>" & env.ToString(SaveOptions.DisableFormatting)
    End Function

    Sub Reply(ctx As HttpListenerContext, status As Integer, contentType As String, text As String)
        Dim bytes = New UTF8Encoding(False).GetBytes(text)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.OutputStream.Close()
    End Sub
End Module
