' Writes a BacLink configuration as a plain-text file of "NAME = value" lines and returns True
' once it is written. SaveConfigurationFile opens one StreamWriter and fills it in a fixed order:
' general settings, one line per import/export field, the antibiotic result lines, the export
' filter through SaveMacroCriteria, and last a filtered copy of the valid-entries file. Every
' setting line goes through PrintLocalCodes, so empty values come out the same way everywhere.
' GetTestMethodString turns a three-element Boolean array into a comma-separated method list. It
' relies on EnglishTestMethodCodes and TranslatedTestMethods listing the methods in the same
' positional order.
Imports System.Text
Imports System.IO
Public Class BacLinkConfigurationLibrary
    ''' <summary>
    ''' The english method codes
    ''' </summary>
    Public Shared ReadOnly EnglishTestMethodCodes As String() = {"DISK", "MIC", "ETEST"}
    ''' <summary>
    ''' Gets the translated test methods.
    ''' </summary>
    Public Shared ReadOnly Property TranslatedTestMethods() As String()
        Get
            ' A new array is built on each read. Position 0, 1 and 2 must stay Disk, MIC and Etest
            ' so the entries line up with EnglishTestMethodCodes.
            Return {TorroTec_Resources.Resources.Disk, TorroTec_Resources.Resources.MIC, TorroTec_Resources.Resources.Etest}
        End Get
    End Property

    ''' <summary>
    ''' Saves the configuration file.
    ''' </summary>
    ''' <param name="baclinkConfig">The BacLink configuration.</param>
    ''' <param name="g_BacLinkFields">The BacLink fields.</param>
    ''' <param name="g_Criteria">The export filter criteria.</param>
    ''' <param name="g_ImportFileDrugs">The fields for importing antibiotic test results.</param>
    ''' <returns>True if configuration file is saved successfully, otherwise False.</returns>
    Public Shared Function SaveConfigurationFile(baclinkConfig As Type_BacLinkConfiguration, g_BacLinkFields As Type_ImportExportFields(),
                                                 g_Criteria As Criteria(), g_ImportFileDrugs As Type_ImportAntibioticFields(),
                                                 validEntriesFile As String) As Boolean

        Dim continueProcessing As Boolean = True
        Dim DrugIndex As Integer
        Dim FieldIndex As Integer
        Dim lineCall As String = String.Empty
        Dim localCode As String = String.Empty
        Dim lineValue As String = String.Empty

        ' Turns Boolean settings into the YES/NO words the file uses, so a True flag is written as
        ' "YES".
        Dim dictionaryYesNo As New Dictionary(Of Boolean, String)
        dictionaryYesNo.Add(False, "NO")
        dictionaryYesNo.Add(True, "YES")
        ' Turns VariableSequence into the words used for ANTIBIOTIC SEQUENCE: True gives VARIABLE
        ' and False gives FIXED.
        Dim dictionaryVariableFixed As New Dictionary(Of Boolean, String)
        dictionaryVariableFixed.Add(False, "FIXED")
        dictionaryVariableFixed.Add(True, "VARIABLE")

        Dim keyString As String = String.Empty
        Dim MethodList As String = String.Empty
        Dim quoteTerm As String = String.Empty
        Dim applicationName As String = String.Empty
        Dim databaseName As String = String.Empty
        Dim displayChoice As String = String.Empty
        Dim importName As String = String.Empty
        Dim exportField As String = String.Empty


        ' This array is indexed by DrugTestMethod further down, so 0, 1 and 2 map to DISK, MIC and
        ' ETEST. Any other value throws IndexOutOfRangeException.
        Dim testMethodsABC() As String = {"DISK", "MIC", "ETEST"}


        ' The path and file name are joined with no separator added, so any separator must already
        ' be at the end of ConfigurationFilePath. StreamWriter replaces an existing file, and
        ' Using closes it even when an exception leaves the block.
        Using outStream As New StreamWriter(baclinkConfig.ConfigurationFilePath & baclinkConfig.ConfigurationFileName)
            'ABC version
            baclinkConfig.Version = "B"
            ' The version line is written first, before the encoding line and all other settings.
            PrintLocalCodes(outStream, "BACLINK VERSION", baclinkConfig.Version)

            ' Written directly rather than through PrintLocalCodes, so this line never gets the
            ' "None" substitution.
            outStream.WriteLine(ConfigurationHelper.UTF8EncodingLine.ToUpperInvariant())
            PrintLocalCodes(outStream, "LABORATORY NAME", baclinkConfig.LaboratoryName)
            PrintLocalCodes(outStream, "LABORATORY CODE", baclinkConfig.LaboratoryCode)
            PrintLocalCodes(outStream, "COUNTRY CODE", baclinkConfig.CountryCode)
            PrintLocalCodes(outStream, "SPECIMEN DATE FORMAT", baclinkConfig.SpecimenDate.DateFormat)
            PrintLocalCodes(outStream, "DATE OF BIRTH FORMAT", baclinkConfig.BirthDate.DateFormat)
            PrintLocalCodes(outStream, "MALE CODE", baclinkConfig.MaleCodes)
            PrintLocalCodes(outStream, "FEMALE CODE", baclinkConfig.FemaleCodes)
            PrintLocalCodes(outStream, "ANTIBIOTIC RESULTS", dictionaryYesNo(baclinkConfig.ImportFile.HasAntibioticResults))

            PrintLocalCodes(outStream, "ANTIBIOTIC GUIDELINES", baclinkConfig.ImportFile.TestGuidelines)
            ' useEnglish is True, so the file always holds the English codes whatever the UI
            ' language is. For example {True, False, True} gives "DISK,ETEST". If no method is set
            ' the result is an empty string, which is written as None.
            MethodList = GetTestMethodString(baclinkConfig.ImportFile.MethodTested, True)
            PrintLocalCodes(outStream, "ANTIBIOTIC TEST METHODS", MethodList)

            PrintLocalCodes(outStream, "MULTIPLE TEST METHODS PER LINE", dictionaryYesNo(baclinkConfig.ImportFile.MultipleMethodsPerLine))

            PrintLocalCodes(outStream, "DISK DIFFUSION CODES", baclinkConfig.DiskCodes)
            PrintLocalCodes(outStream, "MIC CODES", baclinkConfig.MicCodes)
            PrintLocalCodes(outStream, "ETEST CODES", baclinkConfig.ETestCodes)
            PrintLocalCodes(outStream, "RESISTANT CODE", baclinkConfig.ResistantCodes)
            PrintLocalCodes(outStream, "INTERMEDIATE CODE", baclinkConfig.IntermediateCodes)
            PrintLocalCodes(outStream, "SUSCEPTIBLE CODE", baclinkConfig.SusceptibleCodes)
            PrintLocalCodes(outStream, "BETA-LACTAMASE POSITIVE", baclinkConfig.BetaPositiveCodes)
            PrintLocalCodes(outStream, "BETA-LACTAMASE NEGATIVE", baclinkConfig.BetaNegativeCodes)

            PrintLocalCodes(outStream, "DISK 0 EQUALS 6 MM", dictionaryYesNo(baclinkConfig.DiskZeroIsSixMM))


            PrintLocalCodes(outStream, "DATA FILE FORMAT", baclinkConfig.ImportFile.FileFormat)
            PrintLocalCodes(outStream, "DATA FILE LOCATION", baclinkConfig.ImportFile.DataFileLocation)
            PrintLocalCodes(outStream, "DATA FILE NAME", baclinkConfig.ImportFile.DataFileName)
            PrintLocalCodes(outStream, "DATA TABLE NAME", baclinkConfig.ImportFile.DataTableName)
            PrintLocalCodes(outStream, "DATA FILE ORIGIN", baclinkConfig.ImportFile.FileOrigin)
            PrintLocalCodes(outStream, "DATA FILE CODEPAGE", baclinkConfig.ImportFile.CodePage.ToInvariant)
            PrintLocalCodes(outStream, "OUTPUT FILE FORMAT", baclinkConfig.ExportFile.FileFormat)
            PrintLocalCodes(outStream, "OUTPUT FILE LOCATION", baclinkConfig.ExportFile.DataFileLocation)
            PrintLocalCodes(outStream, "OUTPUT FILE NAME", baclinkConfig.ExportFile.DataFileName)
            PrintLocalCodes(outStream, "OUTPUT TABLE NAME", baclinkConfig.ExportFile.DataTableName)
            PrintLocalCodes(outStream, "DATA SINGLE LINES", dictionaryYesNo(baclinkConfig.ImportFile.SingleRows))
            ' A tab character cannot be seen in the file, so it is written as the word TAB. Any
            ' other delimiter is written as it is.
            If baclinkConfig.ImportFile.FieldDelimiter = vbTab Then
                keyString = "TAB"
            Else
                keyString = baclinkConfig.ImportFile.FieldDelimiter
            End If
            PrintLocalCodes(outStream, "DATA FIELD DELIMITER", keyString)
            PrintLocalCodes(outStream, "DATA FILE HEADER", dictionaryYesNo(baclinkConfig.ImportFile.Header))
            PrintLocalCodes(outStream, "ANTIBIOTIC SEQUENCE", dictionaryVariableFixed(baclinkConfig.ImportFile.VariableSequence))
            PrintLocalCodes(outStream, "DICTIONARY FILE ORIGIN", baclinkConfig.DictionaryFileOrigin)
            PrintLocalCodes(outStream, "DICTIONARY FILE CODEPAGE", baclinkConfig.DictionaryFileCodePage.ToInvariant)


            ' If a dictionary sits in the configuration folder, only its file name is stored.
            ' Otherwise its folder is kept in front of the name. The same rule is used for the
            ' three dictionaries below.
            Dim path As String = If(baclinkConfig.LocationDictionary.DictFilePath = baclinkConfig.ConfigurationFilePath, String.Empty, baclinkConfig.LocationDictionary.DictFilePath)
            PrintLocalCodes(outStream, "LOCATION DICTIONARY", path & baclinkConfig.LocationDictionary.DictFileName)
            path = If(baclinkConfig.SpecimenDictionary.DictFilePath = baclinkConfig.ConfigurationFilePath,
                      String.Empty, baclinkConfig.SpecimenDictionary.DictFilePath)
            PrintLocalCodes(outStream, "SPECIMEN DICTIONARY", path & baclinkConfig.SpecimenDictionary.DictFileName)
            path = If(baclinkConfig.OrganismDictionary.DictFilePath = baclinkConfig.ConfigurationFilePath,
                      String.Empty, baclinkConfig.OrganismDictionary.DictFilePath)
            PrintLocalCodes(outStream, "ORGANISM DICTIONARY", path & baclinkConfig.OrganismDictionary.DictFileName)
            path = If(baclinkConfig.AntibioticDictionary.DictFilePath = baclinkConfig.ConfigurationFilePath,
                      String.Empty, baclinkConfig.AntibioticDictionary.DictFilePath)
            PrintLocalCodes(outStream, "ANTIBIOTIC DICTIONARY", path & baclinkConfig.AntibioticDictionary.DictFileName)

            'Are there any fields for the file?
            Select Case True
                ' Case True always matches True, so the field and antibiotic block below always
                ' runs.
                Case True
                    With baclinkConfig
                        ' The loop starts at index 1, so element 0 of g_BacLinkFields is never
                        ' written. If the array holds only element 0, no field lines are written.
                        For FieldIndex = 1 To UBound(g_BacLinkFields)
                            With g_BacLinkFields(FieldIndex)
                                ' Only "DATE" is treated specially. Every other dbType is written
                                ' as text with its length, for example "Text,20".
                                Select Case .ExportField.dbType
                                    Case "DATE"
                                        ' A date field carries its import date format instead of a
                                        ' length, for example "Date,dd/mm/yyyy".
                                        importName = "Date," & .ImportField.DateField.DateFormat
                                    Case Else ' "TEXT"
                                        importName = "Text," & .ExportField.dbLength
                                End Select

                                ' The display and export flags become keywords inside the
                                ' parentheses of the field line.
                                Select Case .ImportField.IncludeInDisplay
                                    Case False
                                        displayChoice = "No_Display"
                                    Case True
                                        displayChoice = "Display"
                                End Select
                                Select Case .ImportField.IncludeInExport
                                    Case False
                                        exportField = "No_Export"
                                    Case True
                                        exportField = "Export"
                                End Select
                                'application name
                                applicationName = .ImportField.CalnevioDescription
                                'database name
                                databaseName = .ExportField.dbName
                                'Is this a fixed field?
                                If .ImportField.LocalFixedValue = "" Then
                                    'No other field types for baclink
                                    lineValue = .ImportField.LocalFieldName
                                Else
                                    ' A fixed value is wrapped in single quotes so it stays apart
                                    ' from a local field name. An empty LocalFixedValue means the
                                    ' local field name is written instead.
                                    lineValue = "'" & .ImportField.LocalFixedValue & "'"
                                End If
                                ' The characters =, (, ) and , mark the parts of the line built
                                ' below. Each one is passed to String_Ext.Quote in turn for the
                                ' name, the database name and the value.
                                For Each lineTerm As Integer In {1, 2, 3, 4}
                                    Select Case lineTerm
                                        Case 1
                                            quoteTerm = "="
                                        Case 2
                                            quoteTerm = "("
                                        Case 3
                                            quoteTerm = ")"
                                        Case 4
                                            quoteTerm = ","
                                    End Select
                                    applicationName = String_Ext.Quote(applicationName, quoteTerm)
                                    databaseName = String_Ext.Quote(databaseName, quoteTerm)
                                    lineValue = String_Ext.Quote(lineValue, quoteTerm)
                                Next
                                ' For example, description "Age", dbName "AGE", a TEXT field of
                                ' length 3, displayed and exported, with local field "PAT_AGE",
                                ' produces "Age (AGE,Text,3,Display,Export) = PAT_AGE".
                                lineCall = applicationName & " " & "(" & databaseName & "," & importName & "," & displayChoice & "," & exportField & ")"
                                PrintLocalCodes(outStream, lineCall, lineValue)
                            End With
                        Next 'FieldIndex

                        'We ask for the antibiotic tests sequentially
                        For DrugIndex = 1 To UBound(g_ImportFileDrugs)
                            ' As with the fields, g_ImportFileDrugs is read from index 1, so
                            ' element 0 is skipped.
                            With g_ImportFileDrugs(DrugIndex)
                                ' A name column exists only when the antibiotic order varies from
                                ' line to line. With a fixed sequence, only result lines are
                                ' written.
                                If baclinkConfig.ImportFile.VariableSequence Then
                                    PrintLocalCodes(outStream, "Antibiotic name",
                                                                                g_ImportFileDrugs(DrugIndex).DrugNameField)
                                End If
                                ' The code and potency are joined with no separator. For example,
                                ' code "AMP" with potency "10" gives "Antibiotic result (AMP10)".
                                If .DrugCalnevioCode <> "" Then
                                    ' When one line holds several methods, the method is added to
                                    ' the label. With DrugTestMethod 0 the label becomes
                                    ' "Antibiotic result (AMP10-DISK)".
                                    If baclinkConfig.ImportFile.MultipleMethodsPerLine = False Then
                                        localCode = "Antibiotic result" & " " & "(" & _
                                        .DrugCalnevioCode & .DrugCalnevioPotency & ")"
                                    Else
                                        'We have a method also
                                        localCode = "Antibiotic result" & " " & "(" & _
                                        .DrugCalnevioCode & .DrugCalnevioPotency & "-" & _
                                        testMethodsABC(.DrugTestMethod) & ")"
                                    End If
                                Else
                                    ' A drug with no code still gets a result line, using the
                                    ' plain label.
                                    localCode = "Antibiotic result"
                                End If

                                PrintLocalCodes(outStream, localCode, g_ImportFileDrugs(DrugIndex).DrugResultField)
                                ' The interpretation line is written only when a
                                ' qualitative-result column is set.
                                If g_ImportFileDrugs(DrugIndex).DrugQualResultField <> "" Then
                                    PrintLocalCodes(outStream, "Antibiotic interpretation",
                                                                                    g_ImportFileDrugs(DrugIndex).DrugQualResultField)
                                End If

                            End With
                        Next
                    End With
            End Select

            ' The export filter section comes after the field and antibiotic lines. It needs the
            ' same field array because each criterion refers to a field by its index.
            SaveMacroCriteria(outStream, baclinkConfig, g_BacLinkFields, g_Criteria)

            ' The valid-entries file is copied only if it exists. If it is missing, that section
            ' is silently left out.
            If IO.File.Exists(validEntriesFile) Then
                outStream.WriteLine()
                Using reader As New StreamReader(validEntriesFile)
                    ' This flag is True while the current section is a dictionary whose type is
                    ' FILE. A blank line ends the section and resets the flag.
                    Dim localIsFile As Boolean = False
                    While Not reader.EndOfStream
                        Dim line As String = reader.ReadLine()
                        If String.IsNullOrWhiteSpace(line) Then
                            localIsFile = False
                            outStream.WriteLine()
                        ElseIf line.ToUpperInvariant().StartsWith("DICTIONARY TYPE =") Then
                            Dim temp As String() = line.Split("="c)
                            If temp.Count > 1 Then
                                If temp(1).Trim().ToUpperInvariant() = "FILE" Then
                                    localIsFile = True
                                End If
                            End If
                            outStream.WriteLine(line)
                        ElseIf line.ToUpperInvariant.StartsWith("[CODE DICTIONARY:") _
                            OrElse line.ToUpperInvariant().StartsWith("[CODE LIST:") _
                            OrElse line.ToUpperInvariant().StartsWith("FILE =") _
                            OrElse line.ToUpperInvariant().StartsWith("FILE FORMAT =") _
                            OrElse line.ToUpperInvariant().StartsWith("ORIGINAL CODE FIELD =") _
                            OrElse line.ToUpperInvariant().StartsWith("CALNEVIO CODE FIELD =") _
                            OrElse line.ToUpperInvariant().StartsWith("DESCRIPTION FIELD =") _
                            OrElse Not localIsFile Then
                            ' Inside a FILE dictionary section, only the header and key lines
                            ' listed above are copied and all other lines are dropped. In every
                            ' other section, each line is copied unchanged.
                            outStream.WriteLine(line)
                        End If
                    End While
                End Using
            End If
        End Using
        ' No path here returns False, so any failure reaches the caller as an exception.
        Return True
    End Function

    ''' <summary>
    ''' Gets the test method string.
    ''' </summary>
    ''' <param name="theTestMethods">The test methods.</param>
    ''' <returns>String Methods</returns>
    Public Shared Function GetTestMethodString(theTestMethods As Boolean(), useEnglish As Boolean) As String
        ' Only indices 0 to 2 are read, so theTestMethods must have at least three elements. A
        ' comma goes before every method except the first one added, so {False, True, True} gives
        ' "MIC,ETEST".
        Dim theStringBuilder As New StringBuilder()
        For index As Integer = 0 To 2
            If theTestMethods(index) Then
                If theStringBuilder.Length > 0 Then
                    theStringBuilder.Append(",")
                End If
                If useEnglish Then
                    theStringBuilder.Append(BacLinkConfigurationLibrary.EnglishTestMethodCodes(index))
                Else
                    ' The translated names are built again on each pass of the loop because the
                    ' property creates a new array on every read.
                    theStringBuilder.Append(BacLinkConfigurationLibrary.TranslatedTestMethods(index))
                End If
            End If
        Next
        Return theStringBuilder.ToString()
    End Function
    ''' <summary>
    ''' Saves the macro criteria.
    ''' </summary>
    ''' <param name="writer">The write.</param>
    ''' <param name="bacLinkConfig">The BacLink configuration.</param>
    ''' <param name="bacLinkFields">The BacLink fields.</param>
    ''' <param name="criteria">The criteria.</param>
    Private Shared Sub SaveMacroCriteria(writer As StreamWriter, bacLinkConfig As Type_BacLinkConfiguration, bacLinkFields As Type_ImportExportFields(), criteria As Criteria())
        Dim criteriaIndex As Integer
        ' The section header is written only when there is at least one criterion beyond element
        ' 0.
        If UBound(criteria) > 0 Then
            writer.WriteLine()
            writer.WriteLine("[Export filter]")
        End If

        ' Criteria are read from index 1. VariableFieldNumber picks the matching entry in
        ' bacLinkFields for the name and type.
        For criteriaIndex = 1 To UBound(criteria)
            With criteria(criteriaIndex)
                writer.Write(bacLinkFields(.VariableFieldNumber).ExportField.dbName & " = ")
                Select Case bacLinkFields(.VariableFieldNumber).ExportField.dbType
                    Case "TEXT"
                        Select Case bacLinkFields(.VariableFieldNumber).ExportField.dbName
                            ' An age criterion is written as a range, for example "AGE = 18-65".
                            Case CommonFields.Origin.Age
                                writer.Write(.StartAge & "-" & .EndAge)
                            ' Specimen type and all other text fields are written the same way,
                            ' using the English display text.
                            Case CommonFields.Specimen.SpecimenType
                                writer.Write(.DisplayTextEnglish)
                            Case Else
                                writer.Write(.DisplayTextEnglish)
                        End Select

                    Case "DATE"
                        ' A date criterion is written as two dates in MacroDateFormat joined by
                        ' "-". A dbType that is neither TEXT nor DATE leaves nothing after the
                        ' "=".
                        writer.Write(.StartDate.ToString(DateFormatStrings.MacroDateFormat) & "-" & .EndDate.ToString(DateFormatStrings.MacroDateFormat))
                End Select
                ' Exclusion is shown as a suffix on the same line. Otherwise the line is simply
                ' ended.
                If .ExcludeIsolate Then
                    writer.WriteLine("  (Exclude)")
                Else
                    writer.WriteLine()
                End If
            End With
        Next

        ' The OR flag line is written only when it is True. It can appear even if no criteria were
        ' written.
        If bacLinkConfig.ExportFile.FilterOrCriteria Then
            writer.WriteLine("Isolates satisfy at least one of the criteria=True")
        End If
    End Sub
    ''' <summary>
    ''' Prints the local codes.
    ''' </summary>
    ''' <param name="writer">The writer.</param>
    ''' <param name="variableName">Name of the variable.</param>
    ''' <param name="localCode">The local code.</param>
    Private Shared Sub PrintLocalCodes(writer As StreamWriter, variableName As String, localCode As String)
        ' Nothing and empty strings both become the word None, so an empty laboratory name is
        ' written as "LABORATORY NAME = None". A value made only of spaces is written as it is.
        Dim valueOut As String = If(String.IsNullOrEmpty(localCode), "None", localCode)
        writer.WriteLine($"{variableName} = {valueOut}")
    End Sub

End Class
