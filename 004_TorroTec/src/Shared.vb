''' <summary>
''' Shared constants for the rest of the program: codes for data file formats, .NET date format
''' patterns paired with display labels, field type codes, column names, file extensions and a few
''' text characters. Each value is a read-only shared auto-property set once when its type is first
''' used, and nothing here changes it later. The one method, CALNEVIO_AvailableDateFormats, builds a
''' table of three date formats. Its column names come from DisplayColumnName and ValueColumnName,
''' so callers can look up those columns through the same properties.
''' </summary>
Public Class DataFileFormats
    Public Shared ReadOnly Property Access As String = "ACCESS"
    Public Shared ReadOnly Property SQLite As String = "SQLITE"
    Public Shared ReadOnly Property CALNEVIO_SQLite As String = "CALNEVIO-SQLITE"
    Public Shared ReadOnly Property dBASE As String = "DBASE"
    Public Shared ReadOnly Property dBASEIII As String = "DBASE III"
    Public Shared ReadOnly Property EARSNet As String = "TESSY-EARSS"
    Public Shared ReadOnly Property Excel As String = "EXCEL"
    Public Shared ReadOnly Property Word As String = "WORD"
    Public Shared ReadOnly Property GLASS As String = "GLASS"
    Public Shared ReadOnly Property WHO_BloodCultureStudy As String = "WHO Blood culture study"
    Public Shared ReadOnly Property WHO_IndividualStudy As String = "WHO Individual"
    Public Shared ReadOnly Property PAHO_BloodCultureStudy As String = "PAHO Blood culture study"

    Public Shared ReadOnly Property JANIS As String = "JANIS"
    Public Shared ReadOnly Property SaTScan As String = "SATSCAN"
    Public Shared ReadOnly Property Screen As String = "SCREEN"
    Public Shared ReadOnly Property EARSNetCAESAR As String = "EARS-Net / CAESAR"
    Public Shared ReadOnly Property Text As String = "TEXT"
    Public Shared ReadOnly Property Text_Pipe As String = "TEXT-PIPE"
    Public Shared ReadOnly Property Text_CALNEVIO As String = "TEXT-CALNEVIO"
    Public Shared ReadOnly Property VECNA As String = "VECNA"
    Public Shared ReadOnly Property CALNEVIO As String = "CALNEVIO"
    Public Shared ReadOnly Property Folder As String = "FOLDER"
    Public Shared ReadOnly Property CAPTURA As String = "CAPTURA"
    Public Shared ReadOnly Property FAO As String = "FAO"
    Public Shared ReadOnly Property PDF As String = "PDF"
    Public Shared ReadOnly Property DHIS2 As String = "DHIS2"

    ''' <summary>
    ''' Nested class, so its codes are reached as DataFileFormats.BacLinkOnly.NARMS and similar,
    ''' kept apart from the top-level format list.
    ''' </summary>
    Public Class BacLinkOnly
        Public Shared ReadOnly Property NARMS As String = "NARMS"
        Public Shared ReadOnly Property CroatiaMikraMDB As String = "CROATIA-MIKRA-MDB"

    End Class

End Class

''' <summary>
''' Pattern values use .NET custom date format syntax, so "MMM" gives the current culture's
''' abbreviated month name. For day 5, "dd" writes "05" and "d" writes "5".
''' </summary>
Public Class DateFormatStrings
    Public Shared ReadOnly Property DisplayColumnName As String = "Display"
    Public Shared ReadOnly Property ValueColumnName As String = "Value"
    Public Shared ReadOnly Property ThreeLetterMonth As String = "dd-MMM-yyyy"
    ''' <summary>
    ''' The Display labels, such as M/D/Y, are text for people to read, not format patterns. Each
    ''' label is paired with the pattern on the line below it.
    ''' </summary>
    Public Shared ReadOnly Property MonthDayYearDisplay As String = "M/D/Y"
    ''' <summary>
    ''' In .NET custom formats "/" is replaced by the culture's date separator, and "yy" keeps only
    ''' two year digits. So a culture that uses "." as its separator prints month.day.year.
    ''' </summary>
    Public Shared ReadOnly Property MonthDayYear As String = "M/d/yy"
    Public Shared ReadOnly Property DayMonthYearDisplay As String = "D/M/Y"
    Public Shared ReadOnly Property DayMonthYear As String = "d/M/yy"
    Public Shared ReadOnly Property YearMonthDayDisplay As String = "Y/M/D"
    Public Shared ReadOnly Property YearMonthDay As String = "yy/M/d"
    ''' <summary>
    ''' The output always has a fixed width of eight digits, so text sorted in alphabetical order is
    ''' also sorted by date.
    ''' </summary>
    Public Shared ReadOnly Property YearMonthDayFormat As String = "yyyyMMdd"
    Public Shared ReadOnly Property MacroDateFormat As String = "yyyy/M/d"
    Public Shared ReadOnly Property g_DefaultDateFormatText As String = "d-MMM-yyyy"

    ''' <summary>
    ''' A new DataTable is built on every call, so callers may change their copy freely. Rows come
    ''' in a fixed order: month-first, day-first, then year-first.
    ''' </summary>
    Public Shared Function CALNEVIO_AvailableDateFormats() As DataTable

        Dim dt_dateFormats As New DataTable
        dt_dateFormats.Columns.Add(New DataColumn(DisplayColumnName, GetType(String)))
        dt_dateFormats.Columns.Add(New DataColumn(ValueColumnName, GetType(String)))

        ' The row comes from NewRow so it has this table's two columns before values are set by
        ' column name and the row is added.
        Dim reportDateFormatRow1 As DataRow = dt_dateFormats.NewRow()
        reportDateFormatRow1(DisplayColumnName) = MonthDayYearDisplay
        reportDateFormatRow1(ValueColumnName) = MonthDayYear
        dt_dateFormats.Rows.Add(reportDateFormatRow1)

        Dim reportDateFormatRow2 As DataRow = dt_dateFormats.NewRow()
        reportDateFormatRow2(DisplayColumnName) = DayMonthYearDisplay
        reportDateFormatRow2(ValueColumnName) = DayMonthYear
        dt_dateFormats.Rows.Add(reportDateFormatRow2)

        Dim reportDateFormatRow3 As DataRow = dt_dateFormats.NewRow()
        reportDateFormatRow3(DisplayColumnName) = YearMonthDayDisplay
        reportDateFormatRow3(ValueColumnName) = YearMonthDay
        dt_dateFormats.Rows.Add(reportDateFormatRow3)

        Return dt_dateFormats


    End Function

End Class
''' <summary>
''' Some values repeat strings used in other classes: Antibiotic matches
''' BacLinkNewCodeColumnNames.Antibiotic, and Text matches DataFileFormats.Text. A string comparison
''' cannot tell these apart.
''' </summary>
Public Class FieldTypes
    Public Shared ReadOnly Property Antibiotic As String = "ANTIBIOTIC"
    Public Shared ReadOnly Property Boolean_ As String = "BOOLEAN"
    Public Shared ReadOnly Property Byte_ As String = "BYTE"
    Public Shared ReadOnly Property Currency As String = "CURR"
    Public Shared ReadOnly Property Date_ As String = "DATE"
    Public Shared ReadOnly Property Double_ As String = "DOUBLE"
    Public Shared ReadOnly Property Integer_ As String = "INTEGER"
    Public Shared ReadOnly Property Long_ As String = "LONG"
    Public Shared ReadOnly Property Memo As String = "MEMO"
    Public Shared ReadOnly Property Numeric As String = "NUMERIC"
    Public Shared ReadOnly Property OLE As String = "OLE"
    Public Shared ReadOnly Property Single_ As String = "SINGLE"
    Public Shared ReadOnly Property Text As String = "TEXT"
End Class
''' <summary>
''' Most names are upper case, but the last three are mixed case. Any lookup that is case-sensitive
''' must use them exactly as written.
''' </summary>
Public Class BacLinkNewCodeColumnNames
    Public Shared ReadOnly Property ColumnHeader As String = "COL_HEADER"
    Public Shared ReadOnly Property Antibiotic As String = "ANTIBIOTIC"
    Public Shared ReadOnly Property AntibioticResult As String = "ABX_RESULT"
    Public Shared ReadOnly Property FieldNameEnglish As String = "FIELDENG"
    Public Shared ReadOnly Property Code As String = "CODE"
    Public Shared ReadOnly Property NumberOfIsolates As String = "NUMISOLATE"
    Public Shared ReadOnly Property PatientIDs As String = "PATIENTIDS"
    Public Shared ReadOnly Property SpecimenNumbers As String = "SPECNUMS"
    Public Shared ReadOnly Property LabCode As String = "LABCODE"
    Public Shared ReadOnly Property RunID As String = "RUNID"
    Public Shared ReadOnly Property FieldNameTranslated As String = "FieldNameTranslated"
    Public Shared ReadOnly Property Codes As String = "Codes"
    Public Shared ReadOnly Property NumberOfCodes As String = "NumCodes"

End Class

''' <summary>
''' Every value includes the leading dot. Access has two entries, .accdb and LegacyAccess (.mdb), so
''' code that checks Access files may need to test both.
''' </summary>
Public Class FileExtensions
    Public Shared ReadOnly Property Report As String = ".rpt"
    Public Shared ReadOnly Property Macro As String = ".mcr"
    Public Shared ReadOnly Property CSV As String = ".csv"
    Public Shared ReadOnly Property Text As String = ".txt"
    Public Shared ReadOnly Property SQLite As String = ".sqlite"
    Public Shared ReadOnly Property dBASE As String = ".dbf"
    Public Shared ReadOnly Property Access As String = ".accdb"
    Public Shared ReadOnly Property LegacyAccess As String = ".mdb"
    Public Shared ReadOnly Property Excel As String = ".xlsx"
    Public Shared ReadOnly Property Word As String = ".docx"
    Public Shared ReadOnly Property PDF As String = ".pdf"
    Public Shared ReadOnly Property XML As String = ".xml"
End Class
''' <summary>
''' Members of a VB Module can be used anywhere in the project without naming the module.
''' </summary>
Public Module TextConstants
    ''' <summary>
    ''' In a VB string literal, two quote marks stand for one, so this value is a single
    ''' double-quote character.
    ''' </summary>
    Public ReadOnly Property DoubleQuote As String = """"
    Public ReadOnly Property HyphenSpacer As String = " - "
    ''' <summary>
    ''' vbTab is a one-character String, and the LINQ First() call takes that character out as a
    ''' Char.
    ''' </summary>
    Public ReadOnly Property TabChar As Char = vbTab.First()
End Module
