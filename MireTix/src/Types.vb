Public Interface IconListener
End Interface

Namespace Authorization
    Public Interface IAuthorization
    End Interface
End Namespace

Public Enum CountryType
    ECC
End Enum

Public Enum enabledType
    Disabled
    Enabled
End Enum

Public Enum StartModeType
    Normal
End Enum

Public Enum ConnectionStateType
    Unknown
End Enum

Public Enum KeyValStartup
    Initial
End Enum

Public Delegate Function HookProcedure(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

''' <summary>
''' Where and how big the window was when it was last saved (registry values WindowMode and the rest).
''' </summary>
Public Class ScreenLayout
    Public Mode As Integer
    Public ScreenIndex As Integer
    Public Location As Point
    Public Size As Size
    Public RestoredSize As Size
End Class

Public Class HeaderTheme
End Class

Public Class SessionInfo
End Class

Public Class AssemblyInformation
End Class

Public Class IXRORIOWebBrowser
End Class

Public Class ClientSettings
End Class

Public Class ConnectionProfile
End Class

Public Class KeyBoardHook
End Class

Public Class StarterWebForm
    Inherits Form
End Class

Public Class FormHelper
    Public BaseForm As Form
End Class

''' <summary>
''' The [Systray] settings and the program that the tray icon stands for.
''' </summary>
Public Class SystraySettings
    Public DontShowSystray As Boolean
    Public DontShowSessions As Boolean
    Public DontShowRemoteApps As Boolean
    Public DontShowClientFunction As Boolean
    Public AppName As String
    Public AppPath As String
End Class

''' <summary>
''' An entry of the option combos: the text shown and the value behind it.
''' </summary>
Public Class ComboItem
    Public Sub New(ByVal text As String, ByVal value As Integer)
        Me.Text = text
        Me.Value = value
    End Sub

    Public Property Text As String
    Public Property Value As Integer
End Class

''' <summary>
''' The custom web tab of the [General] settings, with the proxy it goes through.
''' </summary>
Public Class CustomTabWebPage
    Public Delegate Sub CallbackHandler(ByVal message As String)

    Public TabName As String
    Public TabUrl As String
    Public LCID As Integer
    Public LabelSession As String
    Public SmartSizingOff As Boolean
    Public RepeatedKeyTimeout As Integer
    Public Callback As CallbackHandler

    Public ProxyAddress As String
    Public ProxyPort As Integer
    Public ProxyUserID As String
    Public ProxyPassword As String
    Public ProxyDomain As String
    Public ProxyBypassList As String
    Public UseProxy As Boolean
    Public ProxyAuthentication As Boolean

    Public Sub New(ByVal tabName As String, ByVal tabUrl As String, ByVal lcid As Integer, ByVal labelSession As String, ByVal smartSizingOff As Boolean, ByVal repeatedKeyTimeout As Integer)
        Me.TabName = tabName
        Me.TabUrl = tabUrl
        Me.LCID = lcid
        Me.LabelSession = labelSession
        Me.SmartSizingOff = smartSizingOff
        Me.RepeatedKeyTimeout = repeatedKeyTimeout
    End Sub
End Class
