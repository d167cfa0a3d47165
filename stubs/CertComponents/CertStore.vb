' Shared helper of the stand-ins for the ActiveX certificate components AxSKCOMMAXLib.AxSKCommAX
' and AXCROSSCERTLib.AxCrossCert: the certificate folder, PKCS#12 loading, DN matching, the
' signed-block format and the error codes both components report.
'
' Certificate folder: appSettings key "CertFolder" of the running program's config; a relative
' path is taken from AppDomain.CurrentDomain.BaseDirectory. Every *.p12 file in it is one
' certificate (RSA key + X.509 certificate, protected by its own password).
' Subject DNs are read without a password when the p12 keeps its certificates unencrypted
' (openssl pkcs12 -certpbe NONE, as stubs/make-certs.sh writes them); for a p12 whose
' certificates are encrypted the DN is known only after its password opened it.
'
' Signed block (what the sign functions return, Base64-encoded):
'   "SGB1"                       4 ASCII bytes (format tag)
'   then four fields, each an unsigned 32-bit big-endian byte count followed by the bytes:
'   1. hash algorithm name, ASCII ("SHA1", "SHA256", ...)
'   2. the signed text, UTF-8
'   3. the signer's certificate, DER
'   4. RSA signature (PKCS#1 v1.5) of field 2 with that hash algorithm
Namespace CertComponents

    ''' <summary>A failure with the code and message the components report.</summary>
    Friend Class CertError
        Inherits Exception
        Public ReadOnly Code As Integer
        Public Sub New(code As Integer, message As String)
            MyBase.New(message)
            Me.Code = code
        End Sub
    End Class

    ''' <summary>One *.p12 of the folder; Cert (public part only) is Nothing and Dn "" when its
    ''' certificates are encrypted.</summary>
    Friend Class CertEntry
        Public Path As String
        Public Cert As X509Certificate2
        Public ReadOnly Property Dn As String
            Get
                Return If(Cert Is Nothing, "", Cert.Subject)
            End Get
        End Property
        ''' <summary>What a list shows: the DN, or the file name in brackets when the DN is unknown.</summary>
        Public ReadOnly Property Label As String
            Get
                Return If(Dn <> "", Dn, "[" & IO.Path.GetFileName(Path) & "]")
            End Get
        End Property
    End Class

    Friend NotInheritable Class CertStore
        Public Const ErrNoFolder As Integer = 2001
        Public Const ErrNoCertificate As Integer = 2002
        Public Const ErrDnNotFound As Integer = 2003
        Public Const ErrWrongPassword As Integer = 2004
        Public Const ErrCancelled As Integer = 2005
        Public Const ErrNoContext As Integer = 2006
        Public Const ErrSignFailed As Integer = 2007
        Public Const ErrBadBlock As Integer = 2008
        Public Const ErrBadSignature As Integer = 2009
        Public Const ErrNotValidNow As Integer = 2010
        Public Const ErrBadAlgorithm As Integer = 2011

        Private Shared ReadOnly Magic As Byte() = Encoding.ASCII.GetBytes("SGB1")
        Private Const OidX509Cert As String = "2A864886F70D01091601" ' 1.2.840.113549.1.9.22.1 (certBag x509Certificate)

        Private Sub New()
        End Sub

        Public Shared Function Folder() As String
            Dim setting As String = Configuration.ConfigurationManager.AppSettings("CertFolder")
            If String.IsNullOrWhiteSpace(setting) Then Throw New CertError(ErrNoFolder, "인증서 폴더(CertFolder)가 설정되지 않았습니다.")
            Dim full As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, setting.Trim()))
            If Not Directory.Exists(full) Then Throw New CertError(ErrNoFolder, "인증서 폴더가 없습니다: " & full)
            Return full
        End Function

        ''' <summary>The folder's certificates, sorted by file name; throws when there is none.</summary>
        Public Shared Function List() As List(Of CertEntry)
            Dim result As New List(Of CertEntry)
            Dim files As String() = Directory.GetFiles(Folder(), "*.p12")
            Array.Sort(files, StringComparer.OrdinalIgnoreCase)
            For Each f As String In files
                result.Add(New CertEntry With {.Path = f, .Cert = LeafOf(PublicCertificates(File.ReadAllBytes(f)))})
            Next
            If result.Count = 0 Then Throw New CertError(ErrNoCertificate, "인증서 폴더에 인증서(*.p12)가 없습니다.")
            Return result
        End Function

        ''' <summary>Opens the p12 with the password: the certificate with its private key, or Nothing
        ''' (wrong password, or a PKCS#12 this runtime cannot read). EphemeralKeySet: the key is not
        ''' written to the user's key store on Windows.</summary>
        Public Shared Function TryOpen(entry As CertEntry, password As String) As X509Certificate2
            Dim all As New X509Certificate2Collection()
            Try
                all.Import(File.ReadAllBytes(entry.Path), If(password, ""), X509KeyStorageFlags.EphemeralKeySet)
            Catch ex As CryptographicException
                Return Nothing
            End Try
            For Each c As X509Certificate2 In all
                If c.HasPrivateKey Then Return c
            Next
            Return Nothing
        End Function

        ''' <summary>Equal subject DNs: case, blanks around the separators and RDN order do not count.</summary>
        Public Shared Function SameDn(a As String, b As String) As Boolean
            Dim pa As String() = DnParts(a), pb As String() = DnParts(b)
            If pa.Length = 0 OrElse pa.Length <> pb.Length Then Return False
            If pa.SequenceEqual(pb) Then Return True
            Return pa.SequenceEqual(pb.Reverse())
        End Function

        Private Shared Function DnParts(dn As String) As String()
            Return (If(dn, "")).Split(New Char() {","c, "/"c}, StringSplitOptions.RemoveEmptyEntries) _
                .Select(Function(p) String.Join("=", p.Split("="c).Select(Function(s) s.Trim()))) _
                .Where(Function(p) p <> "").Select(Function(p) p.ToUpperInvariant()).ToArray()
        End Function

        ''' <summary>"SHA1", "sha-256", ... as a hash name; Nothing when not supported.</summary>
        Public Shared Function HashName(alg As String) As String
            Dim n As String = (If(alg, "")).Replace("-", "").Trim().ToUpperInvariant()
            If n = "" Then n = "SHA256"
            Return If(New String() {"SHA1", "SHA256", "SHA384", "SHA512"}.Contains(n), n, Nothing)
        End Function

        ''' <summary>Signs the text with the certificate's private key and returns the Base64 signed block.</summary>
        Public Shared Function Sign(cert As X509Certificate2, text As String, hash As String) As String
            Dim data As Byte() = Encoding.UTF8.GetBytes(If(text, ""))
            Dim signature As Byte()
            Try
                Using rsa As RSA = cert.GetRSAPrivateKey()
                    If rsa Is Nothing Then Throw New CertError(ErrSignFailed, "RSA 개인키가 없는 인증서입니다.")
                    signature = rsa.SignData(data, New HashAlgorithmName(hash), RSASignaturePadding.Pkcs1)
                End Using
            Catch ex As CryptographicException
                Throw New CertError(ErrSignFailed, "전자서명 생성 실패: " & ex.Message)
            End Try
            Using ms As New MemoryStream()
                ms.Write(Magic, 0, Magic.Length)
                For Each field As Byte() In {Encoding.ASCII.GetBytes(hash), data, cert.RawData, signature}
                    Dim n As Byte() = BitConverter.GetBytes(field.Length)
                    If BitConverter.IsLittleEndian Then Array.Reverse(n)
                    ms.Write(n, 0, 4)
                    ms.Write(field, 0, field.Length)
                Next
                Return Convert.ToBase64String(ms.ToArray())
            End Using
        End Function

        ''' <summary>Checks a Base64 signed block with the certificate it carries; returns the signed
        ''' text, the signer and the hash name, or throws CertError.</summary>
        Public Shared Function Verify(block As String, ByRef signer As X509Certificate2, ByRef hash As String) As String
            Dim raw As Byte()
            Try
                raw = Convert.FromBase64String(If(block, "").Trim())
            Catch ex As FormatException
                Throw New CertError(ErrBadBlock, "서명 데이터가 Base64 형식이 아닙니다.")
            End Try
            If raw.Length < Magic.Length OrElse Not raw.Take(Magic.Length).SequenceEqual(Magic) Then
                Throw New CertError(ErrBadBlock, "서명 데이터 형식이 올바르지 않습니다.")
            End If
            Dim fields As New List(Of Byte())
            Dim pos As Integer = Magic.Length
            While fields.Count < 4
                If pos + 4 > raw.Length Then Throw New CertError(ErrBadBlock, "서명 데이터가 잘렸습니다.")
                Dim n As Long = (CLng(raw(pos)) << 24) Or (CLng(raw(pos + 1)) << 16) Or (CLng(raw(pos + 2)) << 8) Or raw(pos + 3)
                pos += 4
                If n > raw.Length - pos Then Throw New CertError(ErrBadBlock, "서명 데이터가 잘렸습니다.")
                fields.Add(raw.Skip(pos).Take(CInt(n)).ToArray())
                pos += CInt(n)
            End While
            If pos <> raw.Length Then Throw New CertError(ErrBadBlock, "서명 데이터 뒤에 알 수 없는 내용이 있습니다.")
            hash = HashName(Encoding.ASCII.GetString(fields(0)))
            If hash Is Nothing Then Throw New CertError(ErrBadAlgorithm, "지원하지 않는 해시 알고리즘입니다.")
            Try
                signer = New X509Certificate2(fields(2))
            Catch ex As CryptographicException
                Throw New CertError(ErrBadBlock, "서명자 인증서를 읽을 수 없습니다.")
            End Try
            Dim ok As Boolean
            Try
                Using rsa As RSA = signer.GetRSAPublicKey()
                    ok = rsa IsNot Nothing AndAlso rsa.VerifyData(fields(1), fields(3), New HashAlgorithmName(hash), RSASignaturePadding.Pkcs1)
                End Using
            Catch ex As CryptographicException
                ok = False
            End Try
            If Not ok Then Throw New CertError(ErrBadSignature, "전자서명 검증 실패: 데이터 또는 서명이 변경되었습니다.")
            Try
                Return New UTF8Encoding(False, True).GetString(fields(1))
            Catch ex As ArgumentException
                Throw New CertError(ErrBadBlock, "서명된 데이터가 UTF-8 텍스트가 아닙니다.")
            End Try
        End Function

        ''' <summary>Throws when the certificate is expired or not yet valid.</summary>
        Public Shared Sub CheckValidNow(cert As X509Certificate2)
            Dim now As DateTime = DateTime.Now
            If now < cert.NotBefore OrElse now > cert.NotAfter Then
                Throw New CertError(ErrNotValidNow, "인증서 유효기간이 아닙니다 (" &
                    cert.NotBefore.ToString("yyyy-MM-dd") & " ~ " & cert.NotAfter.ToString("yyyy-MM-dd") & ").")
            End If
        End Sub

        ' ---- reading certificates out of a PKCS#12 without its password ----

        ''' <summary>The certificate the others do not issue (the member's, not its CA's).</summary>
        Private Shared Function LeafOf(certs As List(Of X509Certificate2)) As X509Certificate2
            For Each c As X509Certificate2 In certs
                Dim cc As X509Certificate2 = c
                If Not certs.Any(Function(o) o IsNot cc AndAlso o.Issuer = cc.Subject AndAlso o.Subject <> cc.Subject) Then Return c
            Next
            Return Nothing
        End Function

        ''' <summary>Certificates stored unencrypted in a PKCS#12 (cert bags outside any encrypted content).</summary>
        Private Shared Function PublicCertificates(pfx As Byte()) As List(Of X509Certificate2)
            Dim ders As New List(Of Byte())
            FindCertBags(pfx, 0, pfx.Length, ders, 0)
            Dim result As New List(Of X509Certificate2)
            For Each der As Byte() In ders
                Try
                    result.Add(New X509Certificate2(der))
                Catch ex As CryptographicException
                End Try
            Next
            Return result
        End Function

        ''' <summary>Walks DER elements (descending into constructed ones and into OCTET STRINGs
        ''' that hold DER) and collects each "OID x509Certificate, [0] { OCTET STRING cert }".</summary>
        Private Shared Sub FindCertBags(b As Byte(), start As Integer, finish As Integer, found As List(Of Byte()), depth As Integer)
            If depth > 12 Then Return
            Dim pos As Integer = start
            Dim prevOid As String = ""
            Dim tag, cs, cl As Integer
            While pos < finish
                If Not ReadHeader(b, pos, finish, tag, cs, cl) Then Return
                If tag = &HA0 AndAlso prevOid = OidX509Cert Then
                    Dim t2, c2, l2 As Integer
                    If ReadHeader(b, cs, cs + cl, t2, c2, l2) AndAlso t2 = &H4 Then found.Add(b.Skip(c2).Take(l2).ToArray())
                ElseIf (tag And &H20) <> 0 OrElse tag = &H4 Then
                    FindCertBags(b, cs, cs + cl, found, depth + 1)
                End If
                prevOid = If(tag = &H6, BitConverter.ToString(b, cs, cl).Replace("-", ""), "")
                pos = cs + cl
            End While
        End Sub

        ''' <summary>Reads one definite-length DER header at pos; False when it does not fit.</summary>
        Private Shared Function ReadHeader(b As Byte(), pos As Integer, finish As Integer, ByRef tag As Integer, ByRef contentStart As Integer, ByRef contentLength As Integer) As Boolean
            If pos + 2 > finish Then Return False
            tag = b(pos)
            If (tag And &H1F) = &H1F Then Return False
            Dim first As Integer = b(pos + 1)
            pos += 2
            Dim length As Long
            If first < &H80 Then
                length = first
            Else
                Dim n As Integer = first And &H7F
                If n = 0 OrElse n > 4 OrElse pos + n > finish Then Return False
                For i As Integer = 0 To n - 1
                    length = (length << 8) Or b(pos + i)
                Next
                pos += n
            End If
            If length > finish - pos Then Return False
            contentStart = pos
            contentLength = CInt(length)
            Return True
        End Function
    End Class
End Namespace
