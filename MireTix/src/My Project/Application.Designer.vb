Namespace My
    Partial Friend Class MyApplication
        ''' <summary>A display name that a start hands over; the logon window takes it, then clears it.</summary>
        Public PnCustomDisplayName As String
        ''' <summary>The folder that the program keeps its files in; the start folder in portable mode.</summary>
        Public BasePath As String

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveBesideProgram
        End Sub

        ''' <summary>
        ''' Under Mono, the program that the auto-update starts as "...\Bin\MireTix.exe" gets the folder
        ''' above as its application base and misses its libraries, which lie beside it.
        ''' </summary>
        Private Shared Function ResolveBesideProgram(ByVal sender As Object, ByVal args As ResolveEventArgs) As System.Reflection.Assembly
            Dim library As String = Path.Combine(Path.GetDirectoryName(GetType(MyApplication).Assembly.Location), New System.Reflection.AssemblyName(args.Name).Name & ".dll")
            If File.Exists(library) Then Return System.Reflection.Assembly.LoadFrom(library)
            Return Nothing
        End Function

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.MireTix.Startup()
        End Sub
    End Class
End Namespace
