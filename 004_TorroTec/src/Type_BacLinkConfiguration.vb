''' <summary>
''' CALNEVIO RSF Configuration Type
''' </summary>
Public Structure Type_BacLinkConfiguration

    Dim Version As String
    Dim ConfigurationFilePath As String
    Dim ConfigurationFileName As String
    Dim CountryCode As String
    Dim LaboratoryCode As String
    Dim LaboratoryName As String
    Dim NhsnLaboratory As Boolean

    ''' <summary>
    ''' ImportFile is a structure held by value, so copying a configuration copies its fields,
    ''' though the MethodTested array inside stays shared between the copies.
    ''' </summary>
    Dim ImportFile As Type_ImportFileStructure
    Dim ExportFile As Type_ExportFileStructure

    Dim BirthDate As Type_ImportDate
    Dim DateAdmission As Type_ImportDate
    Dim SpecimenDate As Type_ImportDate
    Dim DateFinalized As Type_ImportDate

    Dim OrganismDictionary As DictionaryInfo
    Dim SpecimenDictionary As DictionaryInfo
    Dim LocationDictionary As DictionaryInfo
    Dim AntibioticDictionary As DictionaryInfo
    Dim UseAntibioticDictionary As Boolean

    Dim MaleCodes As String
    Dim FemaleCodes As String
    Dim BetaPositiveCodes As String
    Dim BetaNegativeCodes As String
    Dim DiskCodes As String
    Dim MicCodes As String

    ' in version 5
    Dim ETestCodes As String

    Dim ResistantCodes As String
    Dim IntermediateCodes As String
    Dim SusceptibleCodes As String
    Dim DiskZeroIsSixMM As Boolean
    Dim IfRepeatAntibioticThenNewIsolate As Boolean
    Dim DictionaryFileOrigin As String
    Dim DictionaryFileCodePage As Integer


    ''' <summary>
    ''' Only ImportFile is prepared: its MethodTested array gets three flags (Zone, MIC, ETest);
    ''' every other field keeps its default of Nothing, False or 0, so callers must set them before
    ''' use.
    ''' </summary>
    Public Sub Initialize()
        ImportFile.Initialize()
    End Sub

End Structure
