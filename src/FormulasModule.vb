' Replaces INDIRECT and INDEX calls in the selected cells' formulas with the direct references
' they resolve to, and builds new INDEX/MATCH and SUMIFS formulas from a series of range prompts.
' The conversions read each area's formulas into two-dimensional string arrays, splice evaluated
' text into them through Globals.ThisAddIn.Application.Evaluate, and write the arrays back only
' when something changed. The builders prompt in a fixed order: AddToRngList turns each selected
' criteria column or row into a range aligned with the main range, and the ProcessRange methods
' walk the criteria cells in the same order. A running index pairs each criteria cell with its
' aligned range. Option Compare Text makes every = comparison and Select Case in this module
' case-insensitive, but not Split or IndexOf.
Option Compare Text

Imports System.Reflection
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel


Module FormulasModule

    ''' <summary>
    ''' Works on the selection narrowed by GetRangeWithValues, so only that block is read and
    ''' written back, and shows a message with the count of replaced INDIRECT calls.
    ''' </summary>
    Sub IndirectToNormal()
        Dim target As Excel.Range = Nothing

        Try

            'get selection
            target = GetSelectedRange(Globals.ThisAddIn.Application)

            'Get defined starting and end row and column of range (array1).
            target = GetRangeWithValues(target, "*")
            ' The array read with the True flag is the one this module edits as formula strings.
            Dim array1 = GetValuesArrayFromArea(target, True)
            Dim startRow = 0
            Dim startCol = 0
            Dim endrow As Integer = array1.getlength(0)
            Dim endcol As Integer = array1.getlength(1)

            'Convert indirect statements to normal statements
            Dim transformed As Integer = 0
            ' Edits array1 in place and adds one to transformed for each INDIRECT call it
            ' replaces.
            ConvertIndirectToFormula(array1, transformed)

            ' The range is rewritten only when at least one call was replaced, so a selection with
            ' no convertible INDIRECT is left untouched.
            If transformed > 0 Then
                OutputFromArrayToRng(target, array1, True)
            End If

            'message box
            If transformed > 0 Then
                ShowCompletedMessageBox($"Completed! {transformed} indirect reference{SHaveHas(transformed)} been removed.", "Completed", Nothing)
            Else
                ShowWarningBox("No indirect references have been removed.", "No Indirect References", Nothing)
            End If

        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ' Runs on success and on error alike, so the selection's COM reference is always
            ' released.
            ReleaseComObjects(target)

        End Try

    End Sub

    ''' <summary>
    ''' For each cell, replaces one INDIRECT call per pass with the reference text its argument
    ''' evaluates to. The array is changed in place, and transformedct is increased by the number of
    ''' replacements.
    ''' </summary>
    Sub ConvertIndirectToFormula(formulasArray As Object, ByRef transformedct As Integer)

        For row As Integer = 0 To formulasArray.getlength(0) - 1
            For col As Integer = 0 To formulasArray.getlength(1) - 1
                Dim formulaStr As String = formulasArray(row, col)

                ' Split is ordinal, so this counts only the upper-case "INDIRECT". The loop runs
                ' that count plus one, and each pass replaces at most the first remaining call.
                Dim numIndirect As Integer = formulaStr.Split(New String() {"INDIRECT"}, System.StringSplitOptions.None).Length - 1
                For t As Integer = 0 To numIndirect
                    ' This search ignores case. The > 0 test below skips a match at position 0,
                    ' which a formula that starts with "=" cannot have.
                    Dim indirectStart As Integer = formulaStr.IndexOf("INDIRECT(", StringComparison.OrdinalIgnoreCase)

                    If indirectStart > 0 Then
                        Dim indirectEnd As Integer = 1
                        Dim LeftParentheses As Integer = 1
                        'loop to find the closing parentheses belonging to indirect
                        While LeftParentheses > 0
                            ' Checks start at indirectStart+11, two characters past the "(", and
                            ' stop at the ")" that brings the depth to 0. For "=INDIRECT(A1)",
                            ' indirectStart is 1 and the first check finds ")" at 12, which leaves
                            ' indirectEnd at 2. curr_ref then becomes Substring(10, 2) = "A1".
                            Dim res As String = formulaStr.Substring(indirectStart + 10 + indirectEnd, 1)
                            If res = "(" Then
                                LeftParentheses = LeftParentheses + 1
                            ElseIf res = ")" Then
                                LeftParentheses = LeftParentheses - 1
                            End If
                            indirectEnd = indirectEnd + 1
                        End While
                        'From the start of the indirect to the end of the indirect..
                        Dim curr_ref As String = formulaStr.Substring(indirectStart + 9, indirectEnd)
                        Dim evalResult As Object = Nothing
                        Dim result As String = ""
                        Try
                            ' Evaluates only the argument. If A1 holds the text Sheet2!B3,
                            ' Evaluate("=A1") returns the range A1 and result becomes "Sheet2!B3".
                            ' A string argument such as "B3" comes back directly as the string. A
                            ' multi-cell range gives an array Value2, whose assignment to String
                            ' throws.
                            evalResult = Globals.ThisAddIn.Application.Evaluate("=" & curr_ref)
                            If TypeOf evalResult Is Excel.Range Then
                                result = evalResult.value2
                                ReleaseComObjects(evalResult)
                            Else
                                result = evalResult
                            End If
                        Catch ex As Exception
                            ' A call that can't be evaluated, e.g. INDIRECT over several cells,
                            ' stays as it is; the passes left meet it again, so the calls after
                            ' it in this formula stay too.
                            Continue For
                        End Try
                        ' Keeps the text before the call and the text after its ")". For
                        ' "=INDIRECT(A1)" the tail starts at 1+2+10=13, the end of the string, so
                        ' the cell becomes "=Sheet2!B3".
                        formulaStr = formulaStr.Substring(0, indirectStart) & result & formulaStr.Substring(indirectStart + indirectEnd + 10)
                        transformedct = transformedct + 1
                    End If
                Next

                ' Each cell is written back once, after all its passes are done.
                formulasArray(row, col) = formulaStr
            Next
        Next

    End Sub

    ''' <summary>
    ''' For each area of the selection, replaces INDEX calls with the address they point to, through
    ''' ProcessIndexFunction. The whole run stops at the first cell that refers to a closed external
    ''' workbook.
    ''' </summary>
    Sub TransformIndexMatchFormulaToDirectLink()
        Dim target As Excel.Range
        Dim arr1List As New List(Of Excel.Range)
        Dim arr2list As New List(Of Object)
        Dim differenceList As New List(Of Object)
        Dim areaCt As Integer

        Try

            'get selection
            target = GetSelectedRange(Globals.ThisAddIn.Application)

            Dim totalfirstCells As Integer = 0
            Dim totalSumFuncts As Integer = 0
            Dim hitRefToClosedFile As Boolean = False
            ' Each area is processed and written separately, because a multi-area selection cannot
            ' be read as one array.
            For Each DestinationRng As Excel.Range In target.Areas
                If hitRefToClosedFile = True Then Exit For
                Dim sumFuncts As Integer = 0

                'Get defined starting and end row and column of range (array1).
                DestinationRng = GetRangeWithValues(DestinationRng, "*")
                ' array1 holds the formulas that ProcessIndexFunction edits. array2 holds the cell
                ' values that it receives alongside them.
                Dim array1 = GetValuesArrayFromArea(DestinationRng, True)
                Dim array2 = GetValuesArrayFromArea(DestinationRng, False)

                'for difference function
                Dim array3 = CopyTwoDimensionalArray(array1)
                ' These copies are taken before any edits, so ChkIfRestoreOriginalValues gets each
                ' area's original formulas and values.
                Dim array4 = CopyTwoDimensionalArray(array2)

                ' The area's first cell is passed as a scratch cell for calls too long to evaluate
                ' directly.
                Dim firstCell2 As Excel.Range = DestinationRng.Cells(1, 1)

                Dim numrows As Integer = DestinationRng.Rows.Count
                Dim numcols As Integer = DestinationRng.Columns.Count

                ' Exit For on a closed-workbook hit leaves only the column loop, so the flag is
                ' checked again here to leave the row loop too.
                For i = 0 To numrows - 1
                    If hitRefToClosedFile = True Then Exit For
                    For j = 0 To numcols - 1
                        'check external reference
                        If CheckForExternalClosedWB(array1(i, j)) = True Then
                            hitRefToClosedFile = True
                            Exit For
                        End If
                        ' Edits array1(i, j) in place and adds the number of replaced INDEX calls
                        ' to sumFuncts.
                        ProcessIndexFunction(firstCell2, array1, array2, i, j, Globals.ThisAddIn.Application, sumFuncts)
                    Next
                Next

                If hitRefToClosedFile = False Then
                    Try
                        ' An area is written and recorded only if something changed in it. If the
                        ' write throws, the empty Catch leaves that area out of the counts and the
                        ' restore lists.
                        If sumFuncts > 0 Then
                            OutputFromArrayToRng(DestinationRng, array1, True)
                            arr1List.Add(DestinationRng)
                            arr2list.Add(array4)
                            differenceList.Add(array3)
                            totalSumFuncts = totalSumFuncts + sumFuncts
                            totalfirstCells = 1 + totalfirstCells
                        End If

                    Catch ex As Exception

                    End Try
                End If

                areaCt = areaCt + 1
            Next

            If hitRefToClosedFile = True Then
                ShowWarningBox("Selections including references to closed external workbooks cannot be processed.", "Invalid Input", Nothing)
                Exit Sub
            End If

            'show message whether transformation was successful.
            ChkIfRestoreOriginalValues(arr1List, arr2list, differenceList)

            ' totalSumFuncts counts replaced calls, not cells, although the message speaks of
            ' cells.
            If totalSumFuncts = 0 Then
                ShowWarningBox("Completed! No formulas have been converted.", "Completed", Nothing)
            Else
                ShowCompletedMessageBox("Completed! " & totalSumFuncts & " cell" & singularPluralFlag(totalSumFuncts) & " " & haveHasFlag(totalSumFuncts) & " been converted.", "Completed", Nothing)

            End If

        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same area-by-area flow as the INDEX conversion, but each cell goes through
    ''' ProcessSumFunction. A second counter picks the messages about formulas that would be too
    ''' long.
    ''' </summary>
    Sub TransformSumIfsToDirectLink()
        Dim target As Excel.Range
        Dim arr1List As New List(Of Excel.Range)
        Dim arr2list As New List(Of Object)
        Dim differenceList As New List(Of Object)

        Try
            'get selection
            target = GetSelectedRange(Globals.ThisAddIn.Application)

            Dim totalSumFuncts As Integer = 0
            Dim totalfirstCells As Integer = 0
            Dim totalSumFunctsWithOutOverflow As Integer = 0

            Dim hitRefToClosedFile As Boolean = False

            ' The add-in's shared names list is loaded once, before any cell is processed.
            LoadNamesList(Globals.ThisAddIn.namesList)


            For Each DestinationRng As Excel.Range In target.Areas
                If hitRefToClosedFile = True Then Exit For
                Dim sumFuncts As Integer = 0
                'Get defined starting and end row and column of range (array1).
                DestinationRng = GetRangeWithValues(DestinationRng, "*")
                Dim array1 = GetValuesArrayFromArea(DestinationRng, True)
                Dim array2 = GetValuesArrayFromArea(DestinationRng, False)

                'for difference function
                Dim array3 = CopyTwoDimensionalArray(array1)
                Dim array4 = CopyTwoDimensionalArray(array2)

                Dim firstCell2 As Excel.Range = DestinationRng.Cells(1, 1)

                Dim numrows As Integer = DestinationRng.Rows.Count
                Dim numcols As Integer = DestinationRng.Columns.Count

                For i = 0 To numrows - 1

                    For j = 0 To numcols - 1
                        ' Here the closed-workbook check sits inside the column loop, so after a
                        ' hit the remaining rows run through an empty inner loop.
                        If hitRefToClosedFile = True Then Exit For
                        If CheckForExternalClosedWB(array1(i, j)) = True Then
                            hitRefToClosedFile = True
                            Exit For
                        End If
                        ' Edits array1(i, j) in place. It adds to sumFuncts for this area and to
                        ' totalSumFunctsWithOutOverflow, which runs across all areas.
                        ProcessSumFunction(firstCell2, array1, array2, i, j, Globals.ThisAddIn.Application, sumFuncts, totalSumFunctsWithOutOverflow)
                    Next
                Next

                If hitRefToClosedFile = False Then

                    Try
                        If sumFuncts > 0 Then
                            OutputFromArrayToRng(DestinationRng, array1, True)
                            arr1List.Add(DestinationRng)
                            arr2list.Add(array4)
                            differenceList.Add(array3)
                            totalSumFuncts = totalSumFuncts + sumFuncts
                        End If
                    Catch ex As Exception

                    End Try
                End If

            Next
            If hitRefToClosedFile = True Then
                ShowWarningBox("Selections with references to closed external workbooks cannot be processed.", "Invalid Input", Nothing)
                Exit Sub
            End If

            'show message whether transformation was successful.
            ChkIfRestoreOriginalValues(arr1List, arr2list, differenceList)

            If totalSumFuncts = 0 Then
                ' There are four outcomes, from whether anything was converted and whether the
                ' overflow counter is above zero. Only a conversion without overflow gets the
                ' completed box.
                If totalSumFunctsWithOutOverflow > 0 Then
                    ShowWarningBox("Completed! No formulas have been converted." + TwoLines() + "The conversion would have resulted in formulas that are too long for Excel.", "Completed", Nothing)
                Else
                    ShowWarningBox("Completed! No formulas have been converted.", "Completed", Nothing)
                End If
            Else
                If totalSumFunctsWithOutOverflow > 0 Then
                    ShowWarningBox("Completed! " & totalSumFuncts & " cell" & singularPluralFlag(totalSumFuncts) & " " & haveHasFlag(totalSumFuncts) & " been converted." + TwoLines() + "Some SUMIFS have not been converted as the conversion would have resulted in formulas that are too long for Excel.", "Completed", Nothing)
                Else
                    ShowCompletedMessageBox("Completed! " & totalSumFuncts & " cell" & singularPluralFlag(totalSumFuncts) & " " & haveHasFlag(totalSumFuncts) & " been converted.", "Completed", Nothing)
                End If
            End If

        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Replaces each INDEX call in cell (i, j) with the cell address it returns, found by
    ''' evaluating CELL("address", INDEX(...)). formulaArray is edited in place and ct counts the
    ''' replacements.
    ''' </summary>
    Sub ProcessIndexFunction(firstCell As Excel.Range, ByRef formulaArray As Object, ByRef valueArray As Object, i As Integer, j As Integer, aApp As Excel.Application, ByRef ct As Integer)
        Dim formulaStr As String = formulaArray(i, j)
        Dim valueStr As String = valueArray(i, j)
        ' Kept so the Catch can put the first cell's formula back if an error occurs while it
        ' holds a scratch formula.
        Dim firstCellFormulaStr As String = firstCell.Formula
        Try

            Dim indexStart As Integer
            Dim numIndex As Long

            ' This test is ordinal and case-sensitive, so cells with only a lower-case "index("
            ' are skipped.
            If formulaStr.IndexOf("INDEX(", StringComparison.Ordinal) + 1 > 0 Then
                ' The count includes every "INDEX" substring. The loop makes that many passes plus
                ' one, and each pass works on the first INDEX left in formulaStr.
                numIndex = formulaStr.Split(New String() {"INDEX"}, System.StringSplitOptions.None).Length - 1
                For t As Long = 0 To numIndex

                    'Same cell
                    Dim strFormulaB As String = formulaStr

                    ' indexStart is one-based: for "=INDEX(" IndexOf gives 1, so indexStart is 2.
                    indexStart = strFormulaB.IndexOf("INDEX", StringComparison.Ordinal) + 1

                    If indexStart > 0 Then
                        Dim indexEnd As Integer = 1
                        Dim LeftParentheses As Integer = 1
                        'loop to find the closing parentheses belonging to index
                        While LeftParentheses > 0
                            ' With indexStart 2 the first check is at 2+5+1-1 = 7, the first
                            ' argument character. For "=INDEX(A1:B2,1,1)" the matching ")" at 16
                            ' ends the loop with indexEnd 11.
                            Dim res As String = strFormulaB.Substring(indexStart + 5 + indexEnd - 1, 1)
                            If res = "(" Then
                                LeftParentheses = LeftParentheses + 1
                            ElseIf res = ")" Then
                                LeftParentheses = LeftParentheses - 1
                            End If
                            indexEnd = indexEnd + 1
                        End While
                        'From the start of the index to the end of the index..
                        Dim curr_ref As String = formulaStr.Substring(indexStart + 6 - 1, indexEnd - 1)
                        Dim tmp_value2 As Object = Nothing
                        Dim result As String = ""
                        ' curr_ref keeps INDEX's own closing ")". In the example it is
                        ' "A1:B2,1,1)", so valStr is = cell("address", index(A1:B2,1,1)).
                        Dim valStr As String = $"= cell(""address"", index({curr_ref})"
                        ' Application.Evaluate accepts at most 255 characters. A longer expression
                        ' is written into the first cell, read back from Value2, and the cell's
                        ' formula is restored at once.
                        If valStr.Length < 255 Then
                            'Deal with functions that contain a non-existing addresses
                            valStr = aApp.Evaluate(valStr)

                        Else
                            Dim firstCellFormulaStr2 As String = firstCell.Formula
                            WriteToFormulaOrFormula2(valStr, firstCell)
                            valStr = firstCell.Value2
                            WriteToFormulaOrFormula2(firstCellFormulaStr2, firstCell)
                        End If

                        ' The replacement is made only when GetErrorDescription gives "Unknown
                        ' Error" (case-insensitive here) for the evaluated text. Any other result
                        ' leaves this INDEX in place, and the next passes find the same call
                        ' again.
                        If GetErrorDescription(valStr) = "Unknown Error" Then
                            ' Keeps the text before "INDEX" and the text after its ")". In the
                            ' example the tail starts at 2+11+4 = 17, the end, so the cell becomes
                            ' "=" followed by the address, such as "=$A$1".
                            strFormulaB = strFormulaB.Substring(0, indexStart - 1) + valStr + strFormulaB.Substring(indexStart + indexEnd + 4)
                            formulaStr = strFormulaB
                            formulaArray(i, j) = formulaStr
                            ct = ct + 1
                        End If

                    End If

                Next

            End If

        Catch ex As Exception
            ' Changes already written to formulaArray for this cell stay; only the scratch cell is
            ' reset.
            WriteToFormulaOrFormula2(firstCellFormulaStr, firstCell)
        End Try

    End Sub
    ''' <summary>
    ''' Gathers the sheet names referenced in the first formula of a chosen range, then opens the
    ''' AddIndirect form with those names, the source range and an output range.
    ''' </summary>
    Sub CreateIndirect()

        Try
            'check if AddIndirect is open
            For Each Form As Windows.Forms.Form In Windows.Forms.Application.OpenForms
                If Form.GetType Is GetType(AddIndirect) Then
                    Form.Focus()
                    Exit Sub
                End If
            Next

            Dim aApp As Excel.Application = Globals.ThisAddIn.Application
            'copies selected range into a
            Dim sourceRng As Excel.Range = uInputSelection("Select range with formulas to convert.", "Input Range", aApp)
            ' Nothing is done when the prompt returns no range.
            If sourceRng Is Nothing Then Exit Sub
            'Get defined starting and end row and column of range (array1).
            sourceRng = GetRangeWithValues(sourceRng.Areas(1), "*")
            ' Only the first cell of the first area, narrowed to its values block, supplies the
            ' references that are checked.
            Dim firstRngValueStr As String = GetValuesArrayFromArea(sourceRng, True)(0, 0)
            'get all ranges without worksheet references removed
            Dim originalrngs As List(Of String) = FindCellReferences(firstRngValueStr, Nothing)

            'make a new list without worksheet reference. Ignore range names!
            Dim processedRngs As New Dictionary(Of String, Integer)
            Dim activeWorksheet As Excel.Worksheet = aApp.ActiveSheet

            For i = 0 To originalrngs.Count - 1

                Dim bookName As String = String.Empty
                Dim sheetName As String = String.Empty
                Dim rng As String = String.Empty
                ' Splits each reference into book, sheet and address, so the filter below can
                ' compare book and sheet names.
                SplitCellAddress(originalrngs(i), bookName, sheetName, rng)

                ' The keys are the distinct sheet names that differ from the active sheet's
                ' name, taken only where the book is the active workbook. Each value is the
                ' index of the first reference that produced the key.
                If Not processedRngs.ContainsKey(sheetName) AndAlso sheetName <> activeWorksheet.Name AndAlso aApp.ActiveWorkbook.Name = bookName Then
                    processedRngs.Add(sheetName, i)
                End If
            Next

            'if no sheetname is present in the formula then exit sub
            If processedRngs.Count = 0 OrElse firstRngValueStr.StartsWith("=") = False Then
                ' Also shown when the first cell holds a constant rather than a formula.
                ShowWarningBox($"No sheet reference found in the first cell of your selection.{TwoLines()}Note: References to external workbooks or named ranges are not evaluated.", "Invalid Input", Nothing)
                Exit Sub
            End If

            Dim outputRng As Excel.Range = Nothing
            ' The suggested output runs alongside the longer side, one cell apart. For a 9×1
            ' source B2:B10, Offset(0, 2) and Resize(9, 1) give D2:D10. For 1×5 B2:F2 the
            ' suggestion is B4:F4.
            If sourceRng.Rows.Count > sourceRng.Columns.Count Then
                outputRng = sourceRng.Offset(0, sourceRng.Columns.Count + 1).Resize(sourceRng.Rows.Count, 1)
            Else
                outputRng = sourceRng.Offset(sourceRng.Rows.Count + 1, 0).Resize(1, sourceRng.Columns.Count)
            End If

            ' Type 8 makes the InputBox return a Range. On cancel it returns False, which TryCast
            ' turns into Nothing.
            Dim destinationRng As Excel.Range = TryCast(aApp.InputBox("Select range to output the sheet names.", "Output Range", outputRng.Address, Type:=8), Excel.Range)

            If destinationRng IsNot Nothing Then
                ' verify that target And destination Is on the same Sheet because otherwise Application.gotorange fails.
                If destinationRng.Worksheet IsNot activeWorksheet Then
                    ShowWarningBox("The output range must be on the same sheet as the to be converted formulas.", "Invalid Input", Nothing)
                    Exit Sub
                End If
                ' When DetermineCase returns "None", the source range is handed to SelectPlusSign
                ' and the form is not opened.
                Dim Direction As String = DetermineCase(destinationRng, sourceRng)
                If Direction = "None" Then
                    SelectPlusSign(sourceRng)
                    Exit Sub
                End If
                ' The form is modeless and owned by the Excel main window through its Hwnd, so it
                ' stays above Excel without blocking it.
                With New AddIndirect(processedRngs, sourceRng, destinationRng)
                    .ShowInTaskbar = False
                    .Show(New WindowWrapper(Globals.ThisAddIn.Application.Hwnd))
                End With

            End If

        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an INDEX/MATCH formula from prompts: the value range, row and/or column match ranges,
    ''' one criteria cell per match range, then the output cell. Row criteria are asked only for a
    ''' multi-row value range, column criteria only for a multi-column one.
    ''' </summary>
    Sub AddIndexMatch()
        Dim aApp As Excel.Application = Globals.ThisAddIn.Application
        Dim activeWB As Excel.Workbook = aApp.ActiveWorkbook
        Dim activeWS As Excel.Worksheet = aApp.ActiveSheet

        Dim rangeList As List(Of Excel.Range) = New List(Of Excel.Range)
        Dim differentWB As Boolean = False
        Dim differentWS As Boolean = False

        Dim rangeA As Excel.Range = Nothing
        Dim rowCriteria As Excel.Range = Nothing

        Dim rowCriteriaCt As Integer = 0
        Dim colCriteriaCt As Integer = 0
        Dim rowMatchText As String = ""
        Dim colMatchText As String = ""

        Dim formulaCt As Integer = 0

        Try

            'get the sumrange
            rangeA = uInputSelection("Select the index 'reference' / value range.", "IndexMatch: Input 1", Globals.ThisAddIn.Application)
            If rangeA Is Nothing Then Exit Sub

            ' Switches to the value range's sheet, so the match-range prompts that follow are
            ' answered there.
            If activeWS IsNot rangeA.Worksheet Then rangeA.Worksheet.Activate()

            Dim curInputCt As Integer = 1
            'get all rows if the selection contains 2 or more rows. Store them in rangelist
            If rangeA.Rows.Count > 1 Then
                'allow only inputs on same ws
                curInputCt = curInputCt + 1
                ' Row match ranges are columns. Any cell in a column is enough, because
                ' AddToRngList aligns it with rangeA's rows.
                rowCriteria = uInputSelectionWithOutInitialRange("Select the match range for row criteria.", "IndexMatch: Input " & curInputCt)
                If rowCriteria Is Nothing Then Exit Sub
                If SameWbSameWS(rangeA, rowCriteria) = False Then
                    ShowWarningBox("The match range for row criteria must be on the same worksheet as the index 'reference' / value range.", "Invalid Input", Nothing)
                    Exit Sub
                End If
                ' Adds one aligned range per selected column to rangeList and counts them in
                ' rowCriteriaCt.
                AddToRngList("rows", rowCriteria, rangeList, rowCriteriaCt, rangeA)
            End If

            'get columns if the selection contains 2 or more columns. Store them in rangelist
            Dim colCriteria As Excel.Range = Nothing
            If rangeA.Columns.Count > 1 Then
                'allow only inputs on same ws
                curInputCt = curInputCt + 1
                colCriteria = uInputSelectionWithOutInitialRange("Select the match range for column criteria.", "IndexMatch: Input " & curInputCt)
                If colCriteria Is Nothing Then Exit Sub
                If SameWbSameWS(rangeA, colCriteria) = False Then
                    ShowWarningBox("The match range for column criteria must be on the same worksheet as the index 'reference' / value range.", "Invalid Input", Nothing)
                    Exit Sub
                End If

                AddToRngList("columns", colCriteria, rangeList, colCriteriaCt, rangeA)
            End If

            Dim rowCellCriteria As Excel.Range = Nothing
            ' Returns to the sheet that was active at the start before the criteria cells are
            ' chosen.
            activeWS.Activate()

            'If the selection counts 2 or more rows then the rangelist gets the columns otherwise it gets rows for a sum range.
            If rangeA.Rows.Count > 1 Then
                curInputCt = curInputCt + 1
                rowCellCriteria = uInputSelectionWithOutInitialRange($"You have previously selected {rowCriteriaCt} row match range{singularPluralFlag(rowCriteriaCt)}.{TwoLines()}Select an equivalent number of row criteria.", "IndexMatch: Input " & curInputCt)
                If rowCellCriteria Is Nothing Then Exit Sub
                rowCellCriteria.Worksheet.Activate()
                'Check whether Input validity. Show warning when a different number of criteria has been selected
                If CheckInputValidity(rowCellCriteria, rowCriteriaCt) = False Then Exit Sub
            End If

            Dim colCellCriteria As Excel.Range = Nothing
            'If the selection counts 2 or more columns then the rangelist gets the rows
            If rangeA.Columns.Count > 1 Then
                curInputCt = curInputCt + 1
                colCellCriteria = uInputSelectionWithOutInitialRange($"You have previously selected {colCriteriaCt} column match range{singularPluralFlag(colCriteriaCt)}.{TwoLines()}Select an equivalent number of column criteria.", "IndexMatch: Input " & curInputCt)
                If colCellCriteria Is Nothing Then Exit Sub
                colCellCriteria.Worksheet.Activate()
                'Check whether Input validity. Show warning when a different number of criteria has been selected
                If CheckInputValidity(colCellCriteria, colCriteriaCt) = False Then Exit Sub
            End If

            Dim outputcell As Excel.Range = Nothing
            curInputCt = curInputCt + 1
            outputcell = uInputSelectionWithOutInitialRange("Select a cell to add the 'IndexMatch'.", "IndexMatch: Output Range")
            If outputcell Is Nothing Then Exit Sub
            ' Only the top-left cell of the chosen output receives the formula.
            outputcell = outputcell.Cells(1, 1)
            PopDiffWbDiffWs(differentWB, differentWS, rangeA, outputcell)

            'If the selection counts 2 or more cells then process the range
            If rowCriteriaCt > 0 Then ProcessRangeIndexMatch(outputcell, rowCellCriteria, differentWB, differentWS, rangeA, rangeList, rowCriteriaCt, rowMatchText, formulaCt)
            ' formulaCt carries over from the row call. Because AddToRngList added row ranges
            ' before column ranges, the column criteria read rangeList from the entry after the
            ' last row range.
            If colCriteriaCt > 0 Then ProcessRangeIndexMatch(outputcell, colCellCriteria, differentWB, differentWS, rangeA, rangeList, colCriteriaCt, colMatchText, formulaCt)

            SelectRange2(outputcell)
            ' Both ProcessRangeIndexMatch calls must come first, since they fill rowMatchText and
            ' colMatchText, which CreateIndexFormula wraps in MATCH.
            OutputFromArrayToRng(outputcell, CreateIndexFormula(differentWB, differentWS, rangeA, rowMatchText, colMatchText, rowCriteriaCt, colCriteriaCt, rangeA), True)


        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ' The aligned ranges made by AddToRngList are released along with the input ranges, on
            ' success and on error.
            For Each rngObject As Excel.Range In rangeList
                ReleaseComObjects(rngObject)
            Next
            rangeList.Clear()
            ReleaseComObjects(rowCriteria)
            ReleaseComObjects(rangeA)
            ReleaseComObjects(activeWS)
            ReleaseComObjects(activeWB)
            ReleaseComStuff()

        End Try
    End Sub

    ''' <summary>
    ''' Turns each column ("rows") or each row (any other caseStr) of every area in rangeB into a
    ''' range aligned with rangeA. Each one is appended to rngList and counted in the ByRef counter.
    ''' For example, with rangeA C5:F20 and column H chosen, the offset is 8-3=5, and Offset(0, 5)
    ''' with Resize(16, 1) gives H5:H20.
    ''' </summary>
    Sub AddToRngList(caseStr As String, rangeB As Excel.Range, ByRef rngList As List(Of Excel.Range), ByRef rowCriteriaCt As Integer, rangeA As Excel.Range)
        Dim curRangeB As Excel.Range
        Dim curRngCriteriaSplitB As Excel.Range

        For Each curRngCriteriaSplitB In rangeB.Areas
            If caseStr = "rows" Then
                curRangeB = curRngCriteriaSplitB.Columns
            Else
                curRangeB = curRngCriteriaSplitB.Rows
            End If

            For Each crit In curRangeB

                Dim rowsAtOrigin As Integer
                Dim colsAtOrigin As Integer

                Dim myRange As Excel.Range
                If caseStr = "rows" Then
                    ' Reduced to the top cell (or left cell) so only its row or column number is
                    ' used.
                    myRange = crit.Resize(1, crit.Columns.Count)
                Else
                    myRange = crit.Resize(crit.rows.Count, 1)
                End If
                'get criteria find column and row at the origin
                rowsAtOrigin = If(caseStr = "rows", 0, myRange.Row - rangeA.Row)
                ' Only the offset along one axis is taken from the selection; along the other axis
                ' the range starts where rangeA starts.
                colsAtOrigin = If(caseStr = "rows", myRange.Column - rangeA.Column, 0)


                Dim pivotCriteriaRng As Excel.Range = rangeA.Offset(rowsAtOrigin, colsAtOrigin)
                If caseStr = "rows" Then
                    ' The shifted copy of rangeA is cut to one column of rangeA's height, or to
                    ' one row of rangeA's width.
                    pivotCriteriaRng = pivotCriteriaRng.Resize(pivotCriteriaRng.Rows.Count, 1)
                Else
                    pivotCriteriaRng = pivotCriteriaRng.Resize(1, pivotCriteriaRng.Columns.Count)
                End If

                rngList.Add(pivotCriteriaRng)
                ' The counter is ByRef and counts entries added, so it matches the number of
                ' ranges this call appended to rngList.
                rowCriteriaCt = rowCriteriaCt + 1
            Next
        Next
    End Sub

    ''' <summary>
    ''' Joins the prefixed value range with the MATCH parts. With only column criteria the row part
    ''' is empty, giving "=INDEX(A1:E1,,match(...))", which leaves INDEX's row argument blank.
    ''' </summary>
    Function CreateIndexFormula(diffWB As Boolean, diffWS As Boolean, rangeB As Excel.Range, rowMatchText As String, colMatchText As String, rowCriteriaCt As Integer, colCriteriaCt As Integer, rangeA As Excel.Range) As String

        'creates the formula
        Dim txt As String = GetSumRangeText(diffWB, diffWS, rangeB)
        rowMatchText = ProcessMatchText(rowMatchText, rowCriteriaCt)
        colMatchText = ProcessMatchText(colMatchText, colCriteriaCt)

        ' A comma is added only when there is column text, so a row-only formula ends with the row
        ' MATCH.
        Dim comma As String = If(colMatchText = String.Empty, String.Empty, ",")
        Return "=INDEX(" & txt & rangeA.Address(1, 1) & "," & rowMatchText & comma & colMatchText & ")"
    End Function
    ''' <summary>
    ''' Builds the sheet prefix for rangeB: "'[Other.xlsx]Data'!" when the workbook differs,
    ''' "'Data'!" when only the sheet differs, and an empty prefix otherwise. A different workbook
    ''' takes priority.
    ''' </summary>
    Private Function GetSumRangeText(diffWB As Boolean, diffWS As Boolean, rangeB As Excel.Range) As String
        Dim txt As String

        If diffWB Then
            txt = "'[" & rangeB.Worksheet.Parent.Name & "]" & rangeB.Worksheet.Name & "'!"
        ElseIf diffWS Then
            txt = "'" & rangeB.Worksheet.Name & "'!"
        Else
            txt = String.Empty
        End If

        Return txt
    End Function

    ''' <summary>
    ''' One criterion becomes "match(crit,range,0)". Several arrive as "(c1=r1)*(c2=r2)*" and become
    ''' "match(1,(c1=r1)*(c2=r2),0)", which matches the first row or column where every comparison
    ''' holds. With no criteria the result is empty.
    ''' </summary>
    Private Function ProcessMatchText(matchText As String, criteriaCt As Integer) As String
        If criteriaCt = 1 Then
            Return "match(" & matchText & ",0)"
        ElseIf criteriaCt > 1 Then
            ' Removes the trailing "*" left by the last criterion appended in
            ' ProcessRangeIndexMatch.
            matchText = matchText.Substring(0, matchText.Length - 1)
            Return "match(1," & matchText & ",0)"
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' For Each over a Range enumerates its single cells, so either branch adds 1 per cell. The
    ''' count compared with rowCriteriact is the number of selected cells.
    ''' </summary>
    Private Function CheckInputValidity(rowcriteria As Excel.Range, rowCriteriact As Integer) As Boolean
        Dim actualrows As Integer = 0


        If CheckMoreRowsOrColumnsIndexMatch(rowcriteria) = True Then
            For Each rngPart As Excel.Range In rowcriteria
                actualrows = actualrows + rngPart.Columns.Count
            Next
        Else
            For Each rngPart As Excel.Range In rowcriteria
                actualrows = actualrows + rngPart.Rows.Count
            Next
        End If

        If actualrows <> rowCriteriact Then
            ShowWarningBox("The number of criteria does not match with the number of match ranges.", "Invalid Input", Nothing)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Builds a SUMIFS formula from prompts: a one-column sum range, one or more criteria columns,
    ''' one criteria cell per column, and an output cell. The formula is written into that output
    ''' cell.
    ''' </summary>
    Sub CreateSumifs()

        Try
            Dim aApp As Excel.Application = Globals.ThisAddIn.Application
            Dim activeWB As Excel.Workbook = aApp.ActiveWorkbook
            Dim activeWS As Excel.Worksheet = aApp.ActiveSheet

            Dim tst As Boolean = False
            Dim differentWB As Boolean = False
            Dim differentWS As Boolean = False
            Dim rangeList As New List(Of Excel.Range)

            Dim rowCriteriaCt As Integer = 0

            Dim rangeA As Excel.Range = Nothing
            Dim rangeB As Excel.Range = Nothing
            Dim outputcell As Excel.Range = Nothing

            'stores the user selected range
            rangeA = uInputSelection("Select sum range.", "Input: Sum Range", aApp)

            If rangeA Is Nothing Then Exit Sub
            ' A multi-column sum range is refused. A valid one has its sheet activated so the next
            ' prompt is answered there.
            If rangeA.Columns.Count > 1 Then
                ShowWarningBox("The sum range must be a single-column range.", "Invalid Input", Nothing)
                Exit Sub
            Else
                rangeA.Worksheet.Activate()
            End If

            ' Narrowed to the values block and then forced back to one column.
            rangeA = GetRangeWithValues(rangeA, "*")
            rangeA = rangeA.Resize(rangeA.Rows.Count, 1)

            'get all criteria ranges into a list / only sequential selection
            rangeB = uInputSelectionWithOutInitialRange("Select criteria range(s). To add multiple conditions, use Ctrl." & TwoLines() & "Tip: Start and end row will be automatically aligned with the sum range so it is sufficient to select any cell in the relevant column.", "Input: Criteria Range(s)")
            If rangeB Is Nothing Then Exit Sub

            If SameWbSameWS(rangeA, rangeB) = False Then
                ShowWarningBox("The criteria ranges must be on the same sheet as the sum range.", "Invalid Input", Nothing)
                Exit Sub
            End If

            Dim rngAddressList As New List(Of String)
            Dim rangeACont As Excel.Range
            ' Only the first row of each selected area is kept, since AddToRngList uses just its
            ' columns and aligns them with the sum range's rows.
            For Each cellIteration In rangeB.Areas
                rngAddressList.Add(cellIteration.resize(1, cellIteration.columns.count).address(0, 0))
            Next

            ' The criteria selection is rebuilt from those one-row addresses on activeWS.
            rangeB = FromRngAddressListToRange(rngAddressList, activeWS)
            'stores the user selected range
            AddToRngList("rows", rangeB, rangeList, rowCriteriaCt, rangeA)

            'get first criteria cell
            'If possible, get all criteria cells
            activeWS.Activate()

            ' and then type in values for criteria 1
            outputcell = uInputSelectionWithOutInitialRange("Select cells with the criteria." & TwoLines() & "You have selected " & rowCriteriaCt & " criteria range" & singularPluralFlag(rowCriteriaCt) & " so you need to select " & rowCriteriaCt & " criteria cell" & singularPluralFlag(rowCriteriaCt) & ".", "Input: Criteria Cell" & singularPluralFlag(rowCriteriaCt))

            If outputcell Is Nothing Then Exit Sub

            ' Exits after a warning when the number of criteria cells differs from the number of
            ' criteria columns.
            If CheckInputValidity(outputcell, rowCriteriaCt) = False Then Exit Sub

            outputcell.Worksheet.Activate()
            outputcell.Select()

            'Ask user for output range
            rangeB = uInputSelectionWithOutInitialRange("Select cell to add the SUMIFS function.", "Output Range")

            If rangeB Is Nothing Then Exit Sub


            'pop different WB and Ws for cross-sheet referencing
            PopDiffWbDiffWs(differentWB, differentWS, rangeA, rangeB)

            ' rowmatchText collects "range,criteria," pairs, and refct is the running index into
            ' rangeList.
            Dim rowmatchText As String = ""
            Dim refct As Integer = 0

            'process range!
            'this updates rowmatchtext
            ProcessRangeSumIfs(rangeB, outputcell, differentWB, differentWS, rangeA, rangeList, rowCriteriaCt, rowmatchText, refct)
            'remove last comma from rowmatchtext
            rowmatchText = rowmatchText.Substring(0, rowmatchText.Length - 1)

            'output final sumif value in the destination value
            SelectRange2(rangeB)
            ' ProcessRangeSumIfs has filled rowmatchText and its trailing comma has been cut, so
            ' the formula gets its final argument list, for example
            ' "=SUMIFS($D$5:$D$20,$B$5:$B$20,$G1)".
            rangeB.Formula = CreateSumifs(differentWB, differentWS, rangeA, rowmatchText)
        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Places the prefixed, absolute sum-range address in front of the criteria pairs.
    ''' </summary>
    Function CreateSumifs(diffWB As Boolean, diffWS As Boolean, rangeA As Excel.Range, rowMatchText As String) As String
        Dim txt As String = GetSumRangeText(diffWB, diffWS, rangeA)

        'creates the formula
        Return "=SUMIFS(" & txt & rangeA.Address & "," & rowMatchText & ")"
    End Function

    ''' <summary>
    ''' Appends "criteriaRange,criteriaCell," to rowMatchText for every cell of inputRng, in
    ''' enumeration order. Each cell is paired with rngList(refct), and refct advances once per
    ''' cell.
    ''' </summary>
    Sub ProcessRangeSumIfs(outputRng As Excel.Range, inputRng As Excel.Range, diffWB As Boolean, diffWS As Boolean, initialRng As Excel.Range, rngList As List(Of Excel.Range), rowCriteriaCt As Integer, ByRef rowMatchText As String, ByRef refct As Integer)
        'process rows and columns

        Dim fixrow As Boolean = False
        Dim fixcol As Boolean = False
        Dim rowRngBool As Boolean = False
        'GetFixations also detects whether the input range consists of rows or columns
        GetFixations(outputRng, inputRng, fixrow, fixcol, rowRngBool)
        ' The sum-range prefix is built from the caller's flags, so it must be taken before those
        ' flags are recomputed for the criteria cells.
        Dim ssit As String = GetSumRangeText(diffWB, diffWS, initialRng)

        ' diffWB and diffWS are ByVal, so recomputing them here for the criteria cells leaves the
        ' caller's flags unchanged.
        PopDiffWbDiffWs(diffWB, diffWS, inputRng, outputRng)
        Dim ssrit2 As String = GetSumRangeText(diffWB, diffWS, inputRng)


        ' Enumerating a Range yields single cells, so each criteria cell is visited once.
        For Each curRangeC As Excel.Range In inputRng
            Dim ssrCr As Excel.Range = If(rowRngBool, curRangeC.Columns, curRangeC.Rows)
            For Each crit In ssrCr
                Dim critCell As Excel.Range = crit.cells(1, 1)

                ' The $ anchoring is chosen again for each criteria cell, based on its position
                ' relative to the output cell.
                GetFixations(outputRng, critCell, fixrow, fixcol, rowRngBool)
                ' The aligned range uses Address with its default absolute form. The criteria cell
                ' uses the anchoring chosen just above.
                rowMatchText = rowMatchText & ssit & rngList(refct).Address & "," & ssrit2 & critCell.Cells(1, 1).address(fixrow, fixcol) & ","
                refct = refct + 1
                ReleaseComObjects(critCell)

            Next
        Next
    End Sub

    ''' <summary>
    ''' Works like ProcessRangeSumIfs, but builds MATCH text. A single criterion gives "crit,range";
    ''' several are appended as "(crit=range)*" terms, which ProcessMatchText finishes.
    ''' </summary>
    Sub ProcessRangeIndexMatch(outputRng As Excel.Range, inputRng As Excel.Range, diffWB As Boolean, diffWS As Boolean, initialRng As Excel.Range, rngList As List(Of Excel.Range), rowCriteriaCt As Integer, ByRef rowMatchText As String, ByRef refct As Integer)
        'process rows and columns

        Dim fixrow As Boolean = False
        Dim fixcol As Boolean = False
        Dim rowRngBool As Boolean = False

        GetFixations(outputRng, inputRng, fixrow, fixcol, rowRngBool)

        Dim ssit As String = GetSumRangeText(diffWB, diffWS, initialRng)

        PopDiffWbDiffWs(diffWB, diffWS, inputRng, outputRng)
        Dim ssrit2 As String = GetSumRangeText(diffWB, diffWS, inputRng)

        For Each curRangeC As Excel.Range In inputRng
            Dim ssrCr As Excel.Range = If(rowRngBool, curRangeC.Columns, curRangeC.Rows)

            For Each crit In ssrCr
                Dim critCell As Excel.Range = crit.cells(1, 1)

                ' With one criterion the text is assigned rather than appended, since it forms
                ' MATCH's whole lookup part.
                If rowCriteriaCt = 1 Then
                    rowMatchText = ssrit2 & critCell.Cells(1, 1).Address(fixrow, fixcol) & "," & ssit & rngList(refct).Address
                Else
                    rowMatchText &= "(" & ssrit2 & critCell.Cells(1, 1).Address(fixrow, fixcol) & "=" & ssit & rngList(refct).Address & ")*"
                End If

                refct = refct + 1
                ReleaseComObjects(critCell)

            Next

        Next


    End Sub

    ''' <summary>
    ''' Chooses the anchoring used as Address(fixrow, fixcol), that is RowAbsolute then
    ''' ColumnAbsolute. For a criteria cell G5, "SameRow" gives $G5, "SameColumn" gives G$5, and any
    ''' other label gives $G$5. rowRngBool tells the callers whether to walk the range by columns or
    ''' by rows.
    ''' </summary>
    Private Sub GetFixations(outputrng As Excel.Range, inputrng As Excel.Range, ByRef fixrow As Boolean, ByRef fixcol As Boolean, ByRef rowRngBool As Boolean)
        Dim myCase As String = DetermineCaseIndexMatch(outputrng, inputrng)
        'get the actual number of rows of Multi-area ranges
        rowRngBool = CheckMoreRowsOrColumnsIndexMatch(inputrng)


        ' Under Option Compare Text these labels match regardless of case.
        Select Case myCase
            Case "SameRow"
                fixcol = True
                fixrow = False
            Case "SameColumn"
                fixcol = False
                fixrow = True
            Case Else
                fixcol = True
                fixrow = True
        End Select


    End Sub
End Module
