''' <summary>
''' Holds the fixed labels for eleven age bands and maps each label to a rank from 1 to 11. Callers
''' can then order bands from youngest to oldest instead of comparing the label strings directly.
''' </summary>
Public Class AgeGroups
#Region "Properties"
  Public Shared ReadOnly Property LessThanOne As String = "<1"
  Public Shared ReadOnly Property _01_04 As String = "1-4"
  Public Shared ReadOnly Property _05_14 As String = "5-14"
  Public Shared ReadOnly Property _15_24 As String = "15-24"
  Public Shared ReadOnly Property _25_34 As String = "25-34"
  Public Shared ReadOnly Property _35_44 As String = "35-44"
  Public Shared ReadOnly Property _45_54 As String = "45-54"
  Public Shared ReadOnly Property _55_64 As String = "55-64"
  Public Shared ReadOnly Property _65_74 As String = "65-74"
  Public Shared ReadOnly Property _75_84 As String = "75-84"
  Public Shared ReadOnly Property EightyFiveAndOlder As String = "85+"
  ''' <summary>
  ''' Keys are the labels above, matched exactly and case-sensitively by the default string
  ''' comparer, so "85+" is found but "85 +" is not.
  ''' </summary>
  Public Shared ReadOnly Property SortMap As New Dictionary(Of String, Integer) From {
     {LessThanOne, 1},
     {_01_04, 2},
     {_05_14, 3},
     {_15_24, 4},
     {_25_34, 5},
     {_35_44, 6},
     {_45_54, 7},
     {_55_64, 8},
     {_65_74, 9},
     {_75_84, 10},
     {EightyFiveAndOlder, 11}}
#End Region
  Public Shared Function SortOrder(ByVal ageGroup As String) As Integer
    ' Comparer returns the category at which each age group should appear in sorted lists
    If Not String.IsNullOrEmpty(ageGroup) AndAlso SortMap.ContainsKey(ageGroup) Then
      Return SortMap(ageGroup)
    End If
    ' A null, empty or unknown label gets 99, which sorts it after "85+" (rank 11). For example,
    ' SortOrder("15-24") gives 4, while SortOrder("") gives 99.
    Return 99
  End Function
End Class
