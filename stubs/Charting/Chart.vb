' Stand-in for System.Windows.Forms.DataVisualization.Charting, whose Mono assembly compiles but
' throws at run time. Only the members PREM calls: a chart of point series on one chart area,
' with axis titles and a legend, drawn with GDI+.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0
    End Enum

    Public Enum Docking
        Top = 0
        Right = 1
        Bottom = 2
        Left = 3
    End Enum

    Public Class Chart
        Inherits Control

        Public ReadOnly Property ChartAreas As New NamedCollection(Of ChartArea)
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property Legends As New NamedCollection(Of Legend)

        Public Sub New()
            Series.Owner = Me
            DoubleBuffered = True
            BackColor = Color.White
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Exit Sub
            Dim g As Graphics = e.Graphics
            Dim area As ChartArea = ChartAreas(0)
            Dim plot As New Rectangle(70, 15, Math.Max(Width - 90, 10), Math.Max(Height - 65, 10))

            ' The data range, from 0, over every point of every series.
            Dim xMax As Double = 1, yMax As Double = 0
            For Each s As Series In Series
                For Each p As DataPoint In s.Points
                    xMax = Math.Max(xMax, p.X)
                    yMax = Math.Max(yMax, p.Y)
                Next
            Next
            If yMax <= 0 Then yMax = 1
            yMax = NiceCeiling(yMax)

            Using font As New Font("Arial", 8), axisPen As New Pen(Color.Black)
                g.DrawRectangle(axisPen, plot)
                For i As Integer = 0 To 4
                    Dim y As Integer = plot.Bottom - CInt(plot.Height * i / 4)
                    g.DrawLine(Pens.LightGray, plot.Left + 1, y, plot.Right - 1, y)
                    Dim label As String = (yMax * i / 4).ToString("G3")
                    g.DrawString(label, font, Brushes.Black, plot.Left - g.MeasureString(label, font).Width - 3, y - 6)
                Next
                Dim xStep As Integer = CInt(Math.Max(1, Math.Ceiling(xMax / 10)))
                For x As Integer = 0 To CInt(xMax) Step xStep
                    Dim px As Integer = plot.Left + CInt(plot.Width * x / xMax)
                    g.DrawLine(axisPen, px, plot.Bottom, px, plot.Bottom + 4)
                    g.DrawString(x.ToString, font, Brushes.Black, px - 5, plot.Bottom + 5)
                Next
                If area.AxisX.Title <> Nothing Then
                    g.DrawString(area.AxisX.Title, font, Brushes.Black, plot.Left + (plot.Width - g.MeasureString(area.AxisX.Title, font).Width) / 2, plot.Bottom + 22)
                End If
                If area.AxisY.Title <> Nothing Then
                    Dim state = g.Save()
                    g.TranslateTransform(12, plot.Top + (plot.Height + g.MeasureString(area.AxisY.Title, font).Width) / 2)
                    g.RotateTransform(-90)
                    g.DrawString(area.AxisY.Title, font, Brushes.Black, 0, 0)
                    g.Restore(state)
                End If

                For Each s As Series In Series
                    Using brush As New SolidBrush(s.Color)
                        For Each p As DataPoint In s.Points
                            Dim px As Single = plot.Left + CSng(plot.Width * p.X / xMax)
                            Dim py As Single = plot.Bottom - CSng(plot.Height * Math.Min(p.Y, yMax) / yMax)
                            g.FillEllipse(brush, px - s.MarkerSize / 2.0F, py - s.MarkerSize / 2.0F, s.MarkerSize, s.MarkerSize)
                        Next
                    End Using
                Next

                ' The legend: a marker and the legend text of each series, at the docked side.
                If Legends.Count > 0 AndAlso Legends(0).Enabled AndAlso Series.Count > 0 Then
                    ' Any docking but Right puts the legend at the plot's top left, drawn over the
                    ' points; the library lays the legend out beside the chart area on the docked
                    ' side.
                    Dim lx As Integer = If(Legends(0).Docking = Docking.Right, plot.Right - 110, plot.Left + 8)
                    Dim ly As Integer = plot.Top + 8
                    For Each s As Series In Series
                        Using brush As New SolidBrush(s.Color)
                            g.FillEllipse(brush, lx, ly + 3, 7, 7)
                        End Using
                        g.DrawString(If(s.LegendText, s.Name), font, Brushes.Black, lx + 11, ly)
                        ly += 15
                    Next
                End If
            End Using
        End Sub

        Private Shared Function NiceCeiling(value As Double) As Double
            Dim p As Double = Math.Pow(10, Math.Floor(Math.Log10(value)))
            For Each m As Double In {1, 2, 2.5, 5, 10}
                If m * p >= value Then Return m * p
            Next
            Return 10 * p
        End Function
    End Class

    ''' <summary>Items reached by position or by Name.</summary>
    Public Class NamedCollection(Of T As NamedElement)
        Inherits List(Of T)

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                ' A name that no item has gives Nothing in this stub, unlike the library, which
                ' throws an ArgumentException.
                Return Find(Function(x) x.Name = name)
            End Get
        End Property
    End Class

    Public Class SeriesCollection
        Inherits NamedCollection(Of Series)
        Friend Owner As Chart

        ''' <summary>
        ''' A name already in use is accepted here, whereas the library's collection throws.
        ''' </summary>
        Public Overloads Function Add(name As String) As Series
            Dim s As New Series With {.Name = name}
            s.Points.Owner = Owner
            Add(s)
            Return s
        End Function
    End Class

    Public MustInherit Class NamedElement
        Public Property Name As String
    End Class

    Public Class ChartArea
        Inherits NamedElement
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        ''' <summary>
        ''' CursorX and the axes' ScaleView flags are stored but never read, so this stub offers no
        ''' range selection or zooming with the mouse.
        ''' </summary>
        Public ReadOnly Property CursorX As New Cursor
    End Class

    Public Class Axis
        Public Property Title As String
        Public ReadOnly Property ScaleView As New AxisScaleView
    End Class

    Public Class AxisScaleView
        Public Property Zoomable As Boolean
    End Class

    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class Legend
        Inherits NamedElement
        ''' <summary>
        ''' Kept but never read here; the library uses it to draw the legend inside the named chart
        ''' area.
        ''' </summary>
        Public Property InsideChartArea As String
        Public Property Docking As Docking = Docking.Right
        Public Property Enabled As Boolean = True
    End Class

    Public Class Series
        Inherits NamedElement
        ''' <summary>
        ''' Never read: every series is drawn as dots, whatever its chart type.
        ''' </summary>
        Public Property ChartType As SeriesChartType
        Public Property MarkerSize As Integer = 5
        Public Property Color As Color = Color.Blue
        Public Property LegendText As String
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    ''' <summary>Changes repaint the chart that holds the series.</summary>
    Public Class DataPointCollection
        Inherits List(Of DataPoint)
        Friend Owner As Chart

        Public Sub AddXY(xValue As Double, yValue As Double)
            Add(New DataPoint With {.X = xValue, .Y = yValue})
            Owner?.Invalidate()
        End Sub

        Public Shadows Sub Clear()
            MyBase.Clear()
            Owner?.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Public Property X As Double
        Public Property Y As Double
    End Class

End Namespace
