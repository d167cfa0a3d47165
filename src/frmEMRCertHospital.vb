Imports pelnodexModCommon

Public Class frmEMRCertHospital

    ''' <summary>
    ''' Fills the Yoyangkiho combo and returns False when no hospital can be listed. The caller must
    ''' check that result before using the form. The tCon argument is not read here; the data comes
    ''' from modCommon.myCon.
    ''' </summary>
    Public Function firstSetting(ByVal tCon As MySql.Data.MySqlClient.MySqlConnection) As Boolean

        If YoyangKihoComboSet() = False Then
            Return False
        End If

        ' The combo set has already returned False for zero items, so this branch only runs when
        ' exactly one item exists. That single entry is selected automatically. With two or more,
        ' nothing is selected.
        If cmbYoyangkiho.Items.Count < 2 Then
            cmbYoyangkiho.SelectedIndex = 0
        End If

        Return True
    End Function
    ''' <summary>
    ''' 요양기관 콤보 set
    ''' </summary>
    Private Function YoyangKihoComboSet() As Boolean
        ' Rebuilds the combo from the distinct doctor_saup values, in ascending order. Each item
        ' has the form "Yoyangkiho Saup Jojik", so "12345678 01 Name" is split later by position:
        ' 1-8, 10-11 and 13 onward. Returns False if the query finds no rows, or if no saup has a
        ' non-blank value under setting "001".
        cmbYoyangkiho.Items.Clear()

        Dim SQL As String = ""
        Dim Dt As DataTable = Nothing
        Dim Rs As DataRow = Nothing

        SQL = " SELECT DISTINCT doctor_saup FROM doctor "
        SQL += " ORDER BY doctor_saup ASC "
        Dt = modCommon.My_SELECT(modCommon.myCon, SQL, modCommon.WSREC.DBDir)

        If Dt.Rows.Count = 0 Then
            Dt = Nothing
            Return False
        End If

        Dim strSaup As String = ""
        Dim strYoyangkiho As String = ""
        Dim strJojik As String = ""

        ' Saups whose "001" setting is blank are skipped entirely, so their rows never reach the
        ' combo.
        For Each Rs In Dt.Rows
            strSaup = Trim(Rs("doctor_saup") & "")
            strYoyangkiho = modCommon.ServerSetupRead(strSaup, "001")
            If Trim(strYoyangkiho) <> "" Then
                strJojik = modCommon.ServerSetupRead(strSaup, "005")
                ' FindString is a case-insensitive prefix match, so a Yoyangkiho already listed
                ' under an earlier saup is not added again. With saups 01 and 02 sharing one code,
                ' only the 01 item appears.
                If cmbYoyangkiho.FindString(strYoyangkiho) < 0 Then
                    cmbYoyangkiho.Items.Add(strYoyangkiho & " " & strSaup & " " & strJojik)
                End If
            End If
        Next
        Dt = Nothing

        ' The query can return rows yet yield nothing here when every saup was skipped. That case
        ' also counts as failure.
        If cmbYoyangkiho.Items.Count < 1 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Loads a hospital only when the combo text has something in positions 1-8 and 10-11, the code
    ''' and saup slots of the item format. Typing a partial or odd text does nothing.
    ''' </summary>
    Private Sub cmbYoyangkiho_Click(sender As Object, e As EventArgs) Handles cmbYoyangkiho.Click
        Dim HosR As New modEMRBiz.hospitalRecord

        If (Trim(Mid(cmbYoyangkiho.Text, 1, 8)) <> "") AndAlso (Trim(Mid(cmbYoyangkiho.Text, 10, 2)) <> "") Then
            Call modEMRBiz.hospitalLoad(modCommon.myCon, Trim(Mid(cmbYoyangkiho.Text, 10, 2)), HosR)
            Call hospitalDisplay(HosR)
        End If
    End Sub

    ''' <summary>
    ''' Copies a loaded record into the form. The combo text is rewritten with hospitalName in the
    ''' third slot, which can differ from the Jojik value shown in the list.
    ''' </summary>
    Private Sub hospitalDisplay(ByVal hosR As modEMRBiz.hospitalRecord)
        cmbYoyangkiho.Text = hosR.Yoyangkiho & " " & hosR.Saup & " " & hosR.hospitalName
        txtHospitalName.Text = hosR.hospitalName ' 병원명
        txtID.Text = hosR.ID            ' 병원 아이디
        txtPassword.Text = hosR.Password    ' 패스워드
        txtDaepyo.Text = hosR.Daepyo        '대표자명
        mtxtJumin.Text = hosR.Jumin1 & hosR.Jumin2   ' 주민번호
        txtPost.Text = hosR.Post1 & hosR.Post2          ' 우편번호 '처음 123-123
        ' Joined post parts of 6 characters are reformatted with a dash. For "012345", Val gives
        ' 12345 and "000-000" pads it back to "012-345". Other lengths, such as an already dashed
        ' "123-456", are left as they are.
        If txtPost.TextLength = 6 Then
            txtPost.Text = Format(Val(txtPost.Text), "000-000")
        End If
        txtJuso1.Text = hosR.Juso1
        txtJuso2.Text = hosR.Juso2
        txtTel.Text = hosR.Tel
        txtFax.Text = hosR.Fax
        txtDamdang.Text = hosR.Damdang
        txtHpTel.Text = hosR.hpTel
        txtEmail.Text = hosR.Email
        txtMemo.Text = hosR.Memo
        ' The buttons start disabled; a shown hospital can be saved, deleted or cleared.
        cmdSave.Enabled = True : cmdDel.Enabled = True : cmdCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked button's Tag: 0 saves, 1 deletes, 2 clears. Any other Tag does
    ''' nothing.
    ''' </summary>
    Private Sub Button_Click(sender As Object, e As EventArgs) Handles cmdSave.Click, cmdDel.Click, cmdCancel.Click
        Select Case sender.Tag
            Case 0
                Call hospitalSave()
            Case 1
                Call hospitalDelete()
            Case 2
                Call hospitalClear()
        End Select

    End Sub

    ''' <summary>
    ''' Builds a record from the combo and the text boxes, then checks it field by field. The first
    ''' failed check shows its message and stops the save. Only then does it ask the service for the
    ''' hospital's current state and choose between update and add.
    ''' </summary>
    Private Function hospitalSave() As Boolean

        Dim hosR As New modEMRBiz.hospitalRecord
        Call modEMRBiz.hosRecordClear(hosR)
        ' Position 10-11 of the combo text is the saup. For "12345678 01 Name" this is "01", and a
        ' blank or non-numeric slot gives Val 0, which is rejected.
        hosR.Saup = Mid(cmbYoyangkiho.Text, 10, 2)
        If Val(hosR.Saup) < 1 Then
            modCommon.Msg("요양기관을 선택하세요.!!")
            Return False
        End If

        hosR.Yoyangkiho = Mid(cmbYoyangkiho.Text, 1, 8)
        If Not (IsNumeric(hosR.Yoyangkiho)) Or (Len(hosR.Yoyangkiho) <> 8) Then
            modCommon.Msg("요양기관을 선택하세요.!!")
            Return False
        End If

        hosR.hospitalName = Trim(Mid(cmbYoyangkiho.Text, 13))

        hosR.ID = Trim(txtID.Text)
        If Trim(hosR.ID) = "" Then
            modCommon.Msg("병원 아이디를 입력하세요..!!")
            Return False
        End If

        hosR.Password = Trim(txtPassword.Text)
        If Trim(hosR.Password) = "" Then
            modCommon.Msg("병원 패스워드를 입력하세요..!!")
            Return False
        End If

        hosR.Daepyo = Trim(txtDaepyo.Text)
        If Trim(hosR.Daepyo) = "" Then
            modCommon.Msg("대표자를 입력하세요..!!")
            Return False
        End If


        hosR.Damdang = Trim(txtDamdang.Text)
        If Trim(hosR.Damdang) = "" Then
            modCommon.Msg("담당자를 입력하세요..!!")
            Return False
        End If

        ' The masked box holds the number with a separator at position 7. Characters 1-6 and 8-14
        ' are taken: "123456-1234567" gives "123456" and "1234567".
        hosR.Jumin1 = Mid(mtxtJumin.Text, 1, 6)
        If Not (IsNumeric(hosR.Jumin1)) Or (Len(hosR.Jumin1) <> 6) Then
            modCommon.Msg("주민번호를 확인하세요.!!")
            Return False
        End If

        hosR.Jumin2 = Mid(mtxtJumin.Text, 8, 7)
        If Not (IsNumeric(hosR.Jumin2)) Or (Len(hosR.Jumin2) <> 7) Then
            modCommon.Msg("주민번호를 확인하세요.!!")
            Return False
        End If
        ' The first three characters must be digits, so a dash or a short entry in that slot fails
        ' here.
        hosR.Post1 = Mid(txtPost.Text, 1, 3)

        If Not (IsNumeric(hosR.Post1)) Or (Len(hosR.Post1) <> 3) Then
            modCommon.Msg("우편번호를 확인하세요.!!")
            Return False
        End If

        ' Post2 is everything after the third digit once dashes are removed. "123-456" gives
        ' "456", while "12345" gives Post1 "123" and Post2 "45". Either is accepted, since Post2
        ' may be 1 to 3 digits.
        hosR.Post2 = Mid(Replace(txtPost.Text, "-", ""), 4)
        If Not (IsNumeric(hosR.Post2)) Or (Len(hosR.Post2) < 1) Or (Len(hosR.Post2) > 3) Then
            modCommon.Msg("우편번호를 확인하세요.!!")
            Return False
        End If

        hosR.Juso1 = Trim(txtJuso1.Text)
        hosR.Juso2 = Trim(txtJuso2.Text)
        ' Only one of the two address lines has to be filled.
        If (Trim(hosR.Juso1) = "") And (Trim(hosR.Juso2) = "") Then
            modCommon.Msg("주소를 입력하세요.!!")
            Return False
        End If

        hosR.Tel = Trim(txtTel.Text)
        If Trim(hosR.Tel) = "" Then
            modCommon.Msg("병원전화번호를 입력하세요.!!")
            Return False
        End If

        hosR.hpTel = Trim(txtHpTel.Text)
        If Trim(hosR.hpTel) = "" Then
            modCommon.Msg("담당자 휴대폰번호를 입력하세요.!!")
            Return False
        End If

        hosR.Fax = Trim(txtFax.Text)
        If Trim(hosR.Fax) = "" Then
            modCommon.Msg("병원팩스번호를 입력하세요.!!")
            Return False
        End If

        hosR.Email = Trim(txtEmail.Text)
        If Trim(hosR.Email) = "" Then
            modCommon.Msg("담당자 이메일을 입력하세요.!!")
            Return False
        End If

        hosR.Memo = Trim(txtMemo.Text)

        ' Sent to the service as emrcode by corpAdd and corpUpdate.
        hosR.companyCode = "YOUR_EMR_CODE"

        Dim corpResult As Long
        ' The returned code drives the branch below: 1 means approved, 2 waiting, 3 declined, 4
        ' warning, 5 no response, and 0 anything else.
        corpResult = corpInquery(hosR)

        ' For codes 1 and 2, local settings are written only when corpUpdate succeeds. The method
        ' still returns True, which here means the user chose to go ahead.
        Select Case corpResult
            Case 1 '승인된 병원
                If modCommon.Msg(" 이미 가입된 요양기관입니다.!!" & vbCrLf & vbCrLf & _
                              " 병원정보를 수정하시겠습니까?", MessageBoxButtons.YesNo, 0) = DialogResult.No Then
                    Return False
                End If
                '회사정보 수정
                If corpUpdate(hosR) = True Then
                    Call setupUpdate(hosR)
                End If
                Return True

            Case 2 '대기중

                If modCommon.Msg(" 가입 승인대기중인 요양기관입니다.!!" & vbCrLf & vbCrLf &
                               " 병원정보를 수정하시겠습니까?", MessageBoxButtons.YesNo, 0) = DialogResult.No Then
                    Return False
                End If
                '회사정보 수정
                If corpUpdate(hosR) = True Then
                    Call setupUpdate(hosR)
                End If
                Return True


            ' Codes 3, 4 and 5 take no action and fall through to Return False. This method shows
            ' no message for them; only code 5 got one, inside corpInquery.
            Case 3 '거부된 병원


            Case 4 '기타

            Case 5 '통신상태

            ' A hospital the service does not know is registered with corpAdd. Local settings are
            ' written only if that add is accepted.
            Case 0 '미등록
                '요양기관 등록
                If corpAdd(hosR) = True Then
                    Call setupUpdate(hosR)
                End If
                Return True

        End Select

        Return False
    End Function

    ''' <summary>
    ''' Needs only the combo selection, ID and password, since corpDelete sends just those. Deletion
    ''' is allowed only for hospitals the service reports as waiting. Local settings are left
    ''' unchanged.
    ''' </summary>
    Private Function hospitalDelete() As Boolean

        Dim hosR As New modEMRBiz.hospitalRecord
        Call modEMRBiz.hosRecordClear(hosR)
        hosR.Saup = Mid(cmbYoyangkiho.Text, 10, 2)
        If Val(hosR.Saup) < 1 Then
            modCommon.Msg("요양기관을 선택하세요.!!")
            Return False
        End If

        hosR.Yoyangkiho = Mid(cmbYoyangkiho.Text, 1, 8)
        If Not (IsNumeric(hosR.Yoyangkiho)) Or (Len(hosR.Yoyangkiho) <> 8) Then
            modCommon.Msg("요양기관을 선택하세요.!!")
            Return False
        End If

        hosR.hospitalName = Trim(Mid(cmbYoyangkiho.Text, 13))

        hosR.ID = Trim(txtID.Text)
        If Trim(hosR.ID) = "" Then
            modCommon.Msg("병원 아이디를 입력하세요..!!")
            Return False
        End If

        hosR.Password = Trim(txtPassword.Text)
        If Trim(hosR.Password) = "" Then
            modCommon.Msg("병원 패스워드를 입력하세요..!!")
            Return False
        End If

        hosR.companyCode = "YOUR_EMR_CODE"

        Dim corpResult As Long
        corpResult = corpInquery(hosR)

        ' Case 2 is empty on purpose so that control continues to the confirmation below. Every
        ' other result returns before anything is deleted.
        Select Case corpResult
            Case 1 '승인된 병원
                modCommon.Msg(" 이미 승인완료된 요양기관입니다.!!" & vbCrLf & vbCrLf &
                            " 승인완료된 요양기관은 삭제할 수 없습니다.!!?")
                Return False
            Case 2 '대기중

            Case Else '거부, 기타, 통신상태, 미등록
                modCommon.Msg(" 미 등록된 요양기관입니다.!!")
                Return False
        End Select


        If modCommon.Msg("등록된 병원정보를 삭제하시겠습니까?", MessageBoxButtons.YesNo, 0) = DialogResult.No Then
            Return False
        End If

        Return corpDelete(hosR)

    End Function

    ''' <summary>
    ''' Stores the saved data in the local settings through modEMRCert.serverSetupUpdate. Login and
    ''' contact items go under "00", shared by all saups. Hospital details go under the record's own
    ''' saup.
    ''' </summary>
    Private Sub setupUpdate(ByVal hosR As modEMRBiz.hospitalRecord)

        Call modEMRCert.serverSetupUpdate(modCommon.myCon, "00", "189", hosR.ID)            '병원 아이디
        Call modEMRCert.serverSetupUpdate(modCommon.myCon, "00", "190", hosR.Password)      '패스워드
        Call modEMRCert.serverSetupUpdate(modCommon.myCon, "00", "191", hosR.Damdang)       '담당자
        Call modEMRCert.serverSetupUpdate(modCommon.myCon, "00", "192", hosR.hpTel)         '담당자 휴대폰번호
        Call modEMRCert.serverSetupUpdate(modCommon.myCon, "00", "193", hosR.Email)         '담당자 이메일

        Call modEMRCert.serverSetupUpdate(modCommon.myCon, hosR.Saup, "006", hosR.Daepyo)           '대표자명
        Call modEMRCert.serverSetupUpdate(modCommon.myCon, hosR.Saup, "008", hosR.Tel)              '병원전화번호
        Call modEMRCert.serverSetupUpdate(modCommon.myCon, hosR.Saup, "009", hosR.Fax)              '병원팩스번호
        ' Rejoined with a dash, for example "123" and "456" give "123-456". hospitalDisplay's
        ' length-6 check then leaves it as is.
        Call modEMRCert.serverSetupUpdate(modCommon.myCon, hosR.Saup, "011", hosR.Post1 & "-" & hosR.Post2)              '우편번호
        Call modEMRCert.serverSetupUpdate(modCommon.myCon, hosR.Saup, "012", hosR.Juso1 & " " & hosR.Juso2)              '주소
        Call modEMRCert.serverSetupUpdate(modCommon.myCon, hosR.Saup, "069", hosR.Jumin1 & hosR.Jumin2)      '주민번호
        Call modEMRCert.serverSetupUpdate(modCommon.myCon, hosR.Saup, "080", "Y")             '기관 인증사용처리

    End Sub
    ''' <summary>
    ''' Rebuilds the combo from the database and blanks every input. The Save, Delete and Cancel
    ''' enabled states are not changed here.
    ''' </summary>
    Private Sub hospitalClear()

        cmbYoyangkiho.Items.Clear()
        Call YoyangKihoComboSet()

        txtHospitalName.Text = ""
        txtID.Text = ""
        txtPassword.Text = ""
        txtDaepyo.Text = ""
        mtxtJumin.Text = ""
        txtPost.Text = ""
        txtJuso1.Text = ""
        txtJuso2.Text = ""
        txtTel.Text = ""
        txtFax.Text = ""
        txtDamdang.Text = ""
        txtHpTel.Text = ""
        txtEmail.Text = ""
        txtMemo.Text = ""

    End Sub

    ''' <summary>
    ''' Sends the full record to the service's CorpAdd call, with the hospital ID and password in
    ''' the request header. The result depends on the status word taken from the response's reason
    ''' field.
    ''' </summary>
    Private Function corpAdd(ByVal hosR As modEMRBiz.hospitalRecord) As Boolean
        Dim tVal As String = ""

        Dim objcon As New ServiceReference1.MiratraSecureSocketLayerIntfSoapClient
        Dim objReq As New ServiceReference1.CorpAddRequest
        Dim objRs As New ServiceReference1.CorpAddResponse

        objReq.RequestHeader = New ServiceReference1.Hdr
        objReq.RequestHeader.userid = hosR.ID
        objReq.RequestHeader.password = hosR.Password
        objReq.hospitalid = hosR.Yoyangkiho
        objReq.hospitalname = hosR.hospitalName
        objReq.presidentname = hosR.Daepyo
        objReq.contacter = hosR.Damdang
        objReq.zipcode1 = hosR.Post1
        objReq.zipcode2 = hosR.Post2
        objReq.address1 = hosR.Juso1
        objReq.address2 = hosR.Juso2
        objReq.cellphone = hosR.hpTel
        objReq.officetel = hosR.Tel
        objReq.faxtel = hosR.Fax
        objReq.email = hosR.Email
        objReq.emrcode = hosR.companyCode
        objReq.remark = hosR.Memo
        objRs = objcon.CorpAdd(objReq)

        ' A blank status is treated as no reply. The user is told, and the reason field is not
        ' examined.
        If Trim(objRs.status) = "" Then
            modCommon.Msg("응답이 없습니다.!!")
            Return False
        End If

        ' The comparison ignores case. SUCCESS and WARNING both count as accepted, and WARNING
        ' also shows tVal. Any other word shows tVal and returns False. The text shown is whatever
        ' tVal holds after recvStatusSeek.
        Select Case UCase(modEMRBiz.recvStatusSeek(objRs.reason, tVal))
            Case Is = "SUCCESS"
                corpAdd = True
            Case Is = "WARNING"
                corpAdd = True
                Call modCommon.Msg(tVal)
            Case Else
                corpAdd = False
                Call modCommon.Msg(tVal)
        End Select


        objReq = Nothing
        objRs = Nothing

    End Function

    ''' <summary>
    ''' Same request fields and result handling as corpAdd, sent through CorpUpdate for hospitals
    ''' the service already knows.
    ''' </summary>
    Private Function corpUpdate(ByVal hosR As modEMRBiz.hospitalRecord) As Boolean
        Dim tVal As String = ""
        Dim objcon As New ServiceReference1.MiratraSecureSocketLayerIntfSoapClient
        Dim objReq As New ServiceReference1.CorpUpdateRequest
        Dim objRs As New ServiceReference1.CorpUpdateResponse

        objReq.RequestHeader = New ServiceReference1.Hdr
        objReq.RequestHeader.userid = hosR.ID
        objReq.RequestHeader.password = hosR.Password
        objReq.hospitalid = hosR.Yoyangkiho
        objReq.hospitalname = hosR.hospitalName
        objReq.presidentname = hosR.Daepyo
        objReq.contacter = hosR.Damdang
        objReq.zipcode1 = hosR.Post1
        objReq.zipcode2 = hosR.Post2
        objReq.address1 = hosR.Juso1
        objReq.address2 = hosR.Juso2
        objReq.cellphone = hosR.hpTel
        objReq.officetel = hosR.Tel
        objReq.faxtel = hosR.Fax
        objReq.email = hosR.Email
        objReq.emrcode = hosR.companyCode
        objReq.remark = hosR.Memo

        objRs = objcon.CorpUpdate(objReq)

        If Trim(objRs.status) = "" Then
            modCommon.Msg("응답이 없습니다.!!")
            Return False
        End If

        Select Case UCase(modEMRBiz.recvStatusSeek(objRs.reason, tVal))
            Case Is = "SUCCESS"
                Return True
            Case Is = "WARNING"
                Call modCommon.Msg(tVal)
                Return True
            Case Else
                Call modCommon.Msg(tVal)
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Sends only the header credentials and the Yoyangkiho. The SUCCESS, WARNING and other
    ''' handling matches corpUpdate.
    ''' </summary>
    Private Function corpDelete(ByVal hosR As modEMRBiz.hospitalRecord) As Boolean
        Dim tVal As String = ""

        Dim objcon As New ServiceReference1.MiratraSecureSocketLayerIntfSoapClient
        Dim objReq As New ServiceReference1.CorpDeleteRequest
        Dim objRs As New ServiceReference1.CorpDeleteResponse

        objReq.RequestHeader = New ServiceReference1.Hdr
        objReq.RequestHeader.userid = hosR.ID
        objReq.RequestHeader.password = hosR.Password
        objReq.hospitalid = hosR.Yoyangkiho

        objRs = objcon.CorpDelete(objReq)

        If Trim(objRs.status) = "" Then
            modCommon.Msg("응답이 없습니다.!!")
            Return False
        End If

        Select Case UCase(modEMRBiz.recvStatusSeek(objRs.reason, tVal))
            Case Is = "SUCCESS"
                Return True
            Case Is = "WARNING"
                Call modCommon.Msg(tVal)
                Return True
            Case Else
                Call modCommon.Msg(tVal)
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Asks the service for the hospital's registration state. The status word is mapped to the
    ''' numeric codes that hospitalSave and hospitalDelete branch on.
    ''' </summary>
    Private Function corpInquery(ByVal hosR As modEMRBiz.hospitalRecord) As Long
        Dim tVal As String = ""

        Dim objcon As New ServiceReference1.MiratraSecureSocketLayerIntfSoapClient
        Dim objReq As New ServiceReference1.CorpInqueryRequest
        Dim objRs As New ServiceReference1.CorpInqueryResponse

        objReq.RequestHeader = New ServiceReference1.Hdr
        objReq.RequestHeader.userid = hosR.ID
        objReq.RequestHeader.password = hosR.Password
        objReq.hospitalid = hosR.Yoyangkiho


        objRs = objcon.CorpInquery(objReq)

        ' Code 5 is kept apart from 0, so callers can tell "no reply" from "not registered".
        If Trim(objRs.status) = "" Then
            modCommon.Msg("응답이 없습니다.!!")
            Return 5
        End If

        ' Matching ignores case, and only these four words are recognized. Any other status word
        ' maps to 0, which hospitalSave treats as unregistered and answers with corpAdd.
        Select Case UCase(modEMRBiz.recvStatusSeek(objRs.reason, tVal))
            Case Is = "APPROVED" '승인
                Return 1
            Case Is = "WAITTING" '대기중
                Return 2
            Case Is = "DECLINED" '거부
                Return 3
            Case Is = "WARNING"
                Return 4
            Case Else
                Return 0
        End Select

    End Function
    ''' <summary>
    ''' Closes the form without saving. Values typed but not saved are lost.
    ''' </summary>
    Private Sub cmdEnd_Click(sender As Object, e As EventArgs) Handles cmdEnd.Click
        Me.Close()
    End Sub
End Class
