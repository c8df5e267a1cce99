' Defines localized code lists for organism groups, specimen reasons and animal types, plus
' helpers that turn such lists into tab-separated strings for a list of strings or a Windows Forms
' ListBox. Each entry pairs a short fixed code with display text read from TorroTec_Resources.
' Every code property builds a fresh CodeText on each read, so its text follows whatever resource
' culture is current at that moment. Each DefaultList caches one array whose first slot is a
' parameterless CodeText, and CodeListLibrary skips that slot when filling lists. After the UI
' language changes, ResetLanguage must be called so the next DefaultList read rebuilds the array
' with the new texts.
Imports System.Windows.Forms

''' <summary>
''' OrganismTypes reads its codes and texts from here, so changing a code in this class also changes
''' the matching Organism record.
''' </summary>
Public Class OrganismTypeCodes
    ''' <summary>
    ''' Cache behind DefaultList; Nothing means the array is rebuilt on the next read.
    ''' </summary>
    Private Shared InternalDefaultList() As CodeText

    Public Shared ReadOnly Property GramPositiveOrganisms() As CodeText
        Get
            ' A new instance is built on every read, so the text comes from the resources' current
            ' culture rather than the culture in effect at startup.
            Return New CodeText("+", TorroTec_Resources.Resources.GramPositiveOrganisms)
        End Get
    End Property

    Public Shared ReadOnly Property GramNegativeOrganisms() As CodeText
        Get
            Return New CodeText("-", TorroTec_Resources.Resources.GramNegativeOrganisms)
        End Get
    End Property

    Public Shared ReadOnly Property Anaerobes() As CodeText
        Get
            Return New CodeText("a", TorroTec_Resources.Resources.Anaerobes)
        End Get
    End Property

    Public Shared ReadOnly Property Mycobacteria() As CodeText
        Get
            Return New CodeText("m", TorroTec_Resources.Resources.Mycobacteria)
        End Get
    End Property

    Public Shared ReadOnly Property Fungi() As CodeText
        Get
            Return New CodeText("f", TorroTec_Resources.Resources.Fungi)
        End Get
    End Property

    Public Shared ReadOnly Property Insect() As CodeText
        Get
            Return New CodeText("i", TorroTec_Resources.Resources.Insect)
        End Get
    End Property

    Public Shared ReadOnly Property Parasites() As CodeText
        Get
            Return New CodeText("w", TorroTec_Resources.Resources.Parasites)
        End Get
    End Property

    Public Shared ReadOnly Property Virus() As CodeText
        Get
            Return New CodeText("v", TorroTec_Resources.Resources.Virus)
        End Get
    End Property

    Public Shared ReadOnly Property OtherBacteria() As CodeText
        Get
            Return New CodeText("b", TorroTec_Resources.Resources.OtherBacteria)
        End Get
    End Property

    Public Shared ReadOnly Property OtherOrganisms() As CodeText
        Get
            Return New CodeText("o", TorroTec_Resources.Resources.OtherOrganisms)
        End Get
    End Property

    ''' <summary>
    ''' Drops only the cached list; the individual code properties need no reset because they read
    ''' the resources on every access.
    ''' </summary>
    Public Shared Sub ResetLanguage()
        InternalDefaultList = Nothing
    End Sub
    Public Shared ReadOnly Property DefaultList() As CodeText()
        Get
            ' Lazy build: the first read after startup or after ResetLanguage creates the array,
            ' and later reads return that same array instance.
            If InternalDefaultList Is Nothing Then
                ' Slot 0 holds a parameterless CodeText ahead of the real codes, and the list
                ' helpers skip exactly this slot. The eight codes after it follow the same order
                ' as the TypeValue numbers 0 to 7 used in OrganismTypes.
                InternalDefaultList = New CodeText() {New CodeText(), GramPositiveOrganisms,
                                                    GramNegativeOrganisms, Anaerobes,
                                                    Mycobacteria, Fungi,
                                                    Parasites, OtherBacteria, OtherOrganisms}
            End If
            Return InternalDefaultList
        End Get
    End Property

End Class

''' <summary>
''' Codes here are one to four characters long ("v", "spe", "asae"). "v", "f" and "o" also appear in
''' OrganismTypeCodes with other meanings, so a code only has meaning together with its list.
''' </summary>
Public Class SpecimenReasons
    Public Shared ReadOnly Property Diagnostic() As CodeText
        Get
            Return New CodeText("d", TorroTec_Resources.Resources.Diagnostic)
        End Get
    End Property

    Public Shared ReadOnly Property RoutineScreening() As CodeText
        Get
            Return New CodeText("s", TorroTec_Resources.Resources.RoutineScreening)
        End Get
    End Property

    Public Shared ReadOnly Property SpecialScreening() As CodeText
        Get
            Return New CodeText("spe", TorroTec_Resources.Resources.SpecialScreening)
        End Get
    End Property

    Public Shared ReadOnly Property OutbreakInvestigation() As CodeText
        Get
            Return New CodeText("out", TorroTec_Resources.Resources.OutbreakInvestigation)
        End Get
    End Property

    Public Shared ReadOnly Property Surveillance() As CodeText
        Get
            Return New CodeText("v", TorroTec_Resources.Resources.Surveillance)
        End Get
    End Property

    Public Shared ReadOnly Property FollowUp() As CodeText
        Get
            Return New CodeText("f", TorroTec_Resources.Resources.FollowUp)
        End Get
    End Property

    Public Shared ReadOnly Property Laboratory() As CodeText
        Get
            Return New CodeText("l", TorroTec_Resources.Resources.Laboratory)
        End Get
    End Property

    Public Shared ReadOnly Property Research() As CodeText
        Get
            Return New CodeText("r", TorroTec_Resources.Resources.Research)
        End Get
    End Property

    Public Shared ReadOnly Property Other() As CodeText
        Get
            Return New CodeText("o", TorroTec_Resources.Resources.Other)
        End Get
    End Property

    Public Shared ReadOnly Property Unknown() As CodeText
        Get
            Return New CodeText("u", TorroTec_Resources.Resources.Unknown)
        End Get
    End Property

    Public Shared ReadOnly Property Protocol1() As CodeText
        Get
            ' The number is appended to the localized word, so a Protocol resource of "Protocol"
            ' gives "Protocol 1". All three protocol entries share that one resource string.
            Return New CodeText("p1", TorroTec_Resources.Resources.Protocol & " 1")
        End Get
    End Property

    Public Shared ReadOnly Property Protocol2() As CodeText
        Get
            Return New CodeText("p2", TorroTec_Resources.Resources.Protocol & " 2")
        End Get
    End Property

    Public Shared ReadOnly Property Protocol3() As CodeText
        Get
            Return New CodeText("p3", TorroTec_Resources.Resources.Protocol & " 3")
        End Get
    End Property

    Public Shared ReadOnly Property AmrSurveillanceInHealthyAnimals() As CodeText
        Get
            Return New CodeText("ash", TorroTec_Resources.Resources.AmrSurveillanceInHealthyAnimals)
        End Get
    End Property

    Public Shared ReadOnly Property AmrSurveillanceInDiseasedLivestockAndPoultry() As CodeText
        Get
            Return New CodeText("asd", TorroTec_Resources.Resources.AmrSurveillanceInDiseasedLivestockAndPoultry)
        End Get
    End Property

    Public Shared ReadOnly Property AmrSurveillanceInAquaticAnimals() As CodeText
        Get
            Return New CodeText("asa", TorroTec_Resources.Resources.AmrSurveillanceInAquaticAnimals)
        End Get
    End Property

    Public Shared ReadOnly Property AmrSurveillanceInAnimalEnvironment() As CodeText
        Get
            Return New CodeText("asae", TorroTec_Resources.Resources.AmrSurveillanceInAnimalEnvironment)
        End Get
    End Property

    ''' <summary>
    ''' Clears the cache so the next DefaultList read picks up texts in the current language.
    ''' </summary>
    Public Shared Sub ResetLanguage()
        InternalDefaultList = Nothing
    End Sub

    ''' <summary>
    ''' Auto-implemented shared property used as the cache. It starts as Nothing, which triggers the
    ''' first build.
    ''' </summary>
    Private Shared Property InternalDefaultList() As CodeText()
    Public Shared ReadOnly Property DefaultList() As CodeText()
        Get
            If InternalDefaultList Is Nothing Then
                ' The parameterless placeholder sits in slot 0, followed by 17 reasons, making 18
                ' elements in all.
                InternalDefaultList = New CodeText() _
                    {New CodeText(), Diagnostic, RoutineScreening,
                    SpecialScreening, OutbreakInvestigation, Surveillance,
                    FollowUp, Laboratory, Research, Other, Unknown,
                    Protocol1, Protocol2, Protocol3,
                    AmrSurveillanceInHealthyAnimals,
                    AmrSurveillanceInDiseasedLivestockAndPoultry,
                    AmrSurveillanceInAquaticAnimals,
                    AmrSurveillanceInAnimalEnvironment}
            End If
            Return InternalDefaultList
        End Get
    End Property
End Class
''' <summary>
''' Stateless helpers that turn CodeText arrays shaped like the DefaultList arrays into display
''' strings.
''' </summary>
Public NotInheritable Class CodeListLibrary
    ''' <summary>
    ''' Appends one formatted string per code after any existing entries. The first element is
    ''' always skipped because DefaultList arrays keep their placeholder there. An array of zero or
    ''' one element adds nothing, and Nothing for codes makes Skip throw ArgumentNullException.
    ''' </summary>
    Public Shared Sub AddCodesToValueList(ByVal codes() As CodeText,
                                          ByVal valueList As List(Of String))
        For Each code In codes.Skip(1)
            valueList.Add(FormatValue(code.Code, code.Text))
        Next
    End Sub

    ''' <summary>
    ''' Works like AddCodesToValueList but adds to the ListBox's Items, after whatever items are
    ''' already there, in array order.
    ''' </summary>
    Public Shared Sub AddCodesToListBox(ByVal codes() As CodeText,
                                        ByVal listBox As ListBox)
        For Each code In codes.Skip(1)
            listBox.Items.Add(FormatValue(code.Code, code.Text))
        Next
    End Sub

    Public Shared Function FormatValue(ByVal code As String,
                                       ByVal text As String) As String
        ' Joins code and text with one tab: ("spe", "Special screening") gives "spe", a tab, then
        ' "Special screening". String.Join treats a Nothing element as empty, so a missing text
        ' still yields the code followed by a tab.
        Return String.Join(vbTab, code, text)
    End Function
End Class
''' <summary>
''' Purposes or settings of animals, each with a three-letter code.
''' </summary>
Public Class AnimalTypes
    Public Shared ReadOnly Property Breeding() As CodeText
        Get
            Return New CodeText("bre", TorroTec_Resources.Resources.Breeding)
        End Get
    End Property

    Public Shared ReadOnly Property Dairy() As CodeText
        Get
            Return New CodeText("dai", TorroTec_Resources.Resources.Dairy)
        End Get
    End Property

    Public Shared ReadOnly Property EggLaying() As CodeText
        Get
            Return New CodeText("egg", TorroTec_Resources.Resources.EggLaying)
        End Get
    End Property

    Public Shared ReadOnly Property Fur() As CodeText
        Get
            Return New CodeText("fur", TorroTec_Resources.Resources.Fur)
        End Get
    End Property

    Public Shared ReadOnly Property Gamefowl() As CodeText
        Get
            Return New CodeText("gam", TorroTec_Resources.Resources.Gamefowl)
        End Get
    End Property

    Public Shared ReadOnly Property MeatProducing() As CodeText
        Get
            Return New CodeText("mea", TorroTec_Resources.Resources.MeatProducing)
        End Get
    End Property

    Public Shared ReadOnly Property MultiPurpose() As CodeText
        Get
            Return New CodeText("mul", TorroTec_Resources.Resources.Multipurpose)
        End Get
    End Property

    Public Shared ReadOnly Property Native() As CodeText
        Get
            Return New CodeText("nat", TorroTec_Resources.Resources.Native)
        End Get
    End Property

    Public Shared ReadOnly Property Pet() As CodeText
        Get
            Return New CodeText("pet", TorroTec_Resources.Resources.Pet)
        End Get
    End Property

    Public Shared ReadOnly Property Racing() As CodeText
        Get
            Return New CodeText("rac", TorroTec_Resources.Resources.Racing)
        End Get
    End Property

    Public Shared ReadOnly Property Research() As CodeText
        Get
            Return New CodeText("res", TorroTec_Resources.Resources.Research)
        End Get
    End Property

    Public Shared ReadOnly Property Show() As CodeText
        Get
            Return New CodeText("sho", TorroTec_Resources.Resources.Show)
        End Get
    End Property

    Public Shared ReadOnly Property Wild() As CodeText
        Get
            Return New CodeText("wil", TorroTec_Resources.Resources.Wild)
        End Get
    End Property

    Public Shared ReadOnly Property Wool() As CodeText
        Get
            Return New CodeText("woo", TorroTec_Resources.Resources.Wool)
        End Get
    End Property

    Public Shared ReadOnly Property Working() As CodeText
        Get
            Return New CodeText("wor", TorroTec_Resources.Resources.Working)
        End Get
    End Property

    Public Shared ReadOnly Property ZooAnimal() As CodeText
        Get
            Return New CodeText("zoo", TorroTec_Resources.Resources.ZooAnimal)
        End Get
    End Property

    ''' <summary>
    ''' Reads the same Unknown resource as SpecimenReasons.Unknown, but with the code "unk" instead
    ''' of "u".
    ''' </summary>
    Public Shared ReadOnly Property Unknwon() As CodeText
        Get
            Return New CodeText("unk", TorroTec_Resources.Resources.Unknown)
        End Get
    End Property

    Public Shared ReadOnly Property Other() As CodeText
        Get
            Return New CodeText("oth", TorroTec_Resources.Resources.Other)
        End Get
    End Property

    ''' <summary>
    ''' Clears the cache so the next DefaultList read rebuilds the list with current-language texts.
    ''' </summary>
    Public Shared Sub ResetLanguage()
        InternalDefaultList = Nothing
    End Sub

    Private Shared Property InternalDefaultList() As CodeText()
    Public Shared ReadOnly Property DefaultList() As CodeText()
        Get
            If InternalDefaultList Is Nothing Then
                ' The placeholder goes in slot 0, then 18 animal types. The first 16 are
                ' alphabetical by property name, and Unknwon and Other are placed last.
                InternalDefaultList = New CodeText() _
                {New CodeText(), Breeding, Dairy,
                                    EggLaying, Fur, Gamefowl,
                                    MeatProducing, MultiPurpose, Native, Pet,
                                    Racing, Research, Show, Wild, Wool,
                                    Working, ZooAnimal, Unknwon, Other}
            End If
            Return InternalDefaultList
        End Get
    End Property
End Class
