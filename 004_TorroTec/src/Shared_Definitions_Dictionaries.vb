Imports System.Runtime.CompilerServices

''' <summary>
''' One layout serves organism, antibiotic and location entries. Members of a group that a
''' dictionary never sets stay Nothing, or False for DictNhsnSendToCDC.
''' </summary>
Public Structure DictionaryInfoEntry

    'Organism dictionary
    Public DictLocalCode As String
    Public DictCalnevioCode As String
    Public DictCalnevioOrganismType As String
    Public DictCalnevioOrganismFlags As String
    Public DictCalnevioSpecimenNumber As String

    'Antibiotic Dictionary
    Public DictCalnevioAntibioticName As String
    Public DictCalnevioDiskPotency As String

    'Location dictionary
    Public DictCalnevioInstitutionCode As String
    Public DictCalnevioDepartmentCode As String
    Public DictCalnevioLocationType As String
    Public DictNhsnLocationCode As String
    Public DictNhsnSendToCDC As Boolean

    'Extra Information
    Public DictFullText As String

End Structure

Public Structure DictionaryInfo

    Public DictListType As String

    Public DictFileFormat As String

    Public DictFieldName As String
    Public DictFieldNumber As Integer

    Public DictFieldNameCalnevioCode As String
    Public DictFieldNameCalnevioCodeMaxLength As Integer
    Public DictFieldNameDescription As String

    Public DictFilePath As String
    Public DictFileName As String
    Public DictFileNameBase As String
    Public DictVersion As String
    Public DictNumFields As Integer
    ''' <summary>
    ''' A new DictionaryInfo holds the null character here until a delimiter is assigned.
    ''' </summary>
    Public DictFieldDelimiter As Char

    Public DictFieldNameLocalCode As String
    Public DictFieldNumLocalCode As Integer

    Public DictFieldNumCalnevioCode As Integer
    Public DictFieldNumCalnevioOrganismFlag As Integer
    Public DictFieldNumCalnevioSpecimenTypeNumber As Integer

    Public DictFieldNumCalnevioInstitutionCode As Integer
    Public DictFieldNumCalnevioDepartmentCode As Integer
    Public DictFieldNumCalnevioLocationType As Integer

    Public DictFieldNumNhsnLocationCode As Integer
    Public DictFieldNumNhsnLocationSave As Integer

    Public DictFieldNumDescription As Integer

End Structure

''' <summary>
''' Class for holding information about a single organism
''' </summary>
''' <remarks></remarks>
Public Structure Type_Organism

    ''' <summary>
    ''' Members declared with Dim in a Structure are Public, so these can be reached like the
    ''' Public fields elsewhere.
    ''' </summary>
    Dim CalnevioOrganismCode As String '---This is the Calnevio code
    Dim CalnevioOrganismName As String
    ''' <summary>
    ''' Bacteria, Anaerobe, Fungus, Candida
    ''' </summary>
    ''' <remarks></remarks>
    Dim CalnevioOrganismType As String
    ''' <summary>
    ''' Genus
    ''' </summary>
    ''' <remarks></remarks>
    Dim CalnevioOrganismGenus As String
    Dim CalnevioOrganismGroup As String
    Dim CalnevioOrganismStatus As String
    Dim CalnevioOrganismCommon As Boolean  '--This is code that is not an official CALNEVIO code

End Structure

''' <summary>
''' Class for holding information about a single specimen source
''' </summary>
''' <remarks></remarks>
Public Structure Type_Specimen

    ''' <summary>
    ''' As in Type_Organism, Dim makes these members Public.
    ''' </summary>
    Dim SpecimenCode As String
    Dim SpecimenCodeEnglish As String
    Dim SpecimenName As String
    Dim SpecimenNameEnglish As String
    ''' <summary>
    ''' Stored as a String, so it must be converted before any numeric comparison.
    ''' </summary>
    Dim SpecimenTypeNumber As String
    Dim ShortList As String

End Structure
