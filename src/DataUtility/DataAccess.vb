' Loads employee records through any ADO.NET IDbConnection, taking the connection string and query
' text from an IConfig. The constructor sets the connection string once. Each GetEmployees call
' opens the connection, maps each row to an Employee and closes the connection again.
Imports System.Data
Imports IoC.Library.Config

Namespace DataUtility
Public Class DataAccess
    Implements IDataAccess

#Region " Constructors "

    Private _dbConnection As IDbConnection
    Private _config As IConfig

    ''' <summary>
    ''' Setting ConnectionString here requires the connection to still be closed when it is passed
    ''' in.
    ''' </summary>
    Public Sub New(ByVal dbConnection As IDbConnection, ByVal config As IConfig)
        _dbConnection = dbConnection
        _config = config
        _dbConnection.ConnectionString = config.DBConnString
    End Sub

#End Region

    ''' <summary>
    ''' Returns an empty list when the query yields no rows.
    ''' </summary>
    Public Function GetEmployees() As System.Collections.Generic.IList(Of IEmployee) Implements IDataAccess.GetEmployees
        Dim empCollection As New List(Of IEmployee)

        Using dbCommand As IDbCommand = _dbConnection.CreateCommand
            dbCommand.CommandText = _config.GetEmployeesCommand
            dbCommand.CommandType = CommandType.Text
            ' Open sits outside the Try, so if it fails no Close is attempted, but the Using still
            ' disposes the command.
            _dbConnection.Open()
            Try
                Using dataReader As IDataReader = dbCommand.ExecuteReader
                    While dataReader.Read
                        empCollection.Add(RehydrateEmployee(dataReader))
                    End While
                End Using
            Finally
                ' The reader is already disposed here, and closing, also after a failed query or
                ' row, lets the next call open the connection again.
                If _dbConnection.State = ConnectionState.Open Then
                    _dbConnection.Close()
                End If
            End Try
        End Using

        Return empCollection
    End Function

    Private Function RehydrateEmployee(ByVal dr As IDataReader) As IEmployee
        ' A DBNull title or name becomes Nothing. A DBNull EmployeeID becomes 0 and a DBNull
        ' HireDate becomes Date.MinValue, because CInt and CDate turn Nothing into those values.
        Return New Employee(CInt(SafeReader(dr.Item("EmployeeID"))), CStr(SafeReader(dr.Item("Title"))), CStr(SafeReader(dr.Item("FirstName"))), CStr(SafeReader(dr.Item("LastName"))), CDate(SafeReader(dr.Item("HireDate"))))
    End Function

    ''' <summary>
    ''' Maps DBNull to Nothing and returns any other value unchanged. If the check throws, the Catch
    ''' returns Nothing.
    ''' </summary>
    Private Function SafeReader(ByVal dataItem As Object) As Object
        Try
            If IsDBNull(dataItem) Then
                Return Nothing
            End If

        Catch
            Return Nothing
        End Try

        Return dataItem
    End Function
End Class
End Namespace
