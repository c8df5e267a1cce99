' Reads an Excel workbook into an in-memory DataSet table through OLE DB, then writes that table
' as a pipe-delimited text file headed by its column names. WriteData reads the table that
' ReadData fills, and Reset clears it between files.
Namespace ExcelParser

    Public Class ExcelParser
        Inherits ParserBase

        Const InputDataSetTableName As String = "InputData"

        Const Delimiter As Char = "|"c
        ''' <summary>
        ''' Replaces any pipe inside a header or cell value, so a value never splits into extra
        ''' fields.
        ''' </summary>
        Const DelimiterPlaceHolder As String = "[delim]"


        Sub New()
            Data = New DataSet
        End Sub

        Private Property Data As DataSet

        Public Overrides Sub Reset()
            LineCount = 0
            Data.Reset()
        End Sub

        Protected Overrides Sub ReadData()

            Using ExcelConnection As New OleDb.OleDbConnection(ExcelHelper.GetConnectionString(InputFile))
                ExcelConnection.Open()
                Dim da As OleDb.OleDbDataAdapter = ExcelHelper.GetDataAdapter(ExcelConnection)

                da.Fill(Data, InputDataSetTableName)
                ' LineCount counts data rows only, not the header line that WriteData adds.
                LineCount = Data.Tables(InputDataSetTableName).Rows.Count
            End Using

        End Sub

        Protected Overrides Sub WriteData()

            Using sw As New IO.StreamWriter(OutputFile)

                Dim L As New List(Of String)
                For Each col As DataColumn In Data.Tables(InputDataSetTableName).Columns
                    L.Add($"""{col.ColumnName.Replace(Delimiter, DelimiterPlaceHolder)}""")
                Next
                sw.WriteLine(String.Join(Delimiter, L))

                For Each row As DataRow In Data.Tables(InputDataSetTableName).Rows
                    ' Each cell is written as its ToString text in double quotes, so a|b becomes
                    ' "a[delim]b".
                    Dim line As String = String.Join(Delimiter, row.ItemArray.Select(Function(v) $"""{v.ToString.Replace(Delimiter, DelimiterPlaceHolder)}"""))
                    sw.WriteLine(line)
                Next

            End Using

        End Sub

        Public Overrides Function CreateInterface() As ParserInterface
            Return New ParserInterface("Excel parser", Me, "")
        End Function

    End Class

End Namespace
