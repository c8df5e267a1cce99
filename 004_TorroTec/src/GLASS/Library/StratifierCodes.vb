' Groups the short text codes used to stratify results by origin, age group and sex, with one
' shared code for unknown values.
Namespace GLASS.Library
    Public Class StratifierCodes
        ''' <summary>
        ''' Sits outside the nested classes, so origin, age group and sex can all share this one
        ''' unknown code.
        ''' </summary>
        Public Shared ReadOnly Property UNKNOWN As String = "UNK"

        Public Class Origin
            Public Shared ReadOnly Property Hospital As String = "HO"
            ''' <summary>
            ''' Shared initializers run once, when Origin is first used, so the localized
            ''' descriptions keep the resource culture of that moment; the English ones are fixed.
            ''' </summary>
            Public Shared ReadOnly Property HospitalDesc As String = TorroTec.TorroTec_Resources.Resources.HospitalOrigin
            Public Shared ReadOnly Property HospitalDescEnglish As String = "Hospital origin"
            Public Shared ReadOnly Property Community As String = "CO"
            Public Shared ReadOnly Property CommunityDesc As String = TorroTec.TorroTec_Resources.Resources.CommunityOrigin
            Public Shared ReadOnly Property CommunityDescEnglish As String = "Community origin"
        End Class

        ''' <summary>
        ''' Eleven age bands as text labels, from under one year to 85 and over; they are codes
        ''' compared as strings, not numeric ranges.
        ''' </summary>
        Public Class AgeGroup
            Public Shared ReadOnly Property LessThanOne As String = "<1"
            Public Shared ReadOnly Property _01_04 As String = "01<04"
            Public Shared ReadOnly Property _05_14 As String = "05<14"
            Public Shared ReadOnly Property _15_24 As String = "15<24"
            Public Shared ReadOnly Property _25_34 As String = "25<34"
            Public Shared ReadOnly Property _35_44 As String = "35<44"
            Public Shared ReadOnly Property _45_54 As String = "45<54"
            Public Shared ReadOnly Property _55_64 As String = "55<64"
            Public Shared ReadOnly Property _65_74 As String = "65<74"
            Public Shared ReadOnly Property _75_84 As String = "75<84"
            Public Shared ReadOnly Property EightyFiveAndOlder As String = "85<"
        End Class

        Public Class Sex
            Public Shared ReadOnly Property Male As String = "M"
            Public Shared ReadOnly Property Female As String = "F"
            Public Shared ReadOnly Property Other As String = "O"
        End Class
    End Class
End Namespace
