' Provides Excel worksheet tools for the running add-in: inserting rows or columns after selected
' areas, swapping two ranges (transposed when their shapes are mirrored), copying a selection as
' tab-separated text, converting a formula's first cell reference into a hyperlink, inlining that
' reference or writing a neighbour's formula into it, filling cells, and highlighting duplicates
' or differences. Most public routines follow one sequence: check the selection, switch
' OptimizedMode on, work through cells or value arrays, switch it off, then report in a message
' box. The error handlers of routines that switch OptimizedMode on also switch it off. COM objects
' are released in Finally blocks. Option Compare Text makes string = comparisons ignore case, so
' "column" also matches "Column".
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Module _1c_ToolboxC

    ''' <summary>
    ''' Entry point for inserting lines: operationType "Column" inserts columns and any other value
    ''' inserts rows. A non-contiguous selection inserts after every area, while a single block asks
    ''' for a target cell. ReleaseComStuff runs on every path, including errors.
    ''' </summary>
    Public Sub HandleExcelOperation(operationType As String)
        Dim myApp As Excel.Application = Globals.ThisAddIn.Application
        Dim myAS As Excel.Worksheet = CType(myApp.ActiveSheet, Excel.Worksheet)
        Dim originalSelection As Excel.Range = GetSelectedRange(myApp)

        Try
            ' More than one area means a Ctrl-selection of separate blocks, and each block
            ' receives its own insertion.
            If originalSelection.Areas.Count > 1 Then
                HandleMultipleAreas(originalSelection, operationType)
            Else
                HandleSingleArea(originalSelection, myAS, operationType)
            End If

        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComStuff()
        End Try
    End Sub

    Private Sub HandleMultipleAreas(selectedRange As Excel.Range, operationType As String)
        ' Excel's InputBox with Type 1 accepts only numbers and returns the Boolean False when
        ' cancelled.
        Dim insertCount As Object = Globals.ThisAddIn.Application.InputBox(
            $"Your selection comprises mutliple non-contiguous ranges.{TwoLines()}Enter the number of { operationType.ToLower() } to be inserted after each selected range:",
            $"Input: Number of {operationType}s to Insert", "1",
            Type:=1
        )

        ' The Boolean test must come first so that a cancel is not compared as a number. A count
        ' of zero or less ends the routine before anything changes.
        If VarType(insertCount) = vbBoolean OrElse insertCount <= 0 Then Exit Sub
        OptimizedMode(True)

        ' The key is the first row or column past an area, and the value is how many lines to
        ' insert there. For rows, area B2:C4 gives 2 + 3 = 5, so the insertion goes in front of
        ' row 5, directly below the area.
        Dim insertionPoints As New Dictionary(Of Integer, Integer)
        For Each area As Excel.Range In selectedRange.Areas
            Dim insertPosition = If(operationType = "Column",
                                area.Column + area.Columns.Count,
                                area.Row + area.Rows.Count)

            ' Areas that end on the same line share a key, so A1:A3 and C1:C3 in row mode cause
            ' only one insertion at row 4 instead of two.
            If Not insertionPoints.ContainsKey(insertPosition) Then
                ' CInt rounds a fractional entry to the nearest integer, with halves going to the
                ' even neighbour: 2.5 becomes 2 and 3.5 becomes 4. An entry of 0.4 passes the
                ' check above, becomes 0, and inserts nothing.
                insertionPoints.Add(insertPosition, CInt(insertCount))
            End If
            ReleaseComObjects(area)
        Next

        ' The collected positions are processed from the bottom or right end first, as
        ' InsertAtPositions requires.
        InsertAtPositions(insertionPoints, selectedRange.Worksheet, operationType)

        OptimizedMode(False)
        ShowCompletedMessageBox($"Completed! {operationType}s have been inserted")
    End Sub

    Private Sub HandleSingleArea(selectedRange As Excel.Range, worksheet As Excel.Worksheet, operationType As String)
        ' The inserted block has as many lines as the selection itself, not a number the user
        ' enters.
        Dim itemCount As Integer = If(operationType = "Column",
                              selectedRange.Columns.Count,
                              selectedRange.Rows.Count)
        Dim targetRange As Excel.Range = uInputSelection(
            $"Your selection contains {itemCount} { operationType.ToLower() }{ singularPluralFlag(itemCount) }.{TwoLines()}Select cell after which to insert {itemCount} { operationType.ToLower() }{ singularPluralFlag(itemCount) }.",
                                       "Output Range", Globals.ThisAddIn.Application)

        ' A Nothing target ends the routine before OptimizedMode is switched on, so nothing needs
        ' restoring.
        If targetRange Is Nothing Then Exit Sub

        OptimizedMode(True)
        If operationType = "Column" Then
            InsertColumnsInSingleArea(targetRange, selectedRange, worksheet)
        Else
            InsertRowsInSingleArea(targetRange, selectedRange, worksheet)
        End If

        OptimizedMode(False)
        ShowCompletedMessageBox($"Completed! {operationType}s have been inserted")
    End Sub

    Private Sub InsertColumnsInSingleArea(targetRange As Excel.Range, selectedRange As Excel.Range, worksheet As Excel.Worksheet)
        ' Logic to insert columns
        Dim targetCol As Integer = targetRange.Column + 1
        Dim numOfColumns As Integer = selectedRange.Columns.Count
        ' One past the target column puts the new block after the chosen cell. For example, target
        ' D7 with a 3-column selection gives targetCol 5 and the address E:G.
        InsertRangeInSingleArea(targetCol, numOfColumns, worksheet, True)
    End Sub

    Private Sub InsertRowsInSingleArea(targetRange As Excel.Range, selectedRange As Excel.Range, worksheet As Excel.Worksheet)
        ' Logic to insert rows
        Dim targetRow As Integer = targetRange.Row + 1
        Dim numOfRows As Integer = selectedRange.Rows.Count
        ' Target D7 with a 2-row selection gives rows 8:9, which places the new rows directly
        ' below row 7.
        InsertRangeInSingleArea(targetRow, numOfRows, worksheet, False)
    End Sub

    Private Sub InsertRangeInSingleArea(targetPosition As Integer, count As Integer, worksheet As Excel.Worksheet, isColumn As Boolean)
        ' Columns need a letter address such as "E:G", while rows use plain numbers such as "8:9".
        ' The end is start + count - 1, so a count of 1 gives a single-line address such as "E:E".
        Dim startAddress As String = If(isColumn, colNumbToLet(targetPosition), targetPosition.ToString())
        Dim endAddress As String = If(isColumn, colNumbToLet(targetPosition + count - 1), (targetPosition + count - 1).ToString())
        Dim rangeAddress As String = startAddress & ":" & endAddress

        If isColumn Then
            ' After the shift the same address names the newly inserted blank columns, so
            ' ClearFormats removes any formatting they took on during insertion.
            worksheet.Columns(rangeAddress).Insert(Excel.XlInsertShiftDirection.xlShiftToRight)
            worksheet.Columns(rangeAddress).ClearFormats()
        Else
            worksheet.Rows(rangeAddress).Insert(Excel.XlInsertShiftDirection.xlShiftDown)
            worksheet.Rows(rangeAddress).ClearFormats()
        End If
    End Sub

    ''' <summary>
    ''' Inserts at every position, working from the highest position down. An insertion then never
    ''' moves a position that is still waiting. With rows 5 and 10, inserting at 5 first would push
    ''' the old row 10 to 10 plus the count.
    ''' </summary>
    Private Sub InsertAtPositions(positions As Dictionary(Of Integer, Integer), worksheet As Excel.Worksheet, operationType As String)
        Dim sortedPositions As List(Of Integer) = positions.Keys.ToList()
        sortedPositions.Sort()
        sortedPositions.Reverse()

        For Each position In sortedPositions
            Dim insertCount As Integer = positions(position)
            ' Each pass inserts one line at the same position, so the new lines stack up there
            ' until the count is reached.
            For i As Integer = 1 To insertCount
                If operationType = "Column" Then
                    InsertColumnAtPosition(worksheet, position)
                Else
                    InsertRowAtPosition(worksheet, position)
                End If
            Next
        Next
    End Sub

    Private Sub InsertColumnAtPosition(worksheet As Excel.Worksheet, columnNumber As Integer)
        Dim insertRange As Excel.Range = worksheet.Columns(columnNumber)
        ' After Insert the Range object follows the original column as it moves one place to the
        ' right. Offset(, -1) therefore addresses the newly inserted column.
        insertRange.Insert(Excel.XlInsertShiftDirection.xlShiftToRight)
        insertRange.Offset(, -1).ClearFormats()
        ReleaseComObjects(insertRange)
    End Sub

    Private Sub InsertRowAtPosition(worksheet As Excel.Worksheet, rowNumber As Integer)
        Dim insertRange As Excel.Range = worksheet.Rows(rowNumber)
        ' After Insert the Range follows the original row as it moves down one place, so
        ' Offset(-1) addresses the new row whose formats are cleared.
        insertRange.Insert(Excel.XlInsertShiftDirection.xlShiftDown)
        insertRange.Offset(-1).ClearFormats()
        ReleaseComObjects(insertRange)
    End Sub

    ''' <summary>
    ''' Exchanges the contents of two areas selected with Ctrl. Areas(1) and Areas(2) follow the
    ''' order of selection. Both sizes are checked before OptimizedMode is switched on.
    ''' </summary>
    Public Sub SwapRanges()
        Dim myApp As Excel.Application = Globals.ThisAddIn.Application
        Dim selectedRange As Excel.Range = uInputSelection("Select two ranges to swap. Use 'Ctrl' to select multiple ranges." & TwoLines() & "The selected ranges must be of matching sizes:" & Environment.NewLine & " - Same number of rows and columns, or" & Environment.NewLine & " - For transposing: Row count of Range A = column count of Range B (and vice versa).", "Input Range", myApp)
        If selectedRange Is Nothing Then Exit Sub

        ' One block, or three or more areas, is rejected with a warning.
        If selectedRange Is Nothing OrElse selectedRange.Areas.Count <> 2 Then
            ShowWarningBox("Please select exactly two distinct areas to proceed.", "Invalid Selection")
            Exit Sub
        End If

        Dim rngka As Excel.Range = selectedRange.Areas(1)
        Dim rnglkp As Excel.Range = selectedRange.Areas(2)
        If Not AreRangesSwappable(rngka, rnglkp) Then
            ShowWarningBox("The selected ranges are not compatible for swapping. The size of both ranges must be equal. This means either they are the same size, or the number of rows in one range matches the number of columns in the other range, and vice versa.", "Invalid Input")
            Exit Sub
        End If

        Try
            OptimizedMode(True)
            SwapRangeValues(rngka, rnglkp)
            OptimizedMode(False)
            ShowCompletedMessageBox("Completed! The formulas have been swapped.", "Completed")

        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts equal shapes or mirrored shapes. 2x3 with 2x3 passes the first test, and 2x3 with
    ''' 3x2 passes the second. 2x3 with 6x1 fails even though both hold six cells. A single cell
    ''' pairs only with another single cell.
    ''' </summary>
    Private Function AreRangesSwappable(range1 As Excel.Range, range2 As Excel.Range) As Boolean
        Dim range1IsSingle As Boolean = (range1.Rows.Count = 1 AndAlso range1.Columns.Count = 1)
        Dim range2IsSingle As Boolean = (range2.Rows.Count = 1 AndAlso range2.Columns.Count = 1)

        If range1IsSingle Xor range2IsSingle Then
            Return False
        ElseIf Not ((range1.Rows.Count = range2.Rows.Count And range1.Columns.Count = range2.Columns.Count) OrElse
                    (range1.Rows.Count = range2.Columns.Count And range1.Columns.Count = range2.Rows.Count)) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Both arrays are read before either range is written. Without this, the second write would
    ''' read data the first write had already replaced.
    ''' </summary>
    Private Sub SwapRangeValues(range1 As Excel.Range, range2 As Excel.Range)
        Dim values1 = GetValuesArrayFromArea(range1)
        Dim values2 = GetValuesArrayFromArea(range2)

        If NeedTranspose(range1, range2) Then
            OutputFromArrayToRng(range1, TransposeArray(values2))
            OutputFromArrayToRng(range2, TransposeArray(values1))
        Else
            OutputFromArrayToRng(range1, values2)
            OutputFromArrayToRng(range2, values1)
        End If
    End Sub

    ''' <summary>
    ''' True only for mirrored shapes that differ, such as 2x3 against 3x2. Two 3x3 ranges return
    ''' False because their row counts are equal, so square ranges are never transposed.
    ''' </summary>
    Private Function NeedTranspose(range1 As Excel.Range, range2 As Excel.Range) As Boolean
        Return range1.Rows.Count = range2.Columns.Count And range1.Columns.Count = range2.Rows.Count And range1.Rows.Count <> range2.Rows.Count
    End Function

    Public Sub CopyExactFormula()
        Dim originalSelection As Excel.Range = Nothing
        Try
            originalSelection = GetSelectedRange(Globals.ThisAddIn.Application)
            Dim arr = GetValuesArrayFromAreaLocal(originalSelection, True)
            ' The sum of rows - 1 and columns - 1 is zero only for a single cell. A 2x3 selection
            ' gives 1 + 2 = 3.
            Dim uB As Integer = arr.getlength(0) - 1 + arr.getlength(1) - 1

            Dim OneLine As String = arr(0, 0)
            ' A single empty cell leaves the clipboard as it was.
            If uB = 0 AndAlso OneLine = String.Empty Then Exit Sub

            Dim arrConcat As New System.Text.StringBuilder()
            ' Cells are joined with tabs and rows with line breaks, with no trailing separators.
            ' Pasting this text back into Excel reproduces the grid.
            For x As Integer = 0 To arr.GetLength(0) - 1 Step 1
                For y As Integer = 0 To arr.GetLength(1) - 1 Step 1
                    arrConcat.Append(arr(x, y).ToString)
                    If y < arr.GetLength(1) - 1 Then
                        arrConcat.Append(Convert.ToChar(9)) ' Tab character
                    End If
                Next
                If x < arr.GetLength(0) - 1 Then
                    arrConcat.AppendLine()
                End If
            Next

            System.Windows.Forms.Clipboard.SetText(arrConcat.ToString())

        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(originalSelection)
        End Try
    End Sub

    ''' <summary>
    ''' For each cell whose formula references another cell, adds a hyperlink to the first reference
    ''' that FindCellReferences returns.
    ''' </summary>
    Public Sub CreateHyperlink(rng As Excel.Range)
        Dim prgFrm As ProgressForm
        Dim counter As Integer = 0
        Dim totalItems As Integer = rng.Cells.Count
        Dim sw As Stopwatch
        Dim successfulTransformationCount As Integer = 0

        Try
            ' Runs before the progress form and OptimizedMode are set up, so an early exit needs
            ' no cleanup.
            If Not treshholdChk(rng, 1000) Then
                ShowWarningBox("Please select fewer than 1000 cells.", "Invalid Selection")
                Exit Sub
            End If

            InitializeProgessform(prgFrm, sw)
            OptimizedMode(True)

            For Each cell As Excel.Range In rng
                ' The inner handler reports a failure in one cell and lets the loop continue with
                ' the next cell.
                Try
                    Dim cellContent As String = ""
                    Dim targetAddresses As New List(Of String)
                    Dim formula As String = cell.Formula

                    ' Continue For still runs the Finally release. It skips the counter and
                    ' progress update below, though, so skipped cells do not advance the bar.
                    If Not formula.StartsWith("=") Then
                        Continue For
                    Else
                        targetAddresses = FindCellReferences(formula)
                    End If

                    If targetAddresses.Count = 0 Then
                        Continue For
                    Else
                        cellContent = targetAddresses(0)
                        ' The "#" prefix makes the address a location inside the workbook instead
                        ' of a file or web link.
                        Dim hypCl As Excel.Hyperlink = cell.Hyperlinks.Add(cell, "#" & cellContent, Type.Missing, Type.Missing, Type.Missing)
                        successfulTransformationCount += 1
                        ReleaseComObjects(hypCl)
                    End If

                Catch ex As Exception
                    GeneralErrorBox(ex)
                Finally
                    ReleaseComObjects(cell)
                End Try

                counter += 1
                ' A True result from UpdateProgressBar stops the loop. The throw sits outside the
                ' inner Try, so it reaches the OperationCanceledException handler and not the
                ' per-cell error box.
                If UpdateProgressBar(prgFrm, sw, counter, totalItems) Then
                    Throw New OperationCanceledException()
                End If
            Next

            DisposeProgressform(prgFrm)
            OptimizedMode(False)

            If successfulTransformationCount = 0 Then
                ShowWarningBox("No hyperlinks were created. Please ensure that the selected cells contain formulas that reference other cells.", "No Hyperlinks Created")
            Else
                ShowCompletedMessageBox($"Completed! {successfulTransformationCount} hyperlink{SHaveHas(successfulTransformationCount)} been created based on the first reference found in each cell's formula.")
            End If

        Catch ex As OperationCanceledException
            DisposeProgressform(prgFrm)
            OptimizedMode(False)
            OperationCancelledMsg()

        Catch ex As Exception
            DisposeProgressform(prgFrm)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the first cell reference in each selected formula with the content of the
    ''' referenced cell. A formula is wrapped in parentheses, a number goes in as it is, and text
    ''' goes in quoted.
    ''' </summary>
    Public Sub CreateContent(rng As Excel.Range)
        Dim prgFrm As ProgressForm
        Dim counter As Integer = 0
        Dim totalItems As Integer = rng.Cells.Count
        Dim sw As Stopwatch
        Dim successfulTransformationCount As Integer = 0

        Try
            If Not treshholdChk(rng, 1000) Then
                ShowWarningBox("Please select fewer than 1000 cells.", "Invalid Selection")
                Exit Sub
            End If

            InitializeProgessform(prgFrm, sw)
            OptimizedMode(True)

            For Each cell As Excel.Range In rng
                Try
                    Dim cellContent As String = ""
                    Dim targetAddresses As New List(Of String)
                    Dim formula As String = cell.Formula

                    If Not formula.StartsWith("=") Then
                        Continue For
                    Else
                        targetAddresses = FindCellReferences(formula)
                    End If

                    If targetAddresses.Count = 0 Then
                        Continue For
                    Else
                        cellContent = targetAddresses(0)
                        ' A bare address such as "B1" is resolved against the active sheet by
                        ' Application.Range.
                        Dim refCell As Excel.Range = Globals.ThisAddIn.Application.Range(cellContent)
                        ' A multi-cell reference such as B1:B5 is left alone and not counted.
                        If refCell.Cells.Count = 1 Then
                            Dim value As String = refCell.Formula
                            Dim numericValue As Double
                            ' The referenced formula is inlined without its "=". With A1 holding
                            ' "=B1*2", the formula "=A1+C1" becomes "=(B1*2)+C1".
                            If value.StartsWith("=") AndAlso value.Length > 1 Then
                                value = "(" & value.Substring(1) & ")" ' Eliminate the leading "=" and keep the precedence
                            Else
                                ' Check if the value is not a number, then enclose it in literal quotes
                                If Not Double.TryParse(value, numericValue) Then
                                    value = $"""{value}"""
                                End If
                            End If

                            ' Only the matched reference is replaced, where it stands: B1 in
                            ' "=B1+B10" leaves B10 and text in quotes as they are.
                            Dim refPos As Integer = BlankStringLiterals(formula).IndexOf(cellContent)
                            ' If the reference is not found, IndexOf gives -1 and Remove throws.
                            ' The per-cell handler reports this and the loop moves on.
                            formula = formula.Remove(refPos, cellContent.Length).Insert(refPos, value)
                            WriteToFormulaOrFormula2(formula, cell)
                            successfulTransformationCount += 1
                        End If
                    End If

                Catch ex As Exception
                    GeneralErrorBox(ex)
                Finally
                    ReleaseComObjects(cell)
                End Try

                counter += 1
                If UpdateProgressBar(prgFrm, sw, counter, totalItems) Then
                    Throw New OperationCanceledException()
                End If
            Next

            DisposeProgressform(prgFrm)
            OptimizedMode(False)

            ' Unlike the other two loops, this reports the count even when it is zero.
            ShowCompletedMessageBox($"Completed! {successfulTransformationCount} cell{SHaveHas(successfulTransformationCount)} been changed.")

        Catch ex As OperationCanceledException
            DisposeProgressform(prgFrm)
            OptimizedMode(False)
            OperationCancelledMsg()

        Catch ex As Exception
            DisposeProgressform(prgFrm)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For each selected formula whose first reference is a single cell, writes the formula of the
    ''' cell one column to the right of the selected cell into that referenced cell.
    ''' </summary>
    Public Sub SendFormulaBackward(rng As Excel.Range)
        Dim prgFrm As ProgressForm
        Dim counter As Integer = 0
        Dim totalItems As Integer = rng.Cells.Count
        Dim sw As Stopwatch
        Dim successfulTransformationCount As Integer = 0

        Try
            If Not treshholdChk(rng, 1000) Then
                ShowWarningBox("Please select fewer than 1000 cells.", "Send Formula Backward")
                Exit Sub
            End If

            InitializeProgessform(prgFrm, sw)
            OptimizedMode(True)

            For Each cell As Excel.Range In rng
                Try
                    Dim cellContent As String = ""
                    Dim targetAddresses As New List(Of String)
                    Dim formula As String = cell.Formula

                    If Not formula.StartsWith("=") Then
                        Continue For
                    Else
                        targetAddresses = FindCellReferences(formula)
                    End If

                    If targetAddresses.Count = 0 Then
                        Continue For
                    Else
                        cellContent = targetAddresses(0)
                        Dim refCell As Excel.Range = Globals.ThisAddIn.Application.Range(cellContent)
                        If refCell.Cells.Count = 1 Then
                            ' The formula is copied as text, so its references are not shifted.
                            ' With C2 "=A2" and D2 "=B2*2", A2 receives "=B2*2" exactly as
                            ' written.
                            WriteToFormulaOrFormula2(cell.Offset(0, 1).Formula, refCell)
                            successfulTransformationCount += 1
                        End If
                    End If

                Catch ex As Exception
                    GeneralErrorBox(ex)
                Finally
                    ReleaseComObjects(cell)
                End Try

                counter += 1
                If UpdateProgressBar(prgFrm, sw, counter, totalItems) Then
                    Throw New OperationCanceledException()
                End If
            Next

            DisposeProgressform(prgFrm)
            OptimizedMode(False)

            If successfulTransformationCount > 0 Then
                ShowCompletedMessageBox($"Completed! {successfulTransformationCount} cell{SHaveHas(successfulTransformationCount)} been changed.")
            Else
                ShowWarningBox("No formulas were sent backward. Please ensure that the selected cells contain formulas that reference other cells.", "No Formulas Sent Backward")
            End If

        Catch ex As OperationCanceledException
            DisposeProgressform(prgFrm)
            OptimizedMode(False)
            OperationCancelledMsg()

        Catch ex As Exception
            DisposeProgressform(prgFrm)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the selection into a two-dimensional array, lets PopulateArray change it according to
    ''' direction, and writes the whole array back in one call.
    ''' </summary>
    Public Sub FillCells(direction As String)
        If Not RangeCheck() Then Exit Sub

        Try
            Dim rng As Excel.Range = GetSelectedRange(Globals.ThisAddIn.Application)
            Dim rngArrayObj = GetValuesArrayFromArea(rng)
            Dim rngArray(,) As Object = rngArrayObj
            PopulateArray(rngArray, direction) ' Modifies the rngArray() based on its content
            rngArrayObj = rngArray
            OutputFromArrayToRng(rng, rngArrayObj)

        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills every selected cell whose value occurs more than once in the selection, without
    ''' conditional formatting. Values are compared as text, ignoring case, as Excel does.
    ''' </summary>
    Public Sub CheckDup()
        Dim rng As Excel.Range = GetSelectedRange(Globals.ThisAddIn.Application)
        Try
            Dim cells As List(Of KeyValuePair(Of String, Excel.Range)) = NonEmptyCells(rng)
            ' Grouping and the count dictionary use the same case-insensitive comparer, so a
            ' lookup with any casing finds its group. The values "Apple", "apple" and "Pear" give
            ' apple = 2 and Pear = 1, so two cells are filled.
            Dim counts As Dictionary(Of String, Integer) = cells.GroupBy(Function(c) c.Key, StringComparer.OrdinalIgnoreCase).ToDictionary(Function(g) g.Key, Function(g) g.Count(), StringComparer.OrdinalIgnoreCase)
            ' The Where filter runs lazily while HighlightCells enumerates it, keeping only cells
            ' whose text occurs at least twice.
            Dim highlighted As Integer = HighlightCells(cells.Where(Function(c) counts(c.Key) > 1))

            If highlighted = 0 Then
                ShowWarningBox("No duplicates have been found in the selected cells.", "No Duplicates Found")
            Else
                ShowCompletedMessageBox($"Completed! {highlighted} duplicate cell{SHaveHas(highlighted)} been highlighted.", "Completed")
            End If
        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(rng)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the cells of each of two ranges whose value does not occur in the other range.
    ''' </summary>
    Public Sub CheckDifferences()
        Dim rng1 As Excel.Range = uInputSelection("Select the first range to compare.", "Input Range: Range A", Globals.ThisAddIn.Application)
        If rng1 Is Nothing Then Exit Sub
        ' The second prompt opens without a preset range. Cancelling either prompt ends the
        ' routine before anything changes.
        Dim rng2 As Excel.Range = uInputSelectionWithOutInitialRange("Select the second range to compare.", "Input Range: Range B")
        If rng2 Is Nothing Then Exit Sub

        Try
            Dim cells1 As List(Of KeyValuePair(Of String, Excel.Range)) = NonEmptyCells(rng1)
            Dim cells2 As List(Of KeyValuePair(Of String, Excel.Range)) = NonEmptyCells(rng2)
            ' Each range's texts go into a case-insensitive set, which is used only for membership
            ' tests against the other range.
            Dim values1 As New HashSet(Of String)(cells1.Select(Function(c) c.Key), StringComparer.OrdinalIgnoreCase)
            Dim values2 As New HashSet(Of String)(cells2.Select(Function(c) c.Key), StringComparer.OrdinalIgnoreCase)
            ' Cells in A missing from B are combined with cells in B missing from A. With A = {x,
            ' y, Y} and B = {y, z}, only x and z are filled, giving a count of 2. A value repeated
            ' within one range is filled in every cell where it appears.
            Dim highlighted As Integer = HighlightCells(cells1.Where(Function(c) Not values2.Contains(c.Key)).Concat(cells2.Where(Function(c) Not values1.Contains(c.Key))))

            If highlighted = 0 Then
                ShowWarningBox("No differences have been found. Both ranges contain the same items.", "No Differences Found")
            Else
                ShowCompletedMessageBox($"Completed! {highlighted} cell{singularPluralFlag(highlighted)} with items missing in the other range {haveHasFlag(highlighted)} been highlighted.", "Completed")
            End If
        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(rng1)
            ReleaseComObjects(rng2)
        End Try
    End Sub

    ''' <summary>
    ''' The non-empty cells of every area with their value as text. Each area is first cut down to
    ''' the part holding values, so whole columns can be selected.
    ''' </summary>
    Private Function NonEmptyCells(rng As Excel.Range) As List(Of KeyValuePair(Of String, Excel.Range))
        Dim cells As New List(Of KeyValuePair(Of String, Excel.Range))
        For Each area As Excel.Range In rng.Areas
            For Each cell As Excel.Range In GetRangeWithValues(area, "*").Cells
                ' Value2 carries no date or currency type, so a date is keyed by its serial-number
                ' text. The numbers 1 and 1.0 both become "1" and therefore match.
                Dim cellText As String = CStr(cell.Value2)
                ' Blank cells, and cells whose value is an empty text, are left out of every
                ' comparison.
                If String.IsNullOrEmpty(cellText) Then Continue For
                cells.Add(New KeyValuePair(Of String, Excel.Range)(cellText, cell))
            Next
        Next
        Return cells
    End Function

    ''' <summary>
    ''' Gives the cells the light red fill Excel uses for duplicates and returns how many were filled.
    ''' </summary>
    Private Function HighlightCells(cells As IEnumerable(Of KeyValuePair(Of String, Excel.Range))) As Integer
        Dim highlighted As Integer = 0
        ' An exception inside the loop leaves OptimizedMode on, which is why the callers switch it
        ' off in their Catch blocks.
        OptimizedMode(True)
        For Each item As KeyValuePair(Of String, Excel.Range) In cells
            ' ToOle packs the colour in the order Excel expects. 255, 199, 206 becomes 206 * 65536
            ' + 199 * 256 + 255 = 13551615.
            item.Value.Interior.Color = ColorTranslator.ToOle(Color.FromArgb(255, 199, 206))
            highlighted += 1
        Next
        OptimizedMode(False)
        Return highlighted
    End Function

End Module
