' Manages one hidden Excel automation instance shared by the whole program and turns column
' numbers into Excel column letters. ExcelApplicationInstance creates the instance on first use
' and keeps it in a shared field. CleanupExcel releases it and clears that field, so the next
' request starts a fresh instance. CreateUnmanagedExcelApplicationInstance hands out separate
' instances that neither of them tracks.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Public Class ExcelLibrary
    Private Shared privateExcelInstance As Application
    Public Shared ReadOnly Property CompatibleExcelAvailable() As Boolean
        Get
            ' Only looks for a class with Excel's ProgId (COM_Library); Excel is not started here.
            Dim objType As Type = COM_Library.GetTypeFromProgID("Excel.Application")
            Return objType IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Created from Excel's fixed class ID, hidden, with one sheet per new workbook and alerts off,
    ''' then reused by every later call until CleanupExcel.
    ''' </summary>
    Public Shared ReadOnly Property ExcelApplicationInstance() As Application
        Get
            If privateExcelInstance Is Nothing Then
                If CompatibleExcelAvailable Then
                    Dim excelType As Type = COM_Library.GetTypeFromCLSID(New Guid("00024500-0000-0000-C000-000000000046"))

                    Dim xlApp As Application = CType(Activator.CreateInstance(excelType), Application)
                    xlApp.Visible = False
                    xlApp.SheetsInNewWorkbook = 1
                    xlApp.DisplayAlerts = False
                    privateExcelInstance = xlApp
                End If
            End If

            ' Returns Nothing when no class of the program carries Excel's ProgId.
            Return privateExcelInstance
        End Get
    End Property

    ''' <summary>
    ''' Releases worksheets before closing their workbook and quits the application last, then
    ''' forces a collection and waits for finalizers before returning.
    ''' </summary>
    Public Shared Sub CleanupExcel()
        If privateExcelInstance IsNot Nothing Then
            Dim wb As Workbook
            For Each wb In privateExcelInstance.Workbooks
                Dim ws As Worksheet
                For Each ws In wb.Sheets
                    COM_Library.ReleaseComObject(ws)
                Next
                wb.Close()
                COM_Library.ReleaseComObject(wb)
            Next
            privateExcelInstance.Quit()

            If privateExcelInstance IsNot Nothing Then
                COM_Library.ReleaseComObject(privateExcelInstance)
            End If

            ' Clearing the field lets ExcelApplicationInstance build a new instance later instead
            ' of returning the quit one.
            privateExcelInstance = Nothing

            GC.Collect()
            GC.WaitForPendingFinalizers()
        End If
    End Sub

    ''' <summary>
    ''' Each call starts a new, unconfigured instance that is not stored, so the caller must quit
    ''' and release it; CleanupExcel does not see it.
    ''' </summary>
    Public Shared Function CreateUnmanagedExcelApplicationInstance() As Application
        If CompatibleExcelAvailable Then
            Dim excelType As Type = COM_Library.GetTypeFromCLSID(New Guid("00024500-0000-0000-C000-000000000046"))
            Return CType(Activator.CreateInstance(excelType), Application)
        Else
            Return Nothing
        End If
    End Function

#Region "Excel Column Names"
    Private Shared ReadOnly Property ExcelColumnAlphabet As String() = New String() {"A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"}
    ''' <summary>
    ''' Builds letters least significant first, then reverses them; expects a number of at least 1.
    ''' E.g. 28: i=1, j=1 gives BA, reversed to AB; 703: i=0, j=27 is over 26, so it loops once to
    ''' i=0, j=1, giving AAA.
    ''' </summary>
    Public Shared Function GetExcelColumnName(oneBasedColumnNumber As Integer) As String
        Dim columnLetter As String = String.Empty

        Dim i As Integer = (oneBasedColumnNumber - 1) Mod ExcelColumnAlphabet.Length
        Dim j As Integer = (oneBasedColumnNumber - 1) \ ExcelColumnAlphabet.Length
        Do
            columnLetter &= ExcelColumnAlphabet(i)
            If j <= ExcelColumnAlphabet.Length Then
                If j > 0 Then
                    columnLetter &= ExcelColumnAlphabet(j - 1)
                End If
                Exit Do
            Else
                i = (j - 1) Mod ExcelColumnAlphabet.Length
                j = (j - 1) \ ExcelColumnAlphabet.Length
            End If
        Loop

        ' Reverse the string
        columnLetter = New String(columnLetter.Reverse().ToArray())

        Return columnLetter
    End Function
#End Region
End Class
