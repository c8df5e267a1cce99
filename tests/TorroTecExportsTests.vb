Imports System.Data.SQLite
Imports TorroTec
Imports TorroTec.DHIS2

Public Class TorroTecExportsTests
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar

    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    ' The organism lookup is built once per process from the first table it gets, and the
    ' organism columns can belong to one table only, so all tests share one loaded table.
    Private Shared ReadOnly Organisms As DataTable = LoadCodes(Function(f)
                                                                   Dim table As DataTable = Nothing
                                                                   Assert.True(CodeLookup.LoadOrganismLists(f, Nothing, table))
                                                                   Return table
                                                               End Function)
    Private Shared ReadOnly Antibiotics As DataTable = LoadCodes(Function(f)
                                                                     Dim table As DataTable = Nothing
                                                                     Assert.True(CodeLookup.LoadAntibiotics(f, table))
                                                                     Return table
                                                                 End Function)

    Private Shared Function LoadCodes(load As Func(Of String, DataTable)) As DataTable
        Dim codes = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(codes)
        File.WriteAllText(codes & "ORGLIST.txt", String.Join(vbCrLf, "ORG	REPLACED_BY	GRAM	ORGANISM	ORG_CLEAN	STATUS	COMMON	ORG_GROUP	SUB_GROUP	GENUS	GENUS_CODE	SCT_CODE	SCT_TEXT",
                                                             "eco		-	Escherichia coli		C	X	ENT		Escherichia	ES-	112283007	",
                                                             "kpn		-	Klebsiella pneumoniae ss. pneumoniae		C		ENT		Klebsiella	KL-		",
                                                             "kpo	kpn	-	Klebsiella pneumoniae (old)		O		ENT		Klebsiella	KL-		"))
        File.WriteAllText(codes & "DRGLST.txt", "ID	WHON5_CODE	ANTIBIOTIC" & vbCrLf & "1	AMP	Ampicillin")
        Try
            Return load(codes)
        Finally
            Directory.Delete(codes, True)
        End Try
    End Function

    Private Function Options() As Options
        Return New Options With {.ParentOrgUnitID = "ParentUnit1", .ParentOrgUnitLevel = 1, .MetadataFileName = Folder & "meta.xml", .OutputFileName1 = Folder & "data.csv"}
    End Function

    ' A three-row isolates table in a new SQLite file.
    Private Function Isolates(ddl As String, ParamArray rows As String()) As SQLiteConnection
        Dim connection As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(Folder & "iso.sqlite"))
        connection.Open()
        For Each statement In {$"CREATE TABLE [Isolates] ({ddl})"}.Concat(rows.Select(Function(r) $"INSERT INTO [Isolates] VALUES ({r})"))
            Using command As New SQLiteCommand(statement, connection)
                command.ExecuteNonQuery()
            End Using
        Next
        Return connection
    End Function

    <Fact>
    Public Sub IsolateListingWritesOneEventLinePerExportedFieldAndTheMetadata()
        Try
            Using connection = Isolates("ROW_IDX INTEGER, COUNTRY_A TEXT, LABORATORY TEXT, SPEC_DATE DATE, ORGANISM TEXT, NOTE TEXT",
                                        "1, 'usa', 'lab1', '2020-03-01', 'eco', 'a'", "2, 'USA', 'LAB1', '2020-03-02', 'sau', 'b'", "3, 'USA', 'LAB2', NULL, 'kpn', 'c'")
                Dim fields = {New DataField, New DataField With {.dbName = "SPEC_DATE", .dbType = FieldTypes.Date_, .Description = "Specimen_date"},
                              New DataField With {.dbName = "ORGANISM", .dbType = FieldTypes.Text, .Description = "Organism"}}
                Library.IsolateListingExport(connection, "Isolates", Options(), fields)
            End Using
            Dim lines = File.ReadAllLines(Folder & "data.csv")
            ' Header plus two fields for each of the two dated rows; the undated row is left out.
            Assert.Equal(5, lines.Length)
            Dim organismUid = Library.GenerateUIDFromCode("ORGANISM", Library.CodeTypes.DataElement)
            Dim lab1 = Library.GenerateUIDFromCode("USA - LAB1", Library.CodeTypes.CountryLab)
            Assert.Contains(lines, Function(l) l.Split(","c).Length = 17 AndAlso l.Contains($",{lab1},2020-03-02T00:00:00.000,") AndAlso l.Contains($",{organismUid},sau,"))
            Dim meta As New Xml.XmlDocument
            meta.Load(Folder & "meta.xml")
            Assert.Equal(2, meta.SelectNodes("/metadata/organisationUnits/organisationUnit").Count)
            Assert.Equal("CALNEVIO - Specimen date", meta.SelectSingleNode("/metadata/dataElements/dataElement/@name").Value)
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub IsolateSummaryWritesOneValuePerPositiveCountWithItsPeriodAndCombination()
        Try
            Using connection = Isolates("ROW_IDX INTEGER, CODE1 TEXT, COLUMN1 INTEGER, COLUMN2 INTEGER", "1, 'm', 4, 0", "2, ' F ', NULL, 2", "3, NULL, 1, 1")
                Library.IsolateSummaryExport(connection, "Isolates", Options(), Nothing, {New Specimen}, Folder & "data.csv", "usa", "lab1", "SEX", "", "", "m", 2, New Date(2020, 12, 1), False)
            End Using
            Dim combination = Library.GenerateUIDFromCode("SEX-f", Library.CodeTypes.CategoryOptionCombination)
            Dim values = File.ReadAllLines(Folder & "data.csv").Skip(1).Select(Function(l) l.Split(","c)).ToList
            Assert.Equal({"4", "2", "1", "1"}, values.Select(Function(v) v(5)))
            Assert.Equal({"202012", "202101", "202012", "202101"}, values.Select(Function(v) v(1)))
            Assert.Equal(combination, values(1)(4))
            Assert.All(values, Sub(v) Assert.Equal(Library.GenerateUIDFromCode("USA - LAB1", Library.CodeTypes.CountryLab), v(2)))
            Dim meta As New Xml.XmlDocument
            meta.Load(Folder & "meta.xml")
            Assert.Equal(3, meta.SelectNodes("/metadata/categoryOptionCombos/categoryOptionCombo").Count)
            Assert.Equal("Monthly", meta.SelectSingleNode("/metadata/dataSets/dataSet/periodType").InnerText)
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub OrganismsAreMatchedByCodeOrThroughTheirReplacement()
        Dim org As New Organism("ECO", "", 0, "")
        Assert.True(CodeLookup.MatchOrganism(org, Organisms))
        Assert.Equal({"ECO", "Escherichia coli", OrganismTypes.GramNegativeOrganisms.TypeString, "112283007"}, {org.Code, org.Name, org.TypeString, org.SnomedCode})
        org = New Organism("KPO", "", 0, "")
        Assert.True(CodeLookup.MatchOrganism(org, Organisms))
        Assert.Equal({"kpn", "Klebsiella pneumoniae ss. pneumoniae"}, {org.Code, org.Name})
        Assert.False(CodeLookup.MatchOrganism(New Organism("xyz", "", 0, ""), Organisms))
    End Sub

    <Fact>
    Public Sub GlassRisExportWritesOneValuePerResultCountAndNamesCodesFromTheCodeTables()
        Try
            File.WriteAllText(Folder & "ris.txt", String.Join(vbCrLf, "header",
                                                              String.Join(vbTab, "USA", "2020", "BLOOD", "ESCCOL", "M", "HO", "15<24", "AMP", "2", "0", "0", "5", "0", "0", "b1"),
                                                              String.Join(vbTab, "USA", "2020", "URINE", "KLEPNE", "F", "CO", "<1", "J01DD", "0", "0", "0", "0", "0", "0", "b1")))
            Library.GenerateGLASS_RIS_Export(Folder & "ris.txt", Options(), Organisms, Antibiotics, {New Specimen}, "USA", "LAB1")
            Dim values = File.ReadAllLines(Folder & "data.csv").Skip(1).Select(Function(l) l.Split(","c)).ToList
            Dim uid = Function(code As String) Library.GenerateUIDFromCode(code, Library.CodeTypes.CategoryOptionCombination)
            Assert.Equal({"2", "5"}, values.Select(Function(v) v(5)))
            Assert.Equal({uid("RESISTANT-M-HO-15<24"), uid("SUSCEPTIBLE-M-HO-15<24")}, values.Select(Function(v) v(3)))
            Assert.All(values, Sub(v) Assert.Equal({Library.GenerateUIDFromCode("AMP", Library.CodeTypes.DataElement), "2020", uid("ESCCOL_BLOOD")}, {v(0), v(1), v(4)}))
            Dim meta As New Xml.XmlDocument
            meta.Load(Folder & "meta.xml")
            Dim names = Function(xpath As String) meta.SelectNodes(xpath).Cast(Of Xml.XmlNode).Select(Function(n) n.Value).ToList
            Assert.Equal({"CALNEVIO - Ampicillin", "CALNEVIO - Cephalosporins, 3rd generation"}, names("/metadata/dataElements/dataElement/@name"))
            Assert.Contains("Escherichia coli", names("/metadata/categoryOptions/categoryOption/@name"))
            Assert.Contains("Klebsiella pneumoniae ss. pneumoniae, ur", names("/metadata/categoryOptionCombos/categoryOptionCombo/@name"))
        Finally
            Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ProfilesGeneratedFromRisTablesAreSavedBackIntoTheLabFile()
        Try
            Using connection = New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(Folder & "ris.sqlite"))
                connection.Open()
                Using command As New SQLiteCommand("CREATE TABLE [ABC - %RIS] (CODE1 TEXT, ORGANISMS TEXT, DRUG_CODE TEXT, DRUG_CODE1 TEXT, NUM_TESTED INTEGER, PERC_RES REAL, PERC_INT REAL);" &
                                                   "INSERT INTO [ABC - %RIS] VALUES ('ABC','Escherichia coli','AMP_ND10','AMP',100,10,0), ('ABC','Escherichia coli','CIP_ND5','CIP',95,5,0), ('ABC','Escherichia coli','CRO_ND30','CRO',90,5,0)", connection)
                    command.ExecuteNonQuery()
                End Using
            End Using
            ' The antibiotics section ends the file, so its last line is the last line read.
            File.WriteAllText(Folder & "LABABC.ABC", String.Join(vbCrLf, "[Antibiotic Profiles]", "Gram negative = OLD", "Other = KEEP", "", "[Antibiotics]",
                                                                 "AMP_ND10,Ampicillin,x,y", "CRO_ND30,Ceftriaxone,x,y", "CIP_ND5,Ciprofloxacin,x,y") & vbCrLf)
            Dim profiles = New ProfileGenerator(Folder & "ris.sqlite", Folder, 50, 10, 10, 50, True, False, False).GenerateProfileDataTable()
            Dim configDrugs = ProfileExporter.ReadAllAvailableConfigDrugs(Folder)("ABC")
            Assert.Equal({"AMP_ND10", "CRO_ND30", "CIP_ND5"}, configDrugs.Keys)

            Dim groups As New DataTable
            For Each column In {ProfileExporter.GroupSchema.Lab, ProfileExporter.GroupSchema.Profile, ProfileExporter.GroupSchema.SelectedAbx}
                groups.Columns.Add(column)
            Next
            groups.Columns.Add(ProfileExporter.GroupSchema.Included, GetType(Boolean))
            Dim included As String = Nothing, excluded As String = Nothing, priorities As String = Nothing
            PriorityAlgorithm.GenerateGroupedPriorities(profiles.Select().ToList, "Gram negative", included, excluded, priorities, configDrugs)
            groups.Rows.Add("ABC", "Gram negative", included, True)
            Assert.Equal(1, New ProfileExporter(groups, Folder).SaveChangesToConfigFiles())
            Assert.Equal({"[Antibiotic Profiles]", "Gram negative = AMP_ND10,CRO_ND30,CIP_ND5", "Other = KEEP", "Gram negative urine = AMP_ND10,CRO_ND30,CIP_ND5", ""},
                         File.ReadAllLines(Folder & "LABABC.ABC").Take(5))
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(Folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub DynamicTranslationsFollowTheCultureAndFallBackToEnglish()
        Try
            For Each table In {"DataFields", "Countries", "ExpertRules", "Organisms", "CodeLists"}
                File.WriteAllText(Folder & table & ".txt", "English	French")
            Next
            File.WriteAllText(Folder & "Antibiotics.txt", "French	English	German" & vbCrLf & "Ampicilline	Ampicillin	" & vbCrLf & "	Ciprofloxacin	Ciprofloxacin")
            DynamicTranslator.LoadAllDynamicTranslations(Folder)
            DynamicTranslator.SetAntibioticsCulture("fr")
            Assert.Equal({"Ampicilline", "Ciprofloxacin", "Unknown"}, {DynamicTranslator.Antibiotic("AMPICILLIN"), DynamicTranslator.Antibiotic("Ciprofloxacin"), DynamicTranslator.Antibiotic("Unknown")})
            DynamicTranslator.SetAntibioticsCulture("xx")
            Assert.Equal("English", DynamicTranslator.AntibioticsLanguage)
            Assert.Equal("Ampicillin", DynamicTranslator.Antibiotic("ampicillin"))
        Finally
            Directory.Delete(Folder, True)
        End Try
    End Sub
End Class
