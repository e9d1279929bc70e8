''' <summary>
''' What the program read at start: the start folder and arguments, the settings of MireTix.ini, the
''' remembered credentials and the saved window layout.
''' </summary>
Module Globals
    Public dlg As MiscDlgControls
    Public objSystray As New SystraySettings
    Public objCustomTabName As CustomTabWebPage
    ''' <summary>
    ''' Filled by Startup_Load from the registry, and only when a non-zero window mode is stored
    ''' there.
    ''' </summary>
    Public savedWindowLayout As New ScreenLayout
    ''' <summary>
    ''' One TabWebPage for each web tab entry whose name and URL are both non-empty; entries lacking
    ''' either are skipped.
    ''' </summary>
    Public CustomWebTabs As List(Of TabWebPage)
    Public origIcon As Icon
    ''' <summary>
    ''' The value of the custom entry in the ScreenSize list, kept apart from the fixed values 0 to
    ''' 32 there.
    ''' </summary>
    Public customScreenSizeValue As Integer = 64
    ''' <summary>
    ''' Set True when the OS version is 6.x with a minor above 1 and a build of at most 9600;
    ''' Startup_Load never sets it back to False.
    ''' </summary>
    Public gl_f_win81_b9600 As Boolean
    Public isStartAppUpdated As Boolean

    ''' <summary>
    ''' The start arguments, each prefixed with apparg= and joined without a separator; they are
    ''' handed on when the program restarts from the working folder.
    ''' </summary>
    Public iniStartCmdParams As String
    Public iniStartAppName As String
    ''' <summary>
    ''' Startup_Load gives both this and iniWorkingDir a trailing backslash, so the two can be
    ''' compared with Equals.
    ''' </summary>
    Public iniStartAppPath As String
    Public iniGeneralPathToLocal As String
    Public iniGeneralSubDir As String
    Public iniGeneralFileName As String
    Public iniWorkingDir As String
    ''' <summary>
    ''' Zero turns auto-update off, and so does an unparsable value, because TryParse leaves zero.
    ''' </summary>
    Public iniUpdateMode As Integer
    Public iniSingleInstance As Boolean
    Public iniLogonMode As Integer
    Public iniStartupDelay As Integer
    Public iniPortableMode As Boolean
    Public iniLabelSession As String
    Public iniHeaderText As String
    Public iniColorDeep As Integer
    Public iniAdaptDisplay As Boolean
    Public iniSaveWindowLayout As Boolean
    Public iniInfoLine1 As String
    Public iniInfoLine2 As String
    Public iniInfoLine3 As String
    Public iniInfoLine4 As String
    Public iniUploadflag As Boolean
    Public iniDownloadflag As Boolean
    Public iniMessageBoxHintflag As Boolean
    Public iniChangePeripheralDevicesflag As Boolean
    Public iniCtrlBtnColor As Boolean
    Public iniCtrlBtnActions As Boolean
    Public iniShowSystray As Boolean
    Public iniSendLogOnDemand As Boolean
    Public iniServerListUrl As String
    Public iniWebTabCount As Integer

    Public iniProxyAddress As String
    Public iniUseProxy As Boolean
    Public iniProxyPort As Integer
    Public iniProxyUserID As String
    Public iniProxyPassword As String
    Public iniProxyDomain As String
    Public iniProxyBypassList As String
    Public iniProxyAuthentication As Boolean
    Public iniRunUserID As String
    Public iniRunPassword As String

    Public IniVal_Log As Boolean
    Public IniVal_CustAppName As String
    Public IniVal_BHideVersion As Boolean
    Public IniVal_BAutoReconnection As Boolean
    Public IniVal_BNoCredentialFile As Boolean
    Public IniVal_BSmartSizing As Boolean
    Public IniVal_BSmartSizingOff As Boolean
    Public IniVal_BSavePassword As Boolean
    Public IniVal_BShowServiceRunMessage As Boolean
    Public IniVal_BUseServerlist As Boolean
    Public IniVal_BDontShowBckBtnServerlist As Boolean
    Public bIniDontShowScreenMultiMon As Boolean
    Public CacheBidirectionalRepeatedKeyTimeout As Integer
    Public CacheStartupScreen As Integer
    Public cacheCustomWindowSize As Boolean
End Module
