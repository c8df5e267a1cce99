Imports System.Data.SQLite
Imports TorroTec
Imports TorroTec.DataManipulation

Public Class MissingClassesTests
    Inherits TempFolderTests

    ''' <summary>
    ''' This runs one statement that returns no rows on a connection that is already open.
    ''' </summary>
    Private Shared Sub Execute(connection As SQLiteConnection, sql As String)
        Using command As New SQLiteCommand(sql, connection)
            command.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub ProfilesLeaveOutExcludedDrugsAndTakeTheBestPrioritySetReached()
        Dim database As String = Path.Combine(Folder, "ris.sqlite")
        SQLite_Database.CreateDatabase(database)
        Using connection As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(database))
            connection.Open()
            Execute(connection, "CREATE TABLE [ABC - %RIS] (CODE1 TEXT, ORGANISMS TEXT, DRUG_CODE TEXT, DRUG_CODE1 TEXT, NUM_TESTED INTEGER, PERC_RES REAL, PERC_INT REAL)")
            ' Seven drugs tested on 90 % or more, one on 85 %, one on 72 %, and a synergy screen.
            Execute(connection, "INSERT INTO [ABC - %RIS] VALUES " &
                    "('ABC','Escherichia coli','SXT_ND25','SXT',100,10,0), ('ABC','Escherichia coli','CRO_ND30','CRO',95,5,0), " &
                    "('ABC','Escherichia coli','AMP_ND10','AMP',100,40,0), ('ABC','Escherichia coli','CIP_ND5','CIP',92,8,1), " &
                    "('ABC','Escherichia coli','GEN_ND10','GEN',90,6,0), ('ABC','Escherichia coli','CAZ_ND30','CAZ',90,4,0), " &
                    "('ABC','Escherichia coli','TCY_ND30','TCY',85,20,0), ('ABC','Escherichia coli','NIT_ND300','NIT',72,2,0), " &
                    "('ABC','Escherichia coli','GEH_ND120','GEH',100,1,0)")
        End Using
        ' The configuration lists six of the drugs but not TCY, NIT or GEH, and the included and
        ' excluded lists below follow this list together with the percent tested.
        File.WriteAllText(Path.Combine(Folder, "LABABC.ABC"), String.Join(vbCrLf, "[Antibiotics]", "AMP_ND10,Ampicillin,x,y", "CAZ_ND30,Ceftazidime,x,y",
                                                                         "CIP_ND5,Ciprofloxacin,x,y", "CRO_ND30,Ceftriaxone,x,y", "GEN_ND10,Gentamicin,x,y",
                                                                         "SXT_ND25,Trimethoprim/Sulfamethoxazole,x,y", "", "[Antibiotic Profiles]", ""))

        Dim profiles As DataTable = New ProfileGenerator(database, Folder, 50, 10, 10, 50, True, False, False).GenerateProfileDataTable()
        Dim codes = profiles.Select().Select(Function(r) CStr(r(ProfileGenerator.ProfileSchema.DrugCode))).ToList()
        ' Eight rows come back because the GEH synergy screen is left out of the nine.
        Assert.Equal(8, codes.Count)
        Assert.DoesNotContain("GEH_ND120", codes)
        Assert.All(profiles.Select(), Sub(r) Assert.Equal("Gram negative", r(ProfileGenerator.ProfileSchema.Profile)))

        Dim includedAbx As String = Nothing, excludedAbx As String = Nothing, priorities As String = Nothing
        Dim configDrugs = ProfileExporter.ReadAllAvailableConfigDrugs(Folder)("ABC")
        PriorityAlgorithm.GenerateGroupedPriorities(profiles.Select().ToList(), "Gram negative", includedAbx, excludedAbx, priorities, configDrugs)
        ' Six configured drugs are each tested on at least 90 %, so the best set reached is 90 %
        ' with six drugs.
        Assert.Equal("90,6", priorities)
        Assert.Equal("AMP_ND10,CAZ_ND30,CRO_ND30,CIP_ND5,GEN_ND10,SXT_ND25", includedAbx)
        ' TCY at 85 % and NIT at 72 % are excluded; neither is in the configuration and both are
        ' below 90 % tested.
        Assert.Equal("NIT_ND300,TCY_ND30", excludedAbx)

        ' The detail view colours each drug by the best set that it meets and the profile reaches.
        profiles.Columns.Add(New DataColumn(ProfileGenerator.ProfileSchema.Priority, GetType(String)) With {.DefaultValue = String.Empty})
        PriorityAlgorithm.GenerateDetailPriorities(profiles, "Gram negative")
        Dim priorityOf = profiles.Select().ToDictionary(Function(r) CStr(r(ProfileGenerator.ProfileSchema.DrugCode)), Function(r) CStr(r(ProfileGenerator.ProfileSchema.Priority)))
        ' Each drug gets the best set it meets: GEN at 90 % meets 90,6, TCY at 85 % meets only
        ' 80,4, and NIT at 72 % meets only 70,3.
        Assert.Equal({"90,6", "80,4", "70,3"}, {priorityOf("GEN_ND10"), priorityOf("TCY_ND30"), priorityOf("NIT_ND300")})
        Assert.Contains(PriorityAlgorithm.PrioritySets("Gram negative"), Function(s) s.Item1 = 80D AndAlso s.Item2 = 4)

        ' With four drugs at 90 % and four required, a fastidious profile reaches its best set.
        PriorityAlgorithm.GenerateGroupedPriorities(profiles.Select().Where(Function(r) CDbl(r(ProfileGenerator.ProfileSchema.PercentTested)) >= 90).Take(4).ToList(), "Haemophilus sp.", includedAbx, excludedAbx, priorities, configDrugs)
        Assert.Equal("90,4", priorities)
        PriorityAlgorithm.GenerateGroupedPriorities(profiles.Select().Where(Function(r) CStr(r(ProfileGenerator.ProfileSchema.DrugCode)) = "NIT_ND300").ToList(), "Gram negative", includedAbx, excludedAbx, priorities, configDrugs)
        ' A lone NIT row at 72 % reaches no Gram negative set, so there is no priority, nothing is
        ' included, and NIT is excluded.
        Assert.Equal({"", "", "NIT_ND300"}, {priorities, includedAbx, excludedAbx})
    End Sub
End Class
