' Builds a tree of the active worksheet's precedents: other worksheets its formulas name, cells
' its hyperlinks point to, and ranges its charts plot. Initialize runs three stages in a fixed
' order: formula references, then hyperlinks, then charts. Each Process method wraps the list from
' its Check method in a category node, or returns Nothing when that list is empty, and raises the
' counters Initialize passes by reference. The shared progress form is refreshed between stages
' and for each hyperlink, and a cancel request surfaces as an OperationCanceledException caught in
' Initialize. Each node's Tag carries a DependencyInfo naming the sheet, workbook, object or
' address it stands for, and Option Compare Text makes = and <> on strings case-insensitive
' throughout.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports stdole

Public Class _4e_SheetP_Pre

    ''' <summary>
    ''' Started by Initialize and read by UpdateProgressBar, both between stages and inside the
    ''' hyperlink loop.
    ''' </summary>
    Private stopwatch As New Stopwatch()

    ''' <summary>
    ''' Root of the result tree, replaced on each Initialize call; its children are the category
    ''' nodes, or a single "No precedents found." node.
    ''' </summary>
    Private _TopParentNode As TreeNode
    Public Property TopParentNode As TreeNode
        Get
            Return _TopParentNode
        End Get
        Set(value As TreeNode)
            _TopParentNode = value
        End Set
    End Property

    ''' <summary>
    ''' CheckActiveSheetInHyperlinks updates this same form directly through the field, not through
    ''' a parameter.
    ''' </summary>
    Private progressForm As New ProgressForm()

    ''' <summary>
    ''' Count shown in the progress label; helpers get it ByRef and add one per matched worksheet,
    ''' per hyperlink target sheet or per chart.
    ''' </summary>
    Private cellRefsFount As Integer = 0
    Private loopCt As Integer = 0
    ''' <summary>
    ''' Progress denominator, set in Initialize before any helper runs; for example, 4 worksheets
    ''' and 6 hyperlinks give 10.
    ''' </summary>
    Private totalNumber As Integer

    ''' <summary>
    ''' Returns True with TopParentNode filled, or False after a cancel or an error;
    ''' OptimizedMode(False) and disposal of the progress form happen on every exit path.
    ''' </summary>
    Public Function Initialize() As Boolean

        Dim activeSheet As Worksheet = CType(Globals.ThisAddIn.Application.ActiveSheet, Worksheet)
        TopParentNode = New TreeNode(activeSheet.Name & " - Precedents")

        stopwatch.Start()
        ' Mirrors how loopCt grows: one step per worksheet in ProcessNormalRanges (the active one
        ' included) and one per qualifying hyperlink. Charts add no steps.
        totalNumber = Globals.ThisAddIn.Application.Worksheets.Count + activeSheet.Hyperlinks.Count
        Dim labelText As String = "Number of precedent cells found: " & cellRefsFount
        OptimizedMode(True)
        Try
            ' A True result means the user asked to cancel; throwing jumps to the cancellation
            ' handler and skips the remaining stages.
            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, labelText) Then Throw New OperationCanceledException()

            Dim normalRangeNode = ProcessNormalRanges(loopCt, cellRefsFount, activeSheet)
            ' Stages that find nothing return Nothing, so empty category nodes never appear under
            ' the root.
            If normalRangeNode IsNot Nothing Then TopParentNode.Nodes.Add(normalRangeNode)
            labelText = "Number of precedent cells found: " & cellRefsFount
            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, labelText) Then Throw New OperationCanceledException()

            Dim hyperLinksNode = ProcessHyperlinks(cellRefsFount, loopCt, activeSheet)
            If hyperLinksNode IsNot Nothing Then TopParentNode.Nodes.Add(hyperLinksNode)
            labelText = "Number of precedent cells found: " & cellRefsFount
            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, labelText) Then Throw New OperationCanceledException()

            Dim chartsNode = ProcessCharts(cellRefsFount, activeSheet)
            If chartsNode IsNot Nothing Then TopParentNode.Nodes.Add(chartsNode)
            labelText = "Number of precedent cells found: " & cellRefsFount
            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, labelText) Then Throw New OperationCanceledException()

            If TopParentNode.Nodes.Count = 0 Then
                Dim emptyNode As New TreeNode("No precedents found.")
                TopParentNode.Nodes.Add(emptyNode)
            End If

            ' ObjectName "TopParent" tells the root apart from the chart and hyperlink sheet
            ' nodes, which also carry Type "Sheet".
            Dim info As New DependencyInfo()
            info.Type = "Sheet"
            info.SheetName = activeSheet.Name
            info.ObjectName = "TopParent"
            TopParentNode.Tag = info

            OptimizedMode(False)
            activeSheet.Activate()

            DisposeProgressform(progressForm, Nothing)

            Return True

        Catch ex As OperationCanceledException
            ' Returns False but leaves any category nodes already added under TopParentNode.
            MessageBox.Show("Operation has been cancelled!", "Cancel", MessageBoxButtons.OK, MessageBoxIcon.Information)
            DisposeProgressform(progressForm, Nothing)
            OptimizedMode(False)
            activeSheet.Activate()
            Return False

        Catch ex As Exception
            ' Unlike the cancel path, this path does not reactivate the original sheet.
            OptimizedMode(False)
            GeneralErrorBox(ex)
            DisposeProgressform(progressForm, Nothing)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Adds one child per other worksheet that the active sheet's formulas refer to; the child's
    ''' text is that worksheet's name and its ObjectName is the name returned by the check.
    ''' </summary>
    Public Function ProcessNormalRanges(ByRef loopCT As Integer, ByRef cellRefsFount As Integer, activeSheet As Worksheet) As TreeNode
        Dim NormalRangeNode As New TreeNode("Normal Ranges")

        For Each sheet As Worksheet In Globals.ThisAddIn.Application.Worksheets
            If sheet.Name <> activeSheet.Name Then
                ' Relative to the parameter names, the active sheet is passed as the sheet to
                ' search and sheet.Name as the name to look for, so the list says whether the
                ' active sheet refers to this worksheet and holds at most one entry.
                Dim results As List(Of String) = CheckActiveSheetInNormalRanges(activeSheet, sheet.Name)

                For Each range As String In results
                    Dim normalRangeSheetNode As New TreeNode(sheet.Name)

                    Dim info As New DependencyInfo()
                    info.Type = "NormalRange"
                    info.SheetName = sheet.Name
                    info.ObjectName = range
                    normalRangeSheetNode.Tag = info

                    NormalRangeNode.Nodes.Add(normalRangeSheetNode)
                    cellRefsFount += 1
                Next
            End If
            ' Counted once per worksheet whether or not it matched, keeping pace with the
            ' Worksheets.Count part of totalNumber.
            loopCT += 1
        Next

        If NormalRangeNode.Nodes.Count > 0 Then
            Return NormalRangeNode
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Every chart object yields a node even if none of its series resolved, so the count rises by
    ''' one per chart, not per range.
    ''' </summary>
    Public Function ProcessCharts(ByRef cellRefsFount As Integer, activeSheet As Worksheet) As TreeNode

        Dim chartNode As New TreeNode("Charts")

        Dim chartResults As List(Of TreeNode) = CheckActiveSheetInCharts(activeSheet)

        For Each item As TreeNode In chartResults
            chartNode.Nodes.Add(item)
            cellRefsFount += 1
        Next

        If chartNode.Nodes.Count > 0 Then
            Return chartNode
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Groups the per-worksheet nodes from the hyperlink scan; cellRefsFount rises by one per
    ''' target worksheet, not per cell, while loopCT goes on to the scan so it can advance the
    ''' progress bar itself.
    ''' </summary>
    Public Function ProcessHyperlinks(ByRef cellRefsFount As Integer, ByRef loopCT As Integer, activeSheet As Worksheet) As TreeNode

        Dim hyperLinkNode As New TreeNode("Hyperlinks")

        Dim hyperLinkResults As List(Of TreeNode) = CheckActiveSheetInHyperlinks(loopCT, activeSheet)

        For Each item As TreeNode In hyperLinkResults
            hyperLinkNode.Nodes.Add(item)
            cellRefsFount += 1
        Next

        If hyperLinkNode.Nodes.Count > 0 Then
            Return hyperLinkNode
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns a one-element list holding the searched sheet's name when a formula in its used
    ''' range refers to the worksheet named activeSheetName, otherwise an empty list.
    ''' </summary>
    Public Function CheckActiveSheetInNormalRanges(sheet As Worksheet, activeSheetName As String) As List(Of String)
        Dim results As New List(Of String)

        Dim sheetName3 As String = activeSheetName & "!"
        Dim sheetName4 As String = "'" & activeSheetName & "'!"

        Dim searchRange = sheet.UsedRange
        ' Part matching finds the text anywhere in a formula, so "Data!" also hits "=MyData!B2";
        ' the loop below filters such hits.
        Dim found3 = searchRange.Find(What:=sheetName3, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlPart)
        Dim firstAddress3 As String = If(found3 Is Nothing, "", CStr(found3.Address))
        ' FindNext wraps around the range, so the loop stops with Nothing on returning to the
        ' first hit's address, and it ends early on the first hit that really names this sheet.
        Do While found3 IsNot Nothing AndAlso Not IsWholeSheetReference(CStr(found3.Formula), sheetName3)
            found3 = searchRange.FindNext(found3)
            If found3 IsNot Nothing AndAlso CStr(found3.Address) = firstAddress3 Then found3 = Nothing
        Loop

        ' The quoted form is accepted on its first hit without the boundary check, because its
        ' leading quote already bounds the name on the left.
        Dim found4 = searchRange.Find(What:=sheetName4, LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlPart)

        If Not found3 Is Nothing Or Not found4 Is Nothing Then
            results.Add(sheet.Name)
        End If

        Return results
    End Function

    ''' <summary>
    ''' For sheetRef "Data!": in "=Data!A1" the hit follows "=" and counts. In "=MyData!B2" it
    ''' follows "y", so the search moves on and fails. In "=[Book.xlsx]Data!A1" it follows "]", a
    ''' sheet in another workbook, and is rejected.
    ''' </summary>
    Private Function IsWholeSheetReference(formula As String, sheetRef As String) As Boolean
        ' True when sheetRef occurs in the formula with no name character or "]" just before it.
        Dim pos As Integer = formula.IndexOf(sheetRef, StringComparison.OrdinalIgnoreCase)
        Do While pos >= 0
            If pos = 0 OrElse Not (Char.IsLetterOrDigit(formula(pos - 1)) OrElse "_.]".IndexOf(formula(pos - 1)) >= 0) Then Return True
            pos = formula.IndexOf(sheetRef, pos + 1, StringComparison.OrdinalIgnoreCase)
        Loop
        Return False
    End Function

    ''' <summary>
    ''' For each chart object, gathers its series' ranges into a workbook → sheet → addresses
    ''' dictionary, then lays them out as workbook nodes (other workbooks only), sheet nodes and
    ''' range nodes.
    ''' </summary>
    Public Function CheckActiveSheetInCharts(xsheet As Worksheet) As List(Of TreeNode)
        Dim results As New List(Of TreeNode)

        ' Iterate through all chart objects on the active sheet.
        For Each xchartObject As ChartObject In xsheet.ChartObjects

            ' Prepare the data structure to hold cell information for the current chart
            Dim chartWorkbooks As New Dictionary(Of String, Dictionary(Of String, List(Of String)))

            Dim XchartNode As New TreeNode(xchartObject.Name)

            Dim chartInfo As New DependencyInfo()
            chartInfo.Type = "Chart"
            chartInfo.SheetName = xsheet.Name
            chartInfo.ObjectName = xchartObject.Name
            chartInfo.CellAddress = xchartObject.TopLeftCell.Address

            XchartNode.Tag = chartInfo

            Dim xchart As Chart = xchartObject.Chart
            Dim mySeriesCollection As SeriesCollection = CType(xchart.SeriesCollection, SeriesCollection)

            Dim chartRangeAddresses As New List(Of String)

            ' Iterate through all series in the chart.
            For index As Integer = 1 To mySeriesCollection.Count
                ' A series whose formula cannot be processed is skipped, so the chart's other
                ' series are still collected.
                Try
                    Dim xvalues As Tuple(Of String, String, String) = ProcessChartFormula(xchart, index)

                    ' Use the helper to add each range to the dictionary
                    AddRangeToChartNode(xvalues.Item3, chartWorkbooks, XchartNode)
                    AddRangeToChartNode(xvalues.Item2, chartWorkbooks, XchartNode)
                    AddRangeToChartNode(xvalues.Item1, chartWorkbooks, XchartNode)
                Catch ex As Exception
                End Try

            Next index

            ' Process the charts to add sheets and cells to the parentNode
            Dim thisworkbook = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim WorkbookList As List(Of String) = chartWorkbooks.Keys.ToList()
            ' Nodes are built in the reverse of the dictionary's key enumeration order; sheet keys
            ' get the same treatment below.
            WorkbookList.Reverse()
            For Each workbookKey As String In WorkbookList
                ' Create workbook node
                Dim FinalChartNode As TreeNode
                ' Ranges from the active workbook hang directly under the chart node, while each
                ' other workbook gets an intermediate node named after it.
                Select Case workbookKey
                    Case thisworkbook
                        FinalChartNode = XchartNode
                    Case Else
                        Dim workbookNode = New TreeNode(workbookKey)
                        ' Add workbook node to parent
                        XchartNode.Nodes.Add(workbookNode)
                        FinalChartNode = workbookNode
                End Select

                ' Process sheets within the workbook
                Dim ChartSheets As Dictionary(Of String, List(Of String)) = chartWorkbooks(workbookKey)
                Dim SheetsList As List(Of String) = ChartSheets.Keys.ToList()

                SheetsList.Reverse()

                For Each sheetKey As String In SheetsList
                    Dim sheetName As String = sheetKey

                    Dim sheetNode = New TreeNode(sheetName)
                    FinalChartNode.Nodes.Add(sheetNode)

                    Dim xnewinfo As New DependencyInfo()
                    xnewinfo.Type = "Sheet"
                    xnewinfo.SheetName = sheetName
                    ' An empty WorkbookName marks the active workbook; the range nodes below copy
                    ' this value.
                    xnewinfo.WorkbookName = If(workbookKey = thisworkbook, "", workbookKey)
                    sheetNode.Tag = xnewinfo

                    ' Add ranges to the sheet node, grouping them as needed
                    Dim rangeAddresses As String() = ChartSheets(sheetKey).ToArray()
                    ' One Range node is made per entry that MergeContiguousAddresses returns, not
                    ' per raw address collected.
                    rangeAddresses = MergeContiguousAddresses(rangeAddresses)

                    For i As Integer = 0 To rangeAddresses.Length - 1
                        ' Create a new TreeNode for each range
                        Dim crangeNode = New TreeNode(rangeAddresses(i))
                        Dim xnewinfoRange As New DependencyInfo()
                        xnewinfoRange.Type = "Range"
                        xnewinfoRange.SheetName = sheetName
                        xnewinfoRange.WorkbookName = xnewinfo.WorkbookName
                        xnewinfoRange.CellAddress = rangeAddresses(i)
                        crangeNode.Tag = xnewinfoRange
                        sheetNode.Nodes.Add(crangeNode)
                    Next
                Next
            Next

            ' Added even when no series resolved, in which case the chart node has no children.
            results.Add(XchartNode)

        Next xchartObject

        Return results

    End Function

    ''' <summary>
    ''' Strips $ signs before filing, so "$A$1:$B$5" is stored as "A1:B5".
    ''' </summary>
    Private Sub AddRangeToChartNode(range As String, ByRef workbooks As Dictionary(Of String, Dictionary(Of String, List(Of String))), chartnode As TreeNode)
        ' Splits and cleans up a range address, then adds it to the shared dictionary

        Dim cellinfo As Tuple(Of String, String, String) = SplitCellAddressNew(range)
        Dim workbookName As String = cellinfo.Item1
        Dim worksheetName As String = cellinfo.Item2
        Dim cellAddress As String = cellinfo.Item3
        cellAddress = cellAddress.Replace("$", "")

        ' A range with no workbook, or naming the active workbook, is filed under the active
        ' workbook's name only if it names a sheet; a range naming another workbook is filed even
        ' with an empty sheet name.
        If workbookName = "" OrElse workbookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name Then
            If Not worksheetName = "" Then
                AddCell(workbooks, Globals.ThisAddIn.Application.ActiveWorkbook.Name, worksheetName, cellAddress)
            End If
        Else
            AddCell(workbooks, workbookName, worksheetName, cellAddress)
        End If
    End Sub

    ''' <summary>
    ''' Returns one node per target worksheet, each holding the distinct cell addresses taken from
    ''' the links' Address and SubAddress.
    ''' </summary>
    Public Function CheckActiveSheetInHyperlinks(ByRef loopCT As Integer, sheet As Worksheet) As List(Of TreeNode)
        Dim results As New List(Of TreeNode)

        For Each hyperlink As Hyperlink In sheet.Hyperlinks
            ' Only hyperlinks that pass this check are shown or counted, so loopCT can end below
            ' totalNumber.
            If HyperlinkHasValidSubAddress(hyperlink.SubAddress) Then
                Dim wsName As String = GetWorksheetNameFromLink(hyperlink.Address)
                ' Address is tried first; SubAddress supplies the sheet name only when Address
                ' gives none.
                If String.IsNullOrEmpty(wsName) Then wsName = GetWorksheetNameFromLink(hyperlink.SubAddress)
                If Not String.IsNullOrEmpty(wsName) Then
                    Dim wsNode As TreeNode = GetOrCreateWorksheetNode(wsName, results)
                    AddLinkToWorksheetNode(hyperlink.Address, wsNode)
                    AddLinkToWorksheetNode(hyperlink.SubAddress, wsNode)
                End If
                loopCT += 1
                ' Cancelling here throws out through ProcessHyperlinks to Initialize's handler,
                ' and the partly built list is discarded.
                If UpdateProgressBar(progressForm, stopwatch, loopCT, totalNumber, "Work in progress...") Then Throw New OperationCanceledException()
            End If
        Next
        Return results
    End Function

    Private Function GetWorksheetNameFromLink(link As String) As String
        If String.IsNullOrEmpty(link) Then Return String.Empty
        Dim cellInfo As Tuple(Of String, String, String) = SplitCellAddressNew(link)
        Return cellInfo.Item2
    End Function

    ''' <summary>
    ''' Matches on node text, case-insensitively under Option Compare Text, so all hyperlinks to one
    ''' sheet share a single node.
    ''' </summary>
    Private Function GetOrCreateWorksheetNode(wsName As String, ByRef nodes As List(Of TreeNode)) As TreeNode
        For Each node In nodes
            If node.Text = wsName Then Return node
        Next
        Dim newNode = New TreeNode(wsName)
        Dim newInfo As New DependencyInfo()
        newInfo.Type = "Sheet"
        newInfo.SheetName = wsName
        newNode.Tag = newInfo
        nodes.Add(newNode)
        Return newNode
    End Function

    Private Sub AddLinkToWorksheetNode(link As String, wsNode As TreeNode)
        ' Adds a link to the worksheet node, creating the cell node if it doesn't already exist.
        If Not String.IsNullOrEmpty(link) Then
            Dim cellinfo As Tuple(Of String, String, String) = SplitCellAddressNew(link)
            Dim worksheetName As String = cellinfo.Item2
            Dim cellAddress As String = cellinfo.Item3
            ' Both a sheet name and a cell address are required, and an address already under this
            ' node is skipped, so each cell appears once per worksheet node.
            If worksheetName <> "" AndAlso Not String.IsNullOrEmpty(cellAddress) Then
                Dim cellExists As Boolean = False
                For Each node As TreeNode In wsNode.Nodes
                    If node.Text = cellAddress Then
                        cellExists = True
                        Exit For
                    End If
                Next
                If Not cellExists Then
                    Dim newCellNode = New TreeNode(cellAddress)
                    Dim newCellInfo As New DependencyInfo()
                    newCellInfo.Type = "Range"
                    newCellInfo.SheetName = worksheetName
                    newCellInfo.CellAddress = cellAddress
                    newCellNode.Tag = newCellInfo
                    wsNode.Nodes.Add(newCellNode)
                End If
            End If
        End If
    End Sub


End Class
