Partial Public Class FormatSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs first for every element type, so the type-specific loaders that follow can override
    ''' elementAddChk. chartElement is late-bound, so each member is looked up at run time.
    ''' NumericUpDown.Value throws if a stored number falls outside the control's Minimum and
    ''' Maximum.
    ''' </summary>
    Private Sub PopulateCommonChartBoxProperties(ByVal chartElement As Object)
        elementAddChk.Checked = True
        chartsHeightNB.Value = chartElement.height
        chartsWidthNB.Value = chartElement.width
        chartsPosTopNB.Value = chartElement.PositionTop
        chartsPosLeftNB.Value = chartElement.PositionLeft

        chartsPositionTopChk.Checked = chartElement.PositionTopBool
        chartsPositionLeftChk.Checked = chartElement.PositionLeftBool
        chartsHeightChk.Checked = chartElement.HeightBool
        chartsWidthChk.Checked = chartElement.WidthBool

        ChartsPopulateFill(chartElement)
        ChartsPopulateOutline(chartElement)
    End Sub

    Private Sub PopulateTitleProperties(ByVal chartElement As Object)
        ApplyChangesChartsElement.Checked = chartElement.change  'this will still use gridlines. the part below ensures that these groupboxes only open up when there are changes to make

        ' hasitem wins over changeifexists. Only when both are False is the element treated as a
        ' removal.
        If chartElement.hasitem = True Then
            elementAddChk.Checked = True  'this ensures that if the change is add, then gridline box will be activated
            Panel_ChartPropertiesExclGridlines.Visible = True
        ElseIf chartElement.changeifexists Then
            elementChangeChk.Checked = True  'this ensures that if the change is change, then gridline box will be activated
            Panel_ChartPropertiesExclGridlines.Visible = True
        Else
            RemoveElement.Checked = True
            Panel_ChartPropertiesExclGridlines.Visible = False  'this will make the gridlines groupbox invisible if we only want to remove it.
        End If

        ' This must stay after the branch above, because it hides the panel even when the element
        ' is set to add or change but changes are switched off.
        If ApplyChangesChartsElement.Checked = False Then
            Panel_ChartPropertiesExclGridlines.Visible = False
        End If

        chartsTextTB.Text = chartElement.Text
        chartsTextCHK.Checked = chartElement.textBool

        ChartsPopulateFont(chartElement)
    End Sub

    Private Sub PopulateAxisProperties(ByVal chartElement As Object)
        ApplyChangesChartsElement.Checked = chartElement.change

        If chartElement.hasitem = True Then
            elementAddChk.Checked = True  'this ensures that if the change is add, then gridline box will be activated
            Panel_ChartPropertiesExclGridlines.Visible = True
        ElseIf chartElement.changeifexists Then
            Panel_ChartPropertiesExclGridlines.Visible = True
            elementChangeChk.Checked = True  'this ensures that if the change is change, then gridline box will be activated
        Else
            RemoveElement.Checked = True
            Panel_ChartPropertiesExclGridlines.Visible = False  'this will make the gridlines groupbox invisible if we only want to remove it.
        End If

        If ApplyChangesChartsElement.Checked = False Then
            Panel_ChartPropertiesExclGridlines.Visible = False
        End If

        ChartsPopulateFont(chartElement)

        chartsTickMarkMajorCB.Text = chartElement.TickMarkMajor
        chartsTickMarkMinorCB.Text = chartElement.TickMarkMinor
        chartsLabelPosCB.Text = chartElement.label
        chartsNumberFormatTB.Text = chartElement.numberformat
        chartsMajorTickMarkChk.Checked = chartElement.TickMarkMajorBool
        chartsMinorTickMarkChk.Checked = chartElement.TickMarkMinorBool
        chartsLabelChk.Checked = chartElement.LabelBool
        chartsNumberFormatChk.Checked = chartElement.NumberFormatBool
    End Sub

    Private Sub PopulateLegendProperties(ByVal chartElement As Object)
        ApplyChangesChartsElement.Checked = chartElement.change

        If chartElement.hasitem = True Then
            elementAddChk.Checked = True  'this ensures that if the change is add, then gridline box will be activated
            Panel_ChartPropertiesExclGridlines.Visible = True
        ElseIf chartElement.changeifexists Then
            elementChangeChk.Checked = True  'this ensures that if the change is change, then gridline box will be activated
            Panel_ChartPropertiesExclGridlines.Visible = True
        Else
            RemoveElement.Checked = True
            Panel_ChartPropertiesExclGridlines.Visible = False  'this will make the gridlines groupbox invisible if we only want to remove it.
        End If

        If ApplyChangesChartsElement.Checked = False Then
            Panel_ChartPropertiesExclGridlines.Visible = False
        End If
    End Sub

    Private Sub PopulateChartAreaProperties(ByVal chartElement As Object)

        showHiddenDataChart.Checked = chartElement.ShowHiddenData
        hiddenDataChk.Checked = chartElement.showhiddendatabool
        chartsLockAspect.Checked = chartElement.LockAspectRatio
        chartsPlacementStyles.Text = chartElement.placement
        chartsLockAspectRatioChk.Checked = chartElement.lockAspectRatioBool
        chartsPlacementChk.Checked = chartElement.placementBool
    End Sub

    ''' <summary>
    ''' Common properties are loaded before the Select, so an unhandled type has already written to
    ''' the shared controls before the exception below is thrown.
    ''' </summary>
    Private Sub PopulateChartBoxes(ByVal elementType As ChartElementType)
        Dim chartElement As Object = GetChartClassElement(myChart, elementType)

        PopulateCommonChartBoxProperties(chartElement)

        Select Case elementType
            Case ChartElementType.Title,
                 ChartElementType.VerticalPrimaryAxisTitle,
                 ChartElementType.HorizontalPrimaryAxisTitle,
                 ChartElementType.VerticalSecondaryAxisTitle,
                 ChartElementType.HorizontalSecondaryAxisTitle
                PopulateTitleProperties(chartElement)

            Case ChartElementType.VerticalPrimaryAxis,
                 ChartElementType.HorizontalPrimaryAxis,
                 ChartElementType.VerticalSecondaryAxis,
                 ChartElementType.HorizontalSecondaryAxis
                ' GridLines decides which view is loaded for an axis. In gridline mode the axis
                ' font, tick marks, label and number format controls are not refreshed.
                If GridLines = False Then
                    PopulateAxisProperties(chartElement)
                Else
                    PopulateMajorGridlines(chartElement)
                    PopulateMinorGridlines(chartElement)
                End If

            Case ChartElementType.Legend
                PopulateLegendProperties(chartElement)
                ' The legend's font is loaded here because PopulateLegendProperties sets only the
                ' add, change or remove state.
                ChartsPopulateFont(chartElement)

            ' PlotArea gets only the common box properties. Hidden data, aspect ratio and
            ' placement apply to ChartArea alone.
            Case ChartElementType.ChartArea,
                 ChartElementType.PlotArea
                If elementType = ChartElementType.ChartArea Then
                    PopulateChartAreaProperties(chartElement)
                End If

            Case Else
                Throw New NotImplementedException($"The chart element type {elementType} is not implemented.")
        End Select
    End Sub

    ''' <summary>
    ''' The With block evaluates chartElement.MajorGrid once and reads every field from that one
    ''' object.
    ''' </summary>
    Private Sub PopulateMajorGridlines(ByVal chartElement As Object)
        With chartElement.MajorGrid
            ApplyChangesChartsMajorGrid.Checked = .change

            ' The order matches the element loaders: hasitem first, then changeifexists, otherwise
            ' remove.
            If .hasitem = True Then
                RadioButton15.Checked = True  'this ensures that if the change is add, then gridline box will be activated
                TableLayoutPanel42.Visible = True
            ElseIf .changeifexists Then
                RadioButton17.Checked = True
                TableLayoutPanel42.Visible = True
            Else
                RadioButton16.Checked = True
                TableLayoutPanel42.Visible = False
            End If

            chartsMajorGridlinesColorCB.BackColor = .Color
            ' Only the lower bound is clamped. For example, a stored width of 0 becomes the
            ' control's Minimum, while a width above Maximum still throws.
            majorGridlinesWidthNB.Value = Math.Max(.Width, majorGridlinesWidthNB.Minimum)  'value for width is usually 1, 2, 4, 6. VSTO sometimes throws out a value of 0, which is invalid. This code works such that if the value received is less than 1, then just set the value for width as 1.
            majorGridlinesTransparencyNB.Value = Math.Max(.Transparency, minorGridlinesTransparencyNB.Minimum)  'my way of ensuring that the transparency is always atleast 0. So anything less than 0 becomes 0.
            majorGridlinesDashstyleCB.Text = .DashStyle
            majorGridlinesColorChk.Checked = .ColorBool
            majorGridlinesTransparencyChk.Checked = .transparencyBool
            majorGridlinesWidthChk.Checked = .widthBool
            majorGridlinesDashstyleChk.Checked = .dashstyleBool

        End With
    End Sub

    Private Sub PopulateMinorGridlines(ByVal chartElement As Object)
        With chartElement.MinorGrid
            ApplyChangesChartsMinorGrid.Checked = .change

            If .hasitem Then
                RadioButton18.Checked = True  'this ensures that if the change is add, then gridline box will be activated
                TableLayoutPanel43.Visible = True
            ElseIf .changeifexists Then
                RadioButton20.Checked = True
                TableLayoutPanel43.Visible = True
            Else
                RadioButton19.Checked = True
                TableLayoutPanel43.Visible = False
            End If

            chartsMinorGridlinesColorCB.BackColor = .Color
            minorGridlinesWidthNB.Value = Math.Max(.Width, majorGridlinesWidthNB.Minimum)  'value for width is usually 1, 2, 4, 6. VSTO sometimes throws out a value of 0, which is invalid. This code works such that if the value received is less than 1, then just set the value for width as 1.
            minorGridlinesTransparencyNB.Value = Math.Max(.Transparency, minorGridlinesTransparencyNB.Minimum)  'my way of ensuring that the transparency is always atleast 0. So anything less than 0 becomes 0.
            minorGridlinesDashstyleCB.Text = .DashStyle
            minorGridlinesColorChk.Checked = .ColorBool
            minorGridlinesTransparencyChk.Checked = .transparencyBool
            minorGridlinesWidthChk.Checked = .widthBool
            minorGridlinesDashstyleChk.Checked = .dashstyleBool
        End With
    End Sub

    ''' <summary>
    ''' This reverses PopulateMajorGridlines, so each field written here must stay paired with the
    ''' control it is read back into.
    ''' </summary>
    Private Sub UpdateMajorGridlines(ByVal chartelement As Object)

        With chartelement.MajorGrid
            .change = ApplyChangesChartsMajorGrid.Checked

            ' When the remove button is selected, HasItem and changeifexists are both stored as
            ' False. PopulateMajorGridlines reads that back as remove.
            .HasItem = RadioButton15.Checked
            .changeifexists = RadioButton17.Checked

            .Color = chartsMajorGridlinesColorCB.BackColor
            ' NumericUpDown.Value is a Decimal, so it is converted to the late-bound property's
            ' type at run time.
            .Width = majorGridlinesWidthNB.Value
            .Transparency = majorGridlinesTransparencyNB.Value
            ' The dash style is stored as the combo box text and is restored through Text on load,
            ' so it must match the combo box's entries.
            .DashStyle = majorGridlinesDashstyleCB.Text

            .ColorBool = majorGridlinesColorChk.Checked
            .widthBool = majorGridlinesWidthChk.Checked
            .transparencyBool = majorGridlinesTransparencyChk.Checked
            .dashstyleBool = majorGridlinesDashstyleChk.Checked
        End With

    End Sub

End Class
