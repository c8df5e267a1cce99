Namespace GLASS.Library
    ''' <summary>
    ''' Codes are written to output as returned. Each value matches its property name except OTHER,
    ''' whose value is "OTHSPP".
    ''' </summary>
    Public Class Pathogens
        ''' <summary>
        ''' Every property here is Shared and ReadOnly with only a getter, so callers read codes as
        ''' Pathogens.STAAUR without an instance and cannot assign them. Each getter returns a fixed
        ''' literal, so the value never changes between calls.
        ''' </summary>
        Public Shared ReadOnly Property STAAUR As String
            Get
                Return "STAAUR"
            End Get
        End Property
        Public Shared ReadOnly Property ESCCOL As String
            Get
                Return "ESCCOL"
            End Get
        End Property
        Public Shared ReadOnly Property KLEPNE As String
            Get
                Return "KLEPNE"
            End Get
        End Property
        Public Shared ReadOnly Property STRPNE As String
            Get
                Return "STRPNE"
            End Get
        End Property
        ''' <summary>
        ''' ACISPP ends in the same SPP suffix as SALSPP, SHISPP and OTHER's value "OTHSPP", so four
        ''' of these codes share those last three letters.
        ''' </summary>
        Public Shared ReadOnly Property ACISPP As String
            Get
                Return "ACISPP"
            End Get
        End Property
        Public Shared ReadOnly Property SALSPP As String
            Get
                Return "SALSPP"
            End Get
        End Property
        Public Shared ReadOnly Property SHISPP As String
            Get
                Return "SHISPP"
            End Get
        End Property
        Public Shared ReadOnly Property NEIGON As String
            Get
                Return "NEIGON"
            End Get
        End Property

        ''' <summary>
        ''' Compare data against the value "OTHSPP", not the property name.
        ''' </summary>
        Public Shared ReadOnly Property OTHER As String
            Get
                Return "OTHSPP"
            End Get
        End Property
        ''' <summary>
        ''' TOTAL has five characters and NEGATIVE has eight, so not every value here follows the
        ''' six-character pattern of the codes above it.
        ''' </summary>
        Public Shared ReadOnly Property TOTAL As String
            Get
                Return "TOTAL"
            End Get
        End Property
        ''' <summary>
        ''' Like the others, this value is an upper-case literal, so an exact, case-sensitive match
        ''' needs input in upper case.
        ''' </summary>
        Public Shared ReadOnly Property NEGATIVE As String
            Get
                Return "NEGATIVE"
            End Get
        End Property

    End Class
End Namespace
