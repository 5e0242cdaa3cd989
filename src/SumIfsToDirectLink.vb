' Rewrites each SUMIFS call in a cell formula as a direct link to the cells it would add up. The
' call's arguments are split and each criterion is evaluated and stripped of its comparison
' operator. The sum and criteria ranges are cut to their used length, and the cells that pass
' every criterion become one reference or a sum(...) of references. ProcessSumFunction finds the
' calls in one entry of a formula array and hands each argument list to SumIfsToDirectLinkMain,
' which uses FindCellsInSumIfs and, through it, AllCriteriaMatch. Option Compare Text makes the
' string comparisons written with = or < in this module ignore case.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Module SumIfsToDirectLink
    ''' <summary>
    ''' Takes the text between the parentheses of one SUMIFS call and returns what replaces the
    ''' whole call, without a leading "=". It keeps the call as SUMIFS(...) when a criterion
    ''' evaluates to a multi-cell range, when no cell matches, or when 256 or more cells match. Only
    ''' the last of these adds to ctTooLong, and only a real replacement adds to ct.
    ''' </summary>
    Public Function SumIfsToDirectLinkMain(firstcell As Excel.Range, ByRef ct As Integer, formula As String, ByRef ctTooLong As Integer) As String

        ' The active sheet is compared at the end with the sum range's sheet and workbook to
        ' choose how much prefix each reference needs.
        Dim targetSheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        Dim newRangeList As String = ""
        Dim namesList As New List(Of String)
        Dim paramList As New List(Of String)
        Dim part As String = ""
        ' ins and app track whether the scan is inside a double-quoted string or a single-quoted
        ' sheet name, so a comma in 'Q1, Q2'!A:A or in ",x" does not split an argument.
        Dim ins As Boolean = False
        Dim app As Boolean = False

        For Each chr As Char In formula
            If chr = """"c Then
                ins = Not ins
            ElseIf chr = "'"c Then
                app = Not app
            End If

            If chr = ","c AndAlso Not ins AndAlso Not app Then
                paramList.Add(part.Trim())
                part = ""
            Else
                part &= chr
            End If
        Next

        ' The last argument has no comma after it, so it is added once the loop ends.
        paramList.Add(part.Trim())

        'here comes a check if there are named ranges and their address is needed
        'we look only on the params without text elements
        For compDex As Integer = 0 To 0
            Dim nameAddList As New List(Of String)
            ' Only the sum range (index 0) goes through FindCellReferences with the add-in's
            ' names, and the first item returned replaces it; criteria ranges are resolved further
            ' down.
            nameAddList = FindCellReferences(paramList(compDex), Globals.ThisAddIn.namesList)
            paramList(compDex) = nameAddList(0)
        Next

        Dim sumRangeStr As String = paramList(0)

        Dim critRangesStr As New List(Of String)
        Dim critValsStr As New List(Of String)

        Dim evalCases As New List(Of EvaluationCase)

        ' After the sum range, the arguments come in pairs: a criteria range at an odd index and
        ' its criterion right after it, so each range needs its criterion to follow.
        For prmDex As Integer = 1 To paramList.Count - 1 Step 2
            critRangesStr.Add(paramList(prmDex))

            ' The criterion is evaluated as a formula, so a quoted string, a cell reference or an
            ' expression such as ">"&B1 yields its plain value, for example ">5".
            Dim valueString As String = "=" & paramList(prmDex + 1)
            Dim valueStr As String = "0" 'only need more in the end, because of "<>","" and "<>0"
            Dim val As Object
            ' Application.Evaluate accepts at most 255 characters, so a longer criterion is
            ' written into firstcell, its Value2 is read, and the cell's own formula is put back.
            If valueString.Length < 255 Then
                val = Globals.ThisAddIn.Application.Evaluate(valueString)
            Else
                Dim tempString As String = firstcell.Formula
                WriteToFormulaOrFormula2(valueString, firstcell)
                val = firstcell.Value2
                WriteToFormulaOrFormula2(tempString, firstcell) 'clear the cell
            End If

            ' A bare reference can come back as a Range; a multi-cell one holds a 2-D array of
            ' values that cannot serve as one criterion, so the call is kept.
            If TypeOf val Is Excel.Range Then

                If TypeOf val.value Is Object(,) Then
                    Return "SUMIFS(" & formula & ")"
                Else
                    valueStr = val.value
                End If

            Else
                valueStr = val.ToString
            End If

            If valueStr = "" Then
                valueStr = "0"
            End If

            ' Each criterion has its own operator case; one without an operator is EqualTo.
            Dim i As Integer = 0
            ' i is an Integer passed to a ByRef String parameter, so the chosen index comes back
            ' converted to Integer. valueStr loses its operator: "<>5" gives i = 3 and "5".
            HasMathOperatorAtStart(i, valueStr)
            evalCases.Add(i)

            critValsStr.Add(valueStr)

        Next

        ' Convert string lists to range lists
        Dim critRanges As New List(Of Excel.Range)
        Dim sumRange As Excel.Range = Nothing

        For sumDex As Integer = 0 To 0
            Dim wbName As String = String.Empty
            Dim shtName As String = String.Empty
            Dim cellAddress As String = String.Empty
            ' An empty reference list means the text is a name rather than an address, so the
            ' name's range is looked up and its external address is split instead.
            Dim refList As List(Of String) = FindCellReferences(sumRangeStr, Nothing)
            SplitCellAddress(sumRangeStr, wbName, shtName, cellAddress)
            If refList.Count = 0 Then
                SplitCellAddress(GetRangeFromName(sumRangeStr, namesList).Address(0, 0, Excel.XlReferenceStyle.xlA1, True), wbName, shtName, cellAddress)
            End If
            ' TestAndProvideWB supplies the workbook found in the address, so the ranges may lie
            ' on other sheets or in other workbooks.
            sumRange = CType(TestAndProvideWB(wbName).Worksheets(shtName), Excel.Worksheet).Range(cellAddress)
        Next

        For critDex As Integer = 0 To critRangesStr.Count - 1
            Dim wbName As String = String.Empty
            Dim shtName As String = String.Empty
            Dim cellAddress As String = String.Empty
            SplitCellAddress(critRangesStr(critDex), wbName, shtName, cellAddress)
            If FindCellReferences(critRangesStr(critDex), Nothing).Count = 0 Then
                SplitCellAddress(GetRangeFromName(critRangesStr(critDex), namesList).Address(0, 0, Excel.XlReferenceStyle.xlA1, True), wbName, shtName, cellAddress)
            End If
            ' Criteria ranges keep their order, so index k still pairs with critValsStr(k) and
            ' evalCases(k).
            Dim critRange As Excel.Range = CType(TestAndProvideWB(wbName).Worksheets(shtName), Excel.Worksheet).Range(cellAddress)
            critRanges.Add(critRange)
        Next

        'Check if input range is a row or col, expand to accommodate
        'used range if it is, expand if the sumrange is a row range, something like B2, instead of a value one like B2:F5
        'we expand to the used range
        Dim sumRangeUsedRows As Integer = 2
        ' A range at least as tall as it is wide is handled as a column. The resized height runs
        ' from its first row to the last cell with a value; with no value, FindLastCellWithValue
        ' gives the first cell, so the height is 1.
        If sumRange.Rows.Count >= sumRange.Columns.Count Then 'Rows
            Dim tempRange As Excel.Range = FindLastCellWithValue(sumRange, "*")
            ' If no cell comes back, the height keeps its starting value of 2.
            If Not tempRange Is Nothing Then sumRangeUsedRows = tempRange.Row - sumRange.Row + 1
            sumRange = sumRange.Resize(sumRangeUsedRows, 1)
            ' Each criteria range is resized from its own top-left cell to the sum range's shape,
            ' so the values at position (i, j) line up. Example: with sum B2:B1000 and its last
            ' value in B50, the height is 49 and C2:C1000 becomes C2:C50.
            For rngDex As Integer = 0 To critRanges.Count - 1
                critRanges(rngDex) = critRanges(rngDex).Resize(sumRangeUsedRows, 1)
            Next
        Else 'Columns
            Dim tempRange As Excel.Range = FindLastCellWithValue(sumRange, "*")
            ' For a row the width is counted from columns: with sum C5:Z5 and its last value in
            ' H5, the width is 6.
            If Not tempRange Is Nothing Then sumRangeUsedRows = tempRange.Column - sumRange.Column + 1
            sumRange = sumRange.Resize(1, sumRangeUsedRows)
            For rngDex As Integer = 0 To critRanges.Count - 1
                critRanges(rngDex) = critRanges(rngDex).Resize(1, sumRangeUsedRows)
            Next
        End If

        Dim cellsInSumIfs As List(Of String) = FindCellsInSumIfs(sumRange, critRanges, critValsStr, evalCases)

        ' finally, prepare the DirectLinks
        Dim targetWs As String = sumRange.Worksheet.Name

        ' The reference case comes from the workbook and sheet names of the active sheet and the
        ' sum range.
        Dim refCase As ReferenceCase = DetermineReferenceCase(targetSheet.Parent.name, targetSheet.Name, sumRange.Worksheet.Parent.name, sumRange.Worksheet.Name)

        If cellsInSumIfs.Count > 0 Then
            ' Excel functions take at most 255 arguments. The check uses the unmerged count, so
            ' 255 or fewer matches fit in one sum(...) even when nothing merges.
            If cellsInSumIfs.Count < 256 Then
                Dim cellsInSumIfs2() As String = cellsInSumIfs.ToArray()

                If cellsInSumIfs.Count > 1 Then
                    ' Adjacent addresses are joined into ranges, such as B2, B3 and B4 into one,
                    ' to shorten the formula; empty entries are skipped below.
                    cellsInSumIfs2 = MergeContiguousAddresses(cellsInSumIfs2)
                End If

                For cellsInSumIfsCt As Integer = 0 To cellsInSumIfs2.Count - 1
                    If Not cellsInSumIfs2(cellsInSumIfsCt) = "" Then
                        newRangeList += CreateCellReferenceByCase(refCase, sumRange.Worksheet.Parent.name, sumRange.Worksheet.Name, cellsInSumIfs2(cellsInSumIfsCt)) & ","
                    End If
                Next

                ' The case is chosen on the unmerged count. One match becomes a bare reference,
                ' and several become sum(...) of the comma-joined references with the trailing
                ' comma removed.
                If cellsInSumIfs.Count = 1 Then
                    newRangeList = newRangeList.Substring(0, newRangeList.Length - 1) & ""
                Else
                    newRangeList = "sum(" & newRangeList.Substring(0, newRangeList.Length - 1) & ")"
                End If

                ct += 1
            Else
                ctTooLong += 1
                newRangeList = "SUMIFS(" & formula & ")"
            End If
        Else
            newRangeList = "SUMIFS(" & formula & ")"
        End If

        Return newRangeList
    End Function
    ''' <summary>
    ''' Rewrites formulaArray(i, j) in place, replacing each SUMIFS call from left to right with the
    ''' result of SumIfsToDirectLinkMain.
    ''' </summary>
    Public Sub ProcessSumFunction(firstcell As Excel.Range, ByRef formulaArray As Object, ByRef valueArray As Object, i As Integer, j As Integer, aApp As Excel.Application, ByRef ct As Integer, ByRef tooLongCt As Integer)
        Dim a As String = formulaArray(i, j)
        Dim b As String = valueArray(i, j)

        ' Process SUMIFS functions
        If a.Contains("SUMIFS(") Then
            Dim startIdx As Integer = 0
            ' Splitting on "SUMIFS" gives one more piece than there are calls, so the last pass
            ' finds nothing and changes nothing.
            For k As Long = 0 To CStr(a.Split(New String() {"SUMIFS"}, StringSplitOptions.None).Length - 1)

                Dim mystr As String = a

                Dim h As Integer = mystr.IndexOf("SUMIFS", startIdx)

                ' IndexOf is 0-based and gives -1 when nothing is found; adding 1 makes h 1-based,
                ' so h > 0 means a call was found.
                h += 1

                If h > 0 Then

                    Dim ct2 As Integer = 1
                    Dim prnth As Integer = 1 ' already in
                    While prnth > 0 'look for closing parenthesis(balance)
                        ' The word starts at index h - 1 and takes seven characters with its
                        ' parenthesis, so h + 6 is the first argument character. The loop runs
                        ' until the closing parenthesis balances the count.
                        Dim strChar As String = mystr.Substring(h + 6 + ct2 - 1, 1)
                        If strChar = "(" Then 'another opening
                            prnth += 1
                        ElseIf strChar = ")" Then 'closing
                            prnth -= 1
                        End If
                        ct2 = ct2 + 1
                    End While

                    ' On exit, ct2 - 1 characters have been read, the last being ")", so the
                    ' arguments are ct2 - 2 long. Example: in =SUMIFS(A:A,B:B,1), h is 2, reading
                    ' starts at index 8, ct2 ends at 11, and the arguments are the 9 characters
                    ' A:A,B:B,1.
                    Dim strcriteria As String = a.Substring(h + 7 - 1, ct2 - 2)

                    Dim newstr As String = SumIfsToDirectLinkMain(firstcell, ct, strcriteria, tooLongCt)

                    ' The h - 1 characters before the call and the text from index h + ct2 + 5 on,
                    ' just past ")", surround the replacement; in the example that is "=" and "".
                    mystr = mystr.Substring(0, h - 1) &
                    newstr & mystr.Substring(h + ct2 + 6 - 1)

                    a = mystr
                    ' The next search starts after the inserted text, so a call kept as
                    ' SUMIFS(...) is not found again and later calls are still reached.
                    startIdx = h - 1 + newstr.Length

                    ' Excel formulas are limited to 8192 characters. A longer result is not
                    ' written back and is counted, while later calls keep working on the longer
                    ' text.
                    If mystr.Length < 8192 Then
                        formulaArray(i, j) = mystr
                    Else
                        tooLongCt += 1
                    End If

                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the values of the sum range and of each criteria range into arrays once. It then walks
    ''' the sum range's positions and collects, in order, the relative A1 address of each position
    ''' where every criterion passes.
    ''' </summary>
    Public Function FindCellsInSumIfs(sumRange As Excel.Range, criteriaRanges As List(Of Excel.Range), criteriaValues As List(Of String), evalCase As List(Of EvaluationCase)) As List(Of String)
        Dim currentColName As String = colNumbToLet(sumRange.Column)
        Dim originalSumRange As Object = GetValuesArrayFromArea(sumRange, False)
        Dim currentRow As Integer = sumRange.Row
        Dim arraySizeX As Integer
        Dim arraySizeY As Integer
        Dim originalCriteriaRanges As New List(Of Object)
        For Each criteriaRange As Excel.Range In criteriaRanges
            Dim critArray As Object = GetValuesArrayFromArea(criteriaRange, False)
            originalCriteriaRanges.Add(critArray)
        Next
        Dim resultCells As New List(Of String)
        ' The bounds come from the sum array alone, so each criteria array must be at least as
        ' large; the resizing in SumIfsToDirectLinkMain gives them the same shape.
        arraySizeX = originalSumRange.GetLength(0)
        arraySizeY = originalSumRange.GetLength(1)

        ' Loop through the array and if all the critArrays match the critarrayValues, then add the cell to the string
        If sumRange.Rows.Count >= sumRange.Columns.Count Then 'Rows
            For i As Integer = 0 To arraySizeX - 1
                For j As Integer = 0 To arraySizeY - 1
                    If AllCriteriaMatch(i, j, originalCriteriaRanges, criteriaValues, evalCase) Then
                        ' In a column only i moves: column letter plus row sumRange.Row + i, so B
                        ' with start row 2 and i = 3 gives B5.
                        resultCells.Add(currentColName & CStr(currentRow + i))
                    End If
                Next
            Next
        Else 'Cols
            Dim currentRow1 As Integer = sumRange.Row
            Dim currentColName1 As Integer = sumRange.Column
            For i As Integer = 0 To arraySizeX - 1
                For j As Integer = 0 To arraySizeY - 1
                    If AllCriteriaMatch(i, j, originalCriteriaRanges, criteriaValues, evalCase) Then
                        ' In a row only j moves: column number sumRange.Column + j is turned into
                        ' letters and joined with the fixed row.
                        resultCells.Add(colNumbToLet(currentColName1 + j) & CStr(currentRow1))
                    End If
                Next
            Next
        End If

        Return resultCells
    End Function
    ''' <summary>
    ''' Returns False at the first criterion that fails at (rowIdx, colIdx) and True when all pass,
    ''' including when there are no criteria.
    ''' </summary>
    Private Function AllCriteriaMatch(rowIdx As Integer, colIdx As Integer, criteriaArray As List(Of Object), criteriaValues As List(Of String), evalCase As List(Of EvaluationCase)) As Boolean
        ' Now we have the value of the element. Convert the cell string and compare if the criteria value is met
        ' Check current value at array index [i, j] against criteria A criteria range value value.
        For i As Integer = 0 To criteriaArray.Count - 1
            Dim valueThisCell As Object = ""

            If Not criteriaArray(i)(rowIdx, colIdx) Is Nothing Then
                valueThisCell = criteriaArray(i)(rowIdx, colIdx).ToString
            End If
            Dim valueThisCriteria As Object = criteriaValues(i).ToString
            ' Two numbers are compared as numbers, so 100 > 15; anything else as text.
            Dim cellNumber, criteriaNumber As Double
            ' An empty cell is read as "", which does not parse, so it never equals a numeric
            ' criterion such as "0".
            If Double.TryParse(valueThisCell, cellNumber) AndAlso Double.TryParse(valueThisCriteria, criteriaNumber) Then
                valueThisCell = cellNumber
                valueThisCriteria = criteriaNumber
            End If

            ' Check the evaluation case for the criteria cell go through the enumerator and check

            Select Case evalCase(i)
                ' Text comparisons here ignore case under Option Compare Text, so "apple" equals
                ' "APPLE".
                Case EvaluationCase.EqualTo
                    If valueThisCriteria <> valueThisCell Then
                        Return False
                    End If
                Case EvaluationCase.GreaterThan
                    If valueThisCell <= valueThisCriteria Then
                        Return False
                    End If
                Case EvaluationCase.LessThan
                    If valueThisCell >= valueThisCriteria Then
                        Return False
                    End If
                Case EvaluationCase.NotEqualTo
                    If valueThisCriteria = valueThisCell Then
                        Return False
                    End If
                Case EvaluationCase.LessThanOrEqualTo
                    If valueThisCell > valueThisCriteria Then
                        Return False
                    End If
                Case EvaluationCase.GreatherThanorEqualTo
                    If valueThisCell < valueThisCriteria Then
                        Return False
                    End If
            End Select
        Next
        Return True
    End Function
    ''' <summary>
    ''' Picks the longest operator at the start of criteriaStr, strips it and sets evalCase to its
    ''' index. For "&gt;=5", both "&gt;" at 1 and "&gt;=" at 5 match; the longer wins, giving 5 and
    ''' "5". With no operator, both arguments stay as they were.
    ''' </summary>
    Public Sub HasMathOperatorAtStart(ByRef evalCase As String, ByRef criteriaStr As String)
        Dim operators() As String = {"=", ">", "<", "<>", "<=", ">=", "=<", "=>"}
        Dim matchIdx As Integer = -1

        For i As Integer = 0 To operators.Count - 1
            If criteriaStr.StartsWith(operators(i)) AndAlso (matchIdx < 0 OrElse operators(i).Length > operators(matchIdx).Length) Then
                matchIdx = i
            End If
        Next

        If matchIdx >= 0 Then
            criteriaStr = criteriaStr.Substring(operators(matchIdx).Length)
            ' Indices 6 and 7 are the reversed spellings of "<=" and ">=", so they take those
            ' cases, 4 and 5, keeping every case within 0 to 5.
            If matchIdx = 6 Then
                evalCase = 4
            ElseIf matchIdx = 7 Then
                evalCase = 5
            Else
                evalCase = matchIdx
            End If
        End If
    End Sub
End Module
