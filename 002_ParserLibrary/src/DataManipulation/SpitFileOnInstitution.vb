Imports System.IO
Imports System.Data.SQLite
Imports TorroTec
Imports TorroTec.DataManipulation

Namespace DataManipulation
    ''' <summary>
    ''' Splits an isolate file (SQLite or dBASE) into one file per value of its institution
    ''' column. Each output lies beside the input and is named by the institution code (or its
    ''' crosswalk name) followed by the file-name template for the run date, e.g. "LAB1" and
    ''' "{yyyy}.DBF" give "LAB12024.DBF". Rows are appended to an output that already exists.
    ''' </summary>
    Public Class SpitFileOnInstitution

        Public Event RowsCopiedSuccessfully(splitValue As String, rowCount As Integer)

        Private ReadOnly Property InputFile As String
        Private ReadOnly Property InstitutionColumnHeader As String
        Private ReadOnly Property CrosswalkEnabled As Boolean
        Private ReadOnly Property CrosswalkPath As String
        Private ReadOnly Property FileNameTemplate As String
        Private ReadOnly Property CurrentDate As Date

        Public Sub New(inputFile_ As String, institutionColumnHeader_ As String, crosswalkEnabled_ As Boolean, crosswalkPath_ As String, fileNameTemplate_ As String, currentDate_ As Date)
            'Remove quotes
            _InputFile = inputFile_.Replace("""", String.Empty)
            _InstitutionColumnHeader = institutionColumnHeader_
            _CrosswalkEnabled = crosswalkEnabled_
            _CrosswalkPath = If(crosswalkPath_, String.Empty).Replace("""", String.Empty)
            _FileNameTemplate = fileNameTemplate_
            _CurrentDate = currentDate_
        End Sub

        ''' <summary>
        ''' Runs the whole split on the caller's thread and returns the files written; the list is
        ''' empty when the input file is missing.
        ''' </summary>
        Public Function RunInThread() As List(Of String)
            Dim outputFiles As New List(Of String)
            If Not File.Exists(InputFile) Then
                Console.WriteLine($"Missing input file! '{InputFile}'")
                Return outputFiles
            End If

            Dim crosswalk As Dictionary(Of String, String) = If(CrosswalkEnabled, ReadCrosswalk(CrosswalkPath), New Dictionary(Of String, String))
            ' The template is expanded as one argument token, so "{yyyy}.DBF" becomes "2024.DBF".
            Dim fileNameSuffix As String = ProcessConfiguration.ParseArguments($"<{FileNameTemplate}>", CurrentDate, False)
            Dim outputDirectory As String = Path.GetDirectoryName(InputFile)
            Dim dBaseEncoding As Text.Encoding = Text.Encoding.GetEncoding(437)

            Dim sqliteConn As SQLiteConnection = Nothing
            Try
                If InputFile.IsSQLite() Then
                    sqliteConn = New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(InputFile, False))
                    sqliteConn.Open()
                End If

                For Each institution As String In GetInstitutionCodes(sqliteConn, dBaseEncoding)
                    Dim splitValue As String = If(String.IsNullOrWhiteSpace(institution), ManipulationLibrary.BlankInstitutionCodeReplacement, institution)
                    Dim outputName As String = splitValue
                    If crosswalk.ContainsKey(splitValue) Then outputName = crosswalk(splitValue)
                    Dim outputFile As String = Path.Combine(outputDirectory, outputName & fileNameSuffix)

                    ' A missing output is created empty here; an existing one gains the input's
                    ' new or wider fields before the rows are appended.
                    ManipulationLibrary.MakeTableModifications(sqliteConn, InputFile, outputFile, dBaseEncoding)
                    Dim rowCount As Integer = ManipulationLibrary.CopyTableData(sqliteConn, InputFile, outputFile, dBaseEncoding, True, splitValue, InstitutionColumnHeader)
                    outputFiles.Add(outputFile)
                    RaiseEvent RowsCopiedSuccessfully(splitValue, rowCount)
                Next
            Finally
                If sqliteConn IsNot Nothing Then sqliteConn.Dispose()
            End Try

            Return outputFiles
        End Function

        ''' <summary>
        ''' The distinct values of the institution column; NULL and empty values become one blank
        ''' entry.
        ''' </summary>
        Private Function GetInstitutionCodes(sqliteConn As SQLiteConnection, dBaseEncoding As Text.Encoding) As List(Of String)
            If sqliteConn IsNot Nothing Then
                Return SQLite_Database.GetDistinctValues(sqliteConn, AccessManipulationLibrary.IsolatesTableName, InstitutionColumnHeader).Distinct().ToList()
            End If

            Dim codes As New SortedSet(Of String)
            Using reader As New dBASE_Library.Reader(InputFile, dBaseEncoding)
                Dim record As Dictionary(Of String, Object) = reader.GetNextRecord()
                While record IsNot Nothing
                    codes.Add(DatabaseHelper.NullSafeString(record(InstitutionColumnHeader)))
                    record = reader.GetNextRecord()
                End While
            End Using
            Return codes.ToList()
        End Function

        ''' <summary>
        ''' Each line of the crosswalk holds an institution code and the name its files take,
        ''' separated by a comma or a tab.
        ''' </summary>
        Private Shared Function ReadCrosswalk(crosswalkFile As String) As Dictionary(Of String, String)
            Dim crosswalk As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In File.ReadAllLines(crosswalkFile)
                Dim values() As String = line.Split({","c, vbTab(0)})
                If values.Length >= 2 AndAlso Not String.IsNullOrWhiteSpace(values(0)) Then crosswalk(values(0).Trim()) = values(1).Trim()
            Next
            Return crosswalk
        End Function
    End Class
End Namespace
