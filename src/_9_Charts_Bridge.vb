' Builds a bridge chart from two selections: a row of total-column labels and a column of item
' labels whose last selected row is treated as the total row. CreateBridgeChart collects the
' distinct row and column numbers and sizes the job. It then calls CreateNewSheet and
' PopulateArrayX in that order. PopulateArrayX writes a block of linking and helper formulas onto
' the new sheet, then drives ParameterFormats, CreateAndPopulateChart and ChartFormats. All
' methods share the class fields (Asheet, the two address dictionaries and the counts), so they
' only work after CreateBridgeChart has filled them.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core

Public Class _9_Charts_Bridge

    ''' <summary>
    ''' Anchor of the helper block: array cell (0,0) lands on row 3, column B, so array row r is
    ''' worksheet row 3 + r and array column c is worksheet column 2 + c.
    ''' </summary>
    Dim firstRow As Integer = 3
    Dim firstCol As Integer = 2
    ''' <summary>
    ''' Rows × (total columns − 1); the data block holds itemsCt + 1 rows, because an opening total
    ''' row comes first.
    ''' </summary>
    Dim itemsCt As Integer = 0
    ''' <summary>
    ''' Set when the class is built, then replaced in CreateNewSheet by the sheet active after
    ''' AddNewSheet; all later writes and the chart go to that sheet.
    ''' </summary>
    Dim Asheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
    Dim rowRngItemsCt As Integer
    Dim colRngItemsCt As Integer
    Dim colLabelRng As Excel.Range = Nothing
    Dim rowLabelRng As Excel.Range = Nothing
    ''' <summary>
    ''' Map selection order to worksheet row numbers (and to column numbers for
    ''' colLabelAddressList); keys and values are held as strings, so lookups such as
    ''' rowLabelAddressList(0) find key "0".
    ''' </summary>
    Dim rowLabelAddressList As New Dictionary(Of String, String)
    Dim colLabelAddressList As New Dictionary(Of String, String)


    ''' <summary>
    ''' Array row of the first data row; row 4 holds the column headers and rows 0 to 2 the titles.
    ''' </summary>
    Const firstRowInsideArray = 5

    '' chartInputs array
    Const LabelArrayIdx = 0
    Const deltaArrayIdx = 1
    Const cumArrayIdx = 4
    Const totalCondArrayIdx = 2
    Const crossCondArrayIdx = 5
    Const labelsChartArrayIdx = 6
    Const totalArraxIdx = 7
    Const CrossFromPosToNeg_PosArrayIdx = 8
    Const CrossFromPosToNeg_NegArrayIdx = 9
    Const CrossFromNegToPos_PosArrayIdx = 10
    Const CrossFromNegToPos_NegArrayIdx = 11
    Const changePosArrayIdx = 14
    Const changeNegArrayIdx = 15
    ''' <summary>
    ''' Array order is BasePos, BaseNeg, ChangePos, ChangeNeg (columns N to Q), which become chart
    ''' series 6 to 9.
    ''' </summary>
    Const basePosArrayIdx = 12
    Const baseNegArrayIdx = 13
    Const valuePosArrayIdx = 16
    Const valueNegArrayIdx = 17

    Const labelPosArrayIdx = 18
    Const labelNegArrayIdx = 19



    Public Sub CreateBridgeChart()

        Dim xlapp = Globals.ThisAddIn.Application

        colLabelRng = uInputSelection("Select range with labels of the total columns. The range must include a single row and multiple columns." _
                                      & TwoLines() _
                                      & "Note: Hold 'Ctrl' to select multiple non-contiguous cells within the row." _
                                      , "Input Range: 1", Globals.ThisAddIn.Application)

        ' The second prompt runs only when the first gave a range; if either is Nothing,
        ' rowLabelRng stays Nothing and nothing is built.
        If IsNothing(colLabelRng) = False Then
            rowLabelRng = uInputSelection("Select range with item names / row labels. The range must include a single column and multiple rows. The total row must be included.", "Input Range: 2", Globals.ThisAddIn.Application)
        End If


        If IsNothing(rowLabelRng) = False Then

            Dim rowLabelIdx As Integer = 0
            ' Walks every area and row of a possibly non-contiguous selection and records each
            ' distinct row number once, in selection order; a row picked twice is skipped by
            ' ContainsValue. The last recorded row is later used as the total row.
            For Each rngArea As Excel.Range In rowLabelRng.Areas
                For Each areaRow As Excel.Range In rngArea.Rows
                    If rowLabelAddressList.ContainsValue(areaRow.Row) = False Then
                        rowLabelAddressList.Add(rowLabelIdx, areaRow.Row)
                        rowLabelIdx += 1
                    End If
                Next
            Next


            Dim colLabelIdx As Integer = 0
            ' Same for the total-column labels: distinct column numbers in selection order, each
            ' one a period boundary.
            For Each rngArea As Excel.Range In colLabelRng.Areas
                For Each areaCol As Excel.Range In rngArea.Columns
                    If colLabelAddressList.ContainsValue(areaCol.Column) = False Then
                        colLabelAddressList.Add(colLabelIdx, areaCol.Column)
                        colLabelIdx += 1
                    End If
                Next
            Next


            colRngItemsCt = colLabelAddressList.Count
            rowRngItemsCt = rowLabelAddressList.Count

            ' One run of rows per gap between consecutive total columns. Example: 3 items plus a
            ' total (4 rows) and 3 total columns give 4 × 2 = 8 rows. A single total column gives
            ' 0, leaving only the opening row.
            itemsCt = rowRngItemsCt * (colRngItemsCt - 1)

            ' Order matters: CreateNewSheet replaces Asheet, and PopulateArrayX writes and charts
            ' on it.
            CreateNewSheet()

            PopulateArrayX()

            ShowCompletedMessageBox("Completed! The chart has been created.", "Completed", Nothing)

        End If


        ''For the count of items between 2 consecutive totals do
        '' It does not make sense that there are more positive values than negative values and not at least some negative values.
        '' Therefore, the total condition is sufficient to determine the cross condition

    End Sub

    Public Sub CreateNewSheet()

        ' Tries BridgeChart, then BridgeChart2, BridgeChart3 and so on; the counter is raised
        ' before its first use, so no name ends in 1.
        Dim ANewSheetName As String = "BridgeChart"

        Dim ANewSheetNameExt = 1

        ' Under Option Compare Text this equality ignores case, matching how Excel compares sheet
        ' names in the active workbook.
        While (From s As Object In Globals.ThisAddIn.Application.Sheets
               Where CStr(s.Name) = ANewSheetName).Any

            ANewSheetNameExt += 1
            ANewSheetName = "BridgeChart" & ANewSheetNameExt

        End While


        AddNewSheet()
        ' Read from ActiveSheet, so the new name and all later output apply to whichever sheet is
        ' active after AddNewSheet returns.
        Asheet = Globals.ThisAddIn.Application.ActiveSheet
        Asheet.Name = ANewSheetName

    End Sub
    Sub PopulateArrayX()
        '' I suppose that the count of inner Rows is always even by the layout "val then Total"
        '' the first array item is always  Total

        Dim chartInputsArray = New Object(itemsCt + 3 + 3, 20 - 1) {} ' -1 because of 0-base arrays

        ' Header row (worksheet row 7); the chart reads its series names back from these cells.
        chartInputsArray(firstRowInsideArray - 1, LabelArrayIdx) = "Labels"
        chartInputsArray(firstRowInsideArray - 1, deltaArrayIdx) = "Flow"
        chartInputsArray(firstRowInsideArray - 1, labelsChartArrayIdx) = "Labels"
        chartInputsArray(firstRowInsideArray - 1, totalCondArrayIdx) = "TotalFlag"
        chartInputsArray(firstRowInsideArray - 1, cumArrayIdx) = "Cumulative"
        chartInputsArray(firstRowInsideArray - 1, totalArraxIdx) = "Total"
        chartInputsArray(firstRowInsideArray - 1, crossCondArrayIdx) = "Cross Condition"
        chartInputsArray(firstRowInsideArray - 1, CrossFromPosToNeg_PosArrayIdx) = "CrossFromPosToNeg_Pos"
        chartInputsArray(firstRowInsideArray - 1, CrossFromPosToNeg_NegArrayIdx) = "CrossFromPosToNeg_Neg"
        chartInputsArray(firstRowInsideArray - 1, CrossFromNegToPos_PosArrayIdx) = "CrossFromNegToPos_Pos"
        chartInputsArray(firstRowInsideArray - 1, CrossFromNegToPos_NegArrayIdx) = "CrossFromNegToPos_Neg"
        chartInputsArray(firstRowInsideArray - 1, changePosArrayIdx) = "ChangePos"
        chartInputsArray(firstRowInsideArray - 1, changeNegArrayIdx) = "ChangeNeg"
        chartInputsArray(firstRowInsideArray - 1, basePosArrayIdx) = "BasePos"
        chartInputsArray(firstRowInsideArray - 1, baseNegArrayIdx) = "BaseNeg"
        chartInputsArray(firstRowInsideArray - 1, valuePosArrayIdx) = "ValuePos"
        chartInputsArray(firstRowInsideArray - 1, valueNegArrayIdx) = "ValueNeg"
        chartInputsArray(firstRowInsideArray - 1, labelPosArrayIdx) = "LabelPos"
        chartInputsArray(firstRowInsideArray - 1, labelNegArrayIdx) = "LabelNeg"

        ' Worksheet row of the first data row (3 + 5 = 8) and the source columns the formulas
        ' point at: B labels, C flow, D total flag.
        Dim firstRowInsideArrayToWs = firstRow + firstRowInsideArray
        Dim firstColInsideArrayToWs = firstCol + LabelArrayIdx
        Dim flowTempColToWs = firstCol + deltaArrayIdx
        Dim totalCondTempColToWs = firstCol + totalCondArrayIdx



        ' F cumulative, G cross flag; J and L are the crossing columns whose blanks decide K and
        ' M.
        Dim cumTempColToWs = firstCol + cumArrayIdx
        Dim crossCondTempColToWs = firstCol + crossCondArrayIdx
        Dim CrossFromPosToNeg_Pos = firstCol + CrossFromPosToNeg_PosArrayIdx
        Dim CrossFromNegToPos_Pos = firstCol + CrossFromNegToPos_PosArrayIdx

        ' For comment lines clarification see the notice below in "Back calculations:" section
        For crossCondRow = 0 To itemsCt    ' + start row in arrey 
            '    ' if there is not step on line then the charts takes the value of empty string and draws 0 as value.
            '    ' If the below errors appear then the "Excel options / File / Advanced / Display options for this workbook / Show zero in cells that have zero value is unchecked"
            '    ' !@#$% workaround: a user when opens the workbook an error appear, problem for RPA: row and col resizing errors handling.

            ''conditional column : no mathematics here. Just the condition to draw the chart
            chartInputsArray(crossCondRow + firstRowInsideArray, labelsChartArrayIdx) = "=$" & colNumbToLet(firstColInsideArrayToWs) & "$" & firstRowInsideArrayToWs + crossCondRow
            ' Running total from C8 down to this row. Total rows have no flow, so they count as 0
            ' and show the period total. Example: C8 = 100, C9 = 20, C10 = −30 gives F10 = 90.
            chartInputsArray(crossCondRow + firstRowInsideArray, cumArrayIdx) = "=SUM($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs & ":$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ")"
            chartInputsArray(crossCondRow + firstRowInsideArray, totalArraxIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"",$" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ","""")"
            ' Marks a non-total row Cross when the previous cumulative and this one differ in
            ' SIGN, e.g. 10 then −5; going from 10 to 0 also counts, since SIGN(0) is 0. The first
            ' data row looks back at the header text, but it is always flagged Total, so that test
            ' is not reached.
            chartInputsArray(crossCondRow + firstRowInsideArray, crossCondArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"","""",IF(SIGN($" & colNumbToLet(cumTempColToWs) & firstRow + firstRowInsideArray - 1 + crossCondRow & ")<>SIGN($" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "), ""Cross"", """"))"

            ''value and cum
            chartInputsArray(crossCondRow + firstRowInsideArray, CrossFromPosToNeg_NegArrayIdx) = "=IF($" & colNumbToLet(CrossFromPosToNeg_Pos) & firstRowInsideArrayToWs + crossCondRow & "="""","""",$" & colNumbToLet(CrossFromPosToNeg_Pos) & firstRowInsideArrayToWs + crossCondRow & "-$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ")"

            ' Crossing downward (flow below 0): J takes the new negative cumulative, and K takes
            ' cumulative minus flow, the previous positive value. Stacked, the two parts form one
            ' bar across zero. Example: previous 10, flow −15 gives J = −5 and K = 10.
            chartInputsArray(crossCondRow + firstRowInsideArray, CrossFromPosToNeg_PosArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"",""""," & " IF(SIGN($" & colNumbToLet(cumTempColToWs) & firstRow + firstRowInsideArray - 1 + crossCondRow & ")<>SIGN($" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "),if($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "<0,$" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ",""""),""""))"

            ' Filled only when L is: cumulative minus flow, i.e. the previous negative cumulative.
            chartInputsArray(crossCondRow + firstRowInsideArray, CrossFromNegToPos_NegArrayIdx) = "=IF($" & colNumbToLet(CrossFromNegToPos_Pos) & firstRowInsideArrayToWs + crossCondRow & "="""","""",$" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "-$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ")"

            ' Crossing upward (flow 0 or more): L takes the new cumulative. Example: previous −5,
            ' flow 15 gives L = 10 and M = −5, a bar from −5 to 10.
            chartInputsArray(crossCondRow + firstRowInsideArray, CrossFromNegToPos_PosArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"",""""," & " IF(SIGN($" & colNumbToLet(cumTempColToWs) & firstRow + firstRowInsideArray - 1 + crossCondRow & ")<>SIGN($" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "), if($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ">=0,$" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "," & """""" & "),""""))"

            ' Height of a rising step with no cross: the flow, negated when the cumulative is
            ' below zero so it stacks downward. Example: previous −25, flow 5 gives −5 on a base
            ' of −20, a bar from −25 to −20.
            chartInputsArray(crossCondRow + firstRowInsideArray, changePosArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"",""""," & " IF($" & colNumbToLet(crossCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Cross"",""""" & ",if($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ">=0,if($" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "<0,$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "*-1," & "$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ")," & """""" & ")))"
            ' Height of a falling step: −flow above zero, the flow itself below zero. Example:
            ' previous 50, flow −10 gives 10 on a base of 40.
            chartInputsArray(crossCondRow + firstRowInsideArray, changeNegArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"",""""," & " IF($" & colNumbToLet(crossCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Cross"",""""" & ",if($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "<0,if($" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "<0,$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "," & "$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "*-1),"""")))"


            ' Invisible base when the cumulative is 0 or more: previous cumulative plus the flow
            ' if negative, the lower end of the bar. Example: previous 50, flow −10 gives 40;
            ' previous 40, flow 10 also gives 40, with ChangePos 10 on top.
            chartInputsArray(crossCondRow + firstRowInsideArray, basePosArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"",""""," & " IF($" & colNumbToLet(crossCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Cross"",""""" & ",if($" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ">=0,$" & colNumbToLet(cumTempColToWs) & firstRow + firstRowInsideArray - 1 + crossCondRow & "+If($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "<0,$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ",0)" & ", " & """""" & ")))"
            ' Negative-side base: previous cumulative plus a non-negative flow, the end nearer
            ' zero. Example: previous −25, flow 5 gives −20.
            chartInputsArray(crossCondRow + firstRowInsideArray, baseNegArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"",""""," & " IF($" & colNumbToLet(crossCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Cross"",""""" & ",if($" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "<0,$" & colNumbToLet(cumTempColToWs) & firstRow + firstRowInsideArray - 1 + crossCondRow & "+if($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ">=0,$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ",0)" & ", " & """""" & ")))"

            ' Height where the upper label sits: the cumulative after a rise, or on Total rows the
            ' total clipped at 0.
            chartInputsArray(crossCondRow + firstRowInsideArray, valuePosArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"",MAX($" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ",0),if($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ">=0,$" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "," & """""" & "))"
            ' Height of the lower label: the cumulative after a fall; blank on totals.
            chartInputsArray(crossCondRow + firstRowInsideArray, valueNegArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"","""",if($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "<0,$" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "," & """""" & "))"


            ' Upper label text: the total on Total rows, otherwise the size of a rise.
            chartInputsArray(crossCondRow + firstRowInsideArray, labelPosArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"",$" & colNumbToLet(cumTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ",If($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & ">=0,$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "," & """""" & "))"
            ' Lower label text: the flow of a fall, kept negative.
            chartInputsArray(crossCondRow + firstRowInsideArray, labelNegArrayIdx) = "=IF($" & colNumbToLet(totalCondTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "=""Total"","""",If($" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "<0,$" & colNumbToLet(flowTempColToWs) & firstRowInsideArrayToWs + crossCondRow & "," & """""" & "))"


        Next

        ' All source links use the sheet of the column-label selection; item rows are addressed on
        ' that same sheet by their stored row numbers.
        Dim colLabelRngWs = colLabelRng.Worksheet.Name
        Dim rowLabelRngRow = rowLabelRng.Row
        Dim colLabelRngCol = colLabelRng.Column
        Dim firstLabelCardRng As Excel.Range = colLabelRng.Cells(1, 1).offset(rowLabelRngRow - colLabelRng.Row, 0)
        Dim rowLabelAddressCol = rowLabelRng.Column
        Dim colLabelAddressRow = colLabelRng.Row

        AdjustSheetName(colLabelRngWs)

        ' Opening row: the first total column's value on the last selected (total) row, so the
        ' running sum starts from the first total.
        chartInputsArray(firstRowInsideArray, deltaArrayIdx) = "='" & colLabelRngWs & "'!" & colNumbToLet(colLabelAddressList(0)) & rowLabelAddressList(rowRngItemsCt - 1)
        chartInputsArray(firstRowInsideArray, totalCondArrayIdx) = "Total"  ''indicates if the row is a total one.
        chartInputsArray(firstRowInsideArray, LabelArrayIdx) = "='" & colLabelRngWs & "'!" & colNumbToLet(colLabelAddressList(0)) & colLabelAddressRow

        ' For each period from column k to k + 1, item rows get the change as in
        ' ='Sheet'!E10-'Sheet'!D10. The final (total) row gets the Total flag and column k + 1's
        ' label but no flow, so its cumulative shows the new total.
        Dim arrayArrayRow = 1
        For cols = 0 To colRngItemsCt - 2 ''there is 'rowRngItemsCt - 1' rows and 'colRngItemsCt - 1' columns
            For rows = 0 To rowRngItemsCt - 1
                If rows = rowRngItemsCt - 1 Then
                    chartInputsArray(arrayArrayRow + firstRowInsideArray, totalCondArrayIdx) = "Total"   ''indicates if the row is a total one.
                    chartInputsArray(arrayArrayRow + firstRowInsideArray, LabelArrayIdx) = "='" & colLabelRngWs & "'!" & colNumbToLet(colLabelAddressList(cols + 1)) & colLabelAddressRow
                Else
                    chartInputsArray(arrayArrayRow + firstRowInsideArray, deltaArrayIdx) = "= '" & colLabelRngWs & "'!" & colNumbToLet(colLabelAddressList(cols + 1)) & rowLabelAddressList(rows) & "-'" & colLabelRngWs & "'!" & colNumbToLet(colLabelAddressList(cols)) & rowLabelAddressList(rows)
                    chartInputsArray(arrayArrayRow + firstRowInsideArray, LabelArrayIdx) = "='" & colLabelRngWs & "'!" & colNumbToLet(rowLabelAddressCol) & rowLabelAddressList(rows)
                End If
                arrayArrayRow += 1
            Next
        Next

        ' The last data row carries the label of the last selected column; with a single total
        ' column this is the opening row.
        chartInputsArray(firstRowInsideArray + itemsCt, LabelArrayIdx) = "='" & colLabelRngWs & "'!" & colNumbToLet(colLabelAddressList(colRngItemsCt - 1)) & colLabelAddressRow

        Dim namePrefix = "For chart (do not delete)"
        Dim li_prm = "Inputs parameters:"
        Dim li_calc = "Back calculations:"

        ' Titles at B3, B5 and F5.
        chartInputsArray(0, 0) = namePrefix
        chartInputsArray(2, 0) = li_prm
        chartInputsArray(2, 4) = li_calc

        ' Same size as the array from B3, so each array cell lands in its mapped worksheet cell.
        Dim chartParametersRng As Excel.Range = Asheet.Cells(firstRow, firstCol).resize(chartInputsArray.GetLength(0), chartInputsArray.GetLength(1))
        OutputFromArrayToRng(chartParametersRng, chartInputsArray, True)
        AutofitColumnsWithCap(chartParametersRng)
        ' Grouped at level 2 so that ShowLevels(RowLevels:=1) at the end collapses the helper
        ' rows.
        chartParametersRng.EntireRow.OutlineLevel = 2
        With chartParametersRng.Borders(Excel.XlBordersIndex.xlEdgeTop)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = Excel.XlBorderWeight.xlThin
        End With
        With chartParametersRng.Borders(Excel.XlBordersIndex.xlEdgeBottom)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = Excel.XlBorderWeight.xlThin
        End With
        With chartParametersRng.Borders(Excel.XlBordersIndex.xlEdgeLeft)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = Excel.XlBorderWeight.xlThin
        End With
        With chartParametersRng.Borders(Excel.XlBordersIndex.xlEdgeRight)
            .LineStyle = Excel.XlLineStyle.xlContinuous
            .Weight = Excel.XlBorderWeight.xlThin
        End With

        ' ParameterFormats and the chart both locate the block through firstRow, firstCol and
        ' itemsCt, so they must match the array just written.
        ParameterFormats(chartInputsArray)
        CreateAndPopulateChart()
        chartParametersRng.Parent.outline.ShowLevels(RowLevels:=1)

    End Sub


    Public Sub AddSeries(excelchart As Excel.Chart, nameRngAddress As String, xValuesRngAddress As String, valuesRngAddress As String)

        ' Range formulas such as ='BridgeChart'!I7 are assigned as strings, which Excel turns into
        ' cell references for the series.
        Dim series1 As Excel.Series = excelchart.SeriesCollection.NewSeries
        series1.Name = nameRngAddress
        series1.Values = valuesRngAddress
        series1.XValues = xValuesRngAddress

    End Sub

    Public Sub ParameterFormats(chartInputsArray As Object)

        'make warning color
        Asheet.Cells(firstRow + 2, firstCol).font.bold = True
        ' Bolds the F5 title, as the line above does for B5.
        Asheet.Cells(firstRow + 2, firstCol + 4).font.bold = True
        ' Grey fill over columns F to U from row 5 through the last data row: itemsCt + 4 rows
        ' ends at row itemsCt + 8, and 16 columns ends at U.
        Asheet.Cells(firstRow + 2, firstCol + 4).Resize(itemsCt + 4, valuePosArrayIdx).Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.FromArgb(192, 192, 192))

        'bold first row
        With CType(Asheet.Cells(firstRow, firstCol), Excel.Range)
            .Font.Bold = True
            ' B3 widened to three columns and moved down four rows is B7:D7, the Labels, Flow and
            ' TotalFlag headers.
            Dim formatRng As Excel.Range = .Resize(1, 3).Offset(4, 0)
            ApplyCustomFormat(Globals.ThisAddIn.activeProfileCustomFormats(8), formatRng)
            AutofitColumnsWithCap(formatRng)
        End With

    End Sub

    Sub CreateAndPopulateChart()


        ' Chart anchored in column B at row itemsCt + 14, five rows below the block's last row
        ' (itemsCt + 9).
        Dim aCell = colNumbToLet(2) & itemsCt + 14
        Dim bigChart As Excel.Chart = CType(Asheet.ChartObjects.Add(Asheet.Range(aCell).Left, Asheet.Range(aCell).Top, 915, 255.1181102362), Excel.ChartObject).Chart
        bigChart.ChartType = Excel.XlChartType.xlColumnStacked

        ' Series start at column I (2 + 7), the Total column; categories come from H8:H(8 +
        ' itemsCt), the Labels copy.
        Dim firstcolLbl = firstCol + 7
        Dim labelRngAddress As String = "='" & Asheet.Name & "'!" & colNumbToLet(firstCol + 6) & (firstRow + 5) & ":" & colNumbToLet(firstCol + 6) & (firstRow + 5 + itemsCt)


        Dim nameRngAddress As String
        Dim valuesRngAddress As String

        ' Add value series
        For col = 0 To 10

            nameRngAddress = "='" & Asheet.Name & "'!" & colNumbToLet(firstcolLbl) & (firstRow + 5) - 1
            valuesRngAddress = "='" & Asheet.Name & "'!" & colNumbToLet(firstcolLbl) & (firstRow + 5) & ":" & colNumbToLet(firstcolLbl) & (firstRow + 5 + itemsCt)
            AddSeries(bigChart, nameRngAddress, labelRngAddress, valuesRngAddress)
            firstcolLbl += 1

        Next

        ' Totals are grey, falling parts (series 2, 3 and 9) red, and rising parts (4, 5 and 8)
        ' green.
        With bigChart.SeriesCollection(1).Format.Fill
            .ForeColor.rgb = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.FromArgb(217, 217, 217))
        End With
        With bigChart.SeriesCollection(2).Format.Fill
            .ForeColor.rgb = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.FromArgb(255, 0, 0))
        End With
        With bigChart.SeriesCollection(3).Format.Fill
            .ForeColor.rgb = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.FromArgb(255, 0, 0))
        End With

        With bigChart.SeriesCollection(4).Format.Fill
            .ForeColor.rgb = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.FromArgb(0, 176, 80))
        End With

        With bigChart.SeriesCollection(5).Format.Fill
            .ForeColor.rgb = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.FromArgb(0, 176, 80))
        End With

        With bigChart.SeriesCollection(8).Format.Fill
            .ForeColor.rgb = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.FromArgb(0, 176, 80))
        End With

        With bigChart.SeriesCollection(9).Format.Fill
            .ForeColor.rgb = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.FromArgb(255, 0, 0))
        End With

        ''subchart no conditional format
        With bigChart.SeriesCollection(6).format.fill
            ' Hiding the base fills leaves the change bars floating at their from/to heights.
            .visible = False
        End With

        With bigChart.SeriesCollection(7).format.fill
            .visible = False
        End With

        ''label charts with special format and location
        For i = 0 To 1 - 0   'there are totals appeares twice
            ' i = 0 turns series 10 (ValuePos) into labels taken from column T, placed above; i =
            ' 1 turns series 11 (ValueNeg) into labels from column U, placed below. The lines
            ' themselves are hidden, so only the labels show.
            nameRngAddress = "='" & Asheet.Name & "'!" & colNumbToLet((firstCol + 18) + i) & (firstRow + 5) & ":" & colNumbToLet((firstCol + 18) + i) & (firstRow + 5 + itemsCt)
            Dim newSer As Excel.Series = bigChart.SeriesCollection(10 + i)
            newSer.ChartType = Excel.XlChartType.xlLine

            newSer.Format.Line.Visible = Office.MsoTriState.msoFalse
            newSer.HasDataLabels = True

            Dim dataLabels As Excel.DataLabels = newSer.DataLabels()

            If i = 0 Then
                dataLabels.Position = Excel.XlDataLabelPosition.xlLabelPositionAbove
            Else
                dataLabels.Position = Excel.XlDataLabelPosition.xlLabelPositionBelow
            End If

            ' Labels show text from the matching cell of the given range instead of the plotted
            ' height, so a label sits at the cumulative but shows the flow or total.
            dataLabels.ShowValue = False
            dataLabels.ShowRange = True
            dataLabels.Format.TextFrame2.TextRange.InsertChartField(Office.MsoChartFieldType.msoChartFieldRange, nameRngAddress, -1)
        Next

        ChartFormats(bigChart)

    End Sub


    Public Sub ChartFormats(achart As Excel.Chart)

        ' Final styling comes from the active profile's chart format list.
        ApplyChartFormat(Globals.ThisAddIn.activeProfileChartFormats(5), achart)

    End Sub

End Class
