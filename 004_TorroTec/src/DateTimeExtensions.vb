' Date helpers for database writes, invariant text output, age capping and day shifting. Each
' function stands alone; ToSaTScanString and the two age cappers only wrap ToInvarientString and
' CapAge.
Imports System.Globalization
Public Module DateTimeExtensions
    Public Const SaTScanTimeFormat As String = "yyyy/M/d"

    ''' <summary>
    ''' A Nothing date is Date.MinValue, and it is stored as DBNull rather than as year 1.
    ''' </summary>
    Function ConvertToDatabaseDate(d As Date) As Object
        If d = Nothing Then
            Return DBNull.Value
        End If
        Return RemoveDateTimeStyle(d)
    End Function

    ''' <summary>
    ''' Round trips through current-culture text, so the result has Unspecified kind and loses
    ''' fractions of a second.
    ''' </summary>
    Function RemoveDateTimeStyle(d As Date) As Date
        Return Date.Parse(d.ToString, Nothing, DateTimeStyles.None)
    End Function

    <Extension()>
    Function ToInvarientString(d As Date, format As String) As String
        Return d.ToString(format, Globalization.CultureInfo.InvariantCulture)
    End Function

    Function ToSaTScanString(d As Date) As String
        Return ToInvarientString(d, SaTScanTimeFormat)
    End Function

    Public ReadOnly Property MaxHipaaAge As Integer = 90
    Public ReadOnly Property MaxCapturaAge As Integer = 70
    Function ToHipaaDate(d As Date, AgeAsOfDate As Date) As Date
        Return CapAge(d, AgeAsOfDate, MaxHipaaAge)
    End Function

    Function ToCapturaDate(d As Date, AgeAsOfDate As Date) As Date
        Return CapAge(d, AgeAsOfDate, MaxCapturaAge)
    End Function

    ''' <summary>
    ''' Always returns 1 January: of the birth year if the age fits, else of ageAsOfDate minus
    ''' maximumAge years. E.g. dob 1920-06-15, as of 2020-03-01, max 90: about 100 years is over 90,
    ''' so the result is 1930-01-01.
    ''' </summary>
    Private Function CapAge(dob As Date, ageAsOfDate As Date, maximumAge As Integer) As Date
        Dim d1 = New Date(dob.Year, 1, 1)

        If ageAsOfDate = Nothing OrElse dob > ageAsOfDate Then
            ageAsOfDate = Date.Now
        End If

        If ageAsOfDate.Subtract(d1).TotalDays > (maximumAge * 365.2422) Then
            d1 = ageAsOfDate.AddYears(-maximumAge)
            d1 = New Date(d1.Year, 1, 1)
        End If
        Return d1
    End Function

    Function ApplyDateShift(d As Date, addOrSubtractDays As Boolean, addDays As Boolean, numberOfDays As Integer) As Date
        If d = Nothing Then
            Return Nothing
        End If
        If addOrSubtractDays Then
            If Not addDays Then numberOfDays = numberOfDays * -1
            Return d.AddDays(numberOfDays)
        End If
        Return d
    End Function

End Module
