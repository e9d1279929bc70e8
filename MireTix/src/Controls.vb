''' <summary>
''' The program's own controls, as the logon window declares them.
''' </summary>
Public Class IXRORIOTextBox
    Inherits TextBox
End Class

Public Class IXRORIOComboBox
    Inherits ComboBox
End Class

Public Class IXRORIOTabControl
    Inherits TabControl
End Class

Public Class IXRORIOAnimatedHeader
    Inherits Control
End Class

Public Class RoundProgressbar
    Inherits Control
End Class

Public Class ServerList
    Inherits Control
End Class

''' <summary>
''' A tab with a web page, one for each [WebTabs] entry of MireTix.ini.
''' </summary>
Public Class TabWebPage
    Inherits TabPage

    Public Enum TabPageFlags
        None = 0
    End Enum

    Public CustTabName As String
    Public CustTabUrl As String
    Public CustTabFlag As TabPageFlags
End Class

''' <summary>
''' The Remote Desktop control that the program hosts.
''' </summary>
Public Class RdpClientWrapper
    Inherits AxMSTSCLib.AxMsRdpClient7NotSafeForScripting
End Class
