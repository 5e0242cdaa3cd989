' Sorts the columns of each collected subrange by one worksheet row. At load, LoadRanges turns the
' passed selection into subranges and RequestSortRow asks for the sort row. Add Subrange repeats
' this for new selections on the same sheet, and every subrange takes the rows of firstArea.
' StartSortingButton_Click walks rngList, turns sortRow into a row inside each subrange, and can
' wrap numeric sort cells in ABS around the sort. It records each index as a success or failure
' and reports the totals. Selecting items in the list selects the matching Excel ranges after a
' short debounce, and ProcessCmdKey maps the shortcut keys onto the buttons.
Option Compare Text

Imports Microsoft.Office.Interop.Excel


''' <summary>
''' Panel that collects subranges and sorts the columns of each one by a single sheet row: SortRows
''' turned by ninety degrees. rngList and the ListView1 items are kept index-aligned, and every
''' removal touches both at the same index.
''' </summary>
Public Class SortCols : Implements Ribbon1.ICloseRequestable

    ' REQUIRED for making the usercontrol (macro) closeable
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose

    Public awb As Workbook = Nothing
    Dim listViewResizer As Z111_ListViewResizer(Of ListView)

    Dim aApp As Application = Nothing
    ''' <summary>
    ''' The sheet active at load. AddSubRngButton_Click refuses new subranges while another sheet is
    ''' active, so every range in rngList lies on this sheet.
    ''' </summary>
    Dim aWS As Worksheet = Nothing
    ''' <summary>
    ''' Set by the constructor and replaced by the current selection on each Add Subrange.
    ''' LoadRanges reads its Areas.
    ''' </summary>
    Dim aSel As Range = Nothing

    ''' <summary>
    ''' listViewResizer is created in ColSort_Load, so the resize handlers call it only once this
    ''' flag is set.
    ''' </summary>
    Dim isLoaded As Boolean = False
    ''' <summary>
    ''' Absolute worksheet row number, not relative to any subrange. It is converted per subrange
    ''' when sorting.
    ''' </summary>
    Dim sortRow As Integer = 1

    Dim rngList As New List(Of Range)
    ''' <summary>
    ''' Indices into rngList for one sort run. Both lists are cleared at the start of each run, and
    ''' their counts choose the final message.
    ''' </summary>
    Dim failedIndices As New List(Of Integer)
    Dim successIndices As New List(Of Integer)
    ''' <summary>
    ''' Only the first area ever loaded sets the row span. Every later subrange reuses these rows.
    ''' </summary>
    Dim firstArea As Range = Nothing
    ''' <summary>
    ''' True means the next load must ask for the sort row again. It is set back to True when the
    ''' list is emptied.
    ''' </summary>
    Dim newLoad As Boolean = True

    Dim selectionTimer1 As New Timer

    '_____Tooltip Variables_____
    Dim controlTooltips As New Dictionary(Of Control, ToolTip)()
    ''' <summary>
    ''' controlTooltipsText maps each control to its shortcut label, filled by InitializeTooltips.
    ''' controlTooltips holds the shortcut tooltips currently shown, and those are disposed on close
    ''' or by disposeTimer.
    ''' </summary>
    Dim controlTooltipsText As New Dictionary(Of Control, String)()
    Dim tooltipsVisible As Boolean = False
    ''' <summary>
    ''' Holds the hover descriptions. It is separate from the shortcut tooltips.
    ''' </summary>
    Dim toolTip As New ToolTip()
    '____________________________

    Public Sub New(ByVal RangeInput As Range)

        ' This call is required by the designer.
        InitializeComponent()

        ' Only stored here. The ranges are read in ColSort_Load, once the control is loaded.
        aSel = RangeInput

    End Sub

    Private Sub ColSort_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        awb = Globals.ThisAddIn.Application.ActiveWorkbook
        aApp = Globals.ThisAddIn.Application
        aWS = aApp.ActiveSheet

        ' LoadRanges must run first, because RequestSortRow reads firstArea, which LoadRanges
        ' sets. newLoad is still True here, so cancelling the input box gives the default row.
        LoadRanges()
        RequestSortRow()

        isLoaded = True
        ' Index 0 means descending without absolute values (see StartSortingButton_Click).
        ComboBox1.SelectedIndex = 0
        listViewResizer = New Z111_ListViewResizer(Of ListView)(ListView1)

        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()

        AddHandler selectionTimer1.Tick, AddressOf OnSelectionTimerTick1
        ' Debounce: only the last list selection change within 50 ms selects the Excel range.
        selectionTimer1.Interval = 50
    End Sub


    Private Sub AddSubRngButton_Click(sender As Object, e As EventArgs) Handles AddSubRngButton.Click

        aApp = Globals.ThisAddIn.Application

        If aWS IsNot aApp.ActiveSheet Then
            ShowWarningBox("All subranges must be on the same sheet.", "Invalid Input")
            Exit Sub
        End If

        ' The current selection is read and loaded only when RangeCheck returns True.
        If RangeCheck() Then
            aSel = GetSelectedRange(aApp)
            LoadRanges()
            ' newLoad is True again only after Button4 emptied the list. Otherwise the new
            ' subranges reuse the current sortRow.
            If newLoad Then RequestSortRow()
            ' Replaces the "1" placeholder of the new items with "Row n".
            AddSortRow()
        End If

    End Sub


    ''' <summary>
    ''' Each area becomes a subrange with the area's columns and the first area's rows. For example,
    ''' with firstArea B2:E4 and area H7:J7, Offset(0,6).Resize(3,3) gives H2:J4.
    ''' </summary>
    Public Sub LoadRanges()

        ' Collects the entire-column address of each rejected area for the warning.
        Dim invalidCols As New List(Of String)

        If firstArea Is Nothing Then firstArea = aSel.Areas(1)

        For Each area As Range In aSel.Areas
            ' The first column's group/outline level is the reference. One differing column excludes
            ' the whole area and lists it in the warning.
            Dim firstColOutlineLevel As Integer = area.Columns(1).EntireColumn.OutlineLevel
            Dim outlineLevelCheck As Boolean = True
            For Each subrng As Range In area.Columns
                If subrng.EntireColumn.OutlineLevel <> firstColOutlineLevel Then
                    outlineLevelCheck = False
                    Exit For
                End If
            Next

            If outlineLevelCheck = False Then
                invalidCols.Add(area.EntireColumn.Address(0, 0))
            Else
                Dim newrng As Range = firstArea.Offset(0, area.Column - firstArea.Column).Resize(firstArea.Rows.Count, area.Columns.Count)
                Dim newitem As New ListViewItem With {.Text = newrng.Address(0, 0)}
                ' Placeholder for the sort-row column. AddSortRow overwrites it with "Row n" for
                ' every item.
                newitem.SubItems.Add("1")
                ListView1.Items.Add(newitem)
                rngList.Add(newrng)
            End If
        Next

        If invalidCols.Any Then
            ShowWarningBox("Every column within a subrange must be on the same column group/outline level." & TwoLines() &
               "This is not the case for the following ranges:" & TwoLines() &
               String.Join(System.Environment.NewLine, invalidCols) & TwoLines() &
               "The listed ranges have therefore been excluded.", "Invalid Input")
        End If

    End Sub


    Private Sub RequestSortRow()

        ' The proposal shown in the input box starts from the last row of the first subrange.
        Dim Rng As Range = firstArea.Cells(firstArea.Rows.Count, 1)
        Rng = FindLastCellWithValue(Rng, "*")
        ' Type 8 makes the input box return a Range; Cancel returns False.
        Dim rowRng As Object = Globals.ThisAddIn.Application.InputBox("Select row with the values to sort the columns by.", "Input: Sort Row", Rng.Address, , , , , 8)
        If Not TypeOf rowRng Is Boolean Then
            ' The chosen row must lie inside firstArea's rows.
            If rowRng.row >= firstArea.Row AndAlso rowRng.rows.count <= firstArea.Rows.Count AndAlso rowRng.row < firstArea.Rows.Count + firstArea.Row Then
                sortRow = rowRng.Row
            Else
                ShowWarningBox("The row with the sort values must be within the sort range." & TwoLines() & "The last row of the selection will be used per default.", "Invalid Input")
                sortRow = Rng.Row
            End If
        ElseIf newLoad Then
            ' Cancelling the first request uses the default; a later cancel keeps sortRow.
            sortRow = Rng.Row
        End If

        ' After the first request, a cancelled input box leaves sortRow as it was.
        newLoad = False
        AddSortRow()

    End Sub

    Private Sub AddSortRow()
        ' All subranges share one sort row, so every item gets the same label.
        For x = 0 To ListView1.Items.Count - 1
            ListView1.Items(x).SubItems(1).Text = "Row " & sortRow
        Next
    End Sub


    ''' <summary>
    ''' x is the index in rngList. Any exception from selecting or sorting is caught, so the
    ''' remaining subranges are still sorted and only this index counts as failed.
    ''' </summary>
    Private Sub SortRangeByRow(rng As Range, rowRng As Range, sortdirection As XlSortOrder, x As Integer)
        Try
            SelectRange2(rng)
            ' xlSortRows sorts left to right, so whole columns move.
            rng.Sort(rowRng, sortdirection, , , XlSortOrder.xlAscending, , XlSortOrder.xlAscending, XlYesNoGuess.xlGuess, , , XlSortOrientation.xlSortRows, XlSortMethod.xlPinYin, XlSortDataOption.xlSortNormal, XlSortDataOption.xlSortNormal, XlSortDataOption.xlSortNormal)
            successIndices.Add(x)
        Catch ex As Exception
            failedIndices.Add(x)
        End Try
    End Sub

    Private Sub StartSortingButton_Click(sender As Object, e As EventArgs) Handles StartSortingButton.Click

        ' The progress form is disposed on each exit path: after the loop, on cancel and on error.
        Dim progressForm As New ProgressForm
        Dim stopwatch As New Stopwatch()
        stopwatch.Start()

        Try
            failedIndices.Clear()
            successIndices.Clear()

            If rngList.Count > 0 Then

                ' Only switched on when there is something to sort. It is switched off again after
                ' the loop, on cancel and on error.
                OptimizedMode(True)

                Dim direction As XlSortOrder = XlSortOrder.xlAscending
                ' Indices 0 and 2 sort descending and 1 and 3 ascending. Indices 2 and above also
                ' sort by absolute value: index 2 is descending by absolute value.
                If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = 2 Then direction = XlSortOrder.xlDescending
                Dim absvalue As Boolean = ComboBox1.SelectedIndex >= 2

                For x = 0 To rngList.Count - 1
                    Dim rng As Range = rngList.Item(x)
                    ' Columns are unhidden before sorting.
                    rng.EntireColumn.Hidden = False
                    ' Converts the sheet row to a position inside rng.
                    Dim rowRng As Range = rng.Rows(sortRow - rng.Row + 1)

                    If absvalue Then
                        ' Numeric cells of the sort row are wrapped in ABS for the sort and
                        ' unwrapped afterwards; each wrapped cell moves with its column.
                        Dim formulaArray = GetValuesArrayFromArea(rowRng, True)
                        Dim valueArray = GetValuesArrayFromArea(rowRng, False)
                        For j As Integer = 0 To valueArray.GetLength(1) - 1
                            Dim value As Double
                            ' Only cells whose value parses as a number are wrapped, and text
                            ' cells stay as they are. A constant -5 becomes "=ABS(-5)", and a
                            ' formula "=A1*2" whose value is numeric becomes "=ABS(A1*2)".
                            If Double.TryParse(valueArray(0, j).ToString().Trim(), value) Then
                                Dim formulaString As String = formulaArray(0, j).ToString().Trim()
                                formulaArray(0, j) = "=ABS(" & If(formulaString.StartsWith("="), formulaString.Substring(1), formulaString) & ")"
                            End If
                        Next
                        OutputFromArrayToRng(rowRng, formulaArray, True)
                        SortRangeByRow(rng, rowRng, direction, x)

                        ' Read back after the sort. Whole columns moved, so each wrapped cell now
                        ' sits in its new position.
                        Dim sortedArray = GetValuesArrayFromArea(rowRng, True)
                        For j As Integer = 0 To sortedArray.GetLength(1) - 1
                            Dim formulaString As String = sortedArray(0, j).ToString()
                            ' Cells that were not wrapped pass through unchanged.
                            If formulaString.StartsWith("=ABS(") Then
                                ' "=ABS(-5)" gives the constant -5, "=ABS(A1*2)" the formula "=A1*2".
                                Dim inner As String = formulaString.Substring(5, formulaString.Length - 6)
                                Dim extractedValue As Double
                                sortedArray(0, j) = If(Double.TryParse(inner, extractedValue), inner, "=" & inner)
                            End If
                        Next
                        OutputFromArrayToRng(rowRng, sortedArray, True)
                    Else
                        SortRangeByRow(rng, rowRng, direction, x)
                    End If

                    ' A True result is treated as cancellation.
                    If UpdateProgressBar(progressForm, stopwatch, x, rngList.Count - 1, "Sorted subranges: " & x) Then Throw New OperationCanceledException()
                Next

                ' Reached only when every subrange was processed without cancellation.
                DisposeProgressform(progressForm)
                OptimizedMode(False)

                ' If every subrange failed, an error is shown. If some failed, a warning gives
                ' their count. If none failed, the success count is reported.
                If failedIndices.Count > 0 Then
                    If successIndices.Count = 0 Then
                        MessageBox.Show("No sort has been completed", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show(failedIndices.Count & " subranges have not been sorted", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                ElseIf successIndices.Count > 0 Then
                    ShowCompletedMessageBox("Completed! " & successIndices.Count & " subrange" & singularPluralFlag(successIndices.Count) &
                                            " " & haveHasFlag(successIndices.Count) & " been sorted.", "Completed")
                End If
            Else
                ShowWarningBox("Completed! Nothing has been sorted.", "Completed")
            End If

        Catch exCanceled As OperationCanceledException
            ' A cancelled run ends by clicking Close, which disposes the tooltips and raises
            ' RequestClose, so the panel closes.
            OptimizedMode(False)
            OperationCancelledMsg()
            DisposeProgressform(progressForm)
            Me.CloseButton.PerformClick()
        Catch ex As Exception
            DisposeProgressform(progressForm)
            OptimizedMode(False)
            GeneralErrorBox(ex)
            Me.CloseButton.PerformClick()
        End Try

    End Sub


    ''' <summary>
    ''' newLoad is already False here, so cancelling the input box keeps the current sort row.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        RequestSortRow()
    End Sub

    Private Sub UserControl1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If isLoaded Then listViewResizer.ResizeColumns()
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ListView1_ColumnWidthchanged(sender As Object, e As ColumnWidthChangedEventArgs) Handles ListView1.ColumnWidthChanged
        If isLoaded Then
            ' Detached while resizing, because ResizeColumns changes widths itself.
            RemoveHandler ListView1.ColumnWidthChanged, AddressOf ListView1_ColumnWidthchanged
            listViewResizer.UpdateRatios()
            listViewResizer.ResizeColumns()
            AddHandler ListView1.ColumnWidthChanged, AddressOf ListView1_ColumnWidthchanged
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Backwards, so removing an item doesn't shift the indices still to be removed.
        For x = ListView1.SelectedItems.Count - 1 To 0 Step -1
            ' Both lookups read the same index, because nothing has been removed yet within this
            ' step. The range is released before it leaves rngList, and the item is removed next,
            ' which keeps the list and the ListView aligned.
            ReleaseComObjects(rngList(ListView1.SelectedIndices(x)))
            rngList.RemoveAt(ListView1.SelectedIndices(x))
            ListView1.Items.Remove(ListView1.SelectedItems(x))
        Next
        ' With no subranges left, the next Add Subrange asks for the sort row again.
        If ListView1.Items.Count = 0 Then newLoad = True
    End Sub

    Private Sub OnSelectionTimerTick1(sender As Object, e As EventArgs)
        ' Stopped first, so the Excel selection runs once per burst of list changes.
        selectionTimer1.Stop()
        SelectExcelRangeFromListView(ListView1, rngList, CloseButton)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        ' Restarting on each change pushes the tick 50 ms past the last change.
        selectionTimer1.Stop()
        selectionTimer1.Start()
    End Sub

    ''' <summary>
    ''' Handled keys return True, so the focused control does not receive them as well. Enter and
    ''' Escape are passed on while the combo box is open, so they act on its drop-down instead of
    ''' sorting or closing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As Keys) As Boolean

        If keyData = (Keys.Shift Or Keys.A) Then
            Me.AddSubRngButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.D) Then
            Me.Button4.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.C) Then
            Me.Button3.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.S) Then
            Me.ComboBox1.Focus()
            Me.ComboBox1.DroppedDown = Not Me.ComboBox1.DroppedDown
        ElseIf keyData = Keys.Enter AndAlso Not Me.ComboBox1.DroppedDown Then
            Me.StartSortingButton.PerformClick()
        ElseIf keyData = Keys.Escape AndAlso Not Me.ComboBox1.DroppedDown Then
            Me.CloseButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.G) Then
            Me.GoToWSButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.H) Then
            Me.ExplainButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.X) Then
            Me.ShowShortcutsButton.PerformClick()
        ElseIf keyData = Keys.Tab AndAlso Me.CloseButton.Focused Then
            ' Tab on the Close button moves on to the next control in tab order, wrapping at the
            ' end.
            Me.SelectNextControl(Me.CloseButton, True, True, True, True)
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return True
    End Function

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DisposeAllToolTips(controlTooltips)
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocusToWS()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ' disposeTimer is passed in, so the shown shortcut tooltips are removed after its
        ' interval.
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' 15000 ms: the shortcut tooltips disappear 15 seconds after they are shown.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer() With {.Interval = 15000}

    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

    Private Sub InitializeTooltips()

        ' These labels match the keys handled in ProcessCmdKey.
        AddTooltip(AddSubRngButton, "Shift+A", controlTooltipsText)
        AddTooltip(Button4, "Shift+D", controlTooltipsText)
        AddTooltip(Button3, "Shift+C", controlTooltipsText)
        AddTooltip(StartSortingButton, "Enter", controlTooltipsText)
        AddTooltip(ComboBox1, "Shift+S", controlTooltipsText)
        AddTooltip(CloseButton, "ESC", controlTooltipsText)

        ' Descriptions are wrapped at about 60 characters per line.
        toolTip.SetToolTip(AddSubRngButton, InsertLineBreakAtNearestWord("Add current selection as subrange reference." & TwoLines() &
                                                                        "Note: The start and end row of the first subrange will be applied.", 60))
        toolTip.SetToolTip(Button4, InsertLineBreakAtNearestWord("Remove selected subrange reference.", 60))
        toolTip.SetToolTip(Button3, InsertLineBreakAtNearestWord("Change row with the values to sort columns by.", 60))
        toolTip.SetToolTip(StartSortingButton, InsertLineBreakAtNearestWord("Sort the data." & TwoLines() &
                                                                            "Note: The operation changes the worksheet and cannot be undone.", 60))
        toolTip.SetToolTip(ComboBox1, InsertLineBreakAtNearestWord("Choose sorting order.", 60))

        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ConfigureTooltips(toolTip)

    End Sub

    ''' <summary>
    ''' Keeps the shortcut tooltips next to their controls when the panel moves, as the Resize
    ''' handler does.
    ''' </summary>
    Private Sub SortCols_Move(sender As Object, e As EventArgs) Handles Me.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteSortColumns()
    End Sub

End Class
