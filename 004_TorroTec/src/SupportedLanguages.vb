' Builds the set of languages that specimen translations can use, mapping each English language
' name to its .NET culture name and its display string from the My.Languages resources.
Imports TorroTec.TorroTec_Resources

Public Class SupportedLanguages
    ''' <summary>
    ''' Returns a new dictionary on each call, so callers such as SpecimenTranslation can add
    ''' entries without changing later results. Key: LanguageNamesInEnglish value; Item1: culture
    ''' name; Item2: My.Languages string.
    ''' </summary>
    Public Shared Function GenerateLanguageInfo() As Dictionary(Of String, Tuple(Of String, String))
        Dim translatedLanguages As New Dictionary(Of String, Tuple(Of String, String))

        ' Each key here must exist as two columns in Specimens.txt, the key itself and the key
        ' followed by "_Code", because SpecimenTranslation reads both for every entry. Adding a
        ' language without those columns makes loading throw.
        With translatedLanguages
            ' English must stay in this set, because SpecimenTranslation's fallbacks look up the
            ' English entry directly.
            .Add(LanguageNamesInEnglish.English, New Tuple(Of String, String)("en", My.Languages.English))
            .Add(LanguageNamesInEnglish.Russian, New Tuple(Of String, String)("ru", My.Languages.Russian))
            ' Spanish shares "es" with the SpanishArgentina entry that SpecimenTranslation adds;
            ' culture names may repeat, but a repeated key makes Dictionary.Add throw.
            .Add(LanguageNamesInEnglish.Spanish, New Tuple(Of String, String)("es", My.Languages.Spanish))
            .Add(LanguageNamesInEnglish.French, New Tuple(Of String, String)("fr", My.Languages.French))
            .Add(LanguageNamesInEnglish.Japanese, New Tuple(Of String, String)("ja", My.Languages.Japanese))
            ' Some entries use script or region culture names instead of bare language codes:
            ' zh-Hans and zh-Hant tell the two Chinese scripts apart where plain "zh" would not.
            .Add(LanguageNamesInEnglish.ChineseSimplified, New Tuple(Of String, String)("zh-Hans", My.Languages.ChineseSimplified))
            .Add(LanguageNamesInEnglish.Thai, New Tuple(Of String, String)("th", My.Languages.Thai))
            .Add(LanguageNamesInEnglish.ChineseTraditional, New Tuple(Of String, String)("zh-Hant", My.Languages.ChineseTraditional))
            .Add(LanguageNamesInEnglish.Korean, New Tuple(Of String, String)("ko", My.Languages.Korean))
            .Add(LanguageNamesInEnglish.Czech, New Tuple(Of String, String)("cs", My.Languages.Czech))
            .Add(LanguageNamesInEnglish.Romanian, New Tuple(Of String, String)("ro", My.Languages.Romanian))
            .Add(LanguageNamesInEnglish.Croatian, New Tuple(Of String, String)("hr", My.Languages.Croatian))
            .Add(LanguageNamesInEnglish.Slovak, New Tuple(Of String, String)("sk", My.Languages.Slovak))
            .Add(LanguageNamesInEnglish.Hungarian, New Tuple(Of String, String)("hu", My.Languages.Hungarian))
            .Add(LanguageNamesInEnglish.Polish, New Tuple(Of String, String)("pl", My.Languages.Polish))
            .Add(LanguageNamesInEnglish.Slovene, New Tuple(Of String, String)("sl", My.Languages.Slovene))
            .Add(LanguageNamesInEnglish.Albanian, New Tuple(Of String, String)("sq", My.Languages.Albanian))
            .Add(LanguageNamesInEnglish.Bulgarian, New Tuple(Of String, String)("bg", My.Languages.Bulgarian))
            .Add(LanguageNamesInEnglish.Ukrainian, New Tuple(Of String, String)("uk", My.Languages.Ukrainian))
            .Add(LanguageNamesInEnglish.Belarusian, New Tuple(Of String, String)("be", My.Languages.Belarusian))
            ' Serbian uses the Latin-script Serbia culture; Portuguese below uses "pt-PT" and
            ' Mongolian the Cyrillic "mn-Cyrl", each a specific culture rather than the bare
            ' language.
            .Add(LanguageNamesInEnglish.Serbian, New Tuple(Of String, String)("sr-Latn-RS", My.Languages.Serbian))
            .Add(LanguageNamesInEnglish.Catalan, New Tuple(Of String, String)("ca", My.Languages.Catalan))
            .Add(LanguageNamesInEnglish.German, New Tuple(Of String, String)("de", My.Languages.German))
            .Add(LanguageNamesInEnglish.Italian, New Tuple(Of String, String)("it", My.Languages.Italian))
            .Add(LanguageNamesInEnglish.Portuguese, New Tuple(Of String, String)("pt-PT", My.Languages.Portuguese))
            .Add(LanguageNamesInEnglish.Basque, New Tuple(Of String, String)("eu", My.Languages.Basque))
            .Add(LanguageNamesInEnglish.Afrikaans, New Tuple(Of String, String)("af", My.Languages.Afrikaans))
            .Add(LanguageNamesInEnglish.Indonesian, New Tuple(Of String, String)("id", My.Languages.Indonesian))
            .Add(LanguageNamesInEnglish.Danish, New Tuple(Of String, String)("da", My.Languages.Danish))
            .Add(LanguageNamesInEnglish.Finnish, New Tuple(Of String, String)("fi", My.Languages.Finnish))
            .Add(LanguageNamesInEnglish.Icelandic, New Tuple(Of String, String)("is", My.Languages.Icelandic))
            .Add(LanguageNamesInEnglish.Dutch, New Tuple(Of String, String)("nl", My.Languages.Dutch))
            ' Norwegian has two written forms, Nynorsk and Bokmål, each with its own key, code and
            ' specimen columns.
            .Add(LanguageNamesInEnglish.NorwegianNynorsk, New Tuple(Of String, String)("nn", My.Languages.NorwegianNynorsk))
            .Add(LanguageNamesInEnglish.NorwegianBokmal, New Tuple(Of String, String)("nb", My.Languages.NorwegianBokmal))
            .Add(LanguageNamesInEnglish.Swedish, New Tuple(Of String, String)("sv", My.Languages.Swedish))
            .Add(LanguageNamesInEnglish.Greek, New Tuple(Of String, String)("el", My.Languages.Greek))
            .Add(LanguageNamesInEnglish.Turkish, New Tuple(Of String, String)("tr", My.Languages.Turkish))
            .Add(LanguageNamesInEnglish.Hebrew, New Tuple(Of String, String)("he", My.Languages.Hebrew))
            .Add(LanguageNamesInEnglish.Arabic, New Tuple(Of String, String)("ar", My.Languages.Arabic))
            .Add(LanguageNamesInEnglish.Estonian, New Tuple(Of String, String)("et", My.Languages.Estonian))
            .Add(LanguageNamesInEnglish.Latvian, New Tuple(Of String, String)("lv", My.Languages.Latvian))
            .Add(LanguageNamesInEnglish.Lithuanian, New Tuple(Of String, String)("lt", My.Languages.Lithuanian))
            .Add(LanguageNamesInEnglish.Vietnamese, New Tuple(Of String, String)("vi", My.Languages.Vietnamese))
            .Add(LanguageNamesInEnglish.Lao, New Tuple(Of String, String)("lo", My.Languages.Lao))
            .Add(LanguageNamesInEnglish.Georgian, New Tuple(Of String, String)("ka", My.Languages.Georgian))
            .Add(LanguageNamesInEnglish.Mongolian, New Tuple(Of String, String)("mn-Cyrl", My.Languages.Mongolian))
            .Add(LanguageNamesInEnglish.Farsi, New Tuple(Of String, String)("fa", My.Languages.Farsi))
            .Add(LanguageNamesInEnglish.Kazakh, New Tuple(Of String, String)("kk", My.Languages.Kazakh))
            .Add(LanguageNamesInEnglish.Swahili, New Tuple(Of String, String)("sw", My.Languages.Swahili))

        End With

        ' Insertion order does not change results, since callers look languages up by key.
        Return translatedLanguages
    End Function

End Class
