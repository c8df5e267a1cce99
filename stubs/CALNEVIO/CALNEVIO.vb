' Stand-in for the CALNEVIO program, which the CALNEVIO step starts (CALNEVIOPath with
' CALNEVIOArgs). Usage: CALNEVIO.exe <input .sqlite> <output file>. It writes the Isolates table
' of the data file to a comma-separated output file (first line: the field names), the file that
' the copy output, extracts and e-mail steps pick up.
Imports System.Data.SQLite
Imports System.IO
Imports System.Linq

Module CALNEVIO
    Sub Main(args As String())
        Using connection As New SQLiteConnection($"Data Source={args(0)};Version=3;FailIfMissing=True;"), writer As New StreamWriter(args(1))
            connection.Open()
            Using reader As SQLiteDataReader = New SQLiteCommand("SELECT * FROM [Isolates]", connection).ExecuteReader()
                writer.WriteLine(String.Join(",", Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader.GetName(i))))
                While reader.Read()
                    writer.WriteLine(String.Join(",", Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader(i))))
                End While
            End Using
        End Using
    End Sub
End Module
