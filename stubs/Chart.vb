' Stand-in for Excel: charts (chart sheets and embedded charts), their series and formatting.
Namespace Microsoft.Office.Interop.Excel
    Public Class Chart
        Inherits SheetBase

        Public Property ChartType As XlChartType = XlChartType.xlColumnClustered
        Public Property Type As Integer
        Public Property ChartStyle As Object = 2
        Public Property ShowAllFieldButtons As Boolean = True
        Public ReadOnly Property SeriesCollection As New ItemList(Of Series)
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property ChartArea As New ChartFormatArea
        Public ReadOnly Property PlotArea As New ChartFormatArea
    End Class

    Public Class Series
        Public Property Name As String
        Public Property Formula As String = ""
        Public Property ChartType As XlChartType = XlChartType.xlColumnClustered
        Public Property AxisGroup As XlAxisGroup = XlAxisGroup.xlPrimary
        Public ReadOnly Property Trendlines As New ItemList(Of Trendline)
    End Class

    Public Class Trendline
        Public Property Name As String = ""
        Public Property Type As XlTrendlineType = XlTrendlineType.xlLinear
        Public Property Order As Integer = 2
        Public Property Forward As Double
        Public Property DisplayEquation As Boolean
        Public Property DisplayRSquared As Boolean
    End Class

    Public Class Legend
        Public ReadOnly Property LegendEntries As New ItemList(Of LegendEntry)
    End Class

    ''' <summary>
    ''' LegendEntry has no members in this stub, unlike Excel's, which has Delete and Font among
    ''' others.
    ''' </summary>
    Public Class LegendEntry
    End Class

    'グラフ エリア、プロット エリア
    Public Class ChartFormatArea
        Public ReadOnly Property Format As New ChartFormat
    End Class

    Public Class ChartFormat
        Public ReadOnly Property Fill As New FillFormat
    End Class

    Public Class FillFormat
        Public Property GradientStyle As Microsoft.Office.Core.MsoGradientStyle
        Public Property GradientColorType As Microsoft.Office.Core.MsoGradientColorType
        Public Property GradientDegree As Double
        Public Property GradientVariant As Integer
        Public ReadOnly Property ForeColor As New ColorFormat
        Public ReadOnly Property BackColor As New ColorFormat
        Public ReadOnly Property GradientStops As New ItemList(Of GradientStop)
    End Class

    Public Class ColorFormat
        Public Property RGB As Integer
        Public Property SchemeColor As Integer
    End Class

    Public Class GradientStop
        Public Property Position As Double
        Public ReadOnly Property Color As New ColorFormat
    End Class
End Namespace
