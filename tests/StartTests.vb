Public Class StartTests
    Inherits UI

    <Test> Public Sub J1_FirstStartCreatesUserLogsInAndOpensMainWindow()
        Dim title As String = Nothing
        Dim newUser As Reply = Answer(Of frmNewUser)(Sub(n)
                                                        n.txtLogin.Text = "alice"
                                                        n.txtPassword.Text = "secret1"
                                                        n.txtConfirmPassword.Text = "secret1"
                                                        n.btnOk.PerformClick()
                                                    End Sub)
        Dim trial As Reply = Answer(Of frmTrial)(Sub(t) t.ButtonContinueTrial.PerformClick())
        ' The main window is closed the way a confirmed exit lets it close, short of ending the process.
        Dim closeMain As Reply = Answer(Of frmMain)(Sub(m)
                                                       title = m.Text
                                                       LetClose(m)
                                                       m.Close()
                                                   End Sub)

        Run(AddressOf modMain.Main, Answer(Of frmSplash)(Sub(s) Return), OK, newUser, OK, OK, SignIn("alice", "secret1"), trial, closeMain)

        Assert.That(Messages(0), Does.StartWith("It looks like this is the first time"))
        Assert.That(title, [Is].EqualTo("SimplePWD | Main (Trial)"))
        Assert.That(Rows(g_DataPath, "TYPES").Cast(Of DataRow).Count(Function(r) CStr(r("TYPE")) = "DELETE"), [Is].EqualTo(1))
        Assert.That(Default_Types(), [Is].True, "the next start finds DELETE and adds none")
        Assert.That(Rows(g_DataPath, "TYPES").Count, [Is].EqualTo(1))
        Assert.That(Rows(g_DataPath, "USER_INFO")(0)("LOGIN"), [Is].EqualTo(Text_Encrypt("alice")))
    End Sub
End Class
