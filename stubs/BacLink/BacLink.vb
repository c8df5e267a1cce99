' Stand-in for BacLink, which the BacLink step starts (BacLinkPath with BacLinkArgs, then
' BacLinkArgs2). Usage: BacLink.exe <input .csv> <output .sqlite>. It loads the comma-separated
' isolate file (first line: the field names) into the Isolates table of a new SQLite data file,
' the file that the row count, split and concatenation steps read.
Imports System.Data.SQLite
Imports System.IO
Imports System.Linq

Module BacLink
    Sub Main(args As String())
        Dim lines As String() = File.ReadAllLines(args(0))
        Dim fields As String() = lines(0).Split(","c)
        If File.Exists(args(1)) Then File.Delete(args(1))
        Using connection As New SQLiteConnection($"Data Source={args(1)};Version=3;")
            connection.Open()
            Using command As New SQLiteCommand($"CREATE TABLE [Isolates] ({String.Join(", ", fields.Select(Function(f) $"[{f}] TEXT"))})", connection)
                command.ExecuteNonQuery()
                command.CommandText = $"INSERT INTO [Isolates] VALUES ({String.Join(", ", fields.Select(Function(f, i) $"@p{i}"))})"
                For Each line As String In lines.Skip(1)
                    Dim values As String() = line.Split(","c)
                    command.Parameters.Clear()
                    For i As Integer = 0 To fields.Length - 1
                        command.Parameters.AddWithValue($"@p{i}", values(i))
                    Next
                    command.ExecuteNonQuery()
                Next
            End Using
        End Using
    End Sub
End Module
