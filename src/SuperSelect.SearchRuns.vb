' Drives the search half of a UserControl that finds cells in Excel and selects them. A search
' range is captured from the selection into the shared iRng field and the rangeAddressList, and
' both are rebuilt again before every run. A text search builds a Boolean grid per area of iRng,
' marks matching cells, turns the marked positions into addresses, merges them and selects the
' combined range. The "other" search narrows a grid per area by format colours, every nth row or
' column, size and outline, and then selects what remains. Both runs share a class-level progress
' form and stopwatch, and cancelling through the progress bar unwinds the run as an
' OperationCanceledException.
Option Compare Text
Imports System.Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.ApplicationServices
Imports Newtonsoft.Json
Imports Excel = Microsoft.Office.Interop.Excel
Imports MessageBox = System.Windows.Forms.MessageBox

Partial Public Class SuperSelect
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable

    ''' <summary>
    ''' Captures or redisplays the search range. When newLoad is True and RangeCheck passes, iRng is
    ''' taken from the current selection; otherwise the existing iRng is only shown again. It ends
    ''' by refreshing rangeAddressList through PopList, which the later UpdateSheet call rebuilds
    ''' from.
    ''' </summary>
    Public Sub LoadRange(newLoad As Boolean)
        If newLoad = True Then
            If RangeCheck() = True Then
                iRng = GetSelectedRange(aApp)
            End If
        End If

        ' Address(0, 0) gives a relative address without dollar signs, for example "B2:D9".
        TextBox3.Text = iRng.Address(0, 0)

        Dim wsActive As Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet

        Try
            ' Under Option Compare Text this sets the marker text that UpdateSheet checks later to
            ' choose UsedRange, so a whole-sheet selection is searched only over its used cells. A
            ' failure here leaves the address text as it is.
            If iRng.Address = wsActive.Cells.Address OrElse iRng.Cells.Count = 1 Then 'selecting entire sheet or select 1 cell does not count as a range when loaded
                TextBox3.Text = "Entire sheet"
            End If
        Catch ex As Exception

        End Try

        Try
            ' A single selected cell is widened to the sheet's used range, so clicking one cell
            ' and loading searches the whole used area.
            If newLoad = True AndAlso iRng.Cells.Count = 1 Then 'returns false if someone selected one cell or an entire sheet
                iRng = wsActive.UsedRange
            End If
        Catch ex As Exception

        End Try

        If newLoad = True Then
            iRng = iRng
        End If

        PopList(iRng, rangeAddressList, False)

        ReleaseComObjects(wsActive)
    End Sub

    ''' <summary>
    ''' Has no Handles clause here. It reruns LoadRange without reading the selection, so only the
    ''' text box and address list are refreshed from the current iRng.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged_1(sender As Object, e As EventArgs)
        LoadRange(False)
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles updateFromSelectionButton.Click   'Not designing the form and updating the text through interface anymore.
        ' The range is replaced only when RangeCheck accepts the selection; otherwise the old
        ' range stays and no message is shown.
        If RangeCheck() = True Then
            LoadRange(True)
            ShowCompletedMessageBox("The search range has been updated.", "Range Updated", Nothing)
        End If
        Me.Focus() 'set focus back to usercontrol.
    End Sub

    ''' <summary>
    ''' Reselects the stored search range on the active sheet. If iRng can no longer be reached or
    ''' is Nothing, it is rebuilt from the saved address list first.
    ''' </summary>
    Private Sub Button13_Click_1(sender As Object, e As EventArgs) Handles selectInitialRangeButton.Click
        Dim aApp As Microsoft.Office.Interop.Excel.Application
        aApp = Globals.ThisAddIn.Application
        Dim wsActive As Microsoft.Office.Interop.Excel.Worksheet = aApp.ActiveSheet
        Dim wsRange As Excel.Worksheet = Nothing 'keep and nix because do not want the entire sheet
        Dim newRange As Microsoft.Office.Interop.Excel.Range = Nothing

        If CheckRangeAccess({iRng}) = False OrElse iRng Is Nothing Then
            iRng = FromRngAddressListToRange(rangeAddressList, wsActive)
        End If

        If iRng IsNot Nothing Then
            ' wsRange is never assigned in this method, so whenever a worksheet is active the
            ' range is rebuilt on it through ChangeSheetinRange, stored back into iRng and
            ' selected.
            If wsRange IsNot wsActive Then
                newRange = ChangeSheetinRange(aApp, wsActive, iRng)
                iRng = newRange
                newRange.Select()
            Else
                iRng.Select()
            End If
        End If

        ReleaseComObjects(wsActive)
    End Sub

    ''' <summary>
    ''' Toggles the text-search panel. Opening it closes the other-search panel, so at most one of
    ''' the two panels is expanded at a time. The tooltip overlay is then moved to match the new
    ''' layout.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles StringSearchButton.Click
        If textOptions = False Then
            searchValueTB.Select()

            textOptions = True

            Panel3.Visible = True

            StringSearchButton.Image = GetArrowImage(True)
            ToggleBold(StringSearchButton, True)

            DeacFurtherOp()
        Else
            DeacTextOp()
        End If

        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    ''' <summary>
    ''' Mirror of the text-search toggle for the other-search panel. Opening it collapses the text
    ''' panel through DeacTextOp.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles ExpandOptionsButton.Click
        If furtherOptions = False Then
            ExpandOptionsButton.Text = " Other Search"

            Panel5.Visible = True
            furtherOptions = True

            ExpandOptionsButton.Image = GetArrowImage(True)
            ToggleBold(ExpandOptionsButton, True)

            DeacTextOp()
        Else
            DeacFurtherOp()
        End If

        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    ''' <summary>
    ''' Collapses the other-search panel and resets its flag, caption, weight and arrow. It is also
    ''' called when the text panel opens.
    ''' </summary>
    Private Sub DeacFurtherOp()
        furtherOptions = False
        Panel5.Visible = False

        ExpandOptionsButton.Text = " Other Search"
        ToggleBold(ExpandOptionsButton, False)

        ExpandOptionsButton.Image = GetArrowImage(False)
    End Sub

    Private Sub DeacTextOp()
        textOptions = False
        Panel3.Visible = False

        StringSearchButton.Text = " Text Search"
        ToggleBold(StringSearchButton, False)

        StringSearchButton.Image = GetArrowImage(False)
    End Sub

    ''' <summary>
    ''' Runs the text search over every area of iRng and selects the hits. OptimizedMode is switched
    ''' back off and the progress form disposed on success, on cancel and on error alike.
    ''' ReleaseComStuff always runs last.
    ''' </summary>
    Private Sub ProcessSearch()                 'Formualae and Values Checkboxes, Radiobuttons: Include formuale and Values and Only Values
        progressFormClassLevel = New ProgressForm
        stopwatchClassLevel = New Stopwatch

        progressFormClassLevel.ProgressBar1.Visible = False

        stopwatchClassLevel.Start()

        Dim wsActive As Worksheet = Globals.ThisAddIn.Application.ActiveSheet

        Dim foundCount As Integer = 0
        ' When RadioButton1 is checked, the cells that matched are selected; otherwise the cells
        ' left False, meaning those that did not match, are collected.
        Dim searchBool As Boolean = RadioButton1.Checked

        Dim sb As New StringBuilder

        OptimizedMode(True)

        Try

            For Each areaRng In iRng.Areas 'loop through each continguous area
                ' Each area is narrowed to its cells with values, and the grid and the first row
                ' and column are all taken from that narrowed range. Grid index (0, 0) is
                ' therefore the range's top-left cell.
                Dim valuesRange As Excel.Range = GetRangeWithValues(areaRng, "*")
                Dim boolarray(,) As Boolean = CreateBooleanArrayFalse(valuesRange)
                Dim firstRow As Integer = valuesRange.Row                           'The starting point for the array
                Dim firstCol As Integer = valuesRange.Column            'The starting point for the array

                ' Both passes only ever set entries to True, so with both boxes ticked a cell
                ' counts as a hit if either its formula or its value matches.
                If FormulasCheckBox.Checked Then
                    ProcessArea(boolarray, valuesRange, True, firstRow, firstCol)
                End If

                If ValuesCheckBox.Checked Then
                    ProcessArea(boolarray, valuesRange, False, firstRow, firstCol)
                End If

                For j As Integer = 0 To boolarray.GetUpperBound(1)
                    For number As Integer = 0 To boolarray.GetUpperBound(0)
                        If boolarray(number, j) = searchBool Then
                            foundCount += 1
                            ' Row index 2 with firstRow 5 gives row 7, and column index 1 with
                            ' firstCol 3 gives column number 4, which colNumbToLet turns into the
                            ' letter part of the address.
                            Dim addressRow As Integer = number + firstRow               'for adding into the string, but not to get the real row number, not needed as not looping or anything
                            Dim addressCol As String = colNumbToLet(j + firstCol)          'get the real column number/find the column
                            sb.Append($"{addressCol}{addressRow},")      'add into the stringbuilder
                        End If
                    Next
                Next
                ReleaseComObjects(valuesRange)
            Next

            Dim stringMessage As String = "Selecting items..."

            If sb.Length > 0 Then
                'remove the last comma
                sb.Length -= 1
                ' The comma-joined cell list is split back into single addresses and merged into
                ' contiguous blocks, so far fewer Range objects have to be created and combined.
                Dim newAddressList() As String = MergeContiguousAddresses(sb.ToString.Split(","))

                Dim rangeList As New List(Of Excel.Range)
                Dim wsSuperSelect As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
                For Each addressitem In newAddressList
                    Dim rng As Excel.Range = wsSuperSelect.Range(addressitem)
                    rangeList.Add(rng)
                    ' Checked once per address, so a cancel during range building also stops the
                    ' run through the OperationCanceledException handler.
                    If UpdateProgressBar(progressFormClassLevel, stopwatchClassLevel, 100, 100, stringMessage) = True Then
                        Throw New OperationCanceledException
                    End If
                Next
                Dim selectedRange As Excel.Range = Nothing

                ' CombineRanges is used only for two or more pieces; a single block is selected
                ' directly.
                If rangeList.Count > 1 Then
                    selectedRange = CombineRanges(Globals.ThisAddIn.Application, rangeList, progressFormClassLevel, stopwatchClassLevel)
                Else
                    selectedRange = rangeList(0)
                End If

                SelectRange2(selectedRange)
                ReleaseComObjects(selectedRange)

                ReleaseRangeList(rangeList)

            End If

            DisposeProgressform(progressFormClassLevel, Nothing)

            OptimizedMode(False)

            If foundCount = 0 Then
                ShowCompletedMessageBox("Completed! Nothing has been found.", "Completed", Nothing)
            Else
                ShowCompletedMessageBox($"Completed! {foundCount} cell{singularPluralFlag(foundCount)} {haveHasFlag(foundCount)} been found and selected.", "Completed", Nothing)
            End If

        Catch ex1 As OperationCanceledException
            DisposeProgressform(progressFormClassLevel, Nothing)
            OptimizedMode(False)
            OperationCancelledMsg(Nothing)
        Catch ex As Exception
            DisposeProgressform(progressFormClassLevel, Nothing)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComStuff()
        End Try
    End Sub

    ''' <summary>
    ''' Marks True in boolarray every cell of the area whose formula or value matches the search
    ''' text. The area's values are read as a 2-D array indexed from 0, and it must have the same
    ''' shape as boolarray. Entries are never set back to False, so repeated passes add to one
    ''' another. areaRow and areaCol are received but not read here.
    ''' </summary>
    Private Sub ProcessArea(ByRef boolarray As Boolean(,), area As Excel.Range, isFormula As Boolean, areaRow As Integer, areaCol As Integer)

        Dim searchvalue As String = searchValueTB.Text
        Dim exactmatch As Boolean = ExactMatchCheckBox.Checked
        Dim matchCase As Boolean = MatchCaseCheckBox.Checked
        ' These comparison modes override Option Compare Text, so Match Case really does control
        ' case sensitivity here.
        Dim compareType As StringComparison = If(matchCase = True, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)   'match case to ordinal, unmatch case to ordinal ignore case
        Dim searchBool As Boolean = RadioButton1.Checked

        Dim valuesarray As Object(,) = GetValuesArrayFromArea(area, isFormula)

        Dim lastItemNumber As Integer = valuesarray.GetUpperBound(1)
        Dim lastItemLetter As Integer = valuesarray.GetUpperBound(0)

        For colCount As Integer = 0 To lastItemNumber
            For rowCount As Integer = 0 To lastItemLetter
                If Not valuesarray(rowCount, colCount) Is Nothing Then         'if have a value (not nothing)
                    Dim cellTextValue As String = valuesarray(rowCount, colCount).ToString           'get the value of the cell
                    ' In the formula pass only texts starting with "=" are tested, so constants
                    ' are skipped there. In the value pass every non-empty cell is tested.
                    If Not isFormula OrElse cellTextValue.StartsWith("=") Then
                        Dim cellCondition As Boolean
                        If exactmatch Then
                            ' Exact match compares the whole text; otherwise any occurrence
                            ' counts, so searching "SUM" matches "=SUM(A1)" in the formula pass.
                            cellCondition = cellTextValue.Equals(searchvalue, compareType)
                        Else
                            cellCondition = cellTextValue.IndexOf(searchvalue, compareType) >= 0
                        End If
                        If cellCondition Then
                            boolarray(rowCount, colCount) = True
                        End If
                        ' Polled only for cells that were actually tested, so a cancel is noticed
                        ' at the next checked cell.
                        If UpdateProgressBar(progressFormClassLevel, stopwatchClassLevel, 100, 100, "Work in progress...") = True Then
                            Throw New OperationCanceledException
                        End If
                    End If
                End If
            Next
        Next

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles SelectButton.Click
        ' iRng is rebuilt just before searching, so the run uses the range the text box and
        ' address list currently describe.
        UpdateSheet(rangeAddressList, iRng)

        ProcessSearch()

        Me.Focus()
    End Sub

    ''' <summary>
    ''' Replaces targetRng (ByRef, iRng at both call sites). The "Entire sheet" marker maps to the
    ''' active sheet's used cells. Otherwise the range is rebuilt from the class-level
    ''' rangeAddressList on the active sheet.
    ''' </summary>
    Sub UpdateSheet(rngAddressList As List(Of String), ByRef targetRng As Excel.Range) 'essentially trying to establish the actual 'range'
        Dim wsActive As Microsoft.Office.Interop.Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet

        If Me.TextBox3.Text = "Entire sheet" Then
            targetRng = wsActive.UsedRange.Cells
        Else
            targetRng = FromRngAddressListToRange(rangeAddressList, wsActive)
        End If

        ReleaseComObjects(wsActive)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles ValuesCheckBox.CheckedChanged
        If isLoaded = True Then

        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles FormulasCheckBox.CheckedChanged
        If isLoaded = True Then

        End If
    End Sub

    ''' <summary>
    ''' Fills the search box from the top-left cell of the selection, using its formula when
    ''' Formulas is ticked and its Value2 otherwise. A numeric value is converted to text on
    ''' assignment.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles searchValueFCButton.Click
        If RangeCheck() = True Then
            Dim rng As Excel.Range = GetSelectedRange(aApp)

            Dim celldata As String

            If Me.FormulasCheckBox.Checked = True Then
                celldata = rng.Cells.Item(1, 1).Formula
            Else
                celldata = rng.Cells.Item(1, 1).Value2
            End If

            ' An empty cell gives an empty formula or a Value2 of Nothing, and both compare equal
            ' to "" in Visual Basic, so either case stops here with a warning.
            If celldata = "" Then
                ShowWarningBox("The cells value/formula is empty", "Invalid Input", Nothing)
                Exit Sub
            End If

            searchValueTB.Text = celldata

            ' The leading "=" is dropped so the text can also be found inside longer formulas in
            ' contains mode.
            If Me.searchValueTB.Text.Substring(0, 1) = "=" Then
                searchValueTB.Text = searchValueTB.Text.Substring(1)
            End If

            ' For "=SUM(A1:A3)" the box holds "SUM(A1:A3)", the bracket is at index 3 and the
            ' cursor lands right after "SUM".
            Dim bracketIndex As Integer = searchValueTB.Text.IndexOf("(")
            If bracketIndex >= 0 Then                                           'if have bracket
                searchValueTB.SelectionStart = bracketIndex                     'put cursor right before the bracket.
                searchValueTB.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the other search. Each area gets its own Boolean grid, which the ticked filters process
    ''' in a fixed order: formats, nth row, nth column, row size or outline, then column size or
    ''' outline. AddToRangeList then turns the grid into ranges and adds them to foundCount.
    ''' </summary>
    Private Sub ProcessSearchOther(highlight As Boolean)        'search other tab
        ' With no filter ticked the run stops before any progress form is created, so no cleanup
        ' is needed.
        If RowNChk.Checked = False AndAlso ColNChk.Checked = False AndAlso rowHeightChk.Checked = False AndAlso ColWidthChk.Checked = False AndAlso cellColorChk.Checked = False AndAlso indentationChk.Checked = False AndAlso FontColorChk.Checked = False AndAlso colOutlineChk.Checked = False AndAlso RowOutlineChk.Checked = False Then
            ShowWarningBox("Select at least one option to proceed.", "Invalid Selection", Nothing)
            Exit Sub
        End If

        progressFormClassLevel = New ProgressForm
        stopwatchClassLevel = New Stopwatch

        progressFormClassLevel.ProgressBar1.Visible = False

        stopwatchClassLevel.Start()

        Try

            Dim fontColorBool As Boolean = FontColorChk.Checked
            Dim cellColorBool As Boolean = cellColorChk.Checked
            Dim indentBool As Boolean = indentationChk.Checked

            Dim aApp As Excel.Application = Globals.ThisAddIn.Application
            Dim wsActive As Excel.Worksheet = aApp.ActiveSheet

            otherSearchBool = True

            Dim addressList As New List(Of Excel.Range)
            Dim foundCount As Integer = 0

            OptimizedMode(True)

            For Each areaRange In iRng.Areas
                Dim boolarray(,) As Boolean = CreateBooleanArray(areaRange)

                ' One combined SearchType is passed, so all ticked format options are handled in a
                ' single ProcessCellFormats call.
                If fontColorBool = True OrElse cellColorBool = True OrElse indentBool = True Then
                    Dim selectedSearchType As SearchType = DetermineSearchType(fontColorBool, cellColorBool, indentBool)
                    ProcessCellFormats(areaRange, boolarray, selectedSearchType)
                End If

                If RowNChk.Checked = True Then
                    ProcessN("Row", areaRange, boolarray) 'process the row
                End If

                If ColNChk.Checked = True Then
                    ProcessN("Column", areaRange, boolarray)  'process the column
                End If

                If rowHeightChk.Checked = True OrElse RowOutlineChk.Checked Then
                    ProcessSizeOutline("Row", areaRange, boolarray, rowHeightChk.Checked, RowOutlineChk.Checked) 'process the row
                End If

                If ColWidthChk.Checked = True OrElse colOutlineChk.Checked Then
                    ProcessSizeOutline("Column", areaRange, boolarray, ColWidthChk.Checked, colOutlineChk.Checked) 'process the column
                End If

                AddToRangeList(otherSearchBool, boolarray, wsActive, areaRange, addressList, foundCount)
                ReleaseComObjects(areaRange)            'put after
            Next

            If addressList.Any Then
                Dim combinedrng As Excel.Range = CombineRanges(aApp, addressList, progressFormClassLevel, stopwatchClassLevel)
                SelectRange2(combinedrng)
                ReleaseRangeList(addressList)
                ReleaseComObjects(combinedrng)
            End If

            DisposeProgressform(progressFormClassLevel, Nothing)

            OptimizedMode(False)

            ' The two branches differ only in the title of the box shown when nothing is found.
            If RadioButton4.Checked Then
                Select Case foundCount
                    Case 0
                        ShowCompletedMessageBox("Completed! Nothing has been found.", "Completed", Nothing)
                    Case Else
                        ShowCompletedMessageBox($"Completed! {foundCount} cell{singularPluralFlag(foundCount)} {haveHasFlag(foundCount)} been found and selected.", "Completed", Nothing)
                End Select
            Else
                Select Case foundCount
                    Case 0
                        ShowCompletedMessageBox("Completed! Nothing has been found.", "Select", Nothing)
                    Case Else
                        ShowCompletedMessageBox($"Completed! {foundCount} cell{singularPluralFlag(foundCount)} {haveHasFlag(foundCount)} been found and selected.", "Completed", Nothing)
                End Select
            End If

        Catch ex1 As OperationCanceledException
            DisposeProgressform(progressFormClassLevel, Nothing)
            OptimizedMode(False)
            OperationCancelledMsg(Nothing)
        Catch ex As Exception
            DisposeProgressform(progressFormClassLevel, Nothing)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComStuff()
        End Try

    End Sub

    ''' <summary>
    ''' Maps the three format check boxes to one SearchType, testing the three-way combination
    ''' first, then each pair, then each single option. With all three False it returns Nothing,
    ''' which for an enum is its zero value. ProcessSearchOther only calls it when at least one
    ''' option is ticked.
    ''' </summary>
    Friend Function DetermineSearchType(fontColorSelected As Boolean, cellColorSelected As Boolean, indentationSelected As Boolean) As SearchType
        If fontColorSelected AndAlso cellColorSelected AndAlso indentationSelected Then
            Return SearchType.FontColorCellColorIndent
        ElseIf fontColorSelected AndAlso cellColorSelected Then
            Return SearchType.FontColorCellColor
        ElseIf fontColorSelected AndAlso indentationSelected Then
            Return SearchType.IndentFontColor
        ElseIf cellColorSelected AndAlso indentationSelected Then
            Return SearchType.IndentCellColor
        ElseIf fontColorSelected Then
            Return SearchType.FontColor
        ElseIf cellColorSelected Then
            Return SearchType.CellColor
        ElseIf indentationSelected Then
            Return SearchType.Indent
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Adds to the caller's counters rather than resetting them, so pass zeroes to get a fresh
    ''' tally.
    ''' </summary>
    Private Sub countBools(boolarray As Boolean(,), ByRef truecount As Integer, ByRef falsecount As Integer)
        For rowCount As Integer = 0 To boolarray.GetLength(0) - 1         'this loops through all the rows
            For colCount As Integer = 0 To boolarray.GetLength(1) - 1     'this loops through all the columns
                If boolarray(rowCount, colCount) = True Then
                    truecount += 1
                Else
                    falsecount += 1
                End If
            Next
        Next
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles selectOtherButton.Click
        UpdateSheet(rangeAddressList, iRng)

        ProcessSearchOther(False)

        Me.Focus()
    End Sub

    ''' <summary>
    ''' Clears every row or column of the grid whose 0-based position within the area is not a
    ''' multiple of N. nCount always equals count, so with N = 3 and five rows, only positions 0 and
    ''' 3 (the first and fourth rows) keep their marks. An N of 0 makes Mod raise
    ''' DivideByZeroException, which ProcessSearchOther reports through its general handler.
    ''' </summary>
    Private Sub ProcessN(typeString As String, searchRng As Excel.Range, ByRef boolArray As Boolean(,))

        Dim nNumber As Integer = If(typeString = "Row", CInt(RowNNB.Value), CInt(colNNB.Value))
        Dim nCount As Integer = 0
        ' "Row" walks the first dimension and anything else walks the second, matching how the
        ' inner loops index the grid.
        Dim lastItem As Integer = If(typeString = "Row", boolArray.GetLength(0) - 1, boolArray.GetLength(1) - 1)
        Dim updateMsg As String = $"Searching every nth {If(typeString = "Row", "row", "column")}..."     'string to show in progress bar, short form of if then


        For count As Integer = 0 To lastItem
            If count Mod nNumber <> 0 Then          'if the count is not divisible by N then make false
                If typeString = "Row" Then          'process rows
                    For counter = 0 To boolArray.GetLength(1) - 1     'this loops through all the columns
                        boolArray(nCount, counter) = False
                    Next
                Else                                'process columns
                    For counter = 0 To boolArray.GetLength(0) - 1     'this loops through all the rows
                        boolArray(counter, nCount) = False
                    Next
                End If
            End If

            nCount += 1 'increase by 1 for when N and count are the same but not every single time because of Mod

            If UpdateProgressBar(progressFormClassLevel, stopwatchClassLevel, 100, 100, updateMsg) = True Then
                Throw New OperationCanceledException
            End If

        Next

    End Sub

    ''' <summary>
    ''' The colour picked here is stored only as the control's back colour, which ProcessCellFormats
    ''' reads as the cell colour to search for. Cancelling the dialog keeps the previous colour.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cellColorCB.Click
        ' Open the Color dialog when the combo box is clicked
        Dim colorPicker As New System.Windows.Forms.ColorDialog With {
            .Color = cellColorCB.BackColor
        }

        If colorPicker.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Update the combo box back color to the selected color
            cellColorCB.BackColor = colorPicker.Color
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for the font colour, which ProcessCellFormats reads from fontColorCB.BackColor.
    ''' </summary>
    Private Sub fontColorCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles fontColorCB.Click
        ' Open the Color dialog when the combo box is clicked
        Dim colorPicker As New System.Windows.Forms.ColorDialog With {
            .Color = fontColorCB.BackColor
        }

        If colorPicker.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' Update the combo box back color to the selected color
            fontColorCB.BackColor = colorPicker.Color
        End If
    End Sub

    ''' <summary>
    ''' Copies only the R, G and B parts of the two picker back colours, dropping alpha, and hands
    ''' both to SearchCells with the chosen SearchType. SearchCells decides which of the two colours
    ''' apply.
    ''' </summary>
    Private Sub ProcessCellFormats(searchRng As Excel.Range, ByRef boolArray As Boolean(,), stype As SearchType)
        Dim fontColor As RGBColor
        fontColor.R = fontColorCB.BackColor.R
        fontColor.G = fontColorCB.BackColor.G
        fontColor.B = fontColorCB.BackColor.B

        Dim cellColor As RGBColor
        cellColor.R = cellColorCB.BackColor.R
        cellColor.G = cellColorCB.BackColor.G
        cellColor.B = cellColorCB.BackColor.B

        SearchCells(searchRng, fontColor, cellColor, boolArray, stype)
    End Sub

End Class
