' Reads the column layout of an Access table, changes that layout through OLE DB DDL, and appends
' one file's rows to another. GetTableSchema turns the provider's column schema, in ordinal order,
' into name and dBASE_Field pairs. CreateAccessTable can rebuild a table from such a list.
' AddFieldsToTable, RemoveFieldsFromTable and ModifyTextFieldLengths send one ALTER TABLE per
' field, with every name bracketed by AccessName. Concatenator hands its input and output files to
' ManipulationLibrary, first to align the output's table and then to copy the rows.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.IO

Namespace DataManipulation
    Public Module AccessManipulationLibrary
        ''' <summary>
        ''' The isolates table name is shared with the SQLite path, where SpitFileOnInstitution
        ''' reads distinct institution values from this table.
        ''' </summary>
        Public ReadOnly Property IsolatesTableName As String = "Isolates" 'Aug 2021: changed from 'CALNEVIO' to 'Isolates'
        Public Function Get_AccessSchemaDataTable(connection As OleDbConnection, tableName As String) As DataTable
            ' Of the four restrictions, only the table slot (index 2) is set, so the schema lists
            ' every column of that table from any catalog or schema.
            Dim restrictions(3) As String
            restrictions(2) = tableName

            Using dt As DataTable = connection.GetSchema(OleDbMetaDataCollectionNames.Columns, restrictions)
                dt.DefaultView.Sort = "ORDINAL_POSITION ASC"

                ' ToTable copies the rows in sorted order into a new DataTable, so the result is
                ' still usable after the Using block disposes the schema table.
                Return dt.DefaultView.ToTable()
            End Using
        End Function

        ''' <summary>
        ''' Returns one pair per column in ordinal order, with the key being the column name. Cells
        ''' are read by position, following the OLE DB COLUMNS schema, where 3 is the column name
        ''' and 11 the data type code.
        ''' </summary>
        Public Function GetTableSchema(connection As OleDbConnection, tableName As String) As List(Of KeyValuePair(Of String, dBASE_Field))
            Dim result = New List(Of KeyValuePair(Of String, dBASE_Field))

            Using schemaDataTable As DataTable = Get_AccessSchemaDataTable(connection, tableName)
                For Each schemaRow As DataRow In schemaDataTable.Rows

                    'http://www.w3schools.com/charsets/ref_utf_latin.asp
                    'http://msdn.microsoft.com/en-us/library/ms715818(v=vs.85).aspx
                    Dim fieldName = schemaRow(3).ToString()
                    ' DirectCast succeeds only if the cell holds a boxed Integer; any other
                    ' numeric type throws.
                    Dim fieldTypeCode As Integer = DirectCast(schemaRow(11), Integer)

                    'http://www.aceware.com/odbc.html
                    'have to use codes because names aren't consistent - 'VARCHAR' vs. 'char' vs. 'char varying'
                    'memo and long text columns have 'char' type code
                    Dim fieldType As Type = ManipulationLibrary.Map_dBASE_DataType(fieldTypeCode)
                    ' These zeros stay for types other than String and Decimal, and also when the
                    ' provider reports DBNull for a size.
                    Dim stringLength As Long = 0
                    Dim decimalPrecision As Long = 0
                    Dim decimalScale As Long = 0

                    Dim character_maximum_length = schemaRow(13) 'CHARACTER_MAXIMUM_LENGTH = 13
                    Dim numeric_precision = schemaRow(15) 'NUMERIC_PRECISION = 15
                    Dim numeric_scale = schemaRow(16) 'NUMERIC_SCALE = 16

                    ' A text column of length 50 gives stringLength 50. DirectCast here needs a
                    ' boxed Long, while the decimal branch uses Convert, which accepts any numeric
                    ' type. For example, decimal(18,4) gives precision 18 and scale 4.
                    If fieldType Is GetType(String) AndAlso Not (IsDBNull(character_maximum_length)) Then
                        stringLength = DirectCast(character_maximum_length, Long)
                    ElseIf fieldType Is GetType(Decimal) AndAlso Not (IsDBNull(numeric_precision)) AndAlso Not (IsDBNull(numeric_scale)) Then
                        decimalPrecision = Convert.ToInt64(numeric_precision)
                        decimalScale = Convert.ToInt64(numeric_scale)
                    End If

                    Dim thisField = New dBASE_Field(t:=fieldType, maxStringLength_:=stringLength, decimalPrecision_:=decimalPrecision, decimalScale_:=decimalScale)
                    Dim thisKvp = New KeyValuePair(Of String, dBASE_Field)(key:=fieldName, value:=thisField)

                    result.Add(thisKvp)
                Next
            End Using

            Return result
        End Function

        ''' <summary>
        ''' Creates the table afresh: a table of the same name is dropped first, so its rows are
        ''' lost.
        ''' </summary>
        Public Sub CreateAccessTable(accessFile As String, tableName As String, tableFields As List(Of KeyValuePair(Of String, dBASE_Field)))
            Using dbConnection As New OleDbConnection(DatabaseHelper.GetConnectionString(accessFile, False))
                dbConnection.Open()
                Using ds As DataTable = DatabaseHelper.GetTables(dbConnection)
                    Dim tableFound As Boolean
                    ' A quote is doubled for the RowFilter literal, so "Lab's" becomes 'Lab''s'; a
                    ' Nothing name becomes empty.
                    Dim filterName As String = If(tableName, String.Empty).Replace("'", "''")
                    Using dv As New DataView(ds)
                        dv.RowFilter = $"[TABLE_NAME] = '{filterName}'"
                        tableFound = dv.Count > 0
                    End Using

                    If tableFound Then
                        ' Dropping the table happens on the same open connection before CREATE, so
                        ' the new table never collides with the old one.
                        Dim deleteTableCommand = $"DROP TABLE {AccessName(tableName)}"
                        Using deleteCommand As New OleDbCommand(cmdText:=deleteTableCommand, connection:=dbConnection)
                            deleteCommand.ExecuteNonQuery()
                        End Using
                    End If
                End Using

                'Generate column list from tableFields
                Dim columnsCommandPart = GenerateAccessColumnSql(additionalFields:=tableFields)
                ' The column list comes from GenerateAccessColumnSql, for example "[ID]
                ' AUTOINCREMENT PRIMARY KEY, [NAME] varchar(25) NULL".
                Dim createTableCommand = $"CREATE TABLE {AccessName(tableName)} ({columnsCommandPart})"
                Using command As New OleDbCommand(cmdText:=createTableCommand, connection:=dbConnection)
                    command.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Each field gets its own ALTER TABLE on one connection. New columns are nullable, so
        ''' existing rows hold NULL in them. If one statement throws, the fields before it stay
        ''' added.
        ''' </summary>
        Public Sub AddFieldsToTable(accessFile As String, tableName As String, newFields As List(Of DataField))
            Using dbConnection As New OleDbConnection(DatabaseHelper.GetConnectionString(accessFile, False))
                Using dbCommand As New OleDbCommand

                    dbCommand.Connection = dbConnection
                    dbConnection.Open()

                    For Each field As DataField In newFields
                        'Access: ALTER TABLE mytable ADD COLUMN myfield CHAR(25)
                        dbCommand.CommandText = $"ALTER TABLE {AccessName(tableName)} ADD COLUMN {AccessName(field.dbName)} {GetAccessFieldType(thisField:=field)} NULL"
                        dbCommand.ExecuteNonQuery()
                    Next
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Columns are dropped one at a time in list order; if one drop throws, the earlier drops
        ''' remain.
        ''' </summary>
        Public Sub RemoveFieldsFromTable(accessFile As String, tableName As String, fieldsToRemove As List(Of String))
            Using dbConnection As New OleDbConnection(DatabaseHelper.GetConnectionString(accessFile, False))
                Using dbCommand As New OleDbCommand

                    dbCommand.Connection = dbConnection
                    dbConnection.Open()

                    For Each fieldName As String In fieldsToRemove
                        dbCommand.CommandText = $"ALTER TABLE {AccessName(tableName)} DROP COLUMN {AccessName(fieldName)}"
                        dbCommand.ExecuteNonQuery()
                    Next
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Every listed field is altered to the type that GetAccessFieldType gives it, so a text
        ''' field of dbLength 40 becomes VARCHAR(40) whatever its old length was.
        ''' </summary>
        Public Sub ModifyTextFieldLengths(accessFile As String, tableName As String, fieldsToModify As List(Of DataField))
            Using dbConnection As New OleDbConnection(DatabaseHelper.GetConnectionString(accessFile, False))
                Using dbCommand As New OleDbCommand

                    dbCommand.Connection = dbConnection
                    dbConnection.Open()

                    For Each field As DataField In fieldsToModify
                        dbCommand.CommandText = $"ALTER TABLE {AccessName(tableName)} ALTER COLUMN {AccessName(field.dbName)} {GetAccessFieldType(thisField:=field)}"
                        dbCommand.ExecuteNonQuery()
                    Next
                End Using
            End Using
        End Sub

        'Bracketed Access object name
        Private Function AccessName(name As String) As String
            ' A closing bracket is doubled so it cannot end the name early: "A]B" becomes
            ' "[A]]B]", and Nothing becomes "[]".
            Return "[" & If(name, String.Empty).Replace("]", "]]") & "]"
        End Function

        'Generate column definitions list
        Private Function GenerateAccessColumnSql(additionalFields As List(Of KeyValuePair(Of String, dBASE_Field))) As String
            Return String.Join(", ", additionalFields.Select(AddressOf GenerateSingleFieldSql))
        End Function

        Private Function GenerateSingleFieldSql(kvp As KeyValuePair(Of String, dBASE_Field)) As String
            'Primary key field
            If kvp.Key = ManipulationLibrary.RowIndexColumnName Then Return $"{AccessName(kvp.Key)} AUTOINCREMENT PRIMARY KEY"

            Dim fieldSql As String

            ' A Decimal field named AMT with precision 10 and scale 2 gives "[AMT] decimal(10,2)
            ' NULL". Any type not listed gets no type text, giving "[X]  NULL".
            Select Case kvp.Value.FieldType
                Case GetType(Decimal)
                    fieldSql = $"decimal({kvp.Value.DecimalPrecision},{kvp.Value.DecimalScale})"
                Case GetType(String)
                    fieldSql = $"varchar({kvp.Value.MaxStringLength})"
                Case GetType(Integer)
                    fieldSql = "integer"
                Case GetType(Boolean)
                    fieldSql = "logical"
                Case GetType(DateTime)
                    fieldSql = "date"
                Case GetType(Single)
                    fieldSql = "real"
                Case GetType(Double)
                    fieldSql = "float"
                Case GetType(Long)
                    fieldSql = "bigint"
                Case Else
                    fieldSql = String.Empty
            End Select

            Return $"{AccessName(kvp.Key)} {fieldSql} NULL"
        End Function

        ''' <summary>
        ''' Several field types share one Access type: Integer_ and Long_ both map to LONG, and
        ''' Numeric and Single_ both map to SINGLE. Any other value throws NotSupportedException,
        ''' which stops the caller's ALTER loop at that field.
        ''' </summary>
        Private Function GetAccessFieldType(thisField As DataField) As String

            Select Case thisField.dbType
                Case FieldTypes.Text, FieldTypes.Antibiotic
                    Return $"VARCHAR({thisField.dbLength})"
                Case FieldTypes.Boolean_
                    Return $"BOOLEAN"
                Case FieldTypes.Byte_
                    Return $"UNSIGNED BYTE"
                Case FieldTypes.Currency
                    Return $"CURRENCY"
                Case FieldTypes.Date_
                    Return $"DATETIME"
                Case FieldTypes.Double_
                    Return $"DOUBLE"
                Case FieldTypes.Integer_, FieldTypes.Long_
                    Return $"LONG"
                Case FieldTypes.Memo
                    Return $"LONGTEXT" 'No length limit (like FoxPro)
                Case FieldTypes.Numeric, FieldTypes.Single_
                    Return $"SINGLE"
                Case FieldTypes.OLE
                    Return $"LONGBINARY"
                Case Else
                    Throw New NotSupportedException(thisField.dbType)
            End Select
        End Function
    End Module

    ''' <summary>
    ''' Appends the rows of one file to another. The output's table is first brought in line with
    ''' the input through MakeTableModifications, which receives the archive callback and the
    ''' output's directory and file name. Then every row is copied.
    ''' </summary>
    Public Class Concatenator

        Private ReadOnly Property InputFile As String
        Private ReadOnly Property OutputFile As String
        Private ReadOnly Property TemporaryFiles As Dictionary(Of String, String)
        Private ReadOnly Property WorkingDirectory As String
        Private ReadOnly Property CreateArchive As Action(Of String, String, String)
        Private ReadOnly Property dBaseEncoding As Text.Encoding

        Public Sub New(inputFile_ As String, outputFile_ As String, temporaryFiles_ As Dictionary(Of String, String), temporaryFilePath As String, dBaseEncoding_ As Text.Encoding, Optional createArchive_ As Action(Of String, String, String) = Nothing)
            'Remove quotes
            Me._InputFile = inputFile_.Replace("""", String.Empty)
            Me._OutputFile = outputFile_.Replace("""", String.Empty)
            Me._TemporaryFiles = temporaryFiles_
            Me._dBaseEncoding = dBaseEncoding_
            ' A trailing backslash lets file names be appended to the working directory directly.
            If Not temporaryFilePath.EndsWith("\") Then temporaryFilePath &= "\"
            Me._WorkingDirectory = temporaryFilePath
            Me._CreateArchive = createArchive_
        End Sub

        ''' <summary>
        ''' The work runs on the caller's thread and returns when the copy ends.
        ''' </summary>
        Public Sub RunInThread()
            DoWork()
        End Sub

        Private Sub DoWork()
            Dim outputExists As Boolean

            'Check if file exists
            If Not File.Exists(InputFile) Then
                ' A missing input only prints a message; the output file is left untouched.
                Console.WriteLine($"Missing input file! '{InputFile}'")
                Exit Sub
            End If

            outputExists = File.Exists(OutputFile)

            Dim sqliteConn As SQLiteConnection = Nothing
            Try
                If OutputFile.IsSQLite() Then
                    sqliteConn = New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(InputFile, False))
                    sqliteConn.Open()
                End If

                ManipulationLibrary.MakeTableModifications(sqliteConn, InputFile,
                                       OutputFile, dBaseEncoding,
                                       CreateArchive,
                                       Path.GetDirectoryName(OutputFile),
                                       Path.GetFileName(OutputFile), Nothing)

                ' SpitFileOnInstitution passes True with a split value and column; here False is
                ' passed with empty ones.
                Dim totalRows As Integer = ManipulationLibrary.CopyTableData(sqliteConn, InputFile, OutputFile, dBaseEncoding, False, "", "", Nothing)
            Finally
                ' Disposing in Finally closes the SQLite connection even when a modification or
                ' copy throws.
                If sqliteConn IsNot Nothing Then sqliteConn.Dispose()
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Describes one column as dBASE-style metadata. MaxStringLength applies to strings, and
    ''' DecimalPrecision and DecimalScale apply to decimals. GetTableSchema leaves the sizes that do
    ''' not apply at zero.
    ''' </summary>
    Public Class dBASE_Field
        Public Sub New(t As Type, maxStringLength_ As Long, decimalPrecision_ As Long, decimalScale_ As Long)
            _FieldType = t
            _MaxStringLength = maxStringLength_
            _DecimalPrecision = decimalPrecision_
            _DecimalScale = decimalScale_
        End Sub

        Public ReadOnly Property FieldType As Type
        Public ReadOnly Property MaxStringLength As Long 'Must be Long, otherwise error when adding OLD_* fields
        Public ReadOnly Property DecimalPrecision As Long
        Public ReadOnly Property DecimalScale As Long
    End Class

End Namespace
