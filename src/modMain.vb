Imports System.Configuration
''' <summary>
''' Start of the certificate management program: reads App.config, opens the database and runs
''' the management window.
''' </summary>
Module modMain
    Public Sub Main()
        Dim settings As Specialized.NameValueCollection = ConfigurationManager.AppSettings
        Application.EnableVisualStyles()
        myCon = New MySql.Data.MySqlClient.MySqlConnection(settings("DBConnection"))
        myCon.Open()
        WSREC.DBDir = settings("DBName")
        BasePath = Application.StartupPath
        makeTempDir()

        Dim mainForm As New frmEMRCertManagement
        mainForm.firstSetting(settings("CertServerIP"), settings("CertServerPort"))
        Application.Run(mainForm)
    End Sub
End Module
