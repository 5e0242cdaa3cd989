' Helpers for Excel interop ranges: SpecialCells lookups that tolerate empty results, writing 2-D
' arrays back to sheets, building and combining ranges from address strings, finding the block of
' a range that holds values, evaluating expressions through a temporary workbook name, and
' classifying where one range lies relative to another. Writes go OutputFromArrayToRng, then
' CulterReplaceArray, then CheckForDate, then Formula2, Formula or Value2, so array cells are
' normalised before Excel parses them. Address lists flow through PopList and
' FromRngAddressListToRange into CombineRanges, which ChangeSheetinRange also uses. DetermineCase
' gets its bounding box from GetMinMaxOfNonContiguousRange. Option Compare Text makes the module's
' = and <> string comparisons case-insensitive.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel

Module Z04_Functions_Ranges
#Region "Range - Basics"

#Disable Warning
    ''' <summary>
    ''' SpecialCells raises an error when no cell matches. Here that error falls back to the whole
    ''' input range, so callers always get a range back.
    ''' </summary>
    Public Function TryVisibleCells(rng As Excel.Range) As Excel.Range
        Try
            Return rng.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
        Catch ex As Exception
            Return rng
        End Try
    End Function
    ''' <summary>
    ''' Unlike the visible-cells variant, a failed lookup here returns Nothing, so callers must test
    ''' the result before using it.
    ''' </summary>
    Public Function TryConstantCells(rng As Excel.Range) As Excel.Range
        Try
            Return rng.SpecialCells(Excel.XlCellType.xlCellTypeConstants)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function TryEmptyCells(rng As Excel.Range) As Excel.Range
        Try
            Return rng.SpecialCells(Excel.XlCellType.xlCellTypeBlanks)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function TryFormulaCells(rng As Excel.Range) As Excel.Range
        Try
            Return rng.SpecialCells(Excel.XlCellType.xlCellTypeFormulas)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs only when the current culture's decimal separator is not a period, and expects a 2-D
    ''' array indexed from zero. A cell that parses as a number under the current culture has its
    ''' commas turned into periods, e.g. "3,14" becomes "3.14". Text that does not parse is left
    ''' alone. A plain String argument is skipped entirely.
    ''' </summary>
    Public Sub CulterReplaceArray(ByRef harray As Object)
        If Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator <> "." Then
            If TypeOf harray IsNot String Then
                Dim firstdim As Integer = 0
                Dim lastdim As Integer = harray.getlength(0) - 1
                Dim firstdim2 As Integer = 0
                Dim lastdim2 As Integer = harray.getlength(1) - 1
                For i As Integer = firstdim To lastdim
                    For j As Integer = firstdim2 To lastdim2
                        Dim value As String = harray(i, j)
                        Dim parsedvalue As Double = 0
                        ' TryParse uses the current culture, so only values that are numbers in
                        ' that culture get their separator rewritten.
                        If Double.TryParse(value, parsedvalue) Then
                            harray(i, j) = harray(i, j).Replace(",", ".")
                        End If
                    Next
                Next
#Enable Warning BC42016
            End If
        End If
    End Sub
    'In c# I can just overload the add an additional argument of formulabool. So its just kinda annoying that vb.net only deals with optional arguments from the end. 
    'I could simple overload it. But I consider overloads inherently worse than simply having optional args.
    Public Sub OutputFromArrayToRng(rng As Excel.Range, harray As Object, Optional formulaBool As Boolean = True)
        CulterReplaceArray(harray)
        CheckForDate(harray)
        If formulaBool Then
            Try
                rng.Formula2 = harray
            Catch ex As Exception
                rng.Formula = harray
            End Try
        Else
            rng.Value2 = harray
        End If
    End Sub

    ''' <summary>
    ''' Prefixes an apostrophe to any string cell whose first three characters match a month
    ''' abbreviation in the English, German or French list, ignoring case. Excel then keeps the cell
    ''' as text and does not convert it to a date. For example "Mar 5" is written as "'Mar 5", and
    ''' "Mayor" is also prefixed.
    ''' </summary>
    Public Sub CheckForDate(ByRef harray As Object)
#Disable Warning
        ' Repeated abbreviations across the three languages are harmless, because HashSet.Add
        ' ignores duplicates.
        Dim validDates As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec",
            "Jan", "Feb", "Mär", "Apr", "Mai", "Jun", "Jul", "Aug", "Sep", "Okt", "Nov", "Dez",
            "Jan", "Fév", "Mar", "Avr", "Mai", "Jun", "Jul", "Aoû", "Sep", "Oct", "Nov", "Déc"
        }
        ' Any failure, such as an argument that is not a 2-D array, is swallowed. Cells already
        ' prefixed before the failure stay changed.
        Try

            Dim outerDimensionLength As Integer = harray.GetLength(0)
            Dim innerDimensionLength As Integer = harray.GetLength(1)
            For x As Integer = 0 To outerDimensionLength - 1
                For y As Integer = 0 To innerDimensionLength - 1
                    If TypeOf harray(x, y) Is String Then

                        Dim value As String = harray(x, y)
                        If value.Length >= 3 Then
                            Dim firstThreeChars As String = value.Substring(0, 3)
                            If validDates.Contains(firstThreeChars) Then
                                harray(x, y) = "'" & value
                            End If
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub
#Enable Warning
    ''' <summary>
    ''' Writes a single formula string, falling back to Formula when setting Formula2 throws.
    ''' </summary>
    Public Sub WriteToFormulaOrFormula2(str As String, rng As Excel.Range)
        Try
            rng.formula2 = str
        Catch ex As Exception
            rng.Formula = str
        End Try
    End Sub
    ''' <summary>
    ''' Assigning Formula2 to itself makes Excel re-enter every formula in the range. Errors are
    ''' ignored and the range is left as it was.
    ''' </summary>
    Public Sub ForceFormulas(rng As Excel.Range)
        Try
            rng.formula2 = rng.formula2
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Range - Other"
#Disable Warning
    ''' <summary>
    ''' Each address is resolved on aWS and the pieces are joined by CombineRanges. An empty list
    ''' therefore yields Nothing. A bad address shows GeneralErrorBox and also returns Nothing.
    ''' </summary>
    Public Function FromRngAddressListToRange(addresslist As List(Of String), aWS As Excel.Worksheet) As Excel.Range
        Try
            Dim rangemorethan1 As New List(Of Excel.Range)
            For Each rngstr In addresslist
                Dim tmprng As Excel.Range = aWS.Range(rngstr)
                rangemorethan1.Add(tmprng)
            Next
            Return CombineRanges(Globals.ThisAddIn.Application, rangemorethan1)

        Catch ex As Exception
            GeneralErrorBox(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes one relative address (no $ signs) per area of currng, replacing the list's contents.
    ''' With a Nothing range the list is left untouched, not cleared.
    ''' </summary>
    Public Sub PopList(currng As Excel.Range, ByRef rangeAddressList As List(Of String), Optional withValBool As Boolean = False)
        If currng IsNot Nothing Then
            rangeAddressList.Clear()
            For Each singlerng As Excel.Range In currng.Areas
                If withValBool Then
                    ' With withValBool set, each area is first cut down to the span between its
                    ' first and last value-bearing cells.
                    Dim withvalrng As Excel.Range = GetRangeWithValues(singlerng)
                    rangeAddressList.Add(withvalrng.Address(0, 0)) 'works within Areas and with valuesonly
                Else
                    rangeAddressList.Add(singlerng.Address(0, 0)) 'only works within Areas
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Visits every cell of every area, so the cost grows with the cell count. For areas A1:B2 and
    ''' D5, MaxColumn gives 4 and MinRow gives 1. When no cell is visited, or the case is not one of
    ''' the four handled, the result is 0.
    ''' </summary>
    Public Function GetMinMaxOfNonContiguousRange(excelRange As Excel.Range, whichCase As MinMaxCase) As Integer
        Dim minVal As Integer = Integer.MaxValue
        Dim maxVal As Integer = Integer.MinValue

        For Each area As Excel.Range In excelRange.Areas
            For Each cell As Excel.Range In area.Cells
                Select Case whichCase
                    Case MinMaxCase.MinColumn
                        If cell.Column < minVal Then minVal = cell.Column
                    Case MinMaxCase.MaxColumn
                        If cell.Column > maxVal Then maxVal = cell.Column
                    Case MinMaxCase.MinRow
                        If cell.Row < minVal Then minVal = cell.Row
                    Case MinMaxCase.MaxRow
                        If cell.Row > maxVal Then maxVal = cell.Row
                End Select
            Next
        Next

        Select Case whichCase
            Case MinMaxCase.MinColumn, MinMaxCase.MinRow
                Return If(minVal = Integer.MaxValue, 0, minVal)
            Case MinMaxCase.MaxColumn, MinMaxCase.MaxRow
                Return If(maxVal = Integer.MinValue, 0, maxVal)
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Zero for any of the four arguments means keep that dimension or apply no shift. For example,
    ''' B2:C3 with offRow 1, offCol 0, resRow 3 and resCol 0 gives rows 2 to 4, shifted to 3 to 5,
    ''' with columns unchanged, so the result covers columns 2 to 3 and rows 3 to 5. Only the first
    ''' row and column of rng are used, so a multi-area input yields one rectangle.
    ''' </summary>
    Public Function ResizeOffsetRange(rng As Excel.Range, offRow As Integer, offCol As Integer, resRow As Integer, resCol As Integer) As Excel.Range
        Dim resRng As Excel.Range
        Dim resWS As Excel.Worksheet = Nothing
        resWS = rng.Worksheet
        Dim firstRow As Integer = rng.Row
        Dim lastRow As Integer = firstRow + rng.Rows.Count - 1
        Dim firstCol As Integer = rng.Column
        Dim lastCol As Integer = firstCol + rng.Columns.Count - 1
        If resRow <> 0 Then lastRow = firstRow + resRow - 1
        If resCol <> 0 Then lastCol = firstCol + resCol - 1
        If offRow <> 0 Then
            firstRow = firstRow + offRow
            lastRow = lastRow + offRow
        End If
        If offCol <> 0 Then
            firstCol = firstCol + offCol
            lastCol = lastCol + offCol
        End If
        ' A result starting above row 1 or left of column 1 has no valid address, so the input
        ' range is returned unchanged.
        If firstRow < 1 OrElse firstCol < 1 OrElse lastCol = 0 Then
            ReleaseComObjects(resWS)
            Return rng
        Else
            ' The A1-style address is assembled from colNumbToLet's output for both column bounds
            ' and the computed rows.
            Dim address As String = colNumbToLet(firstCol) & firstRow & ":" & colNumbToLet(lastCol) & lastRow
            resRng = resWS.Range(address)
            ReleaseComObjects(resWS)
            Return resRng
        End If
    End Function

    ''' <summary>
    ''' Unions the list in rounds of adjacent pairs, carrying an odd last range forward into the
    ''' next round. For example, 5 ranges become 3, then 2, then 1. The parameter is only rebound to
    ''' each new list, so the caller's list is never changed. An empty or Nothing list returns
    ''' Nothing.
    ''' </summary>
    Public Function CombineRanges(aApp As Excel.Application, ranges As List(Of Excel.Range), Optional cts As ProgressForm = Nothing, Optional stopwatch As Stopwatch = Nothing) As Excel.Range
        ' Check if there are no ranges to process
        If ranges Is Nothing OrElse ranges.Count = 0 Then
            Return Nothing
        End If

        Dim updateText As String = "Selecting items..."
        Dim initialRangesCount As Integer = ranges.Count
        Dim currentProgress As Integer
        Dim newCoordinatesList As List(Of Excel.Range)

        While ranges.Count > 1
            newCoordinatesList = New List(Of Excel.Range)
            For i As Integer = 0 To ranges.Count - 2 Step 2
                ' Progress is checked before every union. When UpdateProgressBar returns True the
                ' whole combine stops with OperationCanceledException and no partial result.
                If cts IsNot Nothing AndAlso UpdateProgressBar(cts, stopwatch, currentProgress, initialRangesCount, updateText) Then
                    Throw New OperationCanceledException
                End If
                newCoordinatesList.Add(aApp.Union(ranges(i), ranges(i + 1)))
            Next
            If ranges.Count Mod 2 <> 0 Then
                newCoordinatesList.Add(ranges.Last)
            End If

            ranges = newCoordinatesList
            ' Progress counts ranges already merged away: initial count minus ranges remaining.
            currentProgress = initialRangesCount - ranges.Count
        End While

        Return ranges(0)
    End Function
    ''' <summary>
    ''' Rebuilds iRNG on aSheet by reading each area's address and resolving it on the new sheet.
    ''' The areas are then combined, so the result has the same cells on a different worksheet.
    ''' </summary>
    Public Function ChangeSheetinRange(aAPP As Excel.Application, aSheet As Excel.Worksheet, iRNG As Excel.Range) As Excel.Range
        Dim oRNG As Excel.Range
        Dim tmprng1adress As String = iRNG.Address(0, 0)
        Dim allnewadresses As New List(Of Excel.Range)
        For Each currange In iRNG.Areas
            Dim currangeadress As Object = currange.Address
            Dim newrng As Excel.Range = Nothing
            newrng = aSheet.Range(currangeadress)
            allnewadresses.Add(newrng)
            ReleaseComObjects(currange)
        Next
        oRNG = CombineRanges(aAPP, allnewadresses)
        Return oRNG
    End Function
#Enable Warning
#End Region


#Region "Range - ValueGetting"

    ''' <summary>
    ''' A reference containing "@" is resolved through Goto, which changes the active selection, and
    ''' the active cell is read afterwards. Any other reference goes straight to Application.Range.
    ''' The external address is split by SplitCellAddress into book, sheet and address, and the
    ''' range is fetched from that workbook. Any failure returns Nothing.
    ''' </summary>
    Public Function GetRangeFromName(rangeReference As String, nList As List(Of String)) As Excel.Range
        Dim ws As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
        Dim currentsheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        Try
            Dim testcell As String = String.Empty
            If rangeReference.Contains("@") Then
                Globals.ThisAddIn.Application.Goto(rangeReference)
                testcell = Globals.ThisAddIn.Application.ActiveCell.Address(External:=True)
            Else
                testcell = Globals.ThisAddIn.Application.Range(rangeReference).Address(External:=True)
            End If
            If testcell.Length > 0 Then
                Dim book As String = String.Empty
                Dim sheet As String = String.Empty
                Dim address As String = String.Empty
                SplitCellAddress(testcell, book, sheet, address)
                Return CType(Globals.ThisAddIn.Application.Workbooks(book).Worksheets(sheet), Excel.Worksheet).Range(address)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the rectangle from the first value-bearing cell to the last one. A single cell is
    ''' returned as is. The default "*" pattern matches any non-empty formula or value.
    ''' </summary>
    Public Function GetRangeWithValues(initialRange As Excel.Range, Optional searchStr As String = "*") As Excel.Range
        Try
            If initialRange.Cells.Count = 1 Then Return initialRange
        Catch ex As Exception

        End Try


        Dim rng As Excel.Range = FindFirstCellWithValue(initialRange, searchStr)
        Dim lastrng As Excel.Range = FindLastCellWithValue(initialRange, searchStr)
        Dim ws As Excel.Worksheet = initialRange.Worksheet
        Dim firstrngaddr As String = rng.Address()
        Dim lastrngaddr As String = lastrng.Address()
        Return ws.Range(rng, lastrng)
    End Function
    ''' <summary>
    ''' Starts at the bottom-right cell and returns it if it holds a value. Otherwise two backward
    ''' Finds run, one by rows and one by columns. The row of the first and the column of the second
    ''' give the bottom-right corner of the filled area. With values only in B2 and D1 of A1:E5, the
    ''' result is D2. If neither Find hits, the top-left cell is returned.
    ''' </summary>
    Public Function FindLastCellWithValue(targetRange As Excel.Range, Optional searchStr As String = "*") As Excel.Range
        If targetRange Is Nothing Then
            Return Nothing
        End If
        Dim startFromCell As Excel.Range = targetRange.Cells(targetRange.Rows.Count, targetRange.Columns.Count)
        If Not String.IsNullOrEmpty(startFromCell.Value()) Then
            Return startFromCell
        End If
        Dim rng1 As Excel.Range = targetRange.Find(searchStr, startFromCell, Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlPrevious, False)
        Dim rng2 As Excel.Range = targetRange.Find(searchStr, startFromCell, Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByColumns, Excel.XlSearchDirection.xlPrevious, False)
        If rng1 Is Nothing AndAlso rng2 Is Nothing Then
            Return targetRange.Cells(1, 1)
        ElseIf rng1 Is Nothing AndAlso rng2 IsNot Nothing Then
            Return targetRange.Worksheet.Cells(targetRange.Row, rng2.Column)
        ElseIf rng2 Is Nothing AndAlso rng1 IsNot Nothing Then
            Return targetRange.Worksheet.Cells(rng1.Row, targetRange.Column)
        End If
        Return targetRange.Worksheet.Cells(rng1.Row, rng2.Column)
    End Function
    ''' <summary>
    ''' Mirrors the last-cell search forward from the top-left cell. The first row with a value and
    ''' the first column with a value form the top-left corner. With values in C1 and A3, the result
    ''' is A1. The top-left cell is tested directly first, because Find starts searching after it.
    ''' </summary>
    Public Function FindFirstCellWithValue(targetRange As Excel.Range, Optional searchStr As String = "*") As Excel.Range
        If targetRange Is Nothing Then
            Return Nothing
        End If
        If Not String.IsNullOrEmpty(targetRange(1, 1).value) Then
            Return targetRange(1, 1)
        End If
        Dim rng1 As Excel.Range = targetRange.Find(searchStr, targetRange(1, 1), Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False)
        Dim rng2 As Excel.Range = targetRange.Find(searchStr, targetRange(1, 1), Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByColumns, Excel.XlSearchDirection.xlNext, False)
        If rng1 Is Nothing AndAlso rng2 Is Nothing Then
            Return targetRange.Cells(1, 1)
        ElseIf rng1 Is Nothing AndAlso rng2 IsNot Nothing Then
            Return targetRange.Worksheet.Cells(targetRange.Row, rng2.Column)
        ElseIf rng2 Is Nothing AndAlso rng1 IsNot Nothing Then
            Return targetRange.Worksheet.Cells(rng1.Row, targetRange.Column)
        End If
        Return targetRange.Worksheet.Cells(rng1.Row, rng2.Column)
    End Function
    ''' <summary>
    ''' Registers the expression as a temporary workbook name, evaluates that name, then deletes it
    ''' by scanning the names. Under Option Compare Text, the name match ignores case. Any exception
    ''' makes the function return Nothing.
    ''' </summary>
    Public Function AdvancedEvaluate(expression As String, app As Excel.Application) As Object
        Dim ws As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
        Try
            ws.Names.Add("TEMP_NAME_TO_EVALUATE", expression)
            Dim value As Object = Globals.ThisAddIn.Application.Evaluate("TEMP_NAME_TO_EVALUATE")
            For Each nm As Excel.Name In ws.Names
                If nm.Name = "TEMP_NAME_TO_EVALUATE" Then
                    nm.Delete()
                    Exit For
                End If
            Next
            Return value
        Catch ex As Exception
            Exit Function
        End Try
    End Function
#End Region

#Region "Range - DetermineCase"
#Disable Warning
    ''' <summary>
    ''' For each array cell equal to otherSearchBool, builds an address offset from searchrng's
    ''' top-left. For example, searchrng at column 3, row 5 with a match at index (1,2) gives column
    ''' 5, row 6. MergeContiguousAddresses then merges the addresses, each merged range is appended
    ''' to rangeList, and its cell count is added to truecount.
    ''' </summary>
    Public Sub AddToRangeList(otherSearchBool As Boolean, boolArray As Boolean(,), aSheet As Excel.Worksheet, searchrng As Excel.Range, rangeList As List(Of Excel.Range), ByRef truecount As Integer)
        Dim realrowlist As New List(Of String)
        Dim refrow As Integer = searchrng.Row
        Dim refcolumn As Integer = searchrng.Column
        For rowindx As Integer = 0 To boolArray.GetLength(0) - 1
            For colindx As Integer = 0 To boolArray.GetLength(1) - 1
                If boolArray(rowindx, colindx) = otherSearchBool Then
                    realrowlist.Add(colNumbToLet(refcolumn + colindx) & refrow + rowindx)
                End If
            Next
        Next
        Dim finallist As String() = realrowlist.ToArray()
        finallist = MergeContiguousAddresses(finallist)
        For singaddstr = 0 To finallist.GetLength(0) - 1
            Dim singrng As Excel.Range = aSheet.Range(finallist(singaddstr))
            rangeList.Add(singrng)
            truecount += singrng.Cells.Count
        Next
    End Sub

    ''' <summary>
    ''' Classifies oRng's top-left cell against iRng's bounding box. Case1 is left of it and Case2
    ''' is right of it, both within its row span. Case3 is above it and Case4 is below it, both
    ''' within its column span. For iRng B2:D4, a cell at column 1, row 3 gives Case1, while a cell
    ''' at column 1, row 1 is diagonal and gives "None", as does any cell inside the box.
    ''' </summary>
    Public Function DetermineCase(iRng As Excel.Range, oRng As Excel.Range) As String
        Dim col As Integer = oRng.Column
        Dim row As Integer = oRng.Row
        Dim maxCol As Integer = GetMinMaxOfNonContiguousRange(iRng, MinMaxCase.MaxColumn)
        Dim maxRow As Integer = GetMinMaxOfNonContiguousRange(iRng, MinMaxCase.MaxRow)
        Dim minCol As Integer = GetMinMaxOfNonContiguousRange(iRng, MinMaxCase.MinColumn)
        Dim minRow As Integer = GetMinMaxOfNonContiguousRange(iRng, MinMaxCase.MinRow)
        Dim aresult As Boolean = col < minCol AndAlso row <= maxRow AndAlso Not row < minRow
        Dim bresult As Boolean = col > maxCol AndAlso row <= maxRow AndAlso Not row < minRow
        Dim cresult As Boolean = row < minRow AndAlso col <= maxCol AndAlso Not col < minCol
        Dim dresult As Boolean = row > maxRow AndAlso col <= maxCol AndAlso Not col < minCol
        If aresult Then Return "Case1"
        If bresult Then Return "Case2"
        If cresult Then Return "Case3"
        If dresult Then Return "Case4"
        Return "None"
    End Function

#Enable Warning
#End Region

End Module
