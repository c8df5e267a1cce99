''' <summary>
''' Contains type of Patient locations
''' </summary>
Public Class LocationTypes
    ''' <summary>
    ''' These four arrays are filled on the first read of DefaultList, Human, Animal and Food and
    ''' then reused. Nothing means "not built yet", and ResetLanguage sets that state again.
    ''' </summary>
    Private Shared Property InternalDefaultList As CodeText()
    Private Shared Property InternalHumanList As CodeText()
    Private Shared Property InternalAnimalList As CodeText()
    Private Shared Property InternalFoodList As CodeText()

    ''' <summary>
    ''' Sets internal variables to null to allow reset of the language
    ''' </summary>
    Public Shared Sub ResetLanguage()
        ' With all four caches cleared, the next read of each list calls the single-value
        ' properties again. Those properties read their resource text again. Arrays that callers
        ' already hold are not touched and keep the text they were built with.
        InternalDefaultList = Nothing
        InternalHumanList = Nothing
        InternalAnimalList = Nothing
        InternalFoodList = Nothing
    End Sub

    ''' <summary>
    ''' Out patient
    ''' </summary>
    Public Shared ReadOnly Property Outpatient As CodeText
        Get
            ' Every read builds a new CodeText that pairs a fixed short code with text read from
            ' the resource class at that moment. Two reads of the same property give two distinct
            ' objects, so a reference comparison between them is False. Only the code "out" is
            ' constant. The text depends on what the resource property returns.
            Return New CodeText("out", TorroTec_Resources.Resources.Outpatient)
        End Get
    End Property

    ''' <summary>
    ''' In patient
    ''' </summary>
    Public Shared ReadOnly Property Inpatient As CodeText
        Get
            ' "in" is the general inpatient code. InpatientNonICU has its own code, "inx", so the
            ' two can be told apart even where their texts look alike.
            Return New CodeText("in", TorroTec_Resources.Resources.Inpatient)
        End Get
    End Property

    ''' <summary>
    ''' In patient, non-ICU
    ''' </summary>
    Public Shared ReadOnly Property InpatientNonICU As CodeText
        Get
            Return New CodeText("inx", TorroTec_Resources.Resources.InpatientNonICU)
        End Get
    End Property

    ''' <summary>
    ''' Intensive care unit
    ''' </summary>
    Public Shared ReadOnly Property IntensiveCareUnit As CodeText
        Get
            ' DepartmentTypes.IntensiveCareUnit uses the same code "icu" and the same resource
            ' text. Values from the two classes therefore carry identical codes but are still
            ' separate objects.
            Return New CodeText("icu", TorroTec_Resources.Resources.IntensiveCareUnit)
        End Get
    End Property

    ''' <summary>
    ''' Intermediate care unit
    ''' </summary>
    Public Shared ReadOnly Property IntermediateCareUnit As CodeText
        Get
            Return New CodeText("int", TorroTec_Resources.Resources.IntermediateCareUnit)
        End Get
    End Property

    ''' <summary>
    ''' Emergency
    ''' </summary>
    Public Shared ReadOnly Property Emergency As CodeText
        Get
            Return New CodeText("eme", TorroTec_Resources.Resources.Emergency)
        End Get
    End Property

    ''' <summary>
    ''' Nursing home
    ''' </summary>
    Public Shared ReadOnly Property NursingHome As CodeText
        Get
            Return New CodeText("nur", TorroTec_Resources.Resources.NursingHome)
        End Get
    End Property

    ''' <summary>
    ''' Community
    ''' </summary>
    Public Shared ReadOnly Property Community As CodeText
        Get
            Return New CodeText("com", TorroTec_Resources.Resources.Community)
        End Get
    End Property

    ''' <summary>
    ''' Other hospital
    ''' </summary>
    Public Shared ReadOnly Property OtherHospital As CodeText
        Get
            ' DepartmentTypes.OtherHospital also uses code "hos".
            Return New CodeText("hos", TorroTec_Resources.Resources.OtherHospital)
        End Get
    End Property

    ''' <summary>
    ''' Abattoir
    ''' </summary>
    Public Shared ReadOnly Property Abattoir As CodeText
        Get
            Return New CodeText("aba", TorroTec_Resources.Resources.Abattoir)
        End Get
    End Property

    ''' <summary>
    ''' Veterinary Clinic
    ''' </summary>
    Public Shared ReadOnly Property VeterinaryClinic As CodeText
        Get
            Return New CodeText("vet", TorroTec_Resources.Resources.VeterinaryClinic)
        End Get
    End Property

    ''' <summary>
    ''' Veterinary Hospital
    ''' </summary>
    Public Shared ReadOnly Property VeterinaryHospital As CodeText
        Get
            Return New CodeText("veh", TorroTec_Resources.Resources.VeterinaryHospital)
        End Get
    End Property

    ''' <summary>
    ''' Diagnostic Laboratory
    ''' </summary>
    Public Shared ReadOnly Property DiagnosticLaboratory As CodeText
        Get
            ' The code here is "dxc", while Laboratory uses "lab". These are separate entries, and
            ' the Default and Food lists contain both.
            Return New CodeText("dxc", TorroTec_Resources.Resources.DiagnosticLaboratory)
        End Get
    End Property

    ''' <summary>
    ''' Estuary
    ''' </summary>
    Public Shared ReadOnly Property Estuary As CodeText
        Get
            Return New CodeText("est", TorroTec_Resources.Resources.Estuary)
        End Get
    End Property

    ''' <summary>
    ''' Farm
    ''' </summary>
    Public Shared ReadOnly Property Farm As CodeText
        Get
            Return New CodeText("far", TorroTec_Resources.Resources.Farm)
        End Get
    End Property

    ''' <summary>
    ''' Fish Tank
    ''' </summary>
    Public Shared ReadOnly Property FishTank As CodeText
        Get
            ' The code "tnk" is not the first letters of the property name, so the code cannot be
            ' derived from the name.
            Return New CodeText("tnk", TorroTec_Resources.Resources.FishTank)
        End Get
    End Property

    ''' <summary>
    ''' Food Store
    ''' </summary>
    Public Shared ReadOnly Property FoodStore As CodeText
        Get
            Return New CodeText("sto", TorroTec_Resources.Resources.FoodStore)
        End Get
    End Property

    ''' <summary>
    ''' Home
    ''' </summary>
    Public Shared ReadOnly Property Home As CodeText
        Get
            Return New CodeText("hom", TorroTec_Resources.Resources.Home)
        End Get
    End Property

    ''' <summary>
    ''' Lake
    ''' </summary>
    Public Shared ReadOnly Property Lake As CodeText
        Get
            Return New CodeText("lak", TorroTec_Resources.Resources.Lake)
        End Get
    End Property

    ''' <summary>
    ''' Online Purchase
    ''' </summary>
    Public Shared ReadOnly Property OnlinePurchase As CodeText
        Get
            Return New CodeText("onl", TorroTec_Resources.Resources.OnlinePurchase)
        End Get
    End Property

    ''' <summary>
    ''' Outdoor Market
    ''' </summary>
    Public Shared ReadOnly Property OutdoorMarket As CodeText
        Get
            Return New CodeText("mar", TorroTec_Resources.Resources.OutdoorMarket)
        End Get
    End Property

    ''' <summary>
    ''' Mangrove Swamp
    ''' </summary>
    Public Shared ReadOnly Property MangroveSwamp As CodeText
        Get
            Return New CodeText("mgr", TorroTec_Resources.Resources.MangroveSwamp)
        End Get
    End Property

    ''' <summary>
    ''' Ocean
    ''' </summary>
    Public Shared ReadOnly Property Ocean As CodeText
        Get
            Return New CodeText("oce", TorroTec_Resources.Resources.Ocean)
        End Get
    End Property

    ''' <summary>
    ''' Pet Store
    ''' </summary>
    Public Shared ReadOnly Property PetStore As CodeText
        Get
            Return New CodeText("pet", TorroTec_Resources.Resources.PetStore)
        End Get
    End Property

    ''' <summary>
    ''' Pond
    ''' </summary>
    Public Shared ReadOnly Property Pond As CodeText
        Get
            Return New CodeText("pnd", TorroTec_Resources.Resources.Pond)
        End Get
    End Property

    ''' <summary>
    ''' River
    ''' </summary>
    Public Shared ReadOnly Property River As CodeText
        Get
            Return New CodeText("riv", TorroTec_Resources.Resources.River)
        End Get
    End Property

    ''' <summary>
    ''' Salt Marsh
    ''' </summary>
    Public Shared ReadOnly Property SaltMarsh As CodeText
        Get
            Return New CodeText("sma", TorroTec_Resources.Resources.SaltMarsh)
        End Get
    End Property

    ''' <summary>
    ''' Sea
    ''' </summary>
    Public Shared ReadOnly Property Sea As CodeText
        Get
            Return New CodeText("sea", TorroTec_Resources.Resources.Sea)
        End Get
    End Property

    ''' <summary>
    ''' Slaughterhouse
    ''' </summary>
    Public Shared ReadOnly Property Slaughterhouse As CodeText
        Get
            Return New CodeText("sla", TorroTec_Resources.Resources.Slaughterhouse)
        End Get
    End Property

    ''' <summary>
    ''' Swamp
    ''' </summary>
    Public Shared ReadOnly Property Swamp As CodeText
        Get
            Return New CodeText("swa", TorroTec_Resources.Resources.Swamp)
        End Get
    End Property

    ''' <summary>
    ''' Wild
    ''' </summary>
    Public Shared ReadOnly Property Wild As CodeText
        Get
            Return New CodeText("wil", TorroTec_Resources.Resources.Wild)
        End Get
    End Property

    ''' <summary>
    ''' Zoo
    ''' </summary>
    Public Shared ReadOnly Property Zoo As CodeText
        Get
            Return New CodeText("zoo", TorroTec_Resources.Resources.Zoo)
        End Get
    End Property

    ''' <summary>
    ''' Food Manufacturer
    ''' </summary>
    Public Shared ReadOnly Property FoodManufacturer As CodeText
        Get
            ' Food-chain locations such as this one ("fac") and FoodDistributer ("dis") appear in
            ' the Default and Food lists but not in Animal.
            Return New CodeText("fac", TorroTec_Resources.Resources.FoodManufacturer)
        End Get
    End Property

    ''' <summary>
    ''' Food Distributer
    ''' </summary>
    Public Shared ReadOnly Property FoodDistributer As CodeText
        Get
            Return New CodeText("dis", TorroTec_Resources.Resources.FoodDistributer)
        End Get
    End Property

    ''' <summary>
    ''' Institution
    ''' </summary>
    Public Shared ReadOnly Property Institution As CodeText
        Get
            Return New CodeText("ins", TorroTec_Resources.Resources.Institution)
        End Get
    End Property

    ''' <summary>
    ''' Restaurant
    ''' </summary>
    Public Shared ReadOnly Property Restaurant As CodeText
        Get
            Return New CodeText("res", TorroTec_Resources.Resources.Restaurant)
        End Get
    End Property

    ''' <summary>
    ''' Cafeteria
    ''' </summary>
    Public Shared ReadOnly Property Cafeteria As CodeText
        Get
            Return New CodeText("caf", TorroTec_Resources.Resources.Cafeteria)
        End Get
    End Property

    ''' <summary>
    ''' Catered Event
    ''' </summary>
    Public Shared ReadOnly Property CateredEvent As CodeText
        Get
            Return New CodeText("cat", TorroTec_Resources.Resources.CateredEvent)
        End Get
    End Property

    ''' <summary>
    ''' Field
    ''' </summary>
    Public Shared ReadOnly Property Field As CodeText
        Get
            Return New CodeText("fie", TorroTec_Resources.Resources.Field)
        End Get
    End Property

    ''' <summary>
    ''' Environmental
    ''' </summary>
    Public Shared ReadOnly Property Environmental As CodeText
        Get
            ' The property is named Environmental, but it reads the resource entry named
            ' Environment. Renaming either one means updating this line.
            Return New CodeText("env", TorroTec_Resources.Resources.Environment)
        End Get
    End Property

    ''' <summary>
    ''' Laboratory
    ''' </summary>
    Public Shared ReadOnly Property Laboratory As CodeText
        Get
            Return New CodeText("lab", TorroTec_Resources.Resources.Laboratory)
        End Get
    End Property

    ''' <summary>
    ''' Unknown
    ''' </summary>
    Public Shared ReadOnly Property Unknown As CodeText
        Get
            ' LocationTypes and DepartmentTypes use "unk" for Unknown, while MarketCategories uses
            ' "u" for the same resource text. Which code is produced depends on the class it comes
            ' from.
            Return New CodeText("unk", TorroTec_Resources.Resources.Unknown)
        End Get
    End Property

    ''' <summary>
    ''' Mixed
    ''' </summary>
    Public Shared ReadOnly Property Mixed As CodeText
        Get
            Return New CodeText("mix", TorroTec_Resources.Resources.Mixed)
        End Get
    End Property

    ''' <summary>
    ''' Other
    ''' </summary>
    Public Shared ReadOnly Property Other As CodeText
        Get
            Return New CodeText("oth", TorroTec_Resources.Resources.Other)
        End Get
    End Property

    ''' <summary>
    ''' List of default values
    ''' </summary>
    ''' <returns></returns>
    Public Shared ReadOnly Property DefaultList As CodeText()
        Get
            ' The array is built on the first read only. Later reads return the cached array until
            ' ResetLanguage sets it to Nothing again.
            If InternalDefaultList Is Nothing Then
                ' In VB, Dim list(31) gives an upper bound of 31, so there are 32 slots: one empty
                ' slot plus 31 values. Adding an entry means raising the bound. Writing list(32)
                ' without doing so throws IndexOutOfRangeException at run time.
                Dim list(31) As CodeText
                ' Slot 0 is set to Nothing, so the list starts with a null entry before the real
                ' values. Code that loops over the array must handle a null element at index 0.
                list(0) = Nothing
                list(1) = Outpatient
                list(2) = Inpatient
                list(3) = InpatientNonICU
                list(4) = IntensiveCareUnit
                list(5) = IntermediateCareUnit
                list(6) = Emergency
                list(7) = NursingHome
                list(8) = Community
                list(9) = Farm
                list(10) = FoodStore
                list(11) = Home
                list(12) = OutdoorMarket
                list(13) = PetStore
                list(14) = Slaughterhouse
                list(15) = VeterinaryClinic
                list(16) = VeterinaryHospital
                list(17) = Wild
                list(18) = Zoo
                list(19) = FoodManufacturer
                list(20) = FoodDistributer
                list(21) = Institution
                list(22) = Restaurant
                list(23) = Cafeteria
                list(24) = CateredEvent
                list(25) = Environmental
                list(26) = Laboratory
                list(27) = DiagnosticLaboratory
                list(28) = OnlinePurchase
                list(29) = Unknown
                list(30) = Mixed
                list(31) = Other
                ' The cache is assigned only after every slot is filled, so a later read on this
                ' thread never sees a half-built array.
                InternalDefaultList = list
            End If
            ' The cached array itself is returned, not a copy. If a caller writes to an element,
            ' every later caller sees that change until the next ResetLanguage.
            Return InternalDefaultList
        End Get
    End Property

    ''' <summary>
    ''' List of values
    ''' </summary>
    Public Shared ReadOnly Property Human As CodeText()
        Get
            ' The same lazy-build pattern as DefaultList. The Human subset holds clinical
            ' locations plus Community, Laboratory, Unknown, Mixed and Other.
            If InternalHumanList Is Nothing Then
                ' Upper bound 12 gives 13 slots: the null slot 0 plus 12 locations.
                Dim list(12) As CodeText
                list(0) = Nothing
                list(1) = Outpatient
                list(2) = Inpatient
                list(3) = InpatientNonICU
                list(4) = IntensiveCareUnit
                list(5) = IntermediateCareUnit
                list(6) = Emergency
                list(7) = NursingHome
                list(8) = Community
                list(9) = Laboratory
                list(10) = Unknown
                list(11) = Mixed
                list(12) = Other
                InternalHumanList = list
            End If
            Return InternalHumanList
        End Get
    End Property

    ''' <summary>
    ''' List of values
    ''' </summary>
    Public Shared ReadOnly Property Animal As CodeText()
        Get
            ' The same lazy-build pattern as DefaultList, cached in InternalAnimalList.
            If InternalAnimalList Is Nothing Then
                ' Upper bound 25 gives 26 slots. Here the entries are sorted alphabetically by
                ' property name, unlike DefaultList. Position therefore differs between lists:
                ' Farm is at index 9 in DefaultList but at index 2 here. Code that stores an index
                ' instead of a code cannot move between lists.
                Dim list(25) As CodeText
                list(0) = Nothing
                ' Water-body locations such as Estuary, Lake, Ocean, Pond, River, SaltMarsh, Sea,
                ' Swamp, MangroveSwamp and FishTank appear in this list only.
                list(1) = Estuary
                list(2) = Farm
                list(3) = FishTank
                list(4) = FoodStore
                list(5) = Home
                list(6) = Laboratory
                list(7) = Lake
                list(8) = MangroveSwamp
                list(9) = Mixed
                list(10) = Ocean
                list(11) = OnlinePurchase
                list(12) = Other
                list(13) = OutdoorMarket
                list(14) = PetStore
                list(15) = Pond
                list(16) = River
                list(17) = SaltMarsh
                list(18) = Sea
                list(19) = Slaughterhouse
                list(20) = Swamp
                list(21) = Unknown
                list(22) = VeterinaryClinic
                list(23) = VeterinaryHospital
                list(24) = Wild
                list(25) = Zoo
                InternalAnimalList = list
            End If
            Return InternalAnimalList
        End Get
    End Property

    ''' <summary>
    ''' List of values
    ''' </summary>
    Public Shared ReadOnly Property Food As CodeText()
        Get
            ' The same lazy-build pattern as DefaultList, cached in InternalFoodList.
            If InternalFoodList Is Nothing Then
                ' Upper bound 15 gives 16 slots: the null slot 0 plus 15 locations, ordered
                ' roughly along the food chain from Slaughterhouse to Home.
                Dim list(15) As CodeText
                list(0) = Nothing
                list(1) = Slaughterhouse
                list(2) = FoodManufacturer
                list(3) = FoodDistributer
                list(4) = FoodStore
                list(5) = OutdoorMarket
                list(6) = Institution
                list(7) = Restaurant
                list(8) = Cafeteria
                list(9) = CateredEvent
                list(10) = Home
                list(11) = Laboratory
                list(12) = DiagnosticLaboratory
                list(13) = Unknown
                list(14) = Mixed
                list(15) = Other
                InternalFoodList = list
            End If
            Return InternalFoodList
        End Get
    End Property

End Class

''' <summary>
''' Type of patient department
''' </summary>
Public Class DepartmentTypes
    ''' <summary>
    ''' These caches hold the current department list and the older list. Both are built on first
    ''' read and cleared by ResetLanguage.
    ''' </summary>
    Private Shared Property InternalDefaultDepartments As CodeText()
    Private Shared Property InternalOldDefaultDepartments As CodeText()

    ''' <summary>
    ''' Sets internal variables to Null to allow reset of the language
    ''' </summary>
    Public Shared Sub ResetLanguage()
        ' Clearing both caches makes the next reads of DefaultDepartments and OldDepartments
        ' rebuild from the properties, picking up the resource text current at that time.
        InternalDefaultDepartments = Nothing
        InternalOldDefaultDepartments = Nothing
    End Sub

    Public Shared ReadOnly Property Blank As CodeText
        Get
            ' The code is three spaces and the text is String.Empty. The text is not read from
            ' resources, so it does not change when the language changes. OldDepartments starts
            ' with this object, whereas DefaultDepartments starts with Nothing.
            Return New CodeText("   ", String.Empty)
        End Get
    End Property

    Public Shared ReadOnly Property Medicine As CodeText
        Get
            ' As in LocationTypes, every read builds a new CodeText with a fixed code and resource
            ' text read at call time.
            Return New CodeText("med", TorroTec_Resources.Resources.Medicine)
        End Get
    End Property

    Public Shared ReadOnly Property Surgery As CodeText
        Get
            Return New CodeText("sur", TorroTec_Resources.Resources.Surgery)
        End Get
    End Property
    Public Shared ReadOnly Property IntensiveCareUnit As CodeText
        Get
            Return New CodeText("icu", TorroTec_Resources.Resources.IntensiveCareUnit)
        End Get
    End Property

    Public Shared ReadOnly Property Obstetrics_Gynecology As CodeText
        Get
            Return New CodeText("obg", TorroTec_Resources.Resources.Obstetrics_Gynecology)
        End Get
    End Property

    Public Shared ReadOnly Property Pediatrics As CodeText
        Get
            Return New CodeText("ped", TorroTec_Resources.Resources.Pediatrics)
        End Get
    End Property

    Public Shared ReadOnly Property Neonatology As CodeText
        Get
            Return New CodeText("neo", TorroTec_Resources.Resources.Neonatology)
        End Get
    End Property

    Public Shared ReadOnly Property Emergency As CodeText
        Get
            Return New CodeText("eme", TorroTec_Resources.Resources.Emergency)
        End Get
    End Property

    Public Shared ReadOnly Property Outpatient As CodeText
        Get
            Return New CodeText("out", TorroTec_Resources.Resources.Outpatient)
        End Get
    End Property

    Public Shared ReadOnly Property Community As CodeText
        Get
            Return New CodeText("com", TorroTec_Resources.Resources.Community)
        End Get
    End Property

    Public Shared ReadOnly Property Mixed As CodeText
        Get
            Return New CodeText("mix", TorroTec_Resources.Resources.Mixed)
        End Get
    End Property

    Public Shared ReadOnly Property Other As CodeText
        Get
            Return New CodeText("oth", TorroTec_Resources.Resources.Other)
        End Get
    End Property

    Public Shared ReadOnly Property OLD_PediatricICU As CodeText
        Get
            ' The code "pic" is different from PediatricIntensiveCareUnit's "picu", and the
            ' resource entries differ as well. Only OldDepartments includes this value, so "pic"
            ' can be matched only through the old list.
            Return New CodeText("pic", TorroTec_Resources.Resources.PediatricICU)
        End Get
    End Property


    Public Shared ReadOnly Property IntermediateCareUnit As CodeText
        Get
            Return New CodeText("int", TorroTec_Resources.Resources.IntermediateCareUnit)
        End Get
    End Property

    Public Shared ReadOnly Property InfectiousDiseases As CodeText
        Get
            Return New CodeText("inf", TorroTec_Resources.Resources.InfectiousDiseases)
        End Get
    End Property

    Public Shared ReadOnly Property Hematology_Oncology As CodeText
        Get
            Return New CodeText("hao", TorroTec_Resources.Resources.Hematology_Oncology)
        End Get
    End Property

    Public Shared ReadOnly Property Psychiatry As CodeText
        Get
            Return New CodeText("psy", TorroTec_Resources.Resources.Psychiatry)
        End Get
    End Property

    Public Shared ReadOnly Property Laboratory As CodeText
        Get
            Return New CodeText("lab", TorroTec_Resources.Resources.Laboratory)
        End Get
    End Property

    Public Shared ReadOnly Property OtherClinic As CodeText
        Get
            Return New CodeText("cli", TorroTec_Resources.Resources.OtherClinic)
        End Get
    End Property

    Public Shared ReadOnly Property OtherHospital As CodeText
        Get
            Return New CodeText("hos", TorroTec_Resources.Resources.OtherHospital)
        End Get
    End Property

    Public Shared ReadOnly Property Unknown As CodeText
        Get
            Return New CodeText("unk", TorroTec_Resources.Resources.Unknown)
        End Get
    End Property

    Public Shared ReadOnly Property Burn As CodeText
        Get
            ' Codes in this class are not all three characters long. "burn", "tran", "aicu",
            ' "picu" and "nicu" have four. Code that assumes a fixed code length would not match
            ' them.
            Return New CodeText("burn", TorroTec_Resources.Resources.Burn)
        End Get
    End Property

    Public Shared ReadOnly Property TransplantService As CodeText
        Get
            Return New CodeText("tran", TorroTec_Resources.Resources.TransplantService)
        End Get
    End Property

    Public Shared ReadOnly Property Traumatology As CodeText
        Get
            Return New CodeText("trm", TorroTec_Resources.Resources.Traumatology)
        End Get
    End Property

    Public Shared ReadOnly Property AdultIntensiveCareUnit As CodeText
        Get
            ' AdultIntensiveCareUnit, PediatricIntensiveCareUnit and NeonatalIntensiveCareUnit are
            ' separate codes from the general IntensiveCareUnit "icu". DefaultDepartments lists
            ' all four next to each other.
            Return New CodeText("aicu", TorroTec_Resources.Resources.AdultIntensiveCareUnit)
        End Get
    End Property

    Public Shared ReadOnly Property PediatricIntensiveCareUnit As CodeText
        Get
            Return New CodeText("picu", TorroTec_Resources.Resources.PediatricIntensiveCareUnit)
        End Get
    End Property

    Public Shared ReadOnly Property NeonatalIntensiveCareUnit As CodeText
        Get
            Return New CodeText("nicu", TorroTec_Resources.Resources.NeonatalIntensiveCareUnit)
        End Get
    End Property

    Public Shared ReadOnly Property CoronaryCareUnit As CodeText
        Get
            Return New CodeText("ccu", TorroTec_Resources.Resources.CoronaryCareUnit)
        End Get
    End Property

    Public Shared ReadOnly Property NursingHome As CodeText
        Get
            Return New CodeText("nur", TorroTec_Resources.Resources.NursingHome)
        End Get
    End Property


    ''' <summary>
    ''' List of default values
    ''' </summary>
    ''' <returns></returns>
    Public Shared ReadOnly Property DefaultDepartments As CodeText()
        Get
            ' The list is built once and then cached until ResetLanguage sets it to Nothing again.
            If InternalDefaultDepartments Is Nothing Then
                ' Upper bound 27 gives 28 slots: the null slot 0 plus 27 departments. Adding a
                ' department requires raising this bound.
                Dim departments(27) As CodeText
                ' Slot 0 is Nothing, the same as in the LocationTypes lists, so consumers get a
                ' null first element here rather than the Blank object that OldDepartments uses.
                departments(0) = Nothing
                departments(1) = Medicine
                departments(2) = Surgery
                departments(3) = TransplantService
                departments(4) = Traumatology
                departments(5) = IntensiveCareUnit
                departments(6) = AdultIntensiveCareUnit
                departments(7) = PediatricIntensiveCareUnit
                departments(8) = NeonatalIntensiveCareUnit
                departments(9) = CoronaryCareUnit
                departments(10) = Burn
                departments(11) = IntermediateCareUnit
                departments(12) = Obstetrics_Gynecology
                departments(13) = Pediatrics
                departments(14) = Neonatology
                departments(15) = InfectiousDiseases
                departments(16) = Hematology_Oncology
                departments(17) = Psychiatry
                departments(18) = Emergency
                departments(19) = Outpatient
                departments(20) = Laboratory
                departments(21) = OtherClinic
                departments(22) = OtherHospital
                departments(23) = NursingHome
                departments(24) = Community
                departments(25) = Mixed
                departments(26) = Other
                departments(27) = Unknown
                ' The array is assigned to the cache only after all 28 slots are set. The same
                ' array object is handed to every caller until the next reset.
                InternalDefaultDepartments = departments
            End If
            Return InternalDefaultDepartments
        End Get
    End Property

    ''' <summary>
    ''' Default list (old settings)
    ''' </summary>
    ''' <returns></returns>
    Public Shared ReadOnly Property OldDepartments As CodeText()
        Get
            ' The old list is built lazily and cached in the same way as DefaultDepartments.
            If InternalOldDefaultDepartments Is Nothing Then
                ' The array literal sizes itself to its 13 elements. Blank is in slot 0 instead of
                ' Nothing, and the list ends with OLD_PediatricICU. None of the four-letter codes
                ' added in DefaultDepartments appear here.
                InternalOldDefaultDepartments = {Blank, Medicine, Surgery, IntensiveCareUnit, Obstetrics_Gynecology, Pediatrics, Neonatology, Emergency, Outpatient, Community, Mixed, Other, OLD_PediatricICU}
            End If
            ' As with the other lists, the cached array itself is returned, so changes a caller
            ' makes to it are seen by everyone until ResetLanguage.
            Return InternalOldDefaultDepartments
        End Get
    End Property

End Class
''' <summary>
''' Identifies the data field modules.
''' </summary>
Public Class DataFieldModules
    ''' <summary>
    ''' Each module name is a Shared ReadOnly auto-property set once when the type is initialized.
    ''' Outside a Shared constructor, nothing can reassign it. The values are plain strings that are
    ''' not localized, so they stay the same when the language changes.
    ''' </summary>
    Public Shared ReadOnly Property ECDC_TESSy_AMR As String = "ECDC TESSy AMR"
    Public Shared ReadOnly Property Standard As String = "Standard"
    Public Shared ReadOnly Property VietNamAnimalHealth As String = "Viet Nam - Animal Health"
    Public Shared ReadOnly Property FAO_HealthyAnimals As String = "FAO - Healthy Animals"
    Public Shared ReadOnly Property FAO_DiseasedAnimals As String = "FAO - Diseased Animals"
    Public Shared ReadOnly Property FAO_DiseasedAquaticAnimals As String = "FAO - Diseased Aquatic Animals"
    Public Shared ReadOnly Property CALNEVIO_Argentina As String = "CALNEVIO-Argentina"
End Class


''' <summary>
''' Market categories follow the same pattern as LocationTypes: each property builds a new CodeText,
''' and DefaultList caches an array that ResetLanguage clears.
''' </summary>
Public Class MarketCategories
    Private Shared Property InternalDefaultList As CodeText()

    ''' <summary>
    ''' Sets internal variables to null to allow reset of the language
    ''' </summary>
    Public Shared Sub ResetLanguage()
        ' After this is cleared, the next read of DefaultList builds a new array with the resource
        ' text current at that time.
        InternalDefaultList = Nothing
    End Sub

    Public Shared ReadOnly Property Domestic As CodeText
        Get
            ' The codes in this class are a single letter ("d", "e", "i", "u", "o"), so they
            ' differ from the codes in LocationTypes even where the text is the same.
            Return New CodeText("d", TorroTec_Resources.Resources.Domestic)
        End Get
    End Property
    Public Shared ReadOnly Property ForExportation As CodeText
        Get
            Return New CodeText("e", TorroTec_Resources.Resources.ForExportation)
        End Get
    End Property
    Public Shared ReadOnly Property Imported As CodeText
        Get
            Return New CodeText("i", TorroTec_Resources.Resources.Imported)
        End Get
    End Property
    Public Shared ReadOnly Property Unknown As CodeText
        Get
            ' The resource text is the same as LocationTypes.Unknown, but the code is "u" rather
            ' than "unk".
            Return New CodeText("u", TorroTec_Resources.Resources.Unknown)
        End Get
    End Property

    Public Shared ReadOnly Property Other As CodeText
        Get
            Return New CodeText("o", TorroTec_Resources.Resources.Other)
        End Get
    End Property

    Public Shared ReadOnly Property DefaultList As CodeText()
        Get
            ' The array is built only when the cache is Nothing, which is true on the first read
            ' or after ResetLanguage.
            If InternalDefaultList Is Nothing Then
                ' Upper bound 5 gives 6 slots: the null slot 0 plus the five categories in
                ' declaration order.
                Dim list(5) As CodeText
                list(0) = Nothing
                list(1) = Domestic
                list(2) = ForExportation
                list(3) = Imported
                list(4) = Unknown
                list(5) = Other
                ' The cache is stored after all slots are filled and is then returned to every
                ' caller without copying.
                InternalDefaultList = list
            End If
            Return InternalDefaultList
        End Get
    End Property


End Class


''' <summary>
''' These section names are fixed upper-case strings, not CodeText values with resource text, so
''' ResetLanguage in the other classes does not affect them.
''' </summary>
Public Class DataFieldSections
    ''' <summary>
    ''' Hidden
    ''' </summary>
    Public Shared ReadOnly Property Hidden As String = "HIDDEN"
    ''' <summary>
    ''' Like Hidden, each name is a Shared ReadOnly auto-property set once when the type is
    ''' initialized. Comparisons against these values are plain string comparisons, so case matters
    ''' unless the caller chooses otherwise.
    ''' </summary>
    Public Shared ReadOnly Property Location As String = "LOCATION"
    Public Shared ReadOnly Property Microbiology As String = "MICROBIOLOGY"
    Public Shared ReadOnly Property Microscopy As String = "MICROSCOPY"
    Public Shared ReadOnly Property Origin As String = "ORIGIN"
    Public Shared ReadOnly Property Other As String = "OTHER"
    Public Shared ReadOnly Property Specimen As String = "SPECIMEN"
    Public Shared ReadOnly Property Disease As String = "DISEASE"
    ''' <summary>
    ''' DataFieldSections.Farm is the string "FARM". It is separate from LocationTypes.Farm, which
    ''' is a CodeText with code "far".
    ''' </summary>
    Public Shared ReadOnly Property Farm As String = "FARM"
End Class
