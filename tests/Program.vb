''' <summary>
''' The test exe's start: xunit's in-process runner, then a pause. The runner leaves a watchdog on
''' the thread pool that starts a timer each second; Mono 6.8 aborts with SIGABRT when it shuts down
''' while that thread is starting one, so the pause lets it go idle first.
''' </summary>
Friend Module Program
    Function Main(args As String()) As Integer
        Dim result As Integer = Xunit.Runner.InProc.SystemConsole.ConsoleRunner.Run(args).GetAwaiter().GetResult()
        Thread.Sleep(300)
        Return result
    End Function
End Module
