' Manages user certificates through two spreadsheets: a user list split into sheets by
' user_jungji, and a certificate list filtered by date and validity. firstSetting must run first.
' It stores the connection and server address, reads Setup31, and for Setup31 "3" loads hosR or
' offers to register a hospital. Clicking a user row copies its fields into the edit boxes and
' enables the buttons that fit its certificate status. Insert, update and delete validate the
' boxes, make the call chosen by Setup31, rewrite the member row's certificate columns on success,
' and reload the lists through ListLoad.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports pelnodexModCommon.modCommon
Imports pelnodexModComSpread.modComSpread
Imports System.ServiceModel
Imports DevComponents.DotNetBar
Imports MySql.Data
Imports MySql.Data.Types
Imports MySql.Data.MySqlClient
Public Class frmEMRCertManagement
    ''' <summary>
    ''' Set from myCon in firstSetting and passed to memberInquery, hospitalLoad and the hospital
    ''' dialog, while the SELECT and UPDATE statements here use myCon directly.
    ''' </summary>
    Dim dbCon As MySqlConnection

    ''' <summary>
    ''' Address and port given to firstSetting and handed on to the Setup31 "2" calls in the
    ''' register, update and delete routines.
    ''' </summary>
    Dim serverIP As String
    Dim serverPort As Long
    ''' <summary>
    ''' Third character of server setting "00"/"180", read in firstSetting; "2" and "3" pick the
    ''' branch in the register, update and delete routines, while CertList treats every value except
    ''' "3" like "2".
    ''' </summary>
    Dim Setup31 As String

    ''' <summary>
    ''' Hospital record filled by hospitalLoad through hospitalInfoRead and cleared in firstSetting;
    ''' an empty ID blocks the Setup31 "3" register, update and delete actions.
    ''' </summary>
    Dim hosR As modEMRBiz.hospitalRecord
    Dim dS As DataSet

    ''' <summary>
    ''' Right-click on a column header opens the column search, left-click on a header sorts, and
    ''' left-click on a data row loads that user into the edit boxes; any other click does nothing.
    ''' </summary>
    Private Sub sprUserList_CellClick(sender As Object, e As CellClickEventArgs) Handles sprUserList.CellClick
        If e.Button = MouseButtons.Right And e.ColumnHeader Then
            SprSearchShow(sprUserList, sprUserList.ActiveSheetIndex, e.Column, 0)
            Exit Sub
        End If
        If e.Button <> MouseButtons.Left Then Exit Sub
        If e.ColumnHeader Then
            SpreadSort(sprUserList, e)
            Exit Sub
        End If

        ' Clearing first means a click on an empty row leaves the boxes blank instead of showing
        ' the previous user.
        CertClear()

        Dim SheetData As SheetView = sprUserList.ActiveSheet

        If Trim(SheetData.Cells(e.Row, 0).Text) = "" Then Exit Sub

        txtUser.Text = SheetData.Cells(e.Row, 0).Text '사용자 ID
        txtName.Text = SheetData.Cells(e.Row, 1).Text '사용자 Name
        ' Cell positions follow the SELECT order in userList: 0 user_id, 1 user_name, 2
        ' user_certid, 3 user_certssn, 4 dn, 10 user_certstatus, 11 user_certnumber. A blank
        ' certificate ID falls back to the user ID, so a user without a certificate gets the user
        ' ID proposed.
        Dim userCertID As String = Trim(SheetData.Cells(e.Row, 2).Text)
        If Trim(userCertID) = "" Then userCertID = Trim(SheetData.Cells(e.Row, 0).Text)
        txtCertID.Text = userCertID  '인증서ID
        txtCertSSN.Text = SheetData.Cells(e.Row, 3).Text '인증서SSN
        txtCertDN.Text = SheetData.Cells(e.Row, 4).Text '인증서DN
        txtCertNumber.Text = SheetData.Cells(e.Row, 11).Text '인증서식별번호
        ' Status "1" is written by RegisterCert and UpdateCert, "2" by DeleteCert. With "1" only
        ' update and delete are enabled; any other value enables only insert, except that "2" with
        ' a Setup31 other than "2" or "3" leaves the buttons as they were.
        Dim certStatus As String = SheetData.Cells(e.Row, 10).Text  '상태
        Select Case certStatus
            Case "1"
                cmdInsert.Enabled = False
                cmdUpdate.Enabled = True
                cmdDelet.Enabled = True
            Case "2"
                Select Case Setup31
                    Case "2"
                        cmdInsert.Enabled = True : cmdUpdate.Enabled = False : cmdDelet.Enabled = False
                    Case "3"
                        cmdInsert.Enabled = True : cmdUpdate.Enabled = False : cmdDelet.Enabled = False
                End Select
            Case Else
                cmdInsert.Enabled = True
                cmdUpdate.Enabled = False
                cmdDelet.Enabled = False
        End Select

        SheetData = Nothing
    End Sub
    Private Sub CertClear()
        txtUser.Text = ""
        txtName.Text = ""
        txtCertID.Text = ""
        txtCertSSN.Text = ""
        txtCertDN.Text = ""
        txtCertNumber.Text = ""
    End Sub
    ''' <summary>
    ''' Tab 0 hides pnlSearch and tab 1 shows it; either way the list of the newly selected tab is
    ''' reloaded.
    ''' </summary>
    Private Sub tabCert_Click(sender As Object, e As EventArgs) Handles tabCert.Click
        Select Case tabCert.SelectedTabIndex
            Case 0
                pnlSearch.Visible = False
            Case 1
                pnlSearch.Visible = True
        End Select
        ListLoad()
    End Sub
    ''' <summary>
    ''' Reloads the spreadsheet of the selected tab. Tab 1 passes the picker date and a filter code
    ''' to CertList: "0" by default, "1" when optEnd_1 is checked, "2" when optEnd_2 is checked,
    ''' with optEnd_1 winning if both are. Any other tab reloads the active sheet of sprUserList.
    ''' </summary>
    Private Sub ListLoad()
        Dim nSheet As Integer = tabCert.SelectedTabIndex
        Dim Ymd As Date = Now
        Dim userSheet As Integer
        If nSheet = 1 Then
            Ymd = dtpYmd.Value
            ' The Integer 0 becomes the String "0", which CertList reads as the filter for
            ' certificates valid on Ymd.
            Dim nEndParam As String = 0
            If optEnd_1.CheckState = CheckState.Checked Then
                nEndParam = 1
            ElseIf optEnd_2.CheckState = CheckState.Checked Then
                nEndParam = 2
            End If
            ' For Setup31 "3", memberInquery is called with dbCon and hosR before the member table
            ' is read.
            Select Case Trim(Setup31)
                Case "3"
                    memberInquery(dbCon, hosR)
            End Select
            CertList(Ymd, nEndParam)
        Else
            userSheet = sprUserList.ActiveSheetIndex
            userList(userSheet, Ymd)
        End If


    End Sub
    ''' <summary>
    ''' Clears the certificate sheet, then binds it to a query whose columns come in the same order
    ''' in both branches. certstatus is DATEDIFF(now, end date): positive once the end date has
    ''' passed, negative before it, and "0" when the end date is NULL. Dates are compared as
    ''' yyyyMMdd text.
    ''' </summary>
    Private Sub CertList(ByVal Ymd As Date, Optional ByVal nEnd As String = "")
        Dim QueryStr As String
        Dim DT As DataTable

        Dim spreadSheet As SheetView = sprCertList.ActiveSheet
        spreadSheet.ClearRange(0, 0, spreadSheet.RowCount, spreadSheet.ColumnCount, True)
        spreadSheet.RowCount = 0
        spreadSheet = Nothing

        ' Setup31 "3" reads the validity dates from the member row itself and lists only members
        ' with a certificate number. Every other value joins smartcms.kms_cert on the certificate
        ' ID and reformats valid_from and valid_to with DATE_FORMAT so they compare as yyyyMMdd
        ' text.
        Select Case UCase(Setup31)
            Case "3"
                QueryStr = " SELECT m.user_id, m.user_name, m.user_certid, m.user_certssn, m.user_certdn as dn,  "
                QueryStr = QueryStr & "			CONCAT(m.user_bu,' ',  (SELECT kt_myung "
                QueryStr = QueryStr & "										FROM kt WHERE kt_code = concat('18', user_bu))) as user_bu,"
                QueryStr = QueryStr & "			CASE WHEN m.user_bu = '06' THEN concat( m.user_jinchal, ' ',  ( SELECT doctor_myung "
                QueryStr = QueryStr & "  																					FROM doctor "
                QueryStr = QueryStr & "																						WHERE doctor_code= m.user_jinchal "
                QueryStr = QueryStr & "																						AND ((doctor_jungji = '' AND doctor_ymd <= '" & Format(Ymd, "yyyyMMdd") & "' ) "
                QueryStr = QueryStr & "																								OR ( doctor_jungji <> '' AND doctor_ymd <='" & Format(Ymd, "yyyyMMdd") & "' AND doctor_jungji >='" & Format(Ymd, "yyyyMMdd") & "')) )) "
                QueryStr = QueryStr & "					WHEN m.user_bu = '11' then concat(m.user_jinchal,' ',  ( SELECT bsb_stationname "
                QueryStr = QueryStr & "																					FROM bsbase WHERE bsb_index=1 AND bsb_station = m.user_jinchal) )"
                QueryStr = QueryStr & "					ELSE  CONCAT(m.user_jinchal,' ',  ( SELECT kt_myung "
                QueryStr = QueryStr & "														FROM kt WHERE kt_code = concat('19' , m.user_jinchal) )) END as sebu,"
                QueryStr = QueryStr & "			CASE WHEN m.user_part = '9'  THEN '9 관리자'"
                QueryStr = QueryStr & "					WHEN m.user_part= '8' THEN '8 일반관리자'"
                QueryStr = QueryStr & "					ELSE '0 일반사용자' END as user_part,"
                QueryStr = QueryStr & "			DATE_FORMAT(m.user_certsymd, '%Y-%m-%d') as certsdate,"
                QueryStr = QueryStr & "			DATE_FORMAT(m.user_certeymd, '%Y-%m-%d') as certedate, "
                QueryStr = QueryStr & "			IF(NOT ISNULL(m.user_certeymd), DATEDIFF(now(), m.user_certeymd ),'0' ) as certstatus, "
                QueryStr = QueryStr & "			m.user_certnumber, DATE_FORMAT(m.user_certdate, '%Y-%m-%d') as user_certdate"
                QueryStr = QueryStr & "  FROM member m  "
                QueryStr = QueryStr & " WHERE m.user_jungji > '" & Format(Ymd, "yyyyMMdd") & "' "
                QueryStr = QueryStr & " AND m.user_certnumber <> '' "
                ' nEnd "0" keeps certificates whose range covers Ymd, and "1" keeps those that
                ' ended before Ymd. Any other value, such as "2", adds no validity filter.
                Select Case Trim(nEnd)
                    Case "0"
                        QueryStr = QueryStr & " AND m.user_certsymd <= '" & Format(Ymd, "yyyyMMdd") & "' "
                        QueryStr = QueryStr & " AND m.user_certeymd >= '" & Format(Ymd, "yyyyMMdd") & "' "
                    Case "1"
                        QueryStr = QueryStr & " AND m.user_certeymd < '" & Format(Ymd, "yyyyMMdd") & "' "
                End Select
            Case Else '"2" 인포뱅크
                QueryStr = " SELECT m.user_id, m.user_name, m.user_certid, m.user_certssn, c.dn as dn,  "
                QueryStr = QueryStr & "			CONCAT(m.user_bu,' ',  (SELECT kt_myung "
                QueryStr = QueryStr & "										FROM kt WHERE kt_code = concat('18',m.user_bu))) as user_bu,"
                QueryStr = QueryStr & "			CASE WHEN m.user_bu = '06' THEN concat( m.user_jinchal, ' ',  ( SELECT doctor_myung "
                QueryStr = QueryStr & "  																					FROM doctor "
                QueryStr = QueryStr & "																						WHERE doctor_code= m.user_jinchal "
                QueryStr = QueryStr & "																						AND ((doctor_jungji = '' AND doctor_ymd <= '" & Format(Ymd, "yyyyMMdd") & "' ) "
                QueryStr = QueryStr & "																								OR ( doctor_jungji <> '' AND doctor_ymd <='" & Format(Ymd, "yyyyMMdd") & "' AND doctor_jungji >='" & Format(Ymd, "yyyyMMdd") & "')) ))"
                QueryStr = QueryStr & "					WHEN m.user_bu = '11' then concat(m.user_jinchal,' ',  ( SELECT bsb_stationname "
                QueryStr = QueryStr & "																					FROM bsbase WHERE bsb_index=1 AND bsb_station = m.user_jinchal) )"
                QueryStr = QueryStr & "					ELSE  CONCAT(m.user_jinchal,' ',  ( SELECT kt_myung "
                QueryStr = QueryStr & "														FROM kt WHERE kt_code = concat('19' , m.user_jinchal) )) END as sebu,"
                QueryStr = QueryStr & "			CASE WHEN m.user_part = '9'  THEN '9 관리자'"
                QueryStr = QueryStr & "					WHEN m.user_part= '8' THEN '8 일반관리자'"
                QueryStr = QueryStr & "					ELSE '0 일반사용자' END as user_part,"
                QueryStr = QueryStr & "			DATE_FORMAT(c.valid_from, '%Y-%m-%d') as certsdate,"
                QueryStr = QueryStr & "			DATE_FORMAT(c.valid_to, '%Y-%m-%d') as certedate, "
                QueryStr = QueryStr & "			IF(NOT ISNULL(c.valid_to), DATEDIFF(now(), c.valid_to ),'0' ) as certstatus, "
                QueryStr = QueryStr & "			user_certnumber, DATE_FORMAT(user_certdate, '%Y-%m-%d') as user_certdate"
                QueryStr = QueryStr & "  FROM member m, smartcms.kms_cert c "
                QueryStr = QueryStr & " WHERE m.user_certid = c.user_id "
                QueryStr = QueryStr & " AND m.user_jungji > '" & Format(Ymd, "yyyyMMdd") & "' "
                Select Case Trim(nEnd)
                    Case "0"
                        QueryStr = QueryStr & " AND DATE_FORMAT(c.valid_from,'%Y%m%d') <= '" & Format(Ymd, "yyyyMMdd") & "' "
                        QueryStr = QueryStr & " AND DATE_FORMAT(c.valid_to,'%Y%m%d') >= '" & Format(Ymd, "yyyyMMdd") & "' "
                    Case "1"
                        QueryStr = QueryStr & " AND DATE_FORMAT(c.valid_to,'%Y%m%d') < '" & Format(Ymd, "yyyyMMdd") & "' "
                End Select
        End Select

        QueryStr = QueryStr & " ORDER BY m.user_id ASC "

        DT = My_SELECT(myCon, QueryStr, WSREC.DBDir)
        ' With no rows the method returns after the clearing above and binds nothing.
        If DT.Rows.Count = 0 Then
            DT = Nothing
            Exit Sub
        End If

        ' Binding the DataTable makes the query's column order the sheet's column order.
        sprCertList.ActiveSheet.DataSource = DT
    End Sub
    ''' <summary>
    ''' Fills a sheet row by row from a DataTable. With JobGubun 1 the status is worked out from the
    ''' days left between Ymd and certedate; otherwise it is taken from user_certstatus. Department
    ''' and detail names come from the lookup helpers, not from SQL.
    ''' </summary>
    Private Sub CertListDisplay(ByVal JobGubun As Short, ByVal Spr As FpSpread, ByVal nSheet As Integer, ByVal dT As DataTable, ByVal Ymd As Date)
        Dim i As Integer = 0
        Dim certbu As String
        Dim certjinchal As String
        Dim certstatus As Short
        Dim certpart As String
        Dim sheetData As SheetView = Spr.Sheets(nSheet)

        sheetData.RowCount = dT.Rows.Count
        Dim certedate As Date
        For Each DR As DataRow In dT.Rows
            ' DoEvents lets the form repaint and handle other events between rows during a long
            ' fill.
            Application.DoEvents()
            certbu = Trim(DR.Item("user_bu") & "")
            certjinchal = Trim(DR.Item("user_jinchal") & "")
            certpart = Trim(DR.Item("user_part") & "")
            Dim remainDay As Long
            If JobGubun = 1 Then
                certstatus = 0
                If Not IsDBNull(Trim(DR.Item("certedate") & "")) Then
                    certedate = New Date(Mid(Trim(DR.Item("certedate") & ""), 1, 4), Mid(Trim(DR.Item("certedate") & ""), 5, 2), Mid(Trim(DR.Item("certedate") & ""), 7, 2))
                    ' Days left include Ymd's own day. An end date nine days after Ymd gives 9 + 1
                    ' = 10, below 15, so status 2; 20 days gives 21, status 1; an end date on Ymd
                    ' gives 1, still status 2; a day before Ymd gives 0, status 3; 29 or more days
                    ' away gives at least 30, status 0.
                    remainDay = DateDiff(DateInterval.Day, Ymd, certedate, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1
                    If remainDay <= 0 Then
                        certstatus = 3
                    ElseIf remainDay < 15 Then
                        certstatus = 2
                    ElseIf remainDay < 30 Then
                        certstatus = 1
                    End If
                End If
            Else
                certstatus = Val(Trim(DR.Item("user_certstatus") & ""))
            End If

            sheetData.Cells(i, 0).Text = Trim(DR.Item("user_id") & "") '사용자 ID
            sheetData.Cells(i, 1).Text = Trim(DR.Item("user_name") & "") '사용자 Name
            sheetData.Cells(i, 2).Text = Trim(DR.Item("user_certid") & "") '인증서ID
            sheetData.Cells(i, 3).Text = Trim(DR.Item("user_certssn") & "") '인증서SSN
            sheetData.Cells(i, 4).Text = Trim(DR.Item("dn") & "") '인증서DN
            sheetData.Cells(i, 5).Text = Trim(certbu) & " " & ktMyungSeek("18" + certbu) '부서
            sheetData.Cells(i, 6).Text = Trim(certjinchal) & " " & sebuCodeNameSeek(certbu, certjinchal) '세부부서
            Select Case Trim(certpart)
                Case "9"
                    sheetData.Cells(i, 7).Text = "9 관리자"
                Case "8"
                    sheetData.Cells(i, 7).Text = "8 일반관리자"
                Case Else
                    sheetData.Cells(i, 7).Text = "0 일반사용자"
            End Select
            sheetData.Cells(i, 8).Text = Format(Val(Trim(DR.Item("certsdate") & "")), "0000-00-00") '시작일자
            sheetData.Cells(i, 9).Text = certedate.ToString  '종료일자
            sheetData.Cells(i, 10).Text = Trim(certstatus) '사용가능 여부
            sheetData.Cells(i, 11).Text = Trim(DR.Item("user_certnumber") & "")   '인증서식별번호
            sheetData.Cells(i, 12).Text = Format(Val(Trim(DR.Item("user_certdate") & "")), "0000-00-00")  '식별번호이슈일
            ' The status colours the whole row: 1 light red, 2 red, 3 gray; 0 keeps the default
            ' colour.
            Select Case Trim(certstatus)
                Case "1"
                    sheetData.Cells(i, 0, i, sheetData.ColumnCount - 1).ForeColor = Color.FromArgb(255, 128, 128)
                Case "2"
                    sheetData.Cells(i, 0, i, sheetData.ColumnCount - 1).ForeColor = Color.Red
                Case "3"
                    sheetData.Cells(i, 0, i, sheetData.ColumnCount - 1).ForeColor = Color.Gray
            End Select

            ' Row height is fitted to the row's contents after all its cells are filled.
            sheetData.Rows(i).Height = sheetData.Rows(i).GetPreferredHeight
            i = i + 1
        Next

        sheetData = Nothing
        dT = Nothing
    End Sub
    ''' <summary>
    ''' Matches the sebu CASE in the SQL. bu code "06" uses jinchalMyungSeek as of today, "11" uses
    ''' bsBaseNameSeek with index "1", and any other code uses ktMyungSeek with "19" prepended, so
    ''' detail code "07" is looked up as "1907".
    ''' </summary>
    Private Function sebuCodeNameSeek(ByVal buCode As String, ByVal SebuCode As String) As String
        Dim Ymd As String = Format(Now, "yyyyMMdd")
        Dim Result As String
        Select Case Trim(buCode)
            Case "06"
                Result = jinchalMyungSeek(SebuCode, Ymd, "")
            Case "11"
                Result = bsBaseNameSeek("1", SebuCode)
            Case Else
                Result = ktMyungSeek("19" + SebuCode)
        End Select
        Return Result
    End Function
    ''' <summary>
    ''' Reloads one sheet of sprUserList. The dates in the query are today's, formatted as yyyyMMdd,
    ''' both for the doctor-name lookup and for the user_jungji split between sheets.
    ''' </summary>
    Private Sub userList(ByVal nSheet As Integer, Symd As String)
        Dim sQuery As String
        Dim DT As DataTable
        Dim Ymd As String = Format(Now, "yyyyMMdd")
        Dim Spr As SheetView = sprUserList.Sheets(nSheet)

        ' The sheet is emptied before querying, so an empty result leaves no stale rows.
        Spr.ClearRange(0, 0, Spr.RowCount, Spr.ColumnCount, True)
        Spr.RowCount = 0
        Spr = Nothing
        ' The column order here fixes the cell indices read in sprUserList_CellClick, so the two
        ' must change together.
        sQuery = " SELECT user_id, user_name, user_certid, user_certssn, user_certdn AS dn,  "
        sQuery = sQuery & vbLf & "			CONCAT(user_bu,' ',  (SELECT kt_myung FROM kt WHERE kt_code = concat('18', user_bu))) AS user_bu,"
        sQuery = sQuery & vbLf & "			CASE WHEN user_bu = '06' THEN "
        ' LIMIT 1 keeps each name lookup a single value, because a scalar subquery returning
        ' several rows is a MySQL error. The second doctor branch matches a doctor who started on
        ' or before Ymd and stops on or after it.
        sQuery = sQuery & vbLf & "			          CONCAT( user_jinchal, ' ',  ( SELECT doctor_myung FROM doctor WHERE doctor_code= user_jinchal AND ((doctor_jungji = '' AND doctor_ymd <= '" & Ymd & "' ) "
        sQuery = sQuery & vbLf & "																	    	OR ( doctor_jungji <> '' AND doctor_ymd <='" & Ymd & "' AND doctor_jungji >='" & Ymd & "')) LIMIT 1 )) "
        sQuery = sQuery & vbLf & "					 WHEN user_bu = '11' THEN "
        sQuery = sQuery & vbLf & "               CONCAT(user_jinchal,' ',  ( SELECT bsb_stationname FROM bsbase WHERE bsb_index=1 AND bsb_station = user_jinchal LIMIT 1) )"
        sQuery = sQuery & vbLf & "					 ELSE CONCAT(user_jinchal,' ',  ( SELECT kt_myung FROM kt WHERE kt_code = concat('19' , user_jinchal) )) "
        sQuery = sQuery & vbLf & "     END AS sebu,"
        sQuery = sQuery & vbLf & "			CASE WHEN user_part = '9'  THEN '9 관리자'"
        sQuery = sQuery & vbLf & "					 WHEN user_part= '8' THEN '8 일반관리자'"
        sQuery = sQuery & vbLf & "					 ELSE '0 일반사용자' "
        sQuery = sQuery & vbLf & "     END AS user_part,"
        sQuery = sQuery & vbLf & "			DATE_FORMAT(user_certsymd, '%Y-%m-%d') as certsdate,"
        sQuery = sQuery & vbLf & "			DATE_FORMAT(user_certeymd, '%Y-%m-%d') as certedate, "
        sQuery = sQuery & vbLf & "			user_certstatus, user_certnumber, DATE_FORMAT(user_certdate, '%Y-%m-%d') as user_certdate"
        sQuery = sQuery & vbLf & "  FROM member   "
        ' Sheet 1 (중지) lists members whose user_jungji is on or before today; sheet 0 (현재사용중)
        ' lists those whose user_jungji is after today. Dates compare as yyyyMMdd text.
        Select Case nSheet
            Case 1
                sQuery = sQuery & vbLf & " WHERE user_jungji <= '" & Ymd & "' "
            Case Else
                sQuery = sQuery & vbLf & " WHERE user_jungji > '" & Ymd & "' "
        End Select

        sQuery = sQuery & vbLf & " ORDER BY user_id ASC "

        DT = My_SELECT(myCon, sQuery, WSREC.DBDir)
        If DT.Rows.Count = 0 Then
            DT = Nothing
            Exit Sub
        End If

        sprUserList.Sheets(nSheet).DataSource = DT
    End Sub
    ''' <summary>
    ''' One handler for three buttons, dispatched on each control's Tag: 0 register, 1 update, 2
    ''' delete, 3 reload only. After a True result the edit boxes are cleared and the lists
    ''' reloaded; on False the boxes keep the input so it can be corrected.
    ''' </summary>
    Private Sub cmdInsert_Click(sender As Object, e As EventArgs) Handles cmdInsert.Click, cmdUpdate.Click, cmdDelet.Click
        Select Case sender.tag
            Case 0
                If RegisterCert() Then
                    CertClear()
                    ListLoad()
                End If
            Case 1
                If UpdateCert() Then
                    CertClear()
                    ListLoad()
                End If
            Case 2
                If DeleteCert() Then
                    CertClear()
                    ListLoad()
                End If
            Case 3
                ListLoad()
        End Select
    End Sub
    ''' <summary>
    ''' Escapes a value for use inside a single-quoted MySQL literal; appending an empty string
    ''' first turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return MySqlHelper.EscapeString(value & "")
    End Function
    ''' <summary>
    ''' Checks the user and certificate ID, registers through the call chosen by Setup31, and on
    ''' success writes the resulting values into the member row with status "1". It returns False
    ''' only when a check fails. Past the checks it returns True whether or not the call succeeded,
    ''' so the caller clears and reloads either way.
    ''' </summary>
    Private Function RegisterCert() As Boolean
        Dim Success As Boolean = False
        Dim userId As String = ""
        Dim certid As String = ""
        Dim certssn As String = ""
        Dim certnumber As String = ""
        Dim docServNo As String = ""
        Dim certdate As String = ""
        Dim certsymd As String = ""
        Dim certeymd As String = ""
        Dim userSNFP As String = ""
        Dim sQuery As String

        userId = Trim(txtUser.Text)
        If Trim(userId) = "" Then
            Msg("사용자 ID를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        certid = Trim(txtCertID.Text)
        If Trim(certid) = "" Then
            Msg("인증서 ID를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        certssn = Trim(txtCertSSN.Text)

        ' For Setup31 "2", certnumber, certdate, certsymd and certeymd are not passed to
        ' registerCertCMS, so the UPDATE below stores them as empty strings. For a value other
        ' than "2" or "3", Success stays False and nothing is written.
        Select Case Trim(Setup31)
            Case "2"
                Success = registerCertCMS(serverIP, serverPort, certid, certssn, userSNFP, docServNo)

            Case "3"
                If Trim(hosR.ID) = "" Then
                    Msg("병원등록후 인증서 등록 작업을 진행할 수 있습니다.!!", MessageBoxButtons.OK, 1, "")
                    Return False
                End If
                Success = memberAdd(hosR, certssn, userSNFP, certnumber, certsymd, certeymd, certdate)
        End Select

        ' userSNFP, as left by the call above, becomes both the displayed DN and user_certdn.
        If Success Then
            txtCertDN.Text = userSNFP
            sQuery = " UPDATE member SET "
            sQuery = sQuery & " user_certnumber = '" & SqlText(certnumber) & "', " '인증서식별번호
            sQuery = sQuery & " user_certdate = '" & SqlText(certdate) & "', " '식별번호이슈일
            sQuery = sQuery & " user_certsymd = '" & SqlText(certsymd) & "', " '인증서시작일자
            sQuery = sQuery & " user_certeymd = '" & SqlText(certeymd) & "', " '인증서종료일자
            sQuery = sQuery & " user_certstatus = '1', " '인증서상태 초기화
            sQuery = sQuery & " user_certid = '" & SqlText(certid) & "', "
            sQuery = sQuery & " user_certssn = '" & SqlText(certssn) & "', "
            sQuery = sQuery & " user_certdn = '" & SqlText(userSNFP) & "' "
            sQuery = sQuery & " WHERE user_id = '" & SqlText(userId) & "' "

            My_EXECUTE(myCon, sQuery, "")
        End If
        ' memberInquery runs for Setup31 "3" whether or not registration succeeded.
        Select Case Trim(Setup31)
            Case "3"
                memberInquery(dbCon, hosR)
        End Select

        Return True
    End Function
    ''' <summary>
    ''' Same flow as RegisterCert, except that the certificate number is taken from txtCertNumber.
    ''' For Setup31 "3" the old entry is removed with memberDelete and re-added with memberAdd; if
    ''' the removal fails, the add is skipped and the member row is not touched.
    ''' </summary>
    Private Function UpdateCert() As Boolean
        Dim Success As Boolean = False
        Dim userId As String = ""
        Dim certid As String = ""
        Dim certssn As String = ""
        Dim certnumber As String = ""
        Dim certdate As String = ""
        Dim certsymd As String = ""
        Dim certeymd As String = ""
        Dim userSNFP As String = ""
        Dim sQuery As String


        userId = Trim(txtUser.Text)
        If Trim(userId) = "" Then
            Msg("사용자 ID를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        certid = Trim(txtCertID.Text)
        If Trim(certid) = "" Then
            Msg("인증서 ID를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        certssn = Trim(txtCertSSN.Text)
        certnumber = Trim(txtCertNumber.Text)

        Select Case UCase(Setup31)
            Case "2"
                Success = updateCertCMS(serverIP, serverPort, certid, certssn, userSNFP)

            Case "3"
                If Trim(hosR.ID) = "" Then
                    Msg("병원등록후 인증서 삭제 작업을 진행할 수 있습니다.!!", MessageBoxButtons.OK, 1, "")
                    Return False
                End If

                If Trim(certnumber) = "" Then
                    Msg("인증서 식별 번호를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
                    Return False
                End If
                If memberDelete(hosR, certnumber) = True Then
                    Success = memberAdd(hosR, certssn, userSNFP, certnumber, certsymd, certeymd, certdate)
                End If
        End Select

        If Success Then
            txtCertDN.Text = userSNFP

            sQuery = " UPDATE member SET "
            sQuery = sQuery & " user_certnumber = '" & SqlText(certnumber) & "', " '인증서식별번호
            sQuery = sQuery & " user_certdate = '" & SqlText(certdate) & "', " '식별번호이슈일
            sQuery = sQuery & " user_certsymd = '" & SqlText(certsymd) & "', " '인증서시작일자
            sQuery = sQuery & " user_certeymd = '" & SqlText(certeymd) & "', " '인증서종료일자
            sQuery = sQuery & " user_certstatus = '1', " '인증서상태 초기화
            sQuery = sQuery & " user_certid = '" & SqlText(certid) & "', "
            sQuery = sQuery & " user_certssn = '" & SqlText(certssn) & "', "
            sQuery = sQuery & " user_certdn = '" & SqlText(userSNFP) & "' "
            sQuery = sQuery & " WHERE user_id = '" & SqlText(userId) & "' "

            My_EXECUTE(myCon, sQuery, "")
        End If
        Select Case Trim(Setup31)
            Case "3"
                memberInquery(dbCon, hosR)
        End Select

        Return True
    End Function
    ''' <summary>
    ''' Removes the certificate by certificate ID for Setup31 "2" and by certificate number for "3".
    ''' On success it blanks every certificate column of the member row and sets status "2", so
    ''' sprUserList_CellClick then offers only insert for that user.
    ''' </summary>
    Private Function DeleteCert() As Boolean
        Dim Success As Boolean = False
        Dim Result As String = ""
        Dim userId As String = ""
        Dim certid As String = ""
        Dim certnumber As String = ""
        Dim sQuery As String

        userId = Trim(txtUser.Text)
        If Trim(userId) = "" Then
            Msg("사용자 ID를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        certid = Trim(txtCertID.Text)
        If Trim(certid) = "" Then
            Msg("인증서 ID를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If

        certnumber = Trim(txtCertNumber.Text)
        Select Case UCase(Setup31)
            Case "2"
                Success = deleteCertCMS(serverIP, serverPort, certid, Result)

            Case "3"
                If Trim(hosR.ID) = "" Then
                    Msg("병원등록후 인증서 삭제 작업을 진행할 수 있습니다.!!", MessageBoxButtons.OK, 1, "")
                    Return False
                End If

                If Trim(certnumber) = "" Then
                    Msg("인증서 식별 번호를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
                    Return False
                End If

                Success = memberDelete(hosR, certnumber)
        End Select

        If Success Then
            sQuery = " UPDATE member SET "
            sQuery = sQuery & " user_certnumber = '', " '인증서식별번호
            sQuery = sQuery & " user_certdate = '', " '식별번호이슈일
            sQuery = sQuery & " user_certsymd = '', " '인증서시작일자
            sQuery = sQuery & " user_certeymd = '', " '인증서종료일자
            sQuery = sQuery & " user_certstatus = '2', " '인증서상태 초기화
            sQuery = sQuery & " user_certid = '', "
            sQuery = sQuery & " user_certssn = '', "
            sQuery = sQuery & " user_certdn = '' "
            sQuery = sQuery & " WHERE user_id = '" & SqlText(userId) & "' "

            My_EXECUTE(myCon, sQuery, "")
        End If
        Select Case Trim(Setup31)
            Case "3"
                memberInquery(dbCon, hosR)
        End Select
        Return True
    End Function

    Private Sub cmdEnd_Click(sender As Object, e As EventArgs) Handles cmdEnd.Click
        Me.Close()
    End Sub

    Private Sub frmEMRCertMng_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub

    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        hospitalAdd()
    End Sub

    ''' <summary>
    ''' The dialog opens only when no hospital dialog is open yet and its firstSetting(dbCon)
    ''' succeeds. Afterwards hospital info is re-read so hosR reflects a new registration.
    ''' </summary>
    Private Sub hospitalAdd()
        Dim xFrm As New frmEMRCertHospital
        ' When FormActing reports true, the instance created above is closed and dropped without
        ' being shown.
        If FormActing("frmEMRCertHospital") Then
            xFrm.Close()
            xFrm = Nothing
            Exit Sub
        End If

        With xFrm
            If .firstSetting(dbCon) Then
                .ShowDialog()
                hospitalInfoRead()
            End If
        End With

    End Sub
    ''' <summary>
    ''' Returns False and leaves hosR untouched when no business number qualifies; otherwise
    ''' hospitalLoad fills hosR for that number.
    ''' </summary>
    Private Function hospitalInfoRead() As Boolean
        Dim saupno As String = hospitalSaupSeek()
        If Trim(saupno) = "" Then
            Return False
        End If

        hospitalLoad(dbCon, saupno, hosR)

        Return True
    End Function
    ''' <summary>
    ''' Walks the distinct doctor_saup values in ascending order and returns the first whose server
    ''' setting "080" reads "Y" in either case; with values A and B where only B has "y", B is
    ''' returned. Returns an empty string when the table is empty or no value qualifies.
    ''' </summary>
    Private Function hospitalSaupSeek() As String
        Dim Saup As String = ""
        Dim Result As String = ""
        Dim sQuery As String
        Dim DT As DataTable

        sQuery = " SELECT DISTINCT doctor_saup FROM doctor "
        sQuery = sQuery & " ORDER BY doctor_saup ASC "

        DT = My_SELECT(myCon, sQuery, WSREC.DBDir)
        If DT.Rows.Count = 0 Then
            DT = Nothing
            Return ""
        End If

        For Each DR As DataRow In DT.Rows
            Saup = Trim(DR.Item("doctor_saup") & "")
            Result = ServerSetupRead(Saup, "080")
            If UCase(Result) = "Y" Then
                Exit For
            End If
        Next

        DT = Nothing
        ' When the loop ends without a match, Saup still holds the last value it examined, so it
        ' is reset here.
        If UCase(Result) <> "Y" Then
            Saup = ""
        End If

        Return Saup
    End Function

    ''' <summary>
    ''' The caller must invoke this before the form is used. It stores the connection and server,
    ''' sets the picker to today and reads Setup31, then prepares the Setup31 "3" controls and
    ''' hospital data before the first list load.
    ''' </summary>
    Public Sub firstSetting(ByVal tserverIP As String, tserverPort As Long)
        dbCon = myCon
        serverIP = tserverIP
        serverPort = tserverPort
        dtpYmd.Value = Format(Now, "yyyy-MM-dd")
        ' Mid takes only the third character, so a setting shorter than three characters gives an
        ' empty Setup31, and none of the Setup31 branches run.
        Setup31 = Mid(ServerSetupRead("00", "180"), 3, 1)

        txtCertID.Enabled = True
        ' Under Setup31 "3" the certificate ID cannot be typed, the certificate number box and
        ' cmdAdd appear, and a missing hospital record prompts for registration through
        ' hospitalAdd.
        Select Case Trim(Setup31)
            Case "3"
                cmdAdd.Visible = True
                txtCertID.Enabled = False
                lblCertNumber.Visible = True
                txtCertNumber.Visible = True

                hosRecordClear(hosR)
                If hospitalInfoRead() = False Then
                    If Msg("해당 요양기관은 등록되지 않았습니다.!!" & vbCrLf & vbCrLf & " 등록하시겠습니까?", MessageBoxButtons.YesNo, 0, "") = DialogResult.Yes Then
                        hospitalAdd()
                    End If
                End If
        End Select

        ' Selecting tab 0 before loading makes the active user sheet the first list shown.
        tabCert.SelectedTabIndex = 0
        ListLoad()

    End Sub
    ''' <summary>
    ''' Shows pnlSearch and reloads; ListLoad still picks its query from tabCert.SelectedTabIndex.
    ''' </summary>
    Private Sub SuperTabItem1_Click(sender As Object, e As EventArgs) Handles SuperTabItem1.Click
        pnlSearch.Visible = True
        ListLoad()
    End Sub

    ''' <summary>
    ''' Hides pnlSearch and reloads; the query again depends only on tabCert.SelectedTabIndex.
    ''' </summary>
    Private Sub SuperTabItem3_Click(sender As Object, e As EventArgs) Handles SuperTabItem3.Click
        pnlSearch.Visible = False
        ListLoad()
    End Sub

    Private Sub frmEMRCertManagement_Load(sender As Object, e As EventArgs) Handles Me.Load
        SpreadSetCursor(Me)
    End Sub

    ''' <summary>
    ''' Reloads the selected tab with the current date and option settings.
    ''' </summary>
    Private Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        ListLoad()
    End Sub
End Class
