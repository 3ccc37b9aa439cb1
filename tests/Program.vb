''' <summary>
''' The test program's entry point: xUnit's console runner, then an immediate exit. Mono's usual
''' shutdown at times aborts the process after the run, while a pool thread of the runner is still
''' at work, and turns a passing run into a failing exit code.
''' </summary>
Module Program
    Private Declare Sub ExitNow Lib "libc" Alias "_exit" (ByVal intCode As Integer)

    Function Main(ByVal args() As String) As Integer
        Dim intCode As Integer = Xunit.Runner.InProc.SystemConsole.ConsoleRunner.Run(args).GetAwaiter().GetResult()
        Console.Out.Flush()
        ExitNow(intCode)
        Return intCode
    End Function
End Module
