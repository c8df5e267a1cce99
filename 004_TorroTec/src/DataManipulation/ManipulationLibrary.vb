#Region "Imports"

Imports System.IO
Imports TorroTec.DataManipulation
Imports TorroTec.TorroTec_Resources

#End Region ' Imports

Namespace DataManipulation

    ''' <summary>
    ''' This module contains routines for modifying tables that are in the Access database.
    ''' </summary>
    Public Module ManipulationLibrary

        ''' <summary>
        ''' Name of the column reserved for row ordering within views
        ''' </summary>
        Public ReadOnly Property RowIndexColumnName As String = "ROW_IDX"

        ''' <summary>
        ''' Passing this value as the split value selects the rows whose split column is NULL or
        ''' empty, the same as passing a blank value.
        ''' </summary>
        Public ReadOnly Property BlankInstitutionCodeReplacement As String = "_BLANKS_"

        ''' <summary>
        ''' Pseudo-random number generator provides non-repetitive output
        ''' </summary>
        Private ReadOnly Property RandomNumberGenerator As New Random

        ''' <summary>
        ''' This function copies table data from a source file to a destination file, optionally splitting the output data
        ''' </summary>
        ''' <param name="inputConnection">Connection to be used for reading data from an in-memory SQLite database</param>
        ''' <param name="inputFile">Data file (.MDB, .DBF) or table name (.SQLITE)</param>
        ''' <param name="outputFile"></param>
        ''' <param name="dBaseEncoding"></param>
        ''' <param name="splitOnValue">Defaults to FALSE - only applies to split file operation.</param>
        ''' <param name="splitVal">Defaults to NULL - file path for data destination, may contain values for replacement (only applies to split file operation).</param>
        ''' <param name="splitColumnHeader">Column on which to split the table data (defaults to INSTITUTION_CODE)</param>
        ''' <param name="selectedFields">Table fields to be selected (if NULL or an empty list, select all fields).</param>
        ''' <returns>Number of records in the destination file</returns>
        ''' <remarks></remarks>
        Public Function CopyTableData(ByVal inputConnection As SQLite.SQLiteConnection, ByVal inputFile As String, ByVal outputFile As String, ByVal dBaseEncoding As System.Text.Encoding, Optional ByVal splitOnValue As Boolean = False, Optional ByVal splitVal As String = "", Optional ByVal splitColumnHeader As String = "", Optional ByVal selectedFields As List(Of String) = Nothing) As Integer

            ' The SQLite branch copies inside the connection's own database by attaching the
            ' output file; the .DBF branch moves records one at a time.
            If outputFile.IsSQLite Then

                ' With no field list, every column of the isolates table on inputConnection is
                ' copied. <ROW_IDX> is removed next in either case.
                If selectedFields Is Nothing OrElse selectedFields.Count = 0 Then
                    ' Select all fields
                    selectedFields = (From f As KeyValuePair(Of String, dBASE_Field) In SQLite_Database.GetTableSchema(inputConnection,
                                                                                                                       AccessManipulationLibrary.IsolatesTableName,
                                                                                                                       True)
                                      Select f.Key).ToList
                End If

                ' Exclude the <ROW_IDX> column from the select clause
                selectedFields = selectedFields.Except({RowIndexColumnName}).ToList

                ' Each name is bracket-quoted with ] doubled, so a field named a]b becomes [a]]b].
                Dim fieldString As String = String.Join(", ", (From f As String In selectedFields
                                                                Select $"[{f.Replace("]", "]]")}]").ToArray)

                Dim splitColumn As String = If(splitColumnHeader, String.Empty).Replace("]", "]]")

                Dim selectClause As String

                If splitOnValue Then

                    ' For a blank split value, rows whose column is NULL and rows holding a
                    ' zero-length string are both copied; @splitVal is bound to an empty string
                    ' below for the second case. Any other value matches by equality only, so NULL
                    ' rows are left out.
                    If String.IsNullOrWhiteSpace(splitVal) OrElse splitVal = BlankInstitutionCodeReplacement Then
                        ' The case where the column value is a zero-length string or NULL
                        selectClause = $"INSERT INTO [OutputDB].[{AccessManipulationLibrary.IsolatesTableName}] ({fieldString}) SELECT {fieldString} FROM [{AccessManipulationLibrary.IsolatesTableName}] WHERE [{splitColumn}] IS NULL OR [{splitColumn}] = @splitVal"
                    Else
                        selectClause = $"INSERT INTO [OutputDB].[{AccessManipulationLibrary.IsolatesTableName}] ({fieldString}) SELECT {fieldString} FROM [{AccessManipulationLibrary.IsolatesTableName}] WHERE [{splitColumn}] = @splitVal"
                    End If

                Else
                    selectClause = $"INSERT INTO [OutputDB].[{AccessManipulationLibrary.IsolatesTableName}] ({fieldString}) SELECT {fieldString} FROM [{AccessManipulationLibrary.IsolatesTableName}]"
                End If

                ' The timeout is 3600 seconds, one hour, to allow for large copies.
                Using dataCommand As New SQLite.SQLiteCommand(selectClause, inputConnection) With { ' Read data
                        .CommandTimeout = 3600
                    }

                    ' The output file must be attached before the command runs, because the INSERT
                    ' names its target as [OutputDB]. The SELECT reads from the table on
                    ' inputConnection itself.
                    SQLite_Database.AttachDatabase(inputConnection, outputFile, "OutputDB")

                    Dim outputRecords As Integer

                    Try
                        If splitOnValue Then
                            If String.IsNullOrWhiteSpace(splitVal) OrElse splitVal = BlankInstitutionCodeReplacement Then
                                dataCommand.Parameters.AddWithValue("@splitVal", String.Empty) ' The case where the column value is a zero-length string or NULL
                            Else
                                dataCommand.Parameters.AddWithValue("@splitVal", splitVal)
                            End If
                        End If

                        ' ExecuteNonQuery returns the number of rows inserted into the attached
                        ' output table.
                        outputRecords = dataCommand.ExecuteNonQuery
                    Finally
                        If outputFile.IsSQLite Then
                            ' Detaching frees the OutputDB alias so a later call on the same
                            ' connection can attach under that name again. This runs whether or
                            ' not ExecuteNonQuery succeeds.
                            SQLite_Database.DetachDatabase(inputConnection, "OutputDB")
                        End If
                    End Try

                    Return outputRecords
                End Using

            Else ' Copying to DBF

                ' For CALNEVIO file and (if applicable) write header to the output data file
                Dim splitValLookup As Dictionary(Of String, String) = Nothing

                ' splitValLookup stays Nothing when not splitting. A blank or _BLANKS_ value is
                ' stored as an empty string, matching the SQLite branch.
                If splitOnValue Then
                    splitValLookup = New Dictionary(Of String, String)
                    If String.IsNullOrWhiteSpace(splitVal) OrElse splitVal = BlankInstitutionCodeReplacement Then
                        splitValLookup.Add(splitColumnHeader, String.Empty) ' The case where the column value is a zero-length string or NULL
                    Else
                        splitValLookup.Add(splitColumnHeader, splitVal)
                    End If
                End If

                Dim copiedRecords As Integer = 0

                ' Here writer holds the Reader over the input file and reader holds the Writer to
                ' the output file.
                Using writer As New dBASE_Library.Reader(inputFile,
                                           dBaseEncoding,
                                           Nothing,
                                           False,
                                           False,
                                           Nothing)

                    ' The written layout comes from the existing output file's schema, not from
                    ' the input, so the output file must already exist.
                    Using reader As New dBASE_Library.Writer(outputFile,
                                               ConvertDataFieldRepresentation(dBASE_Library.GetSchema(outputFile, 0, 0)),
                                               dBaseEncoding)

                        Dim currentRecord As Dictionary(Of String, Object) = writer.GetNextRecord(False,
                                                                                                  splitValLookup,
                                                                                                  True)

                        While currentRecord IsNot Nothing

                            ' The returned count is the number of records passed to
                            ' UpdateOrAppendRecord, not a count read back from the output file.
                            copiedRecords += 1

                            reader.UpdateOrAppendRecord(True,
                                                        currentRecord)

                            currentRecord = writer.GetNextRecord(False,
                                                                 splitValLookup,
                                                                 True)

                        End While

                    End Using

                End Using

                Return copiedRecords
            End If
        End Function

        ''' <summary>
        ''' Generates a connection string for a database file
        ''' </summary>
        ''' <param name="databaseDirectory"></param>
        ''' <returns></returns>
        Public Function GetDBaseConnectionString(ByVal databaseDirectory As String) As String

            ' The trailing backslash makes the data source a directory path. An empty or null
            ' directory is passed on unchanged.
            If Not String.IsNullOrEmpty(databaseDirectory) AndAlso Not databaseDirectory.EndsWith("\") Then
                databaseDirectory &= "\"
            End If

            ' With the dBASE extended properties the data source is a directory, and each .DBF
            ' file in it is a table.
            Return $"Provider=Microsoft.ACE.OLEDB.12.0;" &
                   $"Data Source='{databaseDirectory}';" &
                   "Extended Properties=dBASE 5.0;" &
                   "User ID=Admin;" &
                   "Password=;" &
                   "OLE DB Services=-1;"

        End Function

        ''' <summary>
        ''' This function generates a temporary file name
        ''' </summary>
        ''' <param name="outputDirectory"></param>
        ''' <param name="extension"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTempFileName(ByVal outputDirectory As String,
                                        Optional extension As String = "DBF") As String

            Dim result As String

            If Not String.IsNullOrEmpty(outputDirectory) AndAlso Not outputDirectory.EndsWith("\") Then
                outputDirectory &= "\"
            End If

            Do
                ' Next excludes its upper bound, so names are eight digits from 10000000 to
                ' 99999998. The loop only checks that no such file exists yet; the file is not
                ' created here.
                result = $"{outputDirectory}{RandomNumberGenerator.Next(10000000, 99999999)}.{extension}"
            Loop While File.Exists(result)

            Return result
        End Function

        ''' <summary>
        ''' This function creates a copy of an empty table
        ''' </summary>
        ''' <param name="connection">Database connection</param>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="dBaseEncoding"></param>
        ''' <param name="predeterminedFields"></param>
        ''' <remarks></remarks>
        Public Sub CloneTable(ByVal connection As IDbConnection,
                              ByVal source As String,
                              ByVal dest As String,
                              ByVal dBaseEncoding As System.Text.Encoding,
                              Optional predeterminedFields As List(Of KeyValuePair(Of String, dBASE_Field)) = Nothing)

            Dim sourceFields As List(Of KeyValuePair(Of String, dBASE_Field))

            ' For a SQLite destination the fields come from the isolates table on the given
            ' connection and source is not read; for .DBF they come from the source file.
            If predeterminedFields Is Nothing Then

                If dest.IsSQLite Then
                    sourceFields = SQLite_Database.GetTableSchema(connection,
                                                                  AccessManipulationLibrary.IsolatesTableName,
                                                                  True)
                Else
                    sourceFields = ConvertDataFieldRepresentation(dBASE_Library.GetSchema(source, 0, 0))
                End If

            Else
                sourceFields = predeterminedFields
            End If

            ' Only the structure is created; no rows are copied.
            If dest.IsSQLite Then

                Using dataConnection As New SQLite.SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(dest, False))
                    dataConnection.Open()

                    ' Create an empty table in the output database with the same structure
                    SQLite_Database.CreateSQLiteTableDef(dataConnection, AccessManipulationLibrary.IsolatesTableName, sourceFields)
                End Using

            Else

                ' Create an empty table in the output database with the same structure
                Using writer As New dBASE_Library.Writer(dest,
                                           sourceFields,
                                           dBaseEncoding)
                End Using

            End If
        End Sub

        ''' <summary>
        ''' This function upgrades a .DBF file, adding new fields and enlarging existing fields specified by the user
        ''' </summary>
        ''' <param name="destFile">Full file path of the table to be upgraded.</param>
        ''' <param name="additionalFields"></param>
        ''' <param name="enlargedFields"></param>
        ''' <param name="destFileDisplayName">Display name used to identify the file being modified (only displays if emitMessages=TRUE).</param>
        ''' <param name="dBaseEncoding"></param>
        ''' <param name="emitMessages">If TRUE, write progress to the console window.</param>
        ''' <remarks></remarks>
        Public Sub UpgradeTable(ByVal destFile As String,
                                  ByVal additionalFields As List(Of KeyValuePair(Of String, dBASE_Field)),
                                  ByVal enlargedFields As List(Of KeyValuePair(Of String, dBASE_Field)),
                                  ByVal destFileDisplayName As String,
                                  ByVal dBaseEncoding As System.Text.Encoding,
                                  Optional emitMessages As Boolean = True)

            Dim existingFields As List(Of KeyValuePair(Of String, dBASE_Field))

            If destFile.IsSQLite Then
                Using dataConnection As New SQLite.SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(destFile, False))
                    dataConnection.Open()
                    existingFields = SQLite_Database.GetTableSchema(dataConnection, AccessManipulationLibrary.IsolatesTableName, True)
                End Using
            Else
                existingFields = ConvertDataFieldRepresentation(dBASE_Library.GetSchema(destFile, 0, 0))
            End If

            If additionalFields.Count > 0 Then ' Add new field(s) to database and copy data

                If emitMessages Then
                    Console.WriteLine(String.Format("Adding ({0}) to {1}", String.Join(", ", (From f As KeyValuePair(Of String, dBASE_Field) In additionalFields
                                                                                               Select f.Key).ToList), destFileDisplayName))
                End If

                ' New fields are appended after the existing ones, so existing columns keep their
                ' ordinal positions.
                existingFields.AddRange(additionalFields)

            End If

            ' SQLite tables are never enlarged here; only .DBF files receive the larger
            ' definitions.
            If Not destFile.IsSQLite AndAlso enlargedFields.Count > 0 Then

                If emitMessages Then
                    Console.WriteLine(String.Format("Enlarging ({0}) in {1}", String.Join(", ", (From f As KeyValuePair(Of String, dBASE_Field) In enlargedFields
                                                                                                  Select f.Key).ToList), destFileDisplayName))
                End If

                For Each enlargeField As KeyValuePair(Of String, dBASE_Field) In enlargedFields
                    ' Enlarge selected fields
                    Dim updateField As KeyValuePair(Of String, dBASE_Field) = existingFields.First(Function(f) f.Key = enlargeField.Key)
                    existingFields(existingFields.IndexOf(updateField)) = enlargeField
                Next

            End If

            Dim rowIdx As Integer = existingFields.FindIndex(Function(f) f.Key = RowIndexColumnName)

            ' Index 0 means the column is already first and -1 means there is none; only a later
            ' position is moved. Added fields are appended at the end, so this keeps <ROW_IDX>
            ' ahead of them.
            If rowIdx > 0 Then ' Move the <ROW_IDX> column back to first (ordinal placement) position
                Dim extractedField As KeyValuePair(Of String, dBASE_Field) = existingFields(rowIdx)
                existingFields.RemoveAt(rowIdx)
                existingFields.Insert(0, extractedField)
            End If

            Dim fromDBases As IEnumerable(Of KeyValuePair(Of String, dBASE_Field)) = existingFields.Except(additionalFields) ' Put the existing fields first for ordinal placement

            If destFile.IsSQLite Then

                If additionalFields.Count > 0 Then ' Add new field(s) to table

                    Dim sqliteFields As New List(Of KeyValuePair(Of String, dBASE_Field))

                    ' The empty pair holds the <ROW_IDX> position, because
                    ' ConvertDataFieldRepresentation drops the first element with Skip(1). Without
                    ' it the first added field would be lost.
                    sqliteFields.Add(New KeyValuePair(Of String, dBASE_Field)) ' <ROW_IDX> column

                    ' MapTypeToCALNEVIO throws ArgumentException for types it has no case for, such
                    ' as Long or Short, so such additional fields stop the upgrade here.
                    Dim genericFields As List(Of DataField) = ConvertDataFieldRepresentation(sqliteFields.Concat(additionalFields).ToList)

                    Using sqliteConn As New SQLite.SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(destFile, False))
                        sqliteConn.Open()
                        ' Only the new columns are added; existing SQLite columns are left as they
                        ' are, even when listed as enlarged.
                        SQLite_Database.AddFieldsToTable(sqliteConn,
                                                         AccessManipulationLibrary.IsolatesTableName,
                                                         genericFields)
                    End Using

                End If

            Else

                ' Upgrade .DBF file

                If emitMessages Then
                    Console.WriteLine("Creating table template")
                End If

                ' The temporary file is placed in the same directory as the target, so the move
                ' below only renames it into place.
                Dim newDBFFilePath As String = GetTempFileName(Path.GetDirectoryName(destFile))

                Using writer As New dBASE_Library.Reader(destFile,
                                           dBaseEncoding,
                                           Nothing,
                                           False,
                                           False,
                                           Nothing)

                    Using reader As New dBASE_Library.Writer(newDBFFilePath,
                                               existingFields,
                                               dBaseEncoding)

                        If emitMessages Then
                            Console.WriteLine("Copying table data into upgraded template")
                        End If

                        ' Unlike CopyTableData, no split lookup is passed here.
                        Dim currentRecord As Dictionary(Of String, Object) = writer.GetNextRecord(False, Nothing, False)

                        While currentRecord IsNot Nothing
                            reader.UpdateOrAppendRecord(True, currentRecord)
                            currentRecord = writer.GetNextRecord(False, Nothing, False)
                        End While

                    End Using

                End Using

                ' Both files are closed by the Using blocks before this point. If Move fails after
                ' Delete, the upgraded data remains only in the temporary file.
                File.Delete(destFile)
                File.Move(newDBFFilePath, destFile)
            End If
        End Sub

        ''' <summary>
        ''' This function retrieves the field names from an Access table
        ''' </summary>
        ''' <param name="connection">Open database connection</param>
        ''' <param name="outputFile">Full file path</param>
        Public Function GetFieldNames(ByVal connection As System.Data.OleDb.OleDbConnection, ByVal outputFile As String) As List(Of String)

            Dim result As New List(Of String)
            Dim schema As DataTable

            ' The restriction array is catalog, schema, table, column, with the table named by the
            ' file name without its extension. Rows come back in provider order, unlike
            ' Get_dBaseSchemaDataTable, which sorts them.
            schema = connection.GetSchema(OleDb.OleDbMetaDataCollectionNames.Columns,
                                          New String() {Nothing, Nothing, Path.GetFileNameWithoutExtension(outputFile), Nothing})

            For Each row As DataRow In schema.Rows
                result.Add(row(3).ToString)
            Next

            Return result
        End Function

        ''' <summary>
        ''' This function retrieves the column schema for an .MDB table
        ''' </summary>
        ''' <param name="connection">Open database connection</param>
        ''' <param name="mappedFile">Full file path</param>
        ''' <returns></returns>
        Public Function Get_dBaseSchemaDataTable(ByVal connection As System.Data.OleDb.OleDbConnection,
                                                 ByVal mappedFile As String) As DataTable

            Using schema As DataTable = connection.GetSchema(OleDb.OleDbMetaDataCollectionNames.Columns,
                                                             New String() {Nothing, Nothing, Path.GetFileNameWithoutExtension(mappedFile), Nothing})

                ' ToTable returns a sorted copy, so disposing the original schema table at the end
                ' of the Using block does not affect the result.
                schema.DefaultView.Sort = "ORDINAL_POSITION ASC"

                Return schema.DefaultView.ToTable
            End Using
        End Function

        ''' <summary>
        ''' This function retrieves the column schema for an .MDB table
        ''' </summary>
        ''' <param name="connection">Open database connection</param>
        ''' <param name="mappedFile">Full file path</param>
        Public Function GetTableSchema(ByVal connection As System.Data.OleDb.OleDbConnection,
                                       ByVal mappedFile As String) As List(Of KeyValuePair(Of String, dBASE_Field))

            Dim result As New List(Of KeyValuePair(Of String, dBASE_Field))

            Using dBaseSchema As DataTable = Get_dBaseSchemaDataTable(connection,
                                                                      mappedFile)

                For Each row As DataRow In dBaseSchema.Rows

                    Dim fieldName As String = row(3).ToString
                    ' Columns are read by ordinal from the OLE DB COLUMNS rowset: 3 is
                    ' COLUMN_NAME, 11 DATA_TYPE, 13 CHARACTER_MAXIMUM_LENGTH, 15 NUMERIC_PRECISION
                    ' and 16 NUMERIC_SCALE. A DBNull DATA_TYPE fails the conversion to Integer.
                    Dim dataTypeCode As Integer = row(11)
                    Dim fieldDataType As Type = Map_dBASE_DataType(dataTypeCode)

                    Dim strLen As Long = 0
                    Dim decimalPrecision As Long = 0
                    Dim decimalScale As Long = 0

                    Dim charMaxLength As Object = row(13)
                    Dim numPrecision As Object = row(15)
                    Dim numScale As Object = row(16)

                    ' A string length is taken only when the provider reports one, and precision
                    ' and scale only when both are present. Otherwise they stay 0.
                    If fieldDataType Is GetType(String) AndAlso Not IsDBNull(charMaxLength) Then
                        strLen = charMaxLength
                    ElseIf fieldDataType Is GetType(Decimal) AndAlso Not IsDBNull(numPrecision) AndAlso Not IsDBNull(numScale) Then
                        decimalPrecision = numPrecision
                        decimalScale = numScale
                    End If

                    Dim dbaseField As New dBASE_Field(fieldDataType, strLen, decimalPrecision, decimalScale)
                    Dim dbaseFieldDef As New KeyValuePair(Of String, dBASE_Field)(fieldName, dbaseField)

                    result.Add(dbaseFieldDef)
                Next
            End Using

            Return result
        End Function

        ''' <summary>
        ''' This command modifies the table structure (expanding existing fields as necessary and adding new fields)
        ''' </summary>
        ''' <param name="connection">Database connection</param>
        ''' <param name="inputFile"></param>
        ''' <param name="outputFile"></param>
        ''' <param name="dBaseEncoding"></param>
        ''' <param name="createArchive"></param>
        ''' <param name="archiveOutputDirectory"></param>
        ''' <param name="outputFileName"></param>
        ''' <param name="predeterminedFields"></param>
        Public Sub MakeTableModifications(ByVal connection As SQLite.SQLiteConnection,
                                          ByVal inputFile As String,
                                          ByVal outputFile As String,
                                          ByVal dBaseEncoding As System.Text.Encoding,
                                          Optional ByVal createArchive As Action(Of String,
                                                                                    String,
                                                                                    String) = Nothing,
                                          Optional ByVal archiveOutputDirectory As String = "",
                                          Optional ByVal outputFileName As String = "",
                                          Optional predeterminedFields As List(Of KeyValuePair(Of String, dBASE_Field)) = Nothing)

            ' When the output file is missing, only an empty table is created; no records are
            ' copied here.
            If Not File.Exists(outputFile) Then

                ' Create new output .DBF file
                CloneTable(connection,
                           inputFile,
                           outputFile,
                           dBaseEncoding,
                           predeterminedFields)
            Else

                ' Determine fields and record counts for input and output files
                Dim sourceFields As List(Of KeyValuePair(Of String, dBASE_Field))

                If predeterminedFields Is Nothing Then

                    If outputFile.IsSQLite Then
                        sourceFields = SQLite_Database.GetTableSchema(connection,
                                                                      AccessManipulationLibrary.IsolatesTableName,
                                                                      True)
                    Else
                        sourceFields = ConvertDataFieldRepresentation(dBASE_Library.GetSchema(inputFile, 0, 0))
                    End If

                Else
                    sourceFields = predeterminedFields
                End If

                Dim destFields As List(Of KeyValuePair(Of String, dBASE_Field))

                If outputFile.IsSQLite Then
                    Using dataConnection As New SQLite.SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(outputFile, False))
                        dataConnection.Open()
                        destFields = SQLite_Database.GetTableSchema(dataConnection, AccessManipulationLibrary.IsolatesTableName, True)
                    End Using
                Else
                    destFields = ConvertDataFieldRepresentation(dBASE_Library.GetSchema(outputFile, 0, 0))
                End If

                Dim newFields As List(Of KeyValuePair(Of String, dBASE_Field)) = DetermineNewFields(sourceFields, destFields)
                Dim enlargedFields As List(Of KeyValuePair(Of String, dBASE_Field)) = DetermineEnlargedFields(sourceFields, destFields)

                ' Enlarged fields alone trigger an upgrade only for .DBF output; for SQLite output
                ' only new fields do.
                If newFields.Count <> 0 OrElse (Not outputFile.IsSQLite AndAlso enlargedFields.Count <> 0) Then
                    ' Upgrade output structure

                    If String.IsNullOrWhiteSpace(outputFileName) Then
                        outputFileName = Path.GetFileNameWithoutExtension(outputFile)
                    End If

                    ' The archive callback runs before UpgradeTable, so it receives the file with
                    ' its old structure.
                    If createArchive IsNot Nothing Then
                        createArchive(outputFile,
                                      outputFileName,
                                      archiveOutputDirectory)
                    End If

                    ' Progress messages are always written to the console on this path.
                    UpgradeTable(outputFile,
                                 newFields,
                                 enlargedFields,
                                 outputFileName,
                                 dBaseEncoding, True)

                End If

            End If
        End Sub

        ''' <summary>
        ''' This function identifies any fields that do not exist in a destination file structure
        ''' </summary>
        ''' <param name="sourceFields"></param>
        ''' <param name="destFields"></param>
        ''' <returns></returns>
        Public Function DetermineNewFields(ByVal sourceFields As List(Of KeyValuePair(Of String, dBASE_Field)),
                                           ByVal destFields As List(Of KeyValuePair(Of String, dBASE_Field))) As List(Of KeyValuePair(Of String, dBASE_Field))
            ' Fields are matched by name only; type and size differences are left to
            ' DetermineEnlargedFields and DetermineMismatchedFields. Source order is kept.
            Return (From sf As KeyValuePair(Of String, dBASE_Field) In sourceFields
                    Where Not destFields.Exists(Function(df) sf.Key = df.Key)).ToList
        End Function

        ''' <summary>
        ''' This function identifies string fields that need to be enlarged based on a comparison to the destination file structure
        ''' </summary>
        ''' <param name="sourceFields"></param>
        ''' <param name="destFields"></param>
        ''' <returns></returns>
        Public Function DetermineEnlargedFields(ByVal sourceFields As List(Of KeyValuePair(Of String, dBASE_Field)),
                                                ByVal destFields As List(Of KeyValuePair(Of String, dBASE_Field))) As List(Of KeyValuePair(Of String, dBASE_Field))
            ' Only string fields of the same type on both sides with a longer source length
            ' qualify. A source length of 50 against a destination of 20 qualifies; a type change
            ' never does, since DetermineMismatchedFields reports those.
            Return (From sf As KeyValuePair(Of String, dBASE_Field) In sourceFields
                    Where destFields.Exists(Function(df) sf.Key = df.Key AndAlso
                                                         sf.Value.FieldType Is df.Value.FieldType AndAlso
                                                         sf.Value.FieldType Is GetType(String) AndAlso
                                                         sf.Value.MaxStringLength > df.Value.MaxStringLength)).ToList
        End Function

        ''' <summary>
        ''' This function identifies mismatched field types (same name, different data type) between fields in an XML and an .MDB file
        ''' </summary>
        ''' <param name="sourceFields"></param>
        ''' <param name="destFields"></param>
        ''' <returns></returns>
        Public Function DetermineMismatchedFields(ByVal sourceFields As List(Of KeyValuePair(Of String, dBASE_Field)),
                                                  ByVal destFields As List(Of KeyValuePair(Of String, dBASE_Field))) As List(Of KeyValuePair(Of String, dBASE_Field))
            Return (From sf As KeyValuePair(Of String, dBASE_Field) In sourceFields
                    Where destFields.Exists(Function(df) sf.Key = df.Key AndAlso Not sf.Value.FieldType Is df.Value.FieldType)).ToList
        End Function

        ''' <summary>
        ''' This function generates a mapped lookup list of CALNEVIO data field representations to dBASE data field representations
        ''' </summary>
        Public Function ConvertDataFieldRepresentation(ByVal fields() As DataField) As List(Of KeyValuePair(Of String, dBASE_Field))
            ' Skip(1) drops the first DataField, taken to be <ROW_IDX>. dbLength is passed as both
            ' the maximum string length and the decimal precision, so dbLength 10 with dbScale 2
            ' becomes dBASE_Field(type, 10, 10, 2).
            Return (From xf As DataField In fields.Skip(1)
                    Select New KeyValuePair(Of String, dBASE_Field)(xf.dbName, New dBASE_Field(MapCALNEVIO_DataTypeToDbase(xf.dbType),
                                                                                               xf.dbLength,
                                                                                               xf.dbLength,
                                                                                               xf.dbScale))).ToList
        End Function

        ''' <summary>
        ''' This function returns a mapped lookup list of CALNEVIO data fields from a dBASE representation (without the first field - i.e. <ROW_IDX>).
        ''' </summary>
        ''' <param name="fields"></param>
        ''' <returns></returns>
        Public Function ConvertDataFieldRepresentation(ByVal fields As List(Of KeyValuePair(Of String, dBASE_Field))) As List(Of DataField)
            ' Skip(1) treats the first pair as the <ROW_IDX> column, so callers must put that
            ' column, or a placeholder, first. Decimal precision is not carried over, and dbLength
            ' comes only from MaxStringLength.
            Return (From xf As KeyValuePair(Of String, dBASE_Field) In fields.Skip(1)
                    Select New DataField With {.dbName = xf.Key,
                                               .dbType = MapTypeToCALNEVIO(xf.Value.FieldType),
                                               .dbLength = xf.Value.MaxStringLength,
                                               .dbScale = xf.Value.DecimalScale}).ToList
        End Function

        ''' <summary>
        ''' This function generates SQL syntax to create a table field definitions string
        ''' 
        ''' Ex. CREATE TABLE SomeTable (SomeVarcharField VARCHAR(255) NULL, SomeNumericField DECIMAL 6 2 NULL);
        ''' 
        ''' </summary>
        ''' <param name="additionalFields">Column data type mapping from which the appropriate SQL type string will be generated</param>
        ''' <returns></returns>
        Public Function GenerateColumnSql(ByVal additionalFields As List(Of KeyValuePair(Of String, dBASE_Field))) As String
            ' An empty list gives an empty string.
            Return String.Join(", ", (From af As KeyValuePair(Of String, dBASE_Field) In additionalFields
                                      Select GenerateSingleFieldSql(af)).ToArray)
        End Function

        ''' <summary>
        ''' filePath and fileName are joined without a separator, so filePath must end with one.
        ''' Element 0 of fields is the &lt;ROW_IDX&gt; slot and is skipped when counting.
        ''' </summary>
        Public Sub GetFileStructure(ByVal filePath As String,
                                    ByVal fileName As String,
                                    ByRef fields() As DataField,
                                    ByRef numDrugsInFile As Integer,
                                    ByVal labDataFields() As DataField)

            If fileName.IsAccess Then

                ' Access .MDB file
                Using connection As New System.Data.OleDb.OleDbConnection(GetConnectionString(filePath & fileName, False))
                    connection.Open()

                    Using schemaTable As DataTable = AccessManipulationLibrary.Get_AccessSchemaDataTable(connection, AccessManipulationLibrary.IsolatesTableName)
                        GetStructureFromSchemaTable(schemaTable, fields, numDrugsInFile, False, labDataFields)
                    End Using

                End Using

            ElseIf fileName.IsSQLite Then

                ' SQLite database
                Using connection As New SQLite.SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(filePath & fileName, False))
                    connection.Open()

                    Using schemaTable As DataTable = SQLite_Database.Get_SQLiteSchemaDataTable(connection,
                                                                                               AccessManipulationLibrary.IsolatesTableName)
                        GetStructureFromSchemaTable(schemaTable, fields, numDrugsInFile, True, labDataFields)
                    End Using

                End Using

            Else ' DBase

                fields = dBASE_Library.GetSchema(filePath & fileName, 0, 0)

                ' Starting at 1 skips <ROW_IDX>. Text fields with antibiotic names are retyped,
                ' and dates get a fixed length of 8.
                For j As Integer = 1 To fields.Count - 1 'First field is <ROW_IDX> autoincrement

                    If fields(j).dbType = FieldTypes.Text AndAlso
                        fields(j).dbName.IsAntibioticField Then
                        fields(j).dbType = FieldTypes.Antibiotic
                    ElseIf fields(j).dbType = FieldTypes.Date_ Then
                        fields(j).dbLength = 8
                    End If

                Next

                ' Counted after retyping, so only the antibiotic fields found above are included.
                numDrugsInFile = Aggregate f In fields.Skip(1)
                                 Where f.dbType = FieldTypes.Antibiotic
                                 Into Count()

            End If

        End Sub

        Public Sub GetStructureFromSchemaTable(ByVal schemaTable As DataTable,
                                               ByRef fields() As DataField,
                                               ByRef numDrugsInFile As Integer,
                                               ByVal sqliteSchema As Boolean,
                                               ByVal labFields() As DataField)

            ' ReDim takes an upper bound, so N schema rows give N + 1 elements. Element 0 stays at
            ' its default and columns fill 1 to N, so 5 rows fill fields(1) to fields(5), matching
            ' the layout whose first field is <ROW_IDX>.
            ReDim fields(schemaTable.Rows.Count)
            numDrugsInFile = 0

            Dim s As String

            For j As Integer = 0 To schemaTable.Rows.Count - 1

                With schemaTable.Rows(j)

                    s = NullSafeString(.Item(3))
                    fields(j + 1).dbName = s

                    If sqliteSchema Then

                        ' Only the type names text, date and integer are handled; any other SQLite
                        ' column type throws NotImplementedException.
                        Select Case NullSafeString(.Item(11))

                            Case "text"
                                fields(j + 1).dbType = FieldTypes.Text
                                ' A text column takes its length from the lab field of the same
                                ' name, skipping the first lab field; without a match it defaults
                                ' to 255.
                                If labFields IsNot Nothing AndAlso labFields.Skip(1).Any(Function(f) f.dbName = s) Then
                                    fields(j + 1).dbLength = labFields.Skip(1).First(Function(f) f.dbName = s).dbLength
                                Else
                                    fields(j + 1).dbLength = 255
                                End If

                            Case "date"
                                fields(j + 1).dbType = FieldTypes.Date_
                                fields(j + 1).dbLength = 8

                            Case "integer"
                                fields(j + 1).dbType = FieldTypes.Integer_

                            Case Else
                                Throw New NotImplementedException

                        End Select

                    Else

                        Select Case NullSafeInt(.Item(11), -1)

                            Case 130, 200, 201, 202, 203 'Text
                                fields(j + 1).dbType = FieldTypes.Text
                                ' A missing CHARACTER_MAXIMUM_LENGTH gives length 0. Integer
                                ' columns get no length in either branch.
                                fields(j + 1).dbLength = NullSafeLong(.Item(13), 0)

                            Case 7, 133, 135 'Date
                                fields(j + 1).dbType = FieldTypes.Date_
                                fields(j + 1).dbLength = 8

                            Case 3, 5 'Integer
                                fields(j + 1).dbType = FieldTypes.Integer_

                            Case Else
                                Throw New NotImplementedException

                        End Select

                    End If

                    ' Applied after both branches, so antibiotic fields are retyped and counted
                    ' the same way for Access and SQLite schemas.
                    If fields(j + 1).dbType = FieldTypes.Text AndAlso
                            fields(j + 1).dbName.IsAntibioticField Then
                        numDrugsInFile += 1
                        fields(j + 1).dbType = FieldTypes.Antibiotic
                    End If

                End With ' schemaTable.Rows(j)

            Next

        End Sub

        ''' <summary>
        ''' This function identifies the appropriate translations of field data types for different data components
        ''' </summary>
        ''' <param name="kvp">Key-value data field descriptions</param>
        ''' <returns></returns>
        Private Function GenerateSingleFieldSql(ByVal kvp As KeyValuePair(Of String, dBASE_Field)) As String

            Dim returnValue As String
            Dim currentType As Type = kvp.Value.FieldType

            Select Case True

                Case currentType Is GetType(Decimal)

                    returnValue = $"decimal({kvp.Value.DecimalPrecision},{kvp.Value.DecimalScale})"

                Case currentType Is GetType(String)

                    ' Lengths above 254 are capped, so a 300-character field becomes varchar(254).
                    returnValue = $"varchar({Math.Min(kvp.Value.MaxStringLength, 254)})"

                Case currentType Is GetType(Integer)

                    returnValue = "integer"

                Case currentType Is GetType(Boolean)

                    returnValue = "logical"

                Case currentType Is GetType(Date)

                    returnValue = "date"

                Case currentType Is GetType(Single)

                    returnValue = "real"

                Case currentType Is GetType(Double)

                    returnValue = "float"

                Case currentType Is GetType(Long)

                    returnValue = "bigint"

                Case Else

                    ' An unlisted type, such as Short, gives a definition with no type name, for
                    ' example "[AGE]  NULL".
                    returnValue = String.Empty

            End Select

            Return $"[{kvp.Key}] {returnValue} NULL"

        End Function

        ''' <summary>
        ''' This routine maps the .MDB type to a .NET built-in data type
        ''' </summary>
        ''' <param name="dataTypeCode">dBase data type code</param>
        Public Function Map_dBASE_DataType(ByVal dataTypeCode As Integer) As Type

            ' Codes without a case, including the text codes, fall back to String.
            Dim returnValue As Type = GetType(String)

            Select Case dataTypeCode

                Case 6, 14, 131, 139
                    returnValue = GetType(Decimal)

                Case 7, 133
                    returnValue = GetType(Date)

                Case 11
                    returnValue = GetType(Boolean)

                Case 5
                    returnValue = GetType(Double)

                Case 3
                    returnValue = GetType(Integer)

                Case 20
                    returnValue = GetType(Long)

                Case 4
                    returnValue = GetType(Single)

                Case 2
                    returnValue = GetType(Short)

            End Select

            Return returnValue

        End Function

        ''' <summary>
        ''' This routine maps the CALNEVIO data type to a .NET built-in data type
        ''' </summary>
        ''' <param name="dataTypeCode">dBase data type code</param>
        Public Function MapCALNEVIO_DataTypeToDbase(ByVal dataTypeCode As String) As Type

            Dim returnValue As Type = GetType(String)

            Select Case dataTypeCode

                ' These keep the String default; any code not listed throws ArgumentException.
                Case "TEXT", "ANTIBIOTIC", String.Empty

                Case "DATE"

                    returnValue = GetType(Date)

                Case "NUMERIC"

                    returnValue = GetType(Single)

                Case "INTEGER"

                    returnValue = GetType(Integer)

                Case "BOOLEAN"

                    returnValue = GetType(Boolean)

                Case "DOUBLE"

                    returnValue = GetType(Double)

                Case Else

                    Throw New ArgumentException($"{Resources.DataType} '{dataTypeCode}'")

            End Select

            Return returnValue

        End Function

        ''' <summary>
        ''' This routine maps a .NET built-in data type to a CALNEVIO data type
        ''' </summary>
        ''' <param name="dataType">Input .NET data type</param>
        Public Function MapTypeToCALNEVIO(ByVal dataType As Type) As String

            Dim returnValue As String = FieldTypes.Text

            Select Case dataType

                Case GetType(String)

                Case GetType(Date)

                    returnValue = FieldTypes.Date_

                Case GetType(Single)

                    returnValue = FieldTypes.Numeric

                Case GetType(Integer)

                    returnValue = FieldTypes.Integer_

                Case GetType(Boolean)

                    returnValue = FieldTypes.Boolean_

                ' Double and Decimal both become the double type, so a decimal's precision and
                ' scale are not kept in this direction.
                Case GetType(Double), GetType(Decimal)

                    returnValue = FieldTypes.Double_

                Case Else

                    Throw New ArgumentException($"{Resources.DataType} '{dataType}'")

            End Select

            Return returnValue

        End Function

        ''' <summary>
        ''' This function maps the .NET built-in data type to the OLE DB enumeration
        ''' </summary>
        ''' <param name="dataType">Input .NET Data type</param>
        Public Function MapDataTypeToOleDbDataType(ByVal dataType As Type) As OleDb.OleDbType

            ' Types without a case, including String and Decimal, map to VarChar. Integer and
            ' Double share one case.
            Dim returnValue As OleDb.OleDbType = OleDb.OleDbType.VarChar

            Select Case dataType

                Case GetType(Date)

                    returnValue = OleDb.OleDbType.Date

                Case GetType(Single)

                    returnValue = OleDb.OleDbType.Single

                Case GetType(Integer), GetType(Double)

                    returnValue = OleDb.OleDbType.Integer

                Case GetType(Boolean)

                    returnValue = OleDb.OleDbType.Boolean

            End Select

            Return returnValue

        End Function

        ''' <summary>
        ''' This routine creates CALNEVIO data fields from an OLE DB definition (access to Excel or other database format)
        ''' </summary>
        ''' <param name="schemaRow"></param>
        Public Function GetDataFieldFromOleDefinition(ByVal schemaRow As DataRow) As DataField

            Dim fieldStructure As New DataField

            fieldStructure.dbName = NullSafeString(schemaRow.Item("COLUMN_NAME"))

            ' Only these codes are accepted; any other DATA_TYPE throws a plain Exception. Columns
            ' are read by name here rather than by ordinal.
            Select Case NullSafeInt(schemaRow.Item("DATA_TYPE"), -1)

                Case 3, 5 'Integer, Double

                    fieldStructure.dbType = FieldTypes.Integer_

                Case 130, 200 'WideChar, VarChar

                    If fieldStructure.dbName.IsAntibioticField Then
                        fieldStructure.dbType = FieldTypes.Antibiotic
                    Else
                        fieldStructure.dbType = FieldTypes.Text
                    End If

                    fieldStructure.dbLength = NullSafeLong(schemaRow.Item("CHARACTER_MAXIMUM_LENGTH"), 0)

                Case 7 'Date

                    fieldStructure.dbType = FieldTypes.Date_
                    fieldStructure.dbLength = 8

                Case Else

                    Throw New Exception

            End Select

            Return fieldStructure

        End Function

    End Module

End Namespace ' DataManipulation
