''' <summary>
''' Captures a handwritten signature from a serial signature pad through one of two native DLLs and
''' delivers it as a bitmap file. Each public function has the DLL write to the same fixed bitmap
''' path under the startup folder, then copies that file to the caller's path only on success. Both
''' read pad settings from padR. The NICE routine must open the port before signing and always
''' closes it afterward.
''' </summary>
Friend Module modJTNet

    Private Declare Function NCPAD_SIGN Lib "JTNetSPL.dll" (ByVal nPort As Integer, ByVal nAmount As Integer, ByVal szMSG As String, ByVal szFile As String, ByVal lpData() As Byte) As Integer
    Private Declare Function JTPAD_SIGN_EX Lib "JTNetSPL.dll" (ByVal nPort As Integer, ByVal szMessage1 As String, ByVal szMessage2 As String, ByVal szMessage3 As String, ByVal szMessage4 As String, ByVal szFile As String, ByVal lpData() As Byte) As Integer
    Private Declare Function JTPAD_GETPORTNUM Lib "JTNetSPL.dll" (ByVal nExceptPortNum1 As Integer, ByVal nExceptPortNum2 As Integer) As Integer

    ''' <summary>
    ''' JTNet 서명패드로 사인받기
    ''' </summary>
    Public Function signRequestJTNet(ByVal signFile) As Boolean
        ' Deleting any leftover bitmap first means the existence check after signing only succeeds
        ' for a file written by this call, not a stale one.
        Dim strSign_File_path As String = Application.StartupPath & "\SignDataBmp.bmp"
        If System.IO.File.Exists(strSign_File_path) = True Then System.IO.File.Delete(strSign_File_path)

        Dim lpData(2048) As Byte
        Dim nResult As Integer

        signRequestJTNet = False

        '2.39 이후 버전은 JTPAD_SIGN_EX 함수로 대체
        nResult = JTPAD_SIGN_EX(padR.padPort, "서명해 주세요.", "", "", "", strSign_File_path, lpData)

        ' Success needs both a positive DLL result and the bitmap on disk; a positive result
        ' without the file still returns False.
        If nResult > 0 Then
            If System.IO.File.Exists(strSign_File_path) = True Then
                FileCopy(strSign_File_path, signFile)
                signRequestJTNet = True
            End If
        Else
            ' A zero or negative result keeps the False assigned earlier.
            Exit Function
        End If

    End Function


End Module
'----------------------------------------------------------------------------------------
' 모듈 : NICEPOSICV105.DLL
'----------------------------------------------------------------------------------------

Friend Module modNice
    '--------------------------------
    ' 장치 통신 포트 설정
    '   Port   : 1 ~ n
    '   ipBaud :  1 2400은 쓰지 않도록 주의
    '   Baud   : 4800, 9600, 19200, 38400, 57600, 115200
    '   첫번째 OpenPort()  를 실행시켜야 DLL사용가능
    '
    '--------------------------------
    Private Declare Function OpenPort Lib "NICEPOSICV105.dll" (ByVal iPort As Integer, ByVal iBaud As Integer) As Integer

    '--------------------------------
    ' 장치 통신 포트 닫기
    '--------------------------------
    Private Declare Function ClosePort Lib "NICEPOSICV105.dll" () As Integer


    '--------------------------------
    ' 서명/입력
    '   return
    '       ReBuf : 서명데이터
    '       HexString : 봉인된 서명데이터
    '       errcode : 0000:정상 0101:해상도, Bmp 사이즈 오류 0202:에러
    ' fcode
    '       66 ''확인,  ''외곽선표시 ,header 포함

    Private Declare Function NicePosSign Lib "NICEPOSICV105.dll" (ByVal fcode As Integer, ByVal SeBuf() As Byte, ByVal ReBuf() As Byte, ByVal HexString() As Byte, ByVal errcode() As Byte) As Integer


    Public Function signRequestNice(ByVal signFile) As Boolean
        Dim RetVal As Integer
        Dim tmpMsg As String
        Dim seChar As Text.Encoding
        Dim strSign_File_path As String = Application.StartupPath & "\SignDataBmp.bmp"
        If System.IO.File.Exists(strSign_File_path) = True Then System.IO.File.Delete(strSign_File_path)
        ' OpenPort must return exactly 1 before any other DLL call. On failure the function
        ' returns before the Try, so ClosePort is not called.
        If OpenPort(padR.padPort, padR.padBoardRate) <> 1 Then Return False

        seChar = Text.Encoding.GetEncoding(51949)
        Dim SeBuf() As Byte = seChar.GetBytes("")
        ' VB upper bounds give 5121-byte output buffers and a 513-byte error buffer for the DLL to
        ' fill.
        Dim ReBuf(5120) As Byte
        Dim HexString(5120) As Byte
        Dim errcode(512) As Byte

        signRequestNice = False
        Try
            RetVal = NicePosSign(66, SeBuf, ReBuf, HexString, errcode)

            ' As in the JTNet routine, a positive return alone is not enough: the bitmap must also
            ' exist before it is copied.
            If RetVal > 0 Then
                tmpMsg = Text.Encoding.Default.GetString(errcode)

                If System.IO.File.Exists(strSign_File_path) = True Then
                    FileCopy(strSign_File_path, signFile)
                    signRequestNice = True
                End If
            End If
        Finally
            ' Reached whether or not a signature was captured or copied, so the port opened above
            ' is released.
            ClosePort()
        End Try
    End Function

End Module
'-----------------------------------------------------------------------------------------------------------------
