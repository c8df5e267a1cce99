' Defines the source worksheet's column names and the Record that turns one folder's rows into
' output lines. A Record takes the patient fields from its first row and converts serial day
' numbers into date text. After that, each row's REPORTSECTION decides what SaveComplexValues
' stores: an organism, a no-growth marker, a specimen, or an antibiotic result. A second positive
' isolate row becomes a new Record that the parser appends to the same folder. ToString writes one
' tab-separated line per antibiotic, and the property order comes from a fixed rank that must
' cover every public property.
Imports System.Data.OleDb
Namespace STARLIMS
''' <summary>
''' These are the header texts of the source worksheet; Record and the parser index rows with the
''' same strings written out as literals, so renaming a column means changing those literals too.
''' </summary>
Public Class SourceColumns
    Public Const BirthDate As String = "Birth Date"
    Public Const EntryDate As String = "Entry Date"
    Public Const FirstName As String = "First Name"
    Public Const FolderNumber As String = "Folder #"
    Public Const LastName As String = "Last Name"
    Public Const SubmittingOrg As String = "Submitting Org#"
    Public Const Sex As String = "Sex"
    Public Const NHN As String = "NHN"
    Public Const Tests As String = "Tests"
    Public Const Results As String = "Results"
    Public Const ReportSection As String = "REPORTSECTION"
    Public Const SectionCaption As String = "SECTIONCAPTION"
    Public Const Lab As String = "Lab"
    Public Const Panel As String = "Panel"
    Public Const Race As String = "Race"
    Public Const Religion As String = "Religion"
    Public Const Department As String = "Department"
End Class
Public Class Record
    Private parserInstance As STARLIMSParser
    Private Const FieldDelimiter As String = vbTab
    Private Const DateFormat As String = "yyyy-MM-dd"
    Private Const DateAndTimeFormat As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>
    ''' This matches whole-day serials such as "36526"; a sign, spaces or a comma make it fail, and
    ''' the text is then kept unchanged.
    ''' </summary>
    Private Shared ReadOnly DateOnlyRegex As New System.Text.RegularExpressions.Regex("^\d+$", System.Text.RegularExpressions.RegexOptions.Compiled)
    ''' <summary>
    ''' This requires digits, one dot and digits, so "36526.5" matches while "36526." does not.
    ''' </summary>
    Private Shared ReadOnly DateAndTimeRegex As New System.Text.RegularExpressions.Regex("^\d+\.\d+$", System.Text.RegularExpressions.RegexOptions.Compiled)
    ''' <summary>
    ''' Day counts are the workbook's serial dates, counted from this base, so "36526" becomes
    ''' 2000-01-01 and "36526.5" becomes 2000-01-01 12:00:00.
    ''' </summary>
    Private Shared ReadOnly OffsetDate As Date = New Date(1899, 12, 30)

    ''' <summary>
    ''' This code is stored as the organism when a result starts with "No", whitespace and "Growth",
    ''' in any letter case.
    ''' </summary>
    Private Const NoGrowthCode As String = "xxx"
    Private Shared ReadOnly NoGrowthRegex As New System.Text.RegularExpressions.Regex("^No\sGrowth", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Compiled)
    Public Sub New(ByVal row As DataRow, ByVal parser As STARLIMSParser)
        parserInstance = parser
        ' An empty or DBNull cell yields an empty string, which matches neither pattern and is
        ' kept as empty.
        Dim dobString As String = row.Item("Birth Date").ToString()
        If Me.DateOnlyRegex.IsMatch(dobString) Then
            ' A digit string too large for Integer makes Integer.Parse throw, and so does a day
            ' count that pushes the date past Date's range.
            _DOB = Me.OffsetDate.AddDays(Integer.Parse(dobString)).ToString(Record.DateFormat)
        ElseIf Me.DateAndTimeRegex.IsMatch(dobString) Then
            ' The fraction becomes the time of day, so "36526.25" adds 36526.25 days and gives
            ' "2000-01-01 06:00:00".
            _DOB = Me.OffsetDate.AddDays(Decimal.Parse(dobString)).ToString(Record.DateAndTimeFormat)
        Else
            _DOB = dobString
        End If

        Dim EntryDateStr As String = row.Item("Entry Date").ToString()
        If Me.DateOnlyRegex.IsMatch(EntryDateStr) Then
            _EntryDate = Me.OffsetDate.AddDays(Integer.Parse(EntryDateStr)).ToString(Record.DateFormat)
        ElseIf Me.DateAndTimeRegex.IsMatch(EntryDateStr) Then
            _EntryDate = Me.OffsetDate.AddDays(Decimal.Parse(EntryDateStr)).ToString(Record.DateAndTimeFormat)
        Else
            _EntryDate = EntryDateStr
        End If

        _FirstName = row.Item("First Name").ToString()
        _LastName = row.Item("Last Name").ToString()
        _FolderNumber = row.Item("Folder #").ToString()
        _SubmittingOrg = row.Item("Submitting Org#").ToString()
        _Sex = row.Item("Sex").ToString()
        _NHN = row.Item("NHN").ToString()
        _Lab = row.Item("Lab").ToString()
        _Panel = row.Item("Panel").ToString()
        _Race = row.Item("Race").ToString()
        _Religion = row.Item("Religion").ToString()
        _Department = row.Item("Department").ToString()
        ' The constructing row's own section is applied as well, so a Record built from an
        ' antimicrobial row starts with that antibiotic.
        SaveComplexValues(row)
    End Sub
    Public ReadOnly Property DOB() As String
    Public ReadOnly Property EntryDate() As String
    Public ReadOnly Property FirstName() As String
    Public ReadOnly Property LastName() As String
    Public ReadOnly Property FolderNumber() As String
    Public ReadOnly Property SubmittingOrg() As String
    Public ReadOnly Property Sex() As String
    Public ReadOnly Property NHN() As String
    Public ReadOnly Property Lab() As String
    Public ReadOnly Property Panel() As String
    Public ReadOnly Property Race() As String
    Public ReadOnly Property Religion() As String
    Public ReadOnly Property Department() As String
    ''' <summary>
    ''' The first non-blank value wins, in this order: sample type, then site, then panel.
    ''' </summary>
    Public ReadOnly Property SpecimenType() As String
        Get
            If Not String.IsNullOrWhiteSpace(Me.sampleTypeSpecimen) Then Return Me.sampleTypeSpecimen
            If Not String.IsNullOrWhiteSpace(Me.siteSpecimen) Then Return Me.siteSpecimen
            If Not String.IsNullOrWhiteSpace(Me.Panel) Then Return Me.Panel
            Return String.Empty
        End Get
    End Property
    Public Sub SetOrganism(ByVal row As DataRow)
        ' The first positive isolate row fills this Record. Each later one becomes a separate
        ' Record built from that row, carrying that row's patient fields and organism. Antibiotic
        ' rows after that still go to the folder's first Record.
        If String.IsNullOrWhiteSpace(positivelyIdentifiedOrganism) Then
            Me.positivelyIdentifiedOrganism = row("Results").ToString()
        Else
            parserInstance.AddIsolateToExistingSample(New Record(row, parserInstance))
        End If
    End Sub
    Public Sub SetCultureOrganism(ByVal row As DataRow)
        Me.cultureOrganism = row("Results").ToString()
    End Sub
    Public Sub SetNoGrowth()
        Me.noGrowthIdentifiedOrganism = Record.NoGrowthCode
    End Sub
    ''' <summary>
    ''' The first non-blank value wins, in this order: positive isolate, then no-growth marker, then
    ''' conclusion text. A CONCLUSION row therefore never shows when an isolate was named.
    ''' </summary>
    Public ReadOnly Property Organism() As String
        Get
            If Not String.IsNullOrWhiteSpace(Me.positivelyIdentifiedOrganism) Then Return positivelyIdentifiedOrganism
            If Not String.IsNullOrWhiteSpace(Me.noGrowthIdentifiedOrganism) Then Return Me.noGrowthIdentifiedOrganism
            If Not String.IsNullOrWhiteSpace(Me.cultureOrganism) Then Return Me.cultureOrganism
            Return String.Empty
        End Get
    End Property

    Public Sub SaveComplexValues(ByVal row As DataRow)
        ' The section is matched after ToUpper, so letter case does not matter; sections not
        ' listed are ignored.
        Select Case row("REPORTSECTION").ToString().ToUpper
            Case "ISOLATE", "ISOLATE (ANAEROBIC)"
                If Me.NoGrowthRegex.IsMatch(row("Results").ToString()) Then
                    SetNoGrowth()
                Else
                    SetOrganism(row)
                End If
            Case "CONCLUSION"
                If Me.NoGrowthRegex.IsMatch(row("Results").ToString()) Then
                    SetNoGrowth()
                Else
                    SetCultureOrganism(row)
                End If
            Case "SAMPLE TYPE"
                Me.sampleTypeSpecimen = row("Results").ToString()
            Case "SITE"
                Me.siteSpecimen = row("Results").ToString()
            Case "ANTIMICROBIAL", "ANTIMICROBIALS"
                ' Antibiotics are kept in row order, and duplicate test names are all kept.
                Antibiotics.Add(New Antibiotic(row))
        End Select
    End Sub

    Public Overrides Function ToString() As String
        Dim sb As New System.Text.StringBuilder()
        ' The empty placeholder still gives a record with no antibiotic rows one output line. It
        ' stays in the list, so a second call reuses it instead of adding another.
        If Antibiotics.Count = 0 Then
            Antibiotics.Add(Antibiotic.CreateEmptyAntibiotic())
        End If

        For Each AB As Antibiotic In Antibiotics
            ' The patient part is rebuilt for each antibiotic, so with three antibiotics all three
            ' lines start with the same 15 fields.
            Dim SampleAsString As String = ReflectionOperations.GetOrderedValues(FieldDelimiter, Me, True, FixedPropertyOrder())
            sb.Append(SampleAsString)
            ' This delimiter joins the patient and antibiotic parts, mirroring how WriteData joins
            ' the two header parts.
            sb.Append(FieldDelimiter)
            Dim ABString As String = ReflectionOperations.GetOrderedValues(FieldDelimiter, AB, True, Nothing)
            sb.Append(ABString)
            sb.AppendLine()
        Next
        Return sb.ToString()
    End Function
    ''' <summary>
    ''' The cached value is a deferred query, so the sort runs again each time it is enumerated; the
    ''' cache only saves rebuilding the query.
    ''' </summary>
    Private Shared FixedOrder As IOrderedEnumerable(Of System.Reflection.PropertyInfo)
    Public Shared Function FixedPropertyOrder() As IOrderedEnumerable(Of System.Reflection.PropertyInfo)
        If FixedOrder Is Nothing Then
            ' GetProperties returns every public property, and each must have a rank below. Adding
            ' a public property without one makes header and output writing throw.
            FixedOrder = (From x In GetType(Record).GetProperties Order By GetSpecificPropertyRank(x))
        End If
        Return FixedOrder
    End Function
    Private Shared Function GetSpecificPropertyRank(ByVal p As System.Reflection.PropertyInfo) As Integer
        Select Case p.Name
            Case "Lab"
                Return 1
            Case "NHN"
                Return 2
            Case "FirstName"
                Return 3
            Case "LastName"
                Return 4
            Case "DOB"
                Return 5
            Case "Sex"
                Return 6
            Case "Race"
                Return 7
            Case "Religion"
                Return 8
            Case "EntryDate"
                Return 9
            Case "Department"
                Return 10
            Case "SubmittingOrg"
                Return 11
            Case "FolderNumber"
                Return 12
            Case "Panel"
                Return 13
            Case "SpecimenType"
                Return 14
            Case "Organism"
                Return 15
            Case Else
                ' This is raised while the order is enumerated, not when the query is built.
                Throw New Exception("Unknown property requested.")
        End Select
    End Function

    Private positivelyIdentifiedOrganism As String
    Private noGrowthIdentifiedOrganism As String
    Private cultureOrganism As String
    Private conclustionValue As String
    Private sampleTypeSpecimen As String
    Private siteSpecimen As String

    ''' <summary>
    ''' Holds one test name and result pair taken from an antimicrobial row.
    ''' </summary>
    Friend Class Antibiotic
        Private Shared ReadOnly AntibioticPattern As New System.Text.RegularExpressions.Regex("^\d{2}\s", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Compiled)
        Public ReadOnly Property TestName As String
        Public ReadOnly Property TestResult As String
        Public Sub New(ByVal row As DataRow)
            Dim testNameValue As String = row("Tests").ToString
            ' A two-digit prefix plus one whitespace character is dropped, so "01 Ampicillin"
            ' becomes "Ampicillin".
            If AntibioticPattern.IsMatch(testNameValue) Then
                _TestName = testNameValue.Substring(3)
            Else
                _TestName = testNameValue
            End If

            _TestResult = row("Results").ToString
        End Sub
        ''' <summary>
        ''' Used only through CreateEmptyAntibiotic, to produce blank antibiotic columns.
        ''' </summary>
        Private Sub New()
            Me._TestName = String.Empty
            Me._TestResult = String.Empty
        End Sub
        Public Shared Function CreateEmptyAntibiotic() As Antibiotic
            Return New Antibiotic
        End Function
    End Class
    ''' <summary>
    ''' Each Record owns its own list, filled in row order by SaveComplexValues.
    ''' </summary>
    Private Antibiotics As New List(Of Antibiotic)
End Class
End Namespace
