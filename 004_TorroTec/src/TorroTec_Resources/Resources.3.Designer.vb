Namespace TorroTec_Resources
	
	Partial Public Class Resources
		
		Public Shared ReadOnly Property IsTheCodeCorrect() As String
			Get
				Return ResourceManager.GetString("IsTheCodeCorrect", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property ItIsImportantToNoteThatAQualityControlAlert() As String
			Get
				Return ResourceManager.GetString("ItIsImportantToNoteThatAQualityControlAlert", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property ItWasNotPossibleToMakeTheChangesToTheDataFile() As String
			Get
				Return ResourceManager.GetString("ItWasNotPossibleToMakeTheChangesToTheDataFile", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property ItWasNotPossibleToOpenTheFile() As String
			Get
				Return ResourceManager.GetString("ItWasNotPossibleToOpenTheFile", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property January() As String
			Get
				Return ResourceManager.GetString("January", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Japan() As String
			Get
				Return ResourceManager.GetString("Japan", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property July() As String
			Get
				Return ResourceManager.GetString("July", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property June() As String
			Get
				Return ResourceManager.GetString("June", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property KeepLogFileForDebugging() As String
			Get
				Return ResourceManager.GetString("KeepLogFileForDebugging", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property KeepSaTScanTempFilesForDebugging() As String
			Get
				Return ResourceManager.GetString("KeepSaTScanTempFilesForDebugging", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Kid() As String
			Get
				Return ResourceManager.GetString("Kid", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Lab() As String
			Get
				Return ResourceManager.GetString("Lab", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Laboratory() As String
			Get
				Return ResourceManager.GetString("Laboratory", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LaboratoryCode() As String
			Get
				Return ResourceManager.GetString("LaboratoryCode", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LaboratoryConfiguration() As String
			Get
				Return ResourceManager.GetString("LaboratoryConfiguration", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LaboratoryName() As String
			Get
				Return ResourceManager.GetString("LaboratoryName", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Lagomorphs() As String
			Get
				Return ResourceManager.GetString("Lagomorphs", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Lake() As String
			Get
				Return ResourceManager.GetString("Lake", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Landscape1() As String
			Get
				Return ResourceManager.GetString("Landscape1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Language() As String
			Get
				Return ResourceManager.GetString("Language", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LanguageAndDates() As String
			Get
				Return ResourceManager.GetString("LanguageAndDates", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LanguageAndDates1() As String
			Get
				Return ResourceManager.GetString("LanguageAndDates1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Languages() As String
			Get
				Return ResourceManager.GetString("Languages", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LastDateEncountered() As String
			Get
				Return ResourceManager.GetString("LastDateEncountered", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LastIsolateFound() As String
			Get
				Return ResourceManager.GetString("LastIsolateFound", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LastModified() As String
			Get
				Return ResourceManager.GetString("LastModified", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LastName() As String
			Get
				Return ResourceManager.GetString("LastName", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LastPage() As String
			Get
				Return ResourceManager.GetString("LastPage", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LatestAvailable() As String
			Get
				Return ResourceManager.GetString("LatestAvailable", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Latitude() As String
			Get
				Return ResourceManager.GetString("Latitude", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Left() As String
			Get
				Return ResourceManager.GetString("Left", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Length() As String
			Get
				Return ResourceManager.GetString("Length", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LengthOfProtectedValue() As String
			Get
				Return ResourceManager.GetString("LengthOfProtectedValue", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LessThan() As String
			Get
				Return ResourceManager.GetString("LessThan", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LessThanOrEquals() As String
			Get
				Return ResourceManager.GetString("LessThanOrEquals", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LessThanOrEquals1() As String
			Get
				Return ResourceManager.GetString("LessThanOrEquals1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Letter() As String
			Get
				Return ResourceManager.GetString("Letter", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LimitedDataSet() As String
			Get
				Return ResourceManager.GetString("LimitedDataSet", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Line() As String
			Get
				Return ResourceManager.GetString("Line", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LinkingTables() As String
			Get
				Return ResourceManager.GetString("LinkingTables", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property List() As String
			Get
				Return ResourceManager.GetString("List", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property ListFilesOftype1() As String
			Get
				Return ResourceManager.GetString("ListFilesOftype1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Listing() As String
			Get
				Return ResourceManager.GetString("Listing", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Lizard() As String
			Get
				Return ResourceManager.GetString("Lizard", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Load1() As String
			Get
				Return ResourceManager.GetString("Load1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LoadingOutput() As String
			Get
				Return ResourceManager.GetString("LoadingOutput", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LoadingSecondPartOfOutput() As String
			Get
				Return ResourceManager.GetString("LoadingSecondPartOfOutput", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Lobster() As String
			Get
				Return ResourceManager.GetString("Lobster", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocalAntibioticlist() As String
			Get
				Return ResourceManager.GetString("LocalAntibioticlist", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocalAntibioticList1() As String
			Get
				Return ResourceManager.GetString("LocalAntibioticList1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocalCode() As String
			Get
				Return ResourceManager.GetString("LocalCode", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocalCode1() As String
			Get
				Return ResourceManager.GetString("LocalCode1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocalOrganismCode() As String
			Get
				Return ResourceManager.GetString("LocalOrganismCode", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocalSpecimenCode() As String
			Get
				Return ResourceManager.GetString("LocalSpecimenCode", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocalValue() As String
			Get
				Return ResourceManager.GetString("LocalValue", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Location() As String
			Get
				Return ResourceManager.GetString("Location", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocationGroups() As String
			Get
				Return ResourceManager.GetString("LocationGroups", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocationName() As String
			Get
				Return ResourceManager.GetString("LocationName", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Locations() As String
			Get
				Return ResourceManager.GetString("Locations", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Locations1() As String
			Get
				Return ResourceManager.GetString("Locations1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocationType() As String
			Get
				Return ResourceManager.GetString("LocationType", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LocationType1() As String
			Get
				Return ResourceManager.GetString("LocationType1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LogFile() As String
			Get
				Return ResourceManager.GetString("LogFile", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Longitude() As String
			Get
				Return ResourceManager.GetString("Longitude", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Lookin1() As String
			Get
				Return ResourceManager.GetString("Lookin1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Low() As String
			Get
				Return ResourceManager.GetString("Low", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Lowest() As String
			Get
				Return ResourceManager.GetString("Lowest", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LowFrequency() As String
			Get
				Return ResourceManager.GetString("LowFrequency", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LowFrequencyResults() As String
			Get
				Return ResourceManager.GetString("LowFrequencyResults", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property LowPriority() As String
			Get
				Return ResourceManager.GetString("LowPriority", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Macro() As String
			Get
				Return ResourceManager.GetString("Macro", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MacroDefinitions() As String
			Get
				Return ResourceManager.GetString("MacroDefinitions", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MacroFiles() As String
			Get
				Return ResourceManager.GetString("MacroFiles", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Macrolides() As String
			Get
				Return ResourceManager.GetString("Macrolides", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MacroName() As String
			Get
				Return ResourceManager.GetString("MacroName", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MacroName1() As String
			Get
				Return ResourceManager.GetString("MacroName1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Macros() As String
			Get
				Return ResourceManager.GetString("Macros", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Macros1() As String
			Get
				Return ResourceManager.GetString("Macros1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MacroSection() As String
			Get
				Return ResourceManager.GetString("MacroSection", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Mahseer() As String
			Get
				Return ResourceManager.GetString("Mahseer", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MakeAnyNecessaryChanges() As String
			Get
				Return ResourceManager.GetString("MakeAnyNecessaryChanges", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MakeYourSelectionsByDoubleClickingOrByTypingTheCodes() As String
			Get
				Return ResourceManager.GetString("MakeYourSelectionsByDoubleClickingOrByTypingTheCodes", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MakeYourSelectionsByDoubleClickingOrByTypingTheFileNames() As String
			Get
				Return ResourceManager.GetString("MakeYourSelectionsByDoubleClickingOrByTypingTheFileNames", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Male() As String
			Get
				Return ResourceManager.GetString("Male", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MaleCastrated() As String
			Get
				Return ResourceManager.GetString("MaleCastrated", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MaleUncastrated() As String
			Get
				Return ResourceManager.GetString("MaleUncastrated", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Mammal() As String
			Get
				Return ResourceManager.GetString("Mammal", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MangroveSwamp() As String
			Get
				Return ResourceManager.GetString("MangroveSwamp", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property March() As String
			Get
				Return ResourceManager.GetString("March", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MarketCategory() As String
			Get
				Return ResourceManager.GetString("MarketCategory", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Matchcase1() As String
			Get
				Return ResourceManager.GetString("Matchcase1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MatchEntireCellContents() As String
			Get
				Return ResourceManager.GetString("MatchEntireCellContents", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MatchwholeWordOnly1() As String
			Get
				Return ResourceManager.GetString("MatchwholeWordOnly1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MatchWithPartOfTheField() As String
			Get
				Return ResourceManager.GetString("MatchWithPartOfTheField", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MatchWithTheCompleteField() As String
			Get
				Return ResourceManager.GetString("MatchWithTheCompleteField", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Max10Letters() As String
			Get
				Return ResourceManager.GetString("Max10Letters", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Maximize1() As String
			Get
				Return ResourceManager.GetString("Maximize1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Maximum() As String
			Get
				Return ResourceManager.GetString("Maximum", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MaximumClusterLength() As String
			Get
				Return ResourceManager.GetString("MaximumClusterLength", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property May() As String
			Get
				Return ResourceManager.GetString("May", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Mean() As String
			Get
				Return ResourceManager.GetString("Mean", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MeasurementRanges() As String
			Get
				Return ResourceManager.GetString("MeasurementRanges", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MeasurementsAndInterpretations() As String
			Get
				Return ResourceManager.GetString("MeasurementsAndInterpretations", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MeatProducing() As String
			Get
				Return ResourceManager.GetString("MeatProducing", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MedianAgeGroup() As String
			Get
				Return ResourceManager.GetString("MedianAgeGroup", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Medicine() As String
			Get
				Return ResourceManager.GetString("Medicine", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Medium() As String
			Get
				Return ResourceManager.GetString("Medium", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MediumPriority() As String
			Get
				Return ResourceManager.GetString("MediumPriority", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Meningitis() As String
			Get
				Return ResourceManager.GetString("Meningitis", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MeropenemResistant() As String
			Get
				Return ResourceManager.GetString("MeropenemResistant", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Message() As String
			Get
				Return ResourceManager.GetString("Message", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MessageFile() As String
			Get
				Return ResourceManager.GetString("MessageFile", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Messages() As String
			Get
				Return ResourceManager.GetString("Messages", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Messages1() As String
			Get
				Return ResourceManager.GetString("Messages1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Metadata() As String
			Get
				Return ResourceManager.GetString("Metadata", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MethicillinResistantMRSA() As String
			Get
				Return ResourceManager.GetString("MethicillinResistantMRSA", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Methods() As String
			Get
				Return ResourceManager.GetString("Methods", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MIC() As String
			Get
				Return ResourceManager.GetString("MIC", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MIC1() As String
			Get
				Return ResourceManager.GetString("MIC1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MIC50() As String
			Get
				Return ResourceManager.GetString("MIC50", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MIC90() As String
			Get
				Return ResourceManager.GetString("MIC90", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MICandEtest() As String
			Get
				Return ResourceManager.GetString("MICandEtest", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MICandEtest1() As String
			Get
				Return ResourceManager.GetString("MICandEtest1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MICandEtestHalfDilutions() As String
			Get
				Return ResourceManager.GetString("MICandEtestHalfDilutions", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MICBreakpoints() As String
			Get
				Return ResourceManager.GetString("MICBreakpoints", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MICRange() As String
			Get
				Return ResourceManager.GetString("MICRange", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MicrobiologicalAlerts() As String
			Get
				Return ResourceManager.GetString("MicrobiologicalAlerts", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Microbiologist() As String
			Get
				Return ResourceManager.GetString("Microbiologist", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MicrobiologistAndClinicalReportMessage() As String
			Get
				Return ResourceManager.GetString("MicrobiologistAndClinicalReportMessage", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MicrobiologistMessage() As String
			Get
				Return ResourceManager.GetString("MicrobiologistMessage", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Microbiology() As String
			Get
				Return ResourceManager.GetString("Microbiology", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MicrobiologyLaboratory() As String
			Get
				Return ResourceManager.GetString("MicrobiologyLaboratory", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Microscopy() As String
			Get
				Return ResourceManager.GetString("Microscopy", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MicrosoftExcelMustBeInstalledOnThisComputerInOrderToUseExcelFeatures() As String
			Get
				Return ResourceManager.GetString("MicrosoftExcelMustBeInstalledOnThisComputerInOrderToUseExcelFeatures", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MicrosoftWord() As String
			Get
				Return ResourceManager.GetString("MicrosoftWord", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MicrosoftWordIsNotAValidOutputChoiceForTheSelectedReport() As String
			Get
				Return ResourceManager.GetString("MicrosoftWordIsNotAValidOutputChoiceForTheSelectedReport", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MicrosoftWordMustBeInstalledOnThisComputerInOrderToUseWordFeatures() As String
			Get
				Return ResourceManager.GetString("MicrosoftWordMustBeInstalledOnThisComputerInOrderToUseWordFeatures", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MICspeciesSpecificBreakpoints() As String
			Get
				Return ResourceManager.GetString("MICspeciesSpecificBreakpoints", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MinimalConfiguration() As String
			Get
				Return ResourceManager.GetString("MinimalConfiguration", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Minimize1() As String
			Get
				Return ResourceManager.GetString("Minimize1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Minute() As String
			Get
				Return ResourceManager.GetString("Minute", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Minutes() As String
			Get
				Return ResourceManager.GetString("Minutes", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Mixed() As String
			Get
				Return ResourceManager.GetString("Mixed", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Modified() As String
			Get
				Return ResourceManager.GetString("Modified", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Modify() As String
			Get
				Return ResourceManager.GetString("Modify", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifyClinicalReport() As String
			Get
				Return ResourceManager.GetString("ModifyClinicalReport", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifyDataFileStructure() As String
			Get
				Return ResourceManager.GetString("ModifyDataFileStructure", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifyLaboratory1() As String
			Get
				Return ResourceManager.GetString("ModifyLaboratory1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifyList() As String
			Get
				Return ResourceManager.GetString("ModifyList", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifyTheLengthsInTheDataFile1() As String
			Get
				Return ResourceManager.GetString("ModifyTheLengthsInTheDataFile1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property ModifyTheListOfDataFields() As String
			Get
				Return ResourceManager.GetString("ModifyTheListOfDataFields", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Molecular() As String
			Get
				Return ResourceManager.GetString("Molecular", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Mollusc() As String
			Get
				Return ResourceManager.GetString("Mollusc", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Mongolian() As String
			Get
				Return ResourceManager.GetString("Mongolian", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MonteCarloSimulations() As String
			Get
				Return ResourceManager.GetString("MonteCarloSimulations", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Month() As String
			Get
				Return ResourceManager.GetString("Month", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Month_Year() As String
			Get
				Return ResourceManager.GetString("Month/Year", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Months() As String
			Get
				Return ResourceManager.GetString("Months", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MoreThanOneMethod() As String
			Get
				Return ResourceManager.GetString("MoreThanOneMethod", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MoreThanOneMethodFixedTestMethodSequence() As String
			Get
				Return ResourceManager.GetString("MoreThanOneMethodFixedTestMethodSequence", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MoreThanOneRow() As String
			Get
				Return ResourceManager.GetString("MoreThanOneRow", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MostBetaLactamAntibiotics() As String
			Get
				Return ResourceManager.GetString("MostBetaLactamAntibiotics", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MostCommonOrganism() As String
			Get
				Return ResourceManager.GetString("MostCommonOrganism", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MostCommonOrganisms() As String
			Get
				Return ResourceManager.GetString("MostCommonOrganisms", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MostResistantResultForEachAntibiotic() As String
			Get
				Return ResourceManager.GetString("MostResistantResultForEachAntibiotic", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MostSusceptibleResultForEachAntibiotic() As String
			Get
				Return ResourceManager.GetString("MostSusceptibleResultForEachAntibiotic", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Move1() As String
			Get
				Return ResourceManager.GetString("Move1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MoveDown() As String
			Get
				Return ResourceManager.GetString("MoveDown", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MoveDown1() As String
			Get
				Return ResourceManager.GetString("MoveDown1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MoveTheOriginalFilesToBackupFolders() As String
			Get
				Return ResourceManager.GetString("MoveTheOriginalFilesToBackupFolders", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MoveUp() As String
			Get
				Return ResourceManager.GetString("MoveUp", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MoveUp1() As String
			Get
				Return ResourceManager.GetString("MoveUp1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MovingAverage() As String
			Get
				Return ResourceManager.GetString("MovingAverage", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MRSA() As String
			Get
				Return ResourceManager.GetString("MRSA", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MRSAScreeningTest() As String
			Get
				Return ResourceManager.GetString("MRSAScreeningTest", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Mule() As String
			Get
				Return ResourceManager.GetString("Mule", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MultiFilePercentRisAndDistributions() As String
			Get
				Return ResourceManager.GetString("MultiFilePercentRisAndDistributions", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MultiFilePercentRisAndSusceptibilitySummary() As String
			Get
				Return ResourceManager.GetString("MultiFilePercentRisAndSusceptibilitySummary", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MultiFileRis() As String
			Get
				Return ResourceManager.GetString("MultiFileRis", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MultiFileRISAndDistributions() As String
			Get
				Return ResourceManager.GetString("MultiFileRISAndDistributions", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MultiFileSummary() As String
			Get
				Return ResourceManager.GetString("MultiFileSummary", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property MultiFileSusceptibilitySummary() As String
			Get
				Return ResourceManager.GetString("MultiFileSusceptibilitySummary", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Multipurpose() As String
			Get
				Return ResourceManager.GetString("Multipurpose", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Mycobacteria() As String
			Get
				Return ResourceManager.GetString("Mycobacteria", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Name() As String
			Get
				Return ResourceManager.GetString("Name", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Name1() As String
			Get
				Return ResourceManager.GetString("Name1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NationalBenchmarkingStatistics() As String
			Get
				Return ResourceManager.GetString("NationalBenchmarkingStatistics", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Native() As String
			Get
				Return ResourceManager.GetString("Native", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Negative() As String
			Get
				Return ResourceManager.GetString("Negative", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NegativeResults() As String
			Get
				Return ResourceManager.GetString("NegativeResults", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NegativeResultsThisCategoryIncludesResultFindings() As String
			Get
				Return ResourceManager.GetString("NegativeResultsThisCategoryIncludesResultFindings", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NeonatalIntensiveCareUnit() As String
			Get
				Return ResourceManager.GetString("NeonatalIntensiveCareUnit", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Neonatology() As String
			Get
				Return ResourceManager.GetString("Neonatology", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Network1() As String
			Get
				Return ResourceManager.GetString("Network1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property New1() As String
			Get
				Return ResourceManager.GetString("New1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Newborn() As String
			Get
				Return ResourceManager.GetString("Newborn", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NewCode() As String
			Get
				Return ResourceManager.GetString("NewCode", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NewDataFile() As String
			Get
				Return ResourceManager.GetString("NewDataFile", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NewDataFile1() As String
			Get
				Return ResourceManager.GetString("NewDataFile1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NewFormat1() As String
			Get
				Return ResourceManager.GetString("NewFormat1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NewLaboratory() As String
			Get
				Return ResourceManager.GetString("NewLaboratory", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NewLaboratory1() As String
			Get
				Return ResourceManager.GetString("NewLaboratory1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NewReport1() As String
			Get
				Return ResourceManager.GetString("NewReport1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Next1() As String
			Get
				Return ResourceManager.GetString("Next1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NextPage() As String
			Get
				Return ResourceManager.GetString("NextPage", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NinetyFivePercentConfidenceInterval() As String
			Get
				Return ResourceManager.GetString("NinetyFivePercentConfidenceInterval", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property No() As String
			Get
				Return ResourceManager.GetString("No", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property No1() As String
			Get
				Return ResourceManager.GetString("No1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoAnswer() As String
			Get
				Return ResourceManager.GetString("NoAnswer", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoAntibioticsHaveBeenDefinedForThisPanel() As String
			Get
				Return ResourceManager.GetString("NoAntibioticsHaveBeenDefinedForThisPanel", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoAntimicrobialSusceptibilityTesting() As String
			Get
				Return ResourceManager.GetString("NoAntimicrobialSusceptibilityTesting", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoCaliper1() As String
			Get
				Return ResourceManager.GetString("NoCaliper1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoChange() As String
			Get
				Return ResourceManager.GetString("NoChange", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoCodeSelected() As String
			Get
				Return ResourceManager.GetString("NoCodeSelected", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoCodeValidation1() As String
			Get
				Return ResourceManager.GetString("NoCodeValidation1", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoDataHaveBeenEntered() As String
			Get
				Return ResourceManager.GetString("NoDataHaveBeenEntered", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoDictionaryHasBeenDefinedYet() As String
			Get
				Return ResourceManager.GetString("NoDictionaryHasBeenDefinedYet", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoInterpretation() As String
			Get
				Return ResourceManager.GetString("NoInterpretation", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoInterpretationPossible() As String
			Get
				Return ResourceManager.GetString("NoInterpretationPossible", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoIsolatesSelected() As String
			Get
				Return ResourceManager.GetString("NoIsolatesSelected", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoIsolatesTestedWithTheseTwoAntibioticsWereFound() As String
			Get
				Return ResourceManager.GetString("NoIsolatesTestedWithTheseTwoAntibioticsWereFound", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoMacrosWereSelected() As String
			Get
				Return ResourceManager.GetString("NoMacrosWereSelected", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoMessage() As String
			Get
				Return ResourceManager.GetString("NoMessage", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoModificationsAreRequired() As String
			Get
				Return ResourceManager.GetString("NoModificationsAreRequired", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoMoreFieldsCanBeAdded() As String
			Get
				Return ResourceManager.GetString("NoMoreFieldsCanBeAdded", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoMoreRecordsWereFound() As String
			Get
				Return ResourceManager.GetString("NoMoreRecordsWereFound", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property None() As String
			Get
				Return ResourceManager.GetString("None", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoneOfTheBelow() As String
			Get
				Return ResourceManager.GetString("NoneOfTheBelow", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property Nonfermenters() As String
			Get
				Return ResourceManager.GetString("Nonfermenters", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NonfermentingGramNegativeRods() As String
			Get
				Return ResourceManager.GetString("NonfermentingGramNegativeRods", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NonmeningitisInfections() As String
			Get
				Return ResourceManager.GetString("NonmeningitisInfections", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NonResistant() As String
			Get
				Return ResourceManager.GetString("NonResistant", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NonSusceptible() As String
			Get
				Return ResourceManager.GetString("NonSusceptible", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NonSusceptibleInfrequent() As String
			Get
				Return ResourceManager.GetString("NonSusceptibleInfrequent", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NonWildType() As String
			Get
				Return ResourceManager.GetString("NonWildType", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoPrinterSelected() As String
			Get
				Return ResourceManager.GetString("NoPrinterSelected", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoQCRangeForThisAntibiotic() As String
			Get
				Return ResourceManager.GetString("NoQCRangeForThisAntibiotic", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoRecordHasBeenSelected() As String
			Get
				Return ResourceManager.GetString("NoRecordHasBeenSelected", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoRecordsWereFound() As String
			Get
				Return ResourceManager.GetString("NoRecordsWereFound", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoResultsFound() As String
			Get
				Return ResourceManager.GetString("NoResultsFound", resourceCulture)
			End Get
		End Property
		
		Public Shared ReadOnly Property NoResultsHaveBeenFoundMatchingYourSelectionCriteria() As String
			Get
				Return ResourceManager.GetString("NoResultsHaveBeenFoundMatchingYourSelectionCriteria", resourceCulture)
			End Get
		End Property
		
	End Class
End Namespace
