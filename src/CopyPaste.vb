' Copies cell contents from a stored copy range to the current Excel selection, with choices for
' values, formulas, formulas with fixed references, exact duplicates, links, formats, outline
' levels, transpose and cut. Load stores the selection as the copy range. The paste button reads
' the new selection as the paste range, may remap its areas, and then walks the paste areas while
' cycling through the copy areas, sending each pair to the handler for the active options. Option
' flags are fields kept in step with the checkboxes by their CheckedChanged handlers and read only
' at paste time. Duplicate and cut moves run after that loop, from address strings, and every exit
' restores OptimizedMode.
Option Compare Text
Imports System.Reflection
Imports Microsoft.Office.Interop

Public Class CopyPaste
    Implements Ribbon1.ICloseRequestable
    ''' <summary>
    ''' Raised only from CloseButton_Click, after the stored ranges and sheets are released; the
    ''' form itself never calls Close, so the listener decides what closing means.
    ''' </summary>
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose
    ''' <summary>
    ''' Active workbook at load time.
    ''' </summary>
    Public awb As Excel.Workbook = Nothing
    Private aApp As Excel.Application = Nothing
    ''' <summary>
    ''' Copy range taken from the selection at load or by the update button; after a cut or
    ''' duplicate it is rebuilt from its address strings on CopSheet.
    ''' </summary>
    Private CopRng As Excel.Range = Nothing
    ''' <summary>
    ''' Selection read at each paste; AdjustOverlappingPasRng may replace it through its ByRef
    ''' parameter.
    ''' </summary>
    Private PasRng As Excel.Range = Nothing
    Private CopSheet As Excel.Worksheet = Nothing
    Private PasSheet As Excel.Worksheet = Nothing
    Private pastRngPrev As Boolean = False
    ''' <summary>
    ''' Option flags that mirror the checkboxes; the handlers for values, native formulas, constant
    ''' formulas, duplicate and links keep these five mutually exclusive.
    ''' </summary>
    Dim values As Boolean = False
    Dim formulasNative As Boolean = False
    Dim formulasConstant As Boolean = False
    Dim FormulasConstantOnly As Boolean = False
    Dim links As Boolean = False
    ''' <summary>
    ''' Set only by the cut checkbox handler; it triggers the native cut step after the paste loop.
    ''' </summary>
    Dim cutBool As Boolean = False
    Dim formats As Boolean = False
    Dim rowOutline As Boolean = False
    Dim colOutline As Boolean = False
    Dim transpose As Boolean = False
    Dim pairwiseMatching As Boolean = False
    Dim KeepRowInfo As Boolean = False
    Dim IsLoaded As Boolean = False
    ''' <summary>
    ''' Shared by PasteToSelection and the helpers it calls, so one progress form serves the whole
    ''' run and its cancel reaches every loop.
    ''' </summary>
    Dim progressForm As ProgressForm
    Dim cellRefsFount As Integer = 0
    Dim loopCt As Integer = 0
    Dim totalNumber As Integer
    Dim stopwatch As Stopwatch
    ''' <summary>
    ''' Status text shown by the outline helpers; PasteToSelection sets it just before
    ''' HandleOutlineGroups.
    ''' </summary>
    Dim lText As String = ""
    ''' <summary>
    ''' Shortcut overlay tooltips per control, created and disposed by the shortcut helpers.
    ''' </summary>
    Dim controlTooltips As New Dictionary(Of Control, ToolTip)
    ''' <summary>
    ''' Shortcut key label per control, filled in InitializeTooltips and read whenever the overlay
    ''' is shown or moved.
    ''' </summary>
    Dim controlTooltipsText As New Dictionary(Of Control, String)
    Dim tooltipsVisible As Boolean = False
    Dim toolTip As New ToolTip()
    ''' <summary>
    ''' Hides the shortcut overlay after 15000 ms; the Tick handler disposes it and stops the timer.
    ''' </summary>
    Dim WithEvents disposeTimer As New System.Windows.Forms.Timer With {
        .Interval = 15000 ' 15 seconds
    }
    Private Sub CopyPasteNC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Determine Current Worksheet and Selected Range
        aApp = Globals.ThisAddIn.Application
        awb = Globals.ThisAddIn.Application.ActiveWorkbook
        ' Seeds the flags from the checkboxes' start states so the fields match the UI before any
        ' change event has run; rowOutline, colOutline and cutBool are not seeded and stay False
        ' until their boxes change.
        values = valuesChk.Checked
        formulasNative = formulasNativeChk.Checked
        formulasConstant = formulasConstantChk.Checked
        FormulasConstantOnly = formulasConstantOnlyChk.Checked
        links = linksChk.Checked
        formats = formatsChk.Checked
        transpose = transposeChk.Checked

        ' Must run before IsLoaded is set and before tooltips are built; on failure it shows the
        ' error and closes the form.
        UpdateCopRng()
        IsLoaded = True

        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()
    End Sub
    ''' <summary>
    ''' Stores the selection as the copy range and adjusts the layout controls to fit it. One area
    ''' forces pairwise mode and disables distance preservation, which only matters for several
    ''' areas; duplicate mode then forces distance preservation back on.
    ''' </summary>
    Private Sub UpdateCopRng()
        Try
            CopRng = GetSelectedRange(aApp)
            CopSheet = CopRng.Worksheet

            If CopRng.Areas.Count = 1 Then
                RadioButton1.Checked = True
                consRowandColDistancesChk.Enabled = False
            Else
                consRowandColDistancesChk.Enabled = True
            End If

            If formulasConstantOnlyChk.Checked = True Then
                consRowandColDistancesChk.Checked = True
                RadioButton1.Checked = False
            End If
            ' The sheet name is wrapped in single quotes so names with spaces still read as one
            ' reference.
            CopRngTextBox.Text = "'" & CopSheet.Name & "'!" & RngAddress(CopRng)
            ' Moves focus to the paste button once the range is set.
            PasteButton.Focus()
            PasteButton.Select()
        Catch ex As Exception
            GeneralErrorBox(ex)
            ' Any failure while reading the selection ends the tool through the close button,
            ' which also releases the COM references.
            CloseButton.PerformClick()
        End Try
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles updateCopRngButton.Click
        ' RangeCheck must pass before the stored copy range is replaced.
        If RangeCheck() = False Then
            Exit Sub
        End If
        UpdateCopRng()
        ShowCompletedMessageBox("The copy range has been updated.", "Range Updated", Nothing)
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles PasteButton.Click
        ' Nothing is pasted unless RangeCheck passes; focus then returns to the form so its key
        ' shortcuts keep working after the message boxes.
        If RangeCheck() Then
            PasteToSelection()
        End If
        Me.Focus()
    End Sub
    ''' <summary>
    ''' Runs one paste. It checks the copy range, reads the selection, picks the target address for
    ''' each copy area (overlap shift, preserved distances, or side by side), then pastes pair by
    ''' pair and finally runs duplicate or cut moves from stored address strings.
    ''' </summary>
    Sub PasteToSelection()
        ' The copy range can become unreachable between load and paste, for example when its cells
        ' or sheet are deleted; the tool then closes instead of pasting.
        If CheckRangeAccess(CopRng) = False Then
            ShowWarningBox("The copy range cannot be accessed. Please restart the tool.", "Invalid Range", Nothing)
            CloseButton.PerformClick()
            Exit Sub
        End If

        'Initialize Progessform
        InitializeProgessform(progressForm, stopwatch)
        ' Each later UpdateProgressBar call passes 100 of 100, so the form is used for its status
        ' text and its True return, which this method turns into a cancellation.
        progressForm.ProgressBar1.Visible = False

        ' Paste addresses for the final selection are rebuilt on this active sheet, while paste
        ' targets are resolved on PasSheet.
        Dim aSheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        Dim pasteRng1 As Excel.Range = Nothing
        Dim worksheetList As New List(Of String)
        Dim pasteRngList As New List(Of String)
        Dim resizedPasteRngList As New List(Of String)
        PasRng = GetSelectedRange(Globals.ThisAddIn.Application)
        ' pasteRng1 starts as the selection; the overlap step may replace it, and after a cut or
        ' duplicate it becomes the combined range that gets selected.
        pasteRng1 = PasRng
        ' Area count of the original selection, taken before any remapping; the duplicate step
        ' uses it as the number of CopyExactTable passes.
        Dim pasteRngLoopCt As Integer = pasteRng1.Areas.Count
        PasSheet = PasRng.Worksheet
        ' OptimizedMode(False) is called on success and in both catch blocks, so Excel settings
        ' are restored on every path after this line.
        OptimizedMode(True)

        Try
            Dim NumbCopAreas As Integer = CopRng.Areas.Count
            Dim NumbPasAreas As Integer = PasRng.Areas.Count
            Try
                ' The overlap shift applies only when the selection is not a single area facing
                ' several copy areas, transpose is off, and distances are preserved or there is
                ' one copy area. Errors are swallowed, and because PasRng is replaced only at the
                ' end of that method, a failure leaves the selection as it was.
                If Not (NumbPasAreas = 1 AndAlso NumbCopAreas > 1) Then
                    If Not transpose Then
                        If consRowandColDistancesChk.Checked OrElse NumbCopAreas = 1 Then
                            AdjustOverlappingPasRng(CopRng, PasRng, pasteRng1, transpose)
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Chooses whether the paste loop reads addresses from resizedPasteRngList or uses the
            ' areas of PasRng directly.
            Dim useResizedRanges As Boolean = False
            If consRowandColDistancesChk.Checked Then
                Dim iCopRng As Excel.Range = CopRng
                ' With transpose, the copy areas are first rearranged by TransposeSelectionAreas
                ' so that the offsets are computed from the transposed layout.
                If transpose Then
                    iCopRng = TransposeSelectionAreas(aApp, aSheet, CopRng, progressForm, stopwatch)
                Else
                    iCopRng = CopRng
                End If
                resizedPasteRngList = AdjustRange(iCopRng, aSheet, pasteRng1)
                ' The list holds one entry per paste area per copy area, so the loop count becomes
                ' their product.
                NumbPasAreas = resizedPasteRngList.Count
                useResizedRanges = True
            ElseIf NumbPasAreas = 1 AndAlso NumbCopAreas > 1 Then
                Dim result As DialogResult = MessageBox.Show($"You have selected multiple copy subranges but only one paste range.{Environment.NewLine}{Environment.NewLine}Select 'Yes' to paste all ranges next to each other (like Excel's native behavior), or 'No' to paste only the first range.",
                                                 "Copy and Paste Ranges",
                                                 MessageBoxButtons.YesNo,
                                                 MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    Dim iCopRng As Excel.Range = CopRng
                    If transpose Then
                        iCopRng = TransposeSelectionAreas(aApp, aSheet, CopRng, progressForm, stopwatch)
                    End If
                    resizedPasteRngList = AdjustRangeBelow(iCopRng, aSheet, pasteRng1)
                    NumbPasAreas = resizedPasteRngList.Count
                    useResizedRanges = True
                Else
                    For Each area In PasRng.Areas
                        resizedPasteRngList.Add(area.address(0, 0))
                    Next
                End If
            Else
                ' The list is still filled here because the cut and duplicate steps take their
                ' targets from it.
                For Each area In PasRng.Areas
                    resizedPasteRngList.Add(area.address(0, 0))
                Next
            End If

            'Determine all pasting locations and transfer to a list
            Dim copyAreaIndex As Integer = 1
            ' Copy areas are used in turn, wrapping to the first. With 2 copy areas and 5 paste
            ' areas the copy indices are 1,2,1,2,1; with a resized list ordered paste area first
            ' and copy area second, entry i-1 always meets its own copy area.
            For i = 1 To NumbPasAreas
                If copyAreaIndex > NumbCopAreas Then copyAreaIndex = 1
                Dim CopRng1 As Excel.Range = CopRng.Areas(copyAreaIndex)
                Dim PasRng1 As Excel.Range = Nothing
                If useResizedRanges Then
                    PasRng1 = PasSheet.Range(resizedPasteRngList(i - 1))
                Else
                    PasRng1 = PasRng.Areas(i)
                End If

                ' Native formulas take priority; otherwise values, links and constant formulas all
                ' go through the array writer. Cut and duplicate paste nothing here because their
                ' contents move later.
                If formulasNative Then
                    HandleNativePaste(CopRng1, PasRng1)
                ElseIf formulasConstant Or links Or values Then
                    CopyPasteBehavior(CopRng1, PasRng1)
                End If
                If formats Then
                    ' Duplicate mode ticks the formats box but skips it here; its formats go with
                    ' the cells in the later cut.
                    If FormulasConstantOnly = False Then
                        HandleFormats(CopRng1, PasRng1)
                    End If
                End If
                If rowOutline Or colOutline Then
                    lText = "Adding group outlines..."
                    ' Outline levels are copied only for the flags set, and run after contents and
                    ' formats for the same pair.
                    HandleOutlineGroups(CopRng1, PasRng1)
                End If

                copyAreaIndex = copyAreaIndex + 1
                ' Both area references are released on every pass, so only the stored ranges stay
                ' held across iterations.
                ReleaseComObjects(PasRng1)
                ReleaseComObjects(CopRng1)
                If UpdateProgressBar(progressForm, stopwatch, 100, 100, "Work in progress...") Then
                    Throw New OperationCanceledException()
                End If
            Next

            'Delete cut ranges
            If FormulasConstantOnly Or cutBool Then
                For Each crng As Excel.Range In CopRng.Areas
                    worksheetList.Add(crng.Address(0, 0))
                    ReleaseComObjects(crng)
                Next
                ' These paste addresses only decide what gets selected at the end; the moves use
                ' resizedPasteRngList.
                For Each prng As Excel.Range In pasteRng1.Areas
                    pasteRngList.Add(prng.Address(0, 0))
                    ReleaseComObjects(prng)
                Next
                Dim loop1 As Integer = 0
                If FormulasConstantOnly Then
                    ' Each pass copies the source sheet again and consumes one entry of the target
                    ' list per copy area, with loop1 passed ByRef so the next pass goes on to the
                    ' next targets. With 2 copy areas and 2 selected cells the list has 4 entries:
                    ' pass one uses 0 and 1, pass two uses 2 and 3.
                    For k = 1 To pasteRngLoopCt
                        CopyExactTable(worksheetList, resizedPasteRngList, loop1)
                        If UpdateProgressBar(progressForm, stopwatch, 100, 100, "Work in progress...") Then
                            Throw New OperationCanceledException()
                        End If
                    Next
                Else
                    ' The native cut runs once over the whole target list.
                    HandleNativeCut(worksheetList, resizedPasteRngList, loop1)
                    If UpdateProgressBar(progressForm, stopwatch, 100, 100, "Work in progress...") Then
                        Throw New OperationCanceledException()
                    End If
                End If
                Dim copyRngList_ As New List(Of Excel.Range)
                Dim pasteRngList_ As New List(Of Excel.Range)
                Dim i As Integer
                ' Copy addresses are rebuilt on CopSheet and paste addresses on the active sheet.
                Dim test1 As Integer = worksheetList.Count - 1
                For i = 0 To test1
                    copyRngList_.Add(CopSheet.Range(worksheetList(i)))
                Next
                Dim j As Integer
                Dim test2 As Integer = pasteRngList.Count - 1
                For j = 0 To test2
                    pasteRngList_.Add(aSheet.Range(pasteRngList(j)))
                Next
                ' The stored copy range is replaced by a range combined from the same addresses,
                ' so a later paste reads those cells again.
                CopRng = CombineRanges(aApp, copyRngList_, progressForm, stopwatch)
                pasteRng1 = CombineRanges(aApp, pasteRngList_, progressForm, stopwatch)
                ReleaseRangeList(copyRngList_)
                ReleaseRangeList(pasteRngList_)
            End If
            ' Selects the pasted area so the result is visible after the run.
            SelectRange2(pasteRng1)

            'Close Progessform
            DisposeProgressform(progressForm, Nothing)
            OptimizedMode(False)
            ShowCompletedMessageBox("Completed! The contents have been pasted to your selection.", "Completed", Nothing)
        Catch ex As OperationCanceledException
            ' Areas pasted before the cancel are not undone; the settings and progress form are
            ' restored and the user is told.
            OptimizedMode(False)
            DisposeProgressform(progressForm, Nothing)
            OperationCancelledMsg(Nothing)
        Catch ex As Exception
            OptimizedMode(False)
            DisposeProgressform(progressForm, Nothing)
            GeneralErrorBox(ex)
        End Try
    End Sub
    ''' <summary>
    ''' When the paste selection has several areas stacked in one column (Case1) or lined up in one
    ''' row (Case2), offers to push later areas apart by the size of the copy areas' bounding box.
    ''' Declining exits before either ByRef argument is changed, so the paste keeps the original
    ''' selection.
    ''' </summary>
    Private Sub AdjustOverlappingPasRng(coprng As Excel.Range, ByRef pasrng As Excel.Range, ByRef ipasrng As Excel.Range, transpose As Boolean)
        Dim newPasRngAdd As New List(Of String)
        If pasrng.Areas.Count > 1 Then
            Dim copyAreaMinRow As Integer = Integer.MaxValue
            Dim copyAreaMaxRow As Integer = Integer.MinValue
            Dim copyAreaMinColumn As Integer = Integer.MaxValue
            Dim copyAreaMaxColumn As Integer = Integer.MinValue
            ' Finds the bounding box of all copy areas; its height and width set how far each
            ' paste area must be moved.
            For Each area In coprng.Areas
                If area.Row <= copyAreaMinRow Then
                    copyAreaMinRow = area.Row
                End If
                Dim temprowmax As Integer = (area.Row + area.Rows.Count) - 1
                If temprowmax >= copyAreaMaxRow Then
                    copyAreaMaxRow = temprowmax
                End If
                If area.Column <= copyAreaMinColumn Then
                    copyAreaMinColumn = area.Column
                End If
                Dim tempcolmax As Integer = (area.Column + area.Columns.Count) - 1
                If tempcolmax >= copyAreaMaxColumn Then
                    copyAreaMaxColumn = tempcolmax
                End If
            Next
            Dim IsOverlapping As Boolean = False
            Dim rowRangeSize As Integer = copyAreaMaxRow - copyAreaMinRow + 1
            Dim columnRangeSize As Integer = copyAreaMaxColumn - copyAreaMinColumn + 1

            Dim columnOffSet As Integer = 0
            Dim rowOffSet As Integer = 0

            ' The first paste area is kept where it is; only later areas are moved.
            newPasRngAdd.Add(pasrng.Areas(1).Address(Missing.Value, Missing.Value, Excel.XlReferenceStyle.xlA1))
            Dim case1 As String = CheckCase(pasrng)
            ' Areas that are neither all in one column nor all in one row are left unchanged.
            If case1 <> "None" Then
                For i = 0 To pasrng.Areas.Count - 2
                    ' Gap between consecutive paste areas, measured between their top-left cells.
                    Dim diffRows1 As Integer = Math.Abs((pasrng.Areas(i + 1).Row - pasrng.Areas(i + 2).Row))
                    Dim diffColumns1 As Integer = Math.Abs((pasrng.Areas(i + 1).Column - pasrng.Areas(i + 2).Column))
                    If diffRows1 < rowRangeSize Or diffColumns1 < columnRangeSize Then
                        ' The question is asked only once per call; after a Yes the remaining
                        ' pairs are shifted without asking again.
                        If IsOverlapping = False Then
                            Dim text1 As String = If(case1 = "Case1", "rows in the same column", "columns in the same row")
                            Dim text2 As String = If(case1 = "Case1", "stacked vertically", "aligned horizontally")
                            Dim result As DialogResult = MessageBox.Show(
                                $"The selected action will cause an overlapping copy-paste operation.{Environment.NewLine}{Environment.NewLine}Since your paste range includes multiple {text1}, would you like the tool to automatically adjust the paste ranges so they are {text2} without overlapping?",
                                "Overlapping Paste Warning",
                                MessageBoxButtons.YesNo,
                                MessageBoxIcon.Question
            )

                            IsOverlapping = True
                            If result <> DialogResult.Yes Then
                                Exit Sub
                            End If
                        End If
                        ' Offsets add up, growing by the box size minus one per pair. For a 3-row
                        ' box and cells D1, D2, D3 in Case1, the row offset becomes 2 and then 4,
                        ' giving D1, D4 and D7. Without transpose the box height drives the
                        ' vertical shift; with transpose the width does, matching the flipped
                        ' block.
                        If transpose Then
                            columnOffSet = columnRangeSize + columnOffSet - 1
                            rowOffSet = rowRangeSize + rowOffSet - 1
                        Else
                            columnOffSet = rowRangeSize + columnOffSet - 1
                            rowOffSet = columnRangeSize + rowOffSet - 1
                        End If
                        If case1 = "Case1" Then
                            Dim newrng As Excel.Range = pasrng.Areas(i + 2).Offset(columnOffSet, 0)
                            newPasRngAdd.Add(newrng.Address(Missing.Value, Missing.Value, Excel.XlReferenceStyle.xlA1))
                        End If
                        If case1 = "Case2" Then
                            Dim newrng As Excel.Range = pasrng.Areas(i + 2).Offset(0, rowOffSet)
                            newPasRngAdd.Add(newrng.Address(Missing.Value, Missing.Value, Excel.XlReferenceStyle.xlA1))
                        End If
                    End If
                Next
                ' Rebuilds the selection from the collected addresses and passes it back through
                ' both ByRef parameters.
                pasrng = FromRngAddressListToRange(newPasRngAdd, pasrng.Worksheet)
                ipasrng = pasrng
            End If
        End If
    End Sub
    ''' <summary>
    ''' For each paste area, moves every copy area by the distance from the first copy area's
    ''' top-left cell to that paste area's top-left cell, which keeps the gaps between areas. For
    ''' copy areas A1:C1 and A3:C3 with a paste at D5, rowchange is 4 and colchange is 3, giving
    ''' D5:F5 and D7:F7. The output is ordered paste area first, copy area second.
    ''' </summary>
    Private Function AdjustRange(CopRng As Excel.Range, aSheet As Excel.Worksheet, pasRng As Excel.Range) As List(Of String)
        Dim aApp As Excel.Application = Globals.ThisAddIn.Application
        Dim resizedRangeString As New List(Of String)
        Dim pasteRangeCt As Integer = pasRng.Areas.Count
        Dim i As Integer
        For i = 1 To pasteRangeCt
            Dim colchange As Integer = pasRng.Areas(i).Column - CopRng.Areas(1).Column
            Dim rowchange As Integer = pasRng.Areas(i).Row - CopRng.Areas(1).Row
            For Each crng As Excel.Range In CopRng.Areas
                Dim OutputRng As Excel.Range = Nothing
                ' A full-row area moves only by rows and a full-column area only by columns; under
                ' Option Compare Text these address comparisons ignore case.
                If crng.Address(0, 0) = crng.EntireRow.Address(0, 0) Then
                    OutputRng = crng.EntireRow
                    OutputRng = CvtRng(crng, aSheet, rowchange, 0, 0, 0, False, False, False, False, progressForm, stopwatch)
                ElseIf crng.Address(0, 0) = crng.EntireColumn.Address(0, 0) Then
                    OutputRng = crng.EntireColumn
                    OutputRng = CvtRng(crng, aSheet, 0, colchange, 0, 0, False, False, False, False, progressForm, stopwatch)
                Else
                    OutputRng = CvtRng(crng, aSheet, rowchange, colchange, 0, 0, False, False, False, False, progressForm, stopwatch)
                End If
                resizedRangeString.Add(OutputRng.Address(0, 0))
                ReleaseComObjects(OutputRng)
            Next
        Next
        Return resizedRangeString
    End Function
    ''' <summary>
    ''' Returns "Case1" when every pair of neighbouring areas shares a column on different rows,
    ''' "Case2" when every pair shares a row in different columns, and "None" otherwise, stopping as
    ''' soon as both fail. With a single area the loop never runs and the result is "Case1".
    ''' </summary>
    Private Function CheckCase(pasrng As Excel.Range) As String
        Dim checkstatus As Boolean = True
        Dim checkstatus1 As Boolean = True
        For i = 1 To pasrng.Areas.Count - 1
            Dim pasrng1 As Excel.Range = pasrng.Areas(i)
            Dim pasrng2 As Excel.Range = pasrng.Areas(i + 1)
            If pasrng1.Row = pasrng2.Row Or Not pasrng1.Column = pasrng2.Column Then
                checkstatus = False
            End If
            If pasrng1.Column = pasrng2.Column Or Not pasrng1.Row = pasrng2.Row Then
                checkstatus1 = False
            End If
            If checkstatus = False And checkstatus1 = False Then
                Return "None"
            End If
        Next
        If checkstatus Then
            Return "Case1"
        ElseIf checkstatus1 Then
            Return "Case2"
        Else
            Return "None"
        End If
    End Function
    ''' <summary>
    ''' Packs the copy areas from the first paste cell with no gaps: areas on rows already used go
    ''' to the right of the last used column, and others go on the next free row at the start
    ''' column. Used rows are tracked in copy-range row numbers and shifted to the paste rows only
    ''' when the offset is computed.
    ''' </summary>
    Private Function AdjustRangeBelow(CopRng As Excel.Range, aSheet As Excel.Worksheet, pasRng As Excel.Range) As List(Of String)
        Dim aApp As Excel.Application = Globals.ThisAddIn.Application
        Dim resizedRangeString As New List(Of String)
        Dim numAreas As Integer = pasRng.Areas.Count
        Dim offSet As Integer = 0
        CheckMoreRowsOrColumns(CopRng)
        'Create dictionary to track row/column occupied by cells
        'first integer is a row that was already filled
        'second integer indicates new value it is changed to
        Dim sheetRowColRef As New Dictionary(Of Integer, Dictionary(Of Integer, Integer))

        'distance to move columns
        Dim originalRow As Integer = pasRng.Areas(1).Row
        Dim originalCol As Integer = pasRng.Areas(1).Column
        For j = 1 To numAreas
            For Each crng As Excel.Range In CopRng.Areas
                Dim newRow As Integer = CopRng.Areas(1).Row
                Dim rowCheck As Boolean = False
                Dim ColumnCheck As Boolean = False
                ' Sorts the area by whether all of its rows are already taken (place to the right)
                ' or at least one is new (start a new row band).
                For Each row In crng.Rows
                    If sheetRowColRef.ContainsKey(row.row) Then
                        rowCheck = True
                    Else
                        ColumnCheck = True
                    End If
                Next
                Dim newColumn As Integer = originalCol
                Dim IncrementNeeded As Boolean = False
                If ColumnCheck = False Then
                    If rowCheck = True Then
                        IncrementNeeded = False
                        ' Side placement keeps the area's own rows and starts one column past the
                        ' highest column used on any of them.
                        newRow = crng.Row
                        For Each row In crng.Rows
                            If sheetRowColRef.ContainsKey(row.row) Then
                                Dim d4 As Dictionary(Of Integer, Integer) = sheetRowColRef(row.row)
                                For Each key In d4.Keys
                                    If key > newColumn Then
                                        newColumn = key
                                    End If
                                Next
                            End If
                        Next
                        newColumn = newColumn + 1
                        ' Marks the new columns as used on each of the area's rows so a later area
                        ' on those rows goes further right.
                        For Each row In crng.Rows
                            Dim d5 As Dictionary(Of Integer, Integer) = sheetRowColRef(row.row)
                            For ColumnOffSet As Integer = 0 To row.columns.count - 1
                                If Not (d5.ContainsKey(newColumn + ColumnOffSet)) Then
                                    d5.Add(newColumn + ColumnOffSet, newColumn + ColumnOffSet)
                                End If
                            Next
                            sheetRowColRef(row.row) = d5
                        Next
                    Else
                        IncrementNeeded = True
                    End If
                Else
                    IncrementNeeded = True
                End If
                Dim j1 As Integer
                If IncrementNeeded Then
                    ' A new band starts one row below the highest used row, or at the first copy
                    ' area's row when nothing is used yet.
                    For Each key In sheetRowColRef.Keys
                        If key > newRow Then
                            newRow = key
                        End If
                    Next
                    If sheetRowColRef.Keys.Count > 0 Then
                        newRow = newRow + 1
                    End If
                    For j1 = 0 To crng.Rows.Count - 1
                        If Not (sheetRowColRef.ContainsKey(newRow + j1)) Then
                            Dim d4 As New Dictionary(Of Integer, Integer)
                            For CountColums As Integer = 0 To crng.Rows(j1 + 1).columns.count - 1
                                d4.Add(newColumn + CountColums, newColumn + CountColums)
                            Next
                            sheetRowColRef.Add(newRow + j1, d4)
                        End If
                    Next
                End If
                Dim OutputRng As Excel.Range = Nothing
                ' Converts copy-range rows to paste rows. For copy areas A1:B1 and A3:B3 pasted at
                ' F10, the first gets rowchange 9 and lands at F10:G10; the second is given row 2,
                ' so rowchange is 2-3+9 = 8 and it lands at F11:G11.
                Dim rowchange As Integer = newRow - crng.Row + (originalRow - CopRng.Areas(1).Row)
                Dim colchange As Integer = newColumn - crng.Column

                If crng.Address(0, 0) = crng.EntireRow.Address(0, 0) Then
                    OutputRng = crng.EntireRow
                    OutputRng = ResizeOffsetRange(crng, rowchange, 0, 0, 0)
                ElseIf crng.Address(0, 0) = crng.EntireColumn.Address(0, 0) Then
                    OutputRng = crng.EntireColumn
                    OutputRng = ResizeOffsetRange(crng, 0, colchange, 0, 0)
                Else
                    OutputRng = ResizeOffsetRange(crng, rowchange, colchange, 0, 0)
                End If
                resizedRangeString.Add(OutputRng.Address(0, 0))
                offSet = offSet + crng.Rows.Count
                ReleaseComObjects(OutputRng)
                ' Cancel raises OperationCanceledException, which PasteToSelection's handler
                ' catches.
                If UpdateProgressBar(progressForm, stopwatch, 100, 100, "Work in progress...") Then
                    Throw New OperationCanceledException()
                End If
            Next
        Next
        Return resizedRangeString
    End Function
    ''' <summary>
    ''' Duplicates copy areas by cutting them from a temporary copy of the source sheet onto the
    ''' paste sheet, so the source stays untouched. Excel's cut keeps references inside the moved
    ''' block pointing at the moved cells, while references to other cells on the source sheet come
    ''' out naming the temporary sheet; the Replace calls then rewrite that name. ct is shared with
    ''' the caller across passes.
    ''' </summary>
    Private Sub CopyExactTable(copRngList As List(Of String), pasRngList As List(Of String), ByRef ct As Integer)
        Dim aApp As Excel.Application = Globals.ThisAddIn.Application
        Dim cws As Excel.Worksheet = Nothing

        'Copy Worksheet to Disguise Changes
        CopSheet.Copy(After:=CopSheet)
        ' Worksheet.Copy makes the new sheet active, which is how the copy is picked up here.
        cws = Globals.ThisAddIn.Application.ActiveSheet

        'Establish Integers for For Loop
        Dim TrgtRowCtCp As Integer = copRngList.Count
        Dim TrgtRowCtPas As Integer = PasRng.Areas.Count
        Dim PasSht As Excel.Worksheet = PasRng.Worksheet
        Dim i As Integer


        Try
        For i = 1 To TrgtRowCtCp
            ' Stops once every target address has been used, even if copy areas remain.
            If ct >= pasRngList.Count Then Exit For
            ' Puts the paste sheet back in front after the sheet copy changed the active sheet.
            PasSht.Activate()
            'Establish the Various Ranges
            Dim tRng02 As Excel.Range = PasSheet.Range(AddressIntoFirstCellAddress(pasRngList(ct)))
            Dim rng03 As Excel.Range = cws.Range(copRngList(i - 1))

            'Cut and Paste
            Dim myFormula As String = tRng02.Address(0, 0)
            rng03.Cut(tRng02)
            ct = ct + 1

            'Adjust sheet references in formulas
            Dim tRngAdjust As Excel.Range = PasSheet.Range(myFormula)
            ' On the same sheet the copy-sheet name is removed so references become local; on
            ' another sheet it is swapped for the quoted source sheet name. Matching is on part of
            ' the formula and is case sensitive.
            If CopSheet.Name = PasSheet.Name Then
                tRngAdjust.Replace("'" & cws.Name & "'!", "", Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByColumns, True, False)
                tRngAdjust.Replace(cws.Name & "!", "", Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByColumns, True, False)
            Else
                tRngAdjust.Replace("'" & cws.Name & "'!", "'" & CopSheet.Name & "'!", Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByColumns, True, False)
                tRngAdjust.Replace(cws.Name & "!", "'" & CopSheet.Name & "'!", Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByColumns, True, False)
            End If
            ReleaseComObjects(tRng02)
            ReleaseComObjects(rng03)
        Next
        Finally

            ' Alerts are turned off so deleting the temporary sheet asks nothing, and the inner
            ' Finally turns them back on even if Delete fails; the temporary sheet is removed even
            ' when the loop throws.
            aApp.DisplayAlerts = False
            Try
                cws.Delete()
            Finally
                aApp.DisplayAlerts = True
            End Try
            ReleaseComObjects(cws)
        End Try
    End Sub
    ''' <summary>
    ''' Writes values, formula text or link formulas for one area pair through an array. If the
    ''' target is an exact multiple of the source size in both directions, the block is repeated;
    ''' otherwise it is written once at the top left. A 2x3 source into 4x6 gives 2x2 repeats; into
    ''' 5x6, or into a single cell, it is written once.
    ''' </summary>
    Public Sub CopyPasteBehavior(currentArea As Excel.Range, currentPasteArea As Excel.Range)

        'Initialize variables related to size
        Dim sourceRows As Integer
        Dim sourceCols As Integer
        Dim targetRows As Integer
        Dim targetCols As Integer

        'Set variables related to size
        SetSizeVariables(currentArea, currentPasteArea, sourceRows, sourceCols, targetRows, targetCols)

        'Deterime repeat unit
        Dim numbRowRepeat As Integer = targetRows \ sourceRows
        Dim numbColRepeat As Integer = targetCols \ sourceCols


        Dim formulaContent As Object
        If links Then
            formulaContent = GenerateLinkArray(currentArea)
        Else
            ' Not values is passed, so the values option and constant-formula text are told apart
            ' by that one argument.
            formulaContent = GetValuesArrayFromArea(currentArea, Not values)
        End If

        If targetRows Mod sourceRows = 0 And targetCols Mod sourceCols = 0 Then
            PopulateSymmetricArea(currentPasteArea, sourceRows, sourceCols, numbRowRepeat, numbColRepeat, formulaContent)
        Else
            PopulateNonSymmetricArea(currentPasteArea, formulaContent)
        End If
    End Sub
    ''' <summary>
    ''' Uses the clipboard: the area is copied and then pasted as formulas, with Excel's own
    ''' transpose when set, so references shift as in a normal Excel paste.
    ''' </summary>
    Private Sub HandleNativePaste(copArea As Excel.Range, pasArea As Excel.Range)
        'If native function selected, paste and you are at the end of the loop, then perform the paste
        If formulasNative Then
            If transpose = True Then
                copArea.Copy()
                pasArea.PasteSpecial(Excel.XlPasteType.xlPasteFormulas, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, , Transpose:=True)
            Else
                copArea.Copy()
                pasArea.PasteSpecial(Excel.XlPasteType.xlPasteFormulas, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cuts each copy area to the target with the same index, going from the last pair to the
    ''' first. Targets beyond the number of copy areas are skipped. A full-row or full-column source
    ''' gets a full-row or full-column destination so both shapes match.
    ''' </summary>
    Private Sub HandleNativeCut(copRngList As List(Of String), pasRngList As List(Of String), ByRef ct As Integer)
        For i = pasRngList.Count - 1 To 0 Step -1
            If i <= copRngList.Count - 1 Then
                Dim copRng1 As Excel.Range = CopSheet.Range(copRngList(i))
                Dim PasteRng1 As Excel.Range = PasSheet.Range(pasRngList(i))
                If copRng1.Address(0, 0) = copRng1.EntireRow.Address(0, 0) Then
                    PasteRng1 = PasteRng1.EntireRow
                ElseIf copRng1.Address(0, 0) = copRng1.EntireColumn.Address(0, 0) Then
                    PasteRng1 = PasteRng1.EntireColumn
                End If

                copRng1.Cut(PasteRng1)
                ManualComRelease(copRng1)
                ManualComRelease(PasteRng1)
                ct = ct + 1
            End If
            If UpdateProgressBar(progressForm, stopwatch, 100, 100, "Work in progress...") Then
                Throw New OperationCanceledException()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Pastes formats through the clipboard, transposed when the transpose option is set.
    ''' </summary>
    Private Sub HandleFormats(copArea As Excel.Range, pasArea As Excel.Range)
        If transpose Then
            copArea.Copy()
            pasArea.PasteSpecial(Excel.XlPasteType.xlPasteFormats, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, , Transpose:=True)
        Else
            copArea.Copy()
            pasArea.PasteSpecial(Excel.XlPasteType.xlPasteFormats, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
        End If
    End Sub
    ''' <summary>
    ''' Copies column outline levels into one source-sized block of the paste area, chosen by
    ''' repeatX and repeatY. With transpose, sourceRows already holds the copy column count, so each
    ''' copy column's level is set on a row of the block and column groups become row groups.
    ''' </summary>
    Private Sub ProcessRange(pasArea As Excel.Range, copArea As Excel.Range, repeatX As Integer, repeatY As Integer, sourceRows As Integer, sourceCols As Integer)
        'Determine the size of pasting area at current indice
        Dim copyArea As Object = pasArea.Cells(((repeatX - 1) * sourceRows) + 1, ((repeatY - 1) * sourceCols) + 1).Resize(sourceRows, sourceCols)

        Dim nArea As Excel.Range = copyArea
        Dim subR As Integer = 1
        Dim upperBound1 As Integer
        Dim upperbound2 As Integer
        upperBound1 = If(transpose, nArea.Rows.Count, nArea.Columns.Count)
        upperbound2 = If(transpose, sourceRows, sourceCols)
        For i = 1 To upperBound1
            If subR > upperbound2 Then
                subR = 1
            End If
            If transpose Then
                nArea.Rows(i).EntireRow.OutlineLevel = copArea.Columns(subR).EntireColumn.OutlineLevel
            Else
                nArea.Columns(i).EntireColumn.OutlineLevel = copArea.Columns(subR).EntireColumn.OutlineLevel
            End If
            subR += 1
            ' Checked once per row or column so a long outline copy can be cancelled.
            If UpdateProgressBar(progressForm, stopwatch, 100, 100, lText) Then
                Throw New OperationCanceledException()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Row version of ProcessRange: copy row levels go onto the rows of the block, or onto its
    ''' columns when transposed.
    ''' </summary>
    Private Sub ProcessRangeRowOutline(pasArea As Excel.Range, copArea As Excel.Range, repeatX As Integer, repeatY As Integer, sourceRows As Integer, sourceCols As Integer)
        'Determine the size of pasting area at current indice
        Dim copyArea As Object = pasArea.Cells(((repeatX - 1) * sourceRows) + 1, ((repeatY - 1) * sourceCols) + 1).Resize(sourceRows, sourceCols)
        Dim nArea As Excel.Range = copyArea
        Dim subR As Integer = 1
        Dim upperBound1 As Integer
        Dim upperbound2 As Integer
        upperBound1 = If(transpose, nArea.Columns.Count, nArea.Rows.Count)
        upperbound2 = If(transpose, sourceCols, sourceRows)
        For i = 1 To upperBound1
            If subR > upperbound2 Then
                subR = 1
            End If
            If transpose Then
                nArea.Columns(i).EntireColumn.OutlineLevel = copArea.Rows(subR).Entirerow.OutlineLevel
            Else
                nArea.Rows(i).EntireRow.OutlineLevel = copArea.Rows(subR).entirerow.OutlineLevel
            End If
            subR += 1
            If UpdateProgressBar(progressForm, stopwatch, 100, 100, lText) Then
                Throw New OperationCanceledException()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same repeat rule as the content paste: exact multiples get every block, otherwise
    ''' only the first block, at source size, gets outline levels.
    ''' </summary>
    Private Sub HandleOutlineGroups(copArea As Excel.Range, pasArea As Excel.Range)
        Dim sourceRows As Integer
        Dim sourceCols As Integer
        Dim targetRows As Integer
        Dim targetCols As Integer
        SetSizeVariables(copArea, pasArea, sourceRows, sourceCols, targetRows, targetCols)
        Dim repeatX = targetRows \ sourceRows
        Dim repeatY = targetCols \ sourceCols

        If colOutline Then
            If targetRows Mod sourceRows = 0 And targetCols Mod sourceCols = 0 Then
                For repeatA = 1 To repeatX
                    For repeatB = 1 To repeatY
                        ProcessRange(pasArea, copArea, repeatA, repeatB, sourceRows, sourceCols)
                    Next
                Next
            Else
                ProcessRange(pasArea, copArea, 1, 1, sourceRows, sourceCols)
            End If
        End If

        If rowOutline Then
            If targetRows Mod sourceRows = 0 And targetCols Mod sourceCols = 0 Then
                For repeatA = 1 To repeatX
                    For repeatB = 1 To repeatY
                        ProcessRangeRowOutline(pasArea, copArea, repeatA, repeatB, sourceRows, sourceCols)
                    Next
                Next
            Else
                ProcessRangeRowOutline(pasArea, copArea, 1, 1, sourceRows, sourceCols)
            End If
        End If
    End Sub
    ''' <summary>
    ''' With transpose, source rows and columns are swapped so both sizes describe the block as it
    ''' will appear on the target; the target sizes are never swapped.
    ''' </summary>
    Public Sub SetSizeVariables(currCopArea As Excel.Range, curPasArea As Excel.Range, ByRef sourceRows As Integer, ByRef sourceCols As Integer, ByRef targetRows As Integer, ByRef targetCols As Integer)
        If transpose Then
            sourceRows = currCopArea.Columns.Count
            sourceCols = currCopArea.Rows.Count
        Else
            sourceRows = currCopArea.Rows.Count
            sourceCols = currCopArea.Columns.Count
        End If
        targetRows = curPasArea.Rows.Count
        targetCols = curPasArea.Columns.Count
    End Sub
    ''' <summary>
    ''' Builds a link formula for each source cell, in source layout, so transposing happens at
    ''' write time and links can be combined with transpose. The reference form depends on the paste
    ''' and copy sheet names through DetermineReferenceCase.
    ''' </summary>
    Public Function GenerateLinkArray(currCopArea As Excel.Range) As Object
        'Initialize the array
        Dim numRows As Integer = currCopArea.Rows.Count
        Dim numCols As Integer = currCopArea.Columns.Count
        Dim linkArray(numRows - 1, numCols - 1) As Object

        'Define reference case
        Dim RefCase As ReferenceCase = DetermineReferenceCase("Same", PasSheet.Name, "Same", CopSheet.Name)

        'Populate the array
        For row = 0 To numRows - 1
            For col = 0 To numCols - 1
                ' Row and column of the source cell: for an area starting at C5, element (1,0)
                ' refers to row 6 of column 3.
                Dim rowNumber = row + currCopArea.Row
                Dim cellAddress As String = colNumbToLet(col + currCopArea.Column) & rowNumber.ToString()
                linkArray(row, col) = "=" & CreateCellReferenceByCase(RefCase, "Same", CopSheet.Name, cellAddress)
            Next
        Next
        Return linkArray
    End Function
    ''' <summary>
    ''' Writes the array into rRepeat by cRepeat blocks of sourceRows by sourceCols each. With
    ''' transpose the sizes are already swapped and the array is transposed for every block.
    ''' </summary>
    Public Sub PopulateSymmetricArea(pasRng As Excel.Range, sourceRows As Integer, sourceCols As Integer, rRepeat As Integer, cRepeat As Integer, formulaContent As Object)

        For row = 1 To rRepeat
            For col = 1 To cRepeat
                If transpose Then
                    Dim tempArea As Object = pasRng.Cells(((row - 1) * sourceRows) + 1, ((col - 1) * sourceCols) + 1).Resize(sourceRows, sourceCols)
                    OutputFromArrayToRng(tempArea, TransposeArray(formulaContent), True)
                Else
                    Dim tempArea As Object = pasRng.Cells(((row - 1) * sourceRows) + 1, ((col - 1) * sourceCols) + 1).Resize(sourceRows, sourceCols)
                    OutputFromArrayToRng(tempArea, formulaContent, True)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Writes the array once at the top left, sized from the array itself; with transpose the block
    ''' size and the array are both flipped, and any cells past the block are left untouched.
    ''' </summary>
    Public Sub PopulateNonSymmetricArea(pasRng As Excel.Range, formulaContent As Object)
        Dim targetRows As Integer = formulaContent.GetLength(0)
        Dim targetCols As Integer = formulaContent.GetLength(1)
        If transpose Then
            Dim tempArea As Object = pasRng.Cells(1, 1).Resize(targetCols, targetRows)
            OutputFromArrayToRng(tempArea, TransposeArray(formulaContent), True)
        Else
            Dim tempArea As Object = pasRng.Cells(1, 1).Resize(targetRows, targetCols)
            OutputFromArrayToRng(tempArea, formulaContent, True)
        End If

    End Sub
    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles selectCopRngButton.Click
        Try
            ' Selects the copy range only if it can still be reached; errors while selecting are
            ' ignored.
            If CheckRangeAccess(CopRng) Then
                SelectRng(CopRng)
            Else
                ShowWarningBox("The copy range cannot be accessed, possibily it has been moved or deleted. Please restart the tool.", "Copy and Paste", Nothing)
                CloseButton.PerformClick()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub TransposeCheck_CheckedChanged(sender As Object, e As EventArgs) Handles transposeChk.CheckedChanged
        If transposeChk.Checked Then
            transpose = True
        Else
            transpose = False
        End If
    End Sub
    ''' <summary>
    ''' Checking values clears the other content modes and cut. Their handlers then fire with
    ''' Checked False and only clear their own flags; the cut handler also unlocks formats and
    ''' transpose.
    ''' </summary>
    Private Sub valuesChk_CheckedChanged(sender As Object, e As EventArgs) Handles valuesChk.CheckedChanged
        If valuesChk.Checked = True Then
            values = True
            formulasConstant = False
            FormulasConstantOnly = False
            links = False
            formulasNative = False
            valuesChk.Checked = True
            formulasConstantChk.Checked = False
            formulasConstantOnlyChk.Checked = False
            linksChk.Checked = False
            formulasNativeChk.Checked = False
            cutChk.Checked = False
        Else
            values = False
        End If
    End Sub
    ''' <summary>
    ''' Native formulas, exclusive with the other content modes and with cut.
    ''' </summary>
    Private Sub formulasNativeChk_CheckedChanged(sender As Object, e As EventArgs) Handles formulasNativeChk.CheckedChanged
        If formulasNativeChk.Checked = True Then
            values = False
            formulasConstant = False
            FormulasConstantOnly = False
            links = False
            formulasNative = True
            valuesChk.Checked = False
            formulasConstantChk.Checked = False
            formulasConstantOnlyChk.Checked = False
            linksChk.Checked = False
            formulasNativeChk.Checked = True
            cutChk.Checked = False
        Else
            formulasNative = False
        End If
    End Sub
    ''' <summary>
    ''' Formulas kept as written, exclusive with the other content modes and with cut.
    ''' </summary>
    Private Sub formulasConstantChk_CheckedChanged(sender As Object, e As EventArgs) Handles formulasConstantChk.CheckedChanged
        If formulasConstantChk.Checked = True Then
            values = False
            formulasConstant = True
            FormulasConstantOnly = False
            links = False
            formulasNative = False
            valuesChk.Checked = False
            formulasConstantChk.Checked = True
            formulasConstantOnlyChk.Checked = False
            linksChk.Checked = False
            formulasNativeChk.Checked = False
            cutChk.Checked = False
        Else
            formulasConstant = False
        End If
    End Sub
    ''' <summary>
    ''' Duplicate mode turns off transpose and pairwise pairing, forces distance preservation and
    ''' ticks and locks formats. Unchecking reselects pairwise mode and unlocks formats and
    ''' transpose.
    ''' </summary>
    Private Sub formulasConstantOnlyChk_CheckedChanged(sender As Object, e As EventArgs) Handles formulasConstantOnlyChk.CheckedChanged
        If formulasConstantOnlyChk.Checked = True Then

            cutChk.Checked = False
            values = False
            formulasConstant = False
            FormulasConstantOnly = True
            links = False
            formulasNative = False
            valuesChk.Checked = False
            formulasConstantChk.Checked = False
            formulasConstantOnlyChk.Checked = True
            linksChk.Checked = False
            formulasNativeChk.Checked = False
            RadioButton1.Enabled = False
            transposeChk.Enabled = False
            transposeChk.Checked = False
            consRowandColDistancesChk.Checked = True
            formatsChk.Checked = True
            formatsChk.Enabled = False
        Else
            formatsChk.Checked = False
            formatsChk.Enabled = True
            FormulasConstantOnly = False
            RadioButton1.Enabled = True
            transposeChk.Enabled = True
            RadioButton1.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Cut clears every content mode and disables transpose. Ticking the formats box fires its
    ''' handler and sets formats to True, so formats is reset to False afterwards; the box is ticked
    ''' only as a display, and the cut itself moves the formats.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles cutChk.CheckedChanged
        If cutChk.Checked = True Then
            formulasConstantChk.Checked = False
            formulasConstantOnlyChk.Checked = False
            values = False
            formulasConstant = False
            FormulasConstantOnly = False
            links = False
            formulasNative = False
            valuesChk.Checked = False
            linksChk.Checked = False
            formulasNativeChk.Checked = False

            RadioButton1.Enabled = True
            transposeChk.Enabled = False
            transposeChk.Checked = False

            formatsChk.Checked = True
            formatsChk.Enabled = False

            FormulasConstantOnly = False
            cutBool = True
            consRowandColDistancesChk.Enabled = True
            formats = False
        Else
            cutBool = False
            formatsChk.Checked = False
            formats = False
            formatsChk.Enabled = True
            RadioButton1.Enabled = True
            transposeChk.Enabled = True
            RadioButton1.Checked = True
        End If
    End Sub
    Private Sub linksChk_CheckedChanged(sender As Object, e As EventArgs) Handles linksChk.CheckedChanged
        If linksChk.Checked = True Then
            values = False
            formulasConstant = False
            FormulasConstantOnly = False
            links = True
            formulasNative = False
            valuesChk.Checked = False
            formulasConstantChk.Checked = False

            formulasConstantOnlyChk.Checked = False
            linksChk.Checked = True
            formulasNativeChk.Checked = False
            cutChk.Checked = False
        Else
            links = False
        End If
    End Sub
    Private Sub RowOutlinCheck_CheckedChanged(sender As Object, e As EventArgs) Handles rowOutlineChk.CheckedChanged
        rowOutline = rowOutlineChk.Checked
    End Sub
    Private Sub ColOutlineCheck_CheckedChanged(sender As Object, e As EventArgs) Handles colOutlineChk.CheckedChanged
        colOutline = colOutlineChk.Checked
    End Sub
    ''' <summary>
    ''' Exact key matches, checked before the focused control sees the key: plain letters toggle
    ''' options and Shift combinations press buttons. Other modifier combinations go to the base
    ''' handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        'Keyboard shortcuts
        If keyData = Keys.Enter Then
            PasteButton.PerformClick()
            Return True
        End If
        If keyData = Keys.Escape Then
            CloseButton.PerformClick()
            Return True
        End If
        ' Shift+S selects the copy range; Shift+V resets it to the current selection.
        If keyData = (Keys.S Or Keys.Shift) Then
            selectCopRngButton.PerformClick()
            Return True
        End If
        If keyData = (Keys.V Or Keys.Shift) Then
            updateCopRngButton.PerformClick()
            Return True
        End If
        If keyData = Keys.V Then
            valuesChk.Checked = Not (valuesChk.Checked)
            Return True
        End If
        If keyData = Keys.F Then
            formulasNativeChk.Checked = Not (formulasNativeChk.Checked)
            Return True
        End If
        If keyData = Keys.M Then
            formulasConstantChk.Checked = Not (formulasConstantChk.Checked)
            Return True
        End If
        If keyData = Keys.D Then
            formulasConstantOnlyChk.Checked = Not (formulasConstantOnlyChk.Checked)
            Return True
        End If
        If keyData = Keys.N Then
            linksChk.Checked = Not (linksChk.Checked)
            Return True
        End If
        If keyData = Keys.T Then
            formatsChk.Checked = Not (formatsChk.Checked)
            Return True
        End If
        If keyData = Keys.R Then
            rowOutlineChk.Checked = Not (rowOutlineChk.Checked)
            Return True
        End If
        If keyData = Keys.C Then
            colOutlineChk.Checked = Not (colOutlineChk.Checked)
            Return True
        End If
        If keyData = Keys.E Then
            transposeChk.Checked = Not (transposeChk.Checked)
            Return True
        End If
        If keyData = Keys.X Then
            cutChk.Checked = Not (cutChk.Checked)
            Return True
        End If
        ' Layout keys 1 and 2 work only when both layout controls are enabled, which excludes
        ' single-area copies and duplicate mode.
        If keyData = Keys.D1 OrElse keyData = Keys.NumPad1 Then
            If consRowandColDistancesChk.Enabled AndAlso RadioButton1.Enabled Then
                RadioButton1.Checked = True
                Return True
            End If
        End If
        If keyData = Keys.D2 OrElse keyData = Keys.NumPad2 Then
            If consRowandColDistancesChk.Enabled AndAlso RadioButton1.Enabled Then
                consRowandColDistancesChk.Checked = True
                Return True
            End If
        End If
        If keyData = (Keys.G Or Keys.Shift) Then
            GoToWSButton.PerformClick()
            Return True
        End If
        If keyData = (Keys.H Or Keys.Shift) Then
            ExplainButton.PerformClick()
            Return True
        End If
        ' Shift+X shows the shortcut overlay, while X alone toggles cut.
        If keyData = (Keys.X Or Keys.Shift) Then
            ShowShortcutsButton.PerformClick()
            Return True
        End If
        ' Tab from the close button moves on to the next control in tab order.
        If keyData = Keys.Tab AndAlso CloseButton.Focused Then
            Me.SelectNextControl(CloseButton, True, True, True, True)
            Return True ' Indicates the key press has been handled
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub formatsChk_CheckedChanged(sender As Object, e As EventArgs) Handles formatsChk.CheckedChanged
        formats = formatsChk.Checked
    End Sub
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Disposes the tooltips and releases the COM references before the close request, since
        ' the form does not dispose of these itself.
        DisposeAllToolTips(controlTooltips)
        ReleaseComObjects(CopRng)
        ReleaseComObjects(PasRng)
        ReleaseComObjects(CopSheet)
        ReleaseComObjects(PasSheet)
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub
    Private Sub GoToWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocusToWS()
    End Sub
    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub
    ''' <summary>
    ''' Hides the shortcut overlay once the timer has run, so it does not stay on screen.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub
    ''' <summary>
    ''' Sets two layers of help: short key labels stored for the overlay shown by the shortcut
    ''' button, and hover tooltips wrapped at 60 characters.
    ''' </summary>
    Private Sub InitializeTooltips()
        AddTooltip(selectCopRngButton, "Shift+S", controlTooltipsText)
        AddTooltip(updateCopRngButton, "Shift+V", controlTooltipsText)
        AddTooltip(PasteButton, "Enter", controlTooltipsText)
        AddTooltip(CloseButton, "ESC", controlTooltipsText)
        AddTooltip(valuesChk, "V", controlTooltipsText)
        AddTooltip(formulasNativeChk, "F", controlTooltipsText)
        AddTooltip(formulasConstantChk, "M", controlTooltipsText)
        AddTooltip(formulasConstantOnlyChk, "D", controlTooltipsText)
        AddTooltip(linksChk, "N", controlTooltipsText)
        AddTooltip(formatsChk, "T", controlTooltipsText)
        AddTooltip(rowOutlineChk, "R", controlTooltipsText)
        AddTooltip(colOutlineChk, "C", controlTooltipsText)
        AddTooltip(transposeChk, "E", controlTooltipsText)
        AddTooltip(cutChk, "X", controlTooltipsText)
        AddTooltip(RadioButton1, "1", controlTooltipsText)
        AddTooltip(consRowandColDistancesChk, "2", controlTooltipsText)
        toolTip.SetToolTip(selectCopRngButton, InsertLineBreakAtNearestWord("Select copy range.", 60))
        toolTip.SetToolTip(updateCopRngButton, InsertLineBreakAtNearestWord("Set current selection as copy range.", 60))
        toolTip.SetToolTip(valuesChk, InsertLineBreakAtNearestWord($"Paste as values. Similar to Excel's native functionality.", 60))
        toolTip.SetToolTip(cutChk, InsertLineBreakAtNearestWord($"Cut cells. Similar to Excel's native functionality.", 60))
        toolTip.SetToolTip(formulasNativeChk, InsertLineBreakAtNearestWord($"Paste as formulas. Similar to Excel's native functionality.", 60))
        toolTip.SetToolTip(linksChk, InsertLineBreakAtNearestWord($"Paste as cell links, similar to Excel's native functionality. However, unlike Excel's native feature, this can be combined with transpose.", 60))
        toolTip.SetToolTip(formatsChk, InsertLineBreakAtNearestWord($"Paste as formats. Similar to Excel's native functionality.", 60))
        toolTip.SetToolTip(rowOutlineChk, InsertLineBreakAtNearestWord($"Paste row groups/outline.{TwoLines()}Note: If you choose to transpose, row groups/outline will be pasted as column groups/outline.{TwoLines()}FYI: You can create row groups in Excel through Data > Outline > Group.", 60))
        toolTip.SetToolTip(colOutlineChk, InsertLineBreakAtNearestWord($"Paste column groups/outline.{TwoLines()}Note: If you choose to transpose, column groups/outline will be pasted as row groups/outline.{TwoLines()}FYI: You can create row groups in Excel through Data > Outline > Group.", 60))
        toolTip.SetToolTip(transposeChk, InsertLineBreakAtNearestWord($"Flip rows and columns.", 60))
        toolTip.SetToolTip(PasteButton, InsertLineBreakAtNearestWord($"Paste to current selection.{TwoLines()}Note: The operation will overwrite any existing cell contents.", 60))
        toolTip.SetToolTip(RadioButton1, InsertLineBreakAtNearestWord($"Handle multiple range copy and paste actions by pairing each (sub) range in the copy range with a (sub) range in the current selection.{TwoLines()}Example: Your copy range comprises two ranges ('A1:B2' and 'C1:D2'). As your copy range comprises two ranges, you select two cells ('D4' and 'D8') on the sheet as starting points for the paste.{Environment.NewLine}By clicking 'Paste', you copy and paste:{Environment.NewLine}1) 'A1:B2' to 'D4:E5'{Environment.NewLine}2) 'C1:D2' to 'D8:E9'.{TwoLines()}Tip: If your current selection includes more ranges than the copy range, the tool cycles through the copy range repeatedly. Use this if you want to copy paste contents multiple times.", 60))
        toolTip.SetToolTip(consRowandColDistancesChk, InsertLineBreakAtNearestWord($"Preserve relative distances between ranges of a non-contiguous selection.{TwoLines()}Example: Your copy range comprises two ranges ('A1:C1' and 'A3:C3') - which are two rows apart. You select 'D5' as the starting point for the paste.{Environment.NewLine}By clicking on 'Paste', you copy and paste:{Environment.NewLine}1) 'A1:C1' to 'D5:F5'{Environment.NewLine}2) 'A3:C3' to 'D7:F7'{Environment.NewLine}The two row separation is preserved.", 60))
        toolTip.SetToolTip(formulasConstantOnlyChk, InsertLineBreakAtNearestWord($"Paste duplicate. Similar to Excel's cut-and-paste functionality, excluding the cutting. References outside the selection remain unchanged, while references within are automatically adjusted.{TwoLines()}Tip: Use to create an exact duplicate of a range.", 60))
        toolTip.SetToolTip(formulasConstantChk, InsertLineBreakAtNearestWord($"Paste formulas without changing references. Similar to copying a formula from the formula bar and then pasting to a cell.", 60))
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))
        ConfigureTooltips(toolTip)
    End Sub
    ''' <summary>
    ''' The shortcut overlay is placed by screen position, so it is moved again whenever the form
    ''' moves or resizes.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteCopyPaste()
    End Sub
End Class
