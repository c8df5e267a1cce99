Imports System.Diagnostics
Imports System.Text
Public Class ProcessOutputAccumulator

    Private Property Data As StringBuilder = New StringBuilder

    ''' <summary>
    ''' Process output events are raised on other threads, so appends and reads share this lock.
    ''' </summary>
    Private lockObject As New Object

    ''' <summary>
    ''' Received lines are appended without newlines between them. The final Nothing, sent when the
    ''' stream closes, appends nothing.
    ''' </summary>
    Public Sub DataReceived(s As Object, e As DataReceivedEventArgs)
        'This is only here to accumulate the output data from the process.
        'Otherwise, this program's output falls behind in the output console.
        SyncLock lockObject
            Data.Append(e.Data)
        End SyncLock
    End Sub

    Public Function ReadAllData() As String
        SyncLock lockObject
            Return Data.ToString
        End SyncLock
    End Function
End Class
