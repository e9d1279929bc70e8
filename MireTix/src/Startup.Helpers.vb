Partial Public Class Startup

    ''' <summary>The passphrase that, with the 8 bytes of salt, gives the key of the saved credentials.</summary>
    Friend Const CredentialPassphrase As String = "MireTix credentials"
    Private Const LogFileName As String = strIniFileNameWithoutExtension & ".log"
    ''' <summary>Nothing until LogFileSwitch moves the log: then it lies in the local folder.</summary>
    Private LogFilePath As String

    Private Sub LoadStartupSettings()
        ConfigFilePath = Path.Combine(DerivedDir, strIniFileNameWithoutExtension & ".ini")
    End Sub

    ''' <summary>The logon panel in front; the other panels hidden, all with the panels' back colour.</summary>
    Private Sub PrepareStartupWindow()
        For Each panel As Panel In New Panel() {PanelLogon, PanelConError, PanelConnectionStart, PanelToken, PanelServerList}
            panel.BackColor = _PanelBackColor
            panel.Visible = panel Is PanelLogon
        Next
        PanelLogon.BringToFront()
    End Sub

    Private Sub ReleaseCtlBtns()
        ButtonOK.Enabled = True
        ButtonCancel.Enabled = True
    End Sub

    ''' <summary>Caps Lock is on: the warning beside the password.</summary>
    Private Sub BlockCtlUsr()
        ToolTip1.SetToolTip(PictureCapLock1, "Caps Lock is on.")
        PictureCapLock1.Visible = True
    End Sub

    Private Sub ReleaseCtlUsr()
        PictureCapLock1.Visible = False
    End Sub

    ''' <summary>Auto-update is on and the working folder holds the program, at least as new as this one.</summary>
    Friend Function IsAutoUpdaterActive() As Boolean
        Dim workingCopy As Version = GetProgramVersion(iniWorkingDir)
        Return iniUpdateMode <> 0 AndAlso workingCopy IsNot Nothing AndAlso workingCopy >= GetProgramVersion(iniStartAppPath)
    End Function

    ''' <summary>
    ''' Auto-update is on and the program runs from outside the working folder: where bForce is set, or
    ''' the working copy is missing or older, copies the start folder's files there and returns True.
    ''' </summary>
    Friend Function CheckAppUpdate(ByVal bForce As Boolean) As Boolean
        If iniUpdateMode = 0 OrElse iniStartAppPath.Equals(iniWorkingDir, StringComparison.OrdinalIgnoreCase) Then Return False
        If Not bForce AndAlso IsAutoUpdaterActive() Then Return False
        Directory.CreateDirectory(iniWorkingDir)
        For Each startFile As String In Directory.GetFiles(iniStartAppPath)
            File.Copy(startFile, Path.Combine(iniWorkingDir, Path.GetFileName(startFile)), True)
        Next
        Return True
    End Function

    ''' <summary>The assembly version of the program in that folder; Nothing where it is missing.</summary>
    Private Shared Function GetProgramVersion(ByVal folder As String) As Version
        Dim program As String = Path.Combine(folder, iniStartAppName)
        If Not File.Exists(program) Then Return Nothing
        Return System.Reflection.AssemblyName.GetAssemblyName(program).Version
    End Function

    ''' <summary>True when another start holds the named mutex already.</summary>
    Friend Function isMireTixAlreadyLoaded() As Boolean
        MutexName = strIniFileNameWithoutExtension & "_SingleInstance"
        Dim createdNew As Boolean
        SingleInstanceMutex = New System.Threading.Mutex(True, MutexName, createdNew)
        OwnsMutex = createdNew
        Return Not createdNew
    End Function

    Private Sub HandleMireTix()
        MessageBox.Show(SR.GetText(SRId.MireTixAlreadyRunning), SR.GetText(SRId.MsgBoxCaption), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Moves the log from the program's folder into the local folder; False where it cannot be written there.</summary>
    Friend Function LogFileSwitch() As Boolean
        Dim programLog As String = Path.Combine(iniStartAppPath, LogFileName)
        Dim localLog As String = Path.Combine(iniGeneralPathToLocal, LogFileName)
        Try
            Directory.CreateDirectory(iniGeneralPathToLocal)
            File.AppendAllText(localLog, If(File.Exists(programLog), File.ReadAllText(programLog), ""))
            If File.Exists(programLog) Then File.Delete(programLog)
        Catch ex As Exception
            Return False
        End Try
        LogFilePath = localLog
        Return True
    End Function

    ''' <summary>The log's header: version, system, machine, user, start folder and parameters, and extra.</summary>
    Friend Function GetLogHeaderInfo(ByVal key As KeyValStartup, ByVal bWrite As Boolean, ByVal extra As String) As String
        Dim header As New System.Text.StringBuilder()
        header.AppendLine("=== " & key.ToString() & " " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        header.AppendLine("Version: " & Me.GetType().Assembly.GetName().Version.ToString())
        header.AppendLine("OS: " & Environment.OSVersion.ToString())
        header.AppendLine("Machine: " & Environment.MachineName)
        header.AppendLine("User: " & Environment.UserName)
        header.AppendLine("Start folder: " & iniStartAppPath)
        header.AppendLine("Start parameters: " & iniStartCmdParams)
        If Not String.IsNullOrEmpty(extra) Then header.AppendLine(extra)
        If bWrite Then
            Try
                File.AppendAllText(If(LogFilePath, Path.Combine(iniStartAppPath, LogFileName)), header.ToString())
            Catch ex As Exception
            End Try
        End If
        Return header.ToString()
    End Function

    ''' <summary>A start argument IMConnect=server connects to that server at once.</summary>
    Private Sub ProcessIMConnect()
        For Each arg As String In My.Application.CommandLineArgs
            If arg.StartsWith("IMConnect=", StringComparison.OrdinalIgnoreCase) Then
                ServerAddress = arg.Substring("IMConnect=".Length)
                AutoConnect = True
            End If
        Next
    End Sub

    Private Sub SetAppCustomDisplayName(ByVal name As String)
        AppTitle = name
    End Sub

    ''' <summary>An image named like the program (.png, .jpg or .bmp) in that folder becomes the header's background.</summary>
    Private Sub setPanelHeaderGraphic(ByVal folder As String)
        For Each extension As String In New String() {".png", ".jpg", ".bmp"}
            Dim image As String = Path.Combine(folder, Path.GetFileNameWithoutExtension(iniStartAppName) & extension)
            If File.Exists(image) Then
                PanelHeader.BackgroundImage = New Bitmap(image)
                Return
            End If
        Next
    End Sub

    ''' <summary>Base64 text under AES, with key and IV derived from the passphrase and the 8 bytes of salt; "" where it cannot be decrypted.</summary>
    Friend Shared Function DecryptString(ByVal text As String, ByVal key As Byte()) As String
        Try
            Using derived As New System.Security.Cryptography.Rfc2898DeriveBytes(CredentialPassphrase, key), aes As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()
                aes.Key = derived.GetBytes(32)
                aes.IV = derived.GetBytes(16)
                Dim data As Byte() = Convert.FromBase64String(text)
                Return System.Text.Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(data, 0, data.Length))
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>The custom tab's page hands a message: it shows in LabelRemoteMsg.</summary>
    Private Sub CustomTabCallback(ByVal message As String)
        LabelRemoteMsg.Text = message
    End Sub

    ''' <summary>The remembered credentials in the logon fields, the focus in the first empty one.</summary>
    Private Sub Startup_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        UserName.Text = iniRunUserID
        Password.Text = iniRunPassword
        If String.IsNullOrEmpty(UserName.Text) Then
            UserName.Focus()
        ElseIf String.IsNullOrEmpty(Password.Text) Then
            Password.Focus()
        End If
    End Sub
End Class
