Imports IoC.Library
Imports IoC.Library.LifeStyles

' Trace is process-wide: the tests that capture it stay in this one class, which xunit runs serially.
Public Class ProgramTests

    ''' <summary>
    ''' The Finally removes the listener even when run throws, so later tests do not write into this
    ''' writer; the text is read only after removal.
    ''' </summary>
    Private Shared Function Traced(ByVal run As Action) As String
        Dim writer As New StringWriter
        Dim listener As New TextWriterTraceListener(writer)
        Trace.Listeners.Add(listener)
        Try
            run()
        Finally
            Trace.Listeners.Remove(listener)
        End Try
        Return writer.ToString
    End Function

    Private Shared Function Line(ByVal name As String, ByVal hired As Date, ByVal title As String) As String
        ' There is no space after "Title:", so the expected text must match the program's output
        ' exactly; ToShortDateString makes the expected dates follow the current culture.
        Return "Name: " & name & ", Hired: " & hired.ToShortDateString & ", Title:" & title
    End Function

    <Fact>
    Public Sub RunPrintsTheNorthwindEmployeesOfTheCastleSectionBetweenRules()
        Dim rule As New String("*"c, 35)
        ' Fuller's line expects nothing after "Title:"; the empty strings and the trailing ""
        ' become the blank lines and the final newline once joined.
        Dim expected As String() = {rule, "", Line("Nancy Davolio", #5/1/1992#, "Sales Representative"), Line("Andrew Fuller", #8/14/1992#, ""), Line("Janet Leverling", #4/1/1992#, "Sales Representative"), "", rule, ""}
        Assert.Equal(String.Join(Environment.NewLine, expected), Traced(Sub() Call New IoCProgram().Run()))
    End Sub

    <Fact>
    Public Sub LifestylesRunCountsOnTwoTransientInstances()
        Dim output As String = Traced(Sub() Call New LifestylesProgram().Run())
        ' Each count is checked together with the newline after it, so a longer number such as 270
        ' would not pass.
        Assert.Contains("The speaker count is 27" & Environment.NewLine, output)
        Assert.Contains("The attendee count is 322" & Environment.NewLine, output)
    End Sub

End Class
