' Fixed text codes for the four specimen types, each value matching its property name in capitals.
Namespace GLASS.Library
    Public Class SpecimenTypes
        Public Shared ReadOnly Property BLOOD As String = "BLOOD"
        Public Shared ReadOnly Property URINE As String = "URINE"
        Public Shared ReadOnly Property STOOL As String = "STOOL"
        Public Shared ReadOnly Property GENITAL As String = "GENITAL"
    End Class
End Namespace
