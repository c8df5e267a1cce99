Imports System.Windows.Forms

''' <summary>
''' Answers the windows that a test's action opens, from a timer. Each step runs on the next new
''' window that opens over the others; a message box is answered Yes and its text kept. A step
''' is posted with BeginInvoke on its window's own thread, so the timer's Tick handler has returned
''' before it runs: Mono ticks no timer again while a Tick handler runs, and a step may open a
''' modal window of its own. A step that throws closes its window; a window still open a minute
''' after the last answer is closed, with every other window opened since the start. Dispose
''' throws what went wrong.
''' </summary>
Public Class DialogAnswers
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Steps As Queue(Of Action(Of Form))
    Private ReadOnly Initial, Seen As HashSet(Of Form)
    Private ReadOnly Ticker As New Timer With {.Interval = 50}
    Private Failure As Exception
    Private LastAnswer As Date = Date.Now

    Public Sub New(ParamArray steps_ As Action(Of Form)())
        Steps = New Queue(Of Action(Of Form))(steps_)
        Initial = New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Seen = New HashSet(Of Form)(Initial)
        AddHandler Ticker.Tick, AddressOf Tick
        Ticker.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        Dim opened = Application.OpenForms.Cast(Of Form).Where(Function(f) Not Initial.Contains(f) AndAlso f.Visible).ToList()
        If opened.Count = 0 Then LastAnswer = Date.Now
        If Date.Now > LastAnswer.AddMinutes(1) Then
            Failure = If(Failure, New TimeoutException("Still open: " & String.Join(", ", opened.Select(Function(f) f.Text))))
            opened.ForEach(Sub(f) f.BeginInvoke(New Action(AddressOf f.Close)))
            LastAnswer = Date.Now
        End If
        Dim top = opened.LastOrDefault(Function(f) Not Seen.Contains(f))
        If top Is Nothing Then Return
        If top.GetType().Name = "MessageBoxForm" Then
            Messages.Add(CStr(top.GetType().GetProperty("UIAMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(top)))
            top.BeginInvoke(Sub() top.DialogResult = DialogResult.Yes)
        ElseIf Steps.Count > 0 Then
            Dim [step] = Steps.Dequeue()
            top.BeginInvoke(Sub()
                                Try
                                    [step](top)
                                Catch ex As Exception
                                    Failure = If(Failure, ex)
                                    top.Close()
                                End Try
                            End Sub)
        Else
            Return
        End If
        Seen.Add(top)
        LastAnswer = Date.Now
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    ''' <summary>
    ''' A step for Mono's file dialog: picks the file type (when given), types the name and accepts.
    ''' </summary>
    Public Shared Function ChooseFile(file As String, Optional type As Integer = -1) As Action(Of Form)
        Return Sub(dialog)
                   Dim boxes = All(dialog).OfType(Of ComboBox).Where(Function(c) c.GetType() Is GetType(ComboBox)).ToList()
                   If type >= 0 Then boxes.First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = type
                   boxes.First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                   CType(dialog.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    Public Shared Iterator Function All(parent As Control) As IEnumerable(Of Control)
        For Each child As Control In parent.Controls
            Yield child
            For Each grandchild In All(child)
                Yield grandchild
            Next
        Next
    End Function

    ''' <summary>
    ''' Handles the window messages until done gives True, for at most 30 seconds.
    ''' </summary>
    Public Shared Sub WaitFor(done As Func(Of Boolean))
        Dim giveUp = Date.Now.AddSeconds(30)
        While Not done() AndAlso Date.Now < giveUp
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Assert.True(done())
    End Sub
End Class

''' <summary>
''' Gives each test a folder of its own under the temp folder, removed after the test with the
''' SQLite connection pools that may hold its files open.
''' </summary>
Public MustInherit Class TempFolderTests
    Implements IDisposable

    Protected ReadOnly Folder As String

    ''' <summary>
    ''' ending is appended to the folder's path, for code that joins names to a folder directly.
    ''' </summary>
    Protected Sub New(Optional ending As String = "")
        Folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & ending
        Directory.CreateDirectory(Folder)
    End Sub

    Protected Function F(name As String) As String
        Return Path.Combine(Folder, name)
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Data.SQLite.SQLiteConnection.ClearAllPools()
        Directory.Delete(Folder, True)
    End Sub
End Class

Public Module SmtpServer
    ''' <summary>
    ''' Starts a local SMTP server (aiosmtpd) on a free port of 127.0.0.1 that keeps each message
    ''' as a file in mailFolder/new, and waits, at most ten seconds, until it takes connections.
    ''' </summary>
    Public Function StartSmtpServer(mailFolder As String, ByRef port As Integer) As Process
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim server As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", $"-m aiosmtpd -n -l 127.0.0.1:{port} -c aiosmtpd.handlers.Mailbox ""{mailFolder}""") With {.UseShellExecute = False})
        For i As Integer = 1 To 100
            Try
                Call New Net.Sockets.TcpClient("127.0.0.1", port).Close()
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Return server
    End Function
End Module
