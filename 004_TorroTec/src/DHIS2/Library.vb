Imports TorroTec.GLASS
Imports TorroTec.DataManipulation
Imports System.Drawing

Namespace DHIS2

    Public Module Library


        ''' <summary>
        ''' Root element name used only when no metadata file exists yet; a loaded file keeps
        ''' whatever root it was saved with, and new sections are added beneath that root.
        ''' </summary>
        Private Const MetadataTag As String = "metadata"
        ''' <summary>
        ''' Display name given to the infection-origin category option when the GLASS origin value
        ''' is the unknown stratifier code, in both the RIS and the sample exports.
        ''' </summary>
        Private Const UnknownCode As String = "Unknown"
        ''' <summary>
        ''' Alphabet for generated UIDs. Indexes 0 to 51 are letters and 52 to 61 are digits, which
        ''' is why GenerateUIDFromGUID reduces the first hex pair modulo 52 and the rest modulo 62.
        ''' Reordering these characters would change every UID the module produces, so metadata and
        ''' data written earlier would no longer match new output.
        ''' </summary>
        Private Const AllChars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
        ''' <summary>
        ''' Written unchanged into the categoryoptioncombo column of every isolate summary data
        ''' line; in that export the row-variable combination travels in the attributeoptioncombo
        ''' column instead.
        ''' </summary>
        Private Const DefaultOptionComboUid As String = "HllvX50cXC0"
        ''' <summary>
        ''' Separator for every CSV line written here, and the delimiter handed to the Quote
        ''' extension for text event values; the RIS and sample input files are split on tabs
        ''' instead.
        ''' </summary>
        Private Const Delimiter As Char = ","c
        ''' <summary>
        ''' Joins the parts of combination codes, display names and category combo names, and is
        ''' also reused as the separator of SQL column lists, so changing it alters both the strings
        ''' hashed into UIDs and the generated SQL.
        ''' </summary>
        Private Const CombinationDisplayDelimiter As String = ", "
        ''' <summary>
        ''' Joins the GLASS stratifier values, and the result-category prefix in the RIS export,
        ''' into one key; the metadata pass later splits that key on this same character, so each
        ''' part is expected not to contain it.
        ''' </summary>
        Private Const StratifierCodeDelimiter As Char = "-"c
        ''' <summary>
        ''' Shape of a formatted code, variable name then value. Example: variable SEX with value m
        ''' gives SEX-m. These strings are hashed into category option and option combo UIDs and
        ''' also become option short names.
        ''' </summary>
        Private Const FieldValueFormat As String = "{0}-{1}"

        ''' <summary>
        ''' Lower-case true text, used for true boolean event values and as the dataDimension flag
        ''' written on every category built here.
        ''' </summary>
        Public ReadOnly Property TrueValueFormatted As String = "true"
        ''' <summary>
        ''' Lower-case false text, used for false boolean event values and for the followup column
        ''' of every aggregate line.
        ''' </summary>
        Public ReadOnly Property FalseValueFormatted As String = "false"

        ''' <summary>
        ''' Matches the shape GenerateUIDFromGUID yields: one letter followed by ten letters or
        ''' digits, eleven characters in total.
        ''' </summary>
        Public ReadOnly Property ValidUidRegex As New System.Text.RegularExpressions.Regex("^[A-Za-z][A-Za-z0-9]{10}$", System.Text.RegularExpressions.RegexOptions.Compiled)
        ''' <summary>
        ''' Local time with milliseconds and no offset; used for event dates, due and completed
        ''' dates, date-typed event values and the lastupdated column of aggregate lines.
        ''' </summary>
        Private ReadOnly Property LongDateString As String = "yyyy-MM-ddTHH:mm:ss.fff"
        Private ReadOnly Property ShortDateString As String = "yyyy-MM-dd"
        ''' <summary>
        ''' Day format run together, the period text for daily columns and for parsed daily row
        ''' values.
        ''' </summary>
        Private ReadOnly Property ShortDateStringCompact As String = "yyyyMMdd"
        ''' <summary>
        ''' Year-only format; weekly and quarterly period texts start from it and then get a W or Q
        ''' suffix appended.
        ''' </summary>
        Private ReadOnly Property YearString As String = "yyyy"
        ''' <summary>
        ''' Year and month run together, the period text for monthly intervals.
        ''' </summary>
        Private ReadOnly Property YearAndMonth As String = "yyyyMM"
        ''' <summary>
        ''' Substituted for blank country or lab codes and appended to blank option and option-combo
        ''' names, so blanks still yield non-empty text such as SEX-[Blank].
        ''' </summary>
        Public ReadOnly Property BlankCodeSubstitute As String = "[Blank]"

        'salt for hashing uid codes. Changing this will lead to completely different key codes
        Private ReadOnly DHIS2_Hasher As New Hashing("d51ad1f8-5761-4ffb-bc1c-f9c577c12d27")

        ''' <summary>
        ''' The member name, through ToString, is prefixed to the code before hashing, so the same
        ''' code under two types gives two unrelated UIDs. Renaming a member would change every UID
        ''' of that type.
        ''' </summary>
        Public Enum CodeTypes As Integer
            CountryLab = 1
            DataSet
            DataElement
            Category
            CategoryOption
            CategoryCombination
            CategoryOptionCombination
            Program
            ProgramStage
        End Enum

        ''' <summary>
        ''' Column positions of the tab-separated RIS input. GenerateGLASS_RIS_Export reads the same
        ''' positions with literal indexes: 1 period, 2 specimen, 3 pathogen, 4 to 6 the
        ''' stratifiers, 7 antibiotic, 8 to 13 the six result counts. A change here must be mirrored
        ''' there.
        ''' </summary>
        Private Enum RIS_Columns As Integer
            Country = 0
            Year = 1
            Specimen = 2
            Pathogen = 3
            Gender = 4
            Origin = 5
            AgeGroup = 6
            Antibiotic = 7
            Resistant = 8
            Intermediate = 9
            Nonsusceptible = 10
            Susceptible = 11
            NoAST = 12
            NoBreakpoints = 13
            BatchID = 14
        End Enum

        ''' <summary>
        ''' Column positions of the tab-separated sample input, matching the literal indexes in
        ''' GenerateGLASS_SamplesExport: 1 period, 2 specimen, 3 to 5 stratifiers, 6 the value
        ''' written out.
        ''' </summary>
        Private Enum Sample_Columns As Integer
            Country = 0
            Year = 1
            Specimen = 2
            Gender = 3
            Origin = 4
            AgeGroup = 5
            NumberOfSampledPatients = 6
            BatchID = 7
        End Enum

        ''' <summary>
        ''' Seventeen event columns. Each event line is built as ten leading values, then the data
        ''' element and its value, then five trailing values, in exactly this order.
        ''' </summary>
        Private ReadOnly Property EventsHeaders As New List(Of String) From {"event", "status", "program", "programStage", "enrollment", "orgUnit", "eventDate", "dueDate", "latitude", "longitude", "dataElement", "value", "storedBy", "providedElsewhere", "completedDate", "completedBy", "geometry"}
        ''' <summary>
        ''' Eleven aggregate columns. Every aggregate line written by the summary and GLASS exports
        ''' supplies eleven values in this order.
        ''' </summary>
        Private ReadOnly Property AggregateDataHeaders As New List(Of String) From {"dataelement", "period", "orgunit", "categoryoptioncombo", "attributeoptioncombo", "value", "storedby", "lastupdated", "comment", "followup", "deleted"}

        ''' <summary>
        ''' Organism code to display name cache filled by GetOrganismDescription. No export clears
        ''' it, so it lasts for the life of the process and is not tied to the organisms table that
        ''' filled it.
        ''' </summary>
        Private ReadOnly OrganismDescriptionLookup As New Dictionary(Of String, String)
        ''' <summary>
        ''' Specimen code to English name cache; cleared at the start of each export because its
        ''' contents depend on the specimens array passed in.
        ''' </summary>
        Private ReadOnly SpecimenDescriptionLookup As New Dictionary(Of String, String)

        ''' <summary>
        ''' Lower-cased specimen code to specimen type number, filled by GenerateFormattedCode.
        ''' Cleared at the start of each export for the same reason as the description cache.
        ''' </summary>
        Private ReadOnly SpecimenLocalCodeToNumericMap As New Dictionary(Of String, String)

        ''' <summary>
        ''' Builds the organisation unit key that serves both as the unit's name and as the code
        ''' hashed into its UID. Example: gh and lab1 give GH - LAB1, and a blank lab gives GH -
        ''' [Blank]. Values are upper-cased but not trimmed, so callers trim first to match keys
        ''' built with SQL trim().
        ''' </summary>
        Public Function FormatCountryLabCode(countryCode As String, labCode As String) As String
            If String.IsNullOrWhiteSpace(countryCode) Then
                countryCode = BlankCodeSubstitute
            Else
                countryCode = countryCode.ToUpperInvariant
            End If
            If String.IsNullOrWhiteSpace(labCode) Then
                labCode = BlankCodeSubstitute
            Else
                labCode = labCode.ToUpperInvariant
            End If
            Return countryCode & " "c & "-"c & " "c & labCode
        End Function

        ''' <summary>
        ''' Makes the code for one variable value, the text hashed into a category option UID. The
        ''' value is lower-cased first. A specimen type is replaced by its type number, found among
        ''' the specimens by local code and then by English code, and written under the hidden
        ''' numeric field name; an unmatched specimen stands for itself. Any other variable gives
        ''' name-value, such as SEX-m.
        ''' </summary>
        Private Function GenerateFormattedCode(variableName As String, variableValue As String, specimens As Specimen()) As String
            variableValue = variableValue.ToLowerInvariant
            If variableName = CommonFields.Specimen.SpecimenType Then
                ' The cache means the specimens array is searched once per code per export; the
                ' map is cleared when an export starts so an earlier specimens list is not mixed
                ' in.
                If Not SpecimenLocalCodeToNumericMap.ContainsKey(variableValue) Then
                    ' Local code is tried before English code and the first match in array order
                    ' wins; element 0 of specimens is never examined.
                    If specimens.Skip(1).Any(Function(s) s.SpecimenCode = variableValue) Then
                        Dim specimenTypeNumeric = specimens.Skip(1).First(Function(s) s.SpecimenCode = variableValue).SpecimenTypeNumber
                        SpecimenLocalCodeToNumericMap.Add(variableValue, specimenTypeNumeric)
                    ElseIf specimens.Skip(1).Any(Function(s) s.SpecimenCodeEnglish = variableValue) Then
                        Dim specimenTypeNumeric = specimens.Skip(1).First(Function(s) s.SpecimenCodeEnglish = variableValue).SpecimenTypeNumber
                        SpecimenLocalCodeToNumericMap.Add(variableValue, specimenTypeNumeric)
                    Else
                        ' Without a match the lower-cased code itself is used, so different
                        ' unmatched codes stay distinct instead of collapsing together.
                        SpecimenLocalCodeToNumericMap.Add(variableValue, variableValue)
                    End If
                End If
                ' Two specimen codes that share a type number produce the same string here and
                ' therefore the same category option UID.
                Return String.Format(FieldValueFormat, CommonFields.Hidden.SpecimenTypeNumeric, SpecimenLocalCodeToNumericMap(variableValue))
            Else
                ' The variable name keeps its case; only the value was lower-cased.
                Return String.Format(FieldValueFormat, variableName, variableValue)
            End If
        End Function

        ''' <summary>
        ''' Joins the formatted code of each row variable in list order, reading its raw value from
        ''' values by the variable name in Item2. Example: variables SEX then AGE with values m and
        ''' 15 give SEX-m, AGE-15. Because the order shapes the string and so the UID, data writing
        ''' must use the same variable order as metadata building.
        ''' </summary>
        Private Function GenerateCombinationCode(rowVariables As List(Of Tuple(Of String, String)), values As Dictionary(Of String, Tuple(Of String, String)), specimens As Specimen()) As String
            Return String.Join(CombinationDisplayDelimiter, rowVariables.Select(Function(x) GenerateFormattedCode(x.Item2, values(x.Item2).Item1, specimens)))
        End Function

        ''' <summary>
        ''' Display name for a combination: organisms get their looked-up name, specimen types their
        ''' English name, and other variables their raw value, joined in list order. Unlike the
        ''' code, values here are not lower-cased.
        ''' </summary>
        Private Function GenerateCombinationDescription(rowVariables As List(Of Tuple(Of String, String)), values As Dictionary(Of String, Tuple(Of String, String)), allOrganismsTable As DataTable, specimens As Specimen()) As String
            Return String.Join(CombinationDisplayDelimiter, rowVariables.Select(Function(r)
                                                                                    Select Case r.Item2
                                                                                        Case CommonFields.Microbiology.Organism
                                                                                            Return GetOrganismDescription(values(r.Item2).Item1, allOrganismsTable)
                                                                                        Case CommonFields.Specimen.SpecimenType
                                                                                            Return GetSpecimenDescription(values(r.Item2).Item1, specimens)
                                                                                        Case Else
                                                                                            Return values(r.Item2).Item1
                                                                                    End Select
                                                                                End Function))
        End Function

        ''' <summary>
        ''' The N format gives 32 hex digits with no dashes, of which the first 22 are read, so each
        ''' call yields a fresh random UID that does not depend on any code.
        ''' </summary>
        Public Function GenerateRandomUID() As String
            Dim guidText = System.Guid.NewGuid.ToString("N")
            Return GenerateUIDFromGUID(guidText)
        End Function

        ''' <summary>
        ''' Deterministic UID: the CodeTypes name is prefixed to the code and hashed with the
        ''' module's hasher, so the same pair maps to the same UID in every run. Example:
        ''' CategoryOption with SEX-m hashes CategoryOptionSEX-m. The 22 passed to the hash is the
        ''' number of hex characters GenerateUIDFromGUID reads.
        ''' </summary>
        Public Function GenerateUIDFromCode(code As String, codeType As CodeTypes) As String
            Dim guid = DHIS2_Hasher.HashString(codeType.ToString & code, 22, "0"c, False, True)
            Return GenerateUIDFromGUID(guid)
        End Function

        ''' <summary>
        ''' Turns hex text into an 11-character UID. Eleven two-digit hex pairs, characters 0 to 21,
        ''' each give 0 to 255, reduced modulo 52 for the first position and modulo 62 for the rest,
        ''' then used to index AllChars. Example: pair ff is 255; 255 mod 52 = 47 picks v, and 255
        ''' mod 62 = 7 picks H. Shorter or non-hex input throws.
        ''' </summary>
        Private Function GenerateUIDFromGUID(guid As String) As String
            Dim uidBuilder As New System.Text.StringBuilder
            For i = 0 To 10
                Dim pair As String = guid.Substring(i * 2, 2)
                Dim pairAsInteger As Integer = Integer.Parse(pair, Globalization.NumberStyles.HexNumber)
                Dim workingNumber As Integer
                'the first character is alphabetic, the remaining 10 are alphanumeric
                If i = 0 Then
                    workingNumber = pairAsInteger Mod 52 'A-Za-z
                Else
                    workingNumber = pairAsInteger Mod 62 'A-Za-z0-9
                End If
                uidBuilder.Append(AllChars(workingNumber))
            Next
            Return uidBuilder.ToString
        End Function

        ''' <summary>
        ''' Reads a tab-separated file of one key and one value per line into a dictionary; a
        ''' repeated key or a line without a tab throws.
        ''' </summary>
        Private Function ReadUIDList(fileName As String) As Dictionary(Of String, String)
            Dim uidLookup As New Dictionary(Of String, String)
            Using sr As New IO.StreamReader(fileName)
                Do While Not sr.EndOfStream
                    Dim li = sr.ReadLine
                    Dim elements = li.Split(CChar(vbTab))
                    uidLookup.Add(elements(0), elements(1))
                Loop
            End Using
            Return uidLookup
        End Function

        ''' <summary>
        ''' Looks up an organism's display name once per code and caches it. A fresh Organism is
        ''' initialised, given the code and matched against the organisms table; on a match its Name
        ''' is stored, otherwise the code itself. The cache is keyed by code alone, so a later call
        ''' with a different table returns the first answer.
        ''' </summary>
        Private Function GetOrganismDescription(orgCode As String, allOrganismsTable As DataTable) As String
            If Not OrganismDescriptionLookup.ContainsKey(orgCode) Then
                Dim org As New Organism
                org.Initialize()
                org.Code = orgCode
                If CodeLookup.MatchOrganism(org, allOrganismsTable) Then
                    OrganismDescriptionLookup.Add(orgCode, org.Name)
                Else
                    OrganismDescriptionLookup.Add(orgCode, orgCode)
                End If
            End If
            Return OrganismDescriptionLookup(orgCode)
        End Function

        ''' <summary>
        ''' Caches a specimen's English name, matching only the local SpecimenCode among specimens
        ''' after index 0, not the English code that GenerateFormattedCode also tries. Without a
        ''' match the code is its own name. The comparison is case-sensitive and the value is not
        ''' lower-cased here.
        ''' </summary>
        Private Function GetSpecimenDescription(languageSpecificSpecimenCode As String, specimens As Specimen()) As String
            If Not SpecimenDescriptionLookup.ContainsKey(languageSpecificSpecimenCode) Then
                If specimens.Skip(1).Any(Function(s) s.SpecimenCode = languageSpecificSpecimenCode) Then
                    Dim specimen = specimens.Skip(1).First(Function(s) s.SpecimenCode = languageSpecificSpecimenCode)
                    SpecimenDescriptionLookup.Add(languageSpecificSpecimenCode, specimen.SpecimenNameEnglish)
                Else
                    SpecimenDescriptionLookup.Add(languageSpecificSpecimenCode, languageSpecificSpecimenCode)
                End If
            End If
            Return SpecimenDescriptionLookup(languageSpecificSpecimenCode)
        End Function

        ''' <summary>
        ''' Builds code to UID pairs for every distinct country and lab in the table. Both columns
        ''' are trimmed and upper-cased in SQL and then passed through FormatCountryLabCode, so rows
        ''' differing only in case or surrounding spaces share one organisation unit. The listing
        ''' exports rebuild the same key for each row to find that UID.
        ''' </summary>
        Private Function GetDistinctCountryLabCombinations(connection As SQLite.SQLiteConnection, tableName As String, Optional countryColumnName As String = "", Optional labColumnName As String = "") As Dictionary(Of String, String)
            If String.IsNullOrWhiteSpace(countryColumnName) Then
                countryColumnName = CommonFields.Hidden.Country_A
            End If
            If String.IsNullOrWhiteSpace(labColumnName) Then
                labColumnName = CommonFields.Hidden.Laboratory
            End If
            'trims the values and ignores the case (the upper is superfluous)
            Dim orgUnits As New Dictionary(Of String, String) 'code, uid
            ' Aliases keep the source column names so the reader can fetch values by the same
            ' names; table and column names are spliced into the SQL text inside brackets.
            Using cmd As New SQLite.SQLiteCommand(String.Format("SELECT DISTINCT trim(upper([{0}])) AS [{0}], trim(upper([{1}])) AS [{1}] FROM [{2}] ORDER BY trim(upper([{0}])), trim(upper([{1}]))", countryColumnName, labColumnName, tableName), connection)
                Using dr = cmd.ExecuteReader
                    Do While dr.Read

                        Dim countryCode = NullSafeString(dr(countryColumnName))
                        Dim labCode = NullSafeString(dr(labColumnName))
                        Dim orgUnitCode = FormatCountryLabCode(countryCode, labCode)
                        ' The same key hashes to the same UID, so an organisation unit keeps its
                        ' id across exports and across the different export routines.
                        Dim orgUnitUid = GenerateUIDFromCode(orgUnitCode, CodeTypes.CountryLab)
                        orgUnits.Add(orgUnitCode, orgUnitUid)
                    Loop
                End Using
            End Using
            Return orgUnits
        End Function

        ''' <summary>
        ''' Maps the month to its calendar quarter. Example: May is month 5, fails the first case,
        ''' meets the second and returns 2.
        ''' </summary>
        Private Function GetQuarterNumber(d As Date) As Integer
            Select Case d.Month
                Case Is <= 3
                    Return 1
                Case Is <= 6
                    Return 2
                Case Is <= 9
                    Return 3
                Case Else
                    Return 4
            End Select
        End Function

        ''' <summary>
        ''' Returns the first direct child of metadata with that name, creating and appending an
        ''' empty one if none exists, so every Append helper writes into a single section even when
        ''' the metadata came from an earlier export.
        ''' </summary>
        Private Function FindOrCreateNode(nodeName As String, ByRef metadata As Xml.Linq.XElement) As Xml.Linq.XElement
            For Each child In metadata.Elements
                If child.Name = nodeName Then
                    Return child
                End If
            Next
            Dim newChild As New Xml.Linq.XElement(nodeName)
            metadata.Add(newChild)
            Return newChild
        End Function

        ''' <summary>
        ''' Linear scan of direct children for an element whose id attribute equals uid; this check
        ''' is how every Append helper avoids writing a second copy of something already present.
        ''' </summary>
        Private Function ElementExists(uid As String, ByRef elementToSearch As Xml.Linq.XElement) As Boolean
            For Each child In elementToSearch.Elements
                'just one attribute - so if we find the id key with the right value it exists
                If child.Attributes.Any(Function(a) a.Name = "id" AndAlso a.Value = uid) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Adds an organisation unit for each key and UID pair not already present, named by the
        ''' key, one level below the parent level set in options and attached to that parent's id.
        ''' Units already in the metadata are left unchanged even if options now name a different
        ''' parent.
        ''' </summary>
        Public Sub AppendOrganisationalUnits(options As Options, countryLabUIDs As Dictionary(Of String, String), ByRef metadata As Xml.Linq.XElement)
            ' One opening date shared by every unit created here.
            Dim openingDate = New Date(1980, 1, 1).ToString(ShortDateString)
            Dim orgUnits = FindOrCreateNode("organisationUnits", metadata)
            For Each item In countryLabUIDs
                If Not ElementExists(item.Value, orgUnits) Then
                    orgUnits.Add(New Xml.Linq.XElement("organisationUnit",
                                                      New Xml.Linq.XAttribute("shortName", item.Key), 'for some reason this attribute is required and needs to be called shortName
                                                      New Xml.Linq.XAttribute("id", item.Value),
                                                      New Xml.Linq.XAttribute("name", item.Key), 'unsure whether this is required (fairly sure not, but have filled for completeness)
                                                      New Xml.Linq.XAttribute("level", (options.ParentOrgUnitLevel + 1).ToInvariant),
                                                      New Xml.Linq.XElement("parent",
                                                                            New Xml.Linq.XAttribute("id", options.ParentOrgUnitID)),
                                                      New Xml.Linq.XElement("openingDate", openingDate)))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Writes one data set whose UID is hashed from the short name, linking the given
        ''' organisation units, data elements and category combo. If a data set with that UID
        ''' already exists the method returns at once, so units and elements passed in later runs
        ''' are not merged into it.
        ''' </summary>
        Public Sub AppendDataSets(dataSetName As String, dataSetShortName As String, organisationUnits As Dictionary(Of String, String), columnVariableTimeInterval As String, categoryComboUid As String, dataElementUids As List(Of String), ByRef metadata As Xml.Linq.XElement)
            Dim dataSets = FindOrCreateNode("dataSets", metadata)
            Dim uid As String = GenerateUIDFromCode(dataSetShortName, CodeTypes.DataSet)
            If ElementExists(uid, dataSets) Then Return
            Dim countriesAndLabs As New Xml.Linq.XElement("organisationUnits")
            ' The data set is assigned every unit passed in, referenced by UID only.
            For Each v In organisationUnits.Values
                countriesAndLabs.Add(New Xml.Linq.XElement("organisationUnit",
                                                     New Xml.Linq.XAttribute("id", v)))

            Next

            Dim timeIntervalValue As String
            ' Maps the interval code to a period type, e.g. q gives Quarterly. Any other code
            ' throws before the data set is appended, though the dataSets section may already have
            ' been created above.
            Select Case columnVariableTimeInterval
                Case "d"
                    timeIntervalValue = "Daily"
                Case "w"
                    timeIntervalValue = "Weekly"
                Case "m"
                    timeIntervalValue = "Monthly"
                Case "q"
                    timeIntervalValue = "Quarterly"
                Case "yyyy"
                    timeIntervalValue = "Yearly"
                Case Else
                    Throw New NotImplementedException($"Time period: '{columnVariableTimeInterval}'")
            End Select

            Dim dataElements As New Xml.Linq.XElement("dataSetElements")

            ' Each data set element pairs one data element id with this data set's id.
            For Each d In dataElementUids
                dataElements.Add(New Xml.Linq.XElement("dataSetElement",
                                                   New Xml.Linq.XElement("dataElement",
                                                         New Xml.Linq.XAttribute("id", d)),
                                    New Xml.Linq.XElement("dataSet",
                                                         New Xml.Linq.XAttribute("id", uid))
                                    ))

            Next
            dataSets.Add(New Xml.Linq.XElement("dataSet",
                                               New Xml.Linq.XAttribute("name", dataSetName),
                                               New Xml.Linq.XAttribute("shortName", dataSetShortName),
                                               New Xml.Linq.XAttribute("id", uid),
                                               New Xml.Linq.XElement("publicAccess", "rwrw----"), 'all people have read/write access - able to run the app offline without log in
                                               New Xml.Linq.XElement("periodType", timeIntervalValue),
                                               New Xml.Linq.XElement("categoryCombo",
                                                                    New Xml.Linq.XAttribute("id", categoryComboUid)),
                                               dataElements,
                                               countriesAndLabs))
        End Sub



        ''' <summary>
        ''' Name and short name get a "CALNEVIO - " prefix. The categoryCombo element is written only
        ''' when a combo UID is given, and existing ids are skipped.
        ''' </summary>
        Public Sub AppendDataElements(exportedDataElements As Dictionary(Of String, DataElementInfo), ByRef metadata As Xml.Linq.XElement)
            ' The dictionary key becomes the short name and FullName the name; aggregation, domain
            ' and value types are copied from DataElementInfo as given, and elements whose UID
            ' already exists are left untouched.
            Dim dataElementsNode = FindOrCreateNode("dataElements", metadata)
            For Each exportedDataElement In exportedDataElements
                If Not ElementExists(exportedDataElement.Value.UID, dataElementsNode) Then
                    Dim dataElement As New Xml.Linq.XElement("dataElement",
                                                                New Xml.Linq.XAttribute("name", "CALNEVIO - " & exportedDataElement.Value.FullName),
                                                                New Xml.Linq.XAttribute("id", exportedDataElement.Value.UID),
                                                                New Xml.Linq.XAttribute("shortName", "CALNEVIO - " & exportedDataElement.Key),
                                                                New Xml.Linq.XElement("aggregationType", exportedDataElement.Value.AggregationType),
                                                                New Xml.Linq.XElement("domainType", exportedDataElement.Value.DomainType),
                                                                New Xml.Linq.XElement("valueType", exportedDataElement.Value.ValueType))
                    If Not String.IsNullOrWhiteSpace(exportedDataElement.Value.CategoryComboUID) Then
                        dataElement.Add(New Xml.Linq.XElement("categoryCombo",
                                                                          New Xml.Linq.XAttribute("id", exportedDataElement.Value.CategoryComboUID)))

                    End If

                    dataElementsNode.Add(dataElement)
                End If
            Next

        End Sub

        ''' <summary>
        ''' Adds an event program without registration that covers every given organisation unit and
        ''' points to one program stage. An existing program with that UID is kept as it is,
        ''' including its organisation unit list.
        ''' </summary>
        Public Sub AppendProgram(countryAndLabUIDs As Dictionary(Of String, String), programName As String, programUid As String, programStageUid As String, ByRef metadata As Xml.Linq.XElement)
            Dim programMetadata = FindOrCreateNode("programs", metadata)
            If Not ElementExists(programUid, programMetadata) Then
                Dim countriesAndLabs As New Xml.Linq.XElement("organisationUnits")
                For Each item In countryAndLabUIDs
                    countriesAndLabs.Add(New Xml.Linq.XElement("organisationUnit",
                                                         New Xml.Linq.XAttribute("id", item.Value)))
                Next
                programMetadata.Add(New Xml.Linq.XElement("program",
                                                      New Xml.Linq.XAttribute("name", programName),
                                                      New Xml.Linq.XAttribute("id", programUid),
                                                      New Xml.Linq.XAttribute("shortName", programName),
                                                      New Xml.Linq.XElement("programType", "WITHOUT_REGISTRATION"),
                                                      countriesAndLabs,
                                                      New Xml.Linq.XElement("programStages",
                                                                            New Xml.Linq.XElement("programStage",
                                                                                                  New Xml.Linq.XAttribute("id", programStageUid)))))

            End If
        End Sub

        ''' <summary>
        ''' Adds a program stage that lists each exported data element by UID and refers back to its
        ''' program. It is skipped when the stage UID exists, so fields exported later are not added
        ''' to an existing stage.
        ''' </summary>
        Public Sub AppendProgramStage(programStageName As String, programUid As String, programStageUid As String, exportedDataElements As Dictionary(Of String, DataElementInfo), ByRef metadata As Xml.Linq.XElement)

            Dim programStagesMetadata = FindOrCreateNode("programStages", metadata)
            If Not ElementExists(programStageUid, programStagesMetadata) Then
                Dim dataElementsInProgramStage As New Xml.Linq.XElement("programStageDataElements")
                For Each exportedDataElement In exportedDataElements
                    dataElementsInProgramStage.Add(New Xml.Linq.XElement("programStageDataElement",
                                                                         New Xml.Linq.XElement("dataElement",
                                                                                               New Xml.Linq.XAttribute("id", exportedDataElement.Value.UID))))
                Next
                programStagesMetadata.Add(New Xml.Linq.XElement("programStage",
                                                   New Xml.Linq.XAttribute("name", programStageName),
                                                   New Xml.Linq.XAttribute("id", programStageUid),
                                                   New Xml.Linq.XElement("program",
                                                                         New Xml.Linq.XAttribute("id", programUid)),
                                                   dataElementsInProgramStage
                                                  ))


            End If

        End Sub

        ''' <summary>
        ''' Flattens each option's name and UID tuple to the UID alone and hands over to the
        ''' overload below, which needs only option ids.
        ''' </summary>
        Private Function AppendCategories(categories As Dictionary(Of String, String), dataDimensionType As String, dataDimension As String, categoryOptions As Dictionary(Of String, Dictionary(Of String, Tuple(Of String, String))), metadata As Xml.Linq.XElement) As Tuple(Of String, String)
            Dim reformattedCategoryOptions As New Dictionary(Of String, Dictionary(Of String, String))
            For Each key In categoryOptions.Keys
                Dim innerDict As New Dictionary(Of String, String)
                For Each innerKey In categoryOptions(key).Keys
                    innerDict.Add(innerKey, categoryOptions(key)(innerKey).Item2)
                Next
                reformattedCategoryOptions.Add(key, innerDict)
            Next
            Return AppendCategories(categories, dataDimensionType, dataDimension, reformattedCategoryOptions, metadata)
        End Function

        ''' <summary>
        ''' Writes each category not yet present with the ids of its options, then the category
        ''' combo grouping the categories, and returns the combo's name and UID. Every key in
        ''' categories must also be a key in categoryOptions or the lookup throws. An existing
        ''' category keeps its old option list even if new options have since been appended.
        ''' </summary>
        Private Function AppendCategories(categories As Dictionary(Of String, String), dataDimensionType As String, dataDimension As String, categoryOptions As Dictionary(Of String, Dictionary(Of String, String)), metadata As Xml.Linq.XElement) As Tuple(Of String, String)
            Dim categoriesNode = FindOrCreateNode("categories", metadata)
            For Each categoryName In categories.Keys
                If Not ElementExists(categories(categoryName), categoriesNode) Then
                    Dim categoryOptionsNode As New Xml.Linq.XElement("categoryOptions")
                    For Each categoryOption In categoryOptions(categoryName).Keys
                        categoryOptionsNode.Add(New Xml.Linq.XElement("categoryOption", New Xml.Linq.XAttribute("id", categoryOptions(categoryName)(categoryOption))))
                    Next
                    Dim shortName = categoryName
                    ' Specimen type categories are named by the hidden numeric field, matching the
                    ' formatted codes of their options.
                    If shortName = CommonFields.Specimen.SpecimenType Then
                        shortName = CommonFields.Hidden.SpecimenTypeNumeric
                    End If
                    Dim newCategory As New Xml.Linq.XElement("category",
                                                             New Xml.Linq.XAttribute("id", categories(categoryName)),
                                                             New Xml.Linq.XAttribute("name", shortName),
                                                             New Xml.Linq.XAttribute("code", shortName),
                                                             New Xml.Linq.XAttribute("shortName", shortName),
                                                             New Xml.Linq.XElement("dataDimensionType", dataDimensionType),
                                                             New Xml.Linq.XElement("dataDimension", dataDimension),
                                                             categoryOptionsNode)
                    categoriesNode.Add(newCategory)
                End If
            Next

            ' Combo name joins the category names in dictionary order with the specimen swap
            ' applied, and its UID is hashed from that name, so the same categories in the same
            ' order map to one combo. Example: categories A and B give the name A, B.
            Dim categoryComboName As String = String.Join(CombinationDisplayDelimiter, categories.Keys.Select(Function(k) If(k = CommonFields.Specimen.SpecimenType, CommonFields.Hidden.SpecimenTypeNumeric, k)))
            Dim categoryComboUid As String = GenerateUIDFromCode(categoryComboName, CodeTypes.CategoryCombination)

            'category combo
            Dim categoryCombosNode = FindOrCreateNode("categoryCombos", metadata)
            If Not ElementExists(categoryComboUid, categoryCombosNode) Then
                Dim categoriesNode2 As New Xml.Linq.XElement("categories")
                ' Categories appear in the combo in the dictionary's insertion order.
                For Each c In categories.Values
                    categoriesNode2.Add(New Xml.Linq.XElement("category", New Xml.Linq.XAttribute("id", c)))
                Next
                Dim categoryCombo As New Xml.Linq.XElement("categoryCombo",
                                                           New Xml.Linq.XAttribute("id", categoryComboUid),
                                                           New Xml.Linq.XAttribute("name", categoryComboName),
                                                           New Xml.Linq.XAttribute("code", categoryComboName),
                                                           New Xml.Linq.XElement("dataDimensionType", dataDimensionType),
                                                           categoriesNode2)
                categoryCombosNode.Add(categoryCombo)
            End If

            ' Callers use the UID to link option combos, data elements and data sets to this
            ' combo.
            Return New Tuple(Of String, String)(categoryComboName, categoryComboUid)
        End Function

        ''' <summary>
        ''' Writes a category option for every value not yet present. Its short name is the
        ''' formatted code and its name the translated text; a blank name falls back to the short
        ''' name plus [Blank]. Example: SEX with an empty value formats to SEX- and is named
        ''' SEX-[Blank].
        ''' </summary>
        Public Sub AppendCategoryOptions(categoryOptions As Dictionary(Of String, Dictionary(Of String, Tuple(Of String, String))), specimens As Specimen(), ByRef metadata As Xml.Linq.XElement)
            Dim categoryOptionsNode = FindOrCreateNode("categoryOptions", metadata)
            For Each categoryName In categoryOptions.Keys
                For Each codeValue In categoryOptions(categoryName).Keys
                    ' Item2 of each tuple is the UID the caller hashed from the same formatted
                    ' code, so it corresponds to the short name written here.
                    If Not ElementExists(categoryOptions(categoryName)(codeValue).Item2, categoryOptionsNode) Then
                        Dim shortName = GenerateFormattedCode(categoryName, codeValue, specimens)
                        Dim name = categoryOptions(categoryName)(codeValue).Item1
                        If String.IsNullOrWhiteSpace(name) Then
                            name = shortName & BlankCodeSubstitute
                        End If
                        Dim newCategoryOption As New Xml.Linq.XElement("categoryOption",
                                                                       New Xml.Linq.XAttribute("shortName", shortName),
                                                                       New Xml.Linq.XAttribute("id", categoryOptions(categoryName)(codeValue).Item2),
                                                                       New Xml.Linq.XAttribute("name", name),
                                                                       New Xml.Linq.XElement("publicAccess", "rwrw----")) 'all people have read/write access - able to run the app offline without log in)
                        categoryOptionsNode.Add(newCategoryOption)
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Writes each option combo not yet present: id from Item1, option ids from Item2 in list
        ''' order, name from Item3, and a link to the category combo. The dictionary key is the
        ''' combination code, used here only as the fallback name.
        ''' </summary>
        Private Sub AppendCategoryOptionCombos(combinations As Dictionary(Of String, Tuple(Of String, List(Of String), String)), categoryComboUid As String, metadata As Xml.Linq.XElement)
            Dim categoryOptionCombosNode = FindOrCreateNode("categoryOptionCombos", metadata)
            For Each combination In combinations
                If Not ElementExists(combination.Value.Item1, categoryOptionCombosNode) Then
                    Dim categoryOptionsNode As New Xml.Linq.XElement("categoryOptions")
                    For Each catOpt In combination.Value.Item2
                        categoryOptionsNode.Add(New Xml.Linq.XElement("categoryOption", New Xml.Linq.XAttribute("id", catOpt)))
                    Next

                    'if formattedName is blank then fall back to the key
                    Dim formattedName As String = combination.Value.Item3
                    If String.IsNullOrWhiteSpace(formattedName) Then
                        formattedName = combination.Key & BlankCodeSubstitute
                    End If

                    Dim newCatOptCombo As New Xml.Linq.XElement("categoryOptionCombo",
                                                                New Xml.Linq.XAttribute("id", combination.Value.Item1),
                                                                New Xml.Linq.XAttribute("name", formattedName),
                                                                New Xml.Linq.XElement("categoryCombo", New Xml.Linq.XAttribute("id", categoryComboUid)),
                                                                categoryOptionsNode)
                    categoryOptionCombosNode.Add(newCatOptCombo)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Exports one event per table row: each table column matching a lab field definition
        ''' becomes a tracker data element, and each row produces one CSV line per such column, all
        ''' sharing that row's random event UID. Metadata for units, data elements, program and
        ''' stage is saved before the events are written.
        ''' </summary>
        Public Sub IsolateListingExport(connection As SQLite.SQLiteConnection, tableName As String, dhis2Options As Options, g_LabDataFields As DataField())

            ' Clears the specimen caches so codes mapped in an earlier export with a different
            ' specimens list are not reused.
            SpecimenDescriptionLookup.Clear()
            SpecimenLocalCodeToNumericMap.Clear()

            Dim fields = TorroTec.SQLite_Database.GetTableSchema(connection, tableName, False)

            Dim exportedDataElements As New Dictionary(Of String, DataElementInfo)
            'Data elements (+generate uids)
            For fieldIndex = 1 To fields.Count - 1 'skip the first one indicating the rowIndex
                Dim field = fields.Item(fieldIndex)
                For labFieldIndex = 1 To g_LabDataFields.Count - 1 'skip rowIndex which is first = 0
                    ' Columns are matched to lab field definitions by database name; the first
                    ' match wins and columns without a match are not exported.
                    If g_LabDataFields(labFieldIndex).dbName = field.Key Then
                        ' The data element UID comes from the column name, so the same column
                        ' keeps its UID in every export.
                        Dim uid = GenerateUIDFromCode(field.Key, CodeTypes.DataElement)
                        Dim valueType As String
                        ' Text and antibiotic fields become text values, while dates and booleans
                        ' keep their type; any other field type aborts the export before any file
                        ' is written.
                        Select Case g_LabDataFields(labFieldIndex).dbType
                            Case FieldTypes.Text, FieldTypes.Antibiotic
                                valueType = DataElementValueTypes.Text
                            Case FieldTypes.Date_
                                valueType = DataElementValueTypes.Date_
                            Case FieldTypes.Boolean_
                                valueType = DataElementValueTypes.Boolean_
                            Case Else
                                Throw New NotSupportedException(g_LabDataFields(labFieldIndex).dbType)
                        End Select
                        ' Underscores in the description become spaces in the display name, and
                        ' the empty combo UID means no categoryCombo element is written.
                        exportedDataElements.Add(field.Key, New DataElementInfo(uid, g_LabDataFields(labFieldIndex).Description.Replace("_"c, " "c), DataElementAggregationTypes.None, DataElementDomainTypes.Tracker, valueType, ""))
                        Exit For
                    End If
                Next
            Next

            'create a dictionary of the columns and their new names
            Dim countryLabUIDs = GetDistinctCountryLabCombinations(connection, tableName)

            Dim metadata As Xml.Linq.XElement
            ' An existing metadata file is loaded and appended to, so units and elements from
            ' earlier exports remain and duplicates are skipped by id.
            If IO.File.Exists(dhis2Options.MetadataFileName) Then
                metadata = Xml.Linq.XElement.Parse(IO.File.ReadAllText(dhis2Options.MetadataFileName))
            Else
                metadata = New Xml.Linq.XElement(MetadataTag)

            End If

            ' Organisation units and data elements go in before the program and stage that refer
            ' to them.
            AppendOrganisationalUnits(dhis2Options, countryLabUIDs, metadata)
            AppendDataElements(exportedDataElements, metadata)
            ' Program and stage UIDs are fixed literals and must equal the ones written into every
            ' event line below.
            AppendProgram(countryLabUIDs, "CALNEVIO isolate listing", "bH84Kd0xtf3", "kLEv830JEMa", metadata)
            AppendProgramStage("CALNEVIO isolate listing", "bH84Kd0xtf3", "kLEv830JEMa", exportedDataElements, metadata)

            ' Metadata is saved before any event is written, so it is on disk even if writing
            ' events later fails.
            metadata.Save(dhis2Options.MetadataFileName)

            'events
            Using cmd As New SQLite.SQLiteCommand(String.Format("SELECT * FROM [{0}]", tableName), connection)
                Using dr = cmd.ExecuteReader
                    Using sw As New IO.StreamWriter(dhis2Options.OutputFileName1)
                        Dim headerLine As String = String.Join(Delimiter, EventsHeaders)
                        sw.WriteLine(headerLine)
                        Do While dr.Read
                            'needs a dhis2 uid
                            Dim eventUid As String = GenerateRandomUID()
                            ' Rebuilds the country and lab key the same way
                            ' GetDistinctCountryLabCombinations did so the lookup below finds the
                            ' unit UID: both values are trimmed here and upper-cased by
                            ' FormatCountryLabCode.
                            Dim countryLabKey = FormatCountryLabCode(NullSafeString(dr(CommonFields.Hidden.Country_A)).Trim, NullSafeString(dr(CommonFields.Hidden.Laboratory)).Trim)
                            Dim specimenDate As Date = NullSafeDate(dr(CommonFields.Specimen.SpecimenDate))
                            ' A row whose specimen date comes back as the default Date is skipped
                            ' entirely, with none of its values written.
                            If specimenDate = Nothing Then Continue Do
                            Dim currentTime = Date.Now.ToString(LongDateString)
                            ' Ten leading event fields: event UID, status COMPLETED, program,
                            ' stage, empty enrollment, unit UID, specimen date as event date,
                            ' current time as due date, and empty latitude and longitude.
                            Dim upToFirstDataElement As New List(Of String) From {eventUid, "COMPLETED", "bH84Kd0xtf3", "kLEv830JEMa", String.Empty, countryLabUIDs(countryLabKey), specimenDate.ToString(LongDateString), currentTime, String.Empty, String.Empty}
                            ' Five trailing fields: empty storedBy, providedElsewhere false,
                            ' completedDate set to now, and empty completedBy and geometry.
                            Dim afterDataElementAndValue As New List(Of String) From {String.Empty, "false", currentTime, String.Empty, String.Empty}
                            For fieldIndex = 0 To dr.FieldCount - 1
                                Dim fieldName = dr.GetName(fieldIndex)
                                ' Only columns registered as exported data elements are written,
                                ' and the row index column is skipped even if registered.
                                If fieldName = ManipulationLibrary.RowIndexColumnName OrElse Not exportedDataElements.ContainsKey(fieldName) Then Continue For
                                Dim fieldValue As String
                                ' Date columns are written in the long format or as empty text,
                                ' booleans as true or false, and everything else as text passed
                                ' through Quote with the comma delimiter.
                                If dr.GetFieldType(fieldIndex) Is GetType(Date) Then
                                    Dim tmpDate = NullSafeDate(dr(fieldIndex))
                                    If tmpDate = Nothing Then
                                        fieldValue = String.Empty
                                    Else
                                        fieldValue = tmpDate.ToString(LongDateString)
                                    End If
                                ElseIf dr.GetFieldType(fieldIndex) Is GetType(Boolean) Then
                                    Dim b = NullSafeBool(dr(fieldIndex))
                                    If b Then
                                        fieldValue = TrueValueFormatted
                                    Else
                                        fieldValue = FalseValueFormatted
                                    End If
                                Else
                                    fieldValue = NullSafeString(dr(fieldIndex)).Quote(Delimiter)
                                End If
                                ' 10 + 2 + 5 = 17 fields, lining up with EventsHeaders.
                                Dim line As String = String.Join(Delimiter, upToFirstDataElement.Concat({exportedDataElements(fieldName).UID, fieldValue}).Concat(afterDataElementAndValue))
                                sw.WriteLine(line)
                            Next

                        Loop
                    End Using
                End Using
            End Using

        End Sub

        ''' <summary>
        ''' Exports counts from a summary table whose row variables sit in columns CODE1 to CODE3
        ''' and whose counts sit in COLUMN1 onward, one column per period. Metadata describes the
        ''' row variables as attribute categories, the lab (when it is a row variable) as separate
        ''' organisation units, and a data set with two count elements; the data file holds one
        ''' aggregate line per row and period with a count above zero.
        ''' </summary>
        Public Sub IsolateSummaryExport(connection As SQLite.SQLiteConnection, tableName As String, dhis2Options As Options, allOrganismsTable As DataTable, specimens As Specimen(), outputDataFileName As String, countryCode As String, labCode As String, rowVariable1 As String, rowVariable2 As String, rowVariable3 As String, columnVariableInterval As String, numberOfSummaryColumns As Integer, lowestDate As Date, numberOfPatients As Boolean)

            SpecimenDescriptionLookup.Clear() 'just incase
            SpecimenLocalCodeToNumericMap.Clear()

            'EXPORT METADATA
            'EXPORT METADATA
            'EXPORT METADATA
            Dim dataElements As New Dictionary(Of String, DataElementInfo)

            'Data elements (+generate uids)
            dataElements.Add("Number of isolates", New DataElementInfo("u3krOqNc830", "Number of isolates", DataElementAggregationTypes.Sum, DataElementDomainTypes.Aggregate, DataElementValueTypes.Number, ""))
            ' Both count elements are written to metadata and linked to the data set;
            ' numberOfPatients only decides which of the two UIDs the data lines carry.
            dataElements.Add("Number of patients", New DataElementInfo("WgoqYc962Me", "Number of patients", DataElementAggregationTypes.Sum, DataElementDomainTypes.Aggregate, DataElementValueTypes.Number, ""))

            Dim numberOfDataElementUid As String
            If numberOfPatients Then
                numberOfDataElementUid = "WgoqYc962Me"
            Else
                numberOfDataElementUid = "u3krOqNc830"
            End If

            'read the variables into sub-queries
            Dim countryLabIsRowVariable As Boolean = False

            Dim countryLab As Tuple(Of String, String) = Nothing 'if the rowvariables include country/lab then we will use this to split the output but reduce the row variables for the rest

            ' Each tuple pairs a table column alias CODEn with the variable it holds. A third
            ' variable is taken only when a second exists, while the first is added even if blank.
            Dim rowVariables As New List(Of Tuple(Of String, String))
            rowVariables.Add(New Tuple(Of String, String)("CODE1", rowVariable1))
            If Not String.IsNullOrWhiteSpace(rowVariable2) Then
                rowVariables.Add(New Tuple(Of String, String)("CODE2", rowVariable2))
                If Not String.IsNullOrWhiteSpace(rowVariable3) Then
                    rowVariables.Add(New Tuple(Of String, String)("CODE3", rowVariable3))
                End If
            End If

            ' When the organism is among the row variables, option combo names use looked-up
            ' descriptions instead of raw codes.
            Dim organismIsRowVariable As Boolean = rowVariables.Any(Function(r) r.Item2 = CommonFields.Microbiology.Organism)

            'defined up here b/c the data value block also uses it
            'same country, same lab for all rows unless the lab is a row variable
            Dim orgUnit As String = FormatCountryLabCode(countryCode, labCode)
            ' The supplied country and lab give the organisation unit used for every data line
            ' unless the lab is a row variable.
            Dim orgUnitUid As String = GenerateUIDFromCode(orgUnit, CodeTypes.CountryLab)
            Dim countryLabUIDs As New Dictionary(Of String, String)
            ' When the lab is a row variable it is removed from the category variables, and each
            ' distinct lab value becomes its own organisation unit under the supplied country
            ' code.
            If rowVariables.Any(Function(r) r.Item2 = CommonFields.Hidden.Laboratory) Then
                'need to split the values into their own orgunit category
                countryLabIsRowVariable = True
                countryLab = rowVariables.First(Function(r) r.Item2 = CommonFields.Hidden.Laboratory)
                rowVariables.Remove(countryLab)
                ' Lab values are trimmed and lower-cased in SQL and upper-cased again by
                ' FormatCountryLabCode, so these keys match those rebuilt for each data row below.
                Using cmd As New SQLite.SQLiteCommand(String.Format("SELECT DISTINCT trim(lower(coalesce([{0}], ''))) AS [{0}] FROM [{1}]", countryLab.Item1, tableName), connection)
                    Using dr = cmd.ExecuteReader
                        Do While dr.Read
                            Dim labName = NullSafeString(dr(countryLab.Item1))
                            Dim countryLabCode = FormatCountryLabCode(countryCode, labName)
                            Dim countryLabUid = GenerateUIDFromCode(countryLabCode, CodeTypes.CountryLab)
                            countryLabUIDs.Add(countryLabCode, countryLabUid)
                        Loop
                    End Using
                End Using
            Else
                countryLabUIDs.Add(orgUnit, orgUnitUid)
            End If

            Dim metadata As Xml.Linq.XElement
            If IO.File.Exists(dhis2Options.MetadataFileName) Then
                metadata = Xml.Linq.XElement.Parse(IO.File.ReadAllText(dhis2Options.MetadataFileName))
            Else
                metadata = New Xml.Linq.XElement(MetadataTag)

            End If

            AppendOrganisationalUnits(dhis2Options, countryLabUIDs, metadata)

            'Data elements (+generate uids)
            AppendDataElements(dataElements, metadata)

            'Categories / Combos (do it row by row)
            Dim attributeCombinations As New Dictionary(Of String, Tuple(Of String, List(Of String), String))
            Dim attributeCategoryComboName As String
            Dim attributeCategoryComboUid As String
            ' With no remaining row variables no attribute categories are written and the data
            ' lines carry an empty attribute combo.
            If rowVariables.Count > 0 Then
                Dim categoryOptions As New Dictionary(Of String, Dictionary(Of String, Tuple(Of String, String))) 'category -> categoryOption
                'The categoryOption is a tuple of Name, UID
                For Each rowVariable In rowVariables
                    ' Distinct, trimmed, lower-cased values of one row variable, with NULL
                    ' becoming empty text; the alias is the variable name so the reader can fetch
                    ' by it.
                    Using cmd As New SQLite.SQLiteCommand(String.Format("SELECT DISTINCT trim(lower(coalesce([{0}], ''))) AS [{1}] FROM [{2}]", rowVariable.Item1, rowVariable.Item2, tableName), connection)
                        Using dr = cmd.ExecuteReader
                            Do While dr.Read
                                Dim catOpt = NullSafeString(dr(rowVariable.Item2))
                                ' The option UID is hashed from the formatted code, so the same
                                ' value of the same variable gets the same option UID in every
                                ' export.
                                Dim formattedCatOpt = GenerateFormattedCode(rowVariable.Item2, catOpt, specimens)
                                Dim catOptUid As String = GenerateUIDFromCode(formattedCatOpt, CodeTypes.CategoryOption)
                                Dim catOptTranslatedText As String
                                ' Display text is the organism name, the specimen English name or
                                ' the raw value; a row variable of the numeric specimen type is
                                ' refused.
                                Select Case rowVariable.Item2
                                    Case CommonFields.Microbiology.Organism
                                        catOptTranslatedText = GetOrganismDescription(catOpt, allOrganismsTable)
                                    Case CommonFields.Specimen.SpecimenType
                                        catOptTranslatedText = GetSpecimenDescription(catOpt, specimens)
                                    Case CommonFields.Hidden.SpecimenTypeNumeric
                                        Throw New NotImplementedException("Spec type numeric")
                                    Case Else
                                        catOptTranslatedText = catOpt
                                End Select
                                ' categoryOptions maps variable name to value to a tuple of
                                ' display text and option UID.
                                If categoryOptions.ContainsKey(rowVariable.Item2) Then
                                    categoryOptions(rowVariable.Item2).Add(catOpt, New Tuple(Of String, String)(catOptTranslatedText, catOptUid))
                                Else
                                    Dim newBit As New Dictionary(Of String, Tuple(Of String, String)) From {
                                        {catOpt, New Tuple(Of String, String)(catOptTranslatedText, catOptUid)}
                                    }
                                    categoryOptions.Add(rowVariable.Item2, newBit)
                                End If
                            Loop
                        End Using
                    End Using
                Next

                'attribute categories
                Dim attributeCategories As New Dictionary(Of String, String)
                ' Category UIDs come from the variable name alone, so a variable keeps the same
                ' category across exports.
                For rowIndex = 0 To rowVariables.Count - 1
                    Dim categoryName = rowVariables(rowIndex).Item2
                    Dim categoryUid = GenerateUIDFromCode(rowVariables(rowIndex).Item2, CodeTypes.Category)
                    attributeCategories.Add(categoryName, categoryUid)
                Next

                'default cat combos
                Using cmd As New SQLite.SQLiteCommand(String.Format(
                                                  "SELECT DISTINCT {0} FROM [{1}] ORDER BY {2}",
                                                  String.Join(CombinationDisplayDelimiter, rowVariables.Select(Function(r) String.Format("trim(lower(coalesce([{0}], ''))) AS [{1}]", r.Item1, r.Item2))),
                                                  tableName,
                                                  String.Join(CombinationDisplayDelimiter, rowVariables.Select(Function(r) String.Format("trim(lower(coalesce([{0}], '')))", r.Item1)))),
                                                      connection)
                    ' Each distinct combination of row values, normalised with the same trim,
                    ' lower and coalesce as above so every value is a key in categoryOptions,
                    ' becomes one category option combo.
                    Using dr = cmd.ExecuteReader
                        Do While dr.Read
                            Dim values As New Dictionary(Of String, Tuple(Of String, String))
                            For Each rowVariable In rowVariables
                                Dim val = NullSafeString(dr(rowVariable.Item2))
                                ' values maps variable name to raw value and option UID; the
                                ' option lookup throws if a value was not collected above.
                                values.Add(rowVariable.Item2, New Tuple(Of String, String)(val, categoryOptions(rowVariable.Item2)(val).Item2))
                            Next

                            ' The combination code, for example SEX-m, AGE-15, is both the
                            ' dictionary key used later to find the combo for each data row and
                            ' the text hashed into the combo UID.
                            Dim categoryOptionComboCode As String = GenerateCombinationCode(rowVariables, values, specimens)
                            Dim categoryOptionComboUid As String = GenerateUIDFromCode(categoryOptionComboCode, CodeTypes.CategoryOptionCombination)
                            Dim name As String
                            If organismIsRowVariable Then
                                name = GenerateCombinationDescription(rowVariables, values, allOrganismsTable, specimens)
                            Else
                                name = categoryOptionComboCode
                            End If
                            ' Option UIDs are taken in the order values was filled, which follows
                            ' rowVariables and so the category order of the combo.
                            Dim newComb As New Tuple(Of String, List(Of String), String)(categoryOptionComboUid, values.Values.Select(Function(k) k.Item2).ToList, name)
                            attributeCombinations.Add(categoryOptionComboCode, newComb)
                        Loop

                    End Using
                End Using

                'Attribute categories, categoryOptions, categoryOptionCombo
                AppendCategoryOptions(categoryOptions, specimens, metadata)
                ' Options first, then categories and combo, then option combos that point at the
                ' combo UID returned here.
                Dim attributeCategoryCombination = AppendCategories(attributeCategories, DataDimensionTypes.Attribute, TrueValueFormatted, categoryOptions, metadata)
                attributeCategoryComboName = attributeCategoryCombination.Item1
                attributeCategoryComboUid = attributeCategoryCombination.Item2
                AppendCategoryOptionCombos(attributeCombinations, attributeCategoryCombination.Item2, metadata)
            Else
                ' Without attribute categories the combo name only feeds the data set name, and
                ' the empty UID is passed on as the data set's combo.
                attributeCategoryComboName = String.Format("Rows - {0}", CommonFields.Hidden.Laboratory)
                attributeCategoryComboUid = String.Empty
            End If

            'Data set
            'data sets - numbers / patients
            Dim dataSetName As String = String.Format("{0} - {1}", "CALNEVIO Isolate Summary", attributeCategoryComboName)
            ' Example: combo name "A, B" gives the short name "CALNEVIO_ISO_SUM_A,B", and "Rows - X"
            ' gives "CALNEVIO_ISO_SUM_X". The data set UID is hashed from this short name.
            Dim dataSetShortName As String = String.Format("CALNEVIO_ISO_SUM_{0}", attributeCategoryComboName.Replace("Rows - ", String.Empty).Replace(" ", String.Empty))
            ' Both count elements are linked to the data set whichever one this export fills.
            AppendDataSets(dataSetName, dataSetShortName, countryLabUIDs, columnVariableInterval, attributeCategoryComboUid, New List(Of String) From {"u3krOqNc830", "WgoqYc962Me"}, metadata)

            'need to generate every column in advance so we can write them all in to the cat combo
            metadata.Save(dhis2Options.MetadataFileName)

            'data
            Dim dateFormatter As String = String.Empty
            ' Base text for each period column: day for daily, year for weekly, quarterly and
            ' yearly (week or quarter appended below), and year-month for monthly.
            Select Case columnVariableInterval
                Case "d"
                    dateFormatter = ShortDateStringCompact
                Case "w", "q", "yyyy"
                    dateFormatter = YearString
                Case "m"
                    dateFormatter = YearAndMonth
                Case Else
                    Throw New NotImplementedException("Column variable interval: " & columnVariableInterval)
            End Select

            'export the date ranges as the header
            Dim dt As Date = lowestDate
            ' Maps COLUMNn to period text by stepping from lowestDate one interval per column.
            ' Example, quarterly starting in month 11 of year Y: COLUMN1 is YQ4, then three months
            ' later COLUMN2 is the next year followed by Q1.
            Dim columnDict As New Dictionary(Of String, String)
            For colCount = 1 To numberOfSummaryColumns
                Dim dictKey As String = String.Format("COLUMN{0}", colCount.ToInvariant)
                columnDict.Add(dictKey, dt.ToInvarientString(dateFormatter))
                Select Case columnVariableInterval
                    Case "d"
                        dt = dt.AddDays(1)
                    Case "w"
                        ' The week number uses the invariant culture's calendar, week rule and
                        ' first day of week.
                        Dim weekNo = Globalization.CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(dt, Globalization.CultureInfo.InvariantCulture.DateTimeFormat.CalendarWeekRule, Globalization.CultureInfo.InvariantCulture.DateTimeFormat.FirstDayOfWeek)
                        ' Week 53: the current column is dropped and the previous column's key is
                        ' replaced by a combined key COLUMNp|COLUMNn keeping the previous period
                        ' text; the SELECT below adds both columns together under the first name,
                        ' so week 53 counts are reported in the preceding week's period.
                        If weekNo = 53 Then
                            'replace the dict entry - will break unless we check this
                            columnDict.Remove(dictKey)
                            'get the previous dict entry and add a year
                            Dim prevKey As String = String.Format("COLUMN{0}", colCount - 1)
                            Dim prevVal = columnDict(prevKey)
                            'overwrite it
                            columnDict.Remove(prevKey)
                            Dim newStr As String = String.Join("|", {prevKey, dictKey})
                            columnDict.Add(newStr, prevVal)
                        Else
                            ' Any other week gets W and its number appended to the year text, e.g.
                            ' year followed by W16.
                            columnDict(dictKey) &= String.Format("W{0}", weekNo)
                        End If
                        ' Weekly columns advance seven days, so each column's date stays on the
                        ' same weekday.
                        dt = dt.AddDays(7)
                    Case "m"
                        dt = dt.AddMonths(1)
                    Case "q"
                        ' The quarter comes from the column's own start date before stepping three
                        ' months.
                        columnDict(dictKey) &= String.Format("Q{0}", GetQuarterNumber(dt).ToInvariant())
                        dt = dt.AddMonths(3)
                    Case "yyyy"
                        dt = dt.AddYears(1)
                    Case Else
                        Throw New NotImplementedException("Column variable interval: " & columnVariableInterval)
                End Select
            Next

            ' Extra selected columns that are not categories: the lab alias when the lab is a row
            ' variable, needed to pick each row's unit.
            Dim categoryFields As New List(Of Tuple(Of String, String))
            If countryLabIsRowVariable Then
                categoryFields.Add(countryLab)
            End If

            ' One timestamp for the lastupdated column of every data line.
            Dim currentTime As String = DateTime.Now.ToString(LongDateString)

            ' Selects each row variable trimmed and lower-cased under its CODEn alias, then every
            ' period column. Example for a merged key: coalesce([COLUMN1], 0) +
            ' coalesce([COLUMN2], 0) AS [COLUMN1].
            Dim selectStatement As String = String.Format("SELECT {0}, {1} FROM [{2}]",
                                                               String.Join(CombinationDisplayDelimiter, rowVariables.Concat(categoryFields).Select(Function(r) String.Format("trim(lower(coalesce([{0}], ''))) AS [{0}]", r.Item1))),
                                                               String.Join(CombinationDisplayDelimiter, columnDict.Keys.Select(Function(c)
                                                                                                                                  If c.Contains("|") Then
                                                                                                                                      Dim compArr = c.Split("|"c)
                                                                                                                                      Return String.Format("{0} AS [{1}]", String.Join(" + ", compArr.Select(Function(subComp) String.Format("coalesce([{0}], 0)", subComp))), compArr(0))
                                                                                                                                  Else
                                                                                                                                      Return String.Format("[{0}]", c)
                                                                                                                                  End If
                                                                                                                              End Function)),
                                                               tableName)
            Using cmd As New SQLite.SQLiteCommand(selectStatement, connection)

                'every col

                Dim values As New Dictionary(Of String, Tuple(Of String, String))
                ' Unlike the other exports, the data file name comes from the outputDataFileName
                ' parameter rather than from the options.
                Using sw As New IO.StreamWriter(outputDataFileName)
                    sw.WriteLine(String.Join(Delimiter, AggregateDataHeaders))

                    Using dr = cmd.ExecuteReader
                        Dim attributeCombo As String = String.Empty
                        Do While dr.Read
                            ' Rebuilds the combination code from this row's values, normalised as
                            ' in the distinct query, and looks up the option combo UID made for it
                            ' in metadata; the lookup throws if the combination was not seen.
                            If rowVariables.Count > 0 Then
                                For Each rowVar In rowVariables
                                    ' Keyed by variable name but read from the alias column; the
                                    ' option UID is not needed to build the code, so it is left
                                    ' empty.
                                    values.Add(rowVar.Item2, New Tuple(Of String, String)(NullSafeString(dr(rowVar.Item1)), String.Empty))
                                Next
                                Dim catOptCombName = GenerateCombinationCode(rowVariables, values, specimens)
                                attributeCombo = attributeCombinations(catOptCombName).Item1
                            End If

                            ' With the lab as a row variable, each row's own lab picks its
                            ' organisation unit UID.
                            If countryLabIsRowVariable Then
                                Dim countryLabKey = FormatCountryLabCode(countryCode, NullSafeString(dr(countryLab.Item1)))
                                orgUnitUid = countryLabUIDs(countryLabKey)
                            End If

                            ' For a merged week key the count is read from the first column name,
                            ' the alias the SELECT gave the summed value.
                            For Each c In columnDict
                                Dim colName = c.Key
                                If colName.Contains("|") Then
                                    colName = colName.Split("|"c).First
                                End If

                                Dim numTested As Long = NullSafeLong(dr(colName), 0)
                                ' Zero or missing counts write no line; a missing value reads as
                                ' 0.
                                If numTested > 0 Then
                                    ' Eleven fields: chosen element, period text, unit, default
                                    ' option combo, attribute combo, count, empty storedby, time,
                                    ' empty comment, followup false, empty deleted.
                                    sw.WriteLine(String.Join(Delimiter, {numberOfDataElementUid, c.Value, orgUnitUid, DefaultOptionComboUid, attributeCombo, numTested.ToInvariant, String.Empty, currentTime, String.Empty, FalseValueFormatted, String.Empty}))
                                End If
                            Next
                            ' values is reused across rows and must be cleared, or the next row's
                            ' Add would throw on a repeated key.
                            values.Clear()
                        Loop
                    End Using

                End Using
            End Using


        End Sub

        ''' <summary>
        ''' Exports tested and summary-type counts per antibiotic from a table that has, for each
        ''' lab drug, an S column and an N column, plus the organism column, CODEn row variable
        ''' columns and DESCRIPTn period text. Organism and at most one other row variable become
        ''' attribute categories, the antibiotics become a disaggregation category on both data
        ''' elements, and the specimen-date row variable supplies the period.
        ''' </summary>
        Public Sub PercentSusceptibilitySummaryExport(connection As SQLite.SQLiteConnection, tableName As String, dhis2Options As Options, allOrganismsTable As DataTable, specimens As Specimen(), countryCode As String, labCode As String, summaryType As SusceptibilitySummaryTypes, g_LabDrugs As Drug(), rowVariable1 As String, rowVariable1TimeInterval As String, rowVariable2 As String, rowVariable2TimeInterval As String)

            SpecimenDescriptionLookup.Clear() 'just incase
            SpecimenLocalCodeToNumericMap.Clear()

            Dim countryLabIsRowVariable As Boolean
            Dim rowVariables As New List(Of Tuple(Of String, String))
            Dim countryLabVariable As Tuple(Of String, String) = Nothing
            Dim countryLabUIDs As New Dictionary(Of String, String)
            Dim orgUnitCode As String
            Dim orgUnit As String = String.Empty
            ' When the lab is either row variable, each distinct lab value becomes an organisation
            ' unit and no other row variable is turned into a category.
            If rowVariable1 = CommonFields.Hidden.Laboratory OrElse rowVariable2 = CommonFields.Hidden.Laboratory Then
                countryLabIsRowVariable = True
                If rowVariable1 = CommonFields.Hidden.Laboratory Then
                    countryLabVariable = New Tuple(Of String, String)("CODE1", rowVariable1)
                Else
                    countryLabVariable = New Tuple(Of String, String)("CODE2", rowVariable2)
                End If

                ' Lab values are trimmed and lower-cased in SQL and upper-cased by
                ' FormatCountryLabCode, so the unit keys ignore case.
                Using cmd As New SQLite.SQLiteCommand(String.Format("SELECT DISTINCT trim(lower(coalesce([{0}], ''))) AS [{0}] FROM [{1}]", countryLabVariable.Item1, tableName), connection)
                    Using dr = cmd.ExecuteReader
                        Do While dr.Read
                            Dim labName = NullSafeString(dr(countryLabVariable.Item1))
                            Dim countryLabCode = FormatCountryLabCode(countryCode, labName)
                            Dim countryLabUID = GenerateUIDFromCode(countryLabCode, CodeTypes.CountryLab)
                            countryLabUIDs.Add(countryLabCode, countryLabUID)
                        Loop
                    End Using
                End Using

            Else
                countryLabIsRowVariable = False
                'same country, same lab for all rows
                orgUnitCode = FormatCountryLabCode(countryCode, labCode)
                orgUnit = GenerateUIDFromCode(orgUnitCode, CodeTypes.CountryLab)
                countryLabUIDs.Add(orgUnitCode, orgUnit)
                ' At most one non-date row variable is kept: the first when it is not the specimen
                ' date, otherwise the second when present and not the specimen date.
                If rowVariable1 <> CommonFields.Specimen.SpecimenDate Then
                    rowVariables.Add(New Tuple(Of String, String)("CODE1", rowVariable1))
                ElseIf rowVariable2 <> CommonFields.Specimen.SpecimenDate AndAlso Not String.IsNullOrWhiteSpace(rowVariable2) Then
                    rowVariables.Add(New Tuple(Of String, String)("CODE2", rowVariable2))
                End If
            End If


            Dim descriptionVariableName As String = String.Empty
            Dim rowVariableAsDateInterval As String = String.Empty
            ' Whichever row variable is the specimen date names the DESCRIPTn column holding
            ' period text and gives the interval used to parse it and to set the data set's period
            ' type.
            If rowVariable1 = CommonFields.Specimen.SpecimenDate Then
                descriptionVariableName = "DESCRIPT1"
                rowVariableAsDateInterval = rowVariable1TimeInterval
            ElseIf rowVariable2 = CommonFields.Specimen.SpecimenDate Then
                descriptionVariableName = "DESCRIPT2"
                rowVariableAsDateInterval = rowVariable2TimeInterval
            End If


            'Organism options
            Dim programStageCategoryOptions As New Dictionary(Of String, Dictionary(Of String, Tuple(Of String, String))) 'category -> categoryOption
            'The categoryOption is a tuple of Name, UID
            Using cmd As New SQLite.SQLiteCommand(String.Format("SELECT DISTINCT trim(lower(coalesce([{0}], ''))) AS [{0}] FROM [{1}]", CommonFields.Microbiology.Organism, tableName), connection)
                ' Every distinct organism code, trimmed and lower-cased, becomes an option of the
                ' organism category, with its looked-up name as display text.
                Using dr = cmd.ExecuteReader
                    Do While dr.Read
                        Dim organism = NullSafeString(dr(CommonFields.Microbiology.Organism))
                        ' The organism's formatted code is the organism field name, a hyphen, then
                        ' the code; that text is hashed into the option UID.
                        Dim codedOrganism = GenerateFormattedCode(CommonFields.Microbiology.Organism, organism, specimens)
                        Dim organismUid As String = GenerateUIDFromCode(codedOrganism, CodeTypes.CategoryOption)
                        Dim organismTranslatedText = GetOrganismDescription(organism, allOrganismsTable)
                        If programStageCategoryOptions.ContainsKey(CommonFields.Microbiology.Organism) Then
                            programStageCategoryOptions(CommonFields.Microbiology.Organism).Add(organism, New Tuple(Of String, String)(organismTranslatedText, organismUid))
                        Else
                            Dim newBit As New Dictionary(Of String, Tuple(Of String, String)) From {
                                {organism, New Tuple(Of String, String)(organismTranslatedText, organismUid)}
                            }
                            programStageCategoryOptions.Add(CommonFields.Microbiology.Organism, newBit)
                        End If
                    Loop
                End Using
            End Using

            ' The kept row variable, if any, gets options the same way, described by specimen
            ' English name for specimen types and by raw value otherwise.
            If rowVariables.Count = 1 Then
                Dim catName = rowVariables(0).Item1
                Dim varName = rowVariables(0).Item2
                Using cmd As New SQLite.SQLiteCommand(String.Format("SELECT DISTINCT trim(lower(coalesce([{0}], ''))) AS [{0}] FROM [{1}]", catName, tableName), connection)
                    Using dr = cmd.ExecuteReader
                        Do While dr.Read
                            Dim catOpt = NullSafeString(dr(catName))
                            Dim formattedCatOpt = GenerateFormattedCode(varName, catOpt, specimens)
                            Dim catOptUid As String = GenerateUIDFromCode(formattedCatOpt, CodeTypes.CategoryOption)
                            Dim catOptTranslatedText As String
                            Select Case rowVariables(0).Item2
                                Case CommonFields.Specimen.SpecimenType
                                    catOptTranslatedText = GetSpecimenDescription(catOpt, specimens)
                                Case Else
                                    catOptTranslatedText = catOpt
                            End Select
                            If programStageCategoryOptions.ContainsKey(varName) Then
                                programStageCategoryOptions(varName).Add(catOpt, New Tuple(Of String, String)(catOptTranslatedText, catOptUid))
                            Else
                                Dim newBit As New Dictionary(Of String, Tuple(Of String, String)) From {
                                    {catOpt, New Tuple(Of String, String)(catOptTranslatedText, catOptUid)}
                                }
                                programStageCategoryOptions.Add(varName, newBit)
                            End If
                        Loop
                    End Using
                End Using
            End If

            'attribute categories
            Dim attributeCategories As New Dictionary(Of String, String)
            ' Variables for the attribute combinations: organism first, whose column and variable
            ' share a name, then the kept row variable. This order fixes the combination codes and
            ' must match the lookup in the data loop.
            Dim programStageRowVariables As New List(Of Tuple(Of String, String)) From {
                New Tuple(Of String, String)(CommonFields.Microbiology.Organism, CommonFields.Microbiology.Organism)
            }
            Dim organismCategoryUid = GenerateUIDFromCode(CommonFields.Microbiology.Organism, CodeTypes.Category)
            attributeCategories.Add(CommonFields.Microbiology.Organism, organismCategoryUid)
            If rowVariables.Count = 1 Then
                Dim rowVariableCode = GenerateUIDFromCode(rowVariables(0).Item2, CodeTypes.Category)
                attributeCategories.Add(rowVariables(0).Item2, rowVariableCode)
                programStageRowVariables.Add(rowVariables(0))
            End If

            'default cat combos
            Dim programStageCategoryOptionCombos As New Dictionary(Of String, Tuple(Of String, List(Of String), String))
            ' Each distinct organism and row variable combination becomes an attribute option
            ' combo named with descriptions.
            Using cmd As New SQLite.SQLiteCommand(String.Format(
                                                  "SELECT DISTINCT {0} FROM [{2}] ORDER BY {1}",
                                                  String.Join(CombinationDisplayDelimiter, programStageRowVariables.Select(Function(r) String.Format("trim(lower(coalesce([{0}], ''))) AS [{1}]", r.Item1, r.Item2))),
                                                  String.Join(CombinationDisplayDelimiter, programStageRowVariables.Select(Function(r) String.Format("trim(lower(coalesce([{0}], '')))", r.Item1))),
                                                  tableName),
                                                  connection)
                Using dr = cmd.ExecuteReader
                    Dim values As New Dictionary(Of String, Tuple(Of String, String))
                    Do While dr.Read

                        For Each rowVariable In programStageRowVariables
                            Dim val = NullSafeString(dr(rowVariable.Item2))
                            ' Throws if a value was not collected by the distinct queries above;
                            ' both use the same trim, lower and coalesce.
                            values.Add(rowVariable.Item2, New Tuple(Of String, String)(val, programStageCategoryOptions(rowVariable.Item2)(val).Item2))
                        Next

                        Dim categoryOptionComboCode As String = GenerateCombinationCode(programStageRowVariables, values, specimens)
                        Dim categoryOptionComboUid As String = GenerateUIDFromCode(categoryOptionComboCode, CodeTypes.CategoryOptionCombination)
                        Dim name As String = GenerateCombinationDescription(programStageRowVariables, values, allOrganismsTable, specimens)
                        Dim newComb As New Tuple(Of String, List(Of String), String)(categoryOptionComboUid, values.Values.Select(Function(k) k.Item2).ToList, name)
                        programStageCategoryOptionCombos.Add(categoryOptionComboCode, newComb)
                        ' Cleared per row because values is reused.
                        values.Clear()
                    Loop

                End Using
            End Using


            Dim susceptibilityValueCategoryOptions As New Dictionary(Of String, Dictionary(Of String, Tuple(Of String, String))) 'category -> categoryOption
            ' Every lab drug after index 0 becomes an option of the antibiotic category, with the
            ' drug code as display text and FieldTypes.Antibiotic as the variable name in the
            ' formatted code. A repeated drug code would throw on Add.
            For Each labDrug In g_LabDrugs.Skip(1)
                Dim drugCode = labDrug.DrugCodeComplete
                Dim codedDrug = GenerateFormattedCode(FieldTypes.Antibiotic, drugCode, specimens)
                Dim drugUid As String = GenerateUIDFromCode(codedDrug, CodeTypes.CategoryOption)
                If susceptibilityValueCategoryOptions.ContainsKey(FieldTypes.Antibiotic) Then
                    susceptibilityValueCategoryOptions(FieldTypes.Antibiotic).Add(drugCode, New Tuple(Of String, String)(drugCode, drugUid))
                Else
                    Dim newBit As New Dictionary(Of String, Tuple(Of String, String)) From {
                        {drugCode, New Tuple(Of String, String)(drugCode, drugUid)}
                    }
                    susceptibilityValueCategoryOptions.Add(FieldTypes.Antibiotic, newBit)
                End If
            Next

            Dim antibioticCategories As New Dictionary(Of String, String)
            Dim antibioticsCategoryUid As String = GenerateUIDFromCode(FieldTypes.Antibiotic, CodeTypes.Category)
            antibioticCategories.Add(FieldTypes.Antibiotic, antibioticsCategoryUid)

            Dim susceptibilityValueCategoryOptionCombos As New Dictionary(Of String, Tuple(Of String, List(Of String), String))
            ' One option combo per drug, keyed and named by its formatted code; the data loop
            ' rebuilds that formatted code to find the combo.
            For Each labDrugObject In g_LabDrugs.Skip(1)
                Dim values As New Dictionary(Of String, Tuple(Of String, String))

                Dim rowVar = labDrugObject.DrugCodeComplete
                values.Add(FieldTypes.Antibiotic, New Tuple(Of String, String)(rowVar, susceptibilityValueCategoryOptions(FieldTypes.Antibiotic)(rowVar).Item2))

                Dim formattedname = GenerateFormattedCode(FieldTypes.Antibiotic, values(FieldTypes.Antibiotic).Item1, specimens)
                Dim categoryOptionComboUid = GenerateUIDFromCode(formattedname, CodeTypes.CategoryOptionCombination)
                Dim newComb As New Tuple(Of String, List(Of String), String)(categoryOptionComboUid, values.Values.Select(Function(k) k.Item2).ToList, formattedname)
                susceptibilityValueCategoryOptionCombos.Add(formattedname, newComb)
            Next

            'DHIS Country Lab , rows, attribute category (antibiotic & specimen), disag - rows (different for every rowvar)

            Dim metadata As Xml.Linq.XElement
            ' Existing metadata is loaded and appended to, as in the other exports.
            If IO.File.Exists(dhis2Options.MetadataFileName) Then
                metadata = Xml.Linq.XElement.Parse(IO.File.ReadAllText(dhis2Options.MetadataFileName))
            Else
                metadata = New Xml.Linq.XElement(MetadataTag)

            End If

            'Country / Code , metadata
            'DHIS metadata
            AppendOrganisationalUnits(dhis2Options, countryLabUIDs, metadata)

            ' Attribute side: organism and row variable options, their category, combo and option
            ' combos.
            AppendCategoryOptions(programStageCategoryOptions, specimens, metadata)
            Dim progStageCatComboTuple = AppendCategories(attributeCategories, DataDimensionTypes.Attribute, TrueValueFormatted, programStageCategoryOptions, metadata)
            AppendCategoryOptionCombos(programStageCategoryOptionCombos, progStageCatComboTuple.Item2, metadata)


            ' Disaggregation side: antibiotic options, category, combo and option combos; this
            ' combo's UID is attached to both data elements below.
            AppendCategoryOptions(susceptibilityValueCategoryOptions, specimens, metadata)
            Dim susceptibiltyValueCombo = AppendCategories(antibioticCategories, DataDimensionTypes.Disaggregation, TrueValueFormatted, susceptibilityValueCategoryOptions, metadata)
            AppendCategoryOptionCombos(susceptibilityValueCategoryOptionCombos, susceptibiltyValueCombo.Item2, metadata)

            Dim dataElements As New Dictionary(Of String, DataElementInfo)
            Dim titleNameWord As String = String.Empty
            Dim dataSetShortNameWord As String = String.Empty
            Dim resistantDataElementUid As String = String.Empty
            Dim resistantDataElementName As String = String.Empty
            ' The summary type chooses the data set title, the short name prefix, and the fixed
            ' UID and name of the element that receives the S column values.
            Select Case summaryType
                Case SusceptibilitySummaryTypes.Susceptible
                    titleNameWord = "% Susceptibility Summary"
                    dataSetShortNameWord = "CALNEVIO_PERCENT_SUSC_SUMMARY"
                    resistantDataElementUid = "s3QxWeVIISD"
                    resistantDataElementName = "Number susceptible"
                Case SusceptibilitySummaryTypes.Resistant
                    titleNameWord = "% Resistant Summary"
                    dataSetShortNameWord = "CALNEVIO_PERCENT_RES_SUMMARY"
                    resistantDataElementUid = "KjuOen94FRx"
                    resistantDataElementName = "Number resistant"
                Case SusceptibilitySummaryTypes.NonSusceptible
                    titleNameWord = "% Non-susceptiblity Summary"
                    dataSetShortNameWord = "CALNEVIO_PERCENT_NONSUSC_SUMMARY"
                    resistantDataElementUid = "L93Jneo9wNd"
                    resistantDataElementName = "Number non-susceptible"
                Case SusceptibilitySummaryTypes.NonResistant
                    titleNameWord = "% Non-resistant Summary"
                    dataSetShortNameWord = "CALNEVIO_PERCENT_NONRES_SUMMARY"
                    resistantDataElementUid = "WnOs49aUvb9"
                    resistantDataElementName = "Number non-resistant"
            End Select
            ' Both elements are disaggregated by the antibiotic combo.
            dataElements.Add(resistantDataElementName, New DataElementInfo(resistantDataElementUid, resistantDataElementName, DataElementAggregationTypes.Sum, DataElementDomainTypes.Aggregate, DataElementValueTypes.Number, susceptibiltyValueCombo.Item2))
            dataElements.Add("Number tested", New DataElementInfo("XrYslQyNJfE", "Number tested", DataElementAggregationTypes.Sum, DataElementDomainTypes.Aggregate, DataElementValueTypes.Number, susceptibiltyValueCombo.Item2))

            AppendDataElements(dataElements, metadata)

            ' The data set name and short name list the organism and the kept row variable, with
            ' specimen type shown as the numeric field name.
            Dim dataSetRowsList As New List(Of String) From {CommonFields.Microbiology.Organism}
            If rowVariables.Count > 0 Then
                dataSetRowsList.Add(rowVariables(0).Item2)
            End If

            Dim dataSetName As String = String.Format("{0} - {1}", titleNameWord, String.Join(CombinationDisplayDelimiter, dataSetRowsList.Select(Function(v) If(v = CommonFields.Specimen.SpecimenType, CommonFields.Hidden.SpecimenTypeNumeric, v))))
            ' Example: the word "CALNEVIO_PERCENT_RES_SUMMARY" with rows "A, B" gives
            ' "CALNEVIO_PERCENT_RES_SUMMARY_A,B".
            Dim dataSetShortName As String = String.Format("{0}_{1}", dataSetShortNameWord, String.Join(CombinationDisplayDelimiter, dataSetRowsList.Select(Function(v) If(v = CommonFields.Specimen.SpecimenType, CommonFields.Hidden.SpecimenTypeNumeric, v))).Replace(" ", String.Empty))
            ' Period type comes from the date row variable's interval, and the data set's combo is
            ' the organism attribute combo.
            AppendDataSets(dataSetName, dataSetShortName, countryLabUIDs, rowVariableAsDateInterval, progStageCatComboTuple.Item2, New List(Of String) From {resistantDataElementUid, "XrYslQyNJfE"}, metadata)

            ' Metadata is saved before any data line is written.
            metadata.Save(dhis2Options.MetadataFileName)

            'EXPORT DATA
            'EXPORT DATA
            'EXPORT DATA

            Dim susceptiblitySelectionStatement As String = String.Join(CombinationDisplayDelimiter, g_LabDrugs.Skip(1).Select(Function(d) String.Format("[S{0}]", d.DrugCodeComplete)))
            ' S and N column lists in drug order; a drug coded AMP, for example, gives [SAMP] and
            ' [NAMP].
            Dim testedSelectionStatement As String = String.Join(CombinationDisplayDelimiter, g_LabDrugs.Skip(1).Select(Function(d) String.Format("[N{0}]", d.DrugCodeComplete)))

            ' All S columns followed by all N columns, joined into one select list.
            Dim commaCrocker As String = String.Join(CombinationDisplayDelimiter, {susceptiblitySelectionStatement, testedSelectionStatement})

            Dim fullSQLStr As String
            ' Three query shapes: with the lab row variable, the country column, organism, lab
            ' alias and period text; with one row variable, organism, its alias and period text;
            ' otherwise organism and period text alone.
            If countryLabIsRowVariable Then
                fullSQLStr = String.Format("SELECT [{0}], [{1}], [{2}], [{3}], {4} FROM [{5}]",
                                           CommonFields.Hidden.Country_A,
                                           CommonFields.Microbiology.Organism,
                                           countryLabVariable.Item1,
                                           descriptionVariableName,
                                           commaCrocker,
                                           tableName)
            ElseIf rowVariables.Count = 1 Then
                fullSQLStr = String.Format("SELECT [{0}], [{1}], [{2}], {3} FROM [{4}]",
                                           CommonFields.Microbiology.Organism,
                                           rowVariables.First.Item1,
                                           descriptionVariableName,
                                           commaCrocker,
                                           tableName)
            Else
                fullSQLStr = String.Format("SELECT [{0}], [{1}], {2} FROM [{3}]",
                                           CommonFields.Microbiology.Organism,
                                           descriptionVariableName,
                                           commaCrocker,
                                           tableName)
            End If

            Dim currentTime As String = DateTime.Now.ToString(LongDateString)

            ' Data goes to OutputFileName1 under the aggregate header.
            Using sw As New IO.StreamWriter(dhis2Options.OutputFileName1)
                sw.WriteLine(String.Join(Delimiter, AggregateDataHeaders))
                'print out the header row here

                Using cmd As New SQLite.SQLiteCommand(fullSQLStr, connection)
                    Using dr = cmd.ExecuteReader
                        Do While dr.Read
                            Dim organism As String = NullSafeString(dr(CommonFields.Microbiology.Organism)).Trim.ToLowerInvariant()
                            Dim dateValue As String = NullSafeString(dr(descriptionVariableName))
                            ' Rows without period text are skipped.
                            If String.IsNullOrWhiteSpace(dateValue) Then Continue Do
                            Dim dateStr As String


                            ' Turns the DESCRIPTn text into period text for the interval; any
                            ' other interval throws on the first row that reaches here.
                            Select Case rowVariableAsDateInterval
                                Case "d"
                                    ' Day text must be exactly dd/MM/yyyy or ParseExact throws; it
                                    ' becomes the compact year-month-day form.
                                    Dim dateVal As Date = Date.ParseExact(dateValue, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
                                    dateStr = dateVal.ToInvarientString(ShortDateStringCompact)
                                Case "w"
                                    'changes April 12W16 to 2012W16 , FM to 2011W01
                                    Dim weekVal As String = dateValue.Substring(2, 2)
                                    Dim integerWeek As Integer
                                    If Integer.TryParse(weekVal, integerWeek) Then
                                        weekVal = integerWeek.ToInvariant
                                    End If
                                    ' Text from character 5 on is read as a two-digit year: 12
                                    ' becomes 2012, while a year that would pass the current year
                                    ' drops a century, e.g. 95 becomes 1995. Non-numeric text is
                                    ' kept as it is.
                                    Dim yearVal As String = dateValue.Substring(5)
                                    Dim integerYear As Integer
                                    If Integer.TryParse(yearVal, integerYear) Then
                                        integerYear += 2000
                                        If integerYear > Date.Now.Year Then
                                            integerYear -= 100
                                        End If
                                        yearVal = integerYear.ToInvariant
                                    End If
                                    dateStr = String.Format("{0}W{1}", yearVal, weekVal)
                                Case "m"
                                    'changes MM/yyyy to yyyyMM
                                    Dim dateVal As Date = Date.ParseExact(dateValue, "MM/yyyy", Globalization.CultureInfo.InvariantCulture)
                                    dateStr = dateVal.ToInvarientString(YearAndMonth)
                                Case "q"
                                    ' The quarter digit is character 1 and the year runs from
                                    ' character 3 with the same century rule, e.g. quarter 3 and
                                    ' year 15 give 2015Q3.
                                    Dim quarterVal As String = dateValue.Substring(1, 1)
                                    Dim yearVal As String = dateValue.Substring(3)
                                    Dim integerYear As Integer
                                    If Integer.TryParse(yearVal, integerYear) Then
                                        integerYear += 2000
                                        If integerYear > Date.Now.Year Then
                                            integerYear -= 100
                                        End If
                                        yearVal = integerYear.ToInvariant
                                    End If
                                    dateStr = String.Format("{0}Q{1}", yearVal, quarterVal)
                                Case "yyyy"
                                    ' Yearly text is used as it is.
                                    dateStr = dateValue
                                Case Else
                                    Throw New NotImplementedException("Date variable interval: " & rowVariableAsDateInterval)
                            End Select

                            ' I have to find my own orgunit based on the country Laboratory,used the dr to get the value and lookup dictonary to get the UID
                            If countryLabIsRowVariable Then
                                ' Rebuilds the unit key from this row's country and trimmed lab;
                                ' FormatCountryLabCode upper-cases both.
                                orgUnitCode = FormatCountryLabCode(NullSafeString(dr(CommonFields.Hidden.Country_A)), NullSafeString(dr(countryLabVariable.Item1)).Trim)
                                orgUnit = countryLabUIDs(orgUnitCode)
                            End If

                            For Each labDrug In g_LabDrugs.Skip(1)
                                ' S is read as a double and rounded to a whole number by CLng only
                                ' when written; N is a whole count, with a missing value read as
                                ' 0.
                                Dim num_S As Double = NullSafeDouble(dr(String.Format("S{0}", labDrug.DrugCodeComplete)))
                                Dim num_N As Long = NullSafeLong(dr(String.Format("N{0}", labDrug.DrugCodeComplete)), 0)

                                ' Nothing is written for a drug with none tested; otherwise a
                                ' tested line is always written, plus an S line when S is above
                                ' zero.
                                If num_N > 0 Then
                                    ' Rebuilds the formatted drug code to find the option combo
                                    ' UID made in the metadata pass.
                                    Dim formattedDrugCode = GenerateFormattedCode(FieldTypes.Antibiotic, labDrug.DrugCodeComplete, specimens)
                                    Dim disagCatOptionComboCode = susceptibilityValueCategoryOptionCombos(formattedDrugCode).Item1
                                    Dim values As New Dictionary(Of String, Tuple(Of String, String))
                                    For Each rowVariable In programStageRowVariables
                                        ' Values are trimmed but not lower-cased here;
                                        ' GenerateFormattedCode lower-cases them, so the code
                                        ' matches the one built from the lower-cased distinct
                                        ' values.
                                        Dim val = NullSafeString(dr(rowVariable.Item1)).Trim
                                        values.Add(rowVariable.Item2, New Tuple(Of String, String)(val, String.Empty))
                                    Next

                                    Dim organismCategoryOptionCombinationCode = GenerateCombinationCode(programStageRowVariables, values, specimens)
                                    ' Attribute combo for this row's organism and row variable;
                                    ' the lookup throws if the combination was not collected.
                                    Dim organmAttributeCategoryOptionCombination = programStageCategoryOptionCombos(organismCategoryOptionCombinationCode).Item1
                                    ' Tested line: fixed tested element UID, period, unit,
                                    ' antibiotic option combo in the category column, organism
                                    ' combo as attribute, then the count.
                                    sw.WriteLine(String.Join(Delimiter, {"XrYslQyNJfE", dateStr, orgUnit, disagCatOptionComboCode, organmAttributeCategoryOptionCombination, num_N.ToInvariant, String.Empty, currentTime, String.Empty, FalseValueFormatted, String.Empty}))
                                    If num_S > 0 Then
                                        ' Line for the summary-type element, with the same period,
                                        ' unit and combos.
                                        sw.WriteLine(String.Join(Delimiter, {resistantDataElementUid, dateStr, orgUnit, disagCatOptionComboCode, organmAttributeCategoryOptionCombination, CLng(num_S).ToInvariant, String.Empty, currentTime, String.Empty, FalseValueFormatted, String.Empty}))
                                    End If
                                End If
                            Next

                        Loop
                    End Using
                End Using
            End Using
        End Sub


        ''' <summary>
        ''' Same flow as IsolateListingExport, with its own fixed program and stage names and UIDs
        ''' and with the field definitions passed as databaseFields: one event per row, one line per
        ''' exported column.
        ''' </summary>
        Public Sub IsolateAlertListingExport(connection As SQLite.SQLiteConnection, tableName As String, dhis2Options As Options, databaseFields As DataField())

            SpecimenDescriptionLookup.Clear()
            SpecimenLocalCodeToNumericMap.Clear()

            ' Schema column 0 is the row index; definition 0 of databaseFields is skipped
            ' likewise.
            Dim fields = TorroTec.SQLite_Database.GetTableSchema(connection, tableName, False)

            Dim exportedDataElements As New Dictionary(Of String, DataElementInfo)
            'Data elements (+generate uids)
            For fieldIndex = 1 To fields.Count - 1 'skip the first one indicating the rowIndex
                Dim field = fields.Item(fieldIndex)
                For labFieldIndex = 1 To databaseFields.Count - 1 'skip rowIndex which is first = 0
                    If databaseFields(labFieldIndex).dbName = field.Key Then
                        Dim uid = GenerateUIDFromCode(field.Key, CodeTypes.DataElement)
                        Dim valueType As String
                        Select Case databaseFields(labFieldIndex).dbType
                            Case FieldTypes.Text, FieldTypes.Antibiotic
                                valueType = DataElementValueTypes.Text
                            Case FieldTypes.Date_
                                valueType = DataElementValueTypes.Date_
                            Case FieldTypes.Boolean_
                                valueType = DataElementValueTypes.Boolean_
                            Case Else
                                Throw New NotSupportedException(databaseFields(labFieldIndex).dbType)
                        End Select
                        ' Tracker elements with text, date or boolean values and no category
                        ' combo, display names with underscores turned into spaces.
                        exportedDataElements.Add(field.Key, New DataElementInfo(uid, databaseFields(labFieldIndex).Description.Replace("_"c, " "c), DataElementAggregationTypes.None, DataElementDomainTypes.Tracker, valueType, ""))
                        Exit For
                    End If
                Next
            Next

            'create a dictionary of the columns and their new names
            Dim countryLabUIDs = GetDistinctCountryLabCombinations(connection, tableName)

            Dim metadata As Xml.Linq.XElement
            If IO.File.Exists(dhis2Options.MetadataFileName) Then
                metadata = Xml.Linq.XElement.Parse(IO.File.ReadAllText(dhis2Options.MetadataFileName))
            Else
                metadata = New Xml.Linq.XElement(MetadataTag)

            End If

            ' Units and elements first, then the program and stage that refer to them.
            AppendOrganisationalUnits(dhis2Options, countryLabUIDs, metadata)
            AppendDataElements(exportedDataElements, metadata)
            ' Alert program and stage UIDs, repeated in every event line below.
            AppendProgram(countryLabUIDs, "CALNEVIO isolate alert listing", "K3jfO83NemQ", "UrNVpe94hq0", metadata)
            AppendProgramStage("CALNEVIO isolate alert listing", "K3jfO83NemQ", "UrNVpe94hq0", exportedDataElements, metadata)

            ' Saved before any event is written.
            metadata.Save(dhis2Options.MetadataFileName)

            'events
            Using cmd As New SQLite.SQLiteCommand(String.Format("SELECT * FROM [{0}]", tableName), connection)
                Using dr = cmd.ExecuteReader
                    Using sw As New IO.StreamWriter(dhis2Options.OutputFileName1)
                        Dim headerLine As String = String.Join(Delimiter, EventsHeaders)
                        sw.WriteLine(headerLine)
                        Do While dr.Read
                            'needs a dhis2 uid
                            Dim eventUid As String = GenerateRandomUID()
                            ' Key rebuilt from trimmed values to match
                            ' GetDistinctCountryLabCombinations.
                            Dim countryLabKey = FormatCountryLabCode(NullSafeString(dr(CommonFields.Hidden.Country_A)).Trim, NullSafeString(dr(CommonFields.Hidden.Laboratory)).Trim)
                            Dim specimenDate As Date = NullSafeDate(dr(CommonFields.Specimen.SpecimenDate))
                            ' Rows whose specimen date is the default Date are skipped.
                            If specimenDate = Nothing Then Continue Do
                            Dim currentTime = Date.Now.ToString(LongDateString)
                            ' Same ten leading fields as the isolate listing, with this program's
                            ' UIDs.
                            Dim upToFirstDataElement As New List(Of String) From {eventUid, "COMPLETED", "K3jfO83NemQ", "UrNVpe94hq0", String.Empty, countryLabUIDs(countryLabKey), specimenDate.ToString(LongDateString), currentTime, String.Empty, String.Empty}
                            Dim afterDataElementAndValue As New List(Of String) From {String.Empty, "false", currentTime, String.Empty, String.Empty}
                            For fieldIndex = 0 To dr.FieldCount - 1
                                Dim fieldName = dr.GetName(fieldIndex)
                                ' Row index and unregistered columns are skipped.
                                If fieldName = ManipulationLibrary.RowIndexColumnName OrElse Not exportedDataElements.ContainsKey(fieldName) Then Continue For
                                Dim fieldValue As String
                                If dr.GetFieldType(fieldIndex) Is GetType(Date) Then
                                    Dim tmpDate = NullSafeDate(dr(fieldIndex))
                                    If tmpDate = Nothing Then
                                        fieldValue = String.Empty
                                    Else
                                        fieldValue = tmpDate.ToString(LongDateString)
                                    End If
                                ElseIf dr.GetFieldType(fieldIndex) Is GetType(Boolean) Then
                                    Dim b = NullSafeBool(dr(fieldIndex))
                                    If b Then
                                        fieldValue = TrueValueFormatted
                                    Else
                                        fieldValue = FalseValueFormatted
                                    End If
                                Else
                                    fieldValue = NullSafeString(dr(fieldIndex)).Quote(Delimiter)
                                End If
                                ' 17 fields per line, matching EventsHeaders.
                                Dim line As String = String.Join(Delimiter, upToFirstDataElement.Concat({exportedDataElements(fieldName).UID, fieldValue}).Concat(afterDataElementAndValue))
                                sw.WriteLine(line)
                            Next

                        Loop
                    End Using
                End Using
            End Using

        End Sub

        'can go in a separate region
        Public Sub GenerateGLASS_RIS_Export(risInputFile As String, dhis2Options As Options, allOrganismsTable As DataTable, antibioticsTable As DataTable, specimens As Specimen(), countryCode As String, labCode As String)

            'metadata
            Dim uniqueAntibiotics As New Dictionary(Of String, String)
            ' uniqueAntibiotics maps antibiotic code to data element UID, uniqueOrganismSpecimens
            ' maps pathogen_specimen to attribute combo UID, and uniqueResistanceValues maps
            ' result-sex-origin-age keys to disaggregation combo UID. They are filled while
            ' writing data and reused for metadata, so both sides share UIDs.
            Dim uniqueOrganismSpecimens As New Dictionary(Of String, String)
            Dim uniqueResistanceValues As New Dictionary(Of String, String)

            'I should put these lookups in to one method
            SpecimenDescriptionLookup.Clear()
            SpecimenLocalCodeToNumericMap.Clear()
            ' One organisation unit for the supplied country and lab; every data line uses it.
            Dim countryLab = FormatCountryLabCode(countryCode, labCode)
            Dim countryLabUID = GenerateUIDFromCode(countryLab, CodeTypes.CountryLab)
            ' One timestamp for every lastupdated value.
            Dim currentTime = Date.Now.ToString(LongDateString)
            Using sr As New IO.StreamReader(risInputFile)
                'read just the header
                sr.ReadLine
                ' Data is written first; metadata is built afterwards from the keys collected
                ' here.
                Using sw As New IO.StreamWriter(dhis2Options.OutputFileName1)
                    sw.WriteLine(String.Join(Delimiter, AggregateDataHeaders))
                    Dim risLine As New List(Of String)
                    Dim outputLine As New List(Of String)
                    Do While Not sr.EndOfStream
                        outputLine.Clear()
                        ' Fields are taken by position as in RIS_Columns; a row with fewer than 14
                        ' fields throws.
                        Dim dataRow As String() = sr.ReadLine.Split(CChar(vbTab))

                        'check uids exist in global lookups
                        Dim dataElementName As String = dataRow(7)
                        ' Data element UID hashed from the antibiotic code, once per distinct
                        ' code.
                        If Not uniqueAntibiotics.ContainsKey(dataElementName) Then uniqueAntibiotics.Add(dataElementName, GenerateUIDFromCode(dataElementName, CodeTypes.DataElement))

                        'Gender (strat), Origin (strat), age group (strat)
                        Dim disaggregationValueString As String = String.Join(StratifierCodeDelimiter, dataRow(4), dataRow(5), dataRow(6))

                        ' Attribute key is the pathogen code and specimen code joined by an
                        ' underscore; the metadata pass splits it apart again.
                        Dim attributeOptionComboName = dataRow(3) & "_"c & dataRow(2)
                        If Not uniqueOrganismSpecimens.ContainsKey(attributeOptionComboName) Then uniqueOrganismSpecimens.Add(attributeOptionComboName, GenerateUIDFromCode(attributeOptionComboName, CodeTypes.CategoryOptionCombination))

                        ' Each of the six result columns 8 to 13 whose text is not 0 yields one
                        ' line with its own result prefix, the value written as text unchanged.
                        If dataRow(8) <> "0" Then 'check for blank
                            ' Disaggregation key: the result word followed by the three stratifier
                            ' values, e.g. RESISTANT-a-b-c for stratifier values a, b and c.
                            Dim dh2Value As String = "RESISTANT" & StratifierCodeDelimiter & disaggregationValueString
                            If Not uniqueResistanceValues.ContainsKey(dh2Value) Then uniqueResistanceValues.Add(dh2Value, GenerateUIDFromCode(dh2Value, CodeTypes.CategoryOptionCombination))
                            risLine.Clear()
                            ' Fields in AggregateDataHeaders order; the period is the text of
                            ' column 1 as read.
                            risLine.Add(uniqueAntibiotics(dataElementName))
                            'period
                            risLine.Add(dataRow(1))
                            'orgunit
                            risLine.Add(countryLabUID)
                            'dh2 disaggregation value
                            risLine.Add(uniqueResistanceValues(dh2Value))
                            'attribute option combo
                            risLine.Add(uniqueOrganismSpecimens(attributeOptionComboName))
                            'value 
                            risLine.Add(dataRow(8))
                            'storedBy
                            risLine.Add(String.Empty)
                            'lastUpdated
                            risLine.Add(currentTime)
                            'comment
                            risLine.Add(String.Empty)
                            'followup
                            risLine.Add(FalseValueFormatted)
                            'This column is the deleted column
                            risLine.Add(String.Empty)
                            outputLine.Add(String.Join(Delimiter, risLine))
                        End If
                        If dataRow(9) <> "0" Then 'check for blank
                            Dim dh2Value As String = "INTERMEDIATE" & StratifierCodeDelimiter & disaggregationValueString
                            If Not uniqueResistanceValues.ContainsKey(dh2Value) Then uniqueResistanceValues.Add(dh2Value, GenerateUIDFromCode(dh2Value, CodeTypes.CategoryOptionCombination))
                            risLine.Clear()
                            risLine.Add(uniqueAntibiotics(dataElementName))
                            'period
                            risLine.Add(dataRow(1))
                            'orgunit
                            risLine.Add(countryLabUID)
                            'dh2 disaggregation value
                            risLine.Add(uniqueResistanceValues(dh2Value))
                            'attribute option combo
                            risLine.Add(uniqueOrganismSpecimens(attributeOptionComboName))
                            'value 
                            risLine.Add(dataRow(9))
                            'storedBy
                            risLine.Add(String.Empty)
                            'lastUpdated
                            risLine.Add(currentTime)
                            'comment
                            risLine.Add(String.Empty)
                            'followup
                            risLine.Add(FalseValueFormatted)
                            'This column is the deleted column
                            risLine.Add(String.Empty)
                            outputLine.Add(String.Join(Delimiter, risLine))
                        End If
                        If dataRow(10) <> "0" Then 'check for blank
                            Dim dh2Value As String = "NONSUSCEPTIBLE" & StratifierCodeDelimiter & disaggregationValueString
                            If Not uniqueResistanceValues.ContainsKey(dh2Value) Then uniqueResistanceValues.Add(dh2Value, GenerateUIDFromCode(dh2Value, CodeTypes.CategoryOptionCombination))
                            risLine.Clear()
                            risLine.Add(uniqueAntibiotics(dataElementName))
                            'period
                            risLine.Add(dataRow(1))
                            'orgunit
                            risLine.Add(countryLabUID)
                            'dh2 disaggregation value
                            risLine.Add(uniqueResistanceValues(dh2Value))
                            'attribute option combo
                            risLine.Add(uniqueOrganismSpecimens(attributeOptionComboName))
                            'value 
                            risLine.Add(dataRow(10))
                            'storedBy
                            risLine.Add(String.Empty)
                            'lastUpdated
                            risLine.Add(currentTime)
                            'comment
                            risLine.Add(String.Empty)
                            'followup
                            risLine.Add(FalseValueFormatted)
                            'This column is the deleted column
                            risLine.Add(String.Empty)
                            outputLine.Add(String.Join(Delimiter, risLine))
                        End If
                        If dataRow(11) <> "0" Then 'check for blank
                            Dim dh2Value As String = "SUSCEPTIBLE" & StratifierCodeDelimiter & disaggregationValueString
                            If Not uniqueResistanceValues.ContainsKey(dh2Value) Then uniqueResistanceValues.Add(dh2Value, GenerateUIDFromCode(dh2Value, CodeTypes.CategoryOptionCombination))
                            risLine.Clear()
                            risLine.Add(uniqueAntibiotics(dataElementName))
                            'period
                            risLine.Add(dataRow(1))
                            'orgunit
                            risLine.Add(countryLabUID)
                            'dh2 disaggregation value
                            risLine.Add(uniqueResistanceValues(dh2Value))
                            'attribute option combo
                            risLine.Add(uniqueOrganismSpecimens(attributeOptionComboName))
                            'value 
                            risLine.Add(dataRow(11))
                            'storedBy
                            risLine.Add(String.Empty)
                            'lastUpdated
                            risLine.Add(currentTime)
                            'comment
                            risLine.Add(String.Empty)
                            'followup
                            risLine.Add(FalseValueFormatted)
                            'This column is the deleted column
                            risLine.Add(String.Empty)
                            outputLine.Add(String.Join(Delimiter, risLine))
                        End If
                        If dataRow(12) <> "0" Then 'check for blank
                            Dim dh2Value As String = "UNKNOWN_NO_AST" & StratifierCodeDelimiter & disaggregationValueString
                            If Not uniqueResistanceValues.ContainsKey(dh2Value) Then uniqueResistanceValues.Add(dh2Value, GenerateUIDFromCode(dh2Value, CodeTypes.CategoryOptionCombination))
                            risLine.Clear()
                            risLine.Add(uniqueAntibiotics(dataElementName))
                            'period
                            risLine.Add(dataRow(1))
                            'orgunit
                            risLine.Add(countryLabUID)
                            'dh2 disaggregation value
                            risLine.Add(uniqueResistanceValues(dh2Value))
                            'attribute option combo
                            risLine.Add(uniqueOrganismSpecimens(attributeOptionComboName))
                            'value 
                            risLine.Add(dataRow(12))
                            'storedBy
                            risLine.Add(String.Empty)
                            'lastUpdated
                            risLine.Add(currentTime)
                            'comment
                            risLine.Add(String.Empty)
                            'followup
                            risLine.Add(FalseValueFormatted)
                            'This column is the deleted column
                            risLine.Add(String.Empty)
                            outputLine.Add(String.Join(Delimiter, risLine))
                        End If
                        If dataRow(13) <> "0" Then 'check for blank
                            Dim dh2Value As String = "UNKNOWN_NO_BREAKPOINTS" & StratifierCodeDelimiter & disaggregationValueString
                            If Not uniqueResistanceValues.ContainsKey(dh2Value) Then uniqueResistanceValues.Add(dh2Value, GenerateUIDFromCode(dh2Value, CodeTypes.CategoryOptionCombination))
                            risLine.Clear()
                            risLine.Add(uniqueAntibiotics(dataElementName))
                            'period
                            risLine.Add(dataRow(1))
                            'orgunit
                            risLine.Add(countryLabUID)
                            'dh2 disaggregation value
                            risLine.Add(uniqueResistanceValues(dh2Value))
                            'attribute option combo
                            risLine.Add(uniqueOrganismSpecimens(attributeOptionComboName))
                            'value 
                            risLine.Add(dataRow(13))
                            'storedBy
                            risLine.Add(String.Empty)
                            'lastUpdated
                            risLine.Add(currentTime)
                            'comment
                            risLine.Add(String.Empty)
                            'followup
                            risLine.Add(FalseValueFormatted)
                            'This column is the deleted column
                            risLine.Add(String.Empty)
                            outputLine.Add(String.Join(Delimiter, risLine))
                        End If
                        ' All result lines of one input row are written together, separated by CR
                        ' LF; a row with every result 0 writes nothing.
                        If outputLine.Count > 0 Then sw.WriteLine(String.Join(vbCrLf, outputLine))
                    Loop
                End Using
            End Using
            ' Metadata is loaded or created only after the data file is complete.
            Dim metadata As Xml.Linq.XElement
            If IO.File.Exists(dhis2Options.MetadataFileName) Then
                metadata = Xml.Linq.XElement.Parse(IO.File.ReadAllText(dhis2Options.MetadataFileName))
            Else
                metadata = New Xml.Linq.XElement(MetadataTag)

            End If
            Dim countryLabUIDs As New Dictionary(Of String, String)
            countryLabUIDs.Add(countryLab, countryLabUID)
            AppendOrganisationalUnits(dhis2Options, countryLabUIDs, metadata)


            ' Organism and specimen type option maps, filled from the attribute keys.
            Dim categoryOptions As New Dictionary(Of String, Dictionary(Of String, Tuple(Of String, String))) 'category -> categoryOption
            categoryOptions.Add(CommonFields.Microbiology.Organism, New Dictionary(Of String, Tuple(Of String, String)))
            categoryOptions.Add(CommonFields.Specimen.SpecimenType, New Dictionary(Of String, Tuple(Of String, String)))

            Dim attributeOptionCombos As New Dictionary(Of String, Tuple(Of String, List(Of String), String))


            ' Column and variable share a name for both; the order organism then specimen defines
            ' the combination code.
            Dim rowVariables As New List(Of Tuple(Of String, String)) From {
                New Tuple(Of String, String)(CommonFields.Microbiology.Organism, CommonFields.Microbiology.Organism),
                New Tuple(Of String, String)(CommonFields.Specimen.SpecimenType, CommonFields.Specimen.SpecimenType)
                }
            Dim values As New Dictionary(Of String, Tuple(Of String, String))

            ' Each pathogen_specimen key is split on underscores: part 0 is the pathogen and part
            ' 1 the specimen, later parts are ignored, and a key without an underscore throws.
            For Each key In uniqueOrganismSpecimens.Keys
                Dim parts = key.Split(CChar("_"))
                Dim pathogenCode As String = parts(0)
                Dim specimenCode As String = parts(1)

                Dim organismCode As String
                ' GLASS pathogen codes map to local organism codes; an unlisted pathogen maps to
                ' empty text.
                Select Case pathogenCode
                    Case TorroTec.GLASS.Library.Pathogens.ACISPP
                        organismCode = "ac-"
                    Case TorroTec.GLASS.Library.Pathogens.ESCCOL
                        organismCode = "eco"
                    Case TorroTec.GLASS.Library.Pathogens.KLEPNE
                        organismCode = "kpn"
                    Case TorroTec.GLASS.Library.Pathogens.NEIGON
                        organismCode = "ngo"
                    Case TorroTec.GLASS.Library.Pathogens.SALSPP
                        organismCode = "sal"
                    Case TorroTec.GLASS.Library.Pathogens.SHISPP
                        organismCode = "shi"
                    Case TorroTec.GLASS.Library.Pathogens.STAAUR
                        organismCode = "sau"
                    Case TorroTec.GLASS.Library.Pathogens.STRPNE
                        organismCode = "spn"
                    Case Else
                        organismCode = String.Empty
                End Select

                'organismName / UIDs
                values.Add(CommonFields.Microbiology.Organism, New Tuple(Of String, String)(organismCode, String.Empty))
                ' An organism option is created once per local code, its display name looked up
                ' through GenerateCombinationDescription on the organism variable alone.
                If Not categoryOptions(CommonFields.Microbiology.Organism).ContainsKey(organismCode) Then
                    Dim organismFormattedCode As String = GenerateFormattedCode(CommonFields.Microbiology.Organism, organismCode, specimens)
                    Dim organismUID = GenerateUIDFromCode(organismFormattedCode, CodeTypes.CategoryOption)
                    Dim organismTranslatedText = GenerateCombinationDescription(New List(Of Tuple(Of String, String)) From {rowVariables(0)}, values, allOrganismsTable, specimens)
                    categoryOptions(CommonFields.Microbiology.Organism).Add(organismCode, New Tuple(Of String, String)(organismTranslatedText, organismUID))
                End If

                Dim specimenCodeName As String = String.Empty
                Dim specimenCodeNumber As String = String.Empty
                ' GLASS specimen codes map to local specimen codes; an unlisted specimen leaves
                ' the local code empty.
                Select Case specimenCode
                    Case TorroTec.GLASS.Library.SpecimenTypes.BLOOD
                        specimenCodeNumber = "12"
                        specimenCodeName = "bl"
                    Case TorroTec.GLASS.Library.SpecimenTypes.GENITAL
                        specimenCodeNumber = "51"
                        specimenCodeName = "gn"
                    Case TorroTec.GLASS.Library.SpecimenTypes.STOOL
                        specimenCodeNumber = "41"
                        specimenCodeName = "st"
                    Case TorroTec.GLASS.Library.SpecimenTypes.URINE
                        specimenCodeNumber = "11"
                        specimenCodeName = "ur"
                End Select

                'SpecimenNames / UIDs
                values.Add(CommonFields.Specimen.SpecimenType, New Tuple(Of String, String)(specimenCodeName, String.Empty))
                ' A specimen option is created once per local code; its formatted code goes
                ' through the specimen type number lookup.
                If Not categoryOptions(CommonFields.Specimen.SpecimenType).ContainsKey(specimenCodeName) Then
                    Dim specimenFormattedCode As String = GenerateFormattedCode(CommonFields.Specimen.SpecimenType, specimenCodeName, specimens)
                    Dim specimenUID = GenerateUIDFromCode(specimenFormattedCode, CodeTypes.CategoryOption)
                    Dim tmpVal As New Dictionary(Of String, Tuple(Of String, String))
                    tmpVal.Add(CommonFields.Specimen.SpecimenType, New Tuple(Of String, String)(specimenCodeName, String.Empty))
                    Dim specimenTranslatedText = GenerateCombinationDescription(New List(Of Tuple(Of String, String)) From {rowVariables(1)}, tmpVal, allOrganismsTable, specimens)
                    categoryOptions(CommonFields.Specimen.SpecimenType).Add(specimenCodeName, New Tuple(Of String, String)(specimenTranslatedText, specimenUID))
                End If

                ' Combination code from organism and specimen; it keys the option combo, whose UID
                ' is the one already written to the data lines for this key.
                Dim formattedCode As String = GenerateCombinationCode(rowVariables, values, specimens)
                Dim translatedCode = GenerateCombinationDescription(rowVariables, values, allOrganismsTable, specimens)
                ' Option ids in organism, specimen order, matching the category order below.
                Dim newComb As New Tuple(Of String, List(Of String), String)(uniqueOrganismSpecimens(key), New List(Of String) From {categoryOptions(CommonFields.Microbiology.Organism)(organismCode).Item2, categoryOptions(CommonFields.Specimen.SpecimenType)(specimenCodeName).Item2}, translatedCode)
                attributeOptionCombos.Add(formattedCode, newComb)

                ' values is reused for each key and must be cleared.
                values.Clear()
            Next

            ' Options first, then the attribute categories and combo, then option combos linked to
            ' that combo.
            AppendCategoryOptions(categoryOptions, specimens, metadata)


            Dim attributeCategories As New Dictionary(Of String, String)
            Dim organismCategoryUid As String = GenerateUIDFromCode(CommonFields.Microbiology.Organism, CodeTypes.Category)
            Dim specimenTypeCategoryUid As String = GenerateUIDFromCode(CommonFields.Specimen.SpecimenType, CodeTypes.Category)
            attributeCategories.Add(CommonFields.Microbiology.Organism, organismCategoryUid)
            attributeCategories.Add(CommonFields.Specimen.SpecimenType, specimenTypeCategoryUid)
            Dim attributeCategoryComboUid As String
            ' The returned combo UID becomes the data set's attribute combo.
            Dim attributeCropCombination = AppendCategories(attributeCategories, DataDimensionTypes.Attribute, TrueValueFormatted, categoryOptions, metadata)
            attributeCategoryComboUid = attributeCropCombination.Item2
            AppendCategoryOptionCombos(attributeOptionCombos, attributeCropCombination.Item2, metadata)

            ' Disaggregation categories result, sex, infection origin and age group, in the order
            ' the key parts were joined.
            Dim disaggregationCategoryOptions As New Dictionary(Of String, Dictionary(Of String, Tuple(Of String, String))) 'category -> categoryOption
            disaggregationCategoryOptions.Add("RESULT_CATEGORY", New Dictionary(Of String, Tuple(Of String, String)))
            disaggregationCategoryOptions.Add(CommonFields.Origin.Sex, New Dictionary(Of String, Tuple(Of String, String)))
            disaggregationCategoryOptions.Add(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, New Dictionary(Of String, Tuple(Of String, String)))
            disaggregationCategoryOptions.Add(CommonFields.Origin.AgeGroup, New Dictionary(Of String, Tuple(Of String, String)))

            Dim numberPatientsDisaggOptionCombos As New Dictionary(Of String, Tuple(Of String, List(Of String), String))

            Dim rowVariables2 As New List(Of Tuple(Of String, String)) From {
                New Tuple(Of String, String)("RESULT_CATEGORY", "RESULT_CATEGORY"),
                New Tuple(Of String, String)(CommonFields.Origin.Sex, CommonFields.Origin.Sex),
                New Tuple(Of String, String)(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin),
                New Tuple(Of String, String)(CommonFields.Origin.AgeGroup, CommonFields.Origin.AgeGroup)
            }

            For Each key In uniqueResistanceValues.Keys
                ' The lower-cased key split on hyphens gives result, sex, origin and age group;
                ' the result word therefore becomes lower case, e.g. resistant.
                Dim parts = key.ToLowerInvariant.Split(StratifierCodeDelimiter)
                Dim resultCategory As String = parts(0)
                Dim sex As String = parts(1)
                Dim infOrigin As String = parts(2)
                Dim ageGroup As String = parts(3)
                Dim categoryOptionComboName As String
                Dim sexName As String

                'resultCategory / UIDs
                If Not disaggregationCategoryOptions("RESULT_CATEGORY").ContainsKey(resultCategory) Then
                    ' Result category option, its display name the lower-cased result word.
                    Dim resultCategoryFormattedCode As String = GenerateFormattedCode("RESULT_CATEGORY", resultCategory, specimens)
                    Dim resultCategoryUID = GenerateUIDFromCode(resultCategoryFormattedCode, CodeTypes.CategoryOption)
                    Dim resultCategoryTranslatedText = resultCategory
                    disaggregationCategoryOptions("RESULT_CATEGORY").Add(resultCategory, New Tuple(Of String, String)(resultCategoryTranslatedText, resultCategoryUID))
                End If
                'sexName / Uids
                values.Add("RESULT_CATEGORY", New Tuple(Of String, String)(resultCategory, String.Empty))
                sexName = String.Empty

                ' Sex display name from the GLASS stratifier codes; any other code leaves it
                ' empty, and AppendCategoryOptions then names the option by its formatted code
                ' plus [Blank].
                Select Case sex
                    Case GLASS.Library.StratifierCodes.Sex.Male.ToLowerInvariant
                        sexName = "Male"
                    Case GLASS.Library.StratifierCodes.Sex.Female.ToLowerInvariant
                        sexName = "Female"
                    Case GLASS.Library.StratifierCodes.UNKNOWN.ToLowerInvariant
                        sexName = "UNKNOWN"
                End Select

                If Not disaggregationCategoryOptions(CommonFields.Origin.Sex).ContainsKey(sex) Then
                    Dim sexFormattedCode As String = GenerateFormattedCode(CommonFields.Origin.Sex, sex, specimens)
                    Dim sexUid = GenerateUIDFromCode(sexFormattedCode, CodeTypes.CategoryOption)
                    disaggregationCategoryOptions(CommonFields.Origin.Sex).Add(sex, New Tuple(Of String, String)(sexName, sexUid))
                End If
                values.Add(CommonFields.Origin.Sex, New Tuple(Of String, String)(sex, String.Empty))

                'infection origin / UIDs
                categoryOptionComboName = String.Empty

                ' Infection origin display name: the hospital or community English description, or
                ' Unknown; any other code leaves it empty.
                Select Case infOrigin
                    Case GLASS.Library.StratifierCodes.Origin.Hospital.ToLowerInvariant
                        categoryOptionComboName = GLASS.Library.StratifierCodes.Origin.HospitalDescEnglish
                    Case GLASS.Library.StratifierCodes.Origin.Community.ToLowerInvariant
                        categoryOptionComboName = GLASS.Library.StratifierCodes.Origin.CommunityDescEnglish
                    Case GLASS.Library.StratifierCodes.UNKNOWN.ToLowerInvariant
                        categoryOptionComboName = UnknownCode
                End Select
                If Not disaggregationCategoryOptions(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin).ContainsKey(infOrigin) Then
                    Dim infOriginFormattedCode As String = GenerateFormattedCode(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, infOrigin, specimens)
                    Dim infOriginUID = GenerateUIDFromCode(infOriginFormattedCode, CodeTypes.CategoryOption)
                    disaggregationCategoryOptions(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin).Add(infOrigin, New Tuple(Of String, String)(categoryOptionComboName, infOriginUID))
                End If
                values.Add(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, New Tuple(Of String, String)(infOrigin, String.Empty))

                ' Age group options use the age code itself as display name.
                If Not disaggregationCategoryOptions(CommonFields.Origin.AgeGroup).ContainsKey(ageGroup) Then
                    Dim ageOriginFormattedCode As String = GenerateFormattedCode(CommonFields.Origin.AgeGroup, ageGroup, specimens)
                    Dim ageOriginUID = GenerateUIDFromCode(ageOriginFormattedCode, CodeTypes.CategoryOption)
                    disaggregationCategoryOptions(CommonFields.Origin.AgeGroup).Add(ageGroup, New Tuple(Of String, String)(ageGroup, ageOriginUID))
                End If
                values.Add(CommonFields.Origin.AgeGroup, New Tuple(Of String, String)(ageGroup, String.Empty))

                'lookup the actual coc
                Dim formattedCode As String = GenerateCombinationCode(rowVariables2, values, specimens)
                ' The option combo reuses the UID already written to the data lines for this key,
                ' lists option ids in category order and is named by its combination code.
                Dim newComb As New Tuple(Of String, List(Of String), String)(uniqueResistanceValues(key), New List(Of String) From {disaggregationCategoryOptions("RESULT_CATEGORY")(resultCategory).Item2, disaggregationCategoryOptions(CommonFields.Origin.Sex)(sex).Item2, disaggregationCategoryOptions(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin)(infOrigin).Item2, disaggregationCategoryOptions(CommonFields.Origin.AgeGroup)(ageGroup).Item2}, formattedCode)

                'add it to the numerics combinations
                numberPatientsDisaggOptionCombos.Add(formattedCode, newComb)

                values.Clear()

            Next
            ' Disaggregation options, then categories and combo, then option combos linked to that
            ' combo.
            AppendCategoryOptions(disaggregationCategoryOptions, specimens, metadata)

            'create category combos and cat opts for each category:
            Dim resultCategoryCategoryUid As String = GenerateUIDFromCode("RESULT_CATEGORY", CodeTypes.Category)
            Dim sexCategoryUid As String = GenerateUIDFromCode(CommonFields.Origin.Sex, CodeTypes.Category)
            Dim infectionOriginCategoryUid As String = GenerateUIDFromCode(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, CodeTypes.Category)
            Dim ageGroupCategoryUid As String = GenerateUIDFromCode(CommonFields.Origin.AgeGroup, CodeTypes.Category)
            Dim disaggregationCategories As New Dictionary(Of String, String)
            disaggregationCategories.Add("RESULT_CATEGORY", resultCategoryCategoryUid)
            disaggregationCategories.Add(CommonFields.Origin.Sex, sexCategoryUid)
            disaggregationCategories.Add(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, infectionOriginCategoryUid)
            disaggregationCategories.Add(CommonFields.Origin.AgeGroup, ageGroupCategoryUid)
            Dim disagCatComb = AppendCategories(disaggregationCategories, DataDimensionTypes.Disaggregation, TrueValueFormatted, disaggregationCategoryOptions, metadata)
            Dim disagCatCombUid As String = disagCatComb.Item2
            AppendCategoryOptionCombos(numberPatientsDisaggOptionCombos, disagCatComb.Item2, metadata)

            Dim dataElements As New Dictionary(Of String, DataElementInfo)

            ' One data element per antibiotic code seen, with the UID already used in the data
            ' lines; the dictionary key becomes the short name.
            For Each key In uniqueAntibiotics.Keys
                Dim shortName As String = key
                Dim name As String = key
                ' Four class codes get fixed short names and names; any other code looks up its
                ' name in antibioticsTable by WHON5_CODE and keeps the code when no row matches.
                Select Case key
                    Case "J01DH"
                        shortName = "CARB"
                        name = "Carbapenems"
                    Case "J01AA"
                        shortName = "TETRA"
                        name = "Tetracyclines"
                    Case "J01MA"
                        shortName = "FQ"
                        name = "Fluoroquinolones"
                    Case "J01DD"
                        shortName = "CEPH3"
                        name = "Cephalosporins, 3rd generation"
                    Case Else
                        'for routine uploads it should be fine
                        Using dv As New DataView(antibioticsTable)
                            ' The code is escaped before being placed in the row filter
                            ' expression.
                            dv.RowFilter = String.Format("[WHON5_CODE] = '{0}'", String_Ext.EscapeRowFilterTerm(key))
                            If dv.Count > 0 Then
                                name = NullSafeString(dv(0).Item("ANTIBIOTIC"))
                            End If
                        End Using

                End Select

                ' Each antibiotic element is disaggregated by the result, sex, origin and age
                ' combo.
                dataElements.Add(shortName, New DataElementInfo(uniqueAntibiotics(key), name, DataElementAggregationTypes.Sum, DataElementDomainTypes.Aggregate, DataElementValueTypes.Number, disagCatCombUid))

            Next
            AppendDataElements(dataElements, metadata)

            'DATA SETS (needs to be by antibiotic and pathogen)
            Dim dataSetName As String = "GLASS - RIS"
            ' A constant short name gives a constant data set UID, so once this data set exists
            ' AppendDataSets leaves it as it is and elements from later runs are not added to it.
            Dim dataSetShortName = "GLASS - RIS"
            ' Yearly period type, the organism-specimen attribute combo and every antibiotic data
            ' element.
            AppendDataSets(dataSetName, dataSetShortName, countryLabUIDs, "yyyy", attributeCategoryComboUid, dataElements.Select(Function(kvp) kvp.Value.UID).ToList, metadata)
            'metadata is written - all success
            metadata.Save(dhis2Options.MetadataFileName)
        End Sub

        ''' <summary>
        ''' Same two-pass shape as the RIS export for the sample file: data lines first, written to
        ''' OutputFileName2 with one fixed data element, then metadata for the specimen-type
        ''' attribute and the sex, origin and age disaggregation built from the keys collected.
        ''' </summary>
        Public Sub GenerateGLASS_SamplesExport(sampleInputFile As String, dhis2Options As Options, allOrganismsTable As DataTable, specimens As Specimen(), countryCode As String, labCode As String)

            'metadata
            Dim uniqueTestedVals As New Dictionary(Of String, String)
            ' Specimen code to attribute combo UID; uniqueTestedVals maps sex-origin-age keys to
            ' disaggregation combo UIDs.
            Dim uniqueOrganismSpecimens As New Dictionary(Of String, String)

            'I should put these lookups in to one method
            SpecimenDescriptionLookup.Clear()
            SpecimenLocalCodeToNumericMap.Clear()
            Dim countryLab = FormatCountryLabCode(countryCode, labCode)
            ' One organisation unit for the supplied country and lab, used on every line.
            Dim countryLabUID = GenerateUIDFromCode(countryLab, CodeTypes.CountryLab)
            Dim currentTime = Date.Now.ToString(LongDateString)
            Using sr As New IO.StreamReader(sampleInputFile)
                'read just the header
                sr.ReadLine
                Using sw As New IO.StreamWriter(dhis2Options.OutputFileName2)
                    sw.WriteLine(String.Join(Delimiter, AggregateDataHeaders))
                    Do While Not sr.EndOfStream
                        ' Fields by position as in Sample_Columns; column 6 is written as the
                        ' value.
                        Dim dataRow As String() = sr.ReadLine.Split(CChar(vbTab))

                        ' The attribute key here is the specimen code alone, not
                        ' pathogen_specimen.
                        Dim attributeOptionComboName = dataRow(2)

                        'check uids exist in global lookups
                        If Not uniqueOrganismSpecimens.ContainsKey(attributeOptionComboName) Then uniqueOrganismSpecimens.Add(attributeOptionComboName, GenerateUIDFromCode(attributeOptionComboName, CodeTypes.CategoryOptionCombination))


                        ' Sex, origin and age joined by hyphens, split again in the metadata pass.
                        Dim disaggregationValueString As String = String.Join(StratifierCodeDelimiter, dataRow(3), dataRow(4), dataRow(5))

                        If Not uniqueTestedVals.ContainsKey(disaggregationValueString) Then uniqueTestedVals.Add(disaggregationValueString, GenerateUIDFromCode(disaggregationValueString, CodeTypes.CategoryOptionCombination))

                        'code
                        'period
                        'orgunit
                        'dh2 disaggregation value
                        'attribute option combo
                        'value 
                        'storedBy
                        'lastUpdated
                        'comment
                        'followup
                        'This column is the deleted column
                        Dim sampleRow As String = String.Join(Delimiter, {"T4GCnxmxxGS", dataRow(1), countryLabUID, uniqueTestedVals(disaggregationValueString), uniqueOrganismSpecimens(attributeOptionComboName), dataRow(6), String.Empty, currentTime, String.Empty, FalseValueFormatted, String.Empty})


                        ' One line per input row, written whatever its value.
                        sw.WriteLine(sampleRow)
                    Loop
                End Using
            End Using

            Dim metadata As Xml.Linq.XElement
            If IO.File.Exists(dhis2Options.MetadataFileName) Then
                metadata = Xml.Linq.XElement.Parse(IO.File.ReadAllText(dhis2Options.MetadataFileName))
            Else
                metadata = New Xml.Linq.XElement(MetadataTag)

            End If

            Dim countryLabUIDs As New Dictionary(Of String, String)
            countryLabUIDs.Add(countryLab, countryLabUID)
            AppendOrganisationalUnits(dhis2Options, countryLabUIDs, metadata)


            Dim categoryOptions As New Dictionary(Of String, Dictionary(Of String, Tuple(Of String, String))) 'category -> categoryOption
            categoryOptions.Add(CommonFields.Specimen.SpecimenType, New Dictionary(Of String, Tuple(Of String, String)))

            Dim attributeOptionCombos As New Dictionary(Of String, Tuple(Of String, List(Of String), String))
            Dim numberPatientsDisaggOptionCombos As New Dictionary(Of String, Tuple(Of String, List(Of String), String))


            Dim values As New Dictionary(Of String, Tuple(Of String, String))
            Dim rowVariables As New List(Of Tuple(Of String, String)) From {
                New Tuple(Of String, String)(CommonFields.Specimen.SpecimenType, CommonFields.Specimen.SpecimenType)
                }

            ' Each specimen key maps to a local code; an unlisted specimen leaves it empty.
            For Each key In uniqueOrganismSpecimens.Keys
                Dim specimenCodeName As String = String.Empty
                Dim specimenCodeNumber As String = String.Empty

                Select Case key
                    Case TorroTec.GLASS.Library.SpecimenTypes.BLOOD
                        specimenCodeNumber = "12"
                        specimenCodeName = "bl"
                    Case TorroTec.GLASS.Library.SpecimenTypes.GENITAL
                        specimenCodeNumber = "51"
                        specimenCodeName = "gn"
                    Case TorroTec.GLASS.Library.SpecimenTypes.STOOL
                        specimenCodeNumber = "41"
                        specimenCodeName = "st"
                    Case TorroTec.GLASS.Library.SpecimenTypes.URINE
                        specimenCodeNumber = "11"
                        specimenCodeName = "ur"
                End Select

                'SpecimenNames / UIDs
                values.Add(CommonFields.Specimen.SpecimenType, New Tuple(Of String, String)(specimenCodeName, String.Empty))
                If Not categoryOptions(CommonFields.Specimen.SpecimenType).ContainsKey(specimenCodeName) Then
                    Dim specimenFormattedCode As String = GenerateFormattedCode(CommonFields.Specimen.SpecimenType, specimenCodeName, specimens)
                    Dim specimenUID = GenerateUIDFromCode(specimenFormattedCode, CodeTypes.CategoryOption)
                    Dim specimenTranslatedText = GenerateCombinationDescription(New List(Of Tuple(Of String, String)) From {rowVariables(0)}, values, allOrganismsTable, specimens)
                    categoryOptions(CommonFields.Specimen.SpecimenType).Add(specimenCodeName, New Tuple(Of String, String)(specimenTranslatedText, specimenUID))
                End If

                ' The option combo key is the specimen's formatted code alone, which equals the
                ' combination code for a single variable.
                Dim formattedCode As String = GenerateFormattedCode(CommonFields.Specimen.SpecimenType, specimenCodeName, specimens)
                Dim translatedCode = GenerateCombinationDescription(rowVariables, values, allOrganismsTable, specimens)
                ' Uses the UID already written to the data lines for this specimen key.
                Dim newComb As New Tuple(Of String, List(Of String), String)(uniqueOrganismSpecimens(key), New List(Of String) From {categoryOptions(CommonFields.Specimen.SpecimenType)(specimenCodeName).Item2}, translatedCode)
                attributeOptionCombos.Add(formattedCode, newComb)


                values.Clear()
            Next

            AppendCategoryOptions(categoryOptions, specimens, metadata)


            Dim attributeCategories As New Dictionary(Of String, String)
            Dim specimenTypeCategoryUid As String = GenerateUIDFromCode(CommonFields.Specimen.SpecimenType, CodeTypes.Category)
            attributeCategories.Add(CommonFields.Specimen.SpecimenType, specimenTypeCategoryUid)
            Dim attributeCategoryComboUid As String
            ' The returned combo UID becomes the data set's attribute combo.
            Dim attributeCropCombination = AppendCategories(attributeCategories, DataDimensionTypes.Attribute, TrueValueFormatted, categoryOptions, metadata)
            attributeCategoryComboUid = attributeCropCombination.Item2
            AppendCategoryOptionCombos(attributeOptionCombos, attributeCropCombination.Item2, metadata)

            Dim disaggregationCategoryOptions As New Dictionary(Of String, Dictionary(Of String, Tuple(Of String, String))) 'category -> categoryOption
            disaggregationCategoryOptions.Add(CommonFields.Origin.Sex, New Dictionary(Of String, Tuple(Of String, String)))
            disaggregationCategoryOptions.Add(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, New Dictionary(Of String, Tuple(Of String, String)))
            disaggregationCategoryOptions.Add(CommonFields.Origin.AgeGroup, New Dictionary(Of String, Tuple(Of String, String)))

            Dim rowVariables2 As New List(Of Tuple(Of String, String)) From {
                New Tuple(Of String, String)(CommonFields.Origin.Sex, CommonFields.Origin.Sex),
                New Tuple(Of String, String)(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin),
                New Tuple(Of String, String)(CommonFields.Origin.AgeGroup, CommonFields.Origin.AgeGroup)
            }

            For Each key In uniqueTestedVals.Keys
                ' The lower-cased key split into sex, origin and age group.
                Dim parts = key.ToLowerInvariant.Split(StratifierCodeDelimiter)
                Dim sex As String = parts(0)
                Dim infOrigin As String = parts(1)
                Dim ageGroup As String = parts(2)
                Dim sexName As String = String.Empty
                Dim categoryOptionComboName As String

                'SEX DESC
                Select Case sex
                    Case GLASS.Library.StratifierCodes.Sex.Male.ToLowerInvariant
                        sexName = "Male"
                    Case GLASS.Library.StratifierCodes.Sex.Female.ToLowerInvariant
                        sexName = "Female"
                    Case GLASS.Library.StratifierCodes.UNKNOWN.ToLowerInvariant
                        sexName = "UNKNOWN"
                End Select

                ' A sex option is created once per code, named Male, Female, UNKNOWN, or blank for
                ' any other code.
                If Not disaggregationCategoryOptions(CommonFields.Origin.Sex).ContainsKey(sex) Then
                    Dim sexFormattedCode As String = GenerateFormattedCode(CommonFields.Origin.Sex, sex, specimens)
                    Dim sexUid = GenerateUIDFromCode(sexFormattedCode, CodeTypes.CategoryOption)
                    disaggregationCategoryOptions(CommonFields.Origin.Sex).Add(sex, New Tuple(Of String, String)(sexName, sexUid))
                End If
                values.Add(CommonFields.Origin.Sex, New Tuple(Of String, String)(sex, String.Empty))

                'infection origin / UIDs
                categoryOptionComboName = String.Empty

                Select Case infOrigin
                    Case GLASS.Library.StratifierCodes.Origin.Hospital.ToLowerInvariant
                        categoryOptionComboName = GLASS.Library.StratifierCodes.Origin.HospitalDescEnglish
                    Case GLASS.Library.StratifierCodes.Origin.Community.ToLowerInvariant
                        categoryOptionComboName = GLASS.Library.StratifierCodes.Origin.CommunityDescEnglish
                    Case GLASS.Library.StratifierCodes.UNKNOWN.ToLowerInvariant
                        categoryOptionComboName = UnknownCode
                End Select
                ' An infection origin option is created once per code with its English description
                ' or Unknown.
                If Not disaggregationCategoryOptions(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin).ContainsKey(infOrigin) Then
                    Dim infOriginFormattedCode As String = GenerateFormattedCode(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, infOrigin, specimens)
                    Dim infOriginUID = GenerateUIDFromCode(infOriginFormattedCode, CodeTypes.CategoryOption)
                    disaggregationCategoryOptions(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin).Add(infOrigin, New Tuple(Of String, String)(categoryOptionComboName, infOriginUID))
                End If
                values.Add(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, New Tuple(Of String, String)(infOrigin, String.Empty))

                If Not disaggregationCategoryOptions(CommonFields.Origin.AgeGroup).ContainsKey(ageGroup) Then
                    Dim ageOriginFormattedCode As String = GenerateFormattedCode(CommonFields.Origin.AgeGroup, ageGroup, specimens)
                    Dim ageOriginUID = GenerateUIDFromCode(ageOriginFormattedCode, CodeTypes.CategoryOption)
                    disaggregationCategoryOptions(CommonFields.Origin.AgeGroup).Add(ageGroup, New Tuple(Of String, String)(ageGroup, ageOriginUID))
                End If
                values.Add(CommonFields.Origin.AgeGroup, New Tuple(Of String, String)(ageGroup, String.Empty))

                'lookup the actual coc
                Dim formattedCode As String = GenerateCombinationCode(rowVariables2, values, specimens)
                ' Option ids in sex, origin, age order, matching the categories below.
                Dim newComb As New Tuple(Of String, List(Of String), String)(uniqueTestedVals(key), New List(Of String) From {disaggregationCategoryOptions(CommonFields.Origin.Sex)(sex).Item2, disaggregationCategoryOptions(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin)(infOrigin).Item2, disaggregationCategoryOptions(CommonFields.Origin.AgeGroup)(ageGroup).Item2}, formattedCode)

                'add it to the numerics combinations
                numberPatientsDisaggOptionCombos.Add(formattedCode, newComb)

                values.Clear()

            Next
            ' Disaggregation options, then categories and combo, then option combos.
            AppendCategoryOptions(disaggregationCategoryOptions, specimens, metadata)

            'create category combos and cat opts for each category:
            Dim sexCategoryUid As String = GenerateUIDFromCode(CommonFields.Origin.Sex, CodeTypes.Category)
            Dim infectionOriginCategoryUid As String = GenerateUIDFromCode(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, CodeTypes.Category)
            Dim ageGroupCategoryUid As String = GenerateUIDFromCode(CommonFields.Origin.AgeGroup, CodeTypes.Category)
            Dim disaggregationCategories As New Dictionary(Of String, String)
            disaggregationCategories.Add(CommonFields.Origin.Sex, sexCategoryUid)
            disaggregationCategories.Add(CommonFields.Location.PAHO_BloodCultureStudy.InfectionOrigin, infectionOriginCategoryUid)
            disaggregationCategories.Add(CommonFields.Origin.AgeGroup, ageGroupCategoryUid)
            Dim disagCatComb = AppendCategories(disaggregationCategories, DataDimensionTypes.Disaggregation, TrueValueFormatted, disaggregationCategoryOptions, metadata)
            Dim disagCatCombUid As String = disagCatComb.Item2
            AppendCategoryOptionCombos(numberPatientsDisaggOptionCombos, disagCatComb.Item2, metadata)

            Dim dataElements As New Dictionary(Of String, DataElementInfo)

            ' Fixed data element UID, the same one written into every sample data line.
            dataElements.Add("GLASS - Number of isolates", New DataElementInfo("T4GCnxmxxGS", "GLASS - Number of isolates", DataElementAggregationTypes.Sum, DataElementDomainTypes.Aggregate, DataElementValueTypes.Number, disagCatCombUid))

            AppendDataElements(dataElements, metadata)

            'DATA SETS (needs to be by antibiotic and pathogen)
            Dim dataSetName As String = "GLASS - Samples"
            ' A constant short name gives a constant data set UID; an existing data set is left
            ' unchanged.
            Dim dataSetShortName = "GLASS - Samples"
            AppendDataSets(dataSetName, dataSetShortName, countryLabUIDs, "yyyy", attributeCategoryComboUid, dataElements.Select(Function(kvp) kvp.Value.UID).ToList, metadata)
            'metadata is written - all success
            metadata.Save(dhis2Options.MetadataFileName)
        End Sub

    End Module


End Namespace
