''' <summary>
''' The chart-wide major gridline (CustomChartFormat.MajorGrid). It carries the same settings as the
''' per-axis gridlines, which stay ChartLineElement.
''' </summary>
Public Class MajorGridElement
    Inherits ChartLineElement
End Class
