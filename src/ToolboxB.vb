' Worksheet commands for an Excel add-in that rescale selected numbers, rewrite text case, and
' read or write row-group outline levels, cell indents and subtotal-line borders. Each public
' routine takes its range from the active selection or a range prompt and works through every area
' of it. Each routine restores screen updating or optimized mode on every exit path, including
' cancellation and errors. The outline routines collect target addresses as strings in a first
' pass, releasing each row's COM object as they go. A second pass then reopens ranges by address
' to apply formats, borders, indents or levels. Option Compare Text makes string comparisons here
' case-insensitive, including the operation name check.
Option Compare Text

Imports System.Windows.Forms
Imports System.Globalization
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Module ToolboxB

    Public Sub MultiplyOrDivide(operation As String)
        Dim excelApp As Excel.Application = Globals.ThisAddIn.Application
        Dim ws As Excel.Worksheet = excelApp.ActiveSheet
        Dim targetRange As Excel.Range = GetSelectedRange(excelApp)

        Try
            ' Because Option Compare Text is on, "Multiply" or "DIVIDE" also pass this check; any
            ' other word ends the call before the user is prompted.
            If operation <> "multiply" AndAlso operation <> "divide" Then
                MessageBox.Show("Invalid operation. Please use 'multiply' or 'divide'.", "Invalid Operation", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Type:=1 makes Excel accept only a number; the title capitalizes the operation's
            ' first letter, so "divide" gives "Divide by".
            Dim rawInput = excelApp.InputBox(Prompt:=$"Enter value to {operation} by.", Title:=$"{Char.ToUpper(operation(0)) & operation.Substring(1)} by", Type:=1)

            ' Excel's InputBox returns False when the user cancels, so a Boolean result means no
            ' value was entered.
            If TypeOf rawInput Is Boolean Then
                Exit Sub
            End If

            Dim inputValue As Double
            ' TryParse with no provider uses the current culture, so text that culture cannot read
            ' as a number is rejected here.
            If Not Double.TryParse(rawInput.ToString(), inputValue) Then
                MessageBox.Show("Please enter a valid number.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Paste-special arithmetic combines each target cell with the copied value: dividing
            ' by 4 turns 10 into 2.5, and multiplying by 4 turns it into 40.
            Dim xlOperation As XlPasteSpecialOperation = If(operation = "multiply", XlPasteSpecialOperation.xlPasteSpecialOperationMultiply, XlPasteSpecialOperation.xlPasteSpecialOperationDivide)
            ' The number goes through a scratch cell because a paste-special operation needs a
            ' copied source; ReturnEmptyUnusedCell supplies a cell that holds no data.
            Dim tempStorageCell As Excel.Range = ReturnEmptyUnusedCell(ws)
            excelApp.ScreenUpdating = False
            tempStorageCell.Value = inputValue
            tempStorageCell.Copy()

            ' Pasting formulas rather than everything leaves the target cells' formats as they
            ' were; only contents are combined with the copied number.
            targetRange.PasteSpecial(XlPasteType.xlPasteFormulas, xlOperation, False, False)

            ' The scratch cell is cleared only after the paste, because the paste reads the copied
            ' value; clearing it first would leave nothing to combine.
            tempStorageCell.ClearContents()

            ReleaseComObjects(tempStorageCell)

        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ' Finally also runs after the early Exit Sub calls inside the Try, so screen updating
            ' is switched back on even when validation stops the command.
            excelApp.ScreenUpdating = True
            ReleaseComObjects(targetRange)
            ReleaseComObjects(ws)
        End Try
    End Sub


    ''' <summary>
    ''' Nothing happens unless RangeCheck returns True. Values are read into an array per area,
    ''' transformed in memory and written back in one call per area. Any value that is not Nothing,
    ''' numbers included, is converted with ToString and passed back as a string.
    ''' </summary>
    Public Sub TransformTextInSelectedRange(ByVal transformOption As TextTransformOption)
        If RangeCheck() Then
            Try
                Dim targetRange As Excel.Range = GetSelectedRange(Globals.ThisAddIn.Application)
                ' Title casing follows the current culture's rules.
                Dim txtInfo As TextInfo = CultureInfo.CurrentCulture.TextInfo

                For Each area As Range In targetRange.Areas

                    ' Each area is narrowed with GetRangeWithValues before its values are fetched.
                    ' The loops run from 0 to each dimension's length minus one, so the returned
                    ' array must be zero-based in both dimensions.
                    Dim singleAreaRange As Excel.Range = GetRangeWithValues(area, "*")
                    Dim values As Object = GetValuesArrayFromArea(singleAreaRange, True)

                    For i As Integer = 0 To values.GetLength(0) - 1
                        For j As Integer = 0 To values.GetLength(1) - 1
                            If values(i, j) IsNot Nothing Then
                                Dim cellText As String = values(i, j).ToString()

                                Select Case transformOption
                                    Case TextTransformOption.UpperCase
                                        cellText = cellText.ToUpper()
                                    Case TextTransformOption.LowerCase
                                        cellText = cellText.ToLower()
                                    Case TextTransformOption.Trim
                                        cellText = cellText.Trim()
                                    Case TextTransformOption.SentenceCase
                                        ' "hELLO wORLD" becomes "Hello world"; a one-character
                                        ' string is just upper-cased, and an empty string stays
                                        ' empty.
                                        cellText = If(cellText.Length > 1, Char.ToUpper(cellText(0)) & cellText.Substring(1).ToLower(), cellText.ToUpper())
                                    Case TextTransformOption.TitleCase
                                        ' Lower-casing first matters because ToTitleCase leaves
                                        ' all-capital words unchanged; with it, "HELLO WORLD"
                                        ' becomes "Hello World".
                                        cellText = txtInfo.ToTitleCase(cellText.ToLower())
                                End Select

                                values(i, j) = cellText
                            End If
                        Next
                    Next

                    ' The whole modified array, including entries left as Nothing, goes back to
                    ' the same narrowed range it was read from.
                    OutputFromArrayToRng(singleAreaRange, values, True)
                Next
            Catch ex As Exception
                GeneralErrorBox(ex)
            Finally
                ReleaseComStuff()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Marks subtotal lines: prompts for a range, finds each row that closes a nested group, and
    ''' applies the profile's custom format stored under key "6" to those rows across the width of
    ''' their area.
    ''' </summary>
    Public Sub AddSubLines()
        Dim app As Excel.Application = Globals.ThisAddIn.Application
        Dim ws As Excel.Worksheet = app.ActiveSheet
        Dim rng As Excel.Range = GetSelectedRange(app)
        Dim progressWindow As ProgressForm
        Dim progress As Integer = 0
        Dim maxProgress As Integer = 100
        Dim progressTimer As Stopwatch
        Dim updateText As String = "Evaluating..."
        Dim completeMsg As String

        Try
            ' The prompt's result replaces the selection fetched above. A Nothing result exits
            ' before the progress form or optimized mode are turned on.
            rng = uInputSelection("Select range to add 'Subtotal Line' formats.", "Input Range", app)

            If rng Is Nothing Then
                Exit Sub
            End If

            InitializeProgessform(progressWindow, progressTimer)
            OptimizedMode(True)

            Dim subFormatRowAddresses As New List(Of String)

            For Each area As Excel.Range In rng.Areas

                Dim columnCount As Integer = area.Columns.Count

                For Each row As Range In area.Rows
                    ' A row qualifies when its outline level is above 1 and the next row's level
                    ' is lower. With levels 3, 3, 2, 1 in rows 5–8, row 6 (3>2) and row 7 (2>1)
                    ' are picked, and rows 5 and 8 are not.
                    If row.EntireRow.OutlineLevel > 1 Then
                        If row.EntireRow.OutlineLevel > row.Offset(1, 0).EntireRow.OutlineLevel Then

                            ' Storing relative A1 addresses instead of Range objects lets each
                            ' row's COM object be released right away; the row is widened to its
                            ' area's column count.
                            subFormatRowAddresses.Add(row.Resize(1, area.Columns.Count).Address(0, 0))
                        End If
                    End If
                    ReleaseComObjects(row)

                    ' Progress is not advanced in this pass. A True return from UpdateProgressBar
                    ' is turned into OperationCanceledException, which the handler below treats as
                    ' a user cancel.
                    If UpdateProgressBar(progressWindow, progressTimer, progress, maxProgress, updateText) Then Throw New OperationCanceledException
                Next
                ReleaseComObjects(area)

            Next

            Dim addresses As String() = subFormatRowAddresses.ToArray()
            maxProgress = addresses.Count - 1

            updateText = "Applying Formatting..."

            ' Formats are applied from the last collected address back to the first, reopening
            ' each range from its address.
            For i As Integer = addresses.Count - 1 To 0 Step -1
                Dim singleRange As Excel.Range = ws.Range(addresses(i))
                ApplyCustomFormat(Globals.ThisAddIn.activeProfileCustomFormats(CStr(6)), singleRange)
                ReleaseComObjects(singleRange)
                progress += 1

                If UpdateProgressBar(progressWindow, progressTimer, progress, maxProgress, updateText) Then Throw New OperationCanceledException
            Next

            ' The count message is built before the zero check and replaced when no rows
            ' qualified.
            completeMsg = $"Completed! {addresses.Length} subtotal line{SHaveHas(addresses.Length)} been added."

            ' The progress form and optimized mode are undone here and again in each Catch, so
            ' they are restored on every path out of the Try.
            DisposeProgressform(progressWindow, Nothing)
            OptimizedMode(False)

            If addresses.Length = 0 Then
                completeMsg = "No subtotal lines have been added as the criteria were not met in the provided selection."
                ShowCompletedMessageBox(completeMsg, "Completed", Nothing)
            Else
                ShowCompletedMessageBox(completeMsg, "Completed", Nothing)
            End If

        Catch ex As OperationCanceledException
            DisposeProgressform(progressWindow, Nothing)
            OptimizedMode(False)
            OperationCancelledMsg(Nothing)
        Catch ex As Exception
            DisposeProgressform(progressWindow, Nothing)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(rng)
            ReleaseComObjects(ws)
        End Try
    End Sub

    ''' <summary>
    ''' Converts between row outline levels and cell indentation in the chosen range. True reads
    ''' each row's outline level and writes an indent; False reads each row's first-cell indent and
    ''' writes an outline level.
    ''' </summary>
    Public Sub IndentBasedonGroupOutline(indFromOutlineBool As Boolean)

        Dim inputRngText1 As String
        Dim inputRngText2 As String
        Dim inputRngCol As Integer

        ' Only the prompt text and inputRngCol differ between the two modes; inputRngCol is handed
        ' to OrganizeAddresses, which fills the address lists.
        If indFromOutlineBool Then
            inputRngText1 = "Input Range"
            inputRngText2 = $"Select single-column range with cells to apply indentation."
            inputRngCol = 0
        Else
            inputRngText1 = "Input Range"
            inputRngText2 = $"Select single-column range with cells containing indentation."
            inputRngCol = -1
        End If

        Dim app As Excel.Application = Globals.ThisAddIn.Application
        Dim ws As Excel.Worksheet = app.ActiveSheet
        Dim rng As Excel.Range = GetSelectedRange(app)
        Dim progressWindow As ProgressForm
        Dim progress As Integer = 0
        Dim maxProgress As Integer = 100
        Dim progressTimer As Stopwatch
        Dim updateText As String = "Evaluating..."
        Dim completeMsg As String
        Dim nonMergedAddressList As New List(Of String)
        Dim mergedAddressList As New List(Of String)
        Dim mergedAddressListByLevel As New Dictionary(Of Integer, List(Of String))

        Try
            rng = uInputSelection(inputRngText2, inputRngText1, app)

            If rng Is Nothing Then
                Exit Sub
            End If

            InitializeProgessform(progressWindow, progressTimer)
            OptimizedMode(True)

            Dim rowLevels As List(Of String)

            For Each area As Excel.Range In rng.Areas

                ' outlineLevels holds one entry per row of the narrowed area, filled in row order
                ' through r.
                area = GetRangeWithValues(area, "*")

                rowLevels = New List(Of String)

                Dim outlineLevels(area.Rows.Count - 1) As Integer

                Dim col As Integer = area.Columns.Count

                Dim r As Integer = 0
                For Each row As Excel.Range In area.Rows

                    ' In the indent-to-outline direction only the first cell of each row is read,
                    ' whatever the area's width.
                    If indFromOutlineBool Then
                        outlineLevels(r) = row.EntireRow.OutlineLevel
                    Else
                        outlineLevels(r) = row.Cells(1, 1).IndentLevel
                    End If

                    r += 1

                    ReleaseComObjects(row)

                    If UpdateProgressBar(progressWindow, progressTimer, progress, maxProgress, updateText) Then Throw New OperationCanceledException
                Next

                ' colSpan is fixed at 1, so colLeft and colRight name the same column and only the
                ' area's first column is passed on.
                Dim colLeft As Integer = area.Column
                Dim colSpan As Integer = 1
                Dim colRight As Integer = area.Column + colSpan - 1
                Dim rowIndex As Integer = area.Row
                Dim rowSpan As Integer = area.Row
                Dim colLeftLetter As String
                Dim colRightLetter As String
                colLeftLetter = colNumbToLet(colLeft)
                colRightLetter = colNumbToLet(colRight)

                OrganizeAddresses(outlineLevels, inputRngCol, colLeftLetter, colRightLetter, rowIndex, nonMergedAddressList, mergedAddressList, mergedAddressListByLevel)

                ReleaseComObjects(area)
            Next
            ' Rows at indent 0 or outline level 1 are written too, as level 1.
            If mergedAddressList.Count > 0 Then mergedAddressListByLevel(1) = mergedAddressList

            updateText = "Applying Formatting..."
            maxProgress = 0

            ' This first pass only totals the merged addresses to size the progress bar; the next
            ' loop merges the same lists again and applies them.
            For Each kvp As KeyValuePair(Of Integer, List(Of String)) In mergedAddressListByLevel

                Dim outlineLevel As Integer = kvp.Key
                Dim mergedAddresses() As String = MergeContiguousAddresses(kvp.Value.ToArray())

                maxProgress += mergedAddresses.Length - 1
            Next

            For Each kvp As KeyValuePair(Of Integer, List(Of String)) In mergedAddressListByLevel

                Dim outlineLevel As Integer = kvp.Key
                Dim mergedAddresses() As String = MergeContiguousAddresses(kvp.Value.ToArray())

                For i As Integer = 0 To mergedAddresses.Length - 1
                    Dim singleCell As Excel.Range = ws.Range(mergedAddresses(i))

                    ' Outline to indent: a row at outline level 3 gets indent 2, so level-1 rows
                    ' end up with no indent. Indent to outline: the level is capped at 7 before it
                    ' is set, so an indent of 9 becomes outline level 7.
                    If indFromOutlineBool Then
                        singleCell.IndentLevel = outlineLevel - 1
                    Else
                        If outlineLevel > 7 Then
                            outlineLevel = 7
                        End If

                        singleCell.EntireRow.OutlineLevel = outlineLevel
                    End If

                    ReleaseComObjects(singleCell)

                    progress += 1

                    If UpdateProgressBar(progressWindow, progressTimer, progress, maxProgress, updateText) Then Throw New OperationCanceledException

                Next

            Next

            If indFromOutlineBool Then
                completeMsg = $"Completed! Indentations have been applied." &
                                    Environment.NewLine & Environment.NewLine &
                                    $"Note: The cells must be either left or right aligned to display cell indent."
            Else
                completeMsg = $"Completed! Row groups have been applied."
            End If

            DisposeProgressform(progressWindow, Nothing)
            OptimizedMode(False)

            ShowCompletedMessageBox(completeMsg, "Completed", Nothing)

        Catch ex As OperationCanceledException
            DisposeProgressform(progressWindow, Nothing)
            OptimizedMode(False)
            OperationCancelledMsg(Nothing)
        Catch ex As Exception
            DisposeProgressform(progressWindow, Nothing)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Clears subtotal-line borders: each row of the chosen range whose outline level is above 1
    ''' loses its bottom and inside horizontal borders across the range's width.
    ''' </summary>
    Public Sub RemoveSubLines()
        Dim msgTitleText As String = "Remove 'Subtotal Lines' from Expandable Row Groups/Outlines"
        Dim addressesDictionary As New Dictionary(Of String, String)
        Dim app As Excel.Application = Globals.ThisAddIn.Application
        Dim ws As Excel.Worksheet = app.ActiveSheet
        Dim rng As Excel.Range = Nothing
        Dim progressWindow As ProgressForm
        Dim progress As Integer = 0
        Dim maxProgress As Integer = 100
        Dim progressTimer As Stopwatch
        Dim updateText As String = "Evaluating..."
        Dim completeMsg As String

        Try

            rng = uInputSelection("Select range with 'Subtotal Line' formats to be removed.", "Input Range", app)

            If rng Is Nothing Then
                Exit Sub
            End If

            InitializeProgessform(progressWindow, progressTimer)
            OptimizedMode(True)

            ' Bounds come from the range's first row and column plus its row and column counts.
            ' For a selection of B5:D9, rows 9 down to 5 are checked in column B, and matches are
            ' later widened to 3 columns.
            Dim rowStartIndex As Integer = rng.Row
            Dim rowEndIndex As Integer = rng.Row + rng.Rows.Count - 1

            Dim colStartIndex As Integer = rng.Column
            Dim colEndIndex As Integer = rng.Column + rng.Columns.Count - 1

            For r As Integer = rowEndIndex To rowStartIndex Step -1

                Dim singleCell As Range = ws.Cells(r, colStartIndex)

                ' Rows are keyed by row number, so each row is recorded once.
                If CInt(singleCell.EntireRow.OutlineLevel) > 1 Then
                    addressesDictionary.Add(r, colNumbToLet(colStartIndex) & r)
                End If

                ReleaseComObjects(singleCell)

                If UpdateProgressBar(progressWindow, progressTimer, progress, maxProgress, updateText) Then Throw New OperationCanceledException
            Next

            updateText = "Removing 'Subtotal Line' formats..."

            ' Merging contiguous addresses lets a run of adjacent nested rows be handled as one
            ' multi-row range. That is why the inside horizontal borders must be cleared as well
            ' as the bottom edge.
            Dim addresses As String() = addressesDictionary.Values.ToArray()
            addresses = MergeContiguousAddresses(addresses)
            maxProgress = addresses.Length

            For i As Integer = 0 To addresses.Count - 1
                Dim singleRange As Excel.Range = ws.Range(addresses(i))
                ' Resize keeps the merged block's height and stretches it from colStartIndex to
                ' colEndIndex.
                Dim expandedRange As Excel.Range = singleRange.Resize(singleRange.Rows.Count, colEndIndex - colStartIndex + 1)

                RemoveAllBorders(expandedRange)

                ReleaseComObjects(expandedRange)
                ReleaseComObjects(singleRange)

                progress += 1

                If UpdateProgressBar(progressWindow, progressTimer, progress, maxProgress, updateText) Then Throw New OperationCanceledException
            Next

            completeMsg = $"Completed! Bottom borders for outline levels 2 and above have been removed."

            DisposeProgressform(progressWindow, Nothing)
            OptimizedMode(False)

            ShowCompletedMessageBox(completeMsg, "Completed", Nothing)

        Catch ex As OperationCanceledException
            DisposeProgressform(progressWindow, Nothing)
            OptimizedMode(False)
            OperationCancelledMsg(Nothing)
        Catch ex As Exception
            DisposeProgressform(progressWindow, Nothing)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(rng)
            ReleaseComObjects(ws)
        End Try
    End Sub

    ''' <summary>
    ''' Top and vertical borders stay in place; only the lines below and between rows are cleared.
    ''' </summary>
    Private Sub RemoveAllBorders(cell As Excel.Range)
        Dim rng As Excel.Range = cell

        ' Remove the bottom border for all columns
        rng.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone

        ' Remove the inside horizontal borders (separating rows)
        rng.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = XlLineStyle.xlLineStyleNone
    End Sub

End Module
