''' <summary>
''' Runs the program's start from Sub Main with no users and checks that a second copy ends at once.
''' The first test answers each window Main opens, in turn: splash, first-start notice, new-user
''' form, login, trial notice and main window. It then checks the users and categories that were
''' written. The second test holds the lock file in this process and starts the built program as a
''' separate process.
''' </summary>
Public Class StartTests
    Inherits UI

    <Test> Public Sub J1_FirstStartCreatesUserLogsInAndOpensMainWindow()
        Dim title As String = Nothing
        Dim registered As New List(Of frmNewUser)
        Dim signedIn As frmLogin = Nothing
        ' Builds a reply that registers the given login with the password secret1, keeping each
        ' form for the disposal check.
        Dim register As Func(Of String, Reply) = Function(name) Answer(Of frmNewUser)(Sub(n)
                                                                                         registered.Add(n)
                                                                                         n.txtLogin.Text = name
                                                                                         n.txtPassword.Text = "secret1"
                                                                                         n.txtConfirmPassword.Text = "secret1"
                                                                                         n.btnOk.PerformClick()
                                                                                     End Sub)
        ' At the login window, New User registers bob before alice signs in.
        Dim login As Reply = Answer(Of frmLogin)(Sub(l)
                                                      signedIn = l
                                                      l.btnNewUser.PerformClick()
                                                      SignIn("alice", "secret1").Act(l)
                                                  End Sub)
        Dim trial As Reply = Answer(Of frmTrial)(Sub(t) t.ButtonContinueTrial.PerformClick())
        ' The main window is closed the way a confirmed exit lets it close, short of ending the process.
        Dim closeMain As Reply = Answer(Of frmMain)(Sub(m)
                                                       title = m.Text
                                                       LetClose(m)
                                                       m.Close()
                                                   End Sub)

        ' Replies are used in order within each kind of window. The first frmNewUser reply serves
        ' the first-start registration and the second serves New User at the login window. The OKs
        ' answer the message boxes in the order they appear.
        Run(AddressOf modMain.Main, Answer(Of frmSplash)(Sub(s) Return), OK, register("alice"), OK, OK, login, register("bob"), OK, OK, trial, closeMain)

        Assert.That(Messages(0), Does.StartWith("It looks like this is the first time"))
        Assert.That(title, [Is].EqualTo("SimplePWD | Main (Trial)"))
        ' The first start adds exactly one DELETE category.
        Assert.That(Rows(g_DataPath, "TYPES").Cast(Of DataRow).Count(Function(r) CStr(r("TYPE")) = "DELETE"), [Is].EqualTo(1))
        ' Default_Types returns True once DELETE is present, and it adds no further rows.
        Assert.That(Default_Types(), [Is].True, "the next start finds DELETE and adds none")
        Assert.That(Rows(g_DataPath, "TYPES").Count, [Is].EqualTo(1))
        Assert.That(Rows(g_DataPath, "USER_INFO")(0)("LOGIN"), [Is].EqualTo(Text_Encrypt("alice")))
        Assert.That(Rows(g_DataPath, "USER_INFO")(1)("LOGIN"), [Is].EqualTo(Text_Encrypt("bob")))
        ' A used dialog left undisposed is finalized at the program's end, which Mono's Form fails at.
        Assert.That(registered.Select(Function(n) n.IsDisposed).ToArray(), [Is].EqualTo({True, True}))
        Assert.That(signedIn.IsDisposed, [Is].True)
    End Sub

    <Test> Public Sub J1_SecondCopyEndsAtOnce()
        ' Reading the property locks the lock file for this test process, so the copy started next
        ' finds it already held.
        Assert.That(New App().PreviousInstanceRunning, [Is].False, "this run is the first copy")
        Dim copy As Process = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "SimplePWD.exe") & """") With {.UseShellExecute = False})
        Try
            ' The copy must exit within ten seconds with exit code 0, so it ends normally rather
            ' than crashing.
            Assert.That(copy.WaitForExit(10000), [Is].True, "the second copy kept running")
            Assert.That(copy.ExitCode, [Is].EqualTo(0))
        Finally
            ' Kills the copy only if the wait timed out, so no copy of the program outlives the
            ' test.
            If Not copy.HasExited Then copy.Kill()
        End Try
    End Sub
End Class
