''' <summary>
''' Drives the licensing windows while the program is unlicensed: the trial notice's three buttons,
''' a refused licence entered in frmReg, and the About box's licence button. Every test starts
''' unlicensed because the base class's SetUp resets g_IsLicensed and g_RegisteredTo. It also points
''' g_LicensePath into the test's own folder, so the licence file a test writes never outlives it.
''' </summary>
Public Class LicenseTests
    Inherits UI

    <Test> Public Sub J4_TrialNoticeOptions()
        ' This must run before the buy button is pressed, because the browser process picks up
        ' PATH and the log variable only when it starts.
        Dim log As String = UseBrowserStandIn()
        Dim t As frmTrial = Open(Of frmTrial)()
        t.ButtonBuyLicense.PerformClick()
        Assert.That(BrowserAddress(log), [Is].EqualTo("http://www.license-store.example"))
        Dim reg As frmReg = Nothing
        ' Cancelling frmReg returns something other than OK, so the trial notice stays open. The
        ' notice must still dispose the dialog.
        Run(Sub() t.ButtonEnterLicense.PerformClick(), Answer(Of frmReg)(Sub(r)
                                                                             reg = r
                                                                             r.btnCancel.PerformClick()
                                                                         End Sub))
        Assert.That(t.Visible, [Is].True)
        ' A used dialog left undisposed is finalized later, which Mono's Form fails at.
        Assert.That(reg.IsDisposed, [Is].True)
        t.ButtonContinueTrial.PerformClick()
        ' Continue may either hide the notice or close it, so both outcomes count.
        Assert.That(t.IsDisposed OrElse Not t.Visible, [Is].True)
    End Sub

    <Test> Public Sub J5_WrongLicenceIsRefusedAndStaysTrial()
        Dim r As frmReg = Open(Of frmReg)()
        r.txtName.Text = "Jane Doe"
        r.txtLicenseKey.Text = "0123456789abcdef0123456789abcdef"
        r.txtPIN.Text = "4242"
        ' frmReg writes the licence file before it checks the licence. The name is therefore
        ' stored even though the key is refused.
        Run(Sub() r.btnOk.PerformClick(), OK)
        Assert.That(Messages, [Is].EqualTo({"Invalid license key!"}))
        Assert.That(g_IsLicensed, [Is].False)
        ' The refused form stays open, with focus moved back to the key box.
        Assert.That(r.Visible, [Is].True)
        Assert.That(IO.File.ReadAllLines(g_LicensePath)(0), [Is].EqualTo(AESEncryption("Jane Doe", "LICENSE_PASSPHRASE")))
    End Sub

    <Test> Public Sub J15_AboutShowsTitleVersionAndLicenceHolder()
        Dim texts As String() = Nothing
        Dim reg As frmReg = Nothing
        Dim m As frmMain = OpenMain()
        Run(Sub() m.mnuAbout.PerformClick(), Answer(Of frmAbout)(Sub(a)
                                                                     texts = {a.lblAppTitle.Text, a.lbVersion.Text, a.lblRegisteredTo.Text}
                                                                     Assert.That(a.ButtonEnterLicense.Visible, [Is].True)
                                                                     a.ButtonEnterLicense.PerformClick()
                                                                     ' This press runs after the licence dialog was
                                                                     ' cancelled, because frmAbout closes itself only
                                                                     ' when a licence is accepted.
                                                                     a.btnOk.PerformClick()
                                                                 End Sub), Answer(Of frmReg)(Sub(r)
                                                                                                 reg = r
                                                                                                 r.btnCancel.PerformClick()
                                                                                             End Sub))
        Assert.That(texts, [Is].EqualTo({"SimplePWD", "Version:  2.1.1.1", "Registered to:  Unlicensed"}))
        Assert.That(reg.IsDisposed, [Is].True)
        ' Nothing was accepted, so the main window keeps its Trial title.
        Assert.That(m.Text, [Is].EqualTo("SimplePWD | Main (Trial)"))
    End Sub
End Class
