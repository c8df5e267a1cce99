Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Text
Imports TorroTec.DataManipulation

Public Class SQLite_Database
	Private Const UnderscoreChar As String = "_"
	Private Const PercentChar As String = "%"
	''' <summary>
	''' Order matters: GetEscapeChar takes the first entry that does not occur in the search term.
	''' </summary>
	Private Shared ReadOnly Property PotentialEscapeChars As String() = New String() {"\", "/", "$", "#", "@", "!", "`", "~", "=", "+", "-", ";", ":", "{", "}", "[", "]", "<", ">"}

	''' <summary>
	''' CreateSchemaTable writes this value into the SchemaVersion table.
	''' </summary>
	Public Shared ReadOnly Property CALNEVIO_SchemaVersion As Int32 = 0
	Public Shared ReadOnly Property SQLiteConnectionStringTemplate As String = "Data Source={0};Version=3;Pooling=True;Max Pool Size=100;"
	Public Shared ReadOnly Property SQLiteConnectionStringTemplate_NonPooling As String = "Data Source={0};Version=3;Pooling=False;"
	Public Shared ReadOnly Property SQLiteConnectionString_MemoryDB As String = "Data Source=:memory:;Version=3;New=True;"

	Public Shared ReadOnly Property MaximumInsertTransactionRows As Int32 = 5000
	Public Shared ReadOnly Property MaximumVariableLimit As Int32 = 999

	''' <summary>
	''' Returns a DataTable containing key schema info for the specified table.
	''' </summary>
	''' <param name="connection">SQLiteConnection to be used.  A Connection containing the database context and the table structure will be returned.</param>
	''' <param name="tableName">Name of table whose schema should be returned.</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function Get_SQLiteSchemaDataTable(connection As SQLiteConnection, tableName As String) As DataTable
		' New String(4) makes five restriction slots (0..4). Slot 2 is the table name for the
		' Columns collection, and the other slots stay Nothing so they do not filter.
		Dim restrictions As String() = New String(4) {}
		restrictions(2) = tableName
		Using schemaTable As DataTable = connection.GetSchema(SQLiteMetaDataCollectionNames.Columns, restrictions)
			' The sort by ORDINAL_POSITION keeps field order equal to the table's column order.
			' ToTable copies the rows, so the result outlives the disposed schemaTable.
			schemaTable.DefaultView.Sort = "ORDINAL_POSITION ASC"
			Return schemaTable.DefaultView.ToTable()
		End Using
	End Function

	''' <summary>
	''' Returns a List of field names and dBASE Field objects.
	''' </summary>
	''' <param name="connection"></param>
	''' <param name="tableName"></param>
	''' <param name="loadMaxFieldLengths"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetTableSchema(connection As SQLiteConnection, tableName As String, Optional loadMaxFieldLengths As Boolean = True) As List(Of KeyValuePair(Of String, dBASE_Field))
		Dim fields As DataField() = GetTableSchema_DataField(connection, tableName, loadMaxFieldLengths)
		Return ManipulationLibrary.ConvertDataFieldRepresentation(fields)
	End Function

	''' <summary>
	''' Builds a list of fields for the specified table.
	''' </summary>
	''' <param name="connection">SQLiteConnection to the database to be evaluated.</param>
	''' <param name="tableName">Name of the table to be interrogated.</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetTableSchema_DataField(connection As SQLiteConnection, tableName As String, loadMaxFieldLengths As Boolean) As DataField()
		Using schemaTable As DataTable = Get_SQLiteSchemaDataTable(connection, tableName)
			' Index 0 holds an empty placeholder DataField. GenerateFieldSql, CreateInsertCommand
			' and TransferDataFromAccessToSQLite all call Skip(1) past it, so real columns must
			' start at index 1.
			Dim fields As New List(Of DataField) From {New DataField()}

			For Each schemaRow As DataRow In schemaTable.Rows
				Dim field = GetDataFieldFromSQLiteSchemaRow(schemaRow)
				Select Case field.dbType
					Case FieldTypes.Antibiotic
						' Antibiotic lengths are fixed here: 2 for names matching the disk
						' pattern, 6 for the rest. The later text-length pass only touches
						' FieldTypes.Text, so these values survive it.
						If Misc.DiskAntibioticFieldNameRegex.IsMatch(field.dbName) Then
							field.dbLength = 2
						Else
							field.dbLength = 6
						End If
				End Select
				fields.Add(field)
			Next

			If loadMaxFieldLengths Then
				'Get max length of string fields
				Dim maxStringLengths = GetLongestValues(connection, tableName, (From f In fields
																				Where f.dbType = FieldTypes.Text
																				Select f.dbName).ToArray)
				For i As Int32 = 0 To fields.Count - 1
					Dim f = fields(i)
					If f.dbType = FieldTypes.Text Then
						' Text lengths are clamped to 10..255 and then rounded up to the next
						' multiple of 10. For example, a longest value of 23 becomes 30, 7 becomes
						' 10, and 300 becomes 255.
						f.dbLength = Convert.ToInt32(Math.Min(255, Math.Max(10, maxStringLengths(f.dbName))))

						'Round up to the nearest 10 to allow for some variability in input data.  Default to 255 field length if it gets calculated higher.
						If f.dbLength > 10 AndAlso Math.Floor(f.dbLength / 10) < (f.dbLength / 10) Then f.dbLength = Math.Min(255, ((f.dbLength \ 10) + 1) * 10)

						fields(i) = f
					End If
				Next
			Else
				For i As Int32 = 0 To fields.Count - 1
					Dim f = fields(i)
					If f.dbType = FieldTypes.Text Then
						' Without the length scan, every text field gets a flat length of 15,
						' which avoids a MAX(LENGTH()) query per column.
						f.dbLength = 15
						fields(i) = f
					End If
				Next
			End If


			Return fields.ToArray
		End Using
	End Function

	''' <summary>
	''' Returns the longest string length of the specified field values.
	''' </summary>
	''' <param name="connection"></param>
	''' <param name="tableName"></param>
	''' <param name="fieldName"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetLongestValueLength(connection As SQLiteConnection, tableName As String, fieldName As String) As Int64
		' An empty table or an all-NULL column makes MAX return NULL, which is read as 0.
		Using cmd As New SQLiteCommand(String.Format("SELECT MAX(LENGTH([{0}])) FROM [{1}]", fieldName, tableName), connection)
			Return DatabaseHelper.NullSafeLong(cmd.ExecuteScalar, 0)
		End Using
	End Function

	''' <summary>
	''' Returns the longest string length of the specified field values.
	''' </summary>
	''' <param name="databaseFile"></param>
	''' <param name="tableName"></param>
	''' <param name="fieldNames"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetLongestValues(databaseFile As String, tableName As String, fieldNames As String()) As Dictionary(Of String, Int64)
		Using connection As New SQLiteConnection(GetSQLiteConnectionString(databaseFile))
			connection.Open()
			Return GetLongestValues(connection, tableName, fieldNames)
		End Using
	End Function

	''' <summary>
	''' Returns the longest string length of the specified field values.
	''' </summary>
	''' <param name="connection"></param>
	''' <param name="tableName"></param>
	''' <param name="fieldNames"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetLongestValues(connection As SQLiteConnection, tableName As String, fieldNames As String()) As Dictionary(Of String, Int64)
		' One UNION ALL query returns one row per field, tagged with the field name as a literal.
		' A field with no non-null values yields NULL, which is read as 0.
		Dim unions As String = String.Join(" UNION ALL ", From f In fieldNames
														  Select String.Format("SELECT '{0}' AS [FieldName], MAX(LENGTH([{0}])) AS [LongestValue] FROM [{1}]", f, tableName))

		'Dictionary of string lengths by fieldname
		Dim maxStrLengths As New Dictionary(Of String, Int64)

		Using cmd As New SQLiteCommand(unions, connection)
			Using da As New SQLiteDataAdapter(cmd)
				Using dt As New DataTable
					da.Fill(dt)

					For Each row As DataRow In dt.Rows
						' A field name listed twice produces two rows with the same key, and
						' Dictionary.Add then throws.
						maxStrLengths.Add(DatabaseHelper.NullSafeString(row("FieldName")), DatabaseHelper.NullSafeLong(row("LongestValue"), 0))
					Next

				End Using
			End Using
		End Using

		Return maxStrLengths
	End Function

	''' <summary>
	''' Returns the List of distinct, non-empty values for a specified column on a specified table.
	''' </summary>
	''' <param name="connection"></param>
	''' <param name="tableName"></param>
	''' <param name="columnName"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetDistinctValues(connection As SQLiteConnection, tableName As String, columnName As String) As List(Of String)
		Dim list As New List(Of String)

		Using cmd As New SQLiteCommand(String.Format("SELECT DISTINCT [{0}] FROM [{1}] ORDER BY [{0}] ASC", columnName, tableName), connection)
			Using rdr As SQLiteDataReader = cmd.ExecuteReader
				Do While rdr.Read
					' NULL values are passed through DatabaseHelper.NullSafeString rather than
					' skipped.
					list.Add(DatabaseHelper.NullSafeString(rdr(columnName)))
				Loop
			End Using
		End Using

		Return list
	End Function

	''' <summary>
	''' Returns a Dictionary of distinct values by field name.
	''' </summary>
	''' <param name="connection"></param>
	''' <param name="tableName"></param>
	''' <param name="textColumnNames"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetAllDistinctValues(connection As SQLiteConnection, tableName As String, textColumnNames As List(Of String)) As Dictionary(Of String, List(Of String))

		' UNION (not UNION ALL) removes duplicate (FieldName, FieldValue) pairs. The trailing
		' ORDER BY sorts the whole compound, so each field's values arrive together and in
		' ascending order.
		Dim sql As String = String.Join(" UNION ", From c In textColumnNames
														Select String.Format("SELECT DISTINCT '{0}' AS [FieldName], [{0}] AS [FieldValue] FROM [{1}]", c, tableName))
		sql &= " ORDER BY [FieldName] ASC, [FieldValue] ASC"

		Dim allDistinctValues As New Dictionary(Of String, List(Of String))
		Using cmd As New SQLiteCommand(sql, connection)
			Using rdr As SQLiteDataReader = cmd.ExecuteReader
				Do While rdr.Read

					Dim fieldName = DatabaseHelper.NullSafeString(rdr("FieldName"))
					Dim fieldValue = DatabaseHelper.NullSafeString(rdr("FieldValue"))

					' A column with no rows never gets a key, so callers must check ContainsKey
					' rather than expect every requested column.
					If allDistinctValues.ContainsKey(fieldName) Then
						allDistinctValues(fieldName).Add(fieldValue)
					Else
						Dim values As New List(Of String) From {fieldValue}
						allDistinctValues.Add(fieldName, values)
					End If
				Loop
			End Using
		End Using


		Return allDistinctValues
	End Function

	''' <summary>
	''' Attaches an external database to the connection.
	''' </summary>
	''' <param name="connection"></param>
	''' <param name="databaseFile"></param>
	''' <param name="databaseAlias"></param>
	''' <remarks></remarks>
	Public Shared Sub AttachDatabase(connection As SQLiteConnection, databaseFile As String, databaseAlias As String)
		' The path is embedded in a single-quoted SQL literal, so each quote is doubled. For
		' example, O'Brien.db becomes O''Brien.db.
		Using command As New SQLiteCommand(String.Format("ATTACH '{0}' AS [{1}]", databaseFile.Replace("'", "''"), databaseAlias), connection)
			command.ExecuteNonQuery()
		End Using
	End Sub

	''' <summary>
	''' Removes an attached database from the connection.
	''' </summary>
	''' <param name="connection"></param>
	''' <param name="databaseAlias"></param>
	''' <remarks></remarks>
	Public Shared Sub DetachDatabase(connection As SQLiteConnection, databaseAlias As String)
		Using command As New SQLiteCommand(String.Format("DETACH DATABASE '{0}'", databaseAlias), connection)
			command.ExecuteNonQuery()
		End Using
	End Sub

	''' <summary>
	''' Creates a SQLiteConnectionString from a DatabaseFile path.
	''' </summary>
	''' <param name="databaseFile"></param>
	''' <param name="poolingEnabled"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetSQLiteConnectionString(databaseFile As String, Optional poolingEnabled As Boolean = False) As String
		' UNC paths get extra leading backslashes. For example, \\server\share\x.db becomes
		' \\\\server\share\x.db in the Data Source value.
		If databaseFile.StartsWith("\\") Then databaseFile = "\\" & databaseFile
		' Semicolons separate connection string pairs, so a semicolon in the path is prefixed with
		' a backslash.
		If databaseFile.Contains(";") Then databaseFile = databaseFile.Replace(";", "\;")
		' Pooling is off unless requested. The pooled template allows up to 100 pooled
		' connections.
		If poolingEnabled Then
			Return String.Format(SQLiteConnectionStringTemplate, databaseFile)
		Else
			Return String.Format(SQLiteConnectionStringTemplate_NonPooling, databaseFile)
		End If
	End Function

	''' <summary>
	''' Creates an empty SQLite database with a single table containing only a schema version.
	''' </summary>
	''' <param name="fileName">Name of new SQLite database file to create.</param>
	''' <remarks></remarks>
	Public Shared Sub CreateDatabase(fileName As String)
		' Opening the connection creates the file if it is missing. CreateSchemaTable then adds a
		' SchemaVersion row.
		Using conn As New SQLiteConnection(GetSQLiteConnectionString(fileName))
			conn.Open()

			CreateSchemaTable(conn)
		End Using
	End Sub

	''' <summary>
	''' Deletes and recreates a table in the specified SQLite database with the specified fields.
	''' </summary>
	''' <param name="databaseFile"></param>
	''' <param name="tableName"></param>
	''' <param name="fields"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function CreateSQLiteTableDef(databaseFile As String, tableName As String, fields As DataField()) As Boolean
		Using conn As New SQLiteConnection(GetSQLiteConnectionString(databaseFile))
			conn.Open()

			Return CreateSQLiteTableDef(conn, tableName, fields)
		End Using
	End Function

	''' <summary>
	''' Deletes and recreates a table in the specified SQLiteConnection with the specified fields.
	''' </summary>
	''' <param name="connection">SQLiteConnection to be used.  A Table will be created from the specified table defintion.</param>
	''' <param name="tableName">Name of table to be created.</param>
	''' <param name="fields">Array of dBASE_Fields indicating the fields and data types of the new table.</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function CreateSQLiteTableDef(connection As SQLiteConnection, tableName As String, fields As DataField()) As Boolean
		' Any existing table of this name is dropped with its data before the new one is created.
		' The method always returns True, and failures surface as exceptions.
		DropTableIfExists(connection, tableName)

		'Generate field part of create table SQL
		Dim fieldSQL As String = GenerateFieldSql(fields)

		'Create the new Table.
		InternalCreateTable(connection, tableName, fieldSQL)

		Return True
	End Function

	''' <summary>
	''' Deletes and recreates a table in the specified SQLite database with the specified fields.
	''' </summary>
	''' <param name="databaseFile"></param>
	''' <param name="tableName"></param>
	''' <param name="fields"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function CreateSQLiteTableDef(databaseFile As String, tableName As String, fields As List(Of KeyValuePair(Of String, dBASE_Field))) As Boolean
		Using conn As New SQLiteConnection(GetSQLiteConnectionString(databaseFile))
			conn.Open()

			Return CreateSQLiteTableDef(conn, tableName, fields)
		End Using
	End Function

	''' <summary>
	''' Deletes and recreates a table in the specified SQLiteConnection with the specified fields.
	''' </summary>
	''' <param name="connection">SQLiteConnection to be used.  A Table will be created from the specified table defintion.</param>
	''' <param name="tableName">Name of table to be created.</param>
	''' <param name="fields">Array of dBASE_Fields indicating the fields and data types of the new table.</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function CreateSQLiteTableDef(connection As SQLiteConnection, tableName As String, fields As List(Of KeyValuePair(Of String, dBASE_Field))) As Boolean
		DropTableIfExists(connection, tableName)

		'Generate field part of create table SQL
		Dim fieldSQL As String = GenerateFieldSql(fields)

		'Create the new Table.
		InternalCreateTable(connection, tableName, fieldSQL)

		Return True
	End Function

	''' <summary>
	''' Drops table if exists from SQLite database.
	''' </summary>
	''' <param name="databaseFile"></param>
	''' <param name="tableName">Name of table to be dropped.</param>
	''' <remarks></remarks>
	Public Shared Sub DropTableIfExists(databaseFile As String, tableName As String)
		Using connection As New SQLiteConnection(GetSQLiteConnectionString(databaseFile))
			connection.Open()
			DropTableIfExists(connection, tableName)
		End Using
	End Sub

	''' <summary>
	''' Drops table if exists from SQLite database.
	''' </summary>
	''' <param name="connection">SQLiteConnection to be used.  Specified table will be dropped from the connected database.</param>
	''' <param name="tableName">Name of table to be dropped.</param>
	''' <remarks></remarks>
	Public Shared Sub DropTableIfExists(connection As SQLiteConnection, tableName As String)
		'Delete the table if it already exists
		Using cmd As New SQLiteCommand(String.Format("DROP TABLE IF EXISTS [{0}]", tableName), connection)
			cmd.ExecuteNonQuery()
		End Using
	End Sub

	''' <summary>
	''' Creates an index in the specified SQLite database on the specified table for the specified fields.
	''' </summary>
	''' <param name="databaseFile"></param>
	''' <param name="tableName"></param>
	''' <param name="indexName"></param>
	''' <param name="fields"></param>
	''' <remarks></remarks>
	Public Shared Sub CreateFieldIndices(databaseFile As String, tableName As String, indexName As String, fields As List(Of String))
		Using connection As New SQLiteConnection(GetSQLiteConnectionString(databaseFile))
			connection.Open()
			CreateFieldIndices(connection, tableName, indexName, fields)
		End Using
	End Sub

	''' <summary>
	''' Creates an index in the specified SQLiteConnection on the specified table for the specified fields.
	''' </summary>
	''' <param name="connection">SQLiteConnection to be used.  An index will be created on the connected database/table.</param>
	''' <param name="tableName">Name of the table on which the index will be created.</param>
	''' <param name="indexName">Name of the index to be created.</param>
	''' <param name="fields">List of strings containing the field names to be included in the index.</param>
	''' <remarks></remarks>
	Public Shared Sub CreateFieldIndices(connection As SQLiteConnection, tableName As String, indexName As String, fields As List(Of String))
		'Delete index if it already exists
		Using cmd As New SQLiteCommand(String.Format("DROP INDEX IF EXISTS [{0}]", indexName), connection)
			cmd.ExecuteNonQuery()
		End Using

		Dim indexSQL As String = String.Join(", ", From f In fields
												   Select String.Format("[{0}]", f))

		'Create index SQL
		Using cmd As New SQLiteCommand(String.Format("CREATE INDEX [{0}] ON [{1}] ({2})", indexName, tableName, indexSQL), connection)
			cmd.ExecuteNonQuery()
		End Using
	End Sub

	''' <summary>
	''' Adds the specified DataFields to the existing SQLite table.  Fields are not copied from any other existing dataset.
	''' </summary>
	''' <param name="databaseFile"></param>
	''' <param name="tableName"></param>
	''' <param name="newFields"></param>
	''' <remarks></remarks>
	Public Shared Sub AddFieldsToTable(databaseFile As String, tableName As String, newFields As List(Of DataField))
		Using connection As New SQLiteConnection(GetSQLiteConnectionString(databaseFile))
			connection.Open()
			AddFieldsToTable(connection, tableName, newFields)
		End Using
	End Sub

	''' <summary>
	''' Adds the specified DataFields to the existing SQLite table.  Fields are not copied from any other existing dataset.
	''' </summary>
	''' <param name="connection"></param>
	''' <param name="tableName"></param>
	''' <param name="newFields"></param>
	''' <remarks></remarks>
	Public Shared Sub AddFieldsToTable(connection As SQLiteConnection, tableName As String, newFields As List(Of DataField))
		Using cmd As New SQLiteCommand
			cmd.Connection = connection

			For Each fld In newFields
				' Each new column is nullable, so existing rows get NULL. GetSQLiteDataType throws
				' for any type other than integer, text, antibiotic, date, boolean or double.
				cmd.CommandText = String.Format("ALTER TABLE [{0}] ADD COLUMN [{1}] {2} NULL", tableName, fld.dbName, GetSQLiteDataType(fld))
				cmd.ExecuteNonQuery()
			Next
		End Using

		' The ALTER statements run without a transaction, so columns added before a failure stay.
		' The VACUUM that follows fails if the caller holds an open transaction on this
		' connection.
		VacuumDatabase(connection)
	End Sub

	''' <summary>
	''' Copies table to a temp table, excluding the specified fields.
	''' </summary>
	''' <param name="databaseFile"></param>
	''' <param name="tableName"></param>
	''' <param name="fieldsToRemove"></param>
	''' <remarks></remarks>
	Public Shared Sub RemoveFieldsFromTable(databaseFile As String, tableName As String, fieldsToRemove As List(Of String))
		Using connection As New SQLiteConnection(DatabaseHelper.GetConnectionString(databaseFile, False))
			connection.Open()

			'Read table schema
			Dim tableSchema As List(Of KeyValuePair(Of String, dBASE_Field)) = GetTableSchema(connection, tableName)

			'Remove fields
			tableSchema = tableSchema.Where(Function(fld) (Not fieldsToRemove.Any(Function(removed) removed.Equals(fld.Key, StringComparison.InvariantCultureIgnoreCase))) AndAlso Not fld.Key.Equals(ManipulationLibrary.RowIndexColumnName, StringComparison.InvariantCultureIgnoreCase)).ToList

			'Get spec for fields
			Dim fieldSql As String = String.Join(", ", From f In tableSchema
														Select String.Format("[{0}]", f.Key))

			'Temp table name
			Dim tempTable As String = "_Temp_" & tableName

			' The row index entry is put back at the front after fieldSql was built, so the copied
			' column list excludes it. GenerateFieldSql emits it as the primary key because of its
			' name, whatever its field spec says.
			tableSchema = New KeyValuePair(Of String, dBASE_Field)() {New KeyValuePair(Of String, dBASE_Field)(ManipulationLibrary.RowIndexColumnName, New dBASE_Field(GetType(Int32), 0, 20, 5))}.Concat(tableSchema).ToList

			'Create the new temp table
			CreateSQLiteTableDef(connection, tempTable, tableSchema)

			'Transfer data in a transaction
			Using transaction As SQLiteTransaction = connection.BeginTransaction

				' SELECT NULL into the INTEGER PRIMARY KEY AUTOINCREMENT column makes SQLite
				' assign fresh row IDs, so _RowIndex values are renumbered rather than kept. The
				' INSERT has no column list, so it relies on the temp table's column order: row
				' index first, then the fieldSql columns in the same order.
				Using command As New SQLiteCommand(String.Format("INSERT INTO [{0}] SELECT NULL AS [{1}], {2} FROM [{3}]", tempTable, ManipulationLibrary.RowIndexColumnName, fieldSql, tableName), connection)
					command.ExecuteNonQuery()
				End Using

				Using command As New SQLiteCommand(String.Format("DROP TABLE [{0}]", tableName), connection)
					command.ExecuteNonQuery()
				End Using

				Using command As New SQLiteCommand(String.Format("ALTER TABLE [{0}] RENAME TO [{1}]", tempTable, tableName), connection)
					command.ExecuteNonQuery()
				End Using

				' The copy, drop and rename commit together. If any step throws, the transaction
				' is disposed without a commit and the original table stays. The temp table was
				' created before the transaction began, so it can be left behind.
				transaction.Commit()

			End Using

			' VACUUM runs after the commit. SQLite refuses VACUUM inside an open transaction.
			VacuumDatabase(connection)
		End Using

	End Sub

	''' <summary>
	''' Rebuilds database file, releasing unused space.
	''' </summary>
	''' <param name="databaseFile"></param>
	''' <remarks></remarks>
	Public Shared Sub VacuumDatabase(databaseFile As String)
		Using connection As New SQLiteConnection(GetSQLiteConnectionString(databaseFile))
			connection.Open()
			VacuumDatabase(connection)
		End Using
	End Sub

	''' <summary>
	''' Rebuilds database file, releasing unused space.
	''' </summary>
	''' <param name="connection"></param>
	''' <remarks></remarks>
	Public Shared Sub VacuumDatabase(connection As SQLiteConnection)
		Using cmd As New SQLiteCommand("VACUUM", connection)
			cmd.ExecuteNonQuery()
		End Using
	End Sub

	''' <summary>
	''' Returns the number of records in the specified table.
	''' </summary>
	''' <param name="databaseFile"></param>
	''' <param name="tableName"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetRowCount(databaseFile As String, tableName As String) As Int64
		Using connection As New SQLiteConnection(GetSQLiteConnectionString(databaseFile))
			connection.Open()
			Return GetRowCount(connection, tableName)
		End Using
	End Function

	''' <summary>
	''' Returns the number of records in the specified table.
	''' </summary>
	''' <param name="connection"></param>
	''' <param name="tableName"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetRowCount(connection As SQLiteConnection, tableName As String) As Int64
		Using cmd As New SQLiteCommand(String.Format("SELECT COUNT(1) FROM [{0}]", tableName), connection)
			Return DatabaseHelper.NullSafeLong(cmd.ExecuteScalar, 0)
		End Using
	End Function

	''' <summary>
	''' Returns the ID of the most recently inserted row, unless it can't be determined.
	''' </summary>
	''' <param name="connection"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetLastInsertID(connection As SQLiteConnection, Optional defaultID As Int32 = -1) As Int64
		Using cmd As New SQLiteCommand("SELECT LAST_INSERT_ROWID()", connection)
			Try
				' LAST_INSERT_ROWID is per connection and returns 0 if this connection has not
				' inserted a row. defaultID is returned only when the query throws.
				Return DatabaseHelper.NullSafeLong(cmd.ExecuteScalar, 0)
			Catch ex As Exception
				Return defaultID
			End Try
		End Using
	End Function

	''' <summary>
	''' Returns a datatable containing names of tables in the database.
	''' </summary>
	''' <param name="sqliteFile"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetTables(sqliteFile As String) As DataTable
		'Create connection
		Using connection As New SQLiteConnection(GetSQLiteConnectionString(sqliteFile))
			connection.Open()
			Return GetTables(connection)
		End Using
	End Function

	''' <summary>
	''' Returns a datatable containing names of tables in the database.
	''' </summary>
	''' <param name="connection"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetTables(connection As SQLiteConnection) As DataTable
		Return connection.GetSchema(SQLiteMetaDataCollectionNames.Tables)
	End Function

	''' <summary>
	''' Converts a valid input database to a SQLite database.  This involves extracting the data 
	''' </summary>
	''' <param name="inputFile">FileName object representing file to be converted.</param>
	''' <param name="outputFile">String indicating the name of the new SQLite database file.</param>
	''' <remarks></remarks>
	Public Shared Sub ConvertFileToSQLite(inputFile As FileName, outputFile As String, multithreadingEnabled As Boolean, dBaseEncoding As Encoding)

		If inputFile.FileName.IsSQLite Then
			' SQLite input is rejected; only Access is handled here, and everything else goes to
			' the dBASE conversion.
			Throw New ArgumentException
		ElseIf inputFile.FileName.IsAccess Then
			'Create table schema
			Dim fields(-1) As DataField, initialFieldCount As Int32 = 0
			ManipulationLibrary.GetFileStructure(inputFile.FilePath, inputFile.FileName, fields, initialFieldCount, Nothing)

			'Ensure file contains a UNIQUE, non-nullable, autoincrementing IntegerID column named "_RowIndex"
			If Not fields.Skip(1).Any(Function(f) f.dbName = ManipulationLibrary.RowIndexColumnName) Then
				'Insert "_RowIndex" column ahead of other fields if it isn't present
				fields = New DataField() {New DataField(), New DataField With {.dbName = ManipulationLibrary.RowIndexColumnName, .dbType = "INTEGER"}}.Concat(fields.Skip(1)).ToArray
			End If

			If CreateSQLiteTableDef(outputFile, AccessManipulationLibrary.IsolatesTableName, fields) Then
				TransferDataFromAccessToSQLite(inputFile, fields, outputFile)
			Else
				Throw New Exception
			End If
		Else
			' FilePath and FileName are joined to form the full source path.
			dBASE_Library.ConvertToSQLite(inputFile.FilePath & inputFile.FileName, outputFile, multithreadingEnabled, dBaseEncoding)
		End If

	End Sub

	''' <summary>
	''' Add records from Access to SQLite database.
	''' </summary>
	''' <param name="inputFile">FileName object representing the input database to be transferred to SQLite.</param>
	''' <param name="inputFileFields">Array of DataFields corresponding to the input database.</param>
	''' <param name="outputFile">String indicating path to the output SQLite database.</param>
	''' <remarks></remarks>
	Public Shared Sub TransferDataFromAccessToSQLite(inputFile As FileName, inputFileFields As DataField(), outputFile As String)
		'Create insert SQL
		Dim dataFields As List(Of String) = (From d In inputFileFields.Skip(1) Where d.dbName <> ManipulationLibrary.RowIndexColumnName Select d.dbName).ToList
		Dim paramNames As New List(Of String)
		For i As Int32 = 0 To dataFields.Count - 1
			' Parameters are positional (@0, @1, ...). The SELECT lists the same fields in the
			' same order, so reader(k) lines up with parameter k.
			paramNames.Add(String.Format("@{0}", i))
		Next

		Dim OleDbFieldNames As String = String.Join(", ", From f In dataFields
														  Select String.Format("[{0}]", f))
		Dim selectQuery As String = String.Format("SELECT {0} FROM [{1}]", OleDbFieldNames, AccessManipulationLibrary.IsolatesTableName)

		Dim SQLiteFieldNames As String = String.Join(", ", From f In dataFields
														   Select String.Format("[{0}]", f))
		Dim paramList As String = String.Join(", ", paramNames)
		Dim insertQuery As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", AccessManipulationLibrary.IsolatesTableName, SQLiteFieldNames, paramList)
		Dim inputConnectionString = DatabaseHelper.GetConnectionString(inputFile.FilePath & inputFile.FileName, False)
		Using connection As New OleDbConnection(inputConnectionString)
			connection.Open()

			Using oleCmd As New OleDbCommand(selectQuery, connection)
				Using reader As OleDbDataReader = oleCmd.ExecuteReader
					' An empty source table leaves the output untouched. The table already exists
					' but has no rows.
					If reader.HasRows Then
						Using outputConnection As New SQLiteConnection(GetSQLiteConnectionString(outputFile))
							outputConnection.Open()

							' All rows go in one transaction, and the prepared command is reused
							' for every row.
							Using transaction As SQLiteTransaction = outputConnection.BeginTransaction

								Using sqCmd As New SQLiteCommand(insertQuery, outputConnection)

									'Add parameters
									For j As Int32 = 0 To paramNames.Count - 1
										sqCmd.Parameters.Add(New SQLiteParameter(paramNames(j)))
									Next

									sqCmd.Prepare()

									'Transfer data
									Do While reader.Read

										For k As Int32 = 0 To paramNames.Count - 1
											sqCmd.Parameters(k).Value = reader(k)
										Next

										sqCmd.ExecuteNonQuery()
									Loop

								End Using

								'Commit changes
								transaction.Commit()
							End Using
						End Using
					End If
				End Using
			End Using
		End Using

	End Sub

	''' <summary>
	''' Skips the placeholder at index 0. paramDictionary maps each parameter name to its index in
	''' insertCommand.Parameters. The caller owns and must dispose the returned command. Duplicate
	''' parameter names make Parameters.Add throw.
	''' </summary>
	Public Shared Function CreateInsertCommand(connection As SQLiteConnection, tableName As String, fields As DataField(), ByRef paramDictionary As Dictionary(Of String, Int32)) As SQLiteCommand
		Dim fieldNames As String = String.Join(", ", From fld In fields.Skip(1)
													  Select String.Format("[{0}]", fld.dbName))
		Dim dataFields As List(Of String) = (From fld In fields.Skip(1) Select fld.dbName.ToParameterName).ToList
		Dim fieldParameters As String = String.Join(", ", dataFields)
		Dim insertSql As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", tableName, fieldNames, fieldParameters)

		Dim insertCommand As New SQLiteCommand(insertSql, connection)
		paramDictionary = New Dictionary(Of String, Int32)
		For i = 0 To dataFields.Count - 1
			paramDictionary.Add(dataFields(i), i)
			insertCommand.Parameters.Add(New SQLiteParameter(dataFields(i)))
		Next
		insertCommand.Prepare()

		Return insertCommand
	End Function

	''' <summary>
	''' Sets every parameter back to DBNull so a reused prepared command does not carry values from
	''' the previous row into columns the next row leaves unset.
	''' </summary>
	Public Shared Sub ResetAllParameters(insertCmd As SQLiteCommand)
		For p As Int32 = 0 To insertCmd.Parameters.Count - 1
			insertCmd.Parameters(p).Value = DBNull.Value
		Next
	End Sub

	''' <summary>
	''' Returns a populated DataField object based on the supplied DataRow schema object.
	''' </summary>
	''' <param name="schemaRow"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetDataFieldFromSQLiteSchemaRow(schemaRow As DataRow) As DataField
		Dim fld As New DataField With {
			.dbName = DatabaseHelper.NullSafeString(schemaRow("COLUMN_NAME"))
		}

		' DATA_TYPE is matched exactly in lower case. Any other type name throws, so a table with
		' an unrecognised column type cannot be read.
		Select Case DatabaseHelper.NullSafeString(schemaRow("DATA_TYPE"))
			Case "integer"
				fld.dbType = FieldTypes.Integer_
			Case "text"
				' Text columns are classified as antibiotic by name only.
				If Misc.IsAntibioticField(fld.dbName) Then
					fld.dbType = FieldTypes.Antibiotic
				Else
					fld.dbType = FieldTypes.Text
				End If
				' A missing CHARACTER_MAXIMUM_LENGTH becomes -1. Otherwise the value is capped at
				' 255.
				fld.dbLength = Math.Min(255, DatabaseHelper.NullSafeInt(schemaRow("CHARACTER_MAXIMUM_LENGTH"), -1))
			Case "date"
				fld.dbType = FieldTypes.Date_
				fld.dbLength = 8
			Case "boolean"
				fld.dbType = FieldTypes.Boolean_
				fld.dbLength = 1
			Case "real"
				fld.dbType = FieldTypes.Double_
				fld.dbLength = 64
			Case Else
				Throw New Exception
		End Select

		Return fld
	End Function

	''' <summary>
	''' Determines whether or not to use escape characters and returns the escape character to be used (a single character, "\", "/", "$", "#", or "@").
	''' </summary>
	''' <param name="searchTerm"></param>
	''' <returns></returns>
	''' <remarks>SQLite LIKE clauses seem to blow up with escape characters of characters longer than 1.</remarks>
	Public Shared Function LikeEscapeRequired(searchTerm As String, Optional ByRef escapeChar As String = Nothing) As Boolean
		' escapeChar is left unchanged when the term has no underscore or percent sign.
		Dim escapeCharFound As Boolean = searchTerm.Contains(UnderscoreChar) OrElse searchTerm.Contains(PercentChar)
		If escapeCharFound Then escapeChar = GetEscapeChar(searchTerm)
		Return escapeCharFound
	End Function

	Private Shared Function GetEscapeChar(searchTerm As String) As String
		' Picks the first candidate not present in the term, so the escape character never needs
		' escaping itself. If the term contains all 19 candidates, First throws
		' InvalidOperationException.
		Return PotentialEscapeChars.First(Function(esc) Not searchTerm.Contains(esc))
	End Function

	''' <summary>
	''' Sets the wildcard and escape character (if needed) in a filter term (such as LIKE) to avoid collision with invalid characters.
	''' </summary>
	''' <param name="searchTerm"></param>
	''' <param name="escapeChar"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function FormatLikeFilter(searchTerm As String, ByRef escapeChar As String) As String
		' Null or empty terms throw ArgumentException rather than match everything.
		If String.IsNullOrEmpty(searchTerm) Then Throw New ArgumentException(TorroTec_Resources.Resources.NoValue)
		' For example, "10_A%" with escape "\" becomes "%10\_A\%%". The caller's LIKE must include
		' ESCAPE with the returned escapeChar.
		If LikeEscapeRequired(searchTerm, escapeChar) Then searchTerm = searchTerm.Replace(UnderscoreChar, escapeChar & UnderscoreChar).Replace(PercentChar, escapeChar & PercentChar)
		Return String.Format("%{0}%", searchTerm)
	End Function

	Private Shared Function GetSQLiteDataType(fld As DataField) As String
		Select Case fld.dbType
			Case FieldTypes.Integer_
				Return "integer"
			Case FieldTypes.Text, FieldTypes.Antibiotic
				Return "text"
			Case FieldTypes.Date_
				Return "date"
			Case FieldTypes.Boolean_
				Return "boolean"
			Case FieldTypes.Double_
				Return "real"
			Case Else
				Throw New Exception
		End Select
	End Function

	Private Shared Sub CreateSchemaTable(connection As SQLiteConnection)
		'Create version table
		Using cmd As New SQLiteCommand("CREATE TABLE IF NOT EXISTS [SchemaVersion] (VersionNumber INTEGER)", connection)
			cmd.ExecuteNonQuery()
		End Using

		' The insert runs on every call. Calling CreateDatabase on an existing file therefore adds
		' another version row, because only the CREATE is guarded by IF NOT EXISTS.
		Using cmd As New SQLiteCommand("INSERT INTO [SchemaVersion] ([VersionNumber]) VALUES (@verNum)", connection)
			cmd.Parameters.AddWithValue("@verNum", CALNEVIO_SchemaVersion)
			cmd.ExecuteNonQuery()
		End Using
	End Sub

	''' <summary>
	''' Creates a table in the context of the supplied connection with the specified sql.
	''' </summary>
	''' <param name="connection"></param>
	''' <param name="tableName"></param>
	''' <param name="fieldSql"></param>
	''' <remarks></remarks>
	Private Shared Sub InternalCreateTable(connection As SQLiteConnection, tableName As String, fieldSql As String)
		Using cmd As New SQLiteCommand(String.Format("CREATE TABLE [{0}] ({1})", tableName, fieldSql), connection)
			cmd.ExecuteNonQuery()
		End Using
	End Sub

	''' <summary>
	''' Creates fieldname/fieldtype list for inclusion in CREATE COMMAND.
	''' </summary>
	''' <param name="fields"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Shared Function GenerateFieldSql(fields As DataField()) As String
		' The throwing lambda runs only when VB's IsNumeric accepts dbType, because If() evaluates
		' just the chosen branch.
		Return String.Join(", ", From f In fields.Skip(1)
								 Select If(IsNumeric(f.dbType), Function() As String
																	Throw New NotSupportedException("Numeric field type must be converted to text.")
																End Function(),
										If(f.dbName = ManipulationLibrary.RowIndexColumnName,
											String.Format("[{0}] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT UNIQUE", ManipulationLibrary.RowIndexColumnName),
											Function() As String
												Dim sqliteType = "TEXT" 'Default value.

												' Type names are matched case-sensitively. Anything
												' unmatched becomes TEXT.
												Select Case f.dbType
													Case "DATE"
														sqliteType = "DATE"
													Case "NUMERIC", "DOUBLE"
														sqliteType = "REAL"
													Case "INTEGER"
														sqliteType = "INTEGER"
													Case "BOOLEAN"
														sqliteType = "BOOLEAN"
												End Select

												Return String.Format("[{0}] {1} NULL", f.dbName, sqliteType)
											End Function())))
	End Function

	''' <summary>
	''' Creates fieldname/fieldtype list for inclusion in CREATE COMMAND.
	''' </summary>
	''' <param name="fields"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Shared Function GenerateFieldSql(fields As List(Of KeyValuePair(Of String, dBASE_Field))) As String
		' Unlike the DataField overload, there is no Skip(1): every entry becomes a column. Types
		' not listed become TEXT.
		Return String.Join(", ", From f In fields
								 Select If(f.Key = ManipulationLibrary.RowIndexColumnName,
											String.Format("[{0}] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT UNIQUE", ManipulationLibrary.RowIndexColumnName),
											Function() As String
												Dim sqliteType = "TEXT" 'Default value.

												With f.Value
													Select Case .FieldType
														Case GetType(DateTime)
															sqliteType = "DATE"
														Case GetType(Single), GetType(Double), GetType(Decimal)
															sqliteType = "REAL"
														Case GetType(Int32), GetType(Int64)
															sqliteType = "INTEGER"
														Case GetType(Boolean)
															sqliteType = "BOOLEAN"
													End Select
												End With

												Return String.Format("[{0}] {1} NULL", f.Key, sqliteType)
											End Function()))
	End Function
End Class
