Imports System.Data.SQLite
Imports System.Text
Imports TorroTec
Imports TorroTec.DataManipulation

Public Class TorroTecDataTests
    Implements IDisposable

    Private ReadOnly Dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName & "/"
    Private ReadOnly Ascii As Encoding = Encoding.ASCII

    Public Sub Dispose() Implements IDisposable.Dispose
        SQLiteConnection.ClearAllPools()
        Directory.Delete(Dir, True)
    End Sub

    ' An isolates table: <ROW_IDX>, then text columns filled by the code's insert command.
    Private Function MakeSQLite(name As String, columns As String(), ParamArray rows As String()()) As String
        Dim fields = {New DataField, New DataField With {.dbName = "ROW_IDX", .dbType = FieldTypes.Integer_}}.
            Concat(columns.Select(Function(c) New DataField With {.dbName = c, .dbType = FieldTypes.Text})).ToArray
        SQLite_Database.CreateSQLiteTableDef(Dir & name, "Isolates", fields)
        Using conn = Open(Dir & name), cmd = SQLite_Database.CreateInsertCommand(conn, "Isolates", fields.Skip(2).Prepend(New DataField).ToArray, Nothing)
            For Each row In rows
                For i = 0 To row.Length - 1
                    cmd.Parameters(i).Value = If(row(i), DBNull.Value)
                Next
                cmd.ExecuteNonQuery()
            Next
        End Using
        Return Dir & name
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
        Using writer As New dBASE_Library.Writer(Dir & name, fields.ToList, Ascii)
            For Each row In rows
                writer.UpdateOrAppendRecord(True, fields.Select(Function(f, i) (f.Key, row(i))).ToDictionary(Function(v) v.Key, Function(v) v.Item2))
            Next
        End Using
        Return Dir & name
    End Function

    <Fact>
    Public Sub ConcatenatesSQLiteIsolatesAddingNewFieldsAfterArchivingTheOldFile()
        Dim output = MakeSQLite("out.sqlite", {"INSTITUT"}, {"LAB1"})
        Dim input = MakeSQLite("in.sqlite", {"INSTITUT", "AMP_ND10"}, {"LAB2", "S"}, {"LAB3", "R"})
        Dim archived As New List(Of String)
        Dim archive = Sub(file As String, name As String, folder As String)
                          Using conn = Open(file)
                              archived.Add($"{name},{SQLite_Database.GetTableSchema(conn, "Isolates").Count}")
                          End Using
                      End Sub
        Call New Concatenator(input, output, Nothing, Dir, Ascii, archive).RunInThread()
        Assert.Equal({"out.sqlite,2"}, archived)
        Using conn = Open(output)
            Assert.Equal({"", "R", "S"}, SQLite_Database.GetDistinctValues(conn, "Isolates", "AMP_ND10"))
        End Using
        Dim fields As DataField() = Nothing, drugs As Integer
        ManipulationLibrary.GetFileStructure(Dir, "out.sqlite", fields, drugs, Nothing)
        Assert.Equal({"", "ROW_IDX", "INSTITUT", "AMP_ND10"}, fields.Select(Function(f) f.dbName & ""))
        Assert.Equal(1, drugs)
    End Sub

    <Fact>
    Public Sub ConcatenatingDbaseFilesWidensTextFieldsAndAddsNewOnes()
        Dim output = MakeDbf("out.dbf", {Fld("INSTITUT", GetType(String), 4)}, {"LAB1"})
        Dim input = MakeDbf("in.dbf", {Fld("INSTITUT", GetType(String), 8), Fld("AGE", GetType(Double), 6, 1)}, {"LABORAT2", 3.5})
        Call New Concatenator(input, output, Nothing, Dir, Ascii).RunInThread()
        Assert.Equal({"INSTITUT:8", "AGE:6"}, dBASE_Library.GetSchema(output, 0, 0).Skip(1).Select(Function(f) $"{f.dbName}:{f.dbLength}"))
        Using reader As New dBASE_Library.Reader(output, Ascii), table = reader.GetDataTable()
            Assert.Equal({"LAB1", DBNull.Value, "LABORAT2", CObj(3.5)}, table.Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray))
        End Using
    End Sub

    <Fact>
    Public Sub SplitOnABlankValueTakesEmptyAndNullRows()
        Dim input = MakeSQLite("in.sqlite", {"INSTITUT"}, {"A"}, {""}, {Nothing}, {"B"})
        Using conn = Open(input)
            For Each test In {("_BLANKS_", 2), ("A", 1)}
                Dim output = $"{Dir}{Guid.NewGuid():N}.sqlite"
                ManipulationLibrary.CloneTable(conn, input, output, Ascii)
                Assert.Equal(test.Item2, ManipulationLibrary.CopyTableData(conn, input, output, Ascii, True, test.Item1, "INSTITUT"))
            Next
        End Using
        Dim dbf = MakeDbf("in.dbf", {Fld("INSTITUT", GetType(String), 4)}, {"A"}, {""}, {"B"})
        ManipulationLibrary.CloneTable(Nothing, dbf, Dir & "blank.dbf", Ascii)
        Assert.Equal(1, ManipulationLibrary.CopyTableData(Nothing, dbf, Dir & "blank.dbf", Ascii, True, "_BLANKS_", "INSTITUT"))
    End Sub

    <Fact>
    Public Sub AltersIndexesAndQueriesASQLiteTable()
        Dim file = MakeSQLite("a.sqlite", {"INSTITUT"}, {"B"}, {"A"}, {"B"})
        SQLite_Database.AddFieldsToTable(file, "Isolates", New List(Of DataField) From {New DataField With {.dbName = "ORGANISM", .dbType = FieldTypes.Text},
                                                                               New DataField With {.dbName = "MIC", .dbType = FieldTypes.Double_}})
        SQLite_Database.CreateFieldIndices(file, "Isolates", "IX", New List(Of String) From {"INSTITUT", "ORGANISM"})
        Using conn = Open(file), cmd As New SQLiteCommand("INSERT INTO Isolates (ORGANISM) VALUES ('eco')", conn)
            cmd.ExecuteNonQuery()
            Assert.Equal(4L, SQLite_Database.GetLastInsertID(conn))
            Assert.Equal({"", "A", "B"}, SQLite_Database.GetDistinctValues(conn, "Isolates", "INSTITUT"))
            Assert.Equal({"", "eco"}, SQLite_Database.GetAllDistinctValues(conn, "Isolates", New List(Of String) From {"INSTITUT", "ORGANISM"})("ORGANISM"))
        End Using
        SQLite_Database.RemoveFieldsFromTable(file, "Isolates", New List(Of String) From {"ORGANISM"})
        Using conn = Open(file)
            Assert.Equal({"ROW_IDX:INTEGER", "INSTITUT:TEXT", "MIC:DOUBLE"}, SQLite_Database.GetTableSchema_DataField(conn, "Isolates", False).Skip(1).Select(Function(f) $"{f.dbName}:{f.dbType}"))
        End Using
        Assert.Equal(4L, SQLite_Database.GetRowCount(file, "Isolates"))
        SQLite_Database.DropTableIfExists(file, "Isolates")
        Assert.Empty(SQLite_Database.GetTables(file).Select("TABLE_NAME = 'Isolates'"))
    End Sub

    <Fact>
    Public Sub LikeFilterEscapesWildcardsWithACharacterNotInTheTerm()
        Dim esc As String = Nothing
        Assert.False(SQLite_Database.LikeEscapeRequired("10A"))
        Assert.Equal("%a/_\/%%", SQLite_Database.FormatLikeFilter("a_\%", esc))
        Assert.Equal("/", esc)
        Using conn = Open(":memory:"), cmd As New SQLiteCommand("SELECT @v LIKE @p ESCAPE @e", conn)
            cmd.Parameters.AddWithValue("@p", SQLite_Database.FormatLikeFilter("10_A%", esc))
            cmd.Parameters.AddWithValue("@e", esc)
            cmd.Parameters.AddWithValue("@v", "x10_A%y")
            Assert.Equal(1L, cmd.ExecuteScalar())
            cmd.Parameters("@v").Value = "x10BA%y"
            Assert.Equal(0L, cmd.ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub ReadsChecksKeysAndConvertsDbaseFiles()
        Dim file = MakeDbf("a.dbf", {Fld("ORGANISM", GetType(String), 3), Fld("SPEC_DATE", GetType(Date)), Fld("AGE", GetType(Double), 5, 1)},
                           {"eco", #2024-03-01#, 42.0}, {"sau", DBNull.Value, DBNull.Value})
        Assert.Equal(dBASE_Library.dBASE_FileStatus.Valid, dBASE_Library.IsValid_dBASE(file, Nothing, True))
        dBASE_Library.AddPrimaryKeyToTable(file, Ascii)
        Assert.Equal(1, dBASE_Library.FindTargetRowOffset(file, 1, Ascii))
        Assert.Equal(#2024-03-01#, dBASE_Library.GetColumnMinDate(file, "SPEC_DATE"))
        Assert.Equal({"eco", "sau"}, dBASE_Library.GetColumnDistinctValues(file, "ORGANISM"))
        Using reader As New dBASE_Library.Reader(file, Ascii)
            Assert.Equal(1, reader.GetDistinctCountsForTextColumn("ORGANISM")("sau"))
        End Using
        SQLite_Database.ConvertFileToSQLite(New FileName(file), Dir & "a.sqlite", True, Ascii)
        Using conn = Open(Dir & "a.sqlite"), cmd As New SQLiteCommand("SELECT ORGANISM, SPEC_DATE, AGE FROM Isolates ORDER BY ROW_IDX", conn), da As New SQLiteDataAdapter(cmd), dt As New DataTable
            da.Fill(dt)
            Assert.Equal({"eco", #2024-03-01#, 42.0, "sau", DBNull.Value, DBNull.Value}, dt.Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray))
        End Using
    End Sub

    <Fact>
    Public Sub DbaseHeaderHoldsFieldTypesAndLengths()
        Dim file = MakeDbf("a.dbf", {Fld("NAME", GetType(String), 5), Fld("SPEC_DATE", GetType(Date)), Fld("MIC", GetType(Double), 10, 2), Fld("QC", GetType(Boolean))},
                           {"ABCDEFG", #2024-01-02#, 3.5, True})
        Dim bytes = IO.File.ReadAllBytes(file)
        Assert.Equal(Of UShort)(25, BitConverter.ToUInt16(bytes, 10))
        Assert.Equal({"C5.0", "D8.0", "N10.2", "L1.0"}, Enumerable.Range(0, 4).Select(Function(i) $"{ChrW(bytes(43 + 32 * i))}{bytes(48 + 32 * i)}.{bytes(49 + 32 * i)}"))
        Assert.Equal(" ABCDE20240102      3.50T" & ChrW(26), Ascii.GetString(bytes, 32 * 5 + 1, 26))
    End Sub

    <Fact>
    Public Sub ConcatenatesTextFilesKeepingOneHeader()
        IO.File.WriteAllLines(Dir & "1.csv", {"ID,LAB", "1,A"})
        IO.File.WriteAllLines(Dir & "2.csv", {"ID,LAB", "2,B"})
        Text_Concatenator.ConcatenateFilesMatchingPattern(Dir, "*.csv", Dir & "all.txt")
        Dim lines = IO.File.ReadAllLines(Dir & "all.txt")
        Assert.Equal({"ID,LAB", "1,A", "2,B"}, lines.Take(1).Concat(lines.Skip(1).OrderBy(Function(l) l)))
    End Sub

    <Fact>
    Public Sub SendsEmailWithAttachmentToTheSmtpServer()
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        IO.File.WriteAllText(Dir & "report.csv", "ID,LAB")
        Using server = Process.Start(New ProcessStartInfo("/usr/bin/python3", $"-m aiosmtpd -n -l 127.0.0.1:{port} -c aiosmtpd.handlers.Mailbox {Dir}mail") With {.UseShellExecute = False})
            Try
                Do Until Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpListeners().Any(Function(e) e.Port = port)
                    Threading.Thread.Sleep(100)
                Loop
                EmailNotification.SendEmail(New List(Of String) From {"lab@example.org"}, "Daily run", "Done", "tool@example.org", "127.0.0.1", port, "tool",
                                            EmailNotification.GenerateSecureString("pw"), False, Dir & "missing.csv", New List(Of String) From {Dir & "report.csv"})
                Dim message = IO.File.ReadAllText(Directory.GetFiles(Dir & "mail/new").Single())
                Assert.Contains("Subject: Daily run", message)
                Assert.Contains("name=report.csv", message)
            Finally
                server.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ExtractsAnArchiveWith7za()
        Dim programFolder = Path.GetDirectoryName(GetType(SevenZipCompression).Assembly.Location) & "\"
        IO.File.WriteAllText(Directory.CreateDirectory(Dir & "in").FullName & "/a.txt", "isolates")
        IO.Compression.ZipFile.CreateFromDirectory(Dir & "in", Dir & "a.zip")
        Assert.True(SevenZipCompression.Extract(programFolder, Dir & "a.zip", Dir & "out"))
        Assert.Equal("isolates", IO.File.ReadAllText(Dir & "out/a.txt"))
        Assert.False(SevenZipCompression.Extract(programFolder, Dir & "none.zip", Dir & "out"))
    End Sub

    <Fact>
    Public Sub UpgradeCheckMarksAsciiConfigurationFilesAsUtf8()
        IO.File.WriteAllLines(Dir & "a.config", {"<?xml version=""1.0""?>", "<configuration/>"})
        Assert.False(ConfigurationHelper.UpgradeRequired(Dir & "a.config"))
        Assert.Equal(ConfigurationHelper.UTF8EncodingLine, IO.File.ReadAllLines(Dir & "a.config")(1))
        Assert.False(ConfigurationHelper.UpgradeRequired(Dir & "a.config"))
        Assert.Single(Directory.GetFiles(Dir & "Backup"))
        IO.File.WriteAllBytes(Dir & "b.config", {60, 233, 62, 10})
        Assert.True(ConfigurationHelper.UpgradeRequired(Dir & "b.config"))
    End Sub

    <Fact>
    Public Sub HelpersHashFitParseAndFormat()
        IO.File.WriteAllText(Dir & "a.txt", "abc")
        Assert.Equal("BA7816BF8F01CFEA414140DE5DAE2223B00361A396177A9CB410FF61F20015AD", FileHashing.ComputeFileHash(Dir & "a.txt"))
        Using lab As New Hashing("lab"), other As New Hashing("other")
            Assert.Matches("^_\d{8}_$", lab.HashString("P1"))
            Assert.NotEqual(lab.HashString("P1"), other.HashString("P1"))
        End Using
        Dim fit = Statistics.LinearRegression({1.0, 2, 3, 4}, {3.1, 4.9, 7.2, 8.8})
        Assert.Equal({1.94, 1.15}, {Math.Round(fit.Slope, 6), Math.Round(fit.Intercept, 6)})
        Assert.True(fit.TrendingUp)
        Assert.Throws(Of ArgumentException)(Sub() Statistics.LinearRegression({1.0}, {}))
        Assert.Equal({1.633, 2}, {Math.Round({2L, 4, 6}.StandardDeviation(False), 3), {2L, 4, 6}.StandardDeviation(True)})
        Dim count As Integer, parts As String() = Nothing
        Misc.ParseDelimitedLine("a, ""b,c"" ,,d", ",", True, count, parts, 0)
        Assert.Equal({Nothing, "a", "b,c", "", "d"}, parts)
        Assert.Equal({"10", "1g", "0.5", ""}, {"10 mcg", "1000", "0.5", "x"}.Select(Function(p) Misc.MakeShortPotency(p)))
        Assert.Equal({"1500ms", "1 hour, 2 minutes"}, {1.5, 3720}.Select(Function(s) Misc.FormatTimespan(TimeSpan.FromSeconds(s))))
        Assert.Equal("a''[[]b[]][*][%]", "a'[b]*%".EscapeRowFilterTerm())
        Assert.Equal("a,""b", String_Ext.DecodeCommaDelimited(String_Ext.EncodeCommaDelimited("a,""b")))
        Assert.Equal(#1934-01-01#, DateTimeExtensions.ToHipaaDate(#1920-06-15#, #2024-03-01#))
        Assert.Equal(437, EncodingHelper.DOS_Encodings.Single(Function(e) e.CodePage = 437).CodePage)
        Assert.Equal({"A", "Z", "AA", "AZ", "ZZ", "AAA", "AAZ"}, {1, 26, 27, 52, 702, 703, 728}.Select(Function(n) ExcelLibrary.GetExcelColumnName(n)))
        Dim temp As New Dictionary(Of String, Boolean)
        For Each name In {"t1", "t2"}
            IO.File.WriteAllText(Dir & name, "")
            FileHelper.AddTempFile(name, temp, Dir, , name = "t2")
        Next
        FileHelper.CleanUpTemporaryFiles(temp, Dir)
        Assert.Equal({False, True}, {IO.File.Exists(Dir & "t1"), IO.File.Exists(Dir & "t2")})
    End Sub
End Class
