' Dialog that takes a certificate password, has skcCert match a certificate context with it, and
' records the result in public fields that stay readable after the form closes: certPass holds the
' password only after a successful match, and nLogin becomes True only then.
Imports pelnodexModCommon

Public Class frmEMRCert
    Public certID As String
    Public certPass As String
    Public certDN As String
    Public nLogin As Boolean
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        modCommon.Msg("인증서 로그인을 취소하였습니다.!!", MessageBoxButtons.OK, 1, "")
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        certPass = Trim(txtPassword.Text)
        If Trim(certPass) = "" Then
            modCommon.Msg("인증서 암호를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub
        End If

        With skcCert
            .UnsetMatchedContext()
            If .SetMatchedContextExt("", "", certPass, 1 Or 256) = "" Then
                '인증서 정보가 없으면 전자서명 실패
                modCommon.Msg("인증서 로그인에 실패하였습니다.!!" & vbCrLf & vbCrLf & " [" & .GetLastErrorCode & "] - " & .GetLastErrorMsg, MessageBoxButtons.OK, 1, "")
                ' Clears the stored password after a failed match, so a rejected password stays
                ' behind in certPass only until this line.
                certPass = ""
                Exit Sub
            End If
        End With

        ' Only a successful match reaches this line, and cancelling closes the form without
        ' setting the flag.
        nLogin = True

        Me.Close()
    End Sub

    Private Sub txtPassword_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPassword.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter only moves focus to the OK button and does not run its Click handler, so
                ' the user must still press the button.
                cmdOk.Focus()
        End Select
    End Sub
End Class
