' A password generator form that builds a random password from character sets chosen with check
' boxes. On load it reads the XML settings file into dsAppSettings, finds the current user's row,
' sets the length and check boxes from it, and then generates one password at once. Each character
' is drawn from the combined pool with a cryptographic random number generator. Clicking the
' generated password copies it into MainForm.txtPassword and closes the form. blnGeneratePassword
' is set True on load and False again on Exit or on closing.
Option Strict Off
Option Explicit On

Public Class frmPassGen
    Public Const UCAZ$ = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Public Const LCAZ$ = "abcdefghijklmnopqrstuvwxyz"
    Public Const S09$ = "0123456789"
    Public Const NPC$ = ""
    Public Const OPC$ = ChrW(32) & ChrW(33) & ChrW(34) & ChrW(35) & ChrW(36) & ChrW(37) & ChrW(38) & ChrW(39) & ChrW(40) & ChrW(41) & ChrW(42) & ChrW(43) & ChrW(44) & ChrW(45) & ChrW(46) & ChrW(47) & ChrW(58) & ChrW(59) & ChrW(60) & ChrW(61) & ChrW(62) & ChrW(63) & ChrW(64) & ChrW(91) & ChrW(92) & ChrW(93) & ChrW(94) & ChrW(95) & ChrW(96) & ChrW(123) & ChrW(124) & ChrW(125) & ChrW(126) & ChrW(&H20AC) & ChrW(&H201A) & ChrW(&H192) & ChrW(&H201E) & ChrW(&H2026) & ChrW(&H2020) & ChrW(&H2021) & ChrW(&H2C6) & ChrW(&H2030) & ChrW(&H160) & ChrW(&H2039) & ChrW(&H152) & ChrW(&H17D) & ChrW(&H2018) & ChrW(&H2019) & ChrW(&H2022) & ChrW(&H2013) & ChrW(&H2014) & ChrW(&H2DC) & ChrW(&H2122) & ChrW(&H161) & ChrW(&H203A) & ChrW(&H153) & ChrW(&H17E) & ChrW(&H178) & ChrW(161) & ChrW(162) & ChrW(163) & ChrW(164) & ChrW(165) & ChrW(166) & ChrW(167) & ChrW(168) & ChrW(169) & ChrW(170) & ChrW(171) & ChrW(172) & ChrW(174) & ChrW(175) & ChrW(176) & ChrW(177) & ChrW(178) & ChrW(179) & ChrW(180) & ChrW(181) & ChrW(182) & ChrW(183) & ChrW(184) & ChrW(185) & ChrW(186) & ChrW(187) & ChrW(188) & ChrW(189) & ChrW(190) & ChrW(191) & ChrW(192) & ChrW(193) & ChrW(194) & ChrW(195) & ChrW(196) & ChrW(197) & ChrW(198) & ChrW(199) & ChrW(200) & ChrW(201) & ChrW(202) & ChrW(203) & ChrW(204) & ChrW(205) & ChrW(206) & ChrW(207) & ChrW(208) & ChrW(209) & ChrW(210) & ChrW(211) & ChrW(212) & ChrW(213) & ChrW(214) & ChrW(215) & ChrW(216) & ChrW(217) & ChrW(218) & ChrW(219) & ChrW(220) & ChrW(221) & ChrW(222) & ChrW(223) & ChrW(224) & ChrW(225) & ChrW(226) & ChrW(227) & ChrW(228) & ChrW(229) & ChrW(230) & ChrW(231) & ChrW(232) & ChrW(233) & ChrW(234) & ChrW(235) & ChrW(236) & ChrW(237) & ChrW(238) & ChrW(239) & ChrW(240) & ChrW(241) & ChrW(242) & ChrW(243) & ChrW(244) & ChrW(245) & ChrW(246) & ChrW(247) & ChrW(248) & ChrW(249) & ChrW(250) & ChrW(251) & ChrW(252) & ChrW(253) & ChrW(254) & ChrW(255)

    ''' <summary>
    ''' Clears dsAppSettings before merging a fresh read of the settings file, so a second load
    ''' replaces the rows instead of adding them beside the old ones.
    ''' </summary>
    Private Sub LoadDataSet_AppSettings()

        Try
            dsAppSettings.Clear()
            dsAppSettings.Merge(AppSettings_FillDataSet)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ' This builds a new Dataset for Settings
    Private Function AppSettings_FillDataSet() As DataSet

        Dim dsTable As New DataSet

        With dsTable

            Try
                ' Any read error is rethrown to OpenSettings and from there out of the form's Load
                ' handler; the Finally still sets EnforceConstraints.
                .ReadXml(g_SettingsPath)

            Catch ex As Exception
                Throw ex
            Finally
                .EnforceConstraints = True
            End Try

        End With

        Return dsTable

    End Function

    Private Sub cmdGenerate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGenerate.Click

        ' Clamps the length to 6 through 23 and writes it back, so the box shows the length
        ' actually used, e.g. 30 becomes 23.
        If numLen.Value > 23 Then
            numLen.Value = 23
        ElseIf numLen.Value < 6 Then
            numLen.Value = 6
        End If

        ' Starts as Nothing, which the & operator treats as empty. The pool is built in a fixed
        ' order, and repeated characters in the custom text appear more than once, so they are
        ' drawn more often.
        Dim strAvailableChars As String
        If chkUCAZ.CheckState = System.Windows.Forms.CheckState.Checked Then
            strAvailableChars = strAvailableChars & UCAZ
        End If
        If chkLCAZ.CheckState = System.Windows.Forms.CheckState.Checked Then
            strAvailableChars = strAvailableChars & LCAZ
        End If
        If chk09.CheckState = System.Windows.Forms.CheckState.Checked Then
            strAvailableChars = strAvailableChars & S09
        End If
        If chkNPC.CheckState = System.Windows.Forms.CheckState.Checked Then
            strAvailableChars = strAvailableChars & NPC
        End If
        If chkOPC.CheckState = System.Windows.Forms.CheckState.Checked Then
            strAvailableChars = strAvailableChars & OPC
        End If
        If chkCustom.CheckState = System.Windows.Forms.CheckState.Checked Then
            strAvailableChars = strAvailableChars & txtCustom.Text
        End If

        Dim strPassword As String

        ' With an empty pool only the warning is shown, and txtPassword keeps whatever it held
        ' before.
        If Len(strAvailableChars) = 0 Then

            strMessage = "You must select which characters you would like to include."
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

        Else

            Dim i As Integer
            Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
                ' Four bytes, so each draw can be read as one UInt32.
                Dim bytRandom(3) As Byte

                For i = 0 To Convert.ToInt32(numLen.Value) - 1

                    rng.GetBytes(bytRandom)
                    ' The random UInt32 is reduced modulo the pool length and shifted by one
                    ' because Mid$ is 1-based. With the three letter and digit sets the pool holds
                    ' 62 characters: 1000 Mod 62 = 8, giving position 9, which is "I".
                    strPassword = strPassword & Mid$(strAvailableChars, CInt(BitConverter.ToUInt32(bytRandom, 0) Mod CUInt(Len(strAvailableChars))) + 1, 1)

                Next
            End Using

            txtPassword.Text = strPassword

        End If

    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Clears the flag before closing; the Closing handler clears it too, for closes that do
        ' not come through this button.
        blnGeneratePassword = False
        Me.Close()

    End Sub

    Private Sub chkCustom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCustom.Click

        ' Runs after the click has toggled Checked, so the text box is editable exactly while the
        ' box is checked.
        If chkCustom.Checked = False Then

            txtCustom.ReadOnly = True

        Else

            txtCustom.ReadOnly = False

        End If

    End Sub

    Private Sub frmPassGen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Do Load
        OpenSettings()
        ' Checking the box in code raises no Click, so the custom text box is unlocked here.
        txtCustom.ReadOnly = Not chkCustom.Checked

        ' Generate initial password
        blnGeneratePassword = True
        ' Calls the handler directly so a password built from the loaded settings is shown as soon
        ' as the form opens.
        cmdGenerate_Click(Me, EventArgs.Empty)


    End Sub

    Private Sub txtPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.Click

        ' Fill mainForm with text from here
        txtPassword.SelectAll()
        ' Hands the password to MainForm, then closes through cmdExit_Click so the flag is reset
        ' the same way as on Exit.
        MainForm.txtPassword.Text = txtPassword.Text

        cmdExit_Click(Me, EventArgs.Empty) ' Simulate a Close call

    End Sub

    ' Loads the settings of the current user
    Private Function OpenSettings()

        ' Fill Dataset
        LoadDataSet_AppSettings()

        Dim dvAppSettings As New DataView(dsAppSettings.Tables("APP_INFO"))
        ' Apostrophes in the user ID are doubled so they cannot end the quoted literal in the
        ' filter expression.
        dvAppSettings.RowFilter = "USER_ID = '" & Replace(strUserID, "'", "''") & "'"
        ' Without a row for this user the designer's defaults stay.
        If dvAppSettings.Count = 0 Then Return Nothing

        ' A stored length outside numLen's Minimum and Maximum makes this assignment throw, which
        ' aborts the rest of the load.
        numLen.Value = dvAppSettings(0).Row.Item("PWDLEN")
        ' Only a stored 1 checks a box; any other value unchecks it.
        If dvAppSettings(0).Row.Item("UCAZ") = 1 Then chkUCAZ.Checked = True Else chkUCAZ.Checked = False
        If dvAppSettings(0).Row.Item("LCAZ") = 1 Then chkLCAZ.Checked = True Else chkLCAZ.Checked = False
        If dvAppSettings(0).Row.Item("NUM") = 1 Then chk09.Checked = True Else chk09.Checked = False
        If dvAppSettings(0).Row.Item("NPC") = 1 Then chkNPC.Checked = True Else chkNPC.Checked = False
        If dvAppSettings(0).Row.Item("OPC") = 1 Then chkOPC.Checked = True Else chkOPC.Checked = False
        If dvAppSettings(0).Row.Item("CC") = 1 Then chkCustom.Checked = True Else chkCustom.Checked = False
        txtCustom.Text = dvAppSettings(0).Row.Item("CUSC")
        dvAppSettings.Dispose()

    End Function

    Private Sub ButtonCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCopy.Click

        Cursor.Current = Cursors.WaitCursor
        wait(50)
        ' SetText refuses an empty string, so an empty password box copies nothing.
        If txtPassword.Text <> "" Then Clipboard.SetText(txtPassword.Text)
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs for every close, including closes through the window's own close button.
    ''' </summary>
    Private Sub frmPassGen_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        blnGeneratePassword = False
    End Sub
End Class
