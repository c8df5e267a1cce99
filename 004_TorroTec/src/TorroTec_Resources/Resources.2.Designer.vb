Namespace TorroTec_Resources

    Partial Public Class Resources

        Public Shared ReadOnly Property DeleteIsolate() As String
            Get
                Return ResourceManager.GetString("DeleteIsolate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DeleteLaboratory1() As String
            Get
                Return ResourceManager.GetString("DeleteLaboratory1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DeleteLocation() As String
            Get
                Return ResourceManager.GetString("DeleteLocation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DeleteTheCurrentLaboratory() As String
            Get
                Return ResourceManager.GetString("DeleteTheCurrentLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Delimited() As String
            Get
                Return ResourceManager.GetString("Delimited", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Denmark() As String
            Get
                Return ResourceManager.GetString("Denmark", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Department() As String
            Get
                Return ResourceManager.GetString("Department", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Department1() As String
            Get
                Return ResourceManager.GetString("Department1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Departments() As String
            Get
                Return ResourceManager.GetString("Departments", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Departments1() As String
            Get
                Return ResourceManager.GetString("Departments1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Descending() As String
            Get
                Return ResourceManager.GetString("Descending", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DescribeTheStructureOfYourDataFiles() As String
            Get
                Return ResourceManager.GetString("DescribeTheStructureOfYourDataFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Description() As String
            Get
                Return ResourceManager.GetString("Description", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DescriptionsAreNotRequired() As String
            Get
                Return ResourceManager.GetString("DescriptionsAreNotRequired", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Desktop() As String
            Get
                Return ResourceManager.GetString("Desktop", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Details() As String
            Get
                Return ResourceManager.GetString("Details", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Diagnostic() As String
            Get
                Return ResourceManager.GetString("Diagnostic", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiagnosticLaboratory() As String
            Get
                Return ResourceManager.GetString("DiagnosticLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DilutionsTested() As String
            Get
                Return ResourceManager.GetString("DilutionsTested", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Direction() As String
            Get
                Return ResourceManager.GetString("Direction", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Discard() As String
            Get
                Return ResourceManager.GetString("Discard", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Disease() As String
            Get
                Return ResourceManager.GetString("Disease", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiseasedAnimals() As String
            Get
                Return ResourceManager.GetString("DiseasedAnimals", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiseasedAquaticAnimals() As String
            Get
                Return ResourceManager.GetString("DiseasedAquaticAnimals", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiseasedTerrestrialAnimals() As String
            Get
                Return ResourceManager.GetString("DiseasedTerrestrialAnimals", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Disk() As String
            Get
                Return ResourceManager.GetString("Disk", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Disk1() As String
            Get
                Return ResourceManager.GetString("Disk1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiskContent() As String
            Get
                Return ResourceManager.GetString("DiskContent", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiskDiffusion() As String
            Get
                Return ResourceManager.GetString("DiskDiffusion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiskDiffusion1() As String
            Get
                Return ResourceManager.GetString("DiskDiffusion1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiskDiffusionBreakpoints() As String
            Get
                Return ResourceManager.GetString("DiskDiffusionBreakpoints", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiskDiffusionIsNotRecommendedForThisOrganismAndAntibiotic() As String
            Get
                Return ResourceManager.GetString("DiskDiffusionIsNotRecommendedForThisOrganismAndAntibiotic", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DiskDiffusionSpeciesSpecificBreakpoints() As String
            Get
                Return ResourceManager.GetString("DiskDiffusionSpeciesSpecificBreakpoints", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayInFieldList() As String
            Get
                Return ResourceManager.GetString("DisplayInFieldList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DisplayTheHistogramsLegend() As String
            Get
                Return ResourceManager.GetString("DisplayTheHistogramsLegend", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DistinctCount() As String
            Get
                Return ResourceManager.GetString("DistinctCount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DistributionOfAnimalsBySpecies() As String
            Get
                Return ResourceManager.GetString("DistributionOfAnimalsBySpecies", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DistributionOfIsolatesBySpecimenCategory() As String
            Get
                Return ResourceManager.GetString("DistributionOfIsolatesBySpecimenCategory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DistributionOfMalePatientsByAgeGroup() As String
            Get
                Return ResourceManager.GetString("DistributionOfMalePatientsByAgeGroup", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DistributionOfPatientsByAgeGroup() As String
            Get
                Return ResourceManager.GetString("DistributionOfPatientsByAgeGroup", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Documentation() As String
            Get
                Return ResourceManager.GetString("Documentation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Documents() As String
            Get
                Return ResourceManager.GetString("Documents", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoesTheFirstRowOfTheDataFileHaveTheNamesOfTheDataFields_() As String
            Get
                Return ResourceManager.GetString("DoesTheFirstRowOfTheDataFileHaveTheNamesOfTheDataFields?", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoesYourFileIncludeAntibioticsResults_() As String
            Get
                Return ResourceManager.GetString("DoesYourFileIncludeAntibioticsResults?", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Dog() As String
            Get
                Return ResourceManager.GetString("Dog", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Domestic() As String
            Get
                Return ResourceManager.GetString("Domestic", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Donkey() As String
            Get
                Return ResourceManager.GetString("Donkey", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoNotMoveTheOriginalFiles() As String
            Get
                Return ResourceManager.GetString("DoNotMoveTheOriginalFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoNotPrint() As String
            Get
                Return ResourceManager.GetString("DoNotPrint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoNotRoundUp() As String
            Get
                Return ResourceManager.GetString("DoNotRoundUp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoubleClickToRemoveFiles() As String
            Get
                Return ResourceManager.GetString("DoubleClickToRemoveFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Down1() As String
            Get
                Return ResourceManager.GetString("Down1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DownloadError() As String
            Get
                Return ResourceManager.GetString("DownloadError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToAddTheMissingFieldsToTheDataFile() As String
            Get
                Return ResourceManager.GetString("DoYouWantToAddTheMissingFieldsToTheDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToCancelTheAnalysis() As String
            Get
                Return ResourceManager.GetString("DoYouWantToCancelTheAnalysis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToCancelTheConversion() As String
            Get
                Return ResourceManager.GetString("DoYouWantToCancelTheConversion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToClearAllOfTheSelectionCriteria() As String
            Get
                Return ResourceManager.GetString("DoYouWantToClearAllOfTheSelectionCriteria", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToClearTheCurrentInformation() As String
            Get
                Return ResourceManager.GetString("DoYouWantToClearTheCurrentInformation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToClearThisSelectionCriteria() As String
            Get
                Return ResourceManager.GetString("DoYouWantToClearThisSelectionCriteria", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToContinue() As String
            Get
                Return ResourceManager.GetString("DoYouWantToContinue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToContinueReadingTheDataFiles() As String
            Get
                Return ResourceManager.GetString("DoYouWantToContinueReadingTheDataFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToCopyThisRule_() As String
            Get
                Return ResourceManager.GetString("DoYouWantToCopyThisRule?", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToCreateANewConfigurationFile() As String
            Get
                Return ResourceManager.GetString("DoYouWantToCreateANewConfigurationFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToCreateANewDictionary() As String
            Get
                Return ResourceManager.GetString("DoYouWantToCreateANewDictionary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToDeleteThisConfigurationFile() As String
            Get
                Return ResourceManager.GetString("DoYouWantToDeleteThisConfigurationFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToDeleteThisIsolate() As String
            Get
                Return ResourceManager.GetString("DoYouWantToDeleteThisIsolate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToDeleteThisLaboratory() As String
            Get
                Return ResourceManager.GetString("DoYouWantToDeleteThisLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToDeleteThisMacro() As String
            Get
                Return ResourceManager.GetString("DoYouWantToDeleteThisMacro", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToDeleteThisProfile() As String
            Get
                Return ResourceManager.GetString("DoYouWantToDeleteThisProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToDeleteThisReport() As String
            Get
                Return ResourceManager.GetString("DoYouWantToDeleteThisReport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToDeleteThisRow() As String
            Get
                Return ResourceManager.GetString("DoYouWantToDeleteThisRow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToDeleteThisRule() As String
            Get
                Return ResourceManager.GetString("DoYouWantToDeleteThisRule", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToFindAnotherIsolate() As String
            Get
                Return ResourceManager.GetString("DoYouWantToFindAnotherIsolate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToIndicateTheLocationOfTheCodeFiles() As String
            Get
                Return ResourceManager.GetString("DoYouWantToIndicateTheLocationOfTheCodeFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToModifyTheLengthsOfTheFieldsInTheDataFile() As String
            Get
                Return ResourceManager.GetString("DoYouWantToModifyTheLengthsOfTheFieldsInTheDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToMoveTheFollowingDataFilesIntoTheNewDataFolder_() As String
            Get
                Return ResourceManager.GetString("DoYouWantToMoveTheFollowingDataFilesIntoTheNewDataFolder?", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToOpenTheFileNow() As String
            Get
                Return ResourceManager.GetString("DoYouWantToOpenTheFileNow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToOverrideIt() As String
            Get
                Return ResourceManager.GetString("DoYouWantToOverrideIt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToRemoveTheFieldsFromTheDataFile() As String
            Get
                Return ResourceManager.GetString("DoYouWantToRemoveTheFieldsFromTheDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToReviewTheLaboratoryConfigurationNow() As String
            Get
                Return ResourceManager.GetString("DoYouWantToReviewTheLaboratoryConfigurationNow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToReviewTheNewCodes() As String
            Get
                Return ResourceManager.GetString("DoYouWantToReviewTheNewCodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToSaveAllOfTheCodesToTheDictionary() As String
            Get
                Return ResourceManager.GetString("DoYouWantToSaveAllOfTheCodesToTheDictionary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToSaveTheChanges() As String
            Get
                Return ResourceManager.GetString("DoYouWantToSaveTheChanges", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToSaveThisIsolate() As String
            Get
                Return ResourceManager.GetString("DoYouWantToSaveThisIsolate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToUpdateTheAntibioticBreakpoints() As String
            Get
                Return ResourceManager.GetString("DoYouWantToUpdateTheAntibioticBreakpoints", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToUpdateTheAntibiotics() As String
            Get
                Return ResourceManager.GetString("DoYouWantToUpdateTheAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToUpdateTheBreakpointsWithTheMostRecentGuidelinesInTheCALNEVIOAntibioticList_() As String
            Get
                Return ResourceManager.GetString("DoYouWantToUpdateTheBreakpointsWithTheMostRecentGuidelinesInTheCALNEVIOAntibioticList" &
                        "?", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToUpdateTheFileNow() As String
            Get
                Return ResourceManager.GetString("DoYouWantToUpdateTheFileNow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWantToUpdateThisLaboratoryWithTheMostRecentEcdcTessyAmrDataFieldsAndCodes() As String
            Get
                Return ResourceManager.GetString("DoYouWantToUpdateThisLaboratoryWithTheMostRecentEcdcTessyAmrDataFieldsAndCodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DoYouWishToContinueReadingTheFiles() As String
            Get
                Return ResourceManager.GetString("DoYouWishToContinueReadingTheFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Drives1() As String
            Get
                Return ResourceManager.GetString("Drives1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Duck() As String
            Get
                Return ResourceManager.GetString("Duck", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EarsNetDataCheckAndSummary() As String
            Get
                Return ResourceManager.GetString("EarsNetDataCheckAndSummary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Edit1() As String
            Get
                Return ResourceManager.GetString("Edit1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Edit2() As String
            Get
                Return ResourceManager.GetString("Edit2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EditAntibioticProfile() As String
            Get
                Return ResourceManager.GetString("EditAntibioticProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EditAntibioticProfiles() As String
            Get
                Return ResourceManager.GetString("EditAntibioticProfiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EditClinicalReport() As String
            Get
                Return ResourceManager.GetString("EditClinicalReport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EditFormat1() As String
            Get
                Return ResourceManager.GetString("EditFormat1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EditIsolate1() As String
            Get
                Return ResourceManager.GetString("EditIsolate1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EditProfiles() As String
            Get
                Return ResourceManager.GetString("EditProfiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EditTable() As String
            Get
                Return ResourceManager.GetString("EditTable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EditTable1() As String
            Get
                Return ResourceManager.GetString("EditTable1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EggLaying() As String
            Get
                Return ResourceManager.GetString("EggLaying", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Email() As String
            Get
                Return ResourceManager.GetString("Email", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Emergency() As String
            Get
                Return ResourceManager.GetString("Emergency", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Encrypt() As String
            Get
                Return ResourceManager.GetString("Encrypt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EncryptIdentificationNumber() As String
            Get
                Return ResourceManager.GetString("EncryptIdentificationNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EncryptPatientInfo() As String
            Get
                Return ResourceManager.GetString("EncryptPatientInfo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EncryptPatientInformation1() As String
            Get
                Return ResourceManager.GetString("EncryptPatientInformation1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EncryptSpecimenNumber() As String
            Get
                Return ResourceManager.GetString("EncryptSpecimenNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EndDate() As String
            Get
                Return ResourceManager.GetString("EndDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EnglishText() As String
            Get
                Return ResourceManager.GetString("EnglishText", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EnterANameAndFormatForTheNewDataFileClickOnBeginConversion() As String
            Get
                Return ResourceManager.GetString("EnterANameAndFormatForTheNewDataFileClickOnBeginConversion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EnterInformationAboutTheAntibioticsInYourDataFile() As String
            Get
                Return ResourceManager.GetString("EnterInformationAboutTheAntibioticsInYourDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EnterTheCodesAndDateFormatsUsedInYourDataFiles() As String
            Get
                Return ResourceManager.GetString("EnterTheCodesAndDateFormatsUsedInYourDataFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EnterTheNameCodeAndCountryOfTheNewLaboratory() As String
            Get
                Return ResourceManager.GetString("EnterTheNameCodeAndCountryOfTheNewLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EnterTheNameOfTheCALNEVIO5DataFileAndANameForTheNewDataFile() As String
            Get
                Return ResourceManager.GetString("EnterTheNameOfTheCALNEVIO5DataFileAndANameForTheNewDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EnterTheNameOfTheCALNEVIODataFileAndANameForTheNewDataFile() As String
            Get
                Return ResourceManager.GetString("EnterTheNameOfTheCALNEVIODataFileAndANameForTheNewDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EnterTheNameOfTheCALNEVIOForDOSDataFileAndANameForTheNewCALNEVIODataFile() As String
            Get
                Return ResourceManager.GetString("EnterTheNameOfTheCALNEVIOForDOSDataFileAndANameForTheNewCALNEVIODataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Environment() As String
            Get
                Return ResourceManager.GetString("Environment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Environmental() As String
            Get
                Return ResourceManager.GetString("Environmental", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Epidemiology() As String
            Get
                Return ResourceManager.GetString("Epidemiology", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EpisodesOrPhenotypes() As String
            Get
                Return ResourceManager.GetString("EpisodesOrPhenotypes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Equals_() As String
            Get
                Return ResourceManager.GetString("Equals_", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Equine() As String
            Get
                Return ResourceManager.GetString("Equine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ESBL() As String
            Get
                Return ResourceManager.GetString("ESBL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ESBLProducingEnterobacteriaceaeShouldBeReportedAsResistant() As String
            Get
                Return ResourceManager.GetString("ESBLProducingEnterobacteriaceaeShouldBeReportedAsResistant", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Estuary() As String
            Get
                Return ResourceManager.GetString("Estuary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Etest() As String
            Get
                Return ResourceManager.GetString("Etest", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Etest1() As String
            Get
                Return ResourceManager.GetString("Etest1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EucastDoesNotRecommendTheUseOfTheFollowingDiskPotencies() As String
            Get
                Return ResourceManager.GetString("EucastDoesNotRecommendTheUseOfTheFollowingDiskPotencies", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EucastRecommendsTheDiskPotenciesIndicatedBelow() As String
            Get
                Return ResourceManager.GetString("EucastRecommendsTheDiskPotenciesIndicatedBelow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EuropeanUnion() As String
            Get
                Return ResourceManager.GetString("EuropeanUnion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property EvaluationVersion() As String
            Get
                Return ResourceManager.GetString("EvaluationVersion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Example() As String
            Get
                Return ResourceManager.GetString("Example", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Exclude() As String
            Get
                Return ResourceManager.GetString("Exclude", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Exclude1() As String
            Get
                Return ResourceManager.GetString("Exclude1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExcludeLaboratoryIsolates() As String
            Get
                Return ResourceManager.GetString("ExcludeLaboratoryIsolates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExcludeScreeningIsolates() As String
            Get
                Return ResourceManager.GetString("ExcludeScreeningIsolates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExcludeSpecimenType() As String
            Get
                Return ResourceManager.GetString("ExcludeSpecimenType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExecutiveSummary() As String
            Get
                Return ResourceManager.GetString("ExecutiveSummary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Exit1() As String
            Get
                Return ResourceManager.GetString("Exit1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExpectedSpecimenDates() As String
            Get
                Return ResourceManager.GetString("ExpectedSpecimenDates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExpertAntibioticInterpretationRules() As String
            Get
                Return ResourceManager.GetString("ExpertAntibioticInterpretationRules", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExpertRules() As String
            Get
                Return ResourceManager.GetString("ExpertRules", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExponentialWeightedMovingAverage() As String
            Get
                Return ResourceManager.GetString("ExponentialWeightedMovingAverage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Export() As String
            Get
                Return ResourceManager.GetString("Export", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExportedData() As String
            Get
                Return ResourceManager.GetString("ExportedData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExportingClusters() As String
            Get
                Return ResourceManager.GetString("ExportingClusters", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExportToDHIS2() As String
            Get
                Return ResourceManager.GetString("ExportToDHIS2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExportToNewFile() As String
            Get
                Return ResourceManager.GetString("ExportToNewFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExtendedList() As String
            Get
                Return ResourceManager.GetString("ExtendedList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExtendedList1() As String
            Get
                Return ResourceManager.GetString("ExtendedList1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FailedToInitializeTheCaliperPleaseVerifyYourSettings() As String
            Get
                Return ResourceManager.GetString("FailedToInitializeTheCaliperPleaseVerifyYourSettings", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Falcon() As String
            Get
                Return ResourceManager.GetString("Falcon", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAO_ThisReportWasDevelopedByTheWHO_CollaboratingCentre() As String
            Get
                Return ResourceManager.GetString("FAO_ThisReportWasDevelopedByTheWHO_CollaboratingCentre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FAOAnimalHealth() As String
            Get
                Return ResourceManager.GetString("FAOAnimalHealth", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Farm() As String
            Get
                Return ResourceManager.GetString("Farm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FastidiousOrganisms() As String
            Get
                Return ResourceManager.GetString("FastidiousOrganisms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Fax() As String
            Get
                Return ResourceManager.GetString("Fax", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property February() As String
            Get
                Return ResourceManager.GetString("February", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Feline() As String
            Get
                Return ResourceManager.GetString("Feline", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Female() As String
            Get
                Return ResourceManager.GetString("Female", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FemaleCastrated() As String
            Get
                Return ResourceManager.GetString("FemaleCastrated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FemaleNonLactating() As String
            Get
                Return ResourceManager.GetString("FemaleNonLactating", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FemalePostLactation() As String
            Get
                Return ResourceManager.GetString("FemalePostLactation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Field() As String
            Get
                Return ResourceManager.GetString("Field", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FieldAlreadySelected() As String
            Get
                Return ResourceManager.GetString("FieldAlreadySelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FieldDelimiter() As String
            Get
                Return ResourceManager.GetString("FieldDelimiter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FieldDescription() As String
            Get
                Return ResourceManager.GetString("FieldDescription", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FieldDescriptions1() As String
            Get
                Return ResourceManager.GetString("FieldDescriptions1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FieldName() As String
            Get
                Return ResourceManager.GetString("FieldName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FieldNumber() As String
            Get
                Return ResourceManager.GetString("FieldNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FigureFiveDisplaysTheTenSpeciesWithTheGreatest() As String
            Get
                Return ResourceManager.GetString("FigureFiveDisplaysTheTenSpeciesWithTheGreatest", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FigureSixDisplaysTheNumberOfRecordsForOtherOrganisms() As String
            Get
                Return ResourceManager.GetString("FigureSixDisplaysTheNumberOfRecordsForOtherOrganisms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FigureThreeShowsMetricsForDataEntryCompletenessAndValidity() As String
            Get
                Return ResourceManager.GetString("FigureThreeShowsMetricsForDataEntryCompletenessAndValidity", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property File() As String
            Get
                Return ResourceManager.GetString("File", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property File1() As String
            Get
                Return ResourceManager.GetString("File1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property File2() As String
            Get
                Return ResourceManager.GetString("File2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property File21() As String
            Get
                Return ResourceManager.GetString("File21", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileFormat() As String
            Get
                Return ResourceManager.GetString("FileFormat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileFormatConfiguration() As String
            Get
                Return ResourceManager.GetString("FileFormatConfiguration", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileLocation() As String
            Get
                Return ResourceManager.GetString("FileLocation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileLocations() As String
            Get
                Return ResourceManager.GetString("FileLocations", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileLocations1() As String
            Get
                Return ResourceManager.GetString("FileLocations1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileName() As String
            Get
                Return ResourceManager.GetString("FileName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileName1() As String
            Get
                Return ResourceManager.GetString("FileName1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Filename2() As String
            Get
                Return ResourceManager.GetString("Filename2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileName3() As String
            Get
                Return ResourceManager.GetString("FileName3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileOrigin() As String
            Get
                Return ResourceManager.GetString("FileOrigin", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property files() As String
            Get
                Return ResourceManager.GetString("files", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FilesForDataAnalysis() As String
            Get
                Return ResourceManager.GetString("FilesForDataAnalysis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FilesOfType1() As String
            Get
                Return ResourceManager.GetString("FilesOfType1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileStructure() As String
            Get
                Return ResourceManager.GetString("FileStructure", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileStructure1() As String
            Get
                Return ResourceManager.GetString("FileStructure1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Final() As String
            Get
                Return ResourceManager.GetString("Final", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FinalizingDocument() As String
            Get
                Return ResourceManager.GetString("FinalizingDocument", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Find() As String
            Get
                Return ResourceManager.GetString("Find", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Find1() As String
            Get
                Return ResourceManager.GetString("Find1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FindAndReplace() As String
            Get
                Return ResourceManager.GetString("FindAndReplace", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FindFirst1() As String
            Get
                Return ResourceManager.GetString("FindFirst1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FindNext1() As String
            Get
                Return ResourceManager.GetString("FindNext1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FindWhat1() As String
            Get
                Return ResourceManager.GetString("FindWhat1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Finfish() As String
            Get
                Return ResourceManager.GetString("Finfish", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property First() As String
            Get
                Return ResourceManager.GetString("First", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FirstDateEncountered() As String
            Get
                Return ResourceManager.GetString("FirstDateEncountered", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FirstIsolateFound() As String
            Get
                Return ResourceManager.GetString("FirstIsolateFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FirstIsolateOnly() As String
            Get
                Return ResourceManager.GetString("FirstIsolateOnly", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FirstIsolateOnlyPhenotypesAdjustedForMissingAndIntermediateResults() As String
            Get
                Return ResourceManager.GetString("FirstIsolateOnlyPhenotypesAdjustedForMissingAndIntermediateResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FirstIsolateWithAntibioticResults() As String
            Get
                Return ResourceManager.GetString("FirstIsolateWithAntibioticResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FirstLineAntibiotics() As String
            Get
                Return ResourceManager.GetString("FirstLineAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FirstName() As String
            Get
                Return ResourceManager.GetString("FirstName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FirstPage() As String
            Get
                Return ResourceManager.GetString("FirstPage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FirstTimeNonSusceptible() As String
            Get
                Return ResourceManager.GetString("FirstTimeNonSusceptible", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FirstTimeSusceptible() As String
            Get
                Return ResourceManager.GetString("FirstTimeSusceptible", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Fish() As String
            Get
                Return ResourceManager.GetString("Fish", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FishTank() As String
            Get
                Return ResourceManager.GetString("FishTank", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FixedValue() As String
            Get
                Return ResourceManager.GetString("FixedValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FollowUp() As String
            Get
                Return ResourceManager.GetString("FollowUp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FoodDistributer() As String
            Get
                Return ResourceManager.GetString("FoodDistributer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FoodManufacturer() As String
            Get
                Return ResourceManager.GetString("FoodManufacturer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FoodStore() As String
            Get
                Return ResourceManager.GetString("FoodStore", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ForExportation() As String
            Get
                Return ResourceManager.GetString("ForExportation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ForManyYearsCalnevioHasUsedASimpleFileStructure() As String
            Get
                Return ResourceManager.GetString("ForManyYearsCalnevioHasUsedASimpleFileStructure", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Fungi() As String
            Get
                Return ResourceManager.GetString("Fungi", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Fur() As String
            Get
                Return ResourceManager.GetString("Fur", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Gamefowl() As String
            Get
                Return ResourceManager.GetString("Gamefowl", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Geriatric() As String
            Get
                Return ResourceManager.GetString("Geriatric", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Goat() As String
            Get
                Return ResourceManager.GetString("Goat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Goose() As String
            Get
                Return ResourceManager.GetString("Goose", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property GramNegativeOrganisms() As String
            Get
                Return ResourceManager.GetString("GramNegativeOrganisms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property GramPositiveOrganisms() As String
            Get
                Return ResourceManager.GetString("GramPositiveOrganisms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Hare() As String
            Get
                Return ResourceManager.GetString("Hare", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Hematology_Oncology() As String
            Get
                Return ResourceManager.GetString("Hematology_Oncology", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Hinny() As String
            Get
                Return ResourceManager.GetString("Hinny", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Home() As String
            Get
                Return ResourceManager.GetString("Home", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Horse() As String
            Get
                Return ResourceManager.GetString("Horse", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HospitalOrigin() As String
            Get
                Return ResourceManager.GetString("HospitalOrigin", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Hour() As String
            Get
                Return ResourceManager.GetString("Hour", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Hours() As String
            Get
                Return ResourceManager.GetString("Hours", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Human() As String
            Get
                Return ResourceManager.GetString("Human", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Imported() As String
            Get
                Return ResourceManager.GetString("Imported", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Include() As String
            Get
                Return ResourceManager.GetString("Include", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InducibleClindamycinResistance() As String
            Get
                Return ResourceManager.GetString("InducibleClindamycinResistance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InfectiousDiseases() As String
            Get
                Return ResourceManager.GetString("InfectiousDiseases", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Inpatient() As String
            Get
                Return ResourceManager.GetString("Inpatient", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InpatientNonICU() As String
            Get
                Return ResourceManager.GetString("InpatientNonICU", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Insect() As String
            Get
                Return ResourceManager.GetString("Insect", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Insects() As String
            Get
                Return ResourceManager.GetString("Insects", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Institution() As String
            Get
                Return ResourceManager.GetString("Institution", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Institution1() As String
            Get
                Return ResourceManager.GetString("Institution1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property IntensiveCareUnit() As String
            Get
                Return ResourceManager.GetString("IntensiveCareUnit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property IntermediateCareUnit() As String
            Get
                Return ResourceManager.GetString("IntermediateCareUnit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InvalidDataValues() As String
            Get
                Return ResourceManager.GetString("InvalidDataValues", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property InvalidEntry() As String
            Get
                Return ResourceManager.GetString("InvalidEntry", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Invertebrate() As String
            Get
                Return ResourceManager.GetString("Invertebrate", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
