' Reads and writes dBASE table files: the shared methods parse the 32-byte information block and
' field descriptors, validate a file, scan a single column for its earliest date or its distinct
' values, and bulk-copy active records into a SQLite table, while the nested Writer and Reader
' classes append, edit, delete and stream records one at a time. Every schema array GetSchema
' returns carries an empty placeholder at index 0, so loops over a schema array start at 1 and
' LINQ queries Skip(1). Records are fixed width: one status byte, a space for active and an
' asterisk for deleted, followed by each field's bytes in descriptor order, so a column's position
' is the sum of the widths before it. Scans stop when one byte remains, leaving room for the
' end-of-file byte that Writer adds on Dispose. A Writer must be disposed to rewrite the header
' with its final record count and write that terminator.
Imports System.Globalization
Imports System.Text
Imports System.Data.SQLite
Imports TorroTec.DataManipulation

Public Class dBASE_Library

#Region "Variable definitions and properties"
    ''' <summary>
    ''' Caps how many records one chunk read holds; a chunk is this many records times the record
    ''' width, so 200-byte records give buffers of up to 4,000,000 bytes.
    ''' </summary>
    Private Const MaxRecordsInBuffer As Integer = 20000

    Public Const SpaceChar As Char = " "c
    ''' <summary>
    ''' Status byte of a deleted record; an active record starts with SpaceChar instead.
    ''' </summary>
    Public Const StarChar As Char = "*"c

    Public Const dBASE_DateFormatString As String = "yyyyMMdd"

    Public Const CharacterFieldCode As Char = "C"c
    Public Const DateFieldCode As Char = "D"c
    ''' <summary>
    ''' Dates are stored as eight ASCII characters in yyyyMMdd form; GetSchema stores no length for
    ''' date fields, so the column-offset sums in this class add this constant instead.
    ''' </summary>
    Public Const DateFieldLength As UInt16 = 8S
    Public Const NumericFieldCode As Char = "N"c
    'Set to maximum length
    Public Const NumericFieldLengthDefault As UInt16 = 20S
    Public Const NumericFieldScaleDefault As UInt16 = 5S
    Public Const LogicalFieldCode As Char = "L"c
    ''' <summary>
    ''' Logical fields hold one byte, T or F, or a space when empty; as with dates, offset sums rely
    ''' on this constant because GetSchema stores no length for them.
    ''' </summary>
    Public Const LogicalFieldLength As UInt16 = 1S
    Public Const LogicalTrue As String = "T"
    Public Const LogicalFalse As String = "F"

    ''' <summary>
    ''' Size of the fixed information block at the start of the header; the header length stored
    ''' inside it counts this block too.
    ''' </summary>
    Public Const FileInfoByteCount As Integer = 32
    ''' <summary>
    ''' Each field descriptor is 32 bytes: name at 0 to 10, type code at 11, four reserved bytes at
    ''' 12 to 15, length at 16 and decimal count at 17; the size constants below let GetSchema
    ''' compute those offsets.
    ''' </summary>
    Public Const FieldDescriptorSize As Integer = 32
    Public Const FieldNameSize As Integer = 11
    Public Const FieldTypeSize As Integer = 1
    Public Const FieldDescriptorFirstReservedSpaceSize As Integer = 4
    Public Const FieldLengthSize As Integer = 1
#End Region

#Region "Validation"
    Public Enum dBASE_FileStatus
        Valid
        Invalid
        Open
    End Enum

    ''' <summary>
    ''' Returns Valid only when the header parses, the record count is not negative, the record
    ''' width is positive and at least one real field exists (Count &gt; 1 because index 0 is the
    ''' placeholder), and, when requireOrganismField is set, one field is named like the organism
    ''' field, compared without regard to case. fields is set from the header whenever parsing
    ''' succeeds, even if the result is Invalid. Any IOException while opening or reading maps to
    ''' Open; any other exception, such as an unsupported field type code, falls through to Invalid.
    ''' </summary>
    Public Shared Function IsValid_dBASE(dBASE_FileName As String, ByRef fields As DataField(), requireOrganismField As Boolean) As dBASE_FileStatus
        Dim recordCount As Integer
        Dim bytesPerRecord As UInt16

        'Check if dBASE file can be opened. Return Open if the file is in use.
        Try
            Using file As IO.FileStream = IO.File.OpenRead(dBASE_FileName)
                Using dbaseReader = New IO.BinaryReader(file)
                    'Check dBASE file schema
                    fields = dBASE_Library.GetSchema(dbaseReader, recordCount, bytesPerRecord)
                    Dim result = recordCount >= 0 AndAlso
                                 bytesPerRecord > 0S AndAlso
                                 fields.Count > 1
                    If Not result Then Return dBASE_FileStatus.Invalid
                    If requireOrganismField Then
                        result = fields.Skip(1).Any(Function(h) h.dbName.Equals(CommonFields.Microbiology.Organism, StringComparison.InvariantCultureIgnoreCase))
                    End If
                    If result Then Return dBASE_FileStatus.Valid
                End Using
            End Using
        Catch ex As IO.IOException
            Return dBASE_FileStatus.Open
        Catch ex As Exception
        End Try
        Return dBASE_FileStatus.Invalid
    End Function
#End Region

#Region "Reading data"
    ''' <summary>
    ''' Copies every active record into a new SQLite database file and returns the record count read
    ''' from the dBASE header, not a count of inserted rows. The SQLite table gets a row-index
    ''' column even when the dBASE file has none, but that column is never named in the INSERT, so
    ''' no value for it comes from the file.
    ''' </summary>
    Public Shared Function ConvertToSQLite(dBASE_FileName As String, outputSQLiteFile As String, multithreadingEnabled As Boolean, dBaseEncoding As Encoding) As Integer
        Dim recordCount As Integer
        Dim bytesPerRecord As UInt16

        Dim threadCount As Integer
        If multithreadingEnabled Then
            ' Two threads means two chunks are read per batch and inserted in parallel under one
            ' transaction; see ProcessRecords.
            threadCount = 2
        Else
            threadCount = 1
        End If

        Using file As IO.FileStream = IO.File.OpenRead(dBASE_FileName)
            Using dbaseReader = New IO.BinaryReader(file)
                'Add dBASE file schema
                Dim fields = dBASE_Library.GetSchema(dbaseReader, recordCount, bytesPerRecord)

                ' Columns to insert, in file order, without the placeholder and without the
                ' row-index column; ProcessRowBlock fills parameters by position, so this order
                ' must match the order in which it walks the fields.
                Dim col_Fields = fields.Skip(1).Where(Function(f) f.dbName <> DataManipulation.ManipulationLibrary.RowIndexColumnName).Select(Function(f) f.dbName).ToArray()

                ' Column names are bracket-quoted with any closing bracket doubled, so a field
                ' named a]b becomes [a]]b].
                Dim commaSeparatedSelectFieldsFormat = String.Join(", ", col_Fields.Select(Function(f) $"[{f.Replace("]", "]]")}]"))
                Dim commaSeparatedParameterNames = String.Join(", ", col_Fields.Select(Function(f) f.ToParameterName()))
                Dim insertSQL = $"INSERT INTO [{DataManipulation.AccessManipulationLibrary.IsolatesTableName}] ({commaSeparatedSelectFieldsFormat}) VALUES ({commaSeparatedParameterNames})"

                SQLite_Database.CreateDatabase(outputSQLiteFile)
                Using conn = New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(outputSQLiteFile, False))
                    conn.Open()

                    'Add the row index field only if it does not exist yet
                    Dim declaredFields = fields.ToArray()
                    ' When the file has no row-index column, one typed Integer_ is placed first,
                    ' behind a fresh placeholder at index 0 so the index-0 convention still holds
                    ' for the table definition.
                    If Not declaredFields.Skip(1).Any(Function(f) f.dbName = DataManipulation.ManipulationLibrary.RowIndexColumnName) Then
                        'Add the primary key field
                        declaredFields = {New DataField(), New DataField() With {.dbName = DataManipulation.ManipulationLibrary.RowIndexColumnName, .dbType = FieldTypes.Integer_}}.Concat(declaredFields.Skip(1)).ToArray()
                    End If
                    'Create the table definition
                    SQLite_Database.CreateSQLiteTableDef(conn, DataManipulation.AccessManipulationLibrary.IsolatesTableName, declaredFields)

                    'Create the insert command
                    Using insertCmd = New SQLiteCommand(insertSQL, conn)
                        'Add parameters
                        For index = 0 To col_Fields.Count - 1
                            ' Parameters are added in col_Fields order, the same order the VALUES
                            ' list names them.
                            insertCmd.Parameters.Add(New SQLiteParameter(col_Fields(index).ToParameterName()))
                        Next
                        ' Prepared once on this template; each worker in ProcessRowBlock clones it
                        ' and only reassigns parameter values per row.
                        insertCmd.Prepare()
                        'Read the DataBase file
                        ProcessRecords(dbaseReader, insertCmd, fields, bytesPerRecord, threadCount, dBaseEncoding)
                    End Using
                End Using

                Return recordCount
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Scans one date column for its earliest non-blank value without decoding the other fields,
    ''' and throws ArgumentException when the column is absent. Returning Nothing from a DateTime
    ''' function yields Date.MinValue, so callers get that value when the header reports no records
    ''' or when the column is blank in every active row. The column is always read as an
    ''' eight-character yyyyMMdd value, so a column of another type fails in ParseExact.
    ''' </summary>
    Public Shared Function GetColumnMinDate(dBASE_FileName As String, columnName As String) As DateTime

        Using file As IO.FileStream = IO.File.OpenRead(dBASE_FileName)
            Using dbaseReader = New IO.BinaryReader(file)
                'Add dBASE file schema
                Dim recordCount As Integer
                Dim bytesPerRecord As UInt16
                Dim fields = GetSchema(dbaseReader, recordCount, bytesPerRecord)

                'Confirm that the required column exists
                If Not fields.Skip(1).Any(Function(h) h.dbName = columnName) Then
                    Throw New ArgumentException($"{TorroTec_Resources.Resources.ARequiredFieldIsMissing} '{columnName}'")
                End If

                'Calculate the byte index of the target column
                If recordCount = 0 Then Return Nothing
                Dim colByteStartIndex = 0
                ' The column's byte offset inside a record, status byte excluded, is the sum of
                ' the widths of the fields before it. Example: fields Name C(10), Born D and Total
                ' N(6) with target Total give 10 + 8 = 18.
                For fieldIndex As Integer = 1 To fields.Count - 1
                    If fields(fieldIndex).dbName = columnName Then
                        Exit For
                    Else
                        Select Case fields(fieldIndex).dbType
                            Case FieldTypes.Text, FieldTypes.Double_
                                colByteStartIndex += fields(fieldIndex).dbLength
                            Case FieldTypes.Date_
                                colByteStartIndex += DateFieldLength
                            Case FieldTypes.Boolean_
                                colByteStartIndex += LogicalFieldLength
                            ' Any other type cannot be sized, so the scan stops with an exception
                            ' rather than reading from a wrong offset.
                            Case Else
                                Throw New NotImplementedException($"{TorroTec_Resources.Resources.DataType} '{fields(fieldIndex).dbType}'")
                        End Select
                    End If
                Next

                'Access the chunk of bytes that represent the specified column x records
                Dim rowsInChunk As Integer
                ' Starts at Date.MaxValue so any parsed date replaces it; still being MaxValue
                ' after the scan means no active row had a date.
                Dim minDate = Date.MaxValue
                ' The last byte of the file may be the end-of-file marker, so reading stops while
                ' one byte remains, and only whole records are read. Example: 101 bytes left with
                ' 50-byte records gives 101 \ 50 = 2 rows. Each chunk holds at most
                ' MaxRecordsInBuffer rows.
                While dbaseReader.BaseStream.Position + 1L < dbaseReader.BaseStream.Length
                    rowsInChunk = Math.Min((dbaseReader.BaseStream.Length - dbaseReader.BaseStream.Position) \ bytesPerRecord, MaxRecordsInBuffer)
                    Dim rowBlock = dbaseReader.ReadBytes(rowsInChunk * bytesPerRecord)
                    For rowIndex = 0 To rowsInChunk - 1
                        ' Only rows whose status byte is a space are read; asterisk-marked deleted
                        ' rows and any other status byte are skipped.
                        If rowBlock(rowIndex * bytesPerRecord) <> AscW(SpaceChar) Then Continue For
                        Dim dateString As String
                        ' The +1 steps over the status byte. Example: with 25-byte records, row 2
                        ' of the chunk and a column offset of 18 give 2 * 25 + 18 + 1 = 69.
                        Dim rowOffset = (rowIndex * bytesPerRecord) + colByteStartIndex + 1
                        ' A view over the chunk at the column's eight bytes, copied into a fixed
                        ' eight-byte buffer.
                        Using colByteStream As New IO.MemoryStream(rowBlock, rowOffset, DateFieldLength)
                            Dim buffer(7) As Byte
                            colByteStream.Read(buffer, 0, DateFieldLength)
                            ' Zero padding and spaces are trimmed, so a blank date becomes an
                            ' empty string and is skipped below.
                            dateString = Encoding.ASCII.GetString(buffer).Trim({Chr(0), SpaceChar})
                        End Using

                        If String.IsNullOrWhiteSpace(dateString) Then Continue For

                        Dim rowDate = Date.ParseExact(dateString, dBASE_DateFormatString, CultureInfo.InvariantCulture)
                        If rowDate < minDate Then minDate = rowDate
                    Next
                End While

                If minDate = Date.MaxValue Then Return Nothing
                Return minDate
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Collects the distinct non-blank values of one column over all active rows, decoded as ASCII
    ''' and trimmed, compares them without regard to case, and returns them sorted. The first
    ''' spelling met for each value is the one kept. Throws ArgumentException when the column is
    ''' absent.
    ''' </summary>
    Shared Function GetColumnDistinctValues(dBASE_FileName As String, columnName As String) As List(Of String)

        Using file As IO.FileStream = IO.File.OpenRead(dBASE_FileName)
            Using dbaseReader = New IO.BinaryReader(file)
                'Add dBASE file schema
                Dim recordCount As Integer
                Dim bytesPerRecord As UInt16
                Dim fields = GetSchema(dbaseReader, recordCount, bytesPerRecord)

                'Confirm that the required column exists
                If Not fields.Skip(1).Any(Function(h) h.dbName = columnName) Then
                    Throw New ArgumentException($"{TorroTec_Resources.Resources.ARequiredFieldIsMissing} '{columnName}'")
                End If

                'Calculate the byte index and length of the target column
                Dim uniqueValues As New HashSet(Of String)(StringComparer.InvariantCultureIgnoreCase)
                ' When the header reports no records, a list holding a single Nothing entry is
                ' returned rather than an empty list.
                If recordCount = 0 Then
                    Return New List(Of String) From {Nothing}
                End If
                ' Same offset sum as in GetColumnMinDate; in addition the target's own dbLength is
                ' captured as the number of bytes to read.
                Dim colByteStartIndex As Integer = 0
                Dim colByteLength As Integer = 0
                For fieldIndex As Integer = 1 To fields.Count - 1
                    If fields(fieldIndex).dbName = columnName Then
                        colByteLength = fields(fieldIndex).dbLength
                        Exit For
                    Else
                        Select Case fields(fieldIndex).dbType
                            Case FieldTypes.Text, FieldTypes.Double_
                                colByteStartIndex += fields(fieldIndex).dbLength
                            Case FieldTypes.Date_
                                colByteStartIndex += DateFieldLength
                            Case FieldTypes.Boolean_
                                colByteStartIndex += LogicalFieldLength
                            Case Else
                                Throw New NotImplementedException($"{TorroTec_Resources.Resources.DataType} '{fields(fieldIndex).dbType}'")
                        End Select
                    End If
                Next

                'Access the chunk of bytes that represent the specified column x records
                Dim rowsInChunk As Integer
                While dbaseReader.BaseStream.Position + 1L < dbaseReader.BaseStream.Length
                    rowsInChunk = Math.Min((dbaseReader.BaseStream.Length - dbaseReader.BaseStream.Position) \ bytesPerRecord, MaxRecordsInBuffer)
                    Dim rowBlock = dbaseReader.ReadBytes(rowsInChunk * bytesPerRecord)
                    For rowIndex = 0 To rowsInChunk - 1
                        If rowBlock(rowIndex * bytesPerRecord) <> AscW(SpaceChar) Then Continue For
                        Dim columnValue As String
                        ' +1 skips the status byte before applying the column offset.
                        Dim rowOffset = (rowIndex * bytesPerRecord) + colByteStartIndex + 1
                        Using colByteStream As New IO.MemoryStream(rowBlock, rowOffset, colByteLength)
                            Dim buffer(colByteLength - 1) As Byte
                            colByteStream.Read(buffer, 0, colByteLength)
                            columnValue = Encoding.ASCII.GetString(buffer).Trim({Chr(0), SpaceChar})
                        End Using

                        If String.IsNullOrWhiteSpace(columnValue) Then Continue For

                        ' The set ignores case, so ABC followed later by abc keeps only ABC.
                        uniqueValues.Add(columnValue)
                    Next
                End While
                ' OrderBy gives a sorted result independent of the hash set's enumeration order.
                Return uniqueValues.OrderBy(Function(v) v).ToList()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Reads the record area in batches of threadCount chunks, each holding up to
    ''' MaxRecordsInBuffer whole records, and inserts each batch inside one transaction that is
    ''' committed before the next batch is read. Example: 50,000 records and two threads read 20,000
    ''' + 20,000 in the first batch and 10,000 plus an empty chunk in the second, because once only
    ''' the single end byte follows the last record, 1 \ bytesPerRecord is 0.
    ''' </summary>
    Private Shared Sub ProcessRecords(reader As IO.BinaryReader, insertCmd As SQLiteCommand, dBASE_HeaderFields As DataField(), bytesPerRecord As UInt16, threadCount As Integer, textFieldEncoding As Encoding)
        Dim rowBlocks As IO.MemoryStream()
        Dim rowsInBlock As Integer
        ' Stops with one byte left, the room for the end-of-file byte; a partial trailing record
        ' is never read because only whole records are taken.
        While reader.BaseStream.Position + 1L < reader.BaseStream.Length
            'Read a set of binary line representations
            ReDim rowBlocks(threadCount - 1)

            For lcv = 0 To threadCount - 1
                rowsInBlock = Math.Min((reader.BaseStream.Length - reader.BaseStream.Position) \ bytesPerRecord, MaxRecordsInBuffer)
                ' Each chunk is copied into its own MemoryStream so workers never touch the shared
                ' file reader.
                rowBlocks(lcv) = New IO.MemoryStream(reader.ReadBytes(rowsInBlock * bytesPerRecord))
            Next

            ' The transaction is opened on the command's connection; both workers insert through
            ' clones of that same command.
            Using transaction = insertCmd.Connection.BeginTransaction()
                Parallel.For(0, threadCount, Sub(index)
                                                 ProcessRowBlock(insertCmd, dBASE_HeaderFields, rowBlocks(index), bytesPerRecord, textFieldEncoding)
                                                 rowBlocks(index).Dispose()
                                             End Sub)
                ' Parallel.For returns only after every worker has finished, so the commit covers
                ' all inserts of the batch.
                transaction.Commit()
            End Using
        End While
    End Sub

    ''' <summary>
    ''' Walks one chunk record by record, assigning each field to the cloned command's parameters by
    ''' position and executing one insert per active record. Text is decoded with the supplied
    ''' encoding, dates are parsed as yyyyMMdd and numbers with the invariant culture; blank values
    ''' become DBNull. The row-index numeric column is read to advance the stream but is not bound.
    ''' Logical fields, and any type other than text, date or numeric, throw
    ''' NotImplementedException.
    ''' </summary>
    Private Shared Sub ProcessRowBlock(insertCmdTemplate As SQLiteCommand, dBASE_HeaderFields As DataField(), rowBlock As IO.MemoryStream, bytesPerRecord As UInt16, textFieldEncoding As Encoding)
        'Since the insert command can not be passed effectively between threads, clone it
        'Open a junction for inserting rows
        Using insertCmd = DirectCast(insertCmdTemplate.Clone(), SQLiteCommand)
            'Access each row in the block of rows
            While rowBlock.Position < rowBlock.Length
                'Check whether row is active or inactive
                Dim status = Encoding.ASCII.GetString({CByte(rowBlock.ReadByte())})
                ' Active row: fields are consumed in descriptor order, so every branch must read
                ' exactly its field's width to keep the stream aligned on the next field.
                If status = SpaceChar Then
                    'Load the row into a set of parameters
                    Dim paramIndex = 0
                    For fieldIndex = 1 To dBASE_HeaderFields.Count - 1
                        Select Case dBASE_HeaderFields(fieldIndex).dbType
                            Case FieldTypes.Text
                                'Read text content
                                Dim buffer(dBASE_HeaderFields(fieldIndex).dbLength - 1) As Byte
                                rowBlock.Read(buffer, 0, dBASE_HeaderFields(fieldIndex).dbLength)
                                Dim colValue = textFieldEncoding.GetString(buffer).Trim({Chr(0), SpaceChar})
                                ' A value trimmed to empty was all spaces or zero bytes and is
                                ' stored as NULL rather than as an empty string.
                                If String.IsNullOrEmpty(colValue) Then
                                    insertCmd.Parameters(paramIndex).Value = DBNull.Value
                                Else
                                    insertCmd.Parameters(paramIndex).Value = colValue
                                End If

                            ' Date fields are read as eight bytes, the same width the offset sums
                            ' elsewhere assume.
                            Case FieldTypes.Date_
                                'Read date content
                                Dim buffer(7) As Byte
                                rowBlock.Read(buffer, 0, DateFieldLength)
                                Dim dateContent As String = Encoding.ASCII.GetString(buffer).Trim({Chr(0), SpaceChar})
                                If String.IsNullOrWhiteSpace(dateContent) Then
                                    insertCmd.Parameters(paramIndex).Value = DBNull.Value
                                Else
                                    insertCmd.Parameters(paramIndex).Value = Date.ParseExact(dateContent, dBASE_DateFormatString, CultureInfo.InvariantCulture)
                                End If

                            Case FieldTypes.Double_
                                'Read numeric content
                                Dim buffer(dBASE_HeaderFields(fieldIndex).dbLength - 1) As Byte
                                rowBlock.Read(buffer, 0, dBASE_HeaderFields(fieldIndex).dbLength)
                                ' col_Fields leaves out the row-index column, so undoing the
                                ' increment below keeps the next field on the same parameter slot.
                                ' Example: fields A, RowIndex, B put A in parameter 0; RowIndex
                                ' drops the counter to 0 and the increment brings it back to 1,
                                ' where B goes.
                                If dBASE_HeaderFields(fieldIndex).dbName = DataManipulation.ManipulationLibrary.RowIndexColumnName Then
                                    'Exclude data manipulation ID (imported from Access table Programs_ManipulationHistory)
                                    paramIndex -= 1
                                Else
                                    Dim numberString = Encoding.ASCII.GetString(buffer).Trim({Chr(0), SpaceChar})
                                    If String.IsNullOrEmpty(numberString) Then
                                        insertCmd.Parameters(paramIndex).Value = DBNull.Value
                                    Else
                                        ' Invariant culture expects a period as decimal separator;
                                        ' Reader.GetNextRecord additionally turns commas into
                                        ' periods before it parses.
                                        Dim numberValue = Double.Parse(numberString, CultureInfo.InvariantCulture)
                                        insertCmd.Parameters(paramIndex).Value = numberValue
                                    End If
                                End If

                            Case Else
                                Throw New NotImplementedException($"{TorroTec_Resources.Resources.DataType} '{dBASE_HeaderFields(fieldIndex).dbType}'")
                        End Select

                        'Move to the next parameter
                        paramIndex += 1
                    Next
                    ' Executed once per active record, inside the transaction opened by
                    ' ProcessRecords for this batch.
                    insertCmd.ExecuteNonQuery()

                ElseIf status = StarChar Then
                    'Deleted row: skip
                    rowBlock.Position += bytesPerRecord - 1
                End If
            End While
        End Using
    End Sub

    ''' <summary>
    ''' Writes a dBASE file from a list of named field definitions, either creating it with a fresh
    ''' header or, when the file already exists with the same fields, appending after its last
    ''' record. Records are built in memory and written at the current stream position; EditRecord
    ''' and DeleteRecord jump to a record by index, write, and jump back, so appends continue at the
    ''' end. The header's record count is only refreshed when the writer is disposed, which also
    ''' writes the end-of-file byte.
    ''' </summary>
    Public Class Writer
        Implements IDisposable

        ''' <summary>
        ''' Eight spaces, the width of a blank date field.
        ''' </summary>
        Private Const emptyDate As String = "        "
        Private Const emptyLogical As String = " "
        ''' <summary>
        ''' Value written as the first header byte.
        ''' </summary>
        Private Shared ReadOnly Version As Byte = CByte(3)

        Private InternalWriter As IO.BinaryWriter
        ''' <summary>
        ''' Field names with their definitions, in record order; this order fixes both the
        ''' descriptor order in the header and the byte layout of each record.
        ''' </summary>
        Private ReadOnly Fields As List(Of KeyValuePair(Of String, dBASE_Field))
        ''' <summary>
        ''' Zero for a new file or the existing header's count when appending; used for the header
        ''' and as the next row-index value in append mode.
        ''' </summary>
        Private RecordCount As UInt32
        ''' <summary>
        ''' Set by GenerateHeader, which the constructor always calls, so EditRecord and
        ''' DeleteRecord can compute record positions even when no header was written.
        ''' </summary>
        Private HeaderByteCount As UInt16
        Private Shared ReadOnly Property SpaceByte As Byte = Encoding.ASCII.GetBytes(SpaceChar).First()
        Private Internal_BytesPerRecord As UInt16
        ''' <summary>
        ''' Record width is one status byte plus each field's width from GetLength, computed once
        ''' and cached; when appending, it is already filled from the existing header. Example: text
        ''' 10, date 8 and numeric 20 give 39.
        ''' </summary>
        Private ReadOnly Property BytesPerRecord As UInt16
            Get
                If Internal_BytesPerRecord = 0 Then
                    Internal_BytesPerRecord = Convert.ToUInt16(1 + Fields.Sum(Function(f) GetLength(f)))
                End If
                Return Internal_BytesPerRecord
            End Get
        End Property
        ''' <summary>
        ''' Header date bytes: year minus 1900, then month and day, taken when the writer is
        ''' constructed.
        ''' </summary>
        Private ReadOnly CurrentDateBytes() As Byte
        Private ReadOnly Property dBASE_FileName As String
        Private ReadOnly Property TextFieldEncoding As Encoding

        ''' <summary>
        ''' For an existing file the fields must match the file's schema: same count and, position
        ''' by position, the same name, the same type and, for text, the same length; otherwise
        ''' ArgumentException lists the mismatches. The file is then opened without truncation, and
        ''' either the header is written for a new file or the position is set on the last byte, so
        ''' the first new record overwrites the byte this writer's Dispose writes as the end marker.
        ''' </summary>
        Public Sub New(dBASE_FileName_ As String, fields_ As List(Of KeyValuePair(Of String, dBASE_Field)), dBaseEncoding As Encoding)
            Dim fileRecordCount As Integer
            Dim dateNow_ = Date.Now.Date
            CurrentDateBytes = {Convert.ToByte(dateNow_.Year - 1900), Convert.ToByte(dateNow_.Month), Convert.ToByte(dateNow_.Day)}
            Fields = fields_
            Me._TextFieldEncoding = dBaseEncoding

            Dim existingFileLength As Long = 0
            Me._dBASE_FileName = dBASE_FileName_
            If IO.File.Exists(dBASE_FileName) Then
                'Verify that the identified file has consistent fields
                Dim dBASE_Fields = DataManipulation.ManipulationLibrary.ConvertDataFieldRepresentation(dBASE_Library.GetSchema(dBASE_FileName, fileRecordCount, Internal_BytesPerRecord))

                'Verify that the dBASE string fields have the same length
                Dim incompatibleFields As List(Of String)
                ' A count mismatch reports the names found on only one side; fields present on
                ' both sides but in another order are caught by the positional check below.
                If dBASE_Fields.Count <> Fields.Count Then
                    incompatibleFields = dBASE_Fields.Select(Function(f) f.Key).Except(Fields.Select(Function(f) f.Key)).ToList()
                    incompatibleFields.AddRange(Fields.Select(Function(f) f.Key).Except(dBASE_Fields.Select(Function(f) f.Key)))
                    Throw New ArgumentException($"{TorroTec_Resources.Resources.SomeFilesHaveIncompatibleFieldsAndWereNotMerged}{vbNewLine}{String.Join(", ", incompatibleFields)}")
                End If

                incompatibleFields = New List(Of String)
                ' Fields are compared by position from index 0. Name and type must match, and
                ' string fields must also have the same length.
                For fieldIndex = 0 To Fields.Count - 1
                    If Fields(fieldIndex).Key <> dBASE_Fields(fieldIndex).Key _
                       OrElse Not Fields(fieldIndex).Value.FieldType Is dBASE_Fields(fieldIndex).Value.FieldType _
                       OrElse (Fields(fieldIndex).Value.FieldType Is GetType(String) AndAlso Not Fields(fieldIndex).Value.MaxStringLength = dBASE_Fields(fieldIndex).Value.MaxStringLength) Then
                        incompatibleFields.Add($"({Fields(fieldIndex).Key}, {Fields(fieldIndex).Value.FieldType.ToString()}, {Fields(fieldIndex).Value.MaxStringLength}) <> ({dBASE_Fields(fieldIndex).Key}, {dBASE_Fields(fieldIndex).Value.FieldType.ToString()}, {dBASE_Fields(fieldIndex).Value.MaxStringLength})")
                    End If
                Next
                If incompatibleFields.Count > 0 Then
                    Throw New ArgumentException($"{TorroTec_Resources.Resources.SomeFilesHaveIncompatibleFieldsAndWereNotMerged}{vbNewLine}{String.Join(", ", incompatibleFields)}")
                End If

                'Update the record count
                Me.RecordCount = Convert.ToUInt32(fileRecordCount)

                'Get the existing file length
                existingFileLength = New System.IO.FileInfo(dBASE_FileName).Length - 1
            End If

            'Create the dBASE file & generate the header info
            InternalWriter = New IO.BinaryWriter(IO.File.OpenWrite(dBASE_FileName))
            ' GenerateHeader also sets HeaderByteCount, which EditRecord and DeleteRecord need
            ' even when the header bytes are not written here.
            Dim headerBytes = GenerateHeader()

            'If file is new, write header. Otherwise, move to existing file end
            If existingFileLength = 0 Then
                InternalWriter.Write(headerBytes)
            Else
                ' Appending starts on the existing file's last byte so the first new record
                ' overwrites it.
                InternalWriter.BaseStream.Position = existingFileLength
            End If
        End Sub

        ''' <summary>
        ''' Appends every remaining row of the reader, keyed by column name; names that are not
        ''' writer fields are ignored and writer fields the reader lacks are written blank. The
        ''' dictionary is reused and cleared per row, so two columns with the same name in one row
        ''' make Add throw.
        ''' </summary>
        Public Sub AppendRecordsFromReader(reader As IDataReader)
            Dim dBASE_record As New Dictionary(Of String, Object)
            While reader.Read()
                For i = 0 To reader.FieldCount - 1
                    Dim fieldName As String = reader.GetName(i)
                    dBASE_record.Add(fieldName, reader(fieldName))
                Next
                ' Always appended, so a row-index field, if present, receives the next value from
                ' RecordCount.
                UpdateOrAppendRecord(True, dBASE_record)
                dBASE_record.Clear()
            End While
        End Sub

        ''' <summary>
        ''' Builds one complete record and writes it at the current stream position. With appendMode
        ''' True the row-index field gets the current RecordCount, which is incremented afterwards,
        ''' so appended rows are numbered on from the count at construction; with False the caller's
        ''' row-index value is written and the count is unchanged. Each field is padded or blanked
        ''' to its declared width, so for text, dates, logicals and numbers that fit, the record is
        ''' BytesPerRecord bytes long.
        ''' </summary>
        Public Sub UpdateOrAppendRecord(appendMode As Boolean, recordValues As Dictionary(Of String, Object))
            Dim lineBytes As New List(Of Byte)

            'Add reset value (empty or "deleted" status)
            lineBytes.Add(SpaceByte)

            'Process fields
            For Each fieldName_DataField In Fields

                'Adjust RowIndex data appropriately for the insert or the update
                If fieldName_DataField.Key = DataManipulation.ManipulationLibrary.RowIndexColumnName Then
                    Dim recNumString As String
                    If appendMode Then
                        ' Width and decimals come from the field's precision and scale. Example: a
                        ' count of 7 with precision 20 and scale 5 becomes 7.00000 right-aligned
                        ' in 20 characters.
                        recNumString = FormatNumeric(Me.RecordCount, CInt(fieldName_DataField.Value.DecimalPrecision), CInt(fieldName_DataField.Value.DecimalScale))
                    Else
                        recNumString = FormatNumeric(Convert.ToDouble(recordValues(DataManipulation.ManipulationLibrary.RowIndexColumnName)), CInt(fieldName_DataField.Value.DecimalPrecision), CInt(fieldName_DataField.Value.DecimalScale))
                    End If
                    ' Numbers are written as ASCII bytes whatever the text encoding is.
                    Dim recBytes As Byte() = Encoding.ASCII.GetBytes(recNumString)
                    lineBytes.AddRange(recBytes)
                    Continue For
                End If

                'Add the field value characters
                Dim fieldBytes As Byte()
                Select Case fieldName_DataField.Value.FieldType

                    Case GetType(String)
                        Dim tempValue As String
                        ' A missing key gives all spaces; a present value is cut first to the
                        ' character limit, then one character at a time until its encoded byte
                        ' count fits, then padded with spaces up to the byte limit. Example: limit
                        ' 5 with UTF-8 turns héllo! into héllo (6 bytes), then into héll (5
                        ' bytes).
                        If recordValues.ContainsKey(fieldName_DataField.Key) Then
                            tempValue = DatabaseHelper.NullSafeString(recordValues(fieldName_DataField.Key))
                            If tempValue.Length > fieldName_DataField.Value.MaxStringLength Then tempValue = tempValue.Substring(0, CInt(fieldName_DataField.Value.MaxStringLength))
                            While TextFieldEncoding.GetByteCount(tempValue) > fieldName_DataField.Value.MaxStringLength
                                tempValue = tempValue.Substring(0, tempValue.Length - 1)
                            End While
                            If TextFieldEncoding.GetByteCount(tempValue) < fieldName_DataField.Value.MaxStringLength Then
                                Dim numSpaces As Integer = fieldName_DataField.Value.MaxStringLength - TextFieldEncoding.GetByteCount(tempValue)
                                ' The padding counts one byte per space, which keeps the result at
                                ' exactly MaxStringLength bytes.
                                tempValue += New String(SpaceChar, numSpaces)
                            End If
                        Else
                            tempValue = New String(SpaceChar, fieldName_DataField.Value.MaxStringLength)
                        End If
                        ' Text is the only field type encoded with the chosen encoding; dates,
                        ' numbers and logicals are written as ASCII.
                        fieldBytes = TextFieldEncoding.GetBytes(tempValue)

                    Case GetType(Date)
                        If recordValues.ContainsKey(fieldName_DataField.Key) Then
                            Dim tempValue = DatabaseHelper.NullSafeDate(recordValues(fieldName_DataField.Key))
                            ' A default Date from NullSafeDate is treated as no value and written
                            ' as eight spaces.
                            If tempValue = Nothing Then
                                'Write an empty date
                                fieldBytes = Encoding.ASCII.GetBytes(emptyDate)
                            Else
                                'Add the dBASE date
                                fieldBytes = Encoding.ASCII.GetBytes(tempValue.ToString(dBASE_DateFormatString))
                            End If
                        Else
                            'Write an empty date
                            fieldBytes = Encoding.ASCII.GetBytes(emptyDate)
                        End If

                    ' Numbers are written as right-aligned text DecimalPrecision characters wide;
                    ' DBNull or a missing key gives a blank field of that width.
                    Case GetType(Integer), GetType(Single), GetType(Double)
                        Dim tempValue As String
                        If recordValues.ContainsKey(fieldName_DataField.Key) Then
                            If recordValues(fieldName_DataField.Key) Is DBNull.Value Then
                                tempValue = New String(SpaceChar, fieldName_DataField.Value.DecimalPrecision)
                            Else
                                'ASSUMPTION: A casting issue only occurs for data imported from SpectraEntry where the value was a long integer converted 
                                'from a single precision floating point number. For any other input data situations, doubles will be more common.
                                Dim tempValueAsDouble As Double
                                ' A Nothing value leaves tempValueAsDouble at 0, so it is written
                                ' as zero rather than blank.
                                If recordValues(fieldName_DataField.Key) IsNot Nothing AndAlso Not recordValues(fieldName_DataField.Key) Is DBNull.Value Then
                                    Select Case fieldName_DataField.Value.FieldType
                                        Case GetType(Integer), GetType(Long)
                                            ' Integer values convert directly; a value of any
                                            ' other runtime type goes through NullSafeLong with 0
                                            ' as the fallback.
                                            If recordValues(fieldName_DataField.Key).GetType() Is GetType(Integer) Then
                                                Dim tempValueAsInteger = DatabaseHelper.NullSafeInt(recordValues(fieldName_DataField.Key), -1)
                                                tempValueAsDouble = Convert.ToDouble(tempValueAsInteger)
                                            Else
                                                Dim tempValueAsLong = DatabaseHelper.NullSafeLong(recordValues(fieldName_DataField.Key), 0)
                                                tempValueAsDouble = Convert.ToDouble(tempValueAsLong)
                                            End If
                                        Case GetType(Single), GetType(Double)
                                            ' Single values are widened to Double; a value of any
                                            ' other runtime type goes through NullSafeDouble.
                                            If recordValues(fieldName_DataField.Key).GetType() Is GetType(Single) Then
                                                Dim tempValueAsSingle = DatabaseHelper.NullSafeSingle(recordValues(fieldName_DataField.Key))
                                                tempValueAsDouble = Convert.ToDouble(tempValueAsSingle)
                                            Else
                                                tempValueAsDouble = DatabaseHelper.NullSafeDouble(recordValues(fieldName_DataField.Key))
                                            End If
                                    End Select
                                End If
                                tempValue = FormatNumeric(tempValueAsDouble, fieldName_DataField.Value.DecimalPrecision, fieldName_DataField.Value.DecimalScale)
                            End If
                        Else
                            tempValue = New String(SpaceChar, fieldName_DataField.Value.DecimalPrecision)
                        End If
                        fieldBytes = Encoding.ASCII.GetBytes(tempValue)

                    Case GetType(Boolean)
                        Dim tempValue As String
                        If recordValues.ContainsKey(fieldName_DataField.Key) Then
                            If recordValues(fieldName_DataField.Key) Is DBNull.Value Then
                                tempValue = emptyLogical
                            Else
                                ' DirectCast needs the value to be a Boolean already; a value of
                                ' another type throws InvalidCastException.
                                tempValue = If(DirectCast(recordValues(fieldName_DataField.Key), Boolean), LogicalTrue, LogicalFalse)
                            End If
                        Else
                            tempValue = emptyLogical
                        End If
                        fieldBytes = Encoding.ASCII.GetBytes(tempValue)

                    Case Else
                        Throw New NotImplementedException(fieldName_DataField.Value.FieldType.ToString())
                End Select
                lineBytes.AddRange(fieldBytes)
            Next

            'Save the record
            InternalWriter.Write(lineBytes.ToArray())

            'Update the # of records
            If appendMode Then RecordCount += Convert.ToUInt32(1)
        End Sub

        ''' <summary>
        ''' Overwrites the record at a zero-based index that counts deleted records too, the same
        ''' numbering as Reader.RowOffsetIncludingDeletedRows and FindTargetRowOffset. The position
        ''' is HeaderByteCount plus index times record width; example: a 129-byte header, 39-byte
        ''' records and index 3 give 246. The previous position is restored so later appends still
        ''' go to the end.
        ''' </summary>
        Public Sub EditRecord(rowIndexIncludingDeletedRecords As Integer, recordValues As Dictionary(Of String, Object))
            'Save current position
            Dim currentPosition As Long = InternalWriter.BaseStream.Position
            Dim newPosition As Long = Me.HeaderByteCount + (rowIndexIncludingDeletedRecords * Me.BytesPerRecord)
            'Move to specified line start
            InternalWriter.BaseStream.Position = newPosition
            UpdateOrAppendRecord(False, recordValues)
            'Move back to current position
            InternalWriter.BaseStream.Position = currentPosition
        End Sub

        ''' <summary>
        ''' Marks a record deleted by writing an asterisk over its status byte, leaving its field
        ''' bytes in place, so readers skip it from then on; index and position work as in
        ''' EditRecord. RecordCount is not lowered.
        ''' </summary>
        Public Sub DeleteRecord(rowIndexIncludingDeletedRecords As Integer)
            'Save current position
            Dim currentPosition As Long = InternalWriter.BaseStream.Position
            Dim newPosition As Long = Me.HeaderByteCount + (rowIndexIncludingDeletedRecords * Me.BytesPerRecord)
            'Move to specified line start
            InternalWriter.BaseStream.Position = newPosition
            'Mark the row as deleted
            InternalWriter.Write(StarChar)

            'Move back to current position
            InternalWriter.BaseStream.Position = currentPosition
        End Sub
        ''' <summary>
        ''' Rewrites the header at offset 0 so the stored record count matches RecordCount; the
        ''' stream returns to where it was, which Write_FileTerminator relies on.
        ''' </summary>
        Private Sub OverwriteHeader()
            'Save current position
            Dim currentPosition As Long = InternalWriter.BaseStream.Position
            'Move to header start
            InternalWriter.BaseStream.Position = 0
            Dim newHeader = GenerateHeader()
            InternalWriter.Write(newHeader)
            'Move back to current position
            InternalWriter.BaseStream.Position = currentPosition
        End Sub

        ''' <summary>
        ''' The information block holds the version, three date bytes, the record count as four
        ''' bytes and the header length and record width as two bytes each, all in BitConverter byte
        ''' order (12 bytes), then 3 + 13 + 4 zero bytes to reach 32. The header length counts this
        ''' block, one 32-byte descriptor per field and the trailing byte 13; example: three fields
        ''' give 32 + 96 + 1 = 129.
        ''' </summary>
        Private Function GenerateHeader() As Byte()
            Dim fieldDescriptorBytes = GenerateFieldDescriptors()
            HeaderByteCount = Convert.ToUInt16(FileInfoByteCount + 1 + fieldDescriptorBytes.Length)
            Dim headerBytes = {Version}.
                Concat(CurrentDateBytes).
                Concat(BitConverter.GetBytes(RecordCount)).
                Concat(BitConverter.GetBytes(HeaderByteCount)).
                Concat(BitConverter.GetBytes(BytesPerRecord))

            'Add the reserved bytes: https://msdn.microsoft.com/en-us/library/st4a0s68(v=vs.80).aspx
            'set all to &H0
            headerBytes = headerBytes.Concat(New Byte() {&H0, &H0, &H0})
            headerBytes = headerBytes.Concat(New Byte(12) {})
            headerBytes = headerBytes.Concat(New Byte(3) {})

            'Add the field descriptors and append header terminator
            Return headerBytes.Concat(fieldDescriptorBytes).
                               Concat({Convert.ToByte(13)}).ToArray()
        End Function
        ''' <summary>
        ''' Builds each field's 32-byte descriptor: name padded with zero bytes to 11, type code,
        ''' four zero bytes, the width from GetLength, the decimal count, then 14 zero bytes; the
        ''' descriptors are then copied back to back into one array in field order.
        ''' </summary>
        Private Function GenerateFieldDescriptors() As Byte()
            Dim fieldDescriptorsBytes As IEnumerable(Of Byte()) = Fields.Select(
                Function(f)
                    'ADD FIELD NAME (11 bytes)
                    Dim fieldNameBytes = Encoding.ASCII.GetBytes(f.Key)
                    'Add any required padding to complete the first 11 bytes of the field descriptor
                    Dim nullCharacterLength = FieldNameSize - fieldNameBytes.Length
                    ' For an 11-byte name this array is empty and no padding is added.
                    Dim nullCharacter(nullCharacterLength - 1) As Byte
                    If nullCharacter.Length > 0 Then
                        fieldNameBytes = fieldNameBytes.Concat(nullCharacter).ToArray()
                    End If

                    'FIELD TYPE
                    Dim fieldType_ As Char
                    ' Left at 0 for every type except numeric, where it takes the field's
                    ' DecimalScale.
                    Dim fieldDecimalCount_ As Byte
                    Select Case f.Value.FieldType
                        Case GetType(String)
                            fieldType_ = CharacterFieldCode
                        Case GetType(Date)
                            fieldType_ = DateFieldCode
                        Case GetType(Integer), GetType(Single), GetType(Double)
                            fieldType_ = NumericFieldCode
                            fieldDecimalCount_ = Convert.ToByte(f.Value.DecimalScale)
                        Case GetType(Boolean)
                            fieldType_ = LogicalFieldCode
                        Case Else
                            Throw New NotImplementedException(f.Value.FieldType.ToString())
                    End Select

                    'ADD FIELD LENGTH (1 byte)
                    Dim fieldLengthByte = GetLength(f)
                    'ADD FIELD TYPE CODE (1 byte)
                    Dim fieldTypeByte = Encoding.ASCII.GetBytes(CStr(fieldType_)).First()

                    'Format the field descriptor header
                    '11 bytes for field name
                    '1 byte for field type
                    '4 bytes for field data address (reserved)
                    '1 byte for field length
                    '1 byte for field decimal count (numeric data only)
                    Dim fieldDescriptorHeader = fieldNameBytes.Concat({fieldTypeByte}).
                                                               Concat(New Byte(3) {}).
                                                               Concat({fieldLengthByte}).
                                                               Concat({fieldDecimalCount_})

                    'There are 14 bytes reserved in the field descriptor
                    'See the link provided above for additional details
                    Dim fieldSectionBytes = fieldDescriptorHeader.Concat(New Byte(1) {}).
                                                                  Concat(New Byte(0) {}).
                                                                  Concat(New Byte(1) {}).
                                                                  Concat(New Byte(0) {}).
                                                                  Concat(New Byte(7) {}).ToArray()

                    'RETURN FIELD DESCRIPTOR
                    Return fieldSectionBytes
                End Function
            )
            ' Each descriptor is 18 bytes of header plus 14 reserved, so the total is 32 bytes per
            ' field.
            Dim combineSize As Integer = fieldDescriptorsBytes.Sum(
                    Function(f) f.Length
                )
            Dim combinedFieldDescriptorBytes(combineSize - 1) As Byte
            Dim insertOffset As Integer = 0
            For i = 0 To fieldDescriptorsBytes.Count - 1
                Buffer.BlockCopy(fieldDescriptorsBytes(i), 0, combinedFieldDescriptorBytes, insertOffset, fieldDescriptorsBytes(i).Length)
                insertOffset += fieldDescriptorsBytes(i).Length
            Next
            Return combinedFieldDescriptorBytes
        End Function

        ''' <summary>
        ''' The header must be rewritten first: OverwriteHeader returns the position to the end of
        ''' the records, where byte 26 is then written.
        ''' </summary>
        Private Sub Write_FileTerminator()
            OverwriteHeader()
            'Write termination byte (EOF)
            'https://msdn.microsoft.com/en-us/library/st4a0s68(v=vs.80).aspx
            InternalWriter.Write(Convert.ToByte(26))
        End Sub

        ''' <summary>
        ''' A field's width in bytes: text uses MaxStringLength, numbers DecimalPrecision, dates 8
        ''' and logicals 1; Convert.ToByte throws for widths above 255.
        ''' </summary>
        Private Shared Function GetLength(f As KeyValuePair(Of String, dBASE_Field)) As Byte
            Select Case f.Value.FieldType
                Case GetType(String)
                    Return Convert.ToByte(f.Value.MaxStringLength)
                Case GetType(Date)
                    Return Convert.ToByte(DateFieldLength)
                Case GetType(Integer), GetType(Single), GetType(Double)
                    Return Convert.ToByte(f.Value.DecimalPrecision)
                Case GetType(Boolean)
                    Return Convert.ToByte(LogicalFieldLength)
                Case Else
                    Throw New NotImplementedException(f.Value.FieldType.ToString())
            End Select
        End Function

        ''' <summary>
        ''' Right-aligns the number in fieldLength characters; output already longer than the field
        ''' is returned unchanged. Example: 3.14159 with scale 2 uses the pattern 0.00, giving 3.14,
        ''' and length 8 adds four leading spaces.
        ''' </summary>
        Private Shared Function FormatNumeric(input As Double, fieldLength As Integer, scale As Integer) As String
            'Format the number with the given number of decimals
            Dim decimalZeroes = New String("0"c, scale)
            Dim output = input.ToInvariant("0." & decimalZeroes)
            'Add spaces before the number as needed (right justified alignment required)
            If output.Length < fieldLength Then
                Dim spaceCount As Integer = fieldLength - output.Length
                output = $"{New String(SpaceChar, spaceCount)}{output}"
            End If
            Return output
        End Function

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Only the first Dispose finalizes the header, writes the end byte and closes the
            ' stream; later calls do nothing.
            If Not Me.disposedValue Then
                If disposing Then
                    Write_FileTerminator()
                    InternalWriter.Dispose()
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Streams records from a dBASE file one at a time, keeping the file open until disposed.
    ''' Filters given at construction drop rows by organism name, by specimen or department values
    ''' in fixed sets, and by further criteria on text, date or numeric fields; GetNextRecord
    ''' applies them while decoding each row. RowOffsetIncludingDeletedRows holds the index of the
    ''' last record read, deleted ones included, which addresses the same record in
    ''' Writer.EditRecord and DeleteRecord. The counting and distinct-value helpers save and restore
    ''' the stream position, so they can run between GetNextRecord calls.
    ''' </summary>
    Public Class Reader
        Implements IDisposable

        ''' <summary>
        ''' Specimen-number values that drop a row when ExcludeQC is set; record values are trimmed
        ''' and lowercased before lookup.
        ''' </summary>
        Private Shared ReadOnly QC_SpecimenTypes As New HashSet(Of String) From {
            "99", "74", "75"
        }
        ''' <summary>
        ''' Department value that also drops a row when ExcludeQC is set; lowercase because the
        ''' record value is lowercased before lookup.
        ''' </summary>
        Private Shared ReadOnly QC_Department As New HashSet(Of String) From {
            "lab"
        }
        ''' <summary>
        ''' Specimen-number values that drop a row when ExcludeScreening is set.
        ''' </summary>
        Private Shared ReadOnly ScreeningSpecimenTypes As New HashSet(Of String) From {
            "70", "71", "72"
        }

        Private InternalReader As IO.BinaryReader
        ''' <summary>
        ''' Empty means no organism restriction; record values are trimmed and lowercased before
        ''' lookup, so entries must be lowercase unless the set was built with a case-insensitive
        ''' comparer.
        ''' </summary>
        Private ReadOnly OrganismRestrictions As HashSet(Of String)
        Private ReadOnly ExcludeQC As Boolean
        Private ReadOnly ExcludeScreening As Boolean
        ''' <summary>
        ''' Index 0 is never consulted: every check uses Skip(1) and requires Count &gt; 1, which is
        ''' why the default holds one blank Criteria.
        ''' </summary>
        Private ReadOnly OtherCriteria As Criteria()

        Public ReadOnly Fields As DataField()
        ''' <summary>
        ''' Record width from the header; each record is read as one block of this size.
        ''' </summary>
        Private BytesPerRecord_Start As UInt16
        Private RecordCount As Integer
        ''' <summary>
        ''' Stream position just after the header, where the first record starts; ResetReader and
        ''' the counting helpers return here.
        ''' </summary>
        Private ReadOnly RecordStartPosition As Long
        ''' <summary>
        ''' -1 before any record is read, so the first record read makes it 0.
        ''' </summary>
        Public RowOffsetIncludingDeletedRows As Integer = -1
        Private ReadOnly Property TextFieldEncoding As Encoding

        Public Sub New(dBASE_FileName As String, dBaseEncoding As Encoding, Optional organismRestrictions_ As HashSet(Of String) = Nothing, Optional excludeQC_ As Boolean = False, Optional excludeScreening_ As Boolean = False, Optional otherCriteria_ As Criteria() = Nothing)
            _TextFieldEncoding = dBaseEncoding
            ' The file stays open for the reader's lifetime; if the header cannot be parsed, the
            ' reader is disposed before the exception is rethrown so the file is closed.
            InternalReader = New IO.BinaryReader(IO.File.OpenRead(dBASE_FileName))
            Try
                Fields = dBASE_Library.GetSchema(InternalReader, RecordCount, BytesPerRecord_Start)
            Catch
                InternalReader.Dispose()
                Throw
            End Try
            If organismRestrictions_ Is Nothing Then
                OrganismRestrictions = New HashSet(Of String)
            Else
                OrganismRestrictions = organismRestrictions_
            End If
            ExcludeQC = excludeQC_
            ExcludeScreening = excludeScreening_
            If otherCriteria_ Is Nothing Then
                OtherCriteria = {New Criteria()}
            Else
                OtherCriteria = otherCriteria_
            End If
            ' Captured after GetSchema has consumed the header, so it points at the first record.
            RecordStartPosition = InternalReader.BaseStream.Position
        End Sub

        ''' <summary>
        ''' Returns the next active record that passes every filter as a name-to-value dictionary,
        ''' or Nothing when the data ends. Each loop pass reads one whole record, so a rejected,
        ''' deleted or unrecognised row never misaligns the stream. Filters run as each field is
        ''' decoded, and Continue While abandons the partly built dictionary. Values are DBNull when
        ''' blank, String for text, Date for dates, Double for numbers and Boolean for logicals; the
        ''' row-index numeric column appears only when includePrimaryKeyInResults is True.
        ''' </summary>
        Public Function GetNextRecord(Optional includePrimaryKeyInResults As Boolean = False, Optional textFilters As Dictionary(Of String, String) = Nothing, Optional ignoreFilterCase As Boolean = False) As Dictionary(Of String, Object)
            'Read rows until one meets all criteria
            While InternalReader.BaseStream.Position + 1 < InternalReader.BaseStream.Length
                ' Counted before reading, so it holds the index of the record just read, deleted
                ' records included.
                RowOffsetIncludingDeletedRows += 1
                Using lineStream As New IO.MemoryStream(InternalReader.ReadBytes(BytesPerRecord_Start))
                    'POSITION 0
                    'Check whether row is active or inactive
                    Dim status = Encoding.ASCII.GetString({CByte(lineStream.ReadByte())})
                    If status = SpaceChar Then
                        'POSITION 1- end of output, assuming identified row meeting all criteria (rows that fail a criterion are skipped with Continue While)
                        Dim resultDict As New Dictionary(Of String, Object)
                        'Load the row into the list
                        For dd_Field = 1 To Fields.Count - 1
                            Select Case Fields(dd_Field).dbType
                                Case FieldTypes.Text
                                    'Read text content
                                    Dim buffer(Fields(dd_Field).dbLength - 1) As Byte
                                    lineStream.Read(buffer, 0, Fields(dd_Field).dbLength)
                                    Dim tempValue = TextFieldEncoding.GetString(buffer).Trim({Chr(0), SpaceChar})
                                    If String.IsNullOrEmpty(tempValue) Then
                                        resultDict.Add(Fields(dd_Field).dbName, DBNull.Value)
                                    Else
                                        resultDict.Add(Fields(dd_Field).dbName, tempValue)
                                    End If

                                    'Check for a text filter mismatch
                                    If textFilters IsNot Nothing AndAlso textFilters.ContainsKey(Fields(dd_Field).dbName) Then
                                        ' An empty filter value matches only a blank field.
                                        If String.IsNullOrEmpty(textFilters(Fields(dd_Field).dbName)) AndAlso Not String.IsNullOrEmpty(tempValue) Then Continue While
                                        ' Otherwise the filter must equal the trimmed field value,
                                        ' ignoring case only when ignoreFilterCase is set; a blank
                                        ' field fails a non-empty filter.
                                        If String.Compare(textFilters(Fields(dd_Field).dbName), tempValue, ignoreFilterCase) <> 0 Then Continue While
                                    End If
                                    'Check for an organism restriction mismatch
                                    If OrganismRestrictions.Count > 0 AndAlso
                        Fields(dd_Field).dbName = CommonFields.Microbiology.Organism AndAlso
                        Not OrganismRestrictions.Contains(tempValue.Trim().ToLowerInvariant()) Then Continue While
                                    'Check for a QC condition
                                    If ExcludeQC AndAlso
                        Fields(dd_Field).dbName = CommonFields.Specimen.SpecimenNumber AndAlso
                        QC_SpecimenTypes.Contains(tempValue.Trim().ToLowerInvariant()) Then Continue While
                                    If ExcludeQC AndAlso
                        Fields(dd_Field).dbName = CommonFields.Location.Department AndAlso
                        QC_Department.Contains(tempValue.Trim().ToLowerInvariant()) Then Continue While
                                    'Check for a screening row
                                    If ExcludeScreening AndAlso
                        Fields(dd_Field).dbName = CommonFields.Specimen.SpecimenNumber AndAlso
                        ScreeningSpecimenTypes.Contains(tempValue.Trim().ToLowerInvariant()) Then Continue While
                                    'Check against the other criteria
                                    If OtherCriteria.Count > 1 Then
                                        ' Each criterion for this field acts on its own: with
                                        ' ExcludeIsolate a match drops the row, without it the row
                                        ' is dropped unless it matches. Example: TextValues A and
                                        ' B separated by a tab, ExcludeIsolate False and a field
                                        ' value b give B, which is listed, so the row stays.
                                        For Each oc In OtherCriteria.Skip(1).Where(Function(c) c.FieldName = Fields(dd_Field).dbName)
                                            'Check for a values match
                                            Dim recordValue = tempValue.Trim().ToUpperInvariant()
                                            ' Blank entries from doubled tabs are removed, and
                                            ' both sides are compared in upper case.
                                            Dim values = oc.TextValues.Split(vbTab).Where(
                            Function(v) Not String.IsNullOrEmpty(v)).Select(
                            Function(s) s.ToUpperInvariant()).ToArray()
                                            Dim valueMatch = values.Any(
                            Function(v) v = recordValue)
                                            If (oc.ExcludeIsolate AndAlso valueMatch) OrElse
                                        (Not oc.ExcludeIsolate AndAlso Not valueMatch) Then
                                                Continue While
                                            End If
                                        Next
                                    End If

                                Case FieldTypes.Date_
                                    'Read date content
                                    Dim buffer(7) As Byte
                                    lineStream.Read(buffer, 0, DateFieldLength)
                                    Dim dateString As String = Encoding.ASCII.GetString(buffer).Trim({Chr(0), SpaceChar})
                                    If String.IsNullOrWhiteSpace(dateString) Then
                                        resultDict.Add(Fields(dd_Field).dbName, DBNull.Value)
                                    Else
                                        resultDict.Add(Fields(dd_Field).dbName, Date.ParseExact(dateString, dBASE_DateFormatString, CultureInfo.InvariantCulture))
                                    End If
                                    'Check the date range against the other criteria
                                    If OtherCriteria.Count > 1 Then
                                        For Each dc In OtherCriteria.Skip(1).Where(Function(c) c.FieldName = Fields(dd_Field).dbName)
                                            'Check that the date is within the range
                                            Dim dt As Date
                                            ' When a criterion names this field, a blank or
                                            ' unparsable date drops the row whether the criterion
                                            ' includes or excludes.
                                            If Not Date.TryParseExact(dateString, dBASE_DateFormatString, CultureInfo.InvariantCulture, DateTimeStyles.None, dt) OrElse dt = Nothing Then
                                                'Invalid date format in data, skip to next row
                                                Continue While
                                            End If
                                            ' Both ends of the range are inclusive.
                                            Dim dateMatch = dc.StartDate <= dt AndAlso dt <= dc.EndDate
                                            If (dc.ExcludeIsolate AndAlso dateMatch) OrElse
                            (Not dc.ExcludeIsolate AndAlso Not dateMatch) Then
                                                Continue While
                                            End If
                                        Next
                                    End If

                                Case FieldTypes.Double_
                                    'Read numeric content
                                    Dim buffer(Fields(dd_Field).dbLength - 1) As Byte
                                    lineStream.Read(buffer, 0, Fields(dd_Field).dbLength)
                                    ' Commas become periods before parsing, so 1,5 reads as 1.5
                                    ' with the invariant culture.
                                    Dim tempValue As String = Encoding.ASCII.GetString(buffer).Trim({Chr(0), SpaceChar}).Replace(",", ".")
                                    ' The row-index field's bytes are consumed above even when it
                                    ' is left out of the result.
                                    If Not Fields(dd_Field).dbName = DataManipulation.ManipulationLibrary.RowIndexColumnName OrElse includePrimaryKeyInResults Then
                                        If String.IsNullOrEmpty(tempValue) Then
                                            resultDict.Add(Fields(dd_Field).dbName, DBNull.Value)
                                        Else
                                            Dim numericValue = Double.Parse(tempValue, CultureInfo.InvariantCulture)
                                            resultDict.Add(Fields(dd_Field).dbName, numericValue)
                                        End If
                                    End If

                                    'Check the value against the other criteria
                                    If OtherCriteria.Count > 1 Then
                                        For Each dc In OtherCriteria.Skip(1).Where(Function(c) c.FieldName = Fields(dd_Field).dbName)
                                            'Check for a values match
                                            Dim recordValue = If(String.IsNullOrEmpty(tempValue), Double.NaN, Double.Parse(tempValue, CultureInfo.InvariantCulture))
                                            ' Criterion values are parsed with the current
                                            ' culture, while the field value uses the invariant
                                            ' culture.
                                            Dim values = dc.TextValues.Split(vbTab).Where(
                            Function(v) Not String.IsNullOrEmpty(v)).Select(
                            Function(s) Double.Parse(s)).ToArray()
                                            Dim recordValueMatch = values.Any(
                            Function(v) v = recordValue)
                                            If (dc.ExcludeIsolate AndAlso recordValueMatch) OrElse
                            (Not dc.ExcludeIsolate AndAlso Not recordValueMatch) Then
                                                Continue While
                                            End If
                                        Next
                                    End If

                                Case FieldTypes.Boolean_
                                    'Read logical content
                                    Dim buffer(0) As Byte
                                    lineStream.Read(buffer, 0, 1)
                                    Dim tempValue As String = Encoding.ASCII.GetString(buffer).Trim({Chr(0), SpaceChar})
                                    If String.IsNullOrEmpty(tempValue) Then
                                        resultDict.Add(Fields(dd_Field).dbName, DBNull.Value)
                                    Else
                                        ' Only T maps to True; any other non-blank character gives
                                        ' False.
                                        resultDict.Add(Fields(dd_Field).dbName, tempValue = LogicalTrue)
                                    End If

                                Case Else
                                    Throw New NotImplementedException($"{TorroTec_Resources.Resources.DataType} '{Fields(dd_Field).dbType}'")
                            End Select
                        Next
                        'Add the output to the collection
                        Return resultDict

                    ElseIf status = StarChar Then
                        'Deleted row: skip
                    End If
                End Using
            End While
            Return Nothing  'if exited loop by completion without adding matching row
        End Function
        ''' <summary>
        ''' Builds a DataTable whose columns come from the schema and whose rows are the records
        ''' GetNextRecord returns from the current position onward, so ResetReader must be called
        ''' first to get the whole file; afterwards the reader sits at the end of the data. Text
        ''' columns take MaxLength from the field length, and AcceptChanges leaves every row
        ''' unchanged.
        ''' </summary>
        Public Function GetDataTable(Optional includePrimaryKeyInResultSet As Boolean = False) As DataTable
            Dim resultTable As New DataTable
            Dim dataFields = DataManipulation.ManipulationLibrary.ConvertDataFieldRepresentation(Fields)
            For Each dataField In dataFields
                resultTable.Columns.Add(dataField.Key, dataField.Value.FieldType)
                If dataField.Value.FieldType Is GetType(String) Then resultTable.Columns(resultTable.Columns.Count - 1).MaxLength = CInt(dataField.Value.MaxStringLength)
            Next
            Dim queryResults = GetNextRecord(includePrimaryKeyInResultSet, Nothing)
            While queryResults IsNot Nothing
                Dim tableRow = resultTable.NewRow()
                For Each kvp In queryResults
                    ' Columns missing from a record keep their default; the row-index column is
                    ' filled only when includePrimaryKeyInResultSet is True.
                    tableRow(kvp.Key) = kvp.Value
                Next
                resultTable.Rows.Add(tableRow)

                queryResults = GetNextRecord(includePrimaryKeyInResultSet, Nothing)
            End While
            resultTable.AcceptChanges()
            Return resultTable
        End Function
        ''' <summary>
        ''' Counts active records by reading only each status byte and skipping the rest, always
        ''' starting from the first record; the earlier position is restored afterwards and
        ''' RowOffsetIncludingDeletedRows is not changed.
        ''' </summary>
        Public Function GetRecordCount() As Integer
            'Save the current position
            Dim futurePosition As Long = InternalReader.BaseStream.Position()
            Dim countActiveRows = 0

            'Move back to the beginning of the record block
            'POSITION RecordStartPosition
            InternalReader.BaseStream.Position = RecordStartPosition

            'Start the while loop to access each row in the .dbf file
            While InternalReader.BaseStream.Position + 1 < InternalReader.BaseStream.Length

                'POSITION N (start of row)
                'Check whether row is active or inactive
                Dim status = Encoding.ASCII.GetString({InternalReader.ReadByte()})
                If status = SpaceChar Then
                    'POSITION N+1 (moved past asterisk or space)
                    countActiveRows += 1
                End If
                'POSITION N+RecordLength
                InternalReader.BaseStream.Position += BytesPerRecord_Start - 1
            End While

            'Reset to the original position
            InternalReader.BaseStream.Position = futurePosition
            Return countActiveRows
        End Function
        ''' <summary>
        ''' Counts active records per trimmed value of one text column over the whole file,
        ''' optionally merging values that differ only in case; blank values are counted under the
        ''' empty string. Position and row offset are saved and restored, so a GetNextRecord
        ''' sequence can continue afterwards. ArgumentException is raised for a non-text column or a
        ''' name that is not found.
        ''' </summary>
        Public Function GetDistinctCountsForTextColumn(columnName As String, Optional ignoreCase As Boolean = False) As Dictionary(Of String, Integer)
            Dim resultDict As Dictionary(Of String, Integer)
            If ignoreCase Then
                resultDict = New Dictionary(Of String, Integer)(StringComparer.InvariantCultureIgnoreCase)
            Else
                resultDict = New Dictionary(Of String, Integer)
            End If

            'Save the current position
            Dim futurePosition As Long = InternalReader.BaseStream.Position()
            Dim futureOffset As Integer = RowOffsetIncludingDeletedRows
            ResetReader()

            'Determine the byte offset for the target field
            Dim targetFieldIndex As Integer
            Dim textFieldByteOffset As Integer = 0
            For currentFieldIndex = 1 To Fields.Count - 1
                If Fields(currentFieldIndex).dbName = columnName Then
                    If Not Fields(currentFieldIndex).dbType = FieldTypes.Text Then
                        Throw New ArgumentException(TorroTec_Resources.Resources.Text)
                    Else
                        targetFieldIndex = currentFieldIndex
                    End If
                    Exit For
                Else
                    Select Case Fields(currentFieldIndex).dbType
                        Case FieldTypes.Text, FieldTypes.Double_
                            textFieldByteOffset += Fields(currentFieldIndex).dbLength
                        Case FieldTypes.Date_
                            textFieldByteOffset += DateFieldLength
                        Case FieldTypes.Boolean_
                            textFieldByteOffset += LogicalFieldLength
                    End Select
                End If
            Next
            'Increment for the status character
            textFieldByteOffset += 1
            ' targetFieldIndex stays 0 when no field has the name, because real fields start at
            ' index 1.
            If targetFieldIndex < 1 Then Throw New ArgumentException(TorroTec_Resources.Resources.NoResultsHaveBeenFoundMatchingYourSelectionCriteria)

            'Start the while loop to access each row in the .dbf file
            While InternalReader.BaseStream.Position + 1 < InternalReader.BaseStream.Length
                'Count the row
                RowOffsetIncludingDeletedRows += 1

                'POSITION N (start of row)
                Using lineStream As New IO.MemoryStream(InternalReader.ReadBytes(BytesPerRecord_Start))
                    'POSITION 0
                    'Check whether row is active or inactive
                    Dim status = Encoding.ASCII.GetString({CByte(lineStream.ReadByte())})
                    If status = SpaceChar Then
                        'Get the value for this record
                        Dim buffer(Fields(targetFieldIndex).dbLength - 1) As Byte
                        ' Jumps straight to the column inside the record copy. Example: Text(10),
                        ' Date and Numeric(20) before the target give 10 + 8 + 20 + 1 = 39.
                        lineStream.Position = textFieldByteOffset
                        lineStream.Read(buffer, 0, Fields(targetFieldIndex).dbLength)
                        Dim recordValue As String = TextFieldEncoding.GetString(buffer).Trim({Chr(0), SpaceChar})

                        If resultDict.ContainsKey(recordValue) Then
                            resultDict(recordValue) += 1
                        Else
                            resultDict.Add(recordValue, 1)
                        End If
                    End If
                    'POSITION N+DBF_RecordLength
                End Using
            End While

            'Reset to the original position
            InternalReader.BaseStream.Position = futurePosition
            RowOffsetIncludingDeletedRows = futureOffset
            Return resultDict
        End Function
        ''' <summary>
        ''' Same scan as GetDistinctCountsForTextColumn but keeping only the set of values, blanks
        ''' included as the empty string; the list is not sorted.
        ''' </summary>
        Public Function GetDistinctValues(columnName As String, Optional ignoreCase As Boolean = False) As List(Of String)
            Dim resultSet As HashSet(Of String)
            If ignoreCase Then
                resultSet = New HashSet(Of String)(StringComparer.InvariantCultureIgnoreCase)
            Else
                resultSet = New HashSet(Of String)
            End If

            'Save the current position
            Dim futurePosition As Long = InternalReader.BaseStream.Position()
            Dim futureOffset As Integer = RowOffsetIncludingDeletedRows
            ResetReader()

            'Determine the byte offset for the target field
            Dim targetFieldIndex As Integer
            Dim textFieldByteOffset As Integer = 0
            For currentFieldIndex = 1 To Fields.Count - 1
                If Fields(currentFieldIndex).dbName = columnName Then
                    If Not Fields(currentFieldIndex).dbType = FieldTypes.Text Then
                        Throw New ArgumentException(TorroTec_Resources.Resources.Text)
                    Else
                        targetFieldIndex = currentFieldIndex
                    End If
                    Exit For
                Else
                    Select Case Fields(currentFieldIndex).dbType
                        Case FieldTypes.Text, FieldTypes.Double_
                            textFieldByteOffset += Fields(currentFieldIndex).dbLength
                        Case FieldTypes.Date_
                            textFieldByteOffset += DateFieldLength
                        Case FieldTypes.Boolean_
                            textFieldByteOffset += LogicalFieldLength
                    End Select
                End If
            Next
            'Increment for the status character
            textFieldByteOffset += 1
            If targetFieldIndex < 1 Then Throw New ArgumentException(TorroTec_Resources.Resources.NoResultsHaveBeenFoundMatchingYourSelectionCriteria)

            'Start the while loop to access each row in the .dbf file
            While InternalReader.BaseStream.Position + 1 < InternalReader.BaseStream.Length
                'Count the row
                RowOffsetIncludingDeletedRows += 1

                'POSITION N (start of row)
                Using lineStream As New IO.MemoryStream(InternalReader.ReadBytes(BytesPerRecord_Start))
                    'POSITION 0
                    'Check whether row is active or inactive
                    Dim status = Encoding.ASCII.GetString({CByte(lineStream.ReadByte())})
                    If status = SpaceChar Then
                        'Get the value for this record
                        Dim buffer(Fields(targetFieldIndex).dbLength - 1) As Byte
                        lineStream.Position = textFieldByteOffset
                        lineStream.Read(buffer, 0, Fields(targetFieldIndex).dbLength)
                        Dim firstRecordValue As String = TextFieldEncoding.GetString(buffer).Trim({Chr(0), SpaceChar})
                        resultSet.Add(firstRecordValue)
                    End If
                    'POSITION N+DBF_RecordLength
                End Using
            End While

            'Reset to the original position
            InternalReader.BaseStream.Position = futurePosition
            RowOffsetIncludingDeletedRows = futureOffset
            Return resultSet.ToList()
        End Function

        ''' <summary>
        ''' Moves back to the first record and sets the offset to -1, so the next record read gets
        ''' offset 0.
        ''' </summary>
        Public Sub ResetReader()
            InternalReader.BaseStream.Position = RecordStartPosition
            RowOffsetIncludingDeletedRows = -1
        End Sub

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    ' Both the base stream and the reader are disposed, only on the first Dispose
                    ' call.
                    InternalReader.BaseStream.Dispose()
                    InternalReader.Dispose()
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class

#End Region

#Region "Additional manipulation"
    ''' <summary>
    ''' Parses the header at the reader's current position, which must be the file start, and leaves
    ''' the reader at the first record. The record count comes from bytes 4 to 7, the header length
    ''' from 8 to 9 and the record width from 10 to 11; field descriptors follow the 32-byte block.
    ''' The result has an empty DataField at index 0 and the real fields from index 1; a length is
    ''' stored only for text and numeric fields, and a decimal count only for numeric ones. Type
    ''' codes other than C, D, N and L throw NotSupportedException.
    ''' </summary>
    Public Shared Function GetSchema(reader As IO.BinaryReader, ByRef recordCount As Integer, ByRef bytesPerRecord As UInt16) As DataField()
        If reader.BaseStream.Length > FileInfoByteCount Then
            'File identifier
            Dim fileInfoBytes = reader.ReadBytes(FileInfoByteCount)
            recordCount = BitConverter.ToInt32(fileInfoBytes, 4)
            ' The header length counts the 32-byte block, all descriptors and the trailing byte
            ' 13; example: three fields give 129, so 97 more bytes are read below.
            Dim headerByteCount = BitConverter.ToInt16(fileInfoBytes, 8)
            bytesPerRecord = BitConverter.ToUInt16(fileInfoBytes, 10)

            'Read the entire header from the file: FileInfoByteCount is included in the field count as the first 32 bytes of the header
            Dim headerBytes = reader.ReadBytes(headerByteCount - FileInfoByteCount)

            'NOTE: In general, while reading a dBASE file we pretend we don't know that the file terminator character exists. 
            'In this spot, it is included in the header length; shorten the header to exclude the header terminator
            ReDim Preserve headerBytes(headerBytes.Count - 2)

            'Convert from headerBytes to dBASE_HeaderFields
            Dim fieldCount = (headerBytes.Count) \ FieldDescriptorSize
            ' After the trailing byte is trimmed only whole descriptors remain; 96 bytes give
            ' three fields.
            Dim dBaseHeaderFields(fieldCount - 1) As DataField
            'Read the schema from the header
            For fieldIndex = 0 To fieldCount - 1
                Dim fieldNameOffset = fieldIndex * FieldDescriptorSize

                'POSITION FieldNameOffset
                'Read the field name
                Dim fieldName As String = Encoding.ASCII.GetString(headerBytes, fieldNameOffset, FieldNameSize).Trim({Chr(0)})

                'POSITION PositionAfterFieldName
                'Get the field type
                Dim dbFieldCode As Char = Encoding.ASCII.GetString(headerBytes, fieldNameOffset + FieldNameSize, FieldTypeSize).First()
                ' The length sits after the name, the type code and four reserved bytes, at offset
                ' 16; the decimal count follows at 17.
                Dim fieldByteLength = headerBytes(fieldNameOffset + FieldNameSize + FieldTypeSize + FieldDescriptorFirstReservedSpaceSize)
                Dim fieldDecimalCount = headerBytes(fieldNameOffset + FieldNameSize + FieldTypeSize + FieldDescriptorFirstReservedSpaceSize + FieldLengthSize)
                Dim fieldType As String
                Select Case dbFieldCode
                    Case CharacterFieldCode
                        fieldType = FieldTypes.Text
                    Case DateFieldCode
                        fieldType = FieldTypes.Date_
                    Case NumericFieldCode
                        fieldType = FieldTypes.Double_
                    Case LogicalFieldCode
                        fieldType = FieldTypes.Boolean_
                    Case Else
                        Throw New NotSupportedException($"{TorroTec_Resources.Resources.DataType} '{dbFieldCode}'")
                End Select

                dBaseHeaderFields(fieldIndex).dbName = fieldName
                dBaseHeaderFields(fieldIndex).dbType = fieldType
                If fieldType = FieldTypes.Text OrElse fieldType = FieldTypes.Double_ Then
                    dBaseHeaderFields(fieldIndex).dbLength = Convert.ToInt32(fieldByteLength)
                    If fieldType = FieldTypes.Double_ Then dBaseHeaderFields(fieldIndex).dbScale = Convert.ToInt32(fieldDecimalCount)
                End If
            Next

            'Insert an empty field at index zero
            Dim insertAtIndexZero As DataField() = {New DataField()}
            Return insertAtIndexZero.Concat(dBaseHeaderFields).ToArray()
        Else
            ' A file of 32 bytes or fewer cannot hold even the information block.
            Throw New IO.InvalidDataException(TorroTec_Resources.Resources.ThisIsNotaValidDbaseFile)
        End If
    End Function

    ''' <summary>
    ''' Opens the file only to parse its header and closes it before returning.
    ''' </summary>
    Public Shared Function GetSchema(dBASE_FileName As String, ByRef recordCount As Integer, ByRef bytesPerRecord As UInt16) As DataField()
        Using file As IO.FileStream = IO.File.OpenRead(dBASE_FileName)
            Using dbaseReader = New IO.BinaryReader(file)

                Return GetSchema(dbaseReader, recordCount, bytesPerRecord)

            End Using
        End Using
    End Function

    ''' <summary>
    ''' Rewrites the file with a row-index column placed first, numbering active records from 0 in
    ''' file order; deleted records are not copied, and nothing happens if the column already
    ''' exists. The copy goes to a temporary file in the same directory, and the original is
    ''' replaced only after both reader and writer are disposed, so their handles are closed and the
    ''' new header and end byte are written.
    ''' </summary>
    Public Shared Sub AddPrimaryKeyToTable(dBASE_FileName As String, dBaseEncoding As Encoding)
        'Check the DBASE file's fields
        Dim fields = GetSchema(dBASE_FileName, 0, 0)

        If fields.Skip(1).Any(Function(f) f.dbName = DataManipulation.ManipulationLibrary.RowIndexColumnName) Then Exit Sub

        'Add the row index field
        Dim modifiedFields = {New DataField, New DataField With {.dbName = DataManipulation.ManipulationLibrary.RowIndexColumnName, .dbType = FieldTypes.Integer_, .dbLength = NumericFieldLengthDefault, .dbScale = NumericFieldScaleDefault}}.Concat(fields.Skip(1)).ToArray()

        'Write to the new table definition
        Dim outputFields = DataManipulation.ManipulationLibrary.ConvertDataFieldRepresentation(modifiedFields)

        Dim tempOutput = DataManipulation.ManipulationLibrary.GetTempFileName(IO.Path.GetDirectoryName(dBASE_FileName), "DBF")
        Using dBaseReader = New Reader(dBASE_FileName, dBaseEncoding)
            Using dBaseWriter = New Writer(tempOutput, outputFields, dBaseEncoding)
                Dim primaryKey As Integer = 0
                Dim record = dBaseReader.GetNextRecord()
                While record IsNot Nothing
                    ' In append mode the writer writes its own record count as the row index; for
                    ' the new file it starts at 0 and advances in step with primaryKey.
                    record.Add(DataManipulation.ManipulationLibrary.RowIndexColumnName, primaryKey)
                    dBaseWriter.UpdateOrAppendRecord(True, record)
                    primaryKey += 1

                    record = dBaseReader.GetNextRecord()
                End While
            End Using
        End Using

        'Replace the dBase file with the modified table def. 
        IO.File.Delete(dBASE_FileName)
        IO.File.Move(tempOutput, dBASE_FileName)
    End Sub

    ''' <summary>
    ''' Finds the active record whose row-index value equals rowIndexValue and returns its offset
    ''' counting deleted records, the index Writer.EditRecord and DeleteRecord expect, or -1 when
    ''' none matches. The primary key is requested so the row-index column is present in each
    ''' record.
    ''' </summary>
    Public Shared Function FindTargetRowOffset(dBASE_FileName As String, rowIndexValue As Integer, dBaseEncoding As Encoding) As Integer
        Using dBaseReader = New dBASE_Library.Reader(dBASE_FileName, dBaseEncoding)
            Dim record = dBaseReader.GetNextRecord(True)
            While record IsNot Nothing _
                AndAlso Not Convert.ToInt32(record(DataManipulation.ManipulationLibrary.RowIndexColumnName)) = rowIndexValue
                record = dBaseReader.GetNextRecord(True)
            End While

            If record IsNot Nothing Then
                Return dBaseReader.RowOffsetIncludingDeletedRows
            End If
        End Using

        Return -1
    End Function
#End Region

End Class
