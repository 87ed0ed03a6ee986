Imports System.Data.SqlClient
Imports IoC.Library
Imports IoC.Library.Config
Imports IoC.Library.DataUtility

Public Class DataAccessTests

    Private Shared Sub AssertAdventureWorks(ByVal people As IList(Of IEmployee))
        ' Assert.Equal compares the sequences in order, so the query must return these three names
        ' in exactly this order.
        Assert.Equal({"Guy Gilbert", "Kevin Brown", "Roberto Tamburello"}, people.Select(Function(e) e.FirstName & " " & e.LastName))
    End Sub

    <Fact>
    Public Sub DIExampleReadsTheAdventureWorksEmployees()
        AssertAdventureWorks(New IoCProgram().DIExample())
    End Sub

    <Fact>
    Public Sub WindsorExampleReadsTheAdventureWorksEmployees()
        AssertAdventureWorks(New IoCProgram().WindsorExample())
    End Sub

    <Fact>
    Public Sub GetEmployeesTurnsNullIntoNothingReopensAlsoAfterABadRowAndGivesAnEmptyListForNoRows()
        Dim dataAccess As New DataAccess(New SqlConnection, New AdventureWorksConfig)
        ' The row with EmployeeID 3 has a null Title, which must come back as Nothing rather than
        ' throwing.
        Assert.Null(dataAccess.GetEmployees().Single(Function(e) e.EmployeeID = 3).Title)
        ' A second call on the same DataAccess and connection must again return all three rows.
        Assert.Equal(3, dataAccess.GetEmployees().Count)
        ' HireDate holds text that is not a date, so reading it as a Date raises
        ' InvalidCastException.
        Dim config As New QueryConfig With {.Command = "SELECT 1 AS EmployeeID ,'A' AS FirstName ,'B' AS LastName ,NULL AS Title ,'no date' AS HireDate"}
        Dim queryAccess As New DataAccess(New SqlConnection, config)
        Assert.Throws(Of InvalidCastException)(Function() queryAccess.GetEmployees())
        config.Command = "SELECT EmployeeID ,FirstName ,LastName ,Title ,HireDate FROM Employees WHERE FALSE"
        ' The same instance that just failed must still query again; WHERE FALSE matches no rows
        ' and must give an empty list, not Nothing.
        Assert.Empty(queryAccess.GetEmployees())
    End Sub

    Private Class QueryConfig
        Implements IConfig

        Public Command As String

        ''' <summary>
        ''' Borrows the Northwind connection string, so the ad-hoc commands run against that
        ''' database.
        ''' </summary>
        Public ReadOnly Property DBConnString() As String Implements IConfig.DBConnString
            Get
                Return New NorthwindConfig().DBConnString
            End Get
        End Property

        Public ReadOnly Property GetEmployeesCommand() As String Implements IConfig.GetEmployeesCommand
            Get
                Return Command
            End Get
        End Property
    End Class

End Class
