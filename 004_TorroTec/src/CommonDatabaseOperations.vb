Imports System.Data.SQLite

Imports System.Threading
Imports System.Linq

''' <summary>
''' Subclasses supply the table and the create, load, update and delete logic. Each constructor sets
''' only one of ConnectionString or Connection; the other stays Nothing.
''' </summary>
Public MustInherit Class CommonDatabaseOperations
    Protected Const InvalidID As Integer = Global_InvalidID

    ' ! note: ID is auto-increment at database level. It should not be nullable.
    ' ! note: If ID is -1, it means that this item is not currently in the database. This type of
    ' ! item would be generated if, for example, the user enters a new mode, but the changes are
    ' ! not saved by clicking OK on the main options form.
    Public Property ID As Integer = Global_InvalidID

    Protected ReadOnly Property ConnectionString As String
    Protected ReadOnly Property Connection As SQLiteConnection

    Protected MustOverride ReadOnly Property TableName As String

    ''' <summary>
    ''' The counts are compared, then each list is checked for containment in the other using
    ''' IsEqual. Duplicates are not counted, so [A, A, B] and [A, B, B] compare equal. A null list
    ''' throws.
    ''' </summary>
    Public Shared Function ListsAreEqual(Of T As CommonDatabaseOperations)(listOne As List(Of T), listTwo As List(Of T)) As Boolean

        ' Make sure that the list length is the same
        If (listOne.Count = listTwo.Count) = False Then Return False

        ' Make sure that each object in one list exists at least once in the other list
        If listOne.All(Function(listOneItem) listTwo.Exists(Function(listTwoItem) listTwoItem.IsEqual(listOneItem))) = False Then Return False

        ' Make sure that each object in the other list exists at least once in the first List
        If listTwo.All(Function(listTwoItem) listOne.Exists(Function(listOneItem) listOneItem.IsEqual(listTwoItem))) = False Then Return False

        ' Conclude that the lists contain equal items
        Return True
    End Function

    Public Sub New(connStr As String)
        _ConnectionString = connStr
    End Sub

    Public Sub New(connection_ As SQLiteConnection)
        _Connection = connection_
    End Sub

    Public MustOverride Function Create() As Boolean
    Public MustOverride Function Load(dbID As Integer) As Boolean
    Public MustOverride Function Update() As Boolean
    Public MustOverride Function Delete() As Boolean
    Public MustOverride Function Save() As Boolean
    Public MustOverride Function IsEqual(obj As Object) As Boolean
    Public MustOverride Function TestSetup(testString As String, testTime As DateTime) As Boolean
    Public MustOverride Function TestModification() As Boolean
    Public MustOverride Function TestCleanup() As Boolean

    ''' <summary>
    ''' Each step is wrapped so that an exception counts as a failure without stopping the later
    ''' steps. Because the step is written before "And result", it still runs after an earlier
    ''' failure. The three pauses block the calling thread for 15 seconds in total.
    ''' </summary>
    Public Overloads Function Test(Of T As CommonDatabaseOperations)(t2 As T, testString As String) As Boolean
        Dim result As Boolean = True

        Try
            result = TestSetup(testString, DateTime.Now)
        Catch ex As Exception
            result = False
        End Try

        Try
            result = Create() And result
        Catch ex As Exception
            result = False
        End Try

        ' ! note: this delay is required to avoid corrupting the Access database via the OleDB access driver.
        Thread.Sleep(5000)

        Try
            ' t2 loads the row by this object's ID, so Create must have set ID to the new row.
            result = t2.Load(ID) And result
        Catch ex As Exception
            result = False
        End Try

        Try
            result = IsEqual(t2) And result
        Catch ex As Exception
            result = False
        End Try

        Try
            result = TestModification() And result
        Catch ex As Exception
            result = False
        End Try

        ' ! note: this delay is required to avoid corrupting the Access database via the OleDB access driver.
        Thread.Sleep(5000)

        Try
            result = Update() And result
        Catch ex As Exception
            result = False
        End Try

        ' ! note: this delay is required to avoid corrupting the Access database via the OleDB access driver.
        Thread.Sleep(5000)

        Try
            result = t2.Load(ID) And result
        Catch ex As Exception
            result = False
        End Try

        Try
            result = IsEqual(t2) And result
        Catch ex As Exception
            result = False
        End Try

        Try
            result = TestCleanup() And result
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

End Class
