Imports System.ComponentModel

''' <summary>
''' Abstract specifications for the basic low level parsers. The most important element is the use of a background worker that allows the parser to multi-thread, specifically independent of the GUI. The result can be accessed via the event ParsingComplete when the worker is completed.
''' </summary>
''' <remarks>Sub-class must override ReadData and WriteData, and the user must manually define the reset method</remarks>
Public MustInherit Class ParserBase

#Region "User serviceable"

    ''' <summary>
    ''' The input file name
    ''' </summary>
    Public Property InputFile As String


    ''' <summary>
    ''' The adt file name, if required
    ''' </summary>
    Public Property AdtFile As String


    ''' <summary>
    ''' The output file name
    ''' </summary>
    Public Property OutputFile As String


    ''' <summary>
    ''' Is the parser busy running?
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property IsAlive As Boolean
        Get
            Return (Worker IsNot Nothing AndAlso Worker.IsBusy)
        End Get
    End Property


    ''' <summary>
    ''' The line count, to be accessed after parsing is complete
    ''' </summary>
    ''' <returns></returns>
    Public Property LineCount As Long

#End Region

#Region "Must be overridden"

    Protected MustOverride Sub ReadData()
    Protected MustOverride Sub WriteData()
    Public MustOverride Sub Reset()
    Public MustOverride Function CreateInterface() As ParserInterface

#End Region


#Region "Thread management"

    Protected Worker As New BackgroundWorker With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}

    ''' <summary>
    ''' Restarted at the start of each run and read when completion is reported.
    ''' </summary>
    Private Property Timer As New Stopwatch

    ''' <summary>
    ''' Handlers are attached once, so repeated runs reuse the same worker; start another only after
    ''' IsAlive is False.
    ''' </summary>
    Public Sub New()
        AddHandler Worker.DoWork, AddressOf Run
        AddHandler Worker.RunWorkerCompleted, AddressOf ParserCompleted
    End Sub

    ''' <summary>
    ''' The original thread start method, requires ParserArguments as an input
    ''' </summary>
    ''' <param name="s"></param>
    ''' <param name="e"></param>
    Private Sub Run(s As Object, e As DoWorkEventArgs)
        'This method is only executed once and cannot see events triggered inside. You must pass a class by reference through ParserArguments

        SynchronousCancel = False

        'Cast into ParserArguments
        If e.Argument.GetType = GetType(ParserArguments) Then

            'Start timer
            Timer.Restart()

            'Cast into editable method
            Dim args As ParserArguments = e.Argument

            'Get input and output files
            InputFile = args.InputFile
            ' OutputFile is only replaced when output is generated, otherwise it keeps the value
            ' from a previous run.
            AdtFile = args.AdtFile
            If args.GenerateOutput Then
                OutputFile = args.OutputFile
            End If

            'GO!
            ReadData()
            ' Both steps run even after a cancel request; the overrides must stop early
            ' themselves.
            If args.GenerateOutput Then
                WriteData()
            End If

            'If cancelled set e.cancel to true
            If Worker.CancellationPending Then
                ' This makes RunWorkerCompleted report Cancelled, which reaches ParsingComplete as
                ' userCancelled.
                e.Cancel = True
                'This excepts when running with out starting the thread (ie from within the same thread). I think it removes the exception
                'When access the canceled method in the run completed method which would not otherwise crash?
            End If

            'Stop Clock
            Timer.Stop()
        Else
            ' Thrown inside DoWork this reaches ParsingComplete as errorDetected; via
            ' StartParserNoThread it propagates to the caller. The check needs the exact type, so
            ' a subclass of ParserArguments is rejected.
            Throw New ArgumentException("You must invoke Run with ParserArguments")
        End If
    End Sub

    ''' <summary>
    ''' If Run threw, Timer was not stopped, so elapsed is the time up to this point.
    ''' </summary>
    Private Sub ParserCompleted(s As Object, e As RunWorkerCompletedEventArgs)

        'Send completed event
        RaiseEvent ParsingComplete(LineCount, Timer.ElapsedMilliseconds, e.Cancelled, e.Error)
    End Sub

    ''' <summary>
    ''' Report when the background worked is completed. This event is defined relative to the GUI thread
    ''' </summary>
    ''' <param name="lineCount">The number of lines parsed</param>
    ''' <param name="elapsed">The number of milliseconds that parsing was active</param>
    ''' <param name="userCancelled">True if the user cancelled parsing</param>
    ''' <param name="errorDetected">If an error occured, information regarding that error</param>
    ''' <remarks>Completed events work strange. If you create a completed event, the backgroundworker does not terminate when you call the CancelParsing method. It is terminated exterior to the parser. Thus this event is not guaranteed to fire.</remarks>
    Public Event ParsingComplete(lineCount As Long, elapsed As Long, userCancelled As Boolean, errorDetected As Exception)

    ''' <summary>
    ''' Runs the background worker asynchronously
    ''' </summary>
    ''' <param name="args">Arguments for the parser method</param>
    ''' <remarks></remarks>
    Public Sub StartParserAsync(args As ParserArguments)
        'Do not call reset here because we want to init everything in the GUI thread instead of worker thread

        Worker.RunWorkerAsync(args)
    End Sub

    ''' <summary>
    ''' Runs the parser method without using the background worker
    ''' </summary>
    ''' <param name="args">Arguments for the parser method</param>
    ''' <remarks></remarks>
    Public Sub StartParserNoThread(args As ParserArguments)
        ' Runs on the calling thread, so ParsingComplete never fires and exceptions reach the
        ' caller. CancelParsing can only set SynchronousCancel here, because the worker is not
        ' busy.
        Run(Nothing, New DoWorkEventArgs(args))
    End Sub

    ''' <summary>
    ''' Cancels the active background worker, the progress will cease asynchronously
    ''' </summary>
    Public Overridable Sub CancelParsing()
        If Worker IsNot Nothing AndAlso Worker.IsBusy Then
            Worker.CancelAsync()
        End If
        ' Set even when idle, but Run clears it at start, so a cancel issued before a run is lost.
        SynchronousCancel = True
    End Sub

    ''' <summary>
    ''' Indicates if the worker has been synchronously cancelled. This better allows you to avoid exceptions on attempting to access data members that were never defined. Declare this in your read/write methods
    ''' </summary>
    ''' <returns></returns>
    Protected Property SynchronousCancel As Boolean

#End Region

End Class
