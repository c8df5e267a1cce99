''' <summary>
''' RSF file structure
''' </summary>
Public Structure Type_ImportFileStructure

    Dim FileFormat As String

    'The import file has a header ?
    Dim Header As Boolean

    'is each antibiogram line in a separate row
    Dim SingleRows As Boolean

    Dim FieldDelimiter As String

    ' same order of the fields in each antibiogram ?
    Dim VariableSequence As Boolean

    'controls whether muliple methods per line are present
    Dim MultipleMethodsPerLine As Boolean

    '(MIC, disk, ETEST) - is this method used in file?,
    ' if mutiple all separated by comma
    Dim MethodTested() As Boolean

    ' true if this file is raw sensititity file
    Dim HasAntibioticResults As Boolean
    Dim TestGuidelines As String

    Dim Proprietary As Boolean
    Dim ProprietaryFixed As Boolean

    'Disk Directory
    Dim DataFileLocation As String

    'Disk Name
    Dim DataFileName As String

    Dim DataTableName As String


    'this one is not used because we utilize record dialect settings in the settings file
    Dim FileOrigin As String
    Dim CodePage As Integer

    Public Sub Initialize()
        ' This gives three slots, 0 to 2, so the TestCodes values Zone through ETest can serve as
        ' indexes but None (-1) cannot. Calling it again replaces the array and clears every flag
        ' to False.
        ReDim MethodTested(2) ' Zone, MIC, ETEST

    End Sub

End Structure
