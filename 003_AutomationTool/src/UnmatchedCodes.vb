Imports System.Data.OleDb

''' <summary>
''' BacLink logs each local code that it could not map in the UnmatchedCodes table of its Access
''' log database.
''' </summary>
Public Class UnmatchedCodes
    Private Const CountQuery As String = "SELECT COUNT(*) FROM [UnmatchedCodes]"

    Public Shared Function CurrentCodeCount(accdbFile As String) As Integer
        Using connection As New OleDbConnection(TorroTec.DatabaseHelper.GetConnectionString(accdbFile))
            connection.Open()
            Using command As New OleDbCommand(CountQuery, connection)
                Return CInt(command.ExecuteScalar())
            End Using
        End Using
    End Function
End Class
