' Moves chart-format settings between this form's controls and the in-memory chart format
' `myChart`, and from there into the active profile. Toolbar clicks pick the chart element being
' edited. `UpdateProperties` copies the controls for that element into `myChart`. The format combo
' box swaps `myChart` for another stored format, and the save button writes `myChart` back into
' `activeProfileChartFormats` and to JSON. The `isloaded` and `GridLines` fields, which live
' elsewhere in the class, control whether the combo handler runs and which control groups are read
' or shown.
Imports Microsoft.Office.Interop.Excel

Partial Public Class FormatSettings
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Maps an element type to its display caption. `None` and any value not listed, including ones
    ''' added to the enum later, fall through to "Unknown Element".
    ''' </summary>
    Function chartElementToTitleText(cf As ChartElementType) As String
        Dim x As String
        Select Case cf
            Case ChartElementType.Title
                x = "Chart Title"
            Case ChartElementType.ChartArea
                x = "Chart Area"
            Case ChartElementType.PlotArea
                x = "Plot Area"
            Case ChartElementType.Legend
                x = "Legend"
            Case ChartElementType.VerticalPrimaryAxis
                x = "Axis (Primary Vertical)"
            Case ChartElementType.HorizontalPrimaryAxis
                x = "Axis (Primary Horizontal)"
            Case ChartElementType.VerticalPrimaryAxisTitle
                x = "Axis Title (Primary Vertical)"
            Case ChartElementType.HorizontalPrimaryAxisTitle
                x = "Axis Title (Primary Horizontal)"
            Case ChartElementType.VerticalSecondaryAxis
                x = "Axis (Secondary Vertical)"
            Case ChartElementType.HorizontalSecondaryAxis
                x = "Axis (Horizontal Secondary)"
            Case ChartElementType.VerticalSecondaryAxisTitle
                x = "Axis Title (Secondary Vertical)"
            Case ChartElementType.HorizontalSecondaryAxisTitle
                x = "Axis Title  (Secondary Horizontal)"
            Case ChartElementType.Gridlines
                x = "Gridlines"
            Case Else
                x = "Unknown Element"

        End Select
        Return x

    End Function

    ''' <summary>
    ''' Each axis-title menu item passes its own dropdown, item and element type to the shared
    ''' `ToolStripFromButtonClick` routine; the four handlers differ only in those arguments.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles verticalPrimaryTitleButton.Click
        ToolStripFromButtonClick(ToolStripDropDownButton1, verticalPrimaryTitleButton, FormatSettings.ChartElementType.VerticalPrimaryAxisTitle)

    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles verticalSecondaryTitleButton.Click

        ToolStripFromButtonClick(ToolStripDropDownButton1, verticalSecondaryTitleButton, FormatSettings.ChartElementType.VerticalSecondaryAxisTitle)
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles horzintalSecondaryTitleButton.Click

        ToolStripFromButtonClick(ToolStripDropDownButton1, horzintalSecondaryTitleButton, FormatSettings.ChartElementType.HorizontalSecondaryAxisTitle)

    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles horizontalPrimaryTitleButton.Click

        ToolStripFromButtonClick(ToolStripDropDownButton1, horizontalPrimaryTitleButton, FormatSettings.ChartElementType.HorizontalPrimaryAxisTitle)

    End Sub

    ''' <summary>
    ''' `UpdateProperties` runs first so that the pending edits on the form reach `myChart` before
    ''' it is applied to the chart Excel currently reports as active.
    ''' </summary>
    Private Sub Button13_Click_1(sender As Object, e As EventArgs)
        UpdateProperties(activeElement)
        Dim ChartActive As Microsoft.Office.Interop.Excel.Chart = Globals.ThisAddIn.Application.ActiveChart
        ZZ_ChartFormats_Apply.ApplyChartFormat(myChart, ChartActive)

    End Sub

    ''' <summary>
    ''' Writes the controls' current values into the matching part of `myChart`. `chartElement` is
    ''' typed `Object`, so every member access below is late bound and is resolved on the actual
    ''' element object at run time.
    ''' </summary>
    Private Sub UpdateProperties(elementType As ChartElementType)

        ' `None` means no element is selected yet, so nothing is written.
        If elementType = FormatSettings.ChartElementType.None Then Exit Sub

        Dim chartElement As Object = Z21_Functions_Charts.GetChartClassElement(myChart, elementType)

        ' In gridline mode the size, position, fill and outline controls are skipped, because the
        ' gridline editors replace them on screen.
        If GridLines = False Then
            UpdateCommonChartBoxProperties(chartElement)
        End If

        Select Case elementType
            Case ChartElementType.Title, ChartElementType.VerticalPrimaryAxisTitle, ChartElementType.HorizontalPrimaryAxisTitle,
                 ChartElementType.VerticalSecondaryAxisTitle, ChartElementType.HorizontalSecondaryAxisTitle
                UpdateTitleProperties(chartElement)
            Case ChartElementType.VerticalPrimaryAxis, ChartElementType.HorizontalPrimaryAxis, ChartElementType.VerticalSecondaryAxis,
                    ChartElementType.HorizontalSecondaryAxis
                ' For axes, `GridLines` chooses the target: the axis's own settings, or its major
                ' and minor gridlines. The same element types are reused for both modes.
                If GridLines = False Then
                    UpdateAxisProperties(chartElement)
                Else
                    UpdateMajorGridlines(chartElement)
                    UpdateMinorGridlines(chartElement)
                End If

            Case ChartElementType.Legend
                UpdateLegendProperties(chartElement)
            ' Both area types reach this branch, but only `ChartArea` gets extra settings.
            ' `PlotArea` therefore receives only the common box properties written above.
            Case ChartElementType.ChartArea, ChartElementType.PlotArea
                If elementType = ChartElementType.ChartArea Then
                    UpdateChartAreaProperties(chartElement)
                End If
            ' Any type not listed, such as `Gridlines` itself, throws here. By then the common box
            ' properties may already have been written.
            Case Else
                Throw New NotImplementedException($"The chart element type {elementType} is not implemented.")
        End Select
    End Sub

    ''' <summary>
    ''' Each value is stored next to a Boolean from its own checkbox. Both are written
    ''' independently, so a value is recorded even when its checkbox is clear.
    ''' </summary>
    Private Sub UpdateCommonChartBoxProperties(chartElement As Object)
        chartElement.height = chartsHeightNB.Value
        chartElement.width = chartsWidthNB.Value
        chartElement.PositionTop = chartsPosTopNB.Value
        chartElement.PositionLeft = chartsPosLeftNB.Value
        chartElement.PositionTopBool = chartsPositionTopChk.Checked
        chartElement.PositionLeftBool = chartsPositionLeftChk.Checked
        chartElement.heightBool = chartsHeightChk.Checked
        chartElement.WidthBool = chartsWidthChk.Checked
        UpdateChartFill(chartElement)
        UpdateChartOutline(chartElement)
    End Sub

    Private Sub UpdateTitleProperties(chartElement As Object)
        ' These three flags come from checkboxes shared by titles, axes and legend, so the same
        ' on-screen state applies to whichever element is active.
        chartElement.change = ApplyChangesChartsElement.Checked
        chartElement.changeifexists = elementChangeChk.Checked
        chartElement.hasitem = elementAddChk.Checked
        chartElement.Text = chartsTextTB.Text
        chartElement.textbool = chartsTextCHK.Checked
        UpdateChartFont(chartElement)
    End Sub

    Private Sub UpdateAxisProperties(chartElement As Object)
        chartElement.change = ApplyChangesChartsElement.Checked
        chartElement.changeifexists = elementChangeChk.Checked
        chartElement.hasitem = elementAddChk.Checked
        UpdateChartFont(chartElement)
        ' The combo boxes' display text is stored as-is, so any conversion to Excel constants
        ' happens wherever these values are read.
        chartElement.TickMarkMajor = chartsTickMarkMajorCB.Text
        chartElement.TickMarkMinor = chartsTickMarkMinorCB.Text
        chartElement.label = chartsLabelPosCB.Text
        chartElement.numberformat = chartsNumberFormatTB.Text
        chartElement.TickMarkMajorBool = chartsMajorTickMarkChk.Checked
        chartElement.TickMarkMinorBool = chartsMinorTickMarkChk.Checked
        chartElement.labelBool = chartsLabelChk.Checked
        chartElement.numberformatBool = chartsNumberFormatChk.Checked
    End Sub

    Private Sub UpdateLegendProperties(chartElement As Object)
        chartElement.change = ApplyChangesChartsElement.Checked
        chartElement.changeifexists = elementChangeChk.Checked
        chartElement.hasitem = elementAddChk.Checked
        UpdateChartFont(chartElement)
    End Sub

    Private Sub UpdateChartAreaProperties(chartElement As Object)
        ' `hiddenDataChk` supplies the flag and `showHiddenDataChart` the value, matching the
        ' value/Bool pairing used elsewhere.
        chartElement.showhiddendatabool = hiddenDataChk.Checked
        chartElement.showhiddendata = showHiddenDataChart.Checked
        chartElement.LockAspectRatio = chartsLockAspect.Checked
        chartElement.placement = chartsPlacementStyles.Text
        chartElement.LockAspectRatioBool = chartsLockAspectRatioChk.Checked
        chartElement.placementBool = chartsPlacementChk.Checked
    End Sub

    ''' <summary>
    ''' Font size and underline come from combo-box text, and colour from the colour button's
    ''' `BackColor`. This is the same `BackColor` that the colour-picker handlers set.
    ''' </summary>
    Private Sub UpdateChartFont(chartElement As Object)
        With chartElement.Font
            .Name = chartsFontNameCB.Text
            .Size = chartsFontSizeCB.Text
            .Bold = chartsFontBold.Checked
            .Italic = chartsFontIta.Checked
            .Underline = chartsUnderlineCB.Text
            .Color = chartsFontColor.BackColor
            .NameBool = chartsNameChk.Checked
            .SizeBool = chartsSizeChk.Checked
            .BoldBool = chartsBoldChk.Checked
            .ItalicBool = chartsItalicChk.Checked
            .UnderlineBool = chartsUnderlineChk.Checked
            .ColorBool = chartsColorChk.Checked
        End With
    End Sub

    ''' <summary>
    ''' The four Bool flags come from generically named checkboxes. Their pairing with colour,
    ''' transparency, width and dash style is fixed only by these assignments.
    ''' </summary>
    Private Sub UpdateChartOutline(chartElement As Object)
        With chartElement.Outline
            .change = ApplyChangesChartsOutline.Checked
            .hasItem = AddOutlineChartRB.Checked
            .Color = chartsOutlineColorCB.BackColor
            .Transparency = chartsOutlineTransparencyNB.Value
            .Width = chartsOutlineWidthNB.Value
            .DashStyle = chartsOutlineDashStyleCB.Text
            .changeifexists = ChangeIfExistsOutlineChartRB.Checked
            .ColorBool = CheckBox3.Checked
            .TransparencyBool = CheckBox5.Checked
            .WidthBool = CheckBox7.Checked
            .DashStyleBool = CheckBox8.Checked
        End With
    End Sub

    ''' <summary>
    ''' The `fillyes` radio button sets whether a fill is added, while `change` and `changeifexists`
    ''' come from their own controls.
    ''' </summary>
    Private Sub UpdateChartFill(chartElement As Object)
        With chartElement.Fill
            .change = ApplyChangesChartsFill.Checked
            .changeifexists = ChangeIfExistsFillChartRB.Checked
            .fillyes = AddFillChartRB.Checked
            .Color = chartsFillColor.BackColor
            .Transparency = chartsFillTransparency.Value
            .colorBool = chartsFillColorChk.Checked
            .transparencyBool = chartsFillColorTransparency.Checked
        End With
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is attached to `Click`. The button's `BackColor` is only
    ''' replaced when the dialog returns OK, and it serves as the stored colour value.
    ''' </summary>
    Private Sub chartsFontColor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chartsFontColor.Click
        If (ColorDialog1.ShowDialog() = DialogResult.OK) Then
            chartsFontColor.BackColor = ColorDialog1.Color
        End If
    End Sub


    Private Sub chartsFillColor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chartsFillColor.Click
        If (ColorDialog1.ShowDialog() = DialogResult.OK) Then
            chartsFillColor.BackColor = ColorDialog1.Color
        End If
    End Sub
    Private Sub chartsOutlineColorCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chartsOutlineColorCB.Click
        If (ColorDialog1.ShowDialog() = DialogResult.OK) Then
            chartsOutlineColorCB.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub ComboBox14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chartsMajorGridlinesColorCB.Click
        If (ColorDialog1.ShowDialog() = DialogResult.OK) Then
            chartsMajorGridlinesColorCB.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub ComboBox16_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chartsMinorGridlinesColorCB.Click
        If (ColorDialog1.ShowDialog() = DialogResult.OK) Then
            chartsMinorGridlinesColorCB.BackColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Shows the gridline groups and hides the element apply-changes checkbox, which is not used
    ''' for gridlines.
    ''' </summary>
    Private Sub UnhideGridlineStuff()
        MajorGridChart.Visible = True
        MinorGrid.Visible = True
        chartsGridPanel.Visible = True
        ApplyChangesChartsElement.Visible = False
    End Sub

    ''' <summary>
    ''' Gridline items select the matching axis element type; the `GridLines` flag decides elsewhere
    ''' whether it is edited as gridlines. `UnhideGridlineStuff` runs after `HideAllChartControls`,
    ''' so its visibility settings are the ones that remain.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles gridlinesPrimaryVertical.Click
        ToolStripFromButtonClick(ToolStripDropDownButton3, gridlinesPrimaryVertical, FormatSettings.ChartElementType.VerticalPrimaryAxis)
        HideAllChartControls()


        Label60.Text = "Gridlines (Primary Vertical Axis)"
        UnhideGridlineStuff()


    End Sub

    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles gridlinesSecondaryVertical.Click
        ToolStripFromButtonClick(ToolStripDropDownButton3, gridlinesSecondaryVertical, FormatSettings.ChartElementType.VerticalSecondaryAxis)
        HideAllChartControls()
        Label60.Text = "Gridlines (Secondary Vertical Axis)"
        UnhideGridlineStuff()


    End Sub

    Private Sub ToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles gridlinesPrimaryHorizontal.Click
        ToolStripFromButtonClick(ToolStripDropDownButton3, gridlinesPrimaryHorizontal, FormatSettings.ChartElementType.HorizontalPrimaryAxis)
        HideAllChartControls()


        Label60.Text = "Gridlines (Primary Horizontal Axis)"
        UnhideGridlineStuff()


    End Sub

    Private Sub ToolStripMenuItem2_Click_1(sender As Object, e As EventArgs) Handles gridlinesSecondaryHorizontal.Click

        ToolStripFromButtonClick(ToolStripDropDownButton3, gridlinesSecondaryHorizontal, FormatSettings.ChartElementType.HorizontalSecondaryAxis)
        HideAllChartControls()


        Label60.Text = "Gridlines (Secondary Horizontal Axis)"
        UnhideGridlineStuff()


    End Sub


    ''' <summary>
    ''' `isloaded` is cleared while the item list is rebuilt, so programmatic selection changes do
    ''' nothing here. Changes are also ignored while the list is dropped down; pressing Enter runs
    ''' the same routine through the `KeyDown` handler.
    ''' </summary>
    Private Sub ComboBox24_SelectedIndexChanged(sender As Object, e As EventArgs) Handles changeChartFormatTypeCB.SelectedIndexChanged


        If isloaded = False Then Exit Sub
        If changeChartFormatTypeCB.DroppedDown = True Then Exit Sub


        CB24DoStuff()


    End Sub

    ''' <summary>
    ''' The order matters. Pending edits are first written into the current `myChart`, and only then
    ''' is `myChart` replaced by a new `CustomChartFormat` built from the stored format at the
    ''' chosen index. The boxes are then repopulated from it.
    ''' </summary>
    Private Sub CB24DoStuff()
        UpdateProperties(activeElement)

        PopulateChartBoxes(activeElement)
        UnhideControls(activeElement)
        myChart = New CustomChartFormat(Globals.ThisAddIn.activeProfileChartFormats(changeChartFormatTypeCB.SelectedIndex))
        PopulateChartBoxes(activeElement)

        ' Repopulating can change which controls are visible, so gridline mode re-applies its own
        ' layout afterwards.
        If GridLines = True Then
            HideAllChartControls()
            UnhideGridlineStuff()
        End If
        ' Keeps the save target in step with the format being edited, so saving writes back to the
        ' same slot.
        saveChartsCB.SelectedIndex = changeChartFormatTypeCB.SelectedIndex

        ' Moves focus off the combo box, so further keystrokes do not change the selection again.
        ToolStrip2.Focus()
    End Sub

    Private Sub CB24_KEydown(sender As Object, e As KeyEventArgs) Handles changeChartFormatTypeCB.KeyDown


        If e.KeyData = Keys.Enter Then
            CB24DoStuff()
        End If

    End Sub

    ''' <summary>
    ''' The "Default" profile is matched case-insensitively and cannot be edited. Any other profile
    ''' proceeds to save.
    ''' </summary>
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click

        If Globals.ThisAddIn.activeProfileName.Equals("Default", StringComparison.OrdinalIgnoreCase) Then
            ShowWarningBox("You cannot change the properties of the 'Default' profile." & TwoLines() & "Please activate a different " _
                           & "user profile through 'Settings' > 'User Profiles'.", "Default Profile", Owner)
            Exit Sub
        End If


        ' The form is written into `myChart` before storing, so the saved slot includes unsaved
        ' edits on screen. The slot index is taken from `saveChartsCB`, not the format combo.
        UpdateProperties(activeElement)
        Globals.ThisAddIn.activeProfileChartFormats(saveChartsCB.SelectedIndex) = New CustomChartFormat(myChart)

        RenameCustomChartFormatName(saveChartsCB.SelectedIndex)
        SaveJsonFormats()


        ShowCompletedMessageBox("Settings have been saved as '" & changeChartFormatTypeCB.Text & "' within the active profile '" & Globals.ThisAddIn.activeProfileName & "'.", "Formats Saved", Owner)
    End Sub

    ''' <summary>
    ''' Renames the stored format to the text in `saveChartsCB` and replaces the combo entry at the
    ''' same position. For example, with `selind` 2 and text "Bar Blue", item 2 becomes "Bar Blue"
    ''' and stays selected.
    ''' </summary>
    Sub RenameCustomChartFormatName(selind As Integer)

        ' Clearing `isloaded` stops the remove, insert and reselect steps below from triggering
        ' `CB24DoStuff` and overwriting `myChart`.
        isloaded = False
        ' The profile list is indexed by `saveChartsCB.SelectedIndex` while the combo uses
        ' `selind`; the only caller passes the same value for both.
        Globals.ThisAddIn.activeProfileChartFormats(saveChartsCB.SelectedIndex).chartFormatName = saveChartsCB.Text
        changeChartFormatTypeCB.Items.RemoveAt(selind)
        changeChartFormatTypeCB.Items.Insert(selind, saveChartsCB.Text)
        changeChartFormatTypeCB.SelectedIndex = selind
        isloaded = True

    End Sub





    ''' <summary>
    ''' Each border checkbox shows or hides its own detail panel. `sender.checked` is read late
    ''' bound from the checkbox that raised the event.
    ''' </summary>
    Private Sub OutlineTopChk_CheckedChanged1(sender As Object, e As EventArgs) Handles OutlineTopChk.CheckedChanged
        Panel3.Visible = sender.checked
    End Sub

    Private Sub OutlineLeftChk_CheckedChanged(sender As Object, e As EventArgs) Handles OutlineLeftChk.CheckedChanged
        Panel4.Visible = sender.checked
    End Sub

    Private Sub OutlineRightChk_CheckedChanged(sender As Object, e As EventArgs) Handles OutlineRightChk.CheckedChanged
        Panel5.Visible = sender.checked
    End Sub

    Private Sub OutlineBottomChk_CheckedChanged(sender As Object, e As EventArgs) Handles OutlineBottomChk.CheckedChanged
        Panel6.Visible = sender.checked
    End Sub

    Private Sub FillChk_CheckedChanged(sender As Object, e As EventArgs) Handles FillChk.CheckedChanged
        Panel7.Visible = sender.checked
    End Sub


    Private Sub ComboBox3_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles ifErrorCB.SelectedIndexChanged

    End Sub

    Private Sub CheckBox10_CheckedChanged(sender As Object, e As EventArgs) Handles ColWidthChkNS.CheckedChanged

    End Sub


    Private Sub TableLayoutPanel38_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel38.Paint

    End Sub
End Class
