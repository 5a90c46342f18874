''' <summary>
''' Lets a user view and save their own password-generation preferences, held in the XML settings
''' file at g_SettingsPath. Each load or save goes through LoadDataSet_AppSettings, which replaces
''' the contents of the shared dsAppSettings with a fresh read of that file. On form load,
''' OpenSettings fills the controls from the APP_INFO row whose USER_ID equals strUserID. On a
''' confirmed save, SaveSettings reloads the file, finds or adds that user's row, copies the control
''' values into it, writes the whole DataSet back and reloads it.
''' </summary>
Public Class frmPreferences
    ''' <summary>
    ''' Clearing before merging keeps rows from an earlier read from being merged with the fresh
    ''' ones. Any read error is rethrown to the caller.
    ''' </summary>
    Private Sub LoadDataSet_AppSettings()
        Try
            dsAppSettings.Clear()
            dsAppSettings.Merge(AppSettings_FillDataSet())
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new DataSet from the settings XML, so both schema and rows come from the file.
    ''' EnforceConstraints is set in Finally, but a read error still propagates.
    ''' </summary>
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

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Only a Yes answer saves. No leaves the form open with its edits and the file unchanged.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lRet As Integer

        lRet = MsgBox("Are you sure you wish to save these changes?", _
                      MsgBoxStyle.Question + MsgBoxStyle.YesNo, "SimplePWD")
        Select Case lRet
            Case MsgBoxResult.Yes
                SaveSettings()
            Case MsgBoxResult.No
        End Select
    End Sub
    Private Function SaveSettings()
        Dim dv As DataView
        Dim intRowCount As Integer
        Dim intUserRowCount As Integer
        Dim loggedInUserID As String

        ' Reloading first means the edits are applied to the file's current rows rather than to an
        ' older copy.
        LoadDataSet_AppSettings()

        dv = New DataView(dsAppSettings.Tables("APP_INFO"))
        intRowCount = dv.Count

        ' find ROW of the current logged in USER
        Do While intRowCount <> 0
            ' Scans from the last row back, so with duplicate USER_ID rows the last one is
            ' updated. If no row matches, a row for this user is added below.
            loggedInUserID = CStr(dsAppSettings.Tables("APP_INFO").Rows(intRowCount - 1)("USER_ID"))
            If loggedInUserID = strUserID Then
                ' This holds a 1-based count, hence the "- 1" on every row index below. With three
                ' rows and a match at index 1, the loop stops at intRowCount = 2.
                intUserRowCount = intRowCount
                Exit Do
            End If
            intRowCount -= 1
        Loop
        If intUserRowCount = 0 Then
            dsAppSettings.Tables("APP_INFO").Rows.Add(dsAppSettings.Tables("APP_INFO").NewRow())
            ' After Add, Rows.Count equals the new last row's index plus one, so the same "- 1"
            ' indexing reaches it.
            intUserRowCount = dsAppSettings.Tables("APP_INFO").Rows.Count
            dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("USER_ID") = strUserID
        End If

        ' CheckState is stored as its integer value: Unchecked is 0, Checked is 1 and
        ' Indeterminate is 2. OpenSettings treats only 1 as checked.
        dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("SHOWPWD") = CInt(chkShowPassword.CheckState)
        dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("UCAZ") = CInt(chkUCAZ.CheckState)
        dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("LCAZ") = CInt(chkLCAZ.CheckState)
        dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("NUM") = CInt(chk09.CheckState)
        dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("NPC") = CInt(chkNPC.CheckState)
        dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("OPC") = CInt(chkOPC.CheckState)
        dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("CC") = CInt(chkCustom.CheckState)
        dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("PWDAGE") = Convert.ToInt32(numPasswordAge.Value)
        dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("PWDLEN") = Convert.ToInt32(numDefaultPasswordLength.Value)

        ' When custom characters are off, the stored CUSC is always empty.
        If Not chkCustom.Checked Then txtCustom.Text = ""
        dsAppSettings.Tables("APP_INFO").Rows(intUserRowCount - 1)("CUSC") = Trim(txtCustom.Text)
        ' Writes every user's row back, not only this user's.
        dsAppSettings.WriteXml(g_SettingsPath)

        dv.Dispose()
        LoadDataSet_AppSettings()
        dv.Dispose()
        MsgBox("Settings have been Saved.", MsgBoxStyle.Information, "SimplePWD")
    End Function
    Private Function OpenSettings()
        Dim dv As DataView

        LoadDataSet_AppSettings()
        dv = New DataView(dsAppSettings.Tables("APP_INFO"))
        ' Doubling apostrophes keeps a user ID like O'Neil a literal in the filter expression.
        dv.RowFilter = "USER_ID = '" & Replace(strUserID, "'", "''") & "'"

        ' dv(0) assumes a matching row exists. Without one it throws, and the empty Catch in the
        ' Load handler leaves the controls at their designer values.
        numDefaultPasswordLength.Value = CDec(dv(0).Row("PWDLEN"))
        numPasswordAge.Value = CDec(dv(0).Row("PWDAGE"))
        If dv(0).Row("SHOWPWD") = 1 Then
            chkShowPassword.Checked = True
        Else
            chkShowPassword.Checked = False
        End If
        If dv(0).Row("UCAZ") = 1 Then
            chkUCAZ.Checked = True
        Else
            chkUCAZ.Checked = False
        End If
        If dv(0).Row("LCAZ") = 1 Then
            chkLCAZ.Checked = True
        Else
            chkLCAZ.Checked = False
        End If
        If dv(0).Row("NUM") = 1 Then
            chk09.Checked = True
        Else
            chk09.Checked = False
        End If
        If dv(0).Row("NPC") = 1 Then
            chkNPC.Checked = True
        Else
            chkNPC.Checked = False
        End If
        If dv(0).Row("OPC") = 1 Then
            chkOPC.Checked = True
        Else
            chkOPC.Checked = False
        End If
        If dv(0).Row("CC") = 1 Then
            chkCustom.Checked = True
        Else
            chkCustom.Checked = False
        End If
        txtCustom.Text = CStr(dv(0).Row("CUSC"))
        dv.Dispose()
    End Function
    Private Sub frmPreferences_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            OpenSettings()
            ' This only ever clears ReadOnly. When Custom is unchecked, the box keeps its designer
            ' ReadOnly setting.
            If chkCustom.Checked = True Then
                txtCustom.ReadOnly = Not chkCustom.Checked
            End If
        Catch
        End Try
    End Sub
    Private Sub chkCustom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCustom.Click
        ' Unchecking also empties the box, matching what SaveSettings stores.
        txtCustom.ReadOnly = Not chkCustom.Checked
        If chkCustom.Checked = False Then txtCustom.Text = ""
    End Sub
    Private Sub numDefaultPasswordLength_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles numDefaultPasswordLength.LostFocus
        ' Lengths outside 6 to 23 reset to 10. For example, 30 becomes 10 when focus leaves the
        ' control.
        If numDefaultPasswordLength.Value < 6 Or numDefaultPasswordLength.Value > 23 Then
            numDefaultPasswordLength.Value = 10
        End If
    End Sub
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
    End Sub
    Private Sub RadioButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        MsgBox("Deprecated function, sorry")
        ' Reselects RadioButton1, so RadioButton2 cannot stay selected.
        RadioButton1.Checked = True
    End Sub

End Class
