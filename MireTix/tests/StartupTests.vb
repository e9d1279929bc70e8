Imports Microsoft.Win32

' Each test starts the logon window as the program does, from a MireTix.ini written beside the test
' program, with a local folder of its own. They share that file, so they run one after another, as the
' tests of one class do.
Public Class StartupTests
    Implements IDisposable

    ''' <summary>
    ''' The test program's own folder, where the program under test also looks for MireTix.ini and
    ''' the credential file.
    ''' </summary>
    Private ReadOnly programFolder As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' xunit builds a new instance for each test, so each test gets a fresh, empty local folder
    ''' whose name is the Guid's 32 hex digits.
    ''' </summary>
    Private ReadOnly localFolder As String = Path.Combine(Path.GetTempPath(), "MireTix.Tests", Guid.NewGuid().ToString("N"))
    Private form As Startup

    Private Function Start(ByVal settings As String) As Startup
        ' The file opens with [General], so settings passed without a section header land there,
        ' after PathToLocal. Any section header inside the settings starts a new section.
        File.WriteAllText(Path.Combine(programFolder, "MireTix.ini"), "[General]" & vbCrLf & "PathToLocal=" & localFolder & vbCrLf & settings)
        form = New Startup()
        form.Show()
        ' Handles the messages queued while the form was shown, so the asserts see the window as
        ' it stands after showing.
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Runs after every test. Deleting a missing file or registry key is not an error, because
    ''' DeleteSubKeyTree is passed False, so tests that wrote neither still clean up.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
        File.Delete(Path.Combine(programFolder, strCredentialFileName))
        Registry.CurrentUser.DeleteSubKeyTree(DefaultKey, False)
    End Sub

    Private Shared Function Encrypt(ByVal text As String) As String
        ' Key and IV come from one derived byte stream: 32 bytes, then the next 16. DecryptString
        ' must draw them in the same order from the same passphrase and salt to reverse this.
        Using derived As New System.Security.Cryptography.Rfc2898DeriveBytes(Startup.CredentialPassphrase, New Byte(7) {}), aes As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()
            aes.Key = derived.GetBytes(32)
            aes.IV = derived.GetBytes(16)
            Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
            Return Convert.ToBase64String(aes.CreateEncryptor().TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

    <Fact>
    Public Sub OpensTheLogonWindowSetUpFromTheIni()
        Dim f As Startup = Start("AppName=Test Desk" & vbCrLf & "ProxyAddress=proxy.test" & vbCrLf & "ProxyPort=3128" & vbCrLf & "UseProxy=True" & vbCrLf &
                                 "[WebTabs]" & vbCrLf & "Count=2" & vbCrLf & "Tab1Name=Portal" & vbCrLf & "Tab1Url=http://portal.test/" & vbCrLf & "Tab2Name=No address")

        ' The title is AppName, two spaces, "V" and the assembly version, because HideVersion is
        ' not set.
        Assert.Equal("Test Desk  V" & GetType(Startup).Assembly.GetName().Version.ToString(), f.Text)
        Assert.True(f.LabelSession.Visible)
        Assert.Equal(New Integer() {5, 8, 3}, New Integer() {f.ColorDeep.Items.Count, f.ScreenSize.Items.Count, f.AudioMap.Items.Count})
        ' The error panel is placed over the token panel, and the logon panel is at child index 0,
        ' the front of the z-order.
        Assert.Equal(f.PanelConError.Location, f.PanelToken.Location)
        Assert.True(f.PanelLogon.Visible)
        Assert.False(f.PanelConError.Visible)
        Assert.Equal(0, f.PanelHeader.Controls.GetChildIndex(f.PanelLogon))
        ' Count=2 names two tabs, but the second has no Url, so only one web tab is kept.
        Assert.Equal("http://portal.test/", Assert.Single(CustomWebTabs).CustTabUrl)
        ' The proxy values under [General] go to the shared custom-tab settings, with the port
        ' parsed to an integer.
        Assert.Equal("proxy.test", objCustomTabName.ProxyAddress)
        Assert.Equal(3128, objCustomTabName.ProxyPort)
        Assert.True(objCustomTabName.UseProxy)
    End Sub

    <Fact>
    Public Sub PutsTheCredentialFilesValuesIntoTheLogonFields()
        ' The stored password is the prefix followed by the Base64 ciphertext. The prefix marks
        ' the value as encrypted so it is decrypted before it fills the field.
        File.WriteAllText(Path.Combine(programFolder, strCredentialFileName),
                          "[Credentials]" & vbCrLf & "CredentialUser=anna" & vbCrLf & "CredentialPassword=" & strEncryptedPrefix & Encrypt("s3cret"))
        Dim f As Startup = Start("HideVersion=True")

        Assert.Equal("anna", f.UserName.Text)
        Assert.Equal("s3cret", f.Password.Text)
        Assert.False(f.LabelSession.Visible)
    End Sub

    <Fact>
    Public Sub TakesTheCredentialsSavedInTheRegistryInLogonMode1()
        ' In LogonMode 1 the credentials come from the registry instead. They are encrypted there
        ' without the prefix.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(DefaultKey)
            key.SetValue(strUserMail, Encrypt("bert@example.test"))
            key.SetValue(strPasswordField, Encrypt("pw"))
            key.SetValue(strProxyUserField, Encrypt("proxyuser"))
            key.SetValue(strProxyPasswordField, Encrypt("proxypw"))
        End Using
        Dim f As Startup = Start("LogonMode=1" & vbCrLf & "SavePassword=True")

        Assert.Equal("bert@example.test", f.UserName.Text)
        Assert.Equal("pw", f.Password.Text)
        Assert.True(f.CheckBoxSavePassword.Checked)
        Assert.Equal("proxyuser", objCustomTabName.ProxyUserID)
        Assert.Equal("proxypw", objCustomTabName.ProxyPassword)
    End Sub

    <Fact>
    Public Sub ReadsTheWindowLayoutSavedInTheRegistry()
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(DefaultKey)
            key.SetValue(strRegWindowMode, 2)
            key.SetValue(strRegWindowScreen, 0)
            key.SetValue(strRegWindowLeft, 10)
            key.SetValue(strRegWindowTop, 20)
            key.SetValue(strRegWindowWidth, 800)
            key.SetValue(strRegWindowHeight, 600)
            key.SetValue(strRegRestoreWidth, 640)
            key.SetValue(strRegRestoreHeight, 480)
        End Using
        Start("")

        Assert.Equal(2, savedWindowLayout.Mode)
        Assert.Equal(0, savedWindowLayout.ScreenIndex)
        Assert.Equal(New Point(10, 20), savedWindowLayout.Location)
        Assert.Equal(New Size(800, 600), savedWindowLayout.Size)
        Assert.Equal(New Size(640, 480), savedWindowLayout.RestoredSize)
    End Sub

    <Fact>
    Public Sub CopiesTheProgramIntoTheWorkingFolderWhenItsCopyIsMissingOrOlder()
        ' a working folder given without a closing separator is still the folder the program runs from
        Dim f As Startup = Start("[Update]" & vbCrLf & "SubDir=" & programFolder.TrimEnd(Path.DirectorySeparatorChar))
        Assert.True(isStartAppUpdated)
        ' These overrides make updating active and point it at a Bin folder that does not exist
        ' yet.
        iniUpdateMode = 1
        iniWorkingDir = Path.Combine(localFolder, "Bin")

        Assert.False(f.IsAutoUpdaterActive())
        ' The first call copies the missing program and returns True. The second finds an
        ' up-to-date copy and returns False unless forced. Once the mode is 0, even a forced call
        ' returns False.
        Assert.True(f.CheckAppUpdate(False))
        Assert.True(File.Exists(Path.Combine(iniWorkingDir, "MireTix.exe")))
        Assert.True(f.IsAutoUpdaterActive())
        Assert.False(f.CheckAppUpdate(False))
        Assert.True(f.CheckAppUpdate(True))
        iniUpdateMode = 0
        Assert.False(f.CheckAppUpdate(True))
    End Sub

    <Fact>
    Public Sub MovesTheLogIntoTheLocalFolderAndFailsWhereItCannotBeWritten()
        ' Log=False still leaves a log in the local folder holding the start path.
        Dim f As Startup = Start("Log=False")
        Assert.Contains("Start folder: " & iniStartAppPath, File.ReadAllText(Path.Combine(localFolder, "MireTix.log")))

        ' A path below a file cannot be created, so switching the log there fails and returns
        ' False.
        iniGeneralPathToLocal = Path.Combine(localFolder, "MireTix.log", "below a file")
        Assert.False(f.LogFileSwitch())
    End Sub

    <Fact>
    Public Sub ASecondLoadInOneProcessFindsTheMutexHeld()
        Dim first As New Startup()
        Dim second As New Startup()
        ' The mutex belongs to the process. The first check takes it, and the second instance
        ' finds it held.
        Assert.False(first.isMireTixAlreadyLoaded())
        Assert.True(second.isMireTixAlreadyLoaded())
        first.Dispose()
        second.Dispose()
    End Sub

    <Fact>
    Public Sub DecryptStringGivesEmptyTextForWhatItCannotDecrypt()
        Assert.Equal("", Startup.DecryptString("not base64!", New Byte(7) {}))
        ' Text that decodes from Base64 but is not a ciphertext under this passphrase also gives
        ' empty text instead of an exception.
        Assert.Equal("", Startup.DecryptString(Convert.ToBase64String(New Byte(15) {}), New Byte(7) {}))
    End Sub

    <Fact>
    Public Sub MiscDlgControlsReadsAnIniFile()
        Dim iniFile As String = Path.Combine(localFolder, "test.ini")
        Directory.CreateDirectory(localFolder)
        ' The comment line is skipped and keys and values are trimmed. Only the first of the
        ' duplicate keys counts.
        File.WriteAllText(iniFile, "; comment" & vbCrLf & "[General]" & vbCrLf & "AppName = Desk " & vbCrLf & "Empty=" & vbCrLf & "AppName=second")
        Dim ini As New MiscDlgControls(iniFile)

        Assert.True(ini.loadIniParameters())
        ' Section and key lookups ignore case.
        Assert.Equal("Desk", ini.iniGetSectionFieldValue("general", "APPNAME", "default"))
        ' An empty value is returned as is. Only an absent key or section falls back to the
        ' default.
        Assert.Equal("", ini.iniGetSectionFieldValue("General", "Empty", "default"))
        Assert.Equal("default", ini.iniGetSectionFieldValue("General", "Absent", "default"))
        Assert.Equal("default", ini.iniGetSectionFieldValue("Update", "AppName", "default"))
        Assert.False(New MiscDlgControls(Path.Combine(localFolder, "missing.ini")).loadIniParameters())
    End Sub
End Class
