' Sorts the rows of several separate subranges on one Excel worksheet, each on its own, by one
' shared sort column. The starting selection comes in through the constructor. LoadRanges turns
' each valid area into a subrange with the same columns as the first area. RequestSortCol asks
' which column to sort by, and AddSortCol shows that column next to each address in ListView1. The
' sort button walks rngList, which is kept index-aligned with ListView1's items, and sorts each
' range by value or by absolute value. Fields such as firstArea, sortCol and newLoad carry state
' between adding, removing and sorting, and closing is handed to the host through RequestClose.
Option Compare Text

Imports System.ComponentModel
Imports System.Windows.Forms.ToolTip
Imports Microsoft.Office.Interop.Excel


''' <summary>
''' The host closes this control when it raises RequestClose, so the control never disposes itself.
''' </summary>
Public Class SortRows : Implements Ribbon1.ICloseRequestable

    ' REQUIRED for making the usercontrol (macro) closeable
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose

    Public awb As Workbook = Nothing
    Dim listViewResizer As Z111_ListViewResizer(Of ListView)
    Dim listViewResizer2 As Z111_ListViewResizer(Of ListView)

    Dim aApp As Application = Nothing
    Dim aWS As Worksheet = Nothing
    Dim rowList As New List(Of Integer)
    Dim rowListSorted As New List(Of Integer)
    ''' <summary>
    ''' Set by the constructor and replaced by the current Excel selection each time a subrange is
    ''' added; LoadRanges reads its areas.
    ''' </summary>
    Dim aSel As Range = Nothing

    Dim isLoaded As Boolean = False
    ''' <summary>
    ''' Absolute worksheet column number, not an offset inside a subrange; the sort converts it to a
    ''' relative column for each range.
    ''' </summary>
    Dim sortCol As Integer = 1

    Dim rangeAddressList As New List(Of String)
    Dim rangeAddressSort As String = Nothing
    ''' <summary>
    ''' Entry i here belongs to ListView1.Items(i); every add, remove and clear must change both
    ''' lists in the same order.
    ''' </summary>
    Dim rngList As New List(Of Range) ' we store the ranges in a list so fast access to its addresses
    ''' <summary>
    ''' Both lists are cleared at the start of each sort and hold rngList indices recorded by
    ''' SortRangeByColumn.
    ''' </summary>
    Dim failedIndices As New List(Of Integer)
    Dim successIndices As New List(Of Integer)
    ''' <summary>
    ''' Set once from the first loaded area and never replaced by later additions, so its column
    ''' span is applied to every subrange.
    ''' </summary>
    Dim firstArea As Range = Nothing
    ''' <summary>
    ''' True until a sort column has been requested, and set back to True when the list is emptied,
    ''' so the next add asks for a column again.
    ''' </summary>
    Dim newLoad As Boolean = True

    ''' <summary>
    ''' Debounce timer that turns a burst of list selection changes into one Excel selection.
    ''' </summary>
    Dim selectionTimer1 As New Timer


    '_____Tooltip Variables_____
    Private resizingInProgress As Boolean = False
    ''' <summary>
    ''' Shortcut hint tooltips per control, shown and hidden together by ShortCutsToolTipsMain and
    ''' disposeTimer.
    ''' </summary>
    Dim controlTooltips As New Dictionary(Of Control, ToolTip)() 'tracking multiple tooltips
    Dim controlTooltipsText As New Dictionary(Of Control, String)()
    Dim tooltipsVisible As Boolean = False

    Dim toolTip As New ToolTip() 'these will be the new tooltips, if i manage to get them to work
    '____________________________

    Public Sub New(ByVal RangeInput As Range)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        aSel = RangeInput

    End Sub

    ''' <summary>
    ''' Loadform fills the list and asks for the sort column before the tooltips and button images
    ''' are set up.
    ''' </summary>
    Private Sub RowSort_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        awb = Globals.ThisAddIn.Application.ActiveWorkbook

        Loadform()

        '____________________________________TOOLTIP
        InitializeTooltips()


        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)

        InitializeTooltips()
        '____________________________________TOOLTIP

        AddHandler selectionTimer1.Tick, AddressOf OnSelectionTimerTick1
        ' Each selection change restarts the timer, so the Excel range is only selected after 50
        ' ms without further changes.
        selectionTimer1.Interval = 50  ' Set timer interval (debounce period in milliseconds)


    End Sub


    ''' <summary>
    ''' Captures the active sheet that later additions are checked against, loads the initial
    ''' selection and asks for the sort column. isLoaded gates the resize handlers that use
    ''' listViewResizer.
    ''' </summary>
    Private Sub Loadform()

        aApp = Globals.ThisAddIn.Application
        aWS = aApp.ActiveSheet
        LoadRanges()

        RequestSortCol()

        AddSortCol()

        isLoaded = True
        ' Index 0 means descending by value, the same mapping the sort button uses.
        ComboBox1.SelectedIndex = 0
        listViewResizer = New Z111_ListViewResizer(Of ListView)(ListView1)

    End Sub


    ''' <summary>
    ''' Adds the current Excel selection as further subranges. A selection on a different sheet from
    ''' the one captured in Loadform is refused.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles AddSubRngButton.Click

        aApp = Globals.ThisAddIn.Application

        If aWS IsNot aApp.ActiveSheet Then
            ShowWarningBox("All subranges must be on the same sheet.", "Invalid Input")
            Exit Sub
        End If

        If RangeCheck() Then
            aSel = GetSelectedRange(aApp)

            LoadRanges()

            ' The sort column is only asked for again after the list was emptied; otherwise the
            ' existing sortCol applies to the new items.
            If newLoad Then
                RequestSortCol()
            End If

            AddSortCol()
        End If

    End Sub


    ''' <summary>
    ''' Appends one list item and one rngList entry per valid area of aSel. An area is valid only
    ''' when all its rows share the outline level of its top row; invalid areas are skipped and
    ''' listed in one warning. Each valid area keeps its own rows but takes firstArea's columns.
    ''' </summary>
    Public Sub LoadRanges()

        Dim invalidRows As New List(Of String)


        'Start collecting existing ranges
        If firstArea Is Nothing Then
            ' Only the first call sets firstArea; later calls reuse it so every subrange lines up
            ' with the first one's columns.
            firstArea = aSel.Areas(1)
        End If


        For Each area As Range In aSel.Areas
            Dim firstRowOutlineLevel As Integer = area.Rows(1).OutlineLevel

            ' Check if every row's outline level is equal to the topmost row's outline level
            Dim outlinelevelffeCheck As Boolean = True
            For Each subrng As Range In area.Rows
                ' Stops at the first row whose group level differs; rows after it are not checked.
                If subrng.OutlineLevel <> firstRowOutlineLevel Then
                    outlinelevelffeCheck = False
                    Exit For
                End If
                rowList.Add(subrng.Row)
            Next

            If outlinelevelffeCheck = False Then
                ' Reports the whole rows of the excluded area, for example "5:8".
                invalidRows.Add(area.EntireRow.Address(0, 0))
            Else
                'find the first row
                Dim newrng As Range = firstArea.Offset(area.Row - firstArea.Row, 0).Resize(area.Rows.Count, firstArea.Columns.Count)

                'add to listview
                Dim newitem As New ListViewItem
                newitem.Text = newrng.Address(0, 0)
                ' Placeholder for the sort column cell; AddSortCol overwrites it with the column
                ' letter.
                newitem.SubItems.Add("1")
                ListView1.Items.Add(newitem)

                'add the new range to rangelist so we can use it for sorting
                rngList.Add(newrng)
            End If

        Next

        If invalidRows.Any Then
            ShowWarningBox("Every row within a subrange must be on the same row group/outline level." & System.Environment.NewLine &
               System.Environment.NewLine &
               "This is not the case for the following ranges:" & System.Environment.NewLine &
               System.Environment.NewLine &
               String.Join(System.Environment.NewLine, invalidRows) & System.Environment.NewLine &
               System.Environment.NewLine &
               "The listed ranges have therefore been excluded.", "Invalid Input")

        End If


    End Sub


    ''' <summary>
    ''' Asks for the sort column and proposes a cell found by FindLastCellWithValue, starting from
    ''' the top-right cell of firstArea. A choice outside firstArea's columns falls back to the
    ''' proposed cell's column. Cancelling keeps the previous column, except on a first load.
    ''' </summary>
    Private Sub RequestSortCol()


        Dim Rng As Range
        Rng = firstArea.Cells(1, firstArea.Columns.Count)
        Rng = FindLastCellWithValue(Rng, "*")
        ' Type 8 makes Excel's InputBox return a Range, or the Boolean False when the user
        ' cancels.
        Dim colRng As Object = Globals.ThisAddIn.Application.InputBox("Select column with the values to sort the rows by.", "Input: Sort Column", Rng.Address, , , , , 8)
        If Not TypeOf colRng Is Boolean Then

            ' The chosen column must start inside firstArea's columns. For firstArea starting at column 3
            ' and 4 columns wide, columns 3 to 6 are accepted.
            If colRng.column >= firstArea.Column AndAlso colRng.columns.count <= firstArea.Columns.Count AndAlso colRng.column < firstArea.Columns.Count + firstArea.Column Then
                Rng = colRng
                sortCol = Rng.Column
            Else
                ShowWarningBox("The column with the sort values must be within the sort range." & TwoLines() & "The last column of the selection will be used per default.", "Invalid Input")
                sortCol = Rng.Column
            End If


        Else
            ' On cancel the old sortCol stays, unless no column has been chosen yet, in which case
            ' the proposed column is used.
            If newLoad Then
                sortCol = Rng.Column
            End If
        End If

        newLoad = False
        AddSortCol()

    End Sub

    ''' <summary>
    ''' Every item shows the same column, because a single sortCol is shared by all subranges.
    ''' </summary>
    Private Sub AddSortCol()

        For x = 0 To ListView1.Items.Count - 1
            ListView1.Items(x).SubItems(1).Text = "Column " & colNumbToLet(sortCol)
        Next

    End Sub


    ''' <summary>
    ''' Sorts one subrange top to bottom on colRng and records its rngList index x as a success or a
    ''' failure. Catching here lets the loop in the sort button go on with the other subranges.
    ''' XlYesNoGuess.xlGuess lets Excel decide whether the first row is a header.
    ''' </summary>
    Private Sub SortRangeByColumn(rng As Range, colRng As Range, sortdirection As XlSortOrder, x As Integer)
        Try
            SelectRange2(rng)
            rng.Sort(colRng, sortdirection, , , XlSortOrder.xlAscending, , XlSortOrder.xlAscending, XlYesNoGuess.xlGuess, , , XlSortOrientation.xlSortColumns, XlSortMethod.xlPinYin, XlSortDataOption.xlSortNormal, XlSortDataOption.xlSortNormal, XlSortDataOption.xlSortNormal)

            successIndices.Add(x)
        Catch ex As Exception
            failedIndices.Add(x)
            Exit Sub
        End Try

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles StartSortingButton.Click

        rangeAddressList.Clear()
        rangeAddressList = Nothing
        rangeAddressList = New List(Of String)

        For Each item As ListViewItem In ListView1.Items
            rangeAddressList.Add(item.Text)
        Next

        Dim progressForm As New ProgressForm
        Dim totalItems As Integer = 0
        Dim currentItem As Integer = 0
        Dim stopwatch As New Stopwatch()
        stopwatch.Start()

        Try
            failedIndices.Clear()
            successIndices.Clear()

            If rngList.Count > 0 Then

                OptimizedMode(True)

                ' ComboBox1 mapping: 0 is descending by value, 1 is ascending by value, 2 is
                ' descending by absolute value, 3 is ascending by absolute value.
                Dim direction As XlSortOrder = XlSortOrder.xlAscending
                Dim absvalue As Boolean = False
                If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = 2 Then direction = XlSortOrder.xlDescending
                If ComboBox1.SelectedIndex = 2 Or ComboBox1.SelectedIndex = 3 Then absvalue = True


                ' Last index, passed to the progress bar as the total.
                totalItems = rngList.Count - 1
                For x = 0 To rngList.Count - 1
                    Dim rng As Range = rngList.Item(x)
                    ' Rows are unhidden first, so hidden rows are sorted along with the visible
                    ' ones.
                    rng.EntireRow.Hidden = False
                    ' Converts the absolute column to a position within the range. For sortCol 4
                    ' (D) and a range starting at column 2 (B), this is Columns(3), which is
                    ' column D.
                    Dim colRng As Range = rng.Columns(sortCol - rng.Column + 1)

                    If absvalue = True Then

                        ' The column is read twice, with the flag True and with False. Cells whose
                        ' value parses as a number are rewritten in the True array, which is then
                        ' written back as formulas.
                        Dim formulaValueArray = GetValuesArrayFromArea(colRng, True)
                        Dim valueArray = GetValuesArrayFromArea(colRng, False)

                        For i As Integer = 0 To valueArray.getlength(0) - 1
                            For j As Integer = 0 To valueArray.getlength(1) - 1
                                Dim value As Double
                                ' Only numeric cells are wrapped, for example constant -5 becomes
                                ' =ABS(-5) and formula =A1*2 becomes =ABS(A1*2); text and empty
                                ' cells stay as they are.
                                If (Double.TryParse(valueArray(i, j).ToString().Trim(), value)) Then
                                    Dim formulaString As String = formulaValueArray(i, j).ToString().Trim()

                                    If formulaString.StartsWith("=") Then
                                        formulaValueArray(i, j) = "=ABS(" & formulaString.Substring(1) & ")"
                                    Else
                                        formulaValueArray(i, j) = "=ABS(" & formulaString & ")"

                                    End If

                                End If
                            Next
                        Next

                        ' Write, sort and read back must happen in this order, so the sort sees
                        ' absolute values and the original contents can then be restored at their
                        ' new rows.
                        OutputFromArrayToRng(colRng, formulaValueArray, True)
                        SortRangeByColumn(rng, colRng, direction, x)

                        Dim newformulaValueArray = GetValuesArrayFromArea(colRng, True)

                        For i As Integer = 0 To newformulaValueArray.getlength(0) - 1
                            For j As Integer = 0 To newformulaValueArray.getlength(1) - 1
                                Dim formulaValueString As String = newformulaValueArray(i, j).ToString()

                                ' Undoes the wrapping. "=ABS(-5)" has length 8, so Substring(5, 2)
                                ' gives "-5", which parses and is written back as a plain
                                ' constant. "=ABS(A1*2)" gives "A1*2", which does not parse and
                                ' becomes the formula "=A1*2".
                                If formulaValueString.StartsWith("=ABS(") Then

                                    ' Extract the formula
                                    Dim extractedFormula As String = formulaValueString.Substring(5, formulaValueString.Length - 6) ' "=ABS(" is 5 characters long and we need to remove the last ")", hence -6

                                    ' Attempt to convert the extracted formula into a double
                                    Dim extractedValue As Double
                                    If Double.TryParse(extractedFormula, extractedValue) Then
                                        ' If it's a double, replace "=ABS(" and the final closing bracket ")" with nothing
                                        newformulaValueArray(i, j) = formulaValueString.Substring(5, formulaValueString.Length - 6)
                                    Else
                                        ' If it's not a double, keep it as a formula without ABS
                                        newformulaValueArray(i, j) = "=" & formulaValueString.Substring(5, formulaValueString.Length - 6)
                                    End If

                                End If

                            Next
                        Next


                        OutputFromArrayToRng(colRng, newformulaValueArray, True)

                    Else
                        SortRangeByColumn(rng, colRng, direction, x)
                    End If

                    Dim progressString As String = "Sorted subranges: " & currentItem
                    ' UpdateProgressBar returning True means the user cancelled; the exception
                    ' jumps to the cancel handler, leaving the remaining subranges unsorted.
                    If UpdateProgressBar(progressForm, stopwatch, currentItem, totalItems, progressString) Then Throw New OperationCanceledException()
                    currentItem = currentItem + 1

                Next

                ' On the normal path the progress form and optimized mode are undone before any
                ' result message is shown.
                DisposeProgressform(progressForm)
                OptimizedMode(False)

                ' Some subranges failed: an error if none succeeded, otherwise a warning with the
                ' failure count.
                If failedIndices.Count > 0 Then
                    If successIndices.Count = 0 Then
                        MessageBox.Show("No sort has been completed", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show(failedIndices.Count & " subranges have not been sorted", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Else
                    If successIndices.Count > 0 Then
                        ShowCompletedMessageBox("Completed! " & successIndices.Count & " subrange" & singularPluralFlag(successIndices.Count) &
                                                " " & haveHasFlag(successIndices.Count) & " been sorted.", "Completed")
                    End If
                End If
            Else

                ' Reached when rngList is empty, for example after every subrange was removed.
                ShowWarningBox("Completed! Nothing has been sorted.", "Completed")
            End If


        Catch exCanceled As OperationCanceledException

            OptimizedMode(False)
            OperationCancelledMsg()
            DisposeProgressform(progressForm)
            Me.CloseButton.PerformClick() 'there is a similar code below

        Catch ex As Exception
            DisposeProgressform(progressForm)
            OptimizedMode(False)
            GeneralErrorBox(ex)
            Me.CloseButton.PerformClick()
        End Try


    End Sub



    ''' <summary>
    ''' Asks for the sort column again and updates every list item.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        RequestSortCol()
    End Sub


    ''' <summary>
    ''' Once loaded, keeps the list view's columns fitted to the control's width.
    ''' </summary>
    Private Sub UserControl1_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        If isLoaded Then
            listViewResizer.ResizeColumns()
        End If

    End Sub


    Private Sub ListView1_ColumnWidthchanged(sender As Object, e As ColumnWidthChangedEventArgs) Handles ListView1.ColumnWidthChanged

        If (isLoaded) Then

            ' ResizeColumns changes column widths, which would raise this event again; detaching
            ' the handler while resizing prevents recursion.
            RemoveHandler ListView1.ColumnWidthChanged, AddressOf ListView1_ColumnWidthchanged
            listViewResizer.UpdateRatios()
            listViewResizer.ResizeColumns()
            AddHandler ListView1.ColumnWidthChanged, AddressOf ListView1_ColumnWidthchanged

        End If

    End Sub

    ''' <summary>
    ''' Removes the selected subranges. Going from the highest selected index down means each
    ''' RemoveAt leaves the indices still to be removed unchanged, which keeps rngList aligned with
    ''' the items.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        If ListView1.SelectedIndices.Count > 0 Then
            For x = ListView1.SelectedItems.Count - 1 To 0 Step -1
                ReleaseComObjects(rngList(ListView1.SelectedIndices(x)))

                rngList.RemoveAt(ListView1.SelectedIndices(x))
                ListView1.Items.Remove(ListView1.SelectedItems(x))

            Next

            ' With no subranges left, the next add asks for the sort column again.
            If ListView1.Items.Count = 0 Then
                ReleaseComObjects(firstArea)
                newLoad = True

            End If

        End If

    End Sub


    Private Sub OnSelectionTimerTick1(sender As Object, e As EventArgs)
        ' Stopping first makes each burst of selection changes select the Excel range only once.
        selectionTimer1.Stop()

        SelectExcelRangeFromListView(ListView1, rngList, CloseButton)

    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

        selectionTimer1.Stop()
        selectionTimer1.Start()


    End Sub


    ''' <summary>
    ''' Clears the list and ranges, then runs Loadform again, which rebuilds them from aSel and asks
    ''' for the sort column.
    ''' </summary>
    Private Sub Refresh_Click(sender As Object, e As EventArgs)
        Clearlists()
        rangeAddressSort = Nothing
        Loadform()
    End Sub

    ''' <summary>
    ''' rngList is cleared together with the items to keep the two aligned.
    ''' </summary>
    Private Sub Clearlists()
        ListView1.Items.Clear()
        ListView1.Groups.Clear()
        ListView1.Refresh()
        rngList.Clear()
    End Sub


    Private Sub ClosingProcedures()
        ReleaseComObjects(firstArea)
        ReleaseComObjects(aSel)
        ReleaseComObjects(aWS)
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts, mostly Shift plus a letter, are mapped to button clicks. Shift+S opens
    ''' or closes the order dropdown. Enter and Escape are only handled while the dropdown is
    ''' closed, so the dropdown still gets them when open. Tab on the close button moves focus to
    ''' the next control, wrapping around.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As Keys) As Boolean

        If keyData = (Keys.Shift Or Keys.A) Then
            Me.AddSubRngButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.D) Then
            Me.Button4.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.C) Then
            Me.Button3.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.S) AndAlso Not Me.ComboBox1.DroppedDown Then
            Me.ComboBox1.Focus()
            Me.ComboBox1.DroppedDown = True
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.S) AndAlso Me.ComboBox1.DroppedDown Then
            Me.ComboBox1.Focus()
            Me.ComboBox1.DroppedDown = False
            Return True
        ElseIf keyData = Keys.Enter AndAlso Not Me.ComboBox1.DroppedDown Then
            ' Perform the click action for Button1
            Me.StartSortingButton.PerformClick()
            Return True
        ElseIf keyData = Keys.Escape AndAlso Not Me.ComboBox1.DroppedDown Then
            Me.CloseButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.G) Then
            Me.GoToWSButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.H) Then
            Me.ExplainButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.X) Then
            Me.ShowShortcutsButton.PerformClick()
            Return True
        ElseIf keyData = Keys.Tab AndAlso Me.CloseButton.Focused Then
            Me.SelectNextControl(Me.CloseButton, True, True, True, True)
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function

    ''' <summary>
    ''' Tooltips are disposed before the host is asked to close the control.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DisposeAllToolTips(controlTooltips)
        ' Raise the RequestClose event
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocusToWS()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ' Shows or hides the shortcut hints; disposeTimer is passed in so the hints are removed
        ' after its interval.
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub


    ''' <summary>
    ''' Shortcut hints are removed 15 seconds after they are shown.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer() With {.Interval = 15000}  '_____ Dispose MsgBox Timer

    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick

        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()

    End Sub

    ''' <summary>
    ''' Two tooltip sets are set up. AddTooltip stores the shortcut texts that ShortCutsToolTipsMain
    ''' shows on demand, and toolTip holds hover descriptions wrapped near 60 characters.
    ''' </summary>
    Private Sub InitializeTooltips()


        AddTooltip(AddSubRngButton, "Shift+A", controlTooltipsText)
        AddTooltip(Button4, "Shift+D", controlTooltipsText)
        AddTooltip(Button3, "Shift+C", controlTooltipsText)

        AddTooltip(StartSortingButton, "Enter", controlTooltipsText)

        AddTooltip(ComboBox1, "Shift+S", controlTooltipsText)
        AddTooltip(CloseButton, "ESC", controlTooltipsText)


        toolTip.SetToolTip(AddSubRngButton, InsertLineBreakAtNearestWord("Add current selection as subrange reference." & TwoLines &
                                                                        "Note: The start and end column of the first subrange will be applied.", 60))
        toolTip.SetToolTip(Button4, InsertLineBreakAtNearestWord("Remove selected subrange reference.", 60))
        toolTip.SetToolTip(Button3, InsertLineBreakAtNearestWord("Change column with the values to sort rows by.", 60))
        toolTip.SetToolTip(StartSortingButton, InsertLineBreakAtNearestWord("Sort the data." & TwoLines &
                                                                            "Note: The operation changes the worksheet and cannot be undone.", 60))
        toolTip.SetToolTip(ComboBox1, InsertLineBreakAtNearestWord("Choose sorting order.", 60))


        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ConfigureTooltips(toolTip)

    End Sub


    '_____ MODELESS HANDLERS ______ only if tooltips are meant to still show if the workbook loses focus (if it is a multiple window instanace)
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ' Visible shortcut hints are repositioned when the control moves or resizes, so they stay
        ' next to their controls.
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)

    End Sub

    ''' <summary>
    ''' Me.Resize is also handled by UserControl1_Resize; both handlers run on each resize.
    ''' </summary>
    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)

    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteSortRows()
    End Sub


End Class
