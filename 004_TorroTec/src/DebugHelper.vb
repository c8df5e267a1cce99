' Writes a DataTable to a text file as tab-separated lines, column names first and then one line
' per row, replacing any file already at that path.
Imports System.IO
Imports System.Data

Public Class DebugHelper

    Public Shared Sub DumpDataTableToFile(inputTable As DataTable, outputFile As String)
        ' Output for debugging purposes.

        Using s As New StreamWriter(outputFile)
            Dim columns As New List(Of String)
            For i As Integer = 0 To inputTable.Columns.Count - 1
                columns.Add(inputTable.Columns(i).ColumnName)
            Next
            s.WriteLine(String.Join(vbTab, columns))

            Dim rowValues As New List(Of String)
            For Each row As DataRow In inputTable.Rows
                For Each val As Object In row.ItemArray
                    ' ToString turns DBNull into an empty field; tabs or line breaks inside a
                    ' value are written unchanged.
                    rowValues.Add(val.ToString)
                Next
                s.WriteLine(String.Join(vbTab, rowValues))
                rowValues.Clear()
            Next
        End Using
    End Sub

End Class
