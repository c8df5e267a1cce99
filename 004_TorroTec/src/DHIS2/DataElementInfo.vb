Namespace DHIS2
''' <summary>
''' Shared read-only value-type strings; Boolean_ and Date_ end in an underscore because Boolean and
''' Date are Visual Basic keywords.
''' </summary>
Public Class DataElementValueTypes
    Public Shared ReadOnly Property Text As String = "TEXT"
    Public Shared ReadOnly Property Number As String = "NUMBER"
    Public Shared ReadOnly Property Boolean_ As String = "BOOLEAN"
    Public Shared ReadOnly Property Date_ As String = "DATE"
End Class
Public Class DataElementInfo
    ''' <summary>
    ''' Copies all six arguments into read-only auto-properties, so an instance cannot change after
    ''' construction; when categoryComboUid_ is omitted, CategoryComboUID is an empty string.
    ''' </summary>
    Public Sub New(uid_ As String, fullName_ As String, aggregationType_ As String, domainType_ As String, valueType_ As String, Optional categoryComboUid_ As String = "")
        UID = uid_
        FullName = fullName_
        AggregationType = aggregationType_
        DomainType = domainType_
        ValueType = valueType_
        CategoryComboUID = categoryComboUid_
    End Sub
    Public ReadOnly Property UID As String
    Public ReadOnly Property FullName As String
    Public ReadOnly Property AggregationType As String
    Public ReadOnly Property DomainType As String
    ''' <summary>
    ''' Holds whatever string the caller passed; nothing here checks it against
    ''' DataElementValueTypes.
    ''' </summary>
    Public ReadOnly Property ValueType As String
    Public ReadOnly Property CategoryComboUID As String
End Class
End Namespace
