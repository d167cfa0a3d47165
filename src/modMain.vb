''' <summary>
''' Start of the certificate management program: reads App.config, opens the database and runs
''' the management window.
''' </summary>
Module modMain
    Public Sub Main()
        Dim settings As Specialized.NameValueCollection = Configuration.ConfigurationManager.AppSettings
        Application.EnableVisualStyles()
        ' Under Mono a service call made on the window thread can wait for itself through the
        ' window's synchronization context and hang until its timeout; the calls need none.
        WindowsFormsSynchronizationContext.AutoInstall = False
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
