Namespace TorroTec_Resources
    
    Partial Public Class Resources
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TorroTec.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public Shared ReadOnly Property _Error() As String
            Get
                Return ResourceManager.GetString("_Error", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Abattoir() As String
            Get
                Return ResourceManager.GetString("Abattoir", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AccessDenied() As String
            Get
                Return ResourceManager.GetString("AccessDenied", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AddFolderToFavorites() As String
            Get
                Return ResourceManager.GetString("AddFolderToFavorites", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Additionalinformation() As String
            Get
                Return ResourceManager.GetString("Additionalinformation", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Adult() As String
            Get
                Return ResourceManager.GetString("Adult", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AdultIntensiveCareUnit() As String
            Get
                Return ResourceManager.GetString("AdultIntensiveCareUnit", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Aerial() As String
            Get
                Return ResourceManager.GetString("Aerial", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AerobicGramNegativeBacteria() As String
            Get
                Return ResourceManager.GetString("AerobicGramNegativeBacteria", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AerobicGramPositiveBacteria() As String
            Get
                Return ResourceManager.GetString("AerobicGramPositiveBacteria", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AllColumns() As String
            Get
                Return ResourceManager.GetString("AllColumns", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AllFiles() As String
            Get
                Return ResourceManager.GetString("AllFiles", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AmpCProduction() As String
            Get
                Return ResourceManager.GetString("AmpCProduction", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Amphibian() As String
            Get
                Return ResourceManager.GetString("Amphibian", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AmrSurveillanceInAnimalEnvironment() As String
            Get
                Return ResourceManager.GetString("AmrSurveillanceInAnimalEnvironment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AmrSurveillanceInAquaticAnimals() As String
            Get
                Return ResourceManager.GetString("AmrSurveillanceInAquaticAnimals", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AmrSurveillanceInDiseasedLivestockAndPoultry() As String
            Get
                Return ResourceManager.GetString("AmrSurveillanceInDiseasedLivestockAndPoultry", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AmrSurveillanceInHealthyAnimals() As String
            Get
                Return ResourceManager.GetString("AmrSurveillanceInHealthyAnimals", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Anaerobes() As String
            Get
                Return ResourceManager.GetString("Anaerobes", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Antibiotic() As String
            Get
                Return ResourceManager.GetString("Antibiotic", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AntimicrobialDrugResistance() As String
            Get
                Return ResourceManager.GetString("AntimicrobialDrugResistance", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Aquatic() As String
            Get
                Return ResourceManager.GetString("Aquatic", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ARequiredFieldIsMissing() As String
            Get
                Return ResourceManager.GetString("ARequiredFieldIsMissing", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property AreYouSureThatYouWantToReplaceTheFile() As String
            Get
                Return ResourceManager.GetString("AreYouSureThatYouWantToReplaceTheFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Ascending() As String
            Get
                Return ResourceManager.GetString("Ascending", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Bee() As String
            Get
                Return ResourceManager.GetString("Bee", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property BeginConversion1() As String
            Get
                Return ResourceManager.GetString("BeginConversion1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property BetaLactamase() As String
            Get
                Return ResourceManager.GetString("BetaLactamase", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Bird() As String
            Get
                Return ResourceManager.GetString("Bird", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Birds() As String
            Get
                Return ResourceManager.GetString("Birds", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Blank() As String
            Get
                Return ResourceManager.GetString("Blank", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property BLNARHInfluenzae() As String
            Get
                Return ResourceManager.GetString("BLNARHInfluenzae", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Bovine() As String
            Get
                Return ResourceManager.GetString("Bovine", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Breeding() As String
            Get
                Return ResourceManager.GetString("Breeding", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Buffalo() As String
            Get
                Return ResourceManager.GetString("Buffalo", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property BuildDate() As String
            Get
                Return ResourceManager.GetString("BuildDate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property BuildNumber() As String
            Get
                Return ResourceManager.GetString("BuildNumber", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Burn() As String
            Get
                Return ResourceManager.GetString("Burn", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Cafeteria() As String
            Get
                Return ResourceManager.GetString("Cafeteria", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CALNEVIOCode1() As String
            Get
                Return ResourceManager.GetString("CALNEVIOCode1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CALNEVIOData() As String
            Get
                Return ResourceManager.GetString("CALNEVIOData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Camel() As String
            Get
                Return ResourceManager.GetString("Camel", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Camelidae() As String
            Get
                Return ResourceManager.GetString("Camelidae", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Cancel() As String
            Get
                Return ResourceManager.GetString("Cancel", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Cancel1() As String
            Get
                Return ResourceManager.GetString("Cancel1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Canine() As String
            Get
                Return ResourceManager.GetString("Canine", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Caprine() As String
            Get
                Return ResourceManager.GetString("Caprine", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CapturaEpidemiologyReport() As String
            Get
                Return ResourceManager.GetString("CapturaEpidemiologyReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CapturaTestPracticesAndQualityReport() As String
            Get
                Return ResourceManager.GetString("CapturaTestPracticesAndQualityReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Carabao() As String
            Get
                Return ResourceManager.GetString("Carabao", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Carbapenemase() As String
            Get
                Return ResourceManager.GetString("Carbapenemase", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CarbapenemResistant() As String
            Get
                Return ResourceManager.GetString("CarbapenemResistant", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Carbapenems() As String
            Get
                Return ResourceManager.GetString("Carbapenems", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Cat() As String
            Get
                Return ResourceManager.GetString("Cat", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CategorizationOfAnimalsBySpeciesIsDisplayed() As String
            Get
                Return ResourceManager.GetString("CategorizationOfAnimalsBySpeciesIsDisplayed", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CategorizationOfPatientsBySexAndAgeGroupIsDisplayed() As String
            Get
                Return ResourceManager.GetString("CategorizationOfPatientsBySexAndAgeGroupIsDisplayed", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Category() As String
            Get
                Return ResourceManager.GetString("Category", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CateredEvent() As String
            Get
                Return ResourceManager.GetString("CateredEvent", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Catfish() As String
            Get
                Return ResourceManager.GetString("Catfish", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Cattle() As String
            Get
                Return ResourceManager.GetString("Cattle", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CDCMPSCMRSAPreventionInitiative() As String
            Get
                Return ResourceManager.GetString("CDCMPSCMRSAPreventionInitiative", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CDifficileToxin() As String
            Get
                Return ResourceManager.GetString("CDifficileToxin", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CefotaximeResistant() As String
            Get
                Return ResourceManager.GetString("CefotaximeResistant", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CeftriaxoneResistant() As String
            Get
                Return ResourceManager.GetString("CeftriaxoneResistant", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Center() As String
            Get
                Return ResourceManager.GetString("Center", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CephalosporinsII() As String
            Get
                Return ResourceManager.GetString("CephalosporinsII", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CephalosporinsIII() As String
            Get
                Return ResourceManager.GetString("CephalosporinsIII", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CephalosporinsIV() As String
            Get
                Return ResourceManager.GetString("CephalosporinsIV", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Cervidae() As String
            Get
                Return ResourceManager.GetString("Cervidae", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ChangesSavedSuccessfully() As String
            Get
                Return ResourceManager.GetString("ChangesSavedSuccessfully", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ChangeTheInterpretationToResistant() As String
            Get
                Return ResourceManager.GetString("ChangeTheInterpretationToResistant", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Characters() As String
            Get
                Return ResourceManager.GetString("Characters", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CharacterSet() As String
            Get
                Return ResourceManager.GetString("CharacterSet", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CheckForUpdates() As String
            Get
                Return ResourceManager.GetString("CheckForUpdates", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Chicken() As String
            Get
                Return ResourceManager.GetString("Chicken", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ChooseAFolder() As String
            Get
                Return ResourceManager.GetString("ChooseAFolder", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ChooseTheAntibioticsWhichYouTestInYourLaboratory() As String
            Get
                Return ResourceManager.GetString("ChooseTheAntibioticsWhichYouTestInYourLaboratory", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ChooseTheNameAndFormatOfTheOriginalDataFile() As String
            Get
                Return ResourceManager.GetString("ChooseTheNameAndFormatOfTheOriginalDataFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Ciprofloxacin() As String
            Get
                Return ResourceManager.GetString("Ciprofloxacin", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property City() As String
            Get
                Return ResourceManager.GetString("City", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Clam() As String
            Get
                Return ResourceManager.GetString("Clam", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClarithromycinResistant() As String
            Get
                Return ResourceManager.GetString("ClarithromycinResistant", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CleanupLogFileAutomatically() As String
            Get
                Return ResourceManager.GetString("CleanupLogFileAutomatically", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Clear1() As String
            Get
                Return ResourceManager.GetString("Clear1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClearAllCriteria1() As String
            Get
                Return ResourceManager.GetString("ClearAllCriteria1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClearList() As String
            Get
                Return ResourceManager.GetString("ClearList", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClearThisCriterion() As String
            Get
                Return ResourceManager.GetString("ClearThisCriterion", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClickEqualToMatchTwoFields() As String
            Get
                Return ResourceManager.GetString("ClickEqualToMatchTwoFields", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClickHereToDownloadCALNEVIO() As String
            Get
                Return ResourceManager.GetString("ClickHereToDownloadCALNEVIO", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClickOnAWHONETDataFieldAndOnTheCorrespondingFieldFromYourDataFile() As String
            Get
                Return ResourceManager.GetString("ClickOnAWHONETDataFieldAndOnTheCorrespondingFieldFromYourDataFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClickOnTheOrganismAndTheAntibioticForTheNewBreakpoint() As String
            Get
                Return ResourceManager.GetString("ClickOnTheOrganismAndTheAntibioticForTheNewBreakpoint", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClinicalAlerts() As String
            Get
                Return ResourceManager.GetString("ClinicalAlerts", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClinicalReport() As String
            Get
                Return ResourceManager.GetString("ClinicalReport", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClinicalReportFont() As String
            Get
                Return ResourceManager.GetString("ClinicalReportFont", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClinicalReportMessage() As String
            Get
                Return ResourceManager.GetString("ClinicalReportMessage", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClinicalReports() As String
            Get
                Return ResourceManager.GetString("ClinicalReports", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Close1() As String
            Get
                Return ResourceManager.GetString("Close1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClostridiumDifficile() As String
            Get
                Return ResourceManager.GetString("ClostridiumDifficile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterAlerts() As String
            Get
                Return ResourceManager.GetString("ClusterAlerts", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterAlerts1() As String
            Get
                Return ResourceManager.GetString("ClusterAlerts1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterCode() As String
            Get
                Return ResourceManager.GetString("ClusterCode", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterDates() As String
            Get
                Return ResourceManager.GetString("ClusterDates", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterDescription() As String
            Get
                Return ResourceManager.GetString("ClusterDescription", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterDetails() As String
            Get
                Return ResourceManager.GetString("ClusterDetails", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterDetection() As String
            Get
                Return ResourceManager.GetString("ClusterDetection", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterEndDate() As String
            Get
                Return ResourceManager.GetString("ClusterEndDate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterNumber() As String
            Get
                Return ResourceManager.GetString("ClusterNumber", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterNumberOne() As String
            Get
                Return ResourceManager.GetString("ClusterNumberOne", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterStartDate() As String
            Get
                Return ResourceManager.GetString("ClusterStartDate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterSummary() As String
            Get
                Return ResourceManager.GetString("ClusterSummary", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ClusterSynchronizationCompleted() As String
            Get
                Return ResourceManager.GetString("ClusterSynchronizationCompleted", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Code() As String
            Get
                Return ResourceManager.GetString("Code", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodedefinitionsNotfoundAntibiotics() As String
            Get
                Return ResourceManager.GetString("CodedefinitionsNotfoundAntibiotics", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodeDictionaries() As String
            Get
                Return ResourceManager.GetString("CodeDictionaries", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodeDictionary() As String
            Get
                Return ResourceManager.GetString("CodeDictionary", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Codedictionary1() As String
            Get
                Return ResourceManager.GetString("Codedictionary1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodeGroups() As String
            Get
                Return ResourceManager.GetString("CodeGroups", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodeList1() As String
            Get
                Return ResourceManager.GetString("CodeList1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodePage() As String
            Get
                Return ResourceManager.GetString("CodePage", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Codes() As String
            Get
                Return ResourceManager.GetString("Codes", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodesAndDates() As String
            Get
                Return ResourceManager.GetString("CodesAndDates", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodeType() As String
            Get
                Return ResourceManager.GetString("CodeType", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Collate1() As String
            Get
                Return ResourceManager.GetString("Collate1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ColumnIndex() As String
            Get
                Return ResourceManager.GetString("ColumnIndex", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Columns() As String
            Get
                Return ResourceManager.GetString("Columns", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Combine1() As String
            Get
                Return ResourceManager.GetString("Combine1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CombineDiskMicAndETestResults() As String
            Get
                Return ResourceManager.GetString("CombineDiskMicAndETestResults", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CombineExportOrEncryptDataFiles() As String
            Get
                Return ResourceManager.GetString("CombineExportOrEncryptDataFiles", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CombineExportOrEncryptDataFiles1() As String
            Get
                Return ResourceManager.GetString("CombineExportOrEncryptDataFiles1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CommaDelimited() As String
            Get
                Return ResourceManager.GetString("CommaDelimited", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Comment() As String
            Get
                Return ResourceManager.GetString("Comment", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CommonLocations() As String
            Get
                Return ResourceManager.GetString("CommonLocations", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CommunicationParameters() As String
            Get
                Return ResourceManager.GetString("CommunicationParameters", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Community() As String
            Get
                Return ResourceManager.GetString("Community", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CommunityOrigin() As String
            Get
                Return ResourceManager.GetString("CommunityOrigin", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CompareDictionaries() As String
            Get
                Return ResourceManager.GetString("CompareDictionaries", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CompareTheBreakpointsDefinedByCALNEVIOToTheBreakpointsUsedInYourLaboratory() As String
            Get
                Return ResourceManager.GetString("CompareTheBreakpointsDefinedByCALNEVIOToTheBreakpointsUsedInYourLaboratory", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CompletenessAndValidityOfDataEntry() As String
            Get
                Return ResourceManager.GetString("CompletenessAndValidityOfDataEntry", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ComPortNumber() As String
            Get
                Return ResourceManager.GetString("ComPortNumber", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConditionalAntibioticReporting() As String
            Get
                Return ResourceManager.GetString("ConditionalAntibioticReporting", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConditionalAntibioticReporting1() As String
            Get
                Return ResourceManager.GetString("ConditionalAntibioticReporting1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Configuration() As String
            Get
                Return ResourceManager.GetString("Configuration", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConfigurationFile() As String
            Get
                Return ResourceManager.GetString("ConfigurationFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConfigurationFilesMustBeSavedInTheSameFolderAsTheBacLinkProgram() As String
            Get
                Return ResourceManager.GetString("ConfigurationFilesMustBeSavedInTheSameFolderAsTheBacLinkProgram", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConfigurationFileUpgrade() As String
            Get
                Return ResourceManager.GetString("ConfigurationFileUpgrade", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConfigurationProblem() As String
            Get
                Return ResourceManager.GetString("ConfigurationProblem", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConfigureAntibiotics() As String
            Get
                Return ResourceManager.GetString("ConfigureAntibiotics", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Confirm() As String
            Get
                Return ResourceManager.GetString("Confirm", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConfirmThatThisIsNotALaboratoryError() As String
            Get
                Return ResourceManager.GetString("ConfirmThatThisIsNotALaboratoryError", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConsiderAllAntibiotics() As String
            Get
                Return ResourceManager.GetString("ConsiderAllAntibiotics", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConsiderBothMajorAndMinorDifferencesInInterpretation() As String
            Get
                Return ResourceManager.GetString("ConsiderBothMajorAndMinorDifferencesInInterpretation", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConsiderOnlyMajorDifferencesInInterpretationRS() As String
            Get
                Return ResourceManager.GetString("ConsiderOnlyMajorDifferencesInInterpretationRS", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConsiderResistancePhenotype() As String
            Get
                Return ResourceManager.GetString("ConsiderResistancePhenotype", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConsiderTimeInterval() As String
            Get
                Return ResourceManager.GetString("ConsiderTimeInterval", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConsolidatingClusters() As String
            Get
                Return ResourceManager.GetString("ConsolidatingClusters", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConsolidatingSignalSeries() As String
            Get
                Return ResourceManager.GetString("ConsolidatingSignalSeries", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Continue1() As String
            Get
                Return ResourceManager.GetString("Continue1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ContinueSearch_Question() As String
            Get
                Return ResourceManager.GetString("ContinueSearch_Question", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ContinueWithDataEntry1() As String
            Get
                Return ResourceManager.GetString("ContinueWithDataEntry1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ControlPanel() As String
            Get
                Return ResourceManager.GetString("ControlPanel", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Conventional() As String
            Get
                Return ResourceManager.GetString("Conventional", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConversionInProgress() As String
            Get
                Return ResourceManager.GetString("ConversionInProgress", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Convert1() As String
            Get
                Return ResourceManager.GetString("Convert1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConvertDataFiles() As String
            Get
                Return ResourceManager.GetString("ConvertDataFiles", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConvertEachFileSeparatelyAndGiveADistinctNameToEachNewFile() As String
            Get
                Return ResourceManager.GetString("ConvertEachFileSeparatelyAndGiveADistinctNameToEachNewFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConvertEarssDataToEarsNetData() As String
            Get
                Return ResourceManager.GetString("ConvertEarssDataToEarsNetData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property ConvertRIVMEARSSDataToECDCTESSyDatasource() As String
            Get
                Return ResourceManager.GetString("ConvertRIVMEARSSDataToECDCTESSyDatasource", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Copies() As String
            Get
                Return ResourceManager.GetString("Copies", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Copy() As String
            Get
                Return ResourceManager.GetString("Copy", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Copy1() As String
            Get
                Return ResourceManager.GetString("Copy1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CopyGraph() As String
            Get
                Return ResourceManager.GetString("CopyGraph", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CopyLaboratory() As String
            Get
                Return ResourceManager.GetString("CopyLaboratory", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CopyLaboratory1() As String
            Get
                Return ResourceManager.GetString("CopyLaboratory1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Copyright() As String
            Get
                Return ResourceManager.GetString("Copyright", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CopyTable() As String
            Get
                Return ResourceManager.GetString("CopyTable", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CoronaryCareUnit() As String
            Get
                Return ResourceManager.GetString("CoronaryCareUnit", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CorrectPortForCaliper() As String
            Get
                Return ResourceManager.GetString("CorrectPortForCaliper", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CoryneformBacteria() As String
            Get
                Return ResourceManager.GetString("CoryneformBacteria", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CouldNotConvertCaliperMeasurementDataToADecimal() As String
            Get
                Return ResourceManager.GetString("CouldNotConvertCaliperMeasurementDataToADecimal", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Countries1() As String
            Get
                Return ResourceManager.GetString("Countries1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Country() As String
            Get
                Return ResourceManager.GetString("Country", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CountryCode() As String
            Get
                Return ResourceManager.GetString("CountryCode", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property County() As String
            Get
                Return ResourceManager.GetString("County", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Crab() As String
            Get
                Return ResourceManager.GetString("Crab", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreateALaboratoryFromADataFile() As String
            Get
                Return ResourceManager.GetString("CreateALaboratoryFromADataFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreateALaboratoryFromADataFile1() As String
            Get
                Return ResourceManager.GetString("CreateALaboratoryFromADataFile1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreateANewFolder() As String
            Get
                Return ResourceManager.GetString("CreateANewFolder", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreateANewGlassLaboratory() As String
            Get
                Return ResourceManager.GetString("CreateANewGlassLaboratory", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreateANewTessyLaboratory() As String
            Get
                Return ResourceManager.GetString("CreateANewTessyLaboratory", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreateANewWhoBloodCultureStudyLaboratory() As String
            Get
                Return ResourceManager.GetString("CreateANewWhoBloodCultureStudyLaboratory", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreateANewCALNEVIOArgentinaLab() As String
            Get
                Return ResourceManager.GetString("CreateANewCALNEVIOArgentinaLab", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreateDictionary() As String
            Get
                Return ResourceManager.GetString("CreateDictionary", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreateNewFolder() As String
            Get
                Return ResourceManager.GetString("CreateNewFolder", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreatingOutputFile() As String
            Get
                Return ResourceManager.GetString("CreatingOutputFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CreatingTheDocumentTemplate() As String
            Get
                Return ResourceManager.GetString("CreatingTheDocumentTemplate", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Critical() As String
            Get
                Return ResourceManager.GetString("Critical", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Crustacean() As String
            Get
                Return ResourceManager.GetString("Crustacean", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CsvFiles() As String
            Get
                Return ResourceManager.GetString("CsvFiles", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CurrentBreakpoints() As String
            Get
                Return ResourceManager.GetString("CurrentBreakpoints", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CurrentIsolateOnly1() As String
            Get
                Return ResourceManager.GetString("CurrentIsolateOnly1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CurrentVersion() As String
            Get
                Return ResourceManager.GetString("CurrentVersion", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CusumMedium() As String
            Get
                Return ResourceManager.GetString("CusumMedium", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CusumMild() As String
            Get
                Return ResourceManager.GetString("CusumMild", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property CusumUltra() As String
            Get
                Return ResourceManager.GetString("CusumUltra", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DailySignals() As String
            Get
                Return ResourceManager.GetString("DailySignals", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Dairy() As String
            Get
                Return ResourceManager.GetString("Dairy", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Data() As String
            Get
                Return ResourceManager.GetString("Data", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Data1() As String
            Get
                Return ResourceManager.GetString("Data1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataAlerts() As String
            Get
                Return ResourceManager.GetString("DataAlerts", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataAnalysis() As String
            Get
                Return ResourceManager.GetString("DataAnalysis", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataAnalysis1() As String
            Get
                Return ResourceManager.GetString("DataAnalysis1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataBits() As String
            Get
                Return ResourceManager.GetString("DataBits", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCategories() As String
            Get
                Return ResourceManager.GetString("DataCategories", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCodes() As String
            Get
                Return ResourceManager.GetString("DataCodes", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCompletenessAndValidityThisWillPermit() As String
            Get
                Return ResourceManager.GetString("DataCompletenessAndValidityThisWillPermit", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataConfidentiality() As String
            Get
                Return ResourceManager.GetString("DataConfidentiality", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataEntry() As String
            Get
                Return ResourceManager.GetString("DataEntry", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataEntry1() As String
            Get
                Return ResourceManager.GetString("DataEntry1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataEntryAndManagement() As String
            Get
                Return ResourceManager.GetString("DataEntryAndManagement", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataEntryQualityMetrics() As String
            Get
                Return ResourceManager.GetString("DataEntryQualityMetrics", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataField() As String
            Get
                Return ResourceManager.GetString("DataField", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFields() As String
            Get
                Return ResourceManager.GetString("DataFields", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFields1() As String
            Get
                Return ResourceManager.GetString("DataFields1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFieldsInTheoriginalFile1() As String
            Get
                Return ResourceManager.GetString("DataFieldsInTheoriginalFile1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFieldsNewFile1() As String
            Get
                Return ResourceManager.GetString("DataFieldsNewFile1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFieldStatistics() As String
            Get
                Return ResourceManager.GetString("DataFieldStatistics", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFile() As String
            Get
                Return ResourceManager.GetString("DataFile", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFileConfiguration() As String
            Get
                Return ResourceManager.GetString("DataFileConfiguration", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFiles() As String
            Get
                Return ResourceManager.GetString("DataFiles", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFiles1() As String
            Get
                Return ResourceManager.GetString("DataFiles1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFileStructure() As String
            Get
                Return ResourceManager.GetString("DataFileStructure", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataFilter() As String
            Get
                Return ResourceManager.GetString("DataFilter", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataProtection() As String
            Get
                Return ResourceManager.GetString("DataProtection", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataSet() As String
            Get
                Return ResourceManager.GetString("DataSet", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataSetColon() As String
            Get
                Return ResourceManager.GetString("DataSetColon", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataSource() As String
            Get
                Return ResourceManager.GetString("DataSource", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataType() As String
            Get
                Return ResourceManager.GetString("DataType", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataVolume() As String
            Get
                Return ResourceManager.GetString("DataVolume", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataVolumeAndDataFieldStatistics() As String
            Get
                Return ResourceManager.GetString("DataVolumeAndDataFieldStatistics", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataVolumeByFacilityAndByYear() As String
            Get
                Return ResourceManager.GetString("DataVolumeByFacilityAndByYear", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataWereSubmittedForTheFollowingPeriod() As String
            Get
                Return ResourceManager.GetString("DataWereSubmittedForTheFollowingPeriod", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataWereSubmittedFromTheFollowingLaboratories() As String
            Get
                Return ResourceManager.GetString("DataWereSubmittedFromTheFollowingLaboratories", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataYear() As String
            Get
                Return ResourceManager.GetString("DataYear", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Date_() As String
            Get
                Return ResourceManager.GetString("Date_", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DateFieldCouldNotBeLocated() As String
            Get
                Return ResourceManager.GetString("DateFieldCouldNotBeLocated", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DateFormat() As String
            Get
                Return ResourceManager.GetString("DateFormat", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DateOfAdmission() As String
            Get
                Return ResourceManager.GetString("DateOfAdmission", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DateOfBirth() As String
            Get
                Return ResourceManager.GetString("DateOfBirth", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DateOfDataEntry() As String
            Get
                Return ResourceManager.GetString("DateOfDataEntry", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DateOfFirstSignal() As String
            Get
                Return ResourceManager.GetString("DateOfFirstSignal", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DateOfLastSignal() As String
            Get
                Return ResourceManager.GetString("DateOfLastSignal", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DateRange() As String
            Get
                Return ResourceManager.GetString("DateRange", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Dates() As String
            Get
                Return ResourceManager.GetString("Dates", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Dates1() As String
            Get
                Return ResourceManager.GetString("Dates1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Day() As String
            Get
                Return ResourceManager.GetString("Day", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Days() As String
            Get
                Return ResourceManager.GetString("Days", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DaysToFirstSignal() As String
            Get
                Return ResourceManager.GetString("DaysToFirstSignal", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property dBASE() As String
            Get
                Return ResourceManager.GetString("dBASE", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property dBASEFiles() As String
            Get
                Return ResourceManager.GetString("dBASEFiles", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property December() As String
            Get
                Return ResourceManager.GetString("December", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DecideLater1() As String
            Get
                Return ResourceManager.GetString("DecideLater1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Default_() As String
            Get
                Return ResourceManager.GetString("Default_", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Define1() As String
            Get
                Return ResourceManager.GetString("Define1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DefineAntibioticPanelsforDataEntryAndAntibioticProfilesforDataAnalysis() As String
            Get
                Return ResourceManager.GetString("DefineAntibioticPanelsforDataEntryAndAntibioticProfilesforDataAnalysis", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DefineCode() As String
            Get
                Return ResourceManager.GetString("DefineCode", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DefineCode1() As String
            Get
                Return ResourceManager.GetString("DefineCode1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DefineCodes() As String
            Get
                Return ResourceManager.GetString("DefineCodes", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DefineCodes1() As String
            Get
                Return ResourceManager.GetString("DefineCodes1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DefineCriteria1() As String
            Get
                Return ResourceManager.GetString("DefineCriteria1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DefineTheActionOfTheAlert() As String
            Get
                Return ResourceManager.GetString("DefineTheActionOfTheAlert", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DefineTheAlerts() As String
            Get
                Return ResourceManager.GetString("DefineTheAlerts", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DefineTheRelationshipBetweenYourDataFieldsAndCALNEVIODataFields() As String
            Get
                Return ResourceManager.GetString("DefineTheRelationshipBetweenYourDataFieldsAndCALNEVIODataFields", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DefineTheSelectionCriteria() As String
            Get
                Return ResourceManager.GetString("DefineTheSelectionCriteria", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DeIdentifiedData() As String
            Get
                Return ResourceManager.GetString("DeIdentifiedData", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Delete() As String
            Get
                Return ResourceManager.GetString("Delete", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Delete1() As String
            Get
                Return ResourceManager.GetString("Delete1", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property Delete2() As String
            Get
                Return ResourceManager.GetString("Delete2", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DeleteField() As String
            Get
                Return ResourceManager.GetString("DeleteField", resourceCulture)
            End Get
        End Property
        
        Public Shared ReadOnly Property DeleteFormat1() As String
            Get
                Return ResourceManager.GetString("DeleteFormat1", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
