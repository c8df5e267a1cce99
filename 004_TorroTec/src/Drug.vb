''' <summary>
''' This class represents the definition of an antibiotic used for both disk diffusion and MIC.
''' </summary>
Public Structure Drug

    '''<summary>
    ''' CALNEVIO code for the antibiotic.
    '''</summary>
    Dim DrugCode As String

    ''' <summary>
    ''' For the last version of CALNEVIO 4, we keep the four letter drug codes for compatibility reasons.
    ''' </summary>
    Dim DrugCodeCalnevio4 As String

    ''' <summary>
    ''' display drug code - can use 4 letters coding for drugs
    ''' </summary>
    Dim DrugCodeDisplay As String

    '''<summary>
    ''' Name of the antibiotic in English.
    '''</summary>
    Dim DrugNameEnglish As String

    '''<summary>
    ''' Name of the antibiotic for the translation (in a local language, hopefully)
    '''</summary>
    Dim DrugName As String

    ''' <summary>
    ''' Identifies the code of the antibiotic in the database for one guideline, one test method and one panel.
    ''' </summary>
    ''' <remarks>In CALNEVIO, only 2 guidelines coexist at a time for charactirized organisms (either BSAC or EUCAST).</remarks>
    Dim DrugCodeComplete As String

    ''' <summary>
    ''' This field identifies the code of the antibiotic in the database for one guideline, one test method and one panel.
    ''' </summary>
    ''' <remarks>It is to be used translated in the local language when displayed to the user.
    ''' </remarks>
    Dim DrugCodeCompleteDisplay As String

    '''<summary>
    ''' Identifies the drug in a complete format without version of the guidelines.
    '''</summary>
    '''<remarks>Used for the export of datafiles.</remarks>
    Dim DrugNameComplete As String

    '''<summary>
    ''' Identifies the drug in a complete format (with the acronym instead of the antibiotic classification), with version of the guidelines.
    '''</summary>
    Dim DrugNameCompleteEnglish As String

    '''<summary>
    ''' Classification of the drug into a pharmacological class (ie.: aminoglycoside).
    '''</summary>
    Dim DrugClass As String

    '''<summary>
    ''' Subclassification of the drug into a pharmacological subclass (ie.: carbapenem)
    '''</summary>
    Dim DrugSubClass As String

    '''<summary>
    ''' Drug code in Calnevio of the WHO version.
    '''</summary>
    Dim DrugProfileLetter As String

    '''<summary>
    ''' Class according to WHO definitions.
    '''</summary>
    Dim DrugProfileClass As String

    '''<summary>
    ''' Identification of the guidelines : NCCLS, EUCAST, MENS, etc.
    '''</summary>
    Dim DrugGuideline As String

    ''' <summary>
    ''' Zone, MIC and ETest take the values 0, 1 and 2, the same order as the MethodTested slots set
    ''' up in Type_ImportFileStructure.Initialize.
    ''' </summary>
    Public Enum TestCodes
        None = -1
        Zone
        MIC
        ETest
    End Enum

    Dim TestMethod As TestCodes


    '''<summary>
    ''' Default soprt potency of the antibiotic  like 10 or 5
    '''</summary>
    Dim DiskPotency As String

    '''<summary>
    ''' Default breakpoint for low antibiograms panels.
    '''</summary>
    Dim LowBreakpointDefault As Single

    '''<summary>
    ''' Default breakpoint for high antibiograms panels.
    '''</summary>
    Dim HighBreakpointDefault As Single
    Dim OldNcclsNumber As Integer

    Dim WhoListPosition As Integer

    'some of antibiotics have proxy drugs that can be tested instead of them like ampicillin can be used instead amoxicillin
    'so separated by coma, if any of these are tested laboratory will not report anything but the first drug in the list, if the fist one is not tested
    ' then laboratory will report the next one if it was tested and so on
    'if drug have no proxy drugs this field is EMPTY or contains drug code of the same drug - in this case the CALNEVIO will retrun false if that test is not done and ask user if it should be
    Dim ProxyDrugNumbers, ProxyTestMethods As String

    'proxy drugs that should be checked for primary drug
    'if there were no proxy test done for drug tested by COMBO method when individuals methods have different sets of drugs
    Dim CLSIOrder As String

    ' place in the list of drugs regarding WHO classification
    ' 1 - critically important (3 top releances on x axes) red font in PivotTalbe
    ' 0 - not critically important (3 bottom relevance on x axes) black font in PivotTalbe
    ' -1 - not classified

    ' ATM species icon
    Dim Human, Veterinary, AnimalGrowthPromoter As Boolean

    Dim WhoImportance As String
    Dim LoincComponent, LoincGeneral, LoincDisk, LoincMIC, LoincEtest As String

    ''' <summary>
    ''' Strings start empty, not Nothing. TestMethod starts as Zone, not None.
    ''' </summary>
    Public Sub Initialize()
        DrugCode = String.Empty
        DrugCodeCalnevio4 = String.Empty
        DrugCodeDisplay = String.Empty
        DrugNameEnglish = String.Empty
        DrugName = String.Empty
        DrugCodeComplete = String.Empty
        DrugCodeCompleteDisplay = String.Empty
        DrugNameComplete = String.Empty
        DrugNameCompleteEnglish = String.Empty
        DrugClass = String.Empty
        DrugSubClass = String.Empty
        DrugProfileLetter = String.Empty
        DrugProfileClass = String.Empty
        DrugGuideline = String.Empty
        TestMethod = TestCodes.Zone
        DiskPotency = String.Empty
        LowBreakpointDefault = 0
        HighBreakpointDefault = 0
        OldNcclsNumber = 0
        WhoListPosition = 0
        ProxyDrugNumbers = String.Empty
        ProxyTestMethods = String.Empty
        CLSIOrder = String.Empty

        Human = False
        Veterinary = False
        AnimalGrowthPromoter = False
        WhoImportance = String.Empty

        LoincComponent = String.Empty
        LoincGeneral = String.Empty
        LoincDisk = String.Empty
        LoincMIC = String.Empty
        LoincEtest = String.Empty
    End Sub


    ''' <summary>
    ''' Reads the fixed-position layout: characters 1-3 are the drug code, character 4 is skipped,
    ''' character 5 is the guideline letter, character 6 is the method letter, and the rest is the
    ''' potency. For example, "XXX_ND10" gives code "XXX", guideline "CLSI", Zone and potency "10".
    ''' </summary>
    Public Shared Function ParseDrugCodeComplete(TheDrugCodeComplete As String, TheDrugNameComplete As String) As Drug
        ParseDrugCodeComplete = New Drug
        ParseDrugCodeComplete.Initialize()
        ParseDrugCodeComplete.DrugCode = Left$(TheDrugCodeComplete, 3)
        ParseDrugCodeComplete.DrugGuideline = GetGuidelines(Mid$(TheDrugCodeComplete, 5, 1))


        ' A missing, unknown or lower-case-free letter still lands on Zone. A code shorter than
        ' six characters therefore never yields MIC, ETest or None.
        Select Case Mid$(TheDrugCodeComplete, 6, 1).NullSafeUpperInvariant()
            Case "D" : ParseDrugCodeComplete.TestMethod = TestCodes.Zone
            Case "M" : ParseDrugCodeComplete.TestMethod = TestCodes.MIC
            Case "E" : ParseDrugCodeComplete.TestMethod = TestCodes.ETest
            Case Else : ParseDrugCodeComplete.TestMethod = TestCodes.Zone
        End Select

        ' When a name is supplied, the potency comes only from the name and the tail of the code
        ' is ignored.
        If Not String.IsNullOrEmpty(TheDrugNameComplete) Then
            Dim TokenCollectionLine() As String = {}
            ' The name is split on "_". The second token is the English name and the fifth is the
            ' potency.
            Misc.ParseDelimitedLine(TheDrugNameComplete, "_", True, 0, TokenCollectionLine, 5)

            ParseDrugCodeComplete.DrugNameEnglish = TokenCollectionLine(1)
            ParseDrugCodeComplete.DrugName = DynamicTranslator.Antibiotic(ParseDrugCodeComplete.DrugNameEnglish)

            ' With fewer than five tokens the potency stays empty rather than failing.
            If TokenCollectionLine.Count - 1 >= 4 Then
                ParseDrugCodeComplete.DiskPotency = TokenCollectionLine(4)
            End If
        Else
            ParseDrugCodeComplete.DiskPotency = Mid$(TheDrugCodeComplete, 7)
        End If

    End Function

    ''' <summary>
    ''' The argument is only read, never reassigned. Both input forms end in the same short form, so
    ''' "E" and "EUCAST" both give "EUCST".
    ''' </summary>
    Public Shared Function GetGuidelines(ByRef locGuidelines As String) As String
        Dim TempOut As String

        ' Single letters are matched case-sensitively, and an unlisted letter gives an empty
        ' string. An empty input takes the other branch and also comes back empty.
        If Len(locGuidelines) = 1 Then
            'compact representation of the value. new in CALNEVIO 5.6
            Select Case locGuidelines
                Case "N" : TempOut = "CLSI"
                Case "E" : TempOut = "EUCST"
                Case "F" : TempOut = "SFM" ' French guidelines
                Case "S" : TempOut = "SRGA"
                Case "D" : TempOut = "DIN"
                Case "B" : TempOut = "BSAC"
                Case "C" : TempOut = "CRG"
                Case "T" : TempOut = "NEODK"
                Case "M" : TempOut = "MENS"
                Case "A" : TempOut = "AFA"
                Case "O" : TempOut = "OTHER"
                Case Else : TempOut = String.Empty
            End Select
        Else
            ' Everything from the first space on is dropped, so "MENSURA 2" becomes "MENSURA" and
            ' then "MENS".
            Dim index As Integer = InStr(locGuidelines, " ")
            If index <> 0 Then
                TempOut = Left$(locGuidelines, index - 1) 'the name contains a version number
            Else
                TempOut = locGuidelines 'not available (probably Veterinary or other)
            End If

            ' Names outside these three are returned as cut, with their original case.
            Select Case TempOut.NullSafeUpperInvariant()
                Case "NEOSENSITABS-DK" : TempOut = "NEODK"
                Case "MENSURA" : TempOut = "MENS"
                Case "EUCAST" : TempOut = "EUCST"
                Case Else
            End Select
        End If

        Return TempOut

    End Function

    ''' <summary>
    ''' Picks MIC first, then disk, then Etest, then anything else. OrderBy is stable, so among
    ''' equal methods the earliest in the list wins. An empty list throws from First().
    ''' </summary>
    Public Shared Function GetPreferedDrug(allTestedDrugsForThisAbx As List(Of Drug)) As Drug
        Return allTestedDrugsForThisAbx.OrderBy(Function(d)
                                                    Select Case d.TestMethod
                                                        Case TestCodes.MIC : Return 0
                                                        Case TestCodes.Zone : Return 1
                                                        Case TestCodes.ETest : Return 2
                                                        Case Else : Return 3
                                                    End Select
                                                End Function).First()
    End Function

End Structure
