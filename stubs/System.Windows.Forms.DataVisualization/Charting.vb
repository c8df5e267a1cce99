' Stand-in for System.Windows.Forms.DataVisualization (charts): Mono's build of it throws
' NotImplementedException. It holds only the members that 003 calls. A chart draws its titles,
' each series' points as lines (x: dates or numbers, y: on the first area's Y axis, log10 when
' IsLogarithmic), the Y axis strip lines and a legend of series names; SaveImage writes that to
' a file, PrintPaint to a Graphics and the control paints it on screen.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Linq

Namespace System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' ChartImageFormat is numbered in this stub's own order, and SaveImage picks the file format
    ''' by that number.
    ''' </summary>
    Public Enum ChartImageFormat
        Jpeg
        Png
        Bmp
        Gif
    End Enum

    Public Enum SeriesChartType
        Line = 3
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    ''' <summary>
    ''' A change repaints the chart that holds the collection.
    ''' </summary>
    Public Class NamedCollection(Of T As {New})
        Inherits ObservableCollection(Of T)

        Public Sub New(owner As Control)
            AddHandler CollectionChanged, Sub() owner.Invalidate()
        End Sub

        Public Overloads Function Add(name As String) As T
            Dim item As New T
            CObj(item).Name = name
            Add(item)
            Return item
        End Function
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New NamedCollection(Of ChartArea)(Me)
        Public ReadOnly Property Legends As New NamedCollection(Of Legend)(Me)
        Public ReadOnly Property Series As New NamedCollection(Of Series)(Me)
        Public ReadOnly Property Titles As New NamedCollection(Of Title)(Me)
        Public ReadOnly Property Printing As New PrintingManager(Me)

        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Using bitmap As New Bitmap(Width, Height), g As Graphics = Graphics.FromImage(bitmap)
                Draw(g, New Rectangle(0, 0, Width, Height))
                bitmap.Save(imageFileName, {ImageFormat.Jpeg, ImageFormat.Png, ImageFormat.Bmp, ImageFormat.Gif}(format))
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        Friend Sub Draw(g As Graphics, bounds As Rectangle)
            g.FillRectangle(Brushes.White, bounds)
            Dim lineHeight As Integer = Font.Height
            For i As Integer = 0 To Titles.Count - 1
                g.DrawString(Titles(i).Name, Font, Brushes.Black, bounds.Left + 4, bounds.Top + 4 + i * lineHeight)
            Next
            Dim plot As New Rectangle(bounds.Left + 40, bounds.Top + 8 + (Titles.Count + 1) * lineHeight, bounds.Width - 60, bounds.Height - 24 - (Titles.Count + 2) * lineHeight)
            Dim axis As Axis = If(ChartAreas.Count > 0, ChartAreas(0).AxisY, New Axis)
            ' On a logarithmic axis this stub draws values at or below zero at 0.001, whereas the
            ' real Chart throws when a logarithmic axis holds a zero or negative value.
            Dim scale = Function(v As Double) If(axis.IsLogarithmic, Math.Log10(Math.Max(v, 0.001)), v)
            Dim points As DataPoint() = Series.SelectMany(Function(s) s.Points).ToArray()
            g.DrawRectangle(Pens.Gray, plot)
            If points.Length = 0 OrElse plot.Width <= 0 OrElse plot.Height <= 0 Then Return
            Dim minX As Double = points.Min(Function(p) p.XValue), maxX As Double = points.Max(Function(p) p.XValue)
            Dim minY As Double = scale(If(Double.IsNaN(axis.Minimum), points.Min(Function(p) p.YValues(0)), axis.Minimum))
            Dim maxY As Double = scale(If(Double.IsNaN(axis.Maximum), points.Max(Function(p) p.YValues(0)), axis.Maximum))
            Dim toY = Function(y As Double) CSng(plot.Bottom - (y - minY) / Math.Max(maxY - minY, 0.000001) * plot.Height)
            ' This stub ignores Interval and draws each strip as one band starting at
            ' IntervalOffset and StripWidth high; the real Chart repeats the strip every Interval
            ' when Interval is not zero.
            For Each strip As StripLine In axis.StripLines
                Dim top As Single = Math.Max(toY(strip.IntervalOffset + strip.StripWidth), plot.Top), bottom As Single = Math.Min(toY(strip.IntervalOffset), plot.Bottom)
                If bottom > top Then g.FillRectangle(New SolidBrush(strip.BackColor), plot.Left, top, plot.Width, bottom - top)
            Next
            Dim colors As Color() = {Color.RoyalBlue, Color.OrangeRed, Color.SeaGreen, Color.DarkViolet, Color.Goldenrod, Color.Teal, Color.Crimson, Color.SaddleBrown}
            For i As Integer = 0 To Series.Count - 1
                Using pen As New Pen(colors(i Mod colors.Length), Math.Max(1, Series(i).BorderWidth))
                    Dim line As PointF() = Series(i).Points.Select(Function(p) New PointF(CSng(plot.Left + (p.XValue - minX) / Math.Max(maxX - minX, 0.000001) * plot.Width), toY(scale(p.YValues(0))))).ToArray()
                    If line.Length > 1 Then g.DrawLines(pen, line) Else g.DrawEllipse(pen, line(0).X - 2, line(0).Y - 2, 4, 4)
                    ' The legend in this stub is only the series names in a row along the bottom
                    ' edge, and Docking and CustomItems are ignored, unlike the real Chart.
                    g.DrawString(Series(i).Name, Font, pen.Brush, plot.Left + i * plot.Width \ Series.Count, bounds.Bottom - lineHeight - 4)
                End Using
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PrintingManager
        Private ReadOnly Chart As Chart

        Public Sub New(chart_ As Chart)
            Chart = chart_
        End Sub

        Public Sub PrintPaint(graphics As Graphics, position As Rectangle)
            Chart.Draw(graphics, position)
        End Sub
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis

        ''' <summary>
        ''' The scale is worked out from the points and the axis limits when the chart is drawn.
        ''' </summary>
        Public Sub RecalculateAxesScale()
        End Sub
    End Class

    Public Class Axis
        Public Property Title As String
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property IsLogarithmic As Boolean
        Public ReadOnly Property MajorTickMark As New Grid
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property CustomLabels As New Collection(Of String)
        Public ReadOnly Property StripLines As New Collection(Of StripLine)
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
    End Class

    Public Class StripLine
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property StripWidth As Double
        Public Property BackColor As Color
    End Class

    Public Class Legend
        Public Property Name As String
        Public Property Docking As Docking = Docking.Right
        Public ReadOnly Property CustomItems As New Collection(Of LegendItem)
    End Class

    Public Class LegendItem
        Public ReadOnly Property Name As String
        Public ReadOnly Property Color As Color

        Public Sub New(name_ As String, color_ As Color, image As String)
            Name = name_
            Color = color_
        End Sub
    End Class

    Public Class Title
        Public Property Name As String
    End Class

    Public Class Series
        Public Property Name As String
        ''' <summary>
        ''' The real Series defaults to Column, not Line, and this stub draws every series as a line
        ''' whatever ChartType holds.
        ''' </summary>
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property BorderWidth As Integer = 1
        Public Property ToolTip As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public ReadOnly Property Points As New DataPointCollection

        Public Sub New()
        End Sub

        Public Sub New(name_ As String)
            Name = name_
        End Sub
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Public Sub AddXY(xValue As Object, yValue As Object)
            Add(New DataPoint With {.XValue = If(TypeOf xValue Is Date, CDate(xValue).ToOADate(), CDbl(xValue)), .YValues = {CDbl(yValue)}})
        End Sub

        ''' <summary>
        ''' One point per item of the source (a DataView's rows, for example), read by field name.
        ''' </summary>
        Public Sub DataBind(dataSource As Collections.IEnumerable, xField As String, yFields As String, otherFields As String)
            Clear()
            For Each item As Object In dataSource
                ' This stub reads yFields as a single field name, while the real DataBind accepts
                ' a comma-separated list of Y fields.
                AddXY(item(xField), item(yFields))
            Next
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
        Public Property Label As String
    End Class
End Namespace
