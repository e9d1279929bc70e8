Module TestProgram
    ' xunit queues a shutdown watchdog as Run returns; under Mono, a process that exits while that
    ' thread is still starting its timer aborts (SIGABRT). A short wait lets it reach its timer first.
    Function Main(ByVal args As String()) As Integer
        Dim result As Integer = Xunit.Runner.InProc.SystemConsole.ConsoleRunner.Run(args).GetAwaiter().GetResult()
        System.Threading.Thread.Sleep(200)
        Return result
    End Function
End Module
