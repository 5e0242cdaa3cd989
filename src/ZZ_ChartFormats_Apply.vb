Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Applies a stored chart format to a chart. Only what the format flags is changed: an element
''' whose change flag is off is left alone, and a value whose ...Bool flag is off is not written.
''' Optional parts (title, legend, axes, axis titles, gridlines, fill, outline) follow the three
''' modes of the cell borders: add makes the part present and formats it, change-if-exists formats
''' it only when it is there, and neither removes it.
''' </summary>
Module ZZ_ChartFormats_Apply

    ''' <summary>
    ''' The chart area comes first and the plot area last, because Excel lays the plot area out
    ''' again whenever a title, axis or legend is added or removed.
    ''' </summary>
    Public Sub ApplyChartFormat(ByVal CF As CustomChartFormat, ByVal aChart As Excel.Chart)
        If CF Is Nothing OrElse aChart Is Nothing Then Exit Sub

        ApplyChartArea(CF.ChartArea, aChart)
        ApplyTitle(CF.Title, aChart)
        ApplyAxis(CF.VerticalPrimaryAxis, CF.VerticalPrimaryAxisTitle, aChart, XlAxisType.xlValue, XlAxisGroup.xlPrimary)
        ApplyAxis(CF.HorizontalPrimaryAxis, CF.HorizontalPrimaryAxisTitle, aChart, XlAxisType.xlCategory, XlAxisGroup.xlPrimary)
        ApplyAxis(CF.VerticalSecondaryAxis, CF.VerticalSecondaryAxisTitle, aChart, XlAxisType.xlValue, XlAxisGroup.xlSecondary)
        ApplyAxis(CF.HorizontalSecondaryAxis, CF.HorizontalSecondaryAxisTitle, aChart, XlAxisType.xlCategory, XlAxisGroup.xlSecondary)
        ApplyLegend(CF.ChartLegend, aChart)
        ApplyPlotArea(CF.PlotArea, aChart)
    End Sub

    ''' <summary>
    ''' Size, position, placement and aspect-ratio lock belong to the chart object on the sheet, so
    ''' a chart sheet (no chart object) keeps its own. The size is set before the lock, so the lock
    ''' cannot rescale the other side.
    ''' </summary>
    Private Sub ApplyChartArea(ByVal CA As ChartAreaElement, ByVal aChart As Excel.Chart)
        If CA Is Nothing Then Exit Sub

        Dim chartObj As Excel.ChartObject = TryCast(aChart.Parent, Excel.ChartObject)
        If chartObj IsNot Nothing Then
            If CA.WidthBool Then chartObj.Width = CA.Width
            If CA.HeightBool Then chartObj.Height = CA.Height
            If CA.PositionLeftBool Then chartObj.Left = CA.PositionLeft
            If CA.PositionTopBool Then chartObj.Top = CA.PositionTop
            If CA.LockAspectRatioBool Then chartObj.ShapeRange.LockAspectRatio = ToTriState(CA.LockAspectRatio)
            If CA.PlacementBool Then chartObj.Placement = placementStyles(CA.Placement)
        End If
        ' Showing hidden data is the opposite of plotting visible cells only.
        If CA.ShowHiddenDataBool Then aChart.PlotVisibleOnly = Not CA.ShowHiddenData

        ApplyFill(CA.Fill, aChart.ChartArea.Format.Fill)
        ApplyOutline(CA.Outline, aChart.ChartArea.Format.Line)
    End Sub

    Private Sub ApplyPlotArea(ByVal PA As PlotAreaElement, ByVal aChart As Excel.Chart)
        If PA Is Nothing Then Exit Sub

        Dim plot As Object = aChart.PlotArea
        If PA.WidthBool Then plot.Width = PA.Width
        If PA.HeightBool Then plot.Height = PA.Height
        If PA.PositionLeftBool Then plot.Left = PA.PositionLeft
        If PA.PositionTopBool Then plot.Top = PA.PositionTop

        ApplyFill(PA.Fill, plot.Format.Fill)
        ApplyOutline(PA.Outline, plot.Format.Line)
    End Sub

    Private Sub ApplyTitle(ByVal T As ChartTextElement, ByVal aChart As Excel.Chart)
        If T Is Nothing OrElse Not T.change Then Exit Sub
        If SetPresence(T.HasItem, T.changeIfExists, aChart.HasTitle, Sub(v) aChart.HasTitle = v) Then
            ApplyTextElement(T, aChart.ChartTitle)
        End If
    End Sub

    ''' <summary>
    ''' The legend is sized before it is moved, so a larger legend is not pushed back inside the
    ''' chart by its old size.
    ''' </summary>
    Private Sub ApplyLegend(ByVal L As ChartLegendElement, ByVal aChart As Excel.Chart)
        If L Is Nothing OrElse Not L.change Then Exit Sub
        If Not SetPresence(L.HasItem, L.changeIfExists, aChart.HasLegend, Sub(v) aChart.HasLegend = v) Then Exit Sub

        Dim aLegend As Object = aChart.Legend
        ApplyFont(L.Font, aLegend.Format)
        ApplyFill(L.Fill, aLegend.Format.Fill)
        ApplyOutline(L.Outline, aLegend.Format.Line)
        If L.WidthBool Then aLegend.Width = L.Width
        If L.HeightBool Then aLegend.Height = L.Height
        If L.PositionLeftBool Then aLegend.Left = L.PositionLeft
        If L.PositionTopBool Then aLegend.Top = L.PositionTop
    End Sub

    ''' <summary>
    ''' An axis, then its gridlines and its title, which all need the axis to be there. A chart
    ''' that cannot have this axis (a pie chart, or no series on the secondary group) refuses it,
    ''' and the axis is skipped. Excel places axes itself, so their position and size are not set.
    ''' </summary>
    Private Sub ApplyAxis(ByVal A As ChartAxis, ByVal T As ChartTextElement, ByVal aChart As Excel.Chart,
                          ByVal axisType As XlAxisType, ByVal axisGroup As XlAxisGroup)
        If A Is Nothing Then Exit Sub

        Dim axisExists As Boolean
        Try
            axisExists = aChart.HasAxis(axisType, axisGroup)
            If A.change Then axisExists = SetPresence(A.HasItem, A.changeIfExists, axisExists, Sub(v) aChart.HasAxis(axisType, axisGroup) = v)
        Catch ex As Exception
            Exit Sub
        End Try
        If Not axisExists Then Exit Sub

        Dim anAxis As Object = aChart.Axes(axisType, axisGroup)
        If A.change Then
            ApplyFont(A.Font, anAxis.Format)
            ApplyFill(A.Fill, anAxis.Format.Fill)
            ApplyOutline(A.Outline, anAxis.Format.Line)
            If A.TickMarkMajorBool Then anAxis.MajorTickMark = TickMarks(A.TickMarkMajor)
            If A.TickMarkMinorBool Then anAxis.MinorTickMark = TickMarks(A.TickMarkMinor)
            If A.LabelBool Then anAxis.TickLabelPosition = axisLabelPositions(A.Label)
            If A.NumberFormatBool Then anAxis.TickLabels.NumberFormat = A.NumberFormat
        End If

        ' Gridlines carry their own change flags and apply whether or not the axis itself changes.
        If A.MajorGrid IsNot Nothing AndAlso A.MajorGrid.change AndAlso
           SetPresence(A.MajorGrid.HasItem, A.MajorGrid.changeIfExists, anAxis.HasMajorGridlines, Sub(v) anAxis.HasMajorGridlines = v) Then
            SetLineProperties(A.MajorGrid, anAxis.MajorGridlines.Format.Line)
        End If
        If A.MinorGrid IsNot Nothing AndAlso A.MinorGrid.change AndAlso
           SetPresence(A.MinorGrid.HasItem, A.MinorGrid.changeIfExists, anAxis.HasMinorGridlines, Sub(v) anAxis.HasMinorGridlines = v) Then
            SetLineProperties(A.MinorGrid, anAxis.MinorGridlines.Format.Line)
        End If

        If T IsNot Nothing AndAlso T.change AndAlso SetPresence(T.HasItem, T.changeIfExists, anAxis.HasTitle, Sub(v) anAxis.HasTitle = v) Then
            ApplyTextElement(T, anAxis.AxisTitle)
        End If
    End Sub

    ''' <summary>
    ''' Text first, because new text takes the title's default font. Excel sizes a title to its
    ''' text, so Width and Height are not set.
    ''' </summary>
    Private Sub ApplyTextElement(ByVal T As ChartTextElement, ByVal aTitle As Object)
        If T.TextBool Then aTitle.Text = T.Text
        If T.PositionLeftBool Then aTitle.Left = T.PositionLeft
        If T.PositionTopBool Then aTitle.Top = T.PositionTop
        ApplyFont(T.Font, aTitle.Format)
        ApplyFill(T.Fill, aTitle.Format.Fill)
        ApplyOutline(T.Outline, aTitle.Format.Line)
    End Sub

    ''' <summary>
    ''' Writes the flagged font values through the element's text frame. Style "None" (normal
    ''' text), the only style the formats store, needs nothing written.
    ''' </summary>
    Private Sub ApplyFont(ByVal F As ChartFont, ByVal chartFormat As Object)
        If F Is Nothing Then Exit Sub
        If Not (F.NameBool OrElse F.SizeBool OrElse F.BoldBool OrElse F.ItalicBool OrElse F.UnderlineBool OrElse F.ColorBool) Then Exit Sub

        With chartFormat.TextFrame2.TextRange.Font
            If F.NameBool Then .Name = F.Name
            If F.SizeBool Then .Size = F.Size
            If F.BoldBool Then .Bold = ToTriState(F.Bold)
            If F.ItalicBool Then .Italic = ToTriState(F.Italic)
            If F.UnderlineBool Then .UnderlineStyle = ChartunderlineStyles(F.Underline)
            If F.ColorBool Then .Fill.ForeColor.RGB = ToRGB(F.Color)
        End With
    End Sub

    Private Sub ApplyFill(ByVal F As ChartFill, ByVal fillFormat As Object)
        If F Is Nothing OrElse Not F.change Then Exit Sub
        If SetPresence(F.FillYes, F.changeIfExists, fillFormat.Visible = MsoTriState.msoTrue, Sub(v) fillFormat.Visible = ToTriState(v)) Then
            If F.ColorBool Then fillFormat.ForeColor.RGB = ToRGB(F.Color)
            If F.TransparencyBool Then fillFormat.Transparency = F.Transparency
        End If
    End Sub

    Private Sub ApplyOutline(ByVal O As ChartOutline, ByVal lineFormat As Object)
        If O Is Nothing OrElse Not O.change Then Exit Sub
        If SetPresence(O.hasItem, O.changeIfExists, lineFormat.Visible = MsoTriState.msoTrue, Sub(v) lineFormat.Visible = ToTriState(v)) Then
            SetLineProperties(O, lineFormat)
        End If
    End Sub

    ''' <summary>
    ''' lineSettings is a ChartOutline or a ChartLineElement; both carry the same value and flag
    ''' names, read late-bound.
    ''' </summary>
    Private Sub SetLineProperties(ByVal lineSettings As Object, ByVal lineFormat As Object)
        If lineSettings.ColorBool Then lineFormat.ForeColor.RGB = ToRGB(lineSettings.Color)
        If lineSettings.TransparencyBool Then lineFormat.Transparency = lineSettings.Transparency
        If lineSettings.WidthBool Then lineFormat.Weight = lineSettings.Width
        If lineSettings.DashStyleBool Then lineFormat.DashStyle = dashLineStyles(lineSettings.DashStyle)
    End Sub

    ''' <summary>
    ''' Puts an optional part in the state its flags ask for and returns True when it is there to
    ''' be formatted: add makes it present, change-if-exists keeps it as it is, neither removes it.
    ''' Add wins over change-if-exists, as in the settings form.
    ''' </summary>
    Private Function SetPresence(ByVal add As Boolean, ByVal changeIfExists As Boolean, ByVal exists As Boolean, ByVal setExists As Action(Of Boolean)) As Boolean
        If add Then
            If Not exists Then setExists(True)
            Return True
        ElseIf changeIfExists Then
            Return exists
        End If
        If exists Then setExists(False)
        Return False
    End Function

    ''' <summary>
    ''' The colour as Excel's RGB number (red + green * 256 + blue * 65536). A system colour, such
    ''' as a control's default BackColor, gives its current RGB rather than a system-colour code.
    ''' </summary>
    Private Function ToRGB(ByVal c As System.Drawing.Color) As Integer
        Return RGB(c.R, c.G, c.B)
    End Function

    Private Function ToTriState(ByVal value As Boolean) As MsoTriState
        Return If(value, MsoTriState.msoTrue, MsoTriState.msoFalse)
    End Function

End Module
