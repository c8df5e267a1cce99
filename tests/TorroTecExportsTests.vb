Imports System.Data.SQLite
Imports TorroTec
Imports TorroTec.DHIS2

Public Class TorroTecExportsTests
    Inherits TempFolderTests

    ' The organism lookup is built once per process from the first table it gets, and the
    ' organism columns can belong to one table only, so all tests share one loaded table.
    Private Shared Organisms, Antibiotics As DataTable

    ''' <summary>
    ''' Writes a minimal organism list and antibiotic list as tab-separated files in a fresh
    ''' temporary folder, loads both into the shared tables, then deletes the folder, so the tests
    ''' use only the loaded tables.
    ''' </summary>
    Shared Sub New()
        Dim codes = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(codes)
        ' The kpo row names kpn in REPLACED_BY, which the matching test relies on; eco carries the
        ' SNOMED code 112283007 that the same test expects back.
        File.WriteAllText(codes & "ORGLIST.txt", String.Join(vbCrLf, "ORG	REPLACED_BY	GRAM	ORGANISM	ORG_CLEAN	STATUS	COMMON	ORG_GROUP	SUB_GROUP	GENUS	GENUS_CODE	SCT_CODE	SCT_TEXT",
                                                             "eco		-	Escherichia coli		C	X					112283007	", "kpn		-	Klebsiella pneumoniae ss. pneumoniae		C							",
                                                             "kpo	kpn	-	Klebsiella pneumoniae (old)		O							"))
        ' AMP maps to Ampicillin, which the GLASS test expects as the data element name "CALNEVIO
        ' - Ampicillin".
        File.WriteAllText(codes & "DRGLST.txt", "ID	WHON5_CODE	ANTIBIOTIC" & vbCrLf & "1	AMP	Ampicillin")
        CodeLookup.LoadOrganismLists(codes, Nothing, Organisms)
        CodeLookup.LoadAntibiotics(codes, Antibiotics)
        Directory.Delete(codes, True)
    End Sub

    Public Sub New()
        MyBase.New(Path.DirectorySeparatorChar)
    End Sub

    ''' <summary>
    ''' A new Options per call points the metadata and output files into the test folder, where the
    ''' assertions read them back.
    ''' </summary>
    Private Function Options() As Options
        Return New Options With {.ParentOrgUnitID = "ParentUnit1", .ParentOrgUnitLevel = 1, .MetadataFileName = Folder & "meta.xml", .OutputFileName1 = Folder & "data.csv"}
    End Function

    ''' <summary>
    ''' Returns the inner text of every node the XPath selects in meta.xml, in document order; for
    ''' attribute paths that is the attribute value.
    ''' </summary>
    Private Function Metadata(xpath As String) As List(Of String)
        Dim meta As New Xml.XmlDocument
        meta.Load(Folder & "meta.xml")
        Return meta.SelectNodes(xpath).Cast(Of Xml.XmlNode).Select(Function(n) n.InnerText).ToList
    End Function

    ' A new SQLite file with one table and its rows.
    Private Function Database(table As String, ddl As String, rows As String) As SQLiteConnection
        ' Every call uses the same iso.sqlite file in the test folder; the caller owns the open
        ' connection and disposes it.
        Dim connection As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(Folder & "iso.sqlite"))
        connection.Open()
        ' The table name is bracket-quoted so names with spaces or percent signs, such as "ABC -
        ' %RIS", still work; rows is spliced in as a VALUES list.
        Using command As New SQLiteCommand($"CREATE TABLE [{table}] ({ddl}); INSERT INTO [{table}] VALUES {rows}", connection)
            command.ExecuteNonQuery()
        End Using
        Return connection
    End Function

    ' Writes the six translation tables, all with English and French columns only but the one given, and loads them.
    Private Sub LoadTranslations(table As String, ParamArray lines As String())
        ' All six tables get an empty two-column placeholder first, so the one written next
        ' replaces its placeholder and the loader finds every file.
        For Each name In {"DataFields", "Countries", "ExpertRules", "Organisms", "Antibiotics", "CodeLists"}
            File.WriteAllText(Folder & name & ".txt", "English	French")
        Next
        File.WriteAllLines(Folder & table & ".txt", lines)
        DynamicTranslator.LoadAllDynamicTranslations(Folder)
    End Sub

    <Fact>
    Public Sub IsolateListingWritesOneEventLinePerExportedFieldAndTheMetadata()
        ' Rows 1 and 2 differ only in case and a trailing space on the lab, row 3 is undated, and
        ' row 2 holds the organism sau, which is not in the organism list.
        Using connection = Database("Isolates", "ROW_IDX INTEGER, COUNTRY_A TEXT, LABORATORY TEXT, SPEC_DATE DATE, ORGANISM TEXT, NOTE TEXT",
                                    "(1, 'usa', 'lab1', '2020-03-01', 'eco', 'a'), (2, 'USA', 'LAB1 ', '2020-03-02', 'sau', 'b'), (3, 'USA', 'LAB2', NULL, 'kpn', 'c')")
            ' The blank DataField adds no lines of its own: only SPEC_DATE and ORGANISM produce
            ' event lines.
            Library.IsolateListingExport(connection, "Isolates", Options(), {New DataField, New DataField With {.dbName = "SPEC_DATE", .dbType = FieldTypes.Date_, .Description = "Specimen_date"},
                                                                             New DataField With {.dbName = "ORGANISM", .dbType = FieldTypes.Text, .Description = "Organism"}})
        End Using
        Dim lines = File.ReadAllLines(Folder & "data.csv")
        ' Header plus two fields for each of the two dated rows; the undated row is left out.
        Assert.Equal(5, lines.Length)
        Dim organismUid = Library.GenerateUIDFromCode("ORGANISM", Library.CodeTypes.DataElement)
        Dim lab1 = Library.GenerateUIDFromCode("USA - LAB1", Library.CodeTypes.CountryLab)
        ' The specimen date is written with time and milliseconds, and the unlisted organism code
        ' sau is still exported as given.
        Assert.Contains(lines, Function(l) l.Split(","c).Length = 17 AndAlso l.Contains($",{lab1},2020-03-02T00:00:00.000,") AndAlso l.Contains($",{organismUid},sau,"))
        Assert.Equal(2, Metadata("/metadata/organisationUnits/organisationUnit").Count)
        ' The underscore in the description becomes a space and the name gets the "CALNEVIO - "
        ' prefix.
        Assert.Equal("CALNEVIO - Specimen date", Metadata("/metadata/dataElements/dataElement/@name").First)
    End Sub

    <Fact>
    Public Sub IsolateSummaryWritesOneValuePerPositiveCountWithItsPeriodAndCombination()
        ' Only positive counts become values: row 1 gives 4 in COLUMN1, row 2 gives 2 in COLUMN2,
        ' row 3 gives 1 and 1, and the 0 and NULL cells give nothing.
        Using connection = Database("Isolates", "ROW_IDX INTEGER, CODE1 TEXT, COLUMN1 INTEGER, COLUMN2 INTEGER", "(1, 'm', 4, 0), (2, ' F ', NULL, 2), (3, NULL, 1, 1)")
            ' With "m", 2 and 1 December 2020, the test expects COLUMN1 values in period 202012
            ' and COLUMN2 values in 202101, under a Monthly data set.
            Library.IsolateSummaryExport(connection, "Isolates", Options(), Nothing, {New Specimen}, Folder & "data.csv", "usa", "lab1", "SEX", "", "", "m", 2, New Date(2020, 12, 1), False)
        End Using
        Dim values = File.ReadAllLines(Folder & "data.csv").Skip(1).Select(Function(l) l.Split(","c)).ToList
        Assert.Equal({"4", "2", "1", "1"}, values.Select(Function(v) v(5)))
        Assert.Equal({"202012", "202101", "202012", "202101"}, values.Select(Function(v) v(1)))
        ' The code ' F ' is trimmed and lowercased into the combination code "SEX-f".
        Assert.Equal(Library.GenerateUIDFromCode("SEX-f", Library.CodeTypes.CategoryOptionCombination), values(1)(4))
        Assert.All(values, Sub(v) Assert.Equal(Library.GenerateUIDFromCode("USA - LAB1", Library.CodeTypes.CountryLab), v(2)))
        Assert.Equal(3, Metadata("/metadata/categoryOptionCombos/categoryOptionCombo").Count)
        Assert.Equal({"Monthly"}, Metadata("/metadata/dataSets/dataSet/periodType"))
    End Sub

    <Fact>
    Public Sub PercentSummaryWithOnlyADateRowGivesOneDataSetOnARerunAndTrimsTheOrganism()
        ' One row: the organism has a trailing space, DESCRIPT1 '03/2020' becomes period 202003,
        ' and AMP_ND10 has 2 in SAMP_ND10 and 5 in NAMP_ND10.
        Using connection = Database("Summary", "ORGANISM TEXT, DESCRIPT1 TEXT, SAMP_ND10 REAL, NAMP_ND10 INTEGER", "('eco ', '03/2020', 2, 5)")
            ' Two runs against the same output files check that a rerun does not add a second data
            ' set.
            For run = 1 To 2
                ' The blank Drug is passed along with AMP_ND10, and the expected output holds
                ' values only for AMP_ND10.
                Library.PercentSusceptibilitySummaryExport(connection, "Summary", Options(), Organisms, {New Specimen}, "usa", "lab1", SusceptibilitySummaryTypes.Resistant,
                                                           {New Drug, New Drug With {.DrugCodeComplete = "AMP_ND10"}}, CommonFields.Specimen.SpecimenDate, "m", "", "")
            Next
        End Using
        Assert.Equal({"% Resistant Summary - ORGANISM"}, Metadata("/metadata/dataSets/dataSet/@name"))
        Dim values = File.ReadAllLines(Folder & "data.csv").Skip(1).Select(Function(l) l.Split(","c)).ToList
        ' Two values for the one row, in order: 5 from NAMP_ND10, then 2 from SAMP_ND10.
        Assert.Equal({"XrYslQyNJfE 202003 5", "KjuOen94FRx 202003 2"}, values.Select(Function(v) $"{v(0)} {v(1)} {v(5)}"))
    End Sub

    <Fact>
    Public Sub OrganismsAreMatchedByCodeOrThroughTheirReplacement()
        ' Upper-case ECO matches eco; the code stays as given while the name, gram type and SNOMED
        ' code are filled in.
        Dim org As New Organism("ECO", "", 0, "")
        Assert.True(CodeLookup.MatchOrganism(org, Organisms))
        Assert.Equal({"ECO", "Escherichia coli", OrganismTypes.GramNegativeOrganisms.TypeString, "112283007"}, {org.Code, org.Name, org.TypeString, org.SnomedCode})
        ' KPO matches kpo, whose replacement kpn supplies both the code and the name.
        org = New Organism("KPO", "", 0, "")
        Assert.True(CodeLookup.MatchOrganism(org, Organisms))
        Assert.Equal({"kpn", "Klebsiella pneumoniae ss. pneumoniae"}, {org.Code, org.Name})
        Assert.False(CodeLookup.MatchOrganism(New Organism("xyz", "", 0, ""), Organisms))
    End Sub

    <Fact>
    Public Sub GlassRisExportWritesOneValuePerResultCountAndNamesCodesFromTheCodeTables()
        ' The header line is skipped; row 1 tests AMP with 2 resistant and 5 susceptible, and row
        ' 2 has only zero counts, so it gives no values.
        File.WriteAllLines(Folder & "ris.txt", {"header", String.Join(vbTab, "USA", "2020", "BLOOD", "ESCCOL", "M", "HO", "15<24", "AMP", "2", "0", "0", "5", "0", "0", "b1"),
                                                String.Join(vbTab, "USA", "2020", "URINE", "KLEPNE", "F", "CO", "<1", "J01DD", "0", "0", "0", "0", "0", "0", "b1")})
        Library.GenerateGLASS_RIS_Export(Folder & "ris.txt", Options(), Organisms, Antibiotics, {New Specimen}, "USA", "LAB1")
        Dim values = File.ReadAllLines(Folder & "data.csv").Skip(1).Select(Function(l) l.Split(","c)).ToList
        Dim uid = Function(code As String) Library.GenerateUIDFromCode(code, Library.CodeTypes.CategoryOptionCombination)
        Assert.Equal({"2", "5"}, values.Select(Function(v) v(5)))
        ' Combination codes join the result, sex, origin and age group with dashes, resistant
        ' first.
        Assert.Equal({uid("RESISTANT-M-HO-15<24"), uid("SUSCEPTIBLE-M-HO-15<24")}, values.Select(Function(v) v(3)))
        ' The organism and specimen join into one combination, ESCCOL_BLOOD, and the year 2020 is
        ' the period.
        Assert.All(values, Sub(v) Assert.Equal({Library.GenerateUIDFromCode("AMP", Library.CodeTypes.DataElement), "2020", uid("ESCCOL_BLOOD")}, {v(0), v(1), v(4)}))
        ' Row 2's antibiotic code J01DD still yields a data element, even though all its counts
        ' are zero.
        Assert.Equal({"CALNEVIO - Ampicillin", "CALNEVIO - Cephalosporins, 3rd generation"}, Metadata("/metadata/dataElements/dataElement/@name"))
        Assert.Contains("Escherichia coli", Metadata("/metadata/categoryOptions/categoryOption/@name"))
        ' The urine specimen adds the suffix ", ur" to the organism name in the combination.
        Assert.Contains("Klebsiella pneumoniae ss. pneumoniae, ur", Metadata("/metadata/categoryOptionCombos/categoryOptionCombo/@name"))
    End Sub

    <Fact>
    Public Sub ProfilesChosenAreSavedBackIntoTheLabFile()
        ' The antibiotics section ends the file, so its last line is the last line read.
        File.WriteAllLines(Folder & "LABABC.ABC", {"[Antibiotic Profiles]", "Gram negative = OLD", "Other = KEEP", "", "[Antibiotics]",
                                                  "AMP_ND10,Ampicillin,x,y", "CRO_ND30,Ceftriaxone,x,y", "CIP_ND5,Ciprofloxacin,x,y"})
        ' Drugs are keyed by the lab code taken from the file name LABABC.ABC, in file order.
        Dim configDrugs = ProfileExporter.ReadAllAvailableConfigDrugs(Folder)("ABC")
        Assert.Equal({"AMP_ND10", "CRO_ND30", "CIP_ND5"}, configDrugs.Keys)

        Dim groups As New DataTable
        groups.Columns.AddRange({New DataColumn(ProfileExporter.GroupSchema.Lab), New DataColumn(ProfileExporter.GroupSchema.Profile),
                                 New DataColumn(ProfileExporter.GroupSchema.SelectedAbx), New DataColumn(ProfileExporter.GroupSchema.Included, GetType(Boolean))})
        groups.Rows.Add("ABC", "Gram negative", "AMP_ND10,CRO_ND30,CIP_ND5", True)
        ' The test expects one saved change for the single included row.
        Assert.Equal(1, New ProfileExporter(groups, Folder).SaveChangesToConfigFiles())
        ' Gram negative is overwritten, Other is kept, and a "Gram negative urine" line with the
        ' same drugs is added before the blank line.
        Assert.Equal({"[Antibiotic Profiles]", "Gram negative = AMP_ND10,CRO_ND30,CIP_ND5", "Other = KEEP", "Gram negative urine = AMP_ND10,CRO_ND30,CIP_ND5", ""},
                     File.ReadAllLines(Folder & "LABABC.ABC").Take(5))
    End Sub

    <Fact>
    Public Sub RunningProfilesTakeASavedSelectionSkippingCodesTheLabDoesNotHave()
        Dim groups As New DataTable
        groups.Columns.AddRange({New DataColumn(ProfileExporter.GroupSchema.Lab), New DataColumn(ProfileExporter.GroupSchema.Profile),
                                 New DataColumn(ProfileExporter.GroupSchema.SelectedAbx), New DataColumn(ProfileExporter.GroupSchema.Included, GetType(Boolean))})
        ' XXX is not among the drugs passed below, so only AMP_ND10 can be set.
        groups.Rows.Add("ABC", "Gram negative", "AMP_ND10,XXX", True)
        groups.Rows.Add("ABC", "Other", "", True) ' ticked by "Check all" with no drugs
        ' Index 0 of each array goes with the empty first profile name.
        Dim slots(2, 2) As Integer, primary(2), total(2) As Integer
        ' The preset 9 shows that slots the saved selection does not include are cleared to 0.
        slots(1, 2) = 9
        ProfileExporter.UpdateCurrentInstance(groups, {"", "Gram negative", "Other"}, 2, {New Drug, New Drug With {.DrugCodeComplete = "AMP_ND10"}, New Drug With {.DrugCodeComplete = "CIP_ND5"}},
                                              slots, primary, total)
        ' Profile 1 gets only drug 1 (AMP_ND10); profile 2, with an empty selection, gets nothing.
        Assert.Equal({1, 0, 0, 0}, {slots(1, 1), slots(1, 2), slots(2, 1), slots(2, 2)})
        Assert.Equal({1, 0}, {total(1), total(2)})
    End Sub

    <Fact>
    Public Sub SpecialExclusionRulesApplyToTranslatedOrganismNames()
        ' Only the organisms table has a row, mapping the English name to the French one stored in
        ' the database below.
        LoadTranslations("Organisms", "English	French", "Staphylococcus aureus ss. aureus	Staphylocoque doré")
        DynamicTranslator.SetOrganismsLanguage("fr")
        ' The organisms language is shared state, so Finally resets it to English even when an
        ' assertion fails.
        Try
            ' Disposed at once, since ProfileGenerator is given only the file path.
            Database("ABC - %RIS", "CODE1 TEXT, ORGANISMS TEXT, DRUG_CODE TEXT, DRUG_CODE1 TEXT, NUM_TESTED INTEGER, PERC_RES REAL, PERC_INT REAL",
                     "('ABC','Staphylocoque doré','OXA_ND1','OXA',100,50,0), ('ABC','Staphylocoque doré','ERY_ND15','ERY',50,5,0)").Dispose()
            Dim profiles = New ProfileGenerator(Folder & "iso.sqlite", Folder, 50, 10, 10, 50, True, True, False).GenerateProfileDataTable()
            ' OXA counts neither in the number tested nor in the profile.
            Assert.Equal({"Staphylococcus sp.:ERY_ND15:100"}, profiles.Select().Select(Function(r) $"{r(ProfileGenerator.ProfileSchema.Profile)}:{r(ProfileGenerator.ProfileSchema.DrugCode)}:{r(ProfileGenerator.ProfileSchema.PercentTested)}"))
        Finally
            DynamicTranslator.SetOrganismsLanguage("en")
        End Try
    End Sub

    <Fact>
    Public Sub DynamicTranslationsFollowTheCultureAndFallBackToEnglish()
        ' French is the first column; Ciprofloxacin has an empty French cell, and the German
        ' column takes no part in this test.
        LoadTranslations("Antibiotics", "French	English	German", "Ampicilline	Ampicillin	", "	Ciprofloxacin	Ciprofloxacin")
        DynamicTranslator.SetAntibioticsCulture("fr")
        ' The lookup ignores case, the empty French cell falls back to English, and an unknown
        ' name comes back unchanged.
        Assert.Equal({"Ampicilline", "Ciprofloxacin", "Unknown"}, {DynamicTranslator.Antibiotic("AMPICILLIN"), DynamicTranslator.Antibiotic("Ciprofloxacin"), DynamicTranslator.Antibiotic("Unknown")})
        ' An unknown culture falls back to English.
        DynamicTranslator.SetAntibioticsCulture("xx")
        Assert.Equal({"English", "Ampicillin"}, {DynamicTranslator.AntibioticsLanguage, DynamicTranslator.Antibiotic("ampicillin")})
    End Sub
End Class
