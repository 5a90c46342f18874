<Assembly: Apartment(Threading.ApartmentState.STA)>

''' <summary>
''' Each test starts from fresh copies of the data and settings files, set up by the base class
''' before it runs. Tests that need known accounts call Seed, which overwrites both files with two
''' users, U1 and U2.
''' </summary>
Public Class AccountTests
    Inherits UI

    ''' <summary>Fills frmNewUser and presses OK, answering what follows with the replies given.</summary>
    Private Sub NewUser(ByVal login As String, ByVal password As String, ByVal confirm As String, ByVal ParamArray replies() As Reply)
        ' Open shows the form modeless and pumps messages once, so the form's Load has already run
        ' before the boxes are filled.
        Dim f As frmNewUser = Open(Of frmNewUser)()
        f.txtLogin.Text = login
        f.txtPassword.Text = password
        f.txtConfirmPassword.Text = confirm
        ' Run hands each reply to the first window of its kind, in order. It fails the test if any
        ' reply is left unused, so a refusal that shows no box must be called with no replies.
        Run(Sub() f.btnOk.PerformClick(), replies)
    End Sub

    <Test> Public Sub J2_NewUserIsStoredEncryptedWithDefaultSettings()
        ' The single OK answers the confirmation box. Any other window would be answered as
        ' unexpected, and its text would then show up in Messages.
        NewUser("alice", "secret1", "secret1", OK)

        Assert.That(Messages, [Is].EqualTo({"User added."}))
        Dim user As DataRow = Rows(g_DataPath, "USER_INFO")(0)
        ' The fixed-key encryption always gives the same output for the same text, so the stored
        ' value can be compared with a fresh Text_Encrypt of it.
        Assert.That(user("LOGIN"), [Is].EqualTo(Text_Encrypt("alice")))
        Assert.That(user("SEC_PASSWORD"), [Is].EqualTo(Text_Encrypt("secret1")))
        Assert.That(CDate(user("PWD_AGE")), [Is].EqualTo(Date.Today))
        ' Searches the whole file, not only these two columns, so no field may hold the login or
        ' password as plain text.
        Assert.That(IO.File.ReadAllText(g_DataPath), Does.Not.Contain("alice").And.Not.Contain("secret1"))
        Dim settings As DataRow = Rows(g_SettingsPath, "APP_INFO")(0)
        ' The new settings row is keyed by the same USER_ID as the user row. Values read back by
        ' ReadXml are strings, hence "10".
        Assert.That(settings("USER_ID"), [Is].EqualTo(user("USER_ID")))
        Assert.That(settings("PWDLEN"), [Is].EqualTo("10"))
    End Sub

    <Test> Public Sub J2_NewUserRefusals()
        ' An empty login is turned away without any message box, because no reply is given and
        ' Messages stays empty.
        NewUser("", "a", "a")
        Assert.That(Messages, [Is].Empty)
        NewUser("bob", "a", "", OK)
        Assert.That(Messages, [Is].EqualTo({"Password cannot be empty!"}))
        NewUser("bob", "a", "b", OK)
        Assert.That(Messages, [Is].EqualTo({"The password do not match!"}))
        ' This first matching registration succeeds. Its message is dropped because the next Run
        ' clears Messages before its step.
        NewUser("bob", "a", "a", OK)
        NewUser("bob", "c", "c", OK)
        Assert.That(Messages, [Is].EqualTo({"This login is already being used."}))
        ' Only one row remains after the duplicate is refused, so the fresh data file held no user
        ' before this test.
        Assert.That(Rows(g_DataPath, "USER_INFO").Count, [Is].EqualTo(1))
    End Sub

    <Test> Public Sub J3_LoginOpensAsThatUserAndReadsSettings()
        Seed()
        Dim l As frmLogin = Login("bob", "secret2")
        Assert.That(l.DialogResult, [Is].EqualTo(DialogResult.OK))
        ' Seed gives the second user the ID U2. Its settings row has SHOWPWD "0", which signing in
        ' copies into blnShowPassword.
        Assert.That(strUserID, [Is].EqualTo("U2"))
        Assert.That(Lusername, [Is].EqualTo("bob"))
        Assert.That(blnShowPassword, [Is].False)
    End Sub

    <Test> Public Sub J3_LoginRefusalsAndCancel()
        Seed()
        ' A password that belongs to a different user is refused, so each password is checked
        ' against its own login.
        Dim l As frmLogin = Login("alice", "secret2", OK)
        Assert.That(Messages, [Is].EqualTo({"Invalid login and/or password!"}))
        Assert.That(l.DialogResult, [Is].Not.EqualTo(DialogResult.OK))
        l = Login("", "secret1", OK)
        Assert.That(Messages, [Is].EqualTo({"Login cannot be empty!"}))
        ' Shown as Sub Main shows it; whether it is still open is read half a second after No, and
        ' then it is closed. Disposing stops its timeout.
        Dim stillOpen As Boolean
        ' End Using disposes both the form and the timer. Disposing the form stops its timeout
        ' before the timeout can end the test run.
        Using shown As New frmLogin, later As New Timer With {.Interval = 500}
            AddHandler later.Tick, Sub()
                                       later.Stop()
                                       stillOpen = shown.Visible
                                       shown.Close()
                                   End Sub
            ' ShowDialog blocks until the form closes. Cancel is pressed from inside the dialog's
            ' own loop, and the No reply then answers the exit question.
            Run(Sub() shown.ShowDialog(), Answer(Of frmLogin)(Sub(d)
                                                                 d.btnCancel.PerformClick()
                                                                 later.Start()
                                                             End Sub), No)
        End Using
        Assert.That(Messages, [Is].EqualTo({"Do you wish to exit?"}))
        ' The timer reads the form's visibility half a second after No. If No had closed the
        ' window, this would be False.
        Assert.That(stillOpen, [Is].True, "No keeps the login window open")
    End Sub

    ''' <summary>Fills frmChangePassword for the signed-in user and presses OK; returns its message.</summary>
    Private Function ChangePassword(ByVal current As String, ByVal newPassword As String, ByVal confirm As String) As String
        Dim c As frmChangePassword = Open(Of frmChangePassword)()
        c.txtCurrentPassword.Text = current
        c.txtNewPassword.Text = newPassword
        c.txtConfirmPassword.Text = confirm
        Run(Sub() c.btnOk.PerformClick(), OK)
        ' Single fails unless exactly one message box was answered, so every attempt below must
        ' show exactly one message.
        Return Messages.Single()
    End Function

    <Test> Public Sub J14_ChangePasswordRefusalsThenOnlyNewPasswordLogsIn()
        Seed()
        Login("alice", "secret1")
        Assert.That(ChangePassword("wrong", "new1", "new1"), [Is].EqualTo("Invalid password!"))
        Assert.That(ChangePassword("secret1", "new1", "new2"), [Is].EqualTo("Passwords do not match!"))
        Assert.That(ChangePassword("secret1", "", ""), [Is].EqualTo("Password cannot be blank!"))
        ' Only this attempt stores a new encrypted password; each refused attempt before it leaves
        ' the stored password unchanged.
        Assert.That(ChangePassword("secret1", "new1", "new1"), [Is].EqualTo("Password succesfully changed!"))

        Login("alice", "secret1", OK)
        Assert.That(Messages, [Is].EqualTo({"Invalid login and/or password!"}))
        Assert.That(Login("alice", "new1").DialogResult, [Is].EqualTo(DialogResult.OK))
        ' The other user can still sign in, so the change touched only the signed-in user's row.
        Assert.That(Login("bob", "secret2").DialogResult, [Is].EqualTo(DialogResult.OK))
    End Sub
End Class
