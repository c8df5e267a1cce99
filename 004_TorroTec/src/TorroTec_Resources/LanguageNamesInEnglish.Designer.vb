Option Strict On
Option Explicit On

Imports System

Namespace TorroTec_Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module LanguageNamesInEnglish
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TorroTec.LanguageNamesInEnglish", GetType(LanguageNamesInEnglish).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Afrikaans.
        '''</summary>
        Friend ReadOnly Property Afrikaans() As String
            Get
                Return ResourceManager.GetString("Afrikaans", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Albanian.
        '''</summary>
        Friend ReadOnly Property Albanian() As String
            Get
                Return ResourceManager.GetString("Albanian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Arabic.
        '''</summary>
        Friend ReadOnly Property Arabic() As String
            Get
                Return ResourceManager.GetString("Arabic", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Basque.
        '''</summary>
        Friend ReadOnly Property Basque() As String
            Get
                Return ResourceManager.GetString("Basque", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Belarusian.
        '''</summary>
        Friend ReadOnly Property Belarusian() As String
            Get
                Return ResourceManager.GetString("Belarusian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Bulgarian.
        '''</summary>
        Friend ReadOnly Property Bulgarian() As String
            Get
                Return ResourceManager.GetString("Bulgarian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Catalan.
        '''</summary>
        Friend ReadOnly Property Catalan() As String
            Get
                Return ResourceManager.GetString("Catalan", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Chinese (简体).
        '''</summary>
        Friend ReadOnly Property ChineseSimplified() As String
            Get
                Return ResourceManager.GetString("ChineseSimplified", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Chinese 繁體.
        '''</summary>
        Friend ReadOnly Property ChineseTraditional() As String
            Get
                Return ResourceManager.GetString("ChineseTraditional", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Croatian.
        '''</summary>
        Friend ReadOnly Property Croatian() As String
            Get
                Return ResourceManager.GetString("Croatian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Czech.
        '''</summary>
        Friend ReadOnly Property Czech() As String
            Get
                Return ResourceManager.GetString("Czech", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Danish.
        '''</summary>
        Friend ReadOnly Property Danish() As String
            Get
                Return ResourceManager.GetString("Danish", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Dutch.
        '''</summary>
        Friend ReadOnly Property Dutch() As String
            Get
                Return ResourceManager.GetString("Dutch", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to English.
        '''</summary>
        Friend ReadOnly Property English() As String
            Get
                Return ResourceManager.GetString("English", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Estonian.
        '''</summary>
        Friend ReadOnly Property Estonian() As String
            Get
                Return ResourceManager.GetString("Estonian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Finnish.
        '''</summary>
        Friend ReadOnly Property Finnish() As String
            Get
                Return ResourceManager.GetString("Finnish", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to French.
        '''</summary>
        Friend ReadOnly Property French() As String
            Get
                Return ResourceManager.GetString("French", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Georgian.
        '''</summary>
        Friend ReadOnly Property Georgian() As String
            Get
                Return ResourceManager.GetString("Georgian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to German.
        '''</summary>
        Friend ReadOnly Property German() As String
            Get
                Return ResourceManager.GetString("German", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Greek.
        '''</summary>
        Friend ReadOnly Property Greek() As String
            Get
                Return ResourceManager.GetString("Greek", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Hebrew.
        '''</summary>
        Friend ReadOnly Property Hebrew() As String
            Get
                Return ResourceManager.GetString("Hebrew", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Hungarian.
        '''</summary>
        Friend ReadOnly Property Hungarian() As String
            Get
                Return ResourceManager.GetString("Hungarian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Icelandic.
        '''</summary>
        Friend ReadOnly Property Icelandic() As String
            Get
                Return ResourceManager.GetString("Icelandic", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Indonesian.
        '''</summary>
        Friend ReadOnly Property Indonesian() As String
            Get
                Return ResourceManager.GetString("Indonesian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Italian.
        '''</summary>
        Friend ReadOnly Property Italian() As String
            Get
                Return ResourceManager.GetString("Italian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Japanese.
        '''</summary>
        Friend ReadOnly Property Japanese() As String
            Get
                Return ResourceManager.GetString("Japanese", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Kazakh.
        '''</summary>
        Friend ReadOnly Property Kazakh() As String
            Get
                Return ResourceManager.GetString("Kazakh", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Korean.
        '''</summary>
        Friend ReadOnly Property Korean() As String
            Get
                Return ResourceManager.GetString("Korean", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Lao.
        '''</summary>
        Friend ReadOnly Property Lao() As String
            Get
                Return ResourceManager.GetString("Lao", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Latvian.
        '''</summary>
        Friend ReadOnly Property Latvian() As String
            Get
                Return ResourceManager.GetString("Latvian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Lithuanian.
        '''</summary>
        Friend ReadOnly Property Lithuanian() As String
            Get
                Return ResourceManager.GetString("Lithuanian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Mongolian.
        '''</summary>
        Friend ReadOnly Property Mongolian() As String
            Get
                Return ResourceManager.GetString("Mongolian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Norwegian (bokmål).
        '''</summary>
        Friend ReadOnly Property NorwegianBokmal() As String
            Get
                Return ResourceManager.GetString("NorwegianBokmal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Norwegian (nynorsk).
        '''</summary>
        Friend ReadOnly Property NorwegianNynorsk() As String
            Get
                Return ResourceManager.GetString("NorwegianNynorsk", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Farsi.
        '''</summary>
        Friend ReadOnly Property Farsi() As String
            Get
                Return ResourceManager.GetString("Farsi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Polish.
        '''</summary>
        Friend ReadOnly Property Polish() As String
            Get
                Return ResourceManager.GetString("Polish", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Português.
        '''</summary>
        Friend ReadOnly Property Portuguese() As String
            Get
                Return ResourceManager.GetString("Portuguese", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Romanian.
        '''</summary>
        Friend ReadOnly Property Romanian() As String
            Get
                Return ResourceManager.GetString("Romanian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Russian.
        '''</summary>
        Friend ReadOnly Property Russian() As String
            Get
                Return ResourceManager.GetString("Russian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Serbian (Latin).
        '''</summary>
        Friend ReadOnly Property Serbian() As String
            Get
                Return ResourceManager.GetString("Serbian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Slovak.
        '''</summary>
        Friend ReadOnly Property Slovak() As String
            Get
                Return ResourceManager.GetString("Slovak", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Slovene.
        '''</summary>
        Friend ReadOnly Property Slovene() As String
            Get
                Return ResourceManager.GetString("Slovene", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Spanish.
        '''</summary>
        Friend ReadOnly Property Spanish() As String
            Get
                Return ResourceManager.GetString("Spanish", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Spanish - Argentina.
        '''</summary>
        Friend ReadOnly Property SpanishArgentina() As String
            Get
                Return ResourceManager.GetString("SpanishArgentina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Swahili.
        '''</summary>
        Friend ReadOnly Property Swahili() As String
            Get
                Return ResourceManager.GetString("Swahili", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Swedish.
        '''</summary>
        Friend ReadOnly Property Swedish() As String
            Get
                Return ResourceManager.GetString("Swedish", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Thai.
        '''</summary>
        Friend ReadOnly Property Thai() As String
            Get
                Return ResourceManager.GetString("Thai", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Turkish.
        '''</summary>
        Friend ReadOnly Property Turkish() As String
            Get
                Return ResourceManager.GetString("Turkish", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Ukranian.
        '''</summary>
        Friend ReadOnly Property Ukrainian() As String
            Get
                Return ResourceManager.GetString("Ukrainian", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Vietnamese.
        '''</summary>
        Friend ReadOnly Property Vietnamese() As String
            Get
                Return ResourceManager.GetString("Vietnamese", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
