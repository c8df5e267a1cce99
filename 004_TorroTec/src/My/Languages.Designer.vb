Option Strict On
Option Explicit On

Namespace My
  
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Languages

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TorroTec.Languages", GetType(Languages).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property Afrikaans() As String
            Get
                Return ResourceManager.GetString("Afrikaans", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Albanian() As String
            Get
                Return ResourceManager.GetString("Albanian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Arabic() As String
            Get
                Return ResourceManager.GetString("Arabic", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Basque() As String
            Get
                Return ResourceManager.GetString("Basque", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Belarusian() As String
            Get
                Return ResourceManager.GetString("Belarusian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Bulgarian() As String
            Get
                Return ResourceManager.GetString("Bulgarian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Catalan() As String
            Get
                Return ResourceManager.GetString("Catalan", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ChineseSimplified() As String
            Get
                Return ResourceManager.GetString("ChineseSimplified", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ChineseTraditional() As String
            Get
                Return ResourceManager.GetString("ChineseTraditional", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Croatian() As String
            Get
                Return ResourceManager.GetString("Croatian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Czech() As String
            Get
                Return ResourceManager.GetString("Czech", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Danish() As String
            Get
                Return ResourceManager.GetString("Danish", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Dutch() As String
            Get
                Return ResourceManager.GetString("Dutch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property English() As String
            Get
                Return ResourceManager.GetString("English", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Estonian() As String
            Get
                Return ResourceManager.GetString("Estonian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Faeroese() As String
            Get
                Return ResourceManager.GetString("Faeroese", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Farsi() As String
            Get
                Return ResourceManager.GetString("Farsi", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Finnish() As String
            Get
                Return ResourceManager.GetString("Finnish", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property French() As String
            Get
                Return ResourceManager.GetString("French", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Georgian() As String
            Get
                Return ResourceManager.GetString("Georgian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property German() As String
            Get
                Return ResourceManager.GetString("German", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Greek() As String
            Get
                Return ResourceManager.GetString("Greek", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Hebrew() As String
            Get
                Return ResourceManager.GetString("Hebrew", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Hungarian() As String
            Get
                Return ResourceManager.GetString("Hungarian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Icelandic() As String
            Get
                Return ResourceManager.GetString("Icelandic", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Indonesian() As String
            Get
                Return ResourceManager.GetString("Indonesian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Italian() As String
            Get
                Return ResourceManager.GetString("Italian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Japanese() As String
            Get
                Return ResourceManager.GetString("Japanese", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Kazakh() As String
            Get
                Return ResourceManager.GetString("Kazakh", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Korean() As String
            Get
                Return ResourceManager.GetString("Korean", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Lao() As String
            Get
                Return ResourceManager.GetString("Lao", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Latvian() As String
            Get
                Return ResourceManager.GetString("Latvian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Lithuanian() As String
            Get
                Return ResourceManager.GetString("Lithuanian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Mongolian() As String
            Get
                Return ResourceManager.GetString("Mongolian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NorwegianBokmal() As String
            Get
                Return ResourceManager.GetString("NorwegianBokmal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NorwegianNynorsk() As String
            Get
                Return ResourceManager.GetString("NorwegianNynorsk", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Polish() As String
            Get
                Return ResourceManager.GetString("Polish", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Portuguese() As String
            Get
                Return ResourceManager.GetString("Portuguese", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Romanian() As String
            Get
                Return ResourceManager.GetString("Romanian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Russian() As String
            Get
                Return ResourceManager.GetString("Russian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Serbian() As String
            Get
                Return ResourceManager.GetString("Serbian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Slovak() As String
            Get
                Return ResourceManager.GetString("Slovak", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Slovene() As String
            Get
                Return ResourceManager.GetString("Slovene", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Spanish() As String
            Get
                Return ResourceManager.GetString("Spanish", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Swahili() As String
            Get
                Return ResourceManager.GetString("Swahili", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Swedish() As String
            Get
                Return ResourceManager.GetString("Swedish", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Thai() As String
            Get
                Return ResourceManager.GetString("Thai", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Turkish() As String
            Get
                Return ResourceManager.GetString("Turkish", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Ukrainian() As String
            Get
                Return ResourceManager.GetString("Ukrainian", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Vietnamese() As String
            Get
                Return ResourceManager.GetString("Vietnamese", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
