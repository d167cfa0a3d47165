''' <summary>
''' The certificate dialogs and calls the rest of the EMR makes, with the sample
''' certificate doc01 (password 1234) alone in the test certificate folder.
''' </summary>
<TestFixture>
Public Class CertificateTests
    ''' <summary>
    ''' Subject of doc01's sample certificate, which the login, signing and cross-login calls below
    ''' get as the expected DN; HospitalTests also compares the stored member DN with it.
    ''' </summary>
    Friend Const Dn As String = "CN=doc01, OU=EMR, O=dalsaNix Test, C=KR"

    ''' <summary>
    ''' Builds a dialog answer that writes the password into txtPassword and then presses each named
    ''' button in turn, so Type("", "cmdOk", "cmdCancel") first submits an empty password and then
    ''' cancels.
    ''' </summary>
    Friend Shared Function Type(password As String, ParamArray buttons() As String) As Action(Of Form)
        Return Sub(f)
                   UserAnswers.Find(Of TextBox)(f, "txtPassword").Text = password
                   ' The clicks run one after another inside the dialog, so a message box raised
                   ' by one click has to be closed first by the next DialogResult queued in
                   ' UserAnswers before the following button is pressed.
                   For Each button In buttons
                       UserAnswers.Find(Of Button)(f, button).PerformClick()
                   Next
               End Sub
    End Function

    ''' <summary>
    ''' Selects entry 0 of lstCert before typing; with doc01 the sole certificate in the test
    ''' folder, that entry is doc01's.
    ''' </summary>
    Friend Shared Function PickCertificate(password As String) As Action(Of Form)
        Return Sub(f)
                   UserAnswers.Find(Of ListBox)(f, "lstCert").SelectedIndex = 0
                   Type(password, "cmdOk")(f)
               End Sub
    End Function

    <Test>
    Public Sub SignKoreaLoginTakesOnlyTheRightPassword()
        Dim pass As String = "", certDn As String = "", result As Boolean
        ' The right password returns True and is handed back through pass.
        Call New UserAnswers(Type("1234", "cmdOk")).Run(Sub() result = SignKoreaLogin("doc01", pass, certDn))
        Assert.That(result, [Is].True)
        Assert.That(pass, [Is].EqualTo("1234"))

        ' An empty password shows the prompt message; the Cancel click then shows the cancel
        ' message, and each is closed with OK, giving two messages in that order.
        Dim answers = New UserAnswers(Type("", "cmdOk", "cmdCancel"), DialogResult.OK, DialogResult.OK).Run(Sub() result = SignKoreaLogin("doc01", pass, certDn))
        Assert.That(result, [Is].False)
        Assert.That(answers.Messages, [Is].EqualTo({"인증서 암호를 입력하세요.!!", "인증서 로그인을 취소하였습니다.!!"}))

        answers = New UserAnswers(Type("9999", "cmdOk", "cmdCancel"), DialogResult.OK, DialogResult.OK).Run(Sub() result = SignKoreaLogin("doc01", pass, certDn))
        Assert.That(result, [Is].False)
        Assert.That(answers.Messages(0), Does.StartWith("인증서 로그인에 실패하였습니다."))
        ' pass still held "1234" from the first call, so an empty value here means the failed
        ' login clears it rather than leaving it alone.
        Assert.That(pass, [Is].Empty)
    End Sub

    <Test>
    Public Sub SignKoreaSignatureVerifiesAndATamperedOneFails()
        Dim signed As String = "", text As String = ""
        Assert.That(SignKoreaCertification("doc01", "1234", Dn, "진료기록 본문", signed), [Is].True)
        Assert.That(SignKoreaVerification(signed, text), [Is].True)
        Assert.That(text, [Is].EqualTo("진료기록 본문"))

        ' Flips the lowest bit of the last byte of the decoded signed data; verifying the
        ' re-encoded result has to fail.
        Dim bytes() As Byte = Convert.FromBase64String(signed)
        bytes(bytes.Length - 1) = bytes(bytes.Length - 1) Xor CByte(1)
        Assert.That(SignKoreaVerification(Convert.ToBase64String(bytes), text), [Is].False)
        ' Signing with a wrong password returns False.
        Assert.That(SignKoreaCertification("doc01", "9999", Dn, "본문", signed), [Is].False)
    End Sub

    <Test>
    Public Sub CertLoginHandsBackThePassword()
        Dim pass As String = ""
        ' "abcd" is not doc01's password, yet it comes back as typed.
        Call New UserAnswers(Type("abcd", "cmdOk")).Run(Sub() certLogin(pass))
        Assert.That(pass, [Is].EqualTo("abcd"))
    End Sub

    <Test>
    Public Sub CrossCertLoginSignsAndVerifiesWithTheChosenCertificate()
        Dim certLib As Object = Nothing, result As Boolean
        ' The two skipped optional arguments keep their defaults; the library object from the
        ' login comes back through the last ByRef argument and is reused below for signing and
        ' verifying.
        Call New UserAnswers(PickCertificate("1234")).Run(Sub() result = certLoginBiz("doc01", "", Dn, , , certLib))
        Assert.That(result, [Is].True)
        Assert.That(certLib, [Is].Not.Null)

        Dim signed As String = "", text As String = ""
        Assert.That(CertificationBiz("doc01", "", Dn, "", certLib, "간호기록", signed), [Is].True)
        Assert.That(verificationBiz(signed, text, certLib), [Is].True)
        Assert.That(text, [Is].EqualTo("간호기록"))

        Dim other As Object = Nothing
        ' doc01's certificate, picked for user doc02 with doc02's DN, is refused with one message,
        ' and the output object stays Nothing.
        Dim answers = New UserAnswers(PickCertificate("1234"), DialogResult.OK).Run(Sub() result = certLoginBiz("doc02", "", "CN=doc02, OU=EMR, O=dalsaNix Test, C=KR", , , other))
        Assert.That(result, [Is].False)
        Assert.That(other, [Is].Null)
        Assert.That(answers.Messages, [Is].EqualTo({"로그인한 사용자의 인증서가 아닙니다.!!"}))
    End Sub
End Class
