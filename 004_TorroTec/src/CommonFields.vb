''' <summary>
''' Supplies fixed string codes for data fields, grouped into nested classes by topic so callers
''' write a qualified name such as CommonFields.Origin.Sex instead of a bare literal. Each code is a
''' shared read-only auto-property set once when its nested class is first used, and no two
''' properties in the file share a code. A shared set gathers eight of these codes from the
''' Location, Origin, Specimen and Other classes, so a caller can test a field name against all of
''' them with one Contains call. That set uses the default comparer, so a lookup matches only when
''' the case is exactly the same. A shared limit of 3000 caps the number of fields for the standard
''' SPLIT module.
''' </summary>
Public Class CommonFields

#Region "Partially Configurable Fields"
    ''' <summary> Any standard fields which whose content might be considered sensitive. </summary>
    Public Shared ReadOnly PartiallyConfigurableStandardFields As New HashSet(Of String) From {Location.Department,
                                                                                                Origin.FirstName, Origin.LastName, Origin.MiddleName, Origin.FullName,
                                                                                                Origin.PatientID,
                                                                                                Specimen.SpecimenNumber,
                                                                                                Other.Comment}
#End Region

    ''' <summary> The maximum number of fields allowed by the standard SPLIT module. </summary>
    Public Shared ReadOnly Property MaximumSplitFieldCount As Integer = 3000

    ''' <summary>
    ''' Holds codes kept apart from the topic classes below; SpecimenTypeNumeric gives SPEC_CODE,
    ''' which is a different code from Specimen.SpecimenType (SPEC_TYPE), so a caller must pick the
    ''' class that holds the code it wants.
    ''' </summary>
    Public Class Hidden
        ''' <summary>
        ''' These are read-only properties, not Const, so they cannot appear where the language
        ''' needs a constant, such as an attribute argument or another Const declaration. Every code
        ''' in the file is at most ten characters long; COUNTRY_A has nine, and COUNTRYSRC has
        ''' exactly ten.
        ''' </summary>
        Public Shared ReadOnly Property Country_A As String = "COUNTRY_A"
        Public Shared ReadOnly Property DateOfDataEntry As String = "DATE_DATA"
        Public Shared ReadOnly Property IsolateNumber As String = "ISOL_NUM"
        Public Shared ReadOnly Property Laboratory As String = "LABORATORY"
        Public Shared ReadOnly Property OrganismType As String = "ORG_TYPE"
        ''' <summary>
        ''' Inside Hidden this property shadows the sibling Origin class, so code placed in Hidden
        ''' must write CommonFields.Origin to reach the class.
        ''' </summary>
        Public Shared ReadOnly Property Origin As String = "ORIGIN"
        Public Shared ReadOnly Property SpecimenTypeNumeric As String = "SPEC_CODE"
    End Class

    ''' <summary>
    ''' Five of these codes (FIRST_NAME, MID_NAME, LAST_NAME, FULL_NAME, PATIENT_ID) are read into
    ''' the partially configurable set, so changing one of their values here also changes what that
    ''' set contains.
    ''' </summary>
    Public Class Origin
        Public Shared ReadOnly Property Age As String = "AGE"
        Public Shared ReadOnly Property AgeGroup As String = "AGE_GROUP"
        Public Shared ReadOnly Property DateOfBirth As String = "DATE_BIRTH"
        Public Shared ReadOnly Property FirstName As String = "FIRST_NAME"
        Public Shared ReadOnly Property MiddleName As String = "MID_NAME"
        Public Shared ReadOnly Property LastName As String = "LAST_NAME"
        Public Shared ReadOnly Property FullName As String = "FULL_NAME"
        Public Shared ReadOnly Property PatientID As String = "PATIENT_ID"
        Public Shared ReadOnly Property PatientType As String = "PAT_TYPE"
        Public Shared ReadOnly Property Sex As String = "SEX"
    End Class

    ''' <summary>
    ''' DEPARTMENT is the only code from this class in the partially configurable set.
    ''' </summary>
    Public Class Location
        Public Shared ReadOnly Property DateOfAdmission As String = "DATE_ADMIS"
        Public Shared ReadOnly Property Department As String = "DEPARTMENT"
        Public Shared ReadOnly Property Institution As String = "INSTITUT"
        Public Shared ReadOnly Property Ward As String = "WARD"
        Public Shared ReadOnly Property WardType As String = "WARD_TYPE"
        Public Shared ReadOnly Property City As String = "CITY"
        Public Shared ReadOnly Property County As String = "COUNTY"
        Public Shared ReadOnly Property State As String = "STATE"
        Public Shared ReadOnly Property Village As String = "VILLAGE"
        Public Shared ReadOnly Property Province As String = "PROVINCE"
        Public Shared ReadOnly Property District As String = "DISTRICT"
        Public Shared ReadOnly Property Region As String = "REGION"
        Public Shared ReadOnly Property CountrySource As String = "COUNTRYSRC"
        Public Shared ReadOnly Property LocalAdministrativeUnit As String = "LOCADMUNIT"
        Public Shared ReadOnly Property EpidemiologicalUnit As String = "EPI_UNIT"
        Public Shared ReadOnly Property FarmNumber As String = "FARM_NUM"
        Public Shared ReadOnly Property FarmOwner As String = "FARM_OWNER"
        Public Shared ReadOnly Property FarmSize As String = "FARM_SIZE"
        Public Shared ReadOnly Property FarmType As String = "FARM_TYPE"
        Public Shared ReadOnly Property Latitude As String = "LATITUDE"
        Public Shared ReadOnly Property Longitude As String = "LONGITUDE"
        Public Shared ReadOnly Property EcologicalHabitat As String = "ECOL_HABIT"
        Public Shared ReadOnly Property RaisingSystem As String = "RAISINGSYS"

        'PAHO BC Study
        Public Class PAHO_BloodCultureStudy
            ''' <summary>
            ''' Nested one level deeper, this is reached as
            ''' CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin and is not in the
            ''' partially configurable set.
            ''' </summary>
            Public Shared ReadOnly Property InfectionOrigin As String = "INF_ORIGIN"
        End Class
    End Class

    ''' <summary>
    ''' None of these codes is in the partially configurable set.
    ''' </summary>
    Public Class Microbiology
        Public Shared ReadOnly Property TestMethod As String = "TESTMETHOD"
        Public Shared ReadOnly Property BetaLactamase As String = "BETA_LACT"
        Public Shared ReadOnly Property Carbapenemase As String = "CARBAPENEM"
        Public Shared ReadOnly Property ESBL As String = "ESBL"
        Public Shared ReadOnly Property InducibleClindamycinResistance As String = "INDUC_CLI"
        Public Shared ReadOnly Property MrsaScreeningTest As String = "MRSA_SCRN"
        Public Shared ReadOnly Property Organism As String = "ORGANISM"
        Public Shared ReadOnly Property LocalOrganismCode As String = "LOCAL_ORG"
        Public Shared ReadOnly Property Serotype As String = "SEROTYPE"

        ''' <summary>
        ''' MRSA is a prefix of MRSA_SCRN, so code that matches field names by prefix instead of
        ''' equality would pick up both fields.
        ''' </summary>
        Public Shared ReadOnly Property MRSA As String = "MRSA"
        Public Shared ReadOnly Property VRE As String = "VRE"
        Public Shared ReadOnly Property BLNAR As String = "BLNAR"
        Public Shared ReadOnly Property AmpC As String = "AMPC"

        Public Shared ReadOnly Property PrimaryMedium As String = "PRIMMEDIUM"
        Public Shared ReadOnly Property OtherMedium As String = "OTH_MEDIUM"
        Public Shared ReadOnly Property MediaUsed_AST As String = "MEDIA_AST"
        Public Shared ReadOnly Property StorageLocation As String = "STORAGELOC"
        Public Shared ReadOnly Property StorageNumber As String = "STORAGENUM"
        Public Shared ReadOnly Property Genotype As String = "GENOTYPE"

        Public Shared ReadOnly Property IsolationDate As String = "ISOL_DATE"

        Public Shared ReadOnly Property IncubationTemperature_Isolation As String = "INCTEMPISO"
        Public Shared ReadOnly Property OtherConditions_Isolation As String = "OTHCONDISO"
        Public Shared ReadOnly Property IncubationTemperature_AST As String = "INCTEMPAST"
        Public Shared ReadOnly Property OtherConditions_AST As String = "OTHCONDAST"

        Public Shared ReadOnly Property StandardMethodUsed As String = "STD_METHOD"

        Public Shared ReadOnly Property ExcludeFromAnalysis As String = "EXANALYSIS"

        Public Shared ReadOnly Property Enrichment As String = "ENRICHMENT"
    End Class

    ''' <summary>
    ''' COMMENT is read into the partially configurable set. The nested study class below adds no
    ''' codes to that set.
    ''' </summary>
    Public Class Other
        Public Shared ReadOnly Property Comment As String = "COMMENT"

        'WHO BC Study
        Public Class WHO_BloodCultureStudy
            ''' <summary>
            ''' These study codes sit in a nested class, so callers reach them through
            ''' CommonFields.Other.WHO_BloodCultureStudy.
            ''' </summary>
            Public Shared ReadOnly Property FungalIdentificationMethod As String = "ID_METHOD"
            Public Shared ReadOnly Property FungalIdentificationSoftwareVersion As String = "ID_SOFTWRE"
            Public Shared ReadOnly Property FungalGeneForIdentification As String = "ID_GENE"
            Public Shared ReadOnly Property FungalSusceptibilityTestMethod As String = "AST_METHOD"
        End Class
    End Class

    ''' <summary>
    ''' SPEC_NUM is the only code from this class in the partially configurable set; the date, time
    ''' and type codes are not in it.
    ''' </summary>
    Public Class Specimen
        Public Shared ReadOnly Property SpecimenDate As String = "SPEC_DATE"
        Public Shared ReadOnly Property SpecimenTime As String = "SPEC_TIME"
        Public Shared ReadOnly Property SpecimenNumber As String = "SPEC_NUM"
        Public Shared ReadOnly Property Reason As String = "SPEC_REAS"
        Public Shared ReadOnly Property SpecimenType As String = "SPEC_TYPE"
        Public Shared ReadOnly Property LocalSpecimenCode As String = "LOCAL_SPEC"
        Public Shared ReadOnly Property HospitalDay As String = "HOSP_DAY"
        Public Shared ReadOnly Property CollectedBy As String = "COLL_BY"
        Public Shared ReadOnly Property PooledSampling As String = "POOLEDSMPL"
        Public Shared ReadOnly Property NumberOfSpecimens As String = "NUM_SPECS"
        Public Shared ReadOnly Property SpecimenQuality As String = "SPEC_QUAL"
        Public Shared ReadOnly Property TransportConditionsToTheLaboratory As String = "TRANS_COND"
    End Class

    Public Class Antibiotics
        ''' <summary>
        ''' The two panel codes differ only in their final digit, 1 or 2.
        ''' </summary>
        Public Shared ReadOnly Property MIC_Panel1 As String = "MICPANEL1"
        Public Shared ReadOnly Property MIC_Panel2 As String = "MICPANEL2"
    End Class

    Public Class AnalysisOutput
        ''' <summary>
        ''' This is the only code in mixed case. A case-sensitive comparison, such as the default
        ''' HashSet comparer, treats MACRONAME as a different name.
        ''' </summary>
        Public Shared ReadOnly Property MacroName As String = "MacroName"
        Public Shared ReadOnly Property IsolatesPerPatient As String = "ISOPERPAT"
    End Class

    Public Class RIS
        ''' <summary>
        ''' NUM_TESTED is the only code in this class.
        ''' </summary>
        Public Shared ReadOnly Property NumberTested As String = "NUM_TESTED"
    End Class

    Public Class ResistanceProfiles
        ''' <summary>
        ''' PROFILE and PROFLONG are two separate codes, and neither is a prefix of the other.
        ''' NUM_RES and NUM_MISS share the NUM_ prefix with Specimen.NumberOfSpecimens (NUM_SPECS)
        ''' and RIS.NumberTested (NUM_TESTED), so a prefix match on NUM_ would also catch fields
        ''' from those classes.
        ''' </summary>
        Public Shared ReadOnly Property Profile As String = "PROFILE"
        Public Shared ReadOnly Property ProfileLong As String = "PROFLONG"
        Public Shared ReadOnly Property NumberResistant As String = "NUM_RES"
        Public Shared ReadOnly Property NumberMissing As String = "NUM_MISS"
        Public Shared ReadOnly Property ResistanceClasses As String = "PROF_CLASS"
        Public Shared ReadOnly Property NumberOfClassesTested As String = "CLASS_TEST"
        Public Shared ReadOnly Property NumberOfClassesNonsusceptible As String = "CLASS_NONS"
        Public Shared ReadOnly Property MDR As String = "MDR"
        Public Shared ReadOnly Property XDR As String = "XDR"
        Public Shared ReadOnly Property PDR As String = "PDR"
    End Class

End Class
