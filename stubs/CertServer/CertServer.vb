' Stand-in for the certificate management (CMS) server used by the Setup31 = "2" path of
' frmEMRCertManagement (modEMRCms). It keeps smartcms.kms_cert up to date from the certificate
' files users have uploaded to <certfolder>/<certid>.cer.
' Usage: CertServer.exe <port> <certfolder> <MySQL connection string>
' Protocol, one UTF-8 line each way per connection:
'   REGISTER|certid|certssn -> OK|serial|dn   RENEW|certid|certssn -> OK|dn
'   DELETE|certid           -> OK|message     any refusal          -> ERR|message
Module CertServer
    Dim certFolder As String
    Dim connStr As String

    Function Main(args As String()) As Integer
        If args.Length < 3 Then
            Console.Error.WriteLine("usage: CertServer.exe <port> <certfolder> <MySQL connection string>")
            Return 2
        End If
        certFolder = args(1)
        connStr = args(2)
        Console.OutputEncoding = New UTF8Encoding(False)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " listening on 127.0.0.1:" & args(0))
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Serve(client)
                Catch ex As Exception
                    Console.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " connection error: " & ex.Message)
                End Try
            End Using
        Loop
    End Function

    Private Sub Serve(client As TcpClient)
        client.ReceiveTimeout = 10000
        client.SendTimeout = 10000
        Dim stream As NetworkStream = client.GetStream()
        Dim reader As New StreamReader(stream, New UTF8Encoding(False))
        Dim writer As New StreamWriter(stream, New UTF8Encoding(False))
        writer.NewLine = vbLf
        Dim line As String = reader.ReadLine()
        Dim reply As String = Handle(If(line, ""))
        writer.WriteLine(reply)
        writer.Flush()
        Dim f() As String = Split(If(line, ""), "|")
        Console.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & client.Client.RemoteEndPoint.ToString() & " " &
                          f(0) & " " & If(f.Length > 1, f(1), "") & " -> " & reply)
    End Sub

    Private Function Handle(line As String) As String
        Dim f() As String = Split(line, "|")
        Dim cmd As String = UCase(f(0))
        If Not ((cmd = "REGISTER" Or cmd = "RENEW") And f.Length = 3) And Not (cmd = "DELETE" And f.Length = 2) Then
            Return "ERR|잘못된 요청입니다."
        End If
        Dim certid As String = f(1)
        If Not System.Text.RegularExpressions.Regex.IsMatch(certid, "^[A-Za-z0-9_.-]{1,20}$") Then
            Return "ERR|인증서 ID가 올바르지 않습니다. [" & certid & "]"
        End If
        Try
            Using con As New MySqlConnection(connStr)
                con.Open()
                Using command As New MySqlCommand("SELECT COUNT(*) FROM smartcms.kms_cert WHERE user_id = @id", con)
                    command.Parameters.AddWithValue("@id", certid)
                    Dim known As Boolean = CInt(command.ExecuteScalar()) > 0
                    If cmd = "REGISTER" And known Then Return "ERR|이미 등록된 인증서 ID입니다. [" & certid & "]"
                    If cmd <> "REGISTER" And Not known Then Return "ERR|등록되지 않은 인증서 ID입니다. [" & certid & "]"
                End Using
                If cmd = "DELETE" Then
                    Exec(con, "DELETE FROM smartcms.kms_cert WHERE user_id = @id", certid, Nothing)
                    Return "OK|인증서가 삭제되었습니다. [" & certid & "]"
                End If

                Dim cert As X509Certificate2 = LoadCert(certid)
                If cert Is Nothing Then Return "ERR|인증서 파일이 없습니다. [" & certid & ".cer]"
                Dim dn As String = Replace(Replace(cert.Subject, vbCr, " "), vbLf, " ")
                If cmd = "REGISTER" Then
                    Exec(con, "INSERT INTO smartcms.kms_cert (user_id, dn, valid_from, valid_to, serial, reg_date) " &
                              "VALUES (@id, @dn, @from, @to, @serial, NOW())", certid, cert)
                    Return "OK|" & cert.SerialNumber & "|" & dn
                End If
                Exec(con, "UPDATE smartcms.kms_cert SET dn = @dn, valid_from = @from, valid_to = @to, serial = @serial " &
                          "WHERE user_id = @id", certid, cert)
                Return "OK|" & dn
            End Using
        Catch ex As Exception
            Return "ERR|서버 오류: " & Replace(Replace(ex.Message, vbCr, " "), vbLf, " ")
        End Try
    End Function

    ' The certificate's fields are bound only when cert is given.
    Private Sub Exec(con As MySqlConnection, sql As String, certid As String, cert As X509Certificate2)
        Using command As New MySqlCommand(sql, con)
            command.Parameters.AddWithValue("@id", certid)
            If cert IsNot Nothing Then
                command.Parameters.AddWithValue("@dn", Replace(Replace(cert.Subject, vbCr, " "), vbLf, " "))
                command.Parameters.AddWithValue("@from", cert.NotBefore)
                command.Parameters.AddWithValue("@to", cert.NotAfter)
                command.Parameters.AddWithValue("@serial", cert.SerialNumber)
            End If
            command.ExecuteNonQuery()
        End Using
    End Sub

    ' PEM is decoded here so the result does not depend on the runtime's own PEM support.
    Private Function LoadCert(certid As String) As X509Certificate2
        Dim path As String = IO.Path.Combine(certFolder, certid & ".cer")
        If Not File.Exists(path) Then Return Nothing
        Dim data() As Byte = File.ReadAllBytes(path)
        Dim text As String = Encoding.ASCII.GetString(data)
        Dim head As Integer = text.IndexOf("-----BEGIN CERTIFICATE-----")
        If head >= 0 Then
            Dim body As String = text.Substring(head + 27)
            body = body.Substring(0, body.IndexOf("-----END CERTIFICATE-----"))
            data = Convert.FromBase64String(body)
        End If
        Return New X509Certificate2(data)
    End Function
End Module
