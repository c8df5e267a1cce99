Imports System.Data.SQLite
Imports System.Text
Imports TorroTec
Imports TorroTec.DataManipulation

''' <summary>
''' Builds small SQLite and dBASE files with the library's own writers, then checks the library's
''' readers, converters and helpers against them.
''' </summary>
Public Class TorroTecDataTests
    Inherits TempFolderTests

    Private ReadOnly Ascii As Encoding = Encoding.ASCII

    Public Sub New()
        ' The folder path ends with "/", because the code under test and the helpers below join
        ' file names to it by plain concatenation.
        MyBase.New("/")
    End Sub

    ' An isolates table: <ROW_IDX>, then text columns filled by the code's insert command.
    Private Function MakeSQLite(name As String, columns As String(), ParamArray rows As String()()) As String
        ' The schema starts with an empty DataField at index 0, as schemas read back from the
        ' library also do, so the real fields start at index 1: ROW_IDX as integer, then one text
        ' column per name given.
        Dim fields = {New DataField, New DataField With {.dbName = "ROW_IDX", .dbType = FieldTypes.Integer_}}.
            Concat(columns.Select(Function(c) New DataField With {.dbName = c, .dbType = FieldTypes.Text})).ToArray
        SQLite_Database.CreateSQLiteTableDef(Folder & name, "Isolates", fields)
        ' The insert command gets only the text columns, behind the same empty first entry.
        ' Parameter i therefore takes column i of a row, and the test supplies no ROW_IDX.
        Using conn = Open(Folder & name), cmd = SQLite_Database.CreateInsertCommand(conn, "Isolates", fields.Skip(2).Prepend(New DataField).ToArray, Nothing)
            For Each row In rows
                For i = 0 To row.Length - 1
                    ' Nothing is stored as NULL rather than as an empty string, so a table can
                    ' hold both kinds of blank.
                    cmd.Parameters(i).Value = If(row(i), DBNull.Value)
                Next
                cmd.ExecuteNonQuery()
            Next
        End Using
        Return Folder & name
    End Function

    Private Shared Function Open(file As String) As SQLiteConnection
        Dim conn As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(file))
        conn.Open()
        Return conn
    End Function

    Private Shared Function Fld(name As String, t As Type, Optional length As Long = 0, Optional scale As Long = 0) As KeyValuePair(Of String, dBASE_Field)
        Return New KeyValuePair(Of String, dBASE_Field)(name, New dBASE_Field(t, length, length, scale))
    End Function

    Private Function MakeDbf(name As String, fields As KeyValuePair(Of String, dBASE_Field)(), ParamArray rows As Object()()) As String
        Using writer As New dBASE_Library.Writer(Folder & name, fields.ToList, Ascii)
            For Each row In rows
                ' Each record is a dictionary from field name to the value at the same position in
                ' the row.
                writer.UpdateOrAppendRecord(True, fields.Select(Function(f, i) (f.Key, row(i))).ToDictionary(Function(v) v.Key, Function(v) v.Item2))
            Next
        End Using
        Return Folder & name
    End Function

    <Fact>
    Public Sub ConcatenatingDbaseFilesWidensTextFieldsAndAddsNewOnes()
        ' The output file's INSTITUT is 4 wide and it has no AGE field. The input's INSTITUT is 8
        ' wide, enough for "LABORAT2".
        Dim output = MakeDbf("out.dbf", {Fld("INSTITUT", GetType(String), 4)}, {"LAB1"})
        Dim input = MakeDbf("in.dbf", {Fld("INSTITUT", GetType(String), 8), Fld("AGE", GetType(Double), 6, 1)}, {"LABORAT2", 3.5})
        Call New Concatenator(input, output, Nothing, Folder, Ascii).RunInThread()
        ' After concatenation INSTITUT has the input's width of 8 and AGE has been added. Skip(1)
        ' passes over the schema's first entry.
        Assert.Equal({"INSTITUT:8", "AGE:6"}, dBASE_Library.GetSchema(output, 0, 0).Skip(1).Select(Function(f) $"{f.dbName}:{f.dbLength}"))
        Using reader As New dBASE_Library.Reader(output, Ascii), table = reader.GetDataTable()
            ' The existing row gets DBNull in the new AGE field, and the appended row keeps its
            ' full 8-character text.
            Assert.Equal({"LAB1", DBNull.Value, "LABORAT2", CObj(3.5)}, table.Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray))
        End Using
    End Sub

    <Fact>
    Public Sub SplitOnABlankValueTakesEmptyAndNullRows()
        ' One row each of a value, an empty string, NULL and another value.
        Dim input = MakeSQLite("in.sqlite", {"INSTITUT"}, {"A"}, {""}, {Nothing}, {"B"})
        Using conn = Open(input)
            ' "_BLANKS_" takes both the empty row and the NULL row, giving 2; "A" takes its single
            ' row.
            For Each test In {("_BLANKS_", 2), ("A", 1)}
                ' Each case writes to a new file, so its count is not added to an earlier one.
                Dim output = $"{Folder}{Guid.NewGuid():N}.sqlite"
                ManipulationLibrary.CloneTable(conn, input, output, Ascii)
                Assert.Equal(test.Item2, ManipulationLibrary.CopyTableData(conn, input, output, Ascii, True, test.Item1, "INSTITUT"))
            Next
        End Using
        Dim dbf = MakeDbf("in.dbf", {Fld("INSTITUT", GetType(String), 4)}, {"A"}, {""}, {"B"})
        ManipulationLibrary.CloneTable(Nothing, dbf, Folder & "blank.dbf", Ascii)
        ' The dBASE file has only its one empty row to take.
        Assert.Equal(1, ManipulationLibrary.CopyTableData(Nothing, dbf, Folder & "blank.dbf", Ascii, True, "_BLANKS_", "INSTITUT"))
    End Sub

    <Fact>
    Public Sub AltersIndexesAndQueriesASQLiteTable()
        Dim file = MakeSQLite("a.sqlite", {"INSTITUT"}, {"B"}, {"A"}, {"B"})
        SQLite_Database.AddFieldsToTable(file, "Isolates", New List(Of DataField) From {New DataField With {.dbName = "ORGANISM", .dbType = FieldTypes.Text},
                                                                               New DataField With {.dbName = "MIC", .dbType = FieldTypes.Double_}})
        SQLite_Database.CreateFieldIndices(file, "Isolates", "IX", New List(Of String) From {"INSTITUT", "ORGANISM"})
        Using conn = Open(file), cmd As New SQLiteCommand("INSERT INTO Isolates (ORGANISM) VALUES ('eco')", conn)
            cmd.ExecuteNonQuery()
            ' The three rows made by MakeSQLite plus this insert make the last ID 4.
            Assert.Equal(4L, SQLite_Database.GetLastInsertID(conn))
            ' The inserted row has no INSTITUT. It comes back as an empty string, sorted before
            ' the letters.
            Assert.Equal({"", "A", "B"}, SQLite_Database.GetDistinctValues(conn, "Isolates", "INSTITUT"))
            Assert.Equal({"", "eco"}, SQLite_Database.GetAllDistinctValues(conn, "Isolates", New List(Of String) From {"INSTITUT", "ORGANISM"})("ORGANISM"))
        End Using
        SQLite_Database.RemoveFieldsFromTable(file, "Isolates", New List(Of String) From {"ORGANISM"})
        Using conn = Open(file)
            ' ORGANISM is gone, and the other fields keep their order and types.
            Assert.Equal({"ROW_IDX:INTEGER", "INSTITUT:TEXT", "MIC:DOUBLE"}, SQLite_Database.GetTableSchema_DataField(conn, "Isolates", False).Skip(1).Select(Function(f) $"{f.dbName}:{f.dbType}"))
        End Using
        ' Removing a field keeps all four rows.
        Assert.Equal(4L, SQLite_Database.GetRowCount(file, "Isolates"))
        SQLite_Database.DropTableIfExists(file, "Isolates")
        Assert.Empty(SQLite_Database.GetTables(file).Select("TABLE_NAME = 'Isolates'"))
    End Sub

    <Fact>
    Public Sub LikeFilterEscapesWildcardsWithACharacterNotInTheTerm()
        Dim esc As String = Nothing
        ' A term without "_" or "%" needs no escaping.
        Assert.False(SQLite_Database.LikeEscapeRequired("10A"))
        ' The term holds a backslash, so "/" is chosen as the escape instead. "_" and "%" are
        ' escaped, the backslash stays literal, and "%" at both ends makes the pattern a
        ' contains-match.
        Assert.Equal("%a/_\/%%", SQLite_Database.FormatLikeFilter("a_\%", esc))
        Assert.Equal("/", esc)
        ' An in-memory database checks the pattern with SQLite's own LIKE and ESCAPE.
        Using conn = Open(":memory:"), cmd As New SQLiteCommand("SELECT @v LIKE @p ESCAPE @e", conn)
            cmd.Parameters.AddWithValue("@p", SQLite_Database.FormatLikeFilter("10_A%", esc))
            cmd.Parameters.AddWithValue("@e", esc)
            cmd.Parameters.AddWithValue("@v", "x10_A%y")
            Assert.Equal(1L, cmd.ExecuteScalar())
            cmd.Parameters("@v").Value = "x10BA%y"
            ' The escaped "_" matches only a literal underscore, so "B" in its place fails.
            Assert.Equal(0L, cmd.ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub ReadsAndChecksDbaseFilesAndAddsTheirKeys()
        Dim file = MakeDbf("a.dbf", {Fld("ORGANISM", GetType(String), 3), Fld("SPEC_DATE", GetType(Date)), Fld("AGE", GetType(Double), 5, 1)},
                           {"eco", #2024-03-01#, 42.0}, {"sau", DBNull.Value, DBNull.Value})
        Assert.Equal(dBASE_Library.dBASE_FileStatus.Valid, dBASE_Library.IsValid_dBASE(file, Nothing, True))
        dBASE_Library.AddPrimaryKeyToTable(file, Ascii)
        Assert.Equal(1, dBASE_Library.FindTargetRowOffset(file, 1, Ascii))
        Assert.Equal(#2024-03-01#, dBASE_Library.GetColumnMinDate(file, "SPEC_DATE"))
        Assert.Equal({"eco", "sau"}, dBASE_Library.GetColumnDistinctValues(file, "ORGANISM"))
        Using reader As New dBASE_Library.Reader(file, Ascii)
            ' The dictionary maps each distinct text to the number of rows that hold it.
            Assert.Equal(1, reader.GetDistinctCountsForTextColumn("ORGANISM")("sau"))
        End Using

        ' With the first row marked deleted and no end-of-file byte, reading skips that row and
        ' stops at the last record.
        Dim bytes = IO.File.ReadAllBytes(file)
        ' In the dBASE format, bytes 8 and 9 give the header length, which is where the first
        ' record begins. Setting that record's first byte to "*" marks it deleted.
        bytes(BitConverter.ToUInt16(bytes, 8)) = AscW("*"c)
        IO.File.WriteAllBytes(file, bytes.Take(bytes.Length - 1).ToArray())
        ' The reads run on a task with a 30-second limit, so a reader that loops or waits past the
        ' last record fails the test instead of hanging it.
        Dim reads = Threading.Tasks.Task.Run(Function() (dBASE_Library.GetColumnMinDate(file, "SPEC_DATE"), dBASE_Library.GetColumnDistinctValues(file, "ORGANISM"),
                                                         dBASE_Library.ConvertToSQLite(file, Folder & "a.sqlite", False, Ascii)))
        Assert.True(reads.Wait(TimeSpan.FromSeconds(30)))
        ' The only row left has no date, so no minimum is found and Date.MinValue comes back.
        Assert.Equal(Date.MinValue, reads.Result.Item1)
        Assert.Equal({"sau"}, reads.Result.Item2)
        Using conn = Open(Folder & "a.sqlite"), cmd As New SQLiteCommand("SELECT group_concat([ORGANISM]) FROM [Isolates]", conn)
            ' The converted table holds only the row that was not deleted.
            Assert.Equal("sau", cmd.ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub DbaseHeaderHoldsFieldTypesAndLengths()
        Dim file = MakeDbf("a.dbf", {Fld("NAME", GetType(String), 5), Fld("SPEC_DATE", GetType(Date)), Fld("MIC", GetType(Double), 10, 2), Fld("QC", GetType(Boolean))},
                           {"ABCDEFG", #2024-01-02#, 3.5, True})
        Dim bytes = IO.File.ReadAllBytes(file)
        ' Bytes 10 and 11 give the record length: one deletion-flag byte plus 5 + 8 + 10 + 1 = 25.
        Assert.Equal(Of UShort)(25, BitConverter.ToUInt16(bytes, 10))
        ' Field descriptors are 32 bytes each, starting at offset 32. In each one, byte 11 is the
        ' type letter, byte 16 the length and byte 17 the decimal count.
        Assert.Equal({"C5.0", "D8.0", "N10.2", "L1.0"}, Enumerable.Range(0, 4).Select(Function(i) $"{ChrW(bytes(43 + 32 * i))}{bytes(48 + 32 * i)}.{bytes(49 + 32 * i)}"))
        ' The first record follows a header of 32 bytes, four descriptors and one terminator byte:
        ' 32 × 5 + 1 = 161. It reads as a blank deletion flag, "ABCDEFG" cut to 5, the date as
        ' eight digits, 3.5 right-aligned in 10 with two decimals, T, and then the end-of-file
        ' byte.
        Assert.Equal(" ABCDE20240102      3.50T" & ChrW(26), Ascii.GetString(bytes, 32 * 5 + 1, 26))
    End Sub

    <Fact>
    Public Sub ExtractsAnArchiveWith7za()
        ' The folder of the library's assembly, given with a trailing backslash as the other
        ' folders passed to Extract are.
        Dim programFolder = Path.GetDirectoryName(GetType(SevenZipCompression).Assembly.Location) & "\"
        IO.File.WriteAllText(Directory.CreateDirectory(Folder & "in").FullName & "/a.txt", "isolates")
        IO.Compression.ZipFile.CreateFromDirectory(Folder & "in", Folder & "a.zip")
        Assert.True(SevenZipCompression.Extract(programFolder, Folder & "a.zip", Folder & "out"))
        Assert.Equal("isolates", IO.File.ReadAllText(Folder & "out/a.txt"))
        ' A missing archive makes Extract return False.
        Assert.False(SevenZipCompression.Extract(programFolder, Folder & "none.zip", Folder & "out"))
    End Sub

    <Fact>
    Public Sub UpgradeCheckMarksAsciiConfigurationFilesAsUtf8()
        IO.File.WriteAllLines(Folder & "a.config", {"<?xml version=""1.0""?>", "<configuration/>"})
        ' An ASCII-only file needs no upgrade, but the call still adds the encoding line as the
        ' second line and backs up the file.
        Assert.False(ConfigurationHelper.UpgradeRequired(Folder & "a.config"))
        Assert.Equal(ConfigurationHelper.UTF8EncodingLine, IO.File.ReadAllLines(Folder & "a.config")(1))
        ' A second call adds nothing, so the backup folder still holds a single file.
        Assert.False(ConfigurationHelper.UpgradeRequired(Folder & "a.config"))
        Assert.Single(Directory.GetFiles(Folder & "Backup"))
        IO.File.WriteAllBytes(Folder & "b.config", {60, 233, 62, 10})
        Assert.True(ConfigurationHelper.UpgradeRequired(Folder & "b.config"))
    End Sub

    <Fact>
    Public Sub LinearRegressionFitsALineAndRefusesUnevenInput()
        Dim fit = Statistics.LinearRegression({1.0, 2, 3, 4}, {3.1, 4.9, 7.2, 8.8})
        ' Worked: x averages 2.5 and y 6.0. The sum of products of the deviations is 9.7 and the
        ' sum of squared x deviations is 5, so the slope is 9.7 / 5 = 1.94 and the intercept is
        ' 6.0 − 1.94 × 2.5 = 1.15.
        Assert.Equal({1.94, 1.15}, {Math.Round(fit.Slope, 6), Math.Round(fit.Intercept, 6)})
        Assert.True(fit.TrendingUp)
        ' Arrays of different lengths are refused.
        Assert.Throws(Of ArgumentException)(Sub() Statistics.LinearRegression({1.0}, {}))
    End Sub

    <Fact>
    Public Sub CommaDelimitedTextComesBackAsItWasEncoded()
        ' A comma and a quote in the text must both survive the round trip.
        Assert.Equal("a,""b", String_Ext.DecodeCommaDelimited(String_Ext.EncodeCommaDelimited("a,""b")))
    End Sub

    <Fact>
    Public Sub HipaaDatesOfPeopleOver89MoveToTheYearOf90()
        ' A person more than 89 years old at the reference date gets the first of January of the
        ' year 90 years before the reference date's year.
        Assert.Equal(#1934-01-01#, DateTimeExtensions.ToHipaaDate(#1920-06-15#, #2024-03-01#))
    End Sub

    <Fact>
    Public Sub ExcelColumnNamesRunFromAToZThenAA()
        ' This is bijective base 26: 27 = 26 + 1 is AA, 702 = 26 × 27 is ZZ, and 703 is the first
        ' name with three letters.
        Assert.Equal({"A", "Z", "AA", "AZ", "ZZ", "AAA", "AAZ"}, {1, 26, 27, 52, 702, 703, 728}.Select(Function(n) ExcelLibrary.GetExcelColumnName(n)))
    End Sub

    <Fact>
    Public Sub TemporaryFilesAreRemovedButThoseMarkedToKeep()
        Dim temp As New Dictionary(Of String, Boolean)
        For Each name In {"t1", "t2"}
            IO.File.WriteAllText(Folder & name, "")
            ' The last argument is True only for t2, which marks it to keep.
            FileHelper.AddTempFile(name, temp, Folder, , name = "t2")
        Next
        FileHelper.CleanUpTemporaryFiles(temp, Folder)
        Assert.Equal({False, True}, {IO.File.Exists(Folder & "t1"), IO.File.Exists(Folder & "t2")})
    End Sub
End Class
