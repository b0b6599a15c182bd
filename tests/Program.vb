''' <summary>
''' The tests' entry point: xunit's own, then a short wait. After a run xunit starts a watchdog on
''' the thread pool; a process that ends while that watchdog is still starting makes Mono abort.
''' </summary>
Friend Module Program

    Public Function Main(ByVal args As String()) As Integer
        Dim result As Integer = Xunit.Runner.InProc.SystemConsole.ConsoleRunner.Run(args).GetAwaiter().GetResult()
        Threading.Thread.Sleep(500)
        Return result
    End Function
End Module
