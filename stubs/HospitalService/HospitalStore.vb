' Stands in for the back end of the hospital-registration web service: the register of
' hospitals (CorpAdd, CorpUpdate, CorpDelete, CorpInquery) and of the certificate members each
' hospital holds (MemberAdd, MemberDelete, MemberInquery). Everything is kept in memory only.

Public Class Member
    Public Userdn As String
    Public Getr As String
    Public ValidFrom As String
    Public ValidTo As String
    Public RegDate As String
End Class

Public Class Hospital
    Public HospitalId As String
    Public UserId As String
    Public Password As String
    ' waiting, approved or declined
    Public State As String = "waiting"
    Public Fields As New Dictionary(Of String, String)(StringComparer.Ordinal)
    Public Members As New List(Of Member)
End Class

''' <summary>What one operation answers.</summary>
Public Class OpResult
    ' Word written in the typed status element (RequestStatus or ProgressStatus member name).
    Public Status As String
    ' Word written in the status element of the reason XML (SUCCESS, FAIL, WARNING, APPROVED, ...).
    Public Code As String
    Public Text As String
    ' Only set for MemberInquery.
    Public Members As List(Of Member)
End Class

Public Class HospitalStore
    Private ReadOnly hospitals As New Dictionary(Of String, Hospital)(StringComparer.Ordinal)
    Private ReadOnly gate As New Object

    Public Shared ReadOnly Operations As String() = {"CorpAdd", "CorpUpdate", "CorpDelete", "CorpInquery", "MemberAdd", "MemberDelete", "MemberInquery"}

    ''' <summary>Text of the first child element with this local name, "" when absent.</summary>
    Public Shared Function Kid(el As XElement, name As String) As String
        If el Is Nothing Then Return ""
        Dim c = el.Elements().FirstOrDefault(Function(x) x.Name.LocalName = name)
        If c Is Nothing Then Return ""
        Return c.Value
    End Function

    Private Shared Function Res(status As String, code As String, text As String) As OpResult
        Return New OpResult With {.Status = status, .Code = code, .Text = text}
    End Function

    Private Shared Function Ok(text As String) As OpResult
        Return Res("success", "SUCCESS", text)
    End Function

    Private Shared Function Fail(text As String) As OpResult
        Return Res("fail", "FAIL", text)
    End Function

    ''' <summary>
    ''' Finds the hospital a request speaks for (by hospitalid when given, else the hospital whose
    ''' userid, or failing that whose hospitalid, equals the header userid) and checks the header
    ''' credentials. The header userid may be the hospital's userid or its hospitalid.
    ''' </summary>
    Private Function Authenticate(user As String, pass As String, hospitalId As String, ByRef h As Hospital) As String
        h = Nothing
        If hospitalId <> "" Then
            hospitals.TryGetValue(hospitalId, h)
        Else
            h = hospitals.Values.FirstOrDefault(Function(x) x.UserId = user)
            If h Is Nothing Then hospitals.TryGetValue(user, h)
        End If
        If h Is Nothing Then Return "등록되지 않은 요양기관입니다."
        If Not ((h.UserId = user OrElse h.HospitalId = user) AndAlso h.Password = pass) Then
            Return "아이디 또는 비밀번호가 일치하지 않습니다."
        End If
        Return Nothing
    End Function

    Private Shared Sub CopyFields(h As Hospital, data As XElement)
        For Each el In data.Elements()
            Select Case el.Name.LocalName
                Case "RequestHeader", "hospitalid", "newpassword"
                Case Else
                    h.Fields(el.Name.LocalName) = el.Value
            End Select
        Next
    End Sub

    ''' <summary>Runs one operation; data is the request object element (e.g. CorpAddData).</summary>
    Public Function Execute(op As String, data As XElement) As OpResult
        Dim hdr = data.Elements().FirstOrDefault(Function(x) x.Name.LocalName = "RequestHeader")
        Dim user = Kid(hdr, "userid")
        Dim pass = Kid(hdr, "password")
        Dim hospitalId = Kid(data, "hospitalid").Trim()
        Dim h As Hospital = Nothing
        Dim err As String

        SyncLock gate
            Select Case op
                Case "CorpAdd"
                    If hospitalId = "" Then Return Fail("요양기관번호가 없습니다.")
                    If hospitals.ContainsKey(hospitalId) Then Return Fail("이미 등록된 요양기관입니다.")
                    If user = "" Then Return Fail("아이디가 없습니다.")
                    If hospitals.Values.Any(Function(x) x.UserId = user) Then Return Fail("이미 사용중인 아이디입니다.")
                    h = New Hospital With {.HospitalId = hospitalId, .UserId = user, .Password = pass}
                    CopyFields(h, data)
                    hospitals(hospitalId) = h
                    Return Ok("요양기관 등록이 접수되었습니다. 승인 후 사용할 수 있습니다.")

                Case "CorpUpdate"
                    If hospitalId = "" Then Return Fail("요양기관번호가 없습니다.")
                    err = Authenticate(user, pass, hospitalId, h)
                    If err IsNot Nothing Then Return Fail(err)
                    CopyFields(h, data)
                    Dim newPass = Kid(data, "newpassword")
                    If newPass <> "" Then h.Password = newPass
                    Return Ok("요양기관 정보가 수정되었습니다.")

                Case "CorpDelete"
                    If hospitalId = "" Then Return Fail("요양기관번호가 없습니다.")
                    err = Authenticate(user, pass, hospitalId, h)
                    If err IsNot Nothing Then Return Fail(err)
                    If h.State = "approved" Then Return Fail("승인완료된 요양기관은 삭제할 수 없습니다.")
                    If h.State <> "waiting" Then Return Fail("승인 대기중인 요양기관만 삭제할 수 있습니다.")
                    hospitals.Remove(h.HospitalId)
                    Return Ok("요양기관 정보가 삭제되었습니다.")

                Case "CorpInquery"
                    err = Authenticate(user, pass, hospitalId, h)
                    If h Is Nothing Then Return Res("fail", "NOTFOUND", "등록되지 않은 요양기관입니다.")
                    If err IsNot Nothing Then Return Fail(err)
                    Select Case h.State
                        Case "approved" : Return Res("approved", "APPROVED", "승인된 요양기관입니다.")
                        Case "declined" : Return Res("declined", "DECLINED", "가입이 거부된 요양기관입니다.")
                        Case Else : Return Res("waitting", "WAITTING", "가입 승인 대기중인 요양기관입니다.")
                    End Select

                Case "MemberAdd"
                    err = Authenticate(user, pass, hospitalId, h)
                    If err IsNot Nothing Then Return Fail(err)
                    Dim getr = Kid(data, "Getr")
                    If getr = "" Then Return Fail("인증서 본인확인 정보가 없습니다.")
                    If h.Members.Any(Function(m) m.Getr = getr) Then Return Fail("이미 등록된 인증서입니다.")
                    h.Members.Add(New Member With {.Userdn = Kid(data, "Userdn"), .Getr = getr,
                        .ValidFrom = Kid(data, "ValidForm"), .ValidTo = Kid(data, "ValidTo"),
                        .RegDate = Date.Today.ToString("yyyy-MM-dd")})
                    Return Ok("인증서가 등록되었습니다.")

                Case "MemberDelete"
                    err = Authenticate(user, pass, hospitalId, h)
                    If err IsNot Nothing Then Return Fail(err)
                    Dim getr = Kid(data, "Getr")
                    Dim m = h.Members.FirstOrDefault(Function(x) x.Getr = getr)
                    If m Is Nothing Then Return Fail("등록되지 않은 인증서입니다.")
                    h.Members.Remove(m)
                    Return Ok("인증서가 삭제되었습니다.")

                Case "MemberInquery"
                    err = Authenticate(user, pass, hospitalId, h)
                    If err IsNot Nothing Then Return Fail(err)
                    Dim r = Ok(h.Members.Count & "건의 인증서가 조회되었습니다.")
                    r.Members = New List(Of Member)(h.Members)
                    Return r
            End Select
        End SyncLock
        Return Nothing
    End Function

    ''' <summary>Operator decision: state is "approved" or "declined".</summary>
    Public Function SetState(hospitalId As String, state As String) As String
        SyncLock gate
            Dim h As Hospital = Nothing
            If Not hospitals.TryGetValue(If(hospitalId, "").Trim(), h) Then Return "unknown hospital " & hospitalId
            h.State = state
            Return "hospital " & h.HospitalId & " " & state
        End SyncLock
    End Function

    Public Function Describe() As String
        SyncLock gate
            Dim sb As New StringBuilder
            For Each h In hospitals.Values
                sb.AppendLine(h.HospitalId & " " & h.State & " userid=" & h.UserId & " name=" &
                              If(h.Fields.ContainsKey("hospitalname"), h.Fields("hospitalname"), "") &
                              " members=" & h.Members.Count)
            Next
            If sb.Length = 0 Then sb.AppendLine("no hospitals")
            Return sb.ToString()
        End SyncLock
    End Function
End Class
