' Stand-in for the chart elements of System.Windows.Forms.DataVisualization (not the framework's
' code): only the members that DipAnalyst's forms use. The Chart control draws them.
Imports System.Collections.ObjectModel

Public Enum SeriesChartType
    Column
    Point
End Enum

Public Enum ChartColorPalette
    None
    Bright
End Enum

Public Class ChartArea
    Public Property Name As String
    Public ReadOnly Property AxisX As New Axis
    Public ReadOnly Property AxisY As New Axis
End Class

''' <summary>An axis; a bound left at NaN and an interval left at 0 follow the data.</summary>
Public Class Axis
    Public Property Minimum As Double = Double.NaN
    Public Property Maximum As Double = Double.NaN
    Public Property Interval As Double
    Public Property Title As String = ""
    Public Property LabelAutoFitMinFontSize As Integer = 6
    Public ReadOnly Property MajorGrid As New Grid
    Public ReadOnly Property MajorTickMark As New TickMark
    Public ReadOnly Property ScaleBreakStyle As New AxisScaleBreakStyle
End Class

Public Class Grid
    Public Property Interval As Double
End Class

Public Class TickMark
    Inherits Grid
End Class

''' <summary>Scale breaks are never drawn; the spacing is only kept.</summary>
Public Class AxisScaleBreakStyle
    Public Property Spacing As Double
End Class

Public Class Legend
    Public Property Name As String
End Class

Public Class Series
    Public Property Name As String
    Public Property ChartArea As String
    Public Property Legend As String
    Public Property ChartType As SeriesChartType = SeriesChartType.Column
    Public Property XValueMember As String
    Public Property YValueMembers As String
    Public ReadOnly Property Points As DataPointCollection

    Friend Chart As Chart

    Public Sub New()
        Points = New DataPointCollection(Me)
    End Sub
End Class

Public Class SeriesCollection
    Inherits Collection(Of Series)

    Private ReadOnly owner As Chart

    Friend Sub New(ByVal owner As Chart)
        Me.owner = owner
    End Sub

    Default Public Overloads ReadOnly Property Item(ByVal name As String) As Series
        Get
            Return Me.First(Function(s) s.Name = name)
        End Get
    End Property

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Series)
        item.Chart = owner
        MyBase.InsertItem(index, item)
        owner.Invalidate()
    End Sub
End Class

Public Class DataPoint
    Public Property XValue As Double
    Public Property YValues As Double()
End Class

''' <summary>A series' points; every change repaints the chart that holds the series.</summary>
Public Class DataPointCollection
    Inherits Collection(Of DataPoint)

    Private ReadOnly owner As Series

    Friend Sub New(ByVal owner As Series)
        Me.owner = owner
    End Sub

    Public Sub AddXY(ByVal xValue As Double, ByVal yValue As Double)
        Add(New DataPoint With {.XValue = xValue, .YValues = {yValue}})
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
        MyBase.InsertItem(index, item)
        owner.Chart?.Invalidate()
    End Sub

    Protected Overrides Sub ClearItems()
        MyBase.ClearItems()
        owner.Chart?.Invalidate()
    End Sub
End Class
