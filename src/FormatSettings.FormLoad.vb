' Sets up the format settings form: on load it fills combo boxes from the active profile's cell
' formats, chart formats and symbols, and from lookup dictionaries keyed by display name, then
' picks default selections. Load order matters: the controls are filled before isloaded is set,
' and isloaded is set before the profile list is built, so the focus handler only edits profile
' names once loading is done. FromCell_Button reads one user-chosen Excel cell and
' reverse-looks-up each property in the same dictionaries to fill the controls. Option Compare
' Text makes string comparisons here case-insensitive, for example the "Default" checks and the
' rename check in UpdateSelectedItem.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel

Partial Public Class FormatSettings
    Inherits Form

    Private selInd As Integer = 0

    ''' <summary>
    ''' Accepts only whole numbers from minVal to maxVal inclusive and stores them in fontSize,
    ''' whatever ComboBox is passed. With the range 1 to 409, "409" is accepted, while "410" and
    ''' "12.5" are rejected because Integer.TryParse fails on "12.5".
    ''' </summary>
    Private Sub ValidateComboBoxInput(size As ComboBox, minVal As Integer, maxVal As Integer)
        Dim tempSize As Integer

        ' Attempt to parse the user input
        If Integer.TryParse(size.Text, tempSize) AndAlso tempSize >= minVal AndAlso tempSize <= maxVal Then
            ' If the user input is a valid number within the range, assign it to fontSize
            fontSize = tempSize
        Else
            ' If the user input is invalid, display an error message, revert to the previous valid value, and re-focus on the ComboBox
            MessageBox.Show($"Please enter a value between {minVal} and {maxVal}.")
            ' Restoring the text relies on fontSize still holding the last accepted value. Focus
            ' is moved back to the box rather than cancelling the Validating event.
            size.Text = fontSize.ToString()
            size.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Font size box is limited to 1 to 409 points.
    ''' </summary>
    Private Sub CfontSizeCB1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles fontSizeCB.Validating
        ValidateComboBoxInput(Me.fontSizeCB, 1, 409)
    End Sub
    Private customNumberFormat As String = ""
    ''' <summary>
    ''' Holds GroupBox1's height as it was at load, before any resize.
    ''' </summary>
    Private PreResize As Double = 0

    ''' <summary>
    ''' Stays False while the controls are being filled, so ComboBox1_LostFocus doesn't rename a
    ''' profile item during loading.
    ''' </summary>
    Private isloaded As Boolean = False
    Private Sub FormatSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        myChart = New CustomChartFormat
        Me.BackColor = Color.FromArgb(245, 245, 245)

        ' Captured before any control population, so it records the designer height.
        PreResize = GroupBox1.Height
        prevName = Globals.ThisAddIn.activeProfileName
        ' Must run before PopulateActiveProfileCB and the strip clicks, because it fills the lists
        ' those steps select from.
        InitialiseProperyControls()
        InitialiseArrows()
        ResetButtonColorsCells()

        ' Set before PopulateActiveProfileCB so that from this point on, focus leaving
        ' ActiveProfileCB commits edited text.
        isloaded = True
        PopulateActiveProfileCB()
        CB2DoStuff()
        CB24DoStuff()
        ' PerformClick raises each button's Click event as if the user had clicked it, so the
        ' initial view runs through the same handlers.
        ToolStripButton6.PerformClick()
        chartAreaStrip.PerformClick()

        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()
        ' Makes the single column span the list, less 5 pixels so it stays inside the control's
        ' border.
        ListView1.Columns(0).Width = ListView1.Width - 5

        ' Case-insensitive under Option Compare Text, so a profile named "default" also gets this
        ' treatment.
        If Globals.ThisAddIn.activeProfileName = "Default" Then
            Label1.Visible = True
            ifErrorCB.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the cell-format and chart-format lists, and the symbol list, from the active
    ''' profile, clearing them first so that repeated calls don't duplicate entries.
    ''' </summary>
    Private Sub PopulateCBCellsandCharts()
        Dim totalCustFormatNo As Integer = [Enum].GetValues(GetType(CustomFormatItem)).Length
        customFormatTypeCB.Items.Clear()
        saveAsCB.Items.Clear()
        For i = 0 To Globals.ThisAddIn.ActiveProfileCustomFormats.Count - 1
            ' The loop counter is converted to a String before it indexes
            ' ActiveProfileCustomFormats.
            Dim index As String = i
            ' Entries 10 through 20 get a "(renameable)" tag, and in the save list they are
            ' numbered i - 7. For example, i = 10 shows as "3: name" and i = 20 as "13: name".
            If i >= 10 AndAlso i <= 20 Then
                Dim j As Integer = i - 7
                customFormatTypeCB.Items.Add($"{Globals.ThisAddIn.ActiveProfileCustomFormats(index).customFormatName} (renameable)")
                saveAsCB.Items.Add($"{j}: {Globals.ThisAddIn.ActiveProfileCustomFormats(index).customFormatName}")
            Else
                customFormatTypeCB.Items.Add(Globals.ThisAddIn.ActiveProfileCustomFormats(index).customFormatName)
                saveAsCB.Items.Add(Globals.ThisAddIn.ActiveProfileCustomFormats(index).customFormatName)
            End If

        Next
        ' Only customFormatTypeCB gets this extra entry, so its index equals the count of profile
        ' formats. saveAsCB has no counterpart at that index.
        customFormatTypeCB.Items.Add("From Cell")
        changeChartFormatTypeCB.Items.Clear()
        saveChartsCB.Items.Clear()
        For i = 0 To Globals.ThisAddIn.ActiveProfileChartFormats.Count - 1
            changeChartFormatTypeCB.Items.Add(Globals.ThisAddIn.ActiveProfileChartFormats(i).chartFormatName)
            saveChartsCB.Items.Add(Globals.ThisAddIn.ActiveProfileChartFormats(i).chartFormatName)
        Next

        SymbolsCB.Items.Clear()
        For i = 0 To Globals.ThisAddIn.activeProfileOtherSettings.symbols.Count - 1
            SymbolsCB.Items.Add(Globals.ThisAddIn.activeProfileOtherSettings.symbols(i))
        Next
    End Sub
    ''' <summary>
    ''' Fills every property combo box and then sets its starting selection. Setting SelectedIndex =
    ''' 0 on an empty list throws ArgumentOutOfRangeException, so each list must have at least one
    ''' entry by then.
    ''' </summary>
    Private Sub InitialiseProperyControls()
        PopulateCBCellsandCharts()
        'axis properties chart

        For Each item In TickMarks
            ' Only the dictionary keys (display names) go into the lists. The values are used when
            ' FromCell_Button maps cell properties back to names.
            chartsTickMarkMajorCB.Items.Add(item.Key)
            chartsTickMarkMinorCB.Items.Add(item.Key)
        Next
        For Each item In axisLabelPositions
            chartsLabelPosCB.Items.Add(item.Key)
        Next

        For Each item In lineStyles
            OutlineLeftStyleCB.Items.Add(item.Key)
            OutlineRightStyleCB.Items.Add(item.Key)
            OutlineTopStyleCB.Items.Add(item.Key)
            OutlineBottomStyleCB.Items.Add(item.Key)
        Next
        For Each item In dashLineStyles
            chartsOutlineDashStyleCB.Items.Add(item.Key)
            majorGridlinesDashstyleCB.Items.Add(item.Key)
            minorGridlinesDashstyleCB.Items.Add(item.Key)
        Next
        For Each item In fontUnderlineStyles
            Font_Underline_Combobox.Items.Add(item.Key)
        Next
        For Each item In ChartunderlineStyles
            chartsUnderlineCB.Items.Add(item.Key)
        Next
        For Each item In placementStyles
            chartsPlacementStyles.Items.Add(item.Key)
        Next

        Dim fontList As List(Of String) = FontEnumerator.EnumFonts

        For Each item In fontList
            fontNameCB.Items.Add(item)
            chartsFontNameCB.Items.Add(item)
            FontNameNSCB.Items.Add(item)
        Next

        ' Index 2 of this array is 10, which is the default size selected for all three size boxes
        ' below.
        Dim fontSizes As Integer() = {8, 9, 10, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 36, 48, 72}

        For Each size As Integer In fontSizes
            fontSizeCB.Items.Add(size)
            chartsFontSizeCB.Items.Add(size)
            FontSizeNSCB.Items.Add(size)
        Next

        For Each item In horizontalStyles
            AlignHCB.Items.Add(item.Key)
            HANSCB.Items.Add(item.Key)
        Next
        For Each item In verticalStyles
            AlignVCB.Items.Add(item.Key)
            VANSCB.Items.Add(item.Key)
        Next
        For Each item In patternStyles
            FillPatternStyleCB.Items.Add(item.Key)
        Next

        changeChartFormatTypeCB.SelectedIndex = 0
        saveChartsCB.SelectedIndex = 0
        majorGridlinesDashstyleCB.SelectedIndex = 0
        minorGridlinesDashstyleCB.SelectedIndex = 0
        chartsOutlineDashStyleCB.SelectedIndex = 0
        OutlineLeftStyleCB.SelectedIndex = 0
        OutlineBottomStyleCB.SelectedIndex = 0
        OutlineRightStyleCB.SelectedIndex = 0
        OutlineTopStyleCB.SelectedIndex = 0
        chartsUnderlineCB.SelectedIndex = 0
        Font_Underline_Combobox.SelectedIndex = 0
        ' When "Calibri" isn't among the enumerated fonts, the ComboBox leaves its selection
        ' unchanged.
        fontNameCB.SelectedItem = "Calibri"
        fontSizeCB.SelectedIndex = 2
        chartsFontSizeCB.SelectedIndex = 2
        FontSizeNSCB.SelectedIndex = 2
        AlignHCB.SelectedIndex = 0
        AlignVCB.SelectedIndex = 0
        FillPatternStyleCB.SelectedIndex = 0
        saveAsCB.SelectedIndex = 0
        customFormatTypeCB.SelectedIndex = 0
        FontNameNSCB.SelectedItem = "Arial"
        SymbolsCB.SelectedIndex = 0
        ' "None" is one of the two texts FromCell_Button writes here, the other being
        ' "Strikethrough".
        FontEffectsCB.Text = "None"
        ' Runs last, after the format lists exist.
        PopulateFunctionalSettings()
    End Sub

    ''' <summary>
    ''' Loads the profile's IfError term, rebuilds the new-sheet format list from newNS, and selects
    ''' its first entry.
    ''' </summary>
    Private Sub PopulateFunctionalSettings()
        Me.ifErrorCB.Text = Globals.ThisAddIn.activeProfileOtherSettings.ifErrorTerm

        ' NewNSFormat runs first because the loop below reads newNS.sheetSettings.cf.
        NewNSFormat()
        NewSheetCB.Items.Clear()
        For i = 0 To newNS.sheetSettings.cf.Count - 1
            NewSheetCB.Items.Add(newNS.sheetSettings.cf(i).customFormatName)
        Next
        ' An empty cf list would make this throw ArgumentOutOfRangeException.
        NewSheetCB.SelectedIndex = 0
        ' Keeps the recorded prior selection in step with the index just set.
        selIndxPriorNS = 0
        ' Button6 is enabled only when the selection isn't the first entry. With index 0 selected
        ' here, it starts disabled.
        If NewSheetCB.SelectedIndex = 0 Then
            Me.Button6.Enabled = False
        Else
            Me.Button6.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Sets every expander to its collapsed arrow. The toggle handlers below later pass the panel's
    ''' Visible state to GetArrowImage.
    ''' </summary>
    Private Sub InitialiseArrows()
        PosAndSizeChart.Image = GetArrowImage(False)
        FontChart.Image = GetArrowImage(False)
        FillChart.Image = GetArrowImage(False)
        OutlineChart.Image = GetArrowImage(False)
        OtherChart.Image = GetArrowImage(False)
        TickmarkChart.Image = GetArrowImage(False)
        MajorGridChart.Image = GetArrowImage(False)
        MinorGrid.Image = GetArrowImage(False)

        Button1.Image = GetArrowImage(False)
        Outline_Right_Button.Image = GetArrowImage(False)
        Outline_Left_Button.Image = GetArrowImage(False)
        Outline_Top_Button.Image = GetArrowImage(False)
        Outline_Bottom_Button.Image = GetArrowImage(False)
    End Sub

    ''' <summary>
    ''' "Default" always takes position 0 in both lists, and the other profiles follow in the same
    ''' order in each. This keeps a combo index pointing at the matching ListView row for
    ''' highlighting.
    ''' </summary>
    Private Sub PopulateActiveProfileCB()
        ActiveProfileCB.Items.Clear()
        ListView1.Items.Clear()
        ActiveProfileCB.Items.Add("Default") ' Add "default" always
        ListView1.Items.Add("Default")
        For Each key In Globals.ThisAddIn.UserProfiles.Keys ' Add available profiles into the CB
            ' Skips the key here so that "Default" appears only once. The match ignores case.
            If Not key = "Default" Then
                ActiveProfileCB.Items.Add(key) 'activeprofile
                ListView1.Items.Add(key)
            End If

        Next
        ' If activeProfileName isn't in the list, SelectedIndex stays at its previous value.
        ActiveProfileCB.SelectedItem = Globals.ThisAddIn.activeProfileName 'activeprofile
        ChangeListViewItemColor(ListView1, ActiveProfileCB.SelectedIndex, Color.LightBlue)
        NewNSFormat()
    End Sub

    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ActiveProfileCB.KeyPress
        ' Character 13 is Enter, which commits typed text as the new name of the selected item.
        If e.KeyChar = Convert.ToChar(13) Then
            UpdateSelectedItem()
            e.Handled = True ' Prevents the Enter key from triggering additional actions
        End If
    End Sub

    Private Sub ComboBox1_LostFocus(sender As Object, e As EventArgs) Handles ActiveProfileCB.LostFocus
        If isloaded = True Then
            UpdateSelectedItem()
        End If
    End Sub

    ''' <summary>
    ''' Renames the selected combo item to the typed text. Only ActiveProfileCB's item changes;
    ''' ListView1 and UserProfiles aren't touched here. An index of -1 (nothing selected) does
    ''' nothing.
    ''' </summary>
    Private Sub UpdateSelectedItem()
        Dim profileCombo As ComboBox = CType(ActiveProfileCB, ComboBox)
        Dim selectedIndex As Integer = profileCombo.SelectedIndex
        ' Make sure the selected index is valid
        If selectedIndex <> -1 Then
            ' Check if the text in the combo box has changed
            If profileCombo.Items(selectedIndex).ToString() <> profileCombo.Text Then
                ' Update the selected item with the new text
                profileCombo.Items(selectedIndex) = profileCombo.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears every include checkbox, so after loading values from a cell no property is saved
    ''' until the user ticks it again.
    ''' </summary>
    Private Sub DisableAllChk()
        FillChk.Checked = False
        OutlineTopChk.Checked = False
        OutlineBottomChk.Checked = False
        OutlineLeftChk.Checked = False
        OutlineRightChk.Checked = False
        NumberFormatChk.Checked = False
        AlignHChk.Checked = False
        AlignVChk.Checked = False
        AlignIndChk.Checked = False
        AlignWTChk.Checked = False
        AlignShrinkToFitChk.Checked = False
        AlignOrientationChk.Checked = False
        AlignOrientVChk.Checked = False
        FontNameChk.Checked = False
        fontBoldChk.Checked = False
        FontItalicChk.Checked = False
        FontUnderlineChk.Checked = False
        FontSizeChk.Checked = False
        FontColorChk.Checked = False
        FontEffectsChk.Checked = False
        OutlineTopColorChk.Checked = False
        OutlineTopStyleChk.Checked = False
        OutlineLeftColorChk.Checked = False
        OutlineLeftStyleChk.Checked = False
        OutlineRightColorChk.Checked = False
        OutlineRightStyleChk.Checked = False
        OutlineBottomColorChk.Checked = False
        OutlineBottomStyleChk.Checked = False
        FillColorChk.Checked = False
        FillPatternColorChk.Checked = False
        FillPatternStyleChk.Checked = False
        rowHeightChk.Checked = False
        colWidthChk.Checked = False
        OutlineGroupsRow_Chk.Checked = False
        OutlineGroupsCol_Chk.Checked = False
        changeRowChk.Checked = False
        changeColChk.Checked = False
        changeIndChk.Checked = False

    End Sub

    ''' <summary>
    ''' Each of these handlers flips one panel between shown and hidden.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs)
        If Me.outlinePanel.Visible = False Then
            Me.outlinePanel.Visible = True
        Else
            Me.outlinePanel.Visible = False
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        If Me.numberFormatPanel.Visible = False Then
            Me.numberFormatPanel.Visible = True
        Else
            Me.numberFormatPanel.Visible = False
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        If Me.alignmentPanel.Visible = False Then
            Me.alignmentPanel.Visible = True
        Else
            Me.alignmentPanel.Visible = False
        End If
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs)
        If Me.fontPanel.Visible = False Then
            Me.fontPanel.Visible = True
        Else
            Me.fontPanel.Visible = False
        End If
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs)
        If Me.fillPanel.Visible = False Then
            Me.fillPanel.Visible = True
        Else
            Me.fillPanel.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick a cell and copies its formatting into the controls. An exception partway
    ''' through leaves the controls filled so far as they are.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles FromCell_Button.Click
        Dim dx As Excel.Range = Nothing
        Dim prompt As String = "Select a cell with the desired formatting."
        Dim title As String = "Input Range"
        Dim selectedRange As Excel.Range = Nothing
        Try
            selectedRange = uInputSelection(prompt, title, Globals.ThisAddIn.Application)
            Me.Focus()
            ' A Nothing result, such as the user cancelling the selection, ends the handler. The
            ' Finally block still runs.
            If selectedRange Is Nothing Then
                Exit Sub
            End If
            ' Only the top-left cell of the selection is read. The full range is released at once,
            ' and dx is released in Finally.
            dx = selectedRange.Cells(1, 1)
            ReleaseComObjects(selectedRange)
            DisableAllChk()
            Me.customFormatTypeCB.Text = "From Cell"
            Me.customNumberFormatCB.Text = dx.NumberFormat
            ' FirstOrDefault reverse-looks-up the value. With no match it returns the default
            ' pair, whose Key is Nothing, and the box text is cleared.
            Me.AlignHCB.Text = horizontalStyles.FirstOrDefault(Function(x) x.Value = dx.HorizontalAlignment).Key
            Me.AlignVCB.Text = verticalStyles.FirstOrDefault(Function(x) x.Value = dx.VerticalAlignment).Key
            Me.Align_Ind_Numeric.Value = dx.IndentLevel
            Me.AlignWTYes.Checked = dx.WrapText
            Me.Align_ShrinkToFit_Checkbox.Checked = dx.ShrinkToFit
            Me.fontNameCB.Text = dx.Font.Name
            Me.fontSizeCB.Text = dx.Font.Size.ToString
            Me.FontBoldYes.Checked = dx.Font.Bold
            Me.FontItalicYes.Checked = dx.Font.Italic
            Me.Font_Underline_Combobox.Text = fontUnderlineStyles.FirstOrDefault(Function(x) x.Value = dx.Font.Underline).Key
            ' FromOle converts Excel's BGR color integer, so 255 becomes red.
            Me.FontColorCB.BackColor = ColorTranslator.FromOle(dx.Font.Color)
            Me.FontEffectsCB.Text = If(dx.Font.Strikethrough, "Strikethrough", "None")
            Me.OutlineLeftColorCB.BackColor = ColorTranslator.FromOle(dx.Borders(XlBordersIndex.xlEdgeLeft).Color)
            ' lineStyles values are tuples, and only Item1 is compared with the border's
            ' LineStyle.
            Me.OutlineLeftStyleCB.Text = lineStyles.FirstOrDefault(Function(x) x.Value.Item1 = dx.Borders(XlBordersIndex.xlEdgeLeft).LineStyle).Key
            Me.OutlineRightColorCB.BackColor = ColorTranslator.FromOle(dx.Borders(XlBordersIndex.xlEdgeRight).Color)
            Me.OutlineRightStyleCB.Text = lineStyles.FirstOrDefault(Function(x) x.Value.Item1 = dx.Borders(XlBordersIndex.xlEdgeRight).LineStyle).Key
            Me.OutlineTopColorCB.BackColor = ColorTranslator.FromOle(dx.Borders(XlBordersIndex.xlEdgeTop).Color)
            Me.OutlineTopStyleCB.Text = lineStyles.FirstOrDefault(Function(x) x.Value.Item1 = dx.Borders(XlBordersIndex.xlEdgeTop).LineStyle).Key
            Me.OutlineBottomColorCB.BackColor = ColorTranslator.FromOle(dx.Borders(XlBordersIndex.xlEdgeBottom).Color)
            Me.OutlineBottomStyleCB.Text = lineStyles.FirstOrDefault(Function(x) x.Value.Item1 = dx.Borders(XlBordersIndex.xlEdgeBottom).LineStyle).Key
            ' For a solid fill the pattern color box keeps its current value.
            If dx.Interior.Pattern <> XlPattern.xlPatternSolid Then
                Me.FillPatternColorCB.BackColor = ColorTranslator.FromOle(dx.Interior.PatternColor)
            End If
            Me.FillColorCB.BackColor = ColorTranslator.FromOle(dx.Interior.Color)
            Me.FillPatternStyleCB.Text = patternStyles.FirstOrDefault(Function(x) x.Value = dx.Interior.Pattern).Key
            Me.OutGroupsRowNB.Value = dx.EntireRow.OutlineLevel
            Me.OutGroupsColNB.Value = dx.EntireColumn.OutlineLevel
            ' A value outside the NumericUpDown's Minimum and Maximum throws and is handled by the
            ' Catch below.
            Me.RowHeightNB.Value = dx.RowHeight
            Me.ColWidthNB.Value = dx.ColumnWidth
            UncheckAllCustomFormats()
            ShowCompletedMessageBox($"The properties have been populated from the cell.{TwoLines()}Select the properties you'd like to include in the formatting shortcut, choose the shortcut and click 'Save'.{TwoLines()}For better flexibility, we recommend keeping it simple and breaking complex formats into multiple shortcuts if needed.", "Format Properties Updated", Owner)

        Catch ex As Exception
            ' All errors here, including COM errors from reading the cell, are shown through
            ' GeneralErrorBox.
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(dx)
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the right-border panel and sets the arrow to match the new visibility.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Outline_Right_Button.Click

        If Not Me.Panel17.Visible Then
            Me.Panel17.Visible = True
        Else
            Me.Panel17.Visible = False
        End If
        Outline_Right_Button.Image = GetArrowImage(Me.Panel17.Visible)

    End Sub

    ''' <summary>
    ''' Toggles the left-border panel and sets the arrow to match the new visibility.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Outline_Left_Button.Click
        If Not Me.Panel11.Visible Then
            Me.Panel11.Visible = True
        Else
            Me.Panel11.Visible = False
        End If
        Outline_Left_Button.Image = GetArrowImage(Me.Panel11.Visible)
    End Sub

    ''' <summary>
    ''' Toggles the top-border panel and sets the arrow to match the new visibility.
    ''' </summary>
    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Outline_Top_Button.Click
        If Not Me.Panel21.Visible Then
            Me.Panel21.Visible = True
        Else
            Me.Panel21.Visible = False
        End If
        Outline_Top_Button.Image = GetArrowImage(Me.Panel21.Visible)
    End Sub


End Class
