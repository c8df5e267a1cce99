' Drives a date-by-date automation pipeline. ProcessManager runs RunProcessUsingSavedSettings on a
' BackgroundWorker once per day, or once per month, across an inclusive date range, and reports
' progress, messages and a final exit code through events. Each run validates My.Settings with
' CheckSettings, then runs the enabled ProcessStepLibrary steps in a fixed order. Each step is
' gated on the previous result and on the cancellation flag, and can record its start, result and
' elapsed milliseconds in an AutomationMonitor. The steps and AutomatedEmails read, and in places
' write and save, My.Settings, which carries state between runs such as the new-code notification
' flag and the monitored output hash. In batch mode the same function sends the error, results and
' monitoring emails and then ends the process with the exit code.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports TorroTec
Imports Parser_Library
Imports System.Net.Mail
Imports System.Windows.Forms.DataVisualization.Charting

Public Class ProcessManager
    ''' <summary>
    ''' Raised from DoWork on the worker thread, not through ReportProgress: 0 before the first
    ''' date, then a value from 0 to 100 after each date. A handler that updates controls must
    ''' marshal to the UI thread itself.
    ''' </summary>
    Public Event ReportPercentageOfDaysCompleted(percentCompleted As Integer)
    ''' <summary>
    ''' Raised once per Run from the completion handler. exitCode is the last date's pipeline
    ''' result, finalRunDate is LastRunDate when the loop stopped, and userCancelled tells whether
    ''' CancelProcessing was accepted during this run.
    ''' </summary>
    Public Event ProcessComplete(exitCode As ExitCodes, finalRunDate As DateTime, userCancelled As Boolean)
    ''' <summary>
    ''' Raised both from the worker thread, once per processed date, and from whichever thread calls
    ''' CancelProcessing.
    ''' </summary>
    Public Event ProgressMessage(message As String)
    ''' <summary>
    ''' Sentinel for the optional run date of RunProcessUsingSavedSettings. A date equal to it means
    ''' the run uses Date.Now instead of a specific day.
    ''' </summary>
    Public Const DefaultDate As Date = #1/1/1900#
    Private Property StartDate As DateTime
    Private Property EndDate As DateTime
    ''' <summary>
    ''' Written by DoWork as the loop advances and read by ProcessCompleted. After a fully
    ''' successful range it holds one step past the last processed date; in day mode, a range of the
    ''' 1st to the 3rd ends holding the 4th. After a failure it holds the failing date.
    ''' </summary>
    Private Property LastRunDate As DateTime
    ''' <summary>
    ''' Result of the most recent date's pipeline, or UnhandledException for an inverted range. This
    ''' is the code ProcessComplete reports.
    ''' </summary>
    Private Property LastExitCode As ExitCodes
    Private Worker As BackgroundWorker
    ''' <summary>
    ''' Set only by CancelProcessing and cleared by Run. RunProcessUsingSavedSettings tests it
    ''' before each step, so a cancel also skips the remaining steps of the date in progress, not
    ''' just the later dates.
    ''' </summary>
    Private Property UserRequestedCancellation As Boolean = False
    ''' <summary>
    ''' Measures a whole Run, from the call to Run until the completion handler. Each step in
    ''' ProcessStepLibrary keeps its own separate Stopwatch.
    ''' </summary>
    Private Property ProcessTimer As Stopwatch

#Region "Class methods"

    Public Sub New()
        ' Create a new worker.
        Worker = New BackgroundWorker
        ' Both flags must be enabled here. BackgroundWorker.CancelAsync throws when
        ' WorkerSupportsCancellation is False, and CancelProcessing relies on it.
        Worker.WorkerReportsProgress = True
        Worker.WorkerSupportsCancellation = True
        ProcessTimer = New Stopwatch
        ' DoWork declares no parameters. VB's relaxed delegate conversion still lets it handle the
        ' DoWork event, so the sender and DoWorkEventArgs are discarded and e.Result is never set.
        AddHandler Worker.DoWork, AddressOf DoWork
        ' RunWorkerCompleted is raised through the synchronization context captured when
        ' RunWorkerAsync was called. When Run is called from the UI thread, ProcessComplete
        ' therefore arrives on that thread.
        AddHandler Worker.RunWorkerCompleted, AddressOf ProcessCompleted

    End Sub

    ''' <summary>
    ''' True only between RunWorkerAsync and the end of the worker's completion. Callers can use it
    ''' to learn whether a Run call took effect.
    ''' </summary>
    Public Function IsAlive() As Boolean
        Return (Not Worker Is Nothing AndAlso Worker.IsBusy)
    End Function

    ''' <summary>
    ''' Starts processing the inclusive range on the worker. A call while the worker is busy is
    ''' ignored with no event or return value. The fields must be set before RunWorkerAsync because
    ''' DoWork reads them from the worker thread.
    ''' </summary>
    Public Sub Run(startDate_ As DateTime, endDate_ As DateTime)
        If Not Worker.IsBusy Then
            ' Clear user cancel request flag.
            ProcessTimer.Restart()
            UserRequestedCancellation = False
            StartDate = startDate_
            EndDate = endDate_
            ' RunWorkerAsync resets the worker's CancellationPending, so neither the worker state
            ' nor the flag cleared above carries a cancel over from the previous run.
            Worker.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Requests cancellation at most once per run. Nothing is interrupted: the step already running
    ''' finishes. The stop happens at the next check, which is before the next step within a date or
    ''' before the next date.
    ''' </summary>
    Public Sub CancelProcessing()
        ' Allow user to cancel.
        If Not Worker Is Nothing AndAlso Worker.IsBusy Then
            If Not Worker.CancellationPending Then
                Worker.CancelAsync()
                UserRequestedCancellation = True
                ' Only announces the request. The actual stop is reported later through
                ' ProcessComplete with userCancelled set to True.
                RaiseEvent ProgressMessage("Cancellation pending, please wait for the current step to complete...")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Worker body. It walks the range one day at a time, or one month at a time when
    ''' ExecuteOnFirstOfMonthOnly is set, and runs the whole non-batch pipeline for each date. It
    ''' stops at the first non-Success result or when cancellation is pending.
    ''' </summary>
    Private Sub DoWork()
        ' Loops through all processing for each date in range.
        RaiseEvent ReportPercentageOfDaysCompleted(0)

        ' An inverted range processes nothing and reports UnhandledException. LastRunDate then
        ' keeps whatever it held before, either from an earlier Run or its default value.
        If StartDate <= EndDate Then
            ' In month mode the loop starts on the first of StartDate's month, which can fall
            ' before StartDate. A range from the 15th of January to the 10th of March runs January
            ' 1, February 1 and March 1.
            If My.Settings.ExecuteOnFirstOfMonthOnly Then
                LastRunDate = New Date(StartDate.Year, StartDate.Month, 1)
            Else
                LastRunDate = StartDate
            End If

            ' The pending test here catches a cancel that arrives after the in-loop check below
            ' but before the next date starts. In that case LastRunDate is the next date, which
            ' has not been processed.
            While LastRunDate <= EndDate AndAlso Not Worker.CancellationPending
                Console.WriteLine()
                Console.WriteLine(String.Format("[{1}] Processing {0}", LastRunDate.ToString("yyyy/MM/dd"), Date.Now.ToString))
                RaiseEvent ProgressMessage(String.Format("Processing: {0}", LastRunDate.ToString("yyyy/MM/dd")))

                ' batchMode False keeps this call from sending batch emails or calling
                ' Environment.Exit. codeMappingStepsOnly False runs every enabled step, and the
                ' loop date overrides the DefaultDate sentinel.
                LastExitCode = RunProcessUsingSavedSettings(False, False, LastRunDate)
                If My.Settings.ExecuteOnFirstOfMonthOnly Then
                    ' Months are approximated with an average month length of 30.43685 days. From
                    ' January to March of a non-leap year, Jan 1 to Mar 1 is 59 days, giving
                    ' 59/30.43685 + 1 ≈ 2.938 months. After Feb 1 (31 days), monthsCompleted ≈
                    ' 2.019, so 201.9 / 2.938 ≈ 68.7, which is floored to 68; Mar 1 gives exactly
                    ' 100.
                    Dim totalMonths As Double = (New Date(EndDate.Year, EndDate.Month, 1).Subtract(New Date(StartDate.Year, StartDate.Month, 1)).Days / 30.43685) + 1
                    Dim monthsCompleted As Double = (LastRunDate.Subtract(New Date(StartDate.Year, StartDate.Month, 1)).Days / 30.43685) + 1
                    Dim percentageComplete = CInt(Math.Floor((monthsCompleted * 100) / totalMonths))
                    RaiseEvent ReportPercentageOfDaysCompleted(percentageComplete)
                Else
                    ' Update progress bar based on the number of days completed.
                    Dim totalDaysInRange As Integer = EndDate.Subtract(StartDate).Days + 1
                    ' Both day counts are inclusive, and \ is integer division. For a range of the
                    ' 1st to the 10th, after the 3rd the result is (3 * 100) \ 10 = 30, and the
                    ' last date gives exactly 100.
                    Dim totalDaysProcessed As Integer = LastRunDate.Subtract(StartDate).Days + 1
                    Dim percentageComplete = (totalDaysProcessed * 100) \ totalDaysInRange
                    RaiseEvent ReportPercentageOfDaysCompleted(percentageComplete)
                End If

                Console.WriteLine(String.Format("[{1}] Processing complete for {0}", LastRunDate.ToString("yyyy/MM/dd"), Date.Now.ToString))
                Console.WriteLine()

                ' Tested before advancing, so after a failure or a cancel LastRunDate still names
                ' the date just processed. That is the date ProcessComplete reports.
                If LastExitCode <> ExitCodes.Success OrElse Worker.CancellationPending Then
                    Exit While
                End If

                ' The month-mode date always starts on day 1, and AddMonths keeps the day, so
                ' every month-mode run date is a first of the month.
                If My.Settings.ExecuteOnFirstOfMonthOnly Then
                    LastRunDate = LastRunDate.AddMonths(1)
                Else
                    LastRunDate = LastRunDate.AddDays(1)
                End If
            End While
        Else
            LastExitCode = ExitCodes.UnhandledException
            Console.WriteLine("Start date must not be later than end date.")
        End If
    End Sub

    ''' <summary>
    ''' Runs after DoWork returns. It reports the shared fields LastExitCode, LastRunDate and
    ''' UserRequestedCancellation rather than a result object.
    ''' </summary>
    Private Sub ProcessCompleted(s As Object, e As RunWorkerCompletedEventArgs)
        ProcessTimer.Stop()
        Console.WriteLine(String.Format("Total run time: {0}", Misc.FormatTimespan(ProcessTimer.Elapsed, False)))

        RaiseEvent ProcessComplete(LastExitCode, LastRunDate, UserRequestedCancellation)
    End Sub

#End Region

#Region "Business logic"

    ''' <summary>
    ''' Runs one date through the pipeline and returns the first failing step's exit code, or
    ''' Success. The order is: copy input, parser, BacLink, row counts, split, concatenate; full
    ''' runs then add copy intermediate, CALNEVIO, copy output, extracts, backup, results email,
    ''' alerts and the new-code notice. Apart from the new-code notice, every step after the first
    ''' needs exitCode = Success, so one failure skips the later steps. An exception becomes
    ''' UnhandledException. In batchMode the method ends the process instead of returning.
    ''' </summary>
    Public Function RunProcessUsingSavedSettings(batchMode As Boolean, codeMappingStepsOnly As Boolean, Optional specificRunDate As DateTime = DefaultDate) As ExitCodes
        ' Runs through all enabled steps in the process. If an error occurs,
        ' Error information is returned via "errorDetails", process ending 
        ' Exit Code is returned by the Function.

#Region "Setup"

        ' Carried from step to step. Each gated block overwrites it with that step's own result.
        Dim exitCode = ExitCodes.Success
        ' Filled only by steps that detect a missing file, by the configuration branch, or by the
        ' Catch. It is read only by the batch-mode error email.
        Dim errorDetails = String.Empty
        ' Stays Nothing when monitoring is disabled or for code-mapping runs. It is still passed
        ' to the shared AutomationMonitor recording calls in every monitored step.
        Dim processMonitor As AutomationMonitor = Nothing

#End Region

        Try
#Region "Initialize process"

            If batchMode Then Console.WriteLine("Automation process starting.")

            ' Validate the current settings.
            exitCode = ProcessManager.CheckSettings()
            ' CheckSettings runs before any file is touched. A configuration problem, or a cancel
            ' requested before this point, skips every step and goes to the Else branch.
            If exitCode = ExitCodes.Success AndAlso Not UserRequestedCancellation Then
                Dim runDate As Date = Date.Now
                ' DoWork passes its loop date here, so the monitor job and every step use that
                ' date. A call without a date uses Date.Now, including the time of day.
                If specificRunDate <> ProcessManager.DefaultDate Then runDate = specificRunDate
                If My.Settings.AutomationMonitoringEnabled AndAlso Not codeMappingStepsOnly Then

                    ' Initialize the automation monitor.
                    processMonitor = New AutomationMonitor(My.Settings.AutomationMonitoringDatabase)
                    AutomationMonitor.CreateJob(processMonitor, String.Format("Run date [{0}]", runDate.ToString("yyyy/MM/dd")), runDate)
                    ' An invalid job ID is turned into an exception, so the Catch reports
                    ' UnhandledException and no step runs for this date.
                    If processMonitor.CurrentJobID = AutomationMonitor.InvalidIdentifier Then Throw New Exception("Unable to create monitoring job. Please check settings.")
                End If

#End Region

#Region "Copy blank input"

                ' Copy blank initial input to intermediate file.
                If My.Settings.CopyInputEnabled AndAlso Not UserRequestedCancellation Then
                    ' Every monitored step follows this pattern: RecordEventStart returns an
                    ' index, the step reports its own elapsed milliseconds through ByRef, and
                    ' RecordEventCompletion stores the result and time under that index. This
                    ' first step needs no exitCode test because CheckSettings has just returned
                    ' Success.
                    Dim eventIndex As Integer = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.CopyInput)
                    Dim countMS As Long
                    exitCode = ProcessStepLibrary.CopyInput(runDate, errorDetails, countMS)
                    AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS)
                End If

#End Region

#Region "Parser"

                ' Execute parser on intermediate file; output new intermediate file.
                If exitCode = ExitCodes.Success AndAlso My.Settings.ParserEnabled AndAlso Not UserRequestedCancellation Then
                    Dim eventIndex As Integer = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.Parser)
                    Dim countMS As Long
                    exitCode = ProcessStepLibrary.Parser(runDate, errorDetails, countMS)
                    AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS)
                End If

#End Region

#Region "BacLink"

                ' Run BacLink; output transformed intermediate file and BacLink code update database file.
                If exitCode = ExitCodes.Success AndAlso My.Settings.BacLinkEnabled AndAlso Not UserRequestedCancellation Then
                    Dim eventIndex As Integer = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.BacLink)
                    Dim countMS As Long
                    exitCode = ProcessStepLibrary.BacLink(runDate, errorDetails, batchMode, countMS)
                    AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS)
                End If

#End Region

#Region "Input row counts"

                ' Input row calculation and institution filtering.
                If exitCode = ExitCodes.Success AndAlso My.Settings.AutomationMonitoringEnabled AndAlso My.Settings.RowCountEnabled AndAlso Not UserRequestedCancellation Then
                    ' The Boolean result is ignored, so row counting never changes exitCode. It
                    ' needs monitoring enabled because it records into processMonitor.
                    ProcessStepLibrary.RowCountMonitoring(runDate, processMonitor)
                End If

#End Region

#Region "Split on institution"

                ' Split input file by institution. Create separate intermediate file per institution.
                If exitCode = ExitCodes.Success AndAlso My.Settings.SplitOnInstitutionEnabled AndAlso Not UserRequestedCancellation Then
                    ' CheckSettings rejects split and concatenate being enabled together, so at
                    ' most one of this step and the next one runs.
                    Dim eventIndex As Integer = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.SplitFileOnInstitution)
                    Dim countMS As Long
                    exitCode = ProcessStepLibrary.SplitOnInstitution(runDate, errorDetails, countMS)
                    AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS)
                End If

#End Region

#Region "Concatenate input"

                ' Run concatenator; output a transposed file where each source file is a separate worksheet.

                If exitCode = ExitCodes.Success AndAlso My.Settings.ConcatenateEnabled AndAlso Not UserRequestedCancellation Then
                    Dim eventIndex As Integer = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.ConcatenateFiles)
                    Dim countMS As Long
                    ' ConcatenateFiles never sets a failure code, so this step can fail the run
                    ' only by throwing, which lands in the Catch below.
                    exitCode = ProcessStepLibrary.ConcatenateFiles(runDate, errorDetails, countMS)
                    AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS)
                End If

#End Region

#Region "Save intermediate file"

                ' Code-mapping runs stop after the concatenation step. No CALNEVIO, copy,
                ' backup, results email, alert or new-code notice follows, but the error email
                ' below can still be sent.
                If Not codeMappingStepsOnly Then
                    ' Load post-CALNEVIO intermediate file.
                    If exitCode = ExitCodes.Success AndAlso My.Settings.CopyIntEnabled AndAlso Not UserRequestedCancellation Then
                        Dim eventIndex As Integer = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.CopyIntermediateFile)
                        Dim countMS As Long
                        ' A missing intermediate file gives CopyIntermediateFailed, which skips
                        ' CALNEVIO and every later step of this branch.
                        exitCode = ProcessStepLibrary.CopyIntermediateFile(runDate, errorDetails, countMS)
                        AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS)
                    End If

#End Region

#Region "CALNEVIO"

                    ' Configure the CALNEVIO automation XML script using the intermediate Excel file as input, using provided
                    ' automation interface final output file name. Run CALNEVIO.
                    If exitCode = ExitCodes.Success AndAlso My.Settings.CALNEVIOEnabled AndAlso Not UserRequestedCancellation Then
                        Dim eventIndex As Integer = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.CALNEVIO)
                        Dim countMS As Long
                        ' A False result from the external run gives CALNEVIO_Failed with
                        ' errorDetails left as it was.
                        exitCode = ProcessStepLibrary.CALNEVIO(runDate, errorDetails, countMS)
                        AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS)
                    End If

#End Region

#Region "Copy output"

                    ' Copy CALNEVIO output Excel file to the designated location (usually a network open data folder).
                    If exitCode = ExitCodes.Success AndAlso My.Settings.CopyOutputEnabled AndAlso Not UserRequestedCancellation Then
                        Dim eventIndex As Integer = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.CopyOutput)
                        Dim countMS As Long
                        exitCode = ProcessStepLibrary.CopyOutput(runDate, errorDetails, countMS)
                        AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS)
                    End If

#End Region

#Region "Concatenate extracts"

                    ' Concatenate extracts.
                    ' Input pattern and output path are provided in config,
                    ' and currently never change, so no need to bind them here.
                    If exitCode = ExitCodes.Success AndAlso My.Settings.ExtractsEnabled AndAlso Not UserRequestedCancellation Then
                        Dim eventIndex As Integer = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.ConcatenateExtracts)
                        Dim countMS As Long
                        exitCode = ProcessStepLibrary.ConcatenateExtracts(runDate, errorDetails, countMS)
                        AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS)
                    End If

#End Region

#Region "Backup"
                    If exitCode = ExitCodes.Success AndAlso My.Settings.BackupEnabled AndAlso Not UserRequestedCancellation Then
                        Dim eventIndex As Integer = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.Backup)
                        Dim countMS As Long
                        ' The primary backup archives Backup_InputPath into Backup_OutputPath
                        ' under the Backup step name. The secondary backup runs only after the
                        ' primary reports Success and is recorded under its own monitored step
                        ' with a separate elapsed counter.
                        exitCode = ProcessStepLibrary.CreateFolderArchive(AutomationMonitor.MonitoredSteps.Backup, My.Settings.Backup_InputPath, My.Settings.Backup_OutputPath, countMS)
                        AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS)
                        If exitCode = ExitCodes.Success AndAlso My.Settings.Backup_Secondary_Enabled AndAlso Not UserRequestedCancellation Then
                            ' eventIndex is reused here, so the primary's completion must be
                            ' recorded before this assignment.
                            eventIndex = AutomationMonitor.RecordEventStart(processMonitor, AutomationMonitor.MonitoredSteps.SecondaryBackup)
                            Dim countMS2 As Long
                            exitCode = ProcessStepLibrary.CreateFolderArchive(AutomationMonitor.MonitoredSteps.SecondaryBackup, My.Settings.Backup_Secondary_InputPath, My.Settings.Backup_Secondary_OutputPath, countMS2)
                            AutomationMonitor.RecordEventCompletion(processMonitor, eventIndex, exitCode, countMS2)
                        End If
                    End If

#End Region

#Region "Email results"

                    ' Needs batchMode, so runs started from DoWork never email results. This block
                    ' does not test the cancellation flag.
                    If exitCode = ExitCodes.Success AndAlso batchMode AndAlso My.Settings.EmailResultsEnabled Then
                        ' exitCode is replaced by the email result. An encryption failure after an
                        ' otherwise successful pipeline still fails the run, skips the alert
                        ' block, and triggers the error email below.
                        exitCode = ProcessStepLibrary.EmailResults(runDate)
                    End If

#End Region

#Region "Statistical monitor notifications"

                    ' processMonitor is not Nothing here. This block requires
                    ' AutomationMonitoringEnabled and sits inside the non-code-mapping branch,
                    ' which are exactly the conditions under which the monitor was created.
                    If batchMode AndAlso exitCode = ExitCodes.Success AndAlso My.Settings.EnableEmailNotifications AndAlso My.Settings.AutomationMonitoringEnabled AndAlso My.Settings.MonitoringAlerts_Enabled Then
                        ' Check one or more of the monitored parameters for statistically
                        ' unusual values. Send an alert email if any alert-worthy changes
                        ' are detected.
                        ProcessStepLibrary.GenerateEmailAlerts(processMonitor, runDate)
                    End If

#End Region

#Region "New code notification"

                    ' Does not test exitCode, so a pending new-code notice can still go out after
                    ' a failed step. The pending flag is set by BacLink in batch runs and cleared
                    ' by SendNewCodesNotifications.
                    If batchMode AndAlso My.Settings.EnableEmailNotifications AndAlso My.Settings.EMailNotifyOnNewCodesEnabled AndAlso My.Settings.EmailNewCodeNotificationPending AndAlso Not UserRequestedCancellation Then
                        AutomatedEmails.SendNewCodesNotifications()
                    End If

#End Region
                End If

            Else
                ' CheckSettings returns only these two failure codes besides Success. When the
                ' branch is entered because of a cancel, exitCode is Success and errorDetails
                ' stays empty.
                If exitCode = ExitCodes.ImproperConfiguration Then
                    errorDetails = "One or more enabled systems is not properly configured. Please launch the automation tool in interactive mode to correct the issue."
                    Console.WriteLine(errorDetails)
                ElseIf exitCode = ExitCodes.NoSystemsEnabled Then
                    errorDetails = "At least one system must be enabled. Please launch the automation tool in interactive mode to correct the issue."
                    Console.WriteLine(errorDetails)
                End If
            End If

        Catch ex As Exception
            ' The full stack trace becomes errorDetails and therefore the body of the batch error
            ' email.
            errorDetails = ex.Message & vbNewLine & ex.StackTrace
            Console.WriteLine(errorDetails)
            ' Every exception maps to the same UnhandledException code, including the one thrown
            ' when job creation fails. Only the message text tells the causes apart.
            exitCode = ExitCodes.UnhandledException
        End Try

        ' Send an email if there was an error.
        If batchMode Then
            ' A cancelled run sends no error email even when a step failed.
            If exitCode <> ExitCodes.Success AndAlso
                    My.Settings.EnableEmailNotifications AndAlso
                    My.Settings.EMailNotifyOnErrorsEnabled AndAlso
                    Not UserRequestedCancellation Then AutomatedEmails.SendErrorNotifications(exitCode, errorDetails)

            ' Ends the process with the ExitCodes value as its exit status, so the Return below is
            ' reached only outside batch mode.
            Environment.Exit(exitCode)
        End If


        Return exitCode

    End Function

    ''' <summary>
    ''' Checks only that the required settings of each enabled step are non-empty; Nothing and empty
    ''' strings both count as missing. It does not check that paths or executables exist. Each later
    ''' test is guarded by Not isImproperlyConfigured, so the first problem wins, and configuration
    ''' errors take precedence over NoSystemsEnabled.
    ''' </summary>
    Private Shared Function CheckSettings() As ExitCodes
        Dim isImproperlyConfigured As Boolean = False

        ' Cannot run unless at least one system is enabled.
        If My.Settings.CopyInputEnabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.CopyInputInputFile) OrElse String.IsNullOrEmpty(My.Settings.CopyInputOutputFile)
        ' The secondary input is validated on its own flag, even when the primary copy is
        ' disabled. CopyInput, however, performs the secondary copy only after the primary copy.
        If Not isImproperlyConfigured AndAlso My.Settings.CopySecondaryInputEnabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.CopySecondaryInputFile) OrElse String.IsNullOrEmpty(My.Settings.CopySecondaryOutputFile)
        If Not isImproperlyConfigured AndAlso My.Settings.ParserEnabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.ParserPath) OrElse String.IsNullOrEmpty(My.Settings.ParserArgs)
        If Not isImproperlyConfigured AndAlso My.Settings.BacLinkEnabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.BacLinkPath) OrElse String.IsNullOrEmpty(My.Settings.BacLinkArgs)
        ' Split and concatenate are mutually exclusive; enabling both is reported as
        ' ImproperConfiguration.
        If Not isImproperlyConfigured AndAlso My.Settings.SplitOnInstitutionEnabled AndAlso My.Settings.ConcatenateEnabled Then isImproperlyConfigured = True
        ' The crosswalk path is required only when the crosswalk is enabled. The file name
        ' template is not checked.
        If Not isImproperlyConfigured AndAlso My.Settings.SplitOnInstitutionEnabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.SplitInputPattern) OrElse String.IsNullOrEmpty(My.Settings.SplitOutput_InstitutionColumnHeader) OrElse (My.Settings.SplitOutput_CrosswalkEnabled AndAlso String.IsNullOrEmpty(My.Settings.SplitOutput_CrosswalkPath))
        If Not isImproperlyConfigured AndAlso My.Settings.ConcatenateEnabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.ConcatenateInputPattern) OrElse String.IsNullOrEmpty(My.Settings.ConcatenateOutputPattern)
        If Not isImproperlyConfigured AndAlso My.Settings.CALNEVIOEnabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.CALNEVIOPath) OrElse String.IsNullOrEmpty(My.Settings.CALNEVIOArgs)
        If Not isImproperlyConfigured AndAlso My.Settings.CopyOutputEnabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.CopyOutputInputFile) OrElse String.IsNullOrEmpty(My.Settings.CopyOutputOutputFile)
        If Not isImproperlyConfigured AndAlso My.Settings.ExtractsEnabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.Extracts_InputFolder) OrElse String.IsNullOrEmpty(My.Settings.Extracts_InputPattern) OrElse String.IsNullOrEmpty(My.Settings.Extracts_OutputFile)
        ' The secondary backup is validated only when the primary backup is enabled. This matches
        ' the pipeline, which runs the secondary only after the primary.
        If Not isImproperlyConfigured AndAlso My.Settings.BackupEnabled Then
            isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.Backup_InputPath) OrElse String.IsNullOrEmpty(My.Settings.Backup_OutputPath)
            If Not isImproperlyConfigured AndAlso My.Settings.Backup_Secondary_Enabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.Backup_Secondary_InputPath) OrElse String.IsNullOrEmpty(My.Settings.Backup_Secondary_OutputPath)
        End If
        ' When an encrypted attachment is requested, both the encryption password and the file
        ' template must be set as well.
        If Not isImproperlyConfigured AndAlso My.Settings.EmailResultsEnabled Then isImproperlyConfigured = String.IsNullOrEmpty(My.Settings.EmailResults_Recipients) OrElse String.IsNullOrEmpty(My.Settings.EmailResults_Subject) OrElse String.IsNullOrEmpty(My.Settings.EmailResults_Body) OrElse (My.Settings.EmailResults_AttachFileEnabled AndAlso (String.IsNullOrEmpty(My.Settings.EmailResults_FileEncryptionPassword) OrElse String.IsNullOrEmpty(My.Settings.EmailResults_FileTemplate)))

        ' No need to continue if improperly configured.
        If isImproperlyConfigured Then Return ExitCodes.ImproperConfiguration

        ' Only these ten flags count as enabled systems. Flags such as the secondary copy, the
        ' additional parser or the second BacLink run do not make a configuration runnable on
        ' their own. If all ten are False, the result is NoSystemsEnabled even with monitoring
        ' switched on.
        If Not {My.Settings.CopyInputEnabled,
                My.Settings.ParserEnabled,
                My.Settings.BacLinkEnabled,
                My.Settings.SplitOnInstitutionEnabled,
                My.Settings.ConcatenateEnabled,
                My.Settings.CALNEVIOEnabled,
                My.Settings.CopyOutputEnabled,
                My.Settings.ExtractsEnabled,
                My.Settings.BackupEnabled,
                My.Settings.EmailResultsEnabled}.Any(Function(o) o = True) Then
            ' Cannot run unless at least one system is enabled.
            Return ExitCodes.NoSystemsEnabled
        End If

        Return ExitCodes.Success

    End Function

    ''' <summary>
    ''' Interactive helper. It runs the results email for today's date and reports the outcome in a
    ''' message box, including the message and stack trace of any exception.
    ''' </summary>
    Public Shared Sub SendTestEmail()
        Try
            ' Sends a test email consisting of all current output log files (for all run dates).
            Dim result = ProcessStepLibrary.EmailResults(Date.Now.Date)
            If result = ExitCodes.Success Then
                MessageBox.Show("Test email successfully sent.")
            Else
                MessageBox.Show("There was a problem sending the test email.")
            End If
        Catch ex As Exception
            MessageBox.Show("There was a problem sending the test email: " & vbNewLine & ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Static step implementations. Each takes the run date, returns an ExitCodes value and reports
    ''' elapsed milliseconds through ByRef. Apart from the new-code bookkeeping in BacLink,
    ''' exceptions are not caught here, so they reach the Catch in RunProcessUsingSavedSettings.
    ''' </summary>
    Public Class ProcessStepLibrary

        ''' <summary>
        ''' Copies the primary input and then, optionally, the secondary input, overwriting existing
        ''' targets. When File.Copy throws, elapsedMS is not assigned and the exception propagates.
        ''' </summary>
        Public Shared Function CopyInput(currentDate As DateTime, ByRef errorDetails As String, ByRef elapsedMS As Long) As ExitCodes
            Dim exitCode = ExitCodes.Success
            Dim processTimer As New Stopwatch

            ' Copy the input file.
            Console.WriteLine("Copying primary input file.")
            ' The timer covers path resolution and the copy, but not the console message above.
            processTimer.Start()
            ' ParseArguments receives the run date, and quote characters are stripped so that
            ' File.Exists and File.Copy get plain paths.
            Dim inputFile As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.CopyInputInputFile, currentDate, True).Replace("""", String.Empty)
            Dim outputFile As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.CopyInputOutputFile, currentDate, True).Replace("""", String.Empty)

            If File.Exists(inputFile) Then
                ' Do the copy.
                File.Copy(inputFile, outputFile, True)
            Else
                Console.WriteLine("Primary input file not found.")
                errorDetails = String.Format("'{0}' does not exist, or is inaccessible.", inputFile)
                Console.WriteLine(errorDetails)
                ' A missing primary file also prevents the secondary copy, because that block
                ' requires Success.
                exitCode = ExitCodes.PrimaryInputFileNotFound
            End If

            processTimer.Stop()
            Dim totalElapsedMS = processTimer.ElapsedMilliseconds
            Console.WriteLine(String.Format("Copy step completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))

            If exitCode = ExitCodes.Success AndAlso My.Settings.CopySecondaryInputEnabled Then
                Console.WriteLine("Copying secondary input file.")
                processTimer.Restart()

                Dim secondaryInputFile As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.CopySecondaryInputFile, currentDate, True).Replace("""", String.Empty)
                Dim secondaryOutputFile As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.CopySecondaryOutputFile, currentDate, True).Replace("""", String.Empty)

                If File.Exists(secondaryInputFile) Then
                    ' Do the copy.
                    File.Copy(secondaryInputFile, secondaryOutputFile, True)
                Else
                    Console.WriteLine("Secondary input file not found.")
                    errorDetails = String.Format("'{0}' does not exist, or is inaccessible.", secondaryInputFile)
                    Console.WriteLine(errorDetails)
                    exitCode = ExitCodes.SecondaryInputFileNotFound
                End If

                processTimer.Stop()
                ' elapsedMS is the sum of the two timed sections; 120 ms for the primary plus 80
                ' ms for the secondary reports 200. Console logging after each Stop is not
                ' counted.
                totalElapsedMS += processTimer.ElapsedMilliseconds
                Console.WriteLine(String.Format("Copy step completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))

            End If

            elapsedMS = totalElapsedMS
            Return exitCode

        End Function

        ''' <summary>
        ''' Runs the external parser, then optional cleanup of two pre-parser inputs, then an
        ''' optional additional parser. The cleanup happens only after parser success and is not
        ''' timed, while the additional parser's time is added. errorDetails is never set in this
        ''' method.
        ''' </summary>
        Public Shared Function Parser(currentDate As DateTime, ByRef errorDetails As String, ByRef elapsedMS As Long) As ExitCodes
            Dim exitCode = ExitCodes.Success
            Dim processTimer As New Stopwatch
            Console.WriteLine("Parser started.")
            processTimer.Restart()
            Dim parserConfig As New ProcessConfiguration(My.Settings.ParserPath, My.Settings.ParserArgs, currentDate)
            ' A False result from Run maps to ParserFailed and skips the cleanup and the
            ' additional parser.
            If Not parserConfig.Run(Nothing) Then
                Console.WriteLine("The parser did not complete successfully.")
                exitCode = ExitCodes.ParserFailed
            End If
            processTimer.Stop()
            Console.WriteLine(String.Format("Parser completed in {0}.", Misc.FormatTimespan(processTimer.Elapsed, False)))
            Dim totalElapsedMS As Long = processTimer.ElapsedMilliseconds

            If exitCode = ExitCodes.Success AndAlso My.Settings.PreParserCleanupMicro Then
                Dim fileName As String = ProcessConfiguration.ParseArguments(My.Settings.PreParserCleanupMicroFileName, currentDate, True)
                'The filename may contain quotation marks, which precludes using it with System.IO.
                'Since this feature is usually used to delete temp files, it's safe to delete the quotes here.
                fileName = fileName.Replace("""", String.Empty)
                ' When the resolved file does not exist, nothing is deleted and nothing is logged.
                If File.Exists(fileName) Then
                    Console.WriteLine(String.Format("Deleting primary pre-parser input file: '{0}'", fileName))
                    File.Delete(fileName)
                End If
            End If

            If exitCode = ExitCodes.Success AndAlso My.Settings.PreParserCleanupAdt Then
                Dim fileName As String = ProcessConfiguration.ParseArguments(My.Settings.PreParserCleanupAdtFileName, currentDate, True)
                'The filename may contain quotation marks, which precludes using it with System.IO.
                'Since this feature is usually used to delete temp files, it's safe to delete the quotes here.
                fileName = fileName.Replace("""", String.Empty)
                If File.Exists(fileName) Then
                    Console.WriteLine(String.Format("Deleting secondary pre-parser input file: '{0}'", fileName))
                    File.Delete(fileName)
                End If
            End If

            'An additional parse process, whose output updates the same tables.
            If exitCode = ExitCodes.Success AndAlso My.Settings.AdditionalParserEnabled Then
                ' Runs only when the parser succeeded. A failure here gives its own code,
                ' AdditionalParserFailed, so it can be told apart from the first parser.
                processTimer.Restart()
                Dim additionalParserConfig As New ProcessConfiguration(My.Settings.AdditionalParserPath, My.Settings.AdditionalParserArgs, currentDate)
                If Not additionalParserConfig.Run(Nothing) Then
                    Console.WriteLine("The additional parser stage did not complete successfully.")
                    exitCode = ExitCodes.AdditionalParserFailed
                End If
                processTimer.Stop()
                Console.WriteLine(String.Format("Additional parser process completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
                totalElapsedMS += processTimer.ElapsedMilliseconds
            End If

            elapsedMS = totalElapsedMS
            Return exitCode

        End Function

        ''' <summary>
        ''' Runs BacLink, optionally deletes its input, and optionally runs a second invocation. In
        ''' batch mode it then updates the new-code notification state. Both invocations fail with
        ''' the same BacLinkFailed code, so the code alone does not say which one failed.
        ''' </summary>
        Public Shared Function BacLink(currentDate As DateTime, ByRef errorDetails As String, batchMode As Boolean, ByRef elapsedMS As Long) As ExitCodes
            Dim exitCode = ExitCodes.Success
            Dim processTimer As New Stopwatch
            Console.WriteLine("BacLink process running...")
            processTimer.Restart()
            Dim baclinkConfig As New ProcessConfiguration(My.Settings.BacLinkPath, My.Settings.BacLinkArgs, currentDate)
            If Not baclinkConfig.Run(Nothing) Then
                Console.WriteLine("The BacLink stage did not complete successfully.")
                exitCode = ExitCodes.BacLinkFailed
            End If

            processTimer.Stop()
            Console.WriteLine(String.Format("BacLink process completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
            ' elapsedMS covers the two BacLink runs only. The input deletions and the new-code
            ' check are not timed.
            Dim totalElapsedMS As Long = processTimer.ElapsedMilliseconds

            If exitCode = ExitCodes.Success AndAlso My.Settings.BacLinkCleanupInput Then
                Dim fileName = ProcessConfiguration.ParseArguments(My.Settings.BacLinkCleanupInputFile, currentDate, True)
                'The filename may contain quotation marks, which precludes using it with System.IO.
                'Since this feature is usually used to delete temp files, it's safe to delete the quotes here.
                fileName = fileName.Replace("""", String.Empty)
                If File.Exists(fileName) Then
                    Console.WriteLine(String.Format("Deleting BacLink input file: '{0}'", fileName))
                    File.Delete(fileName)
                End If
            End If


            If exitCode = ExitCodes.Success AndAlso My.Settings.EnableBacLink2 Then
                Console.WriteLine(String.Format("Second Baclink process running [{0}]", currentDate.ToString("yyyy/MM/dd")))

                processTimer.Restart()
                ' The second run reuses BacLinkPath with BacLinkArgs2. Neither of its settings is
                ' validated by CheckSettings.
                Dim baclink2Config As New ProcessConfiguration(My.Settings.BacLinkPath, My.Settings.BacLinkArgs2, currentDate)
                If Not baclink2Config.Run(Nothing) Then
                    Console.WriteLine("The second BacLink stage did not complete successfully.")
                    exitCode = ExitCodes.BacLinkFailed
                End If
                processTimer.Stop()
                Console.WriteLine(String.Format("Second BacLink completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
                totalElapsedMS += processTimer.ElapsedMilliseconds

                If exitCode = ExitCodes.Success AndAlso My.Settings.BacLinkCleanupInput2 Then
                    Dim fileName = ProcessConfiguration.ParseArguments(My.Settings.BacLinkCleanupInputFile2, currentDate, True)
                    'The filename may contain quotation marks, which precludes using it with System.IO.
                    'Since this feature is usually used to delete temp files, it's safe to delete the quotes here.
                    fileName = fileName.Replace("""", String.Empty)
                    If File.Exists(fileName) Then
                        Console.WriteLine(String.Format("Deleting second Baclink input file: '{0}'", fileName))
                        File.Delete(fileName)
                    End If
                End If

            End If

            If batchMode AndAlso exitCode = ExitCodes.Success AndAlso My.Settings.EnableEmailNotifications AndAlso My.Settings.EMailNotifyOnNewCodesEnabled Then
                ' Check for unmatched codes. If found, set the flag for
                ' emailing new code notifications.

                Try
                    ' The database path is built as the directory of BacLinkPath plus
                    ' BacLinkLog.accdb.
                    Dim accdbFile As String = String.Format("{0}\BacLinkLog.accdb", Path.GetDirectoryName(My.Settings.BacLinkPath))
                    Dim currentCodeCount As Integer = UnmatchedCodes.CurrentCodeCount(accdbFile)

                    Dim enablePending As Boolean = My.Settings.EmailNewCodeNotificationPending
                    ' Compares against the count saved by the previous check. A stored 5 with 8
                    ' now sets the flag, and 3 now clears it. An equal count leaves the flag as it
                    ' was.
                    If currentCodeCount > My.Settings.EmailLastNewCodeCount Then
                        ' New codes are present. Set the flag.
                        enablePending = True
                    ElseIf currentCodeCount < My.Settings.EmailLastNewCodeCount Then
                        ' Codes were probably added since the last check.
                        ' Disable the flag.
                        enablePending = False
                    End If

                    ' The new count is stored every time, so the next comparison is made against
                    ' this run.
                    My.Settings.EmailLastNewCodeCount = currentCodeCount
                    My.Settings.EmailNewCodeNotificationPending = enablePending
                    ' Saving persists the flag, so the notification check later in this run and in
                    ' later runs sees it.
                    My.Settings.Save()

                Catch ex As Exception
                    ' Errors in this bookkeeping are logged only and never change exitCode.
                    Console.WriteLine("Notification system error: " & ex.Message & vbNewLine & ex.StackTrace)
                End Try


            End If

            elapsedMS = totalElapsedMS
            Return exitCode

        End Function

        ''' <summary>
        ''' Resolves the two row-count file templates for the run date, strips quotes, and records
        ''' per-institution counts through the monitor. RunProcessUsingSavedSettings ignores the
        ''' returned Boolean.
        ''' </summary>
        Public Shared Function RowCountMonitoring(currentDate As DateTime, automationMonitorInstance As AutomationMonitor) As Boolean
            ' Get row counts from the BacLink and intermediate Excel files on an
            ' institution-by-institution basis. Record these in the monitoring DB.
            Dim baclinkFile As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.RowCount_BacLinkFileTemplate, currentDate, True).Replace("""", String.Empty)
            Dim inputFile As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.RowCount_ProcessInputFileTemplate, currentDate, True).Replace("""", String.Empty)
            Return AutomationMonitor.RecordInputFileMetadata(automationMonitorInstance, inputFile, baclinkFile, My.Settings.RowCount_InstitutionColumn, currentDate)
        End Function

        ''' <summary>
        ''' Splits one input file into one output per institution value. Success depends only on the
        ''' returned file list, and an empty list gives SplittingFailed. The input path is handed to
        ''' the splitter with its quotes; they are stripped only for the cleanup delete.
        ''' </summary>
        Public Shared Function SplitOnInstitution(currentDate As DateTime, ByRef errorDetails As String, ByRef elapsedMS As Long) As ExitCodes
            Dim exitCode = ExitCodes.Success
            Dim processTimer As New Stopwatch
            Console.WriteLine("Split process running...")
            processTimer.Restart()

            Dim splitInputFile As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.SplitInputPattern, currentDate, True)
            Dim splitter As New Parser_Library.DataManipulation.SpitFileOnInstitution(splitInputFile, My.Settings.SplitOutput_InstitutionColumnHeader, My.Settings.SplitOutput_CrosswalkEnabled, My.Settings.SplitOutput_CrosswalkPath, My.Settings.SplitOutput_FileNameTemplate, currentDate)
            ' The handler only logs one line per split value and row count. It is attached to a
            ' splitter created for this call alone.
            AddHandler splitter.RowsCopiedSuccessfully, Sub(splitVal As String, rowCount As Integer)
                                                            Console.WriteLine(String.Format("[{0}]: appended {1} rows", splitVal, rowCount))
                                                        End Sub
            Dim fileList As List(Of String) = splitter.RunInThread()
            ' Only the Count of the returned list is used; the file names themselves are not
            ' inspected.
            If fileList.Count = 0 Then
                Console.WriteLine("The data splitting stage did not complete successfully.")
                exitCode = ExitCodes.SplittingFailed
            End If

            processTimer.Stop()
            Console.WriteLine(String.Format("Split process completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
            ' elapsedMS is set before the cleanup, so deleting the input is not timed.
            elapsedMS = processTimer.ElapsedMilliseconds

            If exitCode = ExitCodes.Success AndAlso My.Settings.SplitCleanupInput Then
                'The filename may contain quotation marks, which precludes using it with System.IO.
                'Since this feature is usually used to delete temp files, it's safe to delete the quotes here.
                splitInputFile = splitInputFile.Replace("""", String.Empty)
                If File.Exists(splitInputFile) Then
                    Console.WriteLine(String.Format("Deleting Split input file: '{0}'", splitInputFile))
                    File.Delete(splitInputFile)
                End If
            End If

            Return exitCode

        End Function

        ''' <summary>
        ''' Runs one or two concatenations that share one splitTracker dictionary, one encoding and
        ''' one archive delegate. exitCode is never changed from Success here, so this step fails
        ''' only by throwing.
        ''' </summary>
        Public Shared Function ConcatenateFiles(currentDate As DateTime, ByRef errorDetails As String, ByRef elapsedMS As Long) As ExitCodes
            Dim exitCode = ExitCodes.Success
            Dim processTimer As New Stopwatch
            Console.WriteLine("Concatenate process running...")
            processTimer.Restart()

            ' Both patterns keep any quotes when handed to the concatenator.
            Dim inputPattern As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.ConcatenateInputPattern, currentDate, True)
            Dim outputPattern As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.ConcatenateOutputPattern, currentDate, True)
            Dim splitTracker = New Dictionary(Of String, String)
            Dim codePage = Globalization.CultureInfo.CurrentCulture.TextInfo.OEMCodePage
            If codePage <= 1 Then
                ' If unable to determine the OEM code page of the
                ' current system locale, use code page 437.
                codePage = 437
            End If
            Dim oemEncoding = System.Text.Encoding.GetEncoding(codePage)
            ' Gives the concatenator a way to create archives through Compression.CreateArchive.
            ' The three String arguments are supplied by the concatenator.
            Dim archiver = New Action(Of String, String, String)(AddressOf Parser_Library.DataManipulation.Compression.CreateArchive)

            ' The output directory is derived from the quote-stripped output pattern, while the
            ' patterns themselves are passed unchanged.
            Dim concatenator As New TorroTec.DataManipulation.Concatenator(inputPattern, outputPattern, splitTracker, Path.GetDirectoryName(outputPattern.Replace("""", String.Empty)), oemEncoding, archiver)
            ' Nothing the concatenator produces is inspected, so the cleanup below runs whenever
            ' ConcatenateCleanupInput is set and no exception occurred.
            concatenator.RunInThread()
            processTimer.Stop()
            Console.WriteLine(String.Format("Concatenate process completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
            Dim totalElapsedMS As Long = processTimer.ElapsedMilliseconds

            If exitCode = ExitCodes.Success AndAlso My.Settings.ConcatenateCleanupInput Then
                'The filename may contain quotation marks, which precludes using it with System.IO.
                'Since this feature is usually used to delete temp files, it's safe to delete the quotes here.
                inputPattern = inputPattern.Replace("""", String.Empty)
                If File.Exists(inputPattern) Then
                    Console.WriteLine(String.Format("Deleting concatenate input file: '{0}'", inputPattern))
                    File.Delete(inputPattern)
                End If
            End If

            If exitCode = ExitCodes.Success AndAlso My.Settings.ConcatenateEnabled2 Then
                Console.WriteLine(String.Format("Second concatenate process running [{0}]", currentDate.ToString("yyyy/MM/dd")))
                processTimer.Restart()

                ' Unlike the first pass, both second-pass paths are quote-stripped before use.
                Dim concat2Pattern1 As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.ConcatenateInputPattern2, currentDate, True).Replace("""", String.Empty)
                Dim concat2Pattern2 As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.ConcatenateOutputPattern2, currentDate, True).Replace("""", String.Empty)
                ' When the input file is absent, the Else branch only logs, and nothing is added
                ' to elapsedMS.
                If File.Exists(concat2Pattern1) Then
                    'Only executes if this group of files is present. Otherwise it errors and is confusing to regular users.
                    Dim concatenator2 As New TorroTec.DataManipulation.Concatenator(concat2Pattern1, concat2Pattern2, splitTracker, Path.GetDirectoryName(concat2Pattern2), oemEncoding, archiver)
                    concatenator2.RunInThread()
                    processTimer.Stop()
                    totalElapsedMS += processTimer.ElapsedMilliseconds
                    Console.WriteLine(String.Format("Second concatenate process completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))

                    If exitCode = ExitCodes.Success AndAlso My.Settings.ConcatenateCleanupInput2 Then
                        'The filename may contain quotation marks, which precludes using it with System.IO.
                        'Since this feature is usually used to delete temp files, it's safe to delete the quotes here.
                        concat2Pattern1 = concat2Pattern1.Replace("""", String.Empty)
                        If File.Exists(concat2Pattern1) Then
                            Console.WriteLine(String.Format("Deleting second concatenate input file: '{0}'", concat2Pattern1))
                            File.Delete(concat2Pattern1)
                        End If
                    End If

                Else
                    Console.WriteLine("Second concatenate had no input, skipped.")
                End If
            End If

            elapsedMS = totalElapsedMS
            Return exitCode

        End Function

        ''' <summary>
        ''' Copies the intermediate file, overwriting the target. A missing source gives
        ''' CopyIntermediateFailed and an errorDetails message naming the resolved path.
        ''' </summary>
        Public Shared Function CopyIntermediateFile(currentDate As DateTime, ByRef errorDetails As String, ByRef elapsedMS As Long) As ExitCodes
            Dim exitCode = ExitCodes.Success
            Dim processTimer As New Stopwatch
            Console.WriteLine("Copy intermediate process running.")
            processTimer.Restart()
            Dim intermediateFileIn As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.CopyIntInputFile, currentDate, True).Replace("""", String.Empty)
            Dim intermediateFileOut As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.CopyIntOutputFile, currentDate, True).Replace("""", String.Empty)

            If File.Exists(intermediateFileIn) Then
                ' Do the copy.
                File.Copy(intermediateFileIn, intermediateFileOut, True)
            Else
                Console.WriteLine("Intermediate file not found.")
                errorDetails = String.Format("'{0}' does not exist, or is inaccessible.", intermediateFileIn)
                Console.WriteLine(errorDetails)
                exitCode = ExitCodes.CopyIntermediateFailed
            End If

            processTimer.Stop()
            ' elapsedMS is assigned before logging, and only when File.Copy did not throw.
            elapsedMS = processTimer.ElapsedMilliseconds
            Console.WriteLine(String.Format("Copy intermediate process completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
            Return exitCode

        End Function

        ''' <summary>
        ''' The CALNEVIO input is deleted only after CALNEVIO reports success. elapsedMS excludes
        ''' that cleanup.
        ''' </summary>
        Public Shared Function CALNEVIO(currentDate As DateTime, ByRef errorDetails As String, ByRef elapsedMS As Long) As ExitCodes
            Dim exitCode = ExitCodes.Success
            Dim processTimer As New Stopwatch

            Console.WriteLine("CALNEVIO process running...")
            processTimer.Restart()

            ' Make Application config.
            Dim calnevioConfig As New ProcessConfiguration(My.Settings.CALNEVIOPath, My.Settings.CALNEVIOArgs, currentDate)
            ' A False result from Run maps to CALNEVIO_Failed, skips the cleanup, and leaves
            ' errorDetails unchanged.
            If Not calnevioConfig.Run(Nothing) Then
                Console.WriteLine("The CALNEVIO stage did not complete successfully.")
                exitCode = ExitCodes.CALNEVIO_Failed
            End If

            processTimer.Stop()
            Console.WriteLine(String.Format("CALNEVIO process completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
            elapsedMS = processTimer.ElapsedMilliseconds

            If exitCode = ExitCodes.Success AndAlso My.Settings.CALNEVIOCleanupInput Then
                Dim fileName As String = ProcessConfiguration.ParseArguments(My.Settings.CALNEVIOCleanupInputFile, currentDate, True)
                'The filename may contain quotation marks, which precludes using it with System.IO.
                'Since this feature is usually used to delete temp files, it's safe to delete the quotes here.
                fileName = fileName.Replace("""", String.Empty)
                If File.Exists(fileName) Then
                    Console.WriteLine(String.Format("Deleting CALNEVIO input file: '{0}'", fileName))
                    File.Delete(fileName)
                End If
            End If

            Return exitCode

        End Function

        ''' <summary>
        ''' A missing CALNEVIO output fails the step with CopyOutputFailed. An existing
        ''' destination is overwritten.
        ''' </summary>
        Public Shared Function CopyOutput(currentDate As DateTime, ByRef errorDetails As String, ByRef elapsedMS As Long) As ExitCodes
            Dim exitCode = ExitCodes.Success
            Dim processTimer As New Stopwatch
            Console.WriteLine("Copy output process running...")
            processTimer.Restart()
            ' Both paths are resolved for the run date with quotes removed before the existence
            ' test.
            Dim outputFileIn As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.CopyOutputInputFile, currentDate, True).Replace("""", String.Empty)
            Dim outputFileOut As String = Parser_Library.ProcessConfiguration.ParseArguments(My.Settings.CopyOutputOutputFile, currentDate, True).Replace("""", String.Empty)
            ' Check for output file.
            If File.Exists(outputFileIn) Then
                ' IO exceptions from the copy, such as an unreachable destination folder,
                ' propagate to RunProcessUsingSavedSettings.
                File.Copy(outputFileIn, outputFileOut, True)
            Else
                Console.WriteLine("Output file not found.")
                errorDetails = String.Format("'{0}' does not exist, or is inaccessible.", outputFileIn)
                Console.WriteLine(errorDetails)
                exitCode = ExitCodes.CopyOutputFailed
            End If

            processTimer.Stop()
            elapsedMS = processTimer.ElapsedMilliseconds
            Console.WriteLine(String.Format("Copy output process completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
            Return exitCode
        End Function

        ''' <summary>
        ''' Joins the text files that match a pattern in a folder into one output file, and
        ''' optionally does the same for a second set. The settings are passed as stored, without
        ''' ParseArguments or quote stripping, so the run date does not affect them. The result is
        ''' Success unless a concatenation throws.
        ''' </summary>
        Public Shared Function ConcatenateExtracts(currentDate As DateTime, ByRef errorDetails As String, ByRef elapsedMS As Long) As ExitCodes
            Dim exitCode = ExitCodes.Success
            Dim processTimer As New Stopwatch
            Console.WriteLine("Concatenating extracts...")
            processTimer.Restart()
            TorroTec.DataManipulation.Text_Concatenator.ConcatenateFilesMatchingPattern(My.Settings.Extracts_InputFolder, My.Settings.Extracts_InputPattern, My.Settings.Extracts_OutputFile)

            processTimer.Stop()
            Dim totalElapsedMS As Long = processTimer.ElapsedMilliseconds
            Console.WriteLine(String.Format("Concatenation completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))

            If exitCode = ExitCodes.Success AndAlso My.Settings.ExtractsSecondEnabled Then
                Console.WriteLine("Concatenating second set of extracts...")
                processTimer.Restart()
                ' The second set runs only when ExtractsSecondEnabled is set. None of its three
                ' settings is validated by CheckSettings.
                TorroTec.DataManipulation.Text_Concatenator.ConcatenateFilesMatchingPattern(My.Settings.Extracts_SecondInputFolder, My.Settings.Extracts_SecondInputPattern, My.Settings.Extracts_SecondOutputFile)

                processTimer.Stop()
                totalElapsedMS += processTimer.ElapsedMilliseconds
                Console.WriteLine(String.Format("Concatenation of second set completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
            End If


            elapsedMS = totalElapsedMS
            Return exitCode
        End Function

        ''' <summary>
        ''' Archives inputPath into outputPath under archiveName and returns Success; a failure can
        ''' surface only as an exception. The primary and secondary backups both use this method and
        ''' both log as "Backup process".
        ''' </summary>
        Public Shared Function CreateFolderArchive(archiveName As String, inputPath As String, outputPath As String, ByRef elapsedMS As Long) As ExitCodes
            Dim exitCode = ExitCodes.Success
            Dim processTimer As New Stopwatch
            Console.WriteLine("Backup process running...")
            processTimer.Restart()

            Parser_Library.DataManipulation.Compression.CreateFolderArchive(inputPath, outputPath, archiveName)

            processTimer.Stop()
            Console.WriteLine(String.Format("Backup process completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
            elapsedMS = processTimer.ElapsedMilliseconds
            Return exitCode
        End Function

        ''' <summary>
        ''' Sends the results email. With attachments enabled it first builds an encrypted archive,
        ''' and if that fails it returns EmailFileEncryptionFailed without sending. The only return
        ''' values are Success and EmailFileEncryptionFailed; a send failure propagates as an
        ''' exception after the Finally has run.
        ''' </summary>
        Public Shared Function EmailResults(currentDate As DateTime) As ExitCodes
            Console.WriteLine("Email results process running...")
            Dim processTimer As New Stopwatch
            processTimer.Start()

            Dim fileName As String = String.Empty
            If My.Settings.EmailResults_AttachFileEnabled Then
                Console.WriteLine("Creating encrypted archive...")
                ' The returned path is the file to attach, and an empty string signals failure.
                fileName = EncryptAttachmentFile(currentDate)
                If String.IsNullOrEmpty(fileName) Then
                    Console.WriteLine("Email attachment encryption failed. Results will not be sent.")
                    Return ExitCodes.EmailFileEncryptionFailed
                Else
                    Console.WriteLine("Archive created.")
                End If
            End If

            Console.WriteLine("Sending email...")
            Try
                ' Recipients are split on commas only, so any spaces around them stay in each
                ' entry. The port setting is truncated to an Integer, dropping any fractional
                ' part. fileName is empty when no attachment is requested.
                TorroTec.EmailNotification.SendEmail(My.Settings.EmailResults_Recipients.Split(","c).ToList,
                                   Environment.MachineName & " - " & My.Settings.EmailResults_Subject,
                                   My.Settings.EmailResults_Body,
                                   My.Settings.EMailSendingAddress,
                                   My.Settings.EMailSmtpHost,
                                   CInt(Math.Truncate(My.Settings.EMailSmtpPort)),
                                   My.Settings.EMailSMTPUserName,
                                   TorroTec.EmailNotification.GenerateSecureString(My.Settings.EMailSendingPassword),
                                   My.Settings.EMailUseSslEncryption,
                                   fileName, Nothing)

                Console.WriteLine("Email sent.")
            Finally
                ' The temporary archive is deleted whether or not SendEmail threw. The attach
                ' setting and path are tested because fileName is empty when no archive was made.
                If My.Settings.EmailResults_AttachFileEnabled AndAlso Not String.IsNullOrEmpty(fileName) AndAlso File.Exists(fileName) Then
                    Console.WriteLine(String.Format("Deleting temporary encrypted archive: {0}", fileName))
                    File.Delete(fileName)
                End If
            End Try

            processTimer.Stop()
            Console.WriteLine(String.Format("Email results process completed in {0}", Misc.FormatTimespan(processTimer.Elapsed, False)))
            Return ExitCodes.Success
        End Function

        ''' <summary>
        ''' Loads monitoring history, computes runtime and row-count statistics, and runs four
        ''' checks. If any check finds something, one alert email carries the chart files, which are
        ''' deleted afterwards. It then optionally compares the monitored output file's hash and
        ''' optionally sends the daily summary. Exceptions are not caught in this method.
        ''' </summary>
        Public Shared Sub GenerateEmailAlerts(processMonitor As AutomationMonitor, currentDate As Date)
            ' The same event and row-count tables feed both the alerts and the daily summary, so
            ' both emails use one snapshot.
            Dim eventData As DataTable = processMonitor.LoadEvents

            Dim eventStatistics As DataTable = processMonitor.GenerateRuntimeStatistics(eventData)

            Dim rowCountData As DataTable = processMonitor.LoadRowCounts
            Dim rowCountStatistics As DataTable = processMonitor.GenerateRowCountStatistics(rowCountData)
            Dim fileHashes = processMonitor.LoadFileMetadataCounts

            Dim unusualRowCountCharts As New Dictionary(Of String, String)
            Dim unusualRuntimeCharts As New Dictionary(Of String, String)
            Dim duplicateRowCountCharts As New Dictionary(Of String, String)
            Dim duplicateInputFileMessage As String

            ' The three chart checks return maps whose values are chart file paths.
            ' MonitoringAlerts_AlertOnOneStandardDeviation is passed to both unusual-value checks
            ' but not to the duplicate checks.
            unusualRowCountCharts = AutomationMonitor.AlertOnUnusualRowCount(rowCountStatistics, rowCountData, My.Settings.MonitoringAlerts_AlertOnOneStandardDeviation, currentDate)
            unusualRuntimeCharts = AutomationMonitor.AlertOnUnusualRuntime(eventStatistics, eventData, My.Settings.MonitoringAlerts_AlertOnOneStandardDeviation, currentDate)
            duplicateRowCountCharts = AutomationMonitor.AlertOnDuplicateRowCount(rowCountStatistics, rowCountData, currentDate)
            duplicateInputFileMessage = AutomationMonitor.AlertOnDuplicateFileHash(fileHashes)

            ' Check for unusual row count, unusual runtime, or duplicate input file.

            If unusualRowCountCharts.Count > 0 OrElse unusualRuntimeCharts.Count > 0 OrElse duplicateRowCountCharts.Count > 0 OrElse Not String.IsNullOrEmpty(duplicateInputFileMessage) Then
                ' One or more alert conditions was met. Send an email.
                AutomatedEmails.SendMonitorStatisticalNotifications(unusualRowCountCharts, unusualRuntimeCharts, duplicateRowCountCharts, duplicateInputFileMessage)

                ' Cleanup temp files.
                For Each chart In unusualRowCountCharts.Values
                    ' Deletion runs after the send call returns.
                    ' SendMonitorStatisticalNotifications catches its own errors, so the charts
                    ' are removed even when sending failed.
                    If File.Exists(chart) Then File.Delete(chart)
                Next
                For Each chart In unusualRuntimeCharts.Values
                    If File.Exists(chart) Then File.Delete(chart)
                Next
                For Each chart In duplicateRowCountCharts.Values
                    If File.Exists(chart) Then File.Delete(chart)
                Next

            End If

            ' Independent of the alert checks above: this runs whenever output monitoring is
            ' enabled and the method is reached.
            If My.Settings.MonitoringAlerts_MonitorOutputFileEnabled Then
                ' Get the hash of the latest run output file and compare it with the last known value. 
                Dim configuredOutputFile = ProcessConfiguration.ParseArguments(My.Settings.MonitoringAlerts_MonitorOutputFileName, currentDate, True).Replace("""", String.Empty)

                If File.Exists(configuredOutputFile) Then
                    ' An unchanged hash increments the consecutive-day counter, so 3 becomes 4. A
                    ' different hash resets the counter to 1, stores the new hash and emails the
                    ' change. Runs where the file is missing leave both values untouched.
                    Dim newOutputFileHash = FileHashing.ComputeFileHash(configuredOutputFile)
                    If newOutputFileHash = My.Settings.MonitoringAlerts_MonitorOutputFileLastHash Then
                        ' No change.
                        My.Settings.MonitoringAlerts_MonitorOutputFileConsecutiveDays += 1
                        My.Settings.Save()
                    Else
                        ' Output file has been updated. Send an email.
                        My.Settings.MonitoringAlerts_MonitorOutputFileConsecutiveDays = 1
                        My.Settings.MonitoringAlerts_MonitorOutputFileLastHash = newOutputFileHash
                        My.Settings.Save()
                        AutomatedEmails.SendOutputChangedEmail()
                    End If
                Else
                    Console.WriteLine(String.Format("Monitored output file not found. '{0}'", configuredOutputFile))
                End If
            End If

            ' The daily summary is sent whether or not any alert fired.
            If My.Settings.MonitoringAlerts_SendDailySummaryReport Then
                ' Send a daily summary.
                AutomatedEmails.SendMonitorDailySummary(eventData, eventStatistics, rowCountData, rowCountStatistics, currentDate)
            End If


        End Sub

#Region "Private Methods"

        ''' <summary>
        ''' Builds a password-protected zip of the files matching EmailResults_FileTemplate with the
        ''' archiver executable in the application folder. It returns the archive path only when the
        ''' tool reports success and the file exists. Otherwise it deletes any partial archive and
        ''' returns an empty string, which EmailResults treats as failure.
        ''' </summary>
        Private Shared Function EncryptAttachmentFile(currentDate As DateTime) As String
            ' Path.GetTempPath ends with a directory separator, so the name is appended directly.
            ' The timestamp in the name is the current time to the second, not the run date.
            Dim tmpArchiveName = String.Format("{0}EncryptedArchive_{1}.zip", Path.GetTempPath, Date.Now.ToString("yyyyMMdd-HH.mm.ss"))

            Dim filePattern As String = ProcessConfiguration.ParseArguments(My.Settings.EmailResults_FileTemplate, currentDate, False)

            ' The password argument, the archive path and the pattern are each wrapped in double
            ' quotes, so values containing spaces stay single arguments.
            Dim encryptApplicationArguments As String = String.Format("a -tzip -mx9 ""-p{0}"" ""{1}"" ""{2}""",
                                                My.Settings.EmailResults_FileEncryptionPassword,
                                                tmpArchiveName,
                                                filePattern)

            ' The executable is resolved from Application.StartupPath, not from the current
            ' working directory.
            Dim encryptApplicationPath As String = IO.Path.GetFullPath(Application.StartupPath & "\7za.exe")
            Dim encryptProcess As New Parser_Library.ProcessConfiguration(encryptApplicationPath, encryptApplicationArguments, currentDate)

            ' Both conditions are required: a successful run that leaves no archive file still
            ' counts as failure.
            If encryptProcess.Run(Nothing) AndAlso File.Exists(tmpArchiveName) Then
                Return tmpArchiveName
            Else
                If File.Exists(tmpArchiveName) Then File.Delete(tmpArchiveName)
                Return String.Empty
            End If

        End Function

#End Region

    End Class

    ''' <summary>
    ''' Email senders that take the SMTP host, port, account and SSL settings from My.Settings and
    ''' split their recipient lists on commas. Each catches and logs its own exceptions, so a failed
    ''' email never changes a pipeline exit code.
    ''' </summary>
    Public Class AutomatedEmails

        ''' <summary>
        ''' Sends at most one new-code notice per EmailNotifyInterval days, comparing date parts
        ''' only. If the last notice went out on day 1 at any hour, today is day 3 and the interval
        ''' is 7, then 2 &lt; 7 and it returns. When due, the timestamp and the cleared pending flag
        ''' are saved before sending, so a send that throws still counts for the interval.
        ''' </summary>
        Public Shared Sub SendNewCodesNotifications()
            ' Send a new code notification email.
            Try
                If (Date.Now.Date - My.Settings.EMailLastNewCodeNotificationSent.Date).Days < My.Settings.EmailNotifyInterval Then
                    ' Too soon. Do not send.
                    Return
                Else
                    My.Settings.EMailLastNewCodeNotificationSent = Date.Now
                    My.Settings.EmailNewCodeNotificationPending = False
                    My.Settings.Save()
                End If

                Console.WriteLine("Sending new codes notification email.")

                ' The count shown is EmailLastNewCodeCount, as stored by the most recent BacLink
                ' check.
                Dim emailText As String = "BacLink has discovered new codes. " &
                    "You may define them by opening the Automation Tool, and following the instructions provided by the 'Code mapping assistant.'" &
                    vbNewLine & vbNewLine &
                    String.Format("There are a total of {0} unmatched codes.", My.Settings.EmailLastNewCodeCount) & vbNewLine & vbNewLine &
                    "Please do not respond to this email."

                TorroTec.EmailNotification.SendEmail(My.Settings.EMailNotifyOnNewCodesAddressList.Split(","c).ToList,
                       Environment.MachineName & " - ⚠ New unmatched codes detected",
                       emailText,
                       My.Settings.EMailSendingAddress,
                       My.Settings.EMailSmtpHost,
                       CInt(Math.Truncate(My.Settings.EMailSmtpPort)),
                       My.Settings.EMailSMTPUserName,
                       TorroTec.EmailNotification.GenerateSecureString(My.Settings.EMailSendingPassword),
                       My.Settings.EMailUseSslEncryption,
                       String.Empty, Nothing)

            Catch ex As Exception
                Console.WriteLine("Notification system error: " & ex.Message & vbNewLine & ex.StackTrace)
            End Try

        End Sub

        ''' <summary>
        ''' errorDetails may be empty, for example for Parser or CALNEVIO failures, which report
        ''' only an exit code.
        ''' </summary>
        Public Shared Sub SendErrorNotifications(exitCode As ExitCodes, errorDetails As String)
            ' Send the error notification email.
            Try
                ' The exit code appears by its enum name through ToString. errorDetails follows
                ' after a tab and may be empty.
                Dim emailText As String = "There was a problem with today's automation process. Please take corrective action if necessary." &
                    vbNewLine & vbNewLine &
                    "Error code:" & vbTab & exitCode.ToString & vbNewLine & vbNewLine &
                    "Error details:" & vbTab & errorDetails & vbNewLine & vbNewLine &
                    "Please do not respond to this email."

                Console.WriteLine("Sending error message email.")
                TorroTec.EmailNotification.SendEmail(My.Settings.EMailNotifyOnErrorsAddressList.Split(","c).ToList,
                           Environment.MachineName & " - ❌ Automation Tool did not complete successfully",
                           emailText,
                           My.Settings.EMailSendingAddress,
                           My.Settings.EMailSmtpHost,
                           CInt(Math.Truncate(My.Settings.EMailSmtpPort)),
                           My.Settings.EMailSMTPUserName,
                           TorroTec.EmailNotification.GenerateSecureString(My.Settings.EMailSendingPassword),
                           My.Settings.EMailUseSslEncryption,
                           String.Empty, Nothing)
            Catch ex As Exception
                Console.WriteLine(ex.Message & vbNewLine & ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Builds one email that lists each alert type in this order: unusual row counts, unusual
        ''' runtimes, the duplicate input message, then duplicate row counts. Keys equal to
        ''' AutomationMonitor.SummaryChartName are left out of the lists, but every chart file,
        ''' including the summary one, is attached.
        ''' </summary>
        Public Shared Sub SendMonitorStatisticalNotifications(unusualRowCountCharts As Dictionary(Of String, String), unusualRuntimeCharts As Dictionary(Of String, String), duplicateRowCountCharts As Dictionary(Of String, String), duplicateInputFileMessage As String)
            ' Send a statistical notifications email.
            Try
                Console.WriteLine("One or more alert conditions met. Sending alert email.")
                ' The opening sentence reports success because GenerateEmailAlerts is reached only
                ' after the pipeline returned Success.
                Dim emailText As String = "All processes have completed without error. However, one or more alert conditions were triggered." & vbNewLine & vbNewLine

                If unusualRowCountCharts.Count > 0 Then
                    ' If the summary chart is the only key, the heading is still written, followed
                    ' by an empty list.
                    Dim rowCountCodeList As String = String.Join(vbNewLine, unusualRowCountCharts.Keys.Except({AutomationMonitor.SummaryChartName}))
                    emailText &= "- Unusual row counts detected: " & vbNewLine & rowCountCodeList & vbNewLine & vbNewLine
                    Console.WriteLine(rowCountCodeList)
                End If

                If unusualRuntimeCharts.Count > 0 Then
                    Dim runtimeCodeList As String = String.Join(vbNewLine, unusualRuntimeCharts.Keys.Except({AutomationMonitor.SummaryChartName}))
                    emailText &= "- Unusual runtimes detected: " & vbNewLine & runtimeCodeList & vbNewLine & vbNewLine
                    Console.WriteLine(runtimeCodeList)
                End If

                If Not String.IsNullOrEmpty(duplicateInputFileMessage) Then
                    emailText &= duplicateInputFileMessage & vbNewLine & vbNewLine
                    Console.WriteLine(duplicateInputFileMessage)
                End If

                If duplicateRowCountCharts.Count > 0 Then
                    Dim duplicateFileList As String = String.Join(vbNewLine, duplicateRowCountCharts.Keys.Except({AutomationMonitor.SummaryChartName}))
                    emailText &= "- Duplicate row counts detected: " & vbNewLine & duplicateFileList & vbNewLine & vbNewLine
                    Console.WriteLine("Duplicate row counts detected: " & vbNewLine & duplicateFileList)
                End If

                emailText &= "Please do not respond to this email."

                Dim attachments = New List(Of String)

                ' The attachments are the chart file paths. GenerateEmailAlerts deletes these
                ' files after this method returns.
                attachments.AddRange(unusualRowCountCharts.Values)
                attachments.AddRange(unusualRuntimeCharts.Values)
                attachments.AddRange(duplicateRowCountCharts.Values)

                TorroTec.EmailNotification.SendEmail(My.Settings.MonitoringAlerts_Recipients.Split(","c).ToList,
                                                           Environment.MachineName & " - 🔍 Automation monitor alerts",
                                                           emailText,
                                                           My.Settings.EMailSendingAddress,
                                                           My.Settings.EMailSmtpHost,
                                                           CInt(Math.Truncate(My.Settings.EMailSmtpPort)),
                                                           My.Settings.EMailSMTPUserName,
                                                           TorroTec.EmailNotification.GenerateSecureString(My.Settings.EMailSendingPassword),
                                                           My.Settings.EMailUseSslEncryption,
                                                           String.Empty,
                                                           attachments)
            Catch ex As Exception
                Console.WriteLine(ex.Message & vbNewLine & ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Renders a row-count summary chart and a runtime summary chart covering all codes, saves
        ''' them as PNG files in the temp folder under names built from the run date, attaches them,
        ''' and deletes them after sending.
        ''' </summary>
        Public Shared Sub SendMonitorDailySummary(eventData As DataTable, eventStatistics As DataTable, rowCountData As DataTable, rowCountStatistics As DataTable, currentDate As Date)
            ' Create and send the daily summary email.
            Try
                Dim emailText As String = "All processes have completed successfully. If you wish to no longer receive this daily report, please contact the site administrator." & vbNewLine & vbNewLine

                ' Include the file change information if the monitored output file change count > 1 day.
                If My.Settings.MonitoringAlerts_MonitorOutputFileEnabled AndAlso My.Settings.MonitoringAlerts_MonitorOutputFileConsecutiveDays > 1 Then
                    ' The counter is 1 on the run that detected a change, so a value above 1 means
                    ' at least one later run saw the same hash.
                    emailText &= "Days since the last monitored output file change. " & My.Settings.MonitoringAlerts_MonitorOutputFileConsecutiveDays.ToString & vbNewLine & vbNewLine &
                        "Monitored output file hash. " & My.Settings.MonitoringAlerts_MonitorOutputFileLastHash & vbNewLine & vbNewLine
                End If

                emailText &= "Please do not respond to this email."

                Dim attachments = New List(Of String)
                Dim attachmentFiles As New Dictionary(Of String, String)

                ' One Chart instance is reused. CreateChart is called on it twice, and each result
                ' is saved to its own file before the next call.
                Using summaryChart As New Chart With {
                    .Size = New Size(1000, 500)
                }

                    ' The row-count chart receives only row data and statistics, with Nothing for
                    ' the event pair. The runtime chart below receives the reverse.
                    AutomationMonitor.CreateChart(summaryChart, AutomationMonitor.GraphType.RowCount, Nothing, Nothing, rowCountData, rowCountStatistics, "[All]")
                    ' The file name is the temp folder followed by the run date as yyyyMMdd and a
                    ' fixed suffix.
                    Dim chartFileName = String.Format("{0}{1} - Row count summary.png", Path.GetTempPath, currentDate.ToString("yyyyMMdd"))
                    AutomationMonitor.SaveImageToFile(summaryChart, chartFileName)
                    attachments.Add(chartFileName)

                    AutomationMonitor.CreateChart(summaryChart, AutomationMonitor.GraphType.Runtime, eventData, eventStatistics, Nothing, Nothing, "[All]")
                    chartFileName = String.Format("{0}{1} - Runtime summary.png", Path.GetTempPath, currentDate.ToString("yyyyMMdd"))
                    AutomationMonitor.SaveImageToFile(summaryChart, chartFileName)
                    attachments.Add(chartFileName)
                End Using

                Console.WriteLine("Sending daily summary report email.")
                TorroTec.EmailNotification.SendEmail(My.Settings.MonitoringAlerts_Recipients.Split(","c).ToList,
                                                           Environment.MachineName & " - 🛈 Daily automation report",
                                                           emailText,
                                                           My.Settings.EMailSendingAddress,
                                                           My.Settings.EMailSmtpHost,
                                                           CInt(Math.Truncate(My.Settings.EMailSmtpPort)),
                                                           My.Settings.EMailSMTPUserName,
                                                           TorroTec.EmailNotification.GenerateSecureString(My.Settings.EMailSendingPassword),
                                                           My.Settings.EMailUseSslEncryption,
                                                           String.Empty,
                                                           attachments)

                ' Cleanup.
                For Each chart In attachments
                    If File.Exists(chart) Then File.Delete(chart)
                Next

            Catch ex As Exception
                Console.WriteLine(ex.Message & vbNewLine & ex.StackTrace)
            End Try
        End Sub


        ''' <summary>
        ''' Sends a fixed-text notice to MonitoringAlerts_MonitorOutputFileRecipients.
        ''' GenerateEmailAlerts calls it only when the monitored output file's hash differs from the
        ''' saved one.
        ''' </summary>
        Public Shared Sub SendOutputChangedEmail()
            Try
                Console.WriteLine("Sending email to notify of changed output.")
                TorroTec.EmailNotification.SendEmail(My.Settings.MonitoringAlerts_MonitorOutputFileRecipients.Split(","c).ToList,
                           Environment.MachineName & " - " & "⏰ New output detected.",
                           "A change has been detected in the monitored output file.",
                           My.Settings.EMailSendingAddress,
                           My.Settings.EMailSmtpHost,
                           CInt(Math.Truncate(My.Settings.EMailSmtpPort)),
                           My.Settings.EMailSMTPUserName,
                           TorroTec.EmailNotification.GenerateSecureString(My.Settings.EMailSendingPassword),
                           My.Settings.EMailUseSslEncryption,
                           String.Empty, Nothing)

            Catch ex As Exception
                Console.WriteLine(ex.Message & vbNewLine & ex.StackTrace)
            End Try
        End Sub

    End Class

End Class
