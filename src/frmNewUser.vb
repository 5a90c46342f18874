Imports System.Xml

Public Class frmNewUser

    ''' <summary>
    ''' Appends one USER_INFO record with the encrypted login and password to the data file. Returns
    ''' False after showing the error if any step throws.
    ''' </summary>
    Private Function Add_New_User_Info() As Boolean
        Try
            Dim xmlDatabase As New XmlDocument
            ' The reader holds g_DataPath open until it is closed below, even when loading fails,
            ' before the document is saved back to the same path.
            Dim xtr As New XmlTextReader(g_DataPath)
            Dim UID_DAT As String = GenerateID("DAT", "15")

            'Check to make sure that the UID does not exist just in case.
            'Of course I know it does not since that check was performed already.
            'but hey, who likes errors when saving?
            If blnFirstTimeUser = False Then
                'Check for UserID
                Do While (Does_ID_Exist("USER_INFO", "USER_ID", UID_DAT, dsUserInfo) = True)
                    ' Draws new IDs until one is unused in dsUserInfo. The first user skips this
                    ' check because there are no earlier records to clash with.
                    UID_DAT = GenerateID("DAT", "15")
                Loop
            End If

            Try
                'Move to the FIRST Node within XML file.
                xtr.Read()

                'Load Document into Object
                xmlDatabase.Load(xtr)
            Finally
                xtr.Close()
            End Try

            Dim xmlRecord As String = "<USER_INFO>" & _
                                      "<USER_ID>" & UID_DAT & "</USER_ID>" & _
                                      "<LOGIN>" & Text_Encrypt(txtLogin.Text) & "</LOGIN>" & _
                                      "<SEC_PASSWORD>" & Text_Encrypt(txtPassword.Text) & "</SEC_PASSWORD>" & _
                                      "<PWD_AGE>" & System.DateTime.Today & "</PWD_AGE>" & _
                                      "</USER_INFO>"

            Dim xmlFrag As XmlDocumentFragment
            xmlFrag = xmlDatabase.CreateDocumentFragment
            xmlFrag.InnerXml = xmlRecord

            xmlDatabase.DocumentElement.AppendChild(xmlFrag)
            xmlDatabase.Save(g_DataPath)

            ' Reloads dsUserInfo so the new row is visible. Obtain_UserID reads the ID from this
            ' dataset, not from the file.
            LoadDataSet()
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    Public Sub LoadDataSet()
        Try
            dsUserInfo.Clear()
            dsUserInfo.Merge(FillDataSet)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Check if UserID exists
    Private Function DoesUserIDExist() As Boolean
        LoadDataSet()

        Dim dvLogin As New DataView(dsUserInfo.Tables("USER_INFO"))
        ' Compares encrypted values, so a match needs Text_Encrypt to give the same output for the
        ' same login. Single quotes are doubled to keep the filter's string literal intact.
        dvLogin.RowFilter = "login = '" & Replace(Text_Encrypt(txtLogin.Text), "'", "''") & "'"
        If dvLogin.Count > 0 Then
            DoesUserIDExist = True
        Else
            DoesUserIDExist = False
        End If
        dvLogin.Dispose()
    End Function

    Private Sub LoadDataSet_AppSettings()
        Try
            dsAppSettings.Clear()
            dsAppSettings.Merge(AppSettings_FillDataSet)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function AppSettings_FillDataSet() As DataSet
        Dim ds As New DataSet
        Try
            ds.ReadXml(g_SettingsPath)
        Catch ex As Exception
            Throw ex
        Finally
            ds.EnforceConstraints = True
        End Try
        Return ds
    End Function

    ''' <summary>
    ''' Appends a default APP_INFO settings row for strUserID. strUserID must already be set. Any
    ''' error is swallowed, so the user is still created without settings.
    ''' </summary>
    Private Function OpenSettings()
        Try
            Dim strXMLStringVal As String
            LoadDataSet_AppSettings()
            Dim dvSettings As New DataView(dsAppSettings.Tables("APP_INFO"))
            dvSettings.RowFilter = "USER_ID = '" & strUserID & "'"

            Dim xmlDatabase As New XmlDocument
            Dim xtr As New XmlTextReader(g_SettingsPath)

            Try
                'Move to the FIRST Node within XML file.
                xtr.Read()
                'Load Document into Object
                xmlDatabase.Load(xtr)
            Finally
                xtr.Close()
            End Try

            'Set up the strings for the insert statement
            strXMLStringVal = "<APP_INFO>" & _
                              "<USER_ID>" & strUserID & "</USER_ID>" & _
                              "<SHOWPWD>" & 0 & "</SHOWPWD>" & _
                              "<PWDLEN>" & 10 & "</PWDLEN>" & _
                              "<PWDAGE>" & 60 & "</PWDAGE>" & _
                              "<UCAZ>" & 1 & "</UCAZ>" & _
                              "<LCAZ>" & 1 & "</LCAZ>" & _
                              "<NUM>" & 1 & "</NUM>" & _
                              "<NPC>" & 0 & "</NPC>" & _
                              "<OPC>" & 0 & "</OPC>" & _
                              "<CC>" & 0 & "</CC>" & _
                              "<CUSC></CUSC>" & _
                              "</APP_INFO>"

            Dim xmlFrag As XmlDocumentFragment
            xmlFrag = xmlDatabase.CreateDocumentFragment
            xmlFrag.InnerXml = strXMLStringVal
            xmlDatabase.DocumentElement.AppendChild(xmlFrag)
            xmlDatabase.Save(g_SettingsPath)

            LoadDataSet()
            dvSettings.Dispose()
        Catch ex As Exception
        End Try
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnCancel.Click

        ' On first run there is no login form to return to, so Cancel ends the whole program after
        ' clearing the clipboard.
        If blnFirstTimeUser = True Then
            'this is just for the 1st time through
            'so that we do not start writing over stuff
            'clear the clipboard of any stole copied text
            'then endapp
            Clear_Clipboard()
            End
        End If
        Me.DialogResult = DialogResult.Cancel

    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, _
                            ByVal e As EventArgs) Handles btnOk.Click
        ' Trimming comes first, so input made only of spaces counts as empty below.
        Trim_TextBoxes(Me)

        'first check to see if there is even a login ID entered...
        If txtLogin.Text = "" Then
            ' An empty login is ignored without any message.
            Exit Sub

        ElseIf txtConfirmPassword.Text = "" Then
            strMessage = "Password cannot be empty!"
            MessageBox.Show(strMessage, "SimplePWD", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
            MessageBoxDefaultButton.Button1)

        Else
            ' An empty password with a non-empty confirmation fails this test and is reported as a
            ' mismatch.
            If txtPassword.Text = txtConfirmPassword.Text Then

                'check that the UserID does not exist in the DB.
                If DoesUserIDExist() = True Then
                    'throw account exists error
                    'set focus to login name textbox
                    strMessage = "This login is already being used."
                    MessageBox.Show(strMessage, "SimplePWD", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                    MessageBoxDefaultButton.Button1)
                    Clear_TextBoxes(Me)
                    txtLogin.Focus()
                Else
                    'enter new account info
                    If Add_New_User_Info() = True Then

                        strMessage = "User added."

                        MessageBox.Show(strMessage, "SimplePWD", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information, _
                        MessageBoxDefaultButton.Button1)

                        'if this is the 1st time using the program then exit out of password add screen
                        'and return control to frmLogin.
                        If blnFirstTimeUser = True Then

                            'force return control to frmLogin
                            strMessage = "Please sign in using the login credentials " & _
                            "that were just created."

                            MessageBox.Show(strMessage, "SimplePWD", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information, _
                            MessageBoxDefaultButton.Button1)

                            'get the USER_ID
                            Obtain_UserID()
                            ' Obtain_UserID must run first, because the settings row is keyed by
                            ' the strUserID it sets.
                            OpenSettings()
                            ' Setting DialogResult closes the modal dialog and returns OK to the
                            ' caller.
                            Me.DialogResult = DialogResult.OK

                        Else
                            Obtain_UserID()
                            OpenSettings()
                            Me.Close()
                        End If

                    Else
                        strMessage = "Database update did not occur."
                        MessageBox.Show(strMessage, "SimplePWD", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                        MessageBoxDefaultButton.Button1)
                    End If

                End If
            Else
                Clear_TextBoxes(Me)
                txtPassword.Focus()
                strMessage = "The password do not match!"
                MessageBox.Show(strMessage, "SimplePWD", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    'Get the userid
    Private Function Obtain_UserID() As String
        Dim dvUserID As New DataView(dsUserInfo.Tables("USER_INFO"))
        dvUserID.RowFilter = "LOGIN = '" & Replace(Text_Encrypt(txtLogin.Text), "'", "''") & "' AND SEC_PASSWORD='" & Replace(Text_Encrypt(txtPassword.Text), "'", "''") & "'"
        ' Takes the first row matching both login and password. This relies on the row that was
        ' just reloaded being present.
        strUserID = dvUserID(0).Row.Item("USER_ID")
        dvUserID.Dispose()

    End Function

    Private Sub frmNewUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            LoadDataSet()
        Catch ex As Exception
            ' A load failure is only shown. The form still opens with an empty dsUserInfo.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
