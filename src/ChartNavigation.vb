' Shows the active Excel chart as a two-column tree of its series, listing each series' name,
' category-label and value references beside it, and lets the user select those cells or add,
' remove, re-point, extend, shrink and re-sheet the references. Each series' SERIES formula is
' split into pieces and cached in seriesFormulaList, keyed by the series' 1-based position. Every
' node tag is a DependencyInfo carrying a type string and that position. Each editing command
' rewrites the live formulas and then calls CompareProp, which re-reads the chart and refreshes
' the tree, rebuilding it when the series count changed. Option Compare Text makes the type-string
' comparisons and Select Case below case-insensitive.
Option Compare Text

Imports System.Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Syncfusion.Windows.Forms.Tools.MultiColumnTreeView

Public Class ChartNavigation
    ''' <summary>
    ''' Shown in the second column for a chart or axis title whose formula does not begin with "=",
    ''' that is, a title not linked to a cell.
    ''' </summary>
    Private Const DefaultTitle As String = "Not linked"
    ''' <summary>
    ''' Created in FrontEndStuff. The Resize handler reaches it only while IsLoaded is True, and
    ''' IsLoaded is first set just after the resizer is created.
    ''' </summary>
    Private listViewResizer As Z111_ListViewResizer(Of MultiColumnTreeView)
    Private aApp As Excel.Application = Nothing
    Private aWb As Excel.Workbook = Nothing
    ''' <summary>
    ''' Gate for the AfterSelect, Resize, SizeChanged and CompareProp paths. It is False during the
    ''' initial build, while RefreshTool rebuilds nodes and while the expand and collapse buttons
    ''' run, so selection events raised by those changes neither navigate nor refresh.
    ''' </summary>
    Private IsLoaded As Boolean = False
    Dim aCht As Chart = Nothing
    ''' <summary>
    ''' Per-series pieces keyed by the series' position; the Integer is stored in its String form
    ''' and looked up the same way through implicit conversion. Indexes 0 to 3 hold the SERIES
    ''' arguments (name, category labels, values, plot order) and index 4 holds the series' display
    ''' name. UpdateDict rebuilds it from the chart.
    ''' </summary>
    Private seriesFormulaList As New Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' One "Series" node kept for the form's life and attached under the Chart node once. Rebuilds
    ''' only clear and refill its children, so it keeps its place as Nodes(0).Nodes(0) of the tree.
    ''' </summary>
    Private seriesParentNode As New TreeNodeAdv("Series")
    ''' <summary>
    ''' Series count at the last refresh. CompareProp compares the live count against it to decide
    ''' whether the Series children must be rebuilt.
    ''' </summary>
    Dim prevSeriesCt As Integer
    ''' <summary>
    ''' Becomes True once the closed-workbook warning has been shown, so repeated references in one
    ''' click raise it only once.
    ''' </summary>
    Dim ChkForExBool As Boolean = False
    Dim adjLabels As Boolean = True
    Dim userNotified As Boolean
    Dim prevSize As Double
    ''' <summary>
    ''' True groups the tree by series (ComboBox index 0) and False groups it by parameter.
    ''' PopulateSeriesNodes and UpdateSeriesNode both branch on it and must agree on the layout.
    ''' </summary>
    Dim showWorkSheets As Boolean = True
    Private controlTooltips As New Dictionary(Of Control, ToolTip)()
    Private controlTooltipsText As New Dictionary(Of Control, String)()
    Private tooltipsVisible As Boolean = False
    Private toolTip As New ToolTip()

    ''' <summary>
    ''' Tag attached to each tree node. Type decides what selecting or editing the node does:
    ''' "Chart", "series", "values", "labels", "name", the group types "valueNode", "labelNode" and
    ''' "nameNode", or "NormalRange" for titles. seriesNumber is both the key into seriesFormulaList
    ''' and the index into SeriesCollection.
    ''' </summary>
    Class DependencyInfo
        Public Property Type As String
        Public Property WorkbookName As String
        Public Property SheetName As String
        Public Property ObjectName As String
        Public Property SeriesName As String
        Public Property CellAddress As String
        Public Property seriesNumber As Integer
        Public Property SeriesObject As Excel.Series
    End Class

    ''' <summary>
    ''' Order matters here. aCht must be set before UpdateDict, which walks its series, and before
    ''' PopulateChartNode, which reads the cache. FrontEndStuff runs last because it expands the
    ''' finished tree and sets IsLoaded. With no active chart, aCht is Nothing and the first member
    ''' access throws, so the error box is shown and the form closes.
    ''' </summary>
    Private Sub ChartNavigation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            aCht = Globals.ThisAddIn.Application.ActiveChart
            aApp = Globals.ThisAddIn.Application
            ' The workbook active at load is remembered here; IncreaseDecrease activates it again
            ' before editing formulas.
            aWb = aApp.ActiveWorkbook
            ' Baseline count that CompareProp later compares against to detect series that were
            ' added or removed.
            prevSeriesCt = aCht.Seriescollection.count


            InitializeTreeView()
            UpdateDict()
            PopulateChartNode(aCht)
            FrontEndStuff()

        Catch ex As Exception

            Z10_Functions_FrontEnd_Messages.GeneralErrorBox(ex)
            Me.Close()
            MyBase.Dispose()

        End Try


    End Sub

    ''' <summary>
    ''' Runs after the tree is built. It expands the Chart node, attaches the column resizer,
    ''' records the height that SizeChanged works from, and only then sets IsLoaded, so earlier
    ''' selection and resize events are ignored.
    ''' </summary>
    Private Sub FrontEndStuff()
        MultiColumnTreeView1.Nodes(0).Expand()

        ' Initialize your listViewResizer with your custom list view
        listViewResizer = New Z111_ListViewResizer(Of MultiColumnTreeView)(MultiColumnTreeView1)
        prevSize = Me.Height
        IsLoaded = True

        Z13_Functions_FrontEnd_Other.ExplainButtonImage(ExplainButton)
        Z13_Functions_FrontEnd_Other.WSButtonImage(GoToWSButton)
        Z13_Functions_FrontEnd_Other.KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()

        ComboBox1.SelectedIndex = 0
        OtherTools.Image = Z13_Functions_FrontEnd_Other.GetArrowImage(Panel1.Visible)

        ' For pivot charts every button that rewrites series formulas is disabled; browsing the
        ' tree and selecting cells still work.
        If Z21_Functions_Charts.IsPivotChart(aCht) Then
            extentRngbutton.Enabled = False
            addSeriesButton.Enabled = False
            changeSeriesButton.Enabled = False
            reduceRngButton.Enabled = False
            RemoveSeries.Enabled = False
            relinkSheetButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' After the user drags a column, the resizer's ratios are refreshed so later form resizes keep
    ''' the user's proportions instead of the previous ones.
    ''' </summary>
    Private Sub MultiColumnTreeView1_TreeViewColumnResized(sender As Object, e As TreeViewColumnResizedEventArgs) Handles MultiColumnTreeView1.ColumnResized

        ' Call the resizer procedure
        Z11_Functions_FrontEnd_Listviews.ResizeTreeViewColumnsProportionally(sender, e)

        ' Update the proportions after the column has been manually resized by the user
        listViewResizer.UpdateRatios()

    End Sub

    Private Sub InitializeTreeView()
        ' Each column starts at 49.5% of the control width; for example, a width of 400 px gives
        ' 198 px to each column, leaving 4 px unassigned.
        MultiColumnTreeView1.Columns(0).Width = CInt(MultiColumnTreeView1.Width * 0.495)
        MultiColumnTreeView1.Columns(1).Width = CInt(MultiColumnTreeView1.Width * 0.495)
        IsLoaded = False
        MultiColumnTreeView1.Nodes.Clear()
    End Sub

    Private Sub UserControl1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Call the method to resize columns on parent form resize
        If IsLoaded Then listViewResizer.ResizeColumns()
    End Sub


    ''' <summary>
    ''' Builds the root Chart node with the Series node first and an optional Other Elements node
    ''' after it. The Chart and Series nodes share one DependencyInfo of type "Chart", so selecting
    ''' either one selects the chart object.
    ''' </summary>
    Private Sub PopulateChartNode(chart As Chart)
        Dim chartSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Dim ChartNode = New TreeNodeAdv("Chart")
        Dim depInfo = New DependencyInfo With {
            .Type = "Chart",
            .WorkbookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name,
            .SheetName = chartSheetName,
            .ObjectName = chart.Parent.Name
        }

        ChartNode.Tag = depInfo
        seriesParentNode.Tag = depInfo

        ' The Series children are filled before the node joins the tree. Because seriesParentNode
        ' is reused, later rebuilds go through PopulateSeriesNodes alone.
        PopulateSeriesNodes()
        ChartNode.Nodes.Add(seriesParentNode)
        MultiColumnTreeView1.Nodes.Add(ChartNode)

        AddOtherElementsNode(chart, ChartNode)
    End Sub


    ''' <summary>
    ''' Rebuilds the Series node's children from seriesFormulaList in one of two layouts. By series,
    ''' each series gets one node named with piece 4, holding Values, Axis Labels and Name children
    ''' in that order; UpdateSeriesNode relies on that order. By parameter, there are three group
    ''' nodes, each holding one child per series in dictionary order. Leaves get their type and
    ''' series number through PrivateSeriesNode and show their reference in the second column.
    ''' </summary>
    Private Sub PopulateSeriesNodes()

        seriesParentNode.Nodes.Clear()

        If showWorkSheets Then
            For Each key In seriesFormulaList.Keys
                Dim seriesName As String = seriesFormulaList(key)(4).ToString()
                Dim newNode As New TreeNodeAdv(seriesName)
                ' The String key converts back to the Integer position that SeriesCollection
                ' expects; for example, key "3" selects the third series.
                Dim seriesnumber As Integer = key
                Dim currentSeries As Series = aCht.SeriesCollection(seriesnumber)

                Dim newseriesnodeinfo As New DependencyInfo() With {
                   .Type = "series",
                   .SeriesObject = currentSeries,
                   .seriesNumber = seriesnumber,
                   .SeriesName = seriesFormulaList(key)(4)
               }
                newNode.Tag = newseriesnodeinfo


                Dim ValueNode As New TreeNodeAdv("Values")
                Dim LabelNode As New TreeNodeAdv("Axis Labels")
                Dim NameNode As New TreeNodeAdv("Name")
                ' Piece 2 holds the values reference, piece 1 the category labels and piece 0 the
                ' name, following the SERIES argument order.
                Call PrivateSeriesNode(ValueNode, "values", key, seriesFormulaList(key)(2))
                Call PrivateSeriesNode(LabelNode, "labels", key, seriesFormulaList(key)(1))
                Call PrivateSeriesNode(NameNode, "name", key, seriesFormulaList(key)(0))

                newNode.Nodes.Add(ValueNode)
                newNode.Nodes.Add(LabelNode)
                newNode.Nodes.Add(NameNode)


                seriesParentNode.Nodes.Add(newNode)

            Next
        Else
            Dim ValueNode As New TreeNodeAdv("Values")
            Dim LabelNode As New TreeNodeAdv("Axis Labels")
            Dim NameNode As New TreeNodeAdv("Name")
            ' Group tags are recreated on each pass, and only their Type matters. No navigation
            ' case handles these group types, so selecting a group header changes nothing in
            ' Excel, but the edit buttons still collect all of its children.
            For Each key In seriesFormulaList.Keys

                Dim newvaluenodeinfo As New DependencyInfo() With {
                 .Type = "valueNode"
             }
                ValueNode.Tag = newvaluenodeinfo

                Dim newlabelnodeinfo As New DependencyInfo() With {
                 .Type = "labelNode"
             }
                LabelNode.Tag = newlabelnodeinfo

                Dim newnamenodeinfo As New DependencyInfo() With {
                 .Type = "nameNode"
             }
                NameNode.Tag = newnamenodeinfo


                Dim newValuePieceNode As New TreeNodeAdv(seriesFormulaList(key)(4))
                Dim newLabelPieceNode As New TreeNodeAdv(seriesFormulaList(key)(4))
                Dim newNamePieceNode As New TreeNodeAdv(seriesFormulaList(key)(4))

                Call PrivateSeriesNode(newValuePieceNode, "values", key, seriesFormulaList(key)(2))
                Call PrivateSeriesNode(newLabelPieceNode, "labels", key, seriesFormulaList(key)(1))
                Call PrivateSeriesNode(newNamePieceNode, "name", key, seriesFormulaList(key)(0))

                ValueNode.Nodes.Add(newValuePieceNode)
                LabelNode.Nodes.Add(newLabelPieceNode)
                NameNode.Nodes.Add(newNamePieceNode)

            Next
            seriesParentNode.Nodes.Add(ValueNode)
            seriesParentNode.Nodes.Add(LabelNode)
            seriesParentNode.Nodes.Add(NameNode)
        End If


    End Sub


    ''' <summary>
    ''' Reuses an existing tag so that fields set elsewhere survive an update, overwriting only Type
    ''' and seriesNumber. It writes the reference into the first sub-item, adding that sub-item when
    ''' the node has none yet. It is called both when building and when refreshing nodes, so
    ''' repeated calls on the same node must leave a single sub-item.
    ''' </summary>
    Private Sub PrivateSeriesNode(ByRef node As TreeNodeAdv, type As String, seriesnumber As Integer, seriesFormulapiece As String)
        Dim tagSeries As DependencyInfo

        If node.Tag Is Nothing Then
            tagSeries = New DependencyInfo
        Else
            tagSeries = node.Tag
        End If

        tagSeries.Type = type
        tagSeries.seriesNumber = seriesnumber
        node.Tag = tagSeries

        If node.SubItems.Count = 0 Then
            node.SubItems.Add(New TreeNodeAdvSubItem(seriesFormulapiece))
        Else
            node.SubItems(0).Text = seriesFormulapiece
        End If
    End Sub

    ''' <summary>
    ''' Replaces the cache with a fresh dictionary and refills it from the live chart. Keys of
    ''' deleted series disappear, and the remaining positions shift down to match SeriesCollection.
    ''' </summary>
    Private Sub UpdateDict()
        seriesFormulaList.Clear()
        seriesFormulaList = Nothing
        seriesFormulaList = New Dictionary(Of String, List(Of String))

        LoopThroughChartSeries()
    End Sub

    ''' <summary>
    ''' Positions start at 1 and follow SeriesCollection's enumeration order, matching the index
    ''' that SeriesCollection(n) later receives.
    ''' </summary>
    Private Sub LoopThroughChartSeries()
        Dim x As Integer = 1
        For Each cSeries As Series In aCht.SeriesCollection
            AddSeriesToDict(cSeries, x)
            x += 1
        Next
    End Sub

    ''' <summary>
    ''' Reading or splitting the formula can fail. In that case the three reference pieces show an
    ''' error text and the plot-order piece is the position itself, so the list keeps its shape.
    ''' Piece 4, the series name, is added either way; for example, a series named Sales at position
    ''' 2 becomes key "2" holding its four SERIES arguments followed by Sales.
    ''' </summary>
    Private Sub AddSeriesToDict(currentSeries As Series, x As Integer)

        Dim formulaPieces As New List(Of String)

        Try
            formulaPieces = Z21_Functions_Charts.SplitChartFormula(currentSeries.Formula)
        Catch ex As Exception
            formulapieces.Add("Error: Information cannot be retrieved")
            formulapieces.Add("Error: Information cannot be retrieved")
            formulapieces.Add("Error: Information cannot be retrieved")
            formulapieces.Add(x)
        End Try

        formulapieces.Add(currentSeries.Name)
        seriesFormulaList.Add(x, formulapieces)

    End Sub

    ''' <summary>
    ''' Lists the chart title and the axis titles under Other Elements. Each title node shows the
    ''' title text as its label and, in the second column, either the linked cell reference or "Not
    ''' linked". The group is attached only when at least one title was found.
    ''' </summary>
    Private Sub AddOtherElementsNode(chart As Chart, parentNode As TreeNodeAdv)
        Dim otherElementsNode As New TreeNodeAdv("Other Elements")

        Dim depInfo = New DependencyInfo() With {
            .Type = "Chart",
            .WorkbookName = Globals.ThisAddIn.Application.ActiveWorkbook.Name,
            .SheetName = Globals.ThisAddIn.Application.ActiveSheet.name,
            .ObjectName = chart.Parent.name}

        otherElementsNode.Tag = depInfo

        ' Check for chart title
        Dim titleFormula As String = DefaultTitle

        If chart.HasTitle Then
            Dim ChartTitle As ChartTitle = chart.ChartTitle
            ' A formula of =Sheet1!$A$1 shows as Sheet1!$A$1, and a typed title shows "Not
            ' linked". If reading Formula raises an error, the title text is shown instead.
            Try
                titleFormula = If(ChartTitle.Formula.StartsWith("="), ChartTitle.Formula.Substring(1), DefaultTitle)
            Catch ex As Exception
                titleFormula = ChartTitle.Text
            End Try

            Dim titleText = String.Format("Title: {0}", ChartTitle.Text)
            Dim titleNode = New TreeNodeAdv(titleText)

            ' NormalRange has no navigation case, so selecting a title node leaves Excel's
            ' selection unchanged.
            Dim cDepInfo = New DependencyInfo() With {
            .Type = "NormalRange",
            .SheetName = "",
            .ObjectName = ""
        }
            titleNode.Tag = cDepInfo
            titleNode.SubItems.Add(New TreeNodeAdvSubItem(titleFormula))
            otherElementsNode.Nodes.Add(titleNode)

        End If

        ' Axis titles are listed only when CheckPrimaryAxisBool accepts the chart.
        If Z21_Functions_Charts.CheckPrimaryAxisBool(aCht) Then
            PopulateAxisTitleNodes(chart, otherElementsNode)
        End If

        If otherElementsNode.Nodes.Count > 0 Then
            parentNode.Nodes.Add(otherElementsNode)
        End If

    End Sub

    ''' <summary>
    ''' Handles AfterSelect, not Click. Before navigating it calls CompareProp, so the cache and
    ''' tree pick up changes made in Excel since the last selection. Any error is swallowed, and
    ''' focus returns to the form after Excel's selection has changed.
    ''' </summary>
    Private Sub MultiColumnTreeView1_Click(sender As Object, e As EventArgs) Handles MultiColumnTreeView1.AfterSelect

        Try
            If IsLoaded = False Then Exit Sub
            CompareProp()

            Call Z06_Functions_Cleanup.ReleaseComStuff()

            Call NavigateToSelectedNode()

        Catch ex As Exception
        End Try

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Acts on the first selected node according to its tag type. Chart (the root, Series and Other
    ''' Elements nodes) selects the chart. Series selects the chart and then that series. Values,
    ''' name and labels turn the cached reference piece into a range and select it. Any other type
    ''' does nothing.
    ''' </summary>
    Private Sub NavigateToSelectedNode()

        Dim wb As Excel.Workbook = Nothing
        Dim ws As Excel.Worksheet = Nothing

        Try


            If IsLoaded = False Then Exit Sub

            Dim selectedNode As TreeNodeAdv = MultiColumnTreeView1.SelectedNodes(0)
            Dim app As Excel.Application = Globals.ThisAddIn.Application
            Dim info As DependencyInfo = TryCast(selectedNode.Tag, DependencyInfo)
            If info Is Nothing Then Exit Sub

            Select Case info.Type
                Case "Chart"
                    Call Z01_Functions_Select.SelectChart(aCht)
                Case "series"
                    ' Errors while selecting the series are ignored, which leaves the chart itself
                    ' selected.
                    Try
                        Call Z01_Functions_Select.SelectChart(aCht)
                        aCht.SeriesCollection(info.seriesNumber).Select()
                    Catch ex As Exception
                    End Try
                Case "values"
                    Dim cRange As Excel.Range = Nothing
                    ' The reference is read from the cache, not from the node text, so it uses the
                    ' pieces that CompareProp has just refreshed. A Nothing range, for example one
                    ' in a workbook that is not open, is skipped.
                    cRange = CreateRangeFromString(seriesFormulaList(info.seriesNumber)(2))
                    If cRange IsNot Nothing Then Call Z01_Functions_Select.SelectRange2(cRange)
                    Call Z06_Functions_Cleanup.ReleaseComObjects(cRange)
                Case "name"
                    Dim nRange As Excel.Range = Nothing
                    nRange = CreateRangeFromString(seriesFormulaList(info.seriesNumber)(0))
                    If nRange IsNot Nothing Then Call Z01_Functions_Select.SelectRange2(nRange)
                    Call Z06_Functions_Cleanup.ReleaseComObjects(nRange)
                Case "labels"

                    Dim lRange As Excel.Range = Nothing
                    lRange = CreateRangeFromString(seriesFormulaList(info.seriesNumber)(1))
                    If lRange IsNot Nothing Then Call Z01_Functions_Select.SelectRange2(lRange)
                    Call Z06_Functions_Cleanup.ReleaseComObjects(lRange)
            End Select

        Catch ex As Exception
            Call Z10_Functions_FrontEnd_Messages.GeneralErrorBox(ex)
        Finally
            Call Z06_Functions_Cleanup.ReleaseComObjects(ws)
            Call Z06_Functions_Cleanup.ReleaseComObjects(wb)
        End Try

        Me.Focus()

    End Sub

    ''' <summary>
    ''' Tries each of the four pairs of axis type and axis group. An error for any pair is
    ''' swallowed, so the remaining pairs are still tried. A titled axis becomes a node labelled
    ''' with its prefix and text, with the linked reference or "Not linked" beside it, as for the
    ''' chart title. The aCht parameter hides the field of the same name, so the chart passed in is
    ''' the one read.
    ''' </summary>
    Private Sub PopulateAxisTitleNodes(ByVal aCht As Chart, ByVal parentNode As TreeNodeAdv)

        Dim axisTitles As New Dictionary(Of Tuple(Of XlAxisType, XlAxisGroup), String) From {
            {Tuple.Create(XlAxisType.xlValue, XlAxisGroup.xlPrimary), "Vertical Primary Axis Title: "},
            {Tuple.Create(XlAxisType.xlValue, XlAxisGroup.xlSecondary), "Vertical Secondary Axis Title: "},
            {Tuple.Create(XlAxisType.xlCategory, XlAxisGroup.xlPrimary), "Horizontal Primary Axis Title: "},
            {Tuple.Create(XlAxisType.xlCategory, XlAxisGroup.xlSecondary), "Horizontal Secondary Axis Title: "}}

        For Each axisKey As Tuple(Of XlAxisType, XlAxisGroup) In axisTitles.Keys
            Try
                Dim axial = aCht.Axes(axisKey.Item1, axisKey.Item2)
                If axial.HasTitle Then
                    Dim axisTitleObject = axial.AxisTitle
                    Dim valueOfNode = axisTitleObject.Text
                    Dim formulaOfTitle As String

                    Try
                        formulaOfTitle = If(axisTitleObject.Formula.StartsWith("="), axisTitleObject.Formula.Substring(1), DefaultTitle)
                    Catch ex As Exception
                        formulaOfTitle = valueOfNode
                    End Try

                    Dim axisTitleText = String.Format("{0}{1}", axisTitles(axisKey), valueOfNode)
                    Dim axisTitleNode = New TreeNodeAdv(axisTitleText)

                    Dim newdepInfo = New DependencyInfo() With {
                    .Type = "NormalRange",
                    .SheetName = "",
                    .ObjectName = ""
                }
                    axisTitleNode.Tag = newdepInfo
                    axisTitleNode.SubItems.Add(New TreeNodeAdvSubItem(formulaOfTitle))

                    parentNode.Nodes.Add(axisTitleNode)

                    Call Z06_Functions_Cleanup.ReleaseComObjects(axisTitleObject)
                    Call Z06_Functions_Cleanup.ReleaseComObjects(axial)
                End If
            Catch ex As Exception
            End Try
        Next

    End Sub


    ''' <summary>
    ''' Extracts every cell reference from a formula piece, resolves each through its workbook and
    ''' sheet, and merges them with CombineRanges into one range. It returns Nothing when the piece
    ''' holds no reference, or when any referenced workbook is not in the Workbooks collection, such
    ''' as a closed file. In that case it gives up on the whole piece rather than returning part of
    ''' it.
    ''' </summary>
    Public Function CreateRangeFromString(externaladdress As String) As Excel.Range
        Dim wb As Excel.Workbook = Nothing
        Dim cRange As Excel.Range = Nothing
        Dim app As Excel.Application = Globals.ThisAddIn.Application
        Dim combinedRange As Excel.Range = Nothing

        Dim ReferenceBookName As String = ""
        Dim ReferenceSheetName As String = ""
        Dim ReferenceCellAddress As String = ""

        Dim rangeList As New List(Of Excel.Range)
        Dim cellReferences As List(Of String) = Z03_Functions_RangeAddresses.FindCellReferences(externaladdress, Nothing)

        If cellReferences.Count > 0 Then

            For Each reference In cellReferences

                ' SplitCellAddress fills the three ByRef names for this reference; they are reused
                ' on the next pass.
                Z03_Functions_RangeAddresses.SplitCellAddress(reference, ReferenceBookName, ReferenceSheetName, ReferenceCellAddress)

                Try
                    wb = app.Workbooks.Item(ReferenceBookName)
                Catch ex As Exception
                    CreateRangeFromString = Nothing
                    Exit Function
                End Try

                ' A sheet or address that Excel cannot resolve throws here, and
                ' NavigateToSelectedNode reports it through its error box.
                cRange = CType(wb.Worksheets.Item(ReferenceSheetName).Range(ReferenceCellAddress), Excel.Range)
                rangeList.Add(cRange)
            Next

            combinedRange = Z04_Functions_Ranges.CombineRanges(app, rangeList, Nothing, Nothing)

        End If

        Return combinedRange

    End Function

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles addSeriesButton.Click
        AddNewSeries()
    End Sub

    ''' <summary>
    ''' Asks in turn for name cells, values and optional labels, then adds one series per name.
    ''' Orientation comes from the first values area: isColRng is True when that area has no more
    ''' rows than columns, and each name row then gets the values row at the same height. For
    ''' example, names A2:A4 with values B2:F2 give series on B2:F2, B3:F3 and B4:F4. Cancelling the
    ''' name or values prompt ends without any change.
    ''' </summary>
    Private Sub AddNewSeries()
        Dim newSeriesName As Excel.Range, newValues As Excel.Range, newLabels As Excel.Range
        Dim referenceisColRng As Boolean

        If Not Z9_LicenseAndActivation.ChkIfLicenseValid Then Exit Sub

        aApp = Globals.ThisAddIn.Application
        ' Step 1: Get Series Name
        newSeriesName = GetUserInputRange("Select cells with the series names. Use 'Ctrl' to separate multiple series.", "Input: Series Name")
        If newSeriesName Is Nothing Then Exit Sub
        Call Z01_Functions_Select.SelectRange2(newSeriesName)

        ' Step 2: Get Values Range
        newValues = GetUserInputRange("Select range(s) with the series values. Use 'Ctrl' to separate multiple series." & Z10_Functions_FrontEnd_Messages.TwoLines & Globals.ThisAddIn.MultipleRanges, "Input: Series Values")
        If newValues Is Nothing Then Exit Sub
        Call Z01_Functions_Select.SelectRange2(newValues)

        ' Step 3: Get Labels Range
        newLabels = GetUserInputRange("Select range(s) with the series labels. Use 'Ctrl' to separate multiple series." & Z10_Functions_FrontEnd_Messages.TwoLines & Globals.ThisAddIn.MultipleRanges, "Input: Series Labels")

        ' Check if the reference range (values range) is in a row or column
        referenceisColRng = isColRng(newValues.Areas(1))

        ' Get selected series info
        Dim seriesInfo = GetSelectedSeriesInfo()

        ' Adjust based on the selectedSeries
        Dim xValuesAddress = GetXValuesAddress(newLabels, newValues.Areas(1), referenceisColRng)

        ' Add new series
        Dim selectedSeries As Excel.Range = IIf(referenceisColRng, newSeriesName.Rows, newSeriesName.Columns)

        ' With a single name area, each row (or column) of it names one series. With several
        ' Ctrl-selected areas, each area's top-left cell names one series, and only the position
        ' of that cell picks the values; for example, name areas A2 and A5 with values B2:F2 give
        ' B2:F2 and B5:F5.
        If newSeriesName.Areas.Count = 1 Then
            For Each selectedCell As Excel.Range In selectedSeries
                Dim adjustedArea As Excel.Range = AdjustAreaByReference(selectedCell, newValues.Areas(1), referenceisColRng)
                AddSeriesToChart(selectedCell, adjustedArea, xValuesAddress, seriesInfo)
            Next
        Else
            For Each area In newSeriesName.Areas
                area = area.Cells(1, 1)
                Dim adjustedArea As Excel.Range = AdjustAreaByReference(area, newValues.Areas(1), referenceisColRng)
                AddSeriesToChart(area, adjustedArea, xValuesAddress, seriesInfo)
            Next
        End If

        ' Update the count of series
        prevSeriesCt = aCht.Seriescollection.count

    End Sub

    Private Function GetUserInputRange(prompt As String, title As String) As Excel.Range
        Return Z13_Functions_FrontEnd_Other.uInputSelection(prompt, title, aApp)
    End Function

    ''' <summary>
    ''' True for areas at least as wide as they are tall, such as B2:F2 (1 row, 5 columns) or a
    ''' single cell. AddNewSeries then treats each row of the name range as one series.
    ''' </summary>
    Private Function isColRng(area As Excel.Range) As Boolean
        Return area.Rows.Count <= area.Columns.Count
    End Function

    ''' <summary>
    ''' When the first selected node is a series node, it returns True together with that series'
    ''' chart type and axis group, so the new series copy them. Otherwise Item1 is False, and
    ''' AddSeriesToChart ignores the other two default values.
    ''' </summary>
    Private Function GetSelectedSeriesInfo() As (Boolean, XlChartType, XlAxisGroup)
        Dim seriesInfoExists As Boolean = False
        Dim selectedChartTypeOfNode As XlChartType
        Dim selectedAxisGroup As XlAxisGroup

        If MultiColumnTreeView1.SelectedNodes.Count > 0 AndAlso MultiColumnTreeView1.SelectedNodes(0).Tag.type = "series" Then
            seriesInfoExists = True
            Dim selectedSeries As Series = aCht.SeriesCollection(MultiColumnTreeView1.SelectedNodes(0).Tag.seriesnumber)
            selectedChartTypeOfNode = selectedSeries.ChartType
            selectedAxisGroup = selectedSeries.AxisGroup
        End If

        Return (seriesInfoExists, selectedChartTypeOfNode, selectedAxisGroup)
    End Function

    ''' <summary>
    ''' Derives the category-label address from the values area; only the row (or column) of the
    ''' label selection is used, not its size. For values B2:F2, the first values row moves to the
    ''' label row, so a label pick of B1:F1 or A1 both give the external address of B1:F1. With no
    ''' label range the result is an empty string, and XValues is left unset.
    ''' </summary>
    Private Function GetXValuesAddress(referenceArea As Excel.Range, baseArea As Excel.Range, isColRng As Boolean) As String
        If referenceArea Is Nothing Then Return String.Empty

        If isColRng Then
            ' Adjust the rows for a column range
            Return baseArea.Resize(1, baseArea.Columns.Count).Offset(referenceArea.Row - baseArea.Row, 0).Address(ReferenceStyle:=XlReferenceStyle.xlA1, External:=True)
        Else
            ' Adjust the columns for a row range
            Return baseArea.Resize(baseArea.Rows.Count, 1).Offset(0, referenceArea.Column - baseArea.Column).Address(ReferenceStyle:=XlReferenceStyle.xlA1, External:=True)
        End If
    End Function

    ''' <summary>
    ''' Applies the same shift as GetXValuesAddress but returns a range: the first row (or first
    ''' column) of the values area moved to the row (or column) of the reference cell.
    ''' </summary>
    Private Function AdjustAreaByReference(referenceArea As Excel.Range, baseArea As Excel.Range, isColRng As Boolean) As Excel.Range
        If Not isColRng Then
            ' For row ranges
            Return baseArea.Resize(baseArea.Rows.Count, 1).Offset(0, referenceArea.Column - baseArea.Column)
        Else
            ' For column ranges
            Return baseArea.Resize(1, baseArea.Columns.Count).Offset(referenceArea.Row - baseArea.Row, 0)
        End If
    End Function

    ''' <summary>
    ''' Creates the series and assigns its name, values and optional labels as "=" followed by
    ''' external addresses, so each reference carries its workbook and sheet. The CompareProp(True)
    ''' call after each new series refreshes the cache and rebuilds the tree without the "series
    ''' added" warning.
    ''' </summary>
    Private Sub AddSeriesToChart(nameArea As Excel.Range, valueArea As Excel.Range, xValuesAddress As String, seriesInfo As (Boolean, XlChartType, XlAxisGroup))
        Dim newSeriesNameAddress As String = nameArea.Cells(1, 1).Address(External:=True)
        Dim newSeriesValueAddress As String = valueArea.Address(ReferenceStyle:=XlReferenceStyle.xlA1, External:=True)

        Dim newSeries As Series = aCht.SeriesCollection.NewSeries()
        newSeries.Name = "=" & newSeriesNameAddress
        newSeries.Values = "=" & newSeriesValueAddress
        If xValuesAddress <> String.Empty Then newSeries.XValues = "=" & xValuesAddress

        ' Set chart type and axis group if applicable
        If seriesInfo.Item1 Then
            newSeries.ChartType = seriesInfo.Item2
            newSeries.AxisGroup = seriesInfo.Item3
        End If

        CompareProp(True)
    End Sub

    ''' <summary>
    ''' Refresh entry point, used after edits and on each selection. It re-reads all formulas,
    ''' rebuilds the Series children through RefreshTool only when the count differs from
    ''' prevSeriesCt, and then rewrites node texts and references in place. Passing wantedchange as
    ''' True marks the change as made by this form and suppresses the warning. Nothing happens
    ''' before loading has finished.
    ''' </summary>
    Public Sub CompareProp(Optional ByVal wantedchange As Boolean = False)

        If IsLoaded = False Then Exit Sub

        UpdateDict()

        Dim CurrentSeriesCount As Integer = aCht.SeriesCollection.Count
        If Not CurrentSeriesCount = prevSeriesCt Then
            RefreshTool(CurrentSeriesCount, wantedchange)
        End If

        UpdateSeriesNode()

    End Sub

    ''' <summary>
    ''' IsLoaded is False while nodes are rebuilt, so selection changes caused by clearing the tree
    ''' do not re-enter CompareProp through AfterSelect. prevSeriesCt is updated before the warning,
    ''' so one change in count causes one rebuild.
    ''' </summary>
    Private Sub RefreshTool(ByVal seriesCount As Integer, ByVal wantedchange As Boolean)
        IsLoaded = False
        PopulateSeriesNodes()
        prevSeriesCt = seriesCount


        If Not wantedchange Then
            Call Z10_Functions_FrontEnd_Messages.ShowWarningBox("It seems that a series has been added/deleted. The tool will be refreshed.", "Refresh", Nothing)
        End If
        Me.Focus()
        IsLoaded = True

    End Sub

    ''' <summary>
    ''' Pairs the x-th dictionary entry with the x-th series node (by-series layout) or with the
    ''' x-th child of each group (by-parameter layout). It therefore needs a tree built from a
    ''' dictionary of the same count, which CompareProp arranges by rebuilding first when the count
    ''' changed. Renamed series and edited references show up without collapsing the tree.
    ''' </summary>
    Private Sub UpdateSeriesNode()

        Dim x As Integer = 0

        If showWorkSheets Then
            For Each key In seriesFormulaList.Keys
                Dim seriesNode = seriesParentNode.Nodes(x)
                Dim newSeriesName As String = seriesFormulaList(key)(4).ToString()
                Dim seriesnumber As Integer = key
                Dim currentSeries As Series = aCht.SeriesCollection(seriesnumber)

                seriesNode.Text = seriesFormulaList(key)(4)
                seriesNode.Tag.Type = "series"
                seriesNode.Tag.SeriesObject = currentSeries
                seriesNode.Tag.seriesNumber = seriesnumber
                seriesNode.Tag.SeriesName = seriesFormulaList(key)(4)

                PrivateSeriesNode(seriesNode.Nodes(0), "values", key, seriesFormulaList(key)(2))
                PrivateSeriesNode(seriesNode.Nodes(1), "labels", key, seriesFormulaList(key)(1))
                PrivateSeriesNode(seriesNode.Nodes(2), "name", key, seriesFormulaList(key)(0))

                x += 1
            Next
        Else
            ' In the grouped layout every group child takes the series name as its text; for
            ' example, renaming series 2 updates the second child under Values, Axis Labels and
            ' Name alike.
            For Each key In seriesFormulaList.Keys
                Dim seriesnumber As Integer = key
                seriesParentNode.Nodes(0).Nodes(x).Text = seriesFormulaList(key)(4)
                seriesParentNode.Nodes(1).Nodes(x).Text = seriesFormulaList(key)(4)
                seriesParentNode.Nodes(2).Nodes(x).Text = seriesFormulaList(key)(4)
                PrivateSeriesNode(seriesParentNode.Nodes(0).Nodes(x), "values", seriesnumber, seriesFormulaList(key)(2))
                PrivateSeriesNode(seriesParentNode.Nodes(1).Nodes(x), "labels", seriesnumber, seriesFormulaList(key)(1))
                PrivateSeriesNode(seriesParentNode.Nodes(2).Nodes(x), "name", seriesnumber, seriesFormulaList(key)(0))
                x += 1
            Next

        End If

    End Sub


    ''' <summary>
    ''' Collects series positions from the selected nodes and all their descendants into per-type
    ''' lists. By argument position in ProcessNodeType, serieslabelsint receives "values" nodes and
    ''' seriesvaluesint receives "labels" nodes. Exactly one of the values, labels and name lists
    ''' may be non-empty, with no series nodes present; otherwise a warning explains the rule.
    ''' Selecting a whole series node, which adds itself and its three children, is therefore
    ''' refused.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles changeSeriesButton.Click

        If Not Z9_LicenseAndActivation.ChkIfLicenseValid Then Exit Sub

        Dim seriesvaluesint As New List(Of Integer)
        Dim serieslabelsint As New List(Of Integer)
        Dim seriesint As New List(Of Integer)
        Dim namelist As New List(Of Integer)

        Dim pretext As String = ""
        Dim postText As String = ""

        For Each selectedNode As Object In MultiColumnTreeView1.SelectedNodes
            ' Process the selected node itself
            Dim selectedInfo As DependencyInfo = TryCast(selectedNode.Tag, DependencyInfo)
            ProcessNodeType(selectedInfo, serieslabelsint, seriesvaluesint, seriesint, namelist)

            ' Process all children nodes
            ProcessAllNodesType(selectedNode, serieslabelsint, seriesvaluesint, seriesint, namelist)
        Next

        If seriesint.Count = 0 AndAlso serieslabelsint.Count > 0 AndAlso seriesvaluesint.Count = 0 AndAlso namelist.Count = 0 Then

            If serieslabelsint.Count = 1 Then
                pretext = "Select a new values range."
            Else
                pretext = $"Select new values ranges for {serieslabelsint.Count} series. " &
                          "Each series' reference must be separately added by holding 'Ctrl'." &
                          $"{Z10_Functions_FrontEnd_Messages.TwoLines}Tip: After the first range, you can select a single cell for each series as the pattern of the first range will be applied."
            End If
            postText = "Series Values Range"

        ElseIf seriesint.Count = 0 AndAlso serieslabelsint.Count = 0 AndAlso seriesvaluesint.Count > 0 AndAlso namelist.Count = 0 Then

            If seriesvaluesint.Count = 1 Then
                pretext = "Select a new label range."
            Else
                pretext = $"Select new label ranges for {seriesvaluesint.Count} series. " &
                          "Each series' reference must be separately added by holding 'Ctrl'." &
                          $"{Z10_Functions_FrontEnd_Messages.TwoLines}Tip: After the first range, you can select a single cell for each series as the pattern of the first range will be applied."
            End If
            postText = "Series Label Range"

        ElseIf seriesint.Count = 0 AndAlso serieslabelsint.Count = 0 AndAlso seriesvaluesint.Count = 0 AndAlso namelist.Count > 0 Then

            If namelist.Count = 1 Then
                pretext = "Select a new series name range."
            Else
                pretext = $"Select ranges with series names for {namelist.Count} series. " &
                          "Each series' reference must be separately added by holding 'Ctrl' ."
            End If
            postText = "Series Name Range"

        Else
            Call Z10_Functions_FrontEnd_Messages.ShowWarningBox("To change the range of the series you have to:" & Environment.NewLine & "- select 'Values', 'Axis Labels' or 'Names' " & Environment.NewLine & "- make sure that all selected nodes have the same type.", "Invalid Input", Nothing)
            Exit Sub
        End If

        Dim SelectedNodes = MultiColumnTreeView1.SelectedNodes

        aApp = Globals.ThisAddIn.Application
        Dim uRng As Excel.Range = Z13_Functions_FrontEnd_Other.uInputSelection(pretext, postText, aApp)

        ' Cancelling the range prompt leaves every series unchanged.
        If uRng IsNot Nothing Then

            ' Check if the chart is in a column or row
            Dim farea As Excel.Range = AdjustFirstArea(uRng.Areas(1), uRng)

            If namelist.Count > 0 Then
                farea = farea.Cells(1, 1)
            End If

            ' Only one of these three calls finds a non-empty list. The "values" list is written
            ' to part 2, the "labels" list to part 1, and the name list to part 0. farea is the
            ' first area cut to one column or row, and down to one cell for names; it acts as the
            ' pattern.
            ChangeRef(serieslabelsint, 2, uRng, farea)
            ChangeRef(seriesvaluesint, 1, uRng, farea)
            ChangeRefName(namelist, 0, uRng, farea)

            Me.Focus()

        End If


    End Sub

    ''' <summary>
    ''' Assigns the user's areas to the listed series in order, wrapping back to the first area when
    ''' there are more series than areas; for example, three series and two areas use areas 1, 2 and
    ''' 1. AdjustArea reshapes each area to the size of the pattern, so a single cell picked after
    ''' the first full range still yields a full-length reference.
    ''' </summary>
    Private Sub ChangeRef(list As List(Of Integer), formulapart As Integer, uRng As Excel.Range, farea As Excel.Range)
        Dim areacount As Integer = uRng.Areas.Count
        Dim areacursor As Integer = 1

        For x As Integer = 0 To list.Count - 1
            If areacursor > areacount Then areacursor = 1

            Dim cArea As Excel.Range = AdjustArea(uRng.Areas(areacursor), farea, uRng)
            Dim changerngaddress As String = ConstructRangeAddress(cArea)

            Call UpdateSeries(list(x), changerngaddress, formulapart)

            areacursor += 1
        Next

    End Sub


    ''' <summary>
    ''' Cycles through the areas in the same way as ChangeRef, but each series name takes only the
    ''' top-left cell of its area, and no pattern is applied.
    ''' </summary>
    Private Sub ChangeRefName(list As List(Of Integer), formulapart As Integer, uRng As Excel.Range, farea As Excel.Range)
        Dim areacount As Integer = uRng.Areas.Count
        Dim areacursor As Integer = 1

        For x As Integer = 0 To list.Count - 1
            If areacursor > areacount Then areacursor = 1

            Dim cArea As Excel.Range = uRng.Areas(areacursor).Cells(1, 1)
            Dim changerngaddress As String = ConstructRangeAddress(cArea)

            Call UpdateSeries(list(x), changerngaddress, formulapart)

            areacursor += 1
        Next

        Call Z06_Functions_Cleanup.ReleaseComStuff()

    End Sub

    ''' <summary>
    ''' Keeps only the first column of the area when CheckMoreRowsOrColumnsIndexMatch returns False
    ''' for the whole selection, and otherwise only the first row; for example, C2:D10 becomes
    ''' C2:C10 or C2:D2.
    ''' </summary>
    Private Function AdjustFirstArea(area As Excel.Range, selrng As Excel.Range) As Excel.Range

        If Z01_Functions_Checks.CheckMoreRowsOrColumnsIndexMatch(selrng) = False Then
            Return area.Resize(area.Rows.Count, 1)
        Else
            Return area.Resize(1, area.Columns.Count)
        End If

    End Function

    ''' <summary>
    ''' Moves the pattern area to the column (or row) of the given area while keeping the pattern's
    ''' size. With pattern C2:C10 in the column case, an area starting at E4 gives E2:E10, because
    ''' only the area's column counts, not its row or size.
    ''' </summary>
    Private Function AdjustArea(area As Excel.Range, firstArea As Excel.Range, uRng As Excel.Range) As Excel.Range

        Dim adjustedArea As Excel.Range = Nothing

        If Z01_Functions_Checks.CheckMoreRowsOrColumnsIndexMatch(uRng) = False Then
            adjustedArea = firstArea.Offset(0, area.Column - firstArea.Column)
            adjustedArea = adjustedArea.Resize(firstArea.Rows.Count, firstArea.Columns.Count)
        Else
            adjustedArea = firstArea.Offset(area.Row - firstArea.Row, 0)
            adjustedArea = adjustedArea.Resize(firstArea.Rows.Count, firstArea.Columns.Count)
        End If

        Return adjustedArea

    End Function

    ''' <summary>
    ''' Maps a node type to its piece index, following the SERIES argument order used in
    ''' seriesFormulaList, and returns -1 for any other type.
    ''' </summary>
    Private Function DetermineFormulaPart(type As String) As Integer
        Select Case type
            Case "values"
                Return 2
            Case "labels"
                Return 1
            Case "name"
                Return 0
            Case Else
                Return -1 ' Invalid type
        End Select
    End Function

    ''' <summary>
    ''' Builds a sheet-qualified absolute address without the workbook, such as 'Data'!$B$2:$B$10;
    ''' the quotes keep sheet names that contain spaces valid.
    ''' </summary>
    Private Function ConstructRangeAddress(area As Excel.Range) As String
        Return "'" & area.Worksheet.Name & "'!" & area.Address(ReferenceStyle:=XlReferenceStyle.xlA1)
    End Function

    ''' <summary>
    ''' Reads the live formula, swaps one piece through ChangeChartSeriesFormula and writes the
    ''' result back. It then calls CompareProp, so the cache matches the chart before the next
    ''' series in a batch is processed.
    ''' </summary>
    Private Sub UpdateSeries(seriesNumber As Integer, changeRngAddress As String, formulaPart As Integer)
        Dim cSeries As Series = aCht.SeriesCollection(seriesNumber)
        Dim newFormula As String = cSeries.Formula
        newFormula = ChangeChartSeriesFormula(seriesNumber, changeRngAddress, newFormula, formulaPart)
        cSeries.Formula = newFormula
        CompareProp()
        Call Z06_Functions_Cleanup.ReleaseComStuff()

    End Sub

    Private Function IsInfoTypeValid(type As String) As Boolean
        Return type = "values" OrElse type = "name" OrElse type = "labels"
    End Function

    ''' <summary>
    ''' Refreshes pieces 0 to 3 of this series from the given formula, overwrites the chosen piece,
    ''' and rebuilds the formula from the cache. For example, replacing piece 2 of =SERIES(n,l,v,1)
    ''' with 'Data'!$C$2:$C$9 yields =SERIES(n,l,'Data'!$C$2:$C$9,1). The cache keeps the new piece
    ''' until the next UpdateDict.
    ''' </summary>
    Public Function ChangeChartSeriesFormula(seriesNumber As Integer, rangeAddress As String, chartFormula As String, formulaPart As Integer) As String
        ' Update the seriesFormulaList dictionary
        UpdateSeriesFormulaList(seriesNumber, chartFormula)

        ' Update the dictionary with the new range address for the specified formula part
        seriesFormulaList(seriesNumber)(formulaPart) = rangeAddress

        ' Construct the new chart formula from the updated dictionary
        Return ConstructNewChartFormula(seriesNumber, formulaPart, chartFormula)
    End Function

    ''' <summary>
    ''' Keeps the cell address of the chosen piece but replaces its workbook and sheet with the
    ''' given sheet name; for example, [Book1]Jan!$B$2:$B$13 with sheet Feb becomes
    ''' 'Feb'!$B$2:$B$13. A piece without a cell reference returns the formula unchanged, and a
    ''' split that yields no address keeps the piece as it was read.
    ''' </summary>
    Public Function ChangeSheetInChartSeriesFormula(seriesNumber As Integer, cSheetName As String, chartFormula As String, formulaPart As Integer) As String
        ' Step 1: Update the seriesFormulaList dictionary
        UpdateSeriesFormulaList(seriesNumber, chartFormula)

        ' Step 2: Check if the formula part contains a valid range address
        If Z03_Functions_RangeAddresses.FindCellReferences(seriesFormulaList(seriesNumber)(formulaPart), Nothing).Any() Then
            Dim splitResult = Z03_Functions_RangeAddresses.SplitCellAddressNew(seriesFormulaList(seriesNumber)(formulaPart))
            If splitResult.Item3 <> "" Then
                seriesFormulaList(seriesNumber)(formulaPart) = "'" & cSheetName & "'!" & splitResult.Item3
            End If
        Else
            Return chartFormula
        End If

        ' Step 3: Apply the changes to the chart formula
        Return ConstructNewChartFormula(seriesNumber, formulaPart, chartFormula)
    End Function


    ''' <summary>
    ''' Copies the four SERIES arguments of the given formula into the cache for that series,
    ''' leaving piece 4, the display name, as it was.
    ''' </summary>
    Private Sub UpdateSeriesFormulaList(seriesNumber As Integer, chartFormula As String)
        Dim chartFormulaParts As List(Of String) = Z21_Functions_Charts.SplitChartFormula(chartFormula)
        For i As Integer = 0 To 3
            seriesFormulaList(seriesNumber)(i) = chartFormulaParts(i)
        Next

    End Sub

    ''' <summary>
    ''' Builds the formula only from the four cached pieces of the series: pieces Sheet1!$A$1,
    ''' Sheet1!$B$2:$B$5, Sheet1!$C$2:$C$5 and 1 give
    ''' =SERIES(Sheet1!$A$1,Sheet1!$B$2:$B$5,Sheet1!$C$2:$C$5,1). The formulaPart and chartFormula
    ''' parameters do not affect the result.
    ''' </summary>
    Private Function ConstructNewChartFormula(seriesNumber As Integer, formulaPart As Integer, chartFormula As String) As String
        Dim newFormula As New StringBuilder("=SERIES(")
        newFormula.Append(seriesFormulaList(seriesNumber)(0)).Append(",")
        newFormula.Append(seriesFormulaList(seriesNumber)(1)).Append(",")
        newFormula.Append(seriesFormulaList(seriesNumber)(2)).Append(",")
        newFormula.Append(seriesFormulaList(seriesNumber)(3)).Append(")")

        Return newFormula.ToString()
    End Function

    ' Main function
    Public Function ExtendOrReduceRangeChartSeriesFormula(change As Integer, seriesNumber As Integer, chartFormula As String, formulaPart As Integer) As String

        ' Reloads the cache from the chart, so chartFormula is only handed back when nothing can
        ' be changed. Only the first reference in the piece is adjusted, and the whole piece is
        ' then replaced by it. A workbook part that contains "[" anywhere but at its start is
        ' treated as a closed workbook: the warning is shown and the formula stays as it is.
        UpdateDict()
        Dim extractedRefs As List(Of String) = Z03_Functions_RangeAddresses.FindCellReferences(seriesFormulaList(seriesNumber)(formulaPart), Nothing)
        If Not extractedRefs.Any() Then Return chartFormula

        Dim cResult = Z03_Functions_RangeAddresses.SplitCellAddressNew(extractedRefs(0))

        If Not String.IsNullOrEmpty(cResult.Item1) AndAlso cResult.Item1.Contains("[") AndAlso Not cResult.Item1.StartsWith("[") Then
            If Not ChkForExBool Then Call Z10_Functions_FrontEnd_Messages.ShowWarningBox("Changing references to closed workbooks is not possible.", "Closed Workbook References", Nothing)
            ChkForExBool = True
            Return chartFormula
        ElseIf cResult.Item3 Is Nothing Then
            Return chartFormula
        End If

        ' SplitCellReference yields four parts for the address. If any part is missing, the
        ' formula is left unchanged.
        Dim cellResult As Tuple(Of String, String, String, String) = Z03_Functions_RangeAddresses.SplitCellReference(cResult.Item3)

        If cellResult.Item1 Is Nothing OrElse cellResult.Item2 Is Nothing OrElse cellResult.Item3 Is Nothing OrElse cellResult.Item4 Is Nothing Then
            Return chartFormula
        End If

        Dim constructedCellRef As String = ConstructCellReference(cellResult, change, formulaPart)

        ' With a workbook name the reference is rebuilt as '[Book]Sheet'!range, otherwise as
        ' 'Sheet'!range, using the absolute range from ConstructCellReference.
        If Not String.IsNullOrEmpty(cResult.Item1) Then
            seriesFormulaList(seriesNumber)(formulaPart) = $"'[{cResult.Item1}]{cResult.Item2}'!{constructedCellRef}"
        Else
            seriesFormulaList(seriesNumber)(formulaPart) = "'" & cResult.Item2 & "'!" & constructedCellRef
        End If

        Return ConstructNewChartFormula(seriesNumber, formulaPart, chartFormula)

    End Function


    ' Constructs the new cell reference
    Private Function ConstructCellReference(cResult As Tuple(Of String, String, String, String), change As Integer, formulaPart As Integer) As String
        ' The tuple is read as first column, first row, last column and last row, into cl2, rn1,
        ' cl1 and rn2. The longer side decides the direction, and only the far end moves by
        ' change. $B$2:$B$10 with +1 has a row span of 8 and a column span of 0, so it becomes
        ' $B$2:$B$11. $B$2:$F$2 with -1 becomes $B$2:$E$2. Equal start and end give two zero spans
        ' and grow sideways: $A$1:$A$1 with +1 becomes $A$1:$B$1.
        Dim rn1 As String = cResult.Item2, rn2 As String = cResult.Item4, cl1 As String = cResult.Item3, cl2 As String = cResult.Item1

        ' Remove $ signs from references
        cl2 = cl2.Replace("$", "")
        rn1 = rn1.Replace("$", "")
        cl1 = cl1.Replace("$", "")
        rn2 = rn2.Replace("$", "")

        Dim rowspan As Integer = CInt(rn2) - CInt(rn1)
        Dim columnspan As Integer = Z07_Functions_Conversions.ExcelColumnLetterToNumber(cl1) - Z07_Functions_Conversions.ExcelColumnLetterToNumber(cl2)

        Dim isColumnRange As Boolean
        Dim rangeReference As String = ""

        If Math.Abs(columnspan) >= Math.Abs(rowspan) Then
            isColumnRange = True
        Else
            isColumnRange = False
        End If

        If isColumnRange Then
            Dim newColNumb As Integer = Z07_Functions_Conversions.ExcelColumnLetterToNumber(cl1) + change
            rangeReference = $"${cl2}${rn1}:${Z07_Functions_Conversions.colNumbToLet(newColNumb)}${rn2}"
        Else
            rangeReference = $"${cl2}${rn1}:${cl1}${CDbl(rn2) + change}"
        End If

        Return rangeReference
    End Function

    ''' <summary>
    ''' Re-points every values, name or labels reference under the selected nodes to the sheet
    ''' active in Excel at click time, then refreshes the tree once at the end. A selected series or
    ''' group node passes the change on to its reference children through the recursion.
    ''' </summary>
    Private Sub ProcessNodesChangeSheet()
        If Not Z9_LicenseAndActivation.ChkIfLicenseValid Then Exit Sub

        Dim selectednodes As SelectedNodesCollection = MultiColumnTreeView1.SelectedNodes
        aApp = Globals.ThisAddIn.Application
        Dim sheetName As String = aApp.ActiveSheet.Name

        For Each node As TreeNodeAdv In selectednodes
            ProcessNodeAndChildrenChangeSheet(node, sheetName)
        Next

        CompareProp()

    End Sub

    ''' <summary>
    ''' Only nodes of type series are deleted, so selecting only their Values, Axis Labels or Name
    ''' children removes nothing. Duplicate positions are ignored.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles RemoveSeries.Click

        If Not Z9_LicenseAndActivation.ChkIfLicenseValid Then Exit Sub

        Dim selectedNodes As SelectedNodesCollection = MultiColumnTreeView1.SelectedNodes
        Dim seriesList As New List(Of Integer)

        For Each node As TreeNodeAdv In selectedNodes
            Dim info As DependencyInfo = TryCast(node.Tag, DependencyInfo)
            If info IsNot Nothing Then
                If info.Type = "series" Then
                    Dim searies As Integer = node.Tag.seriesnumber
                    If Not seriesList.Contains(searies) Then
                        seriesList.Add(searies)
                    End If
                End If
            End If
        Next

        ' Deleted from the highest number down, so the numbers still to delete keep their series.
        seriesList.Sort()
        For i As Integer = seriesList.Count - 1 To 0 Step -1
            aCht.SeriesCollection(seriesList(i)).Delete()
        Next

        ' The drop in count triggers a rebuild without the warning.
        CompareProp(True)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles extentRngbutton.Click
        IncreaseDecrease(1)
    End Sub

    ''' <summary>
    ''' Moves the far end of each selected values and labels reference by action cells, +1 to extend
    ''' and -1 to reduce. Name references are collected but not changed. The selected node itself
    ''' counts only when it is a reference leaf, but its descendants are always scanned, so
    ''' selecting a series node or a group such as Values applies the change to every reference
    ''' beneath it.
    ''' </summary>
    Private Sub IncreaseDecrease(action As Integer)

        If Not Z9_LicenseAndActivation.ChkIfLicenseValid Then Exit Sub
        aWb.Activate()

        ' Reset so that the closed-workbook warning can appear once during this click.
        ChkForExBool = False

        Dim valuessint As New List(Of Integer)
        Dim labelsint As New List(Of Integer)
        Dim seriesint As New List(Of Integer)
        Dim namelint As New List(Of Integer)

        ' Iterate through the selected nodes
        For Each selectedNode As Object In MultiColumnTreeView1.SelectedNodes
            ' Process the selected node itself
            Dim selectedInfo As DependencyInfo = TryCast(selectedNode.Tag, DependencyInfo)
            If selectedInfo IsNot Nothing Then
                If selectedInfo.Type = "values" OrElse selectedInfo.Type = "name" OrElse selectedInfo.Type = "labels" Then
                    ProcessNodeType(selectedInfo, valuessint, labelsint, namelint, seriesint)
                End If
            End If
            ' Process all children nodes
            ProcessAllNodesType(selectedNode, valuessint, labelsint, namelint, seriesint)
        Next

        ' Each series is written back before the next one is read, and
        ' ExtendOrReduceRangeChartSeriesFormula reloads the cache on each call, so every step
        ' works from the chart's current formulas.
        For i As Integer = 0 To valuessint.Count - 1
            Dim cSeries As Series = aCht.SeriesCollection(valuessint(i))
            Dim cFormula As String = cSeries.Formula.ToString
            cFormula = ExtendOrReduceRangeChartSeriesFormula(action, valuessint(i), cFormula, 2)
            cSeries.Formula = cFormula
            Dim cschreleased = cSeries
            Call Z06_Functions_Cleanup.ReleaseComObjects(cschreleased)
            Call Z06_Functions_Cleanup.ReleaseComStuff()
        Next

        For i As Integer = 0 To labelsint.Count - 1
            Dim cSeries As Series = aCht.SeriesCollection(labelsint(i))
            Dim cFormula As String = cSeries.Formula.ToString
            cFormula = ExtendOrReduceRangeChartSeriesFormula(action, labelsint(i), cFormula, 1)
            cSeries.Formula = cFormula
            Dim cschreleased = cSeries
            Call Z06_Functions_Cleanup.ReleaseComObjects(cschreleased)
            Call Z06_Functions_Cleanup.ReleaseComStuff()
        Next

        CompareProp(True)

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles reduceRngButton.Click
        IncreaseDecrease(-1)
    End Sub

    ' Helper methods
    Private Sub ProcessNodeAndChildrenChangeSheet(node As TreeNodeAdv, sheetname As String)

        ' Changes the node's own reference when its type is values, name or labels, then recurses
        ' into all of its children, so group nodes take part through their leaves.
        Dim info As DependencyInfo = TryCast(node.Tag, DependencyInfo)
        If info IsNot Nothing AndAlso IsInfoTypeValid(info.Type) Then
            ProcessNodeChangeSheet(info, sheetname)
        End If

        ' Recursively process child nodes
        For Each childNode As TreeNodeAdv In node.Nodes
            ProcessNodeAndChildrenChangeSheet(childNode, sheetname)
        Next

    End Sub


    Private Sub ProcessNodeChangeSheet(info As DependencyInfo, sheetname As String)
        ' The type selects the piece: values 2, name 0, anything else labels 1. The rewritten
        ' formula goes straight back to the chart, and the caller refreshes the tree afterwards.
        Dim formulaPart As Integer = If(info.Type = "values", 2, If(info.Type = "name", 0, 1))
        Dim cSeries As Series = aCht.SeriesCollection(info.seriesNumber)
        Dim newFormula As String = cSeries.Formula

        newFormula = ChangeSheetInChartSeriesFormula(info.seriesNumber, sheetname, newFormula, formulaPart)
        cSeries.Formula = newFormula

        Dim cschreleased = cSeries
        Call Z06_Functions_Cleanup.ReleaseComObjects(cschreleased)
        Call Z06_Functions_Cleanup.ReleaseComStuff()
    End Sub


    ''' <summary>
    ''' Adds the node's series position once to the list matching its type; any other type, such as
    ''' a group or title node, adds nothing. Callers pass the lists in different orders, so the list
    ''' a type lands in depends on argument position, not on the caller's variable names.
    ''' </summary>
    Private Sub ProcessNodeType(info As DependencyInfo, ByRef valuesList As List(Of Integer), ByRef labelList As List(Of Integer), ByRef serieslist As List(Of Integer), ByRef namelist As List(Of Integer))
        Dim seriesnumber = info.seriesNumber

        If info.Type = "values" Then
            If Not valuesList.Contains(seriesnumber) Then
                valuesList.Add(seriesnumber)
            End If
        ElseIf info.Type = "labels" Then
            If Not labelList.Contains(seriesnumber) Then
                labelList.Add(seriesnumber)
            End If
        ElseIf info.Type = "series" Then
            If Not serieslist.Contains(seriesnumber) Then
                serieslist.Add(seriesnumber)
            End If
        ElseIf info.Type = "name" Then
            If Not namelist.Contains(seriesnumber) Then
                namelist.Add(seriesnumber)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Depth-first walk over every descendant of a node, passing each tag to ProcessNodeType; the
    ''' node itself is not included.
    ''' </summary>
    Private Sub ProcessAllNodesType(node As TreeNodeAdv, ByRef changelist As List(Of Integer), ByRef labelist As List(Of Integer), ByRef serieslist As List(Of Integer), ByRef namelist As List(Of Integer))
        ' Recursively process child nodes for additional type changes
        For Each childNode As TreeNodeAdv In node.Nodes
            Dim childInfo As DependencyInfo = TryCast(childNode.Tag, DependencyInfo)
            ProcessNodeType(childInfo, changelist, labelist, serieslist, namelist)

            ' Recursively process grandchildren
            ProcessAllNodesType(childNode, changelist, labelist, serieslist, namelist)
        Next

    End Sub


    ''' <summary>
    ''' Runs before the focused control sees the key. Plain A and D expand and collapse the tree,
    ''' and Shift plus a digit clicks the matching edit button, as labelled in InitializeTooltips.
    ''' keyData includes modifier bits, which is why Keys.D and Keys.D Or Shift are separate cases.
    ''' Escape closes the form only when the ComboBox list is not open; otherwise it falls through
    ''' to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.A Then
            Me.addRefButton.PerformClick()
            Return True
        ElseIf keyData = Keys.D Then
            Me.delRefButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.D1 Or Keys.Shift) Then
            Me.extentRngbutton.PerformClick()
            Return True
        ElseIf keyData = (Keys.D2 Or Keys.Shift) Then
            Me.addSeriesButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.D3 Or Keys.Shift) Then
            Me.changeSeriesButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.D4 Or Keys.Shift) Then
            Me.reduceRngButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.D5 Or Keys.Shift) Then
            Me.RemoveSeries.PerformClick()
            Return True
        ElseIf keyData = (Keys.D6 Or Keys.Shift) Then
            Me.relinkSheetButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.D Or Keys.Shift) Then
            ComboBox1.Focus()          ' Changes focus to the Group by control
            ComboBox1.DroppedDown = True ' Drops down the list of the ComboBox
            Return True
        ElseIf keyData = (Keys.E Or Keys.Shift) Then
            Me.OtherTools.PerformClick()
            Return True
        ElseIf keyData = Keys.Escape Then
            If Not ComboBox1.DroppedDown Then
                Me.cancel_Button.PerformClick()
                Return True
            End If
        ElseIf keyData = (Keys.G Or Keys.Shift) Then
            Me.GoToWSButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.H Or Keys.Shift) Then
            Me.ExplainButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.X Or Keys.Shift) Then
            Me.ShowShortcutsButton.PerformClick()
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Grows or shrinks the tree by the change in form height; for example, a form 50 px taller
    ''' makes the tree 50 px taller. prevSize then holds the new height.
    ''' </summary>
    Private Sub ChartNavigation_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        If IsLoaded Then
            ' Set height of the multicolumntreeview
            MultiColumnTreeView1.Height = MultiColumnTreeView1.Height + (Me.Height - prevSize)
            prevSize = Me.Height
        End If
    End Sub

    ''' <summary>
    ''' Drops the form's references to the Excel objects and the cache. A second FormClosing handler
    ''' below runs the shared closing procedure for the tooltips.
    ''' </summary>
    Private Sub ChartNavigation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Reset references to null
        listViewResizer = Nothing
        aApp = Nothing
        aWb = Nothing
        aCht = Nothing
        seriesFormulaList = Nothing
        seriesParentNode = Nothing

    End Sub

    Private Sub MultiColumnTreeView1_Click_1(sender As Object, e As EventArgs) Handles MultiColumnTreeView1.Click

    End Sub

    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Call Z06_Functions_Cleanup.CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub relinkSheetButton_Click(sender As Object, e As EventArgs) Handles relinkSheetButton.Click
        ProcessNodesChangeSheet()
    End Sub

    ''' <summary>
    ''' Index 0 groups by series and any other index groups by parameter. The Series children are
    ''' rebuilt from the current cache in the new layout.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex = 0 Then
            showWorkSheets = True
        Else
            showWorkSheets = False
        End If
        PopulateSeriesNodes()
    End Sub

    ''' <summary>
    ''' Layout is suspended on the tree and the form while the panel's visibility and the form
    ''' height change together. The shortcut tooltips are then repositioned, since control positions
    ''' may have moved.
    ''' </summary>
    Private Sub OtherTools_Click(sender As Object, e As EventArgs) Handles OtherTools.Click
        ' Toggle visibility of Panel1
        MultiColumnTreeView1.SuspendLayout()
        Me.SuspendLayout()
        If Panel1.Visible = False Then
            Me.Height += Panel1.Height
            Panel1.Visible = True
        Else
            Me.Height -= Panel1.Height
            Panel1.Visible = False
        End If

        OtherTools.Image = Z13_Functions_FrontEnd_Other.GetArrowImage(Panel1.Visible)
        MultiColumnTreeView1.ResumeLayout()
        Me.ResumeLayout()

        Call Z12_Functions_FrontEnd_Tooltips.ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)

    End Sub

    ''' <summary>
    ''' IsLoaded is cleared while expanding, so any selection or resize event raised meanwhile is
    ''' ignored. Nodes(0).Nodes(0) is the Series node, which is added before Other Elements.
    ''' </summary>
    Private Sub addRefButton_Click(sender As Object, e As EventArgs) Handles addRefButton.Click
        IsLoaded = False
        MultiColumnTreeView1.Nodes(0).Nodes(0).ExpandAll()
        IsLoaded = True
    End Sub

    ''' <summary>
    ''' Collapses everything under the Series node, then reopens that node one level so the series,
    ''' or the parameter groups, stay visible.
    ''' </summary>
    Private Sub delRefButton_Click(sender As Object, e As EventArgs) Handles delRefButton.Click
        IsLoaded = False
        MultiColumnTreeView1.Nodes(0).Nodes(0).CollapseAll()
        MultiColumnTreeView1.Nodes(0).Nodes(0).Expand()
        IsLoaded = True
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        Z13_Functions_FrontEnd_Other.ChangeFocustoWS_WindowsForm()
    End Sub

    Private Sub ShowShortcutButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles ShowShortcutsButton.Click
        Call Z12_Functions_FrontEnd_Tooltips.ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' Fires after 15 seconds; its Tick handler disposes the shortcut tooltips and stops the timer,
    ''' so it fires once per start.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000}

    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick

        Call Z12_Functions_FrontEnd_Tooltips.DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()

    End Sub

    ''' <summary>
    ''' Sets up two sets of tooltips. AddTooltip records each control's shortcut label in
    ''' controlTooltipsText for the shortcut overlay, and toolTip holds the hover descriptions, each
    ''' passed through InsertLineBreakAtNearestWord with 60.
    ''' </summary>
    Private Sub InitializeTooltips()

        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.addRefButton, "A", controlTooltipsText)
        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.delRefButton, "D", controlTooltipsText)
        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.ComboBox1, "Shift+D", controlTooltipsText)
        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.OtherTools, "Shift+E", controlTooltipsText)
        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.extentRngbutton, "Shift+1", controlTooltipsText)
        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.addSeriesButton, "Shift+2", controlTooltipsText)
        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.changeSeriesButton, "Shift+3", controlTooltipsText)
        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.reduceRngButton, "Shift+4", controlTooltipsText)
        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.RemoveSeries, "Shift+5", controlTooltipsText)
        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.relinkSheetButton, "Shift+6", controlTooltipsText)
        Call Z12_Functions_FrontEnd_Tooltips.AddTooltip(Me.cancel_Button, "ESC", controlTooltipsText)

        toolTip.SetToolTip(Me.addRefButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Expand all items in the list.", 60))
        toolTip.SetToolTip(Me.delRefButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Collapse all items in the list.", 60))
        toolTip.SetToolTip(Me.ComboBox1, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Group by series name or by parameter (name, values, labels).", 60))
        toolTip.SetToolTip(Me.OtherTools, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Show/hide modification options.", 60))
        toolTip.SetToolTip(Me.extentRngbutton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Extend range of each selected series/parameters.", 60))
        toolTip.SetToolTip(Me.addSeriesButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Add (multiple) new chart series." & Z10_Functions_FrontEnd_Messages.TwoLines() & "Note: The type of the selected series will be applied to the new chart series.", 60))
        toolTip.SetToolTip(Me.changeSeriesButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Change references of each selected series/parameter." & Z10_Functions_FrontEnd_Messages.TwoLines() & "Note: All selected items must relate to the same parameter." & Z10_Functions_FrontEnd_Messages.TwoLines() & "Tip: Use 'Group by: Parameter'.", 60))
        toolTip.SetToolTip(Me.reduceRngButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Reduce range of each selected series/parameters.", 60))
        toolTip.SetToolTip(Me.RemoveSeries, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Remove selected chart series.", 60))
        toolTip.SetToolTip(Me.relinkSheetButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Change sheet (also the workbook) reference of each selected series/parameter to the selected sheet." & Z10_Functions_FrontEnd_Messages.TwoLines() & "Tip: Use if you want to recycle an existing chart on other input data.", 60))
        toolTip.SetToolTip(Me.GoToWSButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(Me.ExplainButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(Me.ShowShortcutsButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(Me.cancel_Button, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        Call Z12_Functions_FrontEnd_Tooltips.ConfigureTooltips(toolTip)

    End Sub

    ''' <summary>
    ''' Shortcut tooltips are repositioned whenever the form moves, and the Resize handler below
    ''' does the same when the form is resized.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        Call Z12_Functions_FrontEnd_Tooltips.ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Call Z12_Functions_FrontEnd_Tooltips.ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        Z14_WebsiteLinks.WebsiteChartReferences()
    End Sub

End Class
