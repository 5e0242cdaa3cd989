' Runs the profile and format-customization side of a settings form: switching, copying, deleting,
' exporting and importing user profiles, and showing one editing panel at a time for cell and
' chart formats. Choosing a profile in ActiveProfileCB sets Globals.ThisAddIn.activeProfileName
' and calls DoStuff, which loads that profile's custom formats, chart styles and other settings
' into the add-in's active fields, refreshes the controls and saves the name to My.Settings.
' Profile names are kept in Globals.ThisAddIn.UserProfiles, ListView1 and ActiveProfileCB
' together, and code reads the list view row at the combo's SelectedIndex, so all three must hold
' the names in the same order. Changes that alter profiles are followed by SaveJsonFormats. Option
' Compare Text makes plain string comparisons such as = "Default" and prevName <>
' activeProfileName case-insensitive.
Option Compare Text
Option Explicit On

Imports System.IO
Imports Newtonsoft.Json

Partial Public Class FormatSettings
    Inherits System.Windows.Forms.Form

#Region "Profile Managment"

    ''' <summary>
    ''' Calls PopUserFormFromCustomFormatChange first, then copies the flags of the custom format
    ''' stored under selInd in the active profile onto the checkboxes. selInd must be a key in
    ''' activeProfileCustomFormats, so the active collections must already point at the right
    ''' profile before this runs.
    ''' </summary>
    Private Sub UpdateFormat()
        PopUserFormFromCustomFormatChange()

        Dim custFormat As CustomFormat = Globals.ThisAddIn.activeProfileCustomFormats(selInd)


        ' Each section's change flag drives that section's main checkbox, and NumberFormatBool
        ' does the same for number format.
        FillChk.Checked = custFormat.FillSettings.change
        OutlineTopChk.Checked = custFormat.BorderSettingsTop.change
        OutlineBottomChk.Checked = custFormat.BorderSettingsBottom.change
        OutlineLeftChk.Checked = custFormat.BorderSettingsLeft.change
        OutlineRightChk.Checked = custFormat.BorderSettingsRight.change
        NumberFormatChk.Checked = custFormat.NumberFormatBool


        AlignHChk.Checked = custFormat.AlignSettings.HorizontalBool
        AlignIndChk.Checked = custFormat.AlignSettings.IndentBool
        AlignVChk.Checked = custFormat.AlignSettings.VerticalBool
        AlignWTChk.Checked = custFormat.AlignSettings.WrapTextBool
        AlignShrinkToFitChk.Checked = custFormat.AlignSettings.ShrinkToFitBool
        AlignOrientationChk.Checked = custFormat.AlignSettings.OrientationDegreesBool
        AlignOrientVChk.Checked = custFormat.AlignSettings.OrientationVerticalBool

        FontNameChk.Checked = custFormat.FontSettings.FontNameBool
        fontBoldChk.Checked = custFormat.FontSettings.FontBoldBool
        FontItalicChk.Checked = custFormat.FontSettings.FontItalicBool
        FontUnderlineChk.Checked = custFormat.FontSettings.FontUnderlineBool
        FontSizeChk.Checked = custFormat.FontSettings.FontSizeBool
        FontColorChk.Checked = custFormat.FontSettings.FontColorBool
        FontEffectsChk.Checked = custFormat.FontSettings.FontEffectsBool

        ' For each border side and for fill there are three checkboxes, and Remove is derived from
        ' the other two: it is checked only when changeIfExists and addItem are both False. For
        ' example, changeIfExists False and addItem True gives Remove False, and both False gives
        ' Remove True.
        OutlineTopChangeChk.Checked = custFormat.BorderSettingsTop.changeIfExists
        OutlineTopHasItemChk.Checked = custFormat.BorderSettingsTop.addItem
        OutlineTopRemoveChk.Checked = Not (custFormat.BorderSettingsTop.changeIfExists OrElse custFormat.BorderSettingsTop.addItem)

        OutlineBottomChangeChk.Checked = custFormat.BorderSettingsBottom.changeIfExists
        OutlineBottomHasItemChk.Checked = custFormat.BorderSettingsBottom.addItem
        OutlineBottomRemoveChk.Checked = Not (custFormat.BorderSettingsBottom.changeIfExists OrElse custFormat.BorderSettingsBottom.addItem)


        OutlineLeftChangeChk.Checked = custFormat.BorderSettingsLeft.changeIfExists
        OutlineLeftHasItemChk.Checked = custFormat.BorderSettingsLeft.addItem
        OutlineLeftRemoveChk.Checked = Not (custFormat.BorderSettingsLeft.changeIfExists OrElse custFormat.BorderSettingsLeft.addItem)

        OutlineRightChangeChk.Checked = custFormat.BorderSettingsRight.changeIfExists
        OutlineRightHasItemChk.Checked = custFormat.BorderSettingsRight.addItem
        OutlineRightRemoveChk.Checked = Not (custFormat.BorderSettingsRight.changeIfExists OrElse custFormat.BorderSettingsRight.addItem)


        OutlineTopColorChk.Checked = custFormat.BorderSettingsTop.ColorBool
        OutlineTopStyleChk.Checked = custFormat.BorderSettingsTop.StyleBool

        OutlineBottomColorChk.Checked = custFormat.BorderSettingsBottom.ColorBool
        OutlineBottomStyleChk.Checked = custFormat.BorderSettingsBottom.StyleBool

        OutlineLeftColorChk.Checked = custFormat.BorderSettingsLeft.ColorBool
        OutlineLeftStyleChk.Checked = custFormat.BorderSettingsLeft.StyleBool

        OutlineRightColorChk.Checked = custFormat.BorderSettingsRight.ColorBool
        OutlineRightStyleChk.Checked = custFormat.BorderSettingsRight.StyleBool

        FillChangeChk.Checked = custFormat.FillSettings.changeIfExists
        FillHasItemChk.Checked = custFormat.FillSettings.addItem
        FillRemoveChk.Checked = Not (custFormat.FillSettings.changeIfExists OrElse custFormat.FillSettings.addItem)
        FillColorChk.Checked = custFormat.FillSettings.ColorBool
        FillPatternColorChk.Checked = custFormat.FillSettings.PatternColorBool
        FillPatternStyleChk.Checked = custFormat.FillSettings.PatternStyleBool

        ' Row height, column width and the row and column outline levels are read from
        ' OtherSettings, not from a section object.
        rowHeightChk.Checked = custFormat.OtherSettings.rowHeightBool
        colWidthChk.Checked = custFormat.OtherSettings.colwidthBool
        OutlineGroupsRow_Chk.Checked = custFormat.OtherSettings.rowoutlinelevelBool
        OutlineGroupsCol_Chk.Checked = custFormat.OtherSettings.colOutlineLevelBool


        changeRowChk.Checked = custFormat.OtherSettings.changeRowBool
        changeColChk.Checked = custFormat.OtherSettings.changeColBool
        changeIndChk.Checked = custFormat.OtherSettings.changeIndBool


    End Sub

    Private Sub TabPage2_Click(sender As Object, e As EventArgs) Handles TabPage2.Click

    End Sub

    ''' <summary>
    ''' Despite its name, this handler is attached to Validated, so it runs each time the combo is
    ''' validated on losing focus, even if the text did not change. It saves the text as the active
    ''' profile's IFERROR term, writes the JSON and confirms. Any exception is caught and dropped
    ''' without a message.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ifErrorCB.Validated
        Try
            Dim errorterm = ifErrorCB.Text()
            Globals.ThisAddIn.activeProfileOtherSettings.ifErrorTerm = errorterm
            SaveJsonFormats()
            ShowCompletedMessageBox("Completed! The error message of the 'Add IFERROR to Formula' tool has been updated to:" & TwoLines() & errorterm, "Error Output Updated", Owner)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' isloaded stops this from running while the form fills its controls. Changes raised while the
    ''' list is dropped down are ignored, and the Enter key handler below can still commit the
    ''' current selection.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ActiveProfileCB.SelectedIndexChanged
        If isloaded And Not ActiveProfileCB.DroppedDown Then
            Globals.ThisAddIn.activeProfileName = ActiveProfileCB.SelectedItem
            DoStuff()
        End If

    End Sub

    ''' <summary>
    ''' Only Enter commits; other keys leave the active profile unchanged.
    ''' </summary>
    Private Sub CB4Keydown(sender As Object, e As KeyEventArgs) Handles ActiveProfileCB.KeyDown
        If e.KeyData = Keys.Enter Then
            Globals.ThisAddIn.activeProfileName = ActiveProfileCB.SelectedItem
            DoStuff()
        End If
    End Sub

    ''' <summary>
    ''' Reloads only when the chosen name differs from prevName, so when both the index-change and
    ''' Enter handlers reach this point the swap, the message and the settings save run once. The
    ''' comparison is case-insensitive under Option Compare Text. Reselecting the active row in
    ''' ListView1 at the end runs on every call.
    ''' </summary>
    Private Sub DoStuff()
        If prevName <> Globals.ThisAddIn.activeProfileName Then

            ' The three active fields are set before UpdateFormat and the other refresh calls,
            ' because those read the active profile's data through them.
            Globals.ThisAddIn.activeProfileCustomFormats = Globals.ThisAddIn.UserProfiles(Globals.ThisAddIn.activeProfileName).CustomFormatData
            Globals.ThisAddIn.activeProfileChartFormats = Globals.ThisAddIn.UserProfiles(Globals.ThisAddIn.activeProfileName).ChartStyles
            Globals.ThisAddIn.activeProfileOtherSettings = Globals.ThisAddIn.UserProfiles(Globals.ThisAddIn.activeProfileName).CustomOtherSetting


            UpdateFormat()
            PopulateFunctionalSettings()
            CB24DoStuff()

            ' The two type combos' selected indices are kept across PopulateCBCellsandCharts and
            ' written back afterwards, so the same slot stays selected under the new profile.
            Dim index1 = customFormatTypeCB.SelectedIndex
            Dim index2 = changeChartFormatTypeCB.SelectedIndex

            PopulateCBCellsandCharts()

            customFormatTypeCB.SelectedIndex = index1
            changeChartFormatTypeCB.SelectedIndex = index2

            SymbolsCB.SelectedIndex = 0


            ' Under Option Compare Text this also matches "default" or "DEFAULT". The Default
            ' profile gets its IFERROR combo and Symbols save button disabled and Label1 shown.
            If Globals.ThisAddIn.activeProfileName = "Default" Then
                ifErrorCB.Enabled = False
                SymbolsSaveButton.Enabled = False
                Label1.Visible = True
                ShowCompletedMessageBox("The user profile '" & Globals.ThisAddIn.activeProfileName & "' is now active." & Environment.NewLine & Environment.NewLine &
                                    "Changes to the default profile are not possible. Please create a copy of the default profile should you wish to customize it.", "Active Profile Changed", Owner)


            Else

                ifErrorCB.Enabled = True
                SymbolsSaveButton.Enabled = True
                Label1.Visible = False

                ShowCompletedMessageBox("The user profile '" & Globals.ThisAddIn.activeProfileName & "' is now active." & TwoLines() &
                                        "All customizations, including Formats, Chart Formats, IFERROR output, and Symbols, will now be applied based on this profile." & TwoLines() &
                                    "This includes formats applied by the 'Convert PivotTable', 'Add Subtotal Lines', and 'Create Bridge Chart' features.", "Active Profile Changed", Owner)
            End If


            ' prevName is set only after the refresh, so the guard above treats this name as
            ' already loaded from now on.
            ChangeListViewItemColor(ListView1, ActiveProfileCB.SelectedIndex, Color.LightBlue)
            prevName = Globals.ThisAddIn.activeProfileName

            ' The active name is written to user settings and saved at once.
            My.Settings.activeProfilName = prevName
            My.Settings.Save()
        End If

        ListView1.Focus()
        ' Clears every selection, then focuses and selects the row at the combo's index. This
        ' relies on ListView1 and ActiveProfileCB listing profiles in the same order.
        For Each item In ListView1.Items
            item.selected = False
        Next
        ListView1.Items(ActiveProfileCB.SelectedIndex).Focused = True
        ListView1.Items(ActiveProfileCB.SelectedIndex).Selected = True

    End Sub

    ''' <summary>
    ''' SaveJsonFormats runs whenever an item is selected, including when DeleteSelectedProfile
    ''' refused and returned early.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles deleteProfilButton.Click
        If CheckIfItemSelectedListview(ListView1) Then
            DeleteSelectedProfile()
            SaveJsonFormats()
        End If
    End Sub

    ''' <summary>
    ''' Works on the first selected row. The Default profile and the active profile are refused
    ''' using an ordinal, case-insensitive comparison. Otherwise the name is removed from the
    ''' profile store, the combo and the list view, so the three stay aligned.
    ''' </summary>
    Private Sub DeleteSelectedProfile()
        Dim profileName As String = ListView1.SelectedItems(0).Text

        If profileName.Equals("Default", StringComparison.OrdinalIgnoreCase) Then
            ShowWarningBox("You cannot delete the 'Default' profile.", "Default Profile", Owner)
            Return
        End If

        If profileName.Equals(Globals.ThisAddIn.activeProfileName, StringComparison.OrdinalIgnoreCase) Then
            ShowWarningBox("You cannot delete the active profile." & TwoLines() & "Activate another profile first.", "Active Profile", Owner)
            Return
        End If

        Globals.ThisAddIn.UserProfiles.Remove(profileName)
        ActiveProfileCB.Items.Remove(profileName)
        ListView1.Items.Remove(ListView1.SelectedItems(0))
        ShowCompletedMessageBox("Profile '" & profileName & "' has been deleted.", "Profile Deleted", Owner)
    End Sub

    ''' <summary>
    ''' Copies the selected profile under a new name. The count check allows a copy while
    ''' UserProfiles holds 5 or fewer entries: with 5 the copy makes 6, and with 6 it is refused.
    ''' </summary>
    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles copyProfileButton.Click
        Try
            If CheckIfItemSelectedListview(ListView1) = False Then Exit Sub

            'Limit number of created profiles
            If Globals.ThisAddIn.UserProfiles.Count > 5 Then
                ShowWarningBox("You cannot create more than 5 custom profiles.", "Too Many Profiles", Owner)
                Exit Sub
            End If

            Dim newName As String = "Copy of " & ListView1.SelectedItems(0).Text

            ' The form is sent back while Excel's InputBox is open and brought forward again
            ' afterwards. The default text is "Copy of " plus the selected name.
            Me.SendToBack()
            Dim userChoice As Object = Globals.ThisAddIn.Application.InputBox("Choose a name for the new profile.", "Profile Name", newName, Me.Left, Me.Top)
            Me.BringToFront()

            ' Excel's InputBox returns the Boolean False on Cancel. CStr(False) is "False", which
            ' is not empty, so the TypeOf check is what catches Cancel. An empty name is also
            ' rejected.
            If String.IsNullOrEmpty(CStr(userChoice)) OrElse TypeOf userChoice Is Boolean Then Exit Sub

            If Globals.ThisAddIn.UserProfiles.ContainsKey(userChoice) Then
                ShowWarningBox("A profile with this name already exists." & TwoLines() & "Choose a different name.", "Name Already Exists", Owner)
                Exit Sub
            End If

            Dim profile As ThisAddIn.UserProfileFormat = Globals.ThisAddIn.UserProfiles(ListView1.SelectedItems(0).Text)
            Dim newFormat As New ThisAddIn.UserProfileFormat

            ' Custom formats are re-keyed 0, 1, 2 and so on in the order the source dictionary
            ' yields them, so source keys 3 and 7 become 0 and 1. Each entry, each chart style and
            ' the other settings are built as new objects from the source ones.
            Dim counter As Int32 = 0
            For Each sourceFormat In profile.CustomFormatData.Values
                newFormat.CustomFormatData.Add(counter, New CustomFormat(sourceFormat))
                counter += 1
            Next

            For Each sourceChartFormat In profile.ChartStyles
                newFormat.ChartStyles.Add(New CustomChartFormat(sourceChartFormat))
            Next

            newFormat.CustomOtherSetting = New _9ZZ_CustomSettings(profile.CustomOtherSetting)

            ' The new name is appended to the store, the list view and the combo in the same step,
            ' which keeps the list view and combo aligned by index as DoStuff requires.
            Globals.ThisAddIn.UserProfiles.Add(userChoice, newFormat)
            ListView1.Items.Add(userChoice)
            ActiveProfileCB.Items.Add(userChoice)
            SaveJsonFormats()

            If MessageBox.Show("Profile '" & userChoice & "' has been created." & TwoLines() & "Do you want to set it as Active Profile?", "Activate New Profile?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Setting SelectedItem raises SelectedIndexChanged, so activation goes through the
                ' normal combo handler and DoStuff.
                ActiveProfileCB.SelectedItem = userChoice
            End If

        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try
    End Sub

    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles exportProfileButton.Click
        If CheckIfItemSelectedListview(ListView1) = False Then Exit Sub

        ExportCurrentProfileToFile()
    End Sub
    ''' <summary>
    ''' Serializes the selected profile to indented JSON before the dialog opens. The profile name
    ''' is the default file name, and DefaultExt adds .json when the user types no extension. Cancel
    ''' writes nothing, and File.WriteAllText overwrites an existing file.
    ''' </summary>
    Sub ExportCurrentProfileToFile()
        Dim profileName As String = ListView1.SelectedItems(0).Text
        Dim jsonData As String = JsonConvert.SerializeObject(Globals.ThisAddIn.UserProfiles(profileName), Formatting.Indented)

        Using sfd As New SaveFileDialog()
            sfd.Filter = "JSON Files (*.json)|*.json|All Files (*.*)|*.*"
            sfd.DefaultExt = "json"
            sfd.Title = "Save Current Profile"
            sfd.FileName = profileName

            If sfd.ShowDialog() = DialogResult.OK Then
                File.WriteAllText(sfd.FileName, jsonData)
                ShowCompletedMessageBox("Completed! The profile has been exported.", "Completed", Owner)
            End If
        End Using
    End Sub
#End Region

#Region "Format Customization Controls"


    ''' <summary>
    ''' Hides all eight cell-format panels so that a toolbar button can then show just its own
    ''' panel.
    ''' </summary>
    Private Sub HideAllPanel()
        numberFormatPanel.Visible = False
        alignmentPanel.Visible = False
        outlinePanel.Visible = False
        fontPanel.Visible = False
        sizePanel.Visible = False
        outlineGroupPanel.Visible = False
        relativePanel.Visible = False
        fillPanel.Visible = False

    End Sub

    ''' <summary>
    ''' Returns all eight cell toolbar buttons to the system colour before one is highlighted.
    ''' </summary>
    Private Sub ResetButtonColorsCells()

        ToolStripButton1.BackColor = SystemColors.Control
        ToolStripButton2.BackColor = SystemColors.Control
        ToolStripButton3.BackColor = SystemColors.Control
        ToolStripButton4.BackColor = SystemColors.Control
        ToolStripButton5.BackColor = SystemColors.Control
        ToolStripButton6.BackColor = SystemColors.Control
        ToolStripButton7.BackColor = SystemColors.Control
        ToolStripButton8.BackColor = SystemColors.Control
    End Sub


    ''' <summary>
    ''' Besides resetting the chart toolbar colours, this also hides Label60.
    ''' </summary>
    Private Sub ResetButtonColorsCharts()

        Label60.Visible = False
        chartAreaStrip.BackColor = SystemColors.Control
        chartPlotStrip.BackColor = SystemColors.Control
        chartTitleStrip.BackColor = SystemColors.Control
        legendButton.BackColor = SystemColors.Control
        ToolStripDropDownButton1.BackColor = SystemColors.Control
        ToolStripDropDownButton2.BackColor = SystemColors.Control
        ToolStripDropDownButton3.BackColor = SystemColors.Control
        gridlinesPrimaryVertical.BackColor = SystemColors.Control
        gridlinesSecondaryVertical.BackColor = SystemColors.Control
        gridlinesPrimaryHorizontal.BackColor = SystemColors.Control
        gridlinesSecondaryHorizontal.BackColor = SystemColors.Control
        verticalPrimaryTitleButton.BackColor = SystemColors.Control
        verticalSecondaryTitleButton.BackColor = SystemColors.Control
        horzintalSecondaryTitleButton.BackColor = SystemColors.Control
        horizontalPrimaryTitleButton.BackColor = SystemColors.Control
        verticalPrimary.BackColor = SystemColors.Control
        horizontalSecondaryButton.BackColor = SystemColors.Control
        verticalSecondaryButton.BackColor = SystemColors.Control
        horizontalPrimaryButton.BackColor = SystemColors.Control

    End Sub
    ''' <summary>
    ''' Each cell toolbar button follows the same order: reset all button colours, highlight itself,
    ''' hide all panels, then flip its own panel. Because HideAllPanel has just hidden it, Not
    ''' Visible always gives True, so clicking the same button again keeps the panel open.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ResetButtonColorsCells()

        ToolStripButton1.BackColor = System.Drawing.Color.LightBlue
        HideAllPanel()
        numberFormatPanel.Visible = Not numberFormatPanel.Visible

    End Sub

    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ResetButtonColorsCells()

        ToolStripButton2.BackColor = System.Drawing.Color.LightBlue
        HideAllPanel()
        alignmentPanel.Visible = Not alignmentPanel.Visible
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        ResetButtonColorsCells()

        ToolStripButton6.BackColor = System.Drawing.Color.LightBlue
        HideAllPanel()
        fontPanel.Visible = Not fontPanel.Visible

    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        ResetButtonColorsCells()

        ToolStripButton5.BackColor = System.Drawing.Color.LightBlue
        HideAllPanel()
        outlinePanel.Visible = Not outlinePanel.Visible
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ResetButtonColorsCells()

        ToolStripButton4.BackColor = System.Drawing.Color.LightBlue
        HideAllPanel()
        fillPanel.Visible = Not fillPanel.Visible
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ResetButtonColorsCells()

        ToolStripButton3.BackColor = System.Drawing.Color.LightBlue
        HideAllPanel()
        outlineGroupPanel.Visible = Not outlineGroupPanel.Visible
    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        ResetButtonColorsCells()

        ToolStripButton7.BackColor = System.Drawing.Color.LightBlue
        HideAllPanel()
        sizePanel.Visible = Not sizePanel.Visible

    End Sub

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        ResetButtonColorsCells()

        ToolStripButton8.BackColor = System.Drawing.Color.LightBlue
        HideAllPanel()
        relativePanel.Visible = Not relativePanel.Visible
    End Sub

    ''' <summary>
    ''' Disables delete for the Default row. Under Option Compare Text that includes any letter
    ''' case. A row must be selected before this is called.
    ''' </summary>
    Private Sub DefaultControls()
        If ListView1.SelectedItems(0).Text = "Default" Then
            deleteProfilButton.Enabled = False

        Else
            deleteProfilButton.Enabled = True

        End If

    End Sub

#End Region

#Region "Import profile"
    ''' <summary>
    ''' After the add-in imports a profile, the active-profile combo is repopulated and the profiles
    ''' are saved to JSON.
    ''' </summary>
    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles importProfileButton.Click
        Globals.ThisAddIn.ImportProfile()
        PopulateActiveProfileCB()
        SaveJsonFormats()
    End Sub

#End Region

    Private Sub GroupBox6_Enter(sender As Object, e As EventArgs) Handles GroupBox6.Enter

    End Sub

    ''' <summary>
    ''' Setting the combo's Text to a listed name selects that entry, which raises
    ''' SelectedIndexChanged and activates the profile through DoStuff once the form is loaded. The
    ''' highlight then uses the combo's resulting index.
    ''' </summary>
    Private Sub Button4_Click_2(sender As Object, e As EventArgs) Handles setActiveProfileButton.Click
        If CheckIfItemSelectedListview(ListView1) = False Then Exit Sub

        ActiveProfileCB.Text = ListView1.SelectedItems(0).Text()
        ChangeListViewItemColor(ListView1, ActiveProfileCB.SelectedIndex, Color.LightBlue)
        ListView1.Focus()
    End Sub

    Private Sub GroupBox7_Enter(sender As Object, e As EventArgs) Handles GroupBox7.Enter

    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when the selection is cleared, leaving SelectedItems empty,
    ''' so this returns before DefaultControls reads item 0.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        DefaultControls()
    End Sub

    Private Sub ListView1_Resize(sender As Object, e As EventArgs) Handles ListView1.Resize
        ' Keeps the single column just under the control's width. For a width of 300, 300 × 0.99 =
        ' 297, which becomes the Integer column width.
        ListView1.Columns(0).Width = ListView1.Width * 0.99
    End Sub

    Private Sub Panel19_Paint(sender As Object, e As PaintEventArgs) Handles Panel19.Paint

    End Sub

    ''' <summary>
    ''' All closing cleanup goes through the shared routine, which is given the form and its tooltip
    ''' component.
    ''' </summary>
    Private Sub YourFormName_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' If ReturnChart yields Nothing, the handler exits before the Try block, so there is nothing
    ''' to release. Otherwise the chart's properties are read into myChart and every change flag is
    ''' cleared, so no property is applied until the user ticks it and saves. GridLines decides
    ''' whether the gridline controls or the active element's controls are shown. Finally releases
    ''' the COM chart object whether or not an error occurred.
    ''' </summary>
    Private Sub Button8_Click_1(sender As Object, e As EventArgs) Handles populateFromChartButton.Click

        Dim chartObject As Microsoft.Office.Interop.Excel.Chart = Nothing

        chartObject = ReturnChart(Globals.ThisAddIn.Application)
        If chartObject Is Nothing Then Exit Sub


        Try

            PopualateChartProperties(myChart, chartObject)
            SetChangeBooleanToFalse(myChart)
            If GridLines Then
                UnhideGridlineStuff()
            Else
                UnhideControls(activeElement)
            End If


            PopulateChartBoxes(activeElement)
            ShowCompletedMessageBox("Properties have been populated based on selected chart." & TwoLines() & "Don't forget to check the ones you want to include and click 'Save'.", "Format Properties Updated", Owner)
        Catch ex As Exception
            GeneralErrorBox(ex)

        Finally
            ReleaseComObjects(chartObject)

        End Try

    End Sub

    ''' <summary>
    ''' Clears every change or Bool flag on a chart format, leaving its values untouched. Title,
    ''' legend, axes, their major and minor grids and axis titles are skipped when they are Nothing.
    ''' The ChartArea and PlotArea flags are cleared without a null check.
    ''' </summary>
    Public Sub SetChangeBooleanToFalse(ByVal myChart As CustomChartFormat)

        If myChart IsNot Nothing Then
            ' Set change value to false by default
            myChart.ChartArea.PositionTopBool = False
            myChart.ChartArea.PositionLeftBool = False
            myChart.ChartArea.HeightBool = False
            myChart.ChartArea.WidthBool = False

            myChart.PlotArea.PositionTopBool = False
            myChart.PlotArea.PositionLeftBool = False
            myChart.PlotArea.HeightBool = False
            myChart.PlotArea.WidthBool = False


            ' Set change value to false by default
            If myChart.Title IsNot Nothing Then
                myChart.Title.change = False
            End If


            ' Set change value to false by default
            If myChart.ChartLegend IsNot Nothing Then
                myChart.ChartLegend.change = False
            End If

            ' Set change value to false by default
            If myChart.HorizontalPrimaryAxis.MajorGrid IsNot Nothing Then
                myChart.HorizontalPrimaryAxis.MajorGrid.change = False
            End If
            If myChart.VerticalPrimaryAxis.MajorGrid IsNot Nothing Then
                myChart.VerticalPrimaryAxis.MajorGrid.change = False
            End If
            If myChart.HorizontalSecondaryAxis.MajorGrid IsNot Nothing Then
                myChart.HorizontalSecondaryAxis.MajorGrid.change = False
            End If
            If myChart.VerticalSecondaryAxis.MajorGrid IsNot Nothing Then
                myChart.VerticalSecondaryAxis.MajorGrid.change = False
            End If

            If myChart.HorizontalPrimaryAxis.MinorGrid IsNot Nothing Then
                myChart.HorizontalPrimaryAxis.MinorGrid.change = False
            End If
            If myChart.VerticalPrimaryAxis.MinorGrid IsNot Nothing Then
                myChart.VerticalPrimaryAxis.MinorGrid.change = False
            End If
            If myChart.HorizontalSecondaryAxis.MinorGrid IsNot Nothing Then
                myChart.HorizontalSecondaryAxis.MinorGrid.change = False
            End If
            If myChart.VerticalSecondaryAxis.MinorGrid IsNot Nothing Then
                myChart.VerticalSecondaryAxis.MinorGrid.change = False
            End If


            ' Set change value to false by default
            If myChart.VerticalPrimaryAxis IsNot Nothing Then
                myChart.VerticalPrimaryAxis.change = False
            End If
            If myChart.HorizontalPrimaryAxis IsNot Nothing Then
                myChart.HorizontalPrimaryAxis.change = False
            End If
            If myChart.VerticalSecondaryAxis IsNot Nothing Then
                myChart.VerticalSecondaryAxis.change = False
            End If
            If myChart.HorizontalSecondaryAxis IsNot Nothing Then
                myChart.HorizontalSecondaryAxis.change = False
            End If


            ' Set change value to false by default
            If myChart.VerticalPrimaryAxisTitle IsNot Nothing Then
                myChart.VerticalPrimaryAxisTitle.change = False
            End If
            If myChart.HorizontalPrimaryAxisTitle IsNot Nothing Then
                myChart.HorizontalPrimaryAxisTitle.change = False
            End If
            If myChart.VerticalSecondaryAxisTitle IsNot Nothing Then
                myChart.VerticalSecondaryAxisTitle.change = False
            End If
            If myChart.HorizontalSecondaryAxisTitle IsNot Nothing Then
                myChart.HorizontalSecondaryAxisTitle.change = False
            End If
            ' The aspect-ratio, placement and hidden-data flags of the chart area are also
            ' cleared.
            myChart.ChartArea.LockAspectRatioBool = False
            myChart.ChartArea.PlacementBool = False
            myChart.ChartArea.ShowHiddenDataBool = False

        End If
    End Sub


    ''' <summary>
    ''' Resets the chart editor to a blank state by hiding every property panel and toolbar control
    ''' and disabling the size and position tables, before one element's controls are shown again.
    ''' </summary>
    Private Sub HideAllChartControls()
        ApplyChangesChartsElement.Visible = False
        chartsAddElementPanel.Visible = False
        chartsTextPanel.Visible = False
        chartsPosandSizeParentPanel.Visible = False
        chartsFontsParentPanel.Visible = False
        chartsFillParentPanel.Visible = False
        chartsOutlineParentPanel.Visible = False
        chartsOtherParentPanel.Visible = False
        chartsTickParentPanel.Visible = False
        chartsGridPanel.Visible = False
        chartsSizeTLP.Enabled = False
        chartsPosTLP.Enabled = False
        Panel_ChartPropertiesExclGridlines.Visible = False

        Button1.Visible = False
        PosAndSizeChart.Visible = False
        FontChart.Visible = False
        OutlineChart.Visible = False
        FillChart.Visible = False
        OtherChart.Visible = False
        MajorGridChart.Visible = False
        MinorGrid.Visible = False
        TickmarkChart.Visible = False

    End Sub

End Class
