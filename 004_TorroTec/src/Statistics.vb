' Fits a least squares line to paired x/y values and estimates the standard error of its slope.
' LinearRegressionStatistics uses that error to decide whether the trend is clearly up or down.
' The result object holds the intercept, slope and error, and its trend properties derive a
' roughly 95% interval around the slope.
Imports System.Math

Public Class Statistics
#Region "Methods"
#Region "Static"
#Region "Public"
    ''' <summary>
    ''' Calculates the least squares regression for a series of values.
    ''' </summary>
    ''' <param name="xValues">Array of x values.</param>
    ''' <param name="yValues">Array of y values.</param>
    ''' <returns>Returns (intercept, slope) that best fits the data values.</returns>
    Public Shared Function LinearRegression(xValues() As Double,
                                            yValues() As Double) As LinearRegressionStatistics
        ' Rejects empty input or unequal lengths before any sums are taken.
        If xValues.Length <> yValues.Length OrElse xValues.Length = 0 Then
            Throw New ArgumentException(TorroTec_Resources.Resources.InvalidDataValues)
        End If

        Dim n As Integer = xValues.Length ' = yValues.Length
        Dim sx As Double = xValues.Sum()
        Dim sy As Double = yValues.Sum()
        Dim sxSquared As Double = xValues.Select(Function(xVal) Pow(xVal, 2)).Sum()
        Dim sxy As Double = 0
        For i As Integer = 0 To xValues.Length - 1
            sxy += xValues(i) * yValues(i)
        Next

        Dim results As New LinearRegressionStatistics()
        ' Closed-form slope and intercept. For x = 1,2,3 and y = 2,4,6, the slope is
        ' (84−72)/(42−36) = 2 and the intercept is (12−2·6)/3 = 0. If all x values are equal the
        ' denominator is 0, and Double division yields NaN or infinity rather than an exception.
        results.Slope = ((n * sxy - sx * sy) / (n * sxSquared - Pow(sx, 2)))
        results.Intercept = ((sy - results.Slope * sx) / n)

        ' Calculate Standard Error of Regression Slope
        ' https://www.easycalculation.com/statistics/standard-error.php
        ' http://www.stattutorials.com/EXCELDATA/EXCEL/SIGPRACT/regress.html
        ' y = ax + b
        ' a = Slope
        ' b = Intercept
        Dim el As Double = 0.0
        ' Sums the squared residuals against the fitted line.
        For l As Integer = 0 To yValues.Length - 1
            Dim ylocal As Double = results.Intercept + results.Slope * xValues(l)
            el += Pow((yValues(l) - ylocal), 2)
        Next
        Dim meanX = xValues.Sum() / n
        Dim squaredDeviationsMeanX As Double = 0.0
        For m As Integer = 0 To xValues.Length - 1
            squaredDeviationsMeanX += Pow((xValues(m) - meanX), 2)
        Next
        ' With two or fewer points the error is not computed and stays 0, so the trend properties
        ' then depend on the sign of the slope alone.
        If n > 2 Then
            results.StandardErrorOfRegressionSlope = Sqrt(el / (n - 2)) / Sqrt(squaredDeviationsMeanX)
        End If

        Return results
    End Function

    Public Class LinearRegressionStatistics
        ''' <summary>
        ''' This is the two-sided 95% normal quantile, used to build the slope's confidence bounds.
        ''' </summary>
        Private Const TwoStdDev As Double = 1.9599639845400543 ' interval reasonably close to 95%

        Public Property Intercept As Double
        Public Property Slope As Double
        Public Property StandardErrorOfRegressionSlope As Double
        ''' <summary>
        ''' A trend is reported only when the whole interval lies above 0, or below 0 for
        ''' TrendingDown. Both are false when the interval spans 0.
        ''' </summary>
        Public ReadOnly Property TrendingUp As Boolean
            Get
                Return SlopeMinimum > 0
            End Get
        End Property
        Public ReadOnly Property TrendingDown As Boolean
            Get
                Return SlopeMaximum < 0
            End Get
        End Property
        Private ReadOnly Property SlopeMinimum As Double
            Get
                Return Slope - TwoStdDev * StandardErrorOfRegressionSlope
            End Get
        End Property
        Private ReadOnly Property SlopeMaximum As Double
            Get
                Return Slope + TwoStdDev * StandardErrorOfRegressionSlope
            End Get
        End Property
    End Class
#End Region
#End Region

#End Region
End Class
