Option Strict On
Option Explicit On 

Imports System.Windows.Forms

''' <summary>
''' Dialog for changing the signed-in user's password. blnChangePassword is True while it is open
''' and is cleared on cancel, on a rejected entry or on success, but stays True after a wrong
''' current password.
''' </summary>
Public Class frmChangePassword
    ' Specifies the number of database records
    Private intRecordCount As Integer

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        blnChangePassword = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Public Sub LoadDataSet()
        Try
            ' Multiple functions can read the database, so 
            ' the data set is cleared and merged each time
            ' one of the functions need to retrieve data

            dsUserInfo.Clear()
            dsUserInfo.Merge(FillDataSet())
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Text is trimmed first, so leading and trailing spaces never become part of a password.
        Trim_TextBoxes(Me)

        ' Verify that the password supplied matches the 
        ' confirmation password
        If txtNewPassword.Text <> txtConfirmPassword.Text Then
            strMessage = "Passwords do not match!"
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Clear_TextBoxes(Me)
            txtCurrentPassword.Focus()
            blnChangePassword = False

            Return
        End If

        ' Cannot enter a blank password
        If txtConfirmPassword.Text = "" Then
            strMessage = "Password cannot be blank!"
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Clear_TextBoxes(Me)
            txtCurrentPassword.Focus()
            blnChangePassword = False

            Return
        End If

        ' The data is reloaded from the file so the check sees the records as last written.
        LoadDataSet()

        ' Specifies a view that can be used to 
        ' search through the table
        Dim dvUserInfo As New DataView(dsUserInfo.Tables("USER_INFO"))

        ' Single quotes are doubled so that a quote in the user ID or encrypted password stays
        ' inside its filter string literal. The current password is compared in encrypted form, so
        ' sec_password must hold Text_Encrypt output.
        dvUserInfo.RowFilter = "USER_ID = '" & Replace(strUserID, "'", "''") & "' AND sec_password = '" & Replace(Text_Encrypt(txtCurrentPassword.Text), "'", "''") & "'"
        intRecordCount = dvUserInfo.Count
        dvUserInfo.Dispose()

        ' The user name and password are not found in the 
        ' database
        If intRecordCount = 0 Then
            strMessage = "Invalid password!"
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Clear_TextBoxes(Me)
            txtCurrentPassword.Focus()
        Else
            ' If the update completes successfully
            If Update_User_Info() = True Then
                strMessage = "Password succesfully changed!"
                MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                blnChangePassword = False
            Else
                ' If the update does not complete successfully,
                ' a message is displayed and the DialogResult
                ' is set to a value of No
                strMessage = "Update did not occur!"
                MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                ' Any DialogResult other than None closes the modal dialog.
                Me.DialogResult = Windows.Forms.DialogResult.No
            End If
        End If
    End Sub

    Private Function Update_User_Info() As Boolean
        ' Search the table for the current user's ID. If 
        ' the ID is found, the intRecord variable is set to 
        ' the matching location.  This number is then used 
        ' to update the database in the proper location.  
        Dim intRecord As Integer
        Dim strUserCheck As String
        Dim dvUserInfo As New DataView(dsUserInfo.Tables("USER_INFO"))

        intRecordCount = dvUserInfo.Count

        ' The scan runs from the last row back. intRecord ends as the 1-based position of the
        ' user's row, which the check in btnOk_Click has already shown exists.
        Do Until intRecordCount = 0
            strUserCheck = CType(dsUserInfo.Tables("USER_INFO").Rows(intRecordCount - 1).Item("USER_ID"), String)

            If strUserCheck = strUserID Then
                intRecord = intRecordCount
                Exit Do
            End If

            intRecordCount -= 1
        Loop

        ' Updates the databases
        dsUserInfo.Tables("USER_INFO").Rows(intRecord - 1).Item("SEC_PASSWORD") = Text_Encrypt(txtNewPassword.Text)
        ' The whole data set is written back, replacing the file's contents; a failed write
        ' returns False.
        Try
            dsUserInfo.WriteXml(g_DataPath)
        Catch ex As Exception
            Return False
        End Try
        dvUserInfo.Dispose()

        ' Retrieves the updated data set
        LoadDataSet()
        Return True
    End Function

    Private Sub frmChangePassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        blnChangePassword = True
    End Sub
End Class
