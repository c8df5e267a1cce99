' Holds the settings for one filter criterion. It has separate groups of fields for text, date,
' age, text-range and antibiotic-result filters, and it lists the kinds of susceptibility summary.
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions

Public Structure Criteria

    Public CriteriaFoundInFile As Boolean
    Public FieldName As String              'Database field name for category
    Public VariableFieldNumber As Integer

    'Text filter
    Public DisplayText As String
    Public DisplayTextEnglish As String
    Public ExcludeIsolate As Boolean
    Public TextValues As String
    ''' <summary>
    ''' The set and the pattern list start as Nothing in a new value, and a copy of the structure
    ''' shares them.
    ''' </summary>
    Public TextValueLookup As HashSet(Of String)
    Public TextValueLookupPatterns As List(Of Regex)

    'Date filter
    Public StartDate As Date
    Public EndDate As Date

    'Age filter
    Public StartAge As String
    Public EndAge As String

    'Text range filter - presumed text
    Public StartTextRange As String
    Public EndTextRange As String

    'Antibiotic Test Result Filter
    Public AntibioticNumber As Integer
    Public AntibioticNumbers() As Integer
    Public AntibioticComparisonType As Integer
    Public AntibioticComparisonValue As Single

End Structure

''' <summary>
''' The members take the values 0 to 3 in the order they are declared.
''' </summary>
Public Enum SusceptibilitySummaryTypes
    Susceptible
    Resistant
    NonSusceptible
    NonResistant
End Enum
