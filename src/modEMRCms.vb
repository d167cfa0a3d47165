''' <summary>
''' Client of the certificate management (CMS) server used when Setup31 is "2". Each call opens one
''' TCP connection, sends one UTF-8 line and reads one line back:
'''   REGISTER|certid|certssn -> OK|number|dn   RENEW|certid|certssn -> OK|dn
'''   DELETE|certid           -> OK|message     a refusal            -> ERR|message
''' The DN comes last so that a "|" inside it survives the split.
''' </summary>
Module modEMRCms
    Function registerCertCMS(serverIP As String, serverPort As Long, certid As String, certssn As String, ByRef userSNFP As String, ByRef docServNo As String) As Boolean
        Dim reply() As String = cmsRequest(serverIP, serverPort, "REGISTER|" & certid & "|" & certssn, 3)
        If reply Is Nothing Then Return False

        docServNo = reply(1)
        userSNFP = reply(2)
        Return True
    End Function

    Function updateCertCMS(serverIP As String, serverPort As Long, certid As String, certssn As String, ByRef userSNFP As String) As Boolean
        Dim reply() As String = cmsRequest(serverIP, serverPort, "RENEW|" & certid & "|" & certssn, 2)
        If reply Is Nothing Then Return False

        userSNFP = reply(1)
        Return True
    End Function

    Function deleteCertCMS(serverIP As String, serverPort As Long, certid As String, ByRef Result As String) As Boolean
        Dim reply() As String = cmsRequest(serverIP, serverPort, "DELETE|" & certid, 2)
        If reply Is Nothing Then Return False

        Result = reply(1)
        Return True
    End Function

    ''' <summary>
    ''' Sends request and returns the OK reply split into fieldCount fields (the last one keeps any
    ''' further "|"). Returns Nothing after telling the user when the server cannot be reached,
    ''' does not answer, refuses with ERR or answers in an unknown form.
    ''' </summary>
    Private Function cmsRequest(serverIP As String, serverPort As Long, request As String, fieldCount As Integer) As String()
        Dim line As String
        ' A line break inside an input field would end the request early, so it is blanked out.
        request = Replace(Replace(request, vbCr, " "), vbLf, " ")
        Try
            Using client As New System.Net.Sockets.TcpClient
                ' Waits at most 5 seconds for the connection and 10 seconds for each send and read.
                If Not client.ConnectAsync(serverIP, CInt(serverPort)).Wait(5000) Then
                    Throw New TimeoutException("연결 시간 초과")
                End If
                client.SendTimeout = 10000
                client.ReceiveTimeout = 10000
                Dim utf8 As New System.Text.UTF8Encoding(False)
                Dim stream As System.Net.Sockets.NetworkStream = client.GetStream()
                Dim data() As Byte = utf8.GetBytes(request & vbLf)
                stream.Write(data, 0, data.Length)
                line = New System.IO.StreamReader(stream, utf8).ReadLine()
            End Using
        Catch ex As Exception
            Dim reason As Exception = If(ex.InnerException, ex)
            Call Msg("인증서 서버에 연결할 수 없습니다. [ " & serverIP & ":" & serverPort & " " & reason.Message & " ]", MessageBoxButtons.OK, 1, "")
            Return Nothing
        End Try

        Dim reply() As String = Split(If(line, ""), "|", fieldCount)
        If reply(0) = "OK" And reply.Length = fieldCount Then Return reply

        If reply(0) = "ERR" And reply.Length > 1 Then
            Call Msg(Mid(line, 5), MessageBoxButtons.OK, 1, "")
        Else
            Call Msg("인증서 서버의 응답이 올바르지 않습니다. [ " & line & " ]", MessageBoxButtons.OK, 1, "")
        End If
        Return Nothing
    End Function
End Module
