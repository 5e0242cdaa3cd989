' Handles the interface events of the SuperSelect panel: storing the current selection in the
' Selection Memory, enabling the Select button, filling the outline-level lists, showing the
' keyboard-shortcut tooltips and choosing the help page. The shortcut tooltips run on shared
' fields: InitializeTooltips records each control's key text in controlTooltipsText. The Show
' Shortcuts click hands that text, the controlTooltips dictionary, the tooltipsVisible flag and
' disposeTimer to ShortCutsToolTipsMain. The Move and Resize handlers pass the same state to
' ShortCutsToolTipsReposition, and the timer tick disposes the tooltips and clears the flag.
' Option Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class SuperSelect
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable

    ' Fields

    'ToolTips related


    Private Sub Button1_Click_2(sender As Object, e As EventArgs) Handles Button1.Click
        ' Any exception from the range check, the memory update or the message box goes to
        ' GeneralErrorBox, so it never escapes the click handler.
        Try
            ' The selection is stored and confirmed only when RangeCheck returns True; otherwise
            ' the click does nothing here.
            If RangeCheck() Then
                ' The range is read from the running Excel application at click time, so it is
                ' whatever is selected at that moment, not the stored search range.
                AddToSelectionMemory(GetSelectedRange(Globals.ThisAddIn.Application))
                ' TwoLines puts a blank line between the confirmation and the usage hint.
                ShowCompletedMessageBox("The selection has been added to the 'Selection Memory'." +
                                                TwoLines() +
                                                "You can use the 'Selection Memory' to re-select the stored range.", "Selection Memory", Nothing)
            End If
        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try
    End Sub

    Private Sub Panel9_Paint(sender As Object, e As PaintEventArgs) Handles Panel9.Paint

    End Sub

    Private Sub searchValueTB_TextChanged(sender As Object, e As EventArgs) Handles searchValueTB.TextChanged
        ' The Select button stays disabled while the search box is empty, so a text search can't
        ' start with no search value.
        If searchValueTB.Text = "" Then
            SelectButton.Enabled = False
        Else
            SelectButton.Enabled = True
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged

    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged

    End Sub

    Private Sub TableLayoutPanel5_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel5.Paint

    End Sub

    'Other search related
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged, RadioButton4.CheckedChanged
        ' Both radio buttons share this handler, and switching fires it for each of them. Reading
        ' RadioButton4 directly gives the same flag whichever button raised the event: True only
        ' when the "not matching" option is checked.
        otherSearchBool = RadioButton4.Checked
    End Sub

    'Below code changes the display in the combobox after row outline rule combobox changes
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles rowOutlineRuleCB.SelectedIndexChanged
        ' The rule list holds comparison symbols, and each one sets the range of outline levels
        ' offered in the second list.
        Dim selectedItem As String = rowOutlineRuleCB.SelectedItem.ToString()

        ' The ranges are inclusive: ">" offers 1 to 7, "<" offers 2 to 8 and "=" offers 1 to 8.
        ' For example, choosing "<" fills the level list with "2" through "8" and selects "2". Any
        ' other item leaves the level list unchanged.
        Select Case selectedItem
            Case ">"
                PopulateSecondComboBox(rowOutlineCB, 1, 7)
            Case "<"
                PopulateSecondComboBox(rowOutlineCB, 2, 8)
            Case "="
                PopulateSecondComboBox(rowOutlineCB, 1, 8)
            Case Else
        End Select
    End Sub

    'Procedure for above popup
    Private Sub PopulateSecondComboBox(cb As ComboBox, start As Integer, finish As Integer)
        ' Clearing first means that repeated rule changes replace the list instead of appending
        ' duplicate levels.
        cb.Items.Clear()
        ' Both bounds are included: start 1 and finish 7 add seven items, "1" to "7", as strings.
        For i As Integer = start To finish
            cb.Items.Add(i.ToString())
        Next
        ' If start is greater than finish, the loop adds nothing. The guard then skips setting
        ' SelectedIndex, which would fail on an empty list.
        If cb.Items.Count > 0 Then
            cb.SelectedIndex = 0
        End If
    End Sub

    'Below code changes the display in the combobox after col outline rule combobox changes
    Private Sub colOutlineRuleCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles colOutlineRuleCB.SelectedIndexChanged
        ' The column rules use the same symbol-to-range mapping as the row handler, applied to
        ' colOutlineCB.
        Dim selectedItem As String = colOutlineRuleCB.SelectedItem.ToString()

        Select Case selectedItem
            Case ">"
                PopulateSecondComboBox(colOutlineCB, 1, 7)
            Case "<"
                PopulateSecondComboBox(colOutlineCB, 2, 8)
            Case "="
                PopulateSecondComboBox(colOutlineCB, 1, 8)
            Case Else
        End Select
    End Sub

    Private Sub GoToWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ' ChangeFocusToWS moves keyboard focus from the panel back to the worksheet.
        ChangeFocusToWS()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ' Passes all the shared tooltip state, so ShortCutsToolTipsMain works with the same flag,
        ' dictionary, key texts and timer that the tick and reposition handlers use.
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' The timer is stopped on its first tick, so it acts as a one-shot: the shortcut tooltips are
    ''' removed after a single interval.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        'Dispose the tooltips in dictionary
        DisposeAllToolTips(controlTooltips)

        'Set visibility boolean to false
        tooltipsVisible = False
        'Disable timer
        disposeTimer.Stop()
    End Sub

    ''' <summary>
    ''' Sets up two separate tooltip systems. AddTooltip records the shortcut key for each control
    ''' in controlTooltipsText, which the shortcut display reads. toolTip.SetToolTip sets the hover
    ''' descriptions. The shortcut table has to be filled before Show Shortcuts is used, or there is
    ''' nothing to display.
    ''' </summary>
    Private Sub InitializeTooltips()

        'ToolTip key-note 

        AddTooltip(CloseButton, "ESC", controlTooltipsText)
        ' Shift combinations cover the header buttons, the search box and the section toggles. ESC
        ' is registered for the Close button.
        AddTooltip(selectInitialRangeButton, "Shift+S", controlTooltipsText)
        AddTooltip(Button1, "Shift+A", controlTooltipsText)
        AddTooltip(updateFromSelectionButton, "Shift+V", controlTooltipsText)

        AddTooltip(searchValueTB, "Shift+F", controlTooltipsText)
        AddTooltip(searchValueFCButton, "Shift+C", controlTooltipsText)
        AddTooltip(StringSearchButton, "Shift+E", controlTooltipsText)
        AddTooltip(ExpandOptionsButton, "Shift+R", controlTooltipsText)

        ' Single-letter and digit keys are recorded for the checkboxes and the match/not-match
        ' radio buttons.
        AddTooltip(FormulasCheckBox, "F", controlTooltipsText)
        AddTooltip(ValuesCheckBox, "V", controlTooltipsText)
        AddTooltip(MatchCaseCheckBox, "M", controlTooltipsText)
        AddTooltip(ExactMatchCheckBox, "E", controlTooltipsText)
        AddTooltip(RadioButton1, "1", controlTooltipsText)
        AddTooltip(RadioButton2, "2", controlTooltipsText)

        AddTooltip(everyNButton, "Shift+1", controlTooltipsText)
        AddTooltip(sizeButton, "Shift+2", controlTooltipsText)
        AddTooltip(outlineButton, "Shift+3", controlTooltipsText)
        AddTooltip(MiscButton, "Shift+4", controlTooltipsText)

        ' Enter is recorded for the Other Search select button.
        AddTooltip(selectOtherButton, "Enter", controlTooltipsText)

        ' Every hover text goes through InsertLineBreakAtNearestWord with a width of 60, so long
        ' descriptions are wrapped at word boundaries rather than shown as one wide tooltip.
        toolTip.SetToolTip(selectInitialRangeButton, InsertLineBreakAtNearestWord("Select search range.", 60))
        toolTip.SetToolTip(updateFromSelectionButton, InsertLineBreakAtNearestWord("Set current selection as search range.", 60))
        toolTip.SetToolTip(Button1, InsertLineBreakAtNearestWord("Add current selection as reference to 'Selection Memory'.", 60))
        ' The TwoLines break is built into the text before the wrap is applied, so the note stays
        ' in its own paragraph.
        toolTip.SetToolTip(searchValueFCButton, InsertLineBreakAtNearestWord(("Set text or value from selected cell." + TwoLines() + "Note: If 'Formulas' is checked, the cell formula will be used, otherwise the value."), 60))
        toolTip.SetToolTip(searchValueTB, InsertLineBreakAtNearestWord("Specify search text or value.", 60))
        toolTip.SetToolTip(RadioButton1, InsertLineBreakAtNearestWord("Search items matching the criteria.", 60))
        toolTip.SetToolTip(RadioButton2, InsertLineBreakAtNearestWord("Search items not matching the criteria.", 60))
        ' Chr(34) inserts literal double quotes around SUM( in the tip. The explicit NewLine calls
        ' keep each numbered step on its own line before wrapping.
        toolTip.SetToolTip(FormulasCheckBox, InsertLineBreakAtNearestWord(("Search within formula cells (cells starting with '=')." + TwoLines() +
                                                                           "Tip: To select all cells that do not include a SUM function:" +
                                                                           Environment.NewLine +
                                                                           "1) enter " + Chr(34) + "SUM(" + Chr(34) + " as search text," +
                                                                           Environment.NewLine +
                                                                           "2) check 'Formulas' and 'Values' as well as" +
                                                                           Environment.NewLine +
                                                                           "3) set 'Select if' to 'False'."), 60))
        toolTip.SetToolTip(ValuesCheckBox, InsertLineBreakAtNearestWord("Search within non-formula cells.", 60))
        toolTip.SetToolTip(MatchCaseCheckBox, InsertLineBreakAtNearestWord("Enable case-sensitive matching.", 60))
        toolTip.SetToolTip(ExactMatchCheckBox, InsertLineBreakAtNearestWord("All characters must be exactly matched.", 60))
        ' RadioButton3 and RadioButton4 reuse the match and not-match wording of RadioButton1 and
        ' RadioButton2, because they offer the same choice for the other-search options.
        toolTip.SetToolTip(RadioButton3, InsertLineBreakAtNearestWord("Search items matching the criteria.", 60))
        toolTip.SetToolTip(RadioButton4, InsertLineBreakAtNearestWord("Search items not matching the criteria.", 60))
        toolTip.SetToolTip(RowNChk, InsertLineBreakAtNearestWord("Search for cells in every nth row.", 60))
        toolTip.SetToolTip(ColNChk, InsertLineBreakAtNearestWord("Search for cells in every nth column.", 60))
        toolTip.SetToolTip(RowNNB, InsertLineBreakAtNearestWord("Specify row interval to select cells.", 60))
        toolTip.SetToolTip(colNNB, InsertLineBreakAtNearestWord("Specify column interval to select cells.", 60))
        toolTip.SetToolTip(rowHeightChk, InsertLineBreakAtNearestWord("Search for cells with a specified row height.", 60))
        toolTip.SetToolTip(rowHeightRuleCB, InsertLineBreakAtNearestWord("Specify row height rule.", 60))
        toolTip.SetToolTip(rowHeightNB, InsertLineBreakAtNearestWord("Specify row height.", 60))
        toolTip.SetToolTip(rowHeightFCButton, InsertLineBreakAtNearestWord("Set row height from selected cell.", 60))
        toolTip.SetToolTip(ColWidthChk, InsertLineBreakAtNearestWord("Search for cells with a specified column width.", 60))
        toolTip.SetToolTip(colWidthRuleCB, InsertLineBreakAtNearestWord("Specify column width rule.", 60))
        toolTip.SetToolTip(colWidthNB, InsertLineBreakAtNearestWord("Specify column width.", 60))
        toolTip.SetToolTip(colWidthFCButton, InsertLineBreakAtNearestWord("Set column width from selected cell.", 60))
        toolTip.SetToolTip(RowOutlineChk, InsertLineBreakAtNearestWord("Search for cells with a specified row groups/outline level.", 60))
        toolTip.SetToolTip(rowOutlineRuleCB, InsertLineBreakAtNearestWord("Specify row outline rule.", 60))
        toolTip.SetToolTip(rowOutlineCB, InsertLineBreakAtNearestWord("Specify row outline level", 60))
        toolTip.SetToolTip(RowOutlineButton, InsertLineBreakAtNearestWord("Set row group level from selected cell.", 60))
        toolTip.SetToolTip(colOutlineChk, InsertLineBreakAtNearestWord("Search for cells with a specified column groups/outline level.", 60))
        toolTip.SetToolTip(colOutlineRuleCB, InsertLineBreakAtNearestWord("Specify column outline rule.", 60))
        toolTip.SetToolTip(colOutlineCB, InsertLineBreakAtNearestWord("Specify column outline level", 60))
        toolTip.SetToolTip(colOutlineButton, InsertLineBreakAtNearestWord("Set column group level from selected cell.", 60))
        toolTip.SetToolTip(FontColorChk, InsertLineBreakAtNearestWord("Search for cells with specified font color.", 60))
        toolTip.SetToolTip(fontColorCB, InsertLineBreakAtNearestWord("Specify font color.", 60))
        toolTip.SetToolTip(fontColorFCButton, InsertLineBreakAtNearestWord("Set font color from selected cell.", 60))
        toolTip.SetToolTip(cellColorChk, InsertLineBreakAtNearestWord("Search for cells with specified cell color.", 60))
        toolTip.SetToolTip(cellColorCB, InsertLineBreakAtNearestWord("Specify cell color.", 60))
        toolTip.SetToolTip(cellColorFCButton, InsertLineBreakAtNearestWord("Set cell color from selected cell.", 60))
        toolTip.SetToolTip(indentationChk, InsertLineBreakAtNearestWord("Search for cells with a specified indent level.", 60))
        toolTip.SetToolTip(indentationNB, InsertLineBreakAtNearestWord("Specify indent level.", 60))
        toolTip.SetToolTip(indentationFCButton, InsertLineBreakAtNearestWord("Set indent level from selected cell.", 60))
        toolTip.SetToolTip(SelectButton, InsertLineBreakAtNearestWord("Search and select cells.", 60))
        toolTip.SetToolTip(selectOtherButton, InsertLineBreakAtNearestWord("Search and select cells.", 60))
        toolTip.SetToolTip(StringSearchButton, InsertLineBreakAtNearestWord("Show text search options.", 60))
        toolTip.SetToolTip(ExpandOptionsButton, InsertLineBreakAtNearestWord("Show other search options.", 60))
        toolTip.SetToolTip(everyNButton, InsertLineBreakAtNearestWord("Show every nth row or column options.", 60))
        toolTip.SetToolTip(sizeButton, InsertLineBreakAtNearestWord("Show size options.", 60))
        toolTip.SetToolTip(outlineButton, InsertLineBreakAtNearestWord("Show groups/outline options.", 60))
        toolTip.SetToolTip(MiscButton, InsertLineBreakAtNearestWord("Show color and indent options.", 60))

        'Footer rectangle related Tool tips
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        ' ConfigureTooltips runs after every SetToolTip call, so its settings apply to the
        ' finished toolTip instance.
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        'Configure the Tooltips
        ConfigureTooltips(toolTip)
    End Sub

    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ' The shortcut tooltips are placed relative to the controls, so moving the panel passes
        ' the visibility flag and tooltip state on for repositioning.
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' A resize can shift the controls inside the panel, so the same repositioning call runs
        ' here as on a move.
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        ' textOptions chooses the help page: the text-search page when it is True, otherwise the
        ' page for the other search options.
        If textOptions Then
            WebsiteSuperSelectText()
        Else
            WebsiteSuperSelectOther()
        End If
    End Sub
End Class
