' Builds the formula text that replaces a converted PivotTable's values: SUMIFS or COUNTIFS over
' the pivot's source data, or IFERROR(GETPIVOTDATA(...)) over the pivot itself. Both generators
' fill the caller's 2D outputFormulas array one cell at a time. Row criteria point at label cells
' from column fColRef and row fRowRef onward. Column criteria point at the header rows that start
' at colCriteriaRng.Row. The SUMIFS path first resolves orgPt.SourceData to a range, then maps
' header names to source columns through PopulateSUMIFSList before it writes any formula. Option
' Compare Text makes every "=" string test below case-insensitive.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ConvertPivot
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable


#Region "PowerPivot Formulas"

#End Region


    ''' <summary>
    ''' Clears only the first cell whose whole text is "Row Labels" and the first whose whole text
    ''' is "Column Labels"; any error, such as a bad address, is swallowed silently.
    ''' </summary>
    Public Sub ClearRowAndColumnLabels(aWS As Excel.Worksheet, rngAddress As String)

        Try

            Dim rng As Excel.Range = aWS.Range(rngAddress)

            Dim cellToDelete As Excel.Range
            Dim firstCellFound As Excel.Range
            ' xlWhole keeps cells that merely contain the phrase, such as "Row Labels 2", from
            ' being cleared.
            cellToDelete = rng.Find("Row Labels", Type.Missing, Type.Missing, Excel.XlLookAt.xlWhole, Type.Missing, Excel.XlSearchDirection.xlNext, Type.Missing, Type.Missing, Type.Missing)
            If Not cellToDelete Is Nothing Then
                cellToDelete.ClearContents()
            End If

            firstCellFound = rng.Find("Column Labels", Type.Missing, Type.Missing, Excel.XlLookAt.xlWhole, Type.Missing, Excel.XlSearchDirection.xlNext, Type.Missing, Type.Missing, Type.Missing)
            If Not firstCellFound Is Nothing Then
                firstCellFound.ClearContents()
            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Each element of outputFormulas receives one formula string. On the early exit for external
    ''' source data, or on any exception, cells not yet reached keep their previous contents.
    ''' isCalcRow and isCalcCol run parallel to RowFieldList and ColFieldList by index.
    ''' </summary>
    Public Sub GenerateOutputFormulasSUMIFS(ByRef outputFormulas As Object,
                                            RowFieldList As List(Of String),
                                            ColFieldList As List(Of String),
                                            rowCriteriaRng As Excel.Range,
                                            colCriteriaRng As Excel.Range,
                                            pageRng As Excel.Range,
                                            firstDataCol As Integer,
                                            fColRef As Integer,
                                            fRowRef As Integer,
                                            caption As String,
                                            measuretype As Excel.XlConsolidationFunction,
                                            pagefieldList As Dictionary(Of String, String),
                                            isCalcRow As List(Of Boolean),
                                            isCalcCol As List(Of Boolean))

        Try

            ' Both values are last indexes, not counts: a 3-column rowCriteriaRng gives 2, so the
            ' row loop reads RowFieldList(0) through RowFieldList(2).
            Dim numRowLabels As Integer = rowCriteriaRng.Columns.Count - 1
            Dim numColLabels As Integer = colCriteriaRng.Rows.Count - 1

            Dim pageRngRow As Integer
            Dim pageRngCol As Integer

            ' Without a filter area both values stay 0; they are read only when pagefieldList has
            ' entries.
            If Not pageRng Is Nothing Then
                pageRngRow = pageRng.Row
                pageRngCol = pageRng.Column
            Else
                pageRngRow = 0
                pageRngCol = 0
            End If

            Dim colLabelStartRow As Integer = colCriteriaRng.Row
            Dim startDataCol As Integer = firstDataCol

            Dim dataRng As Excel.Range = Nothing
            Dim sourceData As String = String.Empty

            Try

                ' SourceData comes back as R1C1 text in the local language, so it is rewritten
                ' before ConvertFormula parses it.
                sourceData = CStr(orgPt.SourceData)
                sourceData = TransformLocalR1C1ToEnglish(sourceData)

                'A reference to another workbook contains "["; values will be hardcoded then.
                If sourceData.Contains("[") Then

                    Z10_Functions_FrontEnd_Messages.ShowWarningBox($"The source data for the PivotTable must be in the same workbook. Values will be hardcoded.{Z10_Functions_FrontEnd_Messages.TwoLines()}To use SUMIFS in the conversion, please copy the source data into this workbook.", "Invalid Input", Nothing)
                    ' Returning here leaves outputFormulas untouched.
                    Exit Sub

                End If

                ' Converts the R1C1 text to A1 and evaluates it into a Range; any failure,
                ' including the error text from TransformLocalR1C1ToEnglish, lands in the catch
                ' and clears dataRng.
                dataRng = CType(Globals.ThisAddIn.Application.Evaluate(Globals.ThisAddIn.Application.ConvertFormula(sourceData, Excel.XlReferenceStyle.xlR1C1, Excel.XlReferenceStyle.xlA1)), Excel.Range)

            Catch ex As Exception

                dataRng = Nothing

            End Try

            Try
                If dataRng Is Nothing Then
                    ' This fallback evaluates the raw SourceData. If it also fails, dataRng stays
                    ' Nothing, and the Resize call below raises an error that the outer handler
                    ' reports.
                    dataRng = CType(Globals.ThisAddIn.Application.Evaluate(orgPt.SourceData), Excel.Range)
                End If
            Catch ex As Exception
                'Do nothing
            End Try

            Dim sumIFSFormula As String

            'Define sumifs formula
            If measuretype = Excel.XlConsolidationFunction.xlCount Then
                sumIFSFormula = "=COUNTIFS("
            Else
                sumIFSFormula = "=SUMIFS("
            End If

            'Find row and column field headers in the source data
            'and create key value pairs (SUMIFS Header + $column) for each field
            Dim sumIFSRowCritList As New Dictionary(Of String, String)
            Dim sumRngAddress As String = String.Empty

            ' Takes the values of only the first row of the source range, which is treated as the
            ' header row.
            Dim HArray As Object = Z04_Functions_ArrayDictList.GetValuesArrayFromArea(dataRng.Resize(1, dataRng.Columns.Count), False)

            ' Each filter field whose name equals a header is mapped to that column of the source
            ' range, e.g. 'Data'!$C$2:$C$50. A header that appears twice makes Dictionary.Add
            ' throw, which ends the whole conversion in the outer catch.
            If pagefieldList.Count > 0 Then 'Add page field (Filters Area) to look dict if contains any values
                For po As Integer = 0 To pagefieldList.Count - 1
                    For HRow As Integer = 0 To HArray.getlength(0) - 1
                        For HCol As Integer = 0 To HArray.getlength(1) - 1

                            Dim searchTerm As String = pagefieldList.Keys(po)

                            If HArray(HRow, HCol) = searchTerm Then
                                sumIFSRowCritList.Add(HArray(HRow, HCol), "'" & dataRng.Worksheet.Name & "'!" & dataRng.Columns(HCol + 1).address)
                            End If

                        Next
                    Next
                Next

                ' The first column of the filter area holds field names, and the column to its
                ' right holds the selected items.
                Dim PageFieldArray As Object = Z04_Functions_ArrayDictList.GetValuesArrayFromArea(pageRng, False)

                'Fill out if a "All" is selected        
                For p As Integer = 0 To pagefieldList.Count - 1

                    Dim measureString As String = pagefieldList.Keys(p)

                    If pagefieldList(measureString) = "All" Then 'Fill cells with not equal
                        For PFRow As Integer = 0 To PageFieldArray.getlength(0) - 1
                            If PageFieldArray(PFRow, 0) = measureString Then
                                ' Overwrites the visible selection cell of an "All" filter with
                                ' "<>". As a criterion, "<>" matches non-blank cells.
                                pageRng.Resize(1, 1).Offset(PFRow, 1).Value2 = "<>"
                            End If
                        Next
                    End If

                Next

            End If


            'Add column values to look dict
            PopulateSUMIFSList(caption, dataRng, RowFieldList, HArray, sumIFSRowCritList, sumRngAddress, isCalcRow)

            'If the first iteration of population loop returned an empty array, then 
            'retry with the row above the source data as headers.
            If sumIFSRowCritList.Count = 0 Then

                ' Widens the range one row upward: source A2:D50 becomes A1:D50, so row 1 is read
                ' as the header row. If the source already starts in row 1, the Offset fails and
                ' the outer catch handles it.
                dataRng = dataRng.Offset(-1, 0).Resize(dataRng.Rows.Count + 1, dataRng.Columns.Count)
                HArray = Z04_Functions_ArrayDictList.GetValuesArrayFromArea(dataRng.Resize(1, dataRng.Columns.Count), False)

                If pagefieldList.Count > 0 Then 'Add page field (Filters Area) to look dict if contains any values
                    For po As Integer = 0 To pagefieldList.Count - 1
                        For HRow As Integer = 0 To HArray.getlength(0) - 1
                            For HCol As Integer = 0 To HArray.getlength(1) - 1

                                Dim searchTerm As String = pagefieldList.Keys(po)

                                If HArray(HRow, HCol) = searchTerm Then
                                    sumIFSRowCritList.Add(HArray(HRow, HCol), "'" & dataRng.Worksheet.Name & "'!" & dataRng.Columns(HCol + 1).address)
                                End If

                            Next
                        Next
                    Next
                End If

                'Add column values to look dict
                If RowFieldList.Count > 0 Then
                    PopulateSUMIFSList(caption, dataRng, RowFieldList, HArray, sumIFSRowCritList, sumRngAddress, isCalcRow)
                End If

                'Add row values to look dict
                If ColFieldList.Count > 0 Then
                    PopulateSUMIFSList(caption, dataRng, ColFieldList, HArray, sumIFSRowCritList, sumRngAddress, isCalcCol)
                End If

            Else
                'Add row values to look dict
                PopulateSUMIFSList(caption, dataRng, ColFieldList, HArray, sumIFSRowCritList, sumRngAddress, isCalcCol)
            End If

            'Counting formula needs no sum range
            If measuretype = Excel.XlConsolidationFunction.xlCount Then
                ' COUNTIFS starts straight with criteria pairs, so any sum range found above is
                ' dropped.
                sumIFSFormula = "=COUNTIFS("
            Else
                ' sumRngAddress holds the last header found inside the caption. For a caption such
                ' as "Sum of Amount", that is the Amount column.
                sumIFSFormula = sumIFSFormula & sumRngAddress & ","
            End If

            For outputRow As Integer = 0 To outputFormulas.GetLength(0) - 1
                For outputCol As Integer = 0 To outputFormulas.GetLength(1) - 1

                    'Page field criteria
                    Dim fieldCriteriaString As String = ""

                    If pagefieldList.Count > 0 Then
                        For pnum As Integer = 0 To pagefieldList.Count - 1
                            If Not pagefieldList.Values(pnum) = "All" Then
                                ' Pairs the source column with the absolute filter cell one column
                                ' right of pageRng, in row pageRngRow + pnum. For example, with
                                ' pageRng at B3, the second filter gives "$C$4". The order of
                                ' pagefieldList must match the order of the filter rows. A filter
                                ' header that was never found makes the dictionary lookup throw.
                                fieldCriteriaString = fieldCriteriaString & sumIFSRowCritList(pagefieldList.Keys(pnum)) & ",$" & Z07_Functions_Conversions.colNumbToLet((pageRngCol) + 1) & "$" & pageRngRow + pnum & ","
                            End If
                        Next
                    Else
                        fieldCriteriaString = String.Empty
                    End If

                    'Row field criteria
                    Dim rowFieldCriteriaString As String = ""

                    For rnum As Integer = 0 To numRowLabels
                        If sumIFSRowCritList.ContainsKey(RowFieldList(rnum)) Then
                            ' The column is absolute and the row is relative. With fColRef 2,
                            ' fRowRef 10, rnum 1 and outputRow 3, the criterion is "$C13". Row
                            ' fields without a matched header, such as calculated fields, are
                            ' skipped.
                            rowFieldCriteriaString = rowFieldCriteriaString & sumIFSRowCritList(RowFieldList(rnum)) & ",$" & Z07_Functions_Conversions.colNumbToLet(fColRef + rnum) & fRowRef + outputRow & ","
                        End If
                    Next
                    ' Drops the trailing comma. If no row criterion was added the string is empty,
                    ' Substring(0, -1) throws, and the outer handler falls back to hardcoded
                    ' values.
                    rowFieldCriteriaString = rowFieldCriteriaString.Substring(0, rowFieldCriteriaString.Length - 1)

                    'Column field criteria
                    Dim colFieldCriteriaString As String = ","

                    If ColFieldList.Count > 0 Then
                        For cnum As Integer = 0 To numColLabels
                            If sumIFSRowCritList.ContainsKey(ColFieldList(cnum)) Then
                                ' The row is absolute and the column is relative. With
                                ' startDataCol 5, outputCol 2, colLabelStartRow 4 and cnum 0, the
                                ' criterion is "G$4".
                                colFieldCriteriaString = String.Format("{0}{1},{2}${3},", colFieldCriteriaString, sumIFSRowCritList(ColFieldList(cnum)), Z07_Functions_Conversions.colNumbToLet(startDataCol + outputCol), colLabelStartRow + cnum)
                            End If
                        Next
                        colFieldCriteriaString = colFieldCriteriaString.Substring(0, colFieldCriteriaString.Length - 1)
                    Else
                        colFieldCriteriaString = String.Empty
                    End If

                    'Create the sumifs formula and add to the output list
                    outputFormulas(outputRow, outputCol) = String.Format("{0}{1}{2}{3})", sumIFSFormula, fieldCriteriaString, rowFieldCriteriaString, colFieldCriteriaString)

                Next
            Next

        Catch ex As Exception

            ' Shows the general error details first, then tells the user the values stay
            ' hardcoded.
            Z10_Functions_FrontEnd_Messages.GeneralErrorBox(ex)
            Z10_Functions_FrontEnd_Messages.ShowWarningBox("Values could not be converted to SUMIFS formulas. Values will be hardcoded instead.", "SUMIFS Conversion Not Possible", Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Rewrites the part after the last "!" so that each of the two cell references uses R and C as
    ''' its row and column letters. For example, "X2Y1:X50Y4" becomes "R2C1:R50C4". Text with no "!"
    ''' is returned unchanged. A reference without exactly one colon returns an error message
    ''' instead of an address, and that message later fails to evaluate.
    ''' </summary>
    Public Function TransformLocalR1C1ToEnglish(ByVal inputStr As String) As String

        Dim exclamationIndex As Integer = inputStr.LastIndexOf("!")
        If exclamationIndex = -1 Then
            Return inputStr
        End If

        Dim addressPart As String = inputStr.Substring(exclamationIndex + 1)
        Dim addressParts As String() = addressPart.Split(":"c)

        If addressParts.Length <> 2 Then
            Return "Invalid format: Colon missing or too many parts."
        End If

        Dim firstCellRef As String = ReplaceLetters(addressParts(0))
        Dim secondCellRef As String = ReplaceLetters(addressParts(1))

        Return inputStr.Substring(0, exclamationIndex + 1) & firstCellRef & ":" & secondCellRef

    End Function

    ''' <summary>
    ''' Replaces only the first and the last letter. "X2Y1" becomes "R2C1". A part with a single
    ''' letter ends up with "C", because the second replacement overwrites the first at the same
    ''' index.
    ''' </summary>
    Private Function ReplaceLetters(ByVal part As String) As String

        Dim firstLetterIndex As Integer = -1
        Dim lastLetterIndex As Integer = -1

        ' Find the first letter index in the part.
        For i As Integer = 0 To part.Length - 1
            If Char.IsLetter(part(i)) Then
                firstLetterIndex = i
                Exit For
            End If
        Next

        ' Find the last letter index in the part.
        For i As Integer = part.Length - 1 To 0 Step -1
            If Char.IsLetter(part(i)) Then
                lastLetterIndex = i
                Exit For
            End If
        Next


        If firstLetterIndex <> -1 Then
            part = part.Remove(firstLetterIndex, 1).Insert(firstLetterIndex, "R")
        End If

        If lastLetterIndex <> -1 Then
            part = part.Remove(lastLetterIndex, 1).Insert(lastLetterIndex, "C")
        End If

        Return part
    End Function

    ''' <summary>
    ''' For each listed field, scans every header. A header equal to a non-calculated field is added
    ''' as a criteria column. Otherwise, any header contained in the caption becomes the sum range,
    ''' and later matches overwrite earlier ones. Row and column lists share one dictionary, so a
    ''' field present in both makes Add throw into the caller's handler.
    ''' </summary>
    Private Sub PopulateSUMIFSList(caption As String,
                                   sourcerng As Excel.Range,
                                   colfieldlist As List(Of String),
                                   harray As Object,
                                   ByRef sumIFSRowCritList As Dictionary(Of String, String),
                                   ByRef sumRngAddress As String,
                                   isCalc As List(Of Boolean))

        For cnum As Integer = 0 To colfieldlist.Count - 1

            For HRow As Integer = 0 To harray.getlength(0) - 1
                For HCol As Integer = 0 To harray.getlength(1) - 1

                    ' The ElseIf means a header already matched as a criteria field is never also
                    ' taken as the sum range.
                    If harray(HRow, HCol) = colfieldlist(cnum) AndAlso Not (isCalc(cnum)) Then
                        sumIFSRowCritList.Add(harray(HRow, HCol), "'" & sourcerng.Worksheet.Name & "'!" & sourcerng.Columns(HCol + 1).address)
                    ElseIf caption.Contains(harray(HRow, HCol)) Then
                        sumRngAddress = "'" & sourcerng.Worksheet.Name & "'!" & sourcerng.Columns(HCol + 1).address
                    End If

                Next
            Next

        Next

    End Sub


#Region "Get Pivot Data"

    ''' <summary>
    ''' Builds IFERROR(GETPIVOTDATA("caption",'Sheet'!range, field, item, ...),0) for each output
    ''' cell. Field names come from the cells just above the label rows and columns, not from the
    ''' field lists. Label item values come from the label cells themselves.
    ''' </summary>
    Public Sub GenerateOutputFormulasGetPivot(orgPTRng As Excel.Range, ByRef outputFormulas As Object, RowFieldList As List(Of String), ColFieldList As List(Of String), rowCriteriaRng As Excel.Range, colCriteriaRng As Excel.Range, firstDataCol As Integer, fColRef As Integer, fRowRef As Integer, caption As String, prevIsolap As Boolean)

        Try

            Dim numRowLabels As Integer = rowCriteriaRng.Columns.Count - 1
            Dim numColLabels As Integer = colCriteriaRng.Rows.Count - 1

            Dim colLabelStartRow As Integer = colCriteriaRng.Row
            Dim startDataCol As Integer = firstDataCol

            ' Wraps the caption in double quotes so it becomes GETPIVOTDATA's data_field text
            ' argument.
            caption = """" & caption & """"

            Dim GETPIVOTDATAFormula As String = "=IFERROR(GETPIVOTDATA(" & caption & ",'" & orgPTRng.Worksheet.Name & "'!" & orgPTRng.Address & ","

            '************************************************************************************************************
            'Build the row and column field criteria for each output cell
            Dim PIVOTList As New Dictionary(Of String, String)
            Dim sumRngAddress As String = String.Empty

            For outputRow As Integer = 0 To outputFormulas.GetLength(0) - 1


                For outputCol As Integer = 0 To outputFormulas.GetLength(1) - 1

                    'Row field criteria
                    Dim rowFieldCriteriaString As String = ""

                    For rnum As Integer = 0 To numRowLabels
                        ' The field-name cell is fully absolute, one row above the first label
                        ' row; the item cell keeps only its column absolute. With fColRef 2,
                        ' fRowRef 10, rnum 0 and outputRow 0, the pair is "$B$9,$B10,".
                        rowFieldCriteriaString = rowFieldCriteriaString & "$" & Z07_Functions_Conversions.colNumbToLet(fColRef + rnum) & "$" & fRowRef - 1 & ",$" & Z07_Functions_Conversions.colNumbToLet(fColRef + rnum) & fRowRef + outputRow & ","
                    Next
                    rowFieldCriteriaString = rowFieldCriteriaString.Substring(0, rowFieldCriteriaString.Length - 1)

                    'Column field criteria
                    Dim colFieldCriteriaString As String = ","

                    If ColFieldList.Count > 0 Then
                        For cnum As Integer = 0 To numColLabels
                            ' Field names are read across the row above the column labels, moving
                            ' right by cnum. Items sit at column startDataCol + outputCol in the
                            ' label row for that field: cnum 0 with colLabelStartRow 4 gives
                            ' "$E$3,G$4," when startDataCol is 5 and outputCol is 2.
                            colFieldCriteriaString = String.Format("{0}${1}${2},{3}${4},", colFieldCriteriaString, Z07_Functions_Conversions.colNumbToLet(startDataCol + cnum), colLabelStartRow - 1, Z07_Functions_Conversions.colNumbToLet(startDataCol + outputCol), colLabelStartRow + cnum)
                        Next
                        colFieldCriteriaString = colFieldCriteriaString.Substring(0, colFieldCriteriaString.Length - 1)
                    Else
                        colFieldCriteriaString = String.Empty
                    End If

                    'Create the GETPIVOTDATA formula and add to the output list
                    outputFormulas(outputRow, outputCol) = String.Format("{0}{1}{2}),0)", GETPIVOTDATAFormula, rowFieldCriteriaString, colFieldCriteriaString)

                Next
            Next

        Catch ex As Exception

            ' Unlike the SUMIFS path, only the warning is shown here, without the error details.
            Z10_Functions_FrontEnd_Messages.ShowWarningBox("Values could not be converted to GETPIVOTDATA formulas. Values will be hardcoded instead.", "GETPIVOTDATA Not Possible", Nothing)

        End Try

    End Sub
#End Region


#Region "Input array"

    ''' <summary>
    ''' Flattens the first column of a zero-based 2D array into strings, and Nothing becomes "".
    ''' Zero rows produce a zero-length array.
    ''' </summary>
    Public Function TransformToArrayOfString(inputArray As Object(,)) As String()

        Dim rows As Integer = inputArray.GetLength(0)

        Dim result(rows - 1) As String
        For i As Integer = 0 To rows - 1
            result(i) = Convert.ToString(inputArray(i, 0))
        Next

        Return result

    End Function

#End Region

#Region "Array Modifiers"

    ''' <summary>
    ''' Only columns with an empty bottom cell are changed. The nearest non-empty cell above is
    ''' copied to the bottom, and every cell above is blanked. For example, a column of "A", "B", ""
    ''' becomes "", "", "B".
    ''' </summary>
    Public Sub MoveFirstNonEmptyToBottom(ByRef array As Object(,))
        Dim rowsCount As Integer = array.GetLength(0)
        Dim colsCount As Integer = array.GetLength(1)

        For j As Integer = 0 To colsCount - 1
            ' Check if the last cell in the column is empty
            If array(rowsCount - 1, j) Is Nothing Or array(rowsCount - 1, j) = "" Then
                ' Search upwards for the first non-empty cell in the column
                Dim foundNonEmpty As Boolean = False
                For i As Integer = rowsCount - 2 To 0 Step -1
                    ' Once foundNonEmpty is set, later cells further up are ignored; they were
                    ' already blanked in the same pass. In VB, Nothing compares equal to "", so
                    ' Nothing counts as empty here.
                    If Not foundNonEmpty AndAlso Not array(i, j) = "" AndAlso array(i, j) IsNot Nothing Then
                        ' Move the first non-empty cell to the bottom
                        array(rowsCount - 1, j) = array(i, j)
                        foundNonEmpty = True
                        ' Clear all cells above the bottom cell
                        For k As Integer = 0 To rowsCount - 2
                            array(k, j) = ""
                        Next
                    End If
                Next
            End If
        Next
    End Sub


#End Region

End Class
