' Loads tab-delimited code tables from a folder into DataTables and answers lookups against them:
' organisms, countries, data fields, antibiotics, QC ranges, expert rules and MIC panels. Each
' loader reads the header line to map column names to positions, fills rows using the schema from
' the matching *Columns class, and returns whether any rows were read. Organism matching builds
' module-level dictionaries the first time it is needed, from the organisms table passed on that
' call; later calls reuse them and ignore any other table. Picklist and dynamic-group helpers
' build DataView row filters over these tables, and GetOrganismType turns the many forms of
' organism type code into one standard pair.
Imports System.IO

Public Module CodeLookup

#Region "File and ComboBox names for code tables"
    ''' <summary>
    ''' File names are joined to the caller's folder path by plain concatenation, so every loader
    ''' needs codePath to end with a directory separator.
    ''' </summary>
    Private Class CodeFiles
        Public Const CountryTable As String = "COUNTRY.txt"
        Public Const OrganismTable As String = "ORGLIST.txt"
        Public Const AntibioticTable As String = "DRGLST.txt"
        Public Const QCRangesTable As String = "QCRANGE.txt"
        Public Const DataFieldTable As String = "FIELDLST.txt"
        Public Const ExpertRulesTable As String = "ExpertRules.txt"
        Public Const MIC_PanelsTable As String = "MIC_Panels.txt"
    End Class
#End Region

    Private Const MODULE_NAME As String = "modCodeLookup"

#Region "Private Classes for Data Sources"

    ''' <summary>
    ''' Schema for the organism list. Each column object is created once, when the class is first
    ''' used, and the same instances are reused by NewTable and by the loader that indexes rows with
    ''' them. Columns with no type given hold strings. SCT_CODE holds a 64-bit integer, so a value
    ''' that will not parse stays DBNull.
    ''' </summary>
    Public Class OrganismColumns
        Public Shared ReadOnly Property OrgCode As DataColumn = New DataColumn("ORG")
        Public Shared ReadOnly Property ReplacedBy As DataColumn = New DataColumn("REPLACED_BY")
        Public Shared ReadOnly Property Gram As DataColumn = New DataColumn("GRAM")
        Public Shared ReadOnly Property Organism As DataColumn = New DataColumn("ORGANISM")
        Public Shared ReadOnly Property OrganismClean As DataColumn = New DataColumn("ORG_CLEAN")
        Public Shared ReadOnly Property Status As DataColumn = New DataColumn("STATUS")
        Public Shared ReadOnly Property Common As DataColumn = New DataColumn("COMMON")
        Public Shared ReadOnly Property OrganismGroup As DataColumn = New DataColumn("ORG_GROUP")
        Public Shared ReadOnly Property SubGroup As DataColumn = New DataColumn("SUB_GROUP")
        Public Shared ReadOnly Property Genus As DataColumn = New DataColumn("GENUS")
        Public Shared ReadOnly Property GenusCode As DataColumn = New DataColumn("GENUS_CODE")
        Public Shared ReadOnly Property SnomedCode As DataColumn = New DataColumn("SCT_CODE", GetType(Int64))
        Public Shared ReadOnly Property SnomedDisplayText As DataColumn = New DataColumn("SCT_TEXT")

        ''' <summary>
        ''' The loader maps file columns by header name, so the order of columns here need not match
        ''' the order in the file.
        ''' </summary>
        Public Shared Function NewTable() As DataTable
            Dim t As New DataTable
            t.Columns.AddRange(New DataColumn() {
                              OrgCode, ReplacedBy, Gram, Organism, OrganismClean, Status,
                              Common, OrganismGroup, SubGroup, Genus, GenusCode,
                              SnomedCode, SnomedDisplayText})
            Return t
        End Function
    End Class

    ''' <summary>
    ''' Country schema. Both code-page columns are typed Integer, which the lookup functions rely on
    ''' when they DirectCast the stored value.
    ''' </summary>
    Public Class CountryColumns
        Public Shared ReadOnly Property ISO3_97 As DataColumn = New DataColumn("ISO3_97")
        Public Shared ReadOnly Property ISO2_97 As DataColumn = New DataColumn("ISO2_97")
        Public Shared ReadOnly Property WHO_REGION As DataColumn = New DataColumn("WHO_REGION")
        Public Shared ReadOnly Property COUNTRY As DataColumn = New DataColumn("COUNTRY")
        Public Shared ReadOnly Property DEFAULT_ANSI_CODE_PAGE As DataColumn = New DataColumn("DEFAULT_ANSI_CODE_PAGE", GetType(Integer))
        Public Shared ReadOnly Property DEFAULT_OEM_CODE_PAGE As DataColumn = New DataColumn("DEFAULT_OEM_CODE_PAGE", GetType(Integer))

        Public Shared Function NewTable() As DataTable
            Dim t As New DataTable
            t.Columns.AddRange(New DataColumn() {
                               ISO3_97, ISO2_97, WHO_REGION, COUNTRY, DEFAULT_ANSI_CODE_PAGE, DEFAULT_OEM_CODE_PAGE})
            ' Keying on ISO3_97 lets Rows.Find look a country up directly. It also makes a
            ' repeated code in the file raise a constraint error when that row is added.
            t.PrimaryKey = New DataColumn() {ISO3_97}
            Return t
        End Function
    End Class

    ''' <summary>
    ''' Field-list schema. LoadDataFields fills the six Boolean columns from "1" flags, while
    ''' FLD_LENGTH stays a string.
    ''' </summary>
    Public Class DataFieldColumns
        Public Shared ReadOnly Property Module_ As DataColumn = New DataColumn("MODULE")
        Public Shared ReadOnly Property FieldDescription As DataColumn = New DataColumn("FIELD_DESC")
        Public Shared ReadOnly Property FieldName As DataColumn = New DataColumn("FIELD_NAME")
        Public Shared ReadOnly Property FieldLength As DataColumn = New DataColumn("FLD_LENGTH")
        Public Shared ReadOnly Property FieldType As DataColumn = New DataColumn("FIELD_TYPE")
        Public Shared ReadOnly Property Section As DataColumn = New DataColumn("SECTION")
        Public Shared ReadOnly Property CodeFile As DataColumn = New DataColumn("CODE_FILE")
        Public Shared ReadOnly Property CodeField As DataColumn = New DataColumn("CODE_FIELD")
        Public Shared ReadOnly Property DescriptionField As DataColumn = New DataColumn("DESC_FIELD")
        Public Shared ReadOnly Property IsolateListing As DataColumn = New DataColumn("ISOLATE_LISTING", GetType(Boolean))
        Public Shared ReadOnly Property Human As DataColumn = New DataColumn("HUMAN", GetType(Boolean))
        Public Shared ReadOnly Property Animal As DataColumn = New DataColumn("ANIMAL", GetType(Boolean))
        Public Shared ReadOnly Property Food As DataColumn = New DataColumn("FOOD", GetType(Boolean))
        Public Shared ReadOnly Property Feed As DataColumn = New DataColumn("FEED", GetType(Boolean))
        Public Shared ReadOnly Property Plant As DataColumn = New DataColumn("PLANT", GetType(Boolean))
        Public Shared ReadOnly Property Environment As DataColumn = New DataColumn("ENVIRONMENT", GetType(Boolean))

        Public Shared Function NewTable() As DataTable
            Dim t As New DataTable
            t.Columns.AddRange(New DataColumn() {
                               Module_, FieldDescription, FieldName, FieldLength, FieldType, Section, CodeFile, CodeField, DescriptionField,
                               IsolateListing, Human, Animal, Food, Feed, Plant, Environment})
            Return t
        End Function
    End Class

    Public Class BreakpointColumns
        ''' <summary>
        ''' RowIndex auto-increments from the default seed as rows are added, giving each row a
        ''' number. NewTable does not set it as the table's primary key.
        ''' </summary>
        Public Shared ReadOnly Property PrimaryKey As DataColumn = New DataColumn("RowIndex", GetType(Integer)) With {.AutoIncrement = True}
        Public Shared ReadOnly Property Guidelines As DataColumn = New DataColumn("GUIDELINES")
        Public Shared ReadOnly Property TestMethod As DataColumn = New DataColumn("TESTMETHOD")
        Public Shared ReadOnly Property Potency As DataColumn = New DataColumn("POTENCY")
        Public Shared ReadOnly Property OrganismCode As DataColumn = New DataColumn("ORG_CODE")
        Public Shared ReadOnly Property BreakpointType As DataColumn = New DataColumn("BREAKPOINT_TYPE")
        Public Shared ReadOnly Property Host As DataColumn = New DataColumn("HOST")
        Public Shared ReadOnly Property SiteOfInfection As DataColumn = New DataColumn("SITE_INF")
        Public Shared ReadOnly Property ReferenceTable As DataColumn = New DataColumn("REF_TABLE")
        Public Shared ReadOnly Property ReferenceSequenceNumber As DataColumn = New DataColumn("REF_SEQ", GetType(Integer))
        Public Shared ReadOnly Property CALNEVIO_Code As DataColumn = New DataColumn("WHON5_CODE")
        Public Shared ReadOnly Property CALNEVIO_Test As DataColumn = New DataColumn("WHON5_TEST")
        Public Shared ReadOnly Property Disk_Resistant As DataColumn = New DataColumn("DISK_R")
        Public Shared ReadOnly Property Disk_Intermediate As DataColumn = New DataColumn("DISK_I")
        Public Shared ReadOnly Property Disk_Susceptible As DataColumn = New DataColumn("DISK_S")
        Public Shared ReadOnly Property MIC_Susceptible As DataColumn = New DataColumn("MIC_S")
        Public Shared ReadOnly Property MIC_Resistant As DataColumn = New DataColumn("MIC_R")

        Public Shared Function NewTable() As DataTable
            Dim t As New DataTable
            t.Columns.AddRange(New DataColumn() {
                               PrimaryKey, Guidelines, TestMethod, Potency, OrganismCode, BreakpointType, Host,
                               SiteOfInfection, ReferenceTable, ReferenceSequenceNumber, CALNEVIO_Code, CALNEVIO_Test,
                               Disk_Resistant, Disk_Intermediate, Disk_Susceptible, MIC_Susceptible, MIC_Resistant})
            Return t
        End Function
    End Class

    ''' <summary>
    ''' QC range schema. GUIDELINE and GUIDELINES are separate columns, and the loader needs both
    ''' headers to be present in the file.
    ''' </summary>
    Public Class QCColumns
        Public Shared ReadOnly Property Guideline As DataColumn = New DataColumn("GUIDELINE")
        Public Shared ReadOnly Property Strain As DataColumn = New DataColumn("STRAIN")
        Public Shared ReadOnly Property ReferenceTable As DataColumn = New DataColumn("REF_TABLE")
        Public Shared ReadOnly Property Organism As DataColumn = New DataColumn("ORGANISM")
        Public Shared ReadOnly Property Antibiotic As DataColumn = New DataColumn("ANTIBIOTIC")
        Public Shared ReadOnly Property AntibioticTest As DataColumn = New DataColumn("ABX_TEST")
        Public Shared ReadOnly Property CALNEVIO_Code As DataColumn = New DataColumn("WHON5_CODE")
        Public Shared ReadOnly Property Method As DataColumn = New DataColumn("METHOD")
        Public Shared ReadOnly Property Guidelines As DataColumn = New DataColumn("GUIDELINES")
        Public Shared ReadOnly Property Medium As DataColumn = New DataColumn("MEDIUM")
        Public Shared ReadOnly Property QC_Range As DataColumn = New DataColumn("QC_RANGE")

        Public Shared Function NewTable() As DataTable
            Dim t As New DataTable
            t.Columns.AddRange(New DataColumn() {
                               Guideline, Strain, ReferenceTable, Organism, Antibiotic, AntibioticTest,
                               CALNEVIO_Code, Method, Guidelines, Medium, QC_Range
                               })
            Return t
        End Function
    End Class

    ''' <summary>
    ''' Expert rule schema. The RuleSet column name is mixed case, so the file header must read
    ''' exactly "RuleSet" for the loader's dictionary lookup to find it. The Boolean flags are
    ''' filled from "X" markers.
    ''' </summary>
    Public Class ExpertRuleColumns
        Public Shared ReadOnly Property RuleSet As DataColumn = New DataColumn("RuleSet")

        Public Shared ReadOnly Property RuleType As DataColumn = New DataColumn("EXPERTTYPE")
        Public Shared ReadOnly Property Category As DataColumn = New DataColumn("CATEGORY")
        Public Shared ReadOnly Property Active As DataColumn = New DataColumn("ACTIVE", GetType(Boolean))
        Public Shared ReadOnly Property Priority As DataColumn = New DataColumn("PRIORITY")
        Public Shared ReadOnly Property OrganismGroup As DataColumn = New DataColumn("ORG_GROUP")
        Public Shared ReadOnly Property Organisms As DataColumn = New DataColumn("ORGANISMS")
        Public Shared ReadOnly Property OrganismCodes As DataColumn = New DataColumn("ORG_CODES")
        Public Shared ReadOnly Property Description As DataColumn = New DataColumn("DESCRIPTION")
        Public Shared ReadOnly Property AntibioticResults As DataColumn = New DataColumn("ABX_RESULT")
        Public Shared ReadOnly Property OtherResults As DataColumn = New DataColumn("OTH_RESULT")
        Public Shared ReadOnly Property Interpretation As DataColumn = New DataColumn("INTERP")
        Public Shared ReadOnly Property MicrobiologyMessage As DataColumn = New DataColumn("MICROBIOL")
        Public Shared ReadOnly Property ClinicalMessage As DataColumn = New DataColumn("CLINICAL")
        Public Shared ReadOnly Property QualityControl As DataColumn = New DataColumn("QUALITY", GetType(Boolean))
        Public Shared ReadOnly Property QualityType As DataColumn = New DataColumn("QUAL_TYPE")
        Public Shared ReadOnly Property ImportantSpecies As DataColumn = New DataColumn("IMP_SPECIE", GetType(Boolean))
        Public Shared ReadOnly Property ImportantResistance As DataColumn = New DataColumn("IMP_RESIST", GetType(Boolean))
        Public Shared ReadOnly Property SaveIsolate As DataColumn = New DataColumn("SAVE_ISOL", GetType(Boolean))
        Public Shared ReadOnly Property SendToReferenceLab As DataColumn = New DataColumn("SEND_REF", GetType(Boolean))
        Public Shared ReadOnly Property InfectionControl As DataColumn = New DataColumn("INF_CONT", GetType(Boolean))
        Public Shared ReadOnly Property RxComment As DataColumn = New DataColumn("RX_COMMENT", GetType(Boolean))

        Public Shared Function NewTable() As DataTable
            Dim t As New DataTable
            t.Columns.AddRange(New DataColumn() {
                               RuleSet, RuleType, Category, Active, Priority, OrganismGroup,
                               Organisms, OrganismCodes, Description, AntibioticResults, OtherResults, Interpretation,
                               MicrobiologyMessage, ClinicalMessage,
                               QualityControl, QualityType,
                               ImportantSpecies, ImportantResistance, SaveIsolate, SendToReferenceLab, InfectionControl, RxComment})
            Return t
        End Function
    End Class

    ''' <summary>
    ''' MIC panel schema. Minimum and Maximum are typed Decimal so GetTestedDilutions can return
    ''' them as numbers.
    ''' </summary>
    Public Class MIC_PanelsColumns
        Public Shared ReadOnly Property Panel As DataColumn = New DataColumn("Panel")
        Public Shared ReadOnly Property Antibiotic As DataColumn = New DataColumn("Antibiotic")
        Public Shared ReadOnly Property AntibioticCode As DataColumn = New DataColumn("AntibioticCode")
        Public Shared ReadOnly Property Minimum As DataColumn = New DataColumn("Minimum", GetType(Decimal))
        Public Shared ReadOnly Property Maximum As DataColumn = New DataColumn("Maximum", GetType(Decimal))

        Public Shared Function NewTable() As DataTable
            Dim t As New DataTable
            t.Columns.AddRange(New DataColumn() {Panel, Antibiotic, AntibioticCode, Minimum, Maximum})
            ' The composite key of panel and antibiotic code lets GetTestedDilutions find a row
            ' with a single Rows.Find call. It also makes a repeated panel/drug pair in the file
            ' fail on Rows.Add.
            t.PrimaryKey = New DataColumn() {Panel, AntibioticCode}
            Return t
        End Function
    End Class

#End Region

#Region "Drug Guidelines"

    ''' <summary>
    ''' Builds a display name by appending, in parentheses, whichever of guidelines and potency are
    ''' non-empty, joined by a hyphen when both are present. For example ("AMP", "X", "10") gives
    ''' "AMP (X-10)", ("AMP", "", "10") gives "AMP (10)", and ("AMP", Nothing, Nothing) returns
    ''' "AMP" unchanged.
    ''' </summary>
    Public Function MakeFullAntibioticName(locAntibiotic As String, locGuidelines As String, locPotency As String) As String
        If String.IsNullOrEmpty(locGuidelines) Then
            If String.IsNullOrEmpty(locPotency) Then
                Return locAntibiotic
            Else
                Return String.Format("{0} ({1})", locAntibiotic, locPotency)
            End If
        Else
            If String.IsNullOrEmpty(locPotency) Then
                Return String.Format("{0} ({1})", locAntibiotic, locGuidelines)
            Else
                Return String.Format("{0} ({1}-{2})", locAntibiotic, locGuidelines, locPotency)
            End If
        End If
    End Function

#End Region

#Region "Organism Lookup and Matching"

    ''' <summary>
    ''' Copies one organism row into an Organism value. Columns are read by name, so any row
    ''' carrying these columns works, including a row not yet added to a table, as in
    ''' LoadOrganismLists. Null cells become empty strings through NullSafeString, and the SNOMED
    ''' code is read with 0 as the fallback before being turned into text.
    ''' </summary>
    Public Function GetOrganismFromDataRow(r As DataRow) As Organism
        Dim org As Organism = Nothing
        With org
            .Initialize()
            .Code = NullSafeString(r(OrganismColumns.OrgCode.ColumnName))
            .Name = NullSafeString(r(OrganismColumns.Organism.ColumnName))
            .TypeString = NullSafeString(r(OrganismColumns.Gram.ColumnName))
            .GenusCode = NullSafeString(r(OrganismColumns.GenusCode.ColumnName))
            .GenusName = NullSafeString(r(OrganismColumns.Genus.ColumnName))
            .Group = NullSafeString(r(OrganismColumns.OrganismGroup.ColumnName))
            .SnomedCode = NullSafeLong(r(OrganismColumns.SnomedCode.ColumnName), 0).ToString
            .SnomedText = NullSafeString(r(OrganismColumns.SnomedDisplayText.ColumnName))
            ' Turns the raw GRAM text into the standard TypeString and sets the matching
            ' TypeValue, so organisms read from old letter or numeric codes compare consistently.
            GetOrganismType(.TypeValue, .TypeString)
        End With
        Return org
    End Function

    ''' <summary>
    ''' Current organisms keyed by lower-cased, filter-escaped code. It stays Nothing until
    ''' MatchOrganism first runs, and that Nothing is the signal to build it.
    ''' </summary>
    Private Property OrganismLookup As Dictionary(Of String, Organism)

    ''' <summary>
    ''' Only rows with STATUS 'C' are indexed. The key transform (lower-casing, then
    ''' EscapeRowFilterTerm) must stay identical to the one in MatchOrganism, or lookups will miss.
    ''' Two current rows whose codes are equal after lower-casing make Dictionary.Add throw.
    ''' </summary>
    Private Sub SetupOrganismLookup(g_AllOrganismsTable As DataTable)
        OrganismLookup = New Dictionary(Of String, Organism)
        Using dv As New DataView(g_AllOrganismsTable) With {.RowFilter = "[STATUS] = 'C'"}
            For Each vr As DataRowView In dv
                Dim o As Organism = GetOrganismFromDataRow(vr.Row)
                OrganismLookup.Add(o.Code.ToLowerInvariant.EscapeRowFilterTerm, o)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Maps an obsolete code to its current replacement Organism, using the same key transform as
    ''' OrganismLookup.
    ''' </summary>
    Private Property ReplacementLookup As Dictionary(Of String, Organism)

    ''' <summary>
    ''' Must run after SetupOrganismLookup, because each replacement is resolved through
    ''' OrganismLookup. An obsolete code is mapped only when its replacement is itself a current
    ''' code. A replacement that is obsolete is not followed any further, and when an old code
    ''' appears twice the first row wins.
    ''' </summary>
    Private Sub SetupReplacementLookups(g_AllOrganismsTable As DataTable)
        ReplacementLookup = New Dictionary(Of String, Organism)
        Using dv As New DataView(g_AllOrganismsTable) With {.RowFilter = "[STATUS] = 'O' AND [REPLACED_BY] <> ''"}
            For Each vr As DataRowView In dv
                Dim old As String = NullSafeString(vr.Row(OrganismColumns.OrgCode.ColumnName)).ToLowerInvariant.EscapeRowFilterTerm
                Dim repl As String = NullSafeString(vr.Row(OrganismColumns.ReplacedBy.ColumnName)).ToLowerInvariant.EscapeRowFilterTerm
                ' The whitespace check also drops replacements made only of spaces, which pass the
                ' row filter's <> '' test.
                If (Not String.IsNullOrWhiteSpace(repl)) AndAlso
                    (Not ReplacementLookup.ContainsKey(old)) AndAlso
                    OrganismLookup.ContainsKey(repl) Then
                    ReplacementLookup.Add(old, OrganismLookup(repl))
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Maps a replacement code to the list of obsolete codes it replaces. Keys are the raw code
    ''' text with no case folding, unlike the forward lookups.
    ''' </summary>
    Private Property ReplacementReverseLookup As Dictionary(Of String, List(Of String))

    ''' <summary>
    ''' Groups obsolete codes by their REPLACED_BY value, without checking that the replacement is
    ''' current. For example, rows old1 and old2 both replaced by NEW give NEW → {old1, old2}.
    ''' </summary>
    Private Sub SetupReplacementReverseLookup(g_AllOrganismsTable As DataTable)
        ReplacementReverseLookup = New Dictionary(Of String, List(Of String))
        Using dv As New DataView(g_AllOrganismsTable) With {.RowFilter = "[STATUS] = 'O' AND [REPLACED_BY] <> ''"}
            For Each vr As DataRowView In dv
                Dim old As String = NullSafeString(vr.Row(OrganismColumns.OrgCode.ColumnName))
                Dim repl As String = NullSafeString(vr.Row(OrganismColumns.ReplacedBy.ColumnName))
                If ReplacementReverseLookup.ContainsKey(repl) Then
                    ReplacementReverseLookup(repl).Add(old)
                Else
                    ReplacementReverseLookup.Add(repl, New List(Of String) From {old})
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The lookup is built on the first call from the table passed then; later calls reuse it and
    ''' ignore their table argument. Matching is an exact, case-sensitive key match. ToList returns
    ''' a new list, so callers cannot alter the cached one. Nothing is returned when no obsolete
    ''' code points at newCode.
    ''' </summary>
    Public Function OrganismReplacementReverseLookup(newCode As String, g_AllOrganismsTable As DataTable) As List(Of String)
        If ReplacementReverseLookup Is Nothing Then
            SetupReplacementReverseLookup(g_AllOrganismsTable)
        End If
        If ReplacementReverseLookup.ContainsKey(newCode) Then
            Return ReplacementReverseLookup(newCode).ToList
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' On success, replaces TheOrganism with the full table entry for its code and returns True;
    ''' otherwise it leaves TheOrganism untouched and returns False. Both lookups are built together
    ''' on the first call, so the table passed on that call is the only one ever read.
    ''' </summary>
    Public Function MatchOrganism(ByRef TheOrganism As Organism, g_AllOrganismsTable As DataTable) As Boolean
        If OrganismLookup Is Nothing Then
            SetupOrganismLookup(g_AllOrganismsTable)
            SetupReplacementLookups(g_AllOrganismsTable)
        End If
        ' Uses the same key transform as the lookup builders, so matching ignores case.
        Dim code = TheOrganism.Code.ToLowerInvariant.EscapeRowFilterTerm
        If OrganismLookup.ContainsKey(code) Then
            Dim org As Organism = OrganismLookup(code)
            ' On a direct hit the caller's own code text is kept in its original case. The
            ' caller's dynamic group code is carried across, because the table entry has no such
            ' value of its own.
            org.Code = TheOrganism.Code
            org.DynamicGroupCode = TheOrganism.DynamicGroupCode
            TheOrganism = org
            Return True
        ElseIf ReplacementLookup.ContainsKey(code) Then
            ' On a replacement hit the Code is not overwritten, so the caller ends up with the
            ' current code in place of the obsolete one. Only the dynamic group code is carried
            ' across.
            Dim org As Organism = ReplacementLookup(code)
            org.DynamicGroupCode = TheOrganism.DynamicGroupCode
            TheOrganism = org
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Compares the given text exactly and case-sensitively against the TypeString of each known
    ''' organism type.
    ''' </summary>
    Public Function OrgTypeExists(orgType As String) As Boolean
        Return Array.Exists(Of Organism)(OrganismTypes.GetOrganismTypes, Function(o) o.TypeString = orgType)
    End Function

    ''' <summary>
    ''' Builds the list of organism codes covered by one dynamic-group attribute and returns them
    ''' tab-separated with a trailing tab, or an empty string when there are none. sType chooses the
    ''' column to filter (compared case-insensitively), and theOrganismCode is the value matched.
    ''' Neither ByRef argument is changed. For example, "SPECIES" with "HIN" returns hin, hxt, hxb
    ''' and hib, each followed by a tab.
    ''' </summary>
    Public Function FindSpecies(ByRef theOrganismCode As String, ByRef sType As String, g_CurrentOrganismsTable As DataTable, g_NarmsLab As Boolean) As String
        '  This function gets all the strings associated with the specific attribute used in the dynamic groups

        Dim sWhere As String = String.Empty
        Dim SearchStrings As New List(Of String)

        ' Any sType not listed, like "ALL", leaves sWhere empty. An empty RowFilter shows every
        ' row, so the result is every ORG code in the current table.
        Select Case NullSafeUpperInvariant(sType)

            Case "ALL"
                '  No searches return all:
                Exit Select

            Case "ORGTYPE"
                sWhere = String.Format("GRAM = '{0}'", theOrganismCode)

            Case "GROUP"
                sWhere = String.Format("ORG_GROUP = '{0}'", theOrganismCode)

            Case "SUB_GROUP"
                sWhere = String.Format("SUB_GROUP = '{0}'", theOrganismCode)

            Case "GENUS"
                sWhere = String.Format("GENUS_CODE = '{0}'", theOrganismCode)

            Case "SPECIES"
                'For each species, see if it has variants:    
                Select Case theOrganismCode
                    ' Species codes are matched against these five upper-case values only. Any
                    ' other species code leaves SearchStrings empty, and the function then returns
                    ' an empty string.
                    Case "BSA"
                        SearchStrings.AddRange(New String() {"bsa", "spy"})
                    Case "BSB"
                        SearchStrings.AddRange(New String() {"bsb", "sgc"})
                    Case "CDF"
                        SearchStrings.AddRange(New String() {"cdf", "cd+", "cd-"})
                    Case "HIN"
                        SearchStrings.AddRange(New String() {"hin", "hxt", "hxb", "hib"})
                    Case "NME"
                        SearchStrings.AddRange(New String() {"nme", "nmo", "nma", "nmb", "nmc"})
                End Select
        End Select

        ' SPECIES skips the table query entirely; its result comes only from the fixed lists
        ' above.
        If NullSafeUpperInvariant(sType) <> "SPECIES" Then     '  For SPECIES, code itself is the right string
            ' Keeps the rows whose chosen column equals theOrganismCode, and their ORG values are
            ' appended in view order.
            Dim dv As New DataView(g_CurrentOrganismsTable) With {.RowFilter = sWhere}
            If dv.Count > 0 Then
                For Each vr As DataRowView In dv
                    Dim r As DataRow = vr.Row
                    SearchStrings.Add(NullSafeString(r.Item("ORG")))     '  Add to list of organisms to search   
                Next vr

                '  Special checks for specific organism groupings, such as NARMS antimicrobial resistance in E. coli DEC 2016

                If (NullSafeUpperInvariant(sType)) = "GENUS" _
                AndAlso g_NarmsLab AndAlso theOrganismCode = "ENT" Then
                    ' This extra code is added only when the genus query matched at least one row,
                    ' because the check sits inside the dv.Count test.
                    SearchStrings.Add("epr")
                End If

            End If
        End If

        If SearchStrings.Count > 0 Then
            ' Every code, including the last one, is followed by a tab. For two codes "a" and "b"
            ' the result is a, tab, b, tab.
            Return String.Join(TextConstants.TabChar, SearchStrings) + TextConstants.TabChar
        End If

        Return String.Empty
    End Function

#End Region

#Region "Picklist Support"

    ''' <summary>
    ''' Finds the longest form of the typed text that still matches at least one row, so a picklist
    ''' can open on a non-empty list. It tries three relaxations in order and returns the first that
    ''' matches, with words rejoined by single spaces. It returns an empty string when nothing
    ''' matches or the text is blank. A Nothing searchString makes Trim throw.
    ''' </summary>
    Public Function DetermineInitialSearchString(searchString As String, dt As DataTable, codeColumnName As String, displayColumnName As String) As String
        searchString = searchString.Trim()
        ' Splitting on single spaces leaves empty entries where spaces repeat; the Where removes
        ' them, so "a  b" becomes the two words a and b.
        Dim parts = searchString.Split(" "c)
        Dim partsFiltered As List(Of String) = parts.Where(Function(str) (Not String.IsNullOrWhiteSpace(str))).ToList
        ' A copy is kept because the first stage removes words from partsFiltered, while the
        ' second stage still needs every word.
        Dim partsOriginal As List(Of String) = partsFiltered.ToList
        Using dv As New DataView(dt)
            Dim i As Integer
            Dim s As String
            Dim RowFilter As String

            'Try removing words from the end and searching for starting sequences from there

            While partsFiltered.Count > 0
                ' Every word must match, since the terms are AND-ed together. A word matches as a
                ' prefix of the code column, or in the display column at its start or right after
                ' a space, hyphen, opening parenthesis or slash. The parenthesis is written in
                ' brackets so it matches literally. Each word passes through EscapeRowFilterTerm
                ' before going into the quoted filter.
                s = String.Join(" AND ", partsFiltered.Select(Function(term) String.Format("([{0}] LIKE '{2}%' OR [{1}] LIKE '{2}%' OR [{1}] LIKE '% {2}%' OR [{1}] LIKE '%-{2}%' OR [{1}] LIKE '%[(]{2}%' OR [{1}] LIKE '%/{2}%')", codeColumnName, displayColumnName, term.EscapeRowFilterTerm)))
                dv.RowFilter = s

                If dv.Count > 0 Then
                    Return String.Join(" ", partsFiltered)
                End If

                ' Drops the last word and tries again. For "esch coli xx" the tries are "esch coli
                ' xx", then "esch coli", then "esch".
                partsFiltered.RemoveAt(partsFiltered.Count - 1)
            End While

            'Try searching for parts within the words of the initial filter

            For Each part In partsOriginal
                ' Second stage: each original word is tried alone, in typed order. The first word
                ' that matches anything wins, even if a later word would also match.
                RowFilter = String.Format("([{0}] LIKE '{2}%' OR [{1}] LIKE '{2}%' OR [{1}] LIKE '% {2}%' OR [{1}] LIKE '%-{2}%' OR [{1}] LIKE '%[(]{2}%' OR [{1}] LIKE '%/{2}%')", codeColumnName, displayColumnName, part.EscapeRowFilterTerm)
                dv.RowFilter = RowFilter

                If dv.Count > 0 Then
                    Return part
                End If
            Next

            'Try removing characters from the end and searching for starting sequences from there

            For i = 1 To searchString.Length - 1
                ' Third stage: characters are cut from the end of the whole trimmed text, one more
                ' per pass, and the rest is re-split into words. For "colx" the tries are "col",
                ' "co", then "c". A pass with nothing left is never reached, so an empty filter is
                ' never used here.
                Dim partTrimmed As List(Of String) = searchString.Substring(0, searchString.Length - i).Trim.Split(" "c).Where(Function(s2) (Not String.IsNullOrWhiteSpace(s2))).ToList

                s = String.Join(" AND ", partTrimmed.Select(Function(term) String.Format("([{0}] LIKE '{2}%' OR [{1}] LIKE '{2}%' OR [{1}] LIKE '% {2}%' OR [{1}] LIKE '%-{2}%' OR [{1}] LIKE '%[(]{2}%' OR [{1}] LIKE '%/{2}%')", codeColumnName, displayColumnName, term.EscapeRowFilterTerm)))

                dv.RowFilter = s

                If dv.Count > 0 Then
                    Return String.Join(" ", partTrimmed)
                End If
            Next
        End Using

        ' Reached when no stage matched, including blank input, where every loop body is skipped.
        Return String.Empty
    End Function

#End Region

#Region "Code Tables"

    ''' <summary>
    ''' Reads the organism list into allOrganisms and collects organisms with a non-blank COMMON
    ''' value into commonOrganisms. The returned array begins with one default Organism entry,
    ''' followed by the common organisms sorted by Name; for commons named C, A and B the result is
    ''' the blank entry, then A, B, C. If the file is missing, allOrganisms is left as passed and
    ''' False is returned.
    ''' </summary>
    Public Function LoadOrganismLists(codePath As String, ByRef commonOrganisms() As Organism, ByRef allOrganisms As DataTable) As Boolean
        '  Reads codes from the ORGLIST.txt file in the CALNEVIO folder
        Dim OrgFile As String = codePath & CodeFiles.OrganismTable
        ' Index 0 is reserved for the blank entry, which stays first after sorting.
        ReDim commonOrganisms(0)
        If File.Exists(OrgFile) Then
            allOrganisms = OrganismColumns.NewTable

            Using sr As StreamReader = New StreamReader(OrgFile)
                '  Use first line of file to get field names
                Dim InputLine As String = sr.ReadLine()
                ' Header names are mapped to positions, so columns may appear in any order and
                ' extra columns are ignored. A duplicate header makes Dictionary.Add throw. For an
                ' empty file, ReadLine returns Nothing and Split throws.
                Dim fieldsLine As String() = InputLine.Split(TextConstants.TabChar)
                Dim FieldIndex As New Dictionary(Of String, Integer)

                For f As Integer = 0 To fieldsLine.Count - 1
                    FieldIndex.Add(fieldsLine(f), f)
                Next

                ' Each line must contain every header read below. A missing header raises
                ' KeyNotFoundException and a short line raises IndexOutOfRangeException, either of
                ' which ends the load.
                While (Not sr.EndOfStream)
                    '  Read an organism ID from a  line
                    InputLine = sr.ReadLine()
                    '  Parse line
                    Dim data As String() = InputLine.Split(TextConstants.TabChar)

                    Dim dr As DataRow = allOrganisms.NewRow
                    dr(OrganismColumns.OrgCode) = data(FieldIndex(OrganismColumns.OrgCode.ColumnName))
                    dr(OrganismColumns.ReplacedBy) = data(FieldIndex(OrganismColumns.ReplacedBy.ColumnName))
                    dr(OrganismColumns.Gram) = data(FieldIndex(OrganismColumns.Gram.ColumnName))
                    dr(OrganismColumns.Organism) = data(FieldIndex(OrganismColumns.Organism.ColumnName))
                    dr(OrganismColumns.OrganismClean) = data(FieldIndex(OrganismColumns.OrganismClean.ColumnName))
                    dr(OrganismColumns.Status) = data(FieldIndex(OrganismColumns.Status.ColumnName))
                    dr(OrganismColumns.Common) = data(FieldIndex(OrganismColumns.Common.ColumnName))
                    dr(OrganismColumns.OrganismGroup) = data(FieldIndex(OrganismColumns.OrganismGroup.ColumnName))
                    dr(OrganismColumns.SubGroup) = data(FieldIndex(OrganismColumns.SubGroup.ColumnName))
                    dr(OrganismColumns.Genus) = data(FieldIndex(OrganismColumns.Genus.ColumnName))
                    dr(OrganismColumns.GenusCode) = data(FieldIndex(OrganismColumns.GenusCode.ColumnName))

                    Dim l As Long
                    ' A SNOMED code that does not parse as a Long, including an empty cell, leaves
                    ' the typed column DBNull rather than failing the load.
                    If Long.TryParse(data(FieldIndex(OrganismColumns.SnomedCode.ColumnName)), l) Then
                        dr(OrganismColumns.SnomedCode) = l
                    End If
                    dr(OrganismColumns.SnomedDisplayText) = data(FieldIndex(OrganismColumns.SnomedDisplayText.ColumnName))

                    ' Checked after the row is filled but before it is added, so
                    ' GetOrganismFromDataRow reads from a detached row. Growing the array by one
                    ' slot each time keeps index 0 blank.
                    If (Not String.IsNullOrWhiteSpace(NullSafeString(dr(OrganismColumns.Common.ColumnName)))) Then
                        ReDim Preserve commonOrganisms(UBound(commonOrganisms) + 1)
                        commonOrganisms(UBound(commonOrganisms)) = GetOrganismFromDataRow(dr)
                    End If

                    allOrganisms.Rows.Add(dr)
                End While

            End Using

            ' The sort affects only the table's DefaultView; Rows keeps file order.
            allOrganisms.DefaultView.Sort = String.Format("[{0}] ASC", OrganismColumns.Organism.ColumnName)  '  Insures that viewing panels will comes out alphabetically
            ' Marks every loaded row Unchanged, so later edits can be told apart from the initial
            ' load.
            allOrganisms.AcceptChanges()

            Dim blankFirstEntry(0) As Organism
            ' Skip(1) removes the blank slot before sorting by Name, and the fresh one-element
            ' array puts a blank entry back at the front.
            commonOrganisms = blankFirstEntry.Concat(commonOrganisms.Skip(1).OrderBy(Function(o) o.Name)).ToArray

            ' A file holding only a header yields an empty table and False.
            Return allOrganisms.Rows.Count > 0
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the country list into a new keyed table. countryTable is replaced even when the file
    ''' is missing, so the caller then holds an empty table and gets False.
    ''' </summary>
    Public Function LoadCountryTable(codePath As String, ByRef countryTable As DataTable) As Boolean
        '  Reads codes from the Country.txt file in the CALNEVIO folder
        Dim CountryFile As String = codePath & CodeFiles.CountryTable

        countryTable = CountryColumns.NewTable

        If File.Exists(CountryFile) Then
            Using sr As StreamReader = New StreamReader(CountryFile)
                '  Use first line of file to get field names
                Dim InputLine As String = sr.ReadLine()
                ' Uses the same header mapping as the organism loader. A missing header, a
                ' repeated ISO3_97 code, or a code page that Integer.Parse rejects stops the load
                ' with an exception.
                Dim fieldsLine As String() = InputLine.Split(TextConstants.TabChar)
                Dim FieldIndex As New Dictionary(Of String, Integer)

                For f As Integer = 0 To fieldsLine.Count - 1
                    FieldIndex.Add(fieldsLine(f), f)
                Next

                While (Not sr.EndOfStream)
                    '  Read a country from a line
                    InputLine = sr.ReadLine()
                    '  Parse line
                    Dim data As String() = InputLine.Split(TextConstants.TabChar)

                    Dim dr As DataRow = countryTable.NewRow
                    dr(CountryColumns.ISO3_97) = data(FieldIndex(CountryColumns.ISO3_97.ColumnName))
                    dr(CountryColumns.ISO2_97) = data(FieldIndex(CountryColumns.ISO2_97.ColumnName))
                    dr(CountryColumns.WHO_REGION) = data(FieldIndex(CountryColumns.WHO_REGION.ColumnName))
                    dr(CountryColumns.COUNTRY) = data(FieldIndex(CountryColumns.COUNTRY.ColumnName))
                    dr(CountryColumns.DEFAULT_ANSI_CODE_PAGE) = Integer.Parse(data(FieldIndex(CountryColumns.DEFAULT_ANSI_CODE_PAGE.ColumnName)))
                    dr(CountryColumns.DEFAULT_OEM_CODE_PAGE) = Integer.Parse(data(FieldIndex(CountryColumns.DEFAULT_OEM_CODE_PAGE.ColumnName)))

                    countryTable.Rows.Add(dr)
                End While

            End Using

            countryTable.AcceptChanges()

            Return countryTable.Rows.Count > 0
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the ANSI code page for a three-letter country code through the table's ISO3_97 key,
    ''' or 0 when the code is blank or not found. The table must carry that primary key, as
    ''' CountryColumns.NewTable sets it.
    ''' </summary>
    Public Function LookupDefaultANSICodePage(countryTable As DataTable, countryCode As String) As Integer
        If Not String.IsNullOrWhiteSpace(countryCode) Then
            Dim dr As DataRow = countryTable.Rows.Find(countryCode)
            If dr IsNot Nothing Then
                Return DirectCast(dr(CountryColumns.DEFAULT_ANSI_CODE_PAGE.ColumnName), Integer)
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Works like LookupDefaultANSICodePage but returns the OEM code page, again 0 for a blank or
    ''' unknown code.
    ''' </summary>
    Public Function LookupDefaultOEMCodePage(countryTable As DataTable, countryCode As String) As Integer
        If Not String.IsNullOrWhiteSpace(countryCode) Then
            Dim dr As DataRow = countryTable.Rows.Find(countryCode)
            If dr IsNot Nothing Then
                Return DirectCast(dr(CountryColumns.DEFAULT_OEM_CODE_PAGE.ColumnName), Integer)
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Reads the field list into a fresh table, which replaces dataFieldsTable even when the file
    ''' is missing.
    ''' </summary>
    Public Function LoadDataFields(codePath As String, ByRef dataFieldsTable As DataTable) As Boolean
        '  Reads codes from the FIELDLST.txt file in the CALNEVIO folder
        Dim DataFieldsFile As String = codePath & CodeFiles.DataFieldTable

        dataFieldsTable = DataFieldColumns.NewTable

        If File.Exists(DataFieldsFile) Then
            Using sr As StreamReader = New StreamReader(DataFieldsFile)
                '  Use first line of file to get field names
                Dim InputLine As String = sr.ReadLine()
                Dim fieldsLine As String() = InputLine.Split(TextConstants.TabChar)
                Dim FieldIndex As New Dictionary(Of String, Integer)

                For f As Integer = 0 To fieldsLine.Count - 1
                    FieldIndex.Add(fieldsLine(f), f)
                Next

                While (Not sr.EndOfStream)
                    '  Read a data field from a line
                    InputLine = sr.ReadLine()
                    '  Parse line
                    Dim data As String() = InputLine.Split(TextConstants.TabChar)

                    Dim dr As DataRow = dataFieldsTable.NewRow
                    dr(DataFieldColumns.Module_) = data(FieldIndex(DataFieldColumns.Module_.ColumnName))
                    dr(DataFieldColumns.FieldDescription) = data(FieldIndex(DataFieldColumns.FieldDescription.ColumnName))
                    dr(DataFieldColumns.FieldName) = data(FieldIndex(DataFieldColumns.FieldName.ColumnName))
                    dr(DataFieldColumns.FieldLength) = data(FieldIndex(DataFieldColumns.FieldLength.ColumnName))
                    dr(DataFieldColumns.FieldType) = data(FieldIndex(DataFieldColumns.FieldType.ColumnName))
                    dr(DataFieldColumns.Section) = data(FieldIndex(DataFieldColumns.Section.ColumnName))
                    dr(DataFieldColumns.CodeFile) = data(FieldIndex(DataFieldColumns.CodeFile.ColumnName))
                    dr(DataFieldColumns.CodeField) = data(FieldIndex(DataFieldColumns.CodeField.ColumnName))
                    dr(DataFieldColumns.DescriptionField) = data(FieldIndex(DataFieldColumns.DescriptionField.ColumnName))

                    ' A flag becomes True only for the exact text "1"; "0", blank or any other
                    ' text such as "Y" becomes False.
                    dr(DataFieldColumns.IsolateListing) = data(FieldIndex(DataFieldColumns.IsolateListing.ColumnName)) = "1"

                    dr(DataFieldColumns.Human) = data(FieldIndex(DataFieldColumns.Human.ColumnName)) = "1"
                    dr(DataFieldColumns.Animal) = data(FieldIndex(DataFieldColumns.Animal.ColumnName)) = "1"
                    dr(DataFieldColumns.Food) = data(FieldIndex(DataFieldColumns.Food.ColumnName)) = "1"
                    dr(DataFieldColumns.Feed) = data(FieldIndex(DataFieldColumns.Feed.ColumnName)) = "1"
                    dr(DataFieldColumns.Plant) = data(FieldIndex(DataFieldColumns.Plant.ColumnName)) = "1"
                    dr(DataFieldColumns.Environment) = data(FieldIndex(DataFieldColumns.Environment.ColumnName)) = "1"

                    dataFieldsTable.Rows.Add(dr)
                End While

            End Using

            dataFieldsTable.AcceptChanges()

            Return dataFieldsTable.Rows.Count > 0
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Unlike the other loaders, this one takes its schema from the file. Every header except ID
    ''' becomes a string column, so the table's columns follow whatever the file holds.
    ''' </summary>
    Public Function LoadAntibiotics(codePath As String, ByRef antibioticsTable As DataTable) As Boolean
        '  Reads codes from the DRGLST.txt file in the CALNEVIO folder
        Dim AntibioticsFile As String = codePath & CodeFiles.AntibioticTable

        antibioticsTable = New DataTable

        If File.Exists(AntibioticsFile) Then
            Using sr As StreamReader = New StreamReader(AntibioticsFile)
                '  Use first line of file to get field names
                Dim InputLine As String = sr.ReadLine()
                Dim fieldsLine As String() = InputLine.Split(TextConstants.TabChar)
                Dim FieldIndex As New Dictionary(Of String, Integer)

                '  Need to do this manually rather than automatically with columns of type string beacuse of the 'ID' column which is an existing column name which confuses CALNEVIO

                For f As Integer = 0 To fieldsLine.Count - 1
                    ' A skipped header is left out of FieldIndex as well, so the ID value on each
                    ' line is never copied.
                    If fieldsLine(f) <> "ID" Then   'Ignore ID column from antibiotics table
                        FieldIndex.Add(fieldsLine(f), f)
                        antibioticsTable.Columns.Add(fieldsLine(f), GetType(String))
                    End If
                Next

                While (Not sr.EndOfStream)
                    '  Read an antibiotic from a line
                    InputLine = sr.ReadLine()
                    '  Parse line
                    Dim data As String() = InputLine.Split(TextConstants.TabChar)

                    Dim dr As DataRow = antibioticsTable.NewRow
                    ' Copies the value for each kept header from that header's position in the
                    ' line; the ID position is passed over.
                    For Each kvp As KeyValuePair(Of String, Integer) In FieldIndex
                        dr(kvp.Key) = data(kvp.Value)
                    Next

                    antibioticsTable.Rows.Add(dr)
                End While

            End Using

            antibioticsTable.AcceptChanges()

            Return antibioticsTable.Rows.Count > 0
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the QC range file into a fresh table with the fixed QCColumns schema. The argument is
    ''' replaced even when the file is missing, and every value stays text.
    ''' </summary>
    Public Function LoadQCRanges(codePath As String, ByRef qualityControlRangeTable As DataTable) As Boolean
        '  Reads codes from the QCRANGE.txt file in the CALNEVIO folder
        Dim QC_File As String = codePath & CodeFiles.QCRangesTable

        qualityControlRangeTable = QCColumns.NewTable

        If File.Exists(QC_File) Then
            Using sr As StreamReader = New StreamReader(QC_File)
                '  Use first line of file to get field names
                Dim InputLine As String = sr.ReadLine()
                Dim fieldsLine As String() = InputLine.Split(TextConstants.TabChar)
                Dim FieldIndex As New Dictionary(Of String, Integer)

                For f As Integer = 0 To fieldsLine.Count - 1
                    FieldIndex.Add(fieldsLine(f), f)
                Next

                While (Not sr.EndOfStream)
                    '  Read a QC range from a line
                    InputLine = sr.ReadLine()
                    '  Parse line
                    Dim data As String() = InputLine.Split(TextConstants.TabChar)

                    Dim dr As DataRow = qualityControlRangeTable.NewRow
                    dr(QCColumns.Guideline) = data(FieldIndex(QCColumns.Guideline.ColumnName))
                    dr(QCColumns.Strain) = data(FieldIndex(QCColumns.Strain.ColumnName))
                    dr(QCColumns.ReferenceTable) = data(FieldIndex(QCColumns.ReferenceTable.ColumnName))
                    dr(QCColumns.Organism) = data(FieldIndex(QCColumns.Organism.ColumnName))
                    dr(QCColumns.Antibiotic) = data(FieldIndex(QCColumns.Antibiotic.ColumnName))
                    dr(QCColumns.AntibioticTest) = data(FieldIndex(QCColumns.AntibioticTest.ColumnName))
                    dr(QCColumns.CALNEVIO_Code) = data(FieldIndex(QCColumns.CALNEVIO_Code.ColumnName))
                    dr(QCColumns.Method) = data(FieldIndex(QCColumns.Method.ColumnName))
                    dr(QCColumns.Guidelines) = data(FieldIndex(QCColumns.Guidelines.ColumnName))
                    dr(QCColumns.Medium) = data(FieldIndex(QCColumns.Medium.ColumnName))
                    dr(QCColumns.QC_Range) = data(FieldIndex(QCColumns.QC_Range.ColumnName))

                    qualityControlRangeTable.Rows.Add(dr)
                End While

            End Using

            qualityControlRangeTable.AcceptChanges()

            Return qualityControlRangeTable.Rows.Count > 0
        Else
            Return False
        End If
    End Function

    Public Function LoadDistinctModules(dataFieldsTable As DataTable, ByRef distinctModulesTable As DataTable) As Boolean
        Dim dv As New DataView(dataFieldsTable)
        ' Passing True to ToTable keeps one row per MODULE value. A field list with modules A, A
        ' and B gives two rows, and an empty field table gives False.
        distinctModulesTable = dv.ToTable(True, DataFieldColumns.Module_.ColumnName)
        Return distinctModulesTable.Rows.Count > 0
    End Function

    ''' <summary>
    ''' Reads the expert rules file into a fresh table, replacing the argument even when the file is
    ''' missing. The Boolean columns are True only where the cell holds exactly "X".
    ''' </summary>
    Public Function LoadExpertRules(codePath As String, ByRef expertRulesTable As DataTable) As Boolean
        '  Reads codes from the ExpertRules.txt file in the CALNEVIO folder
        Dim ExpertRules_File As String = codePath & CodeFiles.ExpertRulesTable

        expertRulesTable = ExpertRuleColumns.NewTable

        If File.Exists(ExpertRules_File) Then
            Using sr As StreamReader = New StreamReader(ExpertRules_File)
                '  Use first line of file to get field names
                Dim InputLine As String = sr.ReadLine()
                Dim fieldsLine As String() = InputLine.Split(TextConstants.TabChar)
                Dim FieldIndex As New Dictionary(Of String, Integer)

                For f As Integer = 0 To fieldsLine.Count - 1
                    FieldIndex.Add(fieldsLine(f), f)
                Next

                While (Not sr.EndOfStream)
                    '  Read an expert rule from a line
                    InputLine = sr.ReadLine()
                    '  Parse line
                    Dim data As String() = InputLine.Split(TextConstants.TabChar)

                    Dim dr As DataRow = expertRulesTable.NewRow

                    dr(ExpertRuleColumns.RuleSet) = data(FieldIndex(ExpertRuleColumns.RuleSet.ColumnName))

                    dr(ExpertRuleColumns.RuleType) = data(FieldIndex(ExpertRuleColumns.RuleType.ColumnName))
                    dr(ExpertRuleColumns.Category) = data(FieldIndex(ExpertRuleColumns.Category.ColumnName))
                    dr(ExpertRuleColumns.Active) = data(FieldIndex(ExpertRuleColumns.Active.ColumnName)) = "X"
                    dr(ExpertRuleColumns.Priority) = data(FieldIndex(ExpertRuleColumns.Priority.ColumnName))
                    dr(ExpertRuleColumns.OrganismGroup) = data(FieldIndex(ExpertRuleColumns.OrganismGroup.ColumnName))
                    dr(ExpertRuleColumns.Organisms) = data(FieldIndex(ExpertRuleColumns.Organisms.ColumnName))
                    dr(ExpertRuleColumns.OrganismCodes) = data(FieldIndex(ExpertRuleColumns.OrganismCodes.ColumnName))
                    dr(ExpertRuleColumns.Description) = data(FieldIndex(ExpertRuleColumns.Description.ColumnName))
                    dr(ExpertRuleColumns.AntibioticResults) = data(FieldIndex(ExpertRuleColumns.AntibioticResults.ColumnName))
                    dr(ExpertRuleColumns.OtherResults) = data(FieldIndex(ExpertRuleColumns.OtherResults.ColumnName))
                    dr(ExpertRuleColumns.Interpretation) = data(FieldIndex(ExpertRuleColumns.Interpretation.ColumnName))
                    dr(ExpertRuleColumns.MicrobiologyMessage) = data(FieldIndex(ExpertRuleColumns.MicrobiologyMessage.ColumnName))
                    dr(ExpertRuleColumns.ClinicalMessage) = data(FieldIndex(ExpertRuleColumns.ClinicalMessage.ColumnName))

                    dr(ExpertRuleColumns.QualityControl) = data(FieldIndex(ExpertRuleColumns.QualityControl.ColumnName)) = "X"
                    dr(ExpertRuleColumns.QualityType) = data(FieldIndex(ExpertRuleColumns.QualityType.ColumnName))

                    dr(ExpertRuleColumns.ImportantSpecies) = data(FieldIndex(ExpertRuleColumns.ImportantSpecies.ColumnName)) = "X"
                    dr(ExpertRuleColumns.ImportantResistance) = data(FieldIndex(ExpertRuleColumns.ImportantResistance.ColumnName)) = "X"
                    dr(ExpertRuleColumns.SaveIsolate) = data(FieldIndex(ExpertRuleColumns.SaveIsolate.ColumnName)) = "X"
                    dr(ExpertRuleColumns.SendToReferenceLab) = data(FieldIndex(ExpertRuleColumns.SendToReferenceLab.ColumnName)) = "X"
                    dr(ExpertRuleColumns.InfectionControl) = data(FieldIndex(ExpertRuleColumns.InfectionControl.ColumnName)) = "X"
                    dr(ExpertRuleColumns.RxComment) = data(FieldIndex(ExpertRuleColumns.RxComment.ColumnName)) = "X"

                    expertRulesTable.Rows.Add(dr)
                End While

            End Using

            expertRulesTable.AcceptChanges()

            Return expertRulesTable.Rows.Count > 0
        Else
            Return False
        End If
    End Function

    Public Function LoadMIC_Panels(codePath As String, ByRef micPanelsTable As DataTable) As Boolean
        'Reads codes from the MIC_panels.txt file in the CALNEVIO folder
        Dim micPanelsFile As String = codePath & CodeFiles.MIC_PanelsTable

        ' The keyed table makes a repeated panel/antibiotic-code pair in the file throw on
        ' Rows.Add.
        micPanelsTable = MIC_PanelsColumns.NewTable

        If File.Exists(micPanelsFile) Then
            Using sr As StreamReader = New StreamReader(micPanelsFile)
                '  Use first line of file to get field names
                Dim inputLine As String = sr.ReadLine()
                Dim fieldsLine As String() = inputLine.Split(TextConstants.TabChar)
                Dim fieldIndex As New Dictionary(Of String, Integer)

                For f As Integer = 0 To fieldsLine.Count - 1
                    fieldIndex.Add(fieldsLine(f), f)
                Next

                While (Not sr.EndOfStream)
                    '  Read a panel entry from a line
                    inputLine = sr.ReadLine()
                    '  Parse line
                    Dim data As String() = inputLine.Split(TextConstants.TabChar)

                    Dim dr As DataRow = micPanelsTable.NewRow
                    dr(MIC_PanelsColumns.Panel) = data(fieldIndex(MIC_PanelsColumns.Panel.ColumnName))
                    dr(MIC_PanelsColumns.Antibiotic) = data(fieldIndex(MIC_PanelsColumns.Antibiotic.ColumnName))
                    dr(MIC_PanelsColumns.AntibioticCode) = data(fieldIndex(MIC_PanelsColumns.AntibioticCode.ColumnName))
                    ' Minimum and Maximum are converted with ToInvariantDecimal before being
                    ' stored in the Decimal columns.
                    dr(MIC_PanelsColumns.Minimum) = data(fieldIndex(MIC_PanelsColumns.Minimum.ColumnName)).ToInvariantDecimal()
                    dr(MIC_PanelsColumns.Maximum) = data(fieldIndex(MIC_PanelsColumns.Maximum.ColumnName)).ToInvariantDecimal()

                    micPanelsTable.Rows.Add(dr)
                End While

            End Using

            micPanelsTable.AcceptChanges()

            Return micPanelsTable.Rows.Count > 0
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Looks up the panel and drug pair in key order, Panel then AntibioticCode. On a hit it
    ''' returns True, with Minimum as Item1 and Maximum as Item2 of the tuple. On a miss,
    ''' testedDilutions is left as the caller passed it.
    ''' </summary>
    Public Function GetTestedDilutions(micPanelsTable As DataTable, micPanel As String, drugCode As String, ByRef testedDilutions As Tuple(Of Decimal, Decimal)) As Boolean
        Dim micPanelsRow As DataRow = micPanelsTable.Rows.Find(New Object() {micPanel, drugCode})
        If micPanelsRow IsNot Nothing Then
            testedDilutions = New Tuple(Of Decimal, Decimal)(
                NullSafeDecimal(micPanelsRow(MIC_PanelsColumns.Minimum)),
                NullSafeDecimal(micPanelsRow(MIC_PanelsColumns.Maximum)))
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Auxiliary Routines"

    ''' <summary>
    ''' Turns an organism type, in place, into a TypeValue and TypeString pair. Text whose Val is
    ''' positive follows the numeric rule. Everything else is matched on its first character, where
    ''' either a standard TypeString or the listed legacy letter maps to that type.
    ''' </summary>
    Public Sub GetOrganismType(ByRef orgTypeValue As Integer, ByRef orgTypeString As String)
        'Udpate 1.1.12 to revert to original letter codes and convert to 2-digit code.
        '  This function is necessary becase code tables and sources might have different OrgType fields
        '  getOrgType
        '  Purpose:  This function converts the original organism code
        '  Called from:  RetrieveRecords
        '  Calls:        None
        '  Input parameters:
        '                 aOrgType  - the organism code as per CALNEVIO Organism Codes
        '  Output parameters:
        '                Returns       -  A two-digit number matching the one-letter code

        '  Note that this function CONVERTS old codes into new.  It does not deal with new codes.
        If Val(orgTypeString) > 0 Then
            ' Val reads the leading number, so "12" or "25" map to gram-positive and "30" to
            ' gram-negative. A value of zero or less, or non-numeric text, goes to the letter path
            ' instead.
            Select Case Val(orgTypeString)
                Case Is < 20, 25, 94
                    orgTypeValue = OrganismTypes.GramPositiveOrganisms.TypeValue
                    orgTypeString = OrganismTypes.GramPositiveOrganisms.TypeString
                Case Else
                    '  Leave everything else as gram negative for backwards compatibility
                    '  New codes will allow fourth and fifth degree codes like "4.5.7" but 
                    ' they are not processed by this function but they go straight to the database
                    orgTypeValue = OrganismTypes.GramNegativeOrganisms.TypeValue
                    orgTypeString = OrganismTypes.GramNegativeOrganisms.TypeString
            End Select
            ' Returns before the letter path so a numeric code is not read a second time by its
            ' first character.
            Exit Sub
        End If

        '  Parse first characted as an alpha
        orgTypeString = Left(orgTypeString, 1)  '  Only compare first character

        ' Select Case checks the cases in order and stops at the first match. Only the first
        ' character is kept, so "Neg" is read as "N", and empty text or Nothing becomes an empty
        ' string here.
        Select Case orgTypeString
            Case OrganismTypes.GramPositiveOrganisms.TypeString, "P"
                orgTypeValue = OrganismTypes.GramPositiveOrganisms.TypeValue : orgTypeString = OrganismTypes.GramPositiveOrganisms.TypeString
            Case OrganismTypes.GramNegativeOrganisms.TypeString, "N"
                orgTypeValue = OrganismTypes.GramNegativeOrganisms.TypeValue : orgTypeString = OrganismTypes.GramNegativeOrganisms.TypeString
            Case OrganismTypes.Anaerobes.TypeString, "A"
                orgTypeValue = OrganismTypes.Anaerobes.TypeValue : orgTypeString = OrganismTypes.Anaerobes.TypeString
            Case OrganismTypes.Mycobacteria.TypeString, "M"
                orgTypeValue = OrganismTypes.Mycobacteria.TypeValue : orgTypeString = OrganismTypes.Mycobacteria.TypeString
            Case OrganismTypes.Fungi.TypeString, "F"
                orgTypeValue = OrganismTypes.Fungi.TypeValue : orgTypeString = OrganismTypes.Fungi.TypeString
            Case OrganismTypes.Parasites.TypeString, "W"
                orgTypeValue = OrganismTypes.Parasites.TypeValue : orgTypeString = OrganismTypes.Parasites.TypeString
            Case OrganismTypes.OtherBacteria.TypeString, "B"
                orgTypeValue = OrganismTypes.OtherBacteria.TypeValue : orgTypeString = OrganismTypes.OtherBacteria.TypeString
            Case OrganismTypes.OtherOrganisms.TypeString, "O"
                orgTypeValue = OrganismTypes.OtherOrganisms.TypeValue : orgTypeString = OrganismTypes.OtherOrganisms.TypeString

            ' The lower-case codes keep lower-case text and share TypeValue 8 rather than one of
            ' the named types; "h" and "H" both become "h".
            Case "p"
                orgTypeValue = 8 : orgTypeString = "p"
            Case "h", "H"
                orgTypeValue = 8 : orgTypeString = "h"

            Case Else
                ' Unrecognized text becomes -1 with a single space, so callers can detect an
                ' unknown type from the value.
                orgTypeValue = -1 : orgTypeString = " "
        End Select

    End Sub

#End Region

End Module
