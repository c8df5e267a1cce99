Public Structure Type_ExportFileStructure

    Public FileFormat As String
    Public DataFileLocation As String
    Public DataFileName As String
    Public DataTableName As String
    ''' <summary>
    ''' Selection for export 0 = all records; 1 = filtered records
    ''' </summary>
    ''' <remarks></remarks>
    Public DataFilter As Integer
    ''' <summary>
    ''' 0 = select all records that match; 1 = select all records that meet any filter criteria
    ''' </summary>
    ''' <remarks></remarks>
    Public FilterOrCriteria As Boolean

End Structure
