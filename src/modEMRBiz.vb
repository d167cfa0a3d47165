' Member registration for certificates against a SOAP web service, and the electronic signing and
' signature checking done with the AXCROSSCERTLib certificate control. hospitalLoad fills a
' hospitalRecord from server setup values, and its ID and Password become the request header of
' every service call. memberAdd, memberDelete and memberInquery all read the status and reason
' from the XML in the response through recvStatusSeek. memberInquery also passes its reply to
' xmlToType, which writes each listed certificate's registration date into the matching MySQL
' member row. certLoginBiz must succeed before CertificationBiz or verificationBiz are called,
' because it supplies the prepared certificate object they both use late-bound.
Imports dalsaNix.ServiceReference1
Imports MySql.Data.MySqlClient
Module modEMRBiz
    ''' <summary>
    ''' Holds the hospital's identity, contact and login values that the member service calls send.
    ''' Saup is the key used for ServerSetupRead, and ID is filled from Yoyangkiho.
    ''' </summary>
    Structure hospitalRecord
        Dim Saup As String
        Dim Yoyangkiho As String
        Dim hospitalName As String
        Dim ID As String
        Dim Password As String
        Dim newPassword As String
        Dim Daepyo As String
        Dim Damdang As String
        Dim Jumin1 As String
        Dim Jumin2 As String
        Dim Post1 As String
        Dim Post2 As String
        Dim Juso1 As String
        Dim Juso2 As String
        Dim Tel As String
        Dim hpTel As String
        Dim Fax As String
        Dim Email As String
        Dim companyCode As String
        Dim Memo As String
    End Structure

    ''' <summary>
    ''' Holds one certificate entry parsed from a member inquiry reply. The dates are
    ''' eight-character strings with the dashes removed.
    ''' </summary>
    Structure certListRecord
        Dim certID As String
        Dim certSSN As String
        Dim certDN As String
        Dim certNumber As String
        Dim certSDate As String
        Dim certEDate As String
        Dim certDate As String
        Dim certStatus As String
        Dim remainDay As Long
    End Structure

    ''' <summary>
    ''' Sets every text field to an empty string except companyCode, which gets the same fixed code
    ''' that hospitalLoad assigns.
    ''' </summary>
    Public Sub hosRecordClear(hosR As hospitalRecord)
        hosR.Saup = ""
        hosR.Yoyangkiho = ""
        hosR.hospitalName = ""
        hosR.ID = ""
        hosR.Password = ""
        hosR.newPassword = ""
        hosR.Daepyo = ""
        hosR.Damdang = ""
        hosR.Jumin1 = ""
        hosR.Jumin2 = ""
        hosR.Post1 = ""
        hosR.Post2 = ""
        hosR.Juso1 = ""
        hosR.Juso2 = ""
        hosR.Tel = ""
        hosR.hpTel = ""
        hosR.Fax = ""
        hosR.Email = ""
        hosR.Memo = ""
        hosR.companyCode = "COMPANY_CODE"
    End Sub

    ''' <summary>
    ''' Blanks the text fields, sets certStatus to the string "0" and sets remainDay to zero.
    ''' </summary>
    Public Sub clRecordClear(clR As certListRecord)
        clR.certID = ""
        clR.certSSN = ""
        clR.certDN = ""
        clR.certNumber = ""
        clR.certSDate = ""
        clR.certEDate = ""
        clR.certDate = ""
        clR.certStatus = "0"
        clR.remainDay = 0
    End Sub

    ''' <summary>
    ''' Builds the hospital record from ServerSetupRead values. Most items come from the Saup
    ''' section, but the login password, Damdang, hpTel and Email come from section "00". It returns
    ''' True on every path and does not read dbCon.
    ''' </summary>
    Function hospitalLoad(dbCon As MySqlConnection, Saup As String, ByRef hosR As hospitalRecord) As Boolean
        Call hosRecordClear(hosR)

        ' Dashes are removed first, so that the fixed-position splits below work whether or not
        ' the stored value contains them.
        Dim jumin As String = Replace(ServerSetupRead(Saup, "069"), "-", "")
        Dim Post As String = Replace(ServerSetupRead(Saup, "011"), "-", "")

        hosR.Saup = Saup
        hosR.Yoyangkiho = ServerSetupRead(Saup, "001")
        hosR.hospitalName = ServerSetupRead(Saup, "005")
        hosR.ID = hosR.Yoyangkiho

        hosR.Password = ServerSetupRead("00", "190")
        hosR.Daepyo = ServerSetupRead(Saup, "006")
        hosR.Damdang = ServerSetupRead("00", "191")
        ' For a 13-digit value such as "1234561234567", Jumin1 becomes "123456" and Jumin2 becomes
        ' "1234567". Shorter input gives shorter or empty parts and does not raise an error.
        hosR.Jumin1 = Left(jumin, 6)
        hosR.Jumin2 = Mid(jumin, 7, 7)
        ' For "123-456" the value becomes "123456" after the dash is removed, which splits into
        ' "123" and "456".
        hosR.Post1 = Left(Post, 3)
        hosR.Post2 = Mid(Post, 4, 3)
        hosR.Juso1 = ServerSetupRead(Saup, "012")
        hosR.Juso2 = ""
        hosR.Tel = ServerSetupRead(Saup, "008")
        hosR.hpTel = ServerSetupRead("00", "192")
        hosR.Fax = ServerSetupRead(Saup, "009")
        hosR.Email = ServerSetupRead("00", "193")
        hosR.Memo = ""
        ' With no Damdang value the password is dropped, so service calls are then sent with an
        ' empty password.
        If Trim(hosR.Damdang) = "" Then hosR.Password = ""

        hosR.companyCode = "COMPANY_CODE"
        hospitalLoad = True
    End Function

    ''' <summary>
    ''' Parses the reply as XML, returns the text of the first status element and passes back the
    ''' first reason element through recvMessage. Malformed XML makes LoadXml throw, and a missing
    ''' tag makes the InnerText access throw.
    ''' </summary>
    Function recvStatusSeek(recvText As String, ByRef recvMessage As String) As String
        Dim recv_xmlDom As New System.Xml.XmlDocument

        recv_xmlDom.LoadXml(recvText)

        recvStatusSeek = recv_xmlDom.GetElementsByTagName("status")(0).InnerText
        recvMessage = recv_xmlDom.GetElementsByTagName("reason")(0).InnerText
    End Function

    ''' <summary>
    ''' Joins the accepted certificate policy identifiers into one string, with each identifier
    ''' ending in "|". initializeBiz passes this string to the certificate control.
    ''' </summary>
    Private Function policiesSeek() As String
        Dim result As String = ""
        result = result & "1.2.410.200004.5.2.1.2|" '용도 : 전자서명용
        result = result & "1.2.410.200004.5.1.1.5|"  '용도 : 개인
        result = result & "1.2.410.200005.1.1.1|"    '용도 : 금융
        result = result & "1.2.410.200004.5.3.1.4|"  '용도 : 국세청
        result = result & "1.2.410.200004.5.4.1.1|"  '용도 : 4대 보험, 복지
        result = result & "1.2.410.200012.1.1.1|"    '용도 : 범용(용도제한없음)
        result = result & "1.2.410.200004.5.4.1.101|"    '용도 : 보건복지부
        result = result & "1.2.410.200004.5.2.1.7.1|"    '용도 : 행안부
        result = result & "1.2.410.200005.1.1.4|"    '용도 : 은행 여신 적합 임시 정책 /2008년 02월 22일 변경
        result = result & "1.2.410.200012.1.1.101|"  '용도 : 은행 여신 범용(용도제한없음)
        policiesSeek = result
    End Function

    ''' <summary>
    ''' Registers the user's certificate with the service. It reads the DN, the R value and the
    ''' validity dates from the control, returns them through the ByRef arguments, and then sends
    ''' them with the hospital credentials. Any early jump leaves the function result at its default
    ''' of False.
    ''' </summary>
    Function memberAdd(hosR As hospitalRecord, certSSN As String, ByRef certDN As String, ByRef certNumber As String, ByRef certSymd As String, ByRef certEymd As String, ByRef certDate As String) As Boolean
        Dim wMsg As String = ""
        Dim certLib As AXCROSSCERTLib.AxCrossCert
        Dim CertInfo As String

        certLib = New AXCROSSCERTLib.AxCrossCert
        ' When initialisation fails, no certificate is read and nothing is sent.
        If initializeBiz(certLib) = False Then GoTo memberAdd_return

        certDN = certLib.GetUserDn
        If Trim(certDN) = "" Then GoTo memberAdd_return
        ' The R value is looked up by the DN just obtained, so an empty DN is rejected on the line
        ' above before this call is made.
        certNumber = certLib.GetRFromKey(certDN, "")
        If Trim(certNumber) = "" Then
            Call Msg("인증서 본인확인 정보가 누락되었습니다.", MessageBoxButtons.OK, 1, "")
            GoTo memberAdd_return
        End If
        CertInfo = certLib.GetCertInfo(certDN)
        certLib = Nothing

        Dim split_data() As String
        ' Fields 2 and 3 of the pipe-separated info are the start and end of validity. The first
        ' 10 characters, such as "YYYY-MM-DD", become "YYYYMMDD" for the ByRef outputs.
        split_data = Split(CertInfo, "|")
        certSymd = Replace(Mid(split_data(2), 1, 10), "-", "")
        certEymd = Replace(Mid(split_data(3), 1, 10), "-", "")

        Dim memberAddClient As New MiratraSecureSocketLayerIntfSoapClient
        Dim memberAddReq As New ServiceReference1.MemberAddRequest
        Dim memberAddRes As New ServiceReference1.MemberAddResponse

        memberAddReq.RequestHeader = New ServiceReference1.Hdr
        memberAddReq.RequestHeader.userid = hosR.ID
        memberAddReq.RequestHeader.password = hosR.Password
        memberAddReq.Userdn = certDN
        memberAddReq.Getr = certNumber
        ' The service receives the dated form with its dashes intact, unlike certSymd and
        ' certEymd.
        memberAddReq.ValidForm = Mid(split_data(2), 1, 10)
        memberAddReq.ValidTo = Mid(split_data(3), 1, 10)

        memberAddRes = memberAddClient.MemberAdd(memberAddReq)
        memberAddReq = Nothing

        ' This call checks reason instead of status, because reason holds the XML that
        ' recvStatusSeek parses next.
        If Trim$(memberAddRes.reason) = "" Then
            Call Msg("응답이 없습니다.!!", MessageBoxButtons.OK, 1, "")
            memberAdd = False : GoTo memberAdd_return
        End If

        ' The status is compared in upper case, so "success" and "Warning" also match. WARNING
        ' counts as a success, and this function shows no message for it.
        Select Case UCase(recvStatusSeek(memberAddRes.reason, wMsg))
            Case "SUCCESS"
                memberAdd = True
            Case "WARNING"
                memberAdd = True
            Case Else
                memberAdd = False
        End Select

memberAdd_return:
    End Function

    ''' <summary>
    ''' Removes a registered certificate by its R value. Empty status means no reply; otherwise the
    ''' XML in reason decides the result. Warnings and failures show the reason message.
    ''' </summary>
    Public Function memberDelete(hosR As hospitalRecord, certNumber As String) As Boolean
        Dim wMsg As String = ""
        Dim memberDeleteClient As New MiratraSecureSocketLayerIntfSoapClient
        Dim memberDeleteReq As New ServiceReference1.MemberDeleteRequest
        Dim memberDeleteRes As New ServiceReference1.MemberDeleteResponse

        memberDeleteReq.RequestHeader = New ServiceReference1.Hdr
        memberDeleteReq.RequestHeader.userid = hosR.ID
        memberDeleteReq.RequestHeader.password = hosR.Password
        memberDeleteReq.Getr = certNumber
        memberDeleteRes = memberDeleteClient.MemberDelete(memberDeleteReq)
        memberDeleteReq = Nothing

        If Trim$(memberDeleteRes.status) = "" Then
            Call Msg("응답이 없습니다.!!", MessageBoxButtons.OK, 1, "")
            memberDelete = False : GoTo memberDelete_return
        End If

        Select Case UCase(recvStatusSeek(memberDeleteRes.reason, wMsg))
            Case "SUCCESS"
                memberDelete = True
            Case "WARNING"
                memberDelete = True : Call Msg(wMsg, MessageBoxButtons.OK, 1, "")
            Case Else
                memberDelete = False : Call Msg(wMsg, MessageBoxButtons.OK, 1, "")
        End Select
memberDelete_return:
    End Function

    ''' <summary>
    ''' Asks the service for all certificates registered for the hospital's Yoyangkiho. On SUCCESS
    ''' or WARNING the same reason XML is used to update the local member table.
    ''' </summary>
    Function memberInquery(dbCon As MySqlConnection, hosR As hospitalRecord) As Boolean
        Dim wMsg As String = ""

        Dim memberInqueryClient As New MiratraSecureSocketLayerIntfSoapClient
        Dim memberInqueryReq As New ServiceReference1.MemberInqueryRequest
        Dim memberInqueryRes As New ServiceReference1.MemberInqueryResponse

        memberInqueryReq.RequestHeader = New ServiceReference1.Hdr
        memberInqueryReq.RequestHeader.userid = hosR.ID
        memberInqueryReq.RequestHeader.password = hosR.Password
        memberInqueryReq.hospitalid = hosR.Yoyangkiho
        memberInqueryRes = memberInqueryClient.MemberInquery(memberInqueryReq)

        If Trim$(memberInqueryRes.status) = "" Then
            Call Msg("응답이 없습니다.!!", MessageBoxButtons.OK, 1, "")
            memberInquery = False : GoTo memberInquery_return
        End If

        Select Case UCase(recvStatusSeek(memberInqueryRes.reason, wMsg))
            Case "SUCCESS"
                memberInquery = True
            Case "WARNING"
                memberInquery = True : Call Msg(wMsg, MessageBoxButtons.OK, 1, "")
            Case Else
                memberInquery = False : Call Msg(wMsg, MessageBoxButtons.OK, 1, "") : GoTo memberInquery_return
        End Select

        ' The Boolean result of xmlToType is ignored, so a reply without a MemberList still leaves
        ' memberInquery True.
        xmlToType(dbCon, memberInqueryRes.reason)
memberInquery_return:
    End Function

    ''' <summary>
    ''' Returns False when the reply has no MemberList element. Otherwise it hands each MemList
    ''' child of the first MemberList to certXmlToType and returns True, including when there are
    ''' zero entries.
    ''' </summary>
    Private Function xmlToType(dbCon As MySqlConnection, recvText As String) As Boolean
        Dim wNodeList As System.Xml.XmlNodeList
        Dim recv_xmlDom As New System.Xml.XmlDocument

        recv_xmlDom.LoadXml(recvText)

        wNodeList = recv_xmlDom.GetElementsByTagName("MemberList")
        If wNodeList(0) Is Nothing Then
            xmlToType = False
        Else
            ' SelectNodes with a plain name matches only the direct MemList children of
            ' MemberList.
            Dim subNodeList As System.Xml.XmlNodeList = wNodeList(0).SelectNodes("MemList")
            Dim recordCount As Long = subNodeList.Count

            Dim idx As Long
            For idx = 0 To recordCount - 1
                certXmlToType(dbCon, subNodeList(idx))
            Next idx
            subNodeList = Nothing
            wNodeList = Nothing
            xmlToType = True
        End If
    End Function

    ''' <summary>
    ''' Turns one MemList node into a certListRecord. Only the registration date is stored, on the
    ''' member whose stored certificate number equals Getr. Entries with no matching member change
    ''' nothing.
    ''' </summary>
    Private Sub certXmlToType(dbCon As MySqlConnection, oNode As System.Xml.XmlNode)
        Dim clR As New certListRecord
        Call clRecordClear(clR)

        clR.certID = ""
        clR.certSSN = ""
        clR.certDN = GetStr(oNode("Userdn").InnerText, 0)
        clR.certNumber = GetStr(oNode("Getr").InnerText, 0)
        ' Each date keeps its first 10 characters and loses the dashes, for example
        ' "YYYY-MM-DDThh" becomes "YYYYMMDD".
        clR.certSDate = Replace(GetStr(Mid(oNode("ValidFrom").InnerText, 1, 10), 0), "-", "")
        clR.certEDate = Replace(GetStr(Mid(oNode("ValidTo").InnerText, 1, 10), 0), "-", "")
        clR.certDate = Replace(GetStr(Mid(oNode("RegDate").InnerText, 1, 10), 0), "-", "")
        clR.certStatus = "0"
        clR.remainDay = 0

        Dim seekUser As String = userSeekFromCertNumber(dbCon, clR.certNumber)
        If Trim$(seekUser) <> "" Then
            Dim mQuery As String
            mQuery = " UPDATE member SET "
            ' Values are escaped with MySqlHelper.EscapeString before they are placed inside the
            ' quoted SQL literals.
            mQuery = mQuery + " user_certdate = '" + MySqlHelper.EscapeString(clR.certDate) + "' "
            mQuery = mQuery + " WHERE user_id = '" + MySqlHelper.EscapeString(seekUser) + "' "
            Call My_EXECUTE(dbCon, mQuery, "")
        End If
    End Sub

    ''' <summary>
    ''' Returns the trimmed user_id of the first member row whose user_certnumber matches, or an
    ''' empty string when no row matches. The query runs on myCon, not on the dbCon argument.
    ''' </summary>
    Private Function userSeekFromCertNumber(dbCon As MySqlConnection, certNumber As String) As String
        Dim pRs As DataTable
        Dim wQuery As String

        wQuery = " SELECT user_id FROM member "
        wQuery = wQuery + " WHERE user_certnumber = '" + MySqlHelper.EscapeString(certNumber) + "' "
        pRs = My_SELECT(myCon, wQuery, "")

        If pRs.Rows.Count = 0 Then
            userSeekFromCertNumber = ""
        Else
            ' Appending an empty string turns the cell into text before it is trimmed.
            userSeekFromCertNumber = Trim(pRs.Select()(0)("user_id") & "")
        End If
        pRs = Nothing
    End Function

    ''' <summary>
    ''' Shows the certificate login form modally and passes back whatever password the form leaves
    ''' in certPass. The result is True even if the dialog is cancelled.
    ''' </summary>
    Function certLogin(ByRef certPass As String) As Boolean
        Dim cLogin As New frmEMRCertLogin
        cLogin.certPass = ""
        cLogin.ShowDialog()
        certPass = cLogin.certPass

        certLogin = True
    End Function

    ''' <summary>
    ''' Prepares a fresh certificate control and checks that the DN it reports matches the expected
    ''' certDN, ignoring case. Only on a match is the control handed back through certLib, for
    ''' CertificationBiz and verificationBiz to use.
    ''' </summary>
    Public Function certLoginBiz(certID As String, certPass As String, certDN As String, Optional certNumber As String = "", Optional notLoginShow As Boolean = False, Optional ByRef certLib As Object = Nothing) As Boolean
        Dim pCertLib As AXCROSSCERTLib.AxCrossCert
        Dim login_userdn As String

        pCertLib = New AXCROSSCERTLib.AxCrossCert
        If initializeBiz(pCertLib) = False Then GoTo certLoginBiz_return

        login_userdn = pCertLib.GetUserDn
        ' An empty expected DN fails immediately. The reported DN is not checked for emptiness on
        ' its own, but it can only pass if it equals certDN.
        If Trim(certDN) = "" Then GoTo certLoginBiz_return

        If UCase(certDN) <> UCase(login_userdn) Then
            Call Msg("로그인한 사용자의 인증서가 아닙니다.!!", MessageBoxButtons.OK, 1, "")
            GoTo certLoginBiz_return
        End If

        certLib = pCertLib
        pCertLib = Nothing
        certLoginBiz = True
certLoginBiz_return:
    End Function

    ''' <summary>
    ''' Signs certData with SHA1 through the late-bound control from certLoginBiz. An empty
    ''' signature counts as failure, and the control's own error text is shown.
    ''' </summary>
    Function CertificationBiz(certID As String, ByRef certPass As String, ByRef certDN As String, ByRef certNumber As String, ByRef certLib As Object, ByRef certData As String, ByRef encryptionData As String) As Boolean
        encryptionData = certLib.signData(certData, "SHA1", "")
        If Trim(encryptionData) = "" Then
            Call Msg("전자서명에 실패했습니다. [ " & certLib.GetErrorContent & " ]", MessageBoxButtons.OK, 1, "")
            GoTo CertificationBiz_return
        End If

        CertificationBiz = True
CertificationBiz_return:
    End Function

    ''' <summary>
    ''' Turns on validation flag 1 and then verifies the signed data with SHA1. An empty
    ''' verification result counts as failure and shows the control's error text.
    ''' </summary>
    Function verificationBiz(signedData As String, ByRef verificationData As String, ByRef certLib As Object) As Boolean
        Call certLib.SetValidationFlag(1)
        verificationData = certLib.VerifySignData(signedData, "SHA1")
        If Trim(verificationData) = "" Then
            Call Msg("전자서명에 실패했습니다. [ " & certLib.GetErrorContent & " ]", MessageBoxButtons.OK, 1, "")
            GoTo verificationBiz_return
        End If

        verificationBiz = True
verificationBiz_return:
    End Function

    ''' <summary>
    ''' Configures the control with the fixed server and root settings and the policy list from
    ''' policiesSeek. Any nonzero return from SetCommonInfoFromVal stops with a message and returns
    ''' False. The SEED setting is then applied without checking its return value.
    ''' </summary>
    Function initializeBiz(axccCert As AXCROSSCERTLib.AxCrossCert) As Boolean
        Dim policies As String
        Dim retVal As Long

        policies = policiesSeek()
        retVal = axccCert.SetCommonInfoFromVal("203.0.113.70", 4502, "203.0.113.180", 389, "203.0.113.180", 389, "CN=ROOT-RSA-CRL,OU=ROOTCA,O=KISA,C=KR", "no", policies)
        If retVal <> 0 Then
            Call Msg("인증 초기 설정에 실패했습니다.", MessageBoxButtons.OK, 1, "")
            axccCert = Nothing
            initializeBiz = False : GoTo initializeBiz_return
        End If

        retVal = axccCert.SetPKCSInform(1, 0, 0, 0, 0, 0, 0, 1, "SEED")

        initializeBiz = True
initializeBiz_return:
    End Function
End Module
