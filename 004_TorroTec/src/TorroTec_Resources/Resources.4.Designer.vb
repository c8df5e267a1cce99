Namespace TorroTec_Resources

    Partial Public Class Resources

        Public Shared ReadOnly Property NormalFlora() As String
            Get
                Return ResourceManager.GetString("NormalFlora", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NotApplicable() As String
            Get
                Return ResourceManager.GetString("NotApplicable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoTestMeasurementsForTheseTwoAntibioticsWereFound() As String
            Get
                Return ResourceManager.GetString("NoTestMeasurementsForTheseTwoAntibioticsWereFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoteThisWasNotNecessaryInDOSVersionsOfCALNEVIO() As String
            Get
                Return ResourceManager.GetString("NoteThisWasNotNecessaryInDOSVersionsOfCALNEVIO", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NotifyRecipientsOfNewOutput() As String
            Get
                Return ResourceManager.GetString("NotifyRecipientsOfNewOutput", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoToAll1() As String
            Get
                Return ResourceManager.GetString("NoToAll1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NotSorted() As String
            Get
                Return ResourceManager.GetString("NotSorted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NotTested() As String
            Get
                Return ResourceManager.GetString("NotTested", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoValue() As String
            Get
                Return ResourceManager.GetString("NoValue", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property November() As String
            Get
                Return ResourceManager.GetString("November", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NS() As String
            Get
                Return ResourceManager.GetString("NS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Number() As String
            Get
                Return ResourceManager.GetString("Number", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberExpected() As String
            Get
                Return ResourceManager.GetString("NumberExpected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberMissing() As String
            Get
                Return ResourceManager.GetString("NumberMissing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberObserved() As String
            Get
                Return ResourceManager.GetString("NumberObserved", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfAntibiotics() As String
            Get
                Return ResourceManager.GetString("NumberOfAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfAntibioticsWithTestResults() As String
            Get
                Return ResourceManager.GetString("NumberOfAntibioticsWithTestResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfClasses() As String
            Get
                Return ResourceManager.GetString("NumberOfClasses", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfClassesNonsusceptible() As String
            Get
                Return ResourceManager.GetString("NumberOfClassesNonsusceptible", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfClassesTested() As String
            Get
                Return ResourceManager.GetString("NumberOfClassesTested", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfConfigurationFilesUpdated() As String
            Get
                Return ResourceManager.GetString("NumberOfConfigurationFilesUpdated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfCopies1() As String
            Get
                Return ResourceManager.GetString("NumberOfCopies1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfDays() As String
            Get
                Return ResourceManager.GetString("NumberOfDays", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfDaysBeforeToday() As String
            Get
                Return ResourceManager.GetString("NumberOfDaysBeforeToday", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfDaysSinceFirstIsolation() As String
            Get
                Return ResourceManager.GetString("NumberOfDaysSinceFirstIsolation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfDaysSincePreviousIsolation() As String
            Get
                Return ResourceManager.GetString("NumberOfDaysSincePreviousIsolation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfFields() As String
            Get
                Return ResourceManager.GetString("NumberOfFields", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfIndividualAntimicrobialSusceptibilityTests() As String
            Get
                Return ResourceManager.GetString("NumberOfIndividualAntimicrobialSusceptibilityTests", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfIsolates() As String
            Get
                Return ResourceManager.GetString("NumberOfIsolates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfIsolatesByLaboratoryByMonthThisWillQuantify() As String
            Get
                Return ResourceManager.GetString("NumberOfIsolatesByLaboratoryByMonthThisWillQuantify", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfIsolatesTestedForImportantSpecies() As String
            Get
                Return ResourceManager.GetString("NumberOfIsolatesTestedForImportantSpecies", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfLaboratories() As String
            Get
                Return ResourceManager.GetString("NumberOfLaboratories", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfLocations() As String
            Get
                Return ResourceManager.GetString("NumberOfLocations", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfPatients() As String
            Get
                Return ResourceManager.GetString("NumberOfPatients", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfPatientsByMonth() As String
            Get
                Return ResourceManager.GetString("NumberOfPatientsByMonth", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfRecords() As String
            Get
                Return ResourceManager.GetString("NumberOfRecords", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfRecordsToBeUpdated() As String
            Get
                Return ResourceManager.GetString("NumberOfRecordsToBeUpdated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfReportsPerPage() As String
            Get
                Return ResourceManager.GetString("NumberOfReportsPerPage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfRowsOfDataForEachIsolate() As String
            Get
                Return ResourceManager.GetString("NumberOfRowsOfDataForEachIsolate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfSignals() As String
            Get
                Return ResourceManager.GetString("NumberOfSignals", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfTestMeasurements() As String
            Get
                Return ResourceManager.GetString("NumberOfTestMeasurements", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfTestMethodsInOneRowOfData() As String
            Get
                Return ResourceManager.GetString("NumberOfTestMethodsInOneRowOfData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfTestResults() As String
            Get
                Return ResourceManager.GetString("NumberOfTestResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberOfTests() As String
            Get
                Return ResourceManager.GetString("NumberOfTests", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberResistant() As String
            Get
                Return ResourceManager.GetString("NumberResistant", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberSelected() As String
            Get
                Return ResourceManager.GetString("NumberSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumbersRepresentTheNumberOfIsolates() As String
            Get
                Return ResourceManager.GetString("NumbersRepresentTheNumberOfIsolates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumbersRepresentTheNumberOfPatients() As String
            Get
                Return ResourceManager.GetString("NumbersRepresentTheNumberOfPatients", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumbersRepresentThePercentOfTheTotalNumberOfIsolates() As String
            Get
                Return ResourceManager.GetString("NumbersRepresentThePercentOfTheTotalNumberOfIsolates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NumberTested() As String
            Get
                Return ResourceManager.GetString("NumberTested", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NursingHome() As String
            Get
                Return ResourceManager.GetString("NursingHome", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NWT() As String
            Get
                Return ResourceManager.GetString("NWT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Observed_Expected() As String
            Get
                Return ResourceManager.GetString("Observed/Expected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Obstetrics_Gynecology() As String
            Get
                Return ResourceManager.GetString("Obstetrics_Gynecology", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Ocean() As String
            Get
                Return ResourceManager.GetString("Ocean", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property October() As String
            Get
                Return ResourceManager.GetString("October", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OK() As String
            Get
                Return ResourceManager.GetString("OK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OK1() As String
            Get
                Return ResourceManager.GetString("OK1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OmitIsolateIfProfileAntibioticsAreMissing() As String
            Get
                Return ResourceManager.GetString("OmitIsolateIfProfileAntibioticsAreMissing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OneIsolateOfSpeciesByPatient() As String
            Get
                Return ResourceManager.GetString("OneIsolateOfSpeciesByPatient", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OneMethod() As String
            Get
                Return ResourceManager.GetString("OneMethod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OneOrganism() As String
            Get
                Return ResourceManager.GetString("OneOrganism", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OneOrMoreGlassOptionsAreNotCorrectlyConfigured() As String
            Get
                Return ResourceManager.GetString("OneOrMoreGlassOptionsAreNotCorrectlyConfigured", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OnePerEpisode_strain() As String
            Get
                Return ResourceManager.GetString("OnePerEpisode/strain", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OnePerPatient() As String
            Get
                Return ResourceManager.GetString("OnePerPatient", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OnePerPatient_1() As String
            Get
                Return ResourceManager.GetString("OnePerPatient?1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OneResultForEachAntibioticInterpretation() As String
            Get
                Return ResourceManager.GetString("OneResultForEachAntibioticInterpretation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OneRow() As String
            Get
                Return ResourceManager.GetString("OneRow", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OnlinePurchase() As String
            Get
                Return ResourceManager.GetString("OnlinePurchase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Open() As String
            Get
                Return ResourceManager.GetString("Open", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Open1() As String
            Get
                Return ResourceManager.GetString("Open1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OpenAsreadonly1() As String
            Get
                Return ResourceManager.GetString("OpenAsreadonly1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OpenDataFile1() As String
            Get
                Return ResourceManager.GetString("OpenDataFile1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OpenLaboratory1() As String
            Get
                Return ResourceManager.GetString("OpenLaboratory1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Optional_() As String
            Get
                Return ResourceManager.GetString("Optional_", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OptionalDefineAlertRules() As String
            Get
                Return ResourceManager.GetString("OptionalDefineAlertRules", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OptionalEnterYourPatientLocationsDepartmentsAndInstitutions() As String
            Get
                Return ResourceManager.GetString("OptionalEnterYourPatientLocationsDepartmentsAndInstitutions", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OptionalSelectTheFieldsToIncludeInYourDataFiles() As String
            Get
                Return ResourceManager.GetString("OptionalSelectTheFieldsToIncludeInYourDataFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Options() As String
            Get
                Return ResourceManager.GetString("Options", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Options1() As String
            Get
                Return ResourceManager.GetString("Options1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Org() As String
            Get
                Return ResourceManager.GetString("Org", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Organism() As String
            Get
                Return ResourceManager.GetString("Organism", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismAndSampleStatistics() As String
            Get
                Return ResourceManager.GetString("OrganismAndSampleStatistics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismCode() As String
            Get
                Return ResourceManager.GetString("OrganismCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismCodes() As String
            Get
                Return ResourceManager.GetString("OrganismCodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismFrequencies() As String
            Get
                Return ResourceManager.GetString("OrganismFrequencies", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismGroups() As String
            Get
                Return ResourceManager.GetString("OrganismGroups", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismGroups1() As String
            Get
                Return ResourceManager.GetString("OrganismGroups1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismGroups2() As String
            Get
                Return ResourceManager.GetString("OrganismGroups2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismList() As String
            Get
                Return ResourceManager.GetString("OrganismList", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismResistanceAndPublicHealthAlertFindingsByFacility() As String
            Get
                Return ResourceManager.GetString("OrganismResistanceAndPublicHealthAlertFindingsByFacility", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismResults() As String
            Get
                Return ResourceManager.GetString("OrganismResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Organisms() As String
            Get
                Return ResourceManager.GetString("Organisms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Organisms1() As String
            Get
                Return ResourceManager.GetString("Organisms1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismStatistics() As String
            Get
                Return ResourceManager.GetString("OrganismStatistics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrganismType() As String
            Get
                Return ResourceManager.GetString("OrganismType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Orientation() As String
            Get
                Return ResourceManager.GetString("Orientation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Origin() As String
            Get
                Return ResourceManager.GetString("Origin", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OriginalCode() As String
            Get
                Return ResourceManager.GetString("OriginalCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OriginalDataFile() As String
            Get
                Return ResourceManager.GetString("OriginalDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OrIntermediate() As String
            Get
                Return ResourceManager.GetString("OrIntermediate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Other() As String
            Get
                Return ResourceManager.GetString("Other", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherAlert() As String
            Get
                Return ResourceManager.GetString("OtherAlert", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherAminoglycosides() As String
            Get
                Return ResourceManager.GetString("OtherAminoglycosides", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherAntibiograms() As String
            Get
                Return ResourceManager.GetString("OtherAntibiograms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherBacteria() As String
            Get
                Return ResourceManager.GetString("OtherBacteria", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherClinic() As String
            Get
                Return ResourceManager.GetString("OtherClinic", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherDates() As String
            Get
                Return ResourceManager.GetString("OtherDates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherHospital() As String
            Get
                Return ResourceManager.GetString("OtherHospital", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherImportantOrganisms() As String
            Get
                Return ResourceManager.GetString("OtherImportantOrganisms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherOrganisms() As String
            Get
                Return ResourceManager.GetString("OtherOrganisms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherProblem() As String
            Get
                Return ResourceManager.GetString("OtherProblem", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OtherResults() As String
            Get
                Return ResourceManager.GetString("OtherResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OutbreakInvestigation() As String
            Get
                Return ResourceManager.GetString("OutbreakInvestigation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OutdoorMarket() As String
            Get
                Return ResourceManager.GetString("OutdoorMarket", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Outpatient() As String
            Get
                Return ResourceManager.GetString("Outpatient", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Output1() As String
            Get
                Return ResourceManager.GetString("Output1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OutputDataFile() As String
            Get
                Return ResourceManager.GetString("OutputDataFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OutputFiles() As String
            Get
                Return ResourceManager.GetString("OutputFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OutputTitle() As String
            Get
                Return ResourceManager.GetString("OutputTitle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Overall() As String
            Get
                Return ResourceManager.GetString("Overall", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OverallCompletenessOfCoreDataFields() As String
            Get
                Return ResourceManager.GetString("OverallCompletenessOfCoreDataFields", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OverallDataCompleteness() As String
            Get
                Return ResourceManager.GetString("OverallDataCompleteness", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OverallDataValidity() As String
            Get
                Return ResourceManager.GetString("OverallDataValidity", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OverallOrganismFindings() As String
            Get
                Return ResourceManager.GetString("OverallOrganismFindings", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OverallValidityOfCoreDataFields() As String
            Get
                Return ResourceManager.GetString("OverallValidityOfCoreDataFields", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OverwriteTheFollowingOutputFiles() As String
            Get
                Return ResourceManager.GetString("OverwriteTheFollowingOutputFiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Ovine() As String
            Get
                Return ResourceManager.GetString("Ovine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OxacillinScreenTest() As String
            Get
                Return ResourceManager.GetString("OxacillinScreenTest", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Page() As String
            Get
                Return ResourceManager.GetString("Page", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Pages1() As String
            Get
                Return ResourceManager.GetString("Pages1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PAHO_BloodCultureStudy() As String
            Get
                Return ResourceManager.GetString("PAHO_BloodCultureStudy", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PahoReportNotDefined() As String
            Get
                Return ResourceManager.GetString("PahoReportNotDefined", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Panels1() As String
            Get
                Return ResourceManager.GetString("Panels1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Paper() As String
            Get
                Return ResourceManager.GetString("Paper", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Parasites() As String
            Get
                Return ResourceManager.GetString("Parasites", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParityBits() As String
            Get
                Return ResourceManager.GetString("ParityBits", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Paste1() As String
            Get
                Return ResourceManager.GetString("Paste1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Pathogen() As String
            Get
                Return ResourceManager.GetString("Pathogen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Patient() As String
            Get
                Return ResourceManager.GetString("Patient", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PatientAndSampleDetails() As String
            Get
                Return ResourceManager.GetString("PatientAndSampleDetails", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PatientDemographics() As String
            Get
                Return ResourceManager.GetString("PatientDemographics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PatientHealthInformationData() As String
            Get
                Return ResourceManager.GetString("PatientHealthInformationData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PatientName() As String
            Get
                Return ResourceManager.GetString("PatientName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PatientNumber() As String
            Get
                Return ResourceManager.GetString("PatientNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PatientNumberAndSpecimenNumber() As String
            Get
                Return ResourceManager.GetString("PatientNumberAndSpecimenNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Patients() As String
            Get
                Return ResourceManager.GetString("Patients", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PBP2agglutination() As String
            Get
                Return ResourceManager.GetString("PBP2agglutination", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PBP2aLatexAgglutination() As String
            Get
                Return ResourceManager.GetString("PBP2aLatexAgglutination", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PCRforMecA() As String
            Get
                Return ResourceManager.GetString("PCRforMecA", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Pediatric() As String
            Get
                Return ResourceManager.GetString("Pediatric", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PediatricICU() As String
            Get
                Return ResourceManager.GetString("PediatricICU", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PediatricIntensiveCareUnit() As String
            Get
                Return ResourceManager.GetString("PediatricIntensiveCareUnit", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PediatricLocations() As String
            Get
                Return ResourceManager.GetString("PediatricLocations", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Pediatrics() As String
            Get
                Return ResourceManager.GetString("Pediatrics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PenicillinNonSusceptible() As String
            Get
                Return ResourceManager.GetString("PenicillinNonSusceptible", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentageOfIsolates() As String
            Get
                Return ResourceManager.GetString("PercentageOfIsolates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentageOfIsolatesBySpecimenCategory() As String
            Get
                Return ResourceManager.GetString("PercentageOfIsolatesBySpecimenCategory", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentageOrNumber() As String
            Get
                Return ResourceManager.GetString("PercentageOrNumber", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentCompleted() As String
            Get
                Return ResourceManager.GetString("PercentCompleted", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentI() As String
            Get
                Return ResourceManager.GetString("PercentI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentIntermediate() As String
            Get
                Return ResourceManager.GetString("PercentIntermediate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentInvalid() As String
            Get
                Return ResourceManager.GetString("PercentInvalid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentIsolates() As String
            Get
                Return ResourceManager.GetString("PercentIsolates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentNoAntimicrobialSusceptibilityTesting() As String
            Get
                Return ResourceManager.GetString("PercentNoAntimicrobialSusceptibilityTesting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentNoInterpretation() As String
            Get
                Return ResourceManager.GetString("PercentNoInterpretation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentNonresistant() As String
            Get
                Return ResourceManager.GetString("PercentNonresistant", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentNonsusceptible() As String
            Get
                Return ResourceManager.GetString("PercentNonsusceptible", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentOfTestsRecordedWithZoneDiametersOrMicValues() As String
            Get
                Return ResourceManager.GetString("PercentOfTestsRecordedWithZoneDiametersOrMicValues", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentPat() As String
            Get
                Return ResourceManager.GetString("PercentPat", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentPatients() As String
            Get
                Return ResourceManager.GetString("PercentPatients", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentQuantitative() As String
            Get
                Return ResourceManager.GetString("PercentQuantitative", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentR() As String
            Get
                Return ResourceManager.GetString("PercentR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentR95PercentCI() As String
            Get
                Return ResourceManager.GetString("PercentR95PercentCI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentResistant() As String
            Get
                Return ResourceManager.GetString("PercentResistant", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentRIS() As String
            Get
                Return ResourceManager.GetString("PercentRIS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentRisAndTestMeasurements() As String
            Get
                Return ResourceManager.GetString("PercentRisAndTestMeasurements", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentRisAndTestMeasurements1() As String
            Get
                Return ResourceManager.GetString("PercentRisAndTestMeasurements1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentS() As String
            Get
                Return ResourceManager.GetString("PercentS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentSusceptible() As String
            Get
                Return ResourceManager.GetString("PercentSusceptible", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentTotalResults() As String
            Get
                Return ResourceManager.GetString("PercentTotalResults", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PercentUseOfStandardCodes() As String
            Get
                Return ResourceManager.GetString("PercentUseOfStandardCodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PeriodTotal() As String
            Get
                Return ResourceManager.GetString("PeriodTotal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Pet() As String
            Get
                Return ResourceManager.GetString("Pet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PetStore() As String
            Get
                Return ResourceManager.GetString("PetStore", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Piglet() As String
            Get
                Return ResourceManager.GetString("Piglet", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Plant() As String
            Get
                Return ResourceManager.GetString("Plant", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseAttachYourConfigurationFileAsWellAsTheFollowingLogFIle() As String
            Get
                Return ResourceManager.GetString("PleaseAttachYourConfigurationFileAsWellAsTheFollowingLogFIle", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseAttachYourConfigurationFileToTheEmail() As String
            Get
                Return ResourceManager.GetString("PleaseAttachYourConfigurationFileToTheEmail", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseBackupYourCurrentLaboratoryConfigurationBeforeProceeding() As String
            Get
                Return ResourceManager.GetString("PleaseBackupYourCurrentLaboratoryConfigurationBeforeProceeding", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseChangeYourSelectionCriteria() As String
            Get
                Return ResourceManager.GetString("PleaseChangeYourSelectionCriteria", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseChooseADifferentFileName() As String
            Get
                Return ResourceManager.GetString("PleaseChooseADifferentFileName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseChooseAnotherOutputFileType() As String
            Get
                Return ResourceManager.GetString("PleaseChooseAnotherOutputFileType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseConfigureTheDocumentationPath() As String
            Get
                Return ResourceManager.GetString("PleaseConfigureTheDocumentationPath", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseEnsureYouHaveSelectedTheYearCorrespondingToYourData() As String
            Get
                Return ResourceManager.GetString("PleaseEnsureYouHaveSelectedTheYearCorrespondingToYourData", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseEnterAValidDate() As String
            Get
                Return ResourceManager.GetString("PleaseEnterAValidDate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseIndicateWhetherYouWouldLikeARelativelyShortListOfDataFields() As String
            Get
                Return ResourceManager.GetString("PleaseIndicateWhetherYouWouldLikeARelativelyShortListOfDataFields", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseMatchThisFieldBeforeDefiningTheAntibiotic() As String
            Get
                Return ResourceManager.GetString("PleaseMatchThisFieldBeforeDefiningTheAntibiotic", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseReEnter() As String
            Get
                Return ResourceManager.GetString("PleaseReEnter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseRememberToCloseCALNEVIOBeforeUpdating() As String
            Get
                Return ResourceManager.GetString("PleaseRememberToCloseCALNEVIOBeforeUpdating", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseRemoveTheSQLiteFilesFromYourSelection() As String
            Get
                Return ResourceManager.GetString("PleaseRemoveTheSQLiteFilesFromYourSelection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PleaseWait() As String
            Get
                Return ResourceManager.GetString("PleaseWait", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Polymyxins() As String
            Get
                Return ResourceManager.GetString("Polymyxins", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Pond() As String
            Get
                Return ResourceManager.GetString("Pond", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Portrait1() As String
            Get
                Return ResourceManager.GetString("Portrait1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Positive() As String
            Get
                Return ResourceManager.GetString("Positive", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PositiveWithGlassIsolates() As String
            Get
                Return ResourceManager.GetString("PositiveWithGlassIsolates", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PossiblePdr() As String
            Get
                Return ResourceManager.GetString("PossiblePdr", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PossibleXdr() As String
            Get
                Return ResourceManager.GetString("PossibleXdr", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PreDefinedAlertsCannotBeModified() As String
            Get
                Return ResourceManager.GetString("PreDefinedAlertsCannotBeModified", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PreparingBacTrackDictionary() As String
            Get
                Return ResourceManager.GetString("PreparingBacTrackDictionary", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PressOkToCreateTheFolderOrPressCancelToReturn() As String
            Get
                Return ResourceManager.GetString("PressOkToCreateTheFolderOrPressCancelToReturn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PreviousPage() As String
            Get
                Return ResourceManager.GetString("PreviousPage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrimaryTestMethod() As String
            Get
                Return ResourceManager.GetString("PrimaryTestMethod", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Print() As String
            Get
                Return ResourceManager.GetString("Print", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Print1() As String
            Get
                Return ResourceManager.GetString("Print1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintAllSecondLineAntibioticsIfTheIsolateIsResistantToMultipleFirstLineAntibiotics() As String
            Get
                Return ResourceManager.GetString("PrintAllSecondLineAntibioticsIfTheIsolateIsResistantToMultipleFirstLineAntibiotics", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintAllSecondLineAntibioticsWithAResultOfResistantOrIntermediate() As String
            Get
                Return ResourceManager.GetString("PrintAllSecondLineAntibioticsWithAResultOfResistantOrIntermediate", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintAndReviewTheAntibioticBreakpoints() As String
            Get
                Return ResourceManager.GetString("PrintAndReviewTheAntibioticBreakpoints", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintClinicalMessage() As String
            Get
                Return ResourceManager.GetString("PrintClinicalMessage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Printer() As String
            Get
                Return ResourceManager.GetString("Printer", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrinterSetup1() As String
            Get
                Return ResourceManager.GetString("PrinterSetup1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintExample() As String
            Get
                Return ResourceManager.GetString("PrintExample", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrintGraph() As String
            Get
                Return ResourceManager.GetString("PrintGraph", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Printgraph1() As String
            Get
                Return ResourceManager.GetString("Printgraph1", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
