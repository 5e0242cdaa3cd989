' Searches every worksheet of the active workbook for the text the user enters and builds a
' summary sheet of formulas that point back to each matching cell. SumCells gathers hits into a
' list of (output row, output column, reference formula, sheet name) tuples. It then copies that
' list into a 2-D array and writes the array in one block starting at B3. GenerateUniqueSheetName
' must run before the new sheet is added, so the name is free when it is assigned. Option Compare
' Text makes the string comparisons below case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Module summarizeCells
    Public Sub SumCells()

        ' The sheet that was active at the start is kept so it can be reactivated when nothing is
        ' found.
        Dim Application_Worksheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        Dim Work_Worksheet As Excel.Worksheet = Nothing
        Dim Found_Cell As Excel.Range = Nothing
        Dim Write_Worksheet As Excel.Worksheet = Nothing


        Try

            'VARIABLES
            Dim row_Out As Long = 1
            ' row_Out and cell_Out are the 1-based position of the next hit in the summary layout,
            ' not a position in the searched sheet.
            Dim cell_Out As Long = 1
            Dim found As Boolean = False

            ' Source row of the previous hit. Hits on the same source row share one output row.
            Dim lastRow_In As Long = -1

            Dim newSheet As String = "CellsSummary"
            Dim totalCellCount As Integer = 0
            Dim totalSheetCount As Integer = 0

            Dim breakCondition As Boolean = False
            Dim firstHitOnSheet As Boolean = False

            Dim firstOccurrence As Boolean = True


            ' InputBox returns Boolean False when cancelled, which is why the Boolean check below
            ' is needed.
            Dim searchText = Globals.ThisAddIn.Application.InputBox(
                              "Enter text to search. The results will be summarized on a new sheet." & _
                              TwoLines() & "Note: The search is case-sensitive.", "Input: Search Text")

            If String.IsNullOrEmpty(searchText) OrElse TypeOf searchText Is Boolean Then
                Exit Sub
            End If

            OptimizedMode (True)

            ' Item1 and Item2 are the output row and column, Item3 is the reference formula, and
            ' Item4 is the source sheet name.
            Dim resultsList As New List(Of Tuple(Of Long, Long, String, String))

            GenerateUniqueSheetName(newSheet)

            For Each Work_Worksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets

                If breakCondition Then Exit For

                Dim sheetCellCount As Integer = 0
                firstHitOnSheet = False

                Dim refCells As Excel.Range = Work_Worksheet.Cells
                ' Starting after A1 with xlNext means A1 itself is checked last. xlFormulas with
                ' xlPart matches the text anywhere in a cell's formula or constant.
                Found_Cell = refCells.Find(What:=searchText, After:=refCells.Item(1, 1), LookIn:=XlFindLookIn.xlFormulas,
                                 LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows,
                                 SearchDirection:=XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)

                If Not Found_Cell Is Nothing Then

                    ' FindNext wraps around the sheet endlessly, so the loop stops when it comes
                    ' back to this first address.
                    Dim firstAddress As String = Found_Cell.Address(ReferenceStyle:=XlReferenceStyle.xlA1)

                    Do
                        totalCellCount += 1
                        sheetCellCount += 1

                        found = True

                        ' The 1000th hit is still recorded. The flag ends this loop and makes the
                        ' outer loop exit on its next pass.
                        If totalCellCount >= 1000 Then
                            breakCondition = True
                        End If

                        ' A new sheet always starts a new output row, except for the very first
                        ' hit. Example: hits at A1, B1 and A3 on one sheet give (1,1), (1,2) and
                        ' (2,1).
                        If Not firstHitOnSheet Then
                            firstHitOnSheet = True
                            If firstOccurrence Then
                                firstOccurrence = False
                            Else
                                row_Out += 1
                            End If
                            cell_Out = 1
                        Else
                            If Not Found_Cell.Row = lastRow_In Then
                                row_Out += 1
                                cell_Out = 1
                            Else
                                cell_Out += 1
                            End If
                        End If

                        ' Address(0, 0, xlA1, True) gives a relative address that includes the
                        ' workbook and sheet, so "=" turns it into a formula showing the source
                        ' cell's value.
                        resultsList.Add(Tuple.Create(row_Out, cell_Out, "=" & Found_Cell.Address(0, 0,
                                               XlReferenceStyle.xlA1, True, ), Work_Worksheet.Name))
                        lastRow_In = Found_Cell.Row


                        ' The next hit is fetched before the current Range is released, because
                        ' FindNext needs the current cell as its starting point.
                        Dim nextFoundCell = refCells.FindNext(Found_Cell)
                        ReleaseComObjects(Found_Cell)
                        Found_Cell = nextFoundCell

                    Loop While Not breakCondition AndAlso Not Found_Cell Is Nothing AndAlso Found_Cell.Address(Type.Missing, Type.Missing, XlReferenceStyle.xlA1, Type.Missing, Type.Missing) <> firstAddress

                    ReleaseComObjects(Found_Cell)

                End If

                If sheetCellCount > 0 Then
                    totalSheetCount += 1
                End If

                refCells = Nothing
                ReleaseComObjects(Work_Worksheet)

            Next

            If (found) Then

                AddNewSheet()
                Write_Worksheet = Globals.ThisAddIn.Application.ActiveSheet
                Write_Worksheet.Name = newSheet

                ' Column 0 of the array holds the sheet name and columns 1 to maxColumnIndex hold
                ' references. With the example above, maxRowIndex is 2 and maxColumnIndex is 2, so
                ' the array is 3 by 4.
                Dim maxRowIndex As Long = resultsList.Max(Function(x) x.Item1)
                Dim maxColumnIndex As Long = resultsList.Max(Function(x) x.Item2)
                Dim result_arr(0 To maxRowIndex, 0 To maxColumnIndex + 1)

                For Each item In resultsList
                    result_arr(item.Item1 - 1, item.Item2) = item.Item3
                    result_arr(item.Item1 - 1, 0) = item.Item4
                Next

                Dim topLeftCell As Excel.Range = Write_Worksheet.Cells(3, 2)

                ' Each dimension is trimmed by one spare slot. The example's 3 by 4 array becomes
                ' a 2 by 3 range, B3:D4.
                Dim result_Rng As Excel.Range = topLeftCell.Resize(result_arr.GetLength(0) - 1, result_arr.GetLength(1) - 1)
                OutputFromArrayToRng(result_Rng, result_arr, False)
                result_Rng.NumberFormat = "General"

                Write_Worksheet.Range("B2").Value = "Sheetname"
                Write_Worksheet.Range("C2").Value = "Findings"

                Write_Worksheet.Range("B2:C2").Font.Bold = True
                Write_Worksheet.Range("B2:C2").EntireColumn.AutoFit()

                ReleaseComObjects(topLeftCell)
                ReleaseComObjects(result_Rng)
                ReleaseComObjects(Write_Worksheet)

                OptimizedMode(False)

                If breakCondition Then
                    ShowWarningBox("The search has reached the maximum limit of " & 1000 & " cells and has been stopped. Only the first " & 1000 & " cells have been summarized." & TwoLines() &
               "To add hyperlinks to the summarized cells, use the 'Add Hyperlinks to Cell Reference' feature under Quick Tools > Toolbox 1.", "Completed", Nothing)
                Else
                    ShowCompletedMessageBox("Search completed! " & totalCellCount & " cells summarized across " & totalSheetCount & " sheets." & TwoLines() &
                                            "To add hyperlinks to the summarized cells, use the 'Add Hyperlinks to Cell Reference' feature under Quick Tools > Toolbox 1.", "Completed", Nothing)
                End If

            Else

                OptimizedMode(False)
                ShowCompletedMessageBox("Completed! Nothing has been found.", "Completed", Nothing)
                ' With no results no sheet is added, so the user is returned to the original
                ' sheet.
                Application_Worksheet.Activate()

            End If


        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)

        Finally
            ReleaseComObjects(Found_Cell)
            ReleaseComObjects(Work_Worksheet)
            ReleaseComObjects(Application_Worksheet)
            ReleaseComObjects(Write_Worksheet)


        End Try



    End Sub

    ''' <summary>
    ''' Appends an increasing number until the name is unused. For example, if CellsSummary and
    ''' CellsSummary2 exist, the result is CellsSummary3.
    ''' </summary>
    Private Sub GenerateUniqueSheetName(ByRef summarySheetName As String)
        Dim sheetCounter As Integer = 1
        Dim uniqueName As String = summarySheetName
        ' Under Option Compare Text this comparison is case-insensitive, like Excel's own rule for
        ' sheet names.
        While Globals.ThisAddIn.Application.Sheets.Cast(Of Object).Any(Function(s) s.Name = uniqueName)
            sheetCounter += 1
            uniqueName = "CellsSummary" & sheetCounter
        End While
        summarySheetName = uniqueName
    End Sub

End Module
