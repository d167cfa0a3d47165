' Stands in for the ActiveX certificate control AxSKCOMMAXLib.AxSKCommAX (the skcCert control on
' frmEMRCert, used by frmEMRCert.vb and modEMRCert.vb SignKoreaCertification/SignKoreaVerification).
' Certificates come from the CertFolder *.p12 files (see CertStore.vb); signatures are real RSA
' (SHA-256) signatures in the signed-block format described in CertStore.vb. The flags arguments
' are accepted and not interpreted. Error codes (GetLastErrorCode) are CertStore.Err* (2001..2011),
' 0 after a call that succeeded.
Imports System.ComponentModel
Imports CertComponents

Namespace AxSKCOMMAXLib

    Public Class AxSKCommAX
        Inherits Control
        Implements ISupportInitialize

        Private matched As X509Certificate2
        Private lastCode As Integer
        Private lastMsg As String = ""

        ''' <summary>Designer state of the original ActiveX host; kept, not used (Nothing is fine).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Forgets the certificate chosen by SetMatchedContextExt.</summary>
        Public Sub UnsetMatchedContext()
            matched = Nothing
        End Sub

        ''' <summary>Chooses the certificate to sign with and returns its subject DN ("" on failure).
        ''' With a DN: the folder's certificate with that subject. Without: the folder's certificate
        ''' that opens with the password, or a picker (frmCertSelect) when several do.</summary>
        Public Function SetMatchedContextExt(dn As String, reserved As String, password As String, flags As Integer) As String
            matched = Nothing
            Try
                Dim entries As List(Of CertEntry) = CertStore.List()
                If Trim(If(dn, "")) <> "" Then
                    ' An entry whose DN is unknown before opening is tried as well.
                    Dim candidates = entries.Where(Function(x) x.Dn = "" OrElse CertStore.SameDn(x.Dn, dn)).ToList()
                    Dim wrongPassword As Boolean = False, unopened As Boolean = False
                    For Each entry As CertEntry In candidates
                        Dim cert As X509Certificate2 = CertStore.TryOpen(entry, password)
                        If cert Is Nothing Then
                            If entry.Dn <> "" Then wrongPassword = True Else unopened = True
                        ElseIf CertStore.SameDn(cert.Subject, dn) Then
                            matched = cert
                            Exit For
                        End If
                    Next
                    If matched Is Nothing AndAlso wrongPassword Then Throw New CertError(CertStore.ErrWrongPassword, "인증서 암호가 올바르지 않습니다.")
                    If matched Is Nothing AndAlso unopened Then Throw New CertError(CertStore.ErrWrongPassword, "인증서를 찾을 수 없거나 암호가 올바르지 않습니다: " & dn)
                    If matched Is Nothing Then Throw New CertError(CertStore.ErrDnNotFound, "인증서를 찾을 수 없습니다: " & dn)
                Else
                    Dim opened As New List(Of X509Certificate2)
                    For Each entry As CertEntry In entries
                        Dim cert As X509Certificate2 = CertStore.TryOpen(entry, password)
                        If cert IsNot Nothing Then opened.Add(cert)
                    Next
                    If opened.Count = 0 Then Throw New CertError(CertStore.ErrWrongPassword, "인증서 암호가 올바르지 않습니다.")
                    If opened.Count = 1 Then
                        matched = opened(0)
                    Else
                        Using dlg As New frmCertSelect(opened.Select(Function(c) c.Subject), False)
                            If dlg.ShowDialog() <> DialogResult.OK OrElse dlg.SelectedIndex < 0 Then
                                Throw New CertError(CertStore.ErrCancelled, "인증서 선택이 취소되었습니다.")
                            End If
                            matched = opened(dlg.SelectedIndex)
                        End Using
                    End If
                End If
                Ok()
                Return matched.Subject
            Catch ex As CertError
                Fail(ex)
                Return ""
            End Try
        End Function

        ''' <summary>Signs the text with the chosen certificate; Base64 signed block, "" on failure.</summary>
        Public Function SignDataB64(reserved As String, data As String, flags As Integer) As String
            Try
                If matched Is Nothing Then Throw New CertError(CertStore.ErrNoContext, "서명할 인증서가 선택되지 않았습니다.")
                Dim result As String = CertStore.Sign(matched, data, "SHA256")
                Ok()
                Return result
            Catch ex As CertError
                Fail(ex)
                Return ""
            End Try
        End Function

        ''' <summary>Verifies a signed block with the certificate it carries (no chosen certificate
        ''' needed); returns the signed text, "" when it does not verify.</summary>
        Public Function VerifyDataB64(signedB64 As String, flags As Integer) As String
            Try
                Dim signer As X509Certificate2 = Nothing, hash As String = Nothing
                Dim text As String = CertStore.Verify(signedB64, signer, hash)
                Ok()
                Return text
            Catch ex As CertError
                Fail(ex)
                Return ""
            End Try
        End Function

        Public Function GetLastErrorCode() As Integer
            Return lastCode
        End Function

        Public Function GetLastErrorMsg() As String
            Return lastMsg
        End Function

        Private Sub Ok()
            lastCode = 0 : lastMsg = ""
        End Sub

        Private Sub Fail(ex As CertError)
            lastCode = ex.Code : lastMsg = ex.Message
        End Sub
    End Class
End Namespace
