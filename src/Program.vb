''' <summary>
''' Sends trace output to the console, then runs both example programs, one after the other.
''' </summary>
Module Program
    Sub Main()
        Trace.Listeners.Add(New ConsoleTraceListener())
        Call New IoCProgram().Run()
        Call New LifeStyles.LifestylesProgram().Run()
    End Sub
End Module
