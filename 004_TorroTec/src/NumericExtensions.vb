' Converts numbers to and from text with the invariant culture, so a period is always the decimal
' separator whatever the user's locale. Also computes a standard deviation over Long values.
Imports System.Globalization
Public Module NumericExtensions
#Region "Invariant Methods"
    <Extension()>
    Function ToInvariant(n As Int32) As String
        Return n.ToString(CultureInfo.InvariantCulture)
    End Function

    <Extension()>
    Function ToInvariant(n As Int64) As String
        Return n.ToString(CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' The Parse functions throw on text that does not match; use the Try forms when input may be
    ''' bad.
    ''' </summary>
    Function ToInvariantInt(n As String) As Integer
        Return Integer.Parse(n, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' NumberStyles.Integer allows surrounding whitespace and a leading sign but no group
    ''' separators or decimals, so 1,000 fails.
    ''' </summary>
    Function TryToInvariantInt(n As String, ByRef result As Integer) As Boolean
        Return Integer.TryParse(n, System.Globalization.NumberStyles.Integer, CultureInfo.InvariantCulture, result)
    End Function

    Function ToInvariantLong(n As String) As Long
        Return Long.Parse(n, CultureInfo.InvariantCulture)
    End Function

    <Extension()>
    Function ToInvariant(n As Single) As String
        Return n.ToString(CultureInfo.InvariantCulture)
    End Function
    Function ToInvariantSingle(n As String) As Single
        Return Single.Parse(n, CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' NumberStyles.Number allows group separators and a decimal point but no exponent, so 1e5
    ''' fails.
    ''' </summary>
    Function TryToInvariantSingle(n As String, ByRef result As Single) As Boolean
        Return Single.TryParse(n, System.Globalization.NumberStyles.Number, CultureInfo.InvariantCulture, result)
    End Function

    <Extension()>
    Function ToInvariant(n As Double, Optional ByVal formatString As String = "") As String
        If String.IsNullOrEmpty(formatString) Then
            Return n.ToString(CultureInfo.InvariantCulture)
        End If
        Return n.ToString(formatString, CultureInfo.InvariantCulture)
    End Function
    Function ToInvariantDouble(n As String) As Double
        Return Double.Parse(n, CultureInfo.InvariantCulture)
    End Function

    <Extension()>
    Function ToInvariant(n As Decimal, Optional ByVal formatString As String = "") As String
        If String.IsNullOrEmpty(formatString) Then
            Return n.ToString(CultureInfo.InvariantCulture)
        End If
        Return n.ToString(formatString, CultureInfo.InvariantCulture)
    End Function
    <Extension()>
    Function ToInvariantDecimal(n As String) As Decimal
        Return Decimal.Parse(n, CultureInfo.InvariantCulture)
    End Function
#End Region

    <Extension()>
    Public Function StandardDeviation(values As IEnumerable(Of Long), samplePopulation As Boolean) As Double
        Dim count As Long = values.LongCount

        If count > 0 Then
            If samplePopulation Then
                If count > 1 Then
                    count = count - 1
                End If
            End If

            Dim average As Double = values.Average
            Dim sum As Double = values.Sum(Function(rc) (rc - average) * (rc - average))

            Dim deviation As Double = Math.Sqrt(sum / count)
            Return deviation
        Else
            Return 0
        End If
    End Function
End Module
