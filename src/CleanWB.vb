' Applies outline and view settings to Excel sheets from a Windows Form: row and column groups are
' expanded, collapsed or left alone, and the selection can be moved to A1 and the zoom set, on the
' active sheet, the selected sheets or every sheet. StartButton_Click turns the form's controls
' into flags and passes them to ToggleOutlineGroups. ToggleOutlineGroups turns the scope into one
' Excel Sheets collection, hands each eligible worksheet to UpdateSheet and reports progress after
' each sheet. It then selects the visible sheets to apply zoom and A1, and restores the sheet that
' was active at the start. ProcessCmdKey maps keys onto the same controls, and the shortcut labels
' shown by ShowShortcutsButton are removed when disposeTimer fires.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core
Imports System.Drawing.Text
Public Class CleanWB

    'INSTANTIATE EXCEL, DEFINE VARIABLES AND PARAMETERS
    Private excelApp As Excel.Application = Nothing
    ''' <summary>
    ''' Stays False until CleanWB_Load has finished, so zoomLevelNB_ValueChanged ignores values set
    ''' while the form is being built.
    ''' </summary>
    Private isLoaded As Boolean = False


    ''' <summary>
    ''' Passed to the shared shortcut helpers, which fill it with the shortcut labels they show and
    ''' clear it through DisposeAllToolTips.
    ''' </summary>
    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    ''' <summary>
    ''' Maps each control to its shortcut label, such as "Shift+1". It is filled once by
    ''' InitializeTooltips.
    ''' </summary>
    Private controlTooltipsText As New Dictionary(Of Control, String)
    ''' <summary>
    ''' True while the shortcut labels are on screen. ShortCutsToolTipsMain reads and changes it,
    ''' and disposeTimer_Tick resets it.
    ''' </summary>
    Private tooltipsVisible As Boolean = False
    ''' <summary>
    ''' Holds the longer hover descriptions, which are separate from the shortcut labels.
    ''' </summary>
    Private toolTip As New ToolTip()
    ''' <summary>
    ''' Fires 15000 ms after it is started, which removes the shortcut labels automatically.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000}

    'LOAD THE WINDOWS FORM
    Private Sub CleanWB_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Instantiate Excel
        excelApp = Globals.ThisAddIn.Application

        'If there is more than one selected sheet, default to selected sheets    

        If excelApp.ActiveWindow.SelectedSheets.Count > 1 Then
            ' With two or more sheets grouped in Excel, the scope starts as selected sheets.
            ' Otherwise the scope set in the designer stays.
            RadioButton12.Checked = True
        End If

        ' Set only after the controls are ready, so zoom validation starts with user edits.
        isLoaded = True
        StartButton.Focus()
        StartButton.Select()

        ' Sets the images on the help, go-to-sheet and shortcuts buttons.
        Call ExplainButtonImage(ExplainButton)
        Call WSButtonImage(GoToWSButton)
        Call KeyBoardButtonImage(ShowShortcutsButton)

        Call InitializeTooltips()


    End Sub

    ''' <summary>
    ''' Drops only this form's reference to the Excel application. The add-in keeps its own.
    ''' </summary>
    Private Sub CleanWB_Close(sender As Object, e As EventArgs) Handles Me.Closing
        'RELEASE OBJECT
        excelApp = Nothing
    End Sub

    ''' <summary>
    ''' Each "no change" box is inverted into a change flag, and the expand box picks the direction.
    ''' For example, with rowCollapseChk checked, changeRows is True and expandRows is False, so
    ''' rows are collapsed.
    ''' </summary>
    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click

        Dim targetScope As Scope
        ' The numeric box is decimal and Excel zoom takes an integer.
        Dim zoomlevel As Integer = Convert.ToInt32(zoomLevelNB.Value)

        ' Set the scope selected
        If RadioButton13.Checked Then
            targetScope = Scope.ActiveSheet
        ElseIf RadioButton12.Checked Then
            targetScope = Scope.SelectedSheets
        ElseIf RadioButton11.Checked Then
            targetScope = Scope.EntireWorkbook
        End If


        Call ToggleOutlineGroups(
            targetScope,
            Not rowNoChangeChk.Checked,
            rowExpandChk.Checked,
            Not colNoChangeChk.Checked,
            colExpandChk.Checked,
            selectA1Chk.Checked,
            zoomChk.Checked,
            zoomlevel)


    End Sub

    ''' <summary>
    ''' Changes Excel state for the whole run. Every exit path (success, cancel and error)
    ''' reactivates the starting sheet, disposes the progress form and calls OptimizedMode(False).
    ''' </summary>
    Private Sub ToggleOutlineGroups(targetScope As Scope, changeRows As Boolean, expandRows As Boolean, changeCols As Boolean, expandCols As Boolean, selectA1 As Boolean, zoom As Boolean, zoomlevelvalue As Integer)

        'INSTANTIATE EXCEL
        excelApp = Globals.ThisAddIn.Application

        'SET OBJECT WORKBOOK
        Dim activeSheet As Object = excelApp.ActiveSheet
        ' Every scope ends up as an Excel.Sheets collection, so one loop handles all three cases.
        Dim ws As Excel.Sheets = Nothing

        'CREATE NEW PROGRESS BAR
        Dim progressForm As New ProgressForm

        ' UpdateProgressBar returns True when the user cancels. That is raised as
        ' OperationCanceledException so the cancel path shares the cleanup in the Catch blocks.
        Try

            Dim counter As Integer = 0
            ' Placeholder only. It is replaced by the real sheet count before the loop starts.
            Dim number As Integer = 100
            'Set up the stopwatch object
            Dim stopwatch As New Stopwatch()
            stopwatch.Start()

            'TURN ON A SPEED BOOSTER
            Call OptimizedMode(True)

            Select Case targetScope
                Case Scope.ActiveSheet
                    ' Sheets(New String() {name}) returns a Sheets collection holding one sheet,
                    ' which matches the type of the other two scopes.
                    Dim activeSheetName As String = excelApp.ActiveSheet.Name
                    ws = excelApp.ActiveWorkbook.Sheets(New String() {activeSheetName})
                Case Scope.SelectedSheets
                    ws = excelApp.ActiveWindow.SelectedSheets
                Case Scope.EntireWorkbook
                    ws = excelApp.ActiveWorkbook.Sheets
            End Select

            ' The progress total is every sheet in scope, including hidden and non-worksheet
            ' sheets, because counter advances for each one.
            number = ws.Count


            ' Chart sheets and other non-worksheet items fail the TypeOf test and are skipped.
            For Each sheet As Object In ws
                ' Hidden sheets are counted for progress but left unchanged.
                If TypeOf sheet Is Excel.Worksheet AndAlso sheet.Visible <> Excel.XlSheetVisibility.xlSheetHidden Then
                    UpdateSheet(sheet, changeRows, expandRows, changeCols, expandCols, selectA1, zoom, zoomlevelvalue)
                End If

                ' Counts every item, processed or not, so counter reaches number at the end. For
                ' example, 5 sheets with 1 hidden still ends at 5 of 5.
                counter += 1
                If UpdateProgressBar(progressForm, stopwatch, counter, number, "Work in progress...") Then
                    Throw New OperationCanceledException
                End If
            Next

            'post processing
            If selectA1 OrElse zoom Then
                'quickly check if at least 1 sheet is visible else select visible sheets and set zoom and select A1
                Dim visibleSheets As New List(Of Integer)

                ' A second pass that collects only fully visible worksheets, because hidden sheets
                ' cannot be part of a selection.
                For Each sheet As Object In ws
                    If TypeOf sheet Is Excel.Worksheet AndAlso sheet.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                        visibleSheets.Add(sheet.Index)
                    End If
                    ' counter is not advanced here, so each call passes the final count again. A
                    ' True result still cancels the run.
                    If UpdateProgressBar(progressForm, stopwatch, counter, number, "Work in progress...") Then
                        Throw New OperationCanceledException
                    End If
                Next

                ' If no visible worksheet is in scope, selection and zoom are skipped.
                If visibleSheets.Count > 0 Then
                    ' Selecting the visible sheets together groups them, so the one zoom setting
                    ' on the active window applies to the whole group.
                    excelApp.ActiveWorkbook.Sheets(visibleSheets.ToArray()).Select()

                    'set zoom level of active window
                    If zoom Then
                        Globals.ThisAddIn.Application.ActiveWindow.Zoom = zoomlevelvalue


                    End If

                    'select A1 for active window
                    If selectA1 Then

                        ' The indexes stored in visibleSheets are sheet positions in the workbook,
                        ' and each one is looked up again here.
                        For x = 0 To visibleSheets.Count - 1
                            'Reselect only visible sheets
                            Dim sht As Excel.Worksheet = excelApp.ActiveWorkbook.Sheets(visibleSheets(x))
                            ' Goto with Scroll True puts A1 at the top-left of the window and
                            ' selects it.
                            sht.Application.Goto(sht.Range("A1"), True)

                        Next

                    End If
                End If
            End If


            'ACTIVATE ORIGINAL SHEET
            activeSheet.Activate()


            ' Cleanup on success happens before the completion message is shown.
            DisposeProgressform(progressForm, Nothing)

            'TURN OFF A SPEED BOOSTER
            Call OptimizedMode(False)

            ' The message names the scope that was just processed.
            Select Case targetScope
                Case Scope.ActiveSheet
                    ShowCompletedMessageBox("Completed! The settings have been applied to the active sheet.", "Completed", Nothing)
                Case Scope.SelectedSheets
                    ShowCompletedMessageBox("Completed! The settings have been applied to the selected sheets.", "Completed", Nothing)
                Case Scope.EntireWorkbook
                    ShowCompletedMessageBox("Completed! The settings have been applied to all sheets in the workbook.", "Completed", Nothing)
            End Select


        Catch ex As OperationCanceledException
            ' A cancel shows only the cancellation message, after the same cleanup as a successful
            ' run.
            activeSheet.Activate()
            DisposeProgressform(progressForm, Nothing)
            OptimizedMode(False)
            Call OperationCancelledMsg(Nothing)
        Catch ex As Exception
            'TELL THE USER WHAT THE ERROR WAS AND RESTORE THE ORIGINAL STATE
            Call GeneralErrorBox(ex)
            ' The error box is shown first, and then the workbook and UI state are restored.
            activeSheet.Activate()
            DisposeProgressform(progressForm, Nothing)
            OptimizedMode(False)
        End Try

    End Sub


    ''' <summary>
    ''' Only the outline flags reach AdjustOutlineLevels. Selection and zoom are applied once, after
    ''' the loop in ToggleOutlineGroups. An error on one sheet is shown here and does not stop the
    ''' loop over the others.
    ''' </summary>
    Private Sub UpdateSheet(ws As Excel.Worksheet, changeRows As Boolean, expandRows As Boolean, changeCols As Boolean, expandCols As Boolean, selectA1 As Boolean, zoom As Boolean, zoomlevelvalue As Integer)
        Try

            Call AdjustOutlineLevels(ws, expandRows, expandCols, changeRows, changeCols)

        Catch ex As Exception
            'TELL THE USER WHAT THE ERROR WAS
            Call GeneralErrorBox(ex)
        End Try
    End Sub

    Private Sub zoomLevelNB_ValueChanged(sender As Object, e As EventArgs) Handles zoomLevelNB.ValueChanged
        If isLoaded Then
            Dim zoomLevel As Integer = Convert.ToInt32(zoomLevelNB.Value)

            ' A value outside 10–400 is replaced with 100. For example, 5 triggers the message and
            ' a reset. The reset raises this event again, but 100 passes the check.
            If zoomLevel < 10 OrElse zoomLevel > 400 Then
                MessageBox.Show("Invalid zoom level. Please enter a value between 10 and 400.")
                zoomLevelNB.Value = 100
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes controlTooltips to the shared closing routine so it can deal with any shortcut labels
    ''' still shown.
    ''' </summary>
    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub


    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        'CLOSE FORM
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shift+1 to 6 choose the row and column outline options. Plain 1 to 4 choose the selection
    ''' and zoom options only when the zoom box is not focused, so digits can still be typed there.
    ''' A, S and E choose the scope, D focuses the zoom box, and Shift+G, H and X press the extra
    ''' buttons. Any other key goes to the base handler.
    ''' </summary>
    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean


        If keyData = (Keys.D1 Or Keys.Shift) OrElse keyData = (Keys.NumPad1 Or Keys.Shift) Then  ' Shift+1 or Shift+Numpad1
            rowCollapseChk.Checked = True

            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf keyData = (Keys.D2 Or Keys.Shift) OrElse keyData = (Keys.NumPad2 Or Keys.Shift) Then  ' Shift+2 or Shift+Numpad2
            rowExpandChk.Checked = True

            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf keyData = (Keys.D3 Or Keys.Shift) OrElse keyData = (Keys.NumPad3 Or Keys.Shift) Then  ' Shift+3 or Shift+Numpad3
            rowNoChangeChk.Checked = True

            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf keyData = (Keys.D4 Or Keys.Shift) OrElse keyData = (Keys.NumPad4 Or Keys.Shift) Then  ' Shift+4 or Shift+Numpad4
            colCollapseChk.Checked = True

            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf keyData = (Keys.D5 Or Keys.Shift) OrElse keyData = (Keys.NumPad5 Or Keys.Shift) Then  ' Shift+5 or Shift+Numpad5
            colExpandChk.Checked = True

            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf keyData = (Keys.D6 Or Keys.Shift) OrElse keyData = (Keys.NumPad6 Or Keys.Shift) Then  ' Shift+6 or Shift+Numpad6
            colNoChangeChk.Checked = True

            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf (keyData = Keys.D1 And Not zoomLevelNB.Focused) OrElse (keyData = Keys.NumPad1 And Not zoomLevelNB.Focused) Then
            selectA1Chk.Checked = True

            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf (keyData = Keys.D2 And Not zoomLevelNB.Focused) OrElse (keyData = Keys.NumPad2 And Not zoomLevelNB.Focused) Then
            RadioButton5.Checked = True

            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf (keyData = Keys.D3 And Not zoomLevelNB.Focused) OrElse (keyData = Keys.NumPad3 And Not zoomLevelNB.Focused) Then
            zoomChk.Checked = True

            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf (keyData = Keys.D4 And Not zoomLevelNB.Focused) OrElse (keyData = Keys.NumPad4 And Not zoomLevelNB.Focused) Then
            RadioButton8.Checked = True

            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf keyData = Keys.D Then
            zoomLevelNB.Focus()
            Return True

        ElseIf keyData = Keys.A Then
            RadioButton13.Checked = True
            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf keyData = Keys.S Then
            RadioButton12.Checked = True
            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf keyData = Keys.E Then
            RadioButton11.Checked = True
            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf keyData = Keys.Enter And Not zoomLevelNB.Focused Then  ' Enter key (Apply button)
            ' Enter outside the zoom box runs the same path as clicking Start.
            StartButton.PerformClick()
            Return True    ' Indicates that the keystroke has been fully processed
        ElseIf keyData = Keys.Enter And zoomLevelNB.Focused Then
            ' Enter inside the zoom box only moves focus to Start, which ends the edit without
            ' applying. A second Enter then applies the settings.
            StartButton.Focus()
            Return True
        ElseIf keyData = Keys.Escape Then  ' Esc key (Cancel button)
            cancel_Button.PerformClick()
            Return True    ' Indicates that the keystroke has been fully processed

        ElseIf keyData = (Keys.Shift Or Keys.G) Then
            GoToWSButton.PerformClick()
            Return True

        ElseIf keyData = (Keys.Shift Or Keys.H) Then
            ExplainButton.PerformClick()
            Return True

        ElseIf keyData = (Keys.Shift Or Keys.X) Then
            ShowShortcutsButton.PerformClick()
            Return True

        Else

            ' Call the base method for other keys
            ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)

        End If

    End Function

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        Call ChangeFocustoWS_WindowsForm()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click

        ' Shows or hides the shortcut labels depending on tooltipsVisible. It receives
        ' disposeTimer so the labels can be removed after the timer interval.
        Call ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)

    End Sub

    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick


        ' Runs once per display: the flag is reset and the timer stopped, so it does not fire
        ' again until the labels are shown again.
        Call DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()

    End Sub

    ''' <summary>
    ''' Fills two separate sets. controlTooltipsText holds the short key labels shown on demand, and
    ''' toolTip holds the hover descriptions. The labels must match the keys handled in
    ''' ProcessCmdKey.
    ''' </summary>
    Private Sub InitializeTooltips()

        ' Define tooltip texts - Adding the text to the controlTooltipsText dictionary is for shortcut to show on the tooltip
        Call AddTooltip(rowCollapseChk, "Shift+1", controlTooltipsText)
        Call AddTooltip(rowExpandChk, "Shift+2", controlTooltipsText)
        Call AddTooltip(rowNoChangeChk, "Shift+3", controlTooltipsText)
        Call AddTooltip(colCollapseChk, "Shift+4", controlTooltipsText)
        Call AddTooltip(colExpandChk, "Shift+5", controlTooltipsText)
        Call AddTooltip(colNoChangeChk, "Shift+6", controlTooltipsText)
        Call AddTooltip(selectA1Chk, "1", controlTooltipsText)
        Call AddTooltip(RadioButton5, "2", controlTooltipsText)
        Call AddTooltip(zoomChk, "3", controlTooltipsText)
        Call AddTooltip(RadioButton8, "4", controlTooltipsText)
        Call AddTooltip(zoomLevelNB, "D", controlTooltipsText)
        Call AddTooltip(RadioButton13, "A", controlTooltipsText)
        Call AddTooltip(RadioButton12, "S", controlTooltipsText)
        Call AddTooltip(RadioButton11, "E", controlTooltipsText)
        Call AddTooltip(StartButton, "Enter", controlTooltipsText)
        Call AddTooltip(cancel_Button, "ESC", controlTooltipsText)


        ' Each hover description is wrapped at a width of 60 by InsertLineBreakAtNearestWord, and
        ' TwoLines adds the break before the FYI part.
        toolTip.SetToolTip(rowCollapseChk, InsertLineBreakAtNearestWord($"Collapse all row groups/outline.{TwoLines()}FYI: You can create row groups in Excel through 'Data' > 'Outline' > 'Group'.", 60))
        toolTip.SetToolTip(rowExpandChk, InsertLineBreakAtNearestWord($"Expand all row groups/outline.{TwoLines()}FYI: You can create row groups in Excel through 'Data' > 'Outline' > 'Group'.", 60))
        toolTip.SetToolTip(rowNoChangeChk, InsertLineBreakAtNearestWord($"Do not change row groups/outline.", 60))
        toolTip.SetToolTip(colCollapseChk, InsertLineBreakAtNearestWord($"Collapse all column groups/outline.{TwoLines()}FYI: You can create column groups in Excel through 'Data' > 'Outline' > 'Group'.", 60))
        toolTip.SetToolTip(colExpandChk, InsertLineBreakAtNearestWord($"Expand all column groups/outline.{TwoLines()}FYI: You can create column groups in Excel through 'Data' > 'Outline' > 'Group'.", 60))
        toolTip.SetToolTip(colNoChangeChk, InsertLineBreakAtNearestWord($"Do not change column groups/outline.", 60))
        toolTip.SetToolTip(selectA1Chk, InsertLineBreakAtNearestWord($"Set selection to 'A1'.", 60))
        toolTip.SetToolTip(RadioButton5, InsertLineBreakAtNearestWord($"Do not change selection.", 60))
        toolTip.SetToolTip(zoomChk, InsertLineBreakAtNearestWord($"Set zoom level based on the specified value.", 60))
        toolTip.SetToolTip(RadioButton8, InsertLineBreakAtNearestWord($"Do not change to zoom level.", 60))
        toolTip.SetToolTip(zoomLevelNB, InsertLineBreakAtNearestWord($"Specify zoom level.", 60))
        toolTip.SetToolTip(RadioButton13, InsertLineBreakAtNearestWord($"Apply settings to the active sheet.", 60))
        toolTip.SetToolTip(RadioButton12, InsertLineBreakAtNearestWord($"Apply settings to selected sheets.{TwoLines()}FYI: In Excel, you can select multiple sheets by holding the Ctrl key and clicking on the sheet. You can select all sheets by right clicking on any sheet and selecting 'Select All Sheets'.", 60))
        toolTip.SetToolTip(RadioButton11, InsertLineBreakAtNearestWord($"Apply settings to all sheets in the workbook.", 60))
        toolTip.SetToolTip(StartButton, InsertLineBreakAtNearestWord($"Apply settings.", 60))
        ' These four button texts come from the add-in, so they are the same on every form that
        ' uses them.
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ' Call the configure tooltips procedure for additional styling

        Call ConfigureTooltips(toolTip)
    End Sub

    ''' <summary>
    ''' Moving or resizing the form moves the shortcut labels so they stay beside their controls,
    ''' using the current tooltipsVisible state.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move

        Call ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)

    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        Call ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)

    End Sub

    ''' <summary>
    ''' The help button calls WebsiteCleanWB, and Shift+H reaches it through PerformClick.
    ''' </summary>
    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        Call WebsiteCleanWB()
    End Sub
End Class
