Imports System.Data.SQLite
Imports TorroTec
Imports TorroTec.DHIS2

Public Class TorroTecExportsTests
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    Private Function Options() As Options
        Return New Options With {.ParentOrgUnitID = "ParentUnit1", .ParentOrgUnitLevel = 1, .MetadataFileName = Folder & "meta.xml", .OutputFileName1 = Folder & "data.csv"}
    End Function

    ' A three-row isolates table in a new SQLite file.
    Private Function Isolates(ddl As String, ParamArray rows As String()) As SQLiteConnection
        Dim connection As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(Folder & "iso.sqlite"))
        connection.Open()
        For Each statement In {$"CREATE TABLE [Isolates] ({ddl})"}.Concat(rows.Select(Function(r) $"INSERT INTO [Isolates] VALUES ({r})"))
            Using command As New SQLiteCommand(statement, connection)
                command.ExecuteNonQuery()
            End Using
        Next
        Return connection
    End Function

    <Fact>
    Public Sub IsolateListingWritesOneEventLinePerExportedFieldAndTheMetadata()
        Try
            Using connection = Isolates("ROW_IDX INTEGER, COUNTRY_A TEXT, LABORATORY TEXT, SPEC_DATE DATE, ORGANISM TEXT, NOTE TEXT",
                                        "1, 'usa', 'lab1', '2020-03-01', 'eco', 'a'", "2, 'USA', 'LAB1', '2020-03-02', 'sau', 'b'", "3, 'USA', 'LAB2', NULL, 'kpn', 'c'")
                Dim fields = {New DataField, New DataField With {.dbName = "SPEC_DATE", .dbType = FieldTypes.Date_, .Description = "Specimen_date"},
                              New DataField With {.dbName = "ORGANISM", .dbType = FieldTypes.Text, .Description = "Organism"}}
                Library.IsolateListingExport(connection, "Isolates", Options(), fields)
            End Using
            Dim lines = File.ReadAllLines(Folder & "data.csv")
            ' Header plus two fields for each of the two dated rows; the undated row is left out.
            Assert.Equal(5, lines.Length)
            Dim organismUid = Library.GenerateUIDFromCode("ORGANISM", Library.CodeTypes.DataElement)
            Dim lab1 = Library.GenerateUIDFromCode("USA - LAB1", Library.CodeTypes.CountryLab)
            Assert.Contains(lines, Function(l) l.Split(","c).Length = 17 AndAlso l.Contains($",{lab1},2020-03-02T00:00:00.000,") AndAlso l.Contains($",{organismUid},sau,"))
            Dim meta As New Xml.XmlDocument
            meta.Load(Folder & "meta.xml")
            Assert.Equal(2, meta.SelectNodes("/metadata/organisationUnits/organisationUnit").Count)
            Assert.Equal("CALNEVIO - Specimen date", meta.SelectSingleNode("/metadata/dataElements/dataElement/@name").Value)
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub IsolateSummaryWritesOneValuePerPositiveCountWithItsPeriodAndCombination()
        Try
            Using connection = Isolates("ROW_IDX INTEGER, CODE1 TEXT, COLUMN1 INTEGER, COLUMN2 INTEGER", "1, 'm', 4, 0", "2, ' F ', NULL, 2", "3, NULL, 1, 1")
                Library.IsolateSummaryExport(connection, "Isolates", Options(), Nothing, {New Specimen}, Folder & "data.csv", "usa", "lab1", "SEX", "", "", "m", 2, New Date(2020, 12, 1), False)
            End Using
            Dim combination = Library.GenerateUIDFromCode("SEX-f", Library.CodeTypes.CategoryOptionCombination)
            Dim values = File.ReadAllLines(Folder & "data.csv").Skip(1).Select(Function(l) l.Split(","c)).ToList
            Assert.Equal({"4", "2", "1", "1"}, values.Select(Function(v) v(5)))
            Assert.Equal({"202012", "202101", "202012", "202101"}, values.Select(Function(v) v(1)))
            Assert.Equal(combination, values(1)(4))
            Assert.All(values, Sub(v) Assert.Equal(Library.GenerateUIDFromCode("USA - LAB1", Library.CodeTypes.CountryLab), v(2)))
            Dim meta As New Xml.XmlDocument
            meta.Load(Folder & "meta.xml")
            Assert.Equal(3, meta.SelectNodes("/metadata/categoryOptionCombos/categoryOptionCombo").Count)
            Assert.Equal("Monthly", meta.SelectSingleNode("/metadata/dataSets/dataSet/periodType").InnerText)
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(Folder, True)
        End Try
    End Sub
End Class
