' Contract for loading the full employee list, as DataAccess does.
Namespace DataUtility
Public Interface IDataAccess
    Function GetEmployees() As IList(Of IEmployee)
End Interface
End Namespace
