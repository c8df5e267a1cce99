' Writes antibiotic profile selections from a DataTable back into lab config files, reads the
' antibiotic definitions those files declare, and copies the selections into profile arrays held
' elsewhere. SaveChangesToConfigFiles picks the included rows for each file whose name ends in
' ".{lab}". It turns each row into a "Profile = codes" line and hands them to
' ExportProfilesToConfig, which rewrites the "[Antibiotic Profiles]" section in place.
' ReadAllAvailableConfigDrugs and ReadConfigAntibiotics parse the "[Antibiotics]" section into
' Drug objects keyed by code. UpdateCurrentInstance maps selected codes to 1-based indexes into
' labDrugs.
Option Explicit On

Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Class ProfileExporter
    ''' <summary>
    ''' Column names for the grouping table; the ones shared with ProfileGenerator.ProfileSchema let
    ''' tables built by that class be read here.
    ''' </summary>
    Public Class GroupSchema
        Public Shared ReadOnly Property Lab As String = ProfileGenerator.ProfileSchema.Lab
        Public Shared ReadOnly Property Profile As String = ProfileGenerator.ProfileSchema.Profile
        Public Shared ReadOnly Property SelectedAbx As String = "Selected Abx"
        Public Shared ReadOnly Property ExcludedAbx As String = "Excluded Abx"
        Public Shared ReadOnly Property MaxNumTested As String = ProfileGenerator.ProfileSchema.MaxNumTested
        Public Shared ReadOnly Property Priority As String = ProfileGenerator.ProfileSchema.Priority
        Public Shared ReadOnly Property Included As String = ProfileGenerator.ProfileSchema.Included
        Public Shared ReadOnly Property Edit As String = "Edit"
    End Class

    Private Property ProfileGroupingData As DataTable
    Private Property ConfigDirectory As String

    ''' <summary>
    ''' The table is kept as given and read at save time, so row edits made after construction are
    ''' what get written.
    ''' </summary>
    Public Sub New(ByVal profileData_ As DataTable, ByVal configDirectory_ As String)
        ProfileGroupingData = profileData_
        ConfigDirectory = configDirectory_
    End Sub

    ''' <summary>
    ''' Returns how many config files were rewritten; files with no matching included rows are left
    ''' untouched and not counted.
    ''' </summary>
    Public Function SaveChangesToConfigFiles() As Integer
        Dim configFiles As List(Of String) = Directory.GetFiles(ConfigDirectory, "LAB*").ToList()
        Dim numFilesUpdated As Integer = 0
        For Each configFile As String In configFiles
            ' A row belongs to a file when the file path ends in a dot plus the row's lab, e.g.
            ' "LAB001.ABC" for lab "ABC"; the two named profiles are never written.
            Dim rowsFromFile = From R As DataRow In ProfileGroupingData.Select()
                                 Where DatabaseHelper.NullSafeBool(R(GroupSchema.Included)) AndAlso
                                 configFile.EndsWith($".{DatabaseHelper.NullSafeString(R(GroupSchema.Lab))}") AndAlso
                                 DatabaseHelper.NullSafeString(R(GroupSchema.Profile)) <> "Stenotrophomonas maltophilia" AndAlso
                                 DatabaseHelper.NullSafeString(R(GroupSchema.Profile)) <> "Enterococcus sp."

            If rowsFromFile.Count <= 0 Then
                Continue For
            End If

            Dim availableDrugs = ReadConfigAntibiotics(configFile)
            Dim newProfiles As Dictionary(Of String, String) = New Dictionary(Of String, String)

            For Each rowFromFile In rowsFromFile
                Dim selectedAbx As List(Of String) = DatabaseHelper.NullSafeString(rowFromFile(GroupSchema.SelectedAbx)).Split(CChar(",")).ToList()
                Dim newAbxStr As String = String.Join(",", selectedAbx)
                Dim profile As String = DatabaseHelper.NullSafeString(rowFromFile(GroupSchema.Profile))
                Dim newProfile As String = String.Join(" = ", profile, newAbxStr)
                ' Add throws if two included rows give the same profile for one file.
                newProfiles.Add(profile, newProfile)
                ' These two profiles also write a second profile line carrying the same list, e.g.
                ' "Gram negative" with "AMP,GEN" also gives "Gram negative urine = AMP,GEN".
                If profile = "Gram negative" Then
                    profile = "Gram negative urine"
                    newProfile = String.Join(" = ", profile, newAbxStr)
                    newProfiles.Add(profile, newProfile)
                ElseIf profile = "Staphylococcus sp." Then
                    profile = "Gram positive urine"
                    newProfile = String.Join(" = ", profile, newAbxStr)
                    newProfiles.Add(profile, newProfile)
                End If
            Next

            ExportProfilesToConfig(configFile, newProfiles)
            numFilesUpdated += 1
        Next

        Return numFilesUpdated
    End Function

    ''' <summary>
    ''' Returns lab code to (drug code to Drug) for every config file matching the pattern; two
    ''' files with the same text after the last dot make Add throw.
    ''' </summary>
    Public Shared Function ReadAllAvailableConfigDrugs(ByVal configDirectory As String) As Dictionary(Of String, Dictionary(Of String, Drug))
        ' IsMatch is unanchored at the start, so it tests the full path for "LAB", any three
        ' characters, a dot, then at least one character to the end.
        Dim configPattern As Regex = New Regex("LAB...\..+$", RegexOptions.IgnoreCase)
        Dim configFiles As List(Of String) = Directory.GetFiles(configDirectory, "LAB*").Where(Function(fileName As String) configPattern.IsMatch(fileName)).ToList()
        Dim allConfigDrugs As Dictionary(Of String, Dictionary(Of String, Drug)) = New Dictionary(Of String, Dictionary(Of String, Drug))

        For Each configFile As String In configFiles
            Dim labCode As String = configFile.Substring(configFile.LastIndexOf(".") + 1)
            Dim configDrugs As Dictionary(Of String, Drug) = ReadConfigAntibiotics(configFile)
            allConfigDrugs.Add(labCode, configDrugs)
        Next

        Return allConfigDrugs
    End Function

    ''' <summary>
    ''' Every "[Antibiotics]" section in the file is read, and entries from all of them go into one
    ''' dictionary.
    ''' </summary>
    Private Shared Function ReadConfigAntibiotics(ByVal configFile As String) As Dictionary(Of String, Drug)
        Dim availableDrugs As Dictionary(Of String, Drug) = New Dictionary(Of String, Drug)

        Using confReader As New StreamReader(configFile)
            While Not confReader.EndOfStream
                Dim newLine As String = confReader.ReadLine()
                If newLine = "[Antibiotics]" Then
                    Dim profileLine As String = confReader.ReadLine()
                    ' The section ends at a blank line or at end of stream (ReadLine gives Nothing).
                    While Not String.IsNullOrWhiteSpace(profileLine)
                        Dim abxDef() As String = profileLine.Split(CChar(","))
                        ' Only lines with four or five comma-separated fields count as drug
                        ' definitions; others are skipped without ending the section.
                        If abxDef.Count = 4 OrElse abxDef.Count = 5 Then
                            ' The code keeps any surrounding spaces, while the name is trimmed, so
                            ' lookups must use the code exactly as written in the file.
                            Dim drugCodeComplete As String = abxDef(0)
                            Dim drugNameComplete As String = abxDef(1).Trim()

                            ' On a duplicate code the first definition is kept and the user is
                            ' shown a message for each repeat.
                            If availableDrugs.ContainsKey(drugCodeComplete) Then
                                MessageBox.Show(String.Format("Lab file contains duplicate Abx definition for {0}{1}{2}", drugCodeComplete, vbNewLine, configFile))
                            Else
                                Dim newDrug As Drug = New Drug
                                newDrug.Initialize()
                                newDrug.DrugCodeComplete = drugCodeComplete
                                newDrug.DrugNameCompleteEnglish = drugNameComplete
                                newDrug.DrugNameEnglish = drugNameComplete
                                newDrug.DrugNameComplete = drugNameComplete
                                newDrug.DrugName = drugNameComplete
                                availableDrugs.Add(drugCodeComplete, newDrug)
                            End If
                        End If
                        profileLine = confReader.ReadLine()
                    End While
                End If
            End While
        End Using

        Return availableDrugs
    End Function

    ''' <summary>
    ''' Existing profile lines with a matching code are replaced where they stand; profiles not yet
    ''' in the file are added at the blank line closing the section. The passed dictionary is
    ''' emptied of replaced entries.
    ''' </summary>
    Private Shared Sub ExportProfilesToConfig(ByVal configFile As String, ByVal newProfiles As Dictionary(Of String, String))
        Dim allLines As List(Of String) = New List(Of String)
        Using confReader As New StreamReader(configFile)
            While Not confReader.EndOfStream
                allLines.Add(confReader.ReadLine())
            End While
        End Using

        Dim allLinesOutput As List(Of String) = New List(Of String)
        Dim inProfileSection As Boolean = False
        For Each line As String In allLines
            ' Only an exactly empty line closes the section; a line holding only spaces falls to
            ' Case Else.
            Select Case line
                Case "[Antibiotic Profiles]"
                    allLinesOutput.Add(line)
                    inProfileSection = True
                Case String.Empty
                    ' Leftover profiles are appended only here, so if the section reaches end of
                    ' file with no blank line they are not written.
                    If inProfileSection Then
                        For Each newProfile In newProfiles
                            allLinesOutput.Add(newProfile.Value)
                        Next
                        inProfileSection = False
                    End If
                    allLinesOutput.Add(line)
                Case Else
                    If inProfileSection Then
                        ' The profile code is the text before the first "=", trimmed, matching the
                        ' keys built by SaveChangesToConfigFiles.
                        Dim profileCode As String = line.Split(CChar("="))(0).Trim()
                        If newProfiles.ContainsKey(profileCode) Then
                            allLinesOutput.Add(newProfiles(profileCode))
                            ' Removing the entry stops it from being appended again when the
                            ' section closes.
                            newProfiles.Remove(profileCode)
                        Else
                            allLinesOutput.Add(line)
                        End If
                    Else
                        allLinesOutput.Add(line)
                    End If

            End Select
        Next

        ' The file is fully read and closed above before being overwritten, since input and output
        ' are the same path.
        Using confWriter As New StreamWriter(configFile)
            For Each newLine In allLinesOutput
                confWriter.WriteLine(newLine)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Arrays are 1-based: profileNames from 1 to numDefaultProfiles, labDrugs and profile slots
    ''' from 1 to labDrugs.Length - 1.
    ''' </summary>
    Public Shared Sub UpdateCurrentInstance(ByVal newProfileData As DataTable, ByVal profileNames() As String, ByVal numDefaultProfiles As Integer, ByVal labDrugs() As Drug,
                                     ByRef profileDrugs(,) As Integer, ByRef numProfileDrugsPrimary() As Integer, ByRef numProfileDrugsTotal() As Integer)

        For Each newProfileRow As DataRow In newProfileData.Rows
            Dim included As Boolean = DatabaseHelper.NullSafeBool(newProfileRow(GroupSchema.Included))
            If Not included Then
                Continue For
            End If
            Dim profileIndex As Integer = 0
            For index = 1 To numDefaultProfiles
                If profileNames(index) = DatabaseHelper.NullSafeString(newProfileRow(GroupSchema.Profile)) Then
                    profileIndex = index
                    Exit For
                End If
            Next

            ' Rows whose profile is not among the default profile names change nothing.
            If profileIndex <= 0 Then
                Continue For
            End If

            Dim newDrugList As List(Of String) = DatabaseHelper.NullSafeString(newProfileRow(GroupSchema.SelectedAbx)).Split(CChar(",")).ToList()
            Dim countTop As Integer = 0
            Dim countBottom As Integer = 0
            ' Slots fill in order with the next selected code that exists in labDrugs, and unknown
            ' codes are skipped. Example: selected "A,X,B" with labDrugs(1)=A and labDrugs(2)=B.
            ' Slot 1 gets 1. For slot 2, X is not found (countBottom=1), then B is found, so slot
            ' 2 gets 2 and countTop=2.
            For index = 1 To labDrugs.Length - 1
                If index <= newDrugList.Count AndAlso countTop + countBottom < newDrugList.Count Then
                    Dim foundDrug As Boolean = False
                    ' Zeroed first so the slot stays empty if every remaining code is unknown.
                    profileDrugs(profileIndex, index) = 0
                    Do
                        For drugIndex = 1 To labDrugs.Length - 1
                            If labDrugs(drugIndex).DrugCodeComplete = newDrugList(countTop + countBottom) Then
                                foundDrug = True
                                profileDrugs(profileIndex, index) = drugIndex
                                countTop += 1
                                Exit For
                            End If
                        Next
                        If Not foundDrug Then
                            countBottom += 1
                        End If
                    Loop While Not foundDrug AndAlso countTop + countBottom < newDrugList.Count
                Else
                    profileDrugs(profileIndex, index) = 0
                End If
            Next

            ' Only codes found in labDrugs are counted, and the primary and total counts are set
            ' to the same value.
            numProfileDrugsPrimary(profileIndex) = countTop
            numProfileDrugsTotal(profileIndex) = countTop
        Next
    End Sub
End Class
