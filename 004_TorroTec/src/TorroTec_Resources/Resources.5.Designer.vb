Namespace TorroTec_Resources

    Partial Public Class Resources

        Public Shared ReadOnly Property PrintRange() As String
            Get
                Return ResourceManager.GetString("PrintRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintResults() As String
            Get
                Return ResourceManager.GetString("PrintResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintSetup() As String
            Get
                Return ResourceManager.GetString("PrintSetup", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintTable1() As String
            Get
                Return ResourceManager.GetString("PrintTable1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintToFile1() As String
            Get
                Return ResourceManager.GetString("PrintToFile1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Priority() As String
            Get
                Return ResourceManager.GetString("Priority", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PriorityWhoGlassKeyOrganismAntimicrobialCombinations() As String
            Get
                Return ResourceManager.GetString("PriorityWhoGlassKeyOrganismAntimicrobialCombinations", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Profile() As String
            Get
                Return ResourceManager.GetString("Profile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileAntibioticRestrictions() As String
            Get
                Return ResourceManager.GetString("ProfileAntibioticRestrictions", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileAntibiotics() As String
            Get
                Return ResourceManager.GetString("ProfileAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileAntibiotics1() As String
            Get
                Return ResourceManager.GetString("ProfileAntibiotics1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileListing() As String
            Get
                Return ResourceManager.GetString("ProfileListing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Profiles1() As String
            Get
                Return ResourceManager.GetString("Profiles1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileSummary() As String
            Get
                Return ResourceManager.GetString("ProfileSummary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Properties1() As String
            Get
                Return ResourceManager.GetString("Properties1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Prospective() As String
            Get
                Return ResourceManager.GetString("Prospective", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProspectiveAnalysis() As String
            Get
                Return ResourceManager.GetString("ProspectiveAnalysis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProspectiveAndSimulatedProspective() As String
            Get
                Return ResourceManager.GetString("ProspectiveAndSimulatedProspective", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Protect() As String
            Get
                Return ResourceManager.GetString("Protect", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Protocol() As String
            Get
                Return ResourceManager.GetString("Protocol", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Protozoa() As String
            Get
                Return ResourceManager.GetString("Protozoa", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Psychiatry() As String
            Get
                Return ResourceManager.GetString("Psychiatry", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PublicHealthAlerts() As String
            Get
                Return ResourceManager.GetString("PublicHealthAlerts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PValue() As String
            Get
                Return ResourceManager.GetString("PValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PValueThreshold() As String
            Get
                Return ResourceManager.GetString("PValueThreshold", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property QCRange() As String
            Get
                Return ResourceManager.GetString("QCRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property QualityAlerts() As String
            Get
                Return ResourceManager.GetString("QualityAlerts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property QualityControl() As String
            Get
                Return ResourceManager.GetString("QualityControl", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property QualityControlAlert() As String
            Get
                Return ResourceManager.GetString("QualityControlAlert", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property QualityControlAlerts() As String
            Get
                Return ResourceManager.GetString("QualityControlAlerts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property QualityControlTesting() As String
            Get
                Return ResourceManager.GetString("QualityControlTesting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property QuantitativeResults() As String
            Get
                Return ResourceManager.GetString("QuantitativeResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Quarter() As String
            Get
                Return ResourceManager.GetString("Quarter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property QuickAnalysis() As String
            Get
                Return ResourceManager.GetString("QuickAnalysis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property QuickAnalysis1() As String
            Get
                Return ResourceManager.GetString("QuickAnalysis1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property QuickAnalysisReport() As String
            Get
                Return ResourceManager.GetString("QuickAnalysisReport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property R() As String
            Get
                Return ResourceManager.GetString("R", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Rabbit() As String
            Get
                Return ResourceManager.GetString("Rabbit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Racing() As String
            Get
                Return ResourceManager.GetString("Racing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Radius() As String
            Get
                Return ResourceManager.GetString("Radius", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReadingCodeDictionaries() As String
            Get
                Return ResourceManager.GetString("ReadingCodeDictionaries", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReadingFile() As String
            Get
                Return ResourceManager.GetString("ReadingFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReadingSelectedIsolates() As String
            Get
                Return ResourceManager.GetString("ReadingSelectedIsolates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReadingTheAntibioticList() As String
            Get
                Return ResourceManager.GetString("ReadingTheAntibioticList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReadingTheConfigurationFile() As String
            Get
                Return ResourceManager.GetString("ReadingTheConfigurationFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReadOnly1() As String
            Get
                Return ResourceManager.GetString("ReadOnly1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Reason() As String
            Get
                Return ResourceManager.GetString("Reason", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RecentDates() As String
            Get
                Return ResourceManager.GetString("RecentDates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RecordCount() As String
            Get
                Return ResourceManager.GetString("RecordCount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Records() As String
            Get
                Return ResourceManager.GetString("Records", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Rectal() As String
            Get
                Return ResourceManager.GetString("Rectal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RecurrenceInterval() As String
            Get
                Return ResourceManager.GetString("RecurrenceInterval", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RecurrenceIntervalThreshold() As String
            Get
                Return ResourceManager.GetString("RecurrenceIntervalThreshold", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReferenceMethod() As String
            Get
                Return ResourceManager.GetString("ReferenceMethod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RegressionLine() As String
            Get
                Return ResourceManager.GetString("RegressionLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RegressionTotal() As String
            Get
                Return ResourceManager.GetString("RegressionTotal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RegularityOfAntimicrobialTesting() As String
            Get
                Return ResourceManager.GetString("RegularityOfAntimicrobialTesting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Reindeer() As String
            Get
                Return ResourceManager.GetString("Reindeer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Remove() As String
            Get
                Return ResourceManager.GetString("Remove", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RemoveFieldsFromTheDataFile1() As String
            Get
                Return ResourceManager.GetString("RemoveFieldsFromTheDataFile1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RemoveFolderFromFavorites() As String
            Get
                Return ResourceManager.GetString("RemoveFolderFromFavorites", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Rename1() As String
            Get
                Return ResourceManager.GetString("Rename1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Replace1() As String
            Get
                Return ResourceManager.GetString("Replace1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReplaceAll1() As String
            Get
                Return ResourceManager.GetString("ReplaceAll1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReplaceWith() As String
            Get
                Return ResourceManager.GetString("ReplaceWith", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Replicate56BaselineDaysBehavior() As String
            Get
                Return ResourceManager.GetString("Replicate56BaselineDaysBehavior", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Replicate56MetaFileBehavior() As String
            Get
                Return ResourceManager.GetString("Replicate56MetaFileBehavior", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Report() As String
            Get
                Return ResourceManager.GetString("Report", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFooter() As String
            Get
                Return ResourceManager.GetString("ReportFooter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat1() As String
            Get
                Return ResourceManager.GetString("ReportFormat1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportHeader() As String
            Get
                Return ResourceManager.GetString("ReportHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportingPeriodEndDate() As String
            Get
                Return ResourceManager.GetString("ReportingPeriodEndDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportingPeriodStartDate() As String
            Get
                Return ResourceManager.GetString("ReportingPeriodStartDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportingToTheWHOandUN() As String
            Get
                Return ResourceManager.GetString("ReportingToTheWHOandUN", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportName() As String
            Get
                Return ResourceManager.GetString("ReportName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportResultsToNHSN() As String
            Get
                Return ResourceManager.GetString("ReportResultsToNHSN", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Reports() As String
            Get
                Return ResourceManager.GetString("Reports", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportSummary() As String
            Get
                Return ResourceManager.GetString("ReportSummary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportTemplateNotFound() As String
            Get
                Return ResourceManager.GetString("ReportTemplateNotFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportThisErrorMessage() As String
            Get
                Return ResourceManager.GetString("ReportThisErrorMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Reptile() As String
            Get
                Return ResourceManager.GetString("Reptile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Reptiles() As String
            Get
                Return ResourceManager.GetString("Reptiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RequestsInformationOnALimitedNumberOfSpecimenTypesPathogensAndAntibiotics() As String
            Get
                Return ResourceManager.GetString("RequestsInformationOnALimitedNumberOfSpecimenTypesPathogensAndAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RequiredEnterTheAntibioticsTestedInYourLaboratory() As String
            Get
                Return ResourceManager.GetString("RequiredEnterTheAntibioticsTestedInYourLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Research() As String
            Get
                Return ResourceManager.GetString("Research", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResetPreferences() As String
            Get
                Return ResourceManager.GetString("ResetPreferences", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResetTable1() As String
            Get
                Return ResourceManager.GetString("ResetTable1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResistanceClasses() As String
            Get
                Return ResourceManager.GetString("ResistanceClasses", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResistanceProfile() As String
            Get
                Return ResourceManager.GetString("ResistanceProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResistanceProfiles() As String
            Get
                Return ResourceManager.GetString("ResistanceProfiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResistanceProfiles1() As String
            Get
                Return ResourceManager.GetString("ResistanceProfiles1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResistanceProfilesListing() As String
            Get
                Return ResourceManager.GetString("ResistanceProfilesListing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResistanceProfilesListingAndSummary() As String
            Get
                Return ResourceManager.GetString("ResistanceProfilesListingAndSummary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResistanceProfilesSummary() As String
            Get
                Return ResourceManager.GetString("ResistanceProfilesSummary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Resistant() As String
            Get
                Return ResourceManager.GetString("Resistant", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResistantOrIntermediate() As String
            Get
                Return ResourceManager.GetString("ResistantOrIntermediate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResistantOrIntermediateToHowManyAntibiotics() As String
            Get
                Return ResourceManager.GetString("ResistantOrIntermediateToHowManyAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ResistantStrainsAreRare() As String
            Get
                Return ResourceManager.GetString("ResistantStrainsAreRare", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Respiratory() As String
            Get
                Return ResourceManager.GetString("Respiratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Restaurant() As String
            Get
                Return ResourceManager.GetString("Restaurant", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Restore1() As String
            Get
                Return ResourceManager.GetString("Restore1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Results() As String
            Get
                Return ResourceManager.GetString("Results", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Retrospective() As String
            Get
                Return ResourceManager.GetString("Retrospective", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RetrospectiveAnalysis() As String
            Get
                Return ResourceManager.GetString("RetrospectiveAnalysis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Retry1() As String
            Get
                Return ResourceManager.GetString("Retry1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewAntibioticBreakpoints() As String
            Get
                Return ResourceManager.GetString("ReviewAntibioticBreakpoints", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewOfTheLaboratoryConfigurationFileAndTheSubmittedData() As String
            Get
                Return ResourceManager.GetString("ReviewOfTheLaboratoryConfigurationFileAndTheSubmittedData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewTheAntibioticConfigurationAndMakeAnyNeededCorrections() As String
            Get
                Return ResourceManager.GetString("ReviewTheAntibioticConfigurationAndMakeAnyNeededCorrections", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewTheAntibioticDictionaryAndMakeAnyNeededCorrections() As String
            Get
                Return ResourceManager.GetString("ReviewTheAntibioticDictionaryAndMakeAnyNeededCorrections", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewTheAntibioticListAndBreakpoints() As String
            Get
                Return ResourceManager.GetString("ReviewTheAntibioticListAndBreakpoints", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewTheDifferences() As String
            Get
                Return ResourceManager.GetString("ReviewTheDifferences", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewTheLaboratoryConfiguration() As String
            Get
                Return ResourceManager.GetString("ReviewTheLaboratoryConfiguration", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewTheLaboratoryConfigurationToEnsureThatTheAntibioticAndLocationInformationIsCorrect() As String
            Get
                Return ResourceManager.GetString("ReviewTheLaboratoryConfigurationToEnsureThatTheAntibioticAndLocationInformationIsC" & _
                        "orrect", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewTheMessageFile() As String
            Get
                Return ResourceManager.GetString("ReviewTheMessageFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewTheResultsOnTheScreenFirstOrRunEachAnalysisSeparately() As String
            Get
                Return ResourceManager.GetString("ReviewTheResultsOnTheScreenFirstOrRunEachAnalysisSeparately", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReviewYourFileConfiguration() As String
            Get
                Return ResourceManager.GetString("ReviewYourFileConfiguration", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Right() As String
            Get
                Return ResourceManager.GetString("Right", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RIS() As String
            Get
                Return ResourceManager.GetString("RIS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RisAndTestMeasurements() As String
            Get
                Return ResourceManager.GetString("RisAndTestMeasurements", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RISstatistics() As String
            Get
                Return ResourceManager.GetString("RISstatistics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RisSummary() As String
            Get
                Return ResourceManager.GetString("RisSummary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property River() As String
            Get
                Return ResourceManager.GetString("River", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RootFolder() As String
            Get
                Return ResourceManager.GetString("RootFolder", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RoundUpToFullDilutionRecommended() As String
            Get
                Return ResourceManager.GetString("RoundUpToFullDilutionRecommended", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RoutineScreening() As String
            Get
                Return ResourceManager.GetString("RoutineScreening", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RowCount() As String
            Get
                Return ResourceManager.GetString("RowCount", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RowNumber() As String
            Get
                Return ResourceManager.GetString("RowNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Rows() As String
            Get
                Return ResourceManager.GetString("Rows", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RowsPerPage() As String
            Get
                Return ResourceManager.GetString("RowsPerPage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Rule() As String
            Get
                Return ResourceManager.GetString("Rule", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RuleNumber() As String
            Get
                Return ResourceManager.GetString("RuleNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property RuleSource() As String
            Get
                Return ResourceManager.GetString("RuleSource", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property S() As String
            Get
                Return ResourceManager.GetString("S", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Salmon() As String
            Get
                Return ResourceManager.GetString("Salmon", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SalmonellaSpGroupA() As String
            Get
                Return ResourceManager.GetString("SalmonellaSpGroupA", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SalmonellaSpGroupB() As String
            Get
                Return ResourceManager.GetString("SalmonellaSpGroupB", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SalmonellaSpGroupC() As String
            Get
                Return ResourceManager.GetString("SalmonellaSpGroupC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SalmonellaSpGroupD() As String
            Get
                Return ResourceManager.GetString("SalmonellaSpGroupD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaltMarsh() As String
            Get
                Return ResourceManager.GetString("SaltMarsh", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SampleAndOrganismStatistics() As String
            Get
                Return ResourceManager.GetString("SampleAndOrganismStatistics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SampleNumber() As String
            Get
                Return ResourceManager.GetString("SampleNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SampleStatistics() As String
            Get
                Return ResourceManager.GetString("SampleStatistics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaTScanEncounteredAProblemWhenPerformingTheAnalysis() As String
            Get
                Return ResourceManager.GetString("SaTScanEncounteredAProblemWhenPerformingTheAnalysis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaTScanIsNowRunning() As String
            Get
                Return ResourceManager.GetString("SaTScanIsNowRunning", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaTScanNeedsAtLeastTwoDaysToCalculateSpaceTimeStatistics() As String
            Get
                Return ResourceManager.GetString("SaTScanNeedsAtLeastTwoDaysToCalculateSpaceTimeStatistics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaTScanOptions() As String
            Get
                Return ResourceManager.GetString("SaTScanOptions", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaTScanSpaceAndTimeClusterAlerts() As String
            Get
                Return ResourceManager.GetString("SaTScanSpaceAndTimeClusterAlerts", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaTScanTrademarkMessage() As String
            Get
                Return ResourceManager.GetString("SaTScanTrademarkMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Save1() As String
            Get
                Return ResourceManager.GetString("Save1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveAs() As String
            Get
                Return ResourceManager.GetString("SaveAs", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveAs1() As String
            Get
                Return ResourceManager.GetString("SaveAs1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveAsType1() As String
            Get
                Return ResourceManager.GetString("SaveAsType1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveChanges() As String
            Get
                Return ResourceManager.GetString("SaveChanges", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveFileAstype1() As String
            Get
                Return ResourceManager.GetString("SaveFileAstype1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveGraph1() As String
            Get
                Return ResourceManager.GetString("SaveGraph1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Savein1() As String
            Get
                Return ResourceManager.GetString("Savein1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveIsolate1() As String
            Get
                Return ResourceManager.GetString("SaveIsolate1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveList() As String
            Get
                Return ResourceManager.GetString("SaveList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveList1() As String
            Get
                Return ResourceManager.GetString("SaveList1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveMacro() As String
            Get
                Return ResourceManager.GetString("SaveMacro", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveTable1() As String
            Get
                Return ResourceManager.GetString("SaveTable1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveTheIsolate() As String
            Get
                Return ResourceManager.GetString("SaveTheIsolate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveTheIsolateAndContinueWithTheSameAnimal() As String
            Get
                Return ResourceManager.GetString("SaveTheIsolateAndContinueWithTheSameAnimal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveTheIsolateAndContinueWithTheSameLocation() As String
            Get
                Return ResourceManager.GetString("SaveTheIsolateAndContinueWithTheSameLocation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveTheIsolateAndContinueWithTheSamePatient() As String
            Get
                Return ResourceManager.GetString("SaveTheIsolateAndContinueWithTheSamePatient", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SaveTheIsolateAndContinueWithTheSameSpecimen() As String
            Get
                Return ResourceManager.GetString("SaveTheIsolateAndContinueWithTheSameSpecimen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Scallop() As String
            Get
                Return ResourceManager.GetString("Scallop", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Scatterplot() As String
            Get
                Return ResourceManager.GetString("Scatterplot", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Scatterplot1() As String
            Get
                Return ResourceManager.GetString("Scatterplot1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScatterplotTotal() As String
            Get
                Return ResourceManager.GetString("ScatterplotTotal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Screen() As String
            Get
                Return ResourceManager.GetString("Screen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScreenDisplayStatus() As String
            Get
                Return ResourceManager.GetString("ScreenDisplayStatus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ScreenFont() As String
            Get
                Return ResourceManager.GetString("ScreenFont", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Sea() As String
            Get
                Return ResourceManager.GetString("Sea", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Search() As String
            Get
                Return ResourceManager.GetString("Search", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Search1() As String
            Get
                Return ResourceManager.GetString("Search1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SearchIn() As String
            Get
                Return ResourceManager.GetString("SearchIn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SearchInAllFields() As String
            Get
                Return ResourceManager.GetString("SearchInAllFields", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SearchInTheCurrentFieldOnly() As String
            Get
                Return ResourceManager.GetString("SearchInTheCurrentFieldOnly", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Second() As String
            Get
                Return ResourceManager.GetString("Second", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SecondLineAntibiotics() As String
            Get
                Return ResourceManager.GetString("SecondLineAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Seconds() As String
            Get
                Return ResourceManager.GetString("Seconds", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SecretWord() As String
            Get
                Return ResourceManager.GetString("SecretWord", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Section() As String
            Get
                Return ResourceManager.GetString("Section", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Select1() As String
            Get
                Return ResourceManager.GetString("Select1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectAll() As String
            Get
                Return ResourceManager.GetString("SelectAll", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectAnAnalysisUsingTheButtonsAlongTheTop() As String
            Get
                Return ResourceManager.GetString("SelectAnAnalysisUsingTheButtonsAlongTheTop", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectAnotherLanguage() As String
            Get
                Return ResourceManager.GetString("SelectAnotherLanguage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectAntibioticCodes1() As String
            Get
                Return ResourceManager.GetString("SelectAntibioticCodes1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectAntibiotics() As String
            Get
                Return ResourceManager.GetString("SelectAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectASampleDataFile() As String
            Get
                Return ResourceManager.GetString("SelectASampleDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectContinueWithDataEntryWhenYouWantToContinue() As String
            Get
                Return ResourceManager.GetString("SelectContinueWithDataEntryWhenYouWantToContinue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectDataFields() As String
            Get
                Return ResourceManager.GetString("SelectDataFields", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectDataFiles() As String
            Get
                Return ResourceManager.GetString("SelectDataFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectDefineForEachAntibioticField() As String
            Get
                Return ResourceManager.GetString("SelectDefineForEachAntibioticField", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectedColumn() As String
            Get
                Return ResourceManager.GetString("SelectedColumn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectedEditorModeIsNotSupported() As String
            Get
                Return ResourceManager.GetString("SelectedEditorModeIsNotSupported", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectFileLocation() As String
            Get
                Return ResourceManager.GetString("SelectFileLocation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectFonts1() As String
            Get
                Return ResourceManager.GetString("SelectFonts1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Selection1() As String
            Get
                Return ResourceManager.GetString("Selection1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectIsolates() As String
            Get
                Return ResourceManager.GetString("SelectIsolates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectLanguage() As String
            Get
                Return ResourceManager.GetString("SelectLanguage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectLanguage1() As String
            Get
                Return ResourceManager.GetString("SelectLanguage1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectOneOrMoreCodesThenPressDefineCodes() As String
            Get
                Return ResourceManager.GetString("SelectOneOrMoreCodesThenPressDefineCodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectPreDefinedAlerts1() As String
            Get
                Return ResourceManager.GetString("SelectPreDefinedAlerts1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectSaveOrCancel() As String
            Get
                Return ResourceManager.GetString("SelectSaveOrCancel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTable() As String
            Get
                Return ResourceManager.GetString("SelectTable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheAlertsThatYouWantToUse() As String
            Get
                Return ResourceManager.GetString("SelectTheAlertsThatYouWantToUse", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheAntibioticCodesToBeUsedForDisplay() As String
            Get
                Return ResourceManager.GetString("SelectTheAntibioticCodesToBeUsedForDisplay", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheAntibioticGuidelinesUsedByTheLaboratory() As String
            Get
                Return ResourceManager.GetString("SelectTheAntibioticGuidelinesUsedByTheLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheAntibiotics() As String
            Get
                Return ResourceManager.GetString("SelectTheAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheAntibioticsThatYouWouldLikeToPrintOrExport() As String
            Get
                Return ResourceManager.GetString("SelectTheAntibioticsThatYouWouldLikeToPrintOrExport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheCefoxitinDiskUsedForMRSAScreening() As String
            Get
                Return ResourceManager.GetString("SelectTheCefoxitinDiskUsedForMRSAScreening", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheConfigurationDirectory() As String
            Get
                Return ResourceManager.GetString("SelectTheConfigurationDirectory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheDataFilesThatYouWantToCombine() As String
            Get
                Return ResourceManager.GetString("SelectTheDataFilesThatYouWantToCombine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheDataFilesThatYouWantToIncludeInTheAnalysis() As String
            Get
                Return ResourceManager.GetString("SelectTheDataFilesThatYouWantToIncludeInTheAnalysis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheOrganismsThatYouWouldLikeToIncludeInTheAnalysis() As String
            Get
                Return ResourceManager.GetString("SelectTheOrganismsThatYouWouldLikeToIncludeInTheAnalysis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectThePrintFormat() As String
            Get
                Return ResourceManager.GetString("SelectThePrintFormat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheCALNEVIOCodeWhichIsMostSimilarToYourCode() As String
            Get
                Return ResourceManager.GetString("SelectTheCALNEVIOCodeWhichIsMostSimilarToYourCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectTheCALNEVIODataFilesToCombine() As String
            Get
                Return ResourceManager.GetString("SelectTheCALNEVIODataFilesToCombine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SelectYourAntibioticTestingGuidelines() As String
            Get
                Return ResourceManager.GetString("SelectYourAntibioticTestingGuidelines", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SendTheIsolateToAReferenceLaboratory() As String
            Get
                Return ResourceManager.GetString("SendTheIsolateToAReferenceLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SendToAReferenceLaboratory() As String
            Get
                Return ResourceManager.GetString("SendToAReferenceLaboratory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SeparateAnalyses() As String
            Get
                Return ResourceManager.GetString("SeparateAnalyses", resourceCulture)
            End Get
        End Property
        Public Shared ReadOnly Property SeparateAnalysisForEachFile() As String
            Get
                Return ResourceManager.GetString("SeparateAnalysisForEachFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Sheep() As String
            Get
                Return ResourceManager.GetString("Sheep", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Shellfish() As String
            Get
                Return ResourceManager.GetString("Shellfish", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Show() As String
            Get
                Return ResourceManager.GetString("Show", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Shrimp() As String
            Get
                Return ResourceManager.GetString("Shrimp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Size() As String
            Get
                Return ResourceManager.GetString("Size", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Slaughterhouse() As String
            Get
                Return ResourceManager.GetString("Slaughterhouse", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Snake() As String
            Get
                Return ResourceManager.GetString("Snake", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SomeFilesHaveIncompatibleFieldsAndWereNotMerged() As String
            Get
                Return ResourceManager.GetString("SomeFilesHaveIncompatibleFieldsAndWereNotMerged", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SpecialScreening() As String
            Get
                Return ResourceManager.GetString("SpecialScreening", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property SpecimenType() As String
            Get
                Return ResourceManager.GetString("SpecimenType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Store_Market() As String
            Get
                Return ResourceManager.GetString("Store_Market", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Surgery() As String
            Get
                Return ResourceManager.GetString("Surgery", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Surveillance() As String
            Get
                Return ResourceManager.GetString("Surveillance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Swamp() As String
            Get
                Return ResourceManager.GetString("Swamp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Swine() As String
            Get
                Return ResourceManager.GetString("Swine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Switzerland() As String
            Get
                Return ResourceManager.GetString("Switzerland", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TechnicalSupport() As String
            Get
                Return ResourceManager.GetString("TechnicalSupport", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Terrestrial() As String
            Get
                Return ResourceManager.GetString("Terrestrial", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TestMethod() As String
            Get
                Return ResourceManager.GetString("TestMethod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Text() As String
            Get
                Return ResourceManager.GetString("Text", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TextFiles() As String
            Get
                Return ResourceManager.GetString("TextFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheConversionHasBeenCompleted() As String
            Get
                Return ResourceManager.GetString("TheConversionHasBeenCompleted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheDiskPotencyIsOnlyImportantIfYourFileIncludesDiskDiffusionData() As String
            Get
                Return ResourceManager.GetString("TheDiskPotencyIsOnlyImportantIfYourFileIncludesDiskDiffusionData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheFileAlreadyExists() As String
            Get
                Return ResourceManager.GetString("TheFileAlreadyExists", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheFileIncludesLettersThatAreNotInTheStandardLatinAlphabetForEnglish() As String
            Get
                Return ResourceManager.GetString("TheFileIncludesLettersThatAreNotInTheStandardLatinAlphabetForEnglish", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheFileIsAlreadyOpenPleaseCloseTheFileAndTryAgain() As String
            Get
                Return ResourceManager.GetString("TheFileIsAlreadyOpenPleaseCloseTheFileAndTryAgain", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheFolderWasNotFound() As String
            Get
                Return ResourceManager.GetString("TheFolderWasNotFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheFollowingFilesAlreadyHaveTheSQLiteStructureNoConversionIsNecessary() As String
            Get
                Return ResourceManager.GetString("TheFollowingFilesAlreadyHaveTheSQLiteStructureNoConversionIsNecessary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheFollowingFilesCouldNotBeConverted() As String
            Get
                Return ResourceManager.GetString("TheFollowingFilesCouldNotBeConverted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property TheMaximumLengthIs200Characters() As String
            Get
                Return ResourceManager.GetString("TheMaximumLengthIs200Characters", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
