''' <summary>
''' Holds one Integer for each standard record item, grouped as patient and location details,
''' specimen and dates, organism, resistance markers, then comment, test method and antibiotic.
''' Every member is an Integer, so a new instance starts with all of them at zero, and a zero cannot
''' be told apart from an item that was never set. Assigning the structure to another variable
''' copies every value, so changing the copy leaves the source untouched.
''' </summary>
Public Structure Type_StandardFields

    Public Country As Integer
    Public Laboratory As Integer
    Public Origin As Integer
    Public PatientNumber As Integer
    Public LastName As Integer
    Public FirstName As Integer
    Public FullName As Integer
    Public Sex As Integer
    Public Animal As Integer
    Public DateOfBirth As Integer
    Public Age As Integer
    Public Location As Integer
    Public Institution As Integer
    Public Department As Integer
    Public LocationType As Integer
    Public NHSNLocationCode As Integer
    Public AgeCategory As Integer

    Public SpecimenNumber As Integer
    Public DateAdmission As Integer
    Public SpecimenDate As Integer
    Public DateFinalized As Integer
    Public SpecimenType As Integer
    Public SpecimenTypeOriginal As Integer
    Public SpecimenTypeNumber As Integer
    Public SpecimenReason As Integer
    Public DateOfData As Integer

    Public Organism As Integer
    Public OrganismOriginal As Integer
    Public OrganismType As Integer
    Public IsolateNumber As Integer

    Public Serotype As Integer
    Public BetaLactamase As Integer
    Public ESBL As Integer
    Public Carbapenemase As Integer

    Public MRSAScreeningTest As Integer
    Public InducibleClindamycin As Integer
    Public MRSA As Integer
    Public VRE As Integer
    Public BLNAR As Integer
    Public AmpC As Integer
    Public Comment As Integer
    Public TestMethod As Integer
    Public Antibiotic As Integer

End Structure
