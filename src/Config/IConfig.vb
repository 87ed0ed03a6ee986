' Contract for a connection string and the employee query text that DataAccess runs.
Namespace Config
Public Interface IConfig
    ReadOnly Property DBConnString() As String
    ReadOnly Property GetEmployeesCommand() As String
End Interface
End Namespace
