' Stand-in for the EMR's common library pelnodexModCommon.modCommon (the maker's, not served):
' only the members this part calls, working against MariaDB and real message boxes.
Namespace pelnodexModCommon
    Public Structure WSRecord
        Public DBDir As String
    End Structure

    Public Structure PadRecord
        Public padPort As Integer
        Public padBoardRate As Integer
    End Structure

    Public Module modCommon
        Public myCon As MySqlConnection
        Public WSREC As WSRecord
        Public BasePath As String = ""
        Public padR As PadRecord = New PadRecord With {
            .padPort = Val(System.Configuration.ConfigurationManager.AppSettings("PadPort") & ""),
            .padBoardRate = Val(System.Configuration.ConfigurationManager.AppSettings("PadBaudRate") & "")}

        Private Function Command(con As MySqlConnection, sql As String, db As String) As MySqlCommand
            If Trim(db & "") <> "" AndAlso con.Database <> db Then con.ChangeDatabase(db)
            Return New MySqlCommand(sql, con)
        End Function

        Public Function My_SELECT(con As MySqlConnection, sql As String, db As String) As DataTable
            Dim table As New DataTable
            Using adapter As New MySqlDataAdapter(Command(con, sql, db))
                adapter.Fill(table)
            End Using
            Return table
        End Function

        Public Function My_EXECUTE(con As MySqlConnection, sql As String, db As String) As Integer
            Return Command(con, sql, db).ExecuteNonQuery()
        End Function

        ''' <summary>First column of the first row of a parameterised query, '' when there is none.</summary>
        Private Function Lookup(sql As String, ParamArray values() As Object) As String
            Dim cmd As New MySqlCommand(sql, myCon)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar() & ""
        End Function

        Public Function ServerSetupRead(saup As String, no As String) As String
            Return Lookup("SELECT su_value FROM setup WHERE su_kwamok = @p0 AND su_no = @p1", saup, no)
        End Function

        Public Function ktMyungSeek(code As String) As String
            Return Lookup("SELECT kt_myung FROM kt WHERE kt_code = @p0", code)
        End Function

        Public Function jinchalMyungSeek(code As String, ymd As String, saup As String) As String
            Return Lookup("SELECT doctor_myung FROM doctor WHERE doctor_code = @p0 AND doctor_ymd <= @p1 " &
                          "AND (doctor_jungji = '' OR doctor_jungji >= @p1) AND (@p2 = '' OR doctor_saup = @p2) LIMIT 1", code, ymd, saup & "")
        End Function

        Public Function bsBaseNameSeek(index As String, station As String) As String
            Return Lookup("SELECT bsb_stationname FROM bsbase WHERE bsb_index = @p0 AND bsb_station = @p1", index, station)
        End Function

        ''' <summary>A value as trimmed text: Nothing and DBNull give ''; a width above 0 cuts it.</summary>
        Public Function GetStr(value As Object, width As Integer) As String
            Dim text As String = Trim(If(IsDBNull(value), "", value & ""))
            If width > 0 Then text = Left(text, width)
            Return text
        End Function

        Public Function FormActing(formName As String) As Boolean
            Return Application.OpenForms(formName) IsNot Nothing
        End Function

        ''' <summary>Shows a message box; kind 0 asks a question, any other kind informs.</summary>
        Public Function Msg(text As String, Optional buttons As MessageBoxButtons = MessageBoxButtons.OK,
                            Optional kind As Integer = 1, Optional caption As String = "") As DialogResult
            Return MessageBox.Show(text, caption, buttons, If(kind = 0, MessageBoxIcon.Question, MessageBoxIcon.Information))
        End Function
    End Module
End Namespace
