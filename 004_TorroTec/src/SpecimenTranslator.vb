' Loads the specimen table from Specimens.txt in a language folder, caches it as
' SpecimenTranslation rows, and turns those rows into Specimen objects for the current language.
' SetSpecimenLanguage stores the culture code and the looked-up language name.
' GenerateExternalSpecimenList needs both: the culture to sort and the language to pick
' translations. Its array starts with a blank Specimen, and FilterSpecimenTypes relies on that by
' starting at index 1 when it builds "code<tab>name" lines for one source type.
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Globalization
Imports System.IO

Public Class SpecimenTranslator

    Private Const SpecimensFile As String = "Specimens.txt"

    ''' <summary>
    ''' Set only by SetSpecimenLanguage; it builds the CultureInfo used for sorting, so a null or
    ''' unknown culture name makes that constructor throw.
    ''' </summary>
    Private Shared Property InternalSpecimenCultureCode As String
    Private Shared Property InternalSpecimenLanguage As String
    Public Shared Property SpecimenLanguage As String
        Get
            Return InternalSpecimenLanguage
        End Get
        Private Set(value As String)
            InternalSpecimenLanguage = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded from the first languagePath given and then reused; later calls with another path get
    ''' the same cached rows.
    ''' </summary>
    Private Shared Property TranslatedSpecimenList As List(Of SpecimenTranslation)


    Private Shared Function GenerateInternalTranslatedSpecimenList(languagePath As String) As List(Of SpecimenTranslation)
        Dim specimenList As New List(Of SpecimenTranslation)

        ' languagePath is joined without a separator, so it must end with one.
        Using sr As StreamReader = New StreamReader(languagePath & SpecimensFile)
            ' The first line is the header and each column name maps to its index; an empty file
            ' leaves headerLine Nothing, and a repeated column name makes Dictionary.Add throw.
            Dim headerLine As String = sr.ReadLine()
            Dim delimiter As Char = vbTab.First
            Dim headerRowValues() = headerLine.Split({delimiter})

            'read header
            Dim headerMap As New Dictionary(Of String, Integer)
            For i = 0 To headerRowValues.Count - 1
                headerMap.Add(headerRowValues(i), i)
            Next

            'read data
            Do While Not sr.EndOfStream
                Dim dataLine = sr.ReadLine()
                Dim dataRowValues() = dataLine.Split({delimiter})
                Dim specimenTrans = New SpecimenTranslation(dataRowValues, headerMap)
                specimenList.Add(specimenTrans)
            Loop
        End Using

        Return specimenList
    End Function

    Public Shared Sub SetSpecimenLanguage(cultureCode As String)
        InternalSpecimenCultureCode = cultureCode

        ' The culture code and the language name are kept apart: the name selects translation
        ' columns, while the code drives sort order.
        SpecimenLanguage = DynamicTranslator.LookupLanguage(cultureCode)
    End Sub

    Public Shared Function GenerateExternalSpecimenList(countryCode As String, languagePath As String) As Specimen()
        Dim generatedSpecimenList As New List(Of Specimen)

        'add an blank item so that the row will be filtered out when adding/removing specimen types in setup
        generatedSpecimenList.Add(New Specimen())

        If TranslatedSpecimenList Is Nothing OrElse TranslatedSpecimenList.Count = 0 Then
            TranslatedSpecimenList = GenerateInternalTranslatedSpecimenList(languagePath)
        End If

        ' Sorts by localized display name with a case-insensitive comparer for the stored culture,
        ' so order follows that language's collation and "b" equals "B".
        Dim orderedTranslatedSpecimenList = TranslatedSpecimenList.OrderBy(Function(s) s.DisplayText(countryCode), StringComparer.Create(New CultureInfo(InternalSpecimenCultureCode), True))


        For Each translatedSpecimen In orderedTranslatedSpecimenList
            ' Code and name come from the current language with English fallback; the English
            ' values are stored alongside them.
            Dim newSpecimen As New Specimen()
            newSpecimen.Initialize()
            newSpecimen.SpecimenTypeNumber = translatedSpecimen.Numeric.ToString
            newSpecimen.SpecimenCode = translatedSpecimen.Code(countryCode)
            newSpecimen.SpecimenCodeEnglish = translatedSpecimen.EnglishCode
            newSpecimen.SpecimenName = translatedSpecimen.DisplayText(countryCode)
            newSpecimen.SpecimenNameEnglish = translatedSpecimen.EnglishDisplayText
            newSpecimen.Human = translatedSpecimen.Human
            newSpecimen.Animal = translatedSpecimen.Animal
            newSpecimen.Food = translatedSpecimen.Food
            newSpecimen.AnimalFeed = translatedSpecimen.Feed
            newSpecimen.Plant = translatedSpecimen.Plant
            newSpecimen.Environment = translatedSpecimen.Environment
            newSpecimen.ShortList = translatedSpecimen.ShortList
            newSpecimen.GLASS = translatedSpecimen.GLASS

            generatedSpecimenList.Add(newSpecimen)
        Next

        Return generatedSpecimenList.ToArray()
    End Function

    Public Shared Function FilterSpecimenTypes(specimens() As Specimen, sourceType As String, shortList As Boolean, GLASS As Boolean) As List(Of String)
        Dim filteredList As New List(Of String)

        ' Starts at 1 to skip the blank first entry that GenerateExternalSpecimenList adds.
        For i = 1 To specimens.Count - 1
            Dim currentSpecimen = specimens(i)
            Dim isSourceType = False

            ' Matching ignores case; an unrecognised sourceType leaves isSourceType false, so the
            ' result is empty.
            Select Case sourceType.NullSafeLowerInvariant
                Case "human"
                    isSourceType = currentSpecimen.Human
                Case "animal"
                    isSourceType = currentSpecimen.Animal
                Case "food"
                    isSourceType = currentSpecimen.Food
                Case "animal feed"
                    isSourceType = currentSpecimen.AnimalFeed
                Case "plant"
                    isSourceType = currentSpecimen.Plant
                Case "environment"
                    isSourceType = currentSpecimen.Environment
            End Select

            ' shortList wins: the GLASS flag is checked only when shortList is False.
            If shortList = True Then
                isSourceType = isSourceType AndAlso currentSpecimen.ShortList
            ElseIf GLASS = True Then
                isSourceType = isSourceType AndAlso currentSpecimen.GLASS
            End If

            ' Example: code " AB " and name "Blood" give "AB<tab>Blood"; rows with an empty name
            ' are skipped.
            If isSourceType AndAlso Not String.IsNullOrEmpty(currentSpecimen.SpecimenName) Then filteredList.Add($"{currentSpecimen.SpecimenCode.Trim}{vbTab}{currentSpecimen.SpecimenName}")
        Next

        Return filteredList
    End Function

End Class
