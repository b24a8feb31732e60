''' <summary>
''' The tests' entry point, in place of the one xunit generates. After the run xunit queues a
''' watchdog that starts a timer at once; if Mono shuts down while a pool thread is still creating
''' that timer, the process aborts at exit though every test passed. A short wait lets the
''' watchdog settle first.
''' </summary>
Friend Module TestEntryPoint
    Public Function Main(ByVal args As String()) As Integer
        Dim iResult As Integer = Xunit.Runner.InProc.SystemConsole.ConsoleRunner.Run(args).GetAwaiter().GetResult()
        Threading.Thread.Sleep(250)
        Return iResult
    End Function
End Module
