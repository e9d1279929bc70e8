''' <summary>
''' Maps each SRId to a fixed English text through GetText, and falls back to the enum name for an
''' id without a case. IniAddon and CurrentLCID both read the current UI culture. Startup_Load
''' appends IniAddon to key names so that a language-specific value is tried before the plain key,
''' and hands CurrentLCID to the custom tab.
''' </summary>
Public Enum SRId
    msgHasOptionFileProblems
    MsgBoxCaption
    NoLogError
    FullScreen
    AudioOnClient
    AudioOnServer
    AudioDisabled
    MireTixAlreadyRunning
End Enum

''' <summary>
''' The program's texts, and the language of the user interface that ini keys such as AppName_DE follow.
''' </summary>
Public NotInheritable Class SR
    Public Shared Function GetText(ByVal id As SRId) As String
        Select Case id
            Case SRId.msgHasOptionFileProblems
                Return "The option file MireTix.ini is missing or cannot be read. MireTix ends."
            Case SRId.MsgBoxCaption
                Return "MireTix"
            Case SRId.NoLogError
                Return "The log file cannot be written to the local folder. MireTix ends."
            Case SRId.FullScreen
                Return "Full screen"
            Case SRId.AudioOnClient
                Return "Play on this computer"
            Case SRId.AudioOnServer
                Return "Play on the remote computer"
            Case SRId.AudioDisabled
                Return "Do not play"
            Case SRId.MireTixAlreadyRunning
                Return "MireTix is running already."
        End Select
        Return id.ToString()
    End Function

    Public Shared ReadOnly Property IniAddon As String
        Get
            ' The two-letter language name is upper-cased after an underscore, so a German UI
            ' gives "_DE" and AppName_DE is read before AppName.
            Return "_" & System.Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName.ToUpper()
        End Get
    End Property

    Public Shared ReadOnly Property CurrentLCID As Integer
        Get
            Return System.Globalization.CultureInfo.CurrentUICulture.LCID
        End Get
    End Property
End Class
