' Stands in for the ActiveX certificate component AXCROSSCERTLib.AxCrossCert (created with New in
' modEMRBiz.vb memberAdd, certLoginBiz, initializeBiz; called late-bound on Object in
' CertificationBiz and verificationBiz). It contacts no server: the server/policy settings are only
' kept. Certificates come from the CertFolder *.p12 files (see CertStore.vb); GetUserDn's dialog is
' frmCertSelect (control names in frmCertSelect.vb).
'
' GetCertInfo(dn) returns, '|'-separated (zero-based fields):
'   0 serial number (hex, as GetRFromKey)   1 issuer DN
'   2 valid from  yyyy-MM-dd HH:mm:ss (local time)   3 valid to  yyyy-MM-dd HH:mm:ss (local time)
'   4 subject DN
' Signed blocks: see CertStore.vb. GetErrorContent: text of the last failure, "" after a success.
Imports CertComponents

Namespace AXCROSSCERTLib

    Public Class AxCrossCert
        Private commonInfo As Object()
        Private pkcsInfo As Object()
        Private chosen As X509Certificate2
        Private validationFlag As Integer
        Private lastError As String = ""

        ''' <summary>Keeps the server addresses, CA DN, option and accepted policies; returns 0.</summary>
        Public Function SetCommonInfoFromVal(server1 As String, port1 As Integer, server2 As String, port2 As Integer,
                                             server3 As String, port3 As Integer, caDn As String, option1 As String, policies As String) As Integer
            commonInfo = New Object() {server1, port1, server2, port2, server3, port3, caDn, option1, policies}
            lastError = ""
            Return 0
        End Function

        ''' <summary>Keeps the PKCS settings; returns 0.</summary>
        Public Function SetPKCSInform(p1 As Integer, p2 As Integer, p3 As Integer, p4 As Integer, p5 As Integer,
                                      p6 As Integer, p7 As Integer, p8 As Integer, cipher As String) As Integer
            pkcsInfo = New Object() {p1, p2, p3, p4, p5, p6, p7, p8, cipher}
            lastError = ""
            Return 0
        End Function

        ''' <summary>Shows frmCertSelect listing the folder's certificates with a password box; returns
        ''' the chosen certificate's DN and keeps its key for signData. "" on cancel or a wrong password.</summary>
        Public Function GetUserDn() As String
            Try
                Dim entries As List(Of CertEntry) = CertStore.List()
                Dim entry As CertEntry, password As String
                Using dlg As New frmCertSelect(entries.Select(Function(x) x.Label), True)
                    If dlg.ShowDialog() <> DialogResult.OK OrElse dlg.SelectedIndex < 0 Then
                        Throw New CertError(CertStore.ErrCancelled, "인증서 선택이 취소되었습니다.")
                    End If
                    entry = entries(dlg.SelectedIndex)
                    password = dlg.Password
                End Using
                Dim cert As X509Certificate2 = CertStore.TryOpen(entry, password)
                If cert Is Nothing Then Throw New CertError(CertStore.ErrWrongPassword, "인증서 암호가 올바르지 않습니다.")
                chosen = cert
                lastError = ""
                Return cert.Subject
            Catch ex As CertError
                chosen = Nothing
                lastError = ex.Message
                Return ""
            End Try
        End Function

        ''' <summary>The certificate's identification number: its serial number in hex. The second
        ''' argument is accepted and not used. "" when no certificate has that DN.</summary>
        Public Function GetRFromKey(dn As String, reserved As String) As String
            Dim cert As X509Certificate2 = FindCert(dn)
            Return If(cert Is Nothing, "", cert.SerialNumber)
        End Function

        ''' <summary>serial|issuer|valid from|valid to|subject (see the top of this file); "" when unknown.</summary>
        Public Function GetCertInfo(dn As String) As String
            Dim cert As X509Certificate2 = FindCert(dn)
            If cert Is Nothing Then Return ""
            Const f As String = "yyyy-MM-dd HH:mm:ss"
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Return String.Join("|", cert.SerialNumber, cert.Issuer, cert.NotBefore.ToString(f, inv), cert.NotAfter.ToString(f, inv), cert.Subject)
        End Function

        ''' <summary>Signs with the certificate chosen in GetUserDn; Base64 signed block, "" on failure.
        ''' hashAlg: SHA1, SHA256, SHA384 or SHA512. The third argument is accepted and not used.</summary>
        Public Function signData(data As String, hashAlg As String, reserved As String) As String
            Try
                If chosen Is Nothing Then Throw New CertError(CertStore.ErrNoContext, "서명할 인증서가 선택되지 않았습니다 (GetUserDn).")
                Dim hash As String = CertStore.HashName(hashAlg)
                If hash Is Nothing Then Throw New CertError(CertStore.ErrBadAlgorithm, "지원하지 않는 해시 알고리즘입니다: " & hashAlg)
                Dim result As String = CertStore.Sign(chosen, data, hash)
                lastError = ""
                Return result
            Catch ex As CertError
                lastError = ex.Message
                Return ""
            End Try
        End Function

        ''' <summary>Flag 1: VerifySignData also rejects a certificate outside its validity period.</summary>
        Public Sub SetValidationFlag(flag As Integer)
            validationFlag = flag
        End Sub

        ''' <summary>Verifies a signed block with the certificate it carries; returns the signed text,
        ''' "" when it does not verify, was made with another hash than hashAlg (when given), or
        ''' (validation flag 1) the certificate is expired.</summary>
        Public Function VerifySignData(signed As String, hashAlg As String) As String
            Try
                Dim signer As X509Certificate2 = Nothing, hash As String = Nothing
                Dim text As String = CertStore.Verify(signed, signer, hash)
                If Trim(If(hashAlg, "")) <> "" AndAlso CertStore.HashName(hashAlg) <> hash Then
                    Throw New CertError(CertStore.ErrBadAlgorithm, "서명 해시 알고리즘이 다릅니다: " & hash)
                End If
                If (validationFlag And 1) <> 0 Then CertStore.CheckValidNow(signer)
                lastError = ""
                Return text
            Catch ex As CertError
                lastError = ex.Message
                Return ""
            End Try
        End Function

        ''' <summary>Text of the last failure; "" after a success.</summary>
        Public ReadOnly Property GetErrorContent As String
            Get
                Return lastError
            End Get
        End Property

        ''' <summary>The chosen certificate when its DN matches, else the folder's certificate with that DN.</summary>
        Private Function FindCert(dn As String) As X509Certificate2
            Try
                If chosen IsNot Nothing AndAlso CertStore.SameDn(chosen.Subject, dn) Then Return chosen
                Dim entry As CertEntry = CertStore.List().FirstOrDefault(Function(x) x.Dn <> "" AndAlso CertStore.SameDn(x.Dn, dn))
                If entry Is Nothing Then Throw New CertError(CertStore.ErrDnNotFound, "인증서를 찾을 수 없습니다: " & dn)
                Return entry.Cert
            Catch ex As CertError
                lastError = ex.Message
                Return Nothing
            End Try
        End Function
    End Class
End Namespace
