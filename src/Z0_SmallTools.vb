Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Module Z0_SmallTools


    'Applies one of the custom formats from the CustomFormatItem enum.
    Public Sub ApplyCustomFormatFromButtonClick(cf As CustomFormatItem)
        Dim myRng As Excel.Range = Nothing

        If RangeCheck() = True Then
            Try
                myRng = GetSelectedRange(Globals.ThisAddIn.Application)
                ' The format is looked up in the active profile by enum value; any failure is
                ' ignored without a message.
                ApplyCustomFormat(Globals.ThisAddIn.activeProfileCustomFormats(cf), myRng)

            Catch ex As Exception
                'Do nothing
            Finally
                ReleaseComObjects(myRng)
            End Try
        End If
    End Sub

    'Copies the SUM and SUBTOTAL functions of the first column to the entire selected range.
    Public Sub CopySubtotal(rng As Excel.Range, searchStr As String)

        Dim progForm As New ProgressForm()
        Dim counter As Integer = 0
        Dim maxCount As Integer
        Dim progressWatch As New Stopwatch()

        Dim currentWb As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        Dim currentWs As String = Globals.ThisAddIn.Application.ActiveSheet.name

        'Initialize progress bar.
        InitializeProgessform(progForm, progressWatch)

        Try

            OptimizedMode(True)

            Dim rngEle As Excel.Range = rng.Areas.Item(1).Columns(1)
            Dim rngEleVars As Object = GetValuesArrayFromArea(rngEle, True)
            Dim hasSum As Boolean = False
            Dim hasSubtotal As Boolean = False
            Dim startRow As Integer = rngEle.Row
            Dim endRow As Integer = rngEle.Row + rngEle.Rows.Count - 1
            Dim startColumn As Integer = rngEle.Column
            Dim endColumn As Integer = rngEle.Column
            Dim rngAreasCount As Integer = rng.Areas.Count

            ' A row with both SUM( and SUBTOTAL( counts once, times the number of areas, matching
            ' the one paste per area done later.
            For i As Integer = 0 To rngEleVars.getlength(0) - 1
                If rngEleVars(i, 0).Contains("SUM(") OrElse rngEleVars(i, 0).Contains("SUBTOTAL(") Then
                    maxCount += 1 * rngAreasCount
                End If
            Next

            For i As Integer = 0 To rngEleVars.getlength(0) - 1
                Dim mayBePasted As Boolean = True
                Dim keepMoving As Boolean = False

                ' mayBePasted is shared by the SUM and SUBTOTAL checks, so a row holding both is
                ' skipped when either fails.
                If rngEleVars(i, 0).Contains("SUM(") Then
                    Dim listOfAllComponentPartsSUM As New List(Of String)
                    listOfAllComponentPartsSUM = ExtractSumFormulas(rngEleVars(i, 0))
                    ' Only formulas that point at their own column, within the rows of the first
                    ' column, and at the active workbook and sheet, are copied.
                    CheckIfFormulaInCurrentCol(listOfAllComponentPartsSUM, mayBePasted, currentWb, currentWs, startColumn, endColumn, startRow, endRow)

                    If mayBePasted = False Then
                        Continue For
                    End If

                    keepMoving = True
                    hasSum = True
                End If

                If rngEleVars(i, 0).Contains("SUBTOTAL(") Then
                    Dim listOfAllComponentPartsST As New List(Of String)
                    listOfAllComponentPartsST = ExtractSubtotalFormulas(rngEleVars(i, 0))
                    CheckIfFormulaInCurrentCol(listOfAllComponentPartsST, mayBePasted, currentWb, currentWs, startColumn, endColumn, startRow, endRow)

                    If mayBePasted = False Then
                        Continue For
                    End If

                    keepMoving = True
                    hasSubtotal = True
                End If

                If keepMoving = True Then
                    If mayBePasted = True Then
                        Dim rngHead As Excel.Range = rngEle.Cells(i + 1, 1)
                        rngHead.Copy()
                        ' Every area gets the formula, including the first area, which already
                        ' holds it.
                        For Each aArea As Excel.Range In rng.Areas

                            ' The paste target is shifted by each area's distance from the
                            ' selection's first column and widened to its column count. Example:
                            ' the selection starts in B and an area covers E:F, so the offset is 3
                            ' and the width 2.
                            Dim offsetRange As Excel.Range = rngHead.Offset(0, aArea.Column - rng.Column).Resize(1, aArea.Columns.Count)
                            offsetRange.PasteSpecial(Excel.XlPasteType.xlPasteFormulas, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
                            ReleaseComObjects(offsetRange)
                            ReleaseComObjects(aArea)

                            counter += 1
                            ' A cancel from the progress form throws, which closes the form and
                            ' restores normal mode in the handler below.
                            If UpdateProgressBar(progForm, progressWatch, counter, maxCount, "Work in progress...") Then Throw New OperationCanceledException()
                        Next

                    End If
                End If
            Next
            rngEleVars = Nothing
            ReleaseComObjects(rngEle)

            'Dispose progress bar.
            DisposeProgressform(progForm, Nothing)
            OptimizedMode(False)

            If hasSum = False AndAlso hasSubtotal = False Then
                ShowWarningBox("No relevant SUM or SUBTOTAL function has been found in the first column of your selection.", "Invalid Selection", Nothing)
            End If

        Catch ex As OperationCanceledException
            'Dispose progress bar.
            DisposeProgressform(progForm, Nothing)
            'Operation cancelled.
            OptimizedMode(False)
            OperationCancelledMsg(Nothing)
        Catch ex As Exception
            'Dispose progress bar.
            DisposeProgressform(progForm, Nothing)
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try
    End Sub


    ''' <summary>
    ''' keepmovingbool is only ever set to False here, so the caller must start it at True.
    ''' </summary>
    Private Sub CheckIfFormulaInCurrentCol(newlist As List(Of String), ByRef keepmovingbool As Boolean, awbname As String, awsname As String, startcol As Integer, endcol As Integer, startrow As Integer, endrow As Integer)

        For i As Integer = 0 To newlist.Count - 1
            Dim listOfAllComponentParts As List(Of Tuple(Of String, String, String, String, String, String)) = CreateListOfAllComponentParts(FindCellReferences(newlist(i), Nothing))
            For n As Integer = 0 To listOfAllComponentParts.Count - 1
                Dim firstrow As Integer
                Dim lastrow As Integer
                Dim firstcolumn As Integer
                Dim lastcolumn As Integer
                Dim isMultiColumn As Boolean
                Dim isMultiRow As Boolean

                ChkRefType(firstrow, lastrow, firstcolumn, lastcolumn, listOfAllComponentParts(n).Item4, listOfAllComponentParts(n).Item6, listOfAllComponentParts(n).Item3, listOfAllComponentParts(n).Item5, isMultiColumn, isMultiRow)

                ' A reference passes only when it lies inside the row span and sits in the first
                ' column; row numbers are then made relative to startrow.
                If firstrow >= startrow AndAlso lastrow <= endrow AndAlso firstcolumn = startcol AndAlso lastcolumn = endcol AndAlso isMultiRow <> False AndAlso isMultiColumn <> False Then
                    firstrow -= startrow
                    lastrow -= startrow
                Else
                    keepmovingbool = False
                    Continue For
                End If

                ' An empty workbook or sheet name means the reference points at the current one
                ' and is accepted.
                If listOfAllComponentParts(n).Item1 <> "" AndAlso listOfAllComponentParts(n).Item1 <> awbname Then
                    keepmovingbool = False
                ElseIf listOfAllComponentParts(n).Item2 <> "" AndAlso listOfAllComponentParts(n).Item2 <> awsname Then
                    keepmovingbool = False
                End If
            Next

        Next
    End Sub


    'Add the current selection of the Selection Memory to a global memory.
    Public Sub AddToSelectionMemory(aSel As Excel.Range)
        ' Sheet and address list are added together, so equal indexes in both lists belong to the
        ' same bookmark.
        Globals.ThisAddIn.BookmarksSheet.Add(aSel.Worksheet)

        Dim listBookmarkadress As List(Of String) = New List(Of String)
        PopList(aSel, listBookmarkadress, False)
        Globals.ThisAddIn.BookmarksAddress.Add(listBookmarkadress)
    End Sub


    'Populates last activate cell into a list.
    Sub PopulateLastCell()
        Dim lActiveCell As Excel.Range = Nothing

        Try
            lActiveCell = Globals.ThisAddIn.Application.ActiveCell
            If lActiveCell IsNot Nothing Then
                ' Once more than 10 addresses are stored, the history is wiped and starts again
                ' rather than dropping the oldest.
                If Globals.ThisAddIn.lRngAddress.Count > 10 Then
                    Globals.ThisAddIn.lRngAddress.Clear()
                End If

                ' The address carries the workbook and sheet name, so it stays valid from any
                ' active sheet.
                Globals.ThisAddIn.lRngAddress.Add(lActiveCell.Address(0, 0, Excel.XlReferenceStyle.xlA1, True))
                ' The counter points at the newest entry.
                Globals.ThisAddIn.lCounter = Globals.ThisAddIn.lRngAddress.Count - 1
            End If
        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

    'The ConvertTablesToValues subprogram iterates through each table in the
    'provided worksheet and converts a table to a range. It releases
    'the ListObject after processing, ensuring proper memory management.
    Public Sub ConvertTablesToValues(sheet As Excel.Worksheet)
        For i As Integer = sheet.ListObjects.Count To 1 Step -1
            Dim obj As Excel.ListObject = sheet.ListObjects(i)
            ' Unlist keeps the data and formatting but removes the table object.
            obj.Unlist()
            ReleaseComObjects(obj)
        Next
    End Sub

    'The ConvertPivotTablesToValues subroutine converts PivotTables in a specific 
    'worksheet to values. It iterates through each PivotTable, copies the table range, 
    'pastes the values, and releases the associated COM objects for proper memory management.
    Public Sub ConvertPivotTablesToValues(sheet As Excel.Worksheet)
        For i As Integer = sheet.PivotTables.Count To 1 Step -1
            Dim obj As Excel.PivotTable = sheet.PivotTables(i)
            ' TableRange2 includes the page fields, so pasting values over it leaves no pivot
            ' table behind.
            Dim myRng As Excel.Range = obj.TableRange2
            myRng.Copy()
            myRng.PasteSpecial(XlPasteType.xlPasteValues)
            ReleaseComObjects(myRng)
            ReleaseComObjects(obj)
        Next
    End Sub


    'This BreakLinks subroutine attempts to link the source workbook to the target workbook and 
    'break all external links present in the source workbook. It accomplishes this by 
    'replacing the external links with the target workbook's name or filename and 
    'breaking the individual links.
    ' Check if there are any external sources (links)
    ' Attempt to change each link to the target workbook
    ' Break all links
    Public Sub BreakLinks(ByRef sourceWb As Excel.Workbook, targetWb As Excel.Workbook)
        Dim lSources As Object = Nothing
        sourceWb.Activate()
        ' LinkSources returns Nothing when the workbook has no Excel links, so nothing is changed
        ' then.
        lSources = sourceWb.LinkSources(XlLink.xlExcelLinks)

        If lSources IsNot Nothing Then
            Dim lastIndex As Integer
            Dim targetWorkbookName As String = IO.Path.GetFileName(targetWb.FullName)
            lastIndex = targetWorkbookName.LastIndexOf("/")
            If lastIndex <> -1 Then
                targetWorkbookName = targetWorkbookName.Substring(lastIndex + 1)
            End If

            Try
                ' The link list was read before ChangeLink, so the loop below breaks links as they
                ' stood before this change.
                sourceWb.ChangeLink(targetWorkbookName, sourceWb.Name, XlLinkType.xlLinkTypeExcelLinks)
            Catch ex As Exception
                'Break Links can throw exceptions. Nothing, as the command gets repeated for all links.
            End Try

            Dim sLink As String
            For Each sLink In CType(lSources, Array)
                lastIndex = sLink.LastIndexOf("/")
                Dim sourceWorkbookName As String = sLink
                If lastIndex <> -1 Then
                    sourceWorkbookName = sLink.Substring(lastIndex + 1)
                End If
                Try
                    sourceWb.BreakLink(sLink, XlLinkType.xlLinkTypeExcelLinks)
                Catch ex As Exception
                    'The link may already have been replaced by ChangeLink.
                End Try
            Next
        End If
    End Sub

    ' Excel - Autofit columns with a Cap on the columnwidth (for large texts)
    Public Sub AutofitColumnsWithCap(range As Excel.Range)
        If range IsNot Nothing Then
            ' Perform AutoFit for columns
            For Each col As Excel.Range In range.Columns
                ' AutoFit works on the whole column, so cells outside the range also decide the
                ' width.
                col.EntireColumn.AutoFit()
                ' Width is capped at 25 characters. Example: a column that fits to 40 becomes 25,
                ' one of 12 stays 12.
                Dim actualWidth As Double = Math.Min(CDbl(col.ColumnWidth), 25)
                col.ColumnWidth = actualWidth
            Next
        End If
    End Sub
End Module
