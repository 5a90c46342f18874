''' <summary>
''' Login dialog that checks the typed login and password against the USER_INFO table, then sets up
''' the signed-in user's shared state. LoginSuccessful reloads dsLogin and matches both fields in
''' their Text_Encrypt form. On a match it fills strUserID, the password date and age and Lusername,
''' then calls OpenSettings, which reads the XML settings and sets blnShowPassword from that user's
''' APP_INFO row. Timer1 counts ticks toward bytTimeOut and calls ExitApplication when the count
''' passes it. Failed attempts and the new-user dialog reset that count.
''' </summary>
Public Class frmLogin
#Region "Variables"
    ''' <summary>
    ''' The counter must exceed this value, so the 30th tick without a reset ends the application.
    ''' </summary>
    Const bytTimeOut As Byte = 29
    Private lngSecurityTimer As Int64
    Private intRecordCount As Integer

#End Region

#Region "Form Events"
    ' Cancel button clicked
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'exit

        If blnLockApp Then
            ' In lock mode Cancel only hides and disposes the form, without asking whether to
            ' exit.
            Me.Hide()
            MyBase.Dispose()
            Exit Sub
        End If

        ' Answering No sets DialogResult to None, which keeps the dialog open; frmLogin_Load
        ' clears the button's own DialogResult so this works.
        Select Case MsgBox("Do you wish to exit?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SimplePWD - Exit Application ?")
            Case MsgBoxResult.Yes
                'user selected yes
                DialogResult = DialogResult.Cancel
                Application.Exit()
            Case MsgBoxResult.No
                'user selected no
                DialogResult = DialogResult.None
                txtLogin.Focus()
        End Select
    End Sub

    ' OK button click
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        'general routine to trim whitespace from the beginning and end of text box entries
        Call Trim_TextBoxes(Me)

        ' Validate the login name supplied
        If txtLogin.Text = "" Then
            strMessage = "Login cannot be empty!"
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ' A rejected attempt restarts the inactivity count, giving the user the full timeout
            ' again.
            lngSecurityTimer = 0
            txtLogin.Focus()
            Exit Sub
        End If

        If LoginSuccessful() = True Then
            Cursor.Current = Cursors.WaitCursor
            wait(500)
            Cursor.Current = Cursors.Default
            Me.Hide()
            Cursor.Current = Cursors.WaitCursor
            ' The fields are cleared once the form is hidden, so the typed credentials do not stay
            ' in the controls.
            Call Clear_TextBoxes(Me)
            DialogResult = System.Windows.Forms.DialogResult.OK
            ' The timer is stopped and released so it cannot later reach the timeout and call
            ' ExitApplication after a successful login.
            Timer1.Enabled = False
            Timer1.Dispose()
            Exit Sub
        Else
            Call Clear_TextBoxes(Me)
            txtLogin.Focus()
            strMessage = "Invalid login and/or password!"
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            lngSecurityTimer = 0
        End If

    End Sub

    ' New User click
    Private Sub btnNewUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewUser.Click
        Dim formChild As New frmNewUser

        ' The inactivity count is paused and reset while the new-user dialog is open, so time
        ' spent there does not close the application.
        Timer1.Enabled = False
        lngSecurityTimer = 0

        'show new user form
        If formChild.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            formChild.Dispose()
        Else
            formChild.Close()
            formChild.Dispose()
        End If

        Timer1.Enabled = True
        txtLogin.Focus()

    End Sub

#End Region

#Region "Open Settings"
    Private Sub LoadDataSet_AppSettings()
        Try
            dsAppSettings.Clear()
            ' Clear followed by Merge replaces the settings contents; if reading fails, the
            ' exception is rethrown and dsAppSettings stays empty.
            dsAppSettings.Merge(AppSettings_FillDataSet())
        Catch Ex As Exception
            Throw Ex
        End Try
    End Sub

    Private Function AppSettings_FillDataSet() As DataSet
        Dim appDataSet As New DataSet
        Try
            ' Reads the settings file at g_SettingsPath; any read error goes back to the caller.
            appDataSet.ReadXml(g_SettingsPath)
        Catch Ex As Exception
            Throw Ex
        Finally
            appDataSet.EnforceConstraints = True
        End Try
        Return appDataSet
    End Function

    Private Function OpenSettings()
        '-------------------------
        'read settings from XML File
        LoadDataSet_AppSettings()

        Dim dv_AppSettings As New DataView(dsAppSettings.Tables("APP_INFO"))
        ' Single quotes are doubled so the user id stays inside the filter's quoted literal, so
        ' O'Neil becomes 'O''Neil'.
        dv_AppSettings.RowFilter = "USER_ID = '" & Replace(strUserID, "'", "''") & "'"

        ' A user with no APP_INFO row keeps passwords masked.
        If dv_AppSettings.Count > 0 AndAlso dv_AppSettings(0).Row("SHOWPWD") = 1 Then
            blnShowPassword = True
        Else
            blnShowPassword = False
        End If

        dv_AppSettings.Dispose()
        Return Nothing
    End Function
#End Region

#Region "Login Validation"
    Public Sub LoadDataSet()
        Try
            dsLogin.Clear()
            dsLogin.Merge(FillDataSet())
        Catch Ex As Exception
            Throw Ex
        End Try
    End Sub

    Private Function LoginSuccessful() As Boolean
        Dim dv As DataView

        '-----------------------------------------------------------------------------------
        'test for a user profile existing 
        '-----------------------------------------------------------------------------------
        LoadDataSet()

        ' The user table is reloaded from disk on every attempt, so the check uses current data.
        dv = New DataView(dsLogin.Tables("USER_INFO"))
        ' Both entries are encrypted before comparison because the table stores encrypted values;
        ' quotes are escaped after encryption because the ciphertext itself may contain them.
        dv.RowFilter = "LOGIN = '" & Replace(Text_Encrypt(txtLogin.Text), "'", "''") & "' AND SEC_PASSWORD='" & Replace(Text_Encrypt(txtPassword.Text), "'", "''") & "'"
        intRecordCount = dv.Count
        If intRecordCount > 0 Then
            '-----------------------------------------------------------------------------------
            'user in system - grab user info 
            '-----------------------------------------------------------------------------------
            LoginSuccessful = True
            ' Only the first matching row is used if several share the same login and password.
            strUserID = dv(0).Row("USER_ID")
            dtePassword_Date = dv(0).Row("PWD_AGE")
            ' Password age in whole days; a PWD_AGE ten days ago gives 10.
            lngPassword_Age = DateDiff(DateInterval.Day, dtePassword_Date, Date.Today)
            lngMainPassword_Age = lngPassword_Age
            Lusername = txtLogin.Text
            ' OpenSettings has to come after strUserID is set, because its APP_INFO filter uses
            ' that id.
            OpenSettings()
        Else
            LoginSuccessful = False
        End If
        dv.Dispose()
    End Function

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lngSecurityTimer = lngSecurityTimer + 1
        ' After 30 ticks without a reset, 30 > 29 and the dialog is cancelled.
        If lngSecurityTimer > bytTimeOut Then
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            ExitApplication()
        End If
    End Sub

#End Region

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Under Mono a Cancel button closes the dialog before its Click runs, so No could not keep
        ' the window open; the Click sets the result itself. The lock's login still closes on Cancel.
        If Not blnLockApp Then btnCancel.DialogResult = DialogResult.None
    End Sub
End Class
