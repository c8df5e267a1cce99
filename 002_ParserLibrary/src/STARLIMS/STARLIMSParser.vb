' Reads a workbook through OleDb into memory, grouping rows by folder number, then writes the
' grouped records out as a tab-separated file. ReadData fills one DataSet table and passes each
' row to ProcessRow. For an unseen folder, ProcessRow creates a new Record; for a known folder, it
' folds the row into the first Record already stored there. A Record can also append further
' Records to its folder through AddIsolateToExistingSample. WriteData emits one header line and
' then the text of every stored Record. Data and LineCount live on the instance, so Reset clears
' both between runs.
Imports System.Data.OleDb
Namespace STARLIMS
Public Class STARLIMSParser
    Inherits ParserBase
    Public Sub New()
        MyBase.New()
    End Sub
    Private Const InputDataSetTableName As String = "InputData"
    ''' <summary>
    ''' Rows whose NHN equals this value are neither stored nor counted.
    ''' </summary>
    Private Const QC_Patient As String = "990032531"
    Private Property Data As New Dictionary(Of String, List(Of Record))
    Protected Overrides Sub ReadData()
        Using dbConn As New OleDbConnection(ExcelHelper.GetConnectionString(Me.InputFile))
            dbConn.Open()
            Dim dba As OleDbDataAdapter = ExcelHelper.GetDataAdapter(dbConn)
            Dim myDs As New DataSet
            dba.Fill(myDs, InputDataSetTableName)
            ' Once cancellation is pending, the remaining rows are still enumerated but none are
            ' processed.
            For Each row As DataRow In myDs.Tables(InputDataSetTableName).Rows()
                'abort if user cancels
                If Not Worker.CancellationPending Then
                    'process result row
                    ProcessRow(row)
                End If
            Next
        End Using
    End Sub
    Protected Overrides Sub WriteData()
        Using writer As New IO.StreamWriter(Me.OutputFile)
            'write out header line
            Dim RecordHeader As String = ReflectionOperations.GetOrderedHeader(GetType(Record), vbTab, True, Record.FixedPropertyOrder)
            ' The header is the Record properties in their fixed rank order followed by the
            ' Antibiotic properties, which is the same layout Record.ToString writes on each line.
            Dim AntiMicrHeader As String = ReflectionOperations.GetOrderedHeader(GetType(Record.Antibiotic), vbTab, True, Nothing)
            Dim header As String = String.Join(vbTab, {RecordHeader, AntiMicrHeader})
            writer.WriteLine(header)

            'loop through data hash
            For Each hashEntry As List(Of Record) In Me.Data.Values
                For Each isolate As Record In hashEntry
                    'write out converted records
                    If Not Worker.CancellationPending Then writer.Write(isolate)
                Next
            Next
        End Using
    End Sub
    'fill dictionary
    Private Sub ProcessRow(ByVal row As DataRow)
        'skip this row if QC patient used for data validation
        If Not row("NHN").ToString = QC_Patient Then
            Dim folderNumberValue As String = row("Folder #").ToString()
            If Data.ContainsKey(folderNumberValue) Then
                ' Every later row of a folder goes to the first Record in that folder's list;
                ' Records appended through AddIsolateToExistingSample never receive rows here.
                Dim currentISolate = (From iso In Data(folderNumberValue) Select iso).First
                currentISolate.SaveComplexValues(row)
            Else
                Dim isolateList As New List(Of Record)
                Dim currentIsolate As New Record(row, Me)
                isolateList.Add(currentIsolate)
                Data.Add(folderNumberValue, isolateList)
            End If
            ' Counts processed non-QC rows, not folders or output lines.
            LineCount += 1
        End If
    End Sub
    Public Overrides Sub Reset()
        Me.LineCount = 0
        Me.Data.Clear()
    End Sub
    Public Overrides Function CreateInterface() As ParserInterface
        Return New ParserInterface("STARLIMS Parser", Me, "_STARLIMS")
    End Function
    Public Sub AddIsolateToExistingSample(R As Record)
        ' The folder key must already exist. Record.SetOrganism reaches this only for a Record
        ' that already holds an organism, and such a Record is already stored under its folder.
        Me.Data(R.FolderNumber).Add(R)
    End Sub
End Class
End Namespace
