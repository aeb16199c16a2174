''' <summary>
''' Asks for a password. OK gives DialogResult.OK only when the typed text's hash (see
''' Calibration_Logic.PASSWORD_SALT) is the expected one; a wrong one is refused with a message and
''' the dialog stays open. Cancel gives Cancel.
''' </summary>
Public Class FormPassword

    Private ReadOnly m_strExpected As String

    Public Sub New(ByVal strExpected As String)
        InitializeComponent()
        m_strExpected = strExpected
    End Sub

    Private Sub FormPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = FormMain.ResMgr.GetString("EnterPassword", Globalization.CultureInfo.CurrentCulture)
        lblPassword.Text = FormMain.ResMgr.GetString("Password", Globalization.CultureInfo.CurrentCulture)
        btnOK.Text = FormMain.ResMgr.GetString("OK", Globalization.CultureInfo.CurrentCulture)
        btnCancel.Text = FormMain.ResMgr.GetString("Cancel", Globalization.CultureInfo.CurrentCulture)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Hash As New System.Security.Cryptography.Rfc2898DeriveBytes(txtPassword.Text, System.Text.Encoding.UTF8.GetBytes(PASSWORD_SALT), 10000)
        If Convert.ToBase64String(Hash.GetBytes(20)) = m_strExpected Then
            Me.DialogResult = DialogResult.OK
        Else
            MsgBox(FormMain.ResMgr.GetString("InvalidPassword", Globalization.CultureInfo.CurrentCulture), MsgBoxStyle.Exclamation, Me.Text)
            txtPassword.Clear()
        End If
    End Sub

End Class
