''' <summary>
''' Holds descriptive fields for one organism record as plain properties. The constructor fills six
''' of them and leaves the rest as empty strings.
''' </summary>
Public Structure Organism

    Public Property Code As String
    Public Property ReplacedBy As String
    Public Property Name As String
    Public Property GenusCode As String
    Public Property GenusName As String
    Public Property TypeValue As Integer
    Public Property TypeString As String
    Public Property Group As String
    Public Property SnomedCode As String
    Public Property SnomedText As String
    Public Property DynamicGroupCode As String

    ''' <summary>
    ''' Sets every string property to String.Empty and TypeValue to 0, instead of the Nothing a
    ''' structure's strings get by default.
    ''' </summary>
    Public Sub Initialize()

        Code = String.Empty
        ReplacedBy = String.Empty
        Name = String.Empty
        GenusCode = String.Empty
        GenusName = String.Empty
        TypeValue = 0
        TypeString = String.Empty
        Group = String.Empty
        SnomedCode = String.Empty
        SnomedText = String.Empty
        DynamicGroupCode = String.Empty

    End Sub

    Public Sub New(code_ As String,
                   typeString_ As String,
                   typeValue_ As Integer,
                   name_ As String,
                   Optional dynamicGroupCode_ As String = "",
                   Optional replacedBy_ As String = "")

        ' Runs first so GenusCode, GenusName, Group, SnomedCode and SnomedText, which this
        ' constructor does not set, end up empty rather than Nothing.
        Initialize()

        Code = code_
        ReplacedBy = replacedBy_
        TypeString = typeString_
        TypeValue = typeValue_
        Name = name_
        DynamicGroupCode = dynamicGroupCode_

    End Sub

End Structure
