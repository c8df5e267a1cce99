Public Structure Type_ImportDate

    Public DateFormat As String
    Public ValidFormat As Boolean
    Public DateDelimiter As String
    Public DayPosition As Integer
    Public MonthPosition As Integer
    Public YearPosition As Integer
    'Hold information regarding the date structure
    Public HasCentury As Boolean
    Public RecentYears As Boolean

End Structure

''' <summary>
''' The Current members hold working values. Because this is a value type, changing them on a
''' copy, such as a For Each variable, leaves the stored element unchanged.
''' </summary>
Public Structure Type_ImportNormalFields

    Public CalnevioDescription As String
    Public LocalFieldName As String
    Public LocalFieldNumber As Integer
    Public LocalStartPosition As Integer
    Public LocalFieldLength As Integer
    Public LocalFieldType As Integer
    Public LocalFixedValue As String
    Public DateField As Type_ImportDate

    'Temporary values to hold values
    Public CurrentLocalValue As String
    Public CurrentCalnevioText As String
    ''' <summary>
    ''' Holds Date.MinValue until a value is assigned.
    ''' </summary>
    Public CurrentCalnevioDate As Date
    Public CurrentCalnevioBoolean As Boolean

    'Export settings - whether to export the field if it's included in the export file and displayed in data grid
    Public IncludeInExport As Boolean
    Public IncludeInDisplay As Boolean

End Structure


''' <summary>
''' Both members are held by value. To edit one through a list element, read the whole item,
''' change it and write it back.
''' </summary>
Public Structure Type_ImportExportFields

    Public ExportField As DataField
    Public ImportField As Type_ImportNormalFields

End Structure
