''' <summary>
''' The management window on path "2" (certificate-management server): user list, row click,
''' sort and search, certificate list, register / renew / delete.
''' </summary>
<TestFixture>
Public Class ManagementTests
    ''' <summary>
    ''' Kept in a field so that TearDown disposes the form even when a test fails partway.
    ''' </summary>
    Private form As frmEMRCertManagement

    Private Function Open(Optional port As Long = 17101) As frmEMRCertManagement
        form = New frmEMRCertManagement
        form.firstSetting("127.0.0.1", port)
        form.Show()
        Return form
    End Function

    <SetUp>
    Public Sub LoadRows()
        ' Sets setup 00/180 to "002" for every test in this fixture.
        TestSupport.LoadSampleRows("002")
    End Sub

    <TearDown>
    Public Sub CloseForm()
        form?.Dispose()
    End Sub

    <Test>
    Public Sub UserListShowsActiveMembersAndStoppedOnes()
        Open()
        ' Sheet 0 holds the active members; column 5 shows a department code and its name.
        Assert.That(ColumnTexts(form.sprUserList.Sheets(0), 0), [Is].EqualTo({"doc01", "doc02", "lab01", "nurse01"}))
        Assert.That(form.sprUserList.Sheets(0).Cells(0, 5).Text, [Is].EqualTo("06 진료부"))
        form.sprUserList.ActiveSheetIndex = 1
        form.tabCert.SelectTabByUser(0)
        ' Sheet 1 holds the stopped members.
        Assert.That(ColumnTexts(form.sprUserList.Sheets(1), 0), [Is].EqualTo({"old01", "old02"}))
    End Sub

    <Test>
    Public Sub RowClickFillsFieldsAndEnablesButtonsByStatus()
        ' doc02 gets a certificate with status 1 and nurse01 gets status 2, so the two clicks
        ' below cover both button states.
        TestSupport.Execute("UPDATE member SET user_certid = 'cert02', user_certdn = 'CN=doc02', user_certnumber = 'N2', user_certstatus = '1' WHERE user_id = 'doc02'")
        TestSupport.Execute("UPDATE member SET user_certstatus = '2' WHERE user_id = 'nurse01'")
        Dim sheet = Open().sprUserList.Sheets(0)

        form.sprUserList.ClickCell(RowOf(sheet, "doc02"), 1, MouseButtons.Left)
        Assert.That({form.txtUser.Text, form.txtName.Text, form.txtCertID.Text, form.txtCertDN.Text, form.txtCertNumber.Text}, [Is].EqualTo({"doc02", "이의사", "cert02", "CN=doc02", "N2"}))
        ' Status 1 disables Insert and enables Update and Delete.
        Assert.That({form.cmdInsert.Enabled, form.cmdUpdate.Enabled, form.cmdDelet.Enabled}, [Is].EqualTo({False, True, True}))

        form.sprUserList.ClickCell(RowOf(sheet, "nurse01"), 0, MouseButtons.Left)
        Assert.That(form.txtCertID.Text, [Is].EqualTo("nurse01"), "without a certificate ID the user ID is offered")
        ' Status 2 enables Insert alone.
        Assert.That({form.cmdInsert.Enabled, form.cmdUpdate.Enabled, form.cmdDelet.Enabled}, [Is].EqualTo({True, False, False}))

        ' A click two rows past the last one clears the fields.
        form.sprUserList.ClickCell(sheet.RowCount + 2, 0, MouseButtons.Left)
        Assert.That(form.txtUser.Text & form.txtCertID.Text, [Is].Empty)
    End Sub

    <Test>
    Public Sub HeaderClicksSortAndSearch()
        Dim sheet = Open().sprUserList.Sheets(0)
        ' Row -1 with the final True is a header click; the first click on column 1 sorts
        ' ascending and the second reverses the order.
        form.sprUserList.ClickCell(-1, 1, MouseButtons.Left, True)
        Assert.That(ColumnTexts(sheet, 1), [Is].EqualTo({"김의사", "박간호", "이의사", "최검사"}))
        form.sprUserList.ClickCell(-1, 1, MouseButtons.Left, True)
        Assert.That(ColumnTexts(sheet, 1), [Is].EqualTo({"최검사", "이의사", "박간호", "김의사"}))

        Dim search As Action(Of Form) = Sub(f)
                                            f.Controls.OfType(Of TextBox)().First().Text = "박"
                                            f.AcceptButton.PerformClick()
                                        End Sub
        ' A right header click opens the search dialog; the action types "박" and accepts, and in
        ' the descending order 박간호 sits at row 2.
        Call New UserAnswers(search).Run(Sub() form.sprUserList.ClickCell(-1, 1, MouseButtons.Right, True))
        Assert.That(sheet.ActiveRowIndex, [Is].EqualTo(2))
        Assert.That(form.txtUser.Text, [Is].Empty, "a header click fills no field")
    End Sub

    <Test>
    Public Sub RegisterRenewAndDeleteThroughTheCertificateServer()
        Open()
        form.sprUserList.ClickCell(RowOf(form.sprUserList.Sheets(0), "doc01"), 0, MouseButtons.Left)
        ' With no certificate ID, doc01's user ID is used as the certificate ID, so the row reads
        ' "doc01/1/DN".
        form.cmdInsert.PerformClick()
        Assert.That(TestSupport.Value("SELECT CONCAT(user_certid, '/', user_certstatus, '/', user_certdn) FROM member WHERE user_id = 'doc01'"),
                    [Is].EqualTo("doc01/1/CN=doc01, OU=EMR, O=dalsaNix Test, C=KR"))

        form.tabCert.SelectTabByUser(1)
        Dim list = form.sprCertList.ActiveSheet
        Assert.That(form.pnlSearch.Visible, [Is].True)
        Assert.That(ColumnTexts(list, 0), [Is].EqualTo({"doc01"}))
        ' Column 4 holds the DN and column 8 the registration date as yyyy-MM-dd.
        Assert.That(list.Cells(0, 4).Text, [Is].EqualTo("CN=doc01, OU=EMR, O=dalsaNix Test, C=KR"))
        Assert.That(list.Cells(0, 8).Text, [Is].EqualTo(Format(Today, "yyyy-MM-dd")))
        form.optEnd_1.Checked = True
        form.cmdSearch.PerformClick()
        Assert.That(list.RowCount, [Is].EqualTo(0), "an unexpired certificate is not listed as 만료")

        form.tabCert.SelectTabByUser(0)
        form.sprUserList.ClickCell(RowOf(form.sprUserList.Sheets(0), "doc01"), 0, MouseButtons.Left)
        ' Moves the server's expiry date back to 2020; after the renewal the year must differ.
        TestSupport.Execute("UPDATE smartcms.kms_cert SET valid_to = '2020-01-01' WHERE user_id = 'doc01'")
        form.cmdUpdate.PerformClick()
        Assert.That(TestSupport.Value("SELECT YEAR(valid_to) FROM smartcms.kms_cert WHERE user_id = 'doc01'"), [Is].Not.EqualTo("2020"))

        form.sprUserList.ClickCell(RowOf(form.sprUserList.Sheets(0), "doc01"), 0, MouseButtons.Left)
        form.cmdDelet.PerformClick()
        ' Delete empties certificate ID and DN and sets status 2, giving "/2/", and removes the
        ' server's kms_cert row.
        Assert.That(TestSupport.Value("SELECT CONCAT(user_certid, '/', user_certstatus, '/', user_certdn) FROM member WHERE user_id = 'doc01'"), [Is].EqualTo("/2/"))
        Assert.That(TestSupport.Value("SELECT COUNT(*) FROM smartcms.kms_cert"), [Is].EqualTo("0"))
    End Sub

    <Test>
    Public Sub RefusalsLeaveTheMemberAlone()
        Open()
        form.sprUserList.ClickCell(RowOf(form.sprUserList.Sheets(0), "lab01"), 0, MouseButtons.Left)
        ' lab01 is refused with a message naming the user, and its status and DN stay blank.
        Dim answers = New UserAnswers(DialogResult.OK).Run(Sub() form.cmdInsert.PerformClick())
        Assert.That(answers.Messages.Single(), Does.Contain("lab01"))
        Assert.That(TestSupport.Value("SELECT CONCAT(user_certstatus, user_certdn) FROM member WHERE user_id = 'lab01'"), [Is].Empty)

        form.Dispose()
        ' Port 1: registration fails with the connection message and doc01 is left untouched.
        Open(1)
        form.sprUserList.ClickCell(RowOf(form.sprUserList.Sheets(0), "doc01"), 0, MouseButtons.Left)
        answers = New UserAnswers(DialogResult.OK).Run(Sub() form.cmdInsert.PerformClick())
        Assert.That(answers.Messages.Single(), Does.StartWith("인증서 서버에 연결할 수 없습니다."))
        Assert.That(TestSupport.Value("SELECT CONCAT(user_certstatus, user_certdn) FROM member WHERE user_id = 'doc01'"), [Is].Empty)
    End Sub
End Class
