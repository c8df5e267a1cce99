' Holds the settings for a DHIS2 export: a parent org unit ID with its level, three output file
' names and a metadata file name.
Namespace DHIS2
    Public Structure Options
        Public ParentOrgUnitID As String
        Public ParentOrgUnitLevel As Integer
        Public OutputFileName1 As String
        Public OutputFileName2 As String
        Public OutputFileName3 As String
        Public MetadataFileName As String

        ''' <summary>
        ''' Takes the structure ByRef so the caller's own copy is reset, to empty strings and level
        ''' 1.
        ''' </summary>
        Public Shared Sub Initailize(ByRef options_ As Options)
            options_.ParentOrgUnitID = String.Empty
            options_.ParentOrgUnitLevel = 1
            options_.OutputFileName1 = String.Empty
            options_.OutputFileName2 = String.Empty
            options_.OutputFileName3 = String.Empty
            options_.MetadataFileName = String.Empty
        End Sub
    End Structure
End Namespace
