''' <summary>
''' Returns employee lists by delegating to whichever IDataAccess the constructor receives, so a
''' container or caller chooses the data source.
''' </summary>
Public Class EmployeeInformationRepository
    Private _environment As String = "DEV"
    Private _dataAccess As DataUtility.IDataAccess

    Public Sub New(ByVal dataAccess As DataUtility.IDataAccess)
        _dataAccess = dataAccess
    End Sub

    Public Property Environment() As String
        Get
            Return _environment
        End Get
        Set(ByVal value As String)
            _environment = value
        End Set
    End Property

    Public Function GetEmployees() As IList(Of IEmployee)
        ' Each call runs the query again; nothing is cached here.
        Return _dataAccess.GetEmployees
    End Function
End Class
