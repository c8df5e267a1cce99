' Gives shared helpers for Access files reached through the ACE OLE DB provider: building
' connection strings, reading the table schema, picking table names by suffix, fetching the last
' generated identity, and turning raw column values into typed ones. GetTables with a file path
' opens its own connection for the call, while the other helpers work on a connection or table the
' caller already holds. Each NullSafe function returns a default for Nothing or DBNull, copies a
' value of exactly the expected type, and throws for any other type without converting it.
Imports System.Data.OleDb
Imports System.Collections.Generic

Public Module DatabaseHelper
    ''' <summary>
    ''' Five seconds, given in milliseconds; the same length as the pauses between writes and reads
    ''' in the database round-trip test.
    ''' </summary>
    Public Const AccessCacheWriteThroughDelay_ms As Long = 5000
    ''' <summary>
    ''' Marks an ID with no database row; NullSafeInt and NullSafeShort return it by default, and as
    ''' -1 it fits in a Short.
    ''' </summary>
    Public Const Global_InvalidID As Integer = -1

    ''' <summary>
    ''' OLE DB Services=-1 leaves the provider's services, connection pooling among them, switched
    ''' on; the template below sets 0, which switches them all off. The path sits between single
    ''' quotes, so it may hold spaces.
    ''' </summary>
    Private Const ConnectionStringTemplate_Pooling As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source='{0}';OLE DB Services=-1;" ' https://www.connectionstrings.com/access-2007/
    Private Const ConnectionStringTemplate_NoServices As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source='{0}';OLE DB Services=0;"

    ''' <param name="dbPath">Access database file path.</param>
    ''' <returns>ADO.NET .mdb OleDbConnection connection string.</returns>
    Public Function GetConnectionString(dbPath As String, Optional pooling As Boolean = False) As String
        ' Pooling is off by default, so callers that pass nothing get the template with services
        ' switched off.
        If pooling Then
            Return String.Format(ConnectionStringTemplate_Pooling, dbPath)
        Else
            Return String.Format(ConnectionStringTemplate_NoServices, dbPath)
        End If
    End Function

    ''' <param name="accessFile">Access database file path.</param>
    ''' <returns>DataTable containing database tables.</returns>
    Public Function GetTables(accessFile As String) As DataTable
        ' Opens a connection without pooling for this one call; the schema table is returned
        ' before the Using block closes it, and as a DataTable it stays readable afterwards.
        Using connection As New OleDbConnection(GetConnectionString(accessFile))
            connection.Open()

            Return GetTables(connection)
        End Using
    End Function

    ''' <param name="connection">Open database connection.</param>
    ''' <returns>DataTable containing database tables.</returns>
    Public Function GetTables(connection As OleDbConnection) As DataTable
        Dim schemaTable As DataTable
        ' The Tables collection gives one row per table, with TABLE_NAME in the third column,
        ' which GetTablesMatchingPattern reads by index.
        schemaTable = connection.GetSchema(OleDbMetaDataCollectionNames.Tables)

        Return schemaTable
    End Function

    ''' <param name="existingTables">Table containing all tables of database.</param>
    ''' <returns>List of table names matching the pattern.</returns>
    Public Function GetTablesMatchingPattern(existingTables As DataTable, pattern As String) As List(Of String)
        ' A null pattern becomes empty and each single quote is doubled, so the value cannot end
        ' the quoted literal in the filter expression.
        Dim safePattern As String = If(pattern, String.Empty).Replace("'", "''")
        ' Matches names that end in a space, a hyphen, a space and the pattern; pattern Sites
        ' matches "Region 1 - Sites" but not "Sites" or "Region-Sites".
        Dim matchingTables As DataRow() =
            existingTables.Select(String.Format("TABLE_NAME LIKE '% - {0}'", safePattern))

        ' Column index 2 is TABLE_NAME in the OLE DB tables schema; a DBNull name comes back as an
        ' empty string.
        Return matchingTables.Select(Function(matchingTable) NullSafeString(matchingTable(2))).
            ToList
    End Function

    ''' <summary>
    ''' Based on https://stackoverflow.com/questions/7762528/get-id-of-last-inserted-row-with-oledbconnection
    ''' </summary>
    ''' <returns>ID of the last inserted row, or the default ID.</returns>
    Public Function GetLastInsertID(connection As OleDbConnection, Optional defaultID As Integer = -1) As Integer
        ' @@IDENTITY gives the last identity generated on this connection, so it has to run on the
        ' same connection as the insert, straight after it.
        Using cmd As New OleDbCommand("SELECT @@IDENTITY", connection)
            Try
                ' If ExecuteScalar returns DBNull or a value boxed as another type, DirectCast
                ' throws and the catch returns defaultID.
                Dim id As Integer = DirectCast(cmd.ExecuteScalar, Integer)
                Return id
            Catch ex As Exception
                Return defaultID
            End Try
        End Using
    End Function

#Region "NullSafe functions"
    ''' <summary>
    ''' Nothing and DBNull both give an empty string, never Nothing; any value that is not already a
    ''' String throws rather than being converted.
    ''' </summary>
    Public Function NullSafeString(value As Object) As String
        Dim result As String = String.Empty

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is String Then
                result = CType(value, String)
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to string.")
            End If
        End If

        Return result

    End Function

    ''' <summary>
    ''' Defaults to Global_InvalidID, so a missing ID reads as -1; a boxed Long or Short is not an
    ''' Integer and throws, even when its value would fit.
    ''' </summary>
    Public Function NullSafeInt(value As Object, Optional defaultIntValue As Integer = Global_InvalidID) As Integer
        Dim result As Integer = defaultIntValue

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is Integer Then
                result = CType(value, Integer)
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to integer.")
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' The default of -1 comes from Global_InvalidID; only a boxed Short is accepted.
    ''' </summary>
    Public Function NullSafeShort(value As Object, Optional defaultShortValue As Short = Global_InvalidID) As Short
        Dim result As Short = defaultShortValue

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is Short Then
                result = CType(value, Short)
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to short.")
            End If
        End If

        Return result
    End Function

    Public Function NullSafeDate(value As Object) As Date
        ' Nothing here is Date.MinValue, which is what a missing value returns.
        Dim result As Date = Nothing

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is Date Then
                result = CType(value, Date)
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to date.")
            End If
        End If

        Return result
    End Function

    Public Function NullSafeSQLiteDate(value As Object) As Date
        Dim result As Date = Nothing

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is Date Then
                result = CType(value, Date)
            ElseIf TypeOf value Is String Then
                result = CType(value, String).FromSQLiteDate
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to date.")
            End If
        End If

        Return result
    End Function

    Public Function NullSafeBool(value As Object) As Boolean
        ' A missing value reads as False; numeric flags such as 0 or 1 are not Boolean and throw.
        Dim result As Boolean = False

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is Boolean Then
                result = CType(value, Boolean)
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to boolean.")
            End If
        End If

        Return result
    End Function

    Public Function NullSafeSingle(value As Object) As Single
        Dim result As Single = 0

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is Single Then
                result = CType(value, Single)
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to single.")
            End If
        End If

        Return result
    End Function

    Public Function NullSafeDouble(value As Object) As Double
        Dim result As Double = 0

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is Double Then
                result = CType(value, Double)
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to Double.")
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Unlike NullSafeInt, the default here is 0 rather than -1.
    ''' </summary>
    Public Function NullSafeLong(value As Object, Optional defaultLongValue As Long = 0) As Long
        Dim result As Long = defaultLongValue

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is Long Then
                result = CType(value, Long)
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to long integer.")
            End If
        End If

        Return result
    End Function

    Public Function NullSafeUInt(value As Object) As UInteger
        Dim result As UInteger = 0

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is UInteger Then
                result = CType(value, UInteger)
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to unsigned integer.")
            End If
        End If

        Return result
    End Function

    Public Function NullSafeDecimal(value As Object) As Decimal
        ' A missing decimal reads as Decimal.MinValue rather than 0, which keeps it apart from a
        ' stored zero.
        Dim result As Decimal = Decimal.MinValue

        If value IsNot Nothing AndAlso Not TypeOf value Is DBNull Then
            If TypeOf value Is Decimal Then
                result = CType(value, Decimal)
            Else
                Dim t As Type = value.GetType
                Throw New Exception("Invalid cast to Decimal.")
            End If
        End If

        Return result
    End Function

#End Region

End Module
