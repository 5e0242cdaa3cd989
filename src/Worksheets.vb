Option Compare Text

Imports System.Text.RegularExpressions

''' <summary>
''' Sheets pane: ListView1 lists the worksheets of aWb in tab order, by name. Selecting a single
''' sheet activates it, and the buttons act on the selected sheets. The list is rebuilt whenever
''' focus enters the pane, so changes made in Excel meanwhile show up.
''' </summary>
Public Class Worksheets : Implements Ribbon1.ICloseRequestable

    ' REQUIRED for making the usercontrol (macro) closeable
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose

    ''' <summary>
    ''' Set once in Worksheets_Load to the workbook that was active then. Every list rebuild, lookup
    ''' and action afterwards targets this workbook, even if the user activates another one
    ''' meanwhile.
    ''' </summary>
    Public aWb As Excel.Workbook = Nothing
    ''' <summary>
    ''' True while LoadSheets fills the list, so its selections do not activate sheets.
    ''' </summary>
    Dim isLoading As Boolean = False

    '_____Tooltip Variables_____
    Dim controlTooltips As New Dictionary(Of Control, ToolTip)()
    ''' <summary>
    ''' Shortcut text for each control, filled by InitializeTooltips. ShortCutsToolTipsMain and
    ''' ShortCutsToolTipsReposition read it to build and place the shortcut tooltips kept in
    ''' controlTooltips.
    ''' </summary>
    Dim controlTooltipsText As New Dictionary(Of Control, String)()
    ''' <summary>
    ''' Passed to the shortcut-tooltip helpers so they can tell whether the tooltips are showing.
    ''' disposeTimer_Tick resets it when it removes them.
    ''' </summary>
    Dim tooltipsVisible As Boolean = False
    ''' <summary>
    ''' Holds the descriptive hover texts, which are separate from the shortcut tooltips in
    ''' controlTooltips.
    ''' </summary>
    Dim toolTip As New ToolTip()
    '____________________________

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub Worksheets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Captured before LoadSheets, because LoadSheets reads aWb.ActiveSheet and aWb.Worksheets.
        aWb = Globals.ThisAddIn.Application.ActiveWorkbook

        ' Nothing makes LoadSheets select the active sheet. isLoading stops that selection from
        ' re-activating it.
        LoadSheets(Nothing)

        ExplainButtonImage(ExplainButton)
        ExplainButtonImage(ExplainRemoveButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        ' Runs last, after the button images are set, and fills controlTooltipsText and toolTip
        ' for every button it covers.
        InitializeTooltips()
    End Sub

    ''' <summary>
    ''' Rebuilds the list and selects the sheets named in keep, or the active sheet when keep is
    ''' Nothing.
    ''' </summary>
    Private Sub LoadSheets(keep As List(Of String))
        ' ListView1_SelectedIndexChanged checks this flag, so setting Selected below does not
        ' navigate to a sheet.
        isLoading = True
        ' With no list given, the name of the workbook's active sheet is the only one kept, so the
        ' active sheet ends up highlighted.
        If keep Is Nothing Then keep = New List(Of String) From {aWb.ActiveSheet.Name}
        ListView1.Items.Clear()
        ' Only worksheets are enumerated, in tab order, so the list index matches the worksheet
        ' order that MoveSheets relies on.
        For Each ws As Excel.Worksheet In aWb.Worksheets
            Dim newitem As New ListViewItem With {.Text = ws.Name}
            ' Only xlSheetVisible counts as "Yes". Hidden and very hidden sheets both show "No".
            newitem.SubItems.Add(If(ws.Visible = Excel.XlSheetVisibility.xlSheetVisible, "Yes", "No"))
            ListView1.Items.Add(newitem)
            ' Names in keep that no longer exist, for example after a deletion, simply select
            ' nothing.
            newitem.Selected = keep.Contains(ws.Name)
        Next
        isLoading = False
    End Sub

    Private Function SelectedNames() As List(Of String)
        ' SelectedItems returns the items in list order, so the names come back in tab order. The
        ' warning is shown here, and callers only need to exit when Count is 0.
        Dim names As List(Of String) = ListView1.SelectedItems.Cast(Of ListViewItem)().Select(Function(x) x.Text).ToList()
        If names.Count = 0 Then ShowWarningBox("Select at least one sheet.", "Invalid Selection")
        Return names
    End Function

    Private Function SelectedSheets() As List(Of Excel.Worksheet)
        ' Each name is resolved again in aWb. This depends on the list matching the workbook,
        ' which the rebuild in Worksheets_Enter keeps true.
        Return SelectedNames().Select(Function(n) CType(aWb.Worksheets(n), Excel.Worksheet)).ToList()
    End Function

    Private Sub Worksheets_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        ' Keeping the current selection by name means a rename or reorder done in Excel meanwhile
        ' still re-selects the same sheets, as long as their names survived.
        LoadSheets(ListView1.SelectedItems.Cast(Of ListViewItem)().Select(Function(x) x.Text).ToList())
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        ' Navigation: a single selected sheet is activated (a hidden one after asking to unhide it).
        If Not isLoading AndAlso ListView1.SelectedItems.Count = 1 Then
            ' Only a single selection navigates, so extending a multi-selection never jumps
            ' between sheets. A True result updates the Visible column in place instead of
            ' rebuilding the list.
            If CheckAndUnhideSheet(aWb, ListView1.SelectedItems(0).Text) Then ListView1.SelectedItems(0).SubItems(1).Text = "Yes"
        End If
    End Sub

    ''' <summary>
    ''' Each selected sheet swaps places with the unselected sheet before (after) it, so a selected
    ''' block already at the start (end) stays where it is.
    ''' </summary>
    Private Sub MoveSheets(up As Boolean)
        Dim names As List(Of String) = SelectedNames()
        ' This local copy of the tab order is updated alongside each Move, so later comparisons
        ' see the new positions.
        Dim order As List(Of String) = ListView1.Items.Cast(Of ListViewItem)().Select(Function(x) x.Text).ToList()
        Try
            ' Starting at 1 keeps j in range. Going up, j = i-1 is at least 0. Going down, i runs
            ' from Count-2 to 0, so j = i+1 is at most Count-1.
            For n As Integer = 1 To order.Count - 1
                ' Up walks the list from the front and down walks it from the back, so a block
                ' moves as a unit. For example, with order A,B,C,D and B,C selected, moving up
                ' puts B before A, then C before A, giving B,C,A,D.
                Dim i As Integer = If(up, n, order.Count - 1 - n)
                Dim j As Integer = If(up, i - 1, i + 1)
                ' A selected sheet whose neighbour is also selected stays put. So with A,B
                ' selected, moving up changes nothing, because A is first and B's neighbour A is
                ' selected.
                If names.Contains(order(i)) AndAlso Not names.Contains(order(j)) Then
                    If up Then
                        aWb.Worksheets(order(i)).Move(Before:=aWb.Worksheets(order(j)))
                    Else
                        aWb.Worksheets(order(i)).Move(After:=aWb.Worksheets(order(j)))
                    End If
                    ' This swap mirrors the Move just done in Excel. Without it, the next step
                    ' would compare against stale positions.
                    Dim name As String = order(i)
                    order(i) = order(j)
                    order(j) = name
                End If
            Next
        Catch ex As Exception
            ' A failed Move stops the loop. Sheets already moved stay moved, and the list below is
            ' rebuilt from the workbook anyway.
            GeneralErrorBox(ex)
        End Try
        ' Re-selects the moved sheets by name. With no selection, nothing was moved and the
        ' rebuilt list has nothing selected.
        LoadSheets(names)
    End Sub

    Private Sub MoveUpButton_Click(sender As Object, e As EventArgs) Handles MoveUpButton.Click
        MoveSheets(True)
    End Sub

    Private Sub MoveDownButton_Click(sender As Object, e As EventArgs) Handles MoveDownButton.Click
        MoveSheets(False)
    End Sub

    ''' <summary>
    ''' Renames the selected sheets at once, adding text before and after their names.
    ''' </summary>
    Private Sub RenameButton_Click(sender As Object, e As EventArgs) Handles RenameButton.Click
        Dim sheets As List(Of Excel.Worksheet) = SelectedSheets()
        ' An empty selection has already shown the warning in SelectedNames.
        If sheets.Count = 0 Then Exit Sub

        Using f As New AddTextToWorksheet_WF("Rename Sheets", "Text to be added before existing name:", "Text to be added after existing name:")
            If f.ShowDialog() = DialogResult.OK Then
                Try
                    For Each ws As Excel.Worksheet In sheets
                        ' Each new name is built from the sheet's current name. For example, "Q1_"
                        ' + "Data" + "_old" gives "Q1_Data_old".
                        ws.Name = f.addLeft & ws.Name & f.addRight
                    Next
                Catch ex As Exception
                    ' An invalid or too long name stops here; the sheets renamed so far keep
                    ' their new names.
                    GeneralErrorBox(ex)
                End Try
                ' Names are read back from the sheet objects, so renamed and not-yet-renamed
                ' sheets are both re-selected after a partial failure.
                LoadSheets(sheets.Select(Function(s) s.Name).ToList())
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Copies the selected sheets into a new workbook, with links back to this workbook turned
    ''' into values (ExtractSheetsToNewWorkbook), so no formula breaks.
    ''' </summary>
    Private Sub ExtractButton_Click(sender As Object, e As EventArgs) Handles ExtractButton.Click
        Dim sheets As List(Of Excel.Worksheet) = SelectedSheets()
        If sheets.Count = 0 Then Exit Sub

        Dim pf As ProgressForm = Nothing
        Dim sw As Stopwatch = Nothing
        ' pf and sw are set up here and handed on to ExtractSheetsToNewWorkbook, which reports
        ' progress through them.
        InitializeProgessform(pf, sw)
        ' Every path that leaves this Try switches OptimizedMode off again and disposes the
        ' progress form.
        OptimizedMode(True)
        Try
            ' ExtractSheetsToNewWorkbook receives this flag. The completion message appears only
            ' when it comes back True.
            Dim noError As Boolean = False
            ExtractSheetsToNewWorkbook(aWb, sheets, noError, pf, sw)
            DisposeProgressform(pf)
            OptimizedMode(False)
            If noError Then ShowCompletedMessageBox($"Completed! {sheets.Count} sheet{SHaveHas(sheets.Count)} been extracted to a new workbook.", "Completed")
        Catch ex As OperationCanceledException
            DisposeProgressform(pf)
            OptimizedMode(False)
            OperationCancelledMsg()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected sheets. Formulas on the other sheets that refer to them are first
    ''' turned into their values, so they keep their results instead of becoming #REF!.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Dim sheets As List(Of Excel.Worksheet) = SelectedSheets()
        If sheets.Count = 0 Then Exit Sub
        ' Any answer other than Yes cancels before anything is changed.
        If MessageBox.Show($"Delete {sheets.Count} sheet{singularPluralFlag(sheets.Count)}? Formulas on other sheets that refer to {If(sheets.Count = 1, "it", "them")} will be converted to values." & TwoLines() &
                           "Note: The operation cannot be undone.", "Delete Sheets", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.Yes Then Exit Sub

        ' Names are captured now because the sheet objects are deleted further down, while the
        ' pattern and the skip test still need them.
        Dim names As List(Of String) = sheets.Select(Function(s) s.Name).ToList()
        ' A reference is a sheet name followed by "!", either plain (Data!) or quoted with inner
        ' quotes doubled ('Bob''s'!), and not preceded by a letter, digit, "_" or ".".
        Dim pattern As String = "(?<![\w.])(" & String.Join("|", names.Select(Function(n) Regex.Escape(n) & "!|'" & Regex.Escape(n.Replace("'", "''")) & "'!")) & ")"

        Try
            OptimizedMode(True)
            ' Only sheets that survive are scanned. Formulas on the sheets being deleted go away
            ' with them.
            For Each ws As Excel.Worksheet In aWb.Worksheets
                If Not names.Contains(ws.Name) Then
                    ' A result of Nothing means the sheet has no formula cells to check.
                    Dim formulaCells As Excel.Range = TryFormulaCells(ws.UsedRange)
                    If formulaCells IsNot Nothing Then
                        For Each cell As Excel.Range In formulaCells.Cells
                            ' Writing Value2 back onto itself replaces the formula with its
                            ' current result. IgnoreCase follows Excel's case-insensitive sheet
                            ' names, and cells whose formulas do not match keep their formulas.
                            If Regex.IsMatch(cell.Formula, pattern, RegexOptions.IgnoreCase) Then cell.Value2 = cell.Value2
                        Next
                    End If
                End If
            Next

            ' Alerts are off so that each ws.Delete runs without Excel's confirmation prompt. They
            ' are switched back on in both the success and the error path.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            For Each ws As Excel.Worksheet In sheets
                ws.Delete()
            Next
            Globals.ThisAddIn.Application.DisplayAlerts = True
            OptimizedMode(False)
            ShowCompletedMessageBox($"Completed! {names.Count} sheet{SHaveHas(names.Count)} been deleted.", "Completed")
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try
        ' The list is rebuilt on success and on error, selecting whichever sheet is now active.
        LoadSheets(Nothing)
    End Sub

    ''' <summary>
    ''' Replaces every formula on the selected sheets by its value (copy and paste values).
    ''' </summary>
    Private Sub ValuesButton_Click(sender As Object, e As EventArgs) Handles ValuesButton.Click
        Dim sheets As List(Of Excel.Worksheet) = SelectedSheets()
        If sheets.Count = 0 Then Exit Sub

        Try
            OptimizedMode(True)
            For Each ws As Excel.Worksheet In sheets
                Dim rng As Excel.Range = ws.UsedRange
                ' Pasting values over the same UsedRange replaces every formula on the sheet, not
                ' only the ones that refer to other sheets.
                rng.Copy()
                rng.PasteSpecial(Excel.XlPasteType.xlPasteValues)
            Next
            ' Clears Excel's copy mode left by rng.Copy, so no copy marquee remains after the
            ' loop.
            Globals.ThisAddIn.Application.CutCopyMode = False
            OptimizedMode(False)
            ShowCompletedMessageBox($"Completed! The formulas of {sheets.Count} sheet{singularPluralFlag(sheets.Count)} have been converted to values.", "Completed")
        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves each selected sheet as its own .xlsx file, named after the sheet, in a chosen folder.
    ''' A name already taken gets "(1)", "(2)"… added.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Dim sheets As List(Of Excel.Worksheet) = SelectedSheets()
        If sheets.Count = 0 Then Exit Sub
        ' A null or empty path is treated as a cancelled folder choice.
        Dim folderpath As String = ChooseDirectory()
        If String.IsNullOrEmpty(folderpath) Then Exit Sub

        Dim pf As ProgressForm = Nothing
        Dim sw As Stopwatch = Nothing
        InitializeProgessform(pf, sw)
        OptimizedMode(True)
        Dim savedCt As Integer = 0
        Try
            For Each ws As Excel.Worksheet In sheets
                Dim noError As Boolean = False
                ' Each sheet gets its own new workbook. No progress form is passed, because the
                ' progress bar here counts whole sheets.
                Dim newWb As Excel.Workbook = ExtractSheetsToNewWorkbook(aWb, New List(Of Excel.Worksheet) From {ws}, noError)
                If noError Then
                    Dim savepath As String = IO.Path.Combine(folderpath, ws.Name & ".xlsx")
                    Dim duplicateCounter As Integer = 1
                    ' Both the disk and the open workbooks are checked. For example, if Data.xlsx
                    ' exists, Data(1).xlsx is tried, then Data(2).xlsx, and so on until one is
                    ' free.
                    While IO.File.Exists(savepath) OrElse IsWorkbookOpen(savepath)
                        savepath = IO.Path.Combine(folderpath, ws.Name & "(" & duplicateCounter & ").xlsx")
                        duplicateCounter += 1
                    End While
                    newWb.SaveAs(savepath, Excel.XlFileFormat.xlOpenXMLWorkbook)
                    ' False closes the saved copy without saving it again.
                    newWb.Close(False)
                    savedCt += 1
                End If
                ' Progress is measured by savedCt, so a sheet whose extraction failed does not
                ' advance the bar. A True return from UpdateProgressBar is turned into the
                ' cancellation handled below.
                If UpdateProgressBar(pf, sw, savedCt, sheets.Count, "Work in progress...") Then Throw New OperationCanceledException()
            Next
            DisposeProgressform(pf)
            OptimizedMode(False)
            ' Re-activates the source workbook after the extracted copies were created and closed.
            aWb.Activate()
            ShowCompletedMessageBox($"Completed! {savedCt} sheet{SHaveHas(savedCt)} been saved as separate files.", "Completed")
        Catch ex As OperationCanceledException
            DisposeProgressform(pf)
            OptimizedMode(False)
            OperationCancelledMsg()
        Catch ex As Exception
            DisposeProgressform(pf)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the selected sheet names, as links, from the current selection on
    ''' (CreateLinksToSheetsForm).
    ''' </summary>
    Private Sub ListButton_Click(sender As Object, e As EventArgs) Handles ListButton.Click
        Dim names As List(Of String) = SelectedNames()
        ' RangeCheck must also pass, because the list is written starting at the current
        ' selection.
        If names.Count = 0 OrElse Not RangeCheck() Then Exit Sub

        ' The form receives the names in tab order, the selected range as its starting point, and
        ' aWb for the link targets.
        Using f As New CreateLinksToSheetsForm(names.ToArray(), GetSelectedRange(Globals.ThisAddIn.Application), aWb)
            f.ShowDialog()
        End Using
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As Keys) As Boolean

        ' ProcessCmdKey handles these shortcuts before the focused control sees the key, so
        ' Shift+letter works even while ListView1 has focus.
        If keyData = (Keys.Shift Or Keys.U) Then
            Me.MoveUpButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.D) Then
            Me.MoveDownButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.R) Then
            Me.RenameButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.E) Then
            Me.ExtractButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.Delete) Then
            Me.DeleteButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.V) Then
            Me.ValuesButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.S) Then
            Me.SaveButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.L) Then
            Me.ListButton.PerformClick()
        ElseIf keyData = Keys.Escape Then
            Me.CloseButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.G) Then
            Me.GoToWSButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.H) Then
            Me.ExplainButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.X) Then
            Me.ShowShortcutsButton.PerformClick()
        ElseIf keyData = Keys.Tab AndAlso Me.CloseButton.Focused Then
            ' Tab from CloseButton wraps around to the first tab stop.
            Me.SelectNextControl(Me.CloseButton, True, True, True, True)
        Else
            ' Keys not listed here keep their normal handling by the base control.
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
        ' Reached by every handled branch. True marks the key as consumed.
        Return True
    End Function

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Tooltips are disposed before raising RequestClose, so none outlive the panel.
        DisposeAllToolTips(controlTooltips)
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocusToWS()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ' Shows or hides the shortcut tooltips. disposeTimer is passed along so the helper can
        ' start the 15-second auto-hide.
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' Visible shortcut tooltips are removed after 15 seconds.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer() With {.Interval = 15000}

    ''' <summary>
    ''' After one 15-second interval the shortcut tooltips are removed, and the timer stops so it
    ''' fires only once per showing.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

    Private Sub InitializeTooltips()

        ' These texts must match the key combinations handled in ProcessCmdKey, since they are
        ' what the shortcut tooltips display.
        AddTooltip(MoveUpButton, "Shift+U", controlTooltipsText)
        AddTooltip(MoveDownButton, "Shift+D", controlTooltipsText)
        AddTooltip(RenameButton, "Shift+R", controlTooltipsText)
        AddTooltip(ExtractButton, "Shift+E", controlTooltipsText)
        AddTooltip(DeleteButton, "Shift+Del", controlTooltipsText)
        AddTooltip(ValuesButton, "Shift+V", controlTooltipsText)
        AddTooltip(SaveButton, "Shift+S", controlTooltipsText)
        AddTooltip(ListButton, "Shift+L", controlTooltipsText)
        AddTooltip(CloseButton, "ESC", controlTooltipsText)

        ' 60 is the wrap width handed to InsertLineBreakAtNearestWord for every hover text.
        toolTip.SetToolTip(ListView1, InsertLineBreakAtNearestWord("Select a sheet to go to it. Select several sheets to act on all of them.", 60))
        toolTip.SetToolTip(MoveUpButton, InsertLineBreakAtNearestWord("Move the selected sheets one position to the left.", 60))
        toolTip.SetToolTip(MoveDownButton, InsertLineBreakAtNearestWord("Move the selected sheets one position to the right.", 60))
        toolTip.SetToolTip(RenameButton, InsertLineBreakAtNearestWord("Rename the selected sheets at once by adding text before and/or after their names.", 60))
        toolTip.SetToolTip(ExtractButton, InsertLineBreakAtNearestWord("Copy the selected sheets to a new workbook. Formulas linking back to this workbook are converted to values.", 60))
        toolTip.SetToolTip(DeleteButton, InsertLineBreakAtNearestWord("Delete the selected sheets. Formulas on other sheets referring to them are converted to values first." & TwoLines() &
                                                                      "Note: The operation cannot be undone.", 60))
        toolTip.SetToolTip(ExplainRemoveButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ValuesButton, InsertLineBreakAtNearestWord("Convert all formulas on the selected sheets to values." & TwoLines() &
                                                                      "Note: The operation cannot be undone.", 60))
        toolTip.SetToolTip(SaveButton, InsertLineBreakAtNearestWord("Save each selected sheet as a separate file in a chosen folder.", 60))
        toolTip.SetToolTip(ListButton, InsertLineBreakAtNearestWord("Create a list of the selected sheet names, starting at the current selection.", 60))

        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ' Applied after all texts are set, so the shared settings cover every control registered
        ' on toolTip.
        ConfigureTooltips(toolTip)

    End Sub

    ''' <summary>
    ''' Handles both Move and Resize, so visible shortcut tooltips follow their buttons whenever the
    ''' pane moves or changes size.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move, Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteSheets()
    End Sub

    Private Sub ExplainRemoveButton_Click(sender As Object, e As EventArgs) Handles ExplainRemoveButton.Click
        WebsiteSheetsRemove()
    End Sub

End Class
