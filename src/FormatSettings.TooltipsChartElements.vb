Partial Public Class FormatSettings
    Inherits System.Windows.Forms.Form

#Region "Tooltips"
    ''' <summary>
    ''' Creates the tooltip dictionaries, the tooltip and the 15 s timer that the shortcut button
    ''' and FormClosing use, then registers the shortcuts of ProcessCmdKey. Shortcuts of the tabs
    ''' not showing are registered too; only visible controls show theirs.
    ''' </summary>
    Private Sub InitializeTooltips()
        ' New collections are assigned on every call, so running this again starts from empty
        ' dictionaries and a new ToolTip instead of adding to the earlier ones. All three must
        ' exist before the shortcut button, the move and resize handlers or FormClosing use them.
        controlTooltips = New Dictionary(Of Control, ToolTip)
        controlTooltipsText = New Dictionary(Of Control, String)
        toolTip = New ToolTip()
        ' 15000 ms is the time after which the shortcut hints are taken down again.
        disposeTimer = New Timer With {.Interval = 15000}

        ' The key text given to AddTooltip is what the shortcut hint shows for that control, so
        ' each string must agree with the combination that ProcessCmdKey handles for it.
        AddTooltip(ExplainButton, "Shift+H", controlTooltipsText)
        AddTooltip(GoToWSButton, "Shift+G", controlTooltipsText)
        AddTooltip(ShowShortcutsButton, "Shift+X", controlTooltipsText)
        AddTooltip(TabControl1, "Shift+W", controlTooltipsText)
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)
        'User Profiles
        AddTooltip(setActiveProfileButton, "Shift+1", controlTooltipsText)
        AddTooltip(deleteProfilButton, "Shift+2", controlTooltipsText)
        AddTooltip(copyProfileButton, "Shift+3", controlTooltipsText)
        AddTooltip(importProfileButton, "Shift+5", controlTooltipsText)
        AddTooltip(exportProfileButton, "Shift+6", controlTooltipsText)
        AddTooltip(ActiveProfileCB, "Shift+D", controlTooltipsText)
        'Formats
        AddTooltip(ToolStrip1, "Shift+E", controlTooltipsText)
        AddTooltip(FromCell_Button, "Shift+C", controlTooltipsText)
        ' Shift+D is also registered for ActiveProfileCB, ifErrorCB, NewSheetCB and
        ' changeChartFormatTypeCB, and Shift+S, Shift+E, Shift+C and Shift+F repeat likewise. Each
        ' repeat is registered for a control under a different tab heading.
        AddTooltip(customFormatTypeCB, "Shift+D", controlTooltipsText)
        AddTooltip(saveAsCB, "Shift+F", controlTooltipsText)
        AddTooltip(UpdateButton, "Shift+S", controlTooltipsText)
        'Functional Settings
        AddTooltip(ifErrorCB, "Shift+D", controlTooltipsText)
        'New Sheet
        AddTooltip(NewSheetCB, "Shift+D", controlTooltipsText)
        AddTooltip(SaveNSFormats, "Shift+S", controlTooltipsText)
        'Chart Formats
        AddTooltip(ToolStrip2, "Shift+E", controlTooltipsText)
        AddTooltip(populateFromChartButton, "Shift+C", controlTooltipsText)
        AddTooltip(changeChartFormatTypeCB, "Shift+D", controlTooltipsText)
        AddTooltip(saveChartsCB, "Shift+F", controlTooltipsText)
        AddTooltip(Button2, "Shift+S", controlTooltipsText)

        ' These are the hover descriptions, held by the single toolTip object and kept apart from
        ' the shortcut hints in controlTooltipsText. Every text passes through
        ' InsertLineBreakAtNearestWord with 60 before it is set.
        toolTip.SetToolTip(setActiveProfileButton, InsertLineBreakAtNearestWord("Set the selected profile as the active profile.", 60))
        toolTip.SetToolTip(deleteProfilButton, InsertLineBreakAtNearestWord("Delete the selected profile.", 60))
        toolTip.SetToolTip(copyProfileButton, InsertLineBreakAtNearestWord("Copy the selected profile into a new profile.", 60))
        toolTip.SetToolTip(importProfileButton, InsertLineBreakAtNearestWord("Import a profile from a .json file.", 60))
        toolTip.SetToolTip(exportProfileButton, InsertLineBreakAtNearestWord("Export the selected profile to a .json file.", 60))
        toolTip.SetToolTip(FromCell_Button, InsertLineBreakAtNearestWord("Populate the properties from a cell.", 60))
        toolTip.SetToolTip(UpdateButton, InsertLineBreakAtNearestWord("Save the properties into the chosen formatting shortcut.", 60))
        toolTip.SetToolTip(SaveNSFormats, InsertLineBreakAtNearestWord("Save the formats of new sheets.", 60))
        toolTip.SetToolTip(populateFromChartButton, InsertLineBreakAtNearestWord("Populate the properties from the selected chart.", 60))
        toolTip.SetToolTip(Button2, InsertLineBreakAtNearestWord("Save the properties into the chosen chart formatting shortcut.", 60))

        ' The texts for the four common buttons come from Globals.ThisAddIn, so the same wording
        ' is shared with other forms such as Guidance_WF.
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ' ConfigureTooltips comes after every SetToolTip call and gets the same toolTip instance
        ' that now holds all the descriptions.
        ConfigureTooltips(toolTip)
    End Sub

    ''' <summary>
    ''' Shortcut hints that are showing follow the form when it moves or resizes.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ' The visibility flag and both dictionaries are handed over, so the helper works on the
        ' same state that the shortcut button and the timer change.
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    ''' <summary>
    ''' Each tab has its own shortcuts, so hints that are showing are rebuilt for the new tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
#End Region

#Region "Chart elements"
    ''' <summary>
    ''' Switches the chart tab to another element. The element on screen is stored into myChart
    ''' first (under the old GridLines mode), then the new one is highlighted, loaded and given its
    ''' controls. Items of the Gridlines menu (ToolStripDropDownButton3) load the axis' gridlines
    ''' instead of the axis. menuItem is Nothing for the buttons on the tool strip itself.
    ''' </summary>
    Private Sub ToolStripFromButtonClick(button As ToolStripItem, menuItem As ToolStripItem, elementType As ChartElementType)
        ' The order matters: UpdateProperties runs while activeElement and GridLines still
        ' describe the element on screen. Swapping it with the next two lines would store the old
        ' element's values under the new one.
        UpdateProperties(activeElement)

        activeElement = elementType
        ' GridLines is True only when the button is ToolStripDropDownButton3. Every handler in
        ' this file passes another button, so for them it becomes False.
        GridLines = button Is ToolStripDropDownButton3

        ' All chart buttons are reset before the new highlight, so only the current choice stays
        ' blue. For an axis, both the drop-down button and the chosen menu item are coloured.
        ResetButtonColorsCharts()
        button.BackColor = Color.LightBlue
        If menuItem IsNot Nothing Then menuItem.BackColor = Color.LightBlue
        Label60.Text = chartElementToTitleText(elementType)
        Label60.Visible = True

        ' UnhideControls decides visibility from ApplyChangesChartsElement.Checked and
        ' RemoveElement.Checked as they stand after PopulateChartBoxes, so loading must come
        ' first.
        PopulateChartBoxes(elementType)
        UnhideControls(elementType)
    End Sub

    Private Sub chartAreaStrip_Click(sender As Object, e As EventArgs) Handles chartAreaStrip.Click
        ' Buttons on the strip itself pass Nothing as the menu item, so only the button is
        ' highlighted.
        ToolStripFromButtonClick(chartAreaStrip, Nothing, ChartElementType.ChartArea)
    End Sub

    Private Sub chartPlotStrip_Click(sender As Object, e As EventArgs) Handles chartPlotStrip.Click
        ToolStripFromButtonClick(chartPlotStrip, Nothing, ChartElementType.PlotArea)
    End Sub

    Private Sub chartTitleStrip_Click(sender As Object, e As EventArgs) Handles chartTitleStrip.Click
        ToolStripFromButtonClick(chartTitleStrip, Nothing, ChartElementType.Title)
    End Sub

    Private Sub legendButton_Click(sender As Object, e As EventArgs) Handles legendButton.Click
        ToolStripFromButtonClick(legendButton, Nothing, ChartElementType.Legend)
    End Sub

    Private Sub verticalPrimary_Click(sender As Object, e As EventArgs) Handles verticalPrimary.Click
        ' The four axis handlers highlight the drop-down ToolStripDropDownButton2 together with
        ' their own menu item and differ only in the element type.
        ToolStripFromButtonClick(ToolStripDropDownButton2, verticalPrimary, ChartElementType.VerticalPrimaryAxis)
    End Sub

    Private Sub horizontalPrimaryButton_Click(sender As Object, e As EventArgs) Handles horizontalPrimaryButton.Click
        ToolStripFromButtonClick(ToolStripDropDownButton2, horizontalPrimaryButton, ChartElementType.HorizontalPrimaryAxis)
    End Sub

    Private Sub verticalSecondaryButton_Click(sender As Object, e As EventArgs) Handles verticalSecondaryButton.Click
        ToolStripFromButtonClick(ToolStripDropDownButton2, verticalSecondaryButton, ChartElementType.VerticalSecondaryAxis)
    End Sub

    Private Sub horizontalSecondaryButton_Click(sender As Object, e As EventArgs) Handles horizontalSecondaryButton.Click
        ToolStripFromButtonClick(ToolStripDropDownButton2, horizontalSecondaryButton, ChartElementType.HorizontalSecondaryAxis)
    End Sub

    ''' <summary>
    ''' The counterpart of HideAllChartControls: shows the sections that the element has. Titles,
    ''' the legend and axes can be added, changed or removed, and their properties show only while
    ''' changes are applied and the element is not removed; the chart and plot area always exist.
    ''' Excel sizes titles and places axes itself, so titles get position only and axes neither.
    ''' </summary>
    Private Sub UnhideControls(elementType As ChartElementType)
        ' Everything is hidden first, so any section that the assignments below do not turn on
        ' stays hidden for this element.
        HideAllChartControls()

        ' The three flags never overlap. A type in none of them, such as Legend, leaves all three
        ' False and so gets the apply box, position with size, font, fill and outline, but no text
        ' arrow, Other section or tick marks.
        Dim isArea As Boolean = elementType = ChartElementType.ChartArea OrElse elementType = ChartElementType.PlotArea
        Dim isAxis As Boolean = elementType = ChartElementType.VerticalPrimaryAxis OrElse elementType = ChartElementType.HorizontalPrimaryAxis OrElse
                                elementType = ChartElementType.VerticalSecondaryAxis OrElse elementType = ChartElementType.HorizontalSecondaryAxis
        Dim isTitle As Boolean = elementType = ChartElementType.Title OrElse elementType = ChartElementType.VerticalPrimaryAxisTitle OrElse
                                 elementType = ChartElementType.HorizontalPrimaryAxisTitle OrElse elementType = ChartElementType.VerticalSecondaryAxisTitle OrElse
                                 elementType = ChartElementType.HorizontalSecondaryAxisTitle

        ' Worked case: for Title with apply checked and remove unchecked, the apply box, add panel
        ' and properties all show; with apply unchecked, only the apply box shows. For ChartArea
        ' or PlotArea, the apply box and add panel hide and the properties always show.
        ApplyChangesChartsElement.Visible = Not isArea
        chartsAddElementPanel.Visible = Not isArea AndAlso ApplyChangesChartsElement.Checked
        Panel_ChartPropertiesExclGridlines.Visible = isArea OrElse (ApplyChangesChartsElement.Checked AndAlso Not RemoveElement.Checked)

        ' HideAllChartControls closed the text section, so its arrow shows it closed.
        Button1.Visible = isTitle
        Button1.Image = GetArrowImage(False)
        ' For an axis, the position-and-size section and its panel hide and both tables are
        ' disabled. For a title such as HorizontalPrimaryAxisTitle, the section shows with
        ' position enabled and size disabled.
        PosAndSizeChart.Visible = Not isAxis
        chartsPosandSizeParentPanel.Visible = Not isAxis
        chartsPosTLP.Enabled = Not isAxis
        chartsSizeTLP.Enabled = Not isAxis AndAlso Not isTitle
        ' The font section shows for every element except the chart and plot area, while fill and
        ' outline show for all.
        FontChart.Visible = Not isArea
        chartsFontsParentPanel.Visible = Not isArea
        FillChart.Visible = True
        chartsFillParentPanel.Visible = True
        OutlineChart.Visible = True
        chartsOutlineParentPanel.Visible = True
        ' Other applies to the chart area alone; the plot area does not get it.
        OtherChart.Visible = elementType = ChartElementType.ChartArea
        chartsOtherParentPanel.Visible = elementType = ChartElementType.ChartArea
        ' Tick marks show only for the four axis types, matching the tick and label values that
        ' ReadAxis fills.
        TickmarkChart.Visible = isAxis
        chartsTickParentPanel.Visible = isAxis
    End Sub

    ''' <summary>
    ''' Section arrows: each toggles its panel, and the arrow is set after the toggle so it shows
    ''' the new state.
    ''' </summary>
    Private Sub PosAndSizeChart_Click(sender As Object, e As EventArgs) Handles PosAndSizeChart.Click
        ' These toggles do not look at the element type; UnhideControls decides whether the arrow
        ' and its parent panel can be seen at all.
        chartsPositionandSizePanel.Visible = Not chartsPositionandSizePanel.Visible
        PosAndSizeChart.Image = GetArrowImage(chartsPositionandSizePanel.Visible)
    End Sub

    Private Sub FontChart_Click(sender As Object, e As EventArgs) Handles FontChart.Click
        chartsFontPanel.Visible = Not chartsFontPanel.Visible
        FontChart.Image = GetArrowImage(chartsFontPanel.Visible)
    End Sub

    Private Sub FillChart_Click(sender As Object, e As EventArgs) Handles FillChart.Click
        ' FillChart owns Panel8, as OutlineChart owns Panel37, TickmarkChart Panel46 and MinorGrid
        ' Panel48.
        Panel8.Visible = Not Panel8.Visible
        FillChart.Image = GetArrowImage(Panel8.Visible)
    End Sub

    Private Sub OutlineChart_Click(sender As Object, e As EventArgs) Handles OutlineChart.Click
        Panel37.Visible = Not Panel37.Visible
        OutlineChart.Image = GetArrowImage(Panel37.Visible)
    End Sub

    Private Sub OtherChart_Click(sender As Object, e As EventArgs) Handles OtherChart.Click
        chartsOtherPanel.Visible = Not chartsOtherPanel.Visible
        OtherChart.Image = GetArrowImage(chartsOtherPanel.Visible)
    End Sub

    Private Sub TickmarkChart_Click(sender As Object, e As EventArgs) Handles TickmarkChart.Click
        Panel46.Visible = Not Panel46.Visible
        TickmarkChart.Image = GetArrowImage(Panel46.Visible)
    End Sub

    Private Sub MinorGrid_Click(sender As Object, e As EventArgs) Handles MinorGrid.Click
        Panel48.Visible = Not Panel48.Visible
        MinorGrid.Image = GetArrowImage(Panel48.Visible)
    End Sub

    ''' <summary>
    ''' Add, change-if-exists and remove: the properties show unless the element is removed. Only
    ''' acts while the choice is on screen; the loaders set the panels themselves.
    ''' </summary>
    Private Sub RemoveElement_CheckedChanged(sender As Object, e As EventArgs) Handles elementAddChk.CheckedChanged, elementChangeChk.CheckedChanged, RemoveElement.CheckedChanged
        ' Switching a radio group raises CheckedChanged twice, once for the button losing the
        ' check and once for the one gaining it. Because the result depends only on
        ' RemoveElement.Checked, both calls give the same visibility. While the add panel is
        ' hidden, as for areas or with apply unchecked, nothing changes.
        If chartsAddElementPanel.Visible Then Panel_ChartPropertiesExclGridlines.Visible = Not RemoveElement.Checked
    End Sub

    ''' <summary>
    ''' The value boxes of a fill, outline or gridline show for add and change-if-exists and hide
    ''' for remove.
    ''' </summary>
    Private Sub RemoveFillRB_CheckedChanged(sender As Object, e As EventArgs) Handles AddFillChartRB.CheckedChanged, ChangeIfExistsFillChartRB.CheckedChanged, RemoveFillRB.CheckedChanged
        ' Both events of a switch give the same result, which depends only on the remove button.
        ' Setting these buttons from ChartsPopulateFill or ChartsPopulateOutline raises these
        ' handlers, so the value boxes follow the loaded state.
        TableLayoutPanel31.Visible = Not RemoveFillRB.Checked
    End Sub

    Private Sub RemoveOutlineRB_CheckedChanged(sender As Object, e As EventArgs) Handles AddOutlineChartRB.CheckedChanged, ChangeIfExistsOutlineChartRB.CheckedChanged, RemoveOutlineRB.CheckedChanged
        TableLayoutPanel33.Visible = Not RemoveOutlineRB.Checked
    End Sub

    ''' <summary>
    ''' Only RadioButton16 hides TableLayoutPanel42; RadioButton15 and RadioButton17 show it.
    ''' </summary>
    Private Sub RadioButton16_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton15.CheckedChanged, RadioButton16.CheckedChanged, RadioButton17.CheckedChanged
        TableLayoutPanel42.Visible = Not RadioButton16.Checked
    End Sub

    ''' <summary>
    ''' UpdateMinorGridlines stores RadioButton18 as add and RadioButton20 as change-if-exists, so
    ''' RadioButton19 is the remaining remove choice of the minor gridlines.
    ''' </summary>
    Private Sub RadioButton19_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton18.CheckedChanged, RadioButton19.CheckedChanged, RadioButton20.CheckedChanged
        TableLayoutPanel43.Visible = Not RadioButton19.Checked
    End Sub
#End Region

#Region "Chart element loaders"
    ''' <summary>
    ''' The reverse of UpdateChartFill. As for the elements, add wins over change-if-exists, and
    ''' neither means remove.
    ''' </summary>
    Private Sub ChartsPopulateFill(ByVal chartElement As Object)
        ' chartElement is Object, so .Fill and its members are bound at run time and matched
        ' without regard to case, which lets the lowercase .fillyes and .changeifexists reach
        ' their members. Example: fillyes False with changeifexists True checks change-if-exists;
        ' both False checks remove.
        With chartElement.Fill
            ApplyChangesChartsFill.Checked = .change
            If .fillyes Then
                ' Checking one radio button unchecks the others in its group and raises
                ' RemoveFillRB_CheckedChanged, which shows or hides the fill value boxes.
                AddFillChartRB.Checked = True
            ElseIf .changeifexists Then
                ChangeIfExistsFillChartRB.Checked = True
            Else
                RemoveFillRB.Checked = True
            End If
            chartsFillColor.BackColor = .Color
            chartsFillTransparency.Value = .Transparency
            chartsFillColorChk.Checked = .colorBool
            chartsFillColorTransparency.Checked = .transparencyBool
        End With
    End Sub

    ''' <summary>
    ''' The reverse of UpdateChartOutline.
    ''' </summary>
    Private Sub ChartsPopulateOutline(ByVal chartElement As Object)
        With chartElement.Outline
            ' Outlines test hasItem where fills test fillyes; otherwise the same order applies,
            ' with add winning over change-if-exists and neither meaning remove.
            ApplyChangesChartsOutline.Checked = .change
            If .hasItem Then
                AddOutlineChartRB.Checked = True
            ElseIf .changeifexists Then
                ChangeIfExistsOutlineChartRB.Checked = True
            Else
                RemoveOutlineRB.Checked = True
            End If
            chartsOutlineColorCB.BackColor = .Color
            chartsOutlineTransparencyNB.Value = .Transparency
            chartsOutlineWidthNB.Value = .Width
            ' When read from a chart by ReadLine, DashStyle is a key of dashLineStyles, and that
            ' key is what the combo box shows.
            chartsOutlineDashStyleCB.Text = .DashStyle
            CheckBox3.Checked = .ColorBool
            CheckBox5.Checked = .TransparencyBool
            CheckBox7.Checked = .WidthBool
            CheckBox8.Checked = .DashStyleBool
        End With
    End Sub

    ''' <summary>
    ''' The reverse of UpdateChartFont.
    ''' </summary>
    Private Sub ChartsPopulateFont(ByVal chartElement As Object)
        With chartElement.Font
            chartsFontNameCB.Text = .Name
            ' Size is written into the text of a combo box, so a numeric value is converted to its
            ' text here.
            chartsFontSizeCB.Text = .Size
            chartsFontBold.Checked = .Bold
            chartsFontIta.Checked = .Italic
            ' After ReadFont, Underline holds a key of ChartunderlineStyles, shown here as text.
            chartsUnderlineCB.Text = .Underline
            chartsFontColor.BackColor = .Color
            chartsNameChk.Checked = .NameBool
            chartsSizeChk.Checked = .SizeBool
            chartsBoldChk.Checked = .BoldBool
            chartsItalicChk.Checked = .ItalicBool
            chartsUnderlineChk.Checked = .UnderlineBool
            chartsColorChk.Checked = .ColorBool
        End With
    End Sub

    ''' <summary>
    ''' The minor-gridline twin of UpdateMajorGridlines; PopulateMinorGridlines reads it back.
    ''' </summary>
    Private Sub UpdateMinorGridlines(ByVal chartelement As Object)
        ' Remove is not stored: with RadioButton19 checked, HasItem and changeifexists are both
        ' False, so the gridlines are neither added nor changed. Example: RadioButton20 checked
        ' gives HasItem False and changeifexists True.
        With chartelement.MinorGrid
            .change = ApplyChangesChartsMinorGrid.Checked
            .HasItem = RadioButton18.Checked
            .changeifexists = RadioButton20.Checked
            .Color = chartsMinorGridlinesColorCB.BackColor
            .Width = minorGridlinesWidthNB.Value
            .Transparency = minorGridlinesTransparencyNB.Value
            .DashStyle = minorGridlinesDashstyleCB.Text
            .ColorBool = minorGridlinesColorChk.Checked
            .widthBool = minorGridlinesWidthChk.Checked
            .transparencyBool = minorGridlinesTransparencyChk.Checked
            .dashstyleBool = minorGridlinesDashstyleChk.Checked
        End With
    End Sub
#End Region

#Region "Populate from chart"
    ''' <summary>
    ''' Reads the chart into myChart, the reverse of ApplyChartFormat: the values of every element,
    ''' and whether each title, legend, axis, gridline, fill and outline is there. A part that is
    ''' there reads as add, one that is not as remove. The apply flags are left to the caller.
    ''' </summary>
    Private Sub PopualateChartProperties(myChart As CustomChartFormat, chart As Excel.Chart)
        ' For a chart whose Parent is not a ChartObject, such as a chart sheet, chartObj is
        ' Nothing and the size, position, placement and aspect lock already in myChart are left
        ' unchanged.
        Dim chartObj As Excel.ChartObject = TryCast(chart.Parent, Excel.ChartObject)
        With myChart.ChartArea
            If chartObj IsNot Nothing Then
                .Width = chartObj.Width
                .Height = chartObj.Height
                .PositionLeft = chartObj.Left
                .PositionTop = chartObj.Top
                ' The placement is copied to a local before the lambda. FirstOrDefault returns the
                ' first pair whose value matches; with no match it returns the default pair, whose
                ' Key is the default of the key type.
                Dim placement = chartObj.Placement
                .Placement = placementStyles.FirstOrDefault(Function(x) x.Value = placement).Key
                ' Only msoTrue counts as locked; any other tri-state value reads as False.
                .LockAspectRatio = chartObj.ShapeRange.LockAspectRatio = Office.MsoTriState.msoTrue
            End If
            ' ShowHiddenData is the inverse of PlotVisibleOnly: plotting only visible cells means
            ' hidden data is not shown.
            .ShowHiddenData = Not chart.PlotVisibleOnly
            ReadFill(.Fill, chart.ChartArea.Format.Fill)
            ReadOutline(.Outline, chart.ChartArea.Format.Line)
        End With

        ' Declared as Object, so the members used below are bound at run time.
        Dim plot As Object = chart.PlotArea
        With myChart.PlotArea
            .Width = plot.Width
            .Height = plot.Height
            .PositionLeft = plot.Left
            .PositionTop = plot.Top
            ReadFill(.Fill, plot.Format.Fill)
            ReadOutline(.Outline, plot.Format.Line)
        End With

        ' changeIfExists is always cleared, so a chart with a title reads as add and one without
        ' reads as remove. The text values are read only when the title exists and otherwise keep
        ' what myChart held.
        myChart.Title.HasItem = chart.HasTitle
        myChart.Title.changeIfExists = False
        If myChart.Title.HasItem Then ReadTextElement(myChart.Title, chart.ChartTitle)

        With myChart.ChartLegend
            .HasItem = chart.HasLegend
            .changeIfExists = False
            If .HasItem Then
                ' The legend is handled here instead of through ReadTextElement and keeps its
                ' width and height, which the text elements do not store.
                Dim aLegend As Object = chart.Legend
                .Width = aLegend.Width
                .Height = aLegend.Height
                .PositionLeft = aLegend.Left
                .PositionTop = aLegend.Top
                ReadFont(.Font, aLegend.Format)
                ReadFill(.Fill, aLegend.Format.Fill)
                ReadOutline(.Outline, aLegend.Format.Line)
            End If
        End With

        ' Value axes fill the vertical slots and category axes the horizontal ones, each in the
        ' primary and secondary group.
        ReadAxis(myChart.VerticalPrimaryAxis, myChart.VerticalPrimaryAxisTitle, chart, Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary)
        ReadAxis(myChart.HorizontalPrimaryAxis, myChart.HorizontalPrimaryAxisTitle, chart, Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary)
        ReadAxis(myChart.VerticalSecondaryAxis, myChart.VerticalSecondaryAxisTitle, chart, Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlSecondary)
        ReadAxis(myChart.HorizontalSecondaryAxis, myChart.HorizontalSecondaryAxisTitle, chart, Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlSecondary)
    End Sub

    ''' <summary>
    ''' An axis the chart cannot have (a pie chart) reads as absent, as do its gridlines and title.
    ''' </summary>
    Private Sub ReadAxis(A As ChartAxis, T As ChartTextElement, chart As Excel.Chart, axisType As Excel.XlAxisType, axisGroup As Excel.XlAxisGroup)
        ' Everything is cleared first, so the early exit below leaves the axis, its title and both
        ' gridlines as absent rather than holding values from an earlier read.
        A.HasItem = False
        A.changeIfExists = False
        T.HasItem = False
        T.changeIfExists = False
        A.MajorGrid.HasItem = False
        A.MajorGrid.changeIfExists = False
        A.MinorGrid.HasItem = False
        A.MinorGrid.changeIfExists = False
        ' Any exception from HasAxis is swallowed, so A.HasItem keeps the False set above and the
        ' axis is skipped.
        Try
            A.HasItem = chart.HasAxis(axisType, axisGroup)
        Catch ex As Exception
        End Try
        If Not A.HasItem Then Exit Sub

        Dim anAxis As Object = chart.Axes(axisType, axisGroup)
        ReadFont(A.Font, anAxis.Format)
        ReadFill(A.Fill, anAxis.Format.Fill)
        ReadOutline(A.Outline, anAxis.Format.Line)
        ' The tick marks and label position are copied to locals for the lambdas. An Excel value
        ' with no entry in TickMarks or axisLabelPositions gives the default key.
        Dim majorTick = anAxis.MajorTickMark
        Dim minorTick = anAxis.MinorTickMark
        Dim labelPosition = anAxis.TickLabelPosition
        A.TickMarkMajor = TickMarks.FirstOrDefault(Function(x) x.Value = majorTick).Key
        A.TickMarkMinor = TickMarks.FirstOrDefault(Function(x) x.Value = minorTick).Key
        A.Label = axisLabelPositions.FirstOrDefault(Function(x) x.Value = labelPosition).Key
        A.NumberFormat = anAxis.TickLabels.NumberFormat

        ' Gridlines keep the changeIfExists False from the reset, so present reads as add and
        ' absent as remove. Their line values are read only when present.
        A.MajorGrid.HasItem = anAxis.HasMajorGridlines
        If A.MajorGrid.HasItem Then ReadLine(A.MajorGrid, anAxis.MajorGridlines.Format.Line)
        A.MinorGrid.HasItem = anAxis.HasMinorGridlines
        If A.MinorGrid.HasItem Then ReadLine(A.MinorGrid, anAxis.MinorGridlines.Format.Line)

        T.HasItem = anAxis.HasTitle
        If T.HasItem Then ReadTextElement(T, anAxis.AxisTitle)
    End Sub

    Private Sub ReadTextElement(T As ChartTextElement, aTitle As Object)
        T.Text = aTitle.Text
        T.PositionLeft = aTitle.Left
        T.PositionTop = aTitle.Top
        ReadFont(T.Font, aTitle.Format)
        ReadFill(T.Fill, aTitle.Format.Fill)
        ReadOutline(T.Outline, aTitle.Format.Line)
    End Sub

    Private Sub ReadFont(F As ChartFont, chartFormat As Object)
        ' Bold and Italic come back as tri-state values; a range with mixed runs is not msoTrue
        ' and reads as False.
        Dim textFont As Object = chartFormat.TextFrame2.TextRange.Font
        Dim underline = textFont.UnderlineStyle
        F.Name = textFont.Name
        F.Size = textFont.Size
        F.Bold = textFont.Bold = Office.MsoTriState.msoTrue
        F.Italic = textFont.Italic = Office.MsoTriState.msoTrue
        F.Underline = ChartunderlineStyles.FirstOrDefault(Function(x) x.Value = underline).Key
        ' FromOle turns the OLE colour value into a Color; ReadFill and ReadLine do the same for
        ' fills and lines.
        F.Color = ColorTranslator.FromOle(textFont.Fill.ForeColor.RGB)
    End Sub

    Private Sub ReadFill(F As ChartFill, fillFormat As Object)
        ' Colour and transparency are read even when the fill is not visible, so a hidden fill
        ' still carries its values.
        F.FillYes = fillFormat.Visible = Office.MsoTriState.msoTrue
        F.changeIfExists = False
        F.Color = ColorTranslator.FromOle(fillFormat.ForeColor.RGB)
        F.Transparency = fillFormat.Transparency
    End Sub

    Private Sub ReadOutline(O As ChartOutline, lineFormat As Object)
        ' Visibility alone decides add or remove. The colour, transparency, width and dash values
        ' go through ReadLine, which gridlines share.
        O.hasItem = lineFormat.Visible = Office.MsoTriState.msoTrue
        O.changeIfExists = False
        ReadLine(O, lineFormat)
    End Sub

    ''' <summary>
    ''' lineSettings is a ChartOutline or a ChartLineElement; both carry the same value names.
    ''' </summary>
    Private Sub ReadLine(lineSettings As Object, lineFormat As Object)
        ' Weight becomes Width as Excel reports it. The dash style is copied to a local for the
        ' lambda, and a style not in dashLineStyles gives the default key.
        Dim dash = lineFormat.DashStyle
        lineSettings.Color = ColorTranslator.FromOle(lineFormat.ForeColor.RGB)
        lineSettings.Transparency = lineFormat.Transparency
        lineSettings.Width = lineFormat.Weight
        lineSettings.DashStyle = dashLineStyles.FirstOrDefault(Function(x) x.Value = dash).Key
    End Sub
#End Region

End Class
