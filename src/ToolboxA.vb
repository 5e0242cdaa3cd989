Option Compare Text

Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ApplicationServices
Imports Excel = Microsoft.Office.Interop.Excel


Module ToolboxA

#Region "--- 1) Fix Formulas (note: EventModule.IsListening) - Done"

    Sub FixFormulas(fixbool As Boolean) ' by making all references Absolute
        Dim selectedRange As Excel.Range
        selectedRange = Project_Sloth.GetSelectedRange(Globals.ThisAddIn.Application)
        Dim invalidAreas As New List(Of String)()

        ' Areas are processed separately, and failures are collected by address for
        ' HandleInvalidAreas.
        ProcessSelectedRange(selectedRange, invalidAreas, Function(cellValue) AllRefsAbsolute(cellValue, fixbool))

        HandleInvalidAreas(invalidAreas, selectedRange.Areas.Count, "Fix Formulas")
        Project_Sloth.ReleaseComStuff()
    End Sub


#End Region

#Region "--- 2) Fill empty cells with zero - Done"
    Sub FillEmptyCellsWithZero()

        Dim RngData As Excel.Range = GetSelectedRange(Globals.ThisAddIn.Application)
        If RngData.Areas.Count = 1 AndAlso RngData.Cells.Count = 1 Then ' single selected cell
            ' Only a cell with no content has an empty Formula; a cell holding any formula is left
            ' alone.
            If RngData.Formula = "" Then
                RngData.Value2 = 0
            End If
        Else
            ' TryEmptyCells returns Nothing when no empty cell exists. Otherwise every returned
            ' cell gets 0 in one write.
            RngData = TryEmptyCells(RngData)

            If Not RngData Is Nothing Then
                RngData.Value2 = 0
            Else
                ShowWarningBox("No empty cells in the active range have been found.", "Fill Empty Cells With 0", Nothing)
            End If
        End If

    End Sub
#End Region

#Region "--- 5) Add difference columns - Done"

    Sub AddDiffColumns()
        Dim app As Excel.Application = Globals.ThisAddIn.Application
        Dim ws As Excel.Worksheet = app.ActiveSheet
        Dim colList As New List(Of Integer) ' list of column numbers of the selected areas (case 2 & 1)
        Dim rowList As New List(Of Integer) ' list of row numbers of the selected areas (case 3 & 4)

        Dim areaColCoutList As New List(Of Integer) ' list for each area (case 2 & 1). Each item is the number of columns of the area
        Dim areaRowCoutList As New List(Of Integer) ' list for each area (case 3 & 4). Each item is the number of rows of the area

        Dim rg1 As Excel.Range
        Dim outputrng As Excel.Range = Nothing ' set output range to nothing
        Dim rngrowcount As Integer ' row count of the minuend range
        Dim areacount As Integer  ' counter of the areas in the minuend range
        Dim colRngStart, rowrngStart As Integer ' first column & row number of the minuend range

        Try
            rg1 = uInputSelection("Select range with the values to subtract.", "Input Range", Globals.ThisAddIn.Application)
            If rg1 Is Nothing Then Exit Sub
            ' On a multi-area range Rows.Count counts only the first area, so the row loops below
            ' follow the first area's height.
            rngrowcount = rg1.Rows.Count ' minuend rows count
            Dim rngColCount As Integer = rg1.Columns.Count ' minuend column count

            outputrng = uInputSelectionWithOutInitialRange("Select range to add the formulas.", "Output Range")
            If outputrng Is Nothing Then Exit Sub
            ' Same workbook, same worksheet?
            If Not SameWbSameWS(rg1, outputrng) Then
                ShowWarningBox("The output range must be on the same sheet as the input range.",
                               "Invalid Selection", Nothing)
                Exit Sub
            End If

            ' ProcessAreas adds to areacount rather than setting it, so the counter must start at
            ' 0.
            areacount = 0 ' initialized the counter
            ' starting column of the minuend reference
            colRngStart = GetMinMaxOfNonContiguousRange(rg1, MinMaxCase.MinColumn)
            ' starting row of the minuend reference
            rowrngStart = GetMinMaxOfNonContiguousRange(rg1, MinMaxCase.MinRow)

            Dim columnRowSum As New Dictionary(Of Integer, Integer)

            Dim secondloopcropping As Boolean = False ' true when a single area has been resized to its own columns/rows
            Dim secondLoop As Integer = 0
            Dim case_Id As String = DetermineCase(rg1, outputrng) 'Determine the case

            ' Select "+" if no case found
            If case_Id = "None" Then
                SelectPlusSign(rg1)
                Exit Sub
            End If

            Dim isColumnSelection As Boolean
            ' for case1 and case 2
            If case_Id = "Case2" Or case_Id = "Case1" Then
                isColumnSelection = True
                ' Find column number list & number of areas
                ProcessAreas(rg1, colList, areaColCoutList, areacount, True)
            Else
                ' Find row number list & number of areas
                isColumnSelection = False
                ProcessAreas(rg1, rowList, areaRowCoutList, areacount, False)
            End If

            ' adjust output range to cell A1 of the range
            outputrng = outputrng.Cells(1, 1)

            Dim listCount As Integer = If(isColumnSelection, colList.Count, rowList.Count)
            Dim outputResized As Boolean = False

            ' case 2 & 1: first loop count = minuend row count, second loop count = subtrahend column reference count
            ' case 4 & 3: first loop count = subtrahend row reference count, second loop count = minuend column count

            If areacount = 1 Then
                ' if there is only a single column/row
                If listCount = 1 Then
                    ShowWarningBox("Invalid Input.", "Add Difference", Nothing)
                    Exit Sub
                ElseIf listCount >= 2 Then
                    ' One area of n columns gives n-1 differences of adjacent pairs. Example:
                    ' B2:E10 yields 3 columns by 9 rows; Case3/4 do the same with rows.
                    outputrng = If(isColumnSelection, outputrng.Resize(rngrowcount, listCount - 1), outputrng.Resize(listCount - 1, rngColCount))
                    secondloopcropping = True
                    outputResized = True
                End If

            ElseIf areacount = listCount Then
                ' When every area is one column (or row) wide, each one is subtracted from the
                ' next, giving n-1 results.
                outputrng = If(isColumnSelection, outputrng.Resize(rngrowcount, listCount - 1), outputrng.Resize(listCount - 1, rngColCount))
                outputResized = True
            Else
                ' For wider areas the output width equals the columns per area. Example: two areas
                ' of 3 columns give 3. "/" is floating division, and Resize receives the result
                ' converted to Integer.
                outputrng = If(isColumnSelection, outputrng.Resize(rngrowcount, listCount / areacount), outputrng.Resize(listCount / areacount, rngColCount))
                outputResized = True
            End If

            If outputResized Then
                Dim firstLoop As Integer = If(isColumnSelection, rngrowcount - 1, listCount - 1)
                secondLoop = If(isColumnSelection, listCount - 1, rngColCount - 1)
                ' This list is filled only in the column cases. In the row cases it is empty and
                ' this is False; Case3/4 check row sizes in the loop below instead.
                Dim sameAreaSize As Boolean = areaColCoutList.Distinct().Count() = 1
                Dim arrayoutput(firstLoop, secondLoop) As Object

                If case_Id = "Case2" Or case_Id = "Case1" Then
                    ' This determines if the areas are subtracted from each other or the columns next to each other
                    If sameAreaSize AndAlso rg1.Areas(1).Columns.Count > 1 AndAlso Not secondloopcropping Then
                        Dim firstAreaColumns As Integer = areaColCoutList(0)
                        ' Case 1 subtracts each column of one area from the matching column of the
                        ' next, with areaCt as the first area's width. Example: B:D and F:H give
                        ' F-B, G-C and H-D.
                        CommonLoop(1, rngrowcount - 1, firstAreaColumns - 1, colRngStart, rowrngStart, rowList, colList, arrayoutput, firstAreaColumns)
                    Else
                        CommonLoop(2, rngrowcount - 1, colList.Count - 2, colRngStart, rowrngStart, rowList, colList, arrayoutput, 0)
                    End If

                ElseIf case_Id = "Case3" Or case_Id = "Case4" Then
                    Dim mustmodify As Boolean = True
                    Dim rowsinfirstMinuend As Integer = rg1.Areas(1).Rows.Count
                    For Each area In rg1.Areas
                        If area.Rows.Count <> rowsinfirstMinuend Then ' all areas must have the same number of rows
                            mustmodify = False
                            Exit For
                        End If
                    Next
                    If mustmodify AndAlso rg1.Areas(1).Rows.Count > 1 AndAlso Not secondloopcropping Then
                        Dim firstAreaRows As Integer = areaRowCoutList(0)
                        CommonLoop(3, firstAreaRows - 1, rngColCount - 1, colRngStart, rowrngStart, rowList, colList, arrayoutput, firstAreaRows)
                    Else
                        CommonLoop(4, rowList.Count - 2, rngColCount - 1, colRngStart, rowrngStart, rowList, colList, arrayoutput, 0)
                    End If
                End If

                ' Overlap is checked only after the formulas are built, and nothing is written if
                ' the output touches the input.
                If app.Intersect(outputrng, rg1) Is Nothing Then
                    OutputFromArrayToRng(outputrng, arrayoutput, True)
                    Dim completeMsg As String = "Completed"
                    ShowCompletedMessageBox("Completed! Formulas have been added.", completeMsg, Nothing)
                Else
                    ShowWarningBox("The process cannot continue because the output range overlaps with the input range.", "Invalid Input", Nothing)
                End If
            End If
        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ReleaseComStuff()
        End Try
    End Sub


    ''' <summary>
    ''' Fills lists related to areas and columns based on the specified case.
    ''' </summary>
    ''' <param name="selectedRange">The selected Excel range to process.</param>
    ''' <param name="colList">Reference to the list of columns or rows to be filled.</param>
    ''' <param name="areaCounts">Reference to the list of area counts for each area.</param>
    ''' <param name="AreaCount">Reference to the total number of areas.</param>
    ''' <param name="processColumns">Boolean value: True for processing columns, False for processing rows.</param>
    Private Sub ProcessAreas(selectedRange As Excel.Range, ByRef colList As List(Of Integer),
                             ByRef areaCounts As List(Of Integer), ByRef AreaCount As Integer, processColumns As Boolean)
        ' Column (or row) numbers of all areas are appended in area order, so list indices run on
        ' across areas. areaCounts gets one entry per area.
        For Each area In selectedRange.Areas
            Dim counter As Integer = 0 ' Counter for each area
            For Each col In If(processColumns, area.columns, area.rows)
                colList.Add(If(processColumns, col.column, col.row))
                counter += 1
            Next
            areaCounts.Add(counter) ' Add counter value to areaCounts list for each area
            AreaCount += 1 ' Increment area count
        Next
    End Sub


    ''' <summary>
    ''' Performs a common loop operation based on provided indices and settings.
    ''' </summary>
    ''' <param name="caseNumber">The case number determining the loop behavior.</param>
    ''' <param name="firstLoop">The upper bound of the first loop.</param>
    ''' <param name="secondLoop">The upper bound of the second loop.</param>
    ''' <param name="firstCol">The index of the first column for the loop.</param>
    ''' <param name="firstRow">The index of the first row for the loop.</param>
    ''' <param name="rowlist">The list of row numbers to be processed.</param>
    ''' <param name="collist">The list of column numbers to be processed.</param>
    ''' <param name="outputarray">The array to store output results.</param>
    ''' <param name="areaCt">Optional parameter representing the area count.</param>
    Private Sub CommonLoop(caseNumber As Integer, firstLoop As Integer, secondLoop As Integer,
                           firstCol As Integer, firstRow As Integer,
                           rowlist As List(Of Integer), collist As List(Of Integer),
                           ByRef outputarray As Object, Optional areaCt As Integer = 0)
        For i = 0 To firstLoop
            For j = 0 To secondLoop
                Dim j1 As Integer = firstCol + j
                Dim i1 As Integer = firstRow + i
                Dim TOOLdata As String = ""


                Select Case caseNumber
                    Case 1 ' Case 1
                        TOOLdata = "=" & Z07_Functions_Conversions.colNumbToLet(collist(j + areaCt)) & CStr(i1) & "-" & Z07_Functions_Conversions.colNumbToLet(collist(j)) & CStr(i1)
                    Case 2 ' Case 2
                        ' Each selected column is subtracted from the next one on the same row.
                        ' Example: colList {2,3,4} on row 5 gives "=C5-B5" and "=D5-C5". Rows are
                        ' taken as consecutive from the first row.
                        TOOLdata = "=" & Z07_Functions_Conversions.colNumbToLet(collist(j + 1)) & CStr(i1) & "-" & Z07_Functions_Conversions.colNumbToLet(collist(j)) & CStr(i1)
                    Case 3 ' Case 3
                        ' Row version of Case 1: row i+areaCt minus row i, with the column
                        ' advancing from the first column.
                        TOOLdata = "=" & Z07_Functions_Conversions.colNumbToLet(j1) & CStr(rowlist(i + areaCt)) & "-" & Z07_Functions_Conversions.colNumbToLet(j1) & CStr(rowlist(i))
                    Case 4 ' Case 4
                        TOOLdata = "=" & Z07_Functions_Conversions.colNumbToLet(j1) & CStr(rowlist(i + 1)) & "-" & Z07_Functions_Conversions.colNumbToLet(j1) & CStr(rowlist(i))
                End Select

                outputarray(i, j) = TOOLdata

            Next j
        Next i
    End Sub
#End Region

#Region "--- 6) Add CAGR (Add growth rate)"


    ''' <summary>
    ''' Adds Compound Annual Growth Rate (CAGR) formula to cells based on user input.
    ''' </summary>
    Sub AddCAGR()
        Dim ProcedureName As String = "Add CAGR"
        Dim app As Excel.Application = Globals.ThisAddIn.Application

        Dim inputRng As Excel.Range = Nothing 'Selected Range with values
        Dim refList As New List(Of Integer) 'column numbers for all columns in the selection
        Dim inputAreaColList As New List(Of Integer)
        Dim areaColCountList As New List(Of Integer) ' number of columns of each selected area
        Dim inputAreaRowList As New List(Of Integer)
        Dim firstRow, lastRow, firstCol, lastCol As Integer
        Dim months_increment As Long
        Dim cellCount As Integer = 0
        Dim outputRng3 As Excel.Range ' Range to output the CAGR formulas

        Try
            ' First check the type of selection
            inputRng = uInputSelection($"Option 1: Select two cells (start and end value) by using 'Ctrl'.{TwoLines()}Option 2: Select a contiguous range with multiple columns.",
                                       "Input Range", app)
            If inputRng Is Nothing Then Exit Sub
            firstCol = GetMinMaxOfNonContiguousRange(inputRng, MinMaxCase.MinColumn)
            firstRow = GetMinMaxOfNonContiguousRange(inputRng, MinMaxCase.MinRow)

            lastCol = GetMinMaxOfNonContiguousRange(inputRng, MinMaxCase.MaxColumn)
            lastRow = GetMinMaxOfNonContiguousRange(inputRng, MinMaxCase.MaxRow)


            Dim selectionType As String = String.Empty ' variable to hold the selection type
            Dim areacount As Integer = 0 ' to be helpful in the loop over the multiple areas
            Dim totRngRowsCount As Integer = inputRng.Rows.Count 'to determine the number of rows in the input range
            Dim totRngColCount As Integer = inputRng.Columns.Count
            Dim validtypeofSelection As Boolean = True


            For Each selectedArea In inputRng.Areas
                Dim tempCounter As Integer = 0
                For Each column In selectedArea.columns
                    refList.Add(column.column)
                    tempCounter = tempCounter + 1
                Next
                areaColCountList.Add(tempCounter)
                areacount = areacount + 1
                cellCount = selectedArea.Cells.Count + cellCount
                ' AndAlso binds tighter than OrElse. The selection is rejected if it has more than
                ' two areas, or two areas holding more than two cells in total.
                If areacount > 2 OrElse areacount = 2 AndAlso cellCount > 2 Then
                    validtypeofSelection = False
                    Exit For
                End If
            Next


            ' A single one-column area has no separate start and end columns.
            If Not validtypeofSelection OrElse areacount = 1 AndAlso totRngColCount = 1 Then
                ShowWarningBox("You must select either two non-contiguous cells or a single range with multiple columns.", "Invalid Selection", Nothing)
                Exit Sub
            End If

            ' Prompt for the number of months (period length)
            Dim defaultMonths As Integer = (lastCol - firstCol) * 12
            Dim months_userinput As Object
            If inputRng.Areas.Count > 2 Then
                months_userinput = 12
            Else
                months_userinput = app.InputBox("Specify the number of months between start and end period.", "Input: Number of Months", defaultMonths, Type:=1)
            End If
            ' InputBox returns False when the user cancels.
            If TypeOf months_userinput Is Boolean Then Exit Sub

            Dim limit As Object = app.InputBox($"Specify a threshold (e.g. 100 for 100%).{TwoLines()}Enter 0 or cancel for no threshold.",
                                     "Input: Threshold", "0", Type:=1)
            ' A cancelled threshold becomes 0, which means no cap.
            If limit = False Then limit = 0
            outputRng3 = uInputSelectionWithOutInitialRange("Select a range to add the CAGR formula.", "Output Range")
            If outputRng3 Is Nothing Then Exit Sub
            ' Same workbook, same worksheet?
            If SameWbSameWS(inputRng, outputRng3) = False Then
                ShowWarningBox("The output range must be on the same sheet as the input range.",
                    "Invalid Input", Nothing)
                Exit Sub
            End If

            outputRng3 = outputRng3.Cells(1, 1) ' adjust to the first cell

            ' Two cells in total, whether two single-cell areas or one two-cell area, take the
            ' two-cell path and produce a single formula.
            If cellCount = 2 Then
                selectionType = "Twocells"
                outputRng3 = outputRng3.Resize(1, 1)
            ElseIf areacount = 1 And totRngColCount > 1 Then  ' if it is one area
                selectionType = "OneArea"
                ' For one area refList.Count equals the area's column count, so the output is one
                ' column with one formula per input row.
                outputRng3 = outputRng3.Resize(totRngRowsCount, refList.Count - (totRngColCount - 1))
            Else
                ShowWarningBox($"You must either select:{Environment.NewLine}1.) Two cells (start and end value) by using 'Ctrl'.{Environment.NewLine}2.) A single range comprising multiple columns.{Environment.NewLine}3.) Two column ranges.", "Invalid Selection", Nothing)
                Exit Sub
            End If

            'Determine the period: whole years or months
            If months_userinput / 12 = Math.Floor(months_userinput / 12) Then
                months_increment = 1
                months_userinput = months_userinput / 12
            Else
                months_increment = 12
            End If

            Dim case_id As String = DetermineCase(inputRng, outputRng3)
            Dim outputRng3Row As Integer = outputRng3.Row
            Dim outputRng3Col As Integer = outputRng3.Column

            ' Apart from the two-cell case, the output must lie left or right of the input
            ' (Case1/Case2).
            If selectionType <> "Twocells" AndAlso Not (case_id = "Case1" Or case_id = "Case2") Then
                ShowWarningBox("You must select a range to the left or right of the input range.", "Invalid Selection", Nothing)
            Else
                ' Check if the output would intersect with the input.
                If app.Intersect(outputRng3, inputRng) IsNot Nothing Then
                    MessageBox.Show("The process cannot continue because the output range intersects with the input range.", ProcedureName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                Dim completeMsg As String = "Completed! The CAGR formula has been added."

                ' Process the cases
                If selectionType = "OneArea" Then
                    ProcessCases(selectionType, totRngRowsCount, refList, firstRow, firstCol, totRngColCount, limit, months_increment, months_userinput, outputRng3, Nothing)
                    completeMsg = "Completed! CAGR formulas have been added."
                ElseIf selectionType = "Twocells" Then
                    ProcessCases("Twocells", totRngRowsCount, refList, firstRow, firstCol, totRngColCount, limit, months_increment, months_userinput, outputRng3, inputRng)
                ElseIf selectionType = "Other" Then
                    ProcessCases(selectionType, totRngRowsCount, refList, firstRow, firstCol, totRngColCount, limit, months_increment, months_userinput, outputRng3, Nothing)
                End If

                ShowCompletedMessageBox(completeMsg, "Competed", Nothing)
            End If

        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Processes the cases for adding CAGR formulas based on the provided parameters.
    ''' </summary>
    ''' <param name="CaseID">The ID of the case (e.g., OneArea, Twocells, Other).</param>
    ''' <param name="rowCount">The total number of rows in the selected range.</param>
    ''' <param name="colList">List of column indices involved in the selection.</param>
    ''' <param name="firstRow">The index of the first row in the selected range.</param>
    ''' <param name="firstCol">The index of the first column in the selected range.</param>
    ''' <param name="colCount">The total number of columns in the selected range.</param>
    ''' <param name="limit">The maximum allowed growth rate percentage.</param>
    ''' <param name="Numerator">The numerator value in the CAGR formula.</param>
    ''' <param name="months">The period length used as the denominator of the CAGR exponent.</param>
    ''' <param name="outputRng3">Reference to the output range where CAGR formulas will be added.</param>
    ''' <param name="selectedRange">Optional parameter representing the selected range for "Twocells" case.</param>
    Public Sub ProcessCases(CaseID As String, rowCount As Integer, colList As List(Of Integer), firstRow As Integer, firstCol As Integer, colCount As Integer, limit As Double, Numerator As Integer, months As Integer, ByRef outputRng3 As Object, Optional selectedRange As Object = Nothing)
        ' Two-cell input needs a one-cell array. Other inputs need one row per input row.
        Dim rowNumber As Integer = If(CaseID = "Twocells", 0, rowCount - 1)
        Dim colNumber As Integer = If(CaseID = "OneArea", 0, If(CaseID = "Twocells", 0, colList.Count - 1))

        Dim outputarray(rowNumber, colNumber) As Object
        Dim formulaFirst As String, formulaSecond As String

        ' Case "Twocells"
        If CaseID = "Twocells" Then
            Dim processedRange As New List(Of String)()
            For Each area As Excel.Range In selectedRange.Areas
                For Each cell As Excel.Range In area.Cells
                    processedRange.Add(cell.Address())
                Next
            Next
            formulaFirst = processedRange(0)
            formulaSecond = processedRange(1)

            ' Address() returns absolute addresses, and the first cell in area order is taken as
            ' the start value. Example: $B$2 then $F$2 over 3 years gives ($F$2/$B$2)^(1/3)-1.
            outputarray(0, 0) = ConstructFormulaForTwoCells(formulaFirst, formulaSecond, limit, Numerator, months)
        Else
            ' Case 1 & 2 single area or in between areas
            For j = 0 To If(CaseID = "OneArea", 0, colList.Count - 2)
                For i1 = 0 To rowCount - 1
                    Dim i As Integer = i1 + firstRow
                    Dim cagrFormula As String = ConstructFormula(CaseID, j, i, colList, firstCol, colCount, limit, Numerator, months)
                    ' The array is indexed from 0, while i is the sheet row used inside the
                    ' formula.
                    outputarray(i1, j) = cagrFormula
                Next
            Next
        End If

        OutputFromArrayToRng(outputRng3, outputarray, True)
        ApplyCustomFormat(Globals.ThisAddIn.activeProfileCustomFormats(3), outputRng3)
    End Sub

    ''' <summary>
    ''' Constructs the CAGR formula for two cells.
    ''' </summary>
    '''<param name="firstcell">The address of the first cell.</param>
    '''<param name="secondcell">The address of the second cell.</param>
    '''<param name="limit">The maximum allowed growth rate percentage.</param>
    '''<param name="Numerator">The numerator value in the CAGR formula.</param>
    '''<param name="months">The period length used as the denominator of the CAGR exponent.</param>
    '''<returns>The constructed CAGR formula.</returns>
    Private Function ConstructFormulaForTwoCells(firstcell As String, secondcell As String, limit As Double, Numerator As Integer, months As Integer) As String
        Dim formula As String
        Dim ifErrorText As String = GetIfErrorText()

        If limit <> 0 Then
            ' With a limit set, a rate below -limit% shows the text "<(limit)%" and one above
            ' +limit% shows ">limit%" instead of a number. Example: limit 100 gives "<(100)%" and
            ' ">100%".
            formula = "=IFERROR(IF(((" & secondcell & "/" & firstcell & ")^(" & Numerator & "/" & months & ")-1) < " & (-limit) & "%, ""<(" & limit & ")%"", IF(((" & secondcell & "/" & firstcell & ")^(" & Numerator & "/" & months & ")-1) > " & limit & "%, "">" & limit & "%"", (" & secondcell & "/" & firstcell & ")^(" & Numerator & "/" & months & ")-1)), " & ifErrorText & ")"
        Else
            formula = "=IFERROR((" & secondcell & "/" & firstcell & ")^(" & Numerator & "/" & months & ")-1," & ifErrorText & ")"
        End If

        Return formula
    End Function

    ''' <summary>
    ''' Constructs the CAGR formula for a specific case.
    ''' </summary>
    '''<param name="CaseID">The ID of the case.</param>
    '''<param name="j">The column index in the input range.</param>
    '''<param name="rowIdx">The row index in the input range.</param>
    '''<param name="colList">List of column indices involved in the selection.</param>
    '''<param name="firstCol">The index of the first column in the selected range.</param>
    '''<param name="colCount">The total number of columns in the selected range.</param>
    '''<param name="limit">The maximum allowed growth rate percentage.</param>
    '''<param name="Numerator">The numerator value in the CAGR formula.</param>
    '''<param name="months">The period length used as the denominator of the CAGR exponent.</param>
    '''<returns>The constructed CAGR formula.</returns>
    Private Function ConstructFormula(CaseID As String, j As Integer, rowIdx As Integer, colList As List(Of Integer), firstCol As Integer, colCount As Integer, limit As Double, Numerator As Integer, months As Integer) As String
        Dim cagrFormula As String = ""
        If CaseID = "OneArea" Then
            ' OneArea divides the last column of the range by its first on each row. Example:
            ' B5:F5 gives $F5/$B5.
            cagrFormula = BuildFormula(firstCol + colCount - 1, colList(j), rowIdx, limit, Numerator, months, True)
        ElseIf CaseID = "Other" Then
            cagrFormula = BuildFormula(colList(j + 1), colList(j), rowIdx, limit, Numerator, months, False)
        End If
        Return cagrFormula
    End Function

    ''' <summary>
    ''' Builds the formula for adding CAGR.
    ''' </summary>
    '''<param name="column1">The column index for the first cell.</param>
    '''<param name="column2">The column index for the second cell.</param>
    '''<param name="rowIdx">The row index in the input range.</param>
    '''<param name="limit">The maximum allowed growth rate percentage.</param>
    '''<param name="Numerator">The numerator value in the CAGR formula.</param>
    '''<param name="months">The period length used as the denominator of the CAGR exponent.</param>
    '''<param name="isOneArea">Boolean indicating whether it's for the "OneArea" case.</param>
    '''<returns>The formula for adding CAGR.</returns>
    Private Function BuildFormula(column1 As Integer, column2 As Integer, rowIdx As Integer, limit As Double, Numerator As Integer, months As Integer, isOneArea As Boolean) As String
        Dim cagrFormula As String
        Dim bCol As String = Z07_Functions_Conversions.colNumbToLet(column1)
        Dim aCol As String = Z07_Functions_Conversions.colNumbToLet(column2)
        Dim ifErrorText As String = GetIfErrorText()

        If limit <> 0 Then
            ' Columns are fixed with "$" and rows stay relative, so the formulas can be copied
            ' down.
            cagrFormula = "=IFERROR(If((($" & bCol & rowIdx & "/$" & aCol & rowIdx & ")^(" & Numerator & "/" & months & ")-1) < " & (-limit) & "%, ""<(" & limit & ")%"", IF((($" & bCol & rowIdx & "/$" & aCol & rowIdx & ")^(" & Numerator & "/" & months & ")-1) > " & limit & "%, "">" & limit & "%"", ($" & bCol & rowIdx & "/$" & aCol & rowIdx & ")^(" & Numerator & "/" & months & ")-1))," & ifErrorText & ")"
        Else
            cagrFormula = "=IFERROR((($" & bCol & rowIdx & "/$" & aCol & rowIdx & ")^(" & Numerator & "/" & months & ")-1)," & ifErrorText & ")"
        End If

        Return cagrFormula
    End Function


#End Region

#Region "--- 7) Add percent total"

    ''' <summary>
    ''' Adds percentage of total formulas to selected cells based on the numerator and denominator ranges.
    ''' </summary>
    Public Sub AddPercentTotal()
        Dim app As Excel.Application = Globals.ThisAddIn.Application
        Dim ws1 As Excel.Worksheet = app.ActiveSheet 'activesheet
        Dim numeratorRange As Excel.Range = Nothing
        Dim denominatorRowIdx As Integer
        Dim outputRange As Excel.Range = Nothing

        ' First select the Range to add the formulas to
        numeratorRange = uInputSelection("Select range with the values to be shown as percentage of total.",
                                         "Input Range: Numerators", Globals.ThisAddIn.Application)
        Try
            If numeratorRange Is Nothing Then Exit Sub
            ' Get Denominators
            Dim firstRowOfSelectionSet As Excel.Range =
                    numeratorRange.Rows(numeratorRange.Rows.Count) 'last row of the selected range
            Dim denominatorSet = app.InputBox("Select row with the totals/denominator items.",
                                             "Input Range: Denominators", firstRowOfSelectionSet.Address(),
                                              Type:=8)
            ' With Type:=8 the InputBox returns a Range, or False on cancel.
            If denominatorSet Is Nothing OrElse TypeOf denominatorSet Is Boolean Then Exit Sub
            ' Only the row of the denominator selection is used; the columns come from the
            ' numerators.
            denominatorRowIdx = denominatorSet.Row

            ' ask to output range
            Dim Output As Object = uInputSelectionWithOutInitialRange("Select range to add the percentage of total formulas.",
                                                                "Output Range")
            If TypeOf Output Is Boolean Then Exit Sub
            outputRange = Output

            If outputRange Is Nothing Then Exit Sub
            ' Same workbook, same worksheet?
            If Not SameWbSameWS(numeratorRange, outputRange) Then
                ShowWarningBox("The output range must be on the same sheet as the input range.",
                               "Invalid Selection", Nothing)
                Exit Sub
            End If


            outputRange = outputRange.Cells(1, 1)  ' adjust to the first cell

            ' Collect the top left indices of the output data
            Dim firstRowInd As Integer = outputRange.Row
            Dim firstColInd As Integer = outputRange.Column
            Dim case_Dict As New Dictionary(Of Integer, Integer)
            Dim case_Id As String = DetermineCase(numeratorRange, outputRange)

            ' Populate case_Dict to later select the cell row/column that corresponds to each area.
            case_Dict = GetUniqueIndexes(numeratorRange, If(case_Id = "Case2" OrElse case_Id = "Case1", "Column", "Row"))


            ' Check if user did a post selection ctrl.
            If case_Id = "None" Then
                SelectPlusSign(numeratorRange)
                Exit Sub
            End If

            ' Building the individual outputarray for each area

            For Each selectedArea As Object In numeratorRange.Areas
                ' One output block is built per area, sized like that area.
                Dim resOutputRange = outputRange.Resize(selectedArea.Rows.Count, selectedArea.Columns.Count)
                Dim columnIndexList As New List(Of Integer)

                ' Position the resOutputRange relative to the selected area
                If case_Id = "Case2" Then
                    ' Offsetting by the area's row minus the output's row puts the results on the
                    ' same rows as the area, whatever row the user picked. Only the column shift
                    ' comes from case_Dict.
                    resOutputRange = resOutputRange.Offset((selectedArea.Row - firstRowInd),
                                                           case_Dict(selectedArea.Column) - 1)
                ElseIf case_Id = "Case3" Then
                    ' This mirrors the column cases: the output keeps the area's columns, and only
                    ' the row shift comes from case_Dict.
                    resOutputRange = resOutputRange.Offset(case_Dict(selectedArea.Row) - 1,
                                                           (selectedArea.Column - firstColInd))
                ElseIf case_Id = "Case1" Then
                    resOutputRange = resOutputRange.Offset((selectedArea.Row - firstRowInd),
                                                           case_Dict(selectedArea.Column) - 1)
                ElseIf case_Id = "Case4" Then
                    resOutputRange = resOutputRange.Offset(case_Dict(selectedArea.Row) - 1,
                                                           (selectedArea.Column - firstColInd))

                End If

                For Each column In selectedArea.Columns
                    columnIndexList.Add(column.Column)
                Next


                Dim outputArray(selectedArea.Rows.Count - 1, columnIndexList.Count - 1) As Object

                For b = 0 To columnIndexList.Count - 1
                    For j As Integer = 0 To selectedArea.Rows.Count - 1
                        Dim i As Integer = j + selectedArea.Row
                        Dim letter As String = Z07_Functions_Conversions.colNumbToLet(columnIndexList(b))
                        ' The numerator is fully relative, while the denominator fixes only the
                        ' row, so each column divides by its own total. Example: column B, row 5,
                        ' totals in row 20 gives "=B5/B$20".
                        Dim formulastring As String = "=" & letter & CStr(i) & "/" & letter & "$" & CStr(denominatorRowIdx)
                        outputArray(j, b) = formulastring
                    Next
                Next
                ' Output the created array
                OutputFromArrayToRng(resOutputRange, outputArray, True)
                ApplyCustomFormat(Globals.ThisAddIn.activeProfileCustomFormats(3), resOutputRange)


                ReleaseComObjects(resOutputRange) ' Clean up to release the Com Objects.
            Next

            ReleaseComObjects(outputRange) ' Clean up to release the Com Objects.

            Dim completeMsg As String = "Completed"
            ShowCompletedMessageBox("Completed! Formulas have been added.", completeMsg, Nothing)
        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(numeratorRange)
            ReleaseComObjects(ws1)
            ReleaseComStuff()
        End Try

    End Sub


#End Region

#Region "--- 8) Sum"

    Sub CreateSum()

        Dim inputWb As Excel.Workbook = Nothing
        Dim inputWs As Excel.Worksheet = Nothing
        Dim inputRng2 As Excel.Range = Nothing
        Dim outputRng2 As Excel.Range = Nothing
        Dim iCache As Excel.Range = Nothing
        Dim outputWb As Excel.Workbook = Nothing
        Dim outputWs As Excel.Worksheet = Nothing
        Dim sheetReferenceCase As ReferenceCase
        Dim formula As String = ""


        Try
            Dim app As Excel.Application = Globals.ThisAddIn.Application
            ' The current selection is the input. If it is not a range, the assignment throws and
            ' the error box is shown.
            inputRng2 = app.Selection
            inputWs = inputRng2.Worksheet
            inputWb = inputWs.Parent

            Dim output = app.InputBox("Select cell to insert the SUM function.",
                                      "Output Range", Type:=8)
            ' With Type:=8 the InputBox returns a Range, or False on cancel.
            If TypeOf output Is Boolean Then Exit Sub
            outputRng2 = output
            outputWs = outputRng2.Worksheet
            outputWb = outputWs.Parent
            ' The reference prefix depends on whether output and input share a workbook and sheet,
            ' compared by name.
            sheetReferenceCase = DetermineReferenceCase(outputWb.Name, outputWs.Name, inputWb.Name, inputWs.Name)

            For Each iCache In inputRng2.Areas
                ' Address(0, 0) gives relative references such as A1:B3, and each area is followed
                ' by a comma.
                formula = formula & CreateCellReferenceByCase(sheetReferenceCase, inputWb.Name, inputWs.Name, iCache.Address(0, 0)) & ","
                ReleaseComObjects(iCache)
            Next
            ' This removes the trailing comma.
            formula = "=sum(" & formula.Substring(0, formula.Length - 1) & ")"
            ' 8192 characters is Excel's maximum formula length.
            If formula.Length <= 8192 Then
                SelectRange2(outputRng2)
                WriteToFormulaOrFormula2(formula, outputRng2)
            Else
                ShowWarningBox("Formula cannot be generated as the resulting formula would be too long.", "Invalid Selection", Nothing)
            End If

        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(outputRng2)
            ReleaseComObjects(outputWs)
            ReleaseComObjects(outputWb)
            ReleaseComObjects(inputRng2)
            ReleaseComObjects(iCache)
            ReleaseComObjects(inputWs)
            ReleaseComObjects(inputWb)

        End Try
    End Sub
#End Region

#Region "--- 10) Add IfError / 11) Remove IfError"

    Sub AddIfError()
        Dim selectedRange As Excel.Range
        selectedRange = Project_Sloth.GetSelectedRange(Globals.ThisAddIn.Application)

        Dim invalidAreas As New List(Of String)()
        ProcessSelectedRange(selectedRange, invalidAreas, AddressOf WrapFormulaWithErrorHandling)
        HandleInvalidAreas(invalidAreas, selectedRange.Areas.Count, "Add IfError")
        Project_Sloth.ReleaseComStuff()
    End Sub

    Sub RemoveIfError()
        Dim selectedRange As Excel.Range
        selectedRange = Project_Sloth.GetSelectedRange(Globals.ThisAddIn.Application)

        Dim invalidAreas As New List(Of String)()
        ProcessSelectedRange(selectedRange, invalidAreas, AddressOf RemoveIfErrorFunction)
        HandleInvalidAreas(invalidAreas, selectedRange.Areas.Count, "Remove IfError")
        Project_Sloth.ReleaseComStuff()
    End Sub

    Private Sub ProcessSelectedRange(selectedRange As Excel.Range, invalidAreas As List(Of String), processCell As Func(Of Object, Tuple(Of Object, Boolean)))
        For Each area As Excel.Range In selectedRange.Areas
            ' Each area is handled on its own. A failing area is recorded by its address and does
            ' not stop the others.
            Try
                ProcessArea(area, processCell)
            Catch ex As Exception
                invalidAreas.Add(area.Address(0, 0))
            Finally
                ReleaseComObjects(area)
                ReleaseComStuff()
            End Try
        Next
    End Sub


    Private Sub ProcessArea(area As Excel.Range, processCell As Func(Of Object, Tuple(Of Object, Boolean)))
        area = GetRangeWithValues(area, "*")
        Dim areaValues As Object = GetValuesArrayFromArea(area, True)
        Dim anyChanges As Boolean = False

        For i As Integer = 0 To areaValues.GetLength(0) - 1
            For j As Integer = 0 To areaValues.GetLength(1) - 1
                ' Item2 says whether Item1 replaces the cell; unchanged cells keep the value that
                ' was read.
                Dim processResult = processCell.Invoke(areaValues(i, j))
                If processResult.Item2 Then
                    areaValues(i, j) = processResult.Item1
                    anyChanges = True
                End If
            Next
        Next

        ' The area is written back only if some cell changed, and then as one whole array.
        If anyChanges Then
            OutputFromArrayToRng(area, areaValues, True)
        End If

    End Sub

    Private Function WrapFormulaWithErrorHandling(cellValue As Object) As Tuple(Of Object, Boolean)
        If cellValue Is Nothing OrElse String.IsNullOrEmpty(cellValue.ToString()) Then
            Return Tuple.Create(Of Object, Boolean)(cellValue, False)
        End If
        Dim cellFormula As String = cellValue.ToString()
        ' Constants are skipped, and so is any formula that already contains IFERROR in any case,
        ' so running the tool twice does not wrap twice. Not binds tighter than Or.
        If Not cellFormula.StartsWith("=") Or cellFormula.ToUpper().Contains("IFERROR") Then
            Return Tuple.Create(Of Object, Boolean)(cellFormula, False)
        End If
        Dim errorText As String = GetIfErrorText()

        ' The leading "=" is dropped and the rest wrapped. Example: "=A1/B1" with term 0 becomes
        ' "=IFERROR(A1/B1,0)".
        Dim modifiedFormula As String = $"=IFERROR({cellFormula.Substring(1)},{errorText})"

        Return Tuple.Create(Of Object, Boolean)(modifiedFormula, True)
    End Function

    Public Function GetIfErrorText() As String
        Dim profIfErrorText As String = Globals.ThisAddIn.activeProfileOtherSettings.ifErrorTerm
        Dim testNumber As Integer = 0

        ' Whole numbers go into the formula bare. Anything else, including decimals such as 0.5,
        ' is put in double quotes as a text literal.
        If Not Integer.TryParse(profIfErrorText, testNumber) Then
            Return $"""{profIfErrorText}"""
        End If
        Return profIfErrorText
    End Function


    Private Sub HandleInvalidAreas(invalidAreas As List(Of String), totalAreaCount As Integer, toolTitle As String)
        If invalidAreas.Count <= 0 Then
            Return
        End If
        ' If every area failed, a general message is shown; otherwise the message reports a
        ' partial failure.
        Dim warningMsg As String = If(invalidAreas.Count = totalAreaCount, "Something went wrong.", "The tool could not be applied on some ranges.")
        ShowWarningBox(warningMsg, toolTitle, Nothing)
    End Sub

    ''' <summary>
    ''' Returns the formula with its leftmost IFERROR(value, fallback) reduced to value. Item2 is
    ''' False when nothing was changed.
    ''' </summary>
    Private Function RemoveIfErrorFunction(formulaText As String) As Tuple(Of Object, Boolean)
        Dim modifiedFormula As String = formulaText

        ' The search is ordinal and so case-sensitive: only the upper-case text "IFERROR(" is
        ' found.
        While modifiedFormula.IndexOf("IFERROR(", StringComparison.Ordinal) + 1 > 0
            Dim currentFormula As String = modifiedFormula
            ' start is the 1-based position of the "I" in "IFERROR". Its "(" is therefore at
            ' 0-based index start + 6, and the scan below begins just after it.
            Dim start As Integer = currentFormula.IndexOf("IFERROR", StringComparison.Ordinal) + 1
            If start <= 0 Then
                Exit While
            End If

            Dim i As Integer = 1
            Dim counter As Integer = 1

            ' counter starts at 1 for the opening bracket of IFERROR, and the loop stops at the
            ' matching ")". i ends one past that bracket. With unbalanced brackets Substring reads
            ' past the end and throws, and ProcessSelectedRange then records the area as invalid.
            While counter > 0
                Dim firstCaracter As String = currentFormula.Substring((start + 7) + i - 1, 1)
                If firstCaracter = "(" Then
                    counter += 1
                ElseIf firstCaracter = ")" Then
                    counter -= 1
                End If
                i += 1
            End While

            ' argument is the text between the IFERROR brackets. Example: "=IFERROR(A1,0)" gives
            ' start = 2, i = 6 and argument "A1,0".
            Dim argument As String = currentFormula.Substring(start + 8 - 1, i - 2)
            Dim firstCommaIndex As Integer = -1
            Dim parenthesesCounter As Integer = 0

            For j As Integer = 0 To argument.Length - 1
                Dim currentChar As String = argument.Substring(j, 1)
                If currentChar = "(" Then
                    parenthesesCounter += 1
                ElseIf currentChar = ")" Then
                    parenthesesCounter -= 1
                ElseIf currentChar = "," AndAlso parenthesesCounter = 0 Then
                    ' Only a comma at bracket depth 0 separates the value from the fallback, so
                    ' commas inside nested calls are passed over. firstCommaIndex is 1-based: for
                    ' "A1,0" it is 3.
                    firstCommaIndex = j + 1
                    Exit For
                End If
            Next

            ' An IFERROR with no top-level comma is left as it was and reported as unchanged.
            If firstCommaIndex = -1 Then
                Return Tuple.Create(Of Object, Boolean)(formulaText, False)
            End If

            Dim valueIfNoError As String = argument.Substring(0, firstCommaIndex - 1)

            ' The whole IFERROR(...) call is replaced by its first argument, so "=IFERROR(A1,0)"
            ' becomes "=A1".
            currentFormula = currentFormula.Substring(0, start - 1) & valueIfNoError & currentFormula.Substring((start + i) + 7 - 1)

            modifiedFormula = currentFormula
            ' The function returns after the first match, so one call unwraps only the leftmost
            ' IFERROR. Any later or nested ones stay in place.
            Return Tuple.Create(Of Object, Boolean)(modifiedFormula, True)
        End While
        Return Tuple.Create(Of Object, Boolean)(modifiedFormula, False)
    End Function

#End Region

End Module
