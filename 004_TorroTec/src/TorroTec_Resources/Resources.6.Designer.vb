Namespace TorroTec_Resources

    Partial Public Class Resources

        Public Shared ReadOnly Property ThereAreCertainBacterialSpeciesThatAreNearlyAlways() As String
            Get
                Return ResourceManager.GetString("ThereAreCertainBacterialSpeciesThatAreNearlyAlways", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThereAreNoIsolatesToPrint() As String
            Get
                Return ResourceManager.GetString("ThereAreNoIsolatesToPrint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThereIsAnErrorInTheDictionary() As String
            Get
                Return ResourceManager.GetString("ThereIsAnErrorInTheDictionary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThereIsAnErrorInTheFieldDefinition() As String
            Get
                Return ResourceManager.GetString("ThereIsAnErrorInTheFieldDefinition", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThereIsNoBacTrackDictionary() As String
            Get
                Return ResourceManager.GetString("ThereIsNoBacTrackDictionary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheResistancePatternIsRare() As String
            Get
                Return ResourceManager.GetString("TheResistancePatternIsRare", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheResultIsOutOfTheQCRange() As String
            Get
                Return ResourceManager.GetString("TheResultIsOutOfTheQCRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheResultIsPerhapsALaboratoryErrorRecheckTheResults() As String
            Get
                Return ResourceManager.GetString("TheResultIsPerhapsALaboratoryErrorRecheckTheResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheResultShouldBeEqualToWhatValue() As String
            Get
                Return ResourceManager.GetString("TheResultShouldBeEqualToWhatValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheResultShouldBeGreaterThanOrEqualToWhatValue() As String
            Get
                Return ResourceManager.GetString("TheResultShouldBeGreaterThanOrEqualToWhatValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheResultShouldBeGreaterThanWhatValue() As String
            Get
                Return ResourceManager.GetString("TheResultShouldBeGreaterThanWhatValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheResultShouldBeLessThanOrEqualToWhatValue() As String
            Get
                Return ResourceManager.GetString("TheResultShouldBeLessThanOrEqualToWhatValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheResultShouldBeLessThanWhatValue() As String
            Get
                Return ResourceManager.GetString("TheResultShouldBeLessThanWhatValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThereWasAnErrorDuringTheConversion() As String
            Get
                Return ResourceManager.GetString("ThereWasAnErrorDuringTheConversion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThereWasAnErrorInDisplayingTheResults() As String
            Get
                Return ResourceManager.GetString("ThereWasAnErrorInDisplayingTheResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThereWasAProblemDownloadingTheUpdatePleaseVisitOurWebsite() As String
            Get
                Return ResourceManager.GetString("ThereWasAProblemDownloadingTheUpdatePleaseVisitOurWebsite", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThereWasAProblemExtractingTheArchive() As String
            Get
                Return ResourceManager.GetString("ThereWasAProblemExtractingTheArchive", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheSaTScanProcessHasTimedOut() As String
            Get
                Return ResourceManager.GetString("TheSaTScanProcessHasTimedOut", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheseAntibioticsWillBeAddedToYourAntibioticList() As String
            Get
                Return ResourceManager.GetString("TheseAntibioticsWillBeAddedToYourAntibioticList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheSpecimenDatePrecedesTheDateOfBirth() As String
            Get
                Return ResourceManager.GetString("TheSpecimenDatePrecedesTheDateOfBirth", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheTablesBelowDisplayAntimicrobialSusceptibilityTestResults() As String
            Get
                Return ResourceManager.GetString("TheTablesBelowDisplayAntimicrobialSusceptibilityTestResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheTimeVariableOnlyHasOneValue() As String
            Get
                Return ResourceManager.GetString("TheTimeVariableOnlyHasOneValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheUpdateWasNotSuccessful() As String
            Get
                Return ResourceManager.GetString("TheUpdateWasNotSuccessful", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheUpdateWasSuccessful() As String
            Get
                Return ResourceManager.GetString("TheUpdateWasSuccessful", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheWHOGlobalAntimicrobialResistanceSurveillanceSystemCollectsAnnual() As String
            Get
                Return ResourceManager.GetString("TheWHOGlobalAntimicrobialResistanceSurveillanceSystemCollectsAnnual", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheWHONETSQLiteOptionIsOnlyValidForAnIsolateListingAnalysis() As String
            Get
                Return ResourceManager.GetString("TheWHONETSQLiteOptionIsOnlyValidForAnIsolateListingAnalysis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Third() As String
            Get
                Return ResourceManager.GetString("Third", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThirdGenerationCephalosporinResistant() As String
            Get
                Return ResourceManager.GetString("ThirdGenerationCephalosporinResistant", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisAntibioticHasAlreadyBeenSelected() As String
            Get
                Return ResourceManager.GetString("ThisAntibioticHasAlreadyBeenSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisAntibioticHasNotBeenTestedBefore() As String
            Get
                Return ResourceManager.GetString("ThisAntibioticHasNotBeenTestedBefore", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisCodeIsNotInTheCALNEVIOOrganismList() As String
            Get
                Return ResourceManager.GetString("ThisCodeIsNotInTheCALNEVIOOrganismList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisCodeIsNotOnTheList() As String
            Get
                Return ResourceManager.GetString("ThisCodeIsNotOnTheList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisCodeWasNotFoundInYourCodeList() As String
            Get
                Return ResourceManager.GetString("ThisCodeWasNotFoundInYourCodeList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisConfigurationFileIsFromCALNEVIOForDOS() As String
            Get
                Return ResourceManager.GetString("ThisConfigurationFileIsFromCALNEVIOForDOS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisFeatureIsNotYetImplemented() As String
            Get
                Return ResourceManager.GetString("ThisFeatureIsNotYetImplemented", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisFieldHasAlreadyBeenSelected() As String
            Get
                Return ResourceManager.GetString("ThisFieldHasAlreadyBeenSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisFileDoesNotHaveTheCALNEVIO5DataStructure() As String
            Get
                Return ResourceManager.GetString("ThisFileDoesNotHaveTheCALNEVIO5DataStructure", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisFileDoesNotHaveTheCALNEVIODataStructure() As String
            Get
                Return ResourceManager.GetString("ThisFileDoesNotHaveTheCALNEVIODataStructure", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisFileDoesNotHaveTheCALNEVIOForDOSDataStructure() As String
            Get
                Return ResourceManager.GetString("ThisFileDoesNotHaveTheCALNEVIOForDOSDataStructure", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisFileHasAlreadyBeenSelected() As String
            Get
                Return ResourceManager.GetString("ThisFileHasAlreadyBeenSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisFileHasTheCALNEVIOForDosDataStructure() As String
            Get
                Return ResourceManager.GetString("ThisFileHasTheCALNEVIOForDosDataStructure", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisFirstReportDoesNotIncludeSomeValuableDataAnalysisFeatures() As String
            Get
                Return ResourceManager.GetString("ThisFirstReportDoesNotIncludeSomeValuableDataAnalysisFeatures", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisFolderAlreadyExists() As String
            Get
                Return ResourceManager.GetString("ThisFolderAlreadyExists", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsAConfigurationFileFromBacLinkForDOS() As String
            Get
                Return ResourceManager.GetString("ThisIsAConfigurationFileFromBacLinkForDOS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsAnImportantFinding() As String
            Get
                Return ResourceManager.GetString("ThisIsAnImportantFinding", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotAValidCodeFile() As String
            Get
                Return ResourceManager.GetString("ThisIsNotAValidCodeFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotaValidDbaseFile() As String
            Get
                Return ResourceManager.GetString("ThisIsNotaValidDbaseFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotAValidEarssDataFile() As String
            Get
                Return ResourceManager.GetString("ThisIsNotAValidEarssDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotAValidEtestResult() As String
            Get
                Return ResourceManager.GetString("ThisIsNotAValidEtestResult", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotAValidFileName() As String
            Get
                Return ResourceManager.GetString("ThisIsNotAValidFileName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotAValidIdentificationNumber() As String
            Get
                Return ResourceManager.GetString("ThisIsNotAValidIdentificationNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotAValidMacroFile() As String
            Get
                Return ResourceManager.GetString("ThisIsNotAValidMacroFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotAValidReportFile() As String
            Get
                Return ResourceManager.GetString("ThisIsNotAValidReportFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotAValidResult() As String
            Get
                Return ResourceManager.GetString("ThisIsNotAValidResult", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotAValidTessyDataFile() As String
            Get
                Return ResourceManager.GetString("ThisIsNotAValidTessyDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsNotAValidCALNEVIODataFile() As String
            Get
                Return ResourceManager.GetString("ThisIsNotAValidCALNEVIODataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisIsolateIsPresumedToBeResistantBasedOnDetectionOfInducibleClindamycinResistance() As String
            Get
                Return ResourceManager.GetString("ThisIsolateIsPresumedToBeResistantBasedOnDetectionOfInducibleClindamycinResistance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisPastSummerForOtherProjects() As String
            Get
                Return ResourceManager.GetString("ThisPastSummerForOtherProjects", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisProfileHasAlreadyBeenDefined() As String
            Get
                Return ResourceManager.GetString("ThisProfileHasAlreadyBeenDefined", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisResistanceProfile() As String
            Get
                Return ResourceManager.GetString("ThisResistanceProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisRoutineWillAdd() As String
            Get
                Return ResourceManager.GetString("ThisRoutineWillAdd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisRoutineWillNotModifyYourAntibioticList() As String
            Get
                Return ResourceManager.GetString("ThisRoutineWillNotModifyYourAntibioticList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisRoutineWillReplaceTheOriginalPatientAndSpecimenNumbersByANewConfidentialPatientIdentifier() As String
            Get
                Return ResourceManager.GetString("ThisRoutineWillReplaceTheOriginalPatientAndSpecimenNumbersByANewConfidentialPatientIden" &
                        "tifier", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ThisRoutineWillUpdateYourAntibioticConfigurationAccordingToEucastMethodsAndBreakpoints() As String
            Get
                Return ResourceManager.GetString("ThisRoutineWillUpdateYourAntibioticConfigurationAccordingToEucastMethodsAndBreakpoints", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Tilapia() As String
            Get
                Return ResourceManager.GetString("Tilapia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TimeElapsed() As String
            Get
                Return ResourceManager.GetString("TimeElapsed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TimePeriod() As String
            Get
                Return ResourceManager.GetString("TimePeriod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property to1() As String
            Get
                Return ResourceManager.GetString("to1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ToAddAdditionalSpeciesOrAntibioticsSelectAdd() As String
            Get
                Return ResourceManager.GetString("ToAddAdditionalSpeciesOrAntibioticsSelectAdd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ToChangeTheFontsUsedInMenusTitlesAndMessageBoxesUseAppearanceInTheWindowsControlPanel() As String
            Get
                Return ResourceManager.GetString("ToChangeTheFontsUsedInMenusTitlesAndMessageBoxesUseAppearanceInTheWindowsControlPanel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ToChangeTheProfileAntibioticsSelectAnOrganismGroupAndClickOnEdit() As String
            Get
                Return ResourceManager.GetString("ToChangeTheProfileAntibioticsSelectAnOrganismGroupAndClickOnEdit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TodaysDate() As String
            Get
                Return ResourceManager.GetString("TodaysDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ToDefineSelectionCriteriaChooseADataFieldAndClickOnDefineCriteria() As String
            Get
                Return ResourceManager.GetString("ToDefineSelectionCriteriaChooseADataFieldAndClickOnDefineCriteria", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ToIncludeAdditionalAntibioticsGoToLaboratoryConfigurationAntibiotics() As String
            Get
                Return ResourceManager.GetString("ToIncludeAdditionalAntibioticsGoToLaboratoryConfigurationAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ToMakeModificationsGoToThePropertiesOfThisFileInWindowsAndRemoveTheReadOnlyOption() As String
            Get
                Return ResourceManager.GetString("ToMakeModificationsGoToThePropertiesOfThisFileInWindowsAndRemoveTheReadOnlyOption", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TopFiveSpeciesBySpecimenCategory() As String
            Get
                Return ResourceManager.GetString("TopFiveSpeciesBySpecimenCategory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TopLeft() As String
            Get
                Return ResourceManager.GetString("TopLeft", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TopRight() As String
            Get
                Return ResourceManager.GetString("TopRight", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TopTenSpeciesWithTheMostIsolatesTested() As String
            Get
                Return ResourceManager.GetString("TopTenSpeciesWithTheMostIsolatesTested", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Tortoise() As String
            Get
                Return ResourceManager.GetString("Tortoise", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Total() As String
            Get
                Return ResourceManager.GetString("Total", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TotalDaysInCluster() As String
            Get
                Return ResourceManager.GetString("TotalDaysInCluster", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TotalNumberOfTestResultsAndTestMeasurements() As String
            Get
                Return ResourceManager.GetString("TotalNumberOfTestResultsAndTestMeasurements", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TotalOccurrences() As String
            Get
                Return ResourceManager.GetString("TotalOccurrences", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TotalTested() As String
            Get
                Return ResourceManager.GetString("TotalTested", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ToUseBacTrackCreateTheBacTrackDictionaryAgainInTheDataAnalysisProgram() As String
            Get
                Return ResourceManager.GetString("ToUseBacTrackCreateTheBacTrackDictionaryAgainInTheDataAnalysisProgram", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ToUseThisFeatureAddTheFollowingFieldToYourListOfDataFields() As String
            Get
                Return ResourceManager.GetString("ToUseThisFeatureAddTheFollowingFieldToYourListOfDataFields", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ToUseThisFeatureSelectBacTrackAndBuildDictionary() As String
            Get
                Return ResourceManager.GetString("ToUseThisFeatureSelectBacTrackAndBuildDictionary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ToUseThisFeatureUseDataAnalysisToCreateABacTrackDictionary() As String
            Get
                Return ResourceManager.GetString("ToUseThisFeatureUseDataAnalysisToCreateABacTrackDictionary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Traditional() As String
            Get
                Return ResourceManager.GetString("Traditional", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Translate1() As String
            Get
                Return ResourceManager.GetString("Translate1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TranslateAllKeys() As String
            Get
                Return ResourceManager.GetString("TranslateAllKeys", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TranslateCodeDictionary() As String
            Get
                Return ResourceManager.GetString("TranslateCodeDictionary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TranslateSingleKey() As String
            Get
                Return ResourceManager.GetString("TranslateSingleKey", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Translation() As String
            Get
                Return ResourceManager.GetString("Translation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TranslationKey() As String
            Get
                Return ResourceManager.GetString("TranslationKey", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TransplantService() As String
            Get
                Return ResourceManager.GetString("TransplantService", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Traumatology() As String
            Get
                Return ResourceManager.GetString("Traumatology", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Trout() As String
            Get
                Return ResourceManager.GetString("Trout", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TryToSendAMeasurementFromYourCaliper() As String
            Get
                Return ResourceManager.GetString("TryToSendAMeasurementFromYourCaliper", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Turkey() As String
            Get
                Return ResourceManager.GetString("Turkey", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Turtle() As String
            Get
                Return ResourceManager.GetString("Turtle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property txt() As String
            Get
                Return ResourceManager.GetString("txt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Txt1() As String
            Get
                Return ResourceManager.GetString("Txt1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Txt2() As String
            Get
                Return ResourceManager.GetString("Txt2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Txt3() As String
            Get
                Return ResourceManager.GetString("Txt3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Type() As String
            Get
                Return ResourceManager.GetString("Type", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnableToCheckForUpdates() As String
            Get
                Return ResourceManager.GetString("UnableToCheckForUpdates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnableToOpenDataFile() As String
            Get
                Return ResourceManager.GetString("UnableToOpenDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Undefined() As String
            Get
                Return ResourceManager.GetString("Undefined", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnexpectedNumberOfInterpretationRules() As String
            Get
                Return ResourceManager.GetString("UnexpectedNumberOfInterpretationRules", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnimplementedExportFormat() As String
            Get
                Return ResourceManager.GetString("UnimplementedExportFormat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnitedStates() As String
            Get
                Return ResourceManager.GetString("UnitedStates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Unknown() As String
            Get
                Return ResourceManager.GetString("Unknown", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnknownClusterAnalysisMethod() As String
            Get
                Return ResourceManager.GetString("UnknownClusterAnalysisMethod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnknownInitializationProcedureRequestedForDataEntry() As String
            Get
                Return ResourceManager.GetString("UnknownInitializationProcedureRequestedForDataEntry", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnrecognizedCodes() As String
            Get
                Return ResourceManager.GetString("UnrecognizedCodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnsupportedFormModeRequested() As String
            Get
                Return ResourceManager.GetString("UnsupportedFormModeRequested", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnusualAntibiotic() As String
            Get
                Return ResourceManager.GetString("UnusualAntibiotic", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UnusualSpecies() As String
            Get
                Return ResourceManager.GetString("UnusualSpecies", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Up1() As String
            Get
                Return ResourceManager.GetString("Up1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpcomingRevisionsToThisReport() As String
            Get
                Return ResourceManager.GetString("UpcomingRevisionsToThisReport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateAGlassLaboratory() As String
            Get
                Return ResourceManager.GetString("UpdateAGlassLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateALaboratoryFromADataFile() As String
            Get
                Return ResourceManager.GetString("UpdateALaboratoryFromADataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateALaboratoryToEucast() As String
            Get
                Return ResourceManager.GetString("UpdateALaboratoryToEucast", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateATESSyLab() As String
            Get
                Return ResourceManager.GetString("UpdateATESSyLab", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateaCALNEVIOArgentinaLaboratory() As String
            Get
                Return ResourceManager.GetString("UpdateaCALNEVIOArgentinaLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateBreakpoints1() As String
            Get
                Return ResourceManager.GetString("UpdateBreakpoints1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateDataFilesToSQLite() As String
            Get
                Return ResourceManager.GetString("UpdateDataFilesToSQLite", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateLaboratory() As String
            Get
                Return ResourceManager.GetString("UpdateLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateLaboratoryConfiguration() As String
            Get
                Return ResourceManager.GetString("UpdateLaboratoryConfiguration", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateLaboratoryToEucast() As String
            Get
                Return ResourceManager.GetString("UpdateLaboratoryToEucast", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateLaboratoryToEUCAST1() As String
            Get
                Return ResourceManager.GetString("UpdateLaboratoryToEUCAST1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateCALNEVIOForDOSDataFile1() As String
            Get
                Return ResourceManager.GetString("UpdateCALNEVIOForDOSDataFile1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpdateWHONETforDOSDataFiles() As String
            Get
                Return ResourceManager.GetString("UpdateWHONETforDOSDataFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Upgrade() As String
            Get
                Return ResourceManager.GetString("Upgrade", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UpOneLevel() As String
            Get
                Return ResourceManager.GetString("UpOneLevel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Urine() As String
            Get
                Return ResourceManager.GetString("Urine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UseADateFilter() As String
            Get
                Return ResourceManager.GetString("UseADateFilter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UseAFilterForLaboratoryAndCountryCode() As String
            Get
                Return ResourceManager.GetString("UseAFilterForLaboratoryAndCountryCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UseCodesFromAFile1() As String
            Get
                Return ResourceManager.GetString("UseCodesFromAFile1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UseCodesFromTheTableBelow1() As String
            Get
                Return ResourceManager.GetString("UseCodesFromTheTableBelow1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UseFirstIsolateInDataFileForStartDate() As String
            Get
                Return ResourceManager.GetString("UseFirstIsolateInDataFileForStartDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UseIntrinsicResistanceRules() As String
            Get
                Return ResourceManager.GetString("UseIntrinsicResistanceRules", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UseNewCALNEVIOBreakpointTables() As String
            Get
                Return ResourceManager.GetString("UseNewCALNEVIOBreakpointTables", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UseOnlyNumbersInTheEncryptedOutput() As String
            Get
                Return ResourceManager.GetString("UseOnlyNumbersInTheEncryptedOutput", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserDefined() As String
            Get
                Return ResourceManager.GetString("UserDefined", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserDefinedAlert() As String
            Get
                Return ResourceManager.GetString("UserDefinedAlert", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserDefinedAntibiotic() As String
            Get
                Return ResourceManager.GetString("UserDefinedAntibiotic", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserDefinedAntibiotics() As String
            Get
                Return ResourceManager.GetString("UserDefinedAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserDefinedBreakpoints() As String
            Get
                Return ResourceManager.GetString("UserDefinedBreakpoints", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserDefinedCriteria() As String
            Get
                Return ResourceManager.GetString("UserDefinedCriteria", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UserDefinedField() As String
            Get
                Return ResourceManager.GetString("UserDefinedField", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property UseSpecialInterpretationRules() As String
            Get
                Return ResourceManager.GetString("UseSpecialInterpretationRules", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ValidationReport() As String
            Get
                Return ResourceManager.GetString("ValidationReport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VancomycinIntermediate() As String
            Get
                Return ResourceManager.GetString("VancomycinIntermediate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VancomycinResistant() As String
            Get
                Return ResourceManager.GetString("VancomycinResistant", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Variable() As String
            Get
                Return ResourceManager.GetString("Variable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VariableAntibioticSequence() As String
            Get
                Return ResourceManager.GetString("VariableAntibioticSequence", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerboseSaTScanLog() As String
            Get
                Return ResourceManager.GetString("VerboseSaTScanLog", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Vertical() As String
            Get
                Return ResourceManager.GetString("Vertical", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VerticalBar() As String
            Get
                Return ResourceManager.GetString("VerticalBar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VeterinaryClinic() As String
            Get
                Return ResourceManager.GetString("VeterinaryClinic", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VeterinaryHospital() As String
            Get
                Return ResourceManager.GetString("VeterinaryHospital", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VietNamAnimalHealth() As String
            Get
                Return ResourceManager.GetString("VietNamAnimalHealth", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property View1() As String
            Get
                Return ResourceManager.GetString("View1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ViewCodedictionary1() As String
            Get
                Return ResourceManager.GetString("ViewCodedictionary1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ViewCodelist1() As String
            Get
                Return ResourceManager.GetString("ViewCodelist1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ViewCodes1() As String
            Get
                Return ResourceManager.GetString("ViewCodes1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ViewDatabase1() As String
            Get
                Return ResourceManager.GetString("ViewDatabase1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ViewDictionary1() As String
            Get
                Return ResourceManager.GetString("ViewDictionary1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ViewMessageFile1() As String
            Get
                Return ResourceManager.GetString("ViewMessageFile1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ViewSQLiteDatabase() As String
            Get
                Return ResourceManager.GetString("ViewSQLiteDatabase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Virus() As String
            Get
                Return ResourceManager.GetString("Virus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VisualizationWithinDHIS2() As String
            Get
                Return ResourceManager.GetString("VisualizationWithinDHIS2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property VRE() As String
            Get
                Return ResourceManager.GetString("VRE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Warning() As String
            Get
                Return ResourceManager.GetString("Warning", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WarningInCALNEVIOForDosResultsFromDiskDiffusionMicAndEtestWereSavedInSeparateDataFiles() As String
            Get
                Return ResourceManager.GetString("WarningInCALNEVIOForDosResultsFromDiskDiffusionMicAndEtestWereSavedInSeparateDataFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WaterBuffalo() As String
            Get
                Return ResourceManager.GetString("WaterBuffalo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WeAreMakingRapidAdvancesInThisDataSummaryAndFeedbackReport() As String
            Get
                Return ResourceManager.GetString("WeAreMakingRapidAdvancesInThisDataSummaryAndFeedbackReport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Week() As String
            Get
                Return ResourceManager.GetString("Week", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Weeks() As String
            Get
                Return ResourceManager.GetString("Weeks", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WeHaveAlreadyPilotedInBangladeshTheUseOfDHIS2() As String
            Get
                Return ResourceManager.GetString("WeHaveAlreadyPilotedInBangladeshTheUseOfDHIS2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WeHaveConsideredTheseEightDataElementsToBeCore() As String
            Get
                Return ResourceManager.GetString("WeHaveConsideredTheseEightDataElementsToBeCore", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WeHaveCreatedASeriesOfCALNEVIO_MacrosThatAutomatically() As String
            Get
                Return ResourceManager.GetString("WeHaveCreatedASeriesOfCALNEVIO_MacrosThatAutomatically", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WhatCodesAreUsedForEachTestMethod() As String
            Get
                Return ResourceManager.GetString("WhatCodesAreUsedForEachTestMethod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WhatDoYouWantToDo() As String
            Get
                Return ResourceManager.GetString("WhatDoYouWantToDo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WhatInformationDoYouWantToSave() As String
            Get
                Return ResourceManager.GetString("WhatInformationDoYouWantToSave", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WhatIsTheNameOfTheNewProfile() As String
            Get
                Return ResourceManager.GetString("WhatIsTheNameOfTheNewProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WhatIsTheNameOfTheNewReport() As String
            Get
                Return ResourceManager.GetString("WhatIsTheNameOfTheNewReport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WhatIsYourCountryCode() As String
            Get
                Return ResourceManager.GetString("WhatIsYourCountryCode", resourceCulture)
            End Get
        End Property
        Public Shared ReadOnly Property WHOCollaboratingCentreForTheSurveillanceOfAntimicrobialResistance() As String
            Get
                Return ResourceManager.GetString("WHOCollaboratingCentreForTheSurveillanceOfAntimicrobialResistance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Wild() As String
            Get
                Return ResourceManager.GetString("Wild", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Wool() As String
            Get
                Return ResourceManager.GetString("Wool", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Working() As String
            Get
                Return ResourceManager.GetString("Working", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WorldHealthOrganization() As String
            Get
                Return ResourceManager.GetString("WorldHealthOrganization", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property WorldHealthOrganizationsCALNEVIOPage() As String
            Get
                Return ResourceManager.GetString("WorldHealthOrganizationsCALNEVIOPage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Yes1() As String
            Get
                Return ResourceManager.GetString("Yes1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property YouCanChooseDataFilesFromOneFolderOrFromManyFolders() As String
            Get
                Return ResourceManager.GetString("YouCanChooseDataFilesFromOneFolderOrFromManyFolders", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property YouCanUseTheBelowOptionsToConvertYourExisting() As String
            Get
                Return ResourceManager.GetString("YouCanUseTheBelowOptionsToConvertYourExisting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property YouHaveNotYetSelectedACode() As String
            Get
                Return ResourceManager.GetString("YouHaveNotYetSelectedACode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property YouHaveNotYetSelectedAnAntibioticTestMethod() As String
            Get
                Return ResourceManager.GetString("YouHaveNotYetSelectedAnAntibioticTestMethod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property YouMayNotDeleteEveryDataField() As String
            Get
                Return ResourceManager.GetString("YouMayNotDeleteEveryDataField", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property YouMustChooseASpecificColumnWhenReplacingEmptyValues() As String
            Get
                Return ResourceManager.GetString("YouMustChooseASpecificColumnWhenReplacingEmptyValues", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property YouMustEnterACodeBetweenX_1AndX99() As String
            Get
                Return ResourceManager.GetString("YouMustEnterACodeBetweenX_1AndX99", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Young() As String
            Get
                Return ResourceManager.GetString("Young", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property YourDocumentHasBeenSentToThePrinter() As String
            Get
                Return ResourceManager.GetString("YourDocumentHasBeenSentToThePrinter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Zoo() As String
            Get
                Return ResourceManager.GetString("Zoo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ZooAnimal() As String
            Get
                Return ResourceManager.GetString("ZooAnimal", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
