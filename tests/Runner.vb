' The tests' entry point. It runs the xunit console runner in this process with the arguments in XUNIT_ARGS, so the
' process's own command line holds none: the program's start reads any argument as a controller command, and the tests
' start it as Program.Main does, with none. XUNIT_CONSOLE names the runner's xunit.console.exe.
Module Runner
    Function Main() As Integer
        Dim console = Reflection.Assembly.LoadFrom(Environment.GetEnvironmentVariable("XUNIT_CONSOLE"))
        Dim args = Environment.GetEnvironmentVariable("XUNIT_ARGS").Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        Return CInt(console.EntryPoint.Invoke(Nothing, New Object() {args}))
    End Function
End Module
