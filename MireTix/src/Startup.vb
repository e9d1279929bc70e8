' Declares the state of the client's startup window, a form that also implements IconListener. It
' holds the designer controls for its logon, token, password-change, server-list and settings
' pages. Plain instance fields hold per-window credentials, session, heartbeat, proxy,
' device-redirection and remote-desktop values. Shared fields hold branding, help links and
' appearance settings, so all instances and other classes read one copy. The Win32 declarations
' and constants at the end let the form send title-bar and icon window messages directly.
Imports System.Data.SqlClient
Imports System.Data.DataRow
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO
Imports System.Net.Dns
Imports System.Threading
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Windows.Forms

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Startup
    Inherits System.Windows.Forms.Form
    Implements IconListener

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Controls are declared WithEvents so that any method with a Handles clause on one of these
    ''' names is attached when a control is assigned to the field; assigning a new instance detaches
    ''' the handler from the old control and attaches it to the new one.
    ''' </summary>
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As IXRORIOTabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PanelLogon As System.Windows.Forms.Panel
    Friend WithEvents PanelConnectionStart As System.Windows.Forms.Panel
    Friend WithEvents Waiter1 As RoundProgressbar
    Friend WithEvents PanelConError As System.Windows.Forms.Panel
    Friend WithEvents ErrorMsg As System.Windows.Forms.Label
    Friend WithEvents ErrorTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents UserName As System.Windows.Forms.TextBox
    Friend WithEvents LogonSubText As System.Windows.Forms.Label
    Friend WithEvents LogonPassword As System.Windows.Forms.Label
    Friend WithEvents LogonUser As System.Windows.Forms.Label
    Friend WithEvents Password As IXRORIOTextBox
    Friend WithEvents LogonTitle As System.Windows.Forms.Label
    Friend WithEvents PictureLogonErr As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents MapPorts As System.Windows.Forms.CheckBox
    Friend WithEvents MapCards As System.Windows.Forms.CheckBox
    Friend WithEvents MapPrinter As System.Windows.Forms.CheckBox
    Friend WithEvents MapDevices As System.Windows.Forms.CheckBox
    Friend WithEvents MapDrives As System.Windows.Forms.CheckBox
    Friend WithEvents AudioMap As IXRORIOComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MapClipBoard As System.Windows.Forms.CheckBox
    Friend WithEvents MapPOS As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FullScreen As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ColorDeep As IXRORIOComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ScreenSize As IXRORIOComboBox
    Friend WithEvents LabelRemoteMsg As System.Windows.Forms.Label
    Friend WithEvents LabelSession As System.Windows.Forms.Label
    Friend WithEvents PanelToken As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxToken As System.Windows.Forms.PictureBox
    Friend WithEvents LabelPageToken As System.Windows.Forms.Label
    Friend WithEvents LabelTokenSub As System.Windows.Forms.Label
    Friend WithEvents LabelToken As System.Windows.Forms.Label
    Friend WithEvents TextBoxToken As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents DoInputUserName As System.Windows.Forms.Label
    Friend WithEvents DoInputPassword As System.Windows.Forms.Label
    Friend WithEvents DoInputToken As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSavePassword As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMultiscreen As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabelResetPassword As System.Windows.Forms.LinkLabel
    Friend WithEvents IxrorioAnimatedHeader1 As IXRORIOAnimatedHeader
    Friend WithEvents LogonLink As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelProxy As System.Windows.Forms.Panel
    Friend WithEvents PictureBoxProxy As System.Windows.Forms.PictureBox
    Friend WithEvents LabelProxyError As System.Windows.Forms.Label
    Friend WithEvents LinkLabelProxy As System.Windows.Forms.LinkLabel
    Friend WithEvents CheckBoxProxySettings As System.Windows.Forms.CheckBox
    Friend WithEvents LabelProxyPasswordTextbox As System.Windows.Forms.Label
    Friend WithEvents LabelProxyUserTextbox As System.Windows.Forms.Label
    Friend WithEvents LabelProxy As System.Windows.Forms.Label
    Friend WithEvents LabelProxyPassword As System.Windows.Forms.Label
    Friend WithEvents LabelProxyUser As System.Windows.Forms.Label
    Friend WithEvents TextBoxProxyPassword As IXRORIOTextBox
    Friend WithEvents TextBoxProxyUser As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkPasswordRequest As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkPasswordChange As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelServerList As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ServerList1 As ServerList
    Friend WithEvents LabelServerList As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PanelPassword As System.Windows.Forms.Panel
    Friend WithEvents DoInputPasswordRetry As System.Windows.Forms.Label
    Friend WithEvents LabelRetryPassword As System.Windows.Forms.Label
    Friend WithEvents TextBoxPasswordRetry As IXRORIOTextBox
    Friend WithEvents DoInputNewPassword As System.Windows.Forms.Label
    Friend WithEvents DoInputOldPassword As System.Windows.Forms.Label
    Friend WithEvents PictureBoxErrorPassword As System.Windows.Forms.PictureBox
    Friend WithEvents PasswordTitle As System.Windows.Forms.Label
    Friend WithEvents LabelErrorPassword As System.Windows.Forms.Label
    Friend WithEvents LabelNewPassword As System.Windows.Forms.Label
    Friend WithEvents LabelTitleOldPassword As System.Windows.Forms.Label
    Friend WithEvents TextBoxNewPassword As IXRORIOTextBox
    Friend WithEvents TextBoxOldPassword As IXRORIOTextBox
    Friend WithEvents PictureCapLock4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureCapLock3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureCapLock2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureCapLock1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureCapLock5 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DoInputSearch As System.Windows.Forms.Label
    Friend WithEvents TextBoxServerListSearch As System.Windows.Forms.TextBox
    Private CurrentScreenLayout As ScreenLayout

    'Custom Header Variables
    Friend CustomHeader As HeaderTheme
    ''' <summary>
    ''' Shared fields exist once per application domain, not per form, so a value set here is seen
    ''' by every Startup instance and by any class that reads Startup.ConfigFilePath.
    ''' </summary>
    Friend Shared ConfigFilePath As String
    Friend Shared IsAdminMode As Boolean
    ''' <summary>
    ''' A Declare without Ansi, Unicode or Auto uses ANSI marshalling, which affects only string
    ''' arguments; all four arguments here are a handle or integers.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    ''' <summary>
    ''' In the usual Win32 technique for dragging a borderless window, mouse capture is released
    ''' first so that a following WM_NCLBUTTONDOWN with HT_CAPTION is handled as a press on the
    ''' title bar.
    ''' </summary>
    Private Declare Function ReleaseCapture Lib "user32.dll" Alias "ReleaseCapture" () As Boolean
    Private LogonUserName As String
    Private LogonUserPassword As String
    Private LogonDomain As String
    Private SavePasswordToIni As Boolean ' True if we save password into ini File
    Private IniFilePath As String
    Private LogonRetryCount As Integer
    Private IsLoggedOn As Boolean
    Private CurrentSession As SessionInfo
    Private ServerAddress As String
    Private GatewayAddress As String
    Private AppAssembly As AssemblyInformation
    Private DesktopWidth As Integer
    Private DesktopHeight As Integer
    Private DesktopColorDepth As Integer
    Private UseAllMonitors As Boolean
    Private SessionNumber As Integer
    Private StartPageUrl As String
    Private BrowserWidth As Integer 'Width of Browser
    Private BrowserHeight As Integer 'Height of browser
    ''' <summary>
    ''' A DateTime field starts as DateTime.MinValue until assigned, so subtracting it from Now
    ''' before the first assignment yields an interval of roughly two thousand years.
    ''' </summary>
    Private LastActivityTime As DateTime
    Private IsConnecting As Boolean
    Private IsConnected As Boolean
    ''' <summary>
    ''' Until assigned, this holds DateTime.MinValue, which compares earlier than any current time,
    ''' so a check such as TokenExpiryTime &lt; Now is True before a token time is ever stored.
    ''' </summary>
    Private TokenExpiryTime As DateTime
    Private SessionToken As String
    ''' <summary>
    ''' Dim at class level declares a Private field, the same access as the Private fields around
    ''' it.
    ''' </summary>
    Dim LogonMessage As String
    Private IsClosing As Boolean
    Private UseTokenLogon As Boolean
    Private TokenRequired As Boolean
    Private PasswordResetUrl As String
    Private PasswordExpired As Boolean
    Private MustChangePassword As Boolean
    Private LastErrorMessage As String
    Private ServerListVisible As Boolean
    Private AutoConnect As Boolean
    Private CurrentWebBrowser As IXRORIOWebBrowser  'Set the Current Web Browser 
    ''' <summary>
    ''' System.Version compares Major, Minor, Build and Revision in that order as numbers, so 2.10
    ''' is greater than 2.9 because 10 &gt; 9, unlike a string comparison of the same text.
    ''' </summary>
    Private CurrentVersion As System.Version  'Version number for autoupdating
    Private UpdateInterval As Integer
    ''' <summary>
    ''' Reference fields start as Nothing, so the list must be created before Add or a For Each over
    ''' it, or a NullReferenceException is raised.
    ''' </summary>
    Dim WebPages As List(Of TabWebPage)
    Dim WebPagesLoaded As Boolean
    Dim IsFirstStart As Boolean

    Private ClientGuid As Guid
    Private ServerPort As Integer
    Private UseProxyServer As Boolean
    Private ProxyServerAddress As String
    Private ProxyUserName As String
    Private ProxyUserPassword As String
    Private ProxyDomainName As String
    Private ProxyBypassList As String
    Private ProxyAuthenticated As Boolean
    Private ProxyChecked As Boolean
    Private WindowPosX As Integer
    Private WindowPosY As Integer
    Private ReconnectAttempts As Integer
    Private StartMinimized As Boolean
    Private LanguageName As String
    Private HideSettingsTab As Boolean
    Dim IsInitializing As Boolean
    Private RedirectPorts As Boolean
    Private RedirectSmartCards As Boolean
    Private RedirectPrinters As Boolean
    Private RedirectDrives As Boolean
    Private AudioMode As Integer
    ''' <summary>
    ''' A field declared with only Shared and no access modifier is Private, so unlike the Friend
    ''' Shared fields below, ClientName and ClientAddress are not visible outside this class.
    ''' </summary>
    Shared ClientName As String
    Shared ClientAddress As String
    ''' <summary>
    ''' Dictionary.Add throws ArgumentException on a key that is already present, while assigning
    ''' through the indexer replaces the stored form; reading a missing key through the indexer
    ''' throws KeyNotFoundException, so TryGetValue or ContainsKey is needed when a key may be
    ''' absent.
    ''' </summary>
    Private TabChildForms As Dictionary(Of Integer, System.Windows.Forms.Form)   'Child form display in the Tabpage
    Private SelectedTabIndex As Integer
    Private TabCounter As Integer
    ''' <summary>
    ''' Mutex.ReleaseMutex throws ApplicationException when the calling thread does not own the
    ''' mutex, so a release must be made only after a successful wait or creation with ownership,
    ''' and on that same thread.
    ''' </summary>
    Private SingleInstanceMutex As System.Threading.Mutex
    Private MutexName As String
    Private OwnsMutex As Boolean
    Private StarterUrl As String
    Private StarterParameters As String
    Dim HtmlStarterActive As Boolean
    Dim HtmlStarterClosed As Boolean
    Dim HtmlStarterLoaded As Boolean
    ''' <summary>
    ''' These Friend Shared settings are reachable from any class in the assembly without a Startup
    ''' instance, and a change made through one instance is seen by all of them.
    ''' </summary>
    Friend Shared ShowBalloonTips As Boolean
    Friend Shared SupportUrl As String
    Dim KeepSessionAlive As Boolean
    ''' <summary>
    ''' Being Private Shared, this is one flag for the whole class, so every Startup instance sees
    ''' the same value.
    ''' </summary>
    Private Shared IsShuttingDown As Boolean
    Friend Shared AppSettings As ClientSettings
    Friend Shared BrandName As String
    Friend Shared BrandLogoPath As String
    Friend Shared BrandTitle As String
    Friend Shared BrandSubTitle As String
    Friend Shared HelpUrl As String
    Friend Shared UseCustomColors As Boolean
    Friend Shared CustomIconPath As String
    Friend Shared UseCustomIcon As Boolean
    ''' <summary>
    ''' A Color field starts as Color.Empty, whose IsEmpty is True and which is not equal to
    ''' Color.Black even though its ARGB value is zero, so code can tell an unset color from a
    ''' chosen black.
    ''' </summary>
    Friend Shared HeaderBackColor As System.Drawing.Color
    Friend Shared HeaderForeColor As System.Drawing.Color
    Friend Shared ButtonBackColor As System.Drawing.Color
    Friend Shared ButtonForeColor As System.Drawing.Color
    Friend Shared FooterText As String
    Friend Shared WindowTitle As String
    ''' <summary>
    ''' ReaderWriterLock admits many readers at once or one writer alone; each Acquire must be
    ''' matched by a Release on the same thread, and a thread holding a reader lock must call
    ''' UpgradeToWriterLock instead of AcquireWriterLock, which would wait on its own reader lock.
    ''' </summary>
    Private SessionLock As System.Threading.ReaderWriterLock
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler may touch controls
    ''' directly, ticks never run concurrently with each other, and slow work inside the handler
    ''' freezes the window until it returns.
    ''' </summary>
    Friend WithEvents SessionHeartBeatTimer As System.Windows.Forms.Timer
    Private ActiveSessionIds As List(Of Integer)
    Private HeartBeatInterval As Integer
    Private HeartBeatFailures As Integer
    Private MaxHeartBeatFailures As Integer
    Private HeartBeatRunning As Boolean
    Private SessionExpired As Boolean
    Private RdpClient As RdpClientWrapper
    Private RdpConnected As Boolean
    Private RdpServer As String
    Private RdpUser As String
    Private RdpDomain As String
    Private RdpPassword As String
    Private ConnectionSettings As ConnectionProfile
    Private SettingsLoaded As Boolean
    Friend Shared HasCustomAppIcon As Boolean
    Friend Shared AppIcon As System.Drawing.Icon
    Friend Shared HideConnectionOptions As Boolean
    Friend Shared HideProxyOptions As Boolean
    Private IsDragging As Boolean
    Private DragOffset As Integer
    Private LastServerSearch As String
    Dim KeyboardHookHandler As HookProcedure
    Dim AltKeyPressed As Boolean
    Dim CtrlKeyPressed As Boolean
    Private PanelBackColor As Color
    Private PanelBorderColor As Color
    ''' <summary>
    ''' Rectangle fields start as Rectangle.Empty, with position and size all zero, until bounds are
    ''' stored.
    ''' </summary>
    Private NormalBounds As Rectangle
    Private FullScreenBounds As Rectangle
    ''' <summary>
    ''' WM_NCLBUTTONDOWN reports a left-button press in the non-client area; with wParam set to
    ''' HT_CAPTION, Windows treats the press as a click on the title bar.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HT_CAPTION As Integer = &H2
    ''' <summary>
    ''' Passed to SetWindowLong or SetWindowLongPtr, GWL_HWNDPARENT changes a top-level window's
    ''' owner, not its parent, despite the name.
    ''' </summary>
    Private Const GWL_HWNDPARENT As Integer = -&H8
    ''' <summary>
    ''' WM_GETICON reads and WM_SETICON replaces a window's icon; the wParam selects which icon, and
    ''' WM_SETICON returns the handle of the icon it replaced.
    ''' </summary>
    Private Const WM_GETICON As Integer = &H7F
    Private Const WM_SETICON As Integer = &H80
    ''' <summary>
    ''' ICON_SMALL is the title-bar and taskbar-sized icon, and ICON_BIG is the one shown in the
    ''' Alt+Tab switcher; either is the wParam of WM_GETICON or WM_SETICON.
    ''' </summary>
    Private Const ICON_SMALL As Integer = &H0
    Private Const ICON_BIG As Integer = &H1
End Class
