' Sets up the startup form: fields hold its state, the shared constructor records the assembly
' folder once per process, and the instance constructor prepares the designer controls before
' anything else runs. Order matters in the constructor. InitializeComponent comes first because
' every later step touches controls it creates. The window is centred on its screen before
' LoadStartupSettings and PrepareStartupWindow are called, and the keyboard hook is created last.
' Dispose frees the designer container and then always hands over to the base form.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Data.OleDb
Imports System.Security.AccessControl
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.Runtime.Remoting

Partial Public Class Startup
    Inherits Form
    Implements Authorization.IAuthorization

    Dim _localeCountry As CountryType = CountryType.ECC

    ''' <summary>
    ''' Friend Shared fields have one copy per process, so every Startup instance and any other code
    ''' in the assembly reads and writes the same value.
    ''' </summary>
    Friend Shared AppToRun As String = "EXPDD"
    Friend Shared IsStarted As Boolean = False

    Private PRVDLGUTP As String = ""
    Private PRVDLLOGO As String = ""
    Private PRVDLGCONFIG As String = ""
    Private _VisibleYN As Boolean = False
    Private _aminFunctionToRun As String = ""
    Private PRVDLGMODE As Integer = 1
    Private _AUTOUPD As enabledType = Nothing
    Private _UGPLASTCORRECTLINE As Integer = 0
    Private _CntrError As Integer = -1
    Private _ifound As Integer = 0
    Private _AutoUpdCheckVersionFinished As Boolean = True
    Private _recCount As Integer = 0
    Private _LastServerCall As String = ""
    Private _CurrentCDKey As Integer = 0
    Private _RestartTime As Integer = -1
    Private _AutoUpdIsRunning As Boolean = False
    Private _ServerError As Boolean = False
    Private _DGCustPO_NE_ALL As String = ""
    Private _PRVDLGSDF As String = ""
    Private _UseUGP_As_Browser As Boolean = False
    Private _AppIsFullAdmin As Boolean = False
    Private _MachineID As String = ""
    Private _PRVDLGUPT As Boolean = False
    Private _UpdateFieldsIsChanging As Boolean = False
    Private _tmpAdditionalAllKeys As String = ""
    Private _PRVDLGDEV As Boolean = False
    Private _XSLXSEPARATOR As Boolean = False
    Private _Version As Version
    Private _INBDESADV As Boolean = False
    Private _DDLVCAP As Boolean = False
    Private _UID As Guid = Guid.Empty
    Private _PRVDLGSDC As Integer = 0
    Private _GoEmailSetup As Boolean = False
    Private _tmpAdditionalAllValues As String = ""
    Private _allApplDefKeys As String = ""
    Private _allApplDefKeysPrompts As String = ""
    Private _allSettKeys As String = ""
    Private _allSettValues As String = ""
    Private _FromGetConfigFile As Boolean = False
    Private _NoInject As Boolean = False
    Private _Port As Integer = 8080
    Private _GBLTimer As Integer = 0
    Private _PrvUpdAvblTime As Integer = 0
    Private _NoInjectFixPath As Boolean = False
    Private _OccurredDuringExitProcess As Boolean = False
    Private _CLSALLWARN As Boolean = False
    Private _SettingsLoaded As Boolean = False
    Private _ConfigChecked As Boolean = False
    Private _UpdatePending As Boolean = False
    Private _LogonShown As Boolean = False
    Private _thrSettings As Integer = 0

    Shared mVendor As String = ""
    Shared mOwner As String = ""

    ''' <summary>
    ''' The dialog dictionary, list and lock are created in the instance constructor, so they are
    ''' Nothing only until construction finishes.
    ''' </summary>
    Private _ClosingDialogs As Dictionary(Of Integer, System.Windows.Forms.Form)
    Private _ClosingDialogsKey As Integer = 0
    Private _lastGetXMLS As Integer = 0
    Private _ClosingInProgress As Boolean = False
    Private _SecDescriptor As String = ""
    Private _LastUserName As String = ""

    ''' <summary>
    ''' Because the field is WithEvents, assigning a form to it attaches any Handles-clause
    ''' handlers, and setting it to Nothing detaches them.
    ''' </summary>
    Private WithEvents _HtmlStarterForm As StarterWebForm = Nothing

    Private _WebStarterShown As Boolean = False
    Private _WebStarterClosed As Boolean = False
    Private _WebStarterFailed As Boolean = False

    Friend Shared ExitRequested As Boolean = False
    Friend Shared RestartRequested As Boolean = False
    Friend Shared StartArguments As String = ""

    Private _ExitConfirmed As Boolean = False

    Friend Shared StartMode As StartModeType = StartModeType.Normal
    Friend Shared ConfigServer As String = ""
    Friend Shared ConfigDatabase As String = ""
    Friend Shared ConfigUser As String = ""
    Friend Shared ConfigDomain As String = ""
    Friend Shared ConfigProfile As String = ""
    Friend Shared ConfigLoaded As Boolean = False
    Friend Shared DerivedDir As String
    Friend Shared DerivedDirIsTemp As Boolean
    Friend Shared TabColorDisabled As Color = Color.DarkGray
    Friend Shared TabColorText As Color = Color.White
    Friend Shared TabColorBack As Color = Color.LightGray
    Friend Shared TabColorSelected As Color = SystemColors.Highlight
    Friend Shared AppTitle As String = ""
    ''' <summary>
    ''' An empty format string gives the default hyphenated "D" layout, the same text as calling
    ''' ToString() with no argument.
    ''' </summary>
    Friend Shared EmptyGuidText As String = Guid.Empty.ToString("")

    Private _lock As System.Threading.ReaderWriterLock
    Private _OpenDialogIds As List(Of Integer)
    Private _LastDialogIndex As Integer = -1
    Private _ActiveDialogIndex As Integer = -1
    Private _DialogCount As Integer = 0
    Private _DialogsLocked As Boolean = False
    Private _DialogClosing As Boolean = False
    Private _DialogOpening As Boolean = False
    Private _LastDialogName As String = ""
    Private _LastDialogTitle As String = ""
    Private _LastMessage As String = ""
    Private _LastErrorText As String = ""
    Private _formHelper As FormHelper
    Private _HookActive As Boolean = False

    Friend Shared IconLoaded As Boolean = False
    Friend Shared ShowTrayIcon As Boolean = True

    Private _ErrorShown As Boolean = False
    Private _ErrorCount As Integer = 0
    Private _ErrorText As String = ""
    Private _ConnectionState As ConnectionStateType = ConnectionStateType.Unknown
    Private _Reconnecting As Boolean = False
    Private _AutoReconnect As Boolean = True
    ''' <summary>
    ''' An alpha of 100 out of 255 makes these panel colours white at about 39 percent opacity.
    ''' </summary>
    Private _PanelBackColor As Color = Color.FromArgb(100, 255, 255, 255)
    Private _PanelBorderColor As Color = Color.FromArgb(100, 255, 255, 255)

    Private WithEvents _KeyBoardHook As KeyBoardHook

    Shared Sub New()
        ' Uses the folder of the file the assembly was loaded from, not the current working
        ' directory.
        DerivedDir = Path.GetDirectoryName(GetType(Startup).Assembly.Location)
        ' Both sides are lower-cased so the prefix test ignores case. For example, a DerivedDir of
        ' "c:\temp\app" under a temp path of "C:\Temp\" gives True.
        DerivedDirIsTemp = DerivedDir.ToLower().StartsWith(Path.GetTempPath().ToLower())
    End Sub

    Public Sub New()
        InitializeComponent()
        _lock = New System.Threading.ReaderWriterLock()
        _Version = New Version(1, 0, 0, 0)
        PictureLogonErr.Image = My.Resources.ErrorLogon
        ' These hover and press colours only show when the button's FlatStyle is Flat. Pressing
        ' uses the highlight colour, and hovering uses a much lighter tint of it.
        ButtonOK.FlatAppearance.MouseDownBackColor = SystemColors.Highlight
        ButtonOK.FlatAppearance.MouseOverBackColor = ControlPaint.LightLight(SystemColors.Highlight)
        ButtonCancel.FlatAppearance.MouseDownBackColor = SystemColors.Highlight
        ButtonCancel.FlatAppearance.MouseOverBackColor = ControlPaint.LightLight(SystemColors.Highlight)
        _ClosingDialogs = New Dictionary(Of Integer, System.Windows.Forms.Form)()
        _OpenDialogIds = New List(Of Integer)()
        ' Removing the page only takes it out of the tab strip. The TabPage object itself is left
        ' undisposed.
        TabControl1.TabPages.Remove(TabPage1)
        _formHelper = New FormHelper()
        ' Gives the helper a back-reference to this form so it can act on it.
        _formHelper.BaseForm = Me
        ' Pins the connection-error panel to the top-left corner of the form's client area.
        PanelConError.Left = 0
        PanelConError.Top = 0
        ' Any failure while centring is swallowed, so construction goes on and the form keeps its
        ' designer position.
        Try
            Dim scr As Screen = Screen.FromControl(Me)
            If scr IsNot Nothing Then
                ' Centres the form within the screen's working area. With Top 0, Height 1040 and a
                ' form 401 high, the result is 0 + (520 - 200.5) = 319.5, and CInt rounds to the
                ' even value 320.
                Me.Top = CInt(scr.WorkingArea.Top + (scr.WorkingArea.Height / 2 - Me.Height / 2))
                Me.Left = CInt(scr.WorkingArea.Left + (scr.WorkingArea.Width / 2 - Me.Width / 2))
            End If
        Catch ex As Exception
        End Try
        ' Runs only after the controls exist and the form has been positioned.
        LoadStartupSettings()
        PrepareStartupWindow()
        ' Created last, so its WithEvents handlers can only fire once the rest of the form is
        ' ready.
        _KeyBoardHook = New KeyBoardHook()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is Nothing when the designer added no components, so it is
            ' checked first.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally, so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
