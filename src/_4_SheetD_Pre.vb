' Builds a tree of the places on other worksheets that point at the active sheet: cell formulas,
' chart series and hyperlinks. Initialize drives the scan, calling the three Check functions for
' each non-active sheet, grouping their results under category nodes and tagging nodes with
' DependencyInfo. The progress fields are shared so the Check functions can report progress and
' raise cancellation mid-loop. DetermineCountsForProgress must run before the progress form starts
' so totalNumber is set. Option Compare Text makes the sheet-name comparisons done with = and <>
' case-insensitive.
Option Compare Text

Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel

Public Class _4_SheetD_Pre
    ''' <summary>
    ''' Root of the result tree, filled by Initialize; its Tag holds a DependencyInfo of type Sheet
    ''' naming the active sheet.
    ''' </summary>
    Property TopParentNode As TreeNode

    Private progressForm As ProgressForm
    ''' <summary>
    ''' Running count shown in the progress message; it rises once per sheet with formula hits, once
    ''' per chart node and once per hyperlink sheet node, not once per hyperlink.
    ''' </summary>
    Private cellRefsFount As Integer = 0
    ''' <summary>
    ''' Progress position, advanced once per worksheet in Initialize and once per valid hyperlink,
    ''' matching the units counted into totalNumber.
    ''' </summary>
    Private loopCt As Integer = 0
    Private totalNumber As Integer
    Private stopwatch As Stopwatch

    ''' <summary>
    ''' Sets totalNumber to the number of steps that advance loopCt, so the bar can reach its end.
    ''' Example: three sheets and two hyperlinks with valid sub-addresses on the non-active sheets
    ''' give 2 + 3 = 5.
    ''' </summary>
    Private Sub DetermineCountsForProgress()
        'No need to loop the queries here, just to check the total count

        'Add in the hyperlinks that advance progress
        Dim activeSheetName As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        For Each sheet As Worksheet In Globals.ThisAddIn.Application.Worksheets
            ' One progress step per hyperlink with a valid sub-address on every sheet except the
            ' active one; chart checks do not advance progress, so charts are not counted.
            If sheet.Name <> activeSheetName Then
                For Each hyperlink As Hyperlink In sheet.Hyperlinks
                    If HyperlinkHasValidSubAddress(hyperlink.SubAddress) Then totalNumber += 1
                Next
            End If
        Next

        'Add in all of the components to check a cell formula on each sheet
        totalNumber += Globals.ThisAddIn.Application.Worksheets.Count

    End Sub

    ''' <summary>
    ''' Returns True when the scan completes and TopParentNode is filled, False on cancellation or
    ''' any other exception. Both failure paths reactivate the original sheet, restore normal mode
    ''' and close the progress form; only cancellation shows a message.
    ''' </summary>
    Public Function Initialize() As Boolean
        ' Captured before the loop so its name and the sheet itself stay available after iteration
        ' and in the catch blocks.
        Dim activeSheet As Worksheet = CType(Globals.ThisAddIn.Application.ActiveSheet, Worksheet)
        TopParentNode = New TreeNode(activeSheet.Name & " - Dependencies")
        Dim normalRangeSheetsParentNode As New TreeNode("Normal Ranges")
        Dim chartsParentNode As New TreeNode("Charts")
        Dim hyperlinkParentNode As New TreeNode("Hyperlinks")

        'Turn off screen updating and calculations to speed up the process
        OptimizedMode(True)

        Try
            'Find out what counts the like items have, so we don't constantly loop in order to find the counts
            DetermineCountsForProgress()

            'Initialize Progress Form
            InitializeProgessform(progressForm, stopwatch)


            'Do the other sheets check
            For Each sheet As Worksheet In Globals.ThisAddIn.Application.Worksheets
                ' The active sheet is skipped for checks but still counts as a progress step
                ' below.
                If sheet.Name <> activeSheet.Name Then
                    '1
                    Dim allNormalRangeSheetsWithDependents As List(Of String) = CheckActiveSheetInNormalRanges(sheet, activeSheet.Name)
                    ' The list holds at most this sheet's name, so each sheet appears once under
                    ' Normal Ranges.
                    For Each sheet_Outer As String In allNormalRangeSheetsWithDependents
                        Dim sheetNode As New TreeNode(sheet.Name)
                        normalRangeSheetsParentNode.Nodes.Add(sheetNode)
                        cellRefsFount += 1
                    Next

                    '2 
                    Dim allSheetsCharts As List(Of TreeNode) = CheckActiveSheetInCharts(sheet, activeSheet.Name)
                    For Each node As TreeNode In allSheetsCharts
                        ' Chart nodes sit directly under Charts with no sheet level, so the host
                        ' sheet is prefixed, e.g. Chart 1 on Summary becomes "Summary - Chart 1".
                        node.Text = sheet.Name & " - " & node.Text
                        chartsParentNode.Nodes.Add(node)
                        cellRefsFount += 1
                    Next

                    '3
                    Dim allHyperlinkParentNodes As List(Of TreeNode) = CheckActiveSheetInHyperlinks(sheet, activeSheet.Name)
                    For Each node As TreeNode In allHyperlinkParentNodes
                        hyperlinkParentNode.Nodes.Add(node)
                        cellRefsFount += 1
                    Next
                End If

                'Assign & release Excel Objects
                ManualComRelease(sheet)

                'Update for progress mast
                Dim cellReffString As String = "Number of dependent sheets found: " & cellRefsFount
                loopCt += 1
                ' A True result from UpdateProgressBar is turned into OperationCanceledException
                ' so the matching catch block restores Excel state.
                If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, cellReffString) = True Then
                    Throw New OperationCanceledException
                End If

            Next


            ' Only non-empty categories are attached; if none are, a single placeholder node is
            ' added so the tree always has a child.
            Dim fillSomething As Boolean = False

            'Add node Nodes to correct Parent Nodes
            If normalRangeSheetsParentNode.Nodes.Count > 0 Then
                TopParentNode.Nodes.Add(normalRangeSheetsParentNode)
                fillSomething = True
            End If
            If chartsParentNode.Nodes.Count > 0 Then
                TopParentNode.Nodes.Add(chartsParentNode)
                fillSomething = True
            End If
            If hyperlinkParentNode.Nodes.Count > 0 Then
                TopParentNode.Nodes.Add(hyperlinkParentNode)
                fillSomething = True
            End If

            If fillSomething = False Then
                Dim sheetNode As New TreeNode("No dependencies found.")
                TopParentNode.Nodes.Add(sheetNode)
            End If

            'Set Tag Data
            Dim tagData = New DependencyInfo With {
                .Type = "Sheet",
                .SheetName = activeSheet.Name,
                .ObjectName = "TopParent"
            }
            TopParentNode.Tag = tagData

            activeSheet.Activate()
            'Close ProgressForm
            DisposeProgressform(progressForm, Nothing)

            'Turn Calculations and Screen Updating back on
            OptimizedMode(False)

            Return True

        Catch ex As OperationCanceledException
            activeSheet.Activate()
            'Turn Calculations and Screen Updating back on
            OptimizedMode(False)
            'Close ProgressForm
            DisposeProgressform(progressForm, Nothing)
            OperationCancelledMsg(Nothing)
            Return False

        Catch ex As Exception
            activeSheet.Activate()
            'Turn Calculations and Screen Updating back on
            OptimizedMode(False)
            'Close ProgressForm
            DisposeProgressform(progressForm, Nothing)
            Return False


        Finally
            ' Runs on every exit path: success, cancellation or error.
            ReleaseComStuff()
        End Try

    End Function

    ''' <summary>
    ''' Returns a list holding the sheet's name if any formula in its used range refers to the
    ''' active sheet, otherwise an empty list. The unquoted search is a partial Find, so hits are
    ''' rechecked with ReferencesSheet; for sheet Data, a cell with =MyData!A1 contains "Data!" but
    ''' is rejected and the search moves on. The quoted form such as 'Data'! is accepted on its
    ''' first Find hit.
    ''' </summary>
    Public Function CheckActiveSheetInNormalRanges(sheet As Worksheet, activeSheetName As String) As List(Of String)
        Dim sheetsList As New List(Of String)
        Dim sheetNameRef As String = activeSheetName & "!"
        Dim sheetNameRef_Apostrophes As String = "'" & activeSheetName & "'" & "!"
        Dim usedRange As Range = sheet.UsedRange
        Dim rangeFound As Range = usedRange.Find(What:=sheetNameRef,
                                       LookIn:=XlFindLookIn.xlFormulas,
                                       LookAt:=XlLookAt.xlPart,
                                       SearchDirection:=XlSearchDirection.xlNext)
        ' FindNext wraps around the range, so the first hit's address marks a full circle; the
        ' loop then ends with rangeFound set to Nothing.
        Dim firstAddress As String = If(rangeFound Is Nothing, "", CStr(rangeFound.Address))
        Do While rangeFound IsNot Nothing AndAlso Not ReferencesSheet(CStr(rangeFound.Formula), activeSheetName)
            rangeFound = usedRange.FindNext(rangeFound)
            If rangeFound IsNot Nothing AndAlso CStr(rangeFound.Address) = firstAddress Then rangeFound = Nothing
        Loop

        Dim rangeFound_Apostrophes As Range = usedRange.Find(What:=sheetNameRef_Apostrophes,
                                       LookIn:=XlFindLookIn.xlFormulas,
                                       LookAt:=XlLookAt.xlPart,
                                       SearchDirection:=XlSearchDirection.xlNext)

        ' Or evaluates both sides; a hit from either search is enough.
        If rangeFound IsNot Nothing Or rangeFound_Apostrophes IsNot Nothing Then
            sheetsList.Add(sheet.Name)
        End If

        Return sheetsList
    End Function


    ''' <summary>
    ''' Returns one node per chart object having at least one series whose formula parts name the
    ''' active sheet; Exit For stops at the first matching series. Each node's Tag records type
    ''' Chart, the host sheet and the chart name.
    ''' </summary>
    Public Function CheckActiveSheetInCharts(sheet As Worksheet, activeSheetName As String) As List(Of TreeNode)
        Dim allOfTheSheetChartsFound As New List(Of TreeNode)

        For Each Chartobj As ChartObject In sheet.ChartObjects
            Dim chart As Chart = Chartobj.Chart

            If Chartobj.Chart IsNot Nothing Then

                For i As Integer = 1 To chart.SeriesCollection.count
                    Dim parts As Tuple(Of String, String, String) = ProcessChartFormula(chart, i)
                    ' The three parts from ProcessChartFormula are joined with commas so one
                    ' ReferencesSheet test covers them all.
                    Dim seriesFormula As String = $"{parts.Item1},{parts.Item2},{parts.Item3}"

                    'Check if any seriesFormulas reference the activeSheet
                    If Not String.IsNullOrEmpty(seriesFormula) AndAlso ReferencesSheet(seriesFormula, activeSheetName) Then
                        Dim node As New TreeNode(Chartobj.Name)
                        Dim dependencyInfo As New DependencyInfo With {
                            .Type = "Chart",
                            .SheetName = sheet.Name,
                            .ObjectName = Chartobj.Name
                        }
                        node.Tag = dependencyInfo
                        allOfTheSheetChartsFound.Add(node)
                        Exit For
                    End If

                Next
            End If

            'Update for progress mast
            Dim cellReffString As String = "Number of dependent sheets found: " & cellRefsFount
            ' This refresh lets the user cancel during a long chart scan without advancing loopCt,
            ' since charts are not counted in totalNumber.
            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, cellReffString) = True Then
                Throw New OperationCanceledException
            End If
        Next

        Return allOfTheSheetChartsFound
    End Function

    ''' <summary>
    ''' Groups matching hyperlinks under one node for this sheet, created on the first match, so the
    ''' returned list holds at most one node and is empty when nothing matches.
    ''' </summary>
    Public Function CheckActiveSheetInHyperlinks(sheet As Worksheet, activeSheetName As String) As List(Of TreeNode)
        Dim allHyperlinkParentNodes As New List(Of TreeNode)
        Dim sheetNode As System.Windows.Forms.TreeNode = Nothing

        For Each hyperlink As Hyperlink In sheet.Hyperlinks
            If HyperlinkHasValidSubAddress(hyperlink.SubAddress) Then
                Dim address As String = hyperlink.Address
                Dim sheetSubAddress As String = hyperlink.SubAddress


                ' A hyperlink matches if its Address contains the sheet name as plain text, or its
                ' SubAddress passes ReferencesSheet.
                If (Not String.IsNullOrEmpty(address) AndAlso address.Contains(activeSheetName)) Or
                    (Not String.IsNullOrEmpty(sheetSubAddress) AndAlso ReferencesSheet(sheetSubAddress, activeSheetName)) Then
                    If sheetNode Is Nothing Then
                        sheetNode = New TreeNode(sheet.Name)
                        Dim dependencyInfo_Main = New DependencyInfo With {
                            .Type = "HyperlinkSheet",
                            .SheetName = sheet.Name
                        }
                        sheetNode.Tag = dependencyInfo_Main
                        allHyperlinkParentNodes.Add(sheetNode)
                    End If
                    ' Node text joins display text and cell, e.g. "Go to Data - $B$4".
                    Dim node As New TreeNode(hyperlink.TextToDisplay & " - " & hyperlink.Range.Address)
                    Dim dependencyInfo = New DependencyInfo With {
                        .Type = "Hyperlink",
                        .SheetName = sheet.Name,
                        .ObjectName = hyperlink.TextToDisplay,
                        .CellAddress = hyperlink.Range.Address
                    }
                    node.Tag = dependencyInfo
                    sheetNode.Nodes.Add(node)
                End If

                'Release Manual Com Objects
                ManualComRelease(hyperlink)

                'Update for progress mast
                loopCt += 1
                ' loopCt is advanced only for hyperlinks with a valid sub-address, matching how
                ' DetermineCountsForProgress counted them.
                Dim cellReffString As String = "Number of dependent sheets found: " & cellRefsFount
                If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, cellReffString) = True Then
                    Throw New OperationCanceledException
                End If
            End If
        Next

        Return allHyperlinkParentNodes
    End Function

    ''' <summary>
    ''' Matches an unquoted reference such as Data!A1 only when the name is not preceded by a word
    ''' character or dot, so =MyData!A1 and =Book.Data!A1 do not count for Data. Regex.Escape keeps
    ''' characters such as . or ( literal. The quoted form doubles embedded apostrophes the way
    ''' Excel writes them, so sheet Bob's is sought as 'Bob''s'!. Both tests are case-sensitive.
    ''' </summary>
    Private Shared Function ReferencesSheet(text As String, sheetName As String) As Boolean
        Return Regex.IsMatch(text, "(?<![\w.])" & Regex.Escape(sheetName) & "!") OrElse
            text.Contains("'" & sheetName.Replace("'", "''") & "'!")
    End Function

End Class
