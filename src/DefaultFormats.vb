' Builds preset CustomChartFormat objects, each a new instance filled with sizes, positions and
' flags. Most settings are written as a value plus a matching *Bool flag, and elements carry
' change, changeIfExists and HasItem switches. The full layouts (_1, _2 and BridgeChart) set chart
' and plot geometry inline. They then run the shared helpers RemoveTitle, RemoveGridlines,
' FormatLabel, ShowHiddenData, FreeFlaoting and FormatAxes, which change the same instance in
' place. _3, _4 and _5 touch only a few elements. Later assignments overwrite earlier ones, so the
' order of helper calls and of the lines after them decides the final flags.
Imports Microsoft.Office.Interop.Excel


Module DefaultFormats
    ''' <summary>
    ''' Half-width layout: a 444 x 222 chart with a 400 x 205 plot offset 15 left and 5 down, so the
    ''' plot ends at 415 across and 210 down, inside the chart.
    ''' </summary>
    Public Function DefaultChartFormat_1() As CustomChartFormat


        Dim returnFormat As New CustomChartFormat
        returnFormat.chartFormatName = "Base Format - 50%"
        Dim cwWidth As Integer = 444
        Dim cwHeight As Integer = 222

        Dim cwPositionLeft As Integer = 50
        Dim cwPositionTop As Integer = 50

        Dim pwWidth As Integer = 400
        Dim pwHeight As Integer = 205

        Dim pwPositionLeft As Integer = 15
        Dim pwPositionTop As Integer = 5

        ' Chart area size flags are True but its position flags are False, so the 50, 50 stored
        ' below is carried with its flags off; the plot area has all four flags on.
        returnFormat.ChartArea.WidthBool = True
        returnFormat.ChartArea.HeightBool = True
        returnFormat.ChartArea.PositionLeftBool = False
        returnFormat.ChartArea.PositionTopBool = False

        returnFormat.PlotArea.WidthBool = True
        returnFormat.PlotArea.HeightBool = True
        returnFormat.PlotArea.PositionLeftBool = True
        returnFormat.PlotArea.PositionTopBool = True

        ' Fill and outline of both areas get change True with changeIfExists False, the same
        ' pairing FormatFillElement writes.
        returnFormat.ChartArea.Fill.change = True
        returnFormat.ChartArea.Fill.changeIfExists = False

        returnFormat.ChartArea.Outline.change = True
        returnFormat.ChartArea.Outline.changeIfExists = False

        returnFormat.PlotArea.Fill.change = True
        returnFormat.PlotArea.Fill.changeIfExists = False

        returnFormat.PlotArea.Outline.change = True
        returnFormat.PlotArea.Outline.changeIfExists = False


        returnFormat.ChartArea.Width = cwWidth
        returnFormat.ChartArea.Height = cwHeight

        returnFormat.ChartArea.PositionLeft = cwPositionLeft
        returnFormat.ChartArea.PositionTop = cwPositionTop

        returnFormat.PlotArea.Width = pwWidth
        returnFormat.PlotArea.Height = pwHeight

        returnFormat.PlotArea.PositionLeft = pwPositionLeft
        returnFormat.PlotArea.PositionTop = pwPositionTop


        RemoveTitle(returnFormat)


        RemoveGridlines(returnFormat)

        ' The legend gets HasItem False with changeIfExists True here; BridgeChart uses False for
        ' changeIfExists instead.
        returnFormat.ChartLegend.change = True
        returnFormat.ChartLegend.HasItem = False
        returnFormat.ChartLegend.changeIfExists = True


        returnFormat.ChartLegend.PositionTopBool = True
        ' Legend top sits 5 below the plot's bottom edge: 5 + 205 + 5 = 215; its width is chart
        ' width minus the plot's left offset, 444 - 15 = 429.
        returnFormat.ChartLegend.PositionTop = pwPositionTop + pwHeight + 5
        returnFormat.ChartLegend.Width = cwWidth - pwPositionLeft


        ' FormatLabel styles the legend's font, outline and fill through the private helpers.
        FormatLabel(returnFormat.ChartLegend)

        ShowHiddenData(returnFormat)

        FreeFlaoting(returnFormat)

        ' FormatAxes runs last and overwrites title and axis flags, so any axis setting made
        ' earlier in this function would be replaced.
        FormatAxes(returnFormat)

        Return returnFormat

    End Function

    ''' <summary>
    ''' Same steps as DefaultChartFormat_1 with an 888-wide chart and an 844 x 198 plot; the legend
    ''' top becomes 5 + 198 + 5 = 208 and its width 888 - 15 = 873.
    ''' </summary>
    Public Function DefaultChartFormat_2() As CustomChartFormat


        Dim returnFormat As New CustomChartFormat
        returnFormat.chartFormatName = "Base Format - 100%"
        Dim cwWidth As Integer = 888
        Dim cwHeight As Integer = 222

        Dim cwPositionLeft As Integer = 50
        Dim cwPositionTop As Integer = 50

        Dim pwWidth As Integer = 844
        Dim pwHeight As Integer = 198

        Dim pwPositionLeft As Integer = 15
        Dim pwPositionTop As Integer = 5

        returnFormat.ChartArea.WidthBool = True
        returnFormat.ChartArea.HeightBool = True
        returnFormat.ChartArea.PositionLeftBool = False
        returnFormat.ChartArea.PositionTopBool = False

        returnFormat.PlotArea.WidthBool = True
        returnFormat.PlotArea.HeightBool = True
        returnFormat.PlotArea.PositionLeftBool = True
        returnFormat.PlotArea.PositionTopBool = True

        returnFormat.ChartArea.Fill.change = True
        returnFormat.ChartArea.Fill.changeIfExists = False

        returnFormat.ChartArea.Outline.change = True
        returnFormat.ChartArea.Outline.changeIfExists = False

        returnFormat.PlotArea.Fill.change = True
        returnFormat.PlotArea.Fill.changeIfExists = False

        returnFormat.PlotArea.Outline.change = True
        returnFormat.PlotArea.Outline.changeIfExists = False


        returnFormat.ChartArea.Width = cwWidth
        returnFormat.ChartArea.Height = cwHeight

        returnFormat.ChartArea.PositionLeft = cwPositionLeft
        returnFormat.ChartArea.PositionTop = cwPositionTop

        returnFormat.PlotArea.Width = pwWidth
        returnFormat.PlotArea.Height = pwHeight

        returnFormat.PlotArea.PositionLeft = pwPositionLeft
        returnFormat.PlotArea.PositionTop = pwPositionTop


        RemoveTitle(returnFormat)


        RemoveGridlines(returnFormat)

        returnFormat.ChartLegend.change = True
        returnFormat.ChartLegend.HasItem = False
        returnFormat.ChartLegend.changeIfExists = True


        returnFormat.ChartLegend.PositionTopBool = True
        returnFormat.ChartLegend.PositionTop = pwPositionTop + pwHeight + 5
        returnFormat.ChartLegend.Width = cwWidth - pwPositionLeft


        FormatLabel(returnFormat.ChartLegend)

        ShowHiddenData(returnFormat)

        FreeFlaoting(returnFormat)

        FormatAxes(returnFormat)

        Return returnFormat

    End Function

    ''' <summary>
    ''' Partial format that only touches the two vertical axes, turning them on with labels "Low"
    ''' and "Next To Axis"; every other element keeps what New CustomChartFormat gives it.
    ''' </summary>
    Public Function DefaultChartFormat_3() As CustomChartFormat

        Dim returnFormat As New CustomChartFormat
        returnFormat.chartFormatName = "Add Value Axis"

        returnFormat.VerticalPrimaryAxis.Label = "Low"
        returnFormat.VerticalPrimaryAxis.change = True
        returnFormat.VerticalPrimaryAxis.LabelBool = True
        returnFormat.VerticalPrimaryAxis.changeIfExists = False
        returnFormat.VerticalPrimaryAxis.HasItem = True

        returnFormat.VerticalSecondaryAxis.Label = "Next To Axis"
        returnFormat.VerticalSecondaryAxis.change = True
        returnFormat.VerticalSecondaryAxis.LabelBool = True
        returnFormat.VerticalSecondaryAxis.changeIfExists = False
        returnFormat.VerticalSecondaryAxis.HasItem = True

        Return returnFormat

    End Function

    ''' <summary>
    ''' Partial format that hides both vertical axes: HasItem False with changeIfExists True, label
    ''' "None", tick marks "None" and an outline and fill built by the shared helpers.
    ''' </summary>
    Public Function DefaultChartFormat_4() As CustomChartFormat

        Dim returnFormat As New CustomChartFormat
        returnFormat.chartFormatName = "Remove Value Axis"

        returnFormat.VerticalPrimaryAxis.Label = "None"
        returnFormat.VerticalPrimaryAxis.change = True
        returnFormat.VerticalPrimaryAxis.LabelBool = True
        returnFormat.VerticalPrimaryAxis.changeIfExists = True
        returnFormat.VerticalPrimaryAxis.HasItem = False

        FormatOutlineElement(returnFormat.VerticalPrimaryAxis.Outline)
        FormatFillElement(returnFormat.VerticalPrimaryAxis.Fill)
        returnFormat.VerticalPrimaryAxis.Outline.changeIfExists = False
        returnFormat.VerticalPrimaryAxis.Outline.hasItem = False

        returnFormat.VerticalPrimaryAxis.TickMarkMinor = "None"
        returnFormat.VerticalPrimaryAxis.TickMarkMajor = "None"
        returnFormat.VerticalPrimaryAxis.TickMarkMinorBool = True
        returnFormat.VerticalPrimaryAxis.TickMarkMajorBool = True

        returnFormat.VerticalSecondaryAxis.Label = "None"
        returnFormat.VerticalSecondaryAxis.change = True
        returnFormat.VerticalSecondaryAxis.LabelBool = True
        returnFormat.VerticalSecondaryAxis.changeIfExists = True
        returnFormat.VerticalSecondaryAxis.HasItem = False
        FormatOutlineElement(returnFormat.VerticalSecondaryAxis.Outline)

        FormatFillElement(returnFormat.VerticalSecondaryAxis.Fill)
        ' The secondary vertical axis title is also switched off here, with changeIfExists False;
        ' the primary axis title is not touched.
        returnFormat.VerticalSecondaryAxisTitle.change = True
        returnFormat.VerticalSecondaryAxisTitle.changeIfExists = False
        returnFormat.VerticalSecondaryAxisTitle.HasItem = False


        returnFormat.VerticalSecondaryAxis.Outline.changeIfExists = False
        returnFormat.VerticalSecondaryAxis.Outline.hasItem = False

        returnFormat.VerticalSecondaryAxis.TickMarkMinor = "None"
        returnFormat.VerticalSecondaryAxis.TickMarkMajor = "None"

        returnFormat.VerticalSecondaryAxis.TickMarkMinorBool = True
        returnFormat.VerticalSecondaryAxis.TickMarkMajorBool = True


        returnFormat.VerticalPrimaryAxis.change = True
        returnFormat.VerticalSecondaryAxis.change = True

        Return returnFormat

    End Function

    ''' <summary>
    ''' Partial format that only moves the chart area to a left offset of 15 with its flag on; size
    ''' and the other position are not set.
    ''' </summary>
    Public Function DefaultChartFormat_5() As CustomChartFormat

        Dim returnFormat As New CustomChartFormat
        returnFormat.chartFormatName = "Position Left"

        returnFormat.ChartArea.PositionLeft = 15
        returnFormat.ChartArea.PositionLeftBool = True

        Return returnFormat

    End Function

    ''' <summary>
    ''' Same geometry as DefaultChartFormat_2, with the plot written as 888 - 44 = 844 and 222 - 24
    ''' = 198, so the legend lands at 208 and spans 873.
    ''' </summary>
    Public Function DefaultChartFormat_BridgeChart() As CustomChartFormat
        Dim returnFormat As New CustomChartFormat
        returnFormat.chartFormatName = "Bridge Chart"
        Dim cwWidth As Integer = 888
        Dim cwHeight As Integer = 222

        Dim cwPositionLeft As Integer = 50
        Dim cwPositionTop As Integer = 50

        Dim pwWidth As Integer = 888 - 44
        Dim pwHeight As Integer = 222 - 24

        Dim pwPositionLeft As Integer = 15
        Dim pwPositionTop As Integer = 5


        returnFormat.ChartArea.WidthBool = True
        returnFormat.ChartArea.HeightBool = True
        returnFormat.ChartArea.PositionLeftBool = False
        returnFormat.ChartArea.PositionTopBool = False

        returnFormat.PlotArea.WidthBool = True
        returnFormat.PlotArea.HeightBool = True
        returnFormat.PlotArea.PositionLeftBool = True
        returnFormat.PlotArea.PositionTopBool = True

        returnFormat.ChartArea.Fill.change = True
        returnFormat.ChartArea.Fill.changeIfExists = False

        returnFormat.ChartArea.Outline.change = True
        returnFormat.ChartArea.Outline.changeIfExists = False

        returnFormat.PlotArea.Fill.change = True
        returnFormat.PlotArea.Fill.changeIfExists = False

        returnFormat.PlotArea.Outline.change = True
        returnFormat.PlotArea.Outline.changeIfExists = False


        returnFormat.ChartArea.Width = cwWidth
        returnFormat.ChartArea.Height = cwHeight

        returnFormat.ChartArea.PositionLeft = cwPositionLeft
        returnFormat.ChartArea.PositionTop = cwPositionTop

        returnFormat.PlotArea.Width = pwWidth
        returnFormat.PlotArea.Height = pwHeight

        returnFormat.PlotArea.PositionLeft = pwPositionLeft
        returnFormat.PlotArea.PositionTop = pwPositionTop


        RemoveTitle(returnFormat)
        RemoveGridlines(returnFormat)

        returnFormat.ChartLegend.change = True
        returnFormat.ChartLegend.HasItem = False
        ' Unlike _1 and _2, the legend's changeIfExists is False here.
        returnFormat.ChartLegend.changeIfExists = False


        returnFormat.ChartLegend.PositionTopBool = True
        returnFormat.ChartLegend.PositionTop = pwPositionTop + pwHeight + 5
        returnFormat.ChartLegend.Width = cwWidth - pwPositionLeft


        FormatLabel(returnFormat.ChartLegend)
        ShowHiddenData(returnFormat)
        FreeFlaoting(returnFormat)

        FormatAxes(returnFormat)

        ' FormatAxes set change False on all four axes through FormatChartAxisElement; these lines
        ' turn change back on for the two primary axes only, so they must stay after that call.
        returnFormat.VerticalPrimaryAxis.change = True
        returnFormat.HorizontalPrimaryAxis.change = True

        ' Assigning to the function name returns the same way the Return statements in the other
        ' presets do.
        DefaultChartFormat_BridgeChart = returnFormat
    End Function

    ''' <summary>
    ''' Sets the chart area's ShowHiddenData value and its flag to True on the passed format.
    ''' </summary>
    Public Sub ShowHiddenData(ByRef cs As CustomChartFormat)

        Dim ca As ChartAreaElement = cs.ChartArea

        cs.ChartArea.ShowHiddenDataBool = True
        cs.ChartArea.ShowHiddenData = True

    End Sub

    ''' <summary>
    ''' Switches off all eight gridline elements, major and minor on each of the four axes, each
    ''' with change True, HasItem False and changeIfExists False.
    ''' </summary>
    Public Sub RemoveGridlines(ByRef cs As CustomChartFormat)

        Dim mg As MajorGridElement = cs.MajorGrid

        cs.VerticalPrimaryAxis.MajorGrid.change = True
        cs.VerticalPrimaryAxis.MajorGrid.HasItem = False
        cs.VerticalPrimaryAxis.MajorGrid.changeIfExists = False

        cs.VerticalSecondaryAxis.MajorGrid.change = True
        cs.VerticalSecondaryAxis.MajorGrid.HasItem = False
        cs.VerticalSecondaryAxis.MajorGrid.changeIfExists = False


        cs.VerticalPrimaryAxis.MinorGrid.change = True
        cs.VerticalPrimaryAxis.MinorGrid.HasItem = False
        cs.VerticalPrimaryAxis.MinorGrid.changeIfExists = False

        cs.VerticalSecondaryAxis.MinorGrid.change = True
        cs.VerticalSecondaryAxis.MinorGrid.HasItem = False
        cs.VerticalSecondaryAxis.MinorGrid.changeIfExists = False

        cs.HorizontalPrimaryAxis.MajorGrid.change = True
        cs.HorizontalPrimaryAxis.MajorGrid.HasItem = False
        cs.HorizontalPrimaryAxis.MajorGrid.changeIfExists = False

        cs.HorizontalSecondaryAxis.MajorGrid.change = True
        cs.HorizontalSecondaryAxis.MajorGrid.HasItem = False
        cs.HorizontalSecondaryAxis.MajorGrid.changeIfExists = False


        cs.HorizontalPrimaryAxis.MinorGrid.change = True
        cs.HorizontalPrimaryAxis.MinorGrid.HasItem = False
        cs.HorizontalPrimaryAxis.MinorGrid.changeIfExists = False

        cs.HorizontalSecondaryAxis.MinorGrid.change = True
        cs.HorizontalSecondaryAxis.MinorGrid.HasItem = False
        cs.HorizontalSecondaryAxis.MinorGrid.changeIfExists = False


    End Sub

    ''' <summary>
    ''' Marks the title element to change with HasItem False.
    ''' </summary>
    Public Sub RemoveTitle(ByRef cs As CustomChartFormat)

        Dim t As ChartTextElement = cs.Title

        cs.Title.change = True
        cs.Title.HasItem = False
        cs.Title.changeIfExists = False ' remove always

    End Sub


    ''' <summary>
    ''' Applies the shared font, outline and fill settings to a legend element; the outline ends
    ''' with hasItem False from FormatOutlineElement.
    ''' </summary>
    Private Sub FormatLabel(ByRef cs As ChartLegendElement)

        FormatFontElement(cs.Font)
        FormatOutlineElement(cs.Outline)
        cs.Outline.changeIfExists = False
        FormatFillElement(cs.Fill)

    End Sub

    ''' <summary>
    ''' Sets up axis titles and axes in two passes: the format helpers first write a common baseline
    ''' to all four of each, then the assignments below override selected flags, so moving a helper
    ''' call after them would undo those overrides.
    ''' </summary>
    Public Sub FormatAxes(ByRef cs As CustomChartFormat)
        Dim ca As ChartAreaElement = cs.ChartArea

        ' Text and PositionLeft are set before FormatChartTextElement runs; that helper writes
        ' neither, so the "CHF'000" title and its left offset of 0 survive.
        cs.VerticalPrimaryAxisTitle.TextBool = True
        cs.VerticalPrimaryAxisTitle.Text = "CHF'000"
        cs.VerticalPrimaryAxisTitle.PositionLeft = 0
        cs.VerticalPrimaryAxisTitle.PositionLeftBool = True

        FormatChartTextElement(cs.VerticalPrimaryAxisTitle)
        FormatChartTextElement(cs.HorizontalPrimaryAxisTitle)
        FormatChartTextElement(cs.VerticalSecondaryAxisTitle)
        FormatChartTextElement(cs.HorizontalSecondaryAxisTitle)

        FormatChartAxisElement(cs.VerticalPrimaryAxis)
        FormatChartAxisElement(cs.HorizontalPrimaryAxis)
        FormatChartAxisElement(cs.VerticalSecondaryAxis)
        FormatChartAxisElement(cs.HorizontalSecondaryAxis)

        ' FormatChartAxisElement leaves HasItem unset, so it is set here to False on every axis,
        ' alongside the changeIfExists True that helper already wrote.
        cs.VerticalPrimaryAxis.HasItem = False
        cs.VerticalSecondaryAxis.HasItem = False
        cs.HorizontalPrimaryAxis.HasItem = False
        cs.HorizontalSecondaryAxis.HasItem = False

        cs.VerticalPrimaryAxis.changeIfExists = True
        cs.VerticalSecondaryAxis.changeIfExists = True
        cs.HorizontalPrimaryAxis.changeIfExists = True
        cs.HorizontalSecondaryAxis.changeIfExists = True

        ' FormatOutlineElement gave every axis outline hasItem False and changeIfExists False;
        ' only the horizontal primary axis outline is switched to True for both.
        cs.HorizontalPrimaryAxis.Outline.changeIfExists = True ' horisonaltlabels
        cs.HorizontalPrimaryAxis.Outline.hasItem = True
        ' These override the HasItem True that FormatChartTextElement wrote, leaving the vertical
        ' primary title as the only one with HasItem True.
        cs.VerticalSecondaryAxisTitle.changeIfExists = True
        cs.VerticalSecondaryAxisTitle.HasItem = False
        cs.HorizontalSecondaryAxisTitle.changeIfExists = False
        cs.HorizontalPrimaryAxisTitle.changeIfExists = False
        cs.HorizontalSecondaryAxisTitle.HasItem = False
        cs.HorizontalPrimaryAxisTitle.HasItem = False
    End Sub
    ''' <summary>
    ''' Baseline for axis titles: turned on, bold, with fill and outline marked to change and the
    ''' shared 8-point font; Bold is set here because FormatFontElement does not write it.
    ''' </summary>
    Private Sub FormatChartTextElement(ByRef cs As ChartTextElement)

        cs.change = True
        cs.HasItem = True
        cs.changeIfExists = False ' formatting for chart title, won't change if chart actually has a title

        cs.Fill.change = True ' fill always changes unless set differently
        cs.Fill.changeIfExists = False

        cs.Outline.change = True
        cs.Outline.changeIfExists = False

        cs.Font.Bold = True
        cs.Font.BoldBool = True

        FormatFontElement(cs.Font)

    End Sub
    ''' <summary>
    ''' Shared font baseline: 8-point Arial, black, not italic, with underline and style "None";
    ''' each value is written with its *Bool flag True, and Bold is not touched.
    ''' </summary>
    Private Sub FormatFontElement(ByRef cs As ChartFont)

        cs.SizeBool = True
        cs.Size = 8
        cs.Italic = False
        cs.ItalicBool = True
        cs.Underline = "None"
        cs.UnderlineBool = True
        cs.Style = "None"
        cs.StyleBool = True
        cs.NameBool = True
        cs.Name = "Arial"
        cs.ColorBool = True
        cs.Color = Drawing.Color.Black

    End Sub

    ''' <summary>
    ''' Thin solid light gray outline, width 0.25 and transparency 0; a caller that wants the
    ''' outline present must set hasItem or changeIfExists afterwards, as FormatAxes does for the
    ''' horizontal primary axis.
    ''' </summary>
    Private Sub FormatOutlineElement(ByRef cs As ChartOutline)

        cs.change = True ' change always applies
        cs.changeIfExists = False
        cs.hasItem = False ' not exists

        cs.DashStyleBool = True
        cs.DashStyle = "Solid"

        cs.ColorBool = True
        cs.Color = Drawing.Color.LightGray

        cs.DashStyleBool = True
        cs.Transparency = 0
        cs.TransparencyBool = True

        cs.Width = 0.25
        cs.WidthBool = True

    End Sub

    ''' <summary>
    ''' Marks a fill to change without setting any color or other fill value.
    ''' </summary>
    Private Sub FormatFillElement(ByRef cs As ChartFill)
        cs.change = True
        cs.changeIfExists = False


    End Sub


    ''' <summary>
    ''' Axis baseline: change False, tick marks "None", label "Low", and the shared outline, fill
    ''' and font; HasItem is left for the caller to set.
    ''' </summary>
    Private Sub FormatChartAxisElement(ByRef cs As ChartAxis)

        cs.change = False
        cs.changeIfExists = True ' only change it if it actually exists

        FormatOutlineElement(cs.Outline)
        FormatFillElement(cs.Fill)
        FormatFontElement(cs.Font)

        cs.TickMarkMinor = "None"
        cs.TickMarkMajor = "None"

        cs.Label = "Low"
        cs.LabelBool = True
        cs.TickMarkMinorBool = True
        cs.TickMarkMajorBool = True

    End Sub


    ''' <summary>
    ''' Sets the chart area's Placement to "Move" with its flag on.
    ''' </summary>
    Public Sub FreeFlaoting(ByRef cs As CustomChartFormat)

        Dim ca As ChartAreaElement = cs.ChartArea

        cs.ChartArea.PlacementBool = True
        cs.ChartArea.Placement = "Move"
    End Sub

End Module
