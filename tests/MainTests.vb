''' <summary>
''' Drives frmMain, and the windows it opens, as the seeded user U1. The areas covered are listing
''' and filtering titles, adding and updating entries, the password generator, preferences, links,
''' hiding to the tray with the lock, and the exit question. OpenMain seeds the data, signs in and
''' opens the main window past the trial notice. Tests that need another window instead call Seed
''' and Login and then open that window directly. Stored values are checked by reading the files
''' back and comparing them with Text_Encrypt of the expected text, which works because equal text
''' always encrypts equally.
''' </summary>
Public Class MainTests
    Inherits UI

    ''' <summary>
    ''' Returns the titles in display order, so the equality checks below also test how the list is
    ''' sorted.
    ''' </summary>
    Private Shared Function Titles(ByVal m As frmMain) As String()
        Return m.lstTitles.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>Lets the window system answer, for up to two seconds, until the condition holds.</summary>
    Private Shared Sub Pump(ByVal condition As Func(Of Boolean))
        ' Hiding to the tray and restoring go through queued window messages, so the test pumps
        ' them. After two seconds the loop gives up, and the assertion that follows reports the
        ' failure.
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition() OrElse watch.ElapsedMilliseconds > 2000
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>Changes the settings file's APP_INFO table outside the program.</summary>
    Private Shared Sub EditSettings(ByVal edit As Action(Of DataTable))
        ' The whole file is rewritten through one DataSet. Rows the edit does not touch are
        ' written back unchanged.
        Dim ds As New DataSet
        ds.ReadXml(g_SettingsPath)
        edit(ds.Tables("APP_INFO"))
        ds.WriteXml(g_SettingsPath)
    End Sub

    Private Shared Function Entry(ByVal title As String) As DataRow
        ' Titles are stored encrypted, so the row is found by its encrypted title. Single fails if
        ' that title is missing or appears twice.
        Return Rows(g_DataPath, "DATA").Cast(Of DataRow)().Single(Function(r) CStr(r("TITLE")) = Text_Encrypt(title))
    End Function

    <Test> Public Sub J6_ListShowsOwnEntriesByCategory()
        Dim m As frmMain = OpenMain()
        ' Only U1's three non-deleted entries appear, sorted by title. Shop is in DELETE and Bobs
        ' belongs to U2, so neither is listed.
        Assert.That(Titles(m), [Is].EqualTo({"Bank", "Forum", "Mail"}))
        ' Status panel 1 always shows how many titles are currently listed.
        Assert.That(m.sbar1.Panels(1).Text, [Is].EqualTo("Accounts:  3"))

        m.cboFilters.SelectedItem = "DELETE"
        ' Choosing DELETE lists only the entries filed under that category.
        Assert.That(Titles(m), [Is].EqualTo({"Shop"}))
        Assert.That(m.sbar1.Panels(1).Text, [Is].EqualTo("Accounts:  1"))
        m.cboFilters.SelectedItem = "WORK"
        Assert.That(Titles(m), [Is].EqualTo({"Bank", "Forum", "Mail"}))
        m.cboFilters.SelectedItem = "ALL"
        ' ALL lists the same three titles as WORK, so deleted entries stay hidden under ALL as
        ' well.
        Assert.That(Titles(m), [Is].EqualTo({"Bank", "Forum", "Mail"}))
    End Sub

    <Test> Public Sub J7_FilterByEmailThenBackToCategories()
        Dim m As frmMain = OpenMain()
        m.mnuFilterByEmail.PerformClick()
        ' In e-mail mode the filter holds the listed entries' two addresses plus ALL. EquivalentTo
        ' ignores the order of the items.
        Assert.That(m.cboFilters.Items, [Is].EquivalentTo({"a@example.org", "other@example.org", "ALL"}))
        Assert.That(Titles(m), [Is].EqualTo({"Bank", "Forum", "Mail"}))
        m.cboFilters.SelectedItem = "a@example.org"
        ' Forum uses the other address, so it drops out of this filter.
        Assert.That(Titles(m), [Is].EqualTo({"Bank", "Mail"}))

        m.mnuFilterByRecordType.PerformClick()
        ' Switching back refills the filter with categories and lists every non-deleted entry
        ' again.
        Assert.That(m.cboFilters.Items, [Is].EquivalentTo({"DELETE", "WORK", "ALL"}))
        Assert.That(Titles(m), [Is].EqualTo({"Bank", "Forum", "Mail"}))
    End Sub

    <Test> Public Sub J8_AddStoresEveryFieldEncrypted()
        Dim m As frmMain = OpenMain()
        m.cboType.SelectedItem = "WORK"
        m.txtTitle.Text = "Wiki"
        m.txtEmail.Text = "w@example.org"
        m.txtUserID.Text = "wuser"
        m.txtPassword.Text = "pw-wiki"
        m.txtURL.Text = "wiki.example"
        m.txtComments.Text = "note"
        Run(Sub() m.btnAdd.PerformClick(), OK)

        Assert.That(Messages, [Is].EqualTo({"Record Added."}))
        Dim r As DataRow = Entry("Wiki")
        ' The new row takes the signed-in user's ID, U1, and the chosen category's ID, which Seed
        ' set to T2 for WORK.
        Assert.That(r("USER_ID"), [Is].EqualTo("U1"))
        Assert.That(r("TYPE_ID"), [Is].EqualTo("T2"))
        Assert.That({r("EMAIL"), r("LOGIN"), r("SEC_PASSWORD"), r("URL"), r("COMMENTS")},
                    [Is].EqualTo({Text_Encrypt("w@example.org"), Text_Encrypt("wuser"), Text_Encrypt("pw-wiki"), Text_Encrypt("http://wiki.example"), Text_Encrypt("note")}))
        Assert.That(CDate(r("PWD_AGE")), [Is].EqualTo(Date.Today))
        Assert.That(Titles(m), Does.Contain("Wiki"))
    End Sub

    <Test> Public Sub J8_AddRefusesMissingTitleMissingCategoryAndDuplicateTitle()
        Dim m As frmMain = OpenMain()
        m.cboType.SelectedItem = "WORK"
        Run(Sub() m.btnAdd.PerformClick(), OK)
        ' Each refusal shows exactly one message, and a missing title is reported here while a
        ' category is selected.
        Assert.That(Messages, [Is].EqualTo({"'Title' is a required field!"}))

        m.txtTitle.Text = "Wiki"
        m.cboType.SelectedItem = ""
        Run(Sub() m.btnAdd.PerformClick(), OK)
        Assert.That(Messages, [Is].EqualTo({"'Category' is a required field!"}))

        m.txtTitle.Text = "Bank"
        m.cboType.SelectedItem = "WORK"
        Run(Sub() m.btnAdd.PerformClick(), OK)
        ' Bank is already one of U1's titles, so a duplicate is refused even when every other
        ' field is valid.
        Assert.That(Messages, [Is].EqualTo({"Title already exists in the database!"}))
        ' There are still five DATA rows, the number Seed wrote, so none of the three refusals
        ' saved anything.
        Assert.That(Rows(g_DataPath, "DATA").Count, [Is].EqualTo(5))
    End Sub

    <Test> Public Sub J8_UrlKeepsWwwHttpAndHttpsPrefixes()
        Dim m As frmMain = OpenMain()
        ' The URL also serves as the title, so Entry can find the row that each Add wrote.
        For Each url As String In {"www.a.example", "http://b.example", "https://c.example"}
            m.cboType.SelectedItem = "WORK"
            m.txtTitle.Text = url
            m.txtURL.Text = url
            Run(Sub() m.btnAdd.PerformClick(), OK)
            Assert.That(Entry(url)("URL"), [Is].EqualTo(Text_Encrypt(url)))
        Next
    End Sub

    <Test> Public Sub J9_ViewShowsEntryAndAgeThenCancelClears()
        Dim m As frmMain = OpenMain()
        m.lstTitles.SelectedItem = "Bank"
        ' The double-click handler is called through reflection because the list has no public way
        ' to raise a double-click.
        Handle(m, "lstTitles_DoubleClick")

        Assert.That({m.txtTitle.Text, m.txtEmail.Text, m.txtUserID.Text, m.txtPassword.Text, m.txtURL.Text, m.cboType.Text},
                    [Is].EqualTo({"Bank", "a@example.org", "Bank-login", "pw-bank", "www.bank.example", "WORK"}))
        ' Seed dated Bank's password 45 days back, so panel 0 shows an age of 45.
        Assert.That(m.sbar1.Panels(0).Text, [Is].EqualTo("Password Age:  45"))
        Assert.That(m.txtPassword.ForeColor, [Is].EqualTo(Drawing.Color.Red))
        ' Viewing an entry enables Update, and Cancel below clears the fields and disables it
        ' again.
        Assert.That(m.btnUpdate.Enabled, [Is].True)

        m.btnCancel.PerformClick()
        Assert.That(m.txtTitle.Text & m.txtPassword.Text, [Is].Empty)
        Assert.That(m.btnUpdate.Enabled, [Is].False)
    End Sub

    <Test> Public Sub J9_UpdateRestartsPasswordAgeOnlyWhenPasswordChanged()
        Dim m As frmMain = OpenMain()
        m.lstTitles.SelectedItem = "Bank"
        Handle(m, "lstTitles_DoubleClick")
        m.txtComments.Text = "new note"
        ' Yes answers the confirmation and OK answers the success box, in that order.
        Run(Sub() m.btnUpdate.PerformClick(), Yes, OK)
        Assert.That(Messages, [Is].EqualTo({"Are you sure you want to update this entry?", "Record Updated!"}))
        Assert.That(Entry("Bank")("COMMENTS"), [Is].EqualTo(Text_Encrypt("new note")))
        ' Only the comments changed, so the password date stays 45 days back.
        Assert.That(CDate(Entry("Bank")("PWD_AGE")), [Is].EqualTo(Date.Today.AddDays(-45)))

        m.lstTitles.SelectedItem = "Bank"
        Handle(m, "lstTitles_DoubleClick")
        m.txtPassword.Text = "pw-bank-2"
        ' Answering No to the confirmation saves nothing, and the stored password is unchanged.
        Run(Sub() m.btnUpdate.PerformClick(), No)
        Assert.That(Entry("Bank")("SEC_PASSWORD"), [Is].EqualTo(Text_Encrypt("pw-bank")))
        Run(Sub() m.btnUpdate.PerformClick(), Yes, OK)
        Assert.That(Entry("Bank")("SEC_PASSWORD"), [Is].EqualTo(Text_Encrypt("pw-bank-2")))
        ' A changed password resets its age to today.
        Assert.That(CDate(Entry("Bank")("PWD_AGE")), [Is].EqualTo(Date.Today))

        ' Renaming to a title the user already has is refused.
        m.lstTitles.SelectedItem = "Bank"
        Handle(m, "lstTitles_DoubleClick")
        m.txtTitle.Text = "Mail"
        ' The duplicate title is caught only after the confirmation, and neither entry is changed.
        Run(Sub() m.btnUpdate.PerformClick(), Yes, OK)
        Assert.That(Messages, [Is].EqualTo({"Are you sure you want to update this entry?", "Title already exists in the database!"}))
        Assert.That(Entry("Bank")("SEC_PASSWORD"), [Is].EqualTo(Text_Encrypt("pw-bank-2")))
        Assert.That(Entry("Mail")("SEC_PASSWORD"), [Is].EqualTo(Text_Encrypt("pw-mail")))
    End Sub

    <Test> Public Sub J10_AddCategoryNeedsLicense()
        Dim m As frmMain = OpenMain()
        Run(Sub() m.mnuAddNewFilters.PerformClick(), OK)
        Assert.That(Messages, [Is].EqualTo({"This function requires a license to activate."}))
        ' Without a licence the menu shows only the notice, so TYPES keeps the two categories from
        ' Seed.
        Assert.That(Rows(g_DataPath, "TYPES").Count, [Is].EqualTo(2))
    End Sub

    <Test> Public Sub J11_GeneratorUsesSettingsAndHandsPasswordToMainWindow()
        Dim m As frmMain = OpenMain()
        m.mnuGeneratePassword.PerformClick()
        ' The menu opens the generator modeless, so the test finds it among the open forms instead
        ' of answering it with a reply.
        Dim g As frmPassGen = Application.OpenForms.OfType(Of frmPassGen)().Single()
        ' The seeded settings give length 10 with upper case, lower case and digits turned on.
        Assert.That(g.txtPassword.Text, Does.Match("^[A-Za-z0-9]{10}$"))

        g.ButtonCopy.PerformClick()
        Assert.That(Clipboard.GetText(), [Is].EqualTo(g.txtPassword.Text))
        Dim generated As String = g.txtPassword.Text
        Handle(g, "txtPassword_Click")
        ' Clicking the password box hands the generated password to the main window's password
        ' box. Afterwards blnGeneratePassword is False.
        Assert.That(m.txtPassword.Text, [Is].EqualTo(generated))
        Assert.That(blnGeneratePassword, [Is].False)
    End Sub

    <Test> Public Sub J11_GeneratorCharacterSetsAndEmptySelection()
        Seed()
        Login("alice", "secret1")
        Dim g As frmPassGen = Open(Of frmPassGen)()
        g.chkLCAZ.Checked = False
        g.chk09.Checked = False
        g.numLen.Value = 23
        g.cmdGenerate.PerformClick()
        ' Only the upper-case set is still checked, so all 23 characters come from A to Z.
        Assert.That(g.txtPassword.Text, Does.Match("^[A-Z]{23}$"))

        g.chkUCAZ.Checked = False
        g.chkCustom.Checked = True
        g.txtCustom.Text = "x#"
        g.numLen.Value = 6
        g.cmdGenerate.PerformClick()
        ' The custom set uses exactly the characters typed, here only x and #.
        Assert.That(g.txtPassword.Text, Does.Match("^[x#]{6}$"))

        g.chkCustom.Checked = False
        Run(Sub() g.cmdGenerate.PerformClick(), OK)
        ' With every set unchecked, Generate shows this message and produces no password.
        Assert.That(Messages, [Is].EqualTo({"You must select which characters you would like to include."}))

        ' Saved with no set chosen, the generator opens with an empty box, which Copy leaves alone.
        EditSettings(Sub(t)
                         ' Row 0 is U1's row, and U1 is the user signed in above.
                         For Each column As String In {"UCAZ", "LCAZ", "NUM"}
                             t.Rows(0)(column) = "0"
                         Next
                     End Sub)
        ' Opening the generator generates at once from the saved sets, so the message appears
        ' during Open.
        Run(Sub() g = Open(Of frmPassGen)(), OK)
        Assert.That(Messages, [Is].EqualTo({"You must select which characters you would like to include."}))
        Clipboard.SetText("before")
        g.ButtonCopy.PerformClick()
        ' Copy leaves the clipboard as it was when the password box is empty.
        Assert.That(Clipboard.GetText(), [Is].EqualTo("before"))
    End Sub

    <Test> Public Sub J12_MaskPasswordsToggles()
        Dim m As frmMain = OpenMain()
        ' The seeded SHOWPWD is "0", so the password starts masked. The menu switches the mask
        ' off, shown as character 0, and back on.
        Assert.That(m.txtPassword.PasswordChar, [Is].EqualTo("*"c))
        m.mnuMaskPassword.PerformClick()
        Assert.That(m.txtPassword.PasswordChar, [Is].EqualTo(ChrW(0)))
        m.mnuMaskPassword.PerformClick()
        Assert.That(m.txtPassword.PasswordChar, [Is].EqualTo("*"c))
    End Sub

    <Test> Public Sub J13_PreferencesSaveForThisUserAndAreUsed()
        Seed()
        Login("alice", "secret1")
        Dim p As frmPreferences = Open(Of frmPreferences)()
        Assert.That(p.numDefaultPasswordLength.Value, [Is].EqualTo(10))
        ' These values come from the signed-in user's settings row.
        Assert.That(p.chkUCAZ.Checked And p.chkLCAZ.Checked And p.chk09.Checked And Not p.chkShowPassword.Checked, [Is].True)
        p.numDefaultPasswordLength.Value = 15
        p.chkShowPassword.Checked = True
        p.chk09.Checked = False
        Run(Sub() p.btnSave.PerformClick(), No)
        ' Answering No kept the file's old length of "10".
        Assert.That(Rows(g_SettingsPath, "APP_INFO")(0)("PWDLEN"), [Is].EqualTo("10"))
        Run(Sub() p.btnSave.PerformClick(), Yes, OK)
        Assert.That(Messages, [Is].EqualTo({"Are you sure you wish to save these changes?", "Settings have been Saved."}))

        Dim settings As DataRowCollection = Rows(g_SettingsPath, "APP_INFO")
        ' Check boxes are saved as "1" or "0". Row 0 belongs to U1, and row 1, which is U2's,
        ' keeps its defaults.
        Assert.That({settings(0)("PWDLEN"), settings(0)("SHOWPWD"), settings(0)("NUM")}, [Is].EqualTo({"15", "1", "0"}))
        Assert.That({settings(1)("PWDLEN"), settings(1)("SHOWPWD"), settings(1)("NUM")}, [Is].EqualTo({"10", "0", "1"}))
        ' A new generator uses the saved length of 15 and no digits.
        Assert.That(Open(Of frmPassGen)().txtPassword.Text, Does.Match("^[A-Za-z]{15}$"))
        Login("alice", "secret1")
        ' Signing in again reads the saved SHOWPWD back into blnShowPassword.
        Assert.That(blnShowPassword, [Is].True)
    End Sub

    <Test> Public Sub J13_UserMissingFromSettingsFileSignsInGeneratesAndSaves()
        Seed()
        ' Row 1 is U2's settings row, so U2 now has no settings at all.
        EditSettings(Sub(t) t.Rows(1).Delete())
        Assert.That(Login("bob", "secret2").DialogResult, [Is].EqualTo(DialogResult.OK))
        ' With no row for this user, the generator falls back to length 10 with upper case, lower
        ' case and digits.
        Assert.That(Open(Of frmPassGen)().txtPassword.Text, Does.Match("^[A-Za-z0-9]{10}$"))
        Dim p As frmPreferences = Open(Of frmPreferences)()
        p.chkShowPassword.Checked = True
        Run(Sub() p.btnSave.PerformClick(), Yes, OK)
        Assert.That(Messages, [Is].EqualTo({"Are you sure you wish to save these changes?", "Settings have been Saved."}))
        Dim settings As DataRowCollection = Rows(g_SettingsPath, "APP_INFO")
        ' Saving adds a row for U2, which becomes row 1 after U1's row, holding the default length
        ' of 10 and the changed SHOWPWD.
        Assert.That({settings(1)("USER_ID"), settings(1)("SHOWPWD"), settings(1)("PWDLEN")}, [Is].EqualTo({"U2", "1", "10"}))
        Assert.That(settings(0)("USER_ID"), [Is].EqualTo("U1"))
    End Sub

    <Test> Public Sub J16_HelpShowsMessage()
        Dim m As frmMain = OpenMain()
        Run(Sub() m.mnuHelp.PerformClick(), OK)
        Assert.That(Messages.Single(), Does.StartWith("SimplePWD was designed with simplicity in mind."))
    End Sub

    <Test> Public Sub J17_UrlLinkOpensOnlyWwwHttpOrHttps()
        Dim m As frmMain = OpenMain()
        Dim log As String = UseBrowserStandIn()
        m.txtURL.Text = "www.example.org"
        Handle(m, "LinkLabel1_LinkClicked")
        Assert.That(BrowserAddress(log), [Is].EqualTo("www.example.org"))
        ' The old log is deleted so that BrowserAddress waits for the next address instead of
        ' reading this one again.
        IO.File.Delete(log)
        m.txtURL.Text = "https://example.org"
        Run(Sub() Handle(m, "LinkLabel1_LinkClicked"))
        Assert.That(BrowserAddress(log), [Is].EqualTo("https://example.org"))

        m.txtURL.Text = "ftp.example.org"
        Run(Sub() Handle(m, "LinkLabel1_LinkClicked"), OK)
        ' An address with none of the accepted prefixes shows this message instead of being
        ' opened.
        Assert.That(Messages, [Is].EqualTo({"The data in this field does not start with WWW. or HTTP://"}))
    End Sub

    <Test> Public Sub J18_MinimizeHidesToTrayAndLockAsksLogin()
        Dim m As frmMain = OpenMain()
        m.WindowState = FormWindowState.Minimized
        Pump(Function() Not m.Visible)
        Assert.That(m.Visible, [Is].False)
        ' Minimizing hides the main window and shows the tray icon. The tray menu's Maximize shows
        ' the window again.
        Assert.That(m.ntfSystemInfo.Visible, [Is].True)
        m.mnuContextMaximize.PerformClick()
        Pump(Function() m.Visible)
        Assert.That(m.Visible, [Is].True)

        m.WindowState = FormWindowState.Minimized
        Pump(Function() Not m.Visible)
        ' Thirty ticks of the lock timer, while the window is hidden, set blnLockApp.
        For i As Integer = 1 To 30
            Handle(m, "tmrLockApp_Tick")
        Next
        Assert.That(blnLockApp, [Is].True)
        ' While locked, double-clicking the tray icon asks for a login. Cancelling keeps the
        ' window hidden.
        Run(Sub() Handle(m, "ntfSystemInfo_DoubleClick"), Answer(Of frmLogin)(Sub(l) l.btnCancel.PerformClick()))
        Assert.That(m.Visible, [Is].False)
        Dim lockLogin As frmLogin = Nothing
        Run(Sub() Handle(m, "ntfSystemInfo_DoubleClick"), Answer(Of frmLogin)(Sub(l)
                                                                                  lockLogin = l
                                                                                  ' SignIn runs inside the login dialog's own loop, so
                                                                                  ' it completes the very dialog that the tray handler
                                                                                  ' opened.
                                                                                  SignIn("alice", "secret1").Act(l)
                                                                              End Sub))
        Assert.That(m.Visible, [Is].True)
        ' After a successful sign-in the lock login is disposed and the lock is cleared.
        Assert.That(lockLogin.IsDisposed, [Is].True)
        Assert.That(blnLockApp, [Is].False)
    End Sub

    <Test> Public Sub J19_ExitAnsweredNoKeepsWindow()
        Dim m As frmMain = OpenMain()
        ' No keeps the window both when it comes from the Exit button and when it comes from
        ' Close.
        Run(Sub() m.btnExit.PerformClick(), No)
        Run(Sub() m.Close(), No)
        ' Each Run clears Messages, so this is the question asked by the Close path.
        Assert.That(Messages, [Is].EqualTo({"Are you sure you want to exit?"}))
        Assert.That(m.Visible And Not m.IsDisposed, [Is].True)
    End Sub
End Class
