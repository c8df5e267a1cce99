Imports System.Data.SQLite
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports TorroTec
Imports TorroTec.DatabaseHelper
Imports TorroTec.DataManipulation
Imports TorroTec.dBASE_Library
Imports TorroTec.FileHashing

Public Class AutomationMonitor
    ''' <summary>
    ''' CurrentJobID holds InvalidIdentifier until CreateJob succeeds.
    ''' </summary>
    Sub New(ByVal monitorDatabasePath_ As String)
        CurrentJobID = InvalidIdentifier

        ' Connection string to the SQLite database
        _ConnectionString = SQLite_Database.GetSQLiteConnectionString(monitorDatabasePath_, False)
    End Sub

    ''' <summary>
    ''' This is built once in the constructor. Every method opens a new connection from it.
    ''' </summary>
    Public ReadOnly Property ConnectionString As String

    Public Shared ReadOnly Property InvalidIdentifier As Integer = -1 ' Used for all numeric IDs

    Public CurrentJobID As Integer

    ''' <summary>
    ''' This does nothing when monitoring is off or the monitor is Nothing. Each call opens and
    ''' closes its own connection.
    ''' </summary>
    Public Shared Sub CreateJob(ByVal processMonitor As AutomationMonitor,
                                ByVal displayName As String,
                                ByVal dataDate As Date)
        ' If monitoring is disabled, take no action
        If My.Settings.AutomationMonitoringEnabled = False Then
            Return
        End If

        ' processMonitor will be null to avoid any null references elsewhere in the code. This function also
        ' checks that the monitor is not null to create a consistent behavior

        If processMonitor IsNot Nothing Then

            Using databaseConnection As New SQLiteConnection(processMonitor.ConnectionString)
                Using createJobCommand As New SQLiteCommand("INSERT INTO [Jobs] ([DisplayName], [ProcessCreated], [DataDate]) " &
                                                            "VALUES (@displayName, @creationDate, @dataDate)", databaseConnection)
                    createJobCommand.Parameters.AddWithValue("@displayName", displayName)
                    createJobCommand.Parameters.AddWithValue("@creationDate", Date.Now)
                    createJobCommand.Parameters.AddWithValue("@dataDate", dataDate)
                    databaseConnection.Open()

                    ' If exactly one record was created, retrieve the new job ID and store it in 
                    ' CurrentJobID. Otherwise, exceptions will be silently swallowed or thrown up the call stack

                    If createJobCommand.ExecuteNonQuery() = 1 Then
                        ' SQLite tracks the last inserted row ID per connection, so it is read on
                        ' the same connection that ran the INSERT. If the insert affects anything
                        ' other than exactly one row, CurrentJobID keeps its previous value.
                        processMonitor.CurrentJobID = Convert.ToInt32(SQLite_Database.GetLastInsertID(databaseConnection, -1))
                    End If

                End Using
            End Using

        End If

    End Sub

    ''' <summary>
    ''' This returns the new event ID, or InvalidIdentifier when monitoring is off, the monitor is
    ''' Nothing, or the insert did not add one row. The event is linked to whatever CurrentJobID
    ''' holds now, so CreateJob has to run first for the event to join a job.
    ''' </summary>
    Public Shared Function RecordEventStart(ByVal processMonitor As AutomationMonitor,
                                            ByVal displayName As String) As Integer
        ' If monitoring is disabled, take no action
        If My.Settings.AutomationMonitoringEnabled = False Then
            Return InvalidIdentifier
        End If

        If processMonitor IsNot Nothing Then

            ' Prepare the SQL command to add the specified event to the event table.
            ' We use the ID value to attach the event to the correct job
            Using databaseConnection As New SQLiteConnection(processMonitor.ConnectionString)
                Using createEventCommand As New SQLiteCommand("INSERT INTO [JobEvents] ([JobID], [EventStarted], [EventDisplayName]) " &
                                                              "VALUES (@jobID, @startTime, @displayName)", databaseConnection)
                    createEventCommand.Parameters.AddWithValue("@jobID", processMonitor.CurrentJobID)
                    createEventCommand.Parameters.AddWithValue("@startTime", Date.Now)
                    createEventCommand.Parameters.AddWithValue("@displayName", displayName)
                    databaseConnection.Open()

                    If createEventCommand.ExecuteNonQuery() = 1 Then
                        ' Return the ID corresponding to the event record just created
                        Return Convert.ToInt32(SQLite_Database.GetLastInsertID(databaseConnection, -1))
                    End If

                End Using
            End Using

        End If

        ' For null parameters and error conditions, return the default error/failure code, -1
        Return InvalidIdentifier
    End Function

    ''' <summary>
    ''' This does nothing when monitoring is off, the monitor is Nothing, or eventID is
    ''' InvalidIdentifier. That lets a failed RecordEventStart pass through without an error.
    ''' </summary>
    Public Shared Sub RecordEventCompletion(ByVal processMonitor As AutomationMonitor,
                                            ByVal eventID As Integer,
                                            ByVal exitCode As Integer,
                                            ByVal elapsedMS As Long)
        If My.Settings.AutomationMonitoringEnabled = False Then
            ' If monitoring is disabled, take no action
            Return

        ElseIf processMonitor Is Nothing Then
            ' If monitoring is enabled but no monitor was passed to us, take no action

        ElseIf eventID = InvalidIdentifier Then
            ' Invalid (failed event creation, etc.) events pass immediately through 
            ' and do not block execution

        Else
            Using databaseConnection As New SQLiteConnection(processMonitor.ConnectionString)
                Using completeEventCommand As New SQLiteCommand("UPDATE [JobEvents] SET EventDurationMS = @elapsedMS, " &
                                                                "EventSuccess = @success WHERE ID = @eventID", databaseConnection)
                    completeEventCommand.Parameters.AddWithValue("@elapsedMS", elapsedMS)
                    ' Any nonzero exit code is stored as a failure. LoadEvents reads only
                    ' successful events, so failed runs never affect runtime statistics.
                    completeEventCommand.Parameters.AddWithValue("@success", exitCode = 0)
                    completeEventCommand.Parameters.AddWithValue("@eventID", eventID)
                    databaseConnection.Open()
                    completeEventCommand.ExecuteNonQuery()
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' This returns False when monitoring is off, the monitor is Nothing, or any row-count insert
    ''' does not add exactly one row. It returns True only after the commit.
    ''' </summary>
    Public Shared Function RecordInputFileMetadata(ByVal processMonitor As AutomationMonitor,
                                                   ByVal processInputFile As String, ' The file that is examined and hashed for integrity
                                                   ByVal monitoredInputFile As String, ' Input file to the parser
                                                   ByVal institutionColumn As String,
                                                   ByVal dataDate As Date) As Boolean

        If My.Settings.AutomationMonitoringEnabled = False OrElse processMonitor Is Nothing Then
            ' If monitoring is disabled, take no action
            Return False
        End If

        ' The hash is taken from processInputFile. The row counts come from monitoredInputFile,
        ' which may be a different file.
        Dim inputFileHash As String = FileHashing.ComputeFileHash(processInputFile)

        Console.WriteLine("Input file hash: " & inputFileHash)

        ' Record the data and hash created above in the Monitor database
        Using DatabaseConnection As New SQLiteConnection(processMonitor.ConnectionString)
            DatabaseConnection.Open()

            ' The file record and all of its row counts commit together or not at all.
            Using databaseTransaction As SQLiteTransaction = DatabaseConnection.BeginTransaction()

                Using addInputFileMetadata As New SQLiteCommand("INSERT INTO [InputFiles] " &
                                                                            "(FileImportDate, FileDate, FileHash) " &
                                                                            "VALUES (@importDate, @fileDate, @fileHash)", DatabaseConnection)
                    addInputFileMetadata.Parameters.AddWithValue("@importDate", Date.Now)
                    addInputFileMetadata.Parameters.AddWithValue("@fileDate", dataDate)
                    addInputFileMetadata.Parameters.AddWithValue("@fileHash", inputFileHash)
                    addInputFileMetadata.ExecuteNonQuery()
                End Using

                Using addRowCounts As New SQLiteCommand("INSERT INTO [RowCounts] " &
                                                            "(Institution, DataDate, RowCount) " &
                                                            "VALUES (@inst, @dataDate, @rowCount)", DatabaseConnection)
                    If String_Ext.IsSQLite(monitoredInputFile) Then
                        ' If we have been given a SQLite database, compute the row counts for each institution from it
                        Using dataConnection As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(monitoredInputFile, False))

                            ' Count the records to find the number of isolates reported from each institution.
                            Using computeRowCounts As New SQLiteCommand(String.Format("SELECT UPPER([{0}]) AS INSTITUT, COUNT(1) AS [RowCount] " &
                                                                                      "FROM [{1}] " &
                                                                                      "GROUP BY [{0}]",
                                                                                      Replace(institutionColumn, "]", "]]"), AccessManipulationLibrary.IsolatesTableName), dataConnection)
                                Dim institution As String
                                Dim rowCount As Integer

                                dataConnection.Open()

                                ' Rows are grouped on the raw column but the name is upper-cased
                                ' on output. Values that differ only in case therefore give
                                ' separate rows with the same name. LoadRowCounts keeps only the
                                ' row with the highest ID for each name and date.
                                Using dataReader As SQLiteDataReader = computeRowCounts.ExecuteReader
                                    While dataReader.Read
                                        institution = DatabaseHelper.NullSafeString(dataReader("INSTITUT"))
                                        rowCount = DatabaseHelper.NullSafeLong(dataReader("RowCount"), 0)

                                        Console.WriteLine(String.Format("Row count: [{0}] - {1}", institution, rowCount))

                                        addRowCounts.Parameters.Clear()
                                        addRowCounts.Parameters.AddWithValue("@inst", institution)
                                        addRowCounts.Parameters.AddWithValue("@dataDate", dataDate)
                                        addRowCounts.Parameters.AddWithValue("@rowCount", rowCount)
                                        ' Returning here leaves the transaction uncommitted.
                                        ' Disposing it then rolls back the InputFiles row and
                                        ' every count inserted so far, so a False result means
                                        ' nothing from this import was stored.
                                        If addRowCounts.ExecuteNonQuery <> 1 Then
                                            Return False
                                        End If
                                    End While
                                End Using

                            End Using
                        End Using

                    Else
                        ' If we have been given a dBASE file, use the dBASE library methods to find the row counts

                        Dim systemCodePage As Integer = Globalization.CultureInfo.CurrentCulture.TextInfo.OEMCodePage
                        ' dBASE text is decoded with the culture's OEM code page. A value of 1 or
                        ' below is replaced by 437, so GetEncoding receives a concrete code page.
                        If systemCodePage <= 1 Then
                            systemCodePage = 437
                        End If

                        Dim windowsEncoding As Encoding = Encoding.GetEncoding(systemCodePage)

                        Using databaseReader As New dBASE_Library.Reader(monitoredInputFile, windowsEncoding, Nothing, False, False, Nothing)
                            Dim institutionRowCounts As Dictionary(Of String, Integer) = databaseReader.GetDistinctCountsForTextColumn(institutionColumn, True)

                            For Each institutionRowCount In institutionRowCounts

                                Console.WriteLine(String.Format("Row count: [{0}] - {1}", institutionRowCount.Key, institutionRowCount.Value))

                                addRowCounts.Parameters.Clear()
                                addRowCounts.Parameters.AddWithValue("@inst", institutionRowCount.Key)
                                addRowCounts.Parameters.AddWithValue("@dataDate", dataDate)
                                addRowCounts.Parameters.AddWithValue("@rowCount", institutionRowCount.Value)
                                If addRowCounts.ExecuteNonQuery <> 1 Then
                                    Return False
                                End If
                            Next
                        End Using

                    End If

                    ' Check for any institutions that have previously reported data but were
                    ' missing from the current import. We will replace the missing rows with a row count of 0
                    ' used as a "sentinel value" to signify that this institution did not submit anything
                    ' today
                    Using findDiscontinueInstitutions As New SQLiteCommand("SELECT DISTINCT rc.Institution
                                                                FROM [RowCounts] rc
                                                                WHERE rc.Institution IS NOT NULL AND rc.Institution <> '' AND NOT EXISTS (
	                                                                SELECT 1 FROM [RowCounts] rc2
	                                                                WHERE rc.Institution = rc2.Institution 
		                                                                AND rc2.DataDate = @dataDate)", DatabaseConnection)
                        ' This check runs after today's counts are inserted. Institutions that
                        ' reported today then already have a row for dataDate and are excluded, so
                        ' only absent ones receive the 0 row. Moving this block above the inserts
                        ' would give a 0 row to every known institution.
                        findDiscontinueInstitutions.Parameters.AddWithValue("@dataDate", dataDate)

                        Using dataReader As SQLiteDataReader = findDiscontinueInstitutions.ExecuteReader
                            While dataReader.Read
                                addRowCounts.Parameters.Clear()
                                addRowCounts.Parameters.AddWithValue("@inst", dataReader("Institution"))
                                addRowCounts.Parameters.AddWithValue("@dataDate", dataDate)
                                ' The 0 row records an absence, not a real count. LoadRowCounts
                                ' keeps only RowCount > 0, so these rows never enter the mean, σ
                                ' or the 400-date window. The row count chart plots any 0 it
                                ' receives at 0.01.
                                addRowCounts.Parameters.AddWithValue("@rowCount", 0)
                                If addRowCounts.ExecuteNonQuery <> 1 Then
                                    Return False
                                End If
                            End While
                        End Using
                    End Using
                End Using

                databaseTransaction.Commit()
            End Using
        End Using

        Return True
    End Function

    Public Function LoadEvents() As DataTable
        ' Sub-query retrieves the most recent jobs for every data date after sorting the jobs by their start date
        ' Removes failed events then merges the job information (data date) with the events
        Using dataConnection As New SQLiteConnection(ConnectionString)
            ' dense_rank keeps the 400 most recent distinct data dates. row_number keeps only the
            ' latest-created job for each data date. For example, with three jobs for one data
            ' date, only the one with the newest ProcessCreated contributes events. Events whose
            ' EventSuccess is not true are dropped, so failed steps never enter the statistics.
            Using loadEventsAdapter As New SQLiteDataAdapter("SELECT j.[DataDate], je.[EventDisplayName], je.[EventDurationMS], je.[EventStarted]
                                                    FROM (
	                                                    SELECT [ID], [DisplayName], [ProcessCreated], [DataDate],
		                                                    dense_rank() OVER (ORDER BY [DataDate] DESC) AS [DataPointNumber],
		                                                    row_number() OVER (PARTITION BY [DataDate] ORDER BY [ProcessCreated] DESC) AS [MostRecent]
	                                                    FROM [Jobs]
                                                    ) j INNER JOIN [JobEvents] je
	                                                    ON j.[ID] = je.[JobID]
                                                    WHERE j.[MostRecent] = 1 AND j.[DataPointNumber] <= 400 AND je.[EventSuccess] = True
                                                    ORDER BY j.[DataDate] ASC, je.[EventStarted] ASC", dataConnection)
                Dim dataSet As New DataSet
                loadEventsAdapter.Fill(dataSet)

                Return dataSet.Tables(0)
            End Using
        End Using
    End Function

    Public Shared ReadOnly Property SummaryChartName As String = "Summary"

    ''' <summary>
    ''' A step or institution needs at least this many stored values before it can raise a
    ''' statistical alert.
    ''' </summary>
    Private Shared ReadOnly Property MinimumDataPointThreshold As Integer = 10

    ''' <summary>
    ''' This returns alert message → PNG path, plus the summary chart under SummaryChartName when
    ''' anything alerts. An empty dictionary means no alert. A step alerts when it has at least
    ''' MinimumDataPointThreshold runs and its latest runtime lies outside mean ± σ (or ± 2σ). For
    ''' example, mean 1000 and σ 100 in 2σ mode alert below 800 or above 1200.
    ''' SuppressHighRateAlerts drops the upper test, and SuppressNonPriorityAlerts drops
    ''' NonPrioritySteps.
    ''' </summary>
    Public Shared Function AlertOnUnusualRuntime(ByVal eventStatistics As DataTable,
                                                 ByVal eventData As DataTable,
                                                 ByVal alertOnOneStandardDeviation As Boolean,
                                                 ByVal currentDate As Date) As Dictionary(Of String, String)

        ' Filter events to only include those that might be anomalous
        ' Get the Mean and StandardDeviation for any process step associated with this event
        ' Check the current step runtime against the mean and NormalRuntimeDeviations. 
        ' If the difference exceeds the allowed deviations, add the details into the report message

        ' This dictionary will hold filenames for successfully generated charts
        Dim chartUris As New Dictionary(Of String, String)

        ' The value is the filename where we searialize the chart containing that step's runtime
        ' history as a PNG image

        Dim currentEvents =
            From r In eventStatistics
            Where NullSafeLong(r("N"), 0) >= MinimumDataPointThreshold AndAlso
                Not String.IsNullOrWhiteSpace(NullSafeString(r("EventDisplayName"))) AndAlso
                Not (My.Settings.MonitoringAlerts_SuppressNonPriorityAlerts AndAlso
                     MonitoredSteps.NonPrioritySteps.Contains(NullSafeString(r("EventDisplayName")))) AndAlso
                ((alertOnOneStandardDeviation AndAlso (NullSafeLong(r("EventDurationMS"), 0) < NullSafeDouble(r("Mean")) - NullSafeDouble(r("StandardDeviation")) OrElse
                    (Not My.Settings.MonitoringAlerts_SuppressHighRateAlerts AndAlso NullSafeLong(r("EventDurationMS"), 0) > NullSafeDouble(r("Mean")) + NullSafeDouble(r("StandardDeviation"))))) OrElse
                (Not alertOnOneStandardDeviation AndAlso (NullSafeLong(r("EventDurationMS"), 0) < NullSafeDouble(r("Mean")) - (2 * NullSafeDouble(r("StandardDeviation"))) OrElse
                    (Not My.Settings.MonitoringAlerts_SuppressHighRateAlerts AndAlso NullSafeLong(r("EventDurationMS"), 0) > NullSafeDouble(r("Mean")) + (2 * NullSafeDouble(r("StandardDeviation")))))))
                Order By NullSafeDate(r("DataDate"))

        ' If any anomalous events were recorded, create the summary chart
        Using summaryChart As New Chart With {
                .Size = New Size(1000, 500)
            }
            ' The summary image is made only when at least one alert exists, so quiet days create no
            ' files.
            If currentEvents.Count > 0 Then
                ' Create a custom chart with the runtime data for the entire Historical Runtime series
                CreateChart(summaryChart, GraphType.Runtime, eventData, eventStatistics, Nothing, Nothing, AutomationMonitor.AllSubcategories)
                ' The summary file is named by currentDate. Per-alert files below are named by the
                ' data date of that item's newest row.
                Dim summaryChartFile As String = String.Format("{0}{1} - Runtime summary.png", System.IO.Path.GetTempPath(), currentDate.ToString("yyyyMMdd"))
                SaveImageToFile(summaryChart, summaryChartFile)
                chartUris.Add(SummaryChartName, summaryChartFile)
            End If

            For Each currentEvent In currentEvents
                Dim processStep As String = NullSafeString(currentEvent("EventDisplayName"))
                Dim stdDev As Double = NullSafeDouble(currentEvent("StandardDeviation"))
                Dim mean As Double = NullSafeDouble(currentEvent("Mean"))
                Dim runtime As Long = NullSafeLong(currentEvent("EventDurationMS"), 0)
                Dim n As Long = NullSafeLong(currentEvent("N"), 0)
                Dim dataDate As Date = NullSafeDate(currentEvent("DataDate"))

                CreateChart(summaryChart, GraphType.Runtime, eventData, eventStatistics, Nothing, Nothing, processStep)

                Dim chartFileName As String
                Dim alertMessage As String

                ' A runtime below the mean is reported as LOW. Anything else that passed the filter is
                ' above the upper bound and is reported as HIGH.
                If runtime < mean Then
                    chartFileName = String.Format("{0}{2} - Low runtime {1}.png", System.IO.Path.GetTempPath(), processStep, dataDate.ToString("yyyyMMdd"))
                    alertMessage = String.Format("LOW: Process step: {0}, Runtime: {1}ms, Mean: {2:0.0}, σ: {3:0.00}, N: {4}",
                                                     processStep, runtime, mean, stdDev, n)
                Else
                    chartFileName = String.Format("{0}{2} - High runtime {1}.png", System.IO.Path.GetTempPath(), processStep, dataDate.ToString("yyyyMMdd"))
                    alertMessage = String.Format("HIGH: Process step: {0}, Runtime: {1}ms, Mean: {2:0.0}, σ: {3:0.00}, N: {4}",
                                                   processStep, runtime, mean, stdDev, n)
                End If

                ' The same Chart object is redrawn for every alert, and CreateChart clears it first.
                ' The image must be saved before the next CreateChart call, or the file would show the
                ' next step.
                SaveImageToFile(summaryChart, chartFileName)
                ' The message is the key, and Dictionary.Add throws on a duplicate. Each statistics
                ' row is a different step, so each message is unique, and none can equal
                ' SummaryChartName because every message starts with LOW or HIGH.
                chartUris.Add(alertMessage, chartFileName)
            Next
        End Using

        Return chartUris
    End Function

    ''' <summary>
    ''' This uses the same thresholds as AlertOnUnusualRuntime, applied per institution to the most
    ''' recent row count. There is no non-priority filter here, and rows with blank institutions are
    ''' skipped.
    ''' </summary>
    Public Shared Function AlertOnUnusualRowCount(ByVal rowCountStatistics As DataTable,
                                                  ByVal rowCountData As DataTable,
                                                  ByVal alertOnOneStandardDeviation As Boolean,
                                                  ByVal currentDate As Date) As Dictionary(Of String, String)
        ' Filter events to only include those that might be anomalous
        ' Get the Mean and StandardDeviation for any institution associated with this row count
        ' Check the current row count against the mean and allowed deviations. 
        ' If the difference exceeds the allowed deviations, add the details into the report message

        ' This dictionary will hold filenames for successfully generated charts
        Dim chartUris As New Dictionary(Of String, String)

        ' The value is the filename where we searialize the chart containing that institution's row count
        ' history as a PNG image

        Dim currentEvents =
            From r In rowCountStatistics
            Where NullSafeLong(r("N"), 0) >= MinimumDataPointThreshold AndAlso
                Not String.IsNullOrWhiteSpace(NullSafeString(r("Institution"))) AndAlso
                ((alertOnOneStandardDeviation AndAlso (NullSafeLong(r("RowCount"), 0) < NullSafeDouble(r("Mean")) - NullSafeDouble(r("StandardDeviation")) OrElse
                    (Not My.Settings.MonitoringAlerts_SuppressHighRateAlerts AndAlso NullSafeLong(r("RowCount"), 0) > NullSafeDouble(r("Mean")) + NullSafeDouble(r("StandardDeviation"))))) OrElse
                (Not alertOnOneStandardDeviation AndAlso (NullSafeLong(r("RowCount"), 0) < NullSafeDouble(r("Mean")) - (2 * NullSafeDouble(r("StandardDeviation"))) OrElse
                    (Not My.Settings.MonitoringAlerts_SuppressHighRateAlerts AndAlso NullSafeLong(r("RowCount"), 0) > NullSafeDouble(r("Mean")) + (2 * NullSafeDouble(r("StandardDeviation")))))))

        ' If any anomalous row counts were recorded, create the summary chart
        Using summaryChart As New Chart With {
                .Size = New Size(1000, 500)
            }
            If currentEvents.Count > 0 Then
                ' Create a custom chart with the row count data for the entire history
                CreateChart(summaryChart, GraphType.RowCount, Nothing, Nothing, rowCountData, rowCountStatistics, AutomationMonitor.AllSubcategories)
                Dim summaryChartFile As String = String.Format("{0}{1} - Row count summary.png", System.IO.Path.GetTempPath(), currentDate.ToString("yyyyMMdd"))
                SaveImageToFile(summaryChart, summaryChartFile)
                chartUris.Add(SummaryChartName, summaryChartFile)
            End If

            For Each currentEvent In currentEvents
                Dim Institution As String = NullSafeString(currentEvent("Institution"))
                Dim stdDev As Double = NullSafeDouble(currentEvent("StandardDeviation"))
                Dim mean As Double = NullSafeDouble(currentEvent("Mean"))
                Dim rowCount As Long = NullSafeLong(currentEvent("RowCount"), 0)
                Dim n As Long = NullSafeLong(currentEvent("N"), 0)
                Dim dataDate As Date = NullSafeDate(currentEvent("DataDate"))

                CreateChart(summaryChart, GraphType.RowCount, Nothing, Nothing, rowCountData, rowCountStatistics, Institution)

                Dim chartFileName As String
                Dim alertMessage As String

                ' A row count below the mean is reported as LOW. Anything else that passed the filter
                ' is reported as HIGH.
                If rowCount < mean Then
                    chartFileName = String.Format("{0}{2} - Low row count {1}.png", System.IO.Path.GetTempPath(), Institution, dataDate.ToString("yyyyMMdd"))
                    alertMessage = String.Format("LOW: Institution: {0}, Row count: {1}, Mean: {2:0.0}, σ: {3:0.00}, N: {4}",
                                                 Institution, rowCount, mean, stdDev, n)
                Else
                    chartFileName = String.Format("{0}{2} - High row count {1}.png", System.IO.Path.GetTempPath(), Institution, dataDate.ToString("yyyyMMdd"))
                    alertMessage = String.Format("HIGH: Institution: {0}, Row count: {1}, Mean: {2:0.0}, σ: {3:0.00}, N: {4}",
                                                 Institution, rowCount, mean, stdDev, n)
                End If

                SaveImageToFile(summaryChart, chartFileName)
                chartUris.Add(alertMessage, chartFileName)
            Next
        End Using

        Return chartUris
    End Function

    ''' <summary>
    ''' The newest import by FileImportDate is the reference. Every row with the same hash but a
    ''' different FileDate counts as a repeat. Re-importing one file under its own FileDate does not
    ''' alert. For example, one hash stored for the 1st, 2nd and 3rd, with the 3rd newest, gives 2
    ''' repeats.
    ''' </summary>
    Public Shared Function AlertOnDuplicateFileHash(ByVal inputFileMetadata As DataTable) As String

        ' This function returns multiple lines of text, or an empty string if there
        ' are no alerts to send.


        Dim fileDuplicationCount As Integer = 0
        Dim maxFileDuplication As Integer = Integer.MinValue

        Dim maxDuplicationDate As Date = Date.MinValue

        Dim inputFileRows = From r In inputFileMetadata
                            Order By NullSafeDate(r("FileImportDate")) Descending
        ' The list is materialized once, so the reference row and the filter read the same sorted
        ' snapshot.
        Dim sortedMetadata As List(Of DataRow) = inputFileRows.ToList

        ' Don't waste time checking the entire history of the backends if we don't
        ' have anything to work with
        If sortedMetadata.Count > 1 Then

            ' Return the metadata of the last import made to the automation tool.
            ' The most recent processing will contain the newly imported file that
            ' we are currently checking
            Dim previousMetadata As DataRow = sortedMetadata.FirstOrDefault

            ' Concern is raised when the current input file matches previous input files,
            ' but a different file date was provided on import. The case of a previous file
            ' containing the exact same hash as the current file is a strong indication that
            ' duplicate files were provided. Treat different file dates with the same signature
            ' as a special situation worth bringing to the attention of the researchers

            Dim previousInputFileHash As String = NullSafeString(previousMetadata("FileHash"))
            Dim previousInputDate As Date = NullSafeDate(previousMetadata("FileDate"))

            ' Find any records with the same hash value as the most recent import that are not 
            ' marked with an the same file date
            Dim duplicateInputEvents = From r In sortedMetadata
                                       Where NullSafeDate(r("FileDate")) <> previousInputDate AndAlso
                                           NullSafeString(r("FileHash")) = previousInputFileHash


            ' The reference row itself is never counted, because its FileDate equals
            ' previousInputDate.
            fileDuplicationCount = duplicateInputEvents.Count

            If fileDuplicationCount > 0 Then
                Return String.Format("Duplicate input files detected! We have encountered an identical input file {0} time{2}.{3}   Input file signature: {1}",
                              fileDuplicationCount, previousInputFileHash, IIf(fileDuplicationCount > 1, "s", String.Empty), vbCrLf)
            End If
        End If

        ' An empty string means no alert. With fewer than two imports there is nothing to compare.
        Return String.Empty
    End Function

    ''' <summary>
    ''' For each institution, rows are walked newest first while the row count stays the same.
    ''' Several rows on one date count as one day. Only record order matters, so a date with no row
    ''' does not end the run. For example, 5th:120, 4th:120, 4th:120, 3rd:120, 2nd:95 gives 3 days.
    ''' An alert needs at least 2 days.
    ''' </summary>
    Public Shared Function AlertOnDuplicateRowCount(ByVal rowCountStatistics As DataTable,
                                                    ByVal rowCountData As DataTable,
                                                    ByVal currentDate As Date) As Dictionary(Of String, String)
        ' We will transmit the institution name, the entry count, and the number of days
        ' with identical entry counts for any institution that repeats the same number of 
        ' entries on consecutive days up to the current date

        ' Group the data by institution
        Dim groupedRowCounts = From r In rowCountData
                               Group By Key = NullSafeString(r("Institution"))
                               Into Group

        Dim duplicatedRowCounts As New List(Of Tuple(Of String, Long, Integer, Date))

        For Each instCountGroup In groupedRowCounts
            ' For each institution, group them a second time by date in descending order
            ' and test for duplicates
            Dim sortedInstCounts = From r In instCountGroup.Group
                                   Order By NullSafeDate(r("DataDate")) Descending
            Dim igCountList As List(Of DataRow) = sortedInstCounts.ToList

            Dim daysWithIdenticalEntryCount As Integer = 0
            Dim entryCount As Long = Long.MinValue
            Dim lastDayWithIdenticalEntryCount As Date = Date.MinValue
            Dim lastDateChecked As Date = Date.MinValue ' The most recent import to the automation tool. 
                                                        ' We will evaluate today, yesterday, and the day before until
                                                        ' any duplicate data is exhausted

            For currentStep As Integer = 0 To igCountList.Count - 1
                If currentStep = 0 Then
                    entryCount = NullSafeLong(igCountList(currentStep)("RowCount"), 0)
                    ' This is set only from the newest row and never moves, so Item4 is the newest
                    ' date of the run.
                    lastDayWithIdenticalEntryCount = NullSafeDate(igCountList(currentStep)("DataDate"))
                    lastDateChecked = lastDayWithIdenticalEntryCount
                    daysWithIdenticalEntryCount += 1
                Else
                    Dim rowCount As Long = NullSafeLong(igCountList(currentStep)("RowCount"), 0)
                    Dim dataDate As Date = NullSafeDate(igCountList(currentStep)("DataDate"))

                    ' A different count ends the run. Older rows are not examined, even if they
                    ' repeat an earlier value.
                    If rowCount = entryCount Then
                        ' Handle multiple imports to the automation tool on the same date
                        If lastDateChecked <> dataDate Then
                            daysWithIdenticalEntryCount += 1
                            lastDateChecked = dataDate
                        End If
                    Else
                        ' Process blocks of identical data on their own.
                        ' Only evaluate repetition in the most sequence of consecutive dates
                        Exit For
                    End If
                End If
            Next

            ' The newest date must equal currentDate exactly, time part included. Without this, an
            ' old run that ended before today would still alert.
            If lastDayWithIdenticalEntryCount = currentDate AndAlso
                daysWithIdenticalEntryCount > 1 Then

                duplicatedRowCounts.Add(
                    New Tuple(Of String, Long, Integer, Date)(
                    instCountGroup.Key,
                    entryCount,
                    daysWithIdenticalEntryCount,
                    lastDayWithIdenticalEntryCount)
                )
            End If
        Next

        ' This dictionary will hold filenames for successfully generated charts
        Dim chartUris As New Dictionary(Of String, String)

        ' The value is the filename where we searialize the chart containing that institution's row count
        ' history as a PNG image

        Using summaryChart As New Chart With {
                .Size = New Size(1000, 500)
            }

            For Each duplication In duplicatedRowCounts
                CreateChart(summaryChart, GraphType.RowCount, Nothing, Nothing, rowCountData, rowCountStatistics, duplication.Item1)

                Dim chartFileName As String = String.Format("{0}{2} - Duplicate row count {1}.png", System.IO.Path.GetTempPath(), duplication.Item1, duplication.Item4.ToString("yyyyMMdd"))
                Dim alertMessage As String = String.Format("Institution: {0}, Row count: {1}, Days with identical count: {2}",
                                                           duplication.Item1, duplication.Item2, duplication.Item3)

                SaveImageToFile(summaryChart, chartFileName)
                chartUris.Add(alertMessage, chartFileName)
            Next
        End Using

        Return chartUris
    End Function

#Region "Data visualization"
#Region "Enumerations"
    Public Class MonitoredSteps
        Public Shared ReadOnly Property CopyInput As String = "Copy input"
        Public Shared ReadOnly Property Parser As String = "Parser"
        Public Shared ReadOnly Property BacLink As String = "BacLink"
        Public Shared ReadOnly Property SplitFileOnInstitution As String = "Split file on institution"
        Public Shared ReadOnly Property ConcatenateFiles As String = "Concatenate files"
        Public Shared ReadOnly Property CopyIntermediateFile As String = "Copy intermediate file"
        Public Shared ReadOnly Property CALNEVIO As String = "CALNEVIO"
        Public Shared ReadOnly Property CopyOutput As String = "Copy output"
        Public Shared ReadOnly Property ConcatenateExtracts As String = "Concatenate extracts"
        Public Shared ReadOnly Property Backup As String = "Backup"
        Public Shared ReadOnly Property SecondaryBackup As String = "Secondary backup"

        ''' <summary>
        ''' Only names in this array are drawn by the runtime chart, in the summary and in
        ''' single-step charts alike, because a requested step is intersected with it.
        ''' SecondaryBackup is not listed, so it is never charted.
        ''' </summary>
        Public Shared ReadOnly Property OrderedSet As String() = {
               CopyInput,
               Parser,
               BacLink,
               SplitFileOnInstitution,
               ConcatenateFiles,
               CopyIntermediateFile,
               CALNEVIO,
               CopyOutput,
               ConcatenateExtracts,
               Backup
               }

        ''' <summary>
        ''' These steps are skipped by AlertOnUnusualRuntime only while
        ''' MonitoringAlerts_SuppressNonPriorityAlerts is on.
        ''' </summary>
        Public Shared ReadOnly Property NonPrioritySteps As String() = {SplitFileOnInstitution,
                ConcatenateFiles,
                CopyIntermediateFile,
                CopyOutput,
                ConcatenateExtracts}
    End Class

    ''' <summary>
    ''' Passing this value, or an empty string, means no filter: every step or institution is drawn.
    ''' </summary>
    Public Const AllSubcategories As String = "[All]"

    Public Class GraphType
        Public Shared ReadOnly Property RowCount As String = "Row count"
        Public Shared ReadOnly Property Runtime As String = "Runtime"
    End Class
#End Region

    ' Logic for generating statistics
    ' Used for checking new reports against standards and in data visualization
    Public Function GenerateRuntimeStatistics(ByVal runtimeRowTable As DataTable) As DataTable
        ' This returns one row per step name: the step's newest event plus the mean, σ and N of
        ' every runtime in the input, the newest one included. For example, runtimes 100, 200 and
        ' 300 give mean 200 and N 3.
        Dim outputTable As New DataTable
        outputTable.Columns.AddRange(New DataColumn() {
            New DataColumn("DataDate", GetType(Date)),
            New DataColumn("EventDisplayName", GetType(String)),
            New DataColumn("EventStarted", GetType(Date)),
            New DataColumn("EventDurationMS", GetType(Long)),
            New DataColumn("Mean", GetType(Double)),
            New DataColumn("StandardDeviation", GetType(Double)),
            New DataColumn("N", GetType(Long))
        })

        Dim groupedRows = From r In runtimeRowTable
                          Group By Name = NullSafeString(r("EventDisplayName"))
                          Into Grouping = Group

        For Each grp In groupedRows
            Dim eventDisplayName As String = grp.Name
            ' Each group holds at least one row, so First cannot fail. The sort is stable, so on a
            ' date tie the row earliest in input order is taken. With LoadEvents ordering, that is
            ' the earliest-started event of the newest date.
            Dim mostRecentEvent As DataRow = (From r In grp.Grouping
                                              Order By NullSafeDate(r("DataDate")) Descending
                                              Select r).First
            Dim mostRecentDataDate As Date = NullSafeDate(mostRecentEvent("DataDate"))
            Dim mostRecentDurationMS As Long = NullSafeLong(mostRecentEvent("EventDurationMS"), 0)

            ' Calculate the mean, standard deviation, and count of all runtimes for this 
            ' event
            Dim eventDurationSet = From r In grp.Grouping
                                   Select NullSafeLong(r("EventDurationMS"), 0)
            Dim n As Long = eventDurationSet.LongCount
            Dim mean As Double = eventDurationSet.Average
            Dim stdDev As Double = eventDurationSet.StandardDeviation(False)

            ' Transfer the most recent event to the statistics table along
            ' with the newly computed statistics
            Dim newRow As DataRow = outputTable.NewRow
            newRow("DataDate") = mostRecentDataDate
            newRow("EventDisplayName") = eventDisplayName
            newRow("EventStarted") = NullSafeDate(mostRecentEvent("EventStarted"))
            newRow("EventDurationMS") = NullSafeLong(mostRecentEvent("EventDurationMS"), 0)

            newRow("Mean") = mean
            newRow("StandardDeviation") = stdDev
            newRow("N") = n

            outputTable.Rows.Add(newRow)
        Next

        ' AcceptChanges marks every row Unchanged, and DataView with CurrentRows still sees them.
        outputTable.AcceptChanges()
        Return outputTable
    End Function
#End Region

#Region "Row counts"
    Public Function LoadRowCounts() As DataTable
        ' Sub-query retrieves the most recent jobs for every data date after sorting the jobs by their start date
        ' Removes failed events then merges the job information (data date) with the events
        Using dataConnection As New SQLiteConnection(ConnectionString)
            ' Per upper-cased institution, this keeps the 400 most recent data dates with a
            ' positive count. Within one date, the row with the highest ID wins, which is the last
            ' import for that date. Zero rows are removed before ranking, so they do not use up
            ' any of the 400 slots.
            Using loadEvents As New SQLiteDataAdapter("SELECT ID,
                                                        Institution,
	                                                    DataDate,
	                                                    RowCount
                                                    FROM (SELECT rc.ID,
                                                            UPPER(rc.Institution) AS Institution,
		                                                    rc.DataDate,
		                                                    rc.RowCount,
                                                            dense_rank() OVER (PARTITION BY UPPER(rc.Institution)
                                                                         ORDER BY rc.DataDate DESC) AS [DataPointNumber],
		                                                    row_number() OVER (PARTITION BY UPPER(rc.Institution), rc.DataDate 
                                                                               ORDER BY rc.ID DESC) AS [MostRecent]
	                                                    FROM [RowCounts] rc
	                                                    WHERE rc.RowCount > 0
                                                    ) WHERE [MostRecent] = 1 AND [DataPointNumber] <= 400
                                                    ORDER BY UPPER(Institution) ASC, DataDate ASC", dataConnection)
                Dim dataSet As New DataSet
                loadEvents.Fill(dataSet)

                Return dataSet.Tables(0)
            End Using
        End Using
    End Function
    ''' <summary>
    ''' This returns one row per institution in the same shape as GenerateRuntimeStatistics, with
    ''' RowCount in place of the runtime. The grouping uses the exact stored string, so it relies on
    ''' names already being upper-cased, as LoadRowCounts returns them.
    ''' </summary>
    Public Function GenerateRowCountStatistics(ByVal rowCountTable As DataTable) As DataTable
        ' NOTE: This function matches the existing output of the GenerateRuntimeStatistics() function
        ' but with updated parameter naming
        Dim outputTable As New DataTable
        outputTable.Columns.AddRange(New DataColumn() {
            New DataColumn("Institution", GetType(String)),
            New DataColumn("DataDate", GetType(Date)),
            New DataColumn("RowCount", GetType(Long)),
            New DataColumn("Mean", GetType(Double)),
            New DataColumn("StandardDeviation", GetType(Double)),
            New DataColumn("N", GetType(Long))
        })

        Dim groupedRows = From r In rowCountTable
                          Group By Name = NullSafeString(r("Institution"))
                          Into Grouping = Group

        For Each grp In groupedRows
            Dim institutionCode As String = grp.Name
            Dim mostRecentEvent As DataRow = (From r In grp.Grouping
                                              Order By NullSafeDate(r("DataDate")) Descending
                                              Select r).First
            Dim mostRecentDataDate As Date = NullSafeDate(mostRecentEvent("DataDate"))
            Dim mostRecentRowCount As Long = NullSafeLong(mostRecentEvent("RowCount"), 0)

            ' Calculate the mean, standard deviation, and count of all row counts for this 
            ' event
            Dim rowCountSet = From r In grp.Grouping
                              Select NullSafeLong(r("RowCount"), 0)
            Dim n As Long = rowCountSet.LongCount
            Dim mean As Double = rowCountSet.Average
            Dim stdDev As Double = rowCountSet.StandardDeviation(False)

            ' Transfer the most recent event to the statistics table along
            ' with the newly computed statistics
            Dim newRow As DataRow = outputTable.NewRow
            newRow("Institution") = institutionCode
            newRow("DataDate") = mostRecentDataDate
            newRow("RowCount") = mostRecentRowCount
            newRow("Mean") = mean
            newRow("StandardDeviation") = stdDev
            newRow("N") = n

            outputTable.Rows.Add(newRow)
        Next

        outputTable.AcceptChanges()
        Return outputTable
    End Function
#End Region

#Region "File Metadata"
    Public Function LoadFileMetadataCounts() As DataTable
        Using dataConnection As New SQLiteConnection(ConnectionString)
            ' The whole table is returned with no row limit, because duplicate-file checks need
            ' the full history.
            Using loadFileMetadata As New SQLiteDataAdapter("SELECT * FROM [InputFiles]", dataConnection)
                Dim dataSet As New DataSet
                loadFileMetadata.Fill(dataSet)

                Return dataSet.Tables(0)
            End Using
        End Using
    End Function
#End Region


    ''' <summary>
    ''' This returns an empty string when at least one series was drawn, and "No data available."
    ''' otherwise. An unrecognized graph type throws.
    ''' </summary>
    Public Shared Function CreateChart(ByVal chartReference As Chart,
                                ByVal graphType As String,
                                ByVal eventData As DataTable,
                                ByVal eventStatistics As DataTable,
                                ByVal rowCountData As DataTable,
                                ByVal rowCountStatistics As DataTable,
                                Optional ByVal subcategory As String = AllSubcategories) As String

        ' Remove any existing data and reset the chart's component pieces    
        chartReference.ChartAreas.Clear()
        ' Clearing chart areas and legends also removes strip lines and custom legend items from
        ' any earlier drawing, which lets one Chart be reused for many images.
        chartReference.ChartAreas.Add("Default")
        chartReference.Series.Clear()
        chartReference.Legends.Clear()
        chartReference.Legends.Add("Default")
        chartReference.Legends(0).Docking = DataVisualization.Charting.Docking.Bottom
        chartReference.Titles.Clear()

        ' Branch to the correct logic to serialize the new chart based on the requested graph type
        Select Case graphType
            Case AutomationMonitor.GraphType.Runtime
                Return CreateHistoricalRuntimeChart(chartReference, eventData, eventStatistics, subcategory)

            Case AutomationMonitor.GraphType.RowCount
                Return CreateHistoricalRowCountChart(chartReference, rowCountData, rowCountStatistics, subcategory)

            Case Else
                Throw New System.Exception(String.Format("Unrecognized graph type: '{0}'", graphType))

        End Select
    End Function

#Region "Runtime graph logic"
    Private Shared Function CreateHistoricalRuntimeChart(ByVal chartReference As Chart,
                                                         ByVal eventData As DataTable,
                                                         ByVal eventStatistics As DataTable,
                                                         Optional specificStep As String = "") As String
        ' Source data (time, step, runtime)
        ' Transformed data (time, step1 runtime, step 2 runtime, ... step n runtime)

        ' Select all events we are going to graph
        ' Only successful events, and no failures or other edge cases
        ' Format the AxisY's minimum and maximum values for all
        ' Format AxisX's data bindings to SecondsFromStart

        With chartReference.ChartAreas(0)
            .AxisX.CustomLabels.Clear()

            .AxisY.Title = "Runtime in milliseconds"
            .AxisX.MajorTickMark.Enabled = True
            .AxisX.MajorGrid.Enabled = True
            .AxisY.MajorGrid.Enabled = True
            .AxisY.Minimum = 1
            .AxisY.IsLogarithmic = True
        End With

        ' Find all possible event names and provide a data source for the chart display
        Dim eventNames As IEnumerable(Of String) = AutomationMonitor.MonitoredSteps.OrderedSet
        ' A step name outside OrderedSet leaves eventNames empty, so the chart returns "No data
        ' available."
        If Not String.IsNullOrEmpty(specificStep) AndAlso
            specificStep <> AutomationMonitor.AllSubcategories Then

            ' Filter the chart's source data to the single specified step
            eventNames = eventNames.Intersect({specificStep})
            chartReference.Titles.Add(String.Format("Runtime history for {0}", specificStep))

            ' Consider adding a horizontal strip to indicate normal runtime range (1 standard deviation)
        Else
            chartReference.Titles.Add("Process runtimes")
        End If

        ' Record the range of values for the Y axis maximum and minimum values
        Dim maxYValue As Double = Double.NegativeInfinity
        Dim minYValue As Double = Double.PositiveInfinity

        For Each eventName In eventNames
            Dim currentSeries As New DataVisualization.Charting.Series(eventName) With {
                .ChartType = DataVisualization.Charting.SeriesChartType.Line,
                .BorderWidth = 2}
            Dim stepChartData As New DataView(eventData, String.Format("EventDisplayName = '{0}'", eventName), "DataDate ASC, EventStarted ASC", DataViewRowState.CurrentRows)

            ' Skip events with no data
            If stepChartData.Count > 0 Then
                ' Several runs with the same data date become several points at the same X value.
                currentSeries.Points.DataBind(stepChartData, "DataDate", "EventDurationMS", "")
                ' Only the last point carries a value label, which shows the newest runtime on the
                ' chart.
                currentSeries.Points.Last.Label = "#VALY"
                chartReference.Series.Add(currentSeries)

                ' Track the maximum and minimum event duration for setting the Y axis range of the chart
                For Each r As DataRowView In stepChartData
                    maxYValue = Math.Max(maxYValue, NullSafeLong(r("EventDurationMS"), 0))
                    minYValue = Math.Min(minYValue, NullSafeLong(r("EventDurationMS"), 0))
                Next

                ' Acquire the mean and standard deviation from this step's event runtime, then add
                ' strip lines to the chart to visually identify 
                ' Only perform this action if we are showing a single process step
                If Not String.IsNullOrEmpty(specificStep) AndAlso
                    specificStep <> AutomationMonitor.AllSubcategories Then

                    ' Only attempt to find standard deviation ranges for the specific event series
                    ' that the chart is being generated for.
                    Dim stepStatisticRows As New DataView(eventStatistics, String.Format("EventDisplayName = '{0}'", eventName), "", DataViewRowState.CurrentRows)
                    If stepStatisticRows.Count > 0 Then
                        Dim mean As Double = NullSafeDouble(stepStatisticRows(0)("Mean"))
                        Dim stdDev As Double = NullSafeDouble(stepStatisticRows(0)("StandardDeviation"))

                        ' Zones need a positive mean and σ. Otherwise the log bounds would be
                        ' undefined and a zero-width band would carry no meaning.
                        If mean > 0 AndAlso stdDev > 0 Then
                            AddStandardDeviationZonesToChart(chartReference, mean, stdDev)
                        End If
                    End If
                End If
            End If
        Next

        If chartReference.Series.Count > 0 Then
            For Each s As DataVisualization.Charting.Series In chartReference.Series
                s.ToolTip = "#SERIESNAME #VALX, #VALY"
            Next

            ' Update AxisY with the appropriate minimum and maximum values
            Dim minimum As Double = Math.Max(1, 10 ^ Math.Floor(Math.Log10(minYValue)))
            Dim maximum As Double = Math.Max(10, 10 ^ Math.Ceiling(Math.Log10(maxYValue)))

            ' Both bounds snap to powers of ten. For example, durations from 230 to 4700 give an
            ' axis from 100 to 10,000. A minimum of 0 gives Log10 = -∞ and 10^-∞ = 0, so the floor
            ' of 1 applies. The maximum is never below 10.
            With chartReference.ChartAreas(0).AxisY
                .Minimum = minimum
                .Maximum = maximum
            End With

            chartReference.ChartAreas(0).RecalculateAxesScale()
            Return String.Empty

        Else
            ' Without series, the axis keeps the fixed minimum of 1 set above.
            Return "No data available."
        End If

    End Function
#End Region

#Region "Row count graph logic"
    Private Shared Function CreateHistoricalRowCountChart(ByVal chartReference As Chart,
                                                          ByVal rowCountData As DataTable,
                                                          ByVal rowCountStatistics As DataTable,
                                                          ByVal specificInstitution As String) As String

        Dim groupedRows As IEnumerable(Of IGrouping(Of String, DataRow)) =
            rowCountData.AsEnumerable.GroupBy(Function(r As DataRow)
                                                  ' Names are trimmed and blanks become "(Blank)". The
                                                  ' statistics lookup below applies the same rule, so
                                                  ' specificInstitution must be passed in this form to
                                                  ' match.
                                                  Dim institution As String = r("Institution").ToString.Trim
                                                  If String.IsNullOrWhiteSpace(institution) Then
                                                      Return "(Blank)"
                                                  Else
                                                      Return institution
                                                  End If
                                              End Function)


        With chartReference.ChartAreas(0)
            .AxisX.CustomLabels.Clear()

            .AxisY.Title = "Row count"
            .AxisX.MajorTickMark.Enabled = True
            .AxisX.MajorGrid.Enabled = True
            .AxisY.MajorGrid.Enabled = True
            .AxisY.Minimum = 1
            .AxisY.IsLogarithmic = True
        End With

        Dim maxYValue As Double = Double.NegativeInfinity
        Dim minYValue As Double = Double.PositiveInfinity

        ' Strip lines depend only on the statistics row, so they are added before the series.
        If specificInstitution = AllSubcategories OrElse String.IsNullOrEmpty(specificInstitution) Then
            chartReference.Titles.Add("Row counts per institution")
        Else
            ' Filter the chart's source data to the single specified institution
            groupedRows = groupedRows.Where(Function(g) g.Key = specificInstitution)
            chartReference.Titles.Add(String.Format("Row counts for {0}", specificInstitution))

            ' Add strip lines to indicate the normal row count range
            Dim expectedRowCountRow = rowCountStatistics.AsEnumerable.Where(Function(statRow As DataRow)
                                                                                Dim institution As String = statRow("Institution").ToString.Trim
                                                                                If String.IsNullOrWhiteSpace(institution) Then
                                                                                    institution = "(Blank)"
                                                                                End If
                                                                                Return institution = specificInstitution
                                                                            End Function)
            If expectedRowCountRow.Count > 0 Then
                Dim mean As Double = NullSafeDouble(expectedRowCountRow.First()("Mean"))
                Dim stdDev As Double = NullSafeDouble(expectedRowCountRow.First()("StandardDeviation"))

                If mean > 0 AndAlso stdDev > 0 Then
                    AddStandardDeviationZonesToChart(chartReference, mean, stdDev)
                End If
            End If
        End If

        For Each grp In groupedRows
            Dim currentSeries As New DataVisualization.Charting.Series(grp.Key) With {
                .ChartType = DataVisualization.Charting.SeriesChartType.Line,
                .BorderWidth = 2}

            For Each r As DataRow In grp.OrderBy(Function(dr) NullSafeDate(dr("DataDate")))
                Dim rowCount As Integer = NullSafeLong(r("RowCount"), 0)
                Dim dataDate As Date = NullSafeDate(r("DataDate"))

                ' If the row count data has been imputed, record it as an invalid data point 
                ' In the future, consider drawing the data series as a dashed line in addition
                ' to recording this value

                If rowCount > 0 Then
                    currentSeries.Points.AddXY(dataDate, rowCount)
                Else
                    ' A logarithmic axis cannot show 0 or negative values, so such counts are
                    ' plotted at 0.01. The axis minimum of at least 1 places these points below
                    ' the visible range.
                    currentSeries.Points.AddXY(r("DataDate"), 0.01)
                End If

                ' Update the range of row count values for each institution along the entire dataset
                maxYValue = Math.Max(rowCount, maxYValue)
                ' The raw count is tracked, so a 0 here pulls the axis minimum down to its floor
                ' of 1.
                minYValue = Math.Min(rowCount, minYValue)
            Next

            ' Only add the series if it has data points. Alternatively, we could add the series and
            ' explicitly flag it as not having data using a subtitle at the bottom or on the label
            ' in the series legend
            If currentSeries.Points.Count > 0 Then
                currentSeries.Points.Last.Label = "#VALY"
                chartReference.Series.Add(currentSeries)
            End If
        Next

        For Each s As DataVisualization.Charting.Series In chartReference.Series
            s.ToolTip = "#SERIESNAME #VALX, #VALY"
        Next

        ' Update AxisY with the appropriate minimum and maximum values
        Dim minimum As Double = Math.Max(1, 10 ^ Math.Floor(Math.Log10(minYValue)))
        Dim maximum As Double = Math.Max(10, 10 ^ Math.Ceiling(Math.Log10(maxYValue)))

        If chartReference.Series.Count > 0 Then
            With chartReference.ChartAreas(0).AxisY
                .Minimum = minimum
                .Maximum = maximum
            End With
        End If

        chartReference.ChartAreas(0).RecalculateAxesScale()

        Dim chartMessage As String
        If chartReference.Series.Count > 0 Then
            chartMessage = String.Empty
        Else
            chartMessage = "No data available."
        End If

        Return chartMessage
    End Function
#End Region

#Region "Summary graph and file support functions"
    ''' <summary>
    ''' The Y axis is logarithmic, so strip positions and widths are given in log10 units. For
    ''' example, mean 1000 and σ 200 give -σ = log10(800) ≈ 2.903 and +σ = log10(1200) ≈ 3.079, so
    ''' the green strip starts at 2.903 and is 0.176 wide. A lower strip is drawn only when its
    ''' lower bound is at least 10 (log10 ≥ 1). When mean - kσ ≤ 0, the log is not a number, the
    ''' check fails and that strip is skipped.
    ''' </summary>
    Private Shared Sub AddStandardDeviationZonesToChart(ByVal chartReference As Chart,
                                                        ByVal mean As Double,
                                                        ByVal stdDev As Double)
        ' This function adds stip lines to the graph along the Y axis
        ' We have normalized the visualization to move from a logarithmic axis
        ' to a normal numerical axis
        Dim plus3SD As Double = Math.Log10(mean + (3 * stdDev))
        Dim plus2SD As Double = Math.Log10(mean + (2 * stdDev))
        Dim plus1SD As Double = Math.Log10(mean + stdDev)
        Dim minus1SD As Double = Math.Log10(mean - stdDev)
        Dim minus2SD As Double = Math.Log10(mean - (2 * stdDev))
        Dim minus3SD As Double = Math.Log10(mean - (3 * stdDev))

        Dim high3SD As Double = plus3SD - plus2SD
        Dim high2SD As Double = plus2SD - plus1SD
        Dim high1SD As Double = plus1SD - minus1SD
        Dim low1SD As Double = minus1SD - minus2SD
        Dim low2SD As Double = minus2SD - minus3SD

        ' Only add strip lines for those bounds in the same
        ' range as the chart
        If minus3SD >= 1 Then
            Dim minus3SDStrip As New DataVisualization.Charting.StripLine With {
            .Interval = 0,
            .BackColor = Color.LightCoral,
            .IntervalOffset = minus3SD,
            .StripWidth = low2SD}
            chartReference.ChartAreas(0).AxisY.StripLines.Add(minus3SDStrip)
            chartReference.Legends(0).CustomItems.Add(New DataVisualization.Charting.LegendItem("(-3σ, -2σ)", Color.LightCoral, ""))
        End If

        If minus2SD >= 1 Then
            Dim minus2SDStrip As New DataVisualization.Charting.StripLine With {
                .Interval = 0,
                .BackColor = Color.Yellow,
                .IntervalOffset = minus2SD,
                .StripWidth = low1SD}
            chartReference.ChartAreas(0).AxisY.StripLines.Add(minus2SDStrip)
            chartReference.Legends(0).CustomItems.Add(New DataVisualization.Charting.LegendItem("(-2σ, -σ)", Color.Yellow, ""))
        End If

        If minus1SD >= 1 Then
            Dim minus1SDStrip As New DataVisualization.Charting.StripLine With {
                .Interval = 0,
                .BackColor = Color.LightGreen,
                .IntervalOffset = minus1SD,
                .StripWidth = high1SD}
            chartReference.ChartAreas(0).AxisY.StripLines.Add(minus1SDStrip)
            chartReference.Legends(0).CustomItems.Add(New DataVisualization.Charting.LegendItem("(-σ, σ)", Color.LightGreen, ""))
        End If

        ' The two upper strips and their legend entries are always added, unlike the lower ones.
        ' The green ±σ band itself appears only when mean - σ ≥ 10.
        Dim plus1SDStrip As New DataVisualization.Charting.StripLine With {
            .Interval = 0,
            .BackColor = Color.Yellow,
            .IntervalOffset = plus1SD,
            .StripWidth = high2SD}
        chartReference.ChartAreas(0).AxisY.StripLines.Add(plus1SDStrip)

        Dim plus2SDStrip As New DataVisualization.Charting.StripLine With {
            .Interval = 0,
            .BackColor = Color.LightCoral,
            .IntervalOffset = plus2SD,
            .StripWidth = high3SD}
        chartReference.ChartAreas(0).AxisY.StripLines.Add(plus2SDStrip)

        chartReference.Legends(0).CustomItems.Add(New DataVisualization.Charting.LegendItem("(σ, 2σ)", Color.Yellow, ""))
        chartReference.Legends(0).CustomItems.Add(New DataVisualization.Charting.LegendItem("(2σ, 3σ)", Color.LightCoral, ""))
    End Sub
    ''' <summary>
    ''' The format follows the extension, ignoring case. Any other extension, .png included, is
    ''' saved as PNG.
    ''' </summary>
    Public Shared Sub SaveImageToFile(ByVal chartReference As Chart, ByVal imageFileName As String)
        If imageFileName.ToUpperInvariant.EndsWith(".JPG") Then
            chartReference.SaveImage(imageFileName, DataVisualization.Charting.ChartImageFormat.Jpeg)
        ElseIf imageFileName.ToUpperInvariant.EndsWith(".BMP") Then
            chartReference.SaveImage(imageFileName, DataVisualization.Charting.ChartImageFormat.Bmp)
        ElseIf imageFileName.ToUpperInvariant.EndsWith(".GIF") Then
            chartReference.SaveImage(imageFileName, DataVisualization.Charting.ChartImageFormat.Gif)
        Else
            ' PNG is the default
            chartReference.SaveImage(imageFileName, DataVisualization.Charting.ChartImageFormat.Png)
        End If
    End Sub

    Public Shared Sub CopyImageToClipboard(ByVal chartReference As Chart)
        ' https://stackoverflow.com/questions/12092687/copy-charts-to-the-clipboard-using-system-windows-forms-data-visualisation-char

        ' The bitmap is not disposed: Mono's clipboard keeps this object and reads it only when
        ' the image is asked for.
        Dim bmp = New Bitmap(chartReference.Width, chartReference.Height) ' Bitmap to hold the resulting image from the chart
        Using g As Graphics = Graphics.FromImage(bmp) ' Use the chart's Graphics rendering
            chartReference.Printing.PrintPaint(g, New Rectangle(Point.Empty, chartReference.Size)) ' Paint the chart's image into the Bitmap
        End Using
        ' Windows Forms clipboard calls require an STA thread.
        Clipboard.SetImage(bmp) ' Place the generated image into the clipboard

    End Sub
#End Region

End Class
