''' <summary>
''' Starts the automation tool as a child process for a batch run, as the schedule service does
''' each day.
''' </summary>
Public Module Automation

    ''' <summary>
    ''' The one command-line argument that asks the automation tool for a batch run.
    ''' </summary>
    Public Const BatchArgument As String = "/batch"

    ''' <summary>
    ''' The tool's output, error output and exit code go to log, or to the console without one.
    ''' Returns True when the tool exits with 0.
    ''' </summary>
    Public Function Invoke(exePath As String, runDate As Date, log As EventLog) As Boolean
        Return New ProcessConfiguration(exePath, BatchArgument, runDate).Run(log)
    End Function
End Module
