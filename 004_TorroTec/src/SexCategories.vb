''' <summary>
''' Represents information about patient sex categories
''' </summary>
Public Class SexCategories
    ''' <summary>
    ''' Female
    ''' </summary>
    Public Shared ReadOnly Property Female() As CodeText
        Get
            ' Each getter returns a new CodeText with a fixed code of one to three lowercase
            ' letters and the resource text current at the time of the read. All nine codes in
            ' this class are distinct.
            Return New CodeText("f", TorroTec_Resources.Resources.Female)
        End Get
    End Property
    ''' <summary>
    ''' Female nonlactating
    ''' </summary>
    Public Shared ReadOnly Property FemaleNonLactating() As CodeText
        Get
            Return New CodeText("fxl", TorroTec_Resources.Resources.FemaleNonLactating)
        End Get
    End Property
    ''' <summary>
    ''' Post-lactation female. Its code differs from FemaleNonLactating's by a single letter, so the
    ''' two must stay distinct when codes are changed or added.
    ''' </summary>
    Public Shared ReadOnly Property FemalePostLactation() As CodeText
        Get
            Return New CodeText("fl", TorroTec_Resources.Resources.FemalePostLactation)
        End Get
    End Property
    ''' <summary>
    ''' Female castrated
    ''' </summary>
    Public Shared ReadOnly Property FemaleCastrated() As CodeText
        Get
            Return New CodeText("fc", TorroTec_Resources.Resources.FemaleCastrated)
        End Get
    End Property
    ''' <summary>
    ''' Male
    ''' </summary>
    Public Shared ReadOnly Property Male() As CodeText
        Get
            Return New CodeText("m", TorroTec_Resources.Resources.Male)
        End Get
    End Property
    ''' <summary>
    ''' Male uncastrated
    ''' </summary>
    Public Shared ReadOnly Property MaleUncastrated() As CodeText
        Get
            Return New CodeText("mxc", TorroTec_Resources.Resources.MaleUncastrated)
        End Get
    End Property
    ''' <summary>
    ''' Male castrated
    ''' </summary>
    Public Shared ReadOnly Property MaleCastrated() As CodeText
        Get
            Return New CodeText("mc", TorroTec_Resources.Resources.MaleCastrated)
        End Get
    End Property
    ''' <summary>
    ''' Unknown sex
    ''' </summary>
    Public Shared ReadOnly Property Unknown() As CodeText
        Get
            Return New CodeText("u", TorroTec_Resources.Resources.Unknown)
        End Get
    End Property
    ''' <summary>
    ''' Other sex criteria
    ''' </summary>
    Public Shared ReadOnly Property Other() As CodeText
        Get
            Return New CodeText("o", TorroTec_Resources.Resources.Other)
        End Get
    End Property
    ''' <summary>
    ''' Resets the language for sex categories
    ''' </summary>
    Public Shared Sub ResetLanguage()
        ' Clears the cached list so its next read rebuilds it with the current resource text.
        ' Arrays already returned keep their old text.
        InternalDefaultList = Nothing
    End Sub
    Private Shared Property InternalDefaultList As CodeText()
    ''' <summary>
    ''' Default list of sex categories
    ''' </summary>
    Public Shared ReadOnly Property DefaultList() As CodeText()
        Get
            If InternalDefaultList Is Nothing Then
                ' The bound 9 gives 10 slots: a parameterless CodeText first, then all nine
                ' categories. Female variants come before male ones, with Unknown and Other last,
                ' so the order is fixed by hand rather than alphabetical.
                InternalDefaultList = New CodeText(9) {New CodeText(), Female, FemaleNonLactating, FemalePostLactation, FemaleCastrated,
                                                 Male, MaleUncastrated, MaleCastrated, Unknown, Other}
            End If
            ' Returns the cached array itself, so a change one caller makes to its elements is
            ' seen by all callers until ResetLanguage.
            Return InternalDefaultList
        End Get
    End Property
End Class
