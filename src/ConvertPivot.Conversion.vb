' Turns the PivotTable held in orgPt into ordinary cells on a copy of its worksheet. The copy's
' pivot layout is read into arrays, and then the pivot areas are cleared. Rows are rebuilt in
' memory, and the cells are written back as cube formulas, GETPIVOTDATA or SUMIFS formulas, or
' plain values, followed by sum formulas and formatting. The click handler shares class fields set
' elsewhere: pt, orgPt, pivotCase, IsOlap, normal and the option flags. pt is pointed at the
' copy's pivot during the run and set back to orgPt in the Finally block. Option Compare Text
' makes every string comparison with = in this file case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ConvertPivot
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable

    ''' <summary>
    ''' There are two Try levels. The outer one reports errors from the checks before the progress
    ''' form exists. The inner one closes the progress form and leaves optimized mode before it
    ''' shows a cancel or error message.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles convertButton.Click
        Try
            '================================================================================
            'Initialize DUMMY LISTS
            '================================================================================

            'Initialize dummy list of booleans to pass vor values when 'GetPivot' is run
            Dim dummyRowsComboBoxList As New List(Of Boolean)
            ' Both lists start empty on each click. The same list objects go to ProcessPivotFields
            ' and later to GenerateOutputFormulasSUMIFS, so whatever the first call puts into them
            ' is what the second call sees.
            Dim dummyColumnsComboBoxList As New List(Of Boolean)

            '================================================================================
            'Reset VARIABLES
            '================================================================================
            valPos = 0
            ' valPos is reset to 0 so that, if reading DataPivotField.Position throws below, the
            ' Values field counts as first and the OLAP position check is skipped. pt is reset
            ' because a previous run may have left it pointing at a copied sheet's pivot.
            pt = orgPt

            '================================================================================
            'Safety Checks
            '================================================================================
            'Check for changed properties
            If CheckIfPivotChanged() Then
                ' This exits before any worksheet is activated, copied or changed, so a stale tool
                ' state never touches the workbook.
                ShowWarningBox("The properties of the PivotTable have been changed. Please refresh the tool.", "Properties Changed", Nothing)
                Exit Sub
            End If
            'Check if PT is semi-complex
            If pivotCase = 9 Then
                ' The check rejects the case before the pivot's sheet is activated. Nothing has
                ' been changed at this point.
                ShowWarningBox("PivotTable structure not supported.", "Invalid Input", Nothing)
                Exit Sub
            End If

            '================================================================================
            'Initialize VARIABLES
            '================================================================================
            Dim sht As Excel.Worksheet = pt.Parent
            ' Activating the pivot's sheet makes it the ActiveSheet, and that sheet is what gets
            ' copied further down.
            sht.Activate()

            'Check orientation and structure of pivot table
            dataFieldOrientation = pt.DataPivotField.Orientation
            dataFieldCt = pt.DataFields.count
            rowFieldCt = pt.RowFields.count
            colFieldCt = pt.ColumnFields.count
            Try
                ' Position is 1-based, so valPos is 0 when the Values field is first among the
                ' column fields and positive when it comes later. If Position throws, the reset
                ' value 0 stays.
                valPos = pt.DataPivotField.Position - 1
            Catch ex As Exception
            End Try

            'Check if PT HAS prohibited measures
            Dim tString As String = String.Empty
            Dim consFunc As Excel.XlConsolidationFunction
            ' The loop visits every data field. After it ends, tString holds the SourceName of the
            ' last data field and consFunc holds that field's function. Both are passed on to the
            ' formula generators later. For example, with a Sum field followed by an Average
            ' field, i = 2 sets the flag.
            For i As Integer = 1 To dataFieldCt
                tString = CType(pt.DataFields(i), Excel.PivotField).SourceName
                consFunc = pt.DataFields(i).Function
                If consFunc <> XlConsolidationFunction.xlSum AndAlso consFunc <> XlConsolidationFunction.xlCount Then
                    notAllowedMeasure = True
                End If
            Next

            If notAllowedMeasure = True Then
                ' notAllowedMeasure is a class field, so it must be cleared before exiting.
                ' Otherwise every later click would be rejected even after the measures are fixed.
                notAllowedMeasure = False
                ShowWarningBox("Measures other than 'Sum' and 'Count' are currently not supported.", "Not Supported Measures", Nothing)
                Exit Sub
            End If

            'Check if PT HAS prohibited structure
            If valPos > 0 Then
                ' This check runs only when the Values field is not at the first position.
                ' Non-OLAP pivots pass through. An OLAP cache is rejected, and failing to read the
                ' cache is reported as its own error.
                Try
                    IsOlap = orgPt.PivotCache.OLAP
                Catch ex As Exception
                    ShowWarningBox("Something went wrong. Try restarting the tool.", "PivotCache Error", Nothing)
                    Exit Sub
                End Try

                If IsOlap = True Then
                    ' ChrW(931) is the Greek capital sigma that Excel shows in front of the Values
                    ' entry. TwoLines supplies the line break between the two sentences.
                    ShowWarningBox(String.Format("The current setup of your PivotTable is not supported.{0}Data fields in 'Columns' (i.e. '" & ChrW(931) & " Values' within the top right box in the 'PivotTable Fields' can only be at the first position.", TwoLines()), "Not Supported Structure", Nothing)
                    Exit Sub
                End If
            End If

            Dim dataFieldNames As List(Of String)
            ' In the Excel XlPivotFieldOrientation enum, xlColumnField is 2 and xlRowField is 1.
            ' dataFieldNames is filled only when colChk is checked; otherwise it stays Nothing,
            ' which the horizontal-sum block tests for.
            If dataFieldOrientation = "2" Then
                normal = False
                If colChk.Checked = True Then
                    dataFieldNames = New List(Of String)
                    For DF As Integer = 1 To dataFieldCt
                        Dim tmpstring As String = pt.DataFields(DF).caption
                        dataFieldNames.Add(tmpstring)
                    Next
                End If
            ElseIf dataFieldOrientation = "1" Then
                ' Data fields laid out in rows are refused before the progress form or any sheet
                ' copy is created.
                normal = False
                ShowWarningBox("Data fields in 'Rows' (i.e. '" & ChrW(931) & " Values' within the bottom left box in the 'PivotTable Fields' pane) are currently not supported.", "Not Supported Structure", Nothing)
                Exit Sub
            End If

            '================================================================================
            'INITIALIZE PROGRESS BAR
            '================================================================================
            Call InitializeProgessform(progressForm, stopwatch)
            '================================================================================
            'START OF PIVOT REMAP
            '================================================================================
            Try
                Try
                    OptimizedMode(True)
                    ' After this line, normal can be True only when there is exactly one data
                    ' field and at least one row field and one column field. Later, normal decides
                    ' whether the table's first cell address is kept as a CUBEVALUE argument.
                    If dataFieldCt <> 1 Or rowFieldCt = 0 Or colFieldCt = 0 Then
                        normal = False
                    End If


                    'Select table range and store its address
                    orgPt.TableRange1.Select()
                    Dim pasteAddress As String = ""
                    ' Address(0, 0) gives a relative address without dollar signs. The same text
                    ' is then used to select the matching cells on the copied sheet.
                    pasteAddress = orgPt.TableRange1.Address(0, 0)

                    IsOlap = orgPt.PivotCache.OLAP
                    If getPivotBool Then
                        ' With GETPIVOTDATA output, the layout change is made on the original
                        ' pivot before the copy, so the original and the copy share it. Otherwise
                        ' only the copy is changed, further down.
                        CompactOutline(orgPt)
                    End If
                    ' Copying with After:=ActiveSheet leaves the new copy as the active sheet, so
                    ' the next line gets the copy. From here on, all edits happen on the copy, and
                    ' orgPt stays intact as the GETPIVOTDATA source.
                    Globals.ThisAddIn.Application.ActiveSheet.Copy(After:=aApp.ActiveSheet)
                    sht = Globals.ThisAddIn.Application.ActiveSheet
                    sht.Range(pasteAddress).Select()

                    ' Because the copy's pasteAddress range is selected, ActivePivotTable is
                    ' expected to return the copy's pivot rather than orgPt.
                    pt = ActivePivotTable()
                    IsOlap = pt.PivotCache.OLAP
                    If IsOlap = True Then
                        If normal = True Then
                            ' The source name of the single measure is kept for OLAP pivots. It
                            ' later replaces tString when GETPIVOTDATA formulas are built against
                            ' an OLAP original.
                            measureSource = pt.DataFields(1).sourcename
                        End If
                    End If
                    If getPivotBool = False Then
                        CompactOutline(pt)
                    End If

                    '================================================================================
                    'Initialize RANGE/ARRAY variables
                    '================================================================================
                    Dim ptBodyRng As Excel.Range = pt.DataBodyRange
                    Dim leftHeadersArray As Excel.Range = Nothing
                    Dim filterRange As Excel.Range = pt.TableRange2
                    Dim rightHeadersArray As Excel.Range = Nothing
                    Dim rangeAddress As String
                    ' TableRange2 includes the page-filter rows above the table. Its top-left cell
                    ' is where the tinted group-header block starts at the end.
                    Dim tableTopLeftCell As Excel.Range = filterRange.Resize(1, 1)
                    Dim curRelCol As String = String.Empty
                    Dim ptTableRange As Excel.Range = pt.TableRange1
                    ' rangeAddress is the absolute address of the table's first cell plus a
                    ' trailing comma, for example "$B$5,". It is used as a leading CUBEVALUE
                    ' argument unless it is emptied below.
                    rangeAddress = ptTableRange.Cells(1, 1).address(1, 1) & ","
                    ' curRelCol is the relative address of the cell just right of the table's
                    ' top-left cell, and it is cleared at the end.
                    curRelCol = ptTableRange.Resize(1, 1).Offset(0, 1).Address(0, 0)
                    Dim isOlapOriginal As Boolean
                    ' isOlapOriginal keeps the true cache type. When valuesBool is set, IsOlap is
                    ' forced to False, so the cube-formula steps are skipped and values are
                    ' written instead, even for a cube pivot.
                    isOlapOriginal = IsOlap
                    If valuesBool = True Then
                        IsOlap = False
                    End If

                    '================================================================================
                    'CREATE LEFT&RIGHT HEADER RANGE
                    '================================================================================

                    'Create left header range
                    loopCt = 30
                    Dim UpdateText = "Building data..."
                    If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, UpdateText) Then
                        ' A True result from UpdateProgressBar means the user cancelled. The
                        ' exception is caught by the inner OperationCanceledException handler,
                        ' which closes the form and leaves optimized mode.
                        Throw New OperationCanceledException()
                    End If

                    If pivotCase = 1 Then
                        ' For pivotCase 1, the left headers come from the first column of
                        ' TableRange2. They start one row above the body and span the body rows
                        ' plus one, so the extra top row matches what the Offset(1, 0) further
                        ' down removes.
                        Dim leftHeaderStartCell As Excel.Range = sht.Cells(ptBodyRng.Row - 1, filterRange.Column)
                        leftHeadersArray = leftHeaderStartCell.Resize(ptBodyRng.Rows.Count + 1, 1)
                        ReleaseComObjects(leftHeaderStartCell)
                    Else
                        leftHeadersArray = pt.RowRange
                    End If

                    'Create right header range
                    Try
                        ' Reading PageRange on a pivot without filter fields is expected to fail
                        ' or give Nothing. The empty Catch leaves rightHeadersArray as Nothing,
                        ' and the filter handling below is then skipped.
                        rightHeadersArray = pt.PageRange
                    Catch ex As Exception
                    End Try

                    '================================================================================
                    Dim sumifMultipleCriteria As Boolean = False
                    Dim measureListsRow, measureListsCol As List(Of String)
                    Dim pivotFieldDict As Dictionary(Of String, String)

                    ' The lists and the dictionary exist only for GETPIVOTDATA or SUMIFS output.
                    ' Dictionary.Add throws on a repeated caption, and that error is reported by
                    ' the inner catch.
                    If getPivotBool = True OrElse SUMIFSBool = True Then
                        'Initialize variables
                        measureListsRow = New List(Of String)
                        measureListsCol = New List(Of String)
                        pivotFieldDict = New Dictionary(Of String, String)

                        'Create dictionary of caption - sourcename 
                        For Each pf As Excel.PivotField In pt.PivotFields
                            Dim srcName As String = pf.Caption
                            pivotFieldDict.Add(pf.Caption, pf.Caption)
                        Next

                        'Analyze row and column fields of pivot table
                        If pt.RowFields.count > 0 Then
                            ' Row fields are processed first. The column pass runs only if
                            ' sumifMultipleCriteria is still False afterwards, so a multi-criteria
                            ' result from the row pass skips the column analysis.
                            ProcessPivotFields(pt, RowFieldList, pivotFieldDict, measureListsRow, dummyRowsComboBoxList, IsOlap, True, sumifMultipleCriteria)
                        End If
                        If pt.ColumnFields.count > 0 Then
                            If sumifMultipleCriteria = False Then
                                ProcessPivotFields(pt, ColFieldList, pivotFieldDict, measureListsCol, dummyColumnsComboBoxList, IsOlap, False, sumifMultipleCriteria)
                            End If
                        End If

                    End If

                    '================================================================================
                    'CREATE COLUMN LIST
                    '================================================================================

                    Dim rightHeadersAddress As String = ""
                    Dim rightHeadersDict As New Dictionary(Of String, String)
                    Dim rightHeadersCt As Integer = 0

                    If rightHeadersArray IsNot Nothing Then
                        rightHeadersCt = rightHeadersArray.Rows.Count
                        Dim firstRightHeaderRow As Integer = rightHeadersArray.Row
                        Dim lastRightHeaderCol As Integer = rightHeadersArray.Column + rightHeadersArray.Columns.Count - 1

                        For i = 0 To rightHeadersCt - 1
                            ' One address is built per filter row, always in the last column of
                            ' the filter area. With the area on rows 1 and 2, the result is
                            ' "$<col>$1,$<col>$2,". The trailing comma lets the string sit
                            ' directly before the header addresses inside CUBEVALUE.
                            rightHeadersAddress = String.Format("{0}${1}${2},", rightHeadersAddress, colNumbToLet(lastRightHeaderCol), firstRightHeaderRow + i)
                        Next

                        If SUMIFSBool = True Then
                            For i = 0 To rightHeadersCt - 1
                                ' The page field is looked up by the text in the first column of
                                ' the filter row. Its visible items are then counted.
                                Dim filterRng As Excel.PivotField = pt.PageFields(rightHeadersArray.Cells(i + 1, 1).value2)
                                Dim filterValueCt As Integer = 0
                                Dim filterValueCt_All As Integer = filterRng.PivotItems.Count

                                For u = 1 To filterValueCt_All
                                    If filterRng.PivotItems(u).Visible Then
                                        filterValueCt += 1
                                    End If
                                Next

                                ' If no item or every item is visible, the filter becomes the
                                ' criterion "All". Exactly one visible item stores the
                                ' first-column cell value of that row. More than one sets
                                ' sumifMultipleCriteria, which stops SUMIFS output, so values stay
                                ' hardcoded.
                                If filterValueCt = 0 OrElse filterValueCt = filterValueCt_All Then
                                    rightHeadersDict.Add(filterRng.Caption, "All")
                                ElseIf filterValueCt = 1 Then
                                    rightHeadersDict.Add(filterRng.Caption, rightHeadersArray.Cells(i + 1, 1).value2)
                                Else
                                    sumifMultipleCriteria = True
                                    ShowWarningBox("Conversion to SUMIFS not possible. Multiple filter criteria are not supported. The values will be hardcoded.", "SUMIFS Conversion Not Possible", Nothing)
                                End If
                            Next
                        End If
                    End If

                    ' One row is added to the column-field count, so the column-header block
                    ' covers each column field plus one more row. For example, 2 column fields
                    ' give a 3-row block directly above the body.
                    colFieldCt = colFieldCt + 1

                    If colFieldCt = 0 Then
                        colFieldCt = 1
                    End If

                    Dim ptBodyColCt As Integer = ptBodyRng.Columns.Count

                    Dim headersColumnRng As Excel.Range = ResizeOffsetRange(ptBodyRng, -colFieldCt, 0, colFieldCt, ptBodyColCt)
                    ' The top row of the left headers is dropped, so each remaining cell lines up
                    ' with one body row, including the final grand-total row.
                    leftHeadersArray = leftHeadersArray.Offset(1, 0).Resize(leftHeadersArray.Rows.Count - 1, 1)

                    '1 Get 'Top left' range
                    Dim headerColumnArray
                    Dim outputHeadersRng As Excel.Range = leftHeadersArray
                    If IsOlap = True Then
                        UpdateText = "Converting to formulas..."
                        If ForcedUpdateProgessBar(progressForm, stopwatch, loopCt, totalNumber, UpdateText) Then
                            Throw New OperationCanceledException()
                        End If


                        ' ConvertToFormulas(False) replaces the cube pivot with CUBEMEMBER and
                        ' CUBEVALUE cells. The connection name is then read from one of those
                        ' formulas and wrapped in double quotes, ready to be the first CUBEVALUE
                        ' argument.
                        pt.ConvertToFormulas(False)
                        connectionType = GetCubeConnectionNameFromFormula(filterRange)
                        connectionType = Chr(34) & connectionType & Chr(34)

                        ' Cube functions are evaluated asynchronously, so the code waits until
                        ' every query returns. Calculation is switched to automatic and polled
                        ' with DoEvents until CalculationState is 0 (xlDone), and only then set
                        ' back to manual. Reading the cells earlier would capture pending values.
                        Globals.ThisAddIn.Application.CalculateUntilAsyncQueriesDone()

                        Globals.ThisAddIn.Application.Calculation = XlCalculation.xlCalculationAutomatic
                        While Globals.ThisAddIn.Application.CalculationState <> 0
                            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, UpdateText) Then
                                Throw New OperationCanceledException()
                            End If
                            System.Windows.Forms.Application.DoEvents()
                        End While
                        Globals.ThisAddIn.Application.Calculation = Excel.XlCalculation.xlCalculationManual
                    End If

                    ' The column-header block is read with the flag True, the same flag the
                    ' formula arrays below use. The cube-member text is then stripped from its
                    ' entries.
                    headerColumnArray = GetValuesArrayFromArea(headersColumnRng, True)

                    'Remove cube formula string element
                    RemoveCubeMemberPartInFormulas(headerColumnArray)

                    ' Each left-header cell's level is its IndentLevel plus 1. For example,
                    ' regions at indent 0 and countries at indent 1 get levels 1 and 2, and
                    ' maxIndentLevel becomes 2.
                    Dim headerColumnLevels(outputHeadersRng.Cells.Count - 1) As Integer
                    Dim headerColumnValues(outputHeadersRng.Cells.Count - 1) As String
                    Dim nonEmptyRows(outputHeadersRng.Cells.Count - 1) As Boolean
                    Dim maxIndentLevel As Integer = 0

                    Dim tmpRng As Excel.Range
                    For i = 0 To outputHeadersRng.Cells.Count - 1
                        tmpRng = outputHeadersRng.Cells(i + 1)
                        headerColumnLevels(i) = tmpRng.IndentLevel + 1
                        If (maxIndentLevel < headerColumnLevels(i)) Then
                            maxIndentLevel = headerColumnLevels(i)
                        End If
                    Next
                    ' The last row is the grand total. It is forced to level 0 after the maximum
                    ' is taken, so it never counts as a detail row or a level member.
                    headerColumnLevels(outputHeadersRng.Cells.Count - 1) = 0

                    ' nonEmptyRows marks the deepest-level rows. These are the only rows that get
                    ' mapping values later.
                    For i = 0 To nonEmptyRows.Length - 1
                        If maxIndentLevel = headerColumnLevels(i) Then
                            nonEmptyRows(i) = True
                        End If
                    Next

                    ' The same range is read twice, so the Formula and FormulaStatic arrays can be
                    ' edited independently below. The display values and the body values are read
                    ' with the flag False.
                    Dim headerColumnValues_Formula As Object = GetValuesArrayFromArea(outputHeadersRng, True)
                    Dim headerColumnValues_FormulaStatic As Object = GetValuesArrayFromArea(outputHeadersRng, True)
                    Dim headerColumnDisplayValues As Object = GetValuesArrayFromArea(outputHeadersRng, False)
                    Dim updatedHeaderColumnArray As Object = GetValuesArrayFromArea(ptBodyRng, False)
                    If IsOlap = False OrElse conversionApproachCB.SelectedIndex = 0 Then
                        ' Pasting values over TableRange2 turns the pivot into plain cells before
                        ' its areas are cleared. For a cube pivot this happens only when
                        ' conversion approach 0 is selected; otherwise the cube formulas stay in
                        ' the cells.
                        filterRange.Copy()
                        filterRange.PasteSpecial(XlPasteType.xlPasteValues)
                        aApp.CutCopyMode = False
                    End If

                    '================================================================================
                    'Clear table
                    '================================================================================
                    outputHeadersRng.Clear()
                    headersColumnRng.Clear()
                    ptBodyRng.Clear()


                    If IsOlap = False OrElse normal = False Then
                        ' The table's first-cell address stays in CUBEVALUE only for an OLAP pivot
                        ' with normal still True. In every other case an empty string is inserted.
                        rangeAddress = ""
                    End If


                    For u As Integer = 0 To headerColumnValues_FormulaStatic.GetLength(0) - 1
                        ' String.Contains is a .NET method, so this match is case-sensitive
                        ' despite Option Compare Text. A CUBESET total row gets the parsed name in
                        ' all three header arrays.
                        If headerColumnValues_FormulaStatic(u, 0).Contains("CUBESET(") Then
                            Dim cubeSetName As String = ParseCubeSetTotal(headerColumnValues_FormulaStatic(u, 0))
                            headerColumnValues_Formula(u, 0) = cubeSetName
                            headerColumnValues_FormulaStatic(u, 0) = cubeSetName
                            headerColumnDisplayValues(u, 0) = cubeSetName
                        End If
                    Next

                    'Determine header width
                    Dim fvHeaderPos As Integer = 1
                    ' fvHeaderPos is the number of mapping columns: maxIndentLevel with mapping
                    ' on, IDColumn when it is positive, otherwise 1. startDataCol moves the
                    ' mapping block two columns right whenever either option is on.
                    If mappingChk.Checked Then
                        fvHeaderPos = maxIndentLevel
                    ElseIf IDColumn > 0 Then
                        fvHeaderPos = IDColumn
                    Else
                        fvHeaderPos = 1
                    End If

                    Dim startDataCol As Integer = 0
                    If (mappingChk.Checked Or IDColumn > 0) Then
                        startDataCol = 2
                    End If

                    'Adjust range and array elements depending on components
                    headersColumnRng = headersColumnRng.Offset(0, 1 + fvHeaderPos)
                    ptBodyRng = ptBodyRng.Offset(0, 1 + fvHeaderPos)
                    filterRange = leftHeadersArray.Resize(leftHeadersArray.Count, ptBodyRng.Columns.Count + 2 + fvHeaderPos)
                    outputHeadersRng = leftHeadersArray.Offset(0, startDataCol).Resize(outputHeadersRng.Rows.Count, fvHeaderPos)
                    Dim dataStartCol As Excel.Range = ptBodyRng.Resize(ptBodyRng.Rows.Count, 1)

                    '================================================================================
                    'DELETE FIRST MEMBERS PER HIERARCHY
                    '================================================================================
                    If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, UpdateText) Then
                        Throw New OperationCanceledException()
                    End If


                    ' For each level above the deepest, matching rows are taken in pairs (the last
                    ' row excluded). When strikeCt is even, the row is flagged for deletion and
                    ' its formula text is remembered. When it is odd, that text is written into
                    ' the row's three arrays. For example, level-1 rows 0 and 5 result in row 0
                    ' flagged and row 5 carrying row 0's label.
                    For u = 1 To maxIndentLevel - 1
                        Dim strikeCt As Integer = 0
                        Dim strikeThroughValue As String = ""
                        For q = 0 To headerColumnLevels.Length - 2
                            If headerColumnLevels(q) = u AndAlso (strikeCt / 2 <> CInt(strikeCt / 2)) Then
                                strikeCt += 1
                                headerColumnValues_Formula(q, 0) = strikeThroughValue
                                headerColumnValues_FormulaStatic(q, 0) = strikeThroughValue
                                headerColumnDisplayValues(q, 0) = strikeThroughValue
                            ElseIf headerColumnLevels(q) = u Then
                                strikeCt += 1
                                headerColumnValues(q) = "PivotTransform_row_to_be_deleted"
                                strikeThroughValue = headerColumnValues_Formula(q, 0)
                            End If
                        Next
                        If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, UpdateText) Then
                            Throw New OperationCanceledException()
                        End If
                    Next

                    '================================================================================
                    'MAPPING FIELD
                    '================================================================================

                    'Create static value array 
                    Dim headerColumnValues_Static As Object = CreateHierarchicalArray(headerColumnLevels, headerColumnValues_Formula)
                    Dim newTopArray(headerColumnValues_FormulaStatic.GetUpperBound(0), headerColumnValues_FormulaStatic.GetUpperBound(1)) As Object
                    Array.Copy(headerColumnValues_FormulaStatic, newTopArray, headerColumnValues_FormulaStatic.Length)

                    ' With IDColumn 1, the second-deepest rows are flagged for deletion. The
                    ' deepest rows move up one level, and their static and display entries are
                    ' blanked. Every other row is blanked only in newTopArray, which later fills
                    ' the single mapping column.
                    If IDColumn = 1 Then
                        For u = 0 To headerColumnLevels.Length - 1
                            If headerColumnLevels(u) = maxIndentLevel - 1 Then
                                headerColumnValues(u) = "PivotTransform_row_to_be_deleted"
                            ElseIf headerColumnLevels(u) = maxIndentLevel Then
                                headerColumnLevels(u) = headerColumnLevels(u) - 1
                                headerColumnValues_FormulaStatic(u, 0) = Nothing
                                headerColumnDisplayValues(u, 0) = Nothing
                            Else
                                newTopArray(u, 0) = Nothing
                            End If
                            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, UpdateText) Then
                                Throw New OperationCanceledException()
                            End If
                        Next

                        maxIndentLevel -= 1
                        ' Walking upward, each blank display entry takes the value of the entry
                        ' below it. For example, [A, blank, blank, B] becomes [A, B, B, B]. The
                        ' last row is never filled because the loop starts one row above it.
                        For u As Integer = headerColumnDisplayValues.GetLength(0) - 2 To 0 Step -1
                            If headerColumnDisplayValues(u, 0) Is Nothing Then
                                headerColumnDisplayValues(u, 0) = headerColumnDisplayValues(u + 1, 0)
                            End If
                            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, UpdateText) Then
                                Throw New OperationCanceledException()
                            End If
                        Next
                    End If

                    '================================================================================
                    'CREATE 'HORIZONTAL HIERARCHY'
                    '================================================================================
                    If hierarchyChk.Checked = True Then
                        MoreReadableHierarchy(headerColumnLevels, headerColumnDisplayValues, nonEmptyRows, maxIndentLevel, headerColumnValues)
                    End If

                    'Mark unwanted rows in the header arrays
                    For i = 0 To headerColumnValues.Length - 1
                        ' Flagged rows are also marked in the display and static arrays. The =
                        ' comparison treats a Nothing entry as an empty string, so unflagged rows
                        ' cannot throw here.
                        If headerColumnValues(i) = "PivotTransform_row_to_be_deleted" Then
                            headerColumnDisplayValues(i, 0) = "PivotTransform_row_to_be_deleted"
                            headerColumnValues_FormulaStatic(i, 0) = "PivotTransform_row_to_be_deleted"
                        End If
                    Next

                    '================================================================================
                    'Remove unwanted rows in arrays
                    '================================================================================
                    RemoveRows(headerColumnValues_Static, headerColumnValues)
                    RemoveRows(updatedHeaderColumnArray, headerColumnValues)
                    RemoveRows(headerColumnValues_Formula, headerColumnValues)
                    RemoveRows(headerColumnDisplayValues, headerColumnValues)
                    RemoveRows(headerColumnValues_FormulaStatic, headerColumnValues)
                    RemoveRows(newTopArray, headerColumnValues)

                    '================================================================================
                    'REMOVE ROWS ON OTHER
                    '================================================================================
                    Dim indentCtr As Integer = 0
                    ' The loop runs bottom-up, so shifting the tail left never skips a
                    ' neighbouring flagged row. For example, a length of 6 with rows 1 and 2
                    ' flagged gives indentCtr 2, and ReDim Preserve then keeps 4 entries.
                    For i As Integer = headerColumnLevels.Length - 1 To 0 Step -1
                        If headerColumnValues(i) = "PivotTransform_row_to_be_deleted" Then
                            indentCtr += 1
                            Array.Copy(headerColumnLevels, i + 1, headerColumnLevels, i, headerColumnLevels.Length - 1 - i)
                            Array.Copy(headerColumnValues, i + 1, headerColumnValues, i, headerColumnValues.Length - 1 - i)
                            Array.Copy(nonEmptyRows, i + 1, nonEmptyRows, i, nonEmptyRows.Length - 1 - i)
                            headerColumnLevels(headerColumnLevels.Length - 1) = 0
                            headerColumnValues(headerColumnValues.Length - 1) = Nothing
                            nonEmptyRows(nonEmptyRows.Length - 1) = False
                        End If
                    Next

                    'Resize static arrays
                    ReDim Preserve headerColumnLevels(headerColumnLevels.Length - 1 - indentCtr)
                    ReDim Preserve headerColumnValues(headerColumnValues.Length - 1 - indentCtr)
                    ReDim Preserve nonEmptyRows(nonEmptyRows.Length - 1 - indentCtr)

                    '================================================================================
                    'Output 'Left Headers'
                    '================================================================================
                    If IDColumn = 1 Then
                        ' With IDColumn 1, the kept top-level labels fill the mapping column and
                        ' the filled display values fill the label column. Otherwise the static
                        ' formulas go to the label column.
                        OutputFromArrayToRng(outputHeadersRng.Resize(newTopArray.GetLength(0), newTopArray.GetLength(1)), newTopArray, True)
                        OutputFromArrayToRng(leftHeadersArray.Resize(headerColumnDisplayValues.GetLength(0), headerColumnDisplayValues.GetLength(1)), headerColumnDisplayValues, True)
                    Else
                        OutputFromArrayToRng(leftHeadersArray.Resize(headerColumnValues_FormulaStatic.GetLength(0), headerColumnValues_FormulaStatic.GetLength(1)), headerColumnValues_FormulaStatic, True)
                    End If

                    '================================================================================
                    'Output mapping columns
                    '================================================================================

                    Dim dataColCt = 0
                    ' dataColCt is the number of rows in the column-header block. It is used as
                    ' the level count for the outline level and the horizontal sums.
                    dataColCt = headerColumnArray.GetLength(0)

                    Dim tempHeaderString(,) As Object
                    If fullMappingBool = True Then
                        ' The mapping grid has one row per remaining header row and maxIndentLevel
                        ' + IDColumn columns. Only deepest-level rows are filled. Non-OLAP rows
                        ' copy the hierarchical array from its second column on, and OLAP rows
                        ' take the parts split out of the member formula.
                        tempHeaderString = New Object(headerColumnValues_Formula.GetLength(0) - 1, maxIndentLevel - 1 + IDColumn) {}
                        If IsOlap = False Then
                            For i As Integer = 0 To headerColumnValues_Static.getlength(0) - 1
                                If nonEmptyRows(i) Then
                                    For u As Integer = 1 To headerColumnValues_Static.getlength(1) - 1
                                        tempHeaderString(i, u - 1) = headerColumnValues_Static(i, u)
                                    Next
                                End If
                            Next

                        Else
                            For i = 0 To headerColumnLevels.Length - 1
                                If nonEmptyRows(i) Then
                                    Dim splitStaticValueCube As List(Of String)
                                    splitStaticValueCube = SplitCubeMemberFormula(headerColumnValues_Formula(i, 0).ToString)
                                    For u = splitStaticValueCube.Count - 1 To 0 Step -1
                                        tempHeaderString(i, u) = splitStaticValueCube(u)
                                    Next
                                End If
                            Next
                        End If

                        If getPivotBool = True Then
                            For i = 0 To tempHeaderString.GetLength(1) - 1
                                ' Columns whose row measure is "text" get a leading apostrophe, so
                                ' Excel keeps entries such as codes with leading zeros as text.
                                ' measureListsRow exists here because getPivotBool forced its
                                ' creation.
                                If measureListsRow(i) = "text" Then
                                    For u = 0 To tempHeaderString.GetLength(0) - 1
                                        tempHeaderString(u, i) = "'" & tempHeaderString(u, i)
                                    Next
                                Else
                                    For u = 0 To tempHeaderString.GetLength(0) - 1
                                        tempHeaderString(u, i) = tempHeaderString(u, i)
                                    Next
                                End If
                            Next
                        End If
                        OutputFromArrayToRng(outputHeadersRng.Resize(tempHeaderString.GetLength(0), tempHeaderString.GetLength(1)), tempHeaderString, True)

                        ' Row field names go in the row above the mapping columns. The outline
                        ' level is clamped to 2 through 8, the Excel outline limit. With
                        ' hSubtotalLevel 0 it is 2, and with hSubtotalLevel 1 and 3 header rows it
                        ' is 3 + 3 - 1 = 5.
                        For u As Integer = RowFieldList.Count - 1 To 0 Step -1
                            Dim headerCell As Excel.Range = CType(outputHeadersRng(1, 1), Excel.Range).Offset(-1, u)
                            headerCell.Value2 = RowFieldList(u)
                            headerCell.EntireColumn.OutlineLevel = Math.Min(8, Math.Max(2, If(hSubtotalLevel > 0, 3 + dataColCt - hSubtotalLevel, 0)))
                            ReleaseComObjects(headerCell)
                        Next
                    End If

                    '================================================================================
                    'DEFINE OUTPUT VARIABLES
                    '================================================================================
                    Dim outputRowNbr As Integer = outputHeadersRng.Row
                    Dim outputColNbr As Integer = outputHeadersRng.Column
                    Dim dataRowNbr As Integer = ptBodyRng.Row
                    Dim dataColNbr As Integer = ptBodyRng.Column

                    '================================================================================
                    'CREATE OUTPUT
                    '================================================================================
                    '=== NON OLAP ===


                    If IsOlap = False Then
                        ' SUMIFS formulas are written only when no filter has more than one
                        ' selected item. Otherwise the body keeps the values read from the pivot.
                        If SUMIFSBool = True AndAlso sumifMultipleCriteria = False Then
                            GenerateOutputFormulasSUMIFS(updatedHeaderColumnArray, RowFieldList, ColFieldList, outputHeadersRng, headersColumnRng, rightHeadersArray, dataColNbr, outputColNbr, outputRowNbr, tString, consFunc, rightHeadersDict, dummyRowsComboBoxList, dummyColumnsComboBoxList)
                        End If
                        '=== Power PivotTable ===
                    Else

                        Dim maxColsToLoop As Integer = outputHeadersRng.Columns.Count - 1
                        Dim maxRowsToLoop As Integer = headersColumnRng.Rows.Count - 1
                        Dim relativeRow As Integer = headersColumnRng.Row
                        Dim relativeCol As Integer = dataColNbr
                        ' Each body cell becomes N(CUBEVALUE(connection, first cell, filters, row
                        ' headers, column headers)). Row-header references fix the column and
                        ' follow the row, and column-header references fix the row and follow the
                        ' column. The leading space and the Substring call drop the final comma,
                        ' and N() returns 0 for non-numeric results.
                        For r As Integer = 0 To updatedHeaderColumnArray.GetLength(0) - 1
                            For c As Integer = 0 To updatedHeaderColumnArray.GetLength(1) - 1
                                Dim headerAddress As String = " "
                                For headn As Integer = 0 To maxColsToLoop
                                    headerAddress = headerAddress & "$" & colNumbToLet(outputColNbr + headn) & (outputRowNbr + r) & ","
                                Next
                                headerAddress = headerAddress.Substring(0, headerAddress.Length - 1)

                                Dim horOffsetAddress As String = " "
                                For offsetCol As Integer = 0 To maxRowsToLoop
                                    horOffsetAddress = String.Format("{0}{1}${2},", horOffsetAddress, colNumbToLet(relativeCol + c), relativeRow + offsetCol)
                                Next
                                horOffsetAddress = horOffsetAddress.Substring(0, horOffsetAddress.Length - 1)

                                updatedHeaderColumnArray(r, c) = String.Format("=n(CUBEVALUE({0},{1}{2}{3},{4}))", _
                                                                    connectionType, rangeAddress, rightHeadersAddress, _
                                                                    headerAddress, horOffsetAddress)
                            Next
                        Next
                    End If

                    '================================================================================
                    'NON-OLAP: PRINT GetPivotData (using GetPivotData)
                    '================================================================================
                    If getPivotBool = True Then
                        'Set raw data cell
                        Dim rawDataCell As Excel.Range = orgPt.TableRange1.Cells(1, 1)

                        If isOlapOriginal Then
                            tString = measureSource
                        End If

                        GenerateOutputFormulasGetPivot(rawDataCell, updatedHeaderColumnArray, RowFieldList, ColFieldList, outputHeadersRng, headersColumnRng, dataColNbr, outputColNbr, outputRowNbr, tString, isOlapOriginal)
                        ' Column field names are written into the row just above the column-header
                        ' block, one per column.
                        For i As Integer = 0 To ColFieldList.Count - 1
                            headersColumnRng.Cells(1, 1).Offset(-1, i).Value = ColFieldList.Item(i)
                        Next

                    End If

                    '================================================================================
                    'HORIZONTAL HIERARCHY SUMS
                    '================================================================================
                    If horizontalHierarchy = 1 Then
                        ' Horizontal sums are built only when no data-field caption list exists.
                        ' With a column grand total, the last column's level is set to 0 and it is
                        ' labelled "Grand Total" before the sum formulas are generated. Outline
                        ' groups are added only when hSubtotalLevel is positive.
                        Dim tempHorHeaderString(headerColumnArray.GetLength(1) - 1) As Integer
                        If dataFieldNames Is Nothing OrElse dataFieldNames.Count <= 0 Then
                            UpdateColArrayStr(tempHorHeaderString, headerColumnArray, dataColCt)
                            If colGrandTotal > 0 Then
                                tempHorHeaderString(tempHorHeaderString.GetLength(0) - 1) = 0
                                headerColumnArray(0, tempHorHeaderString.GetLength(0) - 1) = "Grand Total"
                            End If
                            SumAndSubtotals.CalculateSumFormulasVerticalArray(tempHorHeaderString, dataColCt, dataStartCol, False, updatedHeaderColumnArray)

                            If hSubtotalLevel > 0 Then
                                AddOutlineGroups(tempHorHeaderString, headersColumnRng)
                            End If
                        End If


                    End If

                    ' subtotalFormulas decides whether the vertical totals are plain sums over the
                    ' levels or subtotal formulas. Either way, the formulas go into
                    ' updatedHeaderColumnArray before it is written out.
                    If subtotalFormulas = 0 Then
                        SumAndSubtotals.CalculateSumFormulasVerticalArray(headerColumnLevels, maxIndentLevel, dataStartCol, True, updatedHeaderColumnArray)
                    Else
                        SumAndSubtotals.CalculateSubtotalFormulasVerticalArray(headerColumnLevels, maxIndentLevel, dataStartCol, updatedHeaderColumnArray)
                    End If

                    '================================================================================
                    'Update progress bar
                    '================================================================================
                    loopCt = 40
                    UpdateText = "Adding summation functions..."
                    If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, UpdateText) Then
                        Throw New OperationCanceledException()
                    End If

                    '================================================================================
                    'CREATE SUBTOTAL ARRAYS
                    '================================================================================


                    Dim AddressList As New List(Of String)
                    Dim EmptyAddressList As New List(Of String)
                    Dim EmptyAddressDict As New Dictionary(Of Integer, List(Of String))
                    ' The first and last columns of the widened filterRange are turned into column
                    ' text, so OrganizeAddresses can build full-width row addresses for each row
                    ' category.
                    Dim startCol = filterRange.Column
                    Dim countCol = filterRange.Columns.Count
                    Dim endCol = filterRange.Column + countCol - 1
                    Dim startColLet = colNumbToLet(startCol)
                    Dim endColLet = colNumbToLet(endCol)
                    ' Both areas are cleared again before formatting, so the formats are applied
                    ' to empty cells. The arrays are written after formatting.
                    headersColumnRng.Clear()
                    ptBodyRng.Clear()

                    OrganizeAddresses(headerColumnLevels, vSubtotalLevel, startColLet, endColLet, outputRowNbr, AddressList, EmptyAddressList, EmptyAddressDict)

                    ' For pivotCase 1, subtotal, default and detail formatting are all skipped.
                    If Not pivotCase = 1 Then
                        Dim addressChunks = SplitAddressIntoChunks(AddressList.ToArray)

                        UpdateText = "Applying 'Subtotal' formats..."
                        For i = 0 To addressChunks.Length - 1
                            Dim formatRange As Excel.Range = sht.Range(addressChunks(i))
                            FormatSubTotal(formatRange)
                            ReleaseComObjects(formatRange)
                            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, UpdateText) Then
                                Throw New OperationCanceledException()
                            End If
                        Next

                        Dim emptyAddressChunks As String()
                        emptyAddressChunks = SplitAddressIntoChunks(EmptyAddressList.ToArray)
                        UpdateText = "Applying 'Default' formats..."
                        For i = 0 To emptyAddressChunks.Length - 1
                            Dim formatRange As Excel.Range = sht.Range(emptyAddressChunks(i))
                            FormatNormal(formatRange)
                            ReleaseComObjects(formatRange)
                            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, UpdateText) Then
                                Throw New OperationCanceledException()
                            End If
                        Next

                        UpdateText = "Applying 'Detail' formats..."
                        'Obtain values with the list of values indexed by integer (Key = Value) - e.g. hierarchy level 1 = ("1", "Italy, "Spain")
                        Dim totalAddressCt = 0

                        'Obtain total count of values for progress bar
                        For Each tmpEntry As KeyValuePair(Of Integer, List(Of String)) In EmptyAddressDict
                            ' The first pass only counts merged addresses across every level. The
                            ' second pass can then turn its running count into a percentage that
                            ' reaches 100 at the last address.
                            Dim addressStringArr As String()
                            Dim hierarchyLevel = tmpEntry.Key
                            addressStringArr = MergeContiguousAddresses(tmpEntry.Value.ToArray)
                            ' The total counts every merged address per level, so the percentage
                            ' reaches 100 with the last address.
                            totalAddressCt += addressStringArr.Length

                        Next


                        Dim updateTextBase As String

                        Dim percentCalculated As Double = 0
                        Dim curAddressCt = 0
                        For Each tmpEntry As KeyValuePair(Of Integer, List(Of String)) In EmptyAddressDict
                            Dim hierarchyLevel = tmpEntry.Key
                            Dim addressStringArr As String() = MergeContiguousAddresses(tmpEntry.Value.ToArray)
                            For k As Integer = 0 To addressStringArr.Length - 1

                                Dim addressingRng As Excel.Range = sht.Range(addressStringArr(k))
                                ' A merged address is widened to the full filterRange column
                                ' count, so the level format covers the whole row.
                                Dim formatRange As Excel.Range = addressingRng.Resize(addressingRng.Rows.Count, countCol)
                                ReleaseComObjects(addressingRng)
                                FormatLowHierarchy(formatRange, hierarchyLevel, hierarchyLevel - 1)
                                ReleaseComObjects(formatRange)
                                curAddressCt += 1
                                percentCalculated = (curAddressCt / totalAddressCt) * 100
                                updateTextBase = percentCalculated.ToString("0") & "%"
                                If percentCalculated > 100 Then
                                    percentCalculated = 100
                                End If

                                ' Progress goes from loopCt 40 up to 100, scaled by 0.6. For
                                ' example, 25 of 50 addresses gives 50 percent and a bar position
                                ' of 40 + 30 = 70.
                                If UpdateProgressBar(progressForm, stopwatch, CInt(loopCt + (percentCalculated * 0.6)), totalNumber, UpdateText & updateTextBase) Then
                                    Throw New OperationCanceledException()
                                End If

                            Next
                        Next


                    End If

                    '================================================================================
                    'SET HEADER ROW
                    '================================================================================
                    Dim tcHeadersRng As Excel.Range = ResizeOffsetRange(filterRange, -1, 0, 1, countCol)
                    FormatHeader(tcHeadersRng)

                    '================================================================================
                    'FORMAT DATA RANGE
                    '================================================================================
                    Dim ptDataRng = ResizeOffsetRange(ptBodyRng, -headersColumnRng.Rows.Count, 0, headersColumnRng.Rows.Count, ptBodyRng.Columns.Count)
                    ptDataRng.HorizontalAlignment = XlHAlign.xlHAlignRight


                    'Change Arrays to accommodate pasting 'blank cell' as empty
                    MoveFirstNonEmptyToBottom(headerColumnArray)
                    PopulateArray(headerColumnArray, "left")


                    ' AndAlso binds tighter than OrElse, so this reads as: getPivotBool, or SUMIFS
                    ' output without multiple criteria. The "text" entries added here make sure
                    ' the list has entries for the extra grand-total row before it is indexed by
                    ' header row.
                    If getPivotBool = True OrElse SUMIFSBool = True AndAlso sumifMultipleCriteria = False Then
                        'Set number formatting, if needed (copy number formatting from orgPtBodyRng)
                        If measureListsCol.Count = 0 Then
                            measureListsCol.Add("text")
                        End If

                        If colGrandTotal = 1 Then
                            measureListsCol.Add("text")
                        End If

                        For w As Integer = 0 To headerColumnArray.getlength(0) - 1
                            If measureListsCol(w) = "text" Then
                                For q As Integer = 0 To headerColumnArray.getlength(1) - 1
                                    ' Non-formula header entries in text rows get an apostrophe,
                                    ' so labels such as years stay text. Formula entries starting
                                    ' with "=" are left as formulas.
                                    If Not headerColumnArray(w, q).ToString.StartsWith("=") Then
                                        headerColumnArray(w, q) = String.Format("'{0}", headerColumnArray(w, q))
                                    End If
                                Next
                            Else
                                For q As Integer = 0 To headerColumnArray.getlength(1) - 1
                                    If Not headerColumnArray(w, q).ToString.StartsWith("=") Then
                                        headerColumnArray(w, q) = String.Format("{0}", headerColumnArray(w, q))
                                    End If
                                Next
                            End If
                        Next
                    Else
                        For w As Integer = 0 To headerColumnArray.getlength(0) - 1
                            For q As Integer = 0 To headerColumnArray.getlength(1) - 1
                                If Not headerColumnArray(w, q).ToString.StartsWith("=") Then
                                    headerColumnArray(w, q) = String.Format("'{0}", headerColumnArray(w, q))
                                End If
                            Next
                        Next
                    End If

                    '================================================================================
                    'RESIZE DATA ARRAY RANGE
                    '================================================================================

                    ptBodyRng = ptBodyRng.Resize(updatedHeaderColumnArray.getlength(0), updatedHeaderColumnArray.getlength(1))

                    '================================================================================
                    'OUTPUT ARRAYS
                    '================================================================================
                    OutputFromArrayToRng(headersColumnRng.Resize(headerColumnArray.getlength(0), headerColumnArray.getlength(1)), headerColumnArray, True)
                    OutputFromArrayToRng(ptBodyRng, updatedHeaderColumnArray, True)

                    '================================================================================
                    'OUTPUT GRANDTOTAL LINE
                    '================================================================================
                    Dim grandTotalRange As Excel.Range = ResizeOffsetRange(filterRange, headerColumnValues_FormulaStatic.GetLength(0) - 1, 0, 1, countCol)
                    FormatGrandTotal(grandTotalRange)
                    ResizeOffsetRange(grandTotalRange, 0, 0, 1, 1).Value2 = "Grand Total"

                    '================================================================================
                    'FORMAT MAPPINGS
                    '================================================================================
                    If fullMappingBool = True Then
                        ' With full mapping, the field-name row above the mapping columns is
                        ' autofitted. The mapping block, from that row down through the body rows,
                        ' is tinted.
                        AutofitColumnsWithCap(ResizeOffsetRange(ptBodyRng, -1, -RowFieldList.Count, 1, RowFieldList.Count))
                        Dim mappingRng As Excel.Range = ResizeOffsetRange(ptBodyRng, -1, 0 - RowFieldList.Count, ptBodyRng.Rows.Count + 1, RowFieldList.Count)
                        mappingRng.Interior.Color = Color.FromArgb(192, 230, 245)
                        ReleaseComObjects(mappingRng)
                    End If

                    '================================================================================
                    'SET GROUP HEADER FORMAT
                    '================================================================================
                    Try
                        ' When filter rows sit above the new header row, that block is tinted and
                        ' outlined. With horizontal hierarchy it covers every row up to the
                        ' header. Otherwise it covers the filter count plus 2, one fewer for
                        ' pivotCase 2, or 1 row with no filters; for example, 2 filters give 4
                        ' rows. Any error here is swallowed.
                        Dim firstDataPointRow = tableTopLeftCell.Row
                        If firstDataPointRow < tcHeadersRng.Row Then
                            Dim rowAdjusted As Integer = 0
                            If pivotCase = 2 Then
                                rowAdjusted = 1
                            End If

                            Dim nonGroupRowCt1 = If(horizontalHierarchy = 1, tcHeadersRng.Row - firstDataPointRow, If(rightHeadersCt > 0, rightHeadersCt - rowAdjusted + 2, 1))
                            Dim headerRange As Excel.Range = Nothing

                            If nonGroupRowCt1 > 0 Then
                                headerRange = tableTopLeftCell.Resize(nonGroupRowCt1, tcHeadersRng.Columns.Count)
                                If Not headerRange Is Nothing Then
                                    headerRange.Interior.Color = Color.FromArgb(192, 230, 245)
                                    headerRange.EntireRow.OutlineLevel = Math.Min(8, Math.Max(2, maxIndentLevel))
                                End If
                            End If
                        End If
                    Catch ex2 As Exception

                    End Try


                    '================================================================================
                    'Clean up XL objects
                    '================================================================================
                    ptBodyRng.EntireColumn.ColumnWidth = 8.43


                    Try
                        ' The header row's first cell and the cell recorded in curRelCol are
                        ' emptied. Failures are ignored, so finishing never depends on them.
                        tcHeadersRng.Resize(1, 1).ClearContents()
                        sht.Range(curRelCol).Resize(1, 1).ClearContents()
                    Catch ex2 As Exception

                    End Try

                    'Set number formatting, if needed
                    FormatNumber(ptBodyRng)

                    ' The outline levels set above are adjusted for the whole sheet before the
                    ' progress form closes.
                    AdjustOutlineLevels(sht, False, False, True, True)

                    '================================================================================
                    'FINISH
                    '================================================================================
                    Call DisposeProgressform(progressForm, Nothing)
                    OptimizedMode(False)

                    SelectRange2(tcHeadersRng.Cells(1, 1))


                    ' IsOlap is False here whenever valuesBool forced values output, so a cube
                    ' pivot converted to values gets the plain completion message.
                    If IsOlap = True Then
                        ShowCompletedMessageBox("Completed! The Power PivotTable has been converted to normal Excel cells." & TwoLines() &
                                            "Find tools to convert cube formulas to values, extract sheets without the Data Model, and fine-tune cube functions under 'Extract, Cube & More.'", "Completed", Nothing)
                    Else
                        ShowCompletedMessageBox("Completed! The PivotTable has been converted to normal Excel cells.", "Completed", Nothing)
                    End If
                Catch ex As OperationCanceledException
                    ' Cancelling leaves the copied sheet as it stands at that point. Only the
                    ' progress form and optimized mode are restored.
                    Call DisposeProgressform(progressForm, Nothing)
                    OptimizedMode(False)
                    OperationCancelledMsg(Nothing)
                Catch ex As Exception
                    Call DisposeProgressform(progressForm, Nothing)
                    OptimizedMode(False)
                    GeneralErrorBox(ex)
                End Try
            Finally
                ' pt goes back to orgPt on every path, including errors, so the next click starts
                ' from the original pivot.
                pt = orgPt
                Me.Focus()
            End Try
        Catch ex As Exception
            ' Only errors raised outside the inner Try reach this handler. For those errors, no
            ' progress form or optimized mode has been started.
            GeneralErrorBox(ex)
        End Try
    End Sub

End Class
