Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Module Z04_Functions_Specific
    ''' <summary>
    ''' arr must be a two-dimensional array. Cells are matched on "=CUBEMEMBER" with an ordinal,
    ''' case-sensitive Contains.
    ''' </summary>
    Public Sub RemoveCubeMemberPartInFormulas(ByRef arr As Object)
        Dim form As String
        Dim cubeBef As String
        Dim cubeAfter As String

        Try
            For i = 0 To arr.GetLength(0) - 1
                For j = 0 To arr.getlength(1) - 1
                    If Not String.IsNullOrEmpty(arr(i, j)) AndAlso arr(i, j).Contains("=CUBEMEMBER") Then
                        form = arr(i, j)
                        ' Array-formula braces are removed before any index is taken, so they
                        ' cannot end up in the slices.
                        form = form.Replace("{", "")
                        form = form.Replace("}", "")
                        ' Keeps everything before the first "[. A cell without "[ makes Substring
                        ' throw, which ends the whole pass through the catch below, while cells
                        ' already rewritten stay rewritten.
                        cubeBef = form.Substring(0, form.IndexOf("""["))
                        ' Rewritten only when a closing ]" appears after position 0; otherwise the
                        ' cell keeps its text.
                        If form.LastIndexOf("]""") > 0 Then
                            cubeAfter = form.Substring(0, form.LastIndexOf("]""") + 1 + 1)
                            ' An index taken from form is valid on cubeAfter because cubeAfter is
                            ' a prefix of form. Only the last bracketed member is kept. Example:
                            ' =CUBEMEMBER("C","[A].[x]","[B].[y]") becomes
                            ' =CUBEMEMBER("C","[B].[y]").
                            cubeAfter = cubeAfter.Substring(form.LastIndexOf("""[")) & ")"

                            form = New System.Text.StringBuilder(cubeBef).Append(cubeAfter).ToString
                            arr(i, j) = form
                        End If
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns one formula per top-level argument after the first. Example:
    ''' =CUBEMEMBER("C",{"[A].[x]","[A].[y]"}) gives =CUBEMEMBER("C","[A].[x]") and
    ''' =CUBEMEMBER("C","[A].[y]").
    ''' </summary>
    Public Function SplitCubeMemberFormula(ByVal formula As String) As List(Of String)
        Dim resultList As List(Of String) = New List(Of String)()

        ' Remove curly braces
        If formula.Contains("{") And formula.Contains("}") Then
            formula = formula.Replace("{", "").Replace("}", "")
        End If

        ' Find the start and end indices of the arguments after the first one
        Dim startIndex As Integer = formula.IndexOf(",") + 1
        Dim endIndex As Integer = formula.LastIndexOf(")")

        ' Extract these arguments from the formula
        Dim third As String = formula.Substring(startIndex, endIndex - startIndex)

        Dim items As List(Of String) = New List(Of String)()
        Dim bracketsStack As Stack(Of Char) = New Stack(Of Char)()
        Dim currentItem As String = String.Empty

        For Each c In third
            ' Only commas outside square brackets split items, so a comma inside a bracketed name
            ' stays in its item. A ] with no open [ is ignored.
            If c = ","c And bracketsStack.Count = 0 Then
                items.Add(currentItem.Trim())
                currentItem = String.Empty
            ElseIf c = "["c Then
                bracketsStack.Push(c)
            ElseIf c = "]"c And bracketsStack.Count > 0 Then
                bracketsStack.Pop()
            End If

            If Not (c = ","c And bracketsStack.Count = 0) Then
                currentItem += c
            End If
        Next

        ' A trailing empty item is not added, so a trailing comma gives no blank formula.
        If currentItem.Length > 0 Then
            items.Add(currentItem.Trim())
        End If

        ' Add each replaced item to the result list
        For Each item As String In items
            resultList.Add(formula.Substring(0, startIndex) & item & ")")
        Next

        Return resultList
    End Function
    Public Function HyperlinkHasValidSubAddress(subAddress As String) As Boolean
        ' Check if subAddress is valid.
        Dim testRange As Excel.Range = Nothing

        Try
            ' A valid sub-address is one that Application.Range accepts. An address without a
            ' sheet name is resolved against the active sheet.
            testRange = Globals.ThisAddIn.Application.Range(subAddress)
            Z06_Functions_Cleanup.ManualComRelease(testRange)
        Catch ex As Exception
            ' Sub address is invalid.
            Z06_Functions_Cleanup.ManualComRelease(testRange)
            ' testRange is released on both the success and the failure path.
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Builds one range per area of searchRng on aSheet and combines them. Entire rows take
    ''' precedence over entire columns. Otherwise each area is offset by rO and c0 and passed its
    ''' own row count plus rR and column count plus cR.
    ''' </summary>
    Public Function CvtRng(ByVal searchRng As Excel.Range,
                       ByVal aSheet As Excel.Worksheet,
                       ByVal rO As Integer, ByVal c0 As Integer,
                       ByVal rR As Integer, ByVal cR As Integer,
                       ByVal entireR As Boolean, ByVal entireC As Boolean,
                       ByVal keepRref As Boolean, ByVal keepCref As Boolean,
                       pf As ProgressForm, sw As Stopwatch) As Excel.Range
        ' This function resizes ranges and offsets them.
        Dim aAPP As Excel.Application = Globals.ThisAddIn.Application
        Dim collectionRng As New List(Of Excel.Range)

        For Each rngArea As Excel.Range In searchRng.Areas
            Dim aRng As Excel.Range = Nothing
            Dim rngAnchor As Excel.Range = Nothing
            If entireR Then
                ' The address is resolved again on aSheet, so the result belongs to aSheet.
                rngAnchor = aSheet.Range(rngArea.Address(0, 0))
                aRng = rngAnchor.EntireRow
            ElseIf entireC Then
                rngAnchor = aSheet.Range(rngArea.Address(0, 0))
                aRng = rngAnchor.EntireColumn
            Else
                If keepRref OrElse keepCref Then
                    ' Create a new range based on rO, cO, rL, cL
                    Dim offsetRef As Excel.Range = aSheet.Range(searchRng.Areas(1).Address(0, 0))
                    If keepRref Then
                        ' keepRref keeps the first area's columns and size and moves it to this
                        ' area's row. keepCref keeps the first area's rows and moves it to this
                        ' area's column. Example: first area B2:C3 and an area at E7 with keepRref
                        ' give B7:C8.
                        rngAnchor = offsetRef.Offset(rngArea.Row - offsetRef.Row, 0)
                    Else
                        rngAnchor = offsetRef.Offset(0, rngArea.Column - offsetRef.Column)
                    End If

                    Z06_Functions_Cleanup.ReleaseComObjects(offsetRef)
                    aRng = Z04_Functions_Ranges.ResizeOffsetRange _
                        (rngAnchor, rO, c0, rngAnchor.Rows.Count + rR, rngAnchor.Columns.Count + cR)
                Else
                    rngAnchor = aSheet.Range(rngArea.Address(0, 0))
                    aRng = Z04_Functions_Ranges.ResizeOffsetRange _
                            (rngAnchor, rO, c0, rngAnchor.Rows.Count + rR, rngAnchor.Columns.Count + cR)
                End If
            End If
            Z06_Functions_Cleanup.ReleaseComObjects(rngAnchor)
            collectionRng.Add(aRng)

            ' Update progress form every 5 seconds (optional, for sw != Nothing)
            If Z6_ProgessForm_Functions.UpdateProgressBar(pf, sw, 100, 100, "Work in progress...") Then
                Throw New OperationCanceledException
            End If
        Next
        Dim searchRng2 As Excel.Range = Nothing

        ' Returns Nothing when no range was collected.
        If collectionRng.Any Then
            searchRng2 = Z04_Functions_Ranges.CombineRanges(aAPP, collectionRng, pf, sw)
        End If

        collectionRng = Nothing
        CvtRng = searchRng2
    End Function
    ''' <summary>
    ''' Both dimensions must start at 0, and outputFormulas is replaced by a new array.
    ''' </summary>
    Public Sub RemoveRows(ByRef outputFormulas As Object(,), ByVal RowsToBeDeleted As String())
        ' Get the dimensions of the array
        Dim numRows As Integer = outputFormulas.GetLength(0)
        Dim numCols As Integer = outputFormulas.GetLength(1)

        Dim rowsToKeep As List(Of Object()) = New List(Of Object())()

        ' Define an array to be deleted from AccountNamesV based on the value of RowsToBeDeleted

        For i As Integer = 0 To numRows - 1
            ' Rows beyond the end of RowsToBeDeleted are dropped as well. Under Option Compare
            ' Text the marker test ignores case.
            If RowsToBeDeleted.Length > i AndAlso RowsToBeDeleted(i) <> "PivotTransform_row_to_be_deleted" Then
                ' Keep the row if it is not marked for deletion
                Dim row(numCols - 1) As Object
                For j As Integer = 0 To numCols - 1
                    row(j) = outputFormulas(i, j)
                Next
                rowsToKeep.Add(row)
            End If
        Next

        ' Replace the outputFormulas array with the array that contains the rows we want we want to keep.
        Dim outputFormulasNew(rowsToKeep.Count - 1, numCols - 1) As Object
        For i As Integer = 0 To rowsToKeep.Count - 1
            For j As Integer = 0 To numCols - 1
                outputFormulasNew(i, j) = rowsToKeep(i)(j)
            Next
        Next
        outputFormulas = outputFormulasNew
    End Sub
    Public Sub AdjustOutlineLevels(ws As Excel.Worksheet, expandRows As Boolean, expandCols As Boolean, changeRows As Boolean, changeCols As Boolean)
        'changeRows and expandRows: if changeRows false, no change, if changerows true and expandrows true, it will make the rows less expanded. Using position values of 8 to 1 and a step of -1
        'changeCols and expandCols: if changeCols false, no change, if changerows true and expandrows true, it will make the rows less expanded. Using position values of 8 to 1 and a step of -1
        Dim rowLevel As Integer
        Dim rowEnd As Integer
        Dim rowStep As Integer
        Dim colLevel As Integer
        Dim colEnd As Integer
        Dim colStep As Integer


        If expandRows Then
            rowLevel = 1
            rowEnd = 8
            rowStep = 1
        Else
            rowLevel = 8
            rowEnd = 1
            rowStep = -1
        End If

        Dim outl As Microsoft.Office.Interop.Excel.Outline = ws.Outline

        ' Levels are applied one at a time and any level Excel rejects is skipped. The last level
        ' applied decides the result: 8 when expanding, 1 when collapsing.
        For i = rowLevel To rowEnd Step rowStep
            Try
                ' With changeRows False the loop still runs but makes no call.
                If changeRows Then
                    outl.ShowLevels(i)
                End If
            Catch ex As Exception
                'Continue
            End Try
        Next

        If expandCols Then
            colLevel = 1
            colEnd = 8
            colStep = 1
        Else
            colLevel = 8
            colEnd = 1
            colStep = -1
        End If

        For i = colLevel To colEnd Step colStep
            Try
                If changeCols Then
                    ' The row argument is left out, so row levels stay as set above.
                    outl.ShowLevels(, i)
                End If
            Catch ex As Exception
                'Continue
            End Try
        Next
    End Sub
    Public Sub PopulateArray(ByRef arr As Object(,), ByVal direction As String)
        ' Get the dimensions of the array
        Dim rows As Integer = arr.GetLength(0)                          ' rows
        Dim columns As Integer = arr.GetLength(1)                       ' columns

        Select Case direction
            Case "top"
                ' Populate empty cells from top
                For j As Integer = 0 To columns - 1                     ' loop all columns
                    ' Runs top to bottom so a filled cell feeds the next one: a column A, "", "",
                    ' B becomes A, A, A, B. Row 0 has nothing above it and stays unchanged.
                    For i As Integer = 1 To rows - 1                    ' loop each rows
                        If String.IsNullOrEmpty(arr(i, j)) Then         ' if cell is empty
                            arr(i, j) = arr(i - 1, j)                   ' merge up
                        End If
                    Next
                Next

            Case "bottom"
                ' Populate empty cells from bottom
                For j As Integer = 0 To columns - 1                     ' loop all columns
                    ' Runs bottom up for the same reason, and the last row stays unchanged.
                    For i As Integer = rows - 2 To 0 Step -1            ' loop each rows
                        If String.IsNullOrEmpty(arr(i, j)) Then         ' if cell is empty
                            arr(i, j) = arr(i + 1, j)                   ' merge down
                        End If
                    Next
                Next

            Case "left"
                ' Populate empty cells from left
                For i As Integer = 0 To rows - 1                        ' loop each rows
                    For j As Integer = 1 To columns - 1                 ' loop all columns
                        If String.IsNullOrEmpty(arr(i, j)) Then         ' if cell is empty
                            arr(i, j) = arr(i, j - 1)                   ' merge left
                        End If
                    Next
                Next

            Case "right"
                ' Populate empty cells from right
                For i As Integer = 0 To rows - 1                        ' loop each rows
                    For j As Integer = columns - 2 To 0 Step -1         ' loop all columns
                        If String.IsNullOrEmpty(arr(i, j)) Then         ' if cell is empty
                            arr(i, j) = arr(i, j + 1)                   ' merge right
                        End If
                    Next
                Next

            ' An unknown direction leaves arr unchanged. Case matching follows Option Compare Text
            ' and ignores case.
            Case Else
                Console.WriteLine("Invalid direction input.")
        End Select
    End Sub

    Public Function ExtractSheetsToNewWorkbook(ByVal sourceWb As Excel.Workbook, ByVal sheetsToCopy As List(Of Excel.Worksheet), ByRef noError As Boolean, Optional progressForm As ProgressForm = Nothing, Optional stopwatch As Stopwatch = Nothing) As Excel.Workbook
        'checks.
        Dim tempWB As Excel.Workbook = Nothing
        Dim iterations As Integer = sheetsToCopy.Count
        Dim progressSteps As Integer = 0

        Try
            ' Create new temp wb with 1 default sheet
            tempWB = Globals.ThisAddIn.Application.Workbooks.Add
            ' Workbooks.Add leaves the new workbook active, so the source is activated again for
            ' the ActiveSheet reads below.
            sourceWb.Activate()

            ' Add theme to new wb
            Z13_Functions_FrontEnd_Other.TransferThemeColors(sourceWb, tempWB)

            Dim newSheetList As New List(Of Excel.Worksheet)
            Dim activeSh As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
            ' Loop through selected sheets and copy to end of temp wb.
            For Each sheetToCopy As Excel.Worksheet In sheetsToCopy
                ' The copy lands right after its original in the source workbook and becomes the
                ' active sheet, which is how newWs is picked up.
                sheetToCopy.Copy(After:=sheetToCopy)
                Dim lastWsIdx As Integer = sheetToCopy.Index
                Dim newWs As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
                ' A hidden original gives a hidden copy, so the copy is taken by position and made
                ' visible. Hidden sheets cannot be selected, and the move below works on the
                ' selection.
                If Not sheetToCopy.Visible Then
                    newWs = sourceWb.Sheets(lastWsIdx + 1)
                    newWs.Visible = XlSheetVisibility.xlSheetVisible
                End If
                ' hardcodeBool False keeps formulas, but filters, tables, pivots, cube and
                ' INDIRECT formulas and slicers are still converted.
                RemoveFiltersAndHardcode(newWs, False)
                newSheetList.Add(newWs)

                ' Update progress form every 5 seconds (optional, for progressForm, stopwatch != Nothing)
                If progressForm IsNot Nothing AndAlso Z6_ProgessForm_Functions.UpdateProgressBar(progressForm, stopwatch, progressSteps, iterations, "Work in progress...") Then
                    Throw New OperationCanceledException
                End If
                progressSteps = 1 + progressSteps
            Next

            ' Select another sheet
            If newSheetList.Contains(activeSh) Then
                For Each ws As Excel.Worksheet In sourceWb.Worksheets
                    If Not newSheetList.Contains(ws) Then
                        ws.Select()
                        Exit For
                    End If
                Next
            End If

            Dim shArr = newSheetList.Select(Function(s) s.Name).ToArray()
            ' All copies are selected together by their current names, so one Move carries them in
            ' order.
            sourceWb.Sheets(shArr).Select()
            Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Move(Before:=tempWB.Worksheets(1))

            ' The default sheet is deleted only after the move, because a workbook cannot be left
            ' with no sheets. This also puts the copies at positions 1 to n for the renaming
            ' below.
            tempWB.Worksheets(newSheetList.Count + 1).delete     ' delete standard empty sheet

            For shN = 0 To newSheetList.Count - 1
                ' Copies still carry generated names, and each one gets its original's name. This
                ' relies on newSheetList and sheetsToCopy being in the same order, and it works
                ' because the copies no longer share a workbook with the originals.
                tempWB.Worksheets(1 + shN).name = sheetsToCopy(shN).Name
            Next
            ' Runs after the move, when formulas copied from sourceWb may still refer back to it.
            Z0_SmallTools.BreakLinks(tempWB, sourceWb)

            noError = True

        Catch ex As OperationCanceledException
            ' Close workbook if cancelled.
            If tempWB IsNot Nothing Then
                ' The partial workbook is closed without saving, and the cancellation is passed on
                ' to the caller.
                tempWB.Close(False)
            End If

            Throw New OperationCanceledException

        Catch ex As Exception
            'Possible cause of error: macros were removed from excel file.
            Z10_Functions_FrontEnd_Messages.GeneralErrorBox(ex)


            ' Other errors are shown, not rethrown. Whatever workbook was built so far is still
            ' returned, and noError tells the caller.
            noError = False
        End Try

        Return tempWB

    End Function
    Public Sub RemoveFiltersAndHardcode(ByRef ws As Excel.Worksheet, Optional hardcodeBool As Boolean = True, Optional convertPivotBool As Boolean = True, Optional convertTablesBool As Boolean = True, Optional convertCube As Boolean = True)
        Dim rng As Excel.Range = Nothing
        Try
            If ws.Visible = False Then
                ws.Visible = XlSheetVisibility.xlSheetVisible
            End If

            ' Remove Filters
            ws.AutoFilterMode = False

            ' remove tables
            If convertTablesBool = True Then
                Z0_SmallTools.ConvertTablesToValues(ws)
            End If

            ' Hardcode
            If hardcodeBool = True Then
                rng = Z04_Functions_Ranges.GetRangeWithValues(ws.UsedRange, "*")
                ' Pasting values over the copied range replaces its formulas with their current
                ' results.
                rng.Copy
                rng.PasteSpecial(Excel.XlPasteType.xlPasteValues, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            End If

            ' Remove Cube functions.
            If convertCube Then
                ' Cube formulas are handled before pivot tables are converted, so the ones inside
                ' pivot ranges are merged with the pivot addresses first.
                rng = Z04_Functions_Ranges.GetRangeWithValues(ws.Cells, "CUBE")
                If rng IsNot Nothing Then
                    ' For a multi-area range, Address returns all areas as one comma-separated
                    ' string, so this list holds a single entry.
                    Dim TopLeftPivot As New List(Of String) From {rng.Address(0, 0)}
                    Dim pivotRanges As New List(Of String)
                    pivotRanges = Z09_Functions_New.GetPivotRanges(ws)
                    Dim MergedPivot As List(Of String) = Z09_Functions_New.PopulatMergedAddress(TopLeftPivot, pivotRanges)
                    Z09_Functions_New.CubeToValueSheet(ws, MergedPivot)
                End If
            End If

            ' Convert pivot tables.
            If convertPivotBool = True Then
                Z0_SmallTools.ConvertPivotTablesToValues(ws)
                If convertCube Then
                    ' Any CUBE cells still found after the pivot conversion are converted here.
                    rng = Z04_Functions_Ranges.GetRangeWithValues(ws.Cells, "CUBE")
                    If rng IsNot Nothing Then
                        Dim NotpivotRanges As New List(Of String) From {rng.Address(0, 0)}
                        Z09_Functions_New.CubeToValueSheet(ws, NotpivotRanges)
                    End If
                End If
            End If

            ' Remove INDIRECT formula
            If convertCube Then
                rng = Z04_Functions_Ranges.GetRangeWithValues(ws.Cells, "INDIRECT")
                If rng IsNot Nothing Then
                    Dim TopLeft As New List(Of String) From {rng.Address(0, 0)}
                    Z09_Functions_New.IndirectToValueSheet(ws, TopLeft)
                End If
            End If

            'remove slicer
            If convertPivotBool = True Then
                RemoveSlicer(ws)
            End If

            Z06_Functions_Cleanup.ReleaseComObjects(rng)
        Catch ex As Exception
            ' Errors are shown and not rethrown, so steps after the failing one are skipped
            ' without the caller knowing.
            Z10_Functions_FrontEnd_Messages.GeneralErrorBox(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Each shape has its own Try, so a shape whose Type cannot be read does not stop the rest.
    ''' </summary>
    Private Sub RemoveSlicer(activeSheet As Excel.Worksheet)
        For Each shp As Excel.Shape In activeSheet.Shapes
            Try
                If shp.Type = Microsoft.Office.Core.MsoShapeType.msoSlicer Then
                    shp.Delete()
                End If
            Catch ex As Exception
                'nothing
            End Try
        Next
    End Sub
    Public Function TransposeSelectionAreas(aAPP As Excel.Application, asheet As Excel.Worksheet, currng As Excel.Range, Optional pf As ProgressForm = Nothing, Optional sw As Stopwatch = Nothing) As Excel.Range
        'intialise progress form if not provided
        Z6_ProgessForm_Functions.InitializeProgessform(pf, sw)

        'turn range area into list
        Dim areaList As New List(Of Excel.Range)
        For Each area As Object In currng.Areas
            areaList.Add(area)
        Next

        ' Sorting by top-left row, then column, decides which area comes first and so sets the
        ' reference cell.
        areaList.Sort(Function(a As Excel.Range, b As Excel.Range)
                          If a.Cells(1, 1).Row <> b.Cells(1, 1).Row Then
                              Return a.Cells(1, 1).Row.CompareTo(b.Cells(1, 1).Row)
                          Else
                              Return a.Cells(1, 1).Column.CompareTo(b.Cells(1, 1).Column)
                          End If
                      End Function)

        Dim transposedList As New List(Of Excel.Range)
        ' Every area is placed relative to this first cell only, which is never reassigned in the
        ' loop, with the row and column distances from it swapped. Example: first area at B2 and a
        ' 2x4 area at B5 (rowDif 3, columnDif 0) gives E2:F5.
        Dim previous As Excel.Range = areaList(0).cells(1, 1)
        Try
            For Each area As Excel.Range In areaList
                Dim areaRows As Integer = area.Rows.Count
                Dim areaColumns As Integer = area.Columns.Count

                'when transposing the columns in Excel Online they are shorter then they should due to formatting (as is the case in this function). For this reason areas should be transposed again next to eachother
                'therefore their relative position should be kept
                'if areas are not attached, they should stay the same distance away from eachother
                'therefore we need to define the distance each area is away from each other
                Dim rowDif As Integer = area.Cells(1, 1).Row - previous.Row
                Dim columnDif As Integer = area.Cells(1, 1).Column - previous.Column

                'transposed: the next area will be columndif further down and rowdif further to the right
                Dim prevRow As Integer = previous.Row + columnDif
                Dim prevColumn As Integer = previous.Column + rowDif
                Dim prevRowEnd As Integer = prevRow + areaColumns - 1
                Dim prevColumnEnd As Integer = prevColumn + areaRows - 1

                Dim previousStartCell As Excel.Range = asheet.Cells(prevRow, prevColumn)
                Dim previousEndCell As Excel.Range = asheet.Cells(prevRowEnd, prevColumnEnd)
                Dim prevRng As Excel.Range = asheet.Range(previousStartCell, previousEndCell)

                'add areas
                transposedList.Add(prevRng)

                Z06_Functions_Cleanup.ReleaseComObjects(area)
                Z06_Functions_Cleanup.ReleaseComObjects(previousStartCell)
                Z06_Functions_Cleanup.ReleaseComObjects(previousEndCell)

                ' Update progress form every 5 seconds
                If Z6_ProgessForm_Functions.UpdateProgressBar(pf, sw, 100, 100, "Work in progress...") Then
                    Throw New OperationCanceledException
                End If
            Next

            Z6_ProgessForm_Functions.DisposeProgressform(pf)
            currng = Z04_Functions_Ranges.CombineRanges(aAPP, transposedList, pf, sw)
            currng.Select()
            Return currng
        Catch ex As OperationCanceledException
            Z6_ProgessForm_Functions.DisposeProgressform(pf)
            Z08_Functions_Other.OptimizedMode(False)

            Z10_Functions_FrontEnd_Messages.OperationCancelledMsg()
            Return currng
        Catch ex As Exception
            Z6_ProgessForm_Functions.DisposeProgressform(pf)
            Z10_Functions_FrontEnd_Messages.ShowWarningBox("Not possible to transpose the current selection.", title:="Modify Selection")
            Return currng
        End Try
    End Function
    Public Sub FilterAndDeleteRowsByValue(targetRange As Excel.Range)
        Dim ws As Excel.Worksheet = targetRange.Worksheet
        Dim rng = targetRange
        Dim rngAdd As String = targetRange.Address(0, 0)

        ws.AutoFilterMode = False

        ' The filter is on the range's first column, so the marker is expected there.
        rng.AutoFilter(
        Field:=1,
        Criteria1:="PivotTransform_row_to_be_deleted",
        Operator:=XlAutoFilterOperator.xlAnd)

        ' Deletion happens only when some cell's formula text equals the marker as a whole.
        If (targetRange.Find(What:="PivotTransform_row_to_be_deleted",
                         After:=System.Type.Missing,
                         LookIn:=XlFindLookIn.xlFormulas,
                         LookAt:=XlLookAt.xlWhole,
                         SearchDirection:=XlSearchDirection.xlNext,
                         MatchCase:=System.Type.Missing,
                         MatchByte:=System.Type.Missing,
                         SearchFormat:=System.Type.Missing)) IsNot Nothing Then

            ' If the first cell is itself marked, the whole range counts as data. Otherwise row 1
            ' is treated as a header and left out of the deletion.
            If rng.Cells(1, 1).value2.ToString = "PivotTransform_row_to_be_deleted" Then
                rng = TryVisibleCells(ws.Range(rngAdd))
                rng.EntireRow.Delete()
            Else
                rng = rng.Offset(1, 0).Resize(rng.Rows.Count - 1, rng.Columns.Count)
                rng = TryVisibleCells(rng)
                rng.EntireRow.Delete()
            End If
        End If

        ' The AutoFilter is removed again whether or not anything was deleted.
        ws.AutoFilterMode = False
    End Sub
    ''' <summary>
    ''' String.Contains matches ordinally and case-sensitively; Option Compare Text does not affect
    ''' it.
    ''' </summary>
    Public Function CheckMeasures(chkstr As String, measure As String, measureList As List(Of String), Optional loopNr As Integer = -1) As Boolean
        'measureList is a global list that we sort in descending order for length
        'this way, the order of the matches is from long measure labels to short measure labels
        'we then have to make sure the first match isnt overwritten, if second match is inside first match
        'we want to check if first match is the longest among matches that has a longer label
        'this stops second match overwriting the first
        'loopnr is not specified by the function, meaning its the record nr in the entity, for all other measures we will pass the loop nr and check the underlying length
        Dim underlyingLength As Integer = 0

        If loopNr <> -1 Then
            underlyingLength = (measureList.Item(loopNr).Length)
        End If

        'chkstr is the string we want to check
        'measure is the measure value we are currently investigating if chkstr contains it
        'measureList is the list of all measures
        'loopNr is the index of the current measure measureList((currency(LoopNr)),

        'if chkstr does not contain the current measure we need to stop

        If chkstr.Contains(measure) Then
            'if chkstr only contains currency/measure value at loopnr
            'and not a measure value in meas list higher then the current - with higher precedence
            'check all measures in measlist with higher precedence
            If loopNr <> -1 Then
                For checkLoop As Integer = 0 To measureList.Count - 1
                    ' With a loop index, the match is rejected when chkstr also contains a
                    ' different list entry longer than the current one. Example: list {"Hours/sq",
                    ' "Hours"}, loopNr 1, chkstr "Hours/sq cost" returns False.
                    If checkLoop <> loopNr AndAlso chkstr.Contains(measureList(checkLoop)) AndAlso measureList(checkLoop).Length > underlyingLength Then
                        'if the currency in the list at the current position is in the chkstr and the length is longer then the current one
                        'dont save chkstr
                        'e.g. Hours/sq and Hours are two measures, Hours is more precedent and would overwrite Hours/sq
                        Return False
                    End If
                Next
            Else
                ' loopNr is -1 in this branch and checkLoop never equals it, so without a loop
                ' index the result is simply whether chkstr contains measure.
                For checkLoop As Integer = 0 To measureList.Count - 1

                    If checkLoop = loopNr AndAlso chkstr.Contains(measureList(checkLoop)) Then
                        'if the currency we are currently checking in the list at the current position is the chkstr
                        'save chkstr
                        'e.g. Hours/sq and Hours are two measures, Hours is more precedent and would overwrite Hours/sq
                        Return False
                    End If
                Next
            End If
            'conditions are met
            Return True
        End If

        Return False
    End Function
    Public Function CheckMeasuresExact(chkstr As String, measure As String, measureList As List(Of String), Optional loopNr As Integer = -1) As Boolean
        'we do the same as the last function but check longer measure labels not only in the main entity
        'if chkstr contains the current measure
        Dim underlyingLength As Integer = 0
        If loopNr <> -1 Then
            underlyingLength = measureList.Item(loopNr).Length
        End If
        If chkstr.Contains(measure) Then
            If loopNr <> -1 Then
                For checkLoop As Integer = 0 To measureList.Count - 1
                    ' The reverse test: rejected when chkstr contains any list entry shorter than
                    ' the one at loopNr. Example: list {"Hours/sq", "Hours"}, loopNr 0, chkstr
                    ' "Hours/sq" returns False because "Hours" is shorter and present.
                    If chkstr.Contains(measureList(checkLoop)) AndAlso measureList(checkLoop).Length < underlyingLength Then
                        Return False
                    End If
                Next
            End If
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Fills each empty cell, left to right, with the last value in the same row that contains one
    ''' of replacementStrings. arr is changed in place, and the returned array is the same object.
    ''' </summary>
    Public Function PopulateEmptyCells(arr As Object(,), replacementStrings As List(Of String)) As Object(,)
        'KEY-POINT = LESS CELL REFERENCES, LOOPS AND LINES = FASTER - MORE DIRECT

        'potential for some duplicates but that will be handled in stage 4
        'if hierarchy levels meet we do not merge
        'this is important as normally you would not see this in a pivot table, we make it more signle table friendly with extra info
        For i As Integer = 0 To arr.GetLength(0) - 1
            ' Reset for every row, so a replacement never carries over from one row into the next.
            ' Empty cells before the first matching value in a row become Nothing.
            Dim currentReplacement As Object = Nothing
            For j As Integer = 0 To arr.GetLength(1) - 1
                Dim value As Object = arr(i, j)

                ' This reads the row above after it may already have been filled in the previous
                ' row's pass, so a filled-in cell above also resets the current replacement.
                If i > 0 AndAlso replacementStrings.Any(Function(replacement) arr(i - 1, j) IsNot Nothing AndAlso arr(i - 1, j).ToString().Contains(replacement)) Then
                    'if we are at index 0,where i = 0 then we start at the top and cant populate and setting replacement to the first value in a column will
                    'cause that value to be used for for all index 0 empty values as they will not overwrite
                    currentReplacement = Nothing
                End If

                'next row has changed value, we can only start using replacements after i = 0 (key point)
                If replacementStrings.Any(Function(replacement) value IsNot Nothing AndAlso value.ToString().Contains(replacement)) Then
                    currentReplacement = value
                End If

                'populate empty cells if value is borrders or 
                If value Is Nothing OrElse String.IsNullOrEmpty(value.ToString()) Then
                    arr(i, j) = currentReplacement
                End If
            Next
        Next
        Return arr
    End Function
    ''' <summary>
    ''' Sizes come from hierarchyLevels, so lHierarchy, RowsToBeDeleted and the rows of
    ''' AccountNamesV need at least as many entries.
    ''' </summary>
    Public Sub MoreReadableHierarchy(ByRef hierarchyLevels As Integer(), ByRef AccountNamesV As Object(,), ByRef lHierarchy As Boolean(), ByVal MaxIndent As Integer, ByRef RowsToBeDeleted As String())
        'This makes the table more readable like excel shows it, means, if value above it for the first columns are the same these rows are merged.

        Dim hierarchyIndents As Integer() = CType(hierarchyLevels.Clone(), Integer())
        Dim indentsAdded As Integer() = New Integer(hierarchyLevels.Length - 1) {}

        ' Loop through the array in reverse order
        ' (from the bottom to the top)
        ' so we can merge the values

        For row As Integer = hierarchyLevels.Length - 1 To 1 Step -1

            ' Row 0 is never marked, because each row is compared with the one above it.
            If lHierarchy(row) = False AndAlso RowsToBeDeleted(row) <> "PivotTransform_row_to_be_deleted" Then
                'check  hierarchy levels (indents) for the row we are on
                Dim currentHierarchy As Integer = hierarchyIndents(row)

                ' If the value in the current cell is the same as the value in the
                ' cell directly above it, then merge the cell with the cell above it
                Dim topVal As String = AccountNamesV(row, 0).ToString
                Dim rowVal As String = AccountNamesV(row - 1, 0).ToString
                ' Under Option Compare Text this equality ignores case, so "Sales" and "SALES"
                ' count as the same account. Both cells must hold a value, since ToString is
                ' called on them.
                If topVal = rowVal AndAlso lHierarchy(row - 1) = False Then
                    Dim count As Integer = row
                    count -= 1

                    ' But only if the next row is actually the same (and therefore also part of the detailview)
                    For i As Integer = count To 0 Step -1
                        'if the account in the parent row is the same as the current account level, start deleting from the parent row down (go up till != AccountNameV and then delete all rows returned from the range)
                        If i = 0 OrElse currentHierarchy >= hierarchyIndents(i) Then
                            RowsToBeDeleted(row) = "PivotTransform_row_to_be_deleted"
                            ' move all levels between the level of the current account and the account with the earliest similarity, down by one level (so the levels are in consecutive order)
                            For rows As Integer = count To If(i = 0, 0, i + 1) Step -1
                                hierarchyLevels(rows) -= 1
                            Next
                            Exit For
                        End If
                    Next
                End If
            End If
        Next
    End Sub
    Public Function CreateBooleanArray(ByVal area As Object) As Boolean(,)
        ' Check if area is a valid Excel Range object
        If area Is Nothing OrElse Not TypeOf area Is Excel.Range Then
            Throw New ArgumentException("Provided object is not a valid Excel range.", "area")
        End If

        ' Get the width and height of the area using the Count property of the Columns and Rows collections
        Dim colCount As Integer = area.Columns.Count
        Dim rowCount As Integer = area.Rows.Count

        ' A single cell yields a 1x1 array holding False, not True.
        If rowCount = 1 AndAlso colCount = 1 Then
            Dim boolArrayOne(0, 0) As Boolean
            Return boolArrayOne
        End If

        ' Define and size the boolean array
        Dim resultArray(rowCount - 1, colCount - 1) As Boolean

        ' Set every element in the boolean array to true
        For row As Integer = 0 To rowCount - 1
            For col As Integer = 0 To colCount - 1
                resultArray(row, col) = True
            Next
        Next

        Return resultArray
    End Function
    ''' <summary>
    ''' Same shape as CreateBooleanArray, but every element is False, including in the single-cell
    ''' case.
    ''' </summary>
    Public Function CreateBooleanArrayFalse(ByVal area As Object) As Boolean(,)
        'duoblicad from above without condition
        ' Check if area is a valid Excel Range object
        If area Is Nothing OrElse Not TypeOf area Is Excel.Range Then
            Throw New ArgumentException("Provided object is not a valid Excel range.", "area")
        End If

        ' Get the width and height of the area using the Count property of the Columns and Rows collections
        Dim colCount As Integer = area.Columns.Count
        Dim rowCount As Integer = area.Rows.Count

        If rowCount = 1 AndAlso colCount = 1 Then
            Dim boolArrayOne(0, 0) As Boolean
            Return boolArrayOne
        End If

        ' Define and size the boolean array
        Dim resultArray(rowCount - 1, colCount - 1) As Boolean

        ' Set every element in the boolean array to false
        For row As Integer = 0 To rowCount - 1
            For col As Integer = 0 To colCount - 1
                resultArray(row, col) = False
            Next
        Next

        Return resultArray
    End Function
    Public Function DetermineCaseIndexMatch(oRng As Excel.Range, aSel As Excel.Range) As String
        'we need to calculate which case we are dealing with in order to define the spill behaviour of the indirect function
        ' find the number of unique rows
        Dim uniqueRows As New Dictionary(Of Integer, Integer)
        Dim uniqueColumns As New Dictionary(Of Integer, Integer)

        ' Loop through each area in the range
        For Each cell As Excel.Range In aSel.Areas
            ' Get the row of the current area
            Dim row As Integer = cell.Row

            ' If the row is not already in the dictionary, add it
            If Not uniqueRows.ContainsKey(row) Then
                uniqueRows.Add(row, row)
            End If

            ' Get the column of the current area
            Dim column As Integer = cell.Column

            ' If the column is not already in the dictionary, add it
            If Not uniqueColumns.ContainsKey(column) Then
                uniqueColumns.Add(column, column)
            End If
            Z06_Functions_Cleanup.ReleaseComObjects(cell)
        Next

        ' Add the Excel.Range object's row and column values to the dictionaries if they are not already present
        Dim currentColumn As Integer = oRng.Column
        Dim currentRow As Integer = oRng.Row

        If Not uniqueRows.ContainsKey(currentRow) Then
            uniqueRows.Add(currentRow, currentRow)
        End If
        If Not uniqueColumns.ContainsKey(currentColumn) Then
            uniqueColumns.Add(currentColumn, currentColumn)
        End If
        ' SameRow is tested first, so a selection confined to one cell returns "SameRow".
        If uniqueRows.Count = 1 Then
            Return "SameRow"
        ElseIf uniqueColumns.Count = 1 Then
            Return "SameColumn"
        Else
            Return "Different"
        End If
    End Function

    ''' <summary>
    ''' List.Sort is not stable, so fields with equal Position may come back in any order.
    ''' </summary>
    Public Function GetSortedFields(fields As Excel.PivotFields) As List(Of Excel.PivotField)
        ' create a new list to hold the fields
        Dim SortedFieldList As New List(Of Excel.PivotField)

        ' iterate over each field in the pivot fields
        For Each field As Excel.PivotField In fields
            ' add the field to the list
            SortedFieldList.Add(field)
        Next
        ' sort the list based on the Position property of each field
        SortedFieldList.Sort(Function(a, b) a.Position.CompareTo(b.Position))

        ' return the sorted list
        Return SortedFieldList
    End Function
    Public Function ReturnEmptyUnusedCell(sheet As Excel.Worksheet) As Excel.Range
        Dim sheetRng As Excel.Range = sheet.Cells
        Dim Rng As Excel.Range = sheet.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell)
        If Rng IsNot Nothing Then
            ' With room both ways, the cell diagonally past the last cell lies outside the used
            ' rows and columns. Example: last cell D10 gives E11.
            If Rng.Row < sheet.Rows.Count AndAlso Rng.Column < sheet.Columns.Count Then
                Rng = Rng.Offset(1, 1)
            ElseIf Rng.Row < sheet.Rows.Count Then
                Rng = Rng.Offset(1, 0)
                ' Find returns Nothing when it finds no match, so the result can be Nothing.
                Rng = sheetRng.Find(What:="", After:=Rng, LookIn:=XlFindLookIn.xlValues, Searchdirection:=Excel.XlSearchDirection.xlPrevious)
            ElseIf Rng.Column < sheet.Columns.Count Then
                Rng = Rng.Offset(0, 1)
            Else
                Rng = sheetRng.Find(What:="", After:=Rng, LookIn:=XlFindLookIn.xlValues, Searchdirection:=Excel.XlSearchDirection.xlPrevious)
            End If
        Else
            Rng = sheet.Range("A1")
            Rng = sheetRng.Find(What:="", After:=Rng, LookIn:=XlFindLookIn.xlValues, Searchdirection:=Excel.XlSearchDirection.xlNext)
        End If

        Return Rng
    End Function

End Module
