''' <summary>
''' Represents information about the Species of an animal
''' </summary>
Public Class AnimalSpecies
    ''' <summary>
    ''' Human
    ''' </summary>
    Public Shared ReadOnly Property Human() As CodeText
        Get
            ' Each getter builds a new CodeText on every read. It pairs a fixed code with text
            ' fetched from the resource class at that moment, so the text follows the language the
            ' resources currently resolve to while the code stays the same. Two reads give two
            ' separate objects, because no single species is cached here; only the four lists
            ' below are. Every code in this class is three lowercase letters and each one is
            ' distinct.
            Return New CodeText("hum", TorroTec_Resources.Resources.Human)
        End Get
    End Property
    ''' <summary>
    ''' Cattle (Bovis primigenius? or Bos bison?)
    ''' </summary>
    Public Shared ReadOnly Property Cattle() As CodeText
        Get
            ' Cattle has its own code apart from Bovine's, and DefaultList and TerrestrialList
            ' each carry both as separate entries.
            Return New CodeText("ctl", TorroTec_Resources.Resources.Cattle)
        End Get
    End Property
    ''' <summary>
    ''' Swine
    ''' </summary>
    Public Shared ReadOnly Property Swine() As CodeText
        Get
            ' CodeText receives only the code string and the resource text, not the property name.
            ' Renaming this property therefore leaves the code unchanged, while editing the code
            ' changes the value every caller receives.
            Return New CodeText("por", TorroTec_Resources.Resources.Swine)
        End Get
    End Property
    ''' <summary>
    ''' Ovine
    ''' </summary>
    Public Shared ReadOnly Property Ovine() As CodeText
        Get
            ' Ovine and Sheep are separate entries with different codes, and both appear in
            ' DefaultList and TerrestrialList.
            Return New CodeText("ovi", TorroTec_Resources.Resources.Ovine)
        End Get
    End Property
    ''' <summary>
    ''' Sheep (Ovis aries)
    ''' </summary>
    Public Shared ReadOnly Property Sheep() As CodeText
        Get
            Return New CodeText("she", TorroTec_Resources.Resources.Sheep)
        End Get
    End Property
    ''' <summary>
    ''' Goat (Capra hircus)
    ''' </summary>
    Public Shared ReadOnly Property Goat() As CodeText
        Get
            Return New CodeText("goa", TorroTec_Resources.Resources.Goat)
        End Get
    End Property
    ''' <summary>
    ''' Examples include horse, donkey, mule, and jenny.
    ''' </summary>
    Public Shared ReadOnly Property Equine() As CodeText
        Get
            ' Among the four cached lists, Equine appears only in TerrestrialList. Horse, Donkey
            ' and Mule have their own codes and appear in both DefaultList and TerrestrialList.
            Return New CodeText("equ", TorroTec_Resources.Resources.Equine)
        End Get
    End Property
    ''' <summary>
    ''' Horse
    ''' </summary>
    Public Shared ReadOnly Property Horse() As CodeText
        Get
            Return New CodeText("hor", TorroTec_Resources.Resources.Horse)
        End Get
    End Property
    ''' <summary>
    ''' Rabbit
    ''' </summary>
    Public Shared ReadOnly Property Rabbit() As CodeText
        Get
            Return New CodeText("rab", TorroTec_Resources.Resources.Rabbit)
        End Get
    End Property
    ''' <summary>
    ''' Hare
    ''' </summary>
    Public Shared ReadOnly Property Hare() As CodeText
        Get
            Return New CodeText("har", TorroTec_Resources.Resources.Hare)
        End Get
    End Property
    ''' <summary>
    ''' Feline
    ''' </summary>
    Public Shared ReadOnly Property Feline() As CodeText
        Get
            Return New CodeText("fel", TorroTec_Resources.Resources.Feline)
        End Get
    End Property
    ''' <summary>
    ''' Cat (Felis catus)
    ''' </summary>
    Public Shared ReadOnly Property Cat() As CodeText
        Get
            Return New CodeText("cat", TorroTec_Resources.Resources.Cat)
        End Get
    End Property
    ''' <summary>
    ''' Dog (Canis familiaris)
    ''' </summary>
    Public Shared ReadOnly Property Dog() As CodeText
        Get
            Return New CodeText("dog", TorroTec_Resources.Resources.Dog)
        End Get
    End Property
    ''' <summary>
    ''' Canine
    ''' </summary>
    Public Shared ReadOnly Property Canine() As CodeText
        Get
            Return New CodeText("can", TorroTec_Resources.Resources.Canine)
        End Get
    End Property
    ''' <summary>
    ''' Caprine
    ''' </summary>
    Public Shared ReadOnly Property Caprine() As CodeText
        Get
            Return New CodeText("cap", TorroTec_Resources.Resources.Caprine)
        End Get
    End Property
    ''' <summary>
    ''' Clam
    ''' </summary>
    Public Shared ReadOnly Property Clam() As CodeText
        Get
            Return New CodeText("clm", TorroTec_Resources.Resources.Clam)
        End Get
    End Property
    ''' <summary>
    ''' Buffalo
    ''' </summary>
    Public Shared ReadOnly Property Buffalo() As CodeText
        Get
            Return New CodeText("buf", TorroTec_Resources.Resources.Buffalo)
        End Get
    End Property

    ''' <summary>
    ''' Water buffalo has a code separate from both Buffalo and Carabao. It sits last in DefaultList
    ''' and TerrestrialList because those lists follow the alphabetical order of property names.
    ''' </summary>
    Public Shared ReadOnly Property WaterBuffalo() As CodeText
        Get
            Return New CodeText("wbu", TorroTec_Resources.Resources.WaterBuffalo)
        End Get
    End Property
    ''' <summary>
    ''' Reindeer
    ''' </summary>
    Public Shared ReadOnly Property Reindeer() As CodeText
        Get
            Return New CodeText("rei", TorroTec_Resources.Resources.Reindeer)
        End Get
    End Property
    ''' <summary>
    ''' Mammal
    ''' </summary>
    Public Shared ReadOnly Property Mammal() As CodeText
        Get
            Return New CodeText("mam", TorroTec_Resources.Resources.Mammal)
        End Get
    End Property
    ''' <summary>
    ''' Chicken
    ''' </summary>
    Public Shared ReadOnly Property Chicken() As CodeText
        Get
            Return New CodeText("chi", TorroTec_Resources.Resources.Chicken)
        End Get
    End Property
    ''' <summary>
    ''' Duck
    ''' </summary>
    Public Shared ReadOnly Property Duck() As CodeText
        Get
            Return New CodeText("duc", TorroTec_Resources.Resources.Duck)
        End Get
    End Property
    ''' <summary>
    ''' Goose
    ''' </summary>
    Public Shared ReadOnly Property Goose() As CodeText
        Get
            Return New CodeText("goo", TorroTec_Resources.Resources.Goose)
        End Get
    End Property
    ''' <summary>
    ''' Turkey
    ''' </summary>
    Public Shared ReadOnly Property Turkey() As CodeText
        Get
            Return New CodeText("tur", TorroTec_Resources.Resources.Turkey)
        End Get
    End Property
    ''' <summary>
    ''' Avian
    ''' </summary>
    Public Shared ReadOnly Property Bird() As CodeText
        Get
            ' Bird, Chicken, Duck, Falcon, Goose and Turkey appear in both AerialList and
            ' TerrestrialList. Either list yields the same code for them, though each list holds
            ' its own CodeText objects.
            Return New CodeText("avi", TorroTec_Resources.Resources.Bird)
        End Get
    End Property
    ''' <summary>
    ''' Bovine
    ''' </summary>
    Public Shared ReadOnly Property Bovine() As CodeText
        Get
            Return New CodeText("bov", TorroTec_Resources.Resources.Bovine)
        End Get
    End Property
    ''' <summary>
    ''' Amphibian
    ''' </summary>
    Public Shared ReadOnly Property Amphibian() As CodeText
        Get
            Return New CodeText("amp", TorroTec_Resources.Resources.Amphibian)
        End Get
    End Property
    ''' <summary>
    ''' snake
    ''' </summary>
    Public Shared ReadOnly Property Snake() As CodeText
        Get
            Return New CodeText("sna", TorroTec_Resources.Resources.Snake)
        End Get
    End Property
    ''' <summary>
    ''' Lizard
    ''' </summary>
    Public Shared ReadOnly Property Lizard() As CodeText
        Get
            Return New CodeText("liz", TorroTec_Resources.Resources.Lizard)
        End Get
    End Property
    ''' <summary>
    ''' turtle
    ''' </summary>
    Public Shared ReadOnly Property Turtle() As CodeText
        Get
            ' Turtle, Tortoise and Amphibian appear in both AquaticList and TerrestrialList.
            Return New CodeText("trt", TorroTec_Resources.Resources.Turtle)
        End Get
    End Property
    ''' <summary>
    ''' Tortoise
    ''' </summary>
    Public Shared ReadOnly Property Tortoise() As CodeText
        Get
            ' The codes for Tortoise, Trout, Turkey and Turtle differ by a letter or by letter
            ' order. A new code must not repeat any of them, since nothing here checks that codes
            ' are unique.
            Return New CodeText("tor", TorroTec_Resources.Resources.Tortoise)
        End Get
    End Property
    ''' <summary>
    ''' Reptile
    ''' </summary>
    Public Shared ReadOnly Property Reptile() As CodeText
        Get
            Return New CodeText("rep", TorroTec_Resources.Resources.Reptile)
        End Get
    End Property
    ''' <summary>
    ''' Salmon
    ''' </summary>
    Public Shared ReadOnly Property Salmon() As CodeText
        Get
            Return New CodeText("sal", TorroTec_Resources.Resources.Salmon)
        End Get
    End Property
    ''' <summary>
    ''' Trout
    ''' </summary>
    Public Shared ReadOnly Property Trout() As CodeText
        Get
            Return New CodeText("tro", TorroTec_Resources.Resources.Trout)
        End Get
    End Property
    ''' <summary>
    ''' Catfish
    ''' </summary>
    Public Shared ReadOnly Property Catfish() As CodeText
        Get
            Return New CodeText("ctf", TorroTec_Resources.Resources.Catfish)
        End Get
    End Property
    ''' <summary>
    ''' Tilapia
    ''' </summary>
    Public Shared ReadOnly Property Tilapia() As CodeText
        Get
            Return New CodeText("til", TorroTec_Resources.Resources.Tilapia)
        End Get
    End Property
    ''' <summary>
    ''' Crab
    ''' </summary>
    Public Shared ReadOnly Property Crab() As CodeText
        Get
            Return New CodeText("crb", TorroTec_Resources.Resources.Crab)
        End Get
    End Property
    ''' <summary>
    ''' Lobster
    ''' </summary>
    Public Shared ReadOnly Property Lobster() As CodeText
        Get
            Return New CodeText("lob", TorroTec_Resources.Resources.Lobster)
        End Get
    End Property
    ''' <summary>
    ''' Fish
    ''' </summary>
    Public Shared ReadOnly Property Fish() As CodeText
        Get
            Return New CodeText("fis", TorroTec_Resources.Resources.Fish)
        End Get
    End Property
    ''' <summary>
    ''' Insect
    ''' </summary>
    Public Shared ReadOnly Property Insect() As CodeText
        Get
            Return New CodeText("ins", TorroTec_Resources.Resources.Insect)
        End Get
    End Property
    ''' <summary>
    ''' Shellfish
    ''' </summary>
    Public Shared ReadOnly Property Shellfish() As CodeText
        Get
            Return New CodeText("shl", TorroTec_Resources.Resources.Shellfish)
        End Get
    End Property
    ''' <summary>
    ''' Shrimp
    ''' </summary>
    Public Shared ReadOnly Property Shrimp() As CodeText
        Get
            Return New CodeText("shr", TorroTec_Resources.Resources.Shrimp)
        End Get
    End Property
    ''' <summary>
    ''' Scallop
    ''' </summary>
    Public Shared ReadOnly Property Scallop() As CodeText
        Get
            Return New CodeText("sca", TorroTec_Resources.Resources.Scallop)
        End Get
    End Property
    ''' <summary>
    ''' Invertebrate
    ''' </summary>
    Public Shared ReadOnly Property Invertebrate() As CodeText
        Get
            Return New CodeText("inv", TorroTec_Resources.Resources.Invertebrate)
        End Get
    End Property
    ''' <summary>
    ''' Camel
    ''' </summary>
    Public Shared ReadOnly Property Camel() As CodeText
        Get
            Return New CodeText("cam", TorroTec_Resources.Resources.Camel)
        End Get
    End Property
    ''' <summary>
    ''' Falcon
    ''' </summary>
    Public Shared ReadOnly Property Falcon() As CodeText
        Get
            Return New CodeText("fal", TorroTec_Resources.Resources.Falcon)
        End Get
    End Property
    ''' <summary>
    ''' Bee
    ''' </summary>
    Public Shared ReadOnly Property Bee() As CodeText
        Get
            Return New CodeText("bee", TorroTec_Resources.Resources.Bee)
        End Get
    End Property
    ''' <summary>
    ''' Carabao
    ''' </summary>
    Public Shared ReadOnly Property Carabao() As CodeText
        Get
            Return New CodeText("car", TorroTec_Resources.Resources.Carabao)
        End Get
    End Property
    ''' <summary>
    ''' Cervidae
    ''' </summary>
    Public Shared ReadOnly Property Cervidae() As CodeText
        Get
            Return New CodeText("cer", TorroTec_Resources.Resources.Cervidae)
        End Get
    End Property
    ''' <summary>
    ''' Crustacean
    ''' </summary>
    Public Shared ReadOnly Property Crustacean() As CodeText
        Get
            Return New CodeText("cru", TorroTec_Resources.Resources.Crustacean)
        End Get
    End Property
    ''' <summary>
    ''' Donkey
    ''' </summary>
    Public Shared ReadOnly Property Donkey() As CodeText
        Get
            Return New CodeText("don", TorroTec_Resources.Resources.Donkey)
        End Get
    End Property
    ''' <summary>
    ''' Mule
    ''' </summary>
    Public Shared ReadOnly Property Mule() As CodeText
        Get
            Return New CodeText("mul", TorroTec_Resources.Resources.Mule)
        End Get
    End Property
    ''' <summary>
    ''' Hinny
    ''' </summary>
    Public Shared ReadOnly Property Hinny() As CodeText
        Get
            Return New CodeText("hin", TorroTec_Resources.Resources.Hinny)
        End Get
    End Property
    ''' <summary>
    ''' Mahseer
    ''' </summary>
    Public Shared ReadOnly Property Mahseer() As CodeText
        Get
            Return New CodeText("mah", TorroTec_Resources.Resources.Mahseer)
        End Get
    End Property
    ''' <summary>
    ''' Mollusc
    ''' </summary>
    Public Shared ReadOnly Property Mollusc() As CodeText
        Get
            Return New CodeText("mol", TorroTec_Resources.Resources.Mollusc)
        End Get
    End Property
    ''' <summary>
    ''' Other
    ''' </summary>
    Public Shared ReadOnly Property Other() As CodeText
        Get
            ' Other is the only species present in all four lists, so each list offers it after
            ' the blank first slot. PatientTypes.Other uses the same code string, so that code
            ' alone does not tell the two classes apart.
            Return New CodeText("oth", TorroTec_Resources.Resources.Other)
        End Get
    End Property

    ''' <summary>
    ''' Resets language for animal specie types to the selected language
    ''' </summary>
    Public Shared Sub ResetLanguage()
        ' Clearing all four caches makes the next read of each list rebuild it from the species
        ' getters, picking up the resource text current then. Without this call, a list keeps the
        ' text from whenever it was first built. Arrays already handed out are not changed, so
        ' callers holding one keep the old text.
        InternalDefaultList = Nothing
        InternalAerialList = Nothing
        InternalAquaticList = Nothing
        InternalTerrestrialList = Nothing
    End Sub

    ''' <summary>
    ''' Backing cache for DefaultList. Nothing means the list has not been built yet or was cleared
    ''' by ResetLanguage.
    ''' </summary>
    Private Shared Property InternalDefaultList As CodeText()
    ''' <summary>
    ''' Default list of species codes
    ''' </summary>
    Public Shared ReadOnly Property DefaultList() As CodeText()
        Get
            ' The list is built lazily on first read, so the text it captures belongs to the
            ' language active at that read, not at program start.
            If InternalDefaultList Is Nothing Then
                ' The bound 53 gives 54 slots: a parameterless CodeText first, then 53 species
                ' sorted by property name rather than by translated text, so the order is the same
                ' in every language. The initializer must supply exactly as many elements as the
                ' bound allows, so adding one species means changing 53 to 54.
                InternalDefaultList = New CodeText(53) {New CodeText(), Amphibian, Bee, Bird, Bovine, Buffalo, Camel,
                                               Canine, Caprine, Carabao, Cat, Catfish, Cattle, Chicken, Clam,
                                               Crab, Crustacean, Dog, Donkey, Duck, Falcon, Feline, Fish, Goat,
                                               Goose, Hare, Horse, Human, Insect, Invertebrate, Lizard, Lobster,
                                               Mahseer, Mammal, Mollusc, Mule, Other, Ovine, Rabbit, Reindeer,
                                               Reptile, Salmon, Scallop, Sheep, Shellfish, Shrimp, Snake, Swine,
                                               Tilapia, Tortoise, Trout, Turkey, Turtle, WaterBuffalo}
            End If
            ' The cached array itself is returned, not a copy. A caller that replaces an element
            ' changes what every later caller sees until ResetLanguage runs.
            Return InternalDefaultList
        End Get
    End Property

    ''' <summary>
    ''' Backing cache for AerialList, cleared by ResetLanguage.
    ''' </summary>
    Private Shared Property InternalAerialList As CodeText()
    ''' <summary>
    ''' List of species codes for all airborne animals
    ''' </summary>
    Public Shared ReadOnly Property AerialList() As CodeText()
        Get
            ' The same lazy build as DefaultList, so the text is fixed at the first read after a
            ' reset.
            If InternalAerialList Is Nothing Then
                ' The bound 7 gives 8 slots: the blank first entry, then Bird, the five named
                ' birds and Other, in property-name order.
                InternalAerialList = New CodeText(7) {New CodeText(), Bird, Chicken, Duck, Falcon, Goose, Other, Turkey}
            End If
            ' The shared cached array is returned, so its elements must not be replaced by
            ' callers.
            Return InternalAerialList
        End Get
    End Property

    ''' <summary>
    ''' Backing cache for AquaticList, cleared by ResetLanguage.
    ''' </summary>
    Private Shared Property InternalAquaticList As CodeText()
    ''' <summary>
    ''' List of species codes for all water animals
    ''' </summary>
    Public Shared ReadOnly Property AquaticList() As CodeText()
        Get
            If InternalAquaticList Is Nothing Then
                ' The bound 18 gives 19 slots: the blank first entry and 18 species. These include
                ' Other, the fish and shellfish entries, and Amphibian, Tortoise and Turtle, which
                ' TerrestrialList also holds.
                InternalAquaticList = New CodeText(18) {New CodeText(), Amphibian, Catfish, Clam, Crab, Crustacean, Fish, Lobster, Mahseer, Mollusc, Other, Salmon, Scallop, Shellfish, Shrimp, Tilapia, Tortoise, Trout, Turtle}
            End If
            ' The shared cached array is returned, so its elements must not be replaced by
            ' callers.
            Return InternalAquaticList
        End Get
    End Property

    ''' <summary>
    ''' Backing cache for TerrestrialList, cleared by ResetLanguage.
    ''' </summary>
    Private Shared Property InternalTerrestrialList As CodeText()
    ''' <summary>
    ''' List of species codes for all land animals
    ''' </summary>
    Public Shared ReadOnly Property TerrestrialList() As CodeText()
        Get
            ' The list is built on first read or after ResetLanguage, so its text matches the
            ' language current at that read.
            If InternalTerrestrialList Is Nothing Then
                ' The bound 41 gives 42 slots: the blank entry and 41 species in property-name
                ' order. This is the only cached list holding Equine and Cervidae, and it omits
                ' the fish, shellfish and insect-free aquatic entries other than Amphibian,
                ' Tortoise and Turtle.
                InternalTerrestrialList = New CodeText(41) {New CodeText(), Amphibian, Bee, Bird, Bovine, Buffalo, Camel,
                   Canine, Caprine, Carabao, Cat, Cattle, Cervidae, Chicken, Dog, Donkey, Duck,
                   Equine, Falcon, Feline, Goat, Goose, Hare, Horse, Human, Insect, Invertebrate,
                   Lizard, Mammal, Mule, Other, Ovine, Rabbit, Reindeer, Reptile, Sheep, Snake,
                   Swine, Tortoise, Turkey, Turtle, WaterBuffalo}
            End If
            ' The shared cached array is returned, so its elements must not be replaced by
            ' callers.
            Return InternalTerrestrialList
        End Get
    End Property

End Class
