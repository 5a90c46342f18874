''' <summary>
''' Test helper: gives each test its own copy of the shipped data files, and answers the windows
''' that a step opens while the step runs.
''' </summary>
Public MustInherit Class UI
    ' Texts of the message boxes answered during the last Run.
    Protected Messages As New List(Of String)
    Private ReadOnly answers As New List(Of Reply)
    Private ReadOnly handled As New HashSet(Of Form)
    Protected Folder As String

    Public Class Reply
        Public Kind As Type
        Public Act As Action(Of Form)
    End Class

    <SetUp> Public Sub FreshData()
        Folder = IO.Path.Combine(IO.Path.GetTempPath(), "spwd-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        For Each name As String In {"spdata.xpd", "settings.xps"}
            IO.File.Copy(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "database", name), IO.Path.Combine(Folder, name))
        Next
        g_DataPath = IO.Path.Combine(Folder, "spdata.xpd")
        g_SettingsPath = IO.Path.Combine(Folder, "settings.xps")
        g_LicensePath = IO.Path.Combine(Folder, "spdat.xpd")
        g_IsLicensed = False
        g_RegisteredTo = "Unlicensed"
        blnFirstTimeUser = False
        blnLockApp = False
        blnGeneratePassword = False
        blnChangePassword = False
    End Sub

    ''' <summary>
    ''' Writes users alice (secret1, U1) and bob (secret2, U2), the categories DELETE and WORK, and
    ''' their entries into the data file, encrypted as the program stores them, with each user's
    ''' default settings row. Alice's Bank password is 45 days old; her Shop entry is deleted.
    ''' </summary>
    Protected Sub Seed()
        Dim data As String = "<UserData>" &
            Record("USER_INFO", "USER_ID", "U1", "LOGIN", Text_Encrypt("alice"), "SEC_PASSWORD", Text_Encrypt("secret1"), "PWD_AGE", CStr(Date.Today)) &
            Record("USER_INFO", "USER_ID", "U2", "LOGIN", Text_Encrypt("bob"), "SEC_PASSWORD", Text_Encrypt("secret2"), "PWD_AGE", CStr(Date.Today)) &
            Record("TYPES", "TYPE_ID", "T1", "TYPE", "DELETE") &
            Record("TYPES", "TYPE_ID", "T2", "TYPE", "WORK") &
            Entry("D1", "U1", "Bank", "T2", "a@example.org", "pw-bank", Date.Today.AddDays(-45)) &
            Entry("D2", "U1", "Mail", "T2", "a@example.org", "pw-mail", Date.Today) &
            Entry("D3", "U1", "Forum", "T2", "other@example.org", "pw-forum", Date.Today) &
            Entry("D4", "U1", "Shop", "T1", "", "pw-shop", Date.Today) &
            Entry("D5", "U2", "Bobs", "T2", "b@example.org", "pw-bob", Date.Today) & "</UserData>"
        IO.File.WriteAllText(g_DataPath, data)
        Dim settings As String = "<APP_INFO>"
        For Each user As String In {"U1", "U2"}
            settings &= Record("APP_INFO", "USER_ID", user, "SHOWPWD", "0", "PWDLEN", "10", "PWDAGE", "60", "UCAZ", "1", "LCAZ", "1", "NUM", "1", "NPC", "0", "OPC", "0", "CC", "0", "CUSC", "")
        Next
        IO.File.WriteAllText(g_SettingsPath, settings & "</APP_INFO>")
    End Sub

    Private Shared Function Record(ByVal table As String, ByVal ParamArray pairs() As String) As String
        Dim xml As String = "<" & table & ">"
        For i As Integer = 0 To pairs.Length - 1 Step 2
            xml &= "<" & pairs(i) & ">" & pairs(i + 1) & "</" & pairs(i) & ">"
        Next
        Return xml & "</" & table & ">"
    End Function

    Private Shared Function Entry(ByVal id As String, ByVal user As String, ByVal title As String, ByVal type As String, ByVal email As String, ByVal password As String, ByVal age As Date) As String
        Return Record("DATA", "DATA_ID", id, "TITLE", Text_Encrypt(title), "USER_ID", user, "LOGIN", Text_Encrypt(title & "-login"),
                      "SEC_PASSWORD", Text_Encrypt(password), "TYPE_ID", type, "COMMENTS", "", "EMAIL", Text_Encrypt(email),
                      "URL", Text_Encrypt("www." & title.ToLower() & ".example"), "PWD_AGE", CStr(age))
    End Function

    ''' <summary>Fills frmLogin and presses OK, answering what follows with the replies given.</summary>
    Protected Function Login(ByVal user As String, ByVal password As String, ByVal ParamArray replies() As Reply) As frmLogin
        Dim l As frmLogin = Open(Of frmLogin)()
        l.txtLogin.Text = user
        l.txtPassword.Text = password
        Run(Sub() l.btnOk.PerformClick(), replies)
        Return l
    End Function

    ''' <summary>Answers frmLogin by signing in with the given login and password.</summary>
    Protected Shared Function SignIn(ByVal user As String, ByVal password As String) As Reply
        Return Answer(Of frmLogin)(Sub(l)
                                       l.txtLogin.Text = user
                                       l.txtPassword.Text = password
                                       l.btnOk.PerformClick()
                                   End Sub)
    End Function

    ''' <summary>Sets the main window's flags as a confirmed exit does, so it closes without asking or ending the process.</summary>
    Protected Shared Sub LetClose(ByVal main As Form)
        Field(main, "blnExitForm").SetValue(main, True)
        Field(main, "blnCloseApp").SetValue(main, True)
    End Sub

    ''' <summary>Seeds the data, logs alice in and opens the main window past the trial notice, as Sub Main does.</summary>
    Protected Function OpenMain() As frmMain
        Seed()
        Login("alice", "secret1")
        Default_Types()
        Dim m As frmMain = Nothing
        Run(Sub() m = Open(Of frmMain)(), Answer(Of frmTrial)(Sub(t) t.ButtonContinueTrial.PerformClick()))
        MainForm = m
        Return m
    End Function

    ''' <summary>Calls the handler that the program wires to a control's event, such as a double-click.</summary>
    Protected Shared Sub Handle(ByVal owner As Form, ByVal handler As String)
        owner.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(owner, {owner, Nothing})
    End Sub

    <TearDown> Public Sub CloseForms()
        ' Disposing stops the forms' timers, such as the login timeout that would end the run; the
        ' main window is first let close as after a confirmed exit.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf f Is frmMain Then LetClose(f)
            f.Dispose()
        Next
        handled.Clear()
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Runs a step, answering each window it opens with the first reply meant for its kind.</summary>
    Protected Sub Run(ByVal stepToRun As Action, ByVal ParamArray replies() As Reply)
        Messages.Clear()
        answers.Clear()
        answers.AddRange(replies)
        For Each f As Form In Application.OpenForms
            handled.Add(f)
        Next
        Dim poll As New Timer With {.Interval = 100}
        AddHandler poll.Tick, AddressOf Poll_Tick
        poll.Start()
        Try
            stepToRun()
        Finally
            poll.Dispose()
        End Try
        Assert.That(answers, [Is].Empty, "windows expected but not shown; messages: " & String.Join(" | ", Messages))
    End Sub

    Private Sub Poll_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Dim shown As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToList()
        ' While a dialog is open, a window behind it (such as frmMain in its Load) waits its turn.
        Dim dialogOpen As Boolean = shown.Any(Function(f) f.Modal)
        For Each f As Form In shown
            If Not handled.Contains(f) AndAlso (f.Modal OrElse Not dialogOpen) Then
                handled.Add(f)
                Dim text As Reflection.FieldInfo = Field(f, "msgbox_text")
                If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(f)))
                Dim reply As Reply = answers.FirstOrDefault(Function(r) r.Kind.IsInstanceOfType(f))
                answers.Remove(reply)
                ' Answered from the window's own message loop, so a window it opens is answered too.
                f.BeginInvoke(If(reply Is Nothing, Unexpected, reply.Act), f)
            End If
        Next
    End Sub

    Private ReadOnly Unexpected As Action(Of Form) = Sub(f)
                                                          Messages.Add("unexpected window: " & f.Text)
                                                          f.DialogResult = DialogResult.Cancel
                                                      End Sub

    ''' <summary>Answers a window of kind T.</summary>
    Protected Shared Function Answer(Of T As Form)(ByVal act As Action(Of T)) As Reply
        Return New Reply With {.Kind = GetType(T), .Act = Sub(f) act(DirectCast(f, T))}
    End Function

    ''' <summary>Answers a message box with the given button.</summary>
    Protected Shared Function Press(ByVal result As DialogResult) As Reply
        Dim box As Type = GetType(MessageBox).GetNestedType("MessageBoxForm", Reflection.BindingFlags.NonPublic)
        Return New Reply With {.Kind = box, .Act = Sub(f) f.DialogResult = result}
    End Function

    Protected Shared ReadOnly OK As Reply = Press(DialogResult.OK)
    Protected Shared ReadOnly Yes As Reply = Press(DialogResult.Yes)
    Protected Shared ReadOnly No As Reply = Press(DialogResult.No)

    ''' <summary>Shows a form as the program would show it modeless, for a test to drive.</summary>
    Protected Shared Function Open(Of T As {Form, New})() As T
        Dim f As New T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>A form's private field, such as a flag its handlers keep.</summary>
    Protected Shared Function Field(ByVal owner As Object, ByVal name As String) As Reflection.FieldInfo
        Return owner.GetType().GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
    End Function

    ''' <summary>Rows of one table of a data file, as the program reads it.</summary>
    Protected Shared Function Rows(ByVal path As String, ByVal table As String) As DataRowCollection
        Dim ds As New DataSet
        ds.ReadXml(path)
        Return ds.Tables(table).Rows
    End Function

    ''' <summary>Puts stubs/ first on PATH so the browser stand-in takes the addresses; returns its log.</summary>
    Protected Function UseBrowserStandIn() As String
        Dim stubs As String = IO.Path.GetFullPath(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", "..", "stubs"))
        Environment.SetEnvironmentVariable("PATH", stubs & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Dim log As String = IO.Path.Combine(Folder, "browser.log")
        Environment.SetEnvironmentVariable("XDG_OPEN_LOG", log)
        Return log
    End Function

    ''' <summary>The address the stand-in recorded; it runs as its own process, so this waits for it.</summary>
    Protected Shared Function BrowserAddress(ByVal log As String) As String
        For i As Integer = 1 To 50
            If IO.File.Exists(log) Then Return IO.File.ReadAllText(log).Trim()
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function
End Class
