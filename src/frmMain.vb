''' <summary>
''' Main window of a password store: it lists the current user's record titles, shows one record for
''' editing, adds new records and categories, and filters the list by category or by email address.
''' Every read first calls LoadDataSet, which refills the shared dsUserData from FillDataSet, so the
''' in-memory data always matches the XML file at g_DataPath. New records and categories are
''' appended to that file as XML fragments, while an update writes the whole data set back with
''' WriteXml. Record fields are stored through Text_Encrypt and shown through Text_Decrypt, so
''' lookups compare encrypted values. Minimizing hides the form to a tray icon and starts a lock
''' timer; once it locks, restoring requires a login.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Shared countdown used by Load_DropDownLists and btnUpdate_Click to walk rows from the last
    ''' index down to zero; Load_ListBox declares its own local of the same name instead.
    ''' </summary>
    Dim intRecordCount As Integer
    ''' <summary>
    ''' Holds the DATA_ID of the record most recently loaded by a double-click on the title list.
    ''' </summary>
    Dim strDataID As String
    ''' <summary>
    ''' Set from the user's answer in Exit_frmMain; the Closing handler cancels the close whenever
    ''' this is False.
    ''' </summary>
    Dim blnCloseApp As Boolean
    ''' <summary>
    ''' True once exit has been confirmed, so the Closing event raised during shutdown passes
    ''' through without asking a second time.
    ''' </summary>
    Dim blnExitForm As Boolean

    ''' <summary>
    ''' True while code fills or selects cboFilters items; cboFilters_SelectedIndexChanged returns
    ''' at once while it is set.
    ''' </summary>
    Dim blnEmailFilter As Boolean
    ''' <summary>
    ''' Filter mode: False fills cboFilters with category names from TYPES, True fills it with the
    ''' distinct decrypted email addresses of the user's records.
    ''' </summary>
    Dim blnFilterByEmail As Boolean

    ''' <summary>
    ''' Decrypted title of the record loaded for editing; btnUpdate_Click encrypts it to find the
    ''' row to change and compares it with txtTitle to tell whether the title was renamed.
    ''' </summary>
    Dim strTitle_BeforeChange As String
    ''' <summary>
    ''' Tray-lock tick counter; it is reset to zero on Load and on every minimize, and
    ''' tmrLockApp_Tick locks the app once it passes 29.
    ''' </summary>
    Dim intLockApp As Integer

    Private Sub mnuRestoreFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox("Code Needed!")
    End Sub

    ''' <summary>
    ''' Copies the data file and the settings file to fixed paths, each only when its source exists;
    ''' the confirmation message appears even when neither file was found.
    ''' </summary>
    Private Sub mnuBackupFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'BACKUP DATABASE FILE AND SETTINGS FILE

        Dim strOriginal_Data_File As String = g_DataPath
        Dim strNew_Data_File As String = "c:\pvdata.xml"

        Dim strOriginal_Settings_File As String = g_SettingsPath
        Dim strNew_Settings_File As String = "c:\appsettings.xml"

        If System.IO.File.Exists(strOriginal_Data_File) Then
            System.IO.File.Copy(strOriginal_Data_File, strNew_Data_File)
        End If

        If System.IO.File.Exists(strOriginal_Settings_File) Then
            System.IO.File.Copy(strOriginal_Settings_File, strNew_Settings_File)
        End If

        MsgBox("Files Copied!")
    End Sub

    Private Sub mnuGeneratePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGeneratePassword.Click
        ' Returns at once while blnGeneratePassword is set; otherwise the generator form opens
        ' modeless, so the main form stays usable.
        If blnGeneratePassword = True Then Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call wait(300)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


        Dim objFrmPassGen As New frmPassGen
        objFrmPassGen.Show()
    End Sub

    Private Sub mnuAppPasswordAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reports lngMainPassword_Age, which is distinct from the per-record lngPassword_Age shown
        ' in the status bar.
        MsgBox("Current application password age:  " & CStr(lngMainPassword_Age), MsgBoxStyle.Information, "SimplePWD")
    End Sub

    Private Sub mnuMaskPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMaskPassword.Click

        ' The menu check mark tracks the masking state: checked means the password box shows '*',
        ' unchecked shows the text plainly.
        If mnuMaskPassword.Checked = False Then
            mnuMaskPassword.Checked = True
            txtPassword.PasswordChar = "*"
        Else
            mnuMaskPassword.Checked = False
            txtPassword.PasswordChar = ""
        End If

    End Sub

    Private Sub mnuAddNewFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddNewFilters.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call wait(300)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The licence check comes before the prompt, so an unlicensed user is never asked for a
        ' name.
        If g_IsLicensed = False Then
            MsgBox("This function requires a license to activate.", MsgBoxStyle.Information, "SimplePWD")
            Exit Sub
        End If

        Dim strFilterName As String
        strFilterName = InputBox("Please enter new Category name: ", "SimplePWD - Add new Category")
        ' Names are trimmed and upper-cased before every test, so " work " is checked and stored
        ' as "WORK".
        strFilterName = UCase(Trim(strFilterName))

        ' "ALL" and "DELETE" are reserved and rejected as if they already existed.
        If strFilterName = "ALL" Or strFilterName = "DELETE" Then
            strMessage = "This category already exists."
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        Else
            ' An empty name, which also covers cancelling the InputBox, adds nothing.
            If strFilterName = "" Then
                Exit Sub
            Else
                If Len(strFilterName) > 30 Then
                    strMessage = "Category cannot exceed 30 characters in length."
                    MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Else
                    ' Search_Filters both checks for a duplicate and writes the new category to
                    ' the data file.
                    Call Search_Filters(strFilterName)
                End If
            End If
        End If

        cboFilters.Text = strFilterName
        Call Update_StatusBar()

    End Sub

    Private Sub mnuFilterByEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterByEmail.Click

        ' blnEmailFilter stays True until Load_DropDownLists finishes, muting the filter handler
        ' while it selects items.
        blnEmailFilter = True
        ' Switches the menu check marks to email mode and empties all three lists before they are
        ' rebuilt from the data file.
        mnuFilterByRecordType.Checked = False
        mnuFilterByEmail.Checked = True
        blnFilterByEmail = True
        lstTitles.Items.Clear()
        cboFilters.Items.Clear()
        cboType.Items.Clear()

        ' Load_DropDownLists fills cboFilters with email addresses and clears blnEmailFilter when
        ' it finishes.
        Call Load_DropDownLists(blnFilterByEmail)
        Call Load_ListBox(blnFilterByEmail, "")
        cboFilters.Text = "All"
        ' A mode switch leaves no record selected, so the age panel is reset to 0.
        sbar1.Panels(0).Text = "Password Age:  0"

    End Sub

    Private Sub mnuPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreferences.Click

        Dim objFrmPreferences As New frmPreferences

        Try

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Call wait(500)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            objFrmPreferences.Show()

        Catch objException As Exception

        End Try

    End Sub

    Private Sub mnuFilterByRecordType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterByRecordType.Click

        ' Clears blnEmailFilter before reloading, so selections made in cboFilters are handled
        ' normally in category mode.
        blnEmailFilter = False
        mnuFilterByEmail.Checked = False
        mnuFilterByRecordType.Checked = True
        blnFilterByEmail = False
        lstTitles.Items.Clear()
        cboFilters.Items.Clear()
        cboType.Items.Clear()

        Call Load_DropDownLists(blnFilterByEmail)
        Call Load_ListBox(blnFilterByEmail, "")
        cboFilters.Text = "All"
        sbar1.Panels(0).Text = "Password Age:  0"

    End Sub

    Private Sub mnuChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangePassword.Click

        ' Returns at once while blnChangePassword is set.
        If blnChangePassword = True Then Exit Sub

        Dim drResults As DialogResult

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call wait(300)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Dim objFrmChangePassword As New frmChangePassword

        drResults = objFrmChangePassword.ShowDialog()

        ' An Abort result returns at once, before the dialog is closed and disposed and before
        ' blnChangePassword is cleared.
        If drResults = Windows.Forms.DialogResult.Abort Then
            Exit Sub
        End If

        objFrmChangePassword.Close()
        objFrmChangePassword.Dispose()

        blnChangePassword = False

    End Sub

    <DebuggerStepThrough()> _
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call wait(300)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Dim objFrmAbout As New frmAbout
        objFrmAbout.ShowDialog(Me)
        objFrmAbout.Dispose()

        ' Re-reads g_IsLicensed after the About dialog closes and sets the title to match.
        If g_IsLicensed = True Then
            Me.Text = "SimplePWD | Main"
        Else
            Me.Text = "SimplePWD | Main (Trial)"
        End If

    End Sub

    <DebuggerStepThrough()> _
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click

        Call Exit_frmMain()

    End Sub

    ''' <summary>
    ''' Rebuilds both combo boxes from a fresh data set: cboFilters gets categories or email
    ''' addresses depending on the mode, and cboType always gets every category. Rows are walked
    ''' from the last index to the first. "ALL" is appended to cboFilters and a blank entry to
    ''' cboType last. Any exception is swallowed after blnEmailFilter is cleared, so the caller
    ''' never sees a failed load.
    ''' </summary>
    Private Sub Load_DropDownLists(ByVal blnFilterByEmail As Boolean)

        Try
            Dim strEmail As String
            Dim strComboItem As String

            cboType.Items.Clear()
            cboFilters.Items.Clear()

            Call LoadDataSet()

            Dim dvTypes As DataView

            If blnFilterByEmail = False Then
                strSQL = "select type from types"
                dvTypes = New DataView(dsUserData.Tables("TYPES"))
            Else
                dvTypes = New DataView(dsUserData.Tables("DATA"))
                ' Email mode lists only this user's rows that have an email address and are not in
                ' the deleted category; EMAIL<>'' compares the stored encrypted value.
                dvTypes.RowFilter = "USER_ID = '" & strUserID & "' AND EMAIL<>'' AND TYPE_ID<>'" & strDeleted_Type_ID & "'"
                ' The view is sorted descending and then walked from its end, so addresses are
                ' added in ascending order of their stored values.
                dvTypes.Sort = "Email DESC"
            End If

            ' For a view of 3 rows the loop reads indexes 2, 1 and 0; at zero the While condition
            ' converts to False and ends the loop, and an empty view skips it entirely.
            intRecordCount = dvTypes.Count

            While intRecordCount
                If blnFilterByEmail = False Then
                    ' Column 1 of TYPES is read by position here, while cboType below reads the
                    ' column by the name TYPE.
                    cboFilters.Items.Add(CStr(dvTypes(intRecordCount - 1).Row(1)))
                Else
                    strEmail = Text_Decrypt(dvTypes(intRecordCount - 1).Row("email"))
                    Dim intCount As Integer
                    intCount = cboFilters.Items.Count
                    ' Selects the last existing item before the duplicate scan below moves the
                    ' selection down through the list.
                    If intCount > 0 Then cboFilters.SelectedIndex = (intCount - 1)

                    ' Each item's text is read by selecting it, which raises SelectedIndexChanged;
                    ' blnEmailFilter keeps that handler from reloading the list meanwhile. The
                    ' last pass uses index -1 and clears the selection.
                    For i As Integer = cboFilters.Items.Count To 0 Step -1
                        cboFilters.SelectedIndex = i - 1
                        strComboItem = cboFilters.Text
                        ' A match jumps past the Add, so each address appears only once however
                        ' many records share it.
                        If strComboItem = strEmail Then
                            GoTo Nextloop
                        End If
                    Next i

                    ' Repeats the match test on the last text read by the scan, so a match found
                    ' there also skips the Add.
                    If strComboItem = strEmail Then
                        GoTo Nextloop
                    Else
                        cboFilters.Items.Add(Text_Decrypt(dvTypes(intRecordCount - 1).Row("email")))
                    End If
Nextloop:
                End If

                intRecordCount -= 1
            End While

            ' Cleared once the email items are in place; adding "ALL" below does not change the
            ' selection.
            blnEmailFilter = False

            dvTypes.Dispose()

            'NOW LOAD THE CATEGORY COMBOBOX
            dvTypes = New DataView(dsUserData.Tables("TYPES"))
            intRecordCount = dvTypes.Count

            While intRecordCount
                cboType.Items.Add(CStr(dvTypes(intRecordCount - 1).Row("TYPE")))
                intRecordCount -= 1
            End While
            dvTypes.Dispose()

            'This item has to be sorted MANUALLY
            'the SORTED property to "TRUE" does NOT work
            cboFilters.Items.Add("ALL")
            ' The blank entry lets cboType be emptied after a save or cancel; btnAdd_Click and
            ' btnUpdate_Click reject a blank category.
            cboType.Items.Add("")

        Catch objException As Exception
            ' Lets the filter handler react again after a failed load in email mode.
            blnEmailFilter = False
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the contents of the shared dsUserData with whatever FillDataSet returns. Every
    ''' reader calls this first, so changes saved to the file are picked up before each lookup.
    ''' Failures are rethrown to the caller.
    ''' </summary>
    Public Sub LoadDataSet()

        Try
            dsUserData.Clear()
            dsUserData.Merge(FillDataSet)

        Catch objException As Exception
            Throw objException

        End Try

    End Sub

    ''' <summary>
    ''' Refills lstTitles with the decrypted titles of the current user's records, walking the
    ''' filtered view from its last row to its first.
    ''' </summary>
    Private Sub Load_ListBox(ByVal blnFilterByEmail As Boolean, Optional ByVal strTypeID As String = "")

        lstTitles.Items.Clear()

        Call LoadDataSet()

        Dim intRecordCount As Integer
        Dim dvTitle As DataView

        dvTitle = New DataView(dsUserData.Tables("DATA"))

        If blnFilterByEmail = False Then
            ' In category mode a type ID limits the list to that category; without one, every
            ' category except strDeleted_Type_ID is shown.
            If Len(strTypeID) > 0 Then
                dvTitle.RowFilter = "USER_ID = '" & strUserID & "' AND TYPE_ID = '" & strTypeID & "'"
            Else
                dvTitle.RowFilter = "USER_ID = '" & strUserID & "' AND TYPE_ID<>'" & strDeleted_Type_ID & "'"
            End If
        Else
            ' In email mode strTypeID is ignored and the filter comes from cboFilters.Text itself.
            If cboFilters.Text = "ALL" Then
                dvTitle.RowFilter = "USER_ID = '" & strUserID & "' AND TYPE_ID<>'" & strDeleted_Type_ID & "'"
            Else
                ' Matches the stored value against a fresh encryption of the address, so this
                ' depends on Text_Encrypt giving the same output for the same input; unlike the
                ' ALL case, this filter does not exclude the deleted category.
                dvTitle.RowFilter = "USER_ID = '" & strUserID & "' AND EMAIL='" & Text_Encrypt(cboFilters.Text) & "'"
            End If
        End If

        intRecordCount = dvTitle.Count

        While intRecordCount
            lstTitles.Items.Add(Text_Decrypt(dvTitle(intRecordCount - 1).Row("title")))
            intRecordCount -= 1
        End While

        dvTitle.Dispose()

    End Sub

    ''' <summary>
    ''' Maps a category name to its TYPE_ID. By default it reads cboType; blnMainFilter = True reads
    ''' cboFilters instead, but in email mode the parameter is forced to False, because cboFilters
    ''' then holds addresses rather than categories.
    ''' </summary>
    Private Function FilterTypeID(Optional ByVal blnMainFilter As Boolean = False) As String

        If blnFilterByEmail = True Then
            blnMainFilter = False
        End If

        Dim strResults As String

        Call LoadDataSet()

        Dim dvTypes As DataView
        dvTypes = New DataView(dsUserData.Tables("TYPES"))

        If blnMainFilter = False Then
            ' Apostrophes are doubled for the RowFilter literal, so "Bob's" becomes TYPE =
            ' 'Bob''s'.
            dvTypes.RowFilter = "TYPE = '" & Replace(cboType.Text, "'", "''") & "'"
            If blnFilterByEmail = True Then
                blnMainFilter = True
            End If
        Else
            dvTypes.RowFilter = "TYPE = '" & Replace(cboFilters.Text, "'", "''") & "'"
        End If

        ' When no category matches, the view is empty and indexing row 0 throws.
        strResults = dvTypes(0).Row("type_id")
        dvTypes.Dispose()

        FilterTypeID = strResults

    End Function

    Private Sub Update_StatusBar()

        ' The age is a day count, set when a record is double-clicked: an age of 31 turns the
        ' password text red, while 30 leaves it black.
        If lngPassword_Age > 30 Then
            txtPassword.ForeColor = Color.Red
        Else
            txtPassword.ForeColor = Color.Black
        End If

        sbar1.Panels(0).Text = "Password Age:  " & lngPassword_Age
        ' Counts what is currently in lstTitles, so this panel must be refreshed after the list is
        ' reloaded.
        sbar1.Panels(1).Text = "Accounts:  " & lstTitles.Items.Count

    End Sub

    Private Function Exit_frmMain()

        Dim bytAnswer As Byte
        bytAnswer = MsgBox("Are you sure you want to exit?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Exit Application?")

        ' On Yes, both flags are set before Shutdown_Tray calls Application.Exit, so the resulting
        ' Closing event neither asks again nor cancels the close.
        If bytAnswer = MsgBoxResult.Yes Then
            blnCloseApp = True
            blnExitForm = True
            Call Clear_Clipboard()
            Me.Hide()
            Call Shutdown_Tray()
            ExitApplication()
        Else
            ' On No, both flags are cleared, so a Closing event that led here is cancelled.
            blnCloseApp = False
            blnExitForm = False
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Adds a category unless one with the same name already exists. The new row is built in memory
    ''' only to hold its values, then written to the file as an XML fragment, and the data set and
    ''' combo boxes are reloaded from that file.
    ''' </summary>
    Private Function Search_Filters(ByVal strFilter As String) As Boolean

        Call LoadDataSet()

        Dim dvTypes As DataView
        dvTypes = New DataView(dsUserData.Tables("TYPES"))
        dvTypes.RowFilter = "TYPE = '" & Replace(strFilter, "'", "''") & "'"

        ' The duplicate test uses a DataView filter, whose string comparison follows the table's
        ' CaseSensitive setting; names arrive here already upper-cased.
        If dvTypes.Count > 0 Then
            MsgBox("This filter already exists!")
            dvTypes.Dispose()
        Else

            dvTypes.Dispose()
            Dim drMain As DataRow
            drMain = dsUserData.Tables("types").NewRow()

            Dim strID As String

            strID = GenerateID("DAT", "15")

            ' A new ID is generated until it does not collide with any TYPE_ID already in the data
            ' set.
            While Does_ID_Exist("TYPES", "TYPE_ID", strID, dsUserData)
                strID = GenerateID("DAT", "15")
            End While

            ' Column 0 holds the ID and column 1 the name; the row is never added to the table,
            ' because the file write below is what stores the category.
            drMain(0) = strID
            drMain(1) = strFilter

            Dim strXML As String

            Dim objXMLDoc As New Xml.XmlDocument
            Dim objXMLTextRdr As New Xml.XmlTextReader(g_DataPath)
            ' With no resolver, the reader resolves no external resources while the data file is
            ' parsed.
            objXMLTextRdr.XmlResolver = Nothing

            objXMLTextRdr.Read()
            objXMLDoc.Load(objXMLTextRdr)
            objXMLTextRdr.Close()

            ' Only the name is escaped, since it comes from user input; the generated ID is
            ' inserted as it is.
            strXML = "<TYPES><TYPE_ID>" & drMain(0).ToString & "</TYPE_ID>" _
                          & "<TYPE>" & System.Security.SecurityElement.Escape(drMain(1).ToString) & "</TYPE>" _
                          & "</TYPES>"

            Dim docXMLFragment As Xml.XmlDocumentFragment
            docXMLFragment = objXMLDoc.CreateDocumentFragment()
            docXMLFragment.InnerXml = strXML
            ' The fragment becomes a new child of the root element, and Save rewrites the whole
            ' file before LoadDataSet reads it back.
            objXMLDoc.DocumentElement.AppendChild(docXMLFragment)
            objXMLDoc.Save(g_DataPath)

            Call LoadDataSet()

            MsgBox("Record Added!", MsgBoxStyle.Information, "SimplePWD")

            Call Load_DropDownLists(blnFilterByEmail)

        End If

    End Function

    ''' <summary>
    ''' Saves the edited record in place: it finds the row by user ID and the encrypted original
    ''' title, overwrites every field with freshly encrypted values, writes the whole data set back
    ''' to the file, and then reloads the list and combo boxes.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        Dim intResults As Integer
        intResults = MsgBox("Are you sure you want to update this entry?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "SimplePWD")

        If intResults = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Fields are trimmed before validation, so a title made only of spaces counts as missing.
        Call Trim_TextBoxes(Me)

        If Len(txtTitle.Text) < 1 Then
            MsgBox("'Title' is a required field!", MsgBoxStyle.Exclamation, "SimplePWD")
            Exit Sub
        ElseIf cboType.Text = "" Then
            MsgBox("'Category' is a required field!", MsgBoxStyle.Exclamation, "SimplePWD")
            Exit Sub
        End If

        'SAVE THE MAIN FILTER AND SUBFILTER INFORMATION. 
        'IF WE DELETE A USER FROM THIS FILTER, THEN WE WANT TO RETURN TO THE PREVIOUS SUBFILTER.
        Dim strSubFilter_TypeID As String
        strSubFilter_TypeID = ""

        If cboFilters.Text <> "All" Then
            ' Called with no argument, FilterTypeID reads cboType, so this is the type ID of the
            ' category shown for the record; the list is reloaded on it after the save.
            strSubFilter_TypeID = FilterTypeID()
        End If

        Call Trim_TextBoxes(Me)

        Dim dvData As DataView 'datarows
        dvData = New DataView(dsUserData.Tables("DATA"))

        Dim strList_UserID, strList_Title As String
        Dim intRow_Position As Integer

        Dim strOriginal_Filter As String
        Dim strNew_Type_ID As String

        ' Keeps the category text so cboFilters can be set back to it once the combo boxes are
        ' rebuilt.
        strOriginal_Filter = cboType.Text
        strNew_Type_ID = FilterTypeID()
        intRecordCount = dvData.Count

        ' A new title must not be one the user already has, as in Add.
        If txtTitle.Text <> strTitle_BeforeChange AndAlso Does_TitleExist(Text_Encrypt(txtTitle.Text)) Then
            MsgBox("Title already exists in the database!", MsgBoxStyle.Information, "SimplePWD")
            Exit Sub
        End If

        ' Walks the table's rows directly, from last to first, and stops at the first row whose
        ' user ID and encrypted title match the record being edited. If none matches,
        ' intRow_Position stays 0 and the writes below index row -1, which throws.
        While intRecordCount
            strList_UserID = dsUserData.Tables("DATA").Rows(intRecordCount - 1).Item("USER_ID")
            strList_Title = dsUserData.Tables("DATA").Rows(intRecordCount - 1).Item("TITLE")

            If strList_UserID = strUserID And strList_Title = Text_Encrypt(strTitle_BeforeChange) Then
                intRow_Position = intRecordCount
                Exit While
            End If

            intRecordCount -= 1
        End While

        If Microsoft.VisualBasic.Left(txtURL.Text, 4) <> "www." Then
            If Microsoft.VisualBasic.Left(txtURL.Text, 7) <> "http://" Then
                If Microsoft.VisualBasic.Left(txtURL.Text, 8) <> "https://" Then
                    txtURL.Text = "http://" & txtURL.Text
                End If
            End If
        End If

        dsUserData.Tables("DATA").Rows(intRow_Position - 1).Item("TITLE") = Text_Encrypt(txtTitle.Text) & vbNullString
        dsUserData.Tables("DATA").Rows(intRow_Position - 1).Item("LOGIN") = Text_Encrypt(txtUserID.Text) & vbNullString
        dsUserData.Tables("DATA").Rows(intRow_Position - 1).Item("SEC_PASSWORD") = Text_Encrypt(txtPassword.Text) & vbNullString
        dsUserData.Tables("DATA").Rows(intRow_Position - 1).Item("TYPE_ID") = strNew_Type_ID
        dsUserData.Tables("DATA").Rows(intRow_Position - 1).Item("COMMENTS") = Text_Encrypt(txtComments.Text) & vbNullString
        dsUserData.Tables("DATA").Rows(intRow_Position - 1).Item("EMAIL") = Text_Encrypt(txtEmail.Text) & vbNullString
        dsUserData.Tables("DATA").Rows(intRow_Position - 1).Item("URL") = Text_Encrypt(txtURL.Text) & vbNullString

        ' The password date is reset to today only when the password differs from the one captured
        ' on double-click, so editing other fields keeps the age.
        If strCurrentPassword <> txtPassword.Text Then
            dsUserData.Tables("DATA").Rows(intRow_Position - 1).Item("PWD_AGE") = Date.Today
        End If

        ' WriteXml writes the entire data set to the file, which is why the row had to be located
        ' in dsUserData rather than in the file.
        dsUserData.WriteXml(g_DataPath)

        dvData.Dispose()
        Call LoadDataSet()

        Call Clear_TextBoxes(Me)
        btnUpdate.Enabled = False
        btnAdd.Enabled = True
        cboType.Text = ""

        ' Reloads the list on the remembered category, or on the full list when cboFilters showed
        ' "All".
        If strSubFilter_TypeID <> "" Then
            Call Load_ListBox(blnFilterByEmail, strSubFilter_TypeID)
        Else
            Call Load_ListBox(blnFilterByEmail)
        End If

        Call Load_DropDownLists(blnFilterByEmail)
        cboFilters.Text = strOriginal_Filter

        strMessage = "Record Updated!"
        Call Clear_Clipboard()
        System.Windows.Forms.MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        ' Enter now triggers Add and Escape triggers Exit again, as they do before any record is
        ' opened.
        AcceptButton = btnAdd
        CancelButton = btnExit

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Call wait(500)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Call Exit_frmMain()

    End Sub

    ''' <summary>
    ''' Returns the form to add mode: the fields are cleared, Update is disabled, and Escape goes
    ''' back to the Exit button. cboFilters_SelectedIndexChanged also calls this when the filter
    ''' changes during an edit.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Call Clear_TextBoxes(Me)
        Call Clear_Clipboard()
        txtPassword.ForeColor = Color.Black
        btnUpdate.Enabled = False
        btnAdd.Enabled = True
        cboType.Text = ""
        CancelButton = btnExit
        sbar1.Panels(0).Text = "Password Age:  0"

    End Sub

    ''' <summary>
    ''' Validates the fields, resolves the category ID, generates an unused DATA_ID, rejects a
    ''' duplicate title for this user, and appends the new record to the data file as an XML
    ''' fragment. The data set, list and status bar are then refreshed, and the form is left in add
    ''' mode.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim strXML As String

        Call Trim_TextBoxes(Me)

        If Len(txtTitle.Text) < 1 Then
            strMessage = "'Title' is a required field!"
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ' The label of the missing field turns red; both labels return to black only after a
            ' successful add.
            lblTitle.ForeColor = Color.Red
            Exit Sub
        ElseIf cboType.Text = "" Then
            strMessage = "'Category' is a required field!"
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            lblType.ForeColor = Color.Red
            Exit Sub
        Else
            Dim strTypeID As String
            Dim strSaveFilter As String
            Dim strID As String

            strSaveFilter = cboType.Text
            ' Resolved before anything is written, so an unknown category throws before the file
            ' is touched.
            strTypeID = FilterTypeID()

            'SOMETIMES THE ID EXISTS. IF THIS HAPPENS, THEN GENERATE ANOTHER
            strID = GenerateID("DAT", "15")

            ' A new ID is generated until none of the DATA rows already uses it.
            While Does_ID_Exist("DATA", "DATA_ID", strID, dsUserData)
                strID = GenerateID("DAT", "15")
            End While

            Dim objXMLDoc As New System.Xml.XmlDocument
            Dim objXMLTextRdr As New System.Xml.XmlTextReader(g_DataPath)
            objXMLTextRdr.XmlResolver = Nothing

            objXMLTextRdr.Read()
            objXMLDoc.Load(objXMLTextRdr)
            objXMLTextRdr.Close()

            If Microsoft.VisualBasic.Left(txtURL.Text, 4) <> "www." Then
                If Microsoft.VisualBasic.Left(txtURL.Text, 7) <> "http://" Then
                    If Microsoft.VisualBasic.Left(txtURL.Text, 8) <> "https://" Then
                        txtURL.Text = "http://" & txtURL.Text
                    End If
                End If
            End If

            Dim strTitle As String
            ' The same encrypted title is used for the duplicate test and for the stored TITLE, so
            ' later lookups by encrypted title find this record.
            strTitle = Text_Encrypt(txtTitle.Text) & vbNullString

            ' The test runs after the file has been read but before anything is appended, so a
            ' duplicate leaves the file unchanged.
            If Does_TitleExist(strTitle) = True Then
                strMessage = "Title already exists in the database!"
                MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            strXML = "<DATA>" _
                          & "<DATA_ID>" & strID & "</DATA_ID>" _
                          & "<TITLE>" & strTitle _
                          & "</TITLE><USER_ID>" & strUserID _
                          & "</USER_ID><LOGIN>" & Text_Encrypt(txtUserID.Text) _
                          & "</LOGIN><SEC_PASSWORD>" & Text_Encrypt(txtPassword.Text) _
                          & "</SEC_PASSWORD><TYPE_ID>" & strTypeID _
                          & "</TYPE_ID><COMMENTS>" & Text_Encrypt(txtComments.Text) _
                          & "</COMMENTS><EMAIL>" & Text_Encrypt(txtEmail.Text) _
                          & "</EMAIL><URL>" & Text_Encrypt(txtURL.Text) _
                          & "</URL><PWD_AGE>" & CStr(Date.Today) _
                          & "</PWD_AGE>" _
                          & "</DATA>"

            Dim docXMLFragment As System.Xml.XmlDocumentFragment
            docXMLFragment = objXMLDoc.CreateDocumentFragment()
            docXMLFragment.InnerXml = strXML
            objXMLDoc.DocumentElement.AppendChild(docXMLFragment)
            objXMLDoc.Save(g_DataPath)

            Call LoadDataSet()

            Call Clear_TextBoxes(Me)
            btnUpdate.Enabled = False
            btnAdd.Enabled = True
            cboType.Text = ""

            lstTitles.Items.Clear()
            Call Load_ListBox(blnFilterByEmail)
            ' The category text saved before the fields were cleared is put back into cboFilters.
            cboFilters.Text = strSaveFilter
            lblTitle.ForeColor = Color.Black
            lblType.ForeColor = Color.Black

            strMessage = "Record Added."
            Call Clear_Clipboard()
            Call Update_StatusBar()
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Call wait(300)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            txtTitle.Focus()
        End If


    End Sub

    ''' <summary>
    ''' True when any of the current user's records, in any category, has exactly this stored title;
    ''' the caller must pass the already encrypted title.
    ''' </summary>
    Private Function Does_TitleExist(ByVal strTitle As String) As Boolean

        Dim dvRecords As DataView
        dvRecords = New DataView(dsUserData.Tables("DATA"))
        dvRecords.RowFilter = "USER_ID = '" & strUserID & "' AND TITLE='" & strTitle & "'"

        If dvRecords.Count > 0 Then
            Return True
        End If

        Return False

    End Function

    Private Sub mnuContextExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextExit.Click
        Call Exit_frmMain()
    End Sub

    Private Sub mnuContextMaximize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextMaximize.Click

        ' The tray icon is hidden before the window is restored, so the window and the icon are
        ' never both visible.
        ntfSystemInfo.Visible = False
        ' Restored before it shows, and given time to take effect: a window shown while still
        ' minimized raises Resize, which would hide it again.
        Me.WindowState = FormWindowState.Normal
        Call wait(300)
        Me.Show()
    End Sub

    ''' <summary>
    ''' Counts ticks only while unlocked. On the 30th tick intLockApp reaches 30, which is over 29,
    ''' so the timer stops and blnLockApp is set; the next restore from the tray then asks for a
    ''' login.
    ''' </summary>
    Private Sub tmrLockApp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLockApp.Tick

        If blnLockApp = False Then
            intLockApp += 1
        End If

        If intLockApp > 29 Then
            tmrLockApp.Enabled = False
            blnLockApp = True
        End If

    End Sub

    ''' <summary>
    ''' Loads the selected record into the edit fields and switches the form to edit mode. It
    ''' records strTitle_BeforeChange and strCurrentPassword, which btnUpdate_Click uses to find the
    ''' row and to decide whether to reset the password date. Nothing happens when no record matches
    ''' the selected title.
    ''' </summary>
    Private Sub lstTitles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTitles.DoubleClick

        Dim strTypeID As String

        Call LoadDataSet()

        Dim dvTitle As DataView
        dvTitle = New DataView(dsUserData.Tables("DATA"))
        ' The selected title is encrypted to match the stored value, so this relies on
        ' Text_Encrypt giving the same output each time.
        dvTitle.RowFilter = "USER_ID = '" & strUserID & "' AND TITLE = '" & Text_Encrypt(lstTitles.GetItemText(lstTitles.SelectedItem)) & "'"

        If dvTitle.Count = 0 Then
            dvTitle.Dispose()
        Else
            'PERFORMS A PROPER CANCEL
            CancelButton = btnCancel

            'SETS THE ADD AND UPDATE OPTIONS
            btnAdd.Enabled = False
            btnUpdate.Enabled = True

            strTypeID = dvTitle(0).Row("type_id")
            txtTitle.Text = Text_Decrypt(dvTitle(0).Row("title")) & vbNullString
            strTitle_BeforeChange = txtTitle.Text
            txtComments.Text = Text_Decrypt(dvTitle(0).Row("comments")) & vbNullString
            txtEmail.Text = Text_Decrypt(dvTitle(0).Row("email")) & vbNullString
            txtPassword.Text = Text_Decrypt(dvTitle(0).Row("sec_password")) & vbNullString
            txtURL.Text = Text_Decrypt(dvTitle(0).Row("url")) & vbNullString
            txtUserID.Text = Text_Decrypt(dvTitle(0).Row("login")) & vbNullString
            ' The link label opens whatever URL the record held when it was loaded.
            LinkLabel1.Links(0).LinkData = txtURL.Text

            'use later to update the original record inf. edit function
            strDataID = dvTitle(0).Row("data_id")

            dtePassword_Date = dvTitle(0).Row("PWD_AGE")
            ' The age is the number of days from the stored date to now: a password saved ten days
            ' ago gives 10.
            lngPassword_Age = DateDiff(DateInterval.Day, dtePassword_Date, Now)
            strCurrentPassword = txtPassword.Text

            dvTitle.Dispose()

            'WE NEED TO LOAD THE ORIGINAL FILTER
            Call LoadDataSet()

            ' The category name is looked up by type ID; a record whose category is missing from
            ' TYPES makes row 0 throw here.
            dvTitle = New DataView(dsUserData.Tables("TYPES"))
            dvTitle.RowFilter = "TYPE_ID = '" & strTypeID & "'"
            cboType.Text = dvTitle(0).Row("type")

            'PERFORMS A PROPER UPDATE

            AcceptButton = btnUpdate
            dvTitle.Dispose()

            Call Update_StatusBar()
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        txtURL.Text = Trim(txtURL.Text)

        Dim strURL As String
        strURL = LCase(txtURL.Text)
        strURL = Microsoft.VisualBasic.Left(strURL, 4)

        Dim strHTTP As String
        strHTTP = LCase(txtURL.Text)
        strHTTP = Microsoft.VisualBasic.Left(strHTTP, 7)

        If strURL = "www." Then
            System.Diagnostics.Process.Start("xdg-open", txtURL.Text)
        ElseIf strHTTP = "http://" Or LCase(Microsoft.VisualBasic.Left(txtURL.Text, 8)) = "https://" Then
            System.Diagnostics.Process.Start("xdg-open", txtURL.Text)
        Else
            strMessage = "The data in this field does not start with WWW. or HTTP://"
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' Reloads the title list when the user picks a filter. It leaves edit mode first, so no record
    ''' stays loaded under a list that no longer shows it.
    ''' </summary>
    Private Sub cboFilters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFilters.SelectedIndexChanged

        Dim strTypeID As String

        'PREVENT AN ERROR WHEN My Code Adds to the CBO
        If blnEmailFilter = True Then
            Exit Sub
        End If

        If btnUpdate.Enabled = True Then
            ' btnCancel_Click clears the fields and sets Update back off before the list changes.
            btnCancel_Click(Me, System.EventArgs.Empty)
        End If

        If cboFilters.Text = "ALL" Then
            Call Load_ListBox(blnFilterByEmail)
            lngPassword_Age = 0
            Call Update_StatusBar()
            Exit Sub
        End If

        lstTitles.Items.Clear()

        Dim dvTypes As DataView

        ' Only category mode needs a type ID; in email mode strTypeID stays unset and Load_ListBox
        ' filters on cboFilters.Text instead.
        If blnFilterByEmail = False Then
            dvTypes = New DataView(dsUserData.Tables("TYPES"))
            dvTypes.RowFilter = "TYPE='" & Replace(cboFilters.Text, "'", "''") & "'"
            strTypeID = dvTypes(0).Row("type_id")
        Else
            dvTypes = New DataView(dsUserData.Tables("DATA"))
            dvTypes.RowFilter = "EMAIL='" & Text_Encrypt(cboFilters.Text) & "' AND USER_ID='" & strUserID & "'"
        End If

        dvTypes.Dispose()

        Call LoadDataSet()
        Call Load_ListBox(blnFilterByEmail, strTypeID)
        lngPassword_Age = 0
        Call Update_StatusBar()

    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' Minimizing hides the window to the tray and restarts the lock count from zero.
        If WindowState = Windows.Forms.FormWindowState.Minimized Then
            Me.Hide()
            ntfSystemInfo.Visible = True
            ntfSystemInfo.Text = "SimplePWD"
            tmrLockApp.Enabled = True
            intLockApp = 0

            Exit Sub

        End If

    End Sub

    Private Sub ntfSystemInfo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ntfSystemInfo.DoubleClick

        ' Once locked, the login dialog must return OK before the window is shown; any other
        ' result leaves it hidden in the tray.
        If blnLockApp = True Then

            Dim drResults As DialogResult
            Dim objFrmLogin As New frmLogin

            drResults = objFrmLogin.ShowDialog()

            If drResults <> Windows.Forms.DialogResult.OK Then
                objFrmLogin.Close()
                objFrmLogin.Dispose()
                Exit Sub
            End If
            objFrmLogin.Dispose()

        End If

        ' The lock timer is not restarted here; only the next minimize enables it again.
        blnLockApp = False
        ntfSystemInfo.Visible = False
        Me.WindowState = FormWindowState.Normal
        Call wait(300)
        Me.Show()

    End Sub

    Protected Sub Shutdown_Tray()

        ' Hides the tray icon before Application.Exit.
        ntfSystemInfo.Visible = False
        System.Windows.Forms.Application.Exit()

    End Sub

    Private Sub Label2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Label2.LinkClicked

        ' Reuses the menu handler, including its blnGeneratePassword guard.
        Call mnuGeneratePassword_Click(Me, System.EventArgs.Empty)

    End Sub

    Private Function Length_Of_Text(ByVal intMaxLength As Integer, ByVal txtTextField As TextBox)

        If Len(txtTextField) = intMaxLength Then
            strMessage = "Length of text field cannot exceed " & txtTitle.MaxLength.ToString
            MessageBox.Show(strMessage, "SimplePWD", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

    End Function

    Private Sub txtTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged

    End Sub

    ''' <summary>
    ''' Double-clicking any of the text fields selects all of its text, ready to copy or overwrite.
    ''' </summary>
    Private Sub txtTitle_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.DoubleClick

        txtTitle.SelectAll()

    End Sub

    Private Sub txtEmail_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.DoubleClick

        txtEmail.SelectAll()

    End Sub

    Private Sub txtUserID_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserID.DoubleClick

        txtUserID.SelectAll()

    End Sub

    Private Sub txtPassword_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.DoubleClick

        txtPassword.SelectAll()

    End Sub

    Private Sub txtURL_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtURL.DoubleClick

        txtURL.SelectAll()

    End Sub

    Private Sub txtComments_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComments.DoubleClick

        txtComments.SelectAll()

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        blnLockApp = False
        intLockApp = 0

        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' An unlicensed user sees the trial dialog modally before anything else loads.
        If g_IsLicensed = False Then
            Dim objFrmTrial As New frmTrial
            objFrmTrial.ShowDialog()
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The password is masked at start unless blnShowPassword is set, with the menu check mark
        ' kept in step.
        If blnShowPassword = False Then
            mnuMaskPassword.Checked = True
            txtPassword.PasswordChar = "*"
        End If

        tmrLockApp.Enabled = False
        btnUpdate.Enabled = False
        ntfSystemInfo.Visible = False

        ' blnFilterByEmail still has its default of False here, so the form starts in category
        ' mode with every non-deleted record listed.
        Call Load_ListBox(blnFilterByEmail)
        Call Load_DropDownLists(blnFilterByEmail)

        cboFilters.Text = "ALL"

        Call Update_StatusBar()

        ' Overrides the age that Update_StatusBar just wrote, since no record is loaded yet.
        sbar1.Panels(0).Text = "Password Age:  0"
        MenuItem4.Text = "l: " & Lusername

        System.Windows.Forms.Cursor.Current = Cursors.Default

        If g_IsLicensed = True Then
            Me.Text = "SimplePWD | Main"
        Else
            Me.Text = "SimplePWD | Main (Trial)"
        End If

    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' A close that did not go through a confirmed exit asks first; answering No cancels it,
        ' answering Yes lets it proceed.
        If blnExitForm = False Then
            Call Exit_frmMain()
        End If

        e.Cancel = Not blnCloseApp

    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        MsgBox("SimplePWD was designed with simplicity in mind." & vbNewLine & _
               "If you find something difficult to use or understand, please send us a message." & vbNewLine & vbNewLine & _
               "- support@vendor.example", MsgBoxStyle.OkOnly, "SimplePWD - Accepts your input!")
    End Sub
End Class
