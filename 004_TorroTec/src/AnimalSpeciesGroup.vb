''' <summary>
''' Defines the animal group choices as code/text pairs: each has a fixed three-letter code and
''' display text taken from the resource class. DefaultList builds these pairs once into a cached
''' array, with an empty first slot, for use as a filter list. ResetLanguage drops that cache, so
''' the next DefaultList read builds new pairs with freshly read resource text. The individual
''' properties are never cached.
''' </summary>
Public Class AnimalSpeciesGroup
  ''' <summary>
  ''' Every getter below follows this pattern. It builds a new CodeText on each read, pairing a
  ''' constant code with the resource text evaluated at that moment, so the code stays stable while
  ''' the text can differ between reads.
  ''' </summary>
  Public Shared ReadOnly Property Aerial As CodeText
    Get
      Dim result As New CodeText("AER", TorroTec_Resources.Resources.Aerial)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Aquatic As CodeText
    Get
      Dim result As New CodeText("AQU", TorroTec_Resources.Resources.Aquatic)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Birds As CodeText
    Get
      Dim result As New CodeText("BIR", TorroTec_Resources.Resources.Birds)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Camelidae As CodeText
    Get
      Dim result As New CodeText("CAM", TorroTec_Resources.Resources.Camelidae)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Caprine As CodeText
    Get
      Dim result As New CodeText("CAP", TorroTec_Resources.Resources.Caprine)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Cervidae As CodeText
    Get
      Dim result As New CodeText("CER", TorroTec_Resources.Resources.Cervidae)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Crustacean As CodeText
    Get
      Dim result As New CodeText("CRU", TorroTec_Resources.Resources.Crustacean)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Equine As CodeText
    Get
      Dim result As New CodeText("EQU", TorroTec_Resources.Resources.Equine)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Feline As CodeText
    Get
      Dim result As New CodeText("FEL", TorroTec_Resources.Resources.Feline)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Fish As CodeText
    Get
      Dim result As New CodeText("FIS", TorroTec_Resources.Resources.Fish)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Insects As CodeText
    Get
      Dim result As New CodeText("INS", TorroTec_Resources.Resources.Insects)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Lagomorphs As CodeText
    Get
      Dim result As New CodeText("LAG", TorroTec_Resources.Resources.Lagomorphs)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Mammal As CodeText
    Get
      Dim result As New CodeText("MAM", TorroTec_Resources.Resources.Mammal)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Mollusc As CodeText
    Get
      Dim result As New CodeText("MOL", TorroTec_Resources.Resources.Mollusc)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Reptiles As CodeText
    Get
      Dim result As New CodeText("REP", TorroTec_Resources.Resources.Reptiles)
      Return result
    End Get
  End Property
  ''' <summary>
  ''' Other is declared between Reptiles and Shellfish, but DefaultList places it last.
  ''' </summary>
  Public Shared ReadOnly Property Other As CodeText
    Get
      Dim result As New CodeText("OTH", TorroTec_Resources.Resources.Other)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Shellfish As CodeText
    Get
      Dim result As New CodeText("SHF", TorroTec_Resources.Resources.Shellfish)
      Return result
    End Get
  End Property
  Public Shared ReadOnly Property Terrestrial As CodeText
    Get
      Dim result As New CodeText("TER", TorroTec_Resources.Resources.Terrestrial)
      Return result
    End Get
  End Property
  ''' <summary>
  ''' Clears the cache only. The next DefaultList read rebuilds all entries and re-reads their
  ''' resource text; until then, the cached array keeps whatever text it was built with.
  ''' </summary>
  Public Shared Sub ResetLanguage()
    InternalDefaultList = Nothing
  End Sub
  ''' <summary>
  ''' Backing cache for DefaultList. Nothing means the list has not been built yet, or was cleared
  ''' by ResetLanguage.
  ''' </summary>
  Private Shared Property InternalDefaultList As CodeText() = Nothing
  Public Shared ReadOnly Property DefaultList As CodeText()
    Get
      ' All is required for the filters for now
      If (InternalDefaultList Is Nothing) Then
        ' Slot 0 is Nothing and stands for the "All" choice mentioned above, so consumers must
        ' allow a null entry. The other 18 slots hold each group exactly once, with Caprine before
        ' Camelidae and Other last. The same array is returned on every read, so changes a caller
        ' makes to it stay in the cache.
        InternalDefaultList = {Nothing, Aerial, Aquatic, Birds, Caprine, Camelidae, Cervidae, Crustacean, Equine, Feline, Fish, Insects, Lagomorphs, Mammal, Mollusc, Reptiles, Shellfish, Terrestrial, Other}
      End If
      Return InternalDefaultList
    End Get
  End Property
End Class
