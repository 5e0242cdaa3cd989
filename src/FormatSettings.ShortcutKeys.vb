' Handles the new-sheet formats tab, the chart option panels and the form's keyboard shortcuts.
' NewSheetCB picks one entry of newNS.sheetSettings.cf to show in the controls. When the selection
' changes, RememberPriorProperties writes the controls into the entry at selIndxPriorNS, then
' PopulateNewSheetCB loads the new entry, and only then is selIndxPriorNS moved to the new index.
' Saving copies the shown entry, runs topHierarchyFlags over every entry and stores a new
' SheetProperties in the active profile before SaveJsonFormats writes it. ProcessCmdKey turns
' Shift+key presses into button clicks, focus moves or drop-down toggles, and disposeTimer ends
' the shortcut tooltip display.
Partial Public Class FormatSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so disposeTimer_Tick can handle its Tick; the same timer is handed to
    ''' ShortCutsToolTipsMain when shortcuts are shown.
    ''' </summary>
    Private WithEvents disposeTimer As Timer

    'SAVE BUTTON FOR NEW SHEET CUSTOM TAB ------------------
    Private Sub Button8_Click_2(sender As Object, e As EventArgs) Handles SaveNSFormats.Click
        'check if current active profile is 'Default', which can't be changed

        If Globals.ThisAddIn.activeProfileName.Equals("Default", StringComparison.OrdinalIgnoreCase) Then
            ' The comparison is ordinal and ignores case, so "default" or "DEFAULT" is refused as
            ' well; the warning is owned by Me.Owner and nothing below runs.
            Z10_Functions_FrontEnd_Messages.ShowWarningBox($"You cannot change the properties of the 'Default' profile.{Z10_Functions_FrontEnd_Messages.TwoLines}Please activate a different user profile through 'Settings' > 'User Profiles'.",
"Default Profile", Me.Owner)
            Exit Sub
        End If

        'updates file given users new changes in form - only happens if user has pressed save

        'retrieve backing newNS object

        Dim z As Integer = NewSheetCB.SelectedIndex

        ' Only the entry currently shown is read from the controls here; every other entry keeps
        ' what RememberPriorProperties stored when the user left it.
        Dim ncf As CustomFormat = newNS.sheetSettings.cf(z)

        ' The Bool flags record which properties are switched on, while the values below are
        ' stored whether or not their flag is set.
        ncf.NumberFormatBool = NumberFormatChkNS.Checked
        ncf.AlignSettings.HorizontalBool = HAChkNS.Checked
        ncf.AlignSettings.VerticalBool = VAChkNS.Checked
        ncf.FontSettings.FontNameBool = FontNameChkNS.Checked
        ncf.FontSettings.FontSizeBool = FontSizeChkNS.Checked
        ncf.FontSettings.FontColorBool = FontColorChkNS.Checked
        ncf.FontSettings.FontItalicBool = FontItalicChkNS.Checked
        ncf.FontSettings.FontBoldBool = FontBoldChkNS.Checked
        ncf.OtherSettings.rowHeightBool = RowHeightChkNS.Checked
        ncf.OtherSettings.colwidthBool = ColWidthChkNS.Checked

        ' Text is taken as typed from the text box and combo boxes, with no check against the
        ' items in the lists.
        ncf.NumberFormat = NumberFormatNSTB.Text
        ncf.AlignSettings.Horizontal = HANSCB.Text
        ncf.AlignSettings.Vertical = VANSCB.Text
        ncf.FontSettings.FontName = FontNameNSCB.Text
        ncf.FontSettings.FontSize = FontSizeNSCB.Text
        ' The colour is kept as three channels read from the swatch's BackColor, so its alpha is
        ' not stored; PopulateNewSheetCB rebuilds it from R, G and B only.
        ncf.FontSettings.FontColor.R = FontColorNSCB.BackColor.R
        ncf.FontSettings.FontColor.G = FontColorNSCB.BackColor.G
        ncf.FontSettings.FontColor.B = FontColorNSCB.BackColor.B
        ncf.FontSettings.FontBold = FontBoldYesNS.Checked
        ncf.FontSettings.FontItalic = FontItalicYesNS.Checked
        ncf.OtherSettings.rowHeight = RowHeightNSNB.Value
        ncf.OtherSettings.colwidth = ColWidthNSNB.Value


        ' topHierarchyFlags is called on every entry, not just the edited one, and only after the
        ' shown entry has taken its new flags, so that entry's latest state is included.
        For i As Integer = 0 To newNS.sheetSettings.cf.Count - 1
            ZZ_ApplyCellFormats.topHierarchyFlags(newNS.sheetSettings.cf(i))
        Next

        'grid lines
        newNS.sheetSettings.gridLines = GridlinesNSYes.Checked

        'update the new-sheet settings of the relevant user profile
        Globals.ThisAddIn.activeProfileOtherSettings.sheetSettings = New _9ZZ_CustomSettings.SheetProperties(newNS.sheetSettings)
        ' The new SheetProperties built from newNS.sheetSettings is first placed in
        ' activeProfileOtherSettings, which is then assigned to the profile stored under the
        ' active name; SaveJsonFormats runs last so the file it writes holds these values.
        Globals.ThisAddIn.UserProfiles(Globals.ThisAddIn.activeProfileName).CustomOtherSetting = Globals.ThisAddIn.activeProfileOtherSettings
        SaveJsonFormats()

        ' The confirmation is shown only after SaveJsonFormats has returned, and it names the
        ' active profile.
        Z10_Functions_FrontEnd_Messages.ShowCompletedMessageBox("Settings have been saved within the active profile '" & Globals.ThisAddIn.activeProfileName & "'.",
"Formats Saved", Me.Owner)
    End Sub
    ''' <summary>
    ''' Stores the entry being left before loading the newly selected one; it relies on
    ''' selIndxPriorNS still holding the old index, which NewSheetCB_SelectedIndexChanged updates
    ''' only after this call returns.
    ''' </summary>
    Private Sub PopulateNewSheetCB()
        '    'if selected index selection differs from prior selection, remember changes
        If NewSheetCB.SelectedIndex <> selIndxPriorNS Then RememberPriorProperties()

        'newcustomformats
        Dim z As Integer = NewSheetCB.SelectedIndex

        'retrieve backing newNS object
        Dim ncf As CustomFormat = newNS.sheetSettings.cf(z)


        ' Check boxes come from the Bool flags and the value controls from the stored values, the
        ' reverse of RememberPriorProperties field for field.
        NumberFormatChkNS.Checked = ncf.NumberFormatBool
        HAChkNS.Checked = ncf.AlignSettings.HorizontalBool
        VAChkNS.Checked = ncf.AlignSettings.VerticalBool
        FontNameChkNS.Checked = ncf.FontSettings.FontNameBool
        FontSizeChkNS.Checked = ncf.FontSettings.FontSizeBool
        FontColorChkNS.Checked = ncf.FontSettings.FontColorBool
        FontBoldChkNS.Checked = ncf.FontSettings.FontBoldBool
        FontItalicChkNS.Checked = ncf.FontSettings.FontItalicBool
        RowHeightChkNS.Checked = ncf.OtherSettings.rowHeightBool
        ColWidthChkNS.Checked = ncf.OtherSettings.colwidthBool

        NumberFormatNSTB.Text = ncf.NumberFormat
        HANSCB.Text = ncf.AlignSettings.Horizontal
        VANSCB.Text = ncf.AlignSettings.Vertical
        FontNameNSCB.Text = ncf.FontSettings.FontName
        FontSizeNSCB.Text = ncf.FontSettings.FontSize
        ' FromArgb with three arguments gives an opaque colour (alpha 255), whatever the swatch's
        ' alpha was before.
        FontColorNSCB.BackColor = Color.FromArgb(ncf.FontSettings.FontColor.R,
                                                 ncf.FontSettings.FontColor.G,
                                                 ncf.FontSettings.FontColor.B)
        FontBoldYesNS.Checked = ncf.FontSettings.FontBold
        FontItalicYesNS.Checked = ncf.FontSettings.FontItalic
        RowHeightNSNB.Value = ncf.OtherSettings.rowHeight
        ColWidthNSNB.Value = ncf.OtherSettings.colwidth
        'free up
        ncf = Nothing

        ' The panel is visible only for the first entry, which matches RememberPriorProperties
        ' reading the gridlines choice back only when the prior index is 0.
        If NewSheetCB.SelectedIndex <> 0 Then
            TableLayoutPanel45.Visible = False
        Else
            TableLayoutPanel45.Visible = True
        End If

        ' gridLines is a single value on sheetSettings, not part of any cf entry, so it is
        ' reloaded on every switch.
        GridlinesNSYes.Checked = newNS.sheetSettings.gridLines
    End Sub
    ''' <summary>
    ''' Mirrors the field copy in the save handler but targets the entry at selIndxPriorNS, so it
    ''' must run before that index is overwritten or the edits land in the wrong entry.
    ''' </summary>
    Private Sub RememberPriorProperties()
        'newcustomformats
        Dim ncf As CustomFormat = newNS.sheetSettings.cf(selIndxPriorNS)

        ncf.NumberFormatBool = NumberFormatChkNS.Checked
        ncf.AlignSettings.HorizontalBool = HAChkNS.Checked
        ncf.AlignSettings.VerticalBool = VAChkNS.Checked
        ncf.FontSettings.FontNameBool = FontNameChkNS.Checked
        ncf.FontSettings.FontSizeBool = FontSizeChkNS.Checked
        ncf.FontSettings.FontColorBool = FontColorChkNS.Checked
        ncf.FontSettings.FontBoldBool = FontBoldChkNS.Checked
        ncf.FontSettings.FontItalicBool = FontItalicChkNS.Checked
        ncf.OtherSettings.rowHeightBool = RowHeightChkNS.Checked
        ncf.OtherSettings.colwidthBool = ColWidthChkNS.Checked

        ncf.NumberFormat = NumberFormatNSTB.Text
        ncf.AlignSettings.Horizontal = HANSCB.Text
        ncf.AlignSettings.Vertical = VANSCB.Text
        ncf.FontSettings.FontName = FontNameNSCB.Text
        ncf.FontSettings.FontSize = FontSizeNSCB.Text
        ncf.FontSettings.FontColor.R = FontColorNSCB.BackColor.R
        ncf.FontSettings.FontColor.G = FontColorNSCB.BackColor.G
        ncf.FontSettings.FontColor.B = FontColorNSCB.BackColor.B
        ncf.FontSettings.FontBold = FontBoldYesNS.Checked
        ncf.FontSettings.FontItalic = FontItalicYesNS.Checked
        ncf.OtherSettings.rowHeight = RowHeightNSNB.Value
        ncf.OtherSettings.colwidth = ColWidthNSNB.Value

        ' The gridlines choice is read only when leaving entry 0, the only entry for which its
        ' panel is shown.
        If selIndxPriorNS = 0 Then newNS.sheetSettings.gridLines = GridlinesNSYes.Checked
    End Sub
    ''' <summary>
    ''' Populate runs before the index is recorded. For example, going from entry 0 to entry 2
    ''' writes the controls into cf(0), loads cf(2), then sets selIndxPriorNS to 2.
    ''' </summary>
    Private Sub NewSheetCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NewSheetCB.SelectedIndexChanged
        PopulateNewSheetCB()
        selIndxPriorNS = NewSheetCB.SelectedIndex

        ' Button6 is disabled while the first entry is selected and enabled for any other index.
        If NewSheetCB.SelectedIndex = 0 Then
            Button6.Enabled = False
            Exit Sub
        Else
            Button6.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Each of these check boxes only shows or hides the panel holding its settings.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles ApplyChangesChartsFill.CheckedChanged
        chartsFillPanel.Visible = ApplyChangesChartsFill.Checked
    End Sub
    Private Sub CheckBox2_CheckedChanged_1(sender As Object, e As EventArgs) Handles ApplyChangesChartsOutline.CheckedChanged
        chartsOutlinePanel.Visible = ApplyChangesChartsOutline.Checked
    End Sub
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles ApplyChangesChartsMajorGrid.CheckedChanged
        Panel38.Visible = ApplyChangesChartsMajorGrid.Checked
    End Sub
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles ApplyChangesChartsMinorGrid.CheckedChanged
        Panel40.Visible = ApplyChangesChartsMinorGrid.Checked
    End Sub
    ''' <summary>
    ''' The child panel is shown only when the element option is checked and RemoveElement is
    ''' unchecked; unchecking the option hides both panels.
    ''' </summary>
    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles ApplyChangesChartsElement.CheckedChanged
        chartsAddElementPanel.Visible = ApplyChangesChartsElement.Checked
        'display relevant children panel
        If ApplyChangesChartsElement.Checked = True Then
            If RemoveElement.Checked = False Then
                Panel_ChartPropertiesExclGridlines.Visible = True
            Else
                Panel_ChartPropertiesExclGridlines.Visible = False
            End If
        Else
            'hide other 
            Panel_ChartPropertiesExclGridlines.Visible = False

        End If
    End Sub
    ''' <summary>
    ''' Toggles the panel, then picks the arrow image from the panel's new visibility so the two
    ''' stay in step.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles MajorGridChart.Click
        Panel47.Visible = Not Panel47.Visible
        MajorGridChart.Image = GetArrowImage(Panel47.Visible)
    End Sub
    Private Sub fontBoldChk_CheckedChanged(sender As Object, e As EventArgs) Handles fontBoldChk.CheckedChanged
    End Sub
    Private Sub FontColorChkNS_CheckedChanged(sender As Object, e As EventArgs) Handles FontColorChkNS.CheckedChanged
    End Sub
    Private Sub RowHeightChkNS_CheckedChanged(sender As Object, e As EventArgs) Handles RowHeightChkNS.CheckedChanged
    End Sub
    Private Sub chartsHeightChk_CheckedChanged(sender As Object, e As EventArgs) Handles chartsHeightChk.CheckedChanged
    End Sub
    Private Sub minorGridlinesDashstyleChk_CheckedChanged(sender As Object, e As EventArgs) Handles minorGridlinesDashstyleChk.CheckedChanged
    End Sub
    ''' <summary>
    ''' Same toggle pattern as above, for the chart text panel.
    ''' </summary>
    Private Sub Button1_Click_2(sender As Object, e As EventArgs) Handles Button1.Click
        chartsTextPanel.Visible = Not chartsTextPanel.Visible
        Button1.Image = GetArrowImage(chartsTextPanel.Visible)
    End Sub
    ''' <summary>
    ''' Global shortcuts are tested first, so Shift+H, G, X and W act on every tab. keyData must
    ''' match exactly, so a press with Ctrl or Alt also held falls through. Returning True marks the
    ''' key as handled, so it does not reach the focused control.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = (Keys.Shift Or Keys.H) Then

            ExplainButton.PerformClick()

            Return True

        ElseIf keyData = (Keys.Shift Or Keys.G) Then

            GoToWSButton.PerformClick()
            Return True

        ElseIf keyData = (Keys.Shift Or Keys.X) Then

            ShowShortcutsButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.W) Then

            TabControl1.Focus()
            Return True
        End If

        ' Only the selected tab page of a TabControl is visible, so at most one of the per-tab
        ' blocks below acts on a key.
        If TabPage3.Visible Then
            If keyData = (Keys.Shift Or Keys.D5) Then

                importProfileButton.PerformClick()
                Return True

            ElseIf keyData = (Keys.Shift Or Keys.D1) Then

                setActiveProfileButton.PerformClick()
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D6) Then

                exportProfileButton.PerformClick()
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D3) Then

                copyProfileButton.PerformClick()
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D2) Then

                deleteProfilButton.PerformClick()
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D) AndAlso Not ActiveProfileCB.DroppedDown Then

                ActiveProfileCB.Focus()
                ActiveProfileCB.DroppedDown = True
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D) AndAlso ActiveProfileCB.DroppedDown Then
                ActiveProfileCB.Focus()
                ActiveProfileCB.DroppedDown = False
                Return True
            End If
        End If

        If TabPage1.Visible = True Then
            ' On this tab Shift+E moves focus to the tool strip and Shift+C fills the controls
            ' from the cell via FromCell_Button.
            If keyData = (Keys.Shift Or Keys.E) Then

                ToolStrip1.Focus()
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.C) Then

                FromCell_Button.PerformClick()
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D) AndAlso Not customFormatTypeCB.DroppedDown Then

                customFormatTypeCB.Focus()
                customFormatTypeCB.DroppedDown = True
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.S) Then

                UpdateButton.PerformClick()
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D) AndAlso customFormatTypeCB.DroppedDown Then
                customFormatTypeCB.Focus()
                customFormatTypeCB.DroppedDown = False

                Return True

            ElseIf keyData = (Keys.Shift Or Keys.F) AndAlso Not saveAsCB.DroppedDown Then

                saveAsCB.Focus()
                saveAsCB.DroppedDown = True
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.F) AndAlso saveAsCB.DroppedDown Then
                saveAsCB.Focus()
                saveAsCB.DroppedDown = False
                Return True

            End If
        End If

        ' The chart tab repeats the cell tab's key layout with the chart controls, so the same
        ' keys mean the same actions there.
        If TabPage5.Visible = True Then
            If keyData = (Keys.Shift Or Keys.E) Then

                ToolStrip2.Focus()
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.C) Then

                populateFromChartButton.PerformClick()
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D) AndAlso Not changeChartFormatTypeCB.DroppedDown Then

                changeChartFormatTypeCB.Focus()
                changeChartFormatTypeCB.DroppedDown = True
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.S) Then

                Button2.PerformClick()
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D) AndAlso changeChartFormatTypeCB.DroppedDown Then
                changeChartFormatTypeCB.Focus()
                changeChartFormatTypeCB.DroppedDown = False

                Return True

            ElseIf keyData = (Keys.Shift Or Keys.F) AndAlso Not saveChartsCB.DroppedDown Then

                saveChartsCB.Focus()
                saveChartsCB.DroppedDown = True
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.F) AndAlso saveChartsCB.DroppedDown Then
                saveChartsCB.Focus()
                saveChartsCB.DroppedDown = False

                Return True

            End If
        End If

        ' On the new-sheet tab Shift+D toggles NewSheetCB and Shift+S triggers the save handler
        ' above through SaveNSFormats.
        If TabPage4.Visible = True Then
            If keyData = (Keys.Shift Or Keys.D) AndAlso Not NewSheetCB.DroppedDown Then

                NewSheetCB.Focus()
                NewSheetCB.DroppedDown = True
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D) AndAlso NewSheetCB.DroppedDown Then
                NewSheetCB.Focus()
                NewSheetCB.DroppedDown = False

                Return True
            ElseIf keyData = (Keys.Shift Or Keys.S) Then

                SaveNSFormats.PerformClick()
                Return True
            End If
        End If

        ' Only Shift+D is mapped on this tab, toggling ifErrorCB's drop-down.
        If TabPage2.Visible = True Then
            If keyData = (Keys.Shift Or Keys.D) AndAlso Not ifErrorCB.DroppedDown Then
                ifErrorCB.Focus()
                ifErrorCB.DroppedDown = True
                Return True
            ElseIf keyData = (Keys.Shift Or Keys.D) AndAlso ifErrorCB.DroppedDown Then
                ifErrorCB.Focus()
                ifErrorCB.DroppedDown = False

                Return True
            End If

        End If

        ' Any key not matched above gets the base form's normal handling.
        Return MyBase.ProcessCmdKey(msg, keyData)



    End Function
    ''' <summary>
    ''' The click only calls ChangeFocustoWS_WindowsForm, so Shift+G and the button behave the same.
    ''' </summary>
    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocustoWS_WindowsForm()
    End Sub
    ''' <summary>
    ''' Hands the tooltip state, the control and text collections and disposeTimer to
    ''' ShortCutsToolTipsMain, which drives the shortcut tooltips.
    ''' </summary>
    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub
    ''' <summary>
    ''' Clears every tooltip in controlTooltips, resets tooltipsVisible and stops the timer, so each
    ''' showing of the shortcuts ends after a single tick.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        ' Dispose of active tooltips after the specified time
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

End Class
