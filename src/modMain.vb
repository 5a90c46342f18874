Option Explicit On

Imports Microsoft.Win32

Module modMain
    Public Const strAppTitle As String = "SimplePWD"
    Public blnShowPassword, blnLockApp As Boolean, intSplashTimer As Integer
    Public dtePassword_Date As Date
    Public strCurrentPassword, strUserID, strSQL, strMessage As String
    Public lngPassword_Age As Long
    Public lngMainPassword_Age As Long
    Public Lusername As String
    Public g_LicenseKey As String
    Public g_IsLicensed As Boolean
    Public blnFirstTimeUser As Boolean
    Public blnChangePassword As Boolean
    Public blnGeneratePassword As Boolean
    Private blnMainLoaded As Boolean
    Private blnFileNotFound As Boolean
    Private dsUsers As New DataSet
    Friend MainForm As frmMain
    Public g_DataPath As String = Application.StartupPath & "\database\" & "spdata.xpd"
    Public g_SettingsPath As String = Application.StartupPath & "\database\" & "settings.xps"
    Public g_LicensePath As String = Application.StartupPath & "\database\" & "spdat.xpd"
    Public g_RegisteredTo As String = "Unlicensed"
    Public strFilePath_Backup As String = Application.StartupPath & "\database\"
    Public Const abc As String = "02346789ABDEFGHKLMNOPQRSTVWXY"
    Public strDeleted_Type_ID As String

    Friend Sub ExitApplication()
        ' Dispose of any resources
        If blnMainLoaded Then
            MainForm.Close()
            MainForm.Dispose()
        End If
        End
    End Sub

    Public Sub LoadDataSet()
        Try
            dsUsers.Clear()
            dsUsers.Merge(FillDataSet)
        Catch ex As Exception
            If blnFileNotFound = True Then End

            Throw ex
        End Try

    End Sub

    Public Function Clear_Clipboard()
        Clipboard.SetDataObject("")
    End Function

    Private Function NoUsersExist() As Boolean

        ' Open user data if we can and check if any users have been created
        LoadDataSet()
        dsUsers.ReadXml(g_DataPath)
        Dim dv As DataView = New DataView(dsUsers.Tables("USER_INFO"))
        Dim intUserCount As Integer

        intUserCount = dv.Count
        If intUserCount = 0 Then
            NoUsersExist = True
        Else
            NoUsersExist = False
        End If

        ' clean up
        dv.Dispose()
    End Function

    Public Function Text_Encrypt(ByVal plaintext) As String
        ' DESCRIPTION: Encrypts string passed to it using 3DES encryption
        ' RETURNS: Encrypted string
        Dim SharedCrypto As New CryptoUtil

        Return SharedCrypto.EncryptTripleDES(plaintext)
    End Function

    Public Function Text_Decrypt(ByVal ciphertext) As String
        ' DESCRIPTION: Decrypts string passed to it using 3DES encryption
        ' RETURNS: Decrypted string
        Dim SharedCrypto As New CryptoUtil

        Return SharedCrypto.DecryptTripleDES(ciphertext)
    End Function

    Public Function Trim_TextBoxes(ByVal frm As Form)
        ' DESCRIPTION: All text boxes on form are trimmed of leading & trailing spaces
        Dim ctl As Control

        For Each ctl In frm.Controls
            If TypeOf ctl Is TextBox Then
                ctl.Text = Trim(ctl.Text)
            End If
        Next ctl
    End Function

    Public Function Clear_TextBoxes(ByVal frm As Form)
        ' DESCRIPTION: All text boxes are cleared on form
        Dim ctl As Control

        For Each ctl In frm.Controls
            If TypeOf ctl Is TextBox Then
                ctl.Text = ""
            End If
        Next ctl
    End Function

    Public Function FillDataSet() As DataSet
        ' DESCRIPTION: Fills the Users dataset
        ' RETURNS: Filled dataset
        Dim dsUsers As New DataSet()
        Try
            dsUsers.ReadXml(g_DataPath)
        Catch ex As Exception
            If Left(ex.Message, 19) = "Could not find file" Then
                blnFileNotFound = True
                MsgBox("File not found!" & vbNewLine & ex.Message, MsgBoxStyle.Critical, strAppTitle)
            End If
            Throw ex
        Finally
            dsUsers.EnforceConstraints = True
        End Try
        Return dsUsers
    End Function

    Public Function GenerateID(Optional ByVal sPrefix As String = "DAT", Optional ByVal vDataSeed As String = "15") As String
        ' DESCRIPTION: Creates new unique ID
        ' NOTES: Combines the seed with random letters and numbers
        ' RETURNS: New unique ID

        Dim intPos As Integer
        Dim i As Integer = 0
        Dim vLetter As String

        Do
            VBMath.Randomize()
            intPos = Int(Len(abc) * Rnd() + 1)
            vLetter = vDataSeed & Mid(abc, intPos, 1)
            vDataSeed = vLetter & Int((28 - 6 + 1) * Rnd() + 6)
            i = i + 1
        Loop While i <= 4

        If Not sPrefix = Nothing Then
            vDataSeed = Left(UCase(sPrefix), 3) & vDataSeed
        End If
        Return vDataSeed
    End Function

    Public Sub Main()
        ' DESCRIPTION: Starts the program
        ' NOTES: If no users exist, it is assumed that first-time use has occured
        Dim appInstance As New App
        Dim frm As frmLogin
        Dim frmNew As frmNewUser

        If appInstance.PreviousInstanceRunning = True Then End

        ' The splash stands while its timer counts about two seconds.
        Dim splash As New frmSplash
        splash.Show()
        Do While intSplashTimer < 20
            Application.DoEvents()
        Loop
        splash.Close()

        blnGeneratePassword = False
        blnChangePassword = False
        frmNew = New frmNewUser

        If NoUsersExist() = True Then
            blnFirstTimeUser = True
            strMessage = "It looks like this is the first time you've run SimplePWD on this computer. " & vbNewLine & vbNewLine _
        & "Once you click 'OK', you will be prompted to enter a password." & vbNewLine & vbNewLine _
        & "You can change your password at any time by selecting 'Change Password' from the 'Options' menu."
            MessageBox.Show(strMessage, "Welcome!", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            If frmNew.ShowDialog() <> DialogResult.OK Then
                ' Ends the app if the user clicks the X button on the form
                frmNew.Close()
                frmNew.Dispose()
                ExitApplication()
            End If
            frmNew.Dispose()
        End If

        ' Made only now, so its idle timeout does not run while a first-time user registers.
        frm = New frmLogin
        If frm.ShowDialog() <> DialogResult.OK Then
            ' Ends the app if the user clicks the X button on the form
            frm.Close()
            frm.Dispose()
            ExitApplication()
        End If
        frm.Dispose()

        ' set mainloaded = true after a user logs in to prevent form disposal errors when main form is not loaded (eg. Splash screen)
        blnMainLoaded = True
        ' Start application by setting default types if required
        Default_Types()
        CheckLicense(g_LicensePath)

        MainForm = New frmMain
        Application.Run(MainForm)
    End Sub

    Public Function CheckLicense(sFile As String)
        If System.IO.File.Exists(sFile) Then
            'v1.2 added license key check
            Dim streamReader As New IO.StreamReader(sFile)

            Dim sName As String = AESDecryption(streamReader.ReadLine(), "LICENSE_PASSPHRASE") 'decrypt line 1
            Dim sLicenseKeyLine As String = AESDecryption(streamReader.ReadLine(), "LICENSE_PASSPHRASE") 'decrypt line 2
            Dim sLine3 As String = AESDecryption(streamReader.ReadLine(), "LICENSE_PASSPHRASE") 'decrypt line 3 
            Dim sLast4 As String = Right(sLine3, 4)
            Dim sPIN As String

            sPIN = Mid(sLast4, 2, 2) 'get the second and thrid digit only of the last 4 characters

            Dim sHash As String = MD5("77" & sName & sPIN) 'create an md5 hash of designated password

            If sHash = sLicenseKeyLine Then  'If the md5 has and key match - than the license is valid
                g_RegisteredTo = sName
                g_LicenseKey = sLicenseKeyLine  'get license key
                g_IsLicensed = True
            Else
                g_IsLicensed = False
            End If


            streamReader.Close()
        Else
            g_IsLicensed = False
        End If
    End Function
    'end of adding license key
    Public Function WriteLicense(sFile As String, sUser As String, sLicenseKey As String, sPIN As String)

        Dim sWords(2) As String
        sWords(0) = sUser
        sWords(1) = sLicenseKey
        sWords(2) = "Shemp Stooge" & sPIN

        Dim sPath = sFile
        System.IO.File.Create(sPath).Dispose()

        Dim streamWriter As New IO.StreamWriter(sFile) 'get the file again after clearing it to start over

        For i = 0 To 2
            streamWriter.WriteLine(AESEncryption(sWords(i), "LICENSE_PASSPHRASE")) 'write encrypted value for each line
        Next
        streamWriter.Close()
    End Function

    Public Function wait(ByVal interval As Integer)
        Dim sw As New Stopwatch
        sw.Start()
        Do While sw.ElapsedMilliseconds < interval
            Application.DoEvents()
        Loop
        sw.Stop()
    End Function

    Public Sub GetSettings()
        ' DESCRIPTION: Retrieves application settings from registry
        ' NOTES: Currently not used in this version
        ' Use default values if settings are missing
        Dim rkApp As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\LORRIFEN", True)
        Dim strKVAL As String

        Try
            rkApp.SetValue(strAppTitle, strAppTitle & "")
        Catch ex As NullReferenceException
            rkApp = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
            Dim rkSoftware As RegistryKey = rkApp
            rkApp = rkApp.CreateSubKey("LORRIFEN")
            rkSoftware.Close()
            rkApp.SetValue(strAppTitle, strAppTitle & "")
        End Try

        strKVAL = rkApp.GetValue("KVAL", "1235678")
        rkApp.Close()
    End Sub

    Public Sub SetSettings()
        ' DESCRIPTION: Saves application settings to registry
        ' NOTES: Currently not used in this version
        'setup the registry to open since it will be used a lot:
        Dim rkApp As RegistryKey
        Dim strError As String
        strError = String.Empty

        Try
            rkApp = Registry.LocalMachine.OpenSubKey("Software\LORRIFEN", True)

            rkApp.SetValue(strAppTitle, strAppTitle & "")

            rkApp.SetValue("KVAL", "1235678")


            rkApp.Close()
        Catch ex As Exception
        End Try
    End Sub

    Public Function MD5(ByVal input As String) As String
        Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider()
        'convert the input string to a byte array and compute the hash.
        Dim bytesToHash() As Byte = System.Text.Encoding.UTF8.GetBytes(input)
        bytesToHash = md5Obj.ComputeHash(bytesToHash)

        Dim result As New System.Text.StringBuilder()

        For Each singleByte As Byte In bytesToHash
            result.Append(singleByte.ToString("x2").ToLower())
        Next
        Return result.ToString()

    End Function

    Public Function AESEncryption(ByVal input As String, ByVal pass As String) As String
        ' function to convert a string to an encrypted one in AES Cipher 128-bit
        ' input:   text message that need to be encrypted
        ' output: encrypted string of text message using AES 128-bit encryption 
        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim encrypted As String = ""
        Try
            ' init byte array to store key values
            Dim hash(31) As Byte
            ' change the key (pass) into hash using MD5 and copy into byte array
            Dim temp As Byte() = Hash_AES.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(pass))
            Array.Copy(temp, 0, hash, 0, 16)
            Array.Copy(temp, 0, hash, 15, 16)
            ' set AES key to the byte array's value
            AES.Key = hash
            ' set the mode of operation for AES
            AES.Mode = System.Security.Cryptography.CipherMode.ECB
            ' initiate ICryptoTransform object by call the CreateEncryptor function of AES
            ' pass in the value in AES key
            Dim DESEncrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateEncryptor
            ' table below show the value of Plaintext to Cipher text
            ' Plainttext             |        Cipher Text
            ' ------------------|------------------------------
            ' 1 Byte    |     16       (Rijndael Block size)
            ' 16          |     32
            ' 17          |     32
            ' 32           |     48
            ' 33           |     48

            ' init a buffer to store plain text
            Dim Buffer As Byte() = System.Text.ASCIIEncoding.ASCII.GetBytes(input)
            ' call transformfinalblock function to convert the plaintext into encrypted text from buffer byte array
            encrypted = Convert.ToBase64String(DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            ' return result as string
            Return encrypted
        Catch ex As Exception
            ' if error, return Nothing
        End Try

    End Function

    Public Function AESDecryption(ByVal input As String, ByVal pass As String) As String
        ' function to convert an encrypted string to a decrypted one using ACS Cipher 128-bit
        ' input   : encrypted string that need to be decrypted
        ' output: plain text message of the encrypted string using AES 128-bit decryption

        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim decrypted As String = ""
        Try
            ' init byte array to store key values
            Dim hash(31) As Byte
            ' change the key (pass) into hash using MD5 and copy into byte array
            Dim temp As Byte() = Hash_AES.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(pass))
            Array.Copy(temp, 0, hash, 0, 16)
            Array.Copy(temp, 0, hash, 15, 16)
            ' set AES key to the byte array's value
            AES.Key = hash
            ' set the mode of operation for AES
            AES.Mode = System.Security.Cryptography.CipherMode.ECB
            ' initiate ICryptoTransform object by call the CreateDecryptor function of AES
            ' pass in the value in AES key
            Dim DESDecrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateDecryptor
            ' init a buffer to store cipher text
            Dim Buffer As Byte() = Convert.FromBase64String(input)
            ' call transformfinalblock function to convert the cipher text into decrypted text from buffer byte array
            decrypted = System.Text.ASCIIEncoding.ASCII.GetString(DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            ' return result as string
            Return decrypted
        Catch ex As Exception
            ' if error, return Nothing
        End Try

    End Function

End Module
