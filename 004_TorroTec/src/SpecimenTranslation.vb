' Holds one row of the tab-separated specimen table: a numeric type, eight yes/no source flags,
' and a code plus display name for each language. The constructor finds each cell through the
' header map built by SpecimenTranslator, reads the flags, then reads a translation pair for every
' language in SupportedLanguages plus a Spanish-Argentina entry. Code and DisplayText pick the
' language from SpecimenTranslator.SpecimenLanguage, so SetSpecimenLanguage must run before they
' are read. When the chosen language has an empty value, they fall back to the English pair.
Imports Microsoft.Office.Interop
Imports TorroTec.TorroTec_Resources

Public Class SpecimenTranslation

    ''' <summary>
    ''' A flag is true only when its cell is exactly "1"; "0", blank, " 1" or "yes" all read as
    ''' false.
    ''' </summary>
    Private Const One = "1"

    Public Sub New(dataValues() As String, headerMap As Dictionary(Of String, Integer))

        ' Integer.Parse throws on a blank or non-numeric cell, and a header name missing from
        ' headerMap throws KeyNotFoundException, so one bad row stops the whole file from loading.
        _Numeric = Integer.Parse(dataValues(headerMap(SpecimenColumns.NUMERIC)))
        _Human = dataValues(headerMap(SpecimenColumns.HUMAN)) = One
        _Animal = dataValues(headerMap(SpecimenColumns.ANIMAL)) = One
        _Food = dataValues(headerMap(SpecimenColumns.FOOD)) = One
        _Feed = dataValues(headerMap(SpecimenColumns.FEED)) = One
        _Plant = dataValues(headerMap(SpecimenColumns.PLANT)) = One
        _Environment = dataValues(headerMap(SpecimenColumns.ENVIRO)) = One
        _ShortList = dataValues(headerMap(SpecimenColumns.SHORTLIST)) = One
        _GLASS = dataValues(headerMap(SpecimenColumns.GLASS)) = One

        ' Runs after the flags are set and uses the shared AvailableLanguages, which is filled the
        ' first time it is read.
        ReadTranslations(dataValues, headerMap)
    End Sub

    Public ReadOnly Property Numeric As Integer
    Public ReadOnly Property Human As Boolean
    Public ReadOnly Property Animal As Boolean
    Public ReadOnly Property Food As Boolean
    Public ReadOnly Property Feed As Boolean
    Public ReadOnly Property Plant As Boolean
    Public ReadOnly Property Environment As Boolean
    Public ReadOnly Property ShortList As Boolean
    Public ReadOnly Property GLASS As Boolean


    ''' <summary>
    ''' Shared by all rows; keyed by English language name, with the value holding (culture name,
    ''' language resource string).
    ''' </summary>
    Private Shared internalAvailableLanguages As Dictionary(Of String, Tuple(Of String, String))
    Private Shared ReadOnly Property AvailableLanguages As Dictionary(Of String, Tuple(Of String, String))
        Get
            ' Built once and then reused; GenerateLanguageInfo returns a new dictionary, so the
            ' extra Add below never meets an existing Spanish-Argentina key.
            If internalAvailableLanguages Is Nothing OrElse internalAvailableLanguages.Count = 0 Then
                internalAvailableLanguages = SupportedLanguages.GenerateLanguageInfo()

                'for local usage
                internalAvailableLanguages.Add(LanguageNamesInEnglish.SpanishArgentina, New Tuple(Of String, String)("es", My.Languages.Spanish))
            End If

            Return internalAvailableLanguages
        End Get
    End Property


    ''' <summary>
    ''' Per-row map from English language name to (display text, code), the reverse item order of
    ''' AvailableLanguages' tuples.
    ''' </summary>
    Private Property Translations As New Dictionary(Of String, Tuple(Of String, String))

    Private Sub ReadTranslations(dataValues() As String, headerMap As Dictionary(Of String, Integer))

        For Each language In AvailableLanguages
            Dim language_Code = $"{language.Key}_Code"

            ' Each language needs two columns, for a key K named "K_Code" and "K"; a missing
            ' header throws, and a row with fewer cells than the header throws
            ' IndexOutOfRangeException.
            Dim codeValue = dataValues(headerMap(language_Code))
            Dim displayValue = dataValues(headerMap(language.Key))

            ' A language is kept if either cell has text, so an entry can have a code but no name
            ' or the reverse; the getters below check each item on its own.
            If Not String.IsNullOrEmpty(codeValue) OrElse Not String.IsNullOrEmpty(displayValue) Then
                Translations.Add(language.Key, New Tuple(Of String, String)(displayValue, codeValue))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Default property, so row(countryCode) returns the code for the current language.
    ''' </summary>
    Default Public ReadOnly Property Code(countryCode As String) As String
        Get
            Dim languageToUse = SpecimenTranslator.SpecimenLanguage
            ' Country "ARG" switches Spanish to the SpanishArgentina columns; the comparison is
            ' case-sensitive, so "arg" stays on Spanish.
            If languageToUse = LanguageNamesInEnglish.Spanish AndAlso countryCode = "ARG" Then languageToUse = LanguageNamesInEnglish.SpanishArgentina

            ' Example: a SpanishArgentina entry with a name but an empty code returns EnglishCode,
            ' while DisplayText still returns the Argentine name.
            If Translations.ContainsKey(languageToUse) AndAlso Not String.IsNullOrEmpty(Translations(languageToUse).Item2) Then
                Return Translations(languageToUse).Item2
            Else
                Return Me.EnglishCode
            End If
        End Get
    End Property

    Public ReadOnly Property DisplayText(countryCode As String) As String
        Get
            Dim languageToUse = SpecimenTranslator.SpecimenLanguage
            If languageToUse = LanguageNamesInEnglish.Spanish AndAlso countryCode = "ARG" Then languageToUse = LanguageNamesInEnglish.SpanishArgentina

            If Translations.ContainsKey(languageToUse) AndAlso Not String.IsNullOrEmpty(Translations(languageToUse).Item1) Then
                Return Translations(languageToUse).Item1
            Else
                Return Me.EnglishDisplayText
            End If
        End Get
    End Property

    Public ReadOnly Property EnglishCode As String
        Get
            ' Throws KeyNotFoundException when both English cells of the row were empty, because
            ' English is then never added to Translations.
            Return Translations(LanguageNamesInEnglish.English).Item2
        End Get
    End Property

    Public ReadOnly Property EnglishDisplayText As String
        Get
            Return Translations(LanguageNamesInEnglish.English).Item1
        End Get
    End Property

End Class
