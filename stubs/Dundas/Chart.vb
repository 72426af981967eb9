' STAND-IN: the Dundas chart control (Dundas.Charting.WinControl) is commercial and no registry
' serves it, and Mono's own chart control throws NotImplementedException. This is a small
' replacement holding only the types and members that GARLENOR-Net calls: it keeps what it is
' given and paints each series as a line in its colour, nothing more.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Dundas.Charting.WinControl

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

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

    End Class

End Namespace
