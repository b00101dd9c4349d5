' A plain stand-in for the chart elements of System.Windows.Forms.DataVisualization.Charting (whose
' Mono assembly is an empty shell): only the types and members that frmCallGraphs uses, kept as
' plain values for Chart to paint and hit-test. Not the framework's chart.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0
        FastPoint = 1
        Bubble = 2
        Line = 3
        Spline = 4
        StepLine = 5
        FastLine = 6
        Bar = 7
        StackedBar = 8
        Column = 10
        StackedColumn = 11
        Area = 13
        SplineArea = 14
        StackedArea = 15
        Pie = 17
        Radar = 25
    End Enum

    Public Enum ChartElementType
        [Nothing] = 0
        DataPoint = 16
    End Enum

    ''' <summary>An element that a chart's collections find by name.</summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        Friend Chart As Chart
    End Class

    ''' <summary>A chart's list of elements: repaints the chart when it changes.</summary>
    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits ObjectModel.Collection(Of T)
        Protected ReadOnly Chart As Chart

        Friend Sub New(ByVal chart As Chart)
            Me.Chart = chart
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                For Each e As T In Me
                    If e.Name = name Then Return e
                Next
                Throw New ArgumentException("No chart element named '" & name & "'")
            End Get
        End Property

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            item.Chart = Chart
            MyBase.InsertItem(index, item)
            Chart.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            Chart.Invalidate()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)

        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart)
        End Sub

        Public Overloads Function Add(ByVal name As String) As Series
            Dim s As New Series(name)
            Add(s)
            Return s
        End Function

        ''' <summary>A series with no chart area goes on the chart's first.</summary>
        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Series)
            If item.ChartArea = "" AndAlso Chart.ChartAreas.Count > 0 Then item.ChartArea = Chart.ChartAreas(0).Name
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property CursorX As New Cursor
    End Class

    Public Class Axis
        Public Property Title As String = ""
        Public Property Interval As Double
        Public Property IsLabelAutoFit As Boolean = True
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property ScaleView As New AxisScaleView
    End Class

    Public Class LabelStyle
        Public Property Angle As Integer
    End Class

    Public Class AxisScaleView
        Public Property Zoomable As Boolean = True
    End Class

    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class Title
        Inherits ChartNamedElement
        ''' <summary>Painted on top of the chart.</summary>
        Public Property Text As String = ""
    End Class

    Public Class Legend
        Inherits ChartNamedElement

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Private mChartType As SeriesChartType = SeriesChartType.Column
        Public ReadOnly Property Points As DataPointCollection
        Public Property ChartArea As String = ""
        Public Property CustomProperties As String = ""
        Public ReadOnly Property EmptyPointStyle As New DataPointCustomProperties
        Public Property Font As Font
        Public Property LegendText As String = ""
        Public Property IsVisibleInLegend As Boolean = True

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Sub New(ByVal name As String)
            Me.New()
            Me.Name = name
        End Sub

        ''' <summary>Bar and column types are painted as bars, all others as a line.</summary>
        Public Property ChartType As SeriesChartType
            Get
                Return mChartType
            End Get
            Set(ByVal value As SeriesChartType)
                mChartType = value
                If Chart IsNot Nothing Then Chart.Invalidate()
            End Set
        End Property
    End Class

    Public Class DataPointCustomProperties
        ''' <summary>Color.Empty paints in the series' own colour.</summary>
        Public Property Color As Color
        ''' <summary>Written under the point's place along the bottom.</summary>
        Public Property AxisLabel As String = ""
    End Class

    Public Class DataPoint
        Inherits DataPointCustomProperties
        Public Property YValues As Double() = {0}
    End Class

    Public Class DataPointCollection
        Inherits ObjectModel.Collection(Of DataPoint)
        Private ReadOnly mSeries As Series

        Friend Sub New(ByVal series As Series)
            mSeries = series
        End Sub

        ''' <summary>Adds a point of the given value (a number or its text); returns its index.</summary>
        Public Function AddY(ByVal ParamArray yValue() As Object) As Integer
            Add(New DataPoint With {.YValues = yValue.Select(Function(v) CDbl(v)).ToArray})
            Return Count - 1
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            If mSeries.Chart IsNot Nothing Then mSeries.Chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If mSeries.Chart IsNot Nothing Then mSeries.Chart.Invalidate()
        End Sub
    End Class

    Public Class HitTestResult
        Public Property ChartArea As ChartArea
        Public Property ChartElementType As ChartElementType = ChartElementType.Nothing
        Public Property [Object] As Object
        Public Property PointIndex As Integer = -1
        Public Property Series As Series
    End Class
End Namespace
