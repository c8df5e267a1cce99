Imports TorroTec

Public Class ExcelLibraryTests
    <Fact>
    Public Sub FindsExcelByItsProgIdAndCleanupClosesItsWorkbooks()
        Assert.True(ExcelLibrary.CompatibleExcelAvailable)
        Dim excel = ExcelLibrary.ExcelApplicationInstance
        ' Repeated access returns the same cached instance.
        Assert.Same(excel, ExcelLibrary.ExcelApplicationInstance)
        excel.Workbooks.Add(New Microsoft.Office.Interop.Excel.Workbook())
        ExcelLibrary.CleanupExcel()
        Assert.Empty(excel.Workbooks)
        ' After cleanup, the next access creates a new instance.
        Assert.NotSame(excel, ExcelLibrary.ExcelApplicationInstance)
    End Sub
End Class
