' Supplies the connection string and employee query for a schema where employee rows get their
' names by joining a contact table. DataAccess reads the query's five columns by name.
Namespace Config
Public Class AdventureWorksConfig
    Implements IConfig

#Region " Config Properties "

    Public ReadOnly Property DBConnString() As String Implements IConfig.DBConnString
        Get
            ' Looks up the named entry in the application configuration each time the property is
            ' read. If the entry is absent, the lookup returns Nothing and reading
            ' ConnectionString throws.
            Return System.Configuration.ConfigurationManager.ConnectionStrings("AdventureWorksConnString").ConnectionString
        End Get
    End Property

    Public ReadOnly Property GetEmployeesCommand() As String Implements IConfig.GetEmployeesCommand
        Get
            ' Columns are qualified by schema because both joined tables are named, but the result
            ' column names stay the plain ones DataAccess expects.
            Return "SELECT HumanResources.Employee.EmployeeID ,Person.Contact.FirstName ,Person.Contact.LastName ,HumanResources.Employee.Title ,HumanResources.Employee.HireDate FROM HumanResources.Employee INNER JOIN Person.Contact ON HumanResources.Employee.ContactID = Person.Contact.ContactID"
        End Get
    End Property

#End Region

End Class
End Namespace
