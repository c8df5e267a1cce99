Imports System.Drawing

''' <summary>
''' Ranks the drugs of a lab-profile by how widely they were tested. A priority set is a
''' threshold of "% Tested", a count of drugs and a colour: a profile reaches the set when at
''' least that many of its drugs were tested on at least that percentage of its isolates. Sets are
''' listed best first, and a priority is written as "threshold,count", e.g. "90,6".
''' </summary>
Public Class PriorityAlgorithm

    ''' <summary>
    ''' Drugs that never go into a profile: the high-level aminoglycoside screens (gentamicin and
    ''' streptomycin) tell about synergy with another drug, not about the drug alone. Each entry is
    ''' a drug code prefix and is also bound as a SQL parameter named after itself, so it holds
    ''' letters only.
    ''' </summary>
    Public Shared ReadOnly Property AlwaysExcludedDrugs As New List(Of String) From {"GEH", "STH"}

    ''' <summary>
    ''' Thresholds are whole percentages, so "threshold,count" reads back the same in every
    ''' culture.
    ''' </summary>
    Private Shared ReadOnly Property DefaultPrioritySets As New List(Of Tuple(Of Decimal, Integer, Color)) From {
        Tuple.Create(90D, 6, Color.LightGreen),
        Tuple.Create(80D, 4, Color.Khaki),
        Tuple.Create(70D, 3, Color.LightSalmon)}

    ''' <summary>
    ''' Fastidious organisms are routinely tested against fewer drugs.
    ''' </summary>
    Private Shared ReadOnly Property FastidiousPrioritySets As New List(Of Tuple(Of Decimal, Integer, Color)) From {
        Tuple.Create(90D, 4, Color.LightGreen),
        Tuple.Create(80D, 3, Color.Khaki),
        Tuple.Create(70D, 2, Color.LightSalmon)}

    Private Shared ReadOnly Property FastidiousProfiles As New HashSet(Of String) From {
        "Haemophilus sp.", "Streptococcus sp.", "Streptococcus pneumoniae", "Streptococcus viridans"}

    ''' <summary>
    ''' The priority sets of a profile, best first.
    ''' </summary>
    Public Shared Function PrioritySets(profile As String) As List(Of Tuple(Of Decimal, Integer, Color))
        Return If(FastidiousProfiles.Contains(profile), FastidiousPrioritySets, DefaultPrioritySets)
    End Function

    ''' <summary>
    ''' Writes into the Priority column of each drug row the best set that the whole table reaches
    ''' and that drug meets. Rows that meet no reached set keep their value.
    ''' </summary>
    Public Shared Sub GenerateDetailPriorities(data As DataTable, profile As String)
        Dim unassigned As List(Of DataRow) = data.Select().ToList()
        For Each prioritySet In PrioritySets(profile)
            If Not Reaches(data.Select(), prioritySet) Then Continue For
            Dim assigned As List(Of DataRow) = Meeting(unassigned, prioritySet)
            For Each row As DataRow In assigned
                row(ProfileGenerator.ProfileSchema.Priority) = PriorityText(prioritySet)
            Next
            unassigned = unassigned.Except(assigned).ToList()
        Next
    End Sub

    ''' <summary>
    ''' For one group of rows, selects the drugs that meet the best set the group reaches. Both
    ''' lists join codes with "," and are sorted by the lab's English drug name, or by the code
    ''' when the lab has no such drug; priorities stays empty when no set is reached.
    ''' </summary>
    Public Shared Sub GenerateGroupedPriorities(rows As List(Of DataRow), profile As String, ByRef includedAbx As String, ByRef excludedAbx As String, ByRef priorities As String, configDrugs As Dictionary(Of String, Drug))
        Dim candidates As List(Of DataRow) = rows.Where(Function(r) Not AlwaysExcludedDrugs.Exists(Function(prefix) DrugCode(r).ToUpper().StartsWith(prefix))).ToList()
        Dim reached = PrioritySets(profile).FirstOrDefault(Function(s) Reaches(candidates, s))

        Dim included As New List(Of String)
        priorities = String.Empty
        If reached IsNot Nothing Then
            priorities = PriorityText(reached)
            included = Meeting(candidates, reached).Select(AddressOf DrugCode).Distinct().ToList()
        End If
        Dim excluded As List(Of String) = candidates.Select(AddressOf DrugCode).Distinct().Except(included).ToList()

        Dim byName As Func(Of String, String) = Function(code) If(configDrugs.ContainsKey(code), configDrugs(code).DrugNameEnglish, code)
        includedAbx = String.Join(",", included.OrderBy(byName))
        excludedAbx = String.Join(",", excluded.OrderBy(byName))
    End Sub

    Private Shared Function Meeting(rows As IEnumerable(Of DataRow), prioritySet As Tuple(Of Decimal, Integer, Color)) As List(Of DataRow)
        Return rows.Where(Function(r) PercentTested(r) >= prioritySet.Item1).ToList()
    End Function

    ''' <summary>
    ''' A drug listed on several rows (several organisms of one profile) counts once.
    ''' </summary>
    Private Shared Function Reaches(rows As IEnumerable(Of DataRow), prioritySet As Tuple(Of Decimal, Integer, Color)) As Boolean
        Return Meeting(rows, prioritySet).Select(AddressOf DrugCode).Distinct().Count() >= prioritySet.Item2
    End Function

    Private Shared Function PriorityText(prioritySet As Tuple(Of Decimal, Integer, Color)) As String
        Return $"{prioritySet.Item1},{prioritySet.Item2}"
    End Function

    Private Shared Function PercentTested(row As DataRow) As Double
        Return NullSafeDouble(row(ProfileGenerator.ProfileSchema.PercentTested))
    End Function

    Private Shared Function DrugCode(row As DataRow) As String
        Return NullSafeString(row(ProfileGenerator.ProfileSchema.DrugCode))
    End Function
End Class
