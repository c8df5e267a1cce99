Imports System.Data.SQLite
Imports TorroTec
Imports TorroTec.DataManipulation

Public Class SQLiteDatabaseTests
    <Fact>
    Public Sub CreatesATableInANewFileAndReadsItBack()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".sqlite")
        Try
            SQLite_Database.CreateDatabase(file)
            SQLite_Database.CreateSQLiteTableDef(file, AccessManipulationLibrary.IsolatesTableName,
                                                 {New DataField, New DataField With {.dbName = "INSTITUT", .dbType = "TEXT", .dbLength = 10}})
            Using connection As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(file))
                connection.Open()
                Using command As New SQLiteCommand("INSERT INTO Isolates (INSTITUT) VALUES ('LAB1')", connection)
                    command.ExecuteNonQuery()
                End Using
                Dim schema = SQLite_Database.GetTableSchema(connection, AccessManipulationLibrary.IsolatesTableName)
                Assert.Contains(schema, Function(f) f.Key = "INSTITUT")
                Assert.Equal(1L, SQLite_Database.GetRowCount(connection, AccessManipulationLibrary.IsolatesTableName))
            End Using
        Finally
            SQLiteConnection.ClearAllPools()
            IO.File.Delete(file)
        End Try
    End Sub
End Class

Public Class ExcelLibraryTests
    <Fact>
    Public Sub FindsTheExcelStandInByProgIdAndCleansItUp()
        Assert.True(ExcelLibrary.CompatibleExcelAvailable)
        Dim excel = ExcelLibrary.ExcelApplicationInstance
        Assert.False(excel.Visible)
        Assert.Equal(1, excel.SheetsInNewWorkbook)
        excel.Workbooks.Add(New Microsoft.Office.Interop.Excel.Workbook())
        ExcelLibrary.CleanupExcel()
        Assert.Empty(excel.Workbooks)
        Assert.NotSame(excel, ExcelLibrary.ExcelApplicationInstance)
    End Sub
End Class
