' Certificate picker / password dialog of the stand-ins for the ActiveX certificate components
' AxSKCOMMAXLib.AxSKCommAX (picker when several certificates open with the given password) and
' AXCROSSCERTLib.AxCrossCert (GetUserDn: pick a certificate and type its password).
'
' Named controls, so a test can drive it through Application.OpenForms("frmCertSelect"):
'   form     Name "frmCertSelect"
'   lstCert  ListBox, one item per certificate: its subject DN (or "[file.p12]" when unknown)
'   txtPassword  TextBox for the password (hidden and ignored when the password was given already)
'   cmdOk    Button: accepts when an item is selected (and, when shown, a password typed)
'   cmdCancel Button: closes with DialogResult.Cancel
'   lblStatus Label: says what is missing when cmdOk cannot accept yet
Namespace CertComponents

    Friend Class frmCertSelect
        Inherits Form

        Friend ReadOnly lstCert As New ListBox()
        Friend ReadOnly txtPassword As New TextBox()
        Friend ReadOnly cmdOk As New Button()
        Friend ReadOnly cmdCancel As New Button()
        Private ReadOnly lblPassword As New Label()
        Private ReadOnly lblStatus As New Label()
        Private ReadOnly askPassword As Boolean

        Public Sub New(items As IEnumerable(Of String), askPassword As Boolean)
            Me.askPassword = askPassword
            Name = "frmCertSelect"
            Text = If(askPassword, "인증서 선택 - 암호 입력", "인증서 선택")
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            TopMost = True
            ClientSize = New Size(460, If(askPassword, 250, 215))

            lstCert.Name = "lstCert"
            lstCert.SetBounds(10, 10, 440, 150)
            lstCert.HorizontalScrollbar = True
            For Each s As String In items
                lstCert.Items.Add(s)
            Next
            If lstCert.Items.Count = 1 Then lstCert.SelectedIndex = 0

            lblPassword.Name = "lblPassword"
            lblPassword.Text = "인증서 암호"
            lblPassword.SetBounds(10, 172, 90, 20)
            txtPassword.Name = "txtPassword"
            txtPassword.PasswordChar = "*"c
            txtPassword.SetBounds(105, 169, 200, 22)
            lblPassword.Visible = askPassword
            txtPassword.Visible = askPassword

            Dim buttonsTop As Integer = If(askPassword, 210, 175)
            cmdOk.Name = "cmdOk"
            cmdOk.Text = "확인"
            cmdOk.SetBounds(290, buttonsTop, 75, 28)
            cmdCancel.Name = "cmdCancel"
            cmdCancel.Text = "취소"
            cmdCancel.DialogResult = DialogResult.Cancel
            cmdCancel.SetBounds(375, buttonsTop, 75, 28)
            lblStatus.Name = "lblStatus"
            lblStatus.ForeColor = Color.DarkRed
            lblStatus.SetBounds(10, buttonsTop + 5, 270, 20)

            Controls.AddRange(New Control() {lstCert, lblPassword, txtPassword, lblStatus, cmdOk, cmdCancel})
            AcceptButton = cmdOk
            CancelButton = cmdCancel
            AddHandler cmdOk.Click, AddressOf cmdOk_Click
            AddHandler lstCert.DoubleClick, AddressOf cmdOk_Click
        End Sub

        ''' <summary>Index into the items given to the constructor.</summary>
        Public ReadOnly Property SelectedIndex As Integer
            Get
                Return lstCert.SelectedIndex
            End Get
        End Property

        Public ReadOnly Property Password As String
            Get
                Return txtPassword.Text
            End Get
        End Property

        Private Sub cmdOk_Click(sender As Object, e As EventArgs)
            If lstCert.SelectedIndex < 0 Then
                lblStatus.Text = "인증서를 선택하세요."
                Return
            End If
            If askPassword AndAlso txtPassword.Text = "" Then
                lblStatus.Text = "인증서 암호를 입력하세요."
                txtPassword.Focus()
                Return
            End If
            DialogResult = DialogResult.OK
            Close()
        End Sub
    End Class
End Namespace
