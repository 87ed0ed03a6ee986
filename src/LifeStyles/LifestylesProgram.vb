Imports Castle.Core.Resource
Imports Castle.Windsor
Imports Castle.Windsor.Configuration.Interpreters
Imports System.Diagnostics

Namespace LifeStyles
Public Class LifestylesProgram

    Public Sub Run()
        ' Builds the container from the "castle" section of the application configuration, so
        ' component registrations and lifestyles come from that XML rather than from code.
        Dim windsorContainer As IWindsorContainer = New WindsorContainer(New XmlInterpreter(New ConfigResource("castle")))

        ' Resolves by interface, so the concrete class handed back is whatever the configuration
        ' maps to it.
        Dim counter1 As ICountingService = windsorContainer.Resolve(Of ICountingService)()
        counter1.AddAmount(25)
        counter1.AddAmount(2)

        ' This is a second, separate instance: 300 + 22 gives 322, while counter1 stays at 25 + 2
        ' = 27.
        Dim counter2 As ICountingService = windsorContainer.Resolve(Of ICountingService)()
        counter2.AddAmount(300)
        counter2.AddAmount(22)

        Trace.WriteLine("The speaker count is " & counter1.TotalCount.ToString)
        Trace.WriteLine("The attendee count is " & counter2.TotalCount.ToString)
        ' Flushes and closes the trace listeners, so it must come after both writes.
        Trace.Close()
    End Sub

End Class
End Namespace
