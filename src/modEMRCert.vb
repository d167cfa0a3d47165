' Wraps a certificate control hosted on frmEMRCert to log in, sign data and verify data. It also
' checks a yearly MySQL table for existing signature rows and turns control-character-delimited
' record strings into XML text. Each makingXml builder splits its input on character 5 between
' fields and on the pair of characters 2 then 4 between repeated records. It adds one child
' element per field through InsertNode, saves the document to its own fixed file under
' BasePath\temp, and returns that file's text through xmlFileRead. makeTempDir creates that
' folder, so it has to run before any builder saves. SqlValue escapes every value placed between
' quotes in the SQL built here.
Imports System.Xml
Imports System.IO
Module modEMRCert
    ''' <summary>
    ''' Shows frmEMRCert modally after seeding it with the certificate ID, password and DN, then
    ''' reports the form's nLogin flag. The flag is forced to False beforehand, so closing the
    ''' dialog without the form setting it yields False. After the dialog closes, only the password
    ''' is copied back to the caller; certDN keeps the value passed in.
    ''' </summary>
    Public Function SignKoreaLogin(certID As String, ByRef certPass As String, ByRef certDN As String) As Boolean
        Dim tForm As frmEMRCert = New frmEMRCert()
        tForm.certID = certID
        tForm.certPass = certPass
        tForm.certDN = certDN
        tForm.nLogin = False
        ' ShowDialog blocks until the form closes, so the reads below see the values the form left
        ' behind.
        tForm.ShowDialog()
        SignKoreaLogin = tForm.nLogin
        certPass = tForm.certPass
        ' The form is disposed only after its result and password have been copied out.
        tForm.Dispose()
        tForm = Nothing
    End Function
    ''' <summary>
    ''' Escapes a value for use inside single-quoted MySQL literals with MySqlHelper.EscapeString;
    ''' Nothing is turned into the empty string first, so the result is never Nothing.
    ''' </summary>
    Private Function SqlValue(value As String) As String
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(If(value, ""))
    End Function
    ''' <summary>
    ''' Builds an UPDATE that sets su_value on the setup rows whose su_kwamok and su_no match,
    ''' escaping all three values, and runs it through My_EXECUTE. When no row matches, the
    ''' statement changes nothing and no row is inserted.
    ''' </summary>
    Public Sub serverSetupUpdate(tCon As MySql.Data.MySqlClient.MySqlConnection, Saup As String, SuNO As String, suValue As String)
        Dim SQL As String = " UPDATE setup SET "
        SQL = SQL & " su_value = '" & SqlValue(suValue) & "' "
        SQL = SQL & " WHERE su_kwamok = '" & SqlValue(Saup) & "' "
        SQL = SQL & " AND su_no = '" & SqlValue(SuNO) & "' "
        My_EXECUTE(myCon, SQL, "")
    End Sub
    ''' <summary>
    ''' Signs certData with the certificate picked by certDN and certPass, using the skcCert control
    ''' of a newly created frmEMRCert that is never shown. Returns True only when the context call
    ''' returns a non-empty string and the Base64 signature is non-blank after trimming; the
    ''' signature comes back through encryptionData.
    ''' </summary>
    Public Function SignKoreaCertification(certID As String, ByRef certPass As String, ByRef certDN As String, ByRef certData As String, ByRef encryptionData As String) As Boolean
        Dim tForm As frmEMRCert = New frmEMRCert()
        Dim CertCon As AxSKCOMMAXLib.AxSKCommAX = tForm.skcCert
        Dim ret As String
        ' An empty result from SetMatchedContextExt is treated as a failed match, and signing is
        ' not attempted, leaving encryptionData as the caller passed it.
        ret = CertCon.SetMatchedContextExt(certDN, "", certPass, 257)
        If ret = "" Then
            SignKoreaCertification = False
            Exit Function
        End If
        ' encryptionData is assigned before the blank check, so on failure the caller still
        ' receives whatever the control returned, possibly only whitespace.
        encryptionData = CertCon.SignDataB64("", certData, 0)
        If Trim(encryptionData) = "" Then
            SignKoreaCertification = False
            Exit Function
        End If
        SignKoreaCertification = True
    End Function
    ''' <summary>
    ''' Verifies Base64 signed data with the skcCert control of a fresh, unshown frmEMRCert.
    ''' verificationData receives the control's output in every case, and the function returns False
    ''' when that output is blank after trimming.
    ''' </summary>
    Public Function SignKoreaVerification(signedData As String, ByRef verificationData As String) As Boolean
        Dim tForm As frmEMRCert = New frmEMRCert()
        Dim CertCon As AxSKCOMMAXLib.AxSKCommAX = tForm.skcCert
        verificationData = CertCon.VerifyDataB64(signedData, 0)
        If Trim(verificationData) = "" Then
            SignKoreaVerification = False
            Exit Function
        End If
        SignKoreaVerification = True
    End Function
    ''' <summary>
    ''' Returns True when the year table chosen by Ymd holds at least one row for the given section
    ''' and day that is neither in check state 2 nor flagged 1 in ec_dc. Section 01 narrows by
    ''' ec_jinchal equal to tJinchal and section 02 by ec_user equal to inUser; any other section
    ''' returns False without querying. Any exception raised while building or running the query is
    ''' caught and yields False.
    ''' </summary>
    Public Function CertListSeek(tCon As MySql.Data.MySqlClient.MySqlConnection, certSection As String, Ymd As String, inUser As String, Optional tJinchal As String = "", Optional Hanbang As Boolean = False) As Boolean
        Dim SQL As String
        ' The table name takes the first four characters of Ymd, so a Ymd starting with 1234 reads
        ' table emrcert1234; a Ymd shorter than four characters gives a shorter suffix.
        Dim emrcertR As String = "emrcert" & Mid$(Ymd, 1, 4)

        Try
            SQL = " SELECT * FROM " & emrcertR & " "
            SQL = SQL & " WHERE ec_index = '" & SqlValue(certSection) & "' "
            SQL = SQL & " AND ec_ymd = '" & SqlValue(Ymd) & "' "

            ' The case test trims certSection, so a padded code such as " 02" still picks its
            ' branch, while the ec_index condition above compares the value as passed.
            Select Case Trim(certSection)
                Case "01"
                    SQL = SQL & " AND ec_jinchal = '" & SqlValue(tJinchal) & "' "
                Case "02"
                    SQL = SQL & " AND ec_user = '" & SqlValue(inUser) & "' "
                Case Else
                    CertListSeek = False
                    Exit Function
            End Select
            ' Rows whose ec_check is 2 or whose ec_dc is 1 never count; by SQL comparison rules,
            ' rows with NULL in either column also fail these tests.
            SQL = SQL & " AND ec_check <> '2' "
            SQL = SQL & " AND ec_dc <> '1' "

            ' Only the number of rows matters; their contents are not inspected.
            If My_SELECT(myCon, SQL, WSREC.DBDir).Rows.Count = 0 Then
                CertListSeek = False
                Exit Function
            Else
                CertListSeek = True
            End If

        Catch ex As Exception
            CertListSeek = False
            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Creates BasePath\temp\ when Dir finds no directory there. The builders below save into this
    ''' folder, and XmlDocument.Save does not create missing directories.
    ''' </summary>
    Public Sub makeTempDir()
        Dim tempPath As String

        tempPath = BasePath & "\temp\"

        If Dir(tempPath, FileAttribute.Directory) = "" Then
            Directory.CreateDirectory(tempPath)
        End If
    End Sub
    ''' <summary>
    ''' Appends a child element named nodeName under oRoot and sets its text. Because the value goes
    ''' in through InnerText, characters such as &lt; and &amp; are escaped on save rather than read
    ''' as markup. nodeName must be a valid XML name or CreateElement throws, and omitting nodeValue
    ''' yields an empty element.
    ''' </summary>
    Public Sub InsertNode(oDom As XmlDocument, oRoot As XmlElement, nodeName As String, Optional nodeValue As String = "")
        Dim tmpNode As XmlElement

        tmpNode = oDom.CreateElement(nodeName)
        oRoot.AppendChild(tmpNode)
        tmpNode.InnerText = nodeValue
        tmpNode = Nothing
    End Sub
    ''' <summary>
    ''' Builds the visit record document: a fixed personal section from xmlJr, followed by up to
    ''' three repeated sections from xmlJy, xmlJc and xmlJs. Each repeated section is skipped when
    ''' its string is blank after trimming. The saved file is read back, so the caller gets the
    ''' serialized text with the declaration included.
    ''' </summary>
    Public Function makingXmlJinryo(Chart As String, Ymd As String, xmlJr As String, xmlJy As String, xmlJc As String, xmlJs As String) As String
        Dim oDom As XmlDocument = New XmlDocument
        Dim oPi As XmlProcessingInstruction
        Dim oRoot As XmlElement
        Dim oElmt As XmlElement
        Dim oElmt1 As XmlElement
        Dim tempPath As String

        tempPath = BasePath & "\temp\xmljinryo.xml"

        ' Any earlier output at this fixed path is deleted first, so the file read at the end
        ' holds only this call's document.
        If Dir(tempPath, FileAttribute.Normal) <> "" Then
            Kill(tempPath)
        End If

        ' The declaration is built as a processing instruction and inserted before the first
        ' child. The document is still empty here, so Item(0) is Nothing and InsertBefore simply
        ' adds it as the only node.
        oPi = oDom.CreateProcessingInstruction("xml", "version=""1.0"" encoding=""ks_c_5601-1987"" ")
        oDom.InsertBefore(oPi, oDom.ChildNodes.Item(0))
        oRoot = oDom.CreateElement("진료기록")
        oDom.AppendChild(oRoot)

        oElmt = oDom.CreateElement("인적사항")
        oRoot.AppendChild(oElmt)

        ' xmlJr must hold at least 16 fields separated by character 5. Fewer makes a fixed index
        ' run past the array and throws IndexOutOfRangeException, and fields past the sixteenth
        ' are ignored.
        Dim tmpJinryo() As String = Split(xmlJr, Chr(5))
        InsertNode(oDom, oElmt, "jr_saup", tmpJinryo(0))
        InsertNode(oDom, oElmt, "jr_weibgu", tmpJinryo(1))
        InsertNode(oDom, oElmt, "jr_chart", tmpJinryo(2))
        InsertNode(oDom, oElmt, "jr_yuhyung", tmpJinryo(3))
        InsertNode(oDom, oElmt, "jr_jinchal", tmpJinryo(4))
        InsertNode(oDom, oElmt, "jr_ymd", tmpJinryo(5))
        InsertNode(oDom, oElmt, "jr_suname", tmpJinryo(6))
        InsertNode(oDom, oElmt, "jr_sex", tmpJinryo(7))
        InsertNode(oDom, oElmt, "jr_age", tmpJinryo(8))
        InsertNode(oDom, oElmt, "jr_chojae", tmpJinryo(9))
        InsertNode(oDom, oElmt, "jr_gongsang", tmpJinryo(10))
        InsertNode(oDom, oElmt, "jr_jongbl", tmpJinryo(11))
        InsertNode(oDom, oElmt, "jr_saupkiho", tmpJinryo(12))
        InsertNode(oDom, oElmt, "jr_jungno", tmpJinryo(13))
        InsertNode(oDom, oElmt, "jr_dockind", tmpJinryo(14))
        InsertNode(oDom, oElmt, "jr_docmeonheo", tmpJinryo(15))
        oElmt = Nothing

        ' Trim means a string of only spaces counts as absent, so no empty section element is
        ' written for it.
        If Trim(xmlJy) <> "" Then
            oElmt = oDom.CreateElement("진료내역")
            oRoot.AppendChild(oElmt)
            ' Records are separated by character 2 followed by character 4, and each record's
            ' fields by character 5. Two records joined by that pair produce children JY1 and JY2,
            ' each needing 16 fields. A trailing separator leaves an empty last record that splits
            ' into one element, so reading its second field throws.
            Dim tmpsplitJy() As String = Split(xmlJy, Chr(2) & Chr(4))
            Dim tmpJy() As String
            Dim ii As Long

            For ii = 0 To UBound(tmpsplitJy)
                ' Child names are numbered from 1 by adding one to the zero-based loop index.
                oElmt1 = oDom.CreateElement("JY" & (ii + 1))
                oElmt.AppendChild(oElmt1)
                tmpJy = Split(tmpsplitJy(ii), Chr(5))
                InsertNode(oDom, oElmt1, "jy_yscode", tmpJy(0))
                InsertNode(oDom, oElmt1, "jy_ysmyung", tmpJy(1))
                InsertNode(oDom, oElmt1, "jy_gu", tmpJy(2))
                InsertNode(oDom, oElmt1, "jy_wecode", tmpJy(3))
                InsertNode(oDom, oElmt1, "jy_ilto", tmpJy(4))
                InsertNode(oDom, oElmt1, "jy_haesu", tmpJy(5))
                InsertNode(oDom, oElmt1, "jy_chongto", tmpJy(6))
                InsertNode(oDom, oElmt1, "jy_yongbup", tmpJy(7))
                InsertNode(oDom, oElmt1, "jy_chamgo", tmpJy(8))
                InsertNode(oDom, oElmt1, "jy_hcode", tmpJy(9))
                InsertNode(oDom, oElmt1, "jy_mcode", tmpJy(10))
                InsertNode(oDom, oElmt1, "jy_bcode", tmpJy(11))
                InsertNode(oDom, oElmt1, "jy_jcode", tmpJy(12))
                InsertNode(oDom, oElmt1, "jy_gyobu", tmpJy(13))
                InsertNode(oDom, oElmt1, "jy_dockind", tmpJy(14))
                InsertNode(oDom, oElmt1, "jy_docmeonheo", tmpJy(15))
                oElmt1 = Nothing
            Next

            oElmt = Nothing
        End If

        If Trim(xmlJc) <> "" Then
            oElmt = oDom.CreateElement("참고내역")
            oRoot.AppendChild(oElmt)
            ' Same record splitting as the JY section, but each JC record needs at least four
            ' fields.
            Dim tmpsplitJc() As String = Split(xmlJc, Chr(2) & Chr(4))
            Dim tmpJc() As String
            Dim jj As Long

            For jj = 0 To UBound(tmpsplitJc)
                oElmt1 = oDom.CreateElement("JC" & (jj + 1))
                oElmt.AppendChild(oElmt1)
                tmpJc = Split(tmpsplitJc(jj), Chr(5))
                InsertNode(oDom, oElmt1, "jc_chgubun", tmpJc(0))
                InsertNode(oDom, oElmt1, "jc_spgubun", tmpJc(1))
                InsertNode(oDom, oElmt1, "jc_spcode", tmpJc(2))
                InsertNode(oDom, oElmt1, "jc_chamgo", tmpJc(3))
                oElmt1 = Nothing
            Next

            oElmt = Nothing
        End If

        If Trim(xmlJs) <> "" Then
            oElmt = oDom.CreateElement("상병내역")
            oRoot.AppendChild(oElmt)
            ' Each JS record needs at least nine fields, written in order from js_skcode to
            ' js_docmeonheo.
            Dim tmpsplitJs() As String = Split(xmlJs, Chr(2) & Chr(4))
            Dim tmpJs() As String
            Dim kk As Long

            For kk = 0 To UBound(tmpsplitJs)
                oElmt1 = oDom.CreateElement("JS" & (kk + 1))
                oElmt.AppendChild(oElmt1)
                tmpJs = Split(tmpsplitJs(kk), Chr(5))
                InsertNode(oDom, oElmt1, "js_skcode", tmpJs(0))
                InsertNode(oDom, oElmt1, "js_part", tmpJs(1))
                InsertNode(oDom, oElmt1, "js_kwamok", tmpJs(2))
                InsertNode(oDom, oElmt1, "js_symd", tmpJs(3))
                InsertNode(oDom, oElmt1, "js_sanghae", tmpJs(4))
                InsertNode(oDom, oElmt1, "js_specialcode", tmpJs(5))
                InsertNode(oDom, oElmt1, "js_result", tmpJs(6))
                InsertNode(oDom, oElmt1, "js_dockind", tmpJs(7))
                InsertNode(oDom, oElmt1, "js_docmeonheo", tmpJs(8))
                oElmt1 = Nothing
            Next

            oElmt = Nothing
        End If

        ' Saving requires BasePath\temp to exist, which makeTempDir ensures.
        oDom.Save(tempPath)

        oRoot = Nothing
        oDom = Nothing

        makingXmlJinryo = xmlFileRead(tempPath)
    End Function
    ''' <summary>
    ''' Same sections, separators and skipping rules as makingXmlJinryo under a different root
    ''' element. The difference is that each JY record carries 22 fields: six extra fields sit
    ''' between jy_chamgo and jy_hcode, shifting the later fields to indexes 15 through 21.
    ''' </summary>
    Public Function makingXmlHJinryo(Chart As String, Ymd As String, xmlJr As String, xmlJy As String, xmlJc As String, xmlJs As String) As String
        Dim oDom As XmlDocument = New XmlDocument
        Dim oPi As XmlProcessingInstruction
        Dim oRoot As XmlElement
        Dim oElmt As XmlElement
        Dim oElmt1 As XmlElement
        Dim tempPath As String

        ' Uses its own file, so it does not overwrite the output of makingXmlJinryo.
        tempPath = BasePath & "\temp\xmlhjinryo.xml"

        If Dir(tempPath, FileAttribute.Normal) <> "" Then
            Kill(tempPath)
        End If

        oPi = oDom.CreateProcessingInstruction("xml", "version=""1.0"" encoding=""ks_c_5601-1987"" ")
        oDom.InsertBefore(oPi, oDom.ChildNodes.Item(0))
        oRoot = oDom.CreateElement("한방진료기록")
        oDom.AppendChild(oRoot)

        oElmt = oDom.CreateElement("인적사항")
        oRoot.AppendChild(oElmt)

        Dim tmpJinryo() As String = Split(xmlJr, Chr(5))
        InsertNode(oDom, oElmt, "jr_saup", tmpJinryo(0))
        InsertNode(oDom, oElmt, "jr_weibgu", tmpJinryo(1))
        InsertNode(oDom, oElmt, "jr_chart", tmpJinryo(2))
        InsertNode(oDom, oElmt, "jr_yuhyung", tmpJinryo(3))
        InsertNode(oDom, oElmt, "jr_jinchal", tmpJinryo(4))
        InsertNode(oDom, oElmt, "jr_ymd", tmpJinryo(5))
        InsertNode(oDom, oElmt, "jr_suname", tmpJinryo(6))
        InsertNode(oDom, oElmt, "jr_sex", tmpJinryo(7))
        InsertNode(oDom, oElmt, "jr_age", tmpJinryo(8))
        InsertNode(oDom, oElmt, "jr_chojae", tmpJinryo(9))
        InsertNode(oDom, oElmt, "jr_gongsang", tmpJinryo(10))
        InsertNode(oDom, oElmt, "jr_jongbl", tmpJinryo(11))
        InsertNode(oDom, oElmt, "jr_saupkiho", tmpJinryo(12))
        InsertNode(oDom, oElmt, "jr_jungno", tmpJinryo(13))
        InsertNode(oDom, oElmt, "jr_dockind", tmpJinryo(14))
        InsertNode(oDom, oElmt, "jr_docmeonheo", tmpJinryo(15))
        oElmt = Nothing

        If Trim(xmlJy) <> "" Then
            oElmt = oDom.CreateElement("진료내역")
            oRoot.AppendChild(oElmt)
            ' A JY record with fewer than 22 fields throws once a fixed index passes its end.
            Dim tmpsplitJy() As String = Split(xmlJy, Chr(2) & Chr(4))
            Dim tmpJy() As String
            Dim ii As Long

            For ii = 0 To UBound(tmpsplitJy)
                oElmt1 = oDom.CreateElement("JY" & (ii + 1))
                oElmt.AppendChild(oElmt1)
                tmpJy = Split(tmpsplitJy(ii), Chr(5))
                InsertNode(oDom, oElmt1, "jy_yscode", tmpJy(0))
                InsertNode(oDom, oElmt1, "jy_ysmyung", tmpJy(1))
                InsertNode(oDom, oElmt1, "jy_gu", tmpJy(2))
                InsertNode(oDom, oElmt1, "jy_wecode", tmpJy(3))
                InsertNode(oDom, oElmt1, "jy_ilto", tmpJy(4))
                InsertNode(oDom, oElmt1, "jy_haesu", tmpJy(5))
                InsertNode(oDom, oElmt1, "jy_chongto", tmpJy(6))
                InsertNode(oDom, oElmt1, "jy_yongbup", tmpJy(7))
                InsertNode(oDom, oElmt1, "jy_chamgo", tmpJy(8))
                InsertNode(oDom, oElmt1, "jy_basis", tmpJy(9))
                InsertNode(oDom, oElmt1, "jy_secode", tmpJy(10))
                InsertNode(oDom, oElmt1, "jy_chim", tmpJy(11))
                InsertNode(oDom, oElmt1, "jy_hyul1", tmpJy(12))
                InsertNode(oDom, oElmt1, "jy_hyul2", tmpJy(13))
                InsertNode(oDom, oElmt1, "jy_hyul3", tmpJy(14))
                InsertNode(oDom, oElmt1, "jy_hcode", tmpJy(15))
                InsertNode(oDom, oElmt1, "jy_mcode", tmpJy(16))
                InsertNode(oDom, oElmt1, "jy_bcode", tmpJy(17))
                InsertNode(oDom, oElmt1, "jy_jcode", tmpJy(18))
                InsertNode(oDom, oElmt1, "jy_gyobu", tmpJy(19))
                InsertNode(oDom, oElmt1, "jy_dockind", tmpJy(20))
                InsertNode(oDom, oElmt1, "jy_docmeonheo", tmpJy(21))

                oElmt1 = Nothing
            Next

            oElmt = Nothing
        End If

        If Trim(xmlJc) <> "" Then
            oElmt = oDom.CreateElement("참고내역")
            oRoot.AppendChild(oElmt)
            Dim tmpsplitJc() As String = Split(xmlJc, Chr(2) & Chr(4))
            Dim tmpJc() As String
            Dim jj As Long

            For jj = 0 To UBound(tmpsplitJc)
                oElmt1 = oDom.CreateElement("JC" & (jj + 1))
                oElmt.AppendChild(oElmt1)
                tmpJc = Split(tmpsplitJc(jj), Chr(5))
                InsertNode(oDom, oElmt1, "jc_chgubun", tmpJc(0))
                InsertNode(oDom, oElmt1, "jc_spgubun", tmpJc(1))
                InsertNode(oDom, oElmt1, "jc_spcode", tmpJc(2))
                InsertNode(oDom, oElmt1, "jc_chamgo", tmpJc(3))
                oElmt1 = Nothing
            Next

            oElmt = Nothing
        End If

        If Trim(xmlJs) <> "" Then
            oElmt = oDom.CreateElement("상병내역")
            oRoot.AppendChild(oElmt)
            Dim tmpsplitJs() As String = Split(xmlJs, Chr(2) & Chr(4))
            Dim tmpJs() As String
            Dim kk As Long

            For kk = 0 To UBound(tmpsplitJs)
                oElmt1 = oDom.CreateElement("JS" & (kk + 1))
                oElmt.AppendChild(oElmt1)
                tmpJs = Split(tmpsplitJs(kk), Chr(5))
                InsertNode(oDom, oElmt1, "js_skcode", tmpJs(0))
                InsertNode(oDom, oElmt1, "js_part", tmpJs(1))
                InsertNode(oDom, oElmt1, "js_kwamok", tmpJs(2))
                InsertNode(oDom, oElmt1, "js_symd", tmpJs(3))
                InsertNode(oDom, oElmt1, "js_sanghae", tmpJs(4))
                InsertNode(oDom, oElmt1, "js_specialcode", tmpJs(5))
                InsertNode(oDom, oElmt1, "js_result", tmpJs(6))
                InsertNode(oDom, oElmt1, "js_dockind", tmpJs(7))
                InsertNode(oDom, oElmt1, "js_docmeonheo", tmpJs(8))
                oElmt1 = Nothing
            Next

            oElmt = Nothing
        End If

        oDom.Save(tempPath)

        oRoot = Nothing
        oDom = Nothing

        makingXmlHJinryo = xmlFileRead(tempPath)
    End Function
    ''' <summary>
    ''' Builds a flat progress document whose root element is named by Program, with one child per
    ''' field of xmlProg. Program is used unchanged as the element name, so it must be a valid XML
    ''' name or CreateElement throws.
    ''' </summary>
    Public Function makingXmlProgress(Chart As String, Ymd As String, Program As String, xmlProg As String) As String
        Dim oDom As XmlDocument = New XmlDocument
        Dim oPi As XmlProcessingInstruction
        Dim oRoot As XmlElement

        Dim tempPath As String

        tempPath = BasePath & "\temp\xmlprogress.xml"

        If Dir(tempPath, FileAttribute.Normal) <> "" Then
            Kill(tempPath)
        End If

        oPi = oDom.CreateProcessingInstruction("xml", "version=""1.0"" encoding=""ks_c_5601-1987"" ")
        oDom.InsertBefore(oPi, oDom.ChildNodes.Item(0))
        oRoot = oDom.CreateElement(Program)
        oDom.AppendChild(oRoot)

        ' Nine fields are required, and the three cancellation fields are added only when the
        ' split has more than nine elements. Twelve fields give UBound 11 and all three are
        ' written; ten or eleven fields pass the test but then index past the end and throw.
        Dim tmpProg() As String = Split(xmlProg, Chr(5))
        InsertNode(oDom, oRoot, "prog_saup", tmpProg(0))
        InsertNode(oDom, oRoot, "prog_weibgu", tmpProg(1))
        InsertNode(oDom, oRoot, "prog_chart", tmpProg(2))
        InsertNode(oDom, oRoot, "prog_yuhyung", tmpProg(3))
        InsertNode(oDom, oRoot, "prog_jinchal", tmpProg(4))
        InsertNode(oDom, oRoot, "prog_ymd", tmpProg(5))
        InsertNode(oDom, oRoot, "prog_time", tmpProg(6))
        InsertNode(oDom, oRoot, "prog_progress", tmpProg(7))
        InsertNode(oDom, oRoot, "prog_username", tmpProg(8))
        If UBound(tmpProg) > 8 Then
            InsertNode(oDom, oRoot, "prog_dc", tmpProg(9))
            InsertNode(oDom, oRoot, "prog_dcuser", tmpProg(10))
            InsertNode(oDom, oRoot, "prog_idcdate", tmpProg(11))
        End If

        oDom.Save(tempPath)

        oRoot = Nothing
        oDom = Nothing

        makingXmlProgress = xmlFileRead(tempPath)
    End Function
    ''' <summary>
    ''' Builds the nursing record document: a personal section from xmlNsInjuk and, when xmlNs is
    ''' not blank, numbered NS entries from xmlNs. The entries are wrapped in a child element that
    ''' reuses the root's own name.
    ''' </summary>
    Public Function makingXmlNs(Chart As String, Ymd As String, xmlNsInjuk As String, xmlNs As String) As String
        Dim oDom As XmlDocument = New XmlDocument
        Dim oPi As XmlProcessingInstruction
        Dim oRoot As XmlElement
        Dim oElmt As XmlElement
        Dim oElmt1 As XmlElement
        Dim tempPath As String

        tempPath = BasePath & "\temp\xmlns.xml"

        If Dir(tempPath, FileAttribute.Normal) <> "" Then
            Kill(tempPath)
        End If

        oPi = oDom.CreateProcessingInstruction("xml", "version=""1.0"" encoding=""ks_c_5601-1987"" ")
        oDom.InsertBefore(oPi, oDom.ChildNodes.Item(0))
        oRoot = oDom.CreateElement("간호기록")
        oDom.AppendChild(oRoot)

        oElmt = oDom.CreateElement("인적사항")
        oRoot.AppendChild(oElmt)
        ' Seven fields are required. When the split has more than seven, indexes 7 to 9 are read
        ' as well, so exactly eight or nine fields throw.
        Dim tmpNsInjuk() As String = Split(xmlNsInjuk, Chr(5))
        InsertNode(oDom, oElmt, "ns_saup", tmpNsInjuk(0))
        InsertNode(oDom, oElmt, "ns_chart", tmpNsInjuk(1))
        InsertNode(oDom, oElmt, "ns_ibymd", tmpNsInjuk(2))
        InsertNode(oDom, oElmt, "ns_ymd", tmpNsInjuk(3))
        InsertNode(oDom, oElmt, "ns_yuhyung", tmpNsInjuk(4))
        InsertNode(oDom, oElmt, "ns_jinchal", tmpNsInjuk(5))
        InsertNode(oDom, oElmt, "ns_suname", tmpNsInjuk(6))
        If UBound(tmpNsInjuk) > 6 Then
            InsertNode(oDom, oElmt, "ns_idc", tmpNsInjuk(7))
            InsertNode(oDom, oElmt, "ns_idcuser", tmpNsInjuk(8))
            InsertNode(oDom, oElmt, "ns_idcdate", tmpNsInjuk(9))
        End If
        oElmt = Nothing

        If Trim(xmlNs) <> "" Then
            oElmt = oDom.CreateElement("간호기록")
            oRoot.AppendChild(oElmt)
            Dim tmpsplitNs() As String = Split(xmlNs, Chr(2) & Chr(4))
            Dim tmpNs() As String
            Dim ii As Long

            For ii = 0 To UBound(tmpsplitNs)
                oElmt1 = oDom.CreateElement("NS" & (ii + 1))
                oElmt.AppendChild(oElmt1)
                ' Each entry needs six fields. With more than six, indexes 6 to 8 are read too, so
                ' an entry of seven or eight fields throws.
                tmpNs = Split(tmpsplitNs(ii), Chr(5))
                InsertNode(oDom, oElmt1, "ns_dup", tmpNs(0))
                InsertNode(oDom, oElmt1, "ns_time", tmpNs(1))
                InsertNode(oDom, oElmt1, "ns_nurse", tmpNs(2))
                InsertNode(oDom, oElmt1, "ns_neyong1", tmpNs(3))
                InsertNode(oDom, oElmt1, "ns_neyong2", tmpNs(4))
                InsertNode(oDom, oElmt1, "ns_username", tmpNs(5))
                If UBound(tmpNs) > 5 Then
                    InsertNode(oDom, oElmt1, "ns_dc", tmpNs(6))
                    InsertNode(oDom, oElmt1, "ns_dcuser", tmpNs(7))
                    InsertNode(oDom, oElmt1, "ns_dcdate", tmpNs(8))
                End If
                oElmt1 = Nothing
            Next

            oElmt = Nothing
        End If

        oDom.Save(tempPath)

        oRoot = Nothing
        oDom = Nothing

        makingXmlNs = xmlFileRead(tempPath)
    End Function
    ''' <summary>
    ''' Builds a flat checklist document from one record of xmlLDRG. Fifteen fields are required;
    ''' when more are present, indexes 15 to 17 are added, so exactly sixteen or seventeen fields
    ''' throw.
    ''' </summary>
    Public Function makingXmlLDRG(Chart As String, Ymd As String, xmlLDRG As String) As String
        Dim oDom As XmlDocument = New XmlDocument
        Dim oPi As XmlProcessingInstruction
        Dim oRoot As XmlElement
        Dim tempPath As String

        tempPath = BasePath & "\temp\xmlLDRG.xml"

        If Dir(tempPath, FileAttribute.Normal) <> "" Then
            Kill(tempPath)
        End If

        oPi = oDom.CreateProcessingInstruction("xml", "version=""1.0"" encoding=""ks_c_5601-1987"" ")
        oDom.InsertBefore(oPi, oDom.ChildNodes.Item(0))
        oRoot = oDom.CreateElement("장기요양점검표")
        oDom.AppendChild(oRoot)

        Dim tmpLDRG() As String = Split(xmlLDRG, Chr(5))
        InsertNode(oDom, oRoot, "ldl_saup", tmpLDRG(0))
        InsertNode(oDom, oRoot, "ldl_chart", tmpLDRG(1))
        InsertNode(oDom, oRoot, "ldl_yuhyung", tmpLDRG(2))
        InsertNode(oDom, oRoot, "ldl_fibymd", tmpLDRG(3))
        InsertNode(oDom, oRoot, "ldl_ibymd", tmpLDRG(4))
        InsertNode(oDom, oRoot, "ldl_ymd", tmpLDRG(5))
        InsertNode(oDom, oRoot, "ldl_startymd", tmpLDRG(6))
        InsertNode(oDom, oRoot, "ldl_suname", tmpLDRG(7))
        InsertNode(oDom, oRoot, "ldl_sex", tmpLDRG(8))
        InsertNode(oDom, oRoot, "ldl_age", tmpLDRG(9))
        InsertNode(oDom, oRoot, "ldl_bscode", tmpLDRG(10))
        InsertNode(oDom, oRoot, "ldl_sanjaekiho", tmpLDRG(11))
        InsertNode(oDom, oRoot, "ldl_tester", tmpLDRG(12))
        InsertNode(oDom, oRoot, "ldl_username", tmpLDRG(13))
        InsertNode(oDom, oRoot, "ldl_data", tmpLDRG(14))
        If UBound(tmpLDRG) > 14 Then
            InsertNode(oDom, oRoot, "ldl_dc", tmpLDRG(15))
            InsertNode(oDom, oRoot, "ldl_dcuser", tmpLDRG(16))
            InsertNode(oDom, oRoot, "ldl_dcdate", tmpLDRG(17))
        End If
        oDom.Save(tempPath)

        oRoot = Nothing
        oDom = Nothing

        makingXmlLDRG = xmlFileRead(tempPath)
    End Function
    ''' <summary>
    ''' Same flat pattern as makingXmlLDRG with its own root and file, but the layout has no
    ''' counterparts of ldl_fibymd and ldl_sanjaekiho. That leaves thirteen required fields, and
    ''' more than thirteen adds indexes 13 to 15.
    ''' </summary>
    Public Function makingXmlPNE(Chart As String, Ymd As String, xmlLDRG As String) As String
        Dim oDom As XmlDocument = New XmlDocument
        Dim oPi As XmlProcessingInstruction
        Dim oRoot As XmlElement
        Dim tempPath As String

        tempPath = BasePath & "\temp\xmlPNE.xml"

        If Dir(tempPath, FileAttribute.Normal) <> "" Then
            Kill(tempPath)
        End If

        oPi = oDom.CreateProcessingInstruction("xml", "version=""1.0"" encoding=""ks_c_5601-1987"" ")
        oDom.InsertBefore(oPi, oDom.ChildNodes.Item(0))
        oRoot = oDom.CreateElement("폐렴점검표")
        oDom.AppendChild(oRoot)

        Dim tmpLDRG() As String = Split(xmlLDRG, Chr(5))
        InsertNode(oDom, oRoot, "pne_saup", tmpLDRG(0))
        InsertNode(oDom, oRoot, "pne_chart", tmpLDRG(1))
        InsertNode(oDom, oRoot, "pne_yuhyung", tmpLDRG(2))
        InsertNode(oDom, oRoot, "pne_ibymd", tmpLDRG(3))
        InsertNode(oDom, oRoot, "pne_ymd", tmpLDRG(4))
        InsertNode(oDom, oRoot, "pne_startymd", tmpLDRG(5))
        InsertNode(oDom, oRoot, "pne_suname", tmpLDRG(6))
        InsertNode(oDom, oRoot, "pne_sex", tmpLDRG(7))
        InsertNode(oDom, oRoot, "pne_age", tmpLDRG(8))
        InsertNode(oDom, oRoot, "pne_bscode", tmpLDRG(9))
        InsertNode(oDom, oRoot, "pne_tester", tmpLDRG(10))
        InsertNode(oDom, oRoot, "pne_username", tmpLDRG(11))
        InsertNode(oDom, oRoot, "pne_data", tmpLDRG(12))
        If UBound(tmpLDRG) > 12 Then
            InsertNode(oDom, oRoot, "pne_dc", tmpLDRG(13))
            InsertNode(oDom, oRoot, "pne_dcuser", tmpLDRG(14))
            InsertNode(oDom, oRoot, "pne_dcdate", tmpLDRG(15))
        End If

        oDom.Save(tempPath)

        oRoot = Nothing
        oDom = Nothing

        makingXmlPNE = xmlFileRead(tempPath)
    End Function
    ''' <summary>
    ''' Field layout and optional tail match makingXmlPNE, with sep_ element names, a different root
    ''' and its own file.
    ''' </summary>
    Public Function makingXmlSEP(Chart As String, Ymd As String, xmlLDRG As String) As String
        Dim oDom As XmlDocument = New XmlDocument
        Dim oPi As XmlProcessingInstruction
        Dim oRoot As XmlElement
        Dim tempPath As String

        tempPath = BasePath & "\temp\xmlsep.xml"

        If Dir(tempPath, FileAttribute.Normal) <> "" Then
            Kill(tempPath)
        End If

        oPi = oDom.CreateProcessingInstruction("xml", "version=""1.0"" encoding=""ks_c_5601-1987"" ")
        oDom.InsertBefore(oPi, oDom.ChildNodes.Item(0))
        oRoot = oDom.CreateElement("패혈증점검표")
        oDom.AppendChild(oRoot)

        Dim tmpLDRG() As String = Split(xmlLDRG, Chr(5))
        InsertNode(oDom, oRoot, "sep_saup", tmpLDRG(0))
        InsertNode(oDom, oRoot, "sep_chart", tmpLDRG(1))
        InsertNode(oDom, oRoot, "sep_yuhyung", tmpLDRG(2))
        InsertNode(oDom, oRoot, "sep_ibymd", tmpLDRG(3))
        InsertNode(oDom, oRoot, "sep_ymd", tmpLDRG(4))
        InsertNode(oDom, oRoot, "sep_startymd", tmpLDRG(5))
        InsertNode(oDom, oRoot, "sep_suname", tmpLDRG(6))
        InsertNode(oDom, oRoot, "sep_sex", tmpLDRG(7))
        InsertNode(oDom, oRoot, "sep_age", tmpLDRG(8))
        InsertNode(oDom, oRoot, "sep_bscode", tmpLDRG(9))
        InsertNode(oDom, oRoot, "sep_tester", tmpLDRG(10))
        InsertNode(oDom, oRoot, "sep_username", tmpLDRG(11))
        InsertNode(oDom, oRoot, "sep_data", tmpLDRG(12))
        If UBound(tmpLDRG) > 12 Then
            InsertNode(oDom, oRoot, "sep_dc", tmpLDRG(13))
            InsertNode(oDom, oRoot, "sep_dcuser", tmpLDRG(14))
            InsertNode(oDom, oRoot, "sep_dcdate", tmpLDRG(15))
        End If

        oDom.Save(tempPath)

        oRoot = Nothing
        oDom = Nothing

        makingXmlSEP = xmlFileRead(tempPath)
    End Function
    ''' <summary>
    ''' Like makingXmlProgress, the root is named by Program unchanged, but this is a 15-field
    ''' layout written to its own file. More than fifteen fields adds indexes 15 to 17, so sixteen
    ''' or seventeen fields throw.
    ''' </summary>
    Public Function makingXmlPtProgress(Chart As String, Ymd As String, Program As String, xmlProg As String) As String
        Dim oDom As XmlDocument = New XmlDocument
        Dim oPi As XmlProcessingInstruction
        Dim oRoot As XmlElement

        Dim tempPath As String

        tempPath = BasePath & "\temp\xmlptprogress.xml"

        If Dir(tempPath, FileAttribute.Normal) <> "" Then
            Kill(tempPath)
        End If

        oPi = oDom.CreateProcessingInstruction("xml", "version=""1.0"" encoding=""ks_c_5601-1987"" ")
        oDom.InsertBefore(oPi, oDom.ChildNodes.Item(0))
        oRoot = oDom.CreateElement(Program)
        oDom.AppendChild(oRoot)

        Dim tmpProg() As String = Split(xmlProg, Chr(5))
        InsertNode(oDom, oRoot, "prog_saup", tmpProg(0))
        InsertNode(oDom, oRoot, "prog_weibgu", tmpProg(1))
        InsertNode(oDom, oRoot, "prog_chart", tmpProg(2))
        InsertNode(oDom, oRoot, "prog_ymd", tmpProg(3))
        InsertNode(oDom, oRoot, "prog_operator", tmpProg(4))
        InsertNode(oDom, oRoot, "prog_opername", tmpProg(5))
        InsertNode(oDom, oRoot, "prog_jcode", tmpProg(6))
        InsertNode(oDom, oRoot, "prog_base", tmpProg(7))
        InsertNode(oDom, oRoot, "prog_basename", tmpProg(8))
        InsertNode(oDom, oRoot, "prog_baseetc", tmpProg(9))
        InsertNode(oDom, oRoot, "prog_etcname", tmpProg(10))
        InsertNode(oDom, oRoot, "prog_yscode", tmpProg(11))
        InsertNode(oDom, oRoot, "prog_ysmyung", tmpProg(12))
        InsertNode(oDom, oRoot, "prog_progress", tmpProg(13))
        InsertNode(oDom, oRoot, "prog_username", tmpProg(14))
        If UBound(tmpProg) > 14 Then
            InsertNode(oDom, oRoot, "prog_dc", tmpProg(15))
            InsertNode(oDom, oRoot, "prog_dcuser", tmpProg(16))
            InsertNode(oDom, oRoot, "prog_dcdate", tmpProg(17))
        End If

        oDom.Save(tempPath)

        oRoot = Nothing
        oDom = Nothing

        makingXmlPtProgress = xmlFileRead(tempPath)
    End Function
    ''' <summary>
    ''' Builds the therapy session document from 16 required fields of xmlProg, plus indexes 16 to
    ''' 18 when more than sixteen are present.
    ''' </summary>
    Public Function makingXmlPsyTherapy(Chart As String, Ymd As String, Program As String, xmlProg As String) As String
        Dim oDom As XmlDocument = New XmlDocument
        Dim oPi As XmlProcessingInstruction
        Dim oRoot As XmlElement

        Dim tempPath As String

        tempPath = BasePath & "\temp\xmlpsytherapy.xml"

        If Dir(tempPath, FileAttribute.Normal) <> "" Then
            Kill(tempPath)
        End If

        oPi = oDom.CreateProcessingInstruction("xml", "version=""1.0"" encoding=""ks_c_5601-1987"" ")
        oDom.InsertBefore(oPi, oDom.ChildNodes.Item(0))
        ' Parentheses are not allowed in XML element names, so each one in Program becomes an
        ' underscore: a Program of ab(c) gives the root ab_c_. Other characters invalid in names
        ' still make CreateElement throw.
        oRoot = oDom.CreateElement(Replace(Replace(Program, "(", "_"), ")", "_"))
        oDom.AppendChild(oRoot)

        Dim tmpProg() As String = Split(xmlProg, Chr(5))
        InsertNode(oDom, oRoot, "ps_pgauto", tmpProg(0))
        InsertNode(oDom, oRoot, "ps_gubun", tmpProg(1))
        InsertNode(oDom, oRoot, "ps_saup", tmpProg(2))
        InsertNode(oDom, oRoot, "ps_weibgu", tmpProg(3))
        InsertNode(oDom, oRoot, "ps_chart", tmpProg(4))
        InsertNode(oDom, oRoot, "ps_jinchal", tmpProg(5))
        InsertNode(oDom, oRoot, "ps_ymd", tmpProg(6))
        InsertNode(oDom, oRoot, "ps_dup", tmpProg(7))
        InsertNode(oDom, oRoot, "ps_stime", tmpProg(8))
        InsertNode(oDom, oRoot, "ps_etime", tmpProg(9))
        InsertNode(oDom, oRoot, "ps_program", tmpProg(10))
        InsertNode(oDom, oRoot, "ps_theme", tmpProg(11))
        InsertNode(oDom, oRoot, "ps_content", tmpProg(12))
        InsertNode(oDom, oRoot, "ps_yscode", tmpProg(13))
        InsertNode(oDom, oRoot, "ps_ysmyung", tmpProg(14))
        InsertNode(oDom, oRoot, "ps_username", tmpProg(15))
        If UBound(tmpProg) > 15 Then
            InsertNode(oDom, oRoot, "ps_dc", tmpProg(16))
            InsertNode(oDom, oRoot, "ps_canceluser", tmpProg(17))
            InsertNode(oDom, oRoot, "ps_cadate", tmpProg(18))
        End If

        oDom.Save(tempPath)

        oRoot = Nothing
        oDom = Nothing

        makingXmlPsyTherapy = xmlFileRead(tempPath)
    End Function
    ''' <summary>
    ''' Returns the whole text of the file a builder has just saved, closing and disposing the
    ''' reader once it has been read.
    ''' </summary>
    Private Function xmlFileRead(xmlFile As String) As String
        Dim tmpXml As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(xmlFile)

        xmlFileRead = tmpXml.ReadToEnd
        tmpXml.Close()
        tmpXml.Dispose()
    End Function

End Module
