''' <summary>
''' Represents information about the general category of a patient
''' </summary>
Public Class PatientTypes

    ''' <summary>
    ''' Adult patient
    ''' </summary>
    Public Shared ReadOnly Property Adult() As CodeText
        Get
            ' As with the species codes, each read builds a new CodeText, so the label reflects
            ' the resources at the time of the call.
            Dim newPP As New CodeText("adu", TorroTec_Resources.Resources.Adult)
            Return newPP
        End Get
    End Property
    ''' <summary>
    ''' Pediatric patient
    ''' </summary>
    Public Shared ReadOnly Property Pediatric() As CodeText
        Get
            Dim newPP As New CodeText("ped", TorroTec_Resources.Resources.Pediatric)
            Return newPP
        End Get
    End Property
    ''' <summary>
    ''' Newborn patient
    ''' </summary>
    Public Shared ReadOnly Property Newborn() As CodeText
        Get
            Dim newPP As New CodeText("new", TorroTec_Resources.Resources.Newborn)
            Return newPP
        End Get
    End Property
    ''' <summary>
    ''' Geriatric patient
    ''' </summary>
    Public Shared ReadOnly Property Geriatric() As CodeText
        Get
            Dim newPP As New CodeText("ger", TorroTec_Resources.Resources.Geriatric)
            Return newPP
        End Get
    End Property
    ''' <summary>
    ''' Young animal
    ''' </summary>
    Public Shared ReadOnly Property Young() As CodeText
        Get
            Dim newPP As New CodeText("you", TorroTec_Resources.Resources.Young)
            Return newPP
        End Get
    End Property
    ''' <summary>
    ''' Mixed group of animals
    ''' </summary>
    Public Shared ReadOnly Property Mixed() As CodeText
        Get
            Dim newPP As New CodeText("mix", TorroTec_Resources.Resources.Mixed)
            Return newPP
        End Get
    End Property
    ''' <summary>
    ''' Unknown patient category
    ''' </summary>
    Public Shared ReadOnly Property Unknown() As CodeText
        Get
            Dim newPP As New CodeText("unk", TorroTec_Resources.Resources.Unknown)
            Return newPP
        End Get
    End Property
    ''' <summary>
    ''' Other patient category
    ''' </summary>
    Public Shared ReadOnly Property Other() As CodeText
        Get
            Dim newPP As New CodeText("oth", TorroTec_Resources.Resources.Other)
            Return newPP
        End Get
    End Property
    ''' <summary>
    ''' Resets language for patient types to the selected language
    ''' </summary>
    Public Shared Sub ResetLanguage()
        ' Clears only the patient-type caches. Lists already returned keep their old labels until
        ' the property is read again.
        InternalHumanList = Nothing
        InternalAnimalList = Nothing
        InternalUnspecifiedList = Nothing
    End Sub
    Private Shared Property InternalHumanList As CodeText()
    ''' <summary>
    ''' List of patient types for human species
    ''' </summary>
    Public Shared ReadOnly Property Human() As CodeText()
        Get
            If InternalHumanList Is Nothing Then
                ' Upper bound 6 gives 7 slots. The blank entry sits at index 0, followed by the
                ' ages from youngest to oldest, then Unknown and Other. Young is left out of this
                ' list, and Pediatric and Geriatric are left out of the animal list. DefaultList
                ' carries all seven codes.
                InternalHumanList = New CodeText(6) {New CodeText(), Newborn, Pediatric, Adult, Geriatric,
                                                              Unknown, Other}
            End If
            Return InternalHumanList
        End Get
    End Property

    Private Shared Property InternalAnimalList As CodeText()
    ''' <summary>
    ''' List of patient types for animal species
    ''' </summary>
    Public Shared ReadOnly Property Animal() As CodeText()
        Get
            If InternalAnimalList Is Nothing Then
                ' Upper bound 5 gives 6 slots: the blank entry plus five codes.
                InternalAnimalList = New CodeText(5) {New CodeText(), Newborn, Young, Adult, Unknown, Other}
            End If
            Return InternalAnimalList
        End Get
    End Property

    Private Shared Property InternalUnspecifiedList As CodeText()
    ''' <summary>
    ''' Unspecified list of patient types
    ''' </summary>
    Public Shared ReadOnly Property DefaultList() As CodeText()
        Get
            If InternalUnspecifiedList Is Nothing Then
                ' Upper bound 7 gives 8 slots: the blank entry followed by the union of the human
                ' and animal lists.
                InternalUnspecifiedList = New CodeText(7) {New CodeText(), Newborn, Pediatric, Young, Adult,
                                                                    Geriatric, Unknown, Other}
            End If
            Return InternalUnspecifiedList
        End Get
    End Property

End Class
