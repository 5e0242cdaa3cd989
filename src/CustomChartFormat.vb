''' <summary>
''' Gathers one named chart format: a title, chart and plot areas, a legend, primary and secondary
''' vertical and horizontal axes each with its own title, and a top-level major gridline. The
''' parameterless constructor creates every element except MajorGrid, which stays Nothing until it
''' is assigned, and hasAxis and hasSecondaryAxis start False. The copy constructor deep-copies each
''' element through that element's own copy constructor.
''' </summary>
Public Class CustomChartFormat
    Public hasAxis As Boolean = False
    Public hasSecondaryAxis As Boolean = False
    Public chartFormatName As String = ""
    Public Title As ChartTextElement
    Public ChartArea As ChartAreaElement
    Public PlotArea As PlotAreaElement
    Public MajorGrid As ChartLineElement ' minor contained in axis
    Public ChartLegend As ChartLegendElement
    Public VerticalPrimaryAxis As ChartAxis
    Public HorizontalPrimaryAxis As ChartAxis
    Public VerticalPrimaryAxisTitle As ChartTextElement
    Public HorizontalPrimaryAxisTitle As ChartTextElement
    Public VerticalSecondaryAxis As ChartAxis
    Public HorizontalSecondaryAxis As ChartAxis
    Public VerticalSecondaryAxisTitle As ChartTextElement
    Public HorizontalSecondaryAxisTitle As ChartTextElement

    Public Sub New()
        Title = New ChartTextElement
        ChartArea = New ChartAreaElement
        PlotArea = New PlotAreaElement
        ChartLegend = New ChartLegendElement
        VerticalPrimaryAxis = New ChartAxis
        HorizontalPrimaryAxis = New ChartAxis
        VerticalSecondaryAxis = New ChartAxis
        HorizontalSecondaryAxis = New ChartAxis
        VerticalPrimaryAxisTitle = New ChartTextElement
        HorizontalPrimaryAxisTitle = New ChartTextElement
        VerticalSecondaryAxisTitle = New ChartTextElement
        HorizontalSecondaryAxisTitle = New ChartTextElement
    End Sub

    ''' <summary>
    ''' Every element of the original except MajorGrid is copied without a null check, so those
    ''' elements must all be non-null.
    ''' </summary>
    Public Sub New(original As CustomChartFormat)
        chartFormatName = original.chartFormatName
        hasAxis = original.hasAxis
        hasSecondaryAxis = original.hasSecondaryAxis
        Title = New ChartTextElement(original.Title)
        ChartArea = New ChartAreaElement(original.ChartArea)
        PlotArea = New PlotAreaElement(original.PlotArea)
        ' MajorGrid is the only member checked before copying. A format created with New() and
        ' then copied gives a copy whose MajorGrid is also Nothing, instead of failing in the
        ' ChartLineElement copy constructor.
        If original.MajorGrid IsNot Nothing Then
            MajorGrid = New ChartLineElement(original.MajorGrid)
        End If
        ChartLegend = New ChartLegendElement(original.ChartLegend)

        VerticalPrimaryAxis = New ChartAxis(original.VerticalPrimaryAxis)
        HorizontalPrimaryAxis = New ChartAxis(original.HorizontalPrimaryAxis)
        VerticalPrimaryAxisTitle = New ChartTextElement(original.VerticalPrimaryAxisTitle)
        HorizontalPrimaryAxisTitle = New ChartTextElement(original.HorizontalPrimaryAxisTitle)

        VerticalSecondaryAxis = New ChartAxis(original.VerticalSecondaryAxis)
        HorizontalSecondaryAxis = New ChartAxis(original.HorizontalSecondaryAxis)
        VerticalSecondaryAxisTitle = New ChartTextElement(original.VerticalSecondaryAxisTitle)
        HorizontalSecondaryAxisTitle = New ChartTextElement(original.HorizontalSecondaryAxisTitle)
    End Sub

End Class
