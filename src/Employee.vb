''' <summary>
''' Holds one employee record. IEmployee exposes five read-only values, and Employee keeps them in
''' fields set only by its constructor, so an instance never changes after creation. DataAccess
''' builds these from query rows, and the repository and IoCProgram read them only through the
''' interface.
''' </summary>
Public Interface IEmployee
    ReadOnly Property EmployeeID() As Integer
    ReadOnly Property Title() As String
    ReadOnly Property FirstName() As String
    ReadOnly Property LastName() As String
    ReadOnly Property HireDate() As Date
End Interface

Public Class Employee
    Implements IEmployee

    Private _employeeID As Integer
    Private _title As String
    Private _firstName As String
    Private _lastName As String
    Private _hireDate As Date

    Public ReadOnly Property EmployeeID() As Integer Implements IEmployee.EmployeeID
        Get
            Return _employeeID
        End Get
    End Property

    Public ReadOnly Property Title() As String Implements IEmployee.Title
        Get
            Return _title
        End Get
    End Property

    Public ReadOnly Property FirstName() As String Implements IEmployee.FirstName
        Get
            Return _firstName
        End Get
    End Property

    Public ReadOnly Property LastName() As String Implements IEmployee.LastName
        Get
            Return _lastName
        End Get
    End Property

    Public ReadOnly Property HireDate() As Date Implements IEmployee.HireDate
        Get
            Return _hireDate
        End Get
    End Property

    ''' <summary>
    ''' The parameter names match the field names, so each assignment needs Me. to reach the field.
    ''' Without it the parameter would be assigned to itself and the fields would keep their
    ''' defaults.
    ''' </summary>
    Public Sub New(ByVal _employeeID As Integer, ByVal _title As String, ByVal _firstName As String, ByVal _lastName As String, ByVal _hireDate As Date)
        Me._employeeID = _employeeID
        Me._title = _title
        Me._firstName = _firstName
        Me._lastName = _lastName
        Me._hireDate = _hireDate
    End Sub
End Class
