Imports System.Data.OleDb

''' <summary>
''' Reads a workbook through the ACE OLE DB provider, with the first row of a sheet as its
''' column names.
''' </summary>
Public Module ExcelHelper

    ''' <summary>
    ''' An .xls file is opened as Excel 8.0, any other workbook as Excel 12.0 Xml; IMEX=1 reads
    ''' columns of mixed values as text.
    ''' </summary>
    Public Function GetConnectionString(file As String) As String
        Dim excelVersion As String = If(IO.Path.GetExtension(file).Equals(".xls", StringComparison.OrdinalIgnoreCase), "Excel 8.0", "Excel 12.0 Xml")
        Return $"Provider=Microsoft.ACE.OLEDB.12.0;Data Source={file};Extended Properties=""{excelVersion};HDR=YES;IMEX=1"""
    End Function

    ''' <summary>
    ''' Selects every row of the first sheet of the open connection.
    ''' </summary>
    Public Function GetDataAdapter(connection As OleDbConnection) As OleDbDataAdapter
        Dim sheets As DataTable = connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
        Dim firstSheet As String = sheets.Rows(0)("TABLE_NAME").ToString()
        Return New OleDbDataAdapter($"SELECT * FROM [{firstSheet}]", connection)
    End Function
End Module
