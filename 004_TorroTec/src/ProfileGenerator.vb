' Builds a per-lab, per-organism table of drug susceptibility rows from an SQLite database and
' relabels each organism with a resistance profile name. GenerateProfileDataTable finds the
' matching tables and reads their column names, then asks IsolateQuery for one SQL statement per
' table. IsolateQuery assembles that statement from fixed fragments and from filters that depend
' on which percentage columns the table has. The query parameters are bound once for the combined
' statement. MapOrganismToProfileName then renames the organisms. The constructor's settings
' decide which fragments are used, and the Gram negative choice is held in shared state.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Data.SQLite
Imports System.IO
Imports TorroTec.TorroTec_Resources
Imports TorroTec.DataManipulation

Public Class ProfileGenerator
#Region "Properties"
#Region "Static"
    Public Shared ReadOnly Property ProfileGeneratorReportName As String = "Resistance profile generation.rpt"

    ''' <summary>
    ''' Gets or sets whether original CALNEVIO behavior should be emulated in allocating Gram 
    ''' negative organisms by prioritizing E. coli.
    ''' </summary>
    Private Shared Property UseEColiForGramNegative As Boolean
#End Region

#Region "Instance"

    Private Property InputDatabase As String
    Private Property ConfigFolder As String
    ''' <summary>
    ''' Percentages are on a 0–100 scale, because the SQL compares them with ratios multiplied by
    ''' 100 and with the PERC_* columns directly.
    ''' </summary>
    Private Property MinimumTestedPercentage As Single
    Private Property MaximumIntermediatePercentage As Single
    Private Property MaximumUnknownPercentage As Single
    Private Property MaximumResistantPercentage As Single
    Private Property UseSpecialExclusionRules As Boolean
    Private Property IgnoreMaxResistanceFor_sau_OXA_FOX As Boolean

#End Region

#End Region

#Region "Construction"
    Public Sub New(inputDatabase_ As String,
                   configFolder_ As String,
                   minimumTestedPercentage_ As Single,
                   maximumIntermediatePercentage_ As Single,
                   maximumUnknownPercentage_ As Single,
                   maximumResistantPercentage_ As Single,
                   useEColiForGramNegative_ As Boolean,
                   useSpecialExclusionRules_ As Boolean,
                   ignoreMaxResistanceFor_sau_OXA_FOX_ As Boolean)
        InputDatabase = inputDatabase_
        ConfigFolder = configFolder_
        MinimumTestedPercentage = minimumTestedPercentage_
        MaximumIntermediatePercentage = maximumIntermediatePercentage_
        MaximumUnknownPercentage = maximumUnknownPercentage_
        MaximumResistantPercentage = maximumResistantPercentage_
        ' This property is Shared, so the most recently constructed instance sets it for every
        ' instance and for the shared MapOrganismToProfileName.
        UseEColiForGramNegative = useEColiForGramNegative_
        UseSpecialExclusionRules = useSpecialExclusionRules_
        IgnoreMaxResistanceFor_sau_OXA_FOX = ignoreMaxResistanceFor_sau_OXA_FOX_
    End Sub
#End Region

#Region "Methods"
#Region "Instance"
#Region "Private"
#Region "Database"
#Region "Query"
    Private Shared ReadOnly Property TopPart As String = _
        "SELECT core.[Lab] AS [" & ProfileSchema.Lab & "], core.[Organisms] AS [" & ProfileSchema.Profile & "], REPLACE(raw.[DRUG_CODE], '.', '_') AS [" & ProfileSchema.DrugCode & "], " &
            "ROUND(raw.[PERC_INT], 1) AS [" & ProfileSchema.PercentInt & "], " &
            "CAST(raw.[NUM_TESTED] AS TEXT) || ' / ' || TRIM(CAST(core.[Max Num Tested] AS TEXT)) AS [" & ProfileSchema.Tested & "], " &
            "ROUND((CAST(raw.[NUM_TESTED] AS REAL) / core.[Max Num Tested]) * 100, 1) AS [" & ProfileSchema.PercentTested & "], " &
            "core.[Max Num Tested] AS [" & ProfileSchema.MaxNumTested & "] " &
        "FROM (SELECT [CODE1] AS [Lab], [ORGANISMS], MAX([NUM_TESTED]) AS [Max Num Tested] FROM [{0}] WHERE [ORGANISMS] != @emptyString"
    ''' <summary>
    ''' Used inside the inner subquery, so the excluded S. aureus OXA/FOX and E. faecalis VAN rows
    ''' do not count toward Max Num Tested.
    ''' </summary>
    Private Shared ReadOnly Property SpecialExclusionRule As String = " AND ([ORGANISMS] NOT IN (@staphAur, @entFaecalis) OR ([ORGANISMS] = @staphAur AND SUBSTR([DRUG_CODE], 1, 3) NOT IN ('OXA', 'FOX')) OR ([ORGANISMS] = @entFaecalis AND SUBSTR([DRUG_CODE], 1, 3) != 'VAN'))"
    ''' <summary>
    ''' Closes the subquery and joins each raw row back to its lab/organism maximum. It keeps rows
    ''' whose tested share is at least the minimum and whose intermediate percentage is within the
    ''' limit, with a null PERC_INT counted as 0. The unknown-percentage filter is added only when
    ''' the table has a PERC_UNK column.
    ''' </summary>
    Private Function BottomPart(fields As List(Of String)) As String
        Dim retval As String = " GROUP BY [CODE1], [ORGANISMS]) core INNER JOIN [{0}] raw ON raw.[CODE1] = core.[Lab] AND raw.[ORGANISMS] = core.[Organisms] WHERE ((CAST(raw.[NUM_TESTED] AS REAL) / core.[Max Num Tested]) * 100) >= @minimumTestedPercentage AND ROUND(COALESCE(raw.[PERC_INT], 0), 1) <= @maximumIntermediate"
        If fields.Contains("PERC_UNK") Then
            retval &= " AND COALESCE(raw.[PERC_UNK], 0) <= @maximumUnknown"
        End If
        Dim parameters As String = String.Join(", ", PriorityAlgorithm.AlwaysExcludedDrugs.Select(Function(drug) String.Format("@{0}", drug)))
        retval &= String.Format(" AND raw.[DRUG_CODE1] NOT IN ({0})",
                                parameters)
        Return retval
    End Function

    Private Function FilterOutAllOverResistantDrugs(fields As List(Of String)) As String
        Dim retval As String = " AND (COALESCE(raw.[PERC_RES], 0) + COALESCE(raw.[PERC_INT], 0)"
        If fields.Contains("PERC_NS") Then
            retval &= " + COALESCE(raw.[PERC_NS], 0)"
        End If
        If fields.Contains("PERC_RESX") Then
            retval &= " + COALESCE(raw.[PERC_RESX], 0)"
        End If
        retval &= ") <= @maximumResistant"
        Return retval
    End Function

    ''' <summary>
    ''' Same sum, but S. aureus OXA/FOX rows pass regardless of the total.
    ''' </summary>
    Private Function FilterOutAllOverResistantDrugsExcept_sau_OXA_FOX(fields As List(Of String)) As String
        Dim retval As String = " AND ((COALESCE(raw.[PERC_RES], 0) + COALESCE(raw.[PERC_INT], 0)"
        If fields.Contains("PERC_NS") Then
            retval &= " + COALESCE(raw.[PERC_NS], 0)"
        End If
        If fields.Contains("PERC_RESX") Then
            retval &= "+ COALESCE(raw.[PERC_RESX], 0)"
        End If
        retval &= ") <= @maximumResistant OR (core.[ORGANISMS] = @staphAur AND SUBSTR([DRUG_CODE], 1, 3) IN ('OXA', 'FOX')))"
        Return retval
    End Function

    ''' <summary>
    ''' Applied to the outer query's rows, repeating the inner exclusion on the joined result.
    ''' </summary>
    Private Shared ReadOnly Property SecondSpecialExclusionRule As String = " AND (core.[ORGANISMS] NOT IN (@staphAur, @entFaecalis) OR (core.[ORGANISMS] = @staphAur AND SUBSTR([DRUG_CODE], 1, 3) NOT IN ('OXA', 'FOX')) OR (core.[ORGANISMS] = @entFaecalis AND SUBSTR([DRUG_CODE], 1, 3) != 'VAN'))"

    ''' <summary>
    ''' Fragment order matters. The first special rule must sit before BottomPart's GROUP BY, and
    ''' the resistance filter and second rule must come after BottomPart's outer WHERE.
    ''' </summary>
    Private Function IsolateQuery(fields As List(Of String)) As String
        If IgnoreMaxResistanceFor_sau_OXA_FOX Then
            If UseSpecialExclusionRules Then
                Return String.Format("{0}{1}{2}{3}{4}",
                                     TopPart,
                                     SpecialExclusionRule,
                                     BottomPart(fields),
                                     FilterOutAllOverResistantDrugsExcept_sau_OXA_FOX(fields),
                                     SecondSpecialExclusionRule)
            Else
                Return String.Format("{0}{1}{2}",
                                     TopPart,
                                     BottomPart(fields),
                                     FilterOutAllOverResistantDrugsExcept_sau_OXA_FOX(fields))
            End If
        End If

        If UseSpecialExclusionRules Then
            Return String.Format("{0}{1}{2}{3}{4}",
                                 TopPart,
                                 SpecialExclusionRule,
                                 BottomPart(fields),
                                 FilterOutAllOverResistantDrugs(fields),
                                 SecondSpecialExclusionRule)
        Else
            Return String.Format("{0}{1}{2}",
                                 TopPart,
                                 BottomPart(fields),
                                 FilterOutAllOverResistantDrugs(fields))
        End If
    End Function


#End Region

    ''' <summary>
    ''' Generates a resistance profile for each isolate in the supplied database.
    ''' </summary>
    ''' <returns>A <see cref="DataTable"/> containing the generated profiles,
    ''' or null if no matching tables were found.</returns>
    Public Function GenerateProfileDataTable() As DataTable
        ' The connection stays open until the results are filled, because the table schemas and
        ' the final query both use it.
        Using db As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(InputDatabase, False))
            db.Open()

            Dim tables As DataTable = TorroTec.SQLite_Database.GetTables(db)
            Dim tablesAndFields As Dictionary(Of String, List(Of String)) = New Dictionary(Of String, List(Of String))()
            ' Records each matching table with its column names, since the query text depends on
            ' which PERC_* columns exist.
            DatabaseHelper.GetTablesMatchingPattern(tables, "[%]RIS").ForEach(
                Sub(t)
                    Dim risFields As List(Of KeyValuePair(Of String, dBASE_Field)) = TorroTec.SQLite_Database.GetTableSchema(db, t, True)
                    tablesAndFields.Add(t, risFields.Select(Function(kvp) kvp.Key).ToList())
                End Sub)
            ' Returns Nothing when no table matches, as the method's documentation states.
            If tablesAndFields.Count = 0 Then Return Nothing

            ' Builds the table-specific query by putting the table name into every {0} slot.
            Dim queries As List(Of String) = tablesAndFields.Select(Function(tableAndFields) String.Format(IsolateQuery(tableAndFields.Value), tableAndFields.Key)).ToList()
            Dim [structure] As String = String.Empty
            ' A UNION ALL must be ordered by result column names, so the alias names are used
            ' there. A single query can order by core.[Organisms] directly.
            If queries.Count = 1 Then
                [structure] = String.Format("{0} ORDER BY [{1}] ASC, core.[Organisms] ASC", queries.First(), ProfileSchema.Lab)
            Else
                [structure] = String.Format("{0} ORDER BY [{1}] ASC, [{2}] ASC", String.Join(" UNION ALL ", queries), ProfileSchema.Lab, ProfileSchema.Profile)
            End If

            Using command As New SQLiteCommand([structure], db)
                With command.Parameters
                    ' The organism parameters are bound only when some fragment references them.
                    If IgnoreMaxResistanceFor_sau_OXA_FOX OrElse UseSpecialExclusionRules Then
                        .AddWithValue("@staphAur", DynamicTranslator.Organism("Staphylococcus aureus ss. aureus"))
                        .AddWithValue("@entFaecalis", DynamicTranslator.Organism("Enterococcus faecalis"))
                    End If
                    .AddWithValue("@emptyString", String.Empty)
                    .AddWithValue("@minimumTestedPercentage", MinimumTestedPercentage)
                    .AddWithValue("@maximumIntermediate", MaximumIntermediatePercentage)
                    ' @maximumUnknown is bound when any table has PERC_UNK, matching BottomPart's
                    ' per-table inclusion.
                    If tablesAndFields.Any(Function(tAndFs) tAndFs.Value.Contains("PERC_UNK")) Then
                        .AddWithValue("@maximumUnknown", MaximumUnknownPercentage)
                    End If
                    For Each drug As String In PriorityAlgorithm.AlwaysExcludedDrugs
                        .AddWithValue(String.Format("@{0}", drug), drug)
                    Next
                    .AddWithValue("@maximumResistant", MaximumResistantPercentage)
                End With

                Using adapter As New SQLiteDataAdapter(command)
                    Dim results As New DataTable()
                    adapter.Fill(results)

                    ' Map each to its profile name.
                    For Each row As DataRow In results.Select()
                        ' Renaming happens in memory after the fill, so the rows keep the query's
                        ' sort order.
                        row(ProfileSchema.Profile) = MapOrganismToProfileName(DatabaseHelper.NullSafeString(row(ProfileSchema.Profile)))
                    Next

                    Return results
                End Using
            End Using
        End Using

        Return Nothing
    End Function

    ''' <summary>
    ''' Column names shared by the SQL aliases and by code that reads the resulting DataTable.
    ''' </summary>
    Public Class ProfileSchema
        Public Shared ReadOnly Property Lab As String = "Lab"
        Public Shared ReadOnly Property Profile As String = "Profile"
        Public Shared ReadOnly Property DrugCode As String = "Drug code"
        Public Shared ReadOnly Property PercentInt As String = "% Int"
        Public Shared ReadOnly Property Tested As String = "Tested"
        Public Shared ReadOnly Property PercentTested As String = "% Tested"
        Public Shared ReadOnly Property MaxNumTested As String = "Max Num Tested"
        Public Shared ReadOnly Property Priority As String = "Priority"
        Public Shared ReadOnly Property Included As String = "Included"
    End Class

    ''' <summary>
    ''' Maps an entry in the TXT file config to its resistance profile name.
    ''' </summary>
    ''' <param name="organism"></param>
    ''' <returns>Profile name for organism.  If no entry is found,
    ''' the original string is returned.</returns>
    Private Shared Function MapOrganismToProfileName(organism As String) As String
        ' The case values come from DynamicTranslator, so the comparison is against the translated
        ' organism names. Any organism that no case returns for keeps its own name.
        Select Case organism
            Case DynamicTranslator.Organism("Staphylococcus aureus ss. aureus")
                Return "Staphylococcus sp."
            Case DynamicTranslator.Organism("Haemophilus influenzae")
                Return "Haemophilus sp."
            Case DynamicTranslator.Organism("Streptococcus, beta-haem. Group A")
                Return "Streptococcus sp."
            Case DynamicTranslator.Organism("Streptococcus viridans"), DynamicTranslator.Organism("Streptococcus viridans, alpha-hem.")
                Return "Streptococcus viridans"
            Case DynamicTranslator.Organism("Salmonella sp.")
                Return "Salmonella sp."
            Case DynamicTranslator.Organism("Enterococcus faecalis")
                Return "Enterococcus sp."
            Case DynamicTranslator.Organism("Streptococcus pneumoniae")
                Return "Streptococcus pneumoniae"
            ' The Escherichia coli and Klebsiella cases are exclusive through the shared flag. The
            ' one not chosen skips its inner Return, leaves the Select, and keeps its original
            ' name at the final Return.
            Case DynamicTranslator.Organism("Escherichia coli")
                If ProfileGenerator.UseEColiForGramNegative Then
                    Return "Gram negative"
                End If
            Case DynamicTranslator.Organism("Klebsiella pneumoniae ss. pneumoniae")
                If Not ProfileGenerator.UseEColiForGramNegative Then
                    Return "Gram negative"
                End If
            Case DynamicTranslator.Organism("Pseudomonas aeruginosa")
                Return "Pseudomonas sp."
            Case DynamicTranslator.Organism("Acinetobacter baumannii"),
                    DynamicTranslator.Organism("Acinetobacter calcoaceticus-baumannii complex"),
                    DynamicTranslator.Organism("Acinetobacter sp.")
                Return "Non-fermenters"
        End Select

        Return organism
    End Function
#End Region

#End Region
#End Region
#End Region
End Class
