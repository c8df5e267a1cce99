' Holds shared helpers: a specimen record with per-domain flags, an SMTP mail sender, build-number
' and process-bitness queries, and a table-driven translator. The translator keeps one selected
' language per category (data fields, antibiotics, countries, expert rules, organisms, code
' lists). Each category also has a nested dictionary keyed first by the upper-cased English term
' and then by language name. LoadAllDynamicTranslations fills those dictionaries, and until it has
' run every lookup returns its English input unchanged. The Set...Culture methods turn a culture
' code into the language name that later lookups read.
Imports System.IO
Imports System.Net.Mail
Imports System.Security
Imports TorroTec.TorroTec_Resources

''' <summary>
''' Holds one specimen type: local and English code and name, a type number, and Boolean flags for
''' the domains and lists it belongs to.
''' </summary>
Public Structure Specimen
    Public SpecimenCode As String
    Public SpecimenName As String
    Public SpecimenCodeEnglish As String
    Public SpecimenNameEnglish As String
    Public SpecimenTypeNumber As String
    Public ShortList As Boolean
    Public GLASS As Boolean
    Public Human As Boolean
    Public Animal As Boolean
    Public Food As Boolean
    Public AnimalFeed As Boolean
    Public Plant As Boolean
    Public Environment As Boolean
    ''' <summary>
    ''' Clears only the five strings, turning them from Nothing into empty strings; the Boolean
    ''' flags keep the structure default of False.
    ''' </summary>
    Sub Initialize()
        SpecimenCode = String.Empty
        SpecimenName = String.Empty
        SpecimenCodeEnglish = String.Empty
        SpecimenNameEnglish = String.Empty
        SpecimenTypeNumber = String.Empty
    End Sub
End Structure

Public Class EmailNotification
    ''' <summary>
    ''' Builds the SMTP client and the message inside Using blocks, so both are disposed once Send
    ''' returns or throws.
    ''' </summary>
    Public Shared Sub SendEmail(
    recipients As List(Of String),
    messageSubject As String,
    messageBody As String,
    sendingEmail As String,
    smtpHost As String,
    smtpPort As Integer,
    smtpUsername As String,
    smtpPassword As SecureString,
    useSsl As Boolean,
    Optional attachmentFileName As String = "",
    Optional multipleAttachments As List(Of String) = Nothing)

        Using MySmtpClient As New SmtpClient()
            With MySmtpClient
                .Port = smtpPort
                .DeliveryMethod = SmtpDeliveryMethod.Network
                .UseDefaultCredentials = False
                .Host = smtpHost
                ' NetworkCredential takes the SecureString directly, so the password is not passed
                ' in as a plain String here.
                .Credentials = New Net.NetworkCredential(smtpUsername, smtpPassword)
                .EnableSsl = useSsl
            End With

            Using MyMailMessage As New MailMessage()
                With MyMailMessage
                    ' Each recipient is parsed by MailAddress; a malformed address throws before
                    ' anything is sent.
                    For Each recipient As String In recipients
                        .To.Add(New MailAddress(recipient))
                    Next
                    .From = New MailAddress(sendingEmail)
                    .Subject = messageSubject
                    .Body = messageBody

                    ' The single attachment wins: the list is read only when attachmentFileName is
                    ' empty or names a missing file. With an existing "a.pdf" and a list holding
                    ' "b.pdf", only a.pdf is attached.
                    If Not String.IsNullOrEmpty(attachmentFileName) AndAlso File.Exists(attachmentFileName) Then
                        .Attachments.Add(New Attachment(attachmentFileName))
                    ElseIf multipleAttachments IsNot Nothing Then
                        For Each attachment As String In multipleAttachments
                            ' Empty or missing paths in the list are skipped silently rather than
                            ' failing the send.
                            If Not String.IsNullOrEmpty(attachment) AndAlso File.Exists(attachment) Then
                                .Attachments.Add(New Attachment(attachment))
                            End If
                        Next
                    End If
                End With
                ' Send is synchronous and its SMTP exceptions reach the caller. Disposing the
                ' message afterwards releases the attachment file handles.
                MySmtpClient.Send(MyMailMessage)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Copies the text one character at a time, then makes the result read-only so no later code
    ''' can append to it. The result is meant for the smtpPassword argument of SendEmail.
    ''' </summary>
    Public Shared Function GenerateSecureString(insecureString As String) As SecureString
        Dim secureOutput As New SecureString
        For Each character As Char In insecureString
            secureOutput.AppendChar(character)
        Next
        secureOutput.MakeReadOnly()
        Return secureOutput
    End Function

End Class

Public Module SystemInfo
    Public Function GetShortBuildNumber() As String
        Return String.Join(".", GetFullBuildNumber.Split("."c).Take(3))
    End Function

    Public Function GetFullBuildNumber() As String
        ' Reads the version of the process's entry assembly, not the assembly that holds this
        ' module.
        Return Reflection.Assembly.GetEntryAssembly.GetName.Version.ToString
    End Function

    Public Function GetSystemArchitecture() As String
        ' Reports the bitness of the running process, not the operating system: a 32-bit process
        ' on a 64-bit system returns "32".
        If Environment.Is64BitProcess Then
            Return "64"
        Else
            Return "32"
        End If
    End Function
End Module

Public Class DynamicTranslator
#Region "Language Selection"
    Private Shared Property InternalDataFieldLanguage As String
    Public Shared Property DataFieldsLanguage As String
        Get
            Return InternalDataFieldLanguage
        End Get
        Private Set(value As String)
            InternalDataFieldLanguage = value
        End Set
    End Property

    Private Shared Property InternalAntibioticsLanguage As String
    Public Shared Property AntibioticsLanguage As String
        Get
            Return InternalAntibioticsLanguage
        End Get
        Private Set(value As String)
            InternalAntibioticsLanguage = value
        End Set
    End Property

    Private Shared Property InternalCountriesLanguage As String
    Public Shared Property CountriesLanguage As String
        Get
            Return InternalCountriesLanguage
        End Get
        Private Set(value As String)
            InternalCountriesLanguage = value
        End Set
    End Property

    Private Shared Property InternalExpertRulesLanguage As String
    Public Shared Property ExpertRulesLanguage As String
        Get
            Return InternalExpertRulesLanguage
        End Get
        Private Set(value As String)
            InternalExpertRulesLanguage = value
        End Set
    End Property

    Private Shared Property InternalOrganismsLanguage As String
    ''' <summary>
    ''' Unlike the four properties above, this setter and the code-list one are public, so callers
    ''' can assign a language name directly without going through LookupLanguage.
    ''' </summary>
    Public Shared Property OrganismsLanguage As String
        Get
            Return InternalOrganismsLanguage
        End Get
        Set(value As String)
            InternalOrganismsLanguage = value
        End Set
    End Property

    Private Shared Property InternalCodeListLanguage As String
    Public Shared Property CodeListLanguage As String
        Get
            Return InternalCodeListLanguage
        End Get
        Set(value As String)
            InternalCodeListLanguage = value
        End Set
    End Property

    Private Shared my_LanguageDict As Dictionary(Of String, Tuple(Of String, String))
    ''' <summary>
    ''' Built on first access from SupportedLanguages.GenerateLanguageInfo and cached afterwards.
    ''' The key is the language name; Item1 is the culture code that LookupLanguage compares
    ''' against.
    ''' </summary>
    Public Shared ReadOnly Property AvailableLanguages As Dictionary(Of String, Tuple(Of String, String))
        Get
            If my_LanguageDict Is Nothing Then
                my_LanguageDict = SupportedLanguages.GenerateLanguageInfo
            End If
            Return my_LanguageDict
        End Get
    End Property

#End Region

#Region "Dynamic translations"
    ''' <summary>
    ''' Each file name is appended to languagePath by plain concatenation, so the path must end in a
    ''' separator: "Lang\" gives "Lang\DataFields.txt", but "Lang" gives "LangDataFields.txt".
    ''' </summary>
    Private Shared ReadOnly Property DataFieldsTable As String = "DataFields.txt"
    Private Shared ReadOnly Property AntibioticsTable As String = "Antibiotics.txt"
    Private Shared ReadOnly Property CountriesTable As String = "Countries.txt"
    Private Shared ReadOnly Property ExpertRulesTable As String = "ExpertRules.txt"
    Private Shared ReadOnly Property OrganismsTable As String = "Organisms.txt"
    Private Shared ReadOnly Property CodeListsTable As String = "CodeLists.txt"

    ''' <summary>
    ''' The outer key is the upper-cased English term. The inner dictionary maps a language name to
    ''' its text and always includes the English entry with its original casing.
    ''' </summary>
    Private Shared Property DataFieldTranslations As New Dictionary(Of String, Dictionary(Of String, String))
    Private Shared Property AntibioticTranslations As New Dictionary(Of String, Dictionary(Of String, String))
    Private Shared Property CountryTranslations As New Dictionary(Of String, Dictionary(Of String, String))
    Private Shared Property ExpertRuleTranslations As New Dictionary(Of String, Dictionary(Of String, String))
    Private Shared Property OrganismTranslations As New Dictionary(Of String, Dictionary(Of String, String))
    Private Shared Property CodeListTranslations As New Dictionary(Of String, Dictionary(Of String, String))

    ''' <summary>
    ''' Each culture setter maps the code through LookupLanguage, so an unsupported code selects
    ''' English for that category.
    ''' </summary>
    Public Shared Sub SetDataFieldsCulture(cultureCode As String)
        DataFieldsLanguage = LookupLanguage(cultureCode)
    End Sub

    Public Shared Sub SetAntibioticsCulture(cultureCode As String)
        AntibioticsLanguage = LookupLanguage(cultureCode)
    End Sub

    Public Shared Sub SetCountriesCulture(cultureCode As String)
        CountriesLanguage = LookupLanguage(cultureCode)
    End Sub

    Public Shared Sub SetExpertRulesCulture(cultureCode As String)
        ExpertRulesLanguage = LookupLanguage(cultureCode)
    End Sub

    Public Shared Sub SetOrganismsLanguage(cultureCode As String)
        OrganismsLanguage = LookupLanguage(cultureCode)
    End Sub

    Public Shared Sub SetCodeListLanguage(cultureCode As String)
        CodeListLanguage = LookupLanguage(cultureCode)
    End Sub

    ''' <summary>
    ''' Each table is cleared before it is read, so reloading replaces entries rather than merging
    ''' them. A missing file throws there: the tables before it stay loaded, that one is left empty,
    ''' and the later ones keep their old contents.
    ''' </summary>
    Public Shared Sub LoadAllDynamicTranslations(languagePath As String)
        GenerateTranslationDictionary(DataFieldTranslations, languagePath & DataFieldsTable)
        GenerateTranslationDictionary(AntibioticTranslations, languagePath & AntibioticsTable)
        GenerateTranslationDictionary(CountryTranslations, languagePath & CountriesTable)
        GenerateTranslationDictionary(ExpertRuleTranslations, languagePath & ExpertRulesTable)
        GenerateTranslationDictionary(OrganismTranslations, languagePath & OrganismsTable)
        GenerateTranslationDictionary(CodeListTranslations, languagePath & CodeListsTable)
    End Sub

    ''' <summary>
    ''' Every category lookup returns the text in that category's current language, or the English
    ''' argument when no translation exists.
    ''' </summary>
    Public Shared Function DataField(dataFieldNameEnglish As String) As String
        Return GenericLookup(DataFieldTranslations, dataFieldNameEnglish, DataFieldsLanguage)
    End Function

    Public Shared Function Antibiotic(antibioticFieldNameEnglish As String) As String
        Return GenericLookup(AntibioticTranslations, antibioticFieldNameEnglish, AntibioticsLanguage)
    End Function

    Public Shared Function Country(countryNameEnglish As String) As String
        Return GenericLookup(CountryTranslations, countryNameEnglish, CountriesLanguage)
    End Function
    Public Shared Function ExpertRule(expertRuleEnglish As String) As String
        Return GenericLookup(ExpertRuleTranslations, expertRuleEnglish, ExpertRulesLanguage)
    End Function

    Public Shared Function Organism(organismEnglish As String) As String
        Return GenericLookup(OrganismTranslations, organismEnglish, OrganismsLanguage)
    End Function

    Public Shared Function CodeList(englishCodeDescription As String) As String
        Return GenericLookup(CodeListTranslations, englishCodeDescription, CodeListLanguage)
    End Function

#Region "Helper functions"
    ''' <summary>
    ''' The first line is a tab-separated header of language names. Each name is recorded with its
    ''' column index so that rows can be read by language.
    ''' </summary>
    Private Shared Sub GenerateTranslationDictionary(targetDictionary As Dictionary(Of String, Dictionary(Of String, String)),
                                             fileName As String)
        targetDictionary.Clear()
        Dim languageIndexDict As New Dictionary(Of String, Integer)
        Using sr As New StreamReader(fileName)
            Dim headerString As String = sr.ReadLine
            Dim incomingTabCharacter As Char = vbTab.First
            Dim headerArray() As String = headerString.Split(incomingTabCharacter)
            For columnIndex As Integer = 0 To headerArray.Count - 1
                ' A language name repeated in the header makes Add throw.
                languageIndexDict.Add(headerArray(columnIndex), columnIndex)
            Next
            While Not sr.EndOfStream
                Dim currentRecord As String = sr.ReadLine
                Dim recordFields() As String = currentRecord.Split(incomingTabCharacter)
                ' Every row is keyed by its cell in the English column, so the header must contain
                ' that column.
                Dim keyString As String = recordFields(languageIndexDict(LanguageNamesInEnglish.English))
                Dim keyStringStandard As String = keyString.ToUpperInvariant
                ' Keys are upper-cased, so two rows whose English terms differ only in case
                ' collide and Add throws.
                targetDictionary.Add(keyStringStandard, New Dictionary(Of String, String))
                'stores the English version of the word in question
                targetDictionary(keyStringStandard).Add(LanguageNamesInEnglish.English, keyString)
                ' Only languages that are both in AvailableLanguages and in the header are read.
                ' For example, a row with English "Blood" and "Bloed" in another available
                ' language is stored under "BLOOD" with both texts.
                For Each languageString As String In (AvailableLanguages.Keys.Except({LanguageNamesInEnglish.English}))
                    If languageIndexDict.ContainsKey(languageString) Then
                        Dim translationString As String = recordFields(languageIndexDict(languageString))
                        ' Empty cells are not stored, so the lookup for that language falls back
                        ' to the English key.
                        If Not String.IsNullOrEmpty(translationString) Then
                            targetDictionary(keyStringStandard).Add(languageString, translationString)
                        End If
                    End If
                Next
            End While
        End Using
    End Sub

    Private Shared Function GenericLookup(targetDictionary As Dictionary(Of String, Dictionary(Of String, String)),
                                  englishKey As String,
                                  language As String) As String
        ' Upper-casing the search term matches the stored keys, so "blood" and "Blood" find the
        ' same entry.
        Dim searchString As String = englishKey.ToUpperInvariant
        If Not String.IsNullOrEmpty(searchString) AndAlso
            targetDictionary.ContainsKey(searchString) AndAlso
            targetDictionary(searchString).ContainsKey(language) Then
            Return targetDictionary(searchString)(language)
        Else
            Return englishKey
        End If
    End Function

#End Region
#End Region

#Region "Language Information"
    ''' <summary>
    ''' Gets the most likely language based on the provided culture code.
    ''' It has to be supported by CALNEVIO in order for this function to return it, otherwise it returns "English"
    ''' </summary>
    ''' <param name="cultureCode"></param>
    ''' <returns></returns>
    Public Shared Function LookupLanguage(cultureCode As String) As String
        ' Picks the first language, in dictionary enumeration order, whose culture code equals the
        ' argument exactly; if none matches, English is returned.
        If AvailableLanguages.Any(Function(k) k.Value.Item1 = cultureCode) Then
            Return AvailableLanguages.First(Function(k) k.Value.Item1 = cultureCode).Key
        Else
            Return LanguageNamesInEnglish.English
        End If
    End Function
#End Region

End Class

''' <summary>
''' Column names for the specimen table, matching the domain and list flags of Specimen.
''' </summary>
Public Class SpecimenColumns
    Public Shared ReadOnly Property NUMERIC As String = "NUMERIC"
    Public Shared ReadOnly Property HUMAN As String = "HUMAN"
    Public Shared ReadOnly Property ANIMAL As String = "ANIMAL"
    Public Shared ReadOnly Property FOOD As String = "FOOD"
    Public Shared ReadOnly Property FEED As String = "FEED"
    Public Shared ReadOnly Property PLANT As String = "PLANT"
    Public Shared ReadOnly Property ENVIRO As String = "ENVIRO"
    Public Shared ReadOnly Property SHORTLIST As String = "SHORTLIST"
    Public Shared ReadOnly Property GLASS As String = "GLASS"
End Class
