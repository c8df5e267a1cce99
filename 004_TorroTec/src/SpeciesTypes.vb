''' <summary>
''' Holds a lazily cached species-type list that is always empty; ResetLanguage clears it so the
''' next DefaultList read allocates a new empty array.
''' </summary>
Public Class SpeciesTypes
    Public Shared Sub ResetLanguage()
        InternalSpeciesList = Nothing
    End Sub

    Private Shared Property InternalSpeciesList As CodeText()
    ''' <summary>
    ''' Empty list of species type
    ''' </summary>
    Public Shared ReadOnly Property DefaultList() As CodeText()
        Get
            If InternalSpeciesList Is Nothing Then InternalSpeciesList = New CodeText() {}
            Return InternalSpeciesList
        End Get
    End Property
End Class
