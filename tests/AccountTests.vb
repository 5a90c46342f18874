<Assembly: Apartment(Threading.ApartmentState.STA)>

Public Class AccountTests
    Inherits UI

    ''' <summary>Fills frmNewUser and presses OK, answering what follows with the replies given.</summary>
    Private Sub NewUser(ByVal login As String, ByVal password As String, ByVal confirm As String, ByVal ParamArray replies() As Reply)
        Dim f As frmNewUser = Open(Of frmNewUser)()
        f.txtLogin.Text = login
        f.txtPassword.Text = password
        f.txtConfirmPassword.Text = confirm
        Run(Sub() f.btnOk.PerformClick(), replies)
    End Sub

    <Test> Public Sub J2_NewUserIsStoredEncryptedWithDefaultSettings()
        NewUser("alice", "secret1", "secret1", OK)

        Assert.That(Messages, [Is].EqualTo({"User added."}))
        Dim user As DataRow = Rows(g_DataPath, "USER_INFO")(0)
        Assert.That(user("LOGIN"), [Is].EqualTo(Text_Encrypt("alice")))
        Assert.That(user("SEC_PASSWORD"), [Is].EqualTo(Text_Encrypt("secret1")))
        Assert.That(CDate(user("PWD_AGE")), [Is].EqualTo(Date.Today))
        Assert.That(IO.File.ReadAllText(g_DataPath), Does.Not.Contain("alice").And.Not.Contain("secret1"))
        Dim settings As DataRow = Rows(g_SettingsPath, "APP_INFO")(0)
        Assert.That(settings("USER_ID"), [Is].EqualTo(user("USER_ID")))
        Assert.That(settings("PWDLEN"), [Is].EqualTo("10"))
    End Sub

    <Test> Public Sub J2_NewUserRefusals()
        NewUser("", "a", "a")
        Assert.That(Messages, [Is].Empty)
        NewUser("bob", "a", "", OK)
        Assert.That(Messages, [Is].EqualTo({"Password cannot be empty!"}))
        NewUser("bob", "a", "b", OK)
        Assert.That(Messages, [Is].EqualTo({"The password do not match!"}))
        NewUser("bob", "a", "a", OK)
        NewUser("bob", "c", "c", OK)
        Assert.That(Messages, [Is].EqualTo({"This login is already being used."}))
        Assert.That(Rows(g_DataPath, "USER_INFO").Count, [Is].EqualTo(1))
    End Sub
End Class
