''' <summary>
''' CodeList and CodeDictionary are held by value. DictionaryInfo has only String, Integer and
''' Char members, so assigning one to the other gives a fully independent copy.
''' </summary>
Public Structure DataField

    Public dbName As String 'field name in the export file
    Public Description As String
    Public dbLength As Int32
    Public dbScale As Int32
    Public dbType As String
    Public Category As String 'part of a Rit-it category
    '----------------OPTIONAL FIELD (USED FOR SPECIAL PURPOSES)---------------------'
    Public Human As Boolean  'if the field is also a Human field
    Public Animal As Boolean 'if the field is also an Animal field
    Public Food As Boolean 'if the field is also a Food field
    Public Feed As Boolean 'if the field is part of Nar, List or Extra fields
    Public Plant As Boolean 'if field is also part of plant
    Public Environment As Boolean 'if field is also part of Environment
    '----------------OPTIONAL LOOKUP LISTS (USED IN VB OR CALNEVIO PROGRAM)------'
    Public CodeList As DictionaryInfo
    Public IsolateListing As Boolean  '---Special field for Special_CSV process - display count
    Public CodeDictionary As DictionaryInfo '---CALNEVIO formatting
    Public Indexed As Boolean

End Structure
