' Stand-in for Microsoft.Office.Interop.Excel: there is no Excel or COM here. It holds only the
' members that ExcelLibrary calls; the application keeps its workbooks in memory. Its ProgId and
' Guid are Excel's, so a ProgId or CLSID lookup that searches the program's classes finds it.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    <ProgId("Excel.Application"), Guid("00024500-0000-0000-C000-000000000046"), ComVisible(True)>
    Public Class Application
        Public Property Visible As Boolean = True
        Public Property SheetsInNewWorkbook As Integer = 1
        Public Property DisplayAlerts As Boolean = True
        Public ReadOnly Property Workbooks As New List(Of Workbook)

        Public Sub Quit()
            Workbooks.Clear()
        End Sub
    End Class

    Public Class Workbook
        Public ReadOnly Property Sheets As New List(Of Worksheet)

        Public Sub Close()
            Sheets.Clear()
        End Sub
    End Class

    Public Class Worksheet
    End Class
End Namespace
