''' <summary>
''' Builds Organism records for eight organism groups. Each pairs a three-letter abbreviation with
''' the code and localized text read from OrganismTypeCodes at the time of the call, plus an integer
''' from 0 to 7. GetOrganismTypes gathers all eight into one array, placing each at the index given
''' by its TypeValue, so an array position equals that type number.
''' </summary>
Public Class OrganismTypes
    Public Shared ReadOnly Property GramPositiveOrganisms() As Organism
        Get
            ' Every read creates a new Organism and re-reads OrganismTypeCodes, so its text
            ' follows the current resource culture without any reset.
            Return New Organism("GM+", OrganismTypeCodes.GramPositiveOrganisms.Code, 0, OrganismTypeCodes.GramPositiveOrganisms.Text, "", "")
        End Get
    End Property

    Public Shared ReadOnly Property GramNegativeOrganisms() As Organism
        Get
            Return New Organism("GM-", OrganismTypeCodes.GramNegativeOrganisms.Code, 1, OrganismTypeCodes.GramNegativeOrganisms.Text, "", "")
        End Get
    End Property

    Public Shared ReadOnly Property Anaerobes() As Organism
        Get
            Return New Organism("ANA", OrganismTypeCodes.Anaerobes.Code, 2, OrganismTypeCodes.Anaerobes.Text, "", "")
        End Get
    End Property

    Public Shared ReadOnly Property Mycobacteria() As Organism
        Get
            Return New Organism("MYC", OrganismTypeCodes.Mycobacteria.Code, 3, OrganismTypeCodes.Mycobacteria.Text, "", "")
        End Get
    End Property

    Public Shared ReadOnly Property Fungi() As Organism
        Get
            Return New Organism("FUN", OrganismTypeCodes.Fungi.Code, 4, OrganismTypeCodes.Fungi.Text, "", "")
        End Get
    End Property

    Public Shared ReadOnly Property Parasites() As Organism
        Get
            Return New Organism("PAR", OrganismTypeCodes.Parasites.Code, 5, OrganismTypeCodes.Parasites.Text, "", "")
        End Get
    End Property

    Public Shared ReadOnly Property OtherBacteria() As Organism
        Get
            Return New Organism("OTB", OrganismTypeCodes.OtherBacteria.Code, 6, OrganismTypeCodes.OtherBacteria.Text, "", "")
        End Get
    End Property

    Public Shared ReadOnly Property OtherOrganisms() As Organism
        Get
            Return New Organism("OTH", OrganismTypeCodes.OtherOrganisms.Code, 7, OrganismTypeCodes.OtherOrganisms.Text, "", "")
        End Get
    End Property

    ''' <summary>
    ''' Returns a new array on every call. Unlike the DefaultList properties, nothing is cached and
    ''' there is no placeholder slot.
    ''' </summary>
    Public Shared Function GetOrganismTypes() As Organism()

        ' Eight slots, indices 0 to 7, because Visual Basic array bounds are inclusive.
        Dim types(7) As Organism
        ' Each property is read twice here, once for its TypeValue and once for the stored value,
        ' so two separate instances are created. A TypeValue outside 0 to 7 throws
        ' IndexOutOfRangeException. Two entries sharing a TypeValue would leave the later one in
        ' that slot and another slot Nothing.
        types(OrganismTypes.GramPositiveOrganisms.TypeValue) = OrganismTypes.GramPositiveOrganisms
        types(OrganismTypes.GramNegativeOrganisms.TypeValue) = OrganismTypes.GramNegativeOrganisms
        types(OrganismTypes.Anaerobes.TypeValue) = OrganismTypes.Anaerobes
        types(OrganismTypes.Mycobacteria.TypeValue) = OrganismTypes.Mycobacteria
        types(OrganismTypes.Fungi.TypeValue) = OrganismTypes.Fungi
        types(OrganismTypes.Parasites.TypeValue) = OrganismTypes.Parasites
        types(OrganismTypes.OtherBacteria.TypeValue) = OrganismTypes.OtherBacteria
        types(OrganismTypes.OtherOrganisms.TypeValue) = OrganismTypes.OtherOrganisms

        Return types
    End Function
End Class
