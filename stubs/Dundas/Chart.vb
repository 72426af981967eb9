' STAND-IN: the Dundas chart control (Dundas.Charting.WinControl) is commercial and no registry
' serves it, and Mono's own chart control throws NotImplementedException. This is a small
' replacement holding only the types and members that GARLENOR-Net calls: it keeps what it is
' given and paints each series as a line in its colour, nothing more.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms

Namespace Dundas.Charting.WinControl

    ''' <summary>
    ''' Only the first chart area is painted, with no axes, labels, grid lines, legends, titles or
    ''' border skin, and each series is drawn as a line whatever its ChartType; the Dundas chart
    ''' draws all of these.
    ''' </summary>
    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum

    Public Enum BorderSkinStyle
        None
        Emboss
    End Enum

    Public Enum ChartColorPalette
        None
    End Enum

    Public Enum SeriesChartType
        Line
    End Enum

    ''' <summary>An element that a collection can find by its name.</summary>
    Public MustInherit Class NamedElement
        Public Property Name As String = ""
    End Class

    Public Class NamedCollection(Of T As NamedElement)
        Inherits ObjectModel.Collection(Of T)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                For Each element As T In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("No element is named " & name)
            End Get
        End Property
    End Class

    Public Class ElementPosition
        Public Property Auto As Boolean = True
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single = 100
        Public Property Height As Single = 100
    End Class

    Public Class Grid
        Public Property LineColor As Color
        Public Property LineStyle As ChartDashStyle
    End Class

    Public Class TickMark
        Public Property Size As Single
    End Class

    Public Class Axis
        Public Property MajorGrid As New Grid
        Public Property MinorGrid As New Grid
        Public Property MinorTickMark As New TickMark
        Public Property Margin As Boolean = True
        ''' <summary>The axis limits; Double.NaN (the default) scales the axis to the points.</summary>
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
    End Class

    Public Class ChartArea3DStyle
        Public Property WallWidth As Integer
    End Class

    Public Class ChartArea
        Inherits NamedElement
        Public Property Area3DStyle As New ChartArea3DStyle
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
        Public Property BackColor As Color = Color.White
        Public Property BackGradientEndColor As Color
        Public Property BorderColor As Color = Color.Black
        Public Property BorderStyle As ChartDashStyle
        Public Property InnerPlotPosition As New ElementPosition
        Public Property Position As New ElementPosition
        Public Property ShadowOffset As Integer
    End Class

    Public Class Legend
        Inherits NamedElement
        Public Property BackColor As Color
        Public Property BorderColor As Color
        Public Property ShadowOffset As Integer
    End Class

    Public Class Title
        Inherits NamedElement
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits ObjectModel.Collection(Of DataPoint)

        Public Function AddXY(ByVal xValue As Double, ByVal yValue As Double) As Integer
            Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
            Return Count - 1
        End Function
    End Class

    Public Class Series
        Inherits NamedElement
        Public Property ChartType As SeriesChartType
        Public Property Color As Color
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class SeriesCollection
        Inherits NamedCollection(Of Series)

        Public Overloads Function Add(ByVal name As String) As Series
            Dim NewSeries As New Series With {.Name = name}
            Add(NewSeries)
            Return NewSeries
        End Function
    End Class

    Public Class BorderSkin
        Public Property FrameBackColor As Color
        Public Property FrameBackGradientEndColor As Color
        Public Property FrameBorderColor As Color
        Public Property FrameBorderWidth As Integer
        Public Property PageColor As Color
        Public Property SkinStyle As BorderSkinStyle
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Property AlwaysRecreateHotregions As Boolean
        Public Property BorderLineColor As Color
        Public Property BorderLineStyle As ChartDashStyle
        Public Property BorderSkin As New BorderSkin
        Public Property Palette As ChartColorPalette
        Public ReadOnly Property ChartAreas As New NamedCollection(Of ChartArea)
        Public ReadOnly Property Legends As New NamedCollection(Of Legend)
        Public ReadOnly Property Titles As New NamedCollection(Of Title)
        Public ReadOnly Property Series As New SeriesCollection

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>
        ''' Paints the first chart area's plot (its Position a percentage of the chart, its
        ''' InnerPlotPosition a percentage of that) and each series in it as a line in its colour.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Return
            Dim Area As ChartArea = ChartAreas(0)
            ' Position and InnerPlotPosition are applied even while their Auto is True, whereas
            ' the Dundas chart then lays the area out by itself.
            Dim Plot As RectangleF = Within(Within(New RectangleF(0, 0, Width, Height), Area.Position), Area.InnerPlotPosition)
            Using Back As New SolidBrush(Area.BackColor), Border As New Pen(Area.BorderColor)
                e.Graphics.FillRectangle(Back, Plot)
                e.Graphics.DrawRectangle(Border, Plot.X, Plot.Y, Plot.Width, Plot.Height)
            End Using

            Dim AllPoints As DataPoint() = Series.SelectMany(Function(s) s.Points).ToArray()
            If AllPoints.Length = 0 Then Return
            Dim XMin As Double = Limit(Area.AxisX.Minimum, AllPoints.Min(Function(p) p.XValue))
            Dim XMax As Double = Limit(Area.AxisX.Maximum, AllPoints.Max(Function(p) p.XValue))
            Dim YMin As Double = Limit(Area.AxisY.Minimum, AllPoints.Min(Function(p) p.YValues(0)))
            Dim YMax As Double = Limit(Area.AxisY.Maximum, AllPoints.Max(Function(p) p.YValues(0)))
            If XMax <= XMin Then XMax = XMin + 1
            If YMax <= YMin Then
                ' A flat line is drawn across the middle.
                YMin -= 1
                YMax = YMin + 2
            End If

            e.Graphics.SetClip(Plot)
            For Each Line As Series In Series
                If Line.Points.Count > 1 Then
                    Using LinePen As New Pen(Line.Color, 2)
                        e.Graphics.DrawLines(LinePen, Line.Points.Select(Function(p) New PointF(
                            Plot.X + CSng((p.XValue - XMin) / (XMax - XMin) * Plot.Width),
                            Plot.Bottom - CSng((p.YValues(0) - YMin) / (YMax - YMin) * Plot.Height))).ToArray())
                    End Using
                End If
            Next
        End Sub

        ''' <summary>The part of outer that position gives in percent.</summary>
        Private Shared Function Within(ByVal outer As RectangleF, ByVal position As ElementPosition) As RectangleF
            Return New RectangleF(outer.X + position.X * outer.Width / 100, outer.Y + position.Y * outer.Height / 100,
                                  position.Width * outer.Width / 100, position.Height * outer.Height / 100)
        End Function

        ''' <summary>The axis limit, or the points' own when it is Double.NaN.</summary>
        Private Shared Function Limit(ByVal axisLimit As Double, ByVal pointsLimit As Double) As Double
            Return If(Double.IsNaN(axisLimit), pointsLimit, axisLimit)
        End Function

    End Class

End Namespace
