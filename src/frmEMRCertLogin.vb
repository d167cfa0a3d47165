' Prompts for a certificate password; OK stores the trimmed entry in certPass and closes, but a
' blank entry shows a warning and keeps the form open.
Imports pelnodexModCommon.modCommon

Public Class frmEMRCertLogin

    Public certPass As String

    Private Sub frmEMRCertLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Cancel closes without assigning certPass.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        certPass = Trim(txtPassword.Text)
        If Trim(certPass) = "" Then
            Msg("인증서 암호를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub
        End If
        Me.Close()
    End Sub
End Class
