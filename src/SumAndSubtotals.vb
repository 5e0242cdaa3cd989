Option Compare Text
Option Explicit On
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel

Module SumAndSubtotals

    ''' <summary>
    ''' Writes =SUBTOTAL(9, area) in the cell below each area's bottom-right cell. For B2:B5,D3:D4,
    ''' B6 gets =SUBTOTAL(9,B2:B5) and D5 gets =SUBTOTAL(9,D3:D4). A one-cell area has no colon, so
    ''' LastIndexOf gives -1 and the whole address is used.
    ''' </summary>
    Public Sub AddSubtotalFormula()
        If Not RangeCheck() Then Exit Sub
        Dim rng As Excel.Range = Nothing
        Dim wsh As Excel.Worksheet = Nothing

        Try
            rng = GetSelectedRange(Globals.ThisAddIn.Application)
            wsh = rng.Worksheet
            ' Address(False, False) gives relative addresses, so the formulas carry no $ signs;
            ' areas are separated by commas.
            Dim refs As String() = rng.Address(False, False).Split(","c)
            Dim refsCol As String() = New String(refs.Length - 1) {}

            For i As Integer = 0 To refs.Length - 1
                refsCol(i) = refs(i).Substring(refs(i).LastIndexOf(":") + 1)
            Next

            For i As Integer = 0 To refsCol.Length - 1
                Dim lastCell As Excel.Range = wsh.Range(refsCol(i), Type.Missing)
                Dim targetCell As Excel.Range = lastCell.Offset(1, 0)
                ReleaseComObjects(lastCell)
                ' Function number 9 is SUM; SUBTOTAL skips other SUBTOTAL cells in its range, so
                ' nested totals are not counted twice.
                targetCell.Formula = "=SUBTOTAL(9," & refs(i) & ")"
                ReleaseComObjects(targetCell)
            Next

        Catch ex As System.Exception
            GeneralErrorBox(ex)
        Finally
            ' Released in Finally so the COM references go even after an error box.
            ReleaseComObjects(rng)
            ReleaseComObjects(wsh)
        End Try
    End Sub

    Public Sub sumtos()
        Try
            Dim rng As Excel.Range = GetSelectedRange(Globals.ThisAddIn.Application)
            ' The True call is parsed as formulas below; the False call is kept as the values
            ' compared after recalculation.
            Dim originalValuesArray As Object = GetValuesArrayFromArea(rng, True)
            Dim originalFormulasArray As Object = GetValuesArrayFromArea(rng, False)
            ' Copy taken before originalValuesArray is edited in place, kept so the old formulas
            ' can be written back.
            Dim valarr As Object = CopyTwoDimensionalArray(originalValuesArray)

            Dim aApp As Excel.Application = Globals.ThisAddIn.Application
            Dim aWb As Excel.Workbook = aApp.ActiveWorkbook
            Dim aWS As Excel.Worksheet = aApp.ActiveSheet
            Dim awbname As String = aWb.Name
            Dim awsname As String = aWS.Name
            Dim startRowSel As Integer = rng.Row
            Dim endRow As Integer = rng.Row + rng.Rows.Count - 1
            Dim startcolSel As Integer = rng.Column

            For columnidx As Integer = 0 To originalValuesArray.getlength(1) - 1
                ' Layer lists, one entry per selection row. List 0 holds each row's own offset, so
                ' every data row is its own one-row part. Each further list maps a row to the
                ' offset of the SUBTOTAL row covering it, or -1. CheckIfNewList puts overlapping
                ' spans in different lists, so a nested total and its enclosing total never share
                ' a list.
                Dim rowcomponentList As New List(Of List(Of Integer))
                Dim firstRowList As New List(Of Integer)
                Dim matrixList As New List(Of List(Of Integer))

                For r As Integer = 0 To originalValuesArray.getlength(0) - 1
                    firstRowList.Add(r)
                Next
                rowcomponentList.Add(firstRowList)

                Dim sqList As New List(Of String)
                Dim formulasList As New List(Of String)

                For r As Integer = 0 To originalValuesArray.getlength(0) - 1
                    sqList.Add("")
                    formulasList.Add("")

                    'we get the cell formula
                    Dim cellformula As String = originalValuesArray(r, columnidx).ToString.ToUpper

                    ' The formula text was upper-cased above, so Contains and the Replace calls
                    ' can look for "SUBTOTAL(" in upper case only.
                    If cellformula.Contains("SUBTOTAL(") Then
                        Dim formulaList As New List(Of String)
                        formulaList = ExtractSubtotalFormulas(cellformula)
                        formulasList(r) = formulaList(0)
                        'we only accept one subtotal function
                        If formulaList.Count > 1 Then
                            ShowWarningBox("The current selection includes cases not supported by the tool. Only one SUBTOTAL function per formula is allowed.", "Invalid Input", Nothing)
                            ' Leaving here writes nothing: the sheet changes only in
                            ' OutputFromArrayToRng, after every column has passed.
                            Exit Sub
                        End If
                        'Check all components here
                        Dim listAllComponents = (CreateListOfAllComponentParts(FindCellReferences(formulaList(0), Nothing)))

                        Dim matchList As List(Of Integer) = Nothing

                        ' A SUBTOTAL with several references gets its own matchList, one entry per
                        ' row, later added to matrixList; every span in it carries this row's
                        ' offset. A single reference goes into the shared layer lists instead.
                        If listAllComponents.Count <> 1 Then
                            matchList = New List(Of Integer)(Enumerable.Repeat(-1, CInt(originalValuesArray.GetLength(0))))
                        End If

                        For idx = 0 To listAllComponents.Count - 1
                            Dim startidx As Integer
                            Dim endidx As Integer
                            Dim startcol As Integer
                            Dim endcol As Integer
                            Dim hasrows As Boolean
                            Dim hascols As Boolean

                            ChkRefType(startidx, endidx, startcol, endcol, listAllComponents(idx).Item4, listAllComponents(idx).Item6, listAllComponents(idx).Item3, listAllComponents(idx).Item5, hasrows, hascols)

                            ' Each reference must be a single column, the one being processed,
                            ' with rows inside the selection; whole-column or whole-row references
                            ' fail hasrows or hascols. Rows become offsets: B7:B9 with the
                            ' selection starting at row 5 gives 2 to 4.
                            If startidx >= startRowSel AndAlso endidx <= endRow AndAlso startcol = startcolSel + columnidx AndAlso endcol = startcolSel + columnidx AndAlso hascols <> False AndAlso hasrows <> False Then
                                startidx -= startRowSel
                                endidx -= startRowSel
                            Else
                                ShowWarningBox("The current selection includes not supported cases. Each SUBTOTAL function must refer to a single column and must be fully within the selection.", "Invalid Input", Nothing)
                                Exit Sub
                            End If

                            ' Option Compare Text makes these <> tests case-insensitive, so names
                            ' read from the upper-cased formula still match awbname and awsname.
                            If listAllComponents(idx).Item1 <> "" AndAlso listAllComponents(idx).Item1 <> awbname Then
                                ShowWarningBox("The current selection includes not supported cases. Each reference must be within the workbook of the selection.", "Invalid Input", Nothing)
                                Exit Sub
                            End If

                            If listAllComponents(idx).Item2 <> "" AndAlso listAllComponents(idx).Item2 <> awsname Then
                                ShowWarningBox("The current selection includes not supported cases. Each reference must refer to the same sheet as the selection.", "Invalid Input", Nothing)
                                Exit Sub
                            End If

                            If matchList IsNot Nothing Then
                                CheckIfNewList(originalValuesArray.GetLength(0) - 1, r, startidx, endidx, matrixList, matchList)
                            Else
                                CheckIfNewList(originalValuesArray.GetLength(0) - 1, r, startidx, endidx, rowcomponentList, Nothing)
                            End If

                        Next

                        If matchList IsNot Nothing Then
                            matrixList.Add(matchList)
                        End If

                        ' The SUBTOTAL row leaves list 0, so it is never picked as a plain row; an
                        ' enclosing total reaches it only through the layer list holding its span.
                        ' Example with rows 0-2 data, row 3 =SUBTOTAL over 0-2, row 4 data and row
                        ' 5 =SUBTOTAL over 0-4: row 3 becomes a SUM of rows 0-2, and row 5 a SUM
                        ' of rows 3 and 4.
                        rowcomponentList(0)(r) = -1

                    End If

                Next

                'translate all subtotals into sum functions
                'we go one by one
                For componentidx = 1 To rowcomponentList.Count - 1
                    'take each component that is not the first one, we check for the best match
                    Dim currentlist As List(Of Integer) = rowcomponentList(componentidx)
                    Dim newlist = SubToSum(currentlist)

                    If newlist IsNot Nothing Then
                        For Each newcomponent In newlist
                            'we need all other existing components
                            Dim newcomponentlist As List(Of Component) = New List(Of Component)

                            For Each componentlist In rowcomponentList
                                If componentlist IsNot currentlist Then
                                    GetComponentListofComponent(newcomponent, componentlist, newcomponentlist)
                                End If
                            Next

                            If newcomponentlist.Count > 0 Then
                                Dim bestMatches() As Integer = PrivateGetBestComponents(newcomponent, newcomponentlist)

                                If bestMatches.Any Then
                                    ' Initialize the list
                                    Dim addressList(bestMatches.Length - 1) As String

                                    ' Loop through the array and populate the addressList
                                    For i = 0 To bestMatches.Length - 1
                                        ' Offsets go back to sheet rows: offset 2 with startRowSel
                                        ' 5 gives row 7 of this column.
                                        addressList(i) = colNumbToLet(startcolSel + columnidx) & (bestMatches(i) + startRowSel)
                                    Next
                                    addressList = MergeContiguousAddresses(addressList)

                                    Dim newsumFormula As String = ""

                                    For i = 0 To addressList.Length - 1
                                        newsumFormula &= "," & addressList(i)
                                    Next

                                    ' Drops the leading comma left by the loop: ",B4,B5" becomes
                                    ' "B4,B5".
                                    newsumFormula = newsumFormula.Substring(1)

                                    ' Example: with formulasList entry "9,B1:B5" and newsumFormula
                                    ' "B4,B5", "=SUBTOTAL(9,B1:B5)" becomes "=SUM(B4,B5)"; the
                                    ' closing parenthesis comes from the original text.
                                    originalValuesArray(newcomponent.AddressIdx, columnidx) = originalValuesArray(newcomponent.AddressIdx, columnidx).Replace("SUBTOTAL(" & formulasList(newcomponent.AddressIdx), "SUM(" & newsumFormula)
                                End If
                            End If
                        Next
                    End If
                Next

                'we analyse now the subtotals that were formerly sums and we need to rebuild
                For componentidx = 0 To matrixList.Count - 1
                    'take each component, we check for the best match
                    Dim currentlist As List(Of Integer) = matrixList(componentidx)
                    ' Children are searched only in rowcomponentList, so a multi-reference total
                    ' can contain other totals but is never taken as a child itself.
                    Dim newlist = SubToSum(currentlist)
                    ' Declared per total, not per span, so the picks of every span build one SUM;
                    ' finadr ends up the same for each span because all carry this total's offset.
                    Dim newsumFormula As String = ""
                    Dim finadr As Integer

                    If newlist IsNot Nothing Then
                        For Each newcomponent In newlist
                            finadr = newcomponent.AddressIdx
                            'we need all other existing components
                            Dim newcomponentlist As List(Of Component) = New List(Of Component)

                            For Each componentlist In rowcomponentList
                                If componentlist IsNot currentlist Then
                                    GetComponentListofComponent(newcomponent, componentlist, newcomponentlist)
                                End If
                            Next

                            If newcomponentlist.Count > 0 Then
                                Dim bestMatches() As Integer = PrivateGetBestComponents(newcomponent, newcomponentlist)

                                If bestMatches.Any Then
                                    ' Initialize the list
                                    Dim addressList(bestMatches.Length - 1) As String

                                    ' Loop through the array and populate the addressList
                                    For i = 0 To bestMatches.Length - 1
                                        addressList(i) = colNumbToLet(startcolSel + columnidx) & (bestMatches(i) + startRowSel)
                                    Next
                                    addressList = MergeContiguousAddresses(addressList)

                                    For i = 0 To addressList.Length - 1
                                        newsumFormula &= "," & addressList(i)
                                    Next
                                End If
                            End If
                        Next
                    End If

                    If newsumFormula.Length > 0 Then
                        newsumFormula = newsumFormula.Substring(1)
                        originalValuesArray(finadr, columnidx) = originalValuesArray(finadr, columnidx).Replace("SUBTOTAL(" & formulasList(finadr), "SUM(" & newsumFormula)
                    End If
                Next

            Next

            ' All columns are written in one call; then the recalculated values are read back and
            ' compared with those taken before the edit.
            OutputFromArrayToRng(rng, originalValuesArray, True)
            Dim ranges As List(Of Excel.Range) = New List(Of Excel.Range)
            Dim valuesList As New List(Of Object)
            Dim formulaListt As New List(Of Object)

            ranges.Add(rng)
            valuesList.Add(originalFormulasArray)
            formulaListt.Add(valarr)

            ChkIfRestoreOriginalValues(ranges, valuesList, formulaListt)
            ShowCompletedMessageBox("Completed!", "Completed", Nothing)

        Catch ex As System.Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' item4 is start row, item6 end row, item3 start column, item5 end column, as in the tuple
    ''' from CreateListOfAllComponentParts. B7 gives rows 7-7 and columns B-B; B:B has no rows and
    ''' 3:5 no columns. A missing part leaves its outputs holding earlier values, so callers must
    ''' test hasRowsBool and hasColsBool first.
    ''' </summary>
    Public Sub ChkRefType(ByRef startidx As Integer, ByRef endidx As Integer, ByRef startcol As Integer, ByRef endcol As Integer, item4 As String, item6 As String, item3 As String, item5 As String, ByRef hasRowsBool As Boolean, ByRef hasColsBool As Boolean)
        ' Determine whether the component has rows and/or columns
        If item4 = String.Empty AndAlso item6 = String.Empty Then
            hasRowsBool = False
        Else
            hasRowsBool = True
        End If

        If item5 = String.Empty AndAlso item3 = String.Empty Then
            hasColsBool = False
        Else
            hasColsBool = True
        End If

        ' Set the start and end rows if they exist
        If hasRowsBool Then
            startidx = CInt(item4)
            If item6 = String.Empty Then
                endidx = startidx
            Else
                endidx = CInt(item6)
            End If
        End If

        ' Set the start and end columns if they exist
        If hasColsBool Then
            startcol = ExcelColumnLetterToNumber(item3)
            If item5 = String.Empty Then
                endcol = startcol
            Else
                endcol = ExcelColumnLetterToNumber(item5)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tuple layout: Item1 workbook, Item2 sheet, Item3 start column, Item4 start row, Item5 end
    ''' column, Item6 end row; callers treat an empty string as an absent part.
    ''' </summary>
    Public Function CreateListOfAllComponentParts(cellrefs As List(Of String)) As List(Of Tuple(Of String, String, String, String, String, String))
        'prep work
        Dim listAllComponents As New List(Of Tuple(Of String, String, String, String, String, String))

        'splits into components
        For Each addr In cellrefs
            ' Splitting each cell address into its workbook, worksheet, and cell reference components
            Dim workbookWorksheetCell As Tuple(Of String, String, String) = SplitCellAddressNew(addr)

            ' Splitting the cell reference into its column and row components
            Dim cellRefComponents As Tuple(Of String, String, String, String) = SplitCellReference(workbookWorksheetCell.Item3)

            ' Combining the components into a single value
            Dim tupleAllComponents As Tuple(Of String, String, String, String, String, String) =
            New Tuple(Of String, String, String, String, String, String)(workbookWorksheetCell.Item1, workbookWorksheetCell.Item2, cellRefComponents.Item1, cellRefComponents.Item2, cellRefComponents.Item3, cellRefComponents.Item4)

            ' Adding the combined value to the list
            listAllComponents.Add(tupleAllComponents)
        Next

        'end
        Return listAllComponents
    End Function

    Public Sub ChkIfRestoreOriginalValues(rngList As List(Of Excel.Range), origValuesList As List(Of Object), origFormulaList As List(Of Object))
        ' Create a list to store non-matching indices for each range
        Dim nonMatchingIndices As New List(Of List(Of Tuple(Of Integer, Integer)))()
        Dim nonMatchingFound As Boolean = False

        For rngidx = 0 To rngList.Count - 1
            ' Get the current values of the range
            Dim chkRng As Object = GetValuesArrayFromArea(rngList.Item(rngidx), False)
            ' Create a list to store the non-matching indices for the current range
            ' non-matching indices stores a list of tuples for every range
            Dim nonMatching As New List(Of Tuple(Of Integer, Integer))()
            ' Compare the values and find non-matching (row, col) indices
            CompareValuesAndStoreNonMatchingIndices(nonMatching, chkRng, origValuesList(rngidx))
            If Not nonMatchingFound AndAlso nonMatching.Count > 0 Then
                nonMatchingFound = True
            End If
            ' Add the list of non-matching (row, col) indices for the current range to the master list
            nonMatchingIndices.Add(nonMatching)
        Next

        'Ask the user whether to convert anyway and show inconsistencies in red
        If nonMatchingFound Then
            If MessageBox.Show("The conversion resulted in different values. Do you want to keep the original formulas or convert the formulas anyway, including highlights of the differences?", "Different Values", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                For rngidx = 0 To rngList.Count - 1
                    If nonMatchingIndices(rngidx).Count > 0 Then
                        For i As Integer = 0 To nonMatchingIndices(rngidx).Count - 1
                            With rngList(rngidx).Cells(nonMatchingIndices(rngidx)(i).Item1 + 1, nonMatchingIndices(rngidx)(i).Item2 + 1)
                                .interior.color = ColorTranslator.ToOle(Color.Red)
                            End With
                        Next
                    End If
                Next
            Else
                For rngidx = 0 To rngList.Count - 1
                    OutputFromArrayToRng(rngList(rngidx), origFormulaList(rngidx), True)
                Next
            End If
        End If
    End Sub

    ' Function to compare values and store non-matching indices
    Public Sub CompareValuesAndStoreNonMatchingIndices(ByRef nonMatchingIndices As List(Of Tuple(Of Integer, Integer)), chkRng As Object, originalValuesArray As Object)
        ' Absolute tolerance of 1e-5: 100.000004 against 100 passes, while 100.00002 is flagged.
        ' Both arrays must have the same shape; the loops are bounded by chkRng.
        Dim tolerance As Double = 10 ^ -5

        For row As Integer = 0 To chkRng.GetLength(0) - 1
            For col As Integer = 0 To chkRng.GetLength(1) - 1
                Dim value1 As Double
                Dim value2 As Double
                ' Cells that do not parse as numbers on both sides, such as text or blanks, are
                ' never flagged.
                If Double.TryParse(chkRng(row, col), value1) AndAlso Double.TryParse(originalValuesArray(row, col), value2) Then
                    ' Check if the difference between the values is within the specified tolerance
                    If Math.Abs(value1 - value2) > tolerance Then
                        ' Store the (row, col) index if the values do not match
                        nonMatchingIndices.Add(New Tuple(Of Integer, Integer)(row, col))
                    End If
                End If
            Next
        Next
    End Sub

#Region "Convert Sums To Subtotals"

    ''' <summary>
    ''' Replaces each SUM(...) in the selection with subtotal(9,...) over the same rows of its
    ''' column. References to cells holding SUMs are expanded to the rows those SUMs cover, and the
    ''' total rows stay in the range, since SUBTOTAL skips cells holding other SUBTOTALs. Rows go
    ''' top to bottom, so inner totals are converted before the totals containing them.
    ''' </summary>
    Public Sub ConvertSumToSubtotal()

        Try
            Dim aApp As Excel.Application = Globals.ThisAddIn.Application
            Dim aWS As Excel.Worksheet = aApp.ActiveSheet
            Dim selectedRange As Excel.Range = GetSelectedRange(Globals.ThisAddIn.Application)

            Dim awbname As String = aApp.ActiveWorkbook.Name
            Dim awsname As String = aWS.Name
            Dim rng As Object = GetValuesArrayFromArea(selectedRange, True)
            Dim rngval As Object = GetValuesArrayFromArea(selectedRange, False)
            Dim formulaList As Object = CopyTwoDimensionalArray(rng)

            Dim startRow As Integer = selectedRange.Row
            Dim endRow As Integer = selectedRange.Row + selectedRange.Rows.Count - 1
            Dim startCol As Integer = selectedRange.Column
            Dim endColSel As Integer = selectedRange.Column + selectedRange.Columns.Count - 1

            'Loop through every item...
            Dim TotalChanges As Integer = 0
            Dim listletters As New List(Of String)

            'for each number of columns
            For col As Integer = 0 To (rng.getlength(1) - 1)
                'we want to start adding, we keep a list of item rows to keep track of the changes ajacent the same formula
                Dim listCounter As New List(Of Integer)

                For row As Integer = 0 To (rng.getlength(0) - 1)
                    'we get the cell formula
                    Dim cellformula As String = CStr(rng(row, col))
                    'if match, we keep add and get the current row
                    If cellformula.Contains("SUM(") Then

                        Dim formulaList2 As New List(Of String)
                        formulaList2 = ExtractSumFormulas(cellformula)

                        For i = 0 To (formulaList2.Count - 1)
                            Dim listrelativerows = ProcessCellForReferences(awsname, awbname, aWS, formulaList2(i), aApp, startRow, (startCol + col), endRow, (row))
                            Dim subtotalAddress As String = ""

                            ' An empty list means a reference lay outside this column or the
                            ' selection rows, or on another sheet or workbook; that SUM is left as
                            ' it is.
                            If listrelativerows.Count > 0 Then
                                'this block expands the list

                                listrelativerows = listrelativerows.Select(Function(str) Integer.Parse(str)).OrderBy(Function(num) num).Select(Function(num) num.ToString()).ToList()
                                Dim itemstoadd As New List(Of String)
                                Dim initialrow As Integer = CInt(listrelativerows(0))
                                For j = 1 To (listrelativerows.Count - 1)
                                    ' Fills a gap when the row just above a referenced row was
                                    ' converted earlier in this column. Example: =SUM(B2:B4,B6:B7)
                                    ' with row 5 already converted yields rows 2-7, so the range
                                    ' runs over B2:B7 and skips the total in row 5.
                                    If CDbl(listrelativerows(j)) - initialrow <> 1 AndAlso listrelativerows(j) > listrelativerows(0) AndAlso listCounter.Contains(CDbl(listrelativerows(j)) - 1) Then
                                        itemstoadd.Add(CDbl(listrelativerows(j)) - 1)
                                    End If
                                    initialrow = CInt(listrelativerows(j))
                                Next

                                For j = 0 To itemstoadd.Count - 1
                                    listrelativerows.Add(itemstoadd(j))
                                Next

                                For j = 0 To (listrelativerows.count - 1)
                                    listrelativerows(j) = String.Format("{0}{1}", colNumbToLet(startCol + col), listrelativerows(j))
                                Next

                                Dim listTarget As String() = listrelativerows.ToArray()
                                listTarget = MergeContiguousAddresses(listTarget)


                                For idx As Integer = 0 To listTarget.Length - 1
                                    subtotalAddress &= "," & listTarget(idx)
                                Next

                                ' listCounter holds the sheet rows converted in this column, read
                                ' by the gap check for later rows.
                                listCounter.Add(row + startRow)
                                ' subtotalAddress starts with a comma, giving subtotal(9,B2:B7);
                                ' only the exact text SUM(argument) is replaced, leaving the rest
                                ' of the formula as it was.
                                rng(row, col) = rng(row, col).Replace("SUM(" & formulaList2(i) & ")", "subtotal(9" & subtotalAddress & ")")
                                TotalChanges = TotalChanges + 1

                            End If

                        Next

                    End If
                Next
            Next

            OutputFromArrayToRng(selectedRange, rng, True)
            OptimizedMode(False)

            ' Initialize the list
            Dim ranges As List(Of Excel.Range) = New List(Of Excel.Range)
            Dim valuesList As New List(Of Object)
            Dim formulaListt As New List(Of Object)

            ' Add Excel ranges to the list
            ranges.Add(selectedRange)

            ' Add values to the list
            valuesList.Add(rngval)
            formulaListt.Add(formulaList)
            ChkIfRestoreOriginalValues(ranges, valuesList, formulaListt)


            Dim msgToShow As String = "Completed"
            ShowCompletedMessageBox("Completed!", msgToShow, Nothing)

        Catch ex As System.Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Returns the sheet rows, as strings, covered by one SUM argument, following referenced cells
    ''' that hold SUM formulas. If any reference is outside the selection rows, not in column
    ''' startcolSel, or in another workbook or sheet, evaluateRef stays False and the list comes
    ''' back empty.
    ''' </summary>
    Private Function ProcessCellForReferences(ByVal awsname As String, ByVal awbname As String, ByVal aWS As Excel.Worksheet, ByVal cellAddress As String, ByVal aApp As Excel.Application, ByVal startRowSel As Integer, ByVal startcolSel As Integer, ByVal endRow As Integer, ByVal rowidx As Integer) As List(Of String)
        ' Method to process a cell's formula for references

        Dim listrelativerows As New List(Of String)

        'we make sure we have the valid formulas
        Dim sumStart As String = "SUM("
        ' Wrapping the text in SUM( ) lets ExtractSumFormulas hand it back as one piece; the whole
        ' formula passed in the recursive call is wrapped the same way.
        Dim formula As String = sumStart & cellAddress & ")"
        Dim formulaList As New List(Of String)
        formulaList = ExtractSumFormulas(formula)
        Dim initialRowList As New List(Of Integer)
        For i = 0 To (formulaList.Count - 1)
            Dim formstring As String = formulaList(i)
            'this second extract gets all references
            Dim listrelativecells As List(Of String) = FindCellReferences(formstring, Nothing)

            Dim listAllComponents = (CreateListOfAllComponentParts(listrelativecells))

            Dim Startrow As Integer
            Dim refEndRow As Integer
            Dim startcol As Integer
            Dim endcol As Integer
            Dim hasrows As Boolean
            Dim hascols As Boolean
            Dim evaluateRef As Boolean = True


            For idx = 0 To listAllComponents.Count - 1
                ChkRefType(Startrow, refEndRow, startcol, endcol, listAllComponents(idx).Item4, listAllComponents(idx).Item6, listAllComponents(idx).Item3, listAllComponents(idx).Item5, hasrows,
                           hascols)

                If Startrow >= startRowSel AndAlso refEndRow <= endRow AndAlso startcol = startcolSel AndAlso endcol = startcolSel AndAlso hascols <> False AndAlso hasrows <> False Then
                    Startrow -= startRowSel
                    refEndRow -= startRowSel
                Else
                    evaluateRef = False
                End If
                If listAllComponents(idx).Item1 <> "" AndAlso listAllComponents(idx).Item1 <> awbname Then
                    evaluateRef = False
                End If
                If listAllComponents(idx).Item2 <> "" AndAlso listAllComponents(idx).Item2 <> awsname Then
                    evaluateRef = False
                End If

            Next


            If evaluateRef Then

                For Each Item In listrelativecells
                    Dim currentcell As Tuple(Of String, String, String) = SplitCellAddressNew(Item)

                    If currentcell.Item2 IsNot "" Then
                        ShowWarningBox("The conversion was aborted. All sum references must be within the same worksheet and workbook.", "Conversion Cancelled", Nothing)
                        Return listrelativerows
                    End If

                    Dim rngColTarget As Excel.Range
                    Dim rngtargetAddress As String = currentcell.Item3
                    rngColTarget = aWS.Range(rngtargetAddress)

                    Dim reftargetRng As Object = GetValuesArrayFromArea(rngColTarget, True)
                    Dim startval As Integer = rngColTarget.Row
                    Dim endval As Integer = rngColTarget.Rows.Count + startval - 1

                    For i2 As Integer = 0 To reftargetRng.getlength(1) - 1
                        For j2 As Integer = 0 To reftargetRng.getlength(0) - 1
                            Dim referencecellFormula As String = CStr(reftargetRng(j2, i2))
                            Dim parts As String() = currentcell.Item3.Split(":"c)
                            'we now check if the reference is a sum... then we call itself again

                            If referencecellFormula.Contains("SUM(") Then
                                ' A referenced SUM cell adds its own row; when it lies in the
                                ' selection column, the recursive call also adds the rows it
                                ' covers.
                                For i4 As Integer = startval To endval
                                    If Not listrelativerows.Contains(i4) Then
                                        listrelativerows.Add(i4)
                                    End If

                                Next

                                If rngColTarget.Cells(j2 + 1, i2 + 1).row >= startRowSel AndAlso rngColTarget.Cells(j2 + 1, i2 + 1).row <= endRow AndAlso rngColTarget.Cells(j2 + 1, i2 + 1).column = startcolSel Then
                                    'we then add the entire range to the list... and go through every cell again.
                                    listrelativerows.AddRange(ProcessCellForReferences(awsname, awbname, aWS, referencecellFormula, aApp, startRowSel, startcolSel, endRow, rowidx))
                                End If

                            Else
                                For i4 As Integer = startval To endval
                                    If Not listrelativerows.Contains(i4) Then
                                        listrelativerows.Add(i4)
                                    End If
                                Next
                            End If
                        Next
                    Next
                Next

            End If

        Next

        Return listrelativerows

    End Function


#End Region

#Region "Recreate Hierarchy"

    ''' <summary>
    ''' Reads SUM/SUBTOTAL formulas from a chosen column, derives a level per row, then sets
    ''' IndentLevel and row OutlineLevel in the chosen output column. Only the output column comes
    ''' from the user's choice; rows always follow the formula range.
    ''' </summary>
    Public Sub GetHierarchyFromSummation()

        Dim aWS As Excel.Worksheet = Nothing
        Dim selectedRange As Excel.Range = Nothing
        Dim outputrange As Excel.Range = Nothing
        Dim maxcounter As Integer = 0
        Dim progressform As New ProgressForm
        Dim counter As Integer = 0
        Dim s As New Stopwatch

        Try
            aWS = Globals.ThisAddIn.Application.ActiveSheet
            selectedRange = GetSelectedRange(Globals.ThisAddIn.Application)
            If selectedRange.Columns.Count <> 1 AndAlso selectedRange.Rows.Count <= 1 Then
                ShowWarningBox("The selection must contain one column and multiple rows.", "Invalid Input", Nothing)
                Exit Sub
            End If

            outputrange = uInputSelection("Select single-column range with SUM/SUBTOTAL formulas.", "Input Range", Globals.ThisAddIn.Application)
            If outputrange Is Nothing Then
                Exit Sub
            End If

            ' The formula range takes the height of the first selection, whatever height the user
            ' picked.
            outputrange = outputrange.Resize(selectedRange.Rows.Count, 1)

            Dim resultHierarchy As Tuple(Of Integer, Integer()) = GetHierarchyFromSubtotalOrSumFormula(outputrange)
            ' Moves to column B of the same rows; this range only serves as the default in the
            ' output prompt.
            outputrange = outputrange.Offset(0, (2 - outputrange.Column))
            Dim outRng As Excel.Range = uInputSelectionWithRng("Select column to apply indentation." & TwoLines() & "Note: Selecting one cell is sufficient.", "Output Range", outputrange)
            If outRng Is Nothing Then
                Exit Sub
            End If
            If Not SameWbSameWS(outputrange, outRng) Then
                ShowWarningBox("The cells to be indented must be on the same sheet as the range with the SUM/SUBTOTAL formulas.", "Invalid Selection", Nothing)
                Exit Sub
            End If

            s.Start()
            OptimizedMode(True)

            If outRng.Cells.Count > 1 Then
                outRng = outRng.Cells(1, 1)
            End If

            ' Keeps only the column of the user's output choice and aligns it with the first row
            ' of the formula range.
            outRng = outputrange.Cells(1, 1).offset(0, outRng.Column - outputrange.Column)

            Dim listRowIdxsOne As New List(Of String)
            Dim listMergedIdxsOne As New List(Of String)
            Dim dictRowLevel As New Dictionary(Of Integer, List(Of String))
            Dim colFormula As Integer = outRng.Column
            Dim startroffset As Integer = 1
            Dim endroffset As Integer = (outRng.Column + startroffset) - 1
            Dim startrow As Integer = outputrange.Row
            Dim endrow As Integer = outputrange.Row
            Dim startcol As String = colNumbToLet(colFormula)
            Dim endcol As String = colNumbToLet(endroffset)

            OrganizeAddresses(resultHierarchy.Item2, 0, startcol, endcol, startrow, listRowIdxsOne, listMergedIdxsOne, dictRowLevel)

            ' This pass only counts the merged ranges, so the progress bar has its total before
            ' work starts.
            For Each item In dictRowLevel
                For i As Integer = 0 To (MergeContiguousAddresses(item.Value.ToArray)).Length - 1
                    counter = counter + 1
                Next
            Next

            For Each item In dictRowLevel
                ' Key k gives outline level k - 1 and indent k - 2; key 3 means outline 2, indent
                ' 1. Excel accepts outline levels 1 to 8.
                Dim lvlCounter = item.Key - 1
                Dim arrayList As String() = MergeContiguousAddresses(item.Value.ToArray)
                For i As Integer = 0 To arrayList.Length - 1
                    Dim levelRng As Excel.Range = aWS.Range(arrayList(i), Type.Missing)
                    levelRng.IndentLevel = lvlCounter - 1
                    levelRng.EntireRow.OutlineLevel = lvlCounter

                    maxcounter = maxcounter + 1

                    ' True means the user cancelled; the exception leaves both loops and is
                    ' handled below without the general error box.
                    If UpdateProgressBar(progressform, s, maxcounter, counter, "Work in progress...") Then
                        Throw New OperationCanceledException
                    End If

                    ReleaseComObjects(levelRng)
                Next

            Next


            Call DisposeProgressform(progressform, Nothing)
            OptimizedMode(False)
            ShowCompletedMessageBox(String.Format("Completed! Indentation and row groups have been added.{0}For fine-tuning, use Add/Remove Hierarchy Level, found under the Quick Tools > Formats.", TwoLines()), "Completed", Nothing)

        Catch ex As OperationCanceledException
            Call DisposeProgressform(progressform, Nothing)
            OptimizedMode(False)
            OperationCancelledMsg(Nothing)
            Exit Sub
        Catch ex As System.Exception
            Call DisposeProgressform(progressform, Nothing)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(selectedRange)
            ReleaseComObjects(outputrange)
        End Try
    End Sub

    ''' <summary>
    ''' One contiguous span of rows owned by a total. Distance is the inclusive length: rows 2 to 4
    ''' give 3. AddressIdx is the offset of the owning total, or the row itself for parts from list
    ''' 0.
    ''' </summary>
    Public Class Component
        ' Properties to store information about the component
        Property StartIdx As Integer ' The start index of the component in the original/basic list
        Property EndIdx As Integer ' The end index of the component in the original/basic list
        Property Distance As Integer ' The computed distance between the start and end indices
        Property AddressIdx As Integer ' The address index of the component in another list (for later use)
    End Class


    '###################################
    'SUM and hierarchy

    ' Method to create a new Component instance, populate its properties, and add it to the return list
    Private Sub AddNewComponent(ByRef returnlist As List(Of Component), ByRef startitem As Integer, ByVal childlist As List(Of Integer), ByVal startIndex As Integer, ByVal endindex As Integer)
        ' Creates a new Component object with the specified values and adds it to the return list
        Dim lastcomp As New Component() With {
        .StartIdx = startIndex,
        .EndIdx = endindex,
        .Distance = endindex - startIndex + 1,
        .AddressIdx = startitem
      }
        returnlist.Add(lastcomp)
    End Sub

    ''' <summary>
    ''' Places the span startidx..endidx (row offsets) of the total at rowIndex. Without ncList, the
    ''' span goes into the first list of motherlist whose entries over the span are all -1. If no
    ''' list is free, allEmptyBool stays True and a new list filled with -1 is added. With ncList,
    ''' the span is written into ncList and motherlist is left alone.
    ''' </summary>
    Private Sub CheckIfNewList(size As Integer, rowIndex As Integer, startidx As Integer, endidx As Integer, ByRef motherlist As List(Of List(Of Integer)), Optional ncList As List(Of Integer) = Nothing)
        'Check if there is a match then we add and continue... we need to pass the limits start and end
        Dim chkbool As Boolean
        Dim allEmptyBool As Boolean = True

        If ncList Is Nothing Then
            For Each cList In motherlist
                'for every list (contained in motherlist)
                chkbool = False
                'we go item by item, if there is a match, then we continue with the next and there is no need to add
                For i = startidx To endidx
                    If cList(i) <> -1 Then chkbool = True : Exit For
                Next
                'we check what is the result

                If Not chkbool Then
                    allEmptyBool = False
                    For i = startidx To endidx
                        cList(i) = rowIndex
                    Next
                    Exit For
                    'we exit the loop, we found a match
                End If

            Next

            If allEmptyBool Then
                'if we have a new list we add to the list and then to the motherlist
                'add the index, only if we did not found a match
                Dim newIndexList As New List(Of Integer)
                ' size is the last row offset, so the new list has one entry per row.
                For i = 0 To size
                    newIndexList.Add(-1)
                Next
                For i = startidx To endidx
                    newIndexList(i) = rowIndex
                Next
                motherlist.Add(newIndexList)
            End If

        Else
            'there was a match, we store the result on the ncList
            For i = startidx To endidx
                ncList(i) = rowIndex
            Next
        End If

    End Sub

    ' Method to convert a sub-component-only list to a full component list with all possible ranges
    Private Function SubToSum(currentlist As List(Of Integer)) As List(Of Component)
        ' Splits a layer list into runs of equal values other than -1; each run is one total's
        ' span, with AddressIdx set to that value. Example: 3,3,3,-1,5,5 gives 0-2 for row 3 and
        ' 4-5 for row 5. A run ends at the last entry or where the next entry differs.
        Dim initialitem As Integer = -1
        Dim returnList As New List(Of Component)
        Dim startindex As Integer = 0
        Dim addcheck As Boolean

        For i = 0 To (currentlist.Count - 1)
            'If the initial item (token) is set we will decided if it must continue or not... if has continued we continue until there is a difference

            If initialitem = -1 AndAlso currentlist(i) <> -1 Then
                initialitem = currentlist(i)
                startindex = i
                addcheck = True
            End If

            'If the item does not match, we mark the end of the comp
            If i = (currentlist.Count - 1) OrElse currentlist(i + 1) <> initialitem Then
                If initialitem <> -1 Then
                    'this set creates the component and just adds the component to the list
                    If addcheck Then
                        AddNewComponent(returnList, initialitem, currentlist, startindex, i)
                        initialitem = -1
                        startindex = i + 1
                        addcheck = False
                    End If
                End If
            End If
        Next


        Return returnList

    End Function

    'from the component gets a list of components that are lower than the current one
    Private Sub GetComponentListofComponent(ByVal comp As Component, childlist As List(Of Integer), ByRef returnList As List(Of Component))
        ' Collects the runs of childlist that both start and end inside comp's span. A run that
        ' began before comp.StartIdx is never started, because its previous entry holds the same
        ' value. A run reaching past comp.EndIdx never ends inside the loop. The enclosing total
        ' and overlapping totals are therefore never taken as children.
        Dim currentstart As Integer = comp.StartIdx
        Dim currentend As Integer = comp.EndIdx
        Dim initialitem As Integer = -1
        Dim startindex As Integer = currentstart
        Dim addcheck As Boolean

        'we only go within the indexes of the component
        For i = currentstart To currentend
            'If the initial item (token) is set we will decided if it must continue or not... if has continued we continue until there is a difference

            If initialitem = -1 AndAlso childlist(i) <> -1 Then
                'this block only adds the existing component if the beginning of the sequence is not the component which is being analysed currently
                If i = 0 OrElse childlist(i - 1) <> childlist(i) Then
                    initialitem = childlist(i)
                    startindex = i
                    addcheck = True
                End If
            End If

            If i = (childlist.Count - 1) OrElse childlist(i + 1) <> initialitem Then
                If initialitem <> -1 Then
                    'this set creates the component and just adds the component to the list
                    If addcheck Then
                        AddNewComponent(returnList, initialitem, childlist, startindex, i)
                        initialitem = -1
                        startindex = i + 1
                        addcheck = False
                    End If
                End If
            End If
        Next

    End Sub

    ' Method to find the best match for a given component based on its children
    Public Function PrivateGetBestComponents(ByVal comp As Component, compList As List(Of Component)) As Integer()
        ' Get the start and end indices of the parent component
        Dim parentStart As Integer = comp.StartIdx
        Dim parentEnd As Integer = comp.EndIdx

        ' Create a temporary array of all indexes between the parent's start and end indices
        ' Create a list to hold the result
        Dim resultList As New List(Of Integer)

        ' Populate the list
        For i As Integer = parentStart To parentEnd
            resultList.Add(parentStart + i)
        Next

        ' tempArray acts as a coverage mask over the parent span: entries start non-negative and
        ' FindMatch sets them to -1 once covered.
        Dim tempArray As Integer() = resultList.ToArray()

        'we need to group all the components we can find that have items in the range of the current component
        Dim BestMatchList As New List(Of Component)
        For i = 0 To tempArray.Length - 1
            If tempArray(i) <> -1 Then
                FindMatch(compList, i + parentStart, tempArray, parentStart, parentEnd, BestMatchList)
            End If
        Next

        Dim resultList1 As New List(Of Integer)
        For Each item As Component In BestMatchList
            resultList1.Add(item.AddressIdx)
        Next

        Return resultList1.ToArray()
    End Function

    ' Method to find the best match for a given component based on its children
    Private Function FindMatch(compList As List(Of Component), startIdx As Integer, ByRef IndexArray As Integer(), globalstart As Integer, globalend As Integer, ByRef BestMatchList As List(Of Component)) As Component
        Dim bestMatch As Component = Nothing
        For j = 0 To (compList.Count - 1)
            If startIdx <> -1 AndAlso startIdx = compList(j).StartIdx Then
                If bestMatch Is Nothing Then
                    bestMatch = compList(j)
                ElseIf compList(j).Distance > bestMatch.Distance OrElse compList(j).Distance = bestMatch.Distance AndAlso compList(j).AddressIdx > bestMatch.AddressIdx Then
                    bestMatch = compList(j)
                End If
            End If

        Next

        If bestMatch IsNot Nothing Then
            BestMatchList.Add(bestMatch)
            For i As Integer = bestMatch.StartIdx To bestMatch.EndIdx
                IndexArray(i - globalstart) = -1
            Next
        End If

        Return bestMatch
    End Function

    ' Function to extract row numbers from a range

    Public Function ExtractRowNumbersFromRange(sumFormula As String) As List(Of ValueTuple(Of Integer, Integer))
        ' Split the SUM formula into individual ranges
        Dim ranges() As String = sumFormula.Split(","c)
        Dim rowNumbersList As New List(Of ValueTuple(Of Integer, Integer))

        ' Extract row numbers from each range
        For i As Integer = 1 To ranges.Length - 1
            Dim rangeParts() As String = ranges(i).Split(":"c)
            Dim startRow As Integer = 0
            Dim endRow As Integer = 0

            If rangeParts.Length > 1 Then
                ' Extract start row number
                Dim startRowMatch As Match = Regex.Match(rangeParts(0), "\d+")
                If startRowMatch.Success Then
                    startRow = Integer.Parse(startRowMatch.Value)
                End If

                ' Extract end row number
                Dim endRowMatch As Match = Regex.Match(rangeParts(1), "\d+")
                If endRowMatch.Success Then
                    endRow = Integer.Parse(endRowMatch.Value)
                End If
            ElseIf rangeParts.Length = 1 Then
                ' Extract start and end row number if it's the same
                Dim singleRowMatch As Match = Regex.Match(rangeParts(0), "\d+")
                If singleRowMatch.Success Then
                    startRow = Integer.Parse(singleRowMatch.Value)
                    endRow = startRow
                End If
            End If

            rowNumbersList.Add((startRow, endRow))
        Next

        Return rowNumbersList
    End Function

    Public Sub CalculateSumFormulasVerticalArray(indentationLevels() As Integer, MaxIndent As Integer, FirstDataColumn As Excel.Range, vertical As Boolean, ByRef outputFormulas(,) As Object)
        ' For each level L, a row of level L gets a SUM of the rows of level L + 1 collected since
        ' the last such total. Deeper rows are left out because their own totals sit at level L +
        ' 1. Example, vertical from B5 with levels 1, 1, 0: entry 2 sums B5 and B6.
        Dim rowcompensation As Integer = 0
        Dim columncompensation As Integer = 0
        Dim range1 As String
        Dim rownumb As Integer
        Dim AreaMax As Integer

        If vertical Then
            rowcompensation = 1
            columncompensation = 0
        Else
            rowcompensation = 0
            columncompensation = 1
        End If
        ' range1 is a String holding the column number; CDbl turns it back into a number below.
        range1 = FirstDataColumn.Column
        rownumb = FirstDataColumn.Row
        AreaMax = indentationLevels.Length - 1

        ' Check the orientation and process accordingly
        If vertical Then
            For columns = 0 To (outputFormulas.GetLength(1) - 1)
                'we need to go through every column and find the respective subtotals in the selection
                'we use the indent level instead of the start row of each item:

                For levels = 0 To (MaxIndent - 1)

                    Dim itemRef As New List(Of String)

                    For idx = 0 To AreaMax
                        Dim currentlevel As Integer = indentationLevels(idx)
                        Dim letter As String = colNumbToLet(CDbl(range1) + (idx * columncompensation) + columns)
                        Dim cellnumb As Integer = rownumb + (idx * rowcompensation)

                        Dim address As String = letter & cellnumb

                        If currentlevel = levels + 1 Then
                            itemRef.Add(address)
                        End If
                        If currentlevel = levels AndAlso itemRef.Count > 0 Then
                            Dim arrayList As String() = itemRef.ToArray

                            arrayList = MergeContiguousAddresses(arrayList)

                            Dim sumFormula As String = "=SUM(" & String.Join(",", arrayList) & ")"

                            outputFormulas(idx, columns) = sumFormula
                            itemRef.Clear()
                        End If
                    Next
                Next

            Next
        Else
            For rows = 0 To (outputFormulas.GetLength(0) - 1)
                'we need to go through every row and find the respective subtotals in the selection
                'we use the indent level instead of the start row of each item:

                For levels = 0 To (MaxIndent - 1)
                    Dim itemRef As New List(Of String)

                    For idx = 0 To AreaMax
                        Dim currentlevel As Integer = indentationLevels(idx)
                        Dim letter As String = colNumbToLet(CDbl(range1) + idx)
                        Dim cellnumb As Integer = rownumb + (idx * rowcompensation) + rows

                        Dim address As String = letter & cellnumb

                        If currentlevel = levels + 1 Then
                            itemRef.Add(address)
                        End If
                        If currentlevel = levels AndAlso itemRef.Count > 0 Then
                            Dim arrayList As String() = (itemRef.ToArray)

                            arrayList = MergeContiguousAddressesByColumn(arrayList)

                            Dim sumFormula As String = "=SUM(" & String.Join(",", arrayList) & ")"

                            outputFormulas(rows, idx) = sumFormula
                            itemRef.Clear()
                        End If
                    Next
                Next

            Next
        End If


    End Sub

    ' Method to calculate subtotal formulas based on selected indentation levels (single column)
    Public Sub CalculateSubtotalFormulasVerticalArray(indentationLevels() As Integer, MaxIndent As Integer, FirstDataColumn As Excel.Range, ByRef outputFormulas(,) As Object)
        ' Same rule as CalculateSubtotalFormulasVertical, without the -1 split, but it fills
        ' outputFormulas for every column instead of writing cells. Example from C10 with levels
        ' 1, 1, 0: entry 2 gets =SUBTOTAL(9,C10:C11). A row shallower than L restarts the run.
        Dim rownumb As Integer = FirstDataColumn.Row
        Dim colnumb As Integer = FirstDataColumn.Column
        Dim initialrow As Integer = rownumb
        Dim rowflagchk As Boolean = False
        Dim startrow As Integer

        For columns = 0 To (outputFormulas.GetLength(1) - 1)
            For levels = 0 To (MaxIndent - 1)
                Dim firstitemflag As Boolean = False
                rowflagchk = False
                initialrow = rownumb

                For idx As Integer = indentationLevels.GetLowerBound(0) To indentationLevels.GetUpperBound(0)
                    'we take each row in part of the total selection

                    'this block checks and collects the first item of the same level that comes after a higher level

                    If indentationLevels(idx) > levels Then
                        'we are determining if there is a sequence of higher level
                        If Not rowflagchk Then
                            'are we starting the seq
                            startrow = initialrow + idx
                            rowflagchk = True
                            firstitemflag = True
                        End If

                    ElseIf indentationLevels(idx) < levels Then
                        initialrow = rownumb
                        rowflagchk = False
                        firstitemflag = False
                    End If


                    If indentationLevels(idx) = levels Then
                        If firstitemflag Then
                            Dim rng As String

                            ' Create the address in A1 notation for single column
                            If initialrow = rownumb + idx Then
                                rng = colNumbToLet(colnumb + columns) & startrow
                            Else
                                rng = colNumbToLet(colnumb + columns) & startrow & ":" & colNumbToLet(colnumb + columns) & (rownumb + idx - 1)
                            End If

                            ' Generate the formula based on the indentation level
                            outputFormulas(idx, columns) = "=SUBTOTAL(9," & rng & ")"
                        End If

                        initialrow = rownumb
                        rowflagchk = False
                        firstitemflag = False
                    End If
                Next


            Next
        Next


    End Sub

    ' Method to calculate subtotal formulas based on selected indentation levels (single column)
    Public Sub CalculateSubtotalFormulasVertical(indentationLevels() As Integer, MaxIndent As Integer, FirstDataColumn As Excel.Range)
        Dim address As String = ""
        Dim rownumb As Integer = FirstDataColumn.Row
        Dim colnumb As Integer = FirstDataColumn.Column
        Dim initialrow As Integer = rownumb
        Dim rowflagchk As Boolean = False

        For levels = 0 To (MaxIndent - 1)
            Dim formulaStart As String = ""
            Dim firstitemflag As Boolean = False
            rowflagchk = False
            initialrow = rownumb

            For idx As Integer = 0 To (indentationLevels.Length - 1)
                'we take each row in part of the total selection

                'this block checks and collects the first item of the same level that comes after a higher level

                If indentationLevels(idx) > levels Then
                    'we are determining if there is a sequence of higher level
                    If Not rowflagchk Then
                        'are we starting the seq
                        initialrow = initialrow + idx
                        rowflagchk = True
                        firstitemflag = True
                    End If

                ElseIf indentationLevels(idx) < levels AndAlso indentationLevels(idx) > -1 Then
                    initialrow = rownumb
                    rowflagchk = False
                    firstitemflag = False
                End If


                If indentationLevels(idx) = levels Then
                    If firstitemflag Then
                        If formulaStart.Length = 1 Then
                            formulaStart = ""
                        End If

                        ' Create the address in A1 notation for single column
                        If initialrow = rownumb + idx Then
                            address = formulaStart & colNumbToLet(colnumb) & initialrow
                        Else
                            address = formulaStart & colNumbToLet(colnumb) & initialrow & ":" & colNumbToLet(colnumb) & (rownumb + idx - 1)
                        End If

                        formulaStart = ""

                        ' Generate the formula based on the indentation level
                        FirstDataColumn(idx + 1, 1).Formula = "=SUBTOTAL(9," & address & ")"

                    End If

                    initialrow = rownumb
                    rowflagchk = False
                    firstitemflag = False
                End If

                'if there is a total we GO to the formula
                If indentationLevels(idx) = -1 Then
                    If firstitemflag Then

                        ' Create the address in A1 notation for single column
                        If initialrow = rownumb + idx Then
                            address = formulaStart & colNumbToLet(colnumb) & initialrow
                        Else
                            address = formulaStart & colNumbToLet(colnumb) & initialrow & ":" & colNumbToLet(colnumb) & (rownumb + idx - 1)
                        End If

                        formulaStart = address & ","

                        initialrow = rownumb
                        firstitemflag = False
                        rowflagchk = False
                    End If
                End If
            Next


        Next

    End Sub

    ''' <summary>
    ''' Works bottom-up. Where an item is more than one level shallower than the item above it, it
    ''' is raised by one. The items directly above that neighbour sharing its level are raised too;
    ''' the neighbour itself stays. Example: 1, 3, 0 becomes 1, 3, 1.
    ''' </summary>
    Public Sub UpdateHierarchy(ByRef hierarchy() As Integer)
        ' Loop through the entire int array in reverse order (bottom-up)
        For i As Integer = hierarchy.GetUpperBound(0) To 1 Step -1
            ' Calculate the difference between current and previous levels
            Dim levelDifference As Integer = hierarchy(i - 1) - hierarchy(i)

            ' Check if the level difference is greater than 1
            If levelDifference > 1 Then
                ' Save the current level, which we will need for subsequent iterations
                Dim currentLevel As Integer = hierarchy(i - 1)

                ' Increment the level of the current item
                hierarchy(i) += 1

                ' Loop upwards through the list, incrementing all preceding levels of the same original value
                For j As Integer = i - 2 To 0 Step -1
                    If hierarchy(j) = currentLevel Then
                        ' Increment the level
                        hierarchy(j) += 1
                    Else
                        ' Break the loop if the level is different
                        Exit For
                    End If
                Next
            End If

            ' If the level difference is 1 or less, no need to update, move on to the next iteration
        Next
    End Sub

    ''' <summary>
    ''' Levels per row of a single-column range: -1 for rows that are neither totals nor referenced,
    ''' 1 for totals and referenced rows, then raised once per enclosing total. Returns the highest
    ''' level and the array.
    ''' </summary>
    Public Function GetHierarchyFromSubtotalOrSumFormula(selectedRange As Object) As Tuple(Of Integer, Integer())
        'either we find the subtotal or sum functions and populate the hierarchy array

        Dim selrowstart As Integer = selectedRange.Row
        Dim selrowend As Integer = selectedRange.Row + selectedRange.rows.count
        Dim selcol As Integer = selectedRange.column
        Dim MaxLvl As Integer = 1
        Dim aValues As Object = GetValuesArrayFromArea(selectedRange, True)

        Dim startIdx1 As Integer = aValues.GetLowerBound(0)
        Dim endIdx1 As Integer = aValues.GetUpperBound(0)

        Dim startRows As List(Of Integer)() = New List(Of Integer)(endIdx1 - startIdx1) {}
        Dim endRows As List(Of Integer)() = New List(Of Integer)(endIdx1 - startIdx1) {}
        Dim hierarchy() As Integer

        'nothing found is -1
        'flagged as part of a group totalization is 1

        ' Initialize each List(Of Integer) element
        For i As Integer = 0 To endIdx1 - startIdx1
            startRows(i) = New List(Of Integer)()
            endRows(i) = New List(Of Integer)()
        Next

        ' STEP 2 is to check for the SUM formulas and to fill up the array to deconstruct the formulas
        ReDim hierarchy(endIdx1 - startIdx1)
        For i As Integer = 0 To (endIdx1 - startIdx1)
            hierarchy(i) = -1
        Next

        ' columnidx runs over the rows of the single column; the second index is always 0. Spans
        ' are stored as offsets from the first selected row.
        For columnidx = 0 To (endIdx1)
            If aValues(columnidx, 0).Contains("SUBTOTAL(") Or aValues(columnidx, 0).Contains("SUM(") Then
                hierarchy(columnidx) = 1
                'we have links
                Dim listofRefs As List(Of String) = FindCellReferences(aValues(columnidx, 0), Nothing)

                For Each item In listofRefs
                    Dim compSubTotal = SplitCellReference(item)
                    Dim chkrowstart = Integer.Parse(compSubTotal.Item2)
                    Dim chkrowend As Integer

                    If String.IsNullOrEmpty(compSubTotal.Item4) Then
                        chkrowend = chkrowstart
                    Else
                        chkrowend = Integer.Parse(compSubTotal.Item4)
                    End If

                    Dim reltrowstart As Integer = chkrowstart - selrowstart
                    Dim reltrowend As Integer = chkrowend - selrowstart

                    ' Spans wholly above the selection are dropped; partial ones are clipped to 0
                    ' and endIdx1. A selection from row 10 with B8:B12 gives 0 to 2.
                    If reltrowend >= 0 Then
                        If reltrowstart < 0 Then reltrowstart = 0
                        If reltrowend > endIdx1 Then reltrowend = endIdx1

                        Dim chkcolstart As Integer = 0 'if they are zero both we assume same column... this also assume is subtotal formula
                        Dim chkcolend As Integer = 0
                        'now we check the columns... if there are column references, they are set on the select columns they will be set as part of the group if not they will be ignored.
                        If compSubTotal.Item1 <> "" Then chkcolstart = ExcelColumnLetterToNumber(compSubTotal.Item1)
                        If compSubTotal.Item3 <> "" Then chkcolend = ExcelColumnLetterToNumber(compSubTotal.Item3)

                        ' Only references in the selected column count. A reference without a
                        ' column letter leaves chkcolstart at 0, which never equals selcol, so it
                        ' is skipped. A single cell has no end column and passes with chkcolend 0.
                        If chkcolstart = selcol AndAlso (chkcolend = selcol Or chkcolend = 0) Then

                            startRows(columnidx).Add(reltrowstart)
                            endRows(columnidx).Add(reltrowend)

                            For i = reltrowstart To reltrowend
                                hierarchy(i) = 1
                            Next
                        End If
                    End If


                Next
            End If
        Next

        ' SUBTOTAL spans already include the detail rows of nested totals, so one pass raises
        ' them. SUM rows usually point at other totals, so UpdateHierarchyAndMaxLevel also raises
        ' everything those rows reference. Example with the selection from row 2: row 5
        ' =SUM(B2:B4), row 8 =SUM(B6:B7) and row 9 =SUM(B5,B8) give rows 2-4 and 6-7 level 3, rows
        ' 5 and 8 level 2, and row 9 level 1.
        For rowtest = 0 To (endIdx1)
            If aValues(rowtest, 0).Contains("SUBTOTAL(") Or aValues(rowtest, 0).Contains("SUM(") Then
                If aValues(rowtest, 0).Contains("SUM(") Then
                    Call UpdateHierarchyAndMaxLevel(rowtest, startRows, endRows, hierarchy, MaxLvl)
                Else

                    'we go through all components of the subtotal and we prepare the global subtotal array
                    For addressidx = 0 To (startRows(rowtest).Count - 1)
                        Dim tempstartRowidx As Integer = startRows(rowtest)(addressidx)
                        Dim tempendRowidx As Integer = endRows(rowtest)(addressidx)

                        For outlineidx = tempstartRowidx To tempendRowidx
                            hierarchy(outlineidx) += 1
                            If hierarchy(outlineidx) > MaxLvl Then MaxLvl = hierarchy(outlineidx)
                        Next

                    Next
                End If

            End If
        Next

        Return New Tuple(Of Integer, Integer())(MaxLvl, hierarchy)
    End Function

    ''' <summary>
    ''' Each visit adds one to every referenced row and then descends into that row's own
    ''' references, so a row gains a level for each SUM on the chain above it.
    ''' </summary>
    Public Sub UpdateHierarchyAndMaxLevel(i As Integer, startRows As List(Of Integer)(), endRows As List(Of Integer)(), ByRef hierarchy() As Integer, ByRef maxLevel As Integer)
        'checking the rows of the helper array where the sum formula references other rows, we update the level hierachy array
        'and add the sum references to the hierarchy array

        ' we recursively call this same function again for every referenced row until there are no further references

        For addressidx = 0 To (startRows(i).Count - 1)
            Dim tempstartRowidx As Integer = startRows(i)(addressidx)
            Dim tempendRowidx As Integer = endRows(i)(addressidx)

            For outlineidx = tempstartRowidx To tempendRowidx
                hierarchy(outlineidx) += 1

                If hierarchy(outlineidx) > maxLevel Then maxLevel = hierarchy(outlineidx)

                Call UpdateHierarchyAndMaxLevel(outlineidx, startRows, endRows, hierarchy, maxLevel)

            Next
        Next

    End Sub

    ' Function to extract SUM formulas
    Public Function ExtractSumFormulas(formula As String) As List(Of String)
        ' Returns the text between each SUM( and its matching parenthesis, searching without
        ' regard to case: "=SUM(B2:B4)+SUM(B6)" gives "B2:B4" and "B6". Scanning resumes after the
        ' closing parenthesis, so a SUM nested in another's argument stays inside that argument.
        ' An unclosed SUM( adds nothing.
        Dim sumFormulasList As New List(Of String)() ' List to store the extracted SUM formulas
        Dim formstr As String = "SUM("
        Dim i As Integer = 0

        Do While i < formula.Length
            Dim subtotalIndex As Integer = formula.IndexOf(formstr, i, StringComparison.OrdinalIgnoreCase)
            If subtotalIndex = -1 Then
                Exit Do ' No more SUM( occurrences found
            End If
            subtotalIndex += formstr.Length

            Dim closingParenthesisIndex As Integer = subtotalIndex
            Dim parenthesisCount As Integer = 1 ' Increment to account for the opening parenthesis

            Do While parenthesisCount > 0 And closingParenthesisIndex < formula.Length - 1
                closingParenthesisIndex = closingParenthesisIndex + 1

                If formula.Chars(closingParenthesisIndex) = "("c Then
                    parenthesisCount = parenthesisCount + 1
                ElseIf formula.Chars(closingParenthesisIndex) = ")"c Then
                    parenthesisCount = parenthesisCount - 1
                End If

            Loop

            If parenthesisCount = 0 Then sumFormulasList.Add(formula.Substring(subtotalIndex, closingParenthesisIndex - subtotalIndex))

            i = closingParenthesisIndex + 1 ' Set i to the index after the found SUM( formula to prevent infinite loop
        Loop

        Return sumFormulasList
    End Function

    ''' <summary>
    ''' Returns SUBTOTAL's argument text without its closing parenthesis: "=SUBTOTAL(9,B2:B4)" gives
    ''' "9,B2:B4". This lets callers swap "SUBTOTAL(" &amp; entry for "SUM(" &amp; list and keep the
    ''' original closing parenthesis. Every pass searches from the start, so each entry repeats the
    ''' first SUBTOTAL's argument. The count still equals the number of occurrences, which is how
    ''' sumtos detects more than one SUBTOTAL.
    ''' </summary>
    Public Function ExtractSubtotalFormulas(formula As String) As List(Of String)
        Dim sumFormulasList As New List(Of String)
        Dim subtotal As String = "SUBTOTAL("
        ' Split with a string separator is case-sensitive, while the IndexOf below ignores case,
        ' so only upper-case "SUBTOTAL(" is counted; sumtos upper-cases the formula before
        ' calling.
        Dim len As Integer = formula.Split({subtotal}, StringSplitOptions.None).Length

        For i As Integer = 0 To len - 2
            Dim index = formula.IndexOf(subtotal, StringComparison.OrdinalIgnoreCase)
            If index > 0 Then
                Dim endIndex = 1
                Dim parenthesisCounter = 1
                Do While parenthesisCounter > 0
                    ' The scan starts two characters past "SUBTOTAL(", stepping over the function
                    ' number and its comma; the depth counter stops at the parenthesis matching
                    ' the opening one.
                    Dim currentchar = formula.Substring(index + subtotal.Length + 1 + endIndex, 1)

                    If currentchar = "(" Then
                        parenthesisCounter += 1
                    ElseIf currentchar = ")" Then
                        parenthesisCounter -= 1
                    End If

                    endIndex += 1

                Loop

                Dim subftr = formula.Substring(index + subtotal.Length, endIndex)
                sumFormulasList.Add(subftr)
            End If
        Next

        Return sumFormulasList
    End Function

#End Region

End Module
