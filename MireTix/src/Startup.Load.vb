Option Compare Text

Imports System.IO
Imports Microsoft.Win32

Partial Public Class Startup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' called when form is being displayed, prepares logon form
    ''' </summary>
    Private Sub Startup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both logon buttons start enabled whatever state the designer left them in.
        ReleaseCtlBtns()

        ' The Caps Lock state at load decides whether the warning icon beside the password shows;
        ' BlockCtlUsr shows it with its tooltip, and ReleaseCtlUsr hides it.
        If Control.IsKeyLocked(Keys.CapsLock) Then
            BlockCtlUsr()
        Else
            ReleaseCtlUsr()
        End If

        ' With version 6.2 and build 9200 the flag is set, and so it is with 6.3 and build 9600;
        ' 6.1, or a 6.3 build above 9600, leaves it False.
        If Environment.OSVersion.Version.Major = 6 Then
            If Environment.OSVersion.Version.Minor > 1 Then
                If Environment.OSVersion.Version.Build <= 9600 Then
                    gl_f_win81_b9600 = True
                End If
            End If
        End If


        Dim bClearPeristentCredentials As Boolean = False
        ' Holding Shift alone while the program starts makes the registry branch below delete the
        ' saved credentials instead of reading them. The registry key is opened writable only in
        ' that case.
        If Control.ModifierKeys = Keys.Shift Then
            ' shift was pressed 
            bClearPeristentCredentials = True
        End If

        'check for custom parameter and ini file override 
        Dim sb As New System.Text.StringBuilder
        ' Arguments A and B give "apparg=Aapparg=B"; Trim removes only outer spaces. The result is
        ' passed unchanged to a restarted copy.
        For Each Arg As String In My.Application.CommandLineArgs
            sb.Append("apparg=" & Arg)
        Next
        iniStartCmdParams = sb.ToString.Trim()
        ' The folder gets a trailing backslash so it compares equal to iniWorkingDir, which is
        ' given one too.
        iniStartAppName = IO.Path.GetFileName(Application.ExecutablePath)
        iniStartAppPath = IO.Path.GetDirectoryName(Application.ExecutablePath)
        If iniStartAppPath.EndsWith("\") = False Then iniStartAppPath = iniStartAppPath & "\"

        ' The parameterless constructor reads Startup.ConfigFilePath, which LoadStartupSettings
        ' set in the form's constructor to the ini file beside the assembly.
        dlg = New MiscDlgControls

        ' False means the file is missing or unreadable; End terminates the whole process
        ' immediately after the message.
        If dlg.loadIniParameters() = False Then
            MessageBox.Show(SR.GetText(SRId.msgHasOptionFileProblems), SR.GetText(SRId.MsgBoxCaption), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
            Return
        End If

        ' Boolean.TryParse leaves False for any value other than True or False in any case, and
        ' its result is ignored, so a malformed value also means False.
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldSingleInstance, strDefaultBoolValue), iniSingleInstance)

        ' The default applies only when the key is absent; an empty value comes back as "" and is
        ' replaced by the same default further down.
        iniGeneralPathToLocal = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldPathToLocal, Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), strAppDataFolderName))
        iniGeneralSubDir = dlg.iniGetSectionFieldValue(strUpdateSection, strFieldSubDir, strDefaultSubDir)
        iniGeneralFileName = dlg.iniGetSectionFieldValue(strUpdateSection, "Filename", strIniFileNameWithoutExtension)

        Dim sUpdateMode As String = dlg.iniGetSectionFieldValue(strUpdateSection, strFieldUpdateMode, strDefaultIntValue)
        Integer.TryParse(sUpdateMode, iniUpdateMode)

        If String.IsNullOrEmpty(iniGeneralPathToLocal) Then
            iniGeneralPathToLocal = Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), strAppDataFolderName)
        End If

        If String.IsNullOrEmpty(iniGeneralSubDir) Then
            iniGeneralSubDir = strDefaultSubDir
        End If

        If String.IsNullOrEmpty(iniGeneralFileName) Then
            iniGeneralFileName = strIniFileNameWithoutExtension
        End If


        ' A rooted SubDir is used as it stands, and ".\name" is placed under the local folder. Any
        ' other relative value is ignored in favour of strDefaultSubDirName under the local
        ' folder. For example, local folder D:\Local with ".\App" gives D:\Local\App\.
        If System.IO.Path.IsPathRooted(iniGeneralSubDir) Then
            iniWorkingDir = iniGeneralSubDir
        Else
            If iniGeneralSubDir.StartsWith(".\") Then
                iniWorkingDir = Path.Combine(iniGeneralPathToLocal, iniGeneralSubDir.Substring(2))
            Else
                iniWorkingDir = Path.Combine(iniGeneralPathToLocal, strDefaultSubDirName)
            End If
        End If
        ' The trailing backslash lets the following Equals tests match the start folder, which
        ' also ends in one.
        If iniWorkingDir.EndsWith("\") = False Then iniWorkingDir = iniWorkingDir & "\"

        'check for autoupdate
        If (IsAutoUpdaterActive() AndAlso Not iniStartAppPath.Equals(iniWorkingDir, StringComparison.OrdinalIgnoreCase)) OrElse CheckAppUpdate(False) Then
            'start miretix from the designated folder
            Process.Start(Path.Combine(iniWorkingDir, iniStartAppName), iniStartCmdParams)
            End
        End If

        'check if miretix was started from the updated folder (and not from the default (app) folder)
        If iniStartAppPath.Equals(iniWorkingDir, StringComparison.OrdinalIgnoreCase) Then
            ' Reached only when no restart happened. A restart happens when auto-update is active
            ' and the program runs elsewhere, or when CheckAppUpdate copied the start folder's
            ' files; the working copy is then started with the same parameters and this process
            ' ends. Running from the working folder therefore marks this as the updated copy.
            isStartAppUpdated = True
        End If


        'check if miretix is already running
        If iniSingleInstance Then
            ' The named mutex is created with initial ownership; when it already existed, another
            ' start holds it, so the message is shown and the process ends.
            If isMireTixAlreadyLoaded() Then
                HandleMireTix()
                End
                Return
            End If
        End If

        'check for logging
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "Log", strDefaultBoolValue), IniVal_Log)

        ' With Log off, LogFileSwitch appends any log from the start folder to the local folder
        ' and deletes the old one, and a failure to write there ends the program. With Log on,
        ' LogFilePath stays Nothing and later log writes go to the start folder.
        If Not IniVal_Log AndAlso Not LogFileSwitch() Then
            MessageBox.Show(SR.GetText(SRId.NoLogError), SR.GetText(SRId.MsgBoxCaption), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
            Return
        End If

        ' The custom display name becomes AppTitle and is then cleared on My.Application.
        If Not String.IsNullOrEmpty(My.Application.PnCustomDisplayName) Then
            SetAppCustomDisplayName(My.Application.PnCustomDisplayName)
            My.Application.PnCustomDisplayName = ""
        End If

        ' For each of these flags, a value TryParse cannot read leaves False or zero, whatever
        ' default is passed.
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldHideVersion, strDefaultBoolValue), IniVal_BHideVersion)
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "AutoReconnection", strDefaultOnOffValue), IniVal_BAutoReconnection)
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldNoCredentialFile, strDefaultBoolValue), IniVal_BNoCredentialFile)
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "SmartSizing", strDefaultBoolValue), IniVal_BSmartSizing)
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldSavePassword, strDefaultOnOffValue), IniVal_BSavePassword)
        Integer.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "LogonMode", strDefaultIntValue), iniLogonMode)
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldDontShowScreenMultiMon, strDefaultBoolValue), bIniDontShowScreenMultiMon)
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "SmartSizingOff", strDefaultBoolValue), IniVal_BSmartSizingOff)

        'proxy settings
        iniProxyAddress = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldProxyAddress, "")
        ' Setting False on failure matches what TryParse already leaves, so an unreadable flag is
        ' off.
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldUseProxy, strDefaultFlagValue), iniUseProxy) Then
            iniUseProxy = False
        End If
        ' An unreadable port leaves 0.
        Integer.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldProxyPort, strDefaultProxyPort), iniProxyPort)
        iniProxyUserID = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldProxyUser, "")
        iniProxyPassword = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldProxyPassword, "")
        iniProxyDomain = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldProxyDomain, "")
        iniProxyBypassList = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldProxyBypassList, "")
        iniInfoLine1 = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldInfoLine1, "")
        iniInfoLine2 = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldInfoLine2, "")
        iniInfoLine3 = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldInfoLine3, "")
        iniInfoLine4 = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldInfoLine4, "")

        ' collect download/upload parameter if exists
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "UploadFile", strDefaultFlagValue), iniUploadflag) Then
            iniUploadflag = False
        End If
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "DownloadFile", strDefaultFlagValue), iniDownloadflag) Then
            iniDownloadflag = False
        End If
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldProxyAuthentication, strDefaultFlagValue), iniProxyAuthentication) Then
            iniProxyAuthentication = False
        End If
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldPortableMode, strDefaultFlagValue), iniPortableMode) Then
            iniPortableMode = False
        End If
        ' In portable mode, My.Application.BasePath becomes the start folder.
        If iniPortableMode Then
            My.Application.BasePath = iniStartAppPath
        End If
        If Not Integer.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldStartupDelay, strDefaultIntValue), iniStartupDelay) Then
            iniStartupDelay = 0
        End If

        ' message about service run
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "ShowServiceRunMessage", strDefaultShowValue), IniVal_BShowServiceRunMessage) Then
            ' Unlike the other flags, an unreadable value turns the service-run message on.
            IniVal_BShowServiceRunMessage = True
        End If

        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "MessageBoxHint", strDefaultFlagValue), iniMessageBoxHintflag) Then
            iniMessageBoxHintflag = False
        End If
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "ChangePeripheralDevices", strDefaultFlagValue), iniChangePeripheralDevicesflag) Then
            iniChangePeripheralDevicesflag = False
        End If
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "CtrlBtnColor", strDefaultFlagValue), iniCtrlBtnColor) Then
            iniCtrlBtnColor = False
        End If
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "CtrlBtnActions", strDefaultFlagValue), iniCtrlBtnActions) Then
            iniCtrlBtnActions = False
        End If
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "ShowSystray", strDefaultFlagValue), iniShowSystray) Then
            iniShowSystray = False
        End If
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "SendLogOnDemand", strDefaultFlagValue), iniSendLogOnDemand) Then
            iniSendLogOnDemand = False
        End If

        If objSystray IsNot Nothing Then
            If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strSystraySection, strFieldDontShowSystray, strDefaultFlagValue), objSystray.DontShowSystray) Then
                objSystray.DontShowSystray = False
            End If
            If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strSystraySection, strFieldDontShowSessions, strDefaultFlagValue), objSystray.DontShowSessions) Then
                objSystray.DontShowSessions = False
            End If
            If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strSystraySection, strFieldDontShowRemoteApps, strDefaultFlagValue), objSystray.DontShowRemoteApps) Then
                objSystray.DontShowRemoteApps = False
            End If
            If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strSystraySection, strFieldDontShowClientFunction, strDefaultFlagValue), objSystray.DontShowClientFunction) Then
                objSystray.DontShowClientFunction = False
            End If
        End If

        ' Negative or unreadable values become 0; for example, -5 gives 0.
        If Not Integer.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "BidirectionalRepeatedKeyTimeout", strDefaultIntValue), CacheBidirectionalRepeatedKeyTimeout) OrElse _
            CacheBidirectionalRepeatedKeyTimeout < 0 Then CacheBidirectionalRepeatedKeyTimeout = 0
        ' A value above the number of screens becomes 0; with two screens, 2 is kept and 3 becomes
        ' 0.
        If Not Integer.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "StartupScreen", strDefaultIntValue), CacheStartupScreen) OrElse _
            CacheStartupScreen > Screen.AllScreens.Length Then CacheStartupScreen = 0
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, "CustomWindowSize", strDefaultFlagValue), cacheCustomWindowSize) Then cacheCustomWindowSize = False
        If Not Boolean.TryParse(dlg.iniGetSectionFieldValue(strGeneralSection, strFieldSaveWindowLayout, strDefaultFlagValue), iniSaveWindowLayout) Then iniSaveWindowLayout = False

        'process IM Connect if parameter 
        ProcessIMConnect()

        ' The header is written only now, after LogFileSwitch has settled where LogFilePath
        ' points.
        GetLogHeaderInfo(KeyValStartup.Initial, True, "")

        iniLabelSession = dlg.iniGetSectionFieldValue(strGeneralSection, strApplicationNameField, "")
        ' The custom tab object is built here from the name, URL, UI locale, session label,
        ' smart-sizing-off flag and key timeout. It must exist before the callback and proxy
        ' values are set on it further down.
        objCustomTabName = New CustomTabWebPage(dlg.iniGetSectionFieldValue(strGeneralSection, strTabName_Cust, strDefaultTabName), dlg.iniGetSectionFieldValue(strGeneralSection, strTabUrl_Cust, ""), SR.CurrentLCID, iniLabelSession, IniVal_BSmartSizingOff, CacheBidirectionalRepeatedKeyTimeout)


        ' Unless hidden, the session label shows the assembly version in small grey text.
        If Not IniVal_BHideVersion Then
            LabelSession.Visible = True
            LabelSession.ForeColor = Color.DimGray
            LabelSession.Font = New Font(LabelSession.Font.Name, 8)
            LabelSession.Text = "Version " + Me.GetType().Assembly.GetName().Version.ToString()
        Else
            LabelSession.Visible = False
        End If

        'check ini for custom appname 
        IniVal_CustAppName = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldAppName & SR.IniAddon, "")

        ' The language-specific AppName is used first; when it is empty or absent, the plain
        ' AppName is tried, and then the ini file's base name.
        If String.IsNullOrEmpty(IniVal_CustAppName) Then
            IniVal_CustAppName = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldAppName, strIniFileNameWithoutExtension)
        End If

        iniHeaderText = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldHeaderText, strDefaultHeaderText)

        Dim sSpecialVersionTail As String = "  V" & Me.GetType().Assembly.GetName().Version.ToString()
        Me.Text = IniVal_CustAppName & sSpecialVersionTail

        'check for custom ini-file information
        Try
            ' The header bitmap also tries the language-specific key before the plain one.
            Dim IniVal_PanelHeaderGraphic As String = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldHeaderBitmap & SR.IniAddon, "")
            If String.IsNullOrEmpty(IniVal_PanelHeaderGraphic) Then
                IniVal_PanelHeaderGraphic = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldHeaderBitmap, "")
            End If

            If Not String.IsNullOrEmpty(IniVal_PanelHeaderGraphic) Then
                ' A value with no backslash is taken as a file in the start folder.
                If IniVal_PanelHeaderGraphic.IndexOf("\") < 0 Then
                    'relative path
                    IniVal_PanelHeaderGraphic = IO.Path.Combine(iniStartAppPath, IniVal_PanelHeaderGraphic)

                End If
            End If

            If Not String.IsNullOrEmpty(IniVal_PanelHeaderGraphic) Then
                IniVal_PanelHeaderGraphic = IO.Path.Combine(iniStartAppPath, IniVal_PanelHeaderGraphic)

                ' An existing file becomes the header background; otherwise setPanelHeaderGraphic
                ' looks in the start folder for a .png, .jpg or .bmp named like the executable.
                ' Any exception here, such as an unreadable image, is swallowed and leaves the
                ' header as it was.
                If IO.File.Exists(IniVal_PanelHeaderGraphic) Then
                    'use image file named like process
                    PanelHeader.BackgroundImage = New Bitmap(IniVal_PanelHeaderGraphic)
                Else
                    'use default image
                    setPanelHeaderGraphic(iniStartAppPath)

                End If
            Else
                'use default image
                setPanelHeaderGraphic(iniStartAppPath)

            End If
        Catch
            'do nothing
        End Try

        'read icon from ini file 
        Try
            Dim iniIcon As String = dlg.iniGetSectionFieldValue(strGeneralSection, strFieldIcon, "")

            If Not String.IsNullOrEmpty(iniIcon) Then
                ' Path.Combine keeps a rooted value as it stands, and a missing file keeps the
                ' form's own icon.
                Dim sPath As String = IO.Path.Combine(iniStartAppPath, iniIcon)
                If IO.File.Exists(sPath) Then
                    Me.Icon = New Icon(sPath)
                End If
            End If

            ' origIcon keeps a copy of whichever icon is in effect now, from the ini file or from
            ' the form.
            origIcon = CType(Me.Icon.Clone(), Icon)
        Catch
        End Try

        Try
            'read color depth and display adaption from ini
            Dim iniFieldValue As String = dlg.iniGetSectionFieldValue(strGeneralSection, "ColorDeep", "")
            ' Only a present, non-empty key changes the value; an unreadable ColorDeep gives 0 and
            ' an unreadable AdaptDisplay gives False.
            If Not String.IsNullOrEmpty(iniFieldValue) Then
                If Not Int32.TryParse(iniFieldValue, iniColorDeep) Then iniColorDeep = 0
            End If

            iniFieldValue = dlg.iniGetSectionFieldValue(strGeneralSection, "AdaptDisplay", "")
            If Not String.IsNullOrEmpty(iniFieldValue) Then
                If Not Boolean.TryParse(iniFieldValue, iniAdaptDisplay) Then iniAdaptDisplay = False
            End If

        Catch
        End Try

        objSystray.AppName = iniStartAppName
        objSystray.AppPath = iniStartAppPath
        ' Messages from the custom tab's page land in LabelRemoteMsg through CustomTabCallback.
        objCustomTabName.Callback = AddressOf CustomTabCallback

        ' Every panel is moved to PanelConError's place, which the constructor set to 0,0. The
        ' panels overlap, and the visibility set by PrepareStartupWindow decides which one shows.
        PanelConnectionStart.Top = PanelConError.Top
        PanelConnectionStart.Left = PanelConError.Left
        PanelLogon.Top = PanelConError.Top
        PanelLogon.Left = PanelConError.Left
        PanelToken.Top = PanelConError.Top
        PanelToken.Left = PanelConError.Left
        PanelServerList.Top = PanelConError.Top
        PanelServerList.Left = PanelConError.Left

        ColorDeep.DisplayMember = strComboDisplayMember
        ColorDeep.ValueMember = strComboValueMember
        ' Each ComboItem pairs a display text with a value, and DisplayMember and ValueMember tell
        ' the combo which of the two to show and to return.
        ColorDeep.Items.Add(New ComboItem(strColorDepth8, 8))
        ColorDeep.Items.Add(New ComboItem(strColorDepth15, 15))
        ColorDeep.Items.Add(New ComboItem(strColorDepth16, 16))
        ColorDeep.Items.Add(New ComboItem(strColorDepth24, 24))
        ColorDeep.Items.Add(New ComboItem(strColorDepth32, 32))

        ScreenSize.DisplayMember = strComboDisplayMember
        ScreenSize.ValueMember = strComboValueMember
        ' Full screen is value 0, and the custom entry carries customScreenSizeValue.
        ScreenSize.Items.Add(New ComboItem(SR.GetText(SRId.FullScreen), 0))
        ScreenSize.Items.Add(New ComboItem(strScreenSize1, 1))
        ScreenSize.Items.Add(New ComboItem(strScreenSize2, 2))
        ScreenSize.Items.Add(New ComboItem(strScreenSize4, 4))
        ScreenSize.Items.Add(New ComboItem(strScreenSize8, 8))
        ScreenSize.Items.Add(New ComboItem(strScreenSize16, 16))
        ScreenSize.Items.Add(New ComboItem(strScreenSize32, 32))
        ScreenSize.Items.Add(New ComboItem(strScreenSizeCustom, customScreenSizeValue))

        AudioMap.DisplayMember = strComboDisplayMember
        AudioMap.ValueMember = strComboValueMember
        ' Audio values are 0 for this computer, 1 for the remote computer and 2 for none.
        AudioMap.Items.Add(New ComboItem(SR.GetText(SRId.AudioOnClient), 0))
        AudioMap.Items.Add(New ComboItem(SR.GetText(SRId.AudioOnServer), 1))
        AudioMap.Items.Add(New ComboItem(SR.GetText(SRId.AudioDisabled), 2))

        'read logon credentials from file
        If Not IniVal_BNoCredentialFile Then
            ' The credential file beside the program is read by its own MiscDlgControls, which
            ' loads lazily on the first lookup. An unreadable file leaves an empty dictionary, so
            ' both values fall back to "".
            Dim sCredentialFile As String = System.IO.Path.Combine(iniStartAppPath, strCredentialFileName)
            If System.IO.File.Exists(sCredentialFile) Then
                Dim credentialIni As New MiscDlgControls(sCredentialFile)
                iniRunPassword = credentialIni.iniGetSectionFieldValue(strCredentialSection, strFieldCredentialPassword, "")
                iniRunUserID = credentialIni.iniGetSectionFieldValue(strCredentialSection, strFieldCredentialUser, "")
                If Not String.IsNullOrEmpty(iniRunPassword) Then
                    ' A value starting with the encrypted prefix loses its first four characters
                    ' and is trimmed before decryption. DecryptString returns "" on failure, so a
                    ' damaged value leaves the field empty.
                    If iniRunPassword.StartsWith(strEncryptedPrefix) Then
                        Dim sEncrypted As String = iniRunPassword.Substring(4).Trim()
                        Dim fileKey As Byte() = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
                        iniRunPassword = DecryptString(sEncrypted, fileKey)
                    End If
                End If
                If Not String.IsNullOrEmpty(iniRunUserID) Then
                    If iniRunUserID.StartsWith(strEncryptedPrefix) Then
                        Dim sEncrypted As String = iniRunUserID.Substring(4).Trim()
                        Dim fileKey As Byte() = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
                        iniRunUserID = DecryptString(sEncrypted, fileKey)
                    End If
                End If
            End If
        End If

        'saved credentials from registry
        If iniLogonMode = 1 AndAlso IniVal_BSavePassword Then
            ' The registry branch runs only for LogonMode 1 with SavePassword on. Values found
            ' here replace those from the credential file.
            Try
                Dim regCredentials As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey(DefaultKey, bClearPeristentCredentials)
                If regCredentials IsNot Nothing Then
                    ' DeleteValue with False does not throw when a value is absent.
                    If bClearPeristentCredentials Then
                        regCredentials.DeleteValue(strUserMail, False)
                        regCredentials.DeleteValue(strPasswordField, False)
                        regCredentials.DeleteValue(strProxyUserField, False)
                        regCredentials.DeleteValue(strProxyPasswordField, False)
                    Else
                        Dim sValue As String = ""
                        ' The password is looked at only when the user decrypts to a non-empty
                        ' value. Then the checkbox is ticked and the user is set even if the
                        ' password ends up empty.
                        sValue = CStr(regCredentials.GetValue(strUserMail, ""))
                        If Not String.IsNullOrEmpty(sValue) Then
                            sValue = DecryptString(sValue, New Byte() {0, 0, 0, 0, 0, 0, 0, 0})
                            If Not String.IsNullOrEmpty(sValue) Then
                                Dim sUser As String = sValue
                                sValue = CStr(regCredentials.GetValue(strPasswordField, ""))
                                If Not String.IsNullOrEmpty(sValue) Then
                                    sValue = DecryptString(sValue, New Byte() {0, 0, 0, 0, 0, 0, 0, 0})
                                    If Not String.IsNullOrEmpty(sValue) Then
                                        iniRunPassword = sValue
                                    Else
                                        iniRunPassword = ""
                                    End If
                                Else
                                    iniRunPassword = ""
                                End If
                                CheckBoxSavePassword.Checked = True
                                iniRunUserID = sUser
                            End If
                        End If
                        ' The proxy pair follows the same pattern: the proxy password is kept only
                        ' when the proxy user decrypts to a non-empty value.
                        sValue = CStr(regCredentials.GetValue(strProxyUserField, ""))
                        If Not String.IsNullOrEmpty(sValue) Then
                            sValue = DecryptString(sValue, New Byte() {0, 0, 0, 0, 0, 0, 0, 0})
                            If Not String.IsNullOrEmpty(sValue) Then
                                Dim sProxyUser As String = sValue
                                sValue = CStr(regCredentials.GetValue(strProxyPasswordField, ""))
                                If Not String.IsNullOrEmpty(sValue) Then
                                    sValue = DecryptString(sValue, New Byte() {0, 0, 0, 0, 0, 0, 0, 0})
                                    If Not String.IsNullOrEmpty(sValue) Then
                                        iniProxyPassword = sValue
                                    Else
                                        iniProxyPassword = ""
                                    End If
                                Else
                                    iniProxyPassword = ""
                                End If
                                iniProxyUserID = sProxyUser
                            End If
                        End If
                    End If
                    regCredentials.Close()
                    regCredentials = Nothing
                End If
            Catch
            End Try
            ' Any registry error above is swallowed, so these controls show in this mode even when
            ' nothing could be read. The save-password checkbox sits directly under the password
            ' field, and the sub-text sits 15 pixels below it.
            LinkLabelResetPassword.Visible = True
            LinkLabelResetPassword.Enabled = True
            CheckBoxProxySettings.Visible = True
            CheckBoxSavePassword.Visible = True
            CheckBoxSavePassword.Top = Password.Top + Password.Height
            LogonSubText.Top = CheckBoxSavePassword.Top + CheckBoxSavePassword.Height + 15
        Else
            ' Without saved credentials, the proxy link moves into the hidden checkbox's place and
            ' the sub-text sits 15 pixels under the password field.
            CheckBoxProxySettings.Visible = False
            LinkLabelProxy.Top = CheckBoxProxySettings.Top
            LinkLabelResetPassword.Visible = False
            CheckBoxSavePassword.Visible = False
            LogonSubText.Top = Password.Top + Password.Height + 15
        End If

        'restore window layout from registry
        Dim regAdvanced As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey(DefaultKey, False)
        ' The layout key is read-only and read whatever the logon mode is; layout values are taken
        ' only when a non-zero window mode is stored.
        If regAdvanced IsNot Nothing Then
            If regAdvanced.GetValue(strRegWindowMode, 0) <> 0 Then
                savedWindowLayout.Mode = CInt(regAdvanced.GetValue(strRegWindowMode, 0))
                ' A missing screen index reads as -1, and an index above the last screen becomes
                ' 0; for example, 5 with three screens gives 0.
                savedWindowLayout.ScreenIndex = CInt(regAdvanced.GetValue(strRegWindowScreen, -1))
                If savedWindowLayout.ScreenIndex > Screen.AllScreens.Length - 1 Then
                    savedWindowLayout.ScreenIndex = 0
                End If
                savedWindowLayout.Location = New Point(CInt(regAdvanced.GetValue(strRegWindowLeft, 0)), CInt(regAdvanced.GetValue(strRegWindowTop, 0)))
                If savedWindowLayout.ScreenIndex <> -1 AndAlso Screen.AllScreens.Length < savedWindowLayout.ScreenIndex Then
                    savedWindowLayout.ScreenIndex = Screen.AllScreens.Length - 1
                ElseIf savedWindowLayout.ScreenIndex = -1 Then
                    ' For -1, the primary screen's position in AllScreens is used, or 0 when it is
                    ' not found.
                    Dim primaryIndex As Integer = Array.LastIndexOf(Screen.AllScreens, Screen.PrimaryScreen)
                    If primaryIndex = -1 Then
                        primaryIndex = 0
                    End If
                    savedWindowLayout.ScreenIndex = primaryIndex
                End If
                Dim layoutScreen As Screen = Screen.AllScreens(savedWindowLayout.ScreenIndex)
                ' A missing width or height falls back to the chosen screen's full bounds.
                savedWindowLayout.Size = New Size(CInt(regAdvanced.GetValue(strRegWindowWidth, layoutScreen.Bounds.Width)), CInt(regAdvanced.GetValue(strRegWindowHeight, layoutScreen.Bounds.Height)))
                savedWindowLayout.RestoredSize = New Size(CInt(regAdvanced.GetValue(strRegRestoreWidth, layoutScreen.Bounds.Width)), CInt(regAdvanced.GetValue(strRegRestoreHeight, layoutScreen.Bounds.Height)))
                layoutScreen = Nothing
            End If
            regAdvanced.Close()
            regAdvanced = Nothing
        End If

        ' The proxy values are copied after the registry branch, so decrypted proxy credentials
        ' reach the custom tab.
        objCustomTabName.ProxyAddress = iniProxyAddress
        objCustomTabName.ProxyPort = iniProxyPort
        objCustomTabName.ProxyUserID = iniProxyUserID
        objCustomTabName.ProxyPassword = iniProxyPassword
        objCustomTabName.ProxyDomain = iniProxyDomain
        objCustomTabName.ProxyBypassList = iniProxyBypassList
        objCustomTabName.UseProxy = iniUseProxy
        objCustomTabName.ProxyAuthentication = iniProxyAuthentication

        ' As with the other flags, an unreadable server list flag means False.
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strServerListSection, "UseServerlist", strDefaultFlagValue), IniVal_BUseServerlist)
        iniServerListUrl = dlg.iniGetSectionFieldValue(strServerListSection, strFieldServerListUrl, "")
        Boolean.TryParse(dlg.iniGetSectionFieldValue(strServerListSection, "DontShowBckBtnServerlist", strDefaultFlagValue), IniVal_BDontShowBckBtnServerlist)

        'init webtabs from ini
        CustomWebTabs = New List(Of TabWebPage)
        Dim iniWebTabFieldName As String = ""
        Dim iniWebTabFieldFlag As Integer = 0
        Dim iniWebTabFieldValue As String = ""

        ' Tabs are numbered from 1 to the count, and a count of 0, a negative count or an
        ' unreadable one adds no tab.
        Integer.TryParse(dlg.iniGetSectionFieldValue(strWebTabSection, strStartUpWebTabCount, strDefaultIntValue), iniWebTabCount)

        For index As Integer = 1 To iniWebTabCount
            iniWebTabFieldName = dlg.iniGetSectionFieldValue(strWebTabSection, strWebTabPrefix & CStr(index) & strWebTabNameSuffix, "")
            iniWebTabFieldValue = dlg.iniGetSectionFieldValue(strWebTabSection, strWebTabPrefix & CStr(index) & strWebTabUrlSuffix, "")
            ' TryParse sets the flag to 0 on failure, so an earlier entry's flag never carries
            ' over; 0 is TabPageFlags.None.
            Integer.TryParse(dlg.iniGetSectionFieldValue(strWebTabSection, strWebTabPrefix & CStr(index) & strWebTabFlagSuffix, strDefaultIntValue), iniWebTabFieldFlag)
            ' An entry needs both a name and a URL; for example, tab 2 with a name but no URL is
            ' skipped while tab 3 is still read.
            If Not String.IsNullOrEmpty(iniWebTabFieldName) AndAlso _
                Not String.IsNullOrEmpty(iniWebTabFieldValue) Then
                Dim newTabPage As New TabWebPage
                newTabPage.CustTabName = iniWebTabFieldName
                newTabPage.Text = iniWebTabFieldName
                newTabPage.CustTabUrl = iniWebTabFieldValue
                newTabPage.CustTabFlag = CType(iniWebTabFieldFlag, TabWebPage.TabPageFlags)
                ' A fresh Guid gives each page a control name of its own, even when two tabs share
                ' a display name.
                newTabPage.Name = Guid.NewGuid.ToString(strGuidFormat)
                CustomWebTabs.Add(newTabPage)
            End If

        Next

        If bIniDontShowScreenMultiMon Then
            CheckBoxMultiscreen.Visible = False
        End If
        ' The form is made visible only after every setting above has been applied.
        Me.Visible = True
    End Sub
End Class
