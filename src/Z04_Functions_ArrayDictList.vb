' Reshapes two-dimensional arrays, reads an Excel range's formulas or values into a zero-based
' array, counts merged address blocks in a nested book/sheet dictionary, and numbers the selected
' column or row indexes in ascending order. GetValuesArrayFromArea and GetValuesArrayFromAreaLocal
' pass multi-cell results through ConvertToZeroBased. GetCountOfCellRefDict relies on
' Z03_Functions_RangeAddresses.MergeContiguousAddresses. Option Compare Text makes string
' comparisons here case-insensitive, so "column" matches "Column" in GetUniqueIndexes.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Module Z04_Functions_ArrayDictList

    ''' <summary>
    ''' Places the list in one column when isVertical is True and in one row otherwise, so three
    ''' items give a 3x1 array or a 1x3 array.
    ''' </summary>
    Public Function ConvertListTo2DArray(list As List(Of String), isVertical As Boolean) As String(,)
        Dim rows As Integer = If(isVertical, list.Count, 1)
        Dim columns As Integer = If(isVertical, 1, list.Count)

        Dim array(rows - 1, columns - 1) As String

        For i As Integer = 0 To list.Count - 1
            If isVertical Then
                array(i, 0) = list(i)
            Else
                array(0, i) = list(i)
            End If
        Next

        Return array
    End Function

    ''' <summary>
    ''' Copies indexes 0 through each upper bound into a new Object(,), which assumes the source is
    ''' zero-based. Elements are copied by reference, not cloned.
    ''' </summary>
    Public Function CopyTwoDimensionalArray(originalArray As Object) As Object
        If TypeOf originalArray Is Object(,) Then
            Dim sourceArray As Object(,) = DirectCast(originalArray, Object(,))

            Dim numRows As Integer = sourceArray.GetUpperBound(0)
            Dim numCols As Integer = sourceArray.GetUpperBound(1)

            Dim newArray(numRows, numCols) As Object

            For i As Integer = 0 To numRows
                For J As Integer = 0 To numCols
                    newArray(i, J) = sourceArray(i, J)
                Next
            Next

            Return newArray
        Else
            Throw New ArgumentException("The provided array is not a two-dimensional array.")
        End If
    End Function

    ''' <summary>
    ''' The parameter is late-bound. The upper bound of dimension 0 becomes the upper bound of
    ''' dimension 1 and the reverse, so input bounds (1,2), which is 2x3, give a 3x2 result.
    ''' </summary>
    Public Function TransposeArray(inputArray)
        ' suitable for only 2d arrays/values

        Dim inputArrayColumnCount As Integer = inputArray.GetUpperBound(0)
        Dim inputArrayRowCount As Integer = inputArray.GetUpperBound(1)

        ' reverse the width and height
        Dim resultArray(inputArrayRowCount, inputArrayColumnCount) As Object

        ' Copy The original Array
        For c As Integer = 0 To inputArrayColumnCount
            For r As Integer = 0 To inputArrayRowCount
                resultArray(r, c) = inputArray(c, r)
            Next
        Next

        ' return the new array
        Return resultArray

    End Function

    Public Function GetValuesArrayFromArea(area As Excel.Range, Optional useFormula As Boolean = True) As Object(,)

        Dim resultArray As Object

        'edge case rows and columns = 1 
        If area.Rows.Count = 1 AndAlso area.Columns.Count = 1 Then
            Dim desArray(0, 0) As Object
            desArray(0, 0) = If(useFormula, area.Formula, area.Value2)
            resultArray = desArray
        Else

            ' A multi-cell range returns a 1-based array, which is shifted to zero-based and
            ' turned into strings.
            resultArray = If(useFormula, area.Formula, area.Value2)
            resultArray = ConvertToZeroBased(resultArray)

        End If

        Return resultArray

    End Function
    ''' <summary>
    ''' Same as GetValuesArrayFromArea, but reads FormulaLocal, so formulas come back in the user's
    ''' locale, and useFormula has no default.
    ''' </summary>
    Public Function GetValuesArrayFromAreaLocal(area As Excel.Range, useFormula As Boolean) As Object(,)

        Dim resultArray As Object

        'edge case rows and columns = 1 
        If area.Rows.Count = 1 AndAlso area.Columns.Count = 1 Then
            Dim desArray(0, 0) As Object
            desArray(0, 0) = If(useFormula, area.FormulaLocal, area.Value2)
            resultArray = desArray
        Else

            resultArray = If(useFormula, area.FormulaLocal, area.Value2)
            resultArray = ConvertToZeroBased(resultArray)

        End If

        Return resultArray


    End Function

    Public Function ConvertToZeroBased(hArray1Based As Object(,)) As Object(,)

        Dim rowCount As Integer = hArray1Based.GetUpperBound(0) - hArray1Based.GetLowerBound(0) + 1
        Dim columnCount As Integer = hArray1Based.GetUpperBound(1) - hArray1Based.GetLowerBound(1) + 1

        Dim hArray0Based(rowCount - 1, columnCount - 1) As Object

        For row As Integer = 0 To rowCount - 1
            For col As Integer = 0 To columnCount - 1
                ' Reads from index 1 upward, so the input is expected to be 1-based, as Excel
                ' range arrays are.
                hArray0Based(row, col) = hArray1Based(row + 1, col + 1)

                ' Empty cells arrive as Nothing and become "" so that every element comes out as a
                ' string.
                If hArray0Based(row, col) Is Nothing Then
                    hArray0Based(row, col) = String.Empty ' Convert Empty to empty String
                End If

                hArray0Based(row, col) = CStr(hArray0Based(row, col)) ' Convert all Values to String
            Next
        Next

        Return hArray0Based

    End Function

    Function GetCountOfCellRefDict(workbooks As Dictionary(Of String, Dictionary(Of String, List(Of String)))) As Integer

        Dim refCount As Integer = 0

        For Each book As String In workbooks.Keys
            Dim wsList As Dictionary(Of String, List(Of String)) = workbooks(book)
            For Each worksheet As String In wsList.Keys
                Dim addresses As String() = wsList(worksheet).ToArray
                addresses = Z03_Functions_RangeAddresses.MergeContiguousAddresses(addresses)
                ' Adds one less than the number of merged address blocks for each sheet.
                refCount += addresses.Length - 1
            Next
        Next

        Return refCount

    End Function

    Public Function GetUniqueIndexes(selectedRange As Excel.Range, selectionType As String) As Dictionary(Of Integer, Integer)
        'Schliesslich werden die ausgewerteten Zellen/Spalten sortiert, nummeriert und in einem dictionary gespeichert mit column index als key und lfd. count als value
        Dim columnDict As New Dictionary(Of Integer, Integer)
        ' Holds the running number given to each index after sorting, starting at 1.
        Dim lfdCount As Integer = 1

        ' Iterate over each column or row in the selected range and assign it to the dictionary
        If selectionType = "Column" Then
            For Each area As Excel.Range In selectedRange.Areas
                Dim colStart As Integer = area.Column
                Dim colEnd As Integer = colStart + area.Columns.Count - 1
                For colIndex As Integer = colStart To colEnd
                    If Not columnDict.ContainsKey(colIndex) Then
                        ' Nothing here is Integer's default, 0, the same placeholder the Row
                        ' branch stores, and it is overwritten below. Overlapping areas do not
                        ' create duplicate keys.
                        columnDict.Add(colIndex, Nothing) ' Add the column index to the dictionary if it doesn't already exist
                    End If
                Next
            Next
        ElseIf selectionType = "Row" Then
            For Each area As Excel.Range In selectedRange.Areas
                Dim rowStart As Integer = area.Row
                Dim rowEnd As Integer = rowStart + area.Rows.Count - 1
                For rowIndex As Integer = rowStart To rowEnd
                    If Not columnDict.ContainsKey(rowIndex) Then
                        columnDict.Add(rowIndex, 0) ' Add the row index to the dictionary if it doesn't already exist
                    End If
                Next
            Next
        Else
            Throw New ArgumentException("Invalid selectionType. Must be either 'Column' or 'Row'.")
        End If

        ' Sort the column or row indices in the dictionary
        For Each colIndex As String In (From str In columnDict.Keys Order By str Select (Int32.Parse(str))).ToList

            columnDict(colIndex) = lfdCount
            lfdCount += 1
        Next

        Return columnDict
    End Function

End Module
