' Builds cell references as formulas or text and writes them into worksheet ranges.
' CreateRefsForOutputList is called once per source cell to grow either a list of output strings
' or a comma-joined address string. CreateSumFormula and CreateStatusMessage then finish the
' result, and ExportReferences or ExportReferencesMultiRange resize the target range, write the
' values as a 2D array and show a completion message.
Imports Microsoft.Office.Interop.Excel

Module ZZ_ExportLinks

    ''' <summary>
    ''' Normalizes the address to a single cell only in cell-link mode. It then builds a reference
    ''' that fits the relationship between the source and the active workbook and sheet, and appends
    ''' that reference through AddReferenceToList.
    ''' </summary>
    Public Sub CreateRefsForOutputList(cLink As Boolean, sumL As Boolean, tCell As Boolean, oCell As Boolean, preCellAddress As String, sourceWorkbookName As String, sourceWorksheetName As String, activeWorkbookName As String, activeWorksheetName As String, ByRef cellAddresses As String, ByRef outputlist As List(Of String))
        Dim refCase = DetermineReferenceCase(activeWorkbookName, activeWorksheetName, sourceWorkbookName, sourceWorksheetName)

        If cLink Then preCellAddress = ValidateCellReference(preCellAddress)

        Dim cellReference = CreateCellReferenceByCase(refCase, sourceWorkbookName, sourceWorksheetName, preCellAddress)


        AddReferenceToList(cLink, sumL, tCell, oCell, outputlist, cellReference, cellAddresses)

    End Sub

    ''' <summary>
    ''' oCell takes priority and accumulates into cellAddresses with a trailing comma for later use
    ''' by CreateSumFormula. Otherwise the first true flag in the order cLink, sumL, tCell wins. For
    ''' a reference R these produce "=R", "=SUM(R)" and R. If no flag is set, nothing is added.
    ''' </summary>
    Private Sub AddReferenceToList(cLink As Boolean, sumL As Boolean, tCell As Boolean, oCell As Boolean, outputList As List(Of String), cellReference As String, ByRef cellAddresses As String)
        If oCell Then
            cellAddresses &= cellReference & ","
            Return
        End If

        If cLink Then
            outputList.Add("=" & cellReference)
        ElseIf sumL Then
            outputList.Add("=SUM(" & cellReference & ")")
        ElseIf tCell Then
            outputList.Add(cellReference)
        End If
    End Sub

    Public Function CreateSumFormula(cellAddresses As String) As String
        ' Strips every trailing comma, so "A1,B2," becomes "=SUM(A1,B2)".
        Return "=SUM(" & cellAddresses.TrimEnd(","c) & ")"
    End Function

    Public Function CreateStatusMessage(cLink As Boolean, sumL As Boolean, tCell As Boolean, oCell As Boolean, referenceCount As Integer, isVertical As Boolean) As String
        ' The count of 1 selects the one-cell wording; any other count names the direction and the
        ' number of cells.
        Dim cellText = If(referenceCount = 1, $"Completed! Reference{SHaveHas(referenceCount)} been exported to one cell",
                          $"Completed! Reference{SHaveHas(referenceCount)} been exported {If(isVertical, "vertically", "horizontally")} to {referenceCount.ToString()} cell{singularPluralFlag(referenceCount)}")

        If cLink Then
            cellText &= If(referenceCount = 1, " as a cell link.", " as cell reference.")
        ElseIf sumL Then
            cellText &= If(referenceCount = 1, " as a SUM formula.", " as SUM formula.")
        ElseIf tCell Then
            cellText &= If(referenceCount = 1, " as text.", " as text.")
        Else
            ' Reached when none of the first three flags is set, and it replaces the whole message
            ' regardless of count.
            cellText = "Completed! All references have been combined in a single SUM formula."
        End If

        Return cellText
    End Function


    ''' <summary>
    ''' The range is resized to one column for vertical output or one row for horizontal output,
    ''' then filled from the array. Any failure is shown in a message box instead of being rethrown.
    ''' </summary>
    Public Sub ExportReferences(selectedRange As Range, outputList As List(Of String), isVertical As Boolean, cellText As String)
        Try
            If isVertical Then
                selectedRange = selectedRange.Resize(outputList.Count, 1)
            Else
                selectedRange = selectedRange.Resize(1, outputList.Count)
            End If

            Dim newSheetArraySt = ConvertListTo2DArray(outputList, isVertical)
            OutputFromArrayToRng(selectedRange, newSheetArraySt, True)
            ForceFormulas(selectedRange)
            selectedRange.Select()
            ShowCompletedMessageBox(cellText, "Completed", Nothing)

        Catch ex As Exception
            MessageBox.Show("An error occurred while exporting links: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Public Sub ExportReferencesMultiRange(selectedRange As Range, outputList As List(Of List(Of String)), isVertical As Boolean, cellText As String)
        Try
            'Find largest output list
            Dim maxInnerCount As Integer = 0
            For Each innerList In outputList
                If innerList.Count > maxInnerCount Then
                    maxInnerCount = innerList.Count
                End If
            Next

            If isVertical Then
                ' Vertical places one list per row. For example, two lists of 3 and 1 items give a
                ' 2 by 3 range, and the converter, which receives the flag inverted, fills each
                ' list across a row. Cells past a shorter list stay empty.
                selectedRange = selectedRange.Resize(outputList.Count, maxInnerCount)
            Else
                selectedRange = selectedRange.Resize(maxInnerCount, outputList.Count)
            End If

            Dim newSheetArraySt = ConvertNestedListTo2DArray(outputList, Not isVertical, maxInnerCount)
            OutputFromArrayToRng(selectedRange, newSheetArraySt, True)
            ForceFormulas(selectedRange)
            selectedRange.Select()
            ShowCompletedMessageBox(cellText, "Completed", Nothing)
        Catch ex As Exception
            MessageBox.Show("An error occurred while exporting links: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' VB array bounds are inclusive, hence the minus one. With isVertical True each inner list
    ''' fills a column (array(j, i)); otherwise it fills a row.
    ''' </summary>
    Private Function ConvertNestedListTo2DArray(list As List(Of List(Of String)), isVertical As Boolean, maxInnerCount As Integer)
        Dim width As Integer
        Dim height As Integer

        If isVertical Then
            width = maxInnerCount - 1
            height = list.Count - 1
        Else
            width = list.Count - 1
            height = maxInnerCount - 1
        End If

        Dim array(width, height) As String

        For i = 0 To list.Count - 1
            For j = 0 To list(i).Count - 1
                If isVertical Then
                    array(j, i) = list(i)(j)
                Else
                    array(i, j) = list(i)(j)
                End If
            Next
        Next

        Return array
    End Function

    ''' <summary>
    ''' Reduces input to one cell address and fills in a missing part. "B2:C5" gives "B2", "12"
    ''' gives "A12", "C" gives "C1", and input with neither uppercase letters nor digits gives "A1".
    ''' </summary>
    Public Function ValidateCellReference(cell As String) As String
        ' Extract the first cell if a range is given
        If cell.Contains(":") Then
            cell = cell.Split(":"c)(0)
        End If

        ' Extract the first cell if multiple comma separated cells are given
        If cell.Contains(",") Then
            cell = cell.Split(","c)(0)
        End If

        Dim colPattern As String = "[A-Z]+"
        Dim rowPattern As String = "\d+"

        ' The patterns are unanchored, so any uppercase letter or any digit anywhere in the text
        ' counts as present.
        Dim columnExists As Boolean = System.Text.RegularExpressions.Regex.IsMatch(cell, colPattern)
        Dim rowExists As Boolean = System.Text.RegularExpressions.Regex.IsMatch(cell, rowPattern)

        If Not columnExists And Not rowExists Then
            Return "A1"
        ElseIf Not columnExists Then
            Return "A" & cell
        ElseIf Not rowExists Then
            Return cell & "1"
        Else
            Return cell
        End If
    End Function

End Module
