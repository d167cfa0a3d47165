Imports System.Net

''' <summary>
''' Path "3": the hospital-registration dialog against the service stand-in and the
''' member certificates registered, renewed and deleted through it. Each test takes
''' a hospital number of its own, since the service keeps what it is sent.
''' </summary>
<TestFixture>
Public Class HospitalTests
    ''' <summary>
    ''' Seeded from the tick count so that runs at different times use different hospital numbers;
    ''' each test then adds 1, and Format pads it to seven digits, so serial 42 gives "30000042".
    ''' </summary>
    Private Shared serial As Integer = Environment.TickCount Mod 1000000
    Private hospitalId As String

    ''' <summary>
    ''' Loads the sample rows with setup 00/180 set to "003", then writes this test's number into
    ''' setup 01/001, the row the dialog lists as the hospital.
    ''' </summary>
    <SetUp>
    Public Sub NewHospital()
        serial += 1
        hospitalId = "3" & Format(serial, "0000000")
        TestSupport.LoadSampleRows("003")
        TestSupport.Execute("UPDATE setup SET su_value = @p0 WHERE su_kwamok = '01' AND su_no = '001'", hospitalId)
    End Sub

    ''' <summary>
    ''' The four fields filled by hand here; the other fields come from the sample rows once the
    ''' combo is clicked.
    ''' </summary>
    Private Shared Sub FillMissingFields(h As frmEMRCertHospital)
        h.txtPassword.Text = "pw1234"
        h.txtDamdang.Text = "김담당"
        h.txtHpTel.Text = "010-1234-5678"
        h.txtEmail.Text = "emr@hospital.kr"
    End Sub

    ''' <summary>
    ''' Presses Save with the given answers queued and returns every message it shows; when no
    ''' answers are given, any message box is closed with OK, and an empty result means none
    ''' appeared.
    ''' </summary>
    Private Shared Function Save(h As frmEMRCertHospital, ParamArray answers() As Object) As List(Of String)
        Return New UserAnswers(answers).Run(Sub() h.cmdSave.PerformClick()).Messages
    End Function

    Private Sub OperatorCommand(command As String)
        Using web As New WebClient
            web.DownloadString("http://127.0.0.1:17102/operator/" & command & "/" & hospitalId)
        End Using
    End Sub

    <Test>
    Public Sub HospitalIsShownValidatedRegisteredUpdatedAndDeleted()
        Dim h As New frmEMRCertHospital
        Assert.That(h.firstSetting(myCon), [Is].True)
        h.Show()
        ' The combo entry reads number, code "01" and hospital name, taken from the sample rows.
        Assert.That(h.cmbYoyangkiho.Text, [Is].EqualTo(hospitalId & " 01 달사병원"))
        UserClick(h.cmbYoyangkiho)
        Assert.That({h.txtID.Text, h.txtDaepyo.Text, h.mtxtJumin.Text, h.txtPost.Text, h.txtTel.Text}, [Is].EqualTo({hospitalId, "홍길동", "800101-1234567", "123-456", "02-123-4567"}))

        ' With the sample fields filled but no password set, the first check that fails is the
        ' password.
        Assert.That(Save(h, DialogResult.OK), [Is].EqualTo({"병원 패스워드를 입력하세요..!!"}))
        FillMissingFields(h)
        h.txtDaepyo.Text = ""
        Assert.That(Save(h, DialogResult.OK), [Is].EqualTo({"대표자를 입력하세요..!!"}))
        h.txtDaepyo.Text = "홍길동"
        ' A resident number of six digits is refused; the thirteen digits written next, with no
        ' dash, pass.
        h.mtxtJumin.Text = "800101"
        Assert.That(Save(h, DialogResult.OK), [Is].EqualTo({"주민번호를 확인하세요.!!"}))
        h.mtxtJumin.Text = "8001011234567"
        h.txtEmail.Text = ""
        Assert.That(Save(h, DialogResult.OK), [Is].EqualTo({"담당자 이메일을 입력하세요.!!"}))
        h.txtEmail.Text = "emr@hospital.kr"

        ' A clean first save stores the resident number in 01/069, "Y" in 01/080 and the password
        ' in 00/190; GROUP_CONCAT ordered by su_no gives "8001011234567,Y".
        Assert.That(Save(h), [Is].Empty)
        Assert.That(TestSupport.Value("SELECT GROUP_CONCAT(su_value ORDER BY su_no) FROM setup WHERE su_kwamok = '01' AND su_no IN ('069','080')"), [Is].EqualTo("8001011234567,Y"))
        Assert.That(ServerSetupRead("00", "190"), [Is].EqualTo("pw1234"))

        h.txtTel.Text = "02-555-0000"
        ' Saving again while approval is pending reports it; answering Yes stores the changed
        ' phone number in 01/008.
        Assert.That(Save(h, DialogResult.Yes)(0), Does.StartWith(" 가입 승인대기중인 요양기관입니다.!!"))
        Assert.That(ServerSetupRead("01", "008"), [Is].EqualTo("02-555-0000"))

        ' Delete asks for confirmation; after Yes, the next save reports nothing, just as a first
        ' registration does.
        Dim answers = New UserAnswers(DialogResult.Yes).Run(Sub() h.cmdDel.PerformClick())
        Assert.That(answers.Messages, [Is].EqualTo({"등록된 병원정보를 삭제하시겠습니까?"}))
        Assert.That(Save(h), [Is].Empty, "the deleted hospital registers anew")

        OperatorCommand("approve")
        ' After approval the save reports an existing member, answered No, and delete is refused
        ' with a single message.
        Assert.That(Save(h, DialogResult.No)(0), Does.StartWith(" 이미 가입된 요양기관입니다.!!"))
        answers = New UserAnswers(DialogResult.OK).Run(Sub() h.cmdDel.PerformClick())
        Assert.That(answers.Messages.Single(), Does.Contain("승인완료된 요양기관은 삭제할 수 없습니다"))

        h.cmdCancel.PerformClick()
        ' Cancel leaves one combo entry and empties ID and phone, so the concatenation is "1" & ""
        ' & "" = "1".
        Assert.That(h.cmbYoyangkiho.Items.Count & h.txtID.Text & h.txtTel.Text, [Is].EqualTo("1"))
        h.cmdEnd.PerformClick()
        Assert.That(h.IsDisposed, [Is].True)
    End Sub

    <Test>
    Public Sub MemberCertificatesGoThroughTheService()
        ' Answer for the registration dialog the management form opens: select the hospital, fill
        ' the missing fields, save and close.
        Dim register As Action(Of Form) = Sub(f)
                                              Dim h = DirectCast(f, frmEMRCertHospital)
                                              UserClick(h.cmbYoyangkiho)
                                              FillMissingFields(h)
                                              h.cmdSave.PerformClick()
                                              h.cmdEnd.PerformClick()
                                          End Sub
        Dim form As New frmEMRCertManagement
        ' For a hospital the service does not hold, firstSetting reports it; Yes opens the
        ' registration dialog, which the register action handles.
        Dim answers = New UserAnswers(DialogResult.Yes, register).Run(Sub() form.firstSetting("127.0.0.1", 17101))
        Assert.That(answers.Messages(0), Does.StartWith("해당 요양기관은 등록되지 않았습니다.!!"))
        form.Show()
        Assert.That(form.cmdAdd.Visible And form.txtCertNumber.Visible And Not form.txtCertID.Enabled)
        ' With a hospital dialog already open, cmdAdd must not open a second one.
        Dim openDialog As New frmEMRCertHospital
        openDialog.Show()
        Call New UserAnswers().Run(Sub() form.cmdAdd.PerformClick())
        Assert.That(Application.OpenForms.OfType(Of frmEMRCertHospital).Count, [Is].EqualTo(1), "no second hospital dialog")
        openDialog.Close()

        form.sprUserList.ClickCell(RowOf(form.sprUserList.Sheets(0), "doc01"), 0, MouseButtons.Left)
        ' Registration needs doc01's certificate and password; the member row then gets a number,
        ' status 1, the DN and today's date as yyyyMMdd.
        Call New UserAnswers(CertificateTests.PickCertificate("1234")).Run(Sub() form.cmdInsert.PerformClick())
        Dim number As String = TestSupport.Value("SELECT user_certnumber FROM member WHERE user_id = 'doc01'")
        Assert.That(number, [Is].Not.Empty)
        Assert.That(TestSupport.Value("SELECT CONCAT(user_certstatus, '/', user_certdn, '/', user_certdate) FROM member WHERE user_id = 'doc01'"),
                    [Is].EqualTo("1/" & CertificateTests.Dn & "/" & Format(Today, "yyyyMMdd")), "the service's registration date is synced")

        ' The certificate list on tab 1 shows doc01 with the same number in column 11; the expired
        ' filter lists nothing for a new certificate.
        form.tabCert.SelectTabByUser(1)
        Dim list = form.sprCertList.ActiveSheet
        Assert.That(ColumnTexts(list, 0), [Is].EqualTo({"doc01"}))
        Assert.That(list.Cells(0, 11).Text, [Is].EqualTo(number))
        form.optEnd_1.Checked = True
        form.cmdSearch.PerformClick()
        Assert.That(list.RowCount, [Is].EqualTo(0), "not expired")

        form.tabCert.SelectTabByUser(0)
        form.sprUserList.ClickCell(RowOf(form.sprUserList.Sheets(0), "doc01"), 0, MouseButtons.Left)
        ' Renewing with the certificate keeps status 1.
        Call New UserAnswers(CertificateTests.PickCertificate("1234")).Run(Sub() form.cmdUpdate.PerformClick())
        Assert.That(TestSupport.Value("SELECT user_certstatus FROM member WHERE user_id = 'doc01'"), [Is].EqualTo("1"))

        form.sprUserList.ClickCell(RowOf(form.sprUserList.Sheets(0), "doc01"), 0, MouseButtons.Left)
        form.cmdDelet.PerformClick()
        ' CONCAT yields "2" only when number and DN are empty strings; a NULL in either would make
        ' the whole value NULL, which Value turns into "".
        Assert.That(TestSupport.Value("SELECT CONCAT(user_certstatus, user_certnumber, user_certdn) FROM member WHERE user_id = 'doc01'"), [Is].EqualTo("2"))
        ' Deleting the removed number again at the service returns False with a message; the
        ' hospital record is read from the form's private field hosR.
        answers = New UserAnswers(DialogResult.OK).Run(Sub() Assert.That(modEMRBiz.memberDelete(HospitalOf(form), number), [Is].False))
        Assert.That(answers.Messages.Single(), [Is].Not.Empty, "the service refuses a member it does not hold")
        form.Dispose()
    End Sub

    Private Shared Function HospitalOf(form As frmEMRCertManagement) As modEMRBiz.hospitalRecord
        Return GetType(frmEMRCertManagement).GetField("hosR", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
    End Function
End Class
