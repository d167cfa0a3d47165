Imports System.IO
Imports System.Reflection

''' <summary>
''' Opens the database the way the start does (before every test the sample rows are loaded again)
''' and answers the message boxes and dialogs a job opens, as a user would.
''' </summary>
<SetUpFixture>
Public Class TestSupport
    Public Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", "..", ".."))

    <OneTimeSetUp>
    Public Sub OpenDatabase()
        WindowsFormsSynchronizationContext.AutoInstall = False ' as the start does
        Dim settings = System.Configuration.ConfigurationManager.AppSettings
        myCon = New MySql.Data.MySqlClient.MySqlConnection(settings("DBConnection"))
        myCon.Open()
        WSREC.DBDir = settings("DBName")
        BasePath = Path.Combine(Path.GetTempPath(), "dalsaNix-tests")
        Directory.CreateDirectory(BasePath)
        makeTempDir()
    End Sub

    Public Shared Sub LoadSampleRows(Optional setup180 As String = "002")
        Dim script As New MySql.Data.MySqlClient.MySqlScript(myCon, File.ReadAllText(Path.Combine(Root, "stubs", "sample-data.sql")))
        script.Execute()
        Execute("UPDATE setup SET su_value = @p0 WHERE su_kwamok = '00' AND su_no = '180'", setup180)
    End Sub

    Public Shared Sub Execute(sql As String, ParamArray values() As Object)
        Dim cmd As New MySql.Data.MySqlClient.MySqlCommand(sql, myCon)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        cmd.ExecuteNonQuery()
    End Sub

    Public Shared Function Value(sql As String, ParamArray values() As Object) As String
        Dim cmd As New MySql.Data.MySqlClient.MySqlCommand(sql, myCon)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return cmd.ExecuteScalar() & ""
    End Function
End Class

''' <summary>
''' Runs a job while a timer answers each modal window it opens, in order: a DialogResult answers a
''' message box, an Action(Of Form) fills and closes any other dialog. Every message shown is kept.
''' </summary>
Public Class UserAnswers
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly replies As New Queue(Of Object)
    Private ReadOnly handled As New HashSet(Of Form)

    Public Sub New(ParamArray answers() As Object)
        For Each reply As Object In answers
            replies.Enqueue(reply)
        Next
    End Sub

    Public Function Run(job As Action) As UserAnswers
        Using timer As New Timer With {.Interval = 150}
            AddHandler timer.Tick, AddressOf Answer
            timer.Start()
            job()
        End Using
        Return Me
    End Function

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse handled.Contains(f) OrElse Not f.Modal Then Continue For
            handled.Add(f)
            Dim reply As Object = If(replies.Count > 0, replies.Dequeue(), Nothing)
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(text.GetValue(f))
                f.DialogResult = If(TypeOf reply Is DialogResult, reply, DialogResult.OK)
            ElseIf TypeOf reply Is Action(Of Form) Then
                f.BeginInvoke(reply, f)
            Else
                f.Close()
            End If
            Exit For
        Next
    End Sub

    ''' <summary>The dialog's control of that name, wherever it sits on the form.</summary>
    Public Shared Function Find(Of T As Control)(f As Form, name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function
End Class

Public Module UserActions
    ''' <summary>What a mouse click on the control raises (for controls without PerformClick).</summary>
    Public Sub UserClick(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>The texts of one column of a sheet, top to bottom.</summary>
    Public Function ColumnTexts(sheet As FarPoint.Win.Spread.SheetView, column As Integer) As String()
        Return Enumerable.Range(0, sheet.RowCount).Select(Function(r) sheet.Cells(r, column).Text).ToArray()
    End Function

    Public Function RowOf(sheet As FarPoint.Win.Spread.SheetView, userId As String) As Integer
        Return Array.IndexOf(ColumnTexts(sheet, 0), userId)
    End Function
End Module
