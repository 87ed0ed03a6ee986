' Builds the employee repository in three ways: by hand, through a Windsor container registered in
' code, and through a container configured from the "castle" section of the application
' configuration. Run prints the employees fetched the last way. Each way ends in the same chain: a
' config supplies the connection string and query, DataAccess runs them over a SqlConnection, and
' the repository returns the list.
Imports System.Diagnostics
Imports Castle.Core.Resource
Imports Castle.Windsor
Imports Castle.Windsor.Configuration.Interpreters

Imports IoC.Library.Config
Imports IoC.Library.DataUtility
Imports System.Data.SqlClient

Public Class IoCProgram

    Public Sub Run()
        ' Padding "*" to width 35 gives a line of 35 asterisks that frames the output.
        Trace.WriteLine("*".PadRight(35, "*"c))
        Trace.WriteLine("")
        Dim people As IList(Of IEmployee) = WindsorConfigurationExample()
        For Each emp As IEmployee In people
            Trace.WriteLine("Name: " & emp.FirstName & " " & emp.LastName & ", Hired: " & emp.HireDate.ToShortDateString & ", Title:" & emp.Title)
        Next
        Trace.WriteLine("")
        Trace.WriteLine("*".PadRight(35, "*"c))
        ' Flushes and closes the trace listeners so the output is written before Run returns.
        Trace.Close()
    End Sub

    Public Function DIExample() As IList(Of IEmployee)
        Dim config As IConfig = New AdventureWorksConfig
        Dim dbConnection As IDbConnection = New SqlConnection
        Dim dataAccess As IDataAccess = New DataAccess(dbConnection, config)

        Dim empInfoRepository As New EmployeeInformationRepository(dataAccess)
        Return empInfoRepository.GetEmployees
    End Function

    Public Function WindsorExample() As IList(Of IEmployee)
        Dim windsorContainer As IWindsorContainer = New WindsorContainer()

        ' Windsor fills constructor parameters from registered services. The repository needs
        ' IDataAccess, and DataAccess needs IDbConnection and IConfig, so all four registrations
        ' must be made before Resolve, in any order.
        windsorContainer.Register(Component.For(GetType(IConfig)).ImplementedBy(GetType(AdventureWorksConfig)).Named("awConfig"))
        windsorContainer.Register(Component.For(GetType(IDataAccess)).ImplementedBy(GetType(DataAccess)).Named("data"))
        windsorContainer.Register(Component.For(GetType(EmployeeInformationRepository)).Named("emp-info"))
        windsorContainer.Register(Component.For(GetType(IDbConnection)).ImplementedBy(GetType(SqlConnection)).Named("sqlconn"))

        Dim empInfoRepository As EmployeeInformationRepository = windsorContainer.Resolve(Of EmployeeInformationRepository)()
        Return empInfoRepository.GetEmployees()
    End Function

    Public Function WindsorConfigurationExample() As IList(Of IEmployee)
        ' Registrations come from the "castle" configuration section instead of code. Resolve
        ' succeeds only if that section registers every type in the chain.
        Dim windsorContainer As IWindsorContainer = New WindsorContainer(New XmlInterpreter(New ConfigResource("castle")))
        Dim empInfoRepository As EmployeeInformationRepository = windsorContainer.Resolve(Of EmployeeInformationRepository)()

        Return empInfoRepository.GetEmployees()
    End Function

End Class
