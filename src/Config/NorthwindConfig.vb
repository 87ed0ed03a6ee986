' Supplies the connection string and employee query for a schema that keeps all five employee
' columns in one table.
Namespace Config
Public Class NorthwindConfig
    Implements IConfig

#Region " Config Properties "

    Public ReadOnly Property DBConnString() As String Implements IConfig.DBConnString
        Get
            Return System.Configuration.ConfigurationManager.ConnectionStrings("NorthwindConnString").ConnectionString
        End Get
    End Property

    Public ReadOnly Property GetEmployeesCommand() As String Implements IConfig.GetEmployeesCommand
        Get
            ' Returns the same five column names as AdventureWorksConfig, so DataAccess reads
            ' either result the same way.
            Return "SELECT EmployeeID ,FirstName ,LastName ,Title ,HireDate FROM  Employees"
        End Get
    End Property

#End Region

End Class
End Namespace
