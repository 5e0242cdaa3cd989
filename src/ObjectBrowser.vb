Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Tools.MultiColumnTreeView

Public Class ObjectBrowser
    Implements Ribbon1.ICloseRequestable

    ''' <summary>
    ''' Type decides which of the fields below are set. AfterSelect and ProcessNode both switch on
    ''' it, so a new type needs a branch in each.
    ''' </summary>
    Private Class NodeTagData
        Enum NodeType
            WorkSheetOnly
            WorkSheetAndPivot
            WorkSheetAndShape
            Chart
            ChartSeries
            Table
            Comment
            Hyperlink
            ErrorCell
            FilteredRange
            ConditionalFormatting
            DataValidation
        End Enum
        Public Type As NodeType
        Public WorkSheet As Excel.Worksheet
        Public PivotTable As Excel.PivotTable
        Public Shape As Excel.Shape
        Public Chart As Excel.Chart
        Public Series As Excel.Series
        Public Table As Excel.ListObject
        ''' <summary>
        ''' Held as Object, so the members used in AfterSelect are called late-bound after the
        ''' TypeOf Excel.Shape check.
        ''' </summary>
        Public Comment As Object
        Public Hyperlink As Excel.Hyperlink
        ''' <summary>
        ''' Holds a relative or an absolute address depending on the category. Either form works
        ''' with Worksheet.Range.
        ''' </summary>
        Public Address As String
    End Class

    ''' <summary>
    ''' Pairs a sheet node with its item nodes, kept unattached, so grouping can be switched by
    ''' re-parenting the cached nodes instead of querying Excel again.
    ''' </summary>
    Public Class TreeNode
        ''''''VARIABLE DECLARATIONS
        Public Property SheetN As TreeNodeAdv
        Public Property ChildNodes As List(Of TreeNodeAdv)


        ''''''CONSTRUCTOR
        Public Sub New(sheetNode As TreeNodeAdv,
                       childNodes As List(Of TreeNodeAdv))

            ''''''VARIABLE INITIALIZATION
            Me.SheetN = sheetNode
            ' The list object is kept as passed, not copied.
            Me.ChildNodes = childNodes

        End Sub

        ''''''PROCEDURES
        Public Sub Clear()

            ''''''SET NODES TO NOTHING
            If Me.SheetN IsNot Nothing Then
                Me.SheetN = Nothing
            End If

            ' Clearing empties the same list object that the Populate method built.
            If Me.ChildNodes IsNot Nothing Then

                For Each child As TreeNodeAdv In Me.ChildNodes
                    child = Nothing
                Next child
                Me.ChildNodes.Clear()
            End If

        End Sub
    End Class

    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose
    ''' <summary>
    ''' Cache of the last population. UpdateTreeViewVisibility redraws from it without calling
    ''' Excel.
    ''' </summary>
    Private nodeList As New List(Of TreeNode)
    Private progressForm As ProgressForm
    Private cellRefsFount As Integer = 0
    ''' <summary>
    ''' Shared by all Populate methods and passed to UpdateProgressBar with totalNumber, so each
    ''' method resets both before counting.
    ''' </summary>
    Private loopCt As Integer = 0
    Private totalNumber As Integer
    Private stopwatch As Stopwatch
    Private listViewResizer As Z111_ListViewResizer(Of MultiColumnTreeView)
    ''' <summary>
    ''' IsLoaded means Load has completed. isLoading means PopulateTreeView is running, and it
    ''' blocks reloads that would start while one is in progress.
    ''' </summary>
    Private IsLoaded As Boolean = False
    ''' <summary>
    ''' Captured once when the control is created. Every Populate method reads this workbook, so
    ''' activating another workbook later does not change what is listed.
    ''' </summary>
    Public aWB As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
    Private isLoading As Boolean = False
    ''' <summary>
    ''' 0 matches the index of "Charts", the default set in Load.
    ''' </summary>
    Private prevIdx As Integer = 0

    'Reposition Hints Variables
    Private controlTooltips As New Dictionary(Of Control, ToolTip)()
    Private controlTooltipsText As New Dictionary(Of Control, String)()
    Dim tooltipsVisible As Boolean = False

    'ToolTip Variables
    Dim toolTip As New ToolTip()

    ''' <summary>
    ''' Its Tick hides the shortcut hints 15000 ms after they are shown, then stops the timer.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000} ' 15 seconds delay


    ''' <summary>
    ''' The resizer must exist before the resize handlers can use it. IsLoaded is set only after the
    ''' first population, so setting ComboBox1.Text here and any resize or select events during that
    ''' first load do not trigger a second population.
    ''' </summary>
    Private Sub ObjectBrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ''''''POPULATE LAST CELL IF NECESSARY
        PopulateLastCell()

        ''''''SET DEFAULT CHOICE
        ComboBox1.Text = "Charts"

        ''''''INITIALIZE RESIZER
        listViewResizer = New Z111_ListViewResizer(Of MultiColumnTreeView)(MultiColumnTreeView1)

        '''''''POPULATE TREEVIEW
        PopulateTreeView()

        ''''''SET ISLOADED TO TRUE
        IsLoaded = True

        ''''''SET EXPLAIN, FOCUS AND SHORTCUT BUTTON IMAGE
        ExplainButtonImage(ExplainButton)

        WSButtonImage(GoToWSButton)

        KeyBoardButtonImage(ShowShortcutsButton)

        ''''''INITIALIZE TOOLTIPS
        InitializeTooltips()

    End Sub

    ''' <summary>
    ''' The new column widths are turned into ratios, so later SizeChanged resizing keeps the
    ''' proportions the user set.
    ''' </summary>
    Private Sub MultiColumnTreeView1_TreeViewColumnResized(ByVal sender As Object, ByVal e As TreeViewColumnResizedEventArgs) Handles MultiColumnTreeView1.ColumnResized

        If IsLoaded Then

            ''''''RESIZE COLUMN
            ResizeTreeViewColumnsProportionally(sender, e)

            ''''''UPDATE RATIO
            listViewResizer.UpdateRatios()

        End If
    End Sub

    ''' <summary>
    ''' listViewResizer is only created in Load, so resizing before that is ignored.
    ''' </summary>
    Private Sub UserControl1_Resize(sender As Object, e As EventArgs) Handles Me.SizeChanged

        If IsLoaded Then

            ''''''RESIZE COLUMNS
            listViewResizer.ResizeColumns()

        End If
    End Sub

    ''' <summary>
    ''' Order matters here. COM objects in the current tags are released before the nodes are
    ''' cleared, and the cached nodeList is emptied before a category repopulates it. Option Compare
    ''' Text makes the category comparisons below case-insensitive.
    ''' </summary>
    Sub PopulateTreeView()

        ''''''SET IS LOADING TO TRUE
        isLoading = True

        ''''''PROCESS TREE VIEW FOR DISPOSAL
        Closing_ProcessTreeNodes(MultiColumnTreeView1)

        ''''''CLEAR TREEVIEW
        MultiColumnTreeView1.Nodes.Clear()

        ''''''CLEAR NODE LIST
        For Each nodeObj In nodeList
            nodeObj.Clear()
        Next
        nodeList.Clear()

        ''''''MAKE SURE THE COLUMN HEADERS ARE VISIBLE, UNLESS OTHERWISE SPECIFIC
        MultiColumnTreeView1.Columns(1).Visible = True

        ''''''SET CURRENT SHEET
        Dim currentSheet As Object = Globals.ThisAddIn.Application.ActiveSheet

        ''''''DISABLE VIEW
        MultiColumnTreeView1.Enabled = False
        ' The tree is hidden and disabled during population so no AfterSelect can run against
        ' half-built nodes. The Finally block turns it back on for every outcome.
        MultiColumnTreeView1.Visible = False

        ''''''SET CHOICE
        Dim prevChoice As String = ComboBox1.Text

        ''''''POPULATE TREEVIEW IN TRY BLOCK
        Try

            ''''''INITIALIZE PROGRESS FORM
            InitializeProgessform(progressForm, stopwatch)

            ''''''SET OPTIMIZED MODE ON
            OptimizedMode(True)

            ''''''DISPLAY CHOSEN SELECTION TYPE
            If ComboBox1.Text = "PivotTables" Then

                ''''''SET TREEVIEW HEADER COLUMNS
                MultiColumnTreeView1.Columns(0).Text = "Sheet Name / PivotTable"
                MultiColumnTreeView1.Columns(1).Text = "Pivot Type / Source"

                ''''''POPULATE FOR PIVOT TABLES
                PopulatePivots()


            ElseIf ComboBox1.Text = "Other Shapes" Then

                ''''''SET TREEVIEW HEADER COLUMNS
                MultiColumnTreeView1.Columns(0).Text = "Sheet Name / Shape"
                MultiColumnTreeView1.Columns(1).Text = "Shape Type"

                ''''''POPULATE FOR SHAPES
                PopulateShapes()

            ElseIf ComboBox1.Text = "Comments" Then

                ''''''SET TREEVIEW HEADER COLUMNS
                MultiColumnTreeView1.Columns(0).Text = "Sheet Name / Comment"

                ''''''DISABLE COLUMNS 2
                MultiColumnTreeView1.Columns(1).Visible = False

                ''''''POPULATE FOR COMMENTS
                PopulateComments()

            ElseIf ComboBox1.Text = "Charts" Then

                ''''''SET TREEVIEW HEADER COLUMNS
                MultiColumnTreeView1.Columns(0).Text = "Sheet Name / Chart"
                MultiColumnTreeView1.Columns(1).Text = "Chart Type"

                ''''''POPULATE FOR CHARTS
                PopulateCharts()

            ElseIf ComboBox1.Text = "Tables" Then

                ''''''SET TREEVIEW HEADER COLUMNS
                MultiColumnTreeView1.Columns(0).Text = "Sheet Name / Table"

                ''''''DISABLE COLUMNS 2
                MultiColumnTreeView1.Columns(1).Visible = False

                ''''''POPULATE FOR TABLES
                PopulateTables()

            ElseIf ComboBox1.Text = "Hyperlinks" Then

                ''''''SET TREEVIEW HEADER COLUMNS
                MultiColumnTreeView1.Columns(0).Text = "Sheet Name / Cell Value"
                MultiColumnTreeView1.Columns(1).Text = "Reference"

                ''''''POPULATE FOR HYPERLINKS
                PopulateHyperlinks()

            ElseIf ComboBox1.Text = "Data Validation" Then

                ''''''SET TREEVIEW HEADER COLUMNS
                MultiColumnTreeView1.Columns(0).Text = "Sheet Name / Range Reference"

                ''''''DISABLE COLUMNS 2
                MultiColumnTreeView1.Columns(1).Visible = False

                ''''''POPULATE FOR DATA VALIDATION
                PopulateDataValidation()

            ElseIf ComboBox1.Text = "Conditional Formatting" Then

                ''''''SET TREEVIEW HEADER COLUMNS
                MultiColumnTreeView1.Columns(0).Text = "Sheet Name / Range Reference"

                ''''''DISABLE COLUMNS 2
                MultiColumnTreeView1.Columns(1).Visible = False

                ''''''POPULATE FOR CONDITIONAL FORMATTING
                PopulateConditionalFormats()

            ElseIf ComboBox1.Text = "Filtered Ranges" Then

                ''''''SET TREEVIEW HEADER COLUMNS
                MultiColumnTreeView1.Columns(0).Text = "Sheet Name / Range Reference"

                ''''''DISABLE COLUMNS 2
                MultiColumnTreeView1.Columns(1).Visible = False

                ''''''POPULATE FOR FILTERED RANGES
                PopulateFilteredRanges()

            ElseIf ComboBox1.Text = "Errors" Then

                ''''''SET TREEVIEW HEADER COLUMNS
                MultiColumnTreeView1.Columns(0).Text = "Sheet Name / Range Reference"
                MultiColumnTreeView1.Columns(1).Text = "Error Type"

                ''''''POPULATE FOR ERRORS
                PopulateErrors()

            End If

            ''''''UPDATE VISIBILITY
            UpdateTreeViewVisibility()

            ''''''DISPOSE OF PROGRESS FORM
            DisposeProgressform(progressForm, stopwatch)

            ''''''ENSURE CORRECT SHEET IS ACTIVE
            currentSheet.Activate()

            ''''''SET OPTIMIZED MODE OFF
            OptimizedMode(False)


        Catch ex2 As OperationCanceledException
            ' On cancel, UpdateTreeViewVisibility is not called, so any partial results in
            ' nodeList stay hidden and only this untagged node is shown.
            MultiColumnTreeView1.Nodes.Add("Operation has been cancelled.")

            ''''''ENSURE CORRECT SHEET IS ACTIVE
            currentSheet.Activate()

            ''''''SET OPTIMIZED MODE OFF
            OptimizedMode(False)

            ''''''DISPOSE OF PROGRESS FORM
            DisposeProgressform(progressForm, stopwatch)

            ''''''DISPLAY INFO BOX
            OperationCancelledMsg(Nothing)

        Catch ex As Exception

            ''''''OPTIMIZED MODE OFF
            OptimizedMode(False)

            ''''''DISPOSE OF PROGRESS FORM
            DisposeProgressform(progressForm, stopwatch)

            ''''''DISPLAY INFO BOX
            GeneralErrorBox(ex)

            ''''''TRIGGER CLOSE
            CloseButton.PerformClick()

            ''''''ENSURE CORRECT SHEET IS ACTIVE
            currentSheet.Activate()

        Finally

            ''''''ENABLE VIEW
            MultiColumnTreeView1.Enabled = True
            MultiColumnTreeView1.Visible = True

            ''''''CLEAN UP COM OBJECTS
            ReleaseComObjects(currentSheet)
            ' Runs for success, cancel and error alike. The active sheet is restored before this
            ' in the success and cancel paths.
            ReleaseComStuff()

            ''''''SET CORRECT CHOICE
            ComboBox1.Text = prevChoice

            ''''''SET IS LOADING TO FALSE
            isLoading = False

        End Try

        ''''''FOCUS TREEVIEW
        MultiColumnTreeView1.Focus()

    End Sub

    ''' <summary>
    ''' Lists formula-error cells per sheet, merged into ranges per error type. One progress step is
    ''' counted per sheet.
    ''' </summary>
    Private Sub PopulateErrors()

        ''''''SET TOTAL NUMBER OF OPERATIONS
        totalNumber = aWB.Worksheets.Count

        ''''''SET LOOPCOUNTER
        loopCt = 0

        ''''''ADD NODES FOR EACH WORKSHEET
        For Each ws As Excel.Worksheet In aWB.Worksheets

            Dim errorRange As Excel.Range = Nothing
            Dim proceed As Boolean

            ''''''Try to retrieve formula errors in the worksheet, if any exist, catch it and move on otherwise
            Dim newNode As TreeNodeAdv
            Dim subNodes As New List(Of TreeNodeAdv)

            Try

                ' SpecialCells raises an error when no cell matches, so a sheet without formula
                ' errors ends up in the Catch with proceed left False.
                errorRange = ws.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeFormulas, Excel.XlSpecialCellsValue.xlErrors)
                proceed = True

            Catch ex As Exception

                proceed = False

            End Try

            ' proceed is False when SpecialCells threw, so the sheet is skipped.
            If proceed AndAlso errorRange IsNot Nothing Then

                '''''CREATE NEW NODE
                newNode = New TreeNodeAdv(ws.Name)

                ''''''SET TAG
                newNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetOnly, .WorkSheet = ws}

                ''''''MAKE DICTIONARY
                Dim errorDict As New Dictionary(Of String, List(Of String))

                ''''''GO THROUGH ERROR RANGE AREAS
                For Each area As Excel.Range In errorRange.Areas

                    ''''''GET ARRAY OF VALUES
                    Dim valArray As Object = GetValuesArrayFromArea(area, False)

                    ''''''GO THROUGH ARRAY
                    For i As Integer = 0 To valArray.GetUpperBound(0)
                        ' The loops assume a zero-based 2-D array whose indices are offsets from
                        ' the area's top-left cell. For an area starting at C5, i = 1 and j = 2
                        ' give column 3 + 2 = 5 and row 6, so the address is "E6".
                        For j As Integer = 0 To valArray.GetUpperBound(1)

                            '''''GET ERROR TYPE
                            Dim errorType As String = GetErrorDescription(CStr(valArray(i, j)))

                            '''''''''ADD TYPE TO DICTIONARY IF NEEDED
                            If Not errorDict.ContainsKey(errorType) Then

                                ''''''''''CREATE NEW LIST
                                errorDict.Add(errorType, New List(Of String))

                            End If

                            ''''''''''READ ADDRESS TO RANGE
                            Dim errorAddress As String = colNumbToLet(area.Column + j) & CStr(area.Row + i)
                            ' Addresses are grouped per error description. Each group is merged
                            ' into contiguous ranges below, giving one item node per merged range
                            ' and error type.
                            errorDict(errorType).Add(errorAddress)

                        Next
                    Next

                    ''''''CLEAN UP COM OBJECTS
                    ReleaseComObjects(area)

                    ''''''UPDATE PROGRESS BAR
                    If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, "Work in progress...") Then Throw New OperationCanceledException

                Next

                ''''CREATE SUB NODES FOR EACH ERROR TYPE
                For Each kvp As KeyValuePair(Of String, List(Of String)) In errorDict

                    ''''''GET MERGED ADDRESSES
                    Dim mergedAddresses As String() = MergeContiguousAddresses(kvp.Value.ToArray())

                    ''''''ADD EACH MERGED ADDRESS AS A NODE
                    For Each mergedAddress As String In mergedAddresses

                        ''''''CREATE SUB NODE
                        Dim subNode As New TreeNodeAdv() With {
                        .Text = mergedAddress,
                        .Tag = New NodeTagData With {.Type = NodeTagData.NodeType.ErrorCell,
                                                     .WorkSheet = ws, .Address = mergedAddress}
                    }

                        ''''''CREATE SUB NODE FOR ERROR TYPE
                        Dim errorSubNode As New TreeNodeAdvSubItem() With {
                    .Text = kvp.Key
                }

                        ''''''ADD ERROR TYPE TO THE ADDRESS NODE
                        subNode.SubItems.Add(errorSubNode)

                        ''''''ADD SUB NODE TO THE LIST
                        subNodes.Add(subNode)

                    Next

                Next

                ''''''CREATE NODE
                Dim errorNode As New TreeNode(newNode, subNodes)

                ''''''ADD NODE TO NODELIST
                nodeList.Add(errorNode)

            End If

            ''''''CLEAN UP COM OBJECTS
            ReleaseComObjects(errorRange)

            ''''''UPDATE LOOPCT
            loopCt += 1

        Next

    End Sub

    ''' <summary>
    ''' A sheet whose SpecialCells call throws, which happens when it has no validation, is skipped
    ''' silently by the empty Catch.
    ''' </summary>
    Private Sub PopulateDataValidation()

        ''''''SET TOTAL NUMBER OF OPERATIONS
        totalNumber = aWB.Worksheets.Count

        ''''''SET LOOPCOUNTER
        loopCt = 0

        ''''''ADD NODES FOR EACH WORKSHEET
        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''''Try to retrieve data validation controls in the worksheet, if any exist, catch it and move on otherwise
            Dim newNode As TreeNodeAdv
            Dim subNodes As New List(Of TreeNodeAdv)

            ''''''SET USED RANGE
            Dim usedRng As Excel.Range = ws.UsedRange

            ''''''CHECK USED RANGE EXISTS
            If usedRng IsNot Nothing Then

                ''''''USE TRY/CATCH
                Try

                    ''''''GET THE CELLS WITH VALIDATION
                    Dim valRange As Excel.Range = usedRng.SpecialCells(Excel.XlCellType.xlCellTypeAllValidation)

                    ''''''CHECK VALIDATION RANGE EXISTS
                    If valRange IsNot Nothing Then

                        ''''''CREATE NEW NODE
                        newNode = New TreeNodeAdv(ws.Name)

                        ''''''SET TAG
                        newNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetOnly, .WorkSheet = ws}

                        ''''''GO THROUGH VALIDATION AREAS
                        For Each area As Excel.Range In valRange.Areas

                            '''''CREATE NEW SUB NODE
                            Dim addressText As String = area.Address(False, False)
                            ' Area.Address(False, False) gives the relative form, for example
                            ' "B2:C4", used both for display and in the tag.
                            Dim subNode As New TreeNodeAdv(addressText)

                            ''''''SET TAG
                            subNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.DataValidation, .WorkSheet = ws, .Address = area.Address(0, 0)}

                            ''''''ADD SUB NODE TO LIST
                            subNodes.Add(subNode)

                            ''''''CLEAN UP COM OBJECTS
                            ReleaseComObjects(area)

                        Next

                        ''''''CREATE NODE
                        Dim dataValNode As New TreeNode(newNode, subNodes)

                        ''''''ADD NODE TO NODELIST
                        nodeList.Add(dataValNode)

                    End If

                Catch ex As Exception

                End Try

            End If

        Next

    End Sub

    ''' <summary>
    ''' Counts sheets and links first, so the progress bar has a fixed total before any node is
    ''' built.
    ''' </summary>
    Private Sub PopulateHyperlinks()

        ''''''SET TOTAL NUMBER OF OPERATIONS
        totalNumber = aWB.Worksheets.Count

        ''''''ADD TO TOTAL NUMBER FOR EACH HYPERLINK (ADDING LATER)
        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''''ADD TO TOTAL NUMBER
            totalNumber += ws.Hyperlinks.Count

        Next

        ''''''SET LOOPCOUNTER
        loopCt = 0

        ''''''ADD NODES FOR EACH WORKSHEET
        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''''Try to retrieve the hyperlinks in the worksheet, if any exist, catch it and move on otherwise
            Dim newNode As TreeNodeAdv
            Dim subNodes As New List(Of TreeNodeAdv)

            ' totalNumber is the sheet count plus every hyperlink, so each link and each sheet is
            ' one progress step. Two sheets with 3 and 0 links give 5 steps.
            If ws.Hyperlinks.Count > 0 Then

                ''''''CREATE NEW NODE
                newNode = New TreeNodeAdv(ws.Name)

                ''''''SET TAG
                newNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetOnly, .WorkSheet = ws}

                ''''''GO THROUGH HYPERLINKS, STORE DATA IN LIST
                Dim hyperlinkData As New List(Of Tuple(Of String, String, String))

                ' A hyperlink attached to a shape has no Range and throws on hl.Range. It is left
                ' out of the list but still advances the progress count.
                For Each hl As Excel.Hyperlink In ws.Hyperlinks

                    '''''GET ADDRESS (IF NOT SHAPE - CATCH IF NO ADDRESS)
                    Dim hlRange As Excel.Range = Nothing
                    Dim address As String = String.Empty

                    ''''''TRY TO GET ADDRESS
                    Try

                        hlRange = hl.Range

                    Catch ex As Exception

                    End Try

                    ''''CONTINUE IF IS NOT SHAPE
                    If hlRange IsNot Nothing Then

                        '''''GET ADDRESS
                        address = hlRange.Address(0, 0)

                        '''CLEAN UP COM OBJECTS
                        ManualComRelease(hlRange)

                        ''''''GET ACTUAL ADDRESS
                        Dim actualAddress As String = hl.SubAddress
                        ' Item1 is the link name, Item2 the cell address without dollar signs,
                        ' used for sorting and selection, and Item3 the SubAddress shown as the
                        ' reference.
                        hyperlinkData.Add(Tuple.Create(hl.Name, address, actualAddress))

                        '''''CLEAN UP COM OBJECTS
                        ManualComRelease(hl)

                    End If

                    ''''''UPDATE LOOPCOUNTER
                    loopCt += 1

                    ''''''UPDATE PROGRESS BAR
                    If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, "Work in progress...") Then Throw New OperationCanceledException

                Next

                '''''SORT BY CELL ADDRESS
                hyperlinkData.Sort(Function(a, b) CompareCellAddresses(a.Item2, b.Item2))

                '''''ADD SUB NODES
                For Each hl As Tuple(Of String, String, String) In hyperlinkData

                    ''''''CREATE COMBINED TEXT THAT SERVES AS ADDRESS
                    Dim addressText As String = "'" & ws.Name & "'!" & hl.Item2

                    ''''CREATE SUB NODE
                    Dim subNode As New TreeNodeAdv(addressText) _
                        With {.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.Hyperlink, .WorkSheet = ws, .Address = hl.Item2}}

                    ''''''CREATE SUB NODE FOR REFERENCE
                    Dim subNodeRef As New TreeNodeAdvSubItem() With {.Text = hl.Item3}
                    ' Only a non-empty SubAddress is checked. A link with an empty SubAddress is
                    ' never coloured as invalid.
                    If Not String.IsNullOrEmpty(hl.Item3) AndAlso Not HyperlinkHasValidSubAddress(hl.Item3) Then

                        ''''''SET COLORS TO SHOW THIS IS AN INVALID REFERENCE
                        subNodeRef.Background = New Syncfusion.Drawing.BrushInfo(Color.FromArgb(204, 2, 2))
                        subNodeRef.TextColor = Color.White
                    End If

                    ''''''ADD REFERENCE TO NODE
                    subNode.SubItems.Add(subNodeRef)

                    ''''ADD SUB NODE TO LIST
                    subNodes.Add(subNode)

                Next

                ''''CREATE NODE
                Dim hyperlinksNode As New TreeNode(newNode, subNodes)

                ''''ADD NODE TO NODELIST
                nodeList.Add(hyperlinksNode)

            End If

            ''''''UPDATE LOOPCOUNTER
            loopCt += 1

            ''''''UPDATE PROGRESS BAR
            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, "Work in progress...") Then Throw New OperationCanceledException

        Next

    End Sub

    ''' <summary>
    ''' Progress counts tables only. loopCt reaches totalNumber at the last table of the last sheet.
    ''' </summary>
    Private Sub PopulateTables()

        ''''''SET TOTAL NUMBER OF OPERATIONS
        totalNumber = 0

        For Each ws As Excel.Worksheet In aWB.Worksheets

            totalNumber = ws.ListObjects.Count + totalNumber

        Next

        ''''''SET LOOPCOUNTER
        loopCt = 0

        ''''''ADD NODES FOR EACH WORKSHEET
        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''''IF SHEET HAS TABLE OBJECTS (MIGHT OTHERWISE ERRORS)
            If ws.ListObjects.Count > 0 Then

                ''''''CREATE NEW NODE
                Dim sheetNode As New TreeNodeAdv(ws.Name)
                Dim subNodeList As New List(Of TreeNodeAdv)

                ''''''SET TAG
                sheetNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetOnly, .WorkSheet = ws}

                ' Sheets with no tables were skipped above, so every sheet node created here has
                ' at least one child.
                For Each table As Excel.ListObject In ws.ListObjects

                    ''''''CREATE NEW SUB NODE
                    Dim subNode As New TreeNodeAdv(table.Name)

                    ''''''SET TAG
                    subNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.Table, .WorkSheet = ws, .Table = table}

                    ''''''ADD SUB NODE TO LIST
                    subNodeList.Add(subNode)

                    ''''''UPDATE LOOPCOUNTER
                    loopCt += 1

                    ''''''UPDATE PROGRESS BAR
                    If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, "Work in progress...") Then Throw New OperationCanceledException
                Next


                ''''''CREATE NODE
                Dim tableNode As New TreeNode(sheetNode, subNodeList)

                ''''''ADD NODE TO NODELIST
                nodeList.Add(tableNode)

            End If
        Next

    End Sub

    ''' <summary>
    ''' The local nodeList shadows the field inside the loop, which is why the field is reached as
    ''' Me.nodeList. A sheet gets a node only if at least one of its shapes is a chart.
    ''' </summary>
    Private Sub PopulateCharts()

        ''''''SET TOTAL NUMBER OF OPERATIONS
        totalNumber = 0

        For Each ws As Excel.Worksheet In aWB.Worksheets

            totalNumber = ws.Shapes.Count + totalNumber

        Next

        ''''''SET LOOPCOUNTER
        loopCt = 0

        ''''''ADD NODES FOR EACH WORKSHEET
        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''''CHECK IF WORKSHEET HAS ANY SHAPES
            If ws.Shapes.Count > 0 Then

                ''''''CREATE NEW NODE
                Dim newNode As New TreeNodeAdv(ws.Name)

                ''''''SET TAG
                newNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetOnly, .WorkSheet = ws}

                ''''''CREATE NODE LIST
                Dim nodeList As New List(Of TreeNodeAdv)

                ''''''GO THROUGH EACH SHAPE
                For Each shape As Excel.Shape In ws.Shapes

                    '''''CHECK IF SHAPE IS CHART
                    If shape.Type = MsoShapeType.msoChart AndAlso shape.HasChart = MsoTriState.msoTrue Then

                        ''''''CREATE SUB NODE
                        Dim newSubNode As New TreeNodeAdv(shape.Name)

                        ''''''CREATE SUBNODE FOR CHART TYPE
                        Dim subNodeChartType As New TreeNodeAdvSubItem With {.Text = System.Enum.GetName(GetType(Excel.XlChartType), shape.Chart.ChartType)}

                        '''''ADD SUBNODE
                        newSubNode.SubItems.Add(subNodeChartType)

                        ''''''SET TAG
                        newSubNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.Chart, .WorkSheet = ws, .Chart = shape.Chart}

                        ''''''GO THROUGH INDIVIDUAL SERIES
                        For Each series As Excel.Series In shape.Chart.SeriesCollection

                            ''''''CREATE NEW SUBNODE
                            Dim newChartSeriesNode As New TreeNodeAdv(series.Name)

                            ''''''CREATE SUBNODE FOR CHART TYPE
                            Dim subNodeSeriesType As New TreeNodeAdvSubItem With {.Text = System.Enum.GetName(GetType(Excel.XlChartType), series.ChartType)}

                            '''''ADD SUBNODE
                            newChartSeriesNode.SubItems.Add(subNodeSeriesType)

                            ''''SET TAG
                            newChartSeriesNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.ChartSeries, .WorkSheet = ws, .Chart = shape.Chart, .Series = series}

                            ''''''ADD CHILD NODE TO NODE
                            newSubNode.Nodes.Add(newChartSeriesNode)

                        Next

                        ''''''ADD SUB NODE TO LIST
                        nodeList.Add(newSubNode)

                    End If

                    ''''''UPDATE LOOPCOUNTER
                    loopCt += 1

                    ''''''UPDATE PROGRESS BAR
                    If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, "Work in progress...") Then Throw New OperationCanceledException

                Next

                ''''''CHECK IF ANY OF THE SHAPES WERE CHARTS
                If nodeList.Any() Then

                    ''''CREATE NODE
                    Dim chartNode As New TreeNode(newNode, nodeList)

                    ''''''ADD NODE TO NODELIST
                    Me.nodeList.Add(chartNode)

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' One progress step per sheet. Only the sheet-level AutoFilter range is listed, as a single
    ''' item.
    ''' </summary>
    Private Sub PopulateFilteredRanges()

        ''''''SET TOTAL NUMBER OF OPERATIONS
        totalNumber = 0
        loopCt = 0
        totalNumber = aWB.Worksheets.Count

        ''''''ADD NODES FOR EACH WORKSHEET
        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''''CHECK IF WORKSHEET HAS AN AUTOFILTER

            If ws.AutoFilterMode Then

                ''''''CREATE NEW NODE
                Dim newNode As New TreeNodeAdv(ws.Name)

                ''''''SET TAG
                newNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetOnly, .WorkSheet = ws}

                ''''''CREATE NODE LIST
                Dim nodeList As New List(Of TreeNodeAdv)

                ''''''CREATE A GENERIC NODE TO HANDLE FILTERED RANGE
                ''''''C.F. EXCEL DOESN'T SEEM TO ALLOW RETRIEVING THE FILTERRED RANGES INCLUDED IN MULTI-AREA RANGE SELECTIONS
                Dim filterRange As Excel.Range = ws.AutoFilter.Range
                ' The node text uses the relative address and the tag the absolute one. Both
                ' resolve through Worksheet.Range in AfterSelect.
                Dim filterRangeNode As New TreeNodeAdv(filterRange.Address(0, 0)) With {.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.FilteredRange, .WorkSheet = ws, .Address = filterRange.Address}}
                nodeList.Add(filterRangeNode)

                ''''CREATE NODE
                Dim filterNode As New TreeNode(newNode, nodeList)

                ''''''ADD NODE TO NODELIST
                Me.nodeList.Add(filterNode)

            End If

            ''''''UPDATE LOOPCOUNTER
            loopCt += 1

            ''''''UPDATE PROGRESS BAR
            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, "Work in progress...") Then Throw New OperationCanceledException

        Next

    End Sub

    ''' <summary>
    ''' One progress step per sheet. The sheet node is tagged and kept only when conditional formats
    ''' are found.
    ''' </summary>
    Private Sub PopulateConditionalFormats()

        ''''''SET TOTAL NUMBER OF OPERATIONS
        totalNumber = 0
        loopCt = 0
        totalNumber = aWB.Worksheets.Count

        ''''''ADD NODES FOR EACH WORKSHEET
        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''''CREATE NEW NODE
            Dim newNode As New TreeNodeAdv(ws.Name)

            ''''''CHECK IF WORKSHEET HAS ANY CELLS WITH FORMATTING
            Dim condFormat As Excel.Range = Nothing

            ''''''USE TRY BLOCK AS ERROR OTHERWISE POPS IF THERE ARE NO CONDITIONAL FORMATS
            Try

                ' As with the other SpecialCells calls, a sheet with no conditional formats throws
                ' here, and condFormat stays Nothing.
                condFormat = ws.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeAllFormatConditions)

            Catch ex As Exception

            End Try

            ''''''CHECK IF CONDITIONAL FORMATTING WAS SUCCESSFULLY FOUND
            If condFormat IsNot Nothing Then

                ''''''CREATE NODE LIST
                Dim nodeList As New List(Of TreeNodeAdv)

                ''''''SET TAG
                newNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetOnly, .WorkSheet = ws}

                ''''' GO THROUGH CONDITIONAL FORMAT AREAS
                For Each area As Excel.Range In condFormat.Areas

                    ''''''CREATE SUB NODE
                    Dim subNode As New TreeNodeAdv() With {.Text = area.Address(0, 0),
                                                           .Tag = New NodeTagData() With {.Type = NodeTagData.NodeType.ConditionalFormatting,
                                                                                          .WorkSheet = ws, .Address = area.Address}}

                    '''''ADD SUB NODE TO LIST
                    nodeList.Add(subNode)

                Next

                ''''CREATE NODE
                Dim condFormatNode As New TreeNode(newNode, nodeList)

                ''''''ADD NODE TO NODELIST
                Me.nodeList.Add(condFormatNode)

            End If

            ''''''UPDATE LOOPCOUNTER
            loopCt += 1

            ''''''UPDATE PROGRESS BAR
            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, "Work in progress...") Then Throw New OperationCanceledException

        Next

    End Sub

    ''' <summary>
    ''' The total is the pivot count across all sheets, and loopCt advances once per pivot.
    ''' </summary>
    Private Sub PopulatePivots()

        ''''INITIALIZE COUNTERS
        totalNumber = 0
        loopCt = 0

        ''''FIRST COUNT EACH PIVOT WITHIN EACH WORKSHEET TO HAVE COUNTER
        For Each worksheet As Excel.Worksheet In aWB.Worksheets

            totalNumber = CType(worksheet, Excel.Worksheet).PivotTables.count + totalNumber

        Next

        ''''ADD NODES FOR EACH WORKSHEET
        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''''IF ANY PIVOTS ARE IN THE WORKSHEET
            If ws.PivotTables().count > 0 Then

                ''''''ADD NODE
                Dim newNode As New TreeNodeAdv(ws.Name)

                ''''''CREATE NODE LIST
                Dim nodeList As New List(Of TreeNodeAdv)

                ''''''SET TAG DATA
                newNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetOnly, .WorkSheet = ws}

                For Each pTable As Excel.PivotTable In ws.PivotTables()

                    '''''CREATE NODE
                    Dim newSubNode As New TreeNodeAdv(pTable.Name())

                    ''''''SET SUBNODE
                    Dim newSubNodeSOURCE As New TreeNodeAdvSubItem() With {.Text = GetPivotSourceText(pTable)}

                    ''''''ADD SUBNODE
                    newSubNode.SubItems.Add(newSubNodeSOURCE)

                    ''''''SET TAG DATA
                    newSubNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetAndPivot, .WorkSheet = ws, .PivotTable = pTable}

                    ''''''ADD NODE TO NODELIST
                    nodeList.Add(newSubNode)

                    ''''''UPDATE LOOPCOUNTER
                    loopCt += 1

                    ''''''UPDATE PROGRESS BAR
                    If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, "Work in progress...") Then Throw New OperationCanceledException
                Next

                ''''CREATE PIVOTTABLE NODE
                Dim pivotTableNode As New TreeNode(newNode, nodeList)

                ''''''ADD NODE TO NODELIST
                Me.nodeList.Add(pivotTableNode)

            End If

        Next

    End Sub

    ''' <summary>
    ''' A sheet gets a node only if hasShape was set by at least one shape that is neither a chart
    ''' nor a comment.
    ''' </summary>
    Private Sub PopulateShapes()

        ''''''GET NUMBER OF TOTAL ITEMS TO ADD
        totalNumber = 0

        ''''''SET LOOPCOUNTER
        loopCt = 0

        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''''ADD SHAPECOUNT
            totalNumber = ws.Shapes.Count + totalNumber

        Next

        ''''ADD NODES FOR EACH WORKSHEET
        For Each ws As Excel.Worksheet In aWB.Worksheets


            ''''''CHECK IF WORKSHEET HAS ANY SHAPES
            If ws.Shapes.Count > 0 Then

                ''''''CREATE NEW NODE
                Dim newNode As New TreeNodeAdv(ws.Name)
                Dim nodeList As New List(Of TreeNodeAdv)

                ''''''SET AS FALSE FIRST UNLESS THERE EXISTS A SHAPE - TO BE USED LATER
                Dim hasShape As Boolean = False

                ''''''SET TAG
                newNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetOnly, .WorkSheet = ws}

                For Each shape As Excel.Shape In ws.Shapes

                    ''''''CHECK IF SHAPE IS NOT CHART AND NOT COMMENT
                    If shape.Type <> MsoShapeType.msoChart AndAlso shape.Type <> MsoShapeType.msoComment Then

                        ''''''SET HASSHAPE TO TRUE
                        hasShape = True

                        '''''CREATE NEW SUBNODE
                        Dim shapeNode As New TreeNodeAdv(CStr(shape.ZOrderPosition))

                        ''''''SET SUBNODE
                        Dim newSubNode As New TreeNodeAdvSubItem() With {.Text = System.Enum.GetName(GetType(MsoShapeType), shape.Type)}

                        ''''''ADD SUBNODE
                        shapeNode.SubItems.Add(newSubNode)

                        ''''''SET TAG
                        shapeNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetAndShape, .WorkSheet = ws, .Shape = shape}

                        ''''''ADD NODE TO LIST
                        nodeList.Add(shapeNode)

                    End If

                    ''''''UPDATE LOOPCOUNTER
                    loopCt += 1

                    ''''''UPDATE PROGRESS BAR
                    If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, "Work in progress...") Then Throw New OperationCanceledException

                Next

                ''''''CHECK IF SHEET HAS SHAPE
                If hasShape Then

                    ''''CREATE SHAPE NODE
                    Dim shapeParentNode As New TreeNode(newNode, nodeList)

                    ''''''ADD NODE TO NODELIST
                    Me.nodeList.Add(shapeParentNode)

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Every shape is visited and counted for progress, but only comments become nodes.
    ''' </summary>
    Private Sub PopulateComments()

        ''''''GET NUMBER OF TOTAL ITEMS TO ADD
        totalNumber = 0

        ''''''SET LOOPCOUNTER
        loopCt = 0

        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''''ADD SHAPECOUNT
            totalNumber = ws.Shapes.Count + totalNumber

        Next

        ''''ADD NODES FOR EACH WORKSHEET
        For Each ws As Excel.Worksheet In aWB.Worksheets

            ''''CREATE NODE LIST
            Dim nodeList As New List(Of TreeNodeAdv)

            ''''''SET AS FALSE FIRST UNLESS THERE EXISTS A COMMENT - TO BE USED LATER
            Dim hasComment As Boolean = False

            ''''CREATE NEW NODE
            Dim newNode As New TreeNodeAdv(ws.Name)

            ''''''SET TAG NODE DATA
            newNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.WorkSheetOnly, .WorkSheet = ws}

            For Each shape As Excel.Shape In ws.Shapes

                ' Comments are found as shapes of type msoComment. The node shows the absolute
                ' address of the anchor cell, and the tag keeps the shape itself.
                If shape.Type = MsoShapeType.msoComment Then

                    ''''''SET HASCOMMENT TO TRUE
                    hasComment = True

                    ''''''CREATE NEW SUBNODE
                    Dim cmtNode As New TreeNodeAdv(shape.TopLeftCell.Address)

                    '''''''SET TAG DATA
                    cmtNode.Tag = New NodeTagData With {.Type = NodeTagData.NodeType.Comment, .WorkSheet = ws, .Comment = shape}

                    ''''''ADD NODE TO NODELIST
                    nodeList.Add(cmtNode)

                End If

                ''''''UPDATE LOOPCOUNTER
                loopCt += 1

                ''''''UPDATE PROGRESS BAR
                If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, "Work in progress...") Then Throw New OperationCanceledException

            Next

            ' Sheets without comments are dropped, even though their sheet node was already built
            ' and tagged.
            If hasComment Then

                ''''CREATE COMMENTS NODE
                Dim commentsNode As New TreeNode(newNode, nodeList)

                ''''''ADD NODE TO NODELIST
                Me.nodeList.Add(commentsNode)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns the source range text for worksheet sources, a fixed label for Data Model
    ''' connections, the connection string for other external sources, and "Unknown" for all other
    ''' source types.
    ''' </summary>
    Private Function GetPivotSourceText(ByVal xlPivotTable As Excel.PivotTable) As String

        Dim stringReturn As String

        If xlPivotTable.PivotCache().SourceType = Excel.XlPivotTableSourceType.xlDatabase Then
            stringReturn = xlPivotTable.SourceData
        ElseIf xlPivotTable.PivotCache().SourceType = Excel.XlPivotTableSourceType.xlExternal Then

            ' Data Model pivots report an external source but have no useful connection string, so
            ' they get a fixed label.
            If xlPivotTable.PivotCache().WorkbookConnection.Type = Excel.XlConnectionType.xlConnectionTypeMODEL Then
                stringReturn = "PowerPivot / Data Model"

            Else
                stringReturn = xlPivotTable.PivotCache().Connection

            End If

        Else
            stringReturn = "Unknown"

        End If

        Return stringReturn

    End Function
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' Nothing reloads until Load has finished. Index changes raised while the list is still
        ' dropped down are also ignored, and ComboBox1_KeyDown reloads on Enter.
        If IsLoaded AndAlso Not ComboBox1.DroppedDown Then

            ''''''CHECK IF ISLOADING
            If isLoading Then

                ''''''RESET COMBOBOX 
                ComboBox1.SelectedIndex = prevIdx

                ''''''SKIP PROCEDURE IF ISLOADING
                Exit Sub
            End If

            ''''''REPOPULATE TREE
            PopulateTreeView()

            ''''''UPDATE PREVIDX
            prevIdx = ComboBox1.SelectedIndex

        End If

    End Sub

    ''' <summary>
    ''' Enter reloads even when the selection has not changed, but never while a population is
    ''' running.
    ''' </summary>
    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown

        ''''''DISALLOW UPDATE WHILE LOADING
        If e.KeyData = Keys.Enter AndAlso Not isLoading Then

            ''''''REPOPULATE TREE
            PopulateTreeView()

            ''''''UPDATE PREVIDX
            prevIdx = ComboBox1.SelectedIndex

        End If

    End Sub

    ''' <summary>
    ''' Any failure while jumping to the object, such as a stale reference to something since
    ''' deleted, shows a warning and rebuilds the tree through RefreshButton.
    ''' </summary>
    Private Sub MultiColumnTreeView1_AfterSelect(ByVal sender As Object, ByVal e As EventArgs) Handles MultiColumnTreeView1.AfterSelect

        ' Ignores selection changes raised before Load has finished.
        If IsLoaded Then

            ' Get the selected node
            Dim selectedNode As TreeNodeAdv = MultiColumnTreeView1.SelectedNode

            ''''''CHECK NODE IS SELECTED
            If selectedNode IsNot Nothing AndAlso selectedNode.Tag IsNot Nothing AndAlso TypeOf selectedNode.Tag Is NodeTagData Then

                ''''''SET NODEDATA
                Dim nodeData As NodeTagData = selectedNode.Tag

                ' Stays Nothing for branches that select without a range, so the release in
                ' Finally is reached on every path.
                Dim aRng As Excel.Range = Nothing

                ''''''SELECT PROCEDURES RELATED TO WORKSHEETS
                Try

                    ''''GET AND UNHIDE WORKSHEET
                    CheckAndUnhideSheet(nodeData.WorkSheet.Parent, nodeData.WorkSheet.Name)

                    ' Selection goes ahead only if the sheet is visible after CheckAndUnhideSheet.
                    ' Otherwise the click does nothing.
                    If nodeData.WorkSheet.Visible = Excel.XlSheetVisibility.xlSheetVisible Then

                        If nodeData.Type = NodeTagData.NodeType.WorkSheetOnly Then

                            nodeData.WorkSheet.Activate()

                        ElseIf nodeData.Type = NodeTagData.NodeType.WorkSheetAndPivot Then

                            ''''''GET RANGE FROM PIVOT TABLE
                            aRng = nodeData.PivotTable.TableRange2

                            ''''''SELECT RANGE
                            SelectRange2(aRng)

                        ElseIf nodeData.Type = NodeTagData.NodeType.WorkSheetAndShape Then

                            ''''''GET RANGE FROM POSITION
                            aRng = nodeData.Shape.TopLeftCell

                            ''''''SELECT RANGE
                            SelectRange2(aRng)

                            ''''''SELECT SHAPE
                            nodeData.Shape.Select()

                        ElseIf nodeData.Type = NodeTagData.NodeType.Chart Then

                            ''''''ACTIVATE SHEET
                            nodeData.WorkSheet.Activate()

                            ''''''SELECT CHART
                            SelectChart(nodeData.Chart)

                        ElseIf nodeData.Type = NodeTagData.NodeType.ChartSeries Then

                            ' A failure to select the chart or series is swallowed here, so it
                            ' does not reach the outer Catch that shows a warning and refreshes
                            ' the whole tool.
                            Try

                                ''''''ACTIVATE SHEET
                                nodeData.WorkSheet.Activate()

                                ''''''SELECT CHART
                                SelectChart(nodeData.Chart)

                                ''''''CHECK IF SERIES IS NOTHING
                                If nodeData.Series IsNot Nothing Then

                                    ''''''SELECT CHART SERIES
                                    nodeData.Series.Select()

                                End If
                            Catch ex As Exception

                            End Try


                        ElseIf nodeData.Type = NodeTagData.NodeType.Table Then

                            ''''''GET RANGE FROM TABLE
                            aRng = nodeData.Table.Range

                            ''''''SELECT RANGE
                            SelectRange2(aRng)

                        ElseIf nodeData.Type = NodeTagData.NodeType.Comment Then

                            ''''''ACTIVATE SHEET
                            nodeData.WorkSheet.Activate()

                            ''''''SELECT COMMENT
                            If TypeOf nodeData.Comment Is Excel.Shape Then


                                ''''''GET RANGE FROM THE COMMENT
                                aRng = nodeData.Comment.TopLeftCell()

                                ''''''SELECT RANGE
                                SelectRange2(aRng)

                                ''''''MAKE COMMENT VISIBLE
                                nodeData.Comment.Visible = True

                                ''''''SELECT COMMENT
                                nodeData.Comment.select()

                            End If

                        ElseIf nodeData.Type = NodeTagData.NodeType.Hyperlink Then

                            ''''''SET RANGE
                            aRng = nodeData.WorkSheet.Range(nodeData.Address)

                            ''''''SELECT RANGE
                            SelectRange2(aRng)

                        ElseIf nodeData.Type = NodeTagData.NodeType.ErrorCell Then

                            ''''''SET RANGE
                            aRng = nodeData.WorkSheet.Range(nodeData.Address)

                            ''''''SELECT RANGE
                            SelectRange2(aRng)

                        ElseIf nodeData.Type = NodeTagData.NodeType.FilteredRange Then

                            ''''''SET RANGE
                            aRng = nodeData.WorkSheet.Range(nodeData.Address)

                            ''''''SELECT RANGE
                            SelectRange2(aRng)

                        ElseIf nodeData.Type = NodeTagData.NodeType.ConditionalFormatting Then

                            ''''''SET RANGE
                            aRng = nodeData.WorkSheet.Range(nodeData.Address)

                            ''''''SELECT RANGE
                            SelectRange2(aRng)

                        ElseIf nodeData.Type = NodeTagData.NodeType.DataValidation Then

                            ''''''SET RANGE
                            aRng = nodeData.WorkSheet.Range(nodeData.Address)

                            ''''''SELECT RANGE
                            SelectRange2(aRng)

                        End If

                    End If

                Catch ex As Exception

                    ''''''DISPLAY WARNING
                    ShowWarningBox("Item could not be accessed. The tool will be refreshed.", "Object Browser", Nothing)

                    ''''''TRIGGER REFRESH
                    RefreshButton.PerformClick()

                Finally

                    ''''''CLEAR COMOBJECT
                    ReleaseComObjects(aRng)

                End Try

            End If

            ''''''SET FOCUS TO TREEVIEW
            MultiColumnTreeView1.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Only redraws from the cached nodes. Excel is not queried again.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles btnToggleWorksheetNodes.CheckedChanged

        If IsLoaded Then

            ''''''IF ISLOADED MAKE SURE TREEVIEW IS UPDATED
            UpdateTreeViewVisibility()

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the visible tree only from the cached nodeList. When grouped, items hang under
    ''' their sheet node; otherwise all items sit at the root in sheet order.
    ''' </summary>
    Private Sub UpdateTreeViewVisibility()

        ''''''SET SHOWCHILDREN
        Dim showChildren As Boolean = btnToggleWorksheetNodes.Checked

        ' Clear existing nodes and sub-nodes
        MultiColumnTreeView1.Nodes.Clear()

        ''''''CHECK NODE EXISTS
        If nodeList.Count = 0 Then

            ' This placeholder has no Tag, so selecting it does nothing in AfterSelect.
            MultiColumnTreeView1.Nodes.Add("Nothing found.")
            Exit Sub

        End If

        ''''''REMOVE NODES
        For Each nodeObj In nodeList

            ''''''ADD SHEET NODE TO TREEVIEW
            MultiColumnTreeView1.Nodes.Add(nodeObj.SheetN)

            ''''''REMOVE THE NODES FROM THE TREEVIEW
            For Each subNode In nodeObj.ChildNodes
                ' A node is detached from both the sheet node and the root, so the same cached
                ' node objects can be re-added under whichever parent the current grouping mode
                ' needs.
                nodeObj.SheetN.Nodes.Remove(subNode)
                MultiColumnTreeView1.Nodes.Remove(subNode)
            Next
            ' By the end of this loop no sheet node or child node is attached to the tree,
            ' whichever mode was shown before.
            MultiColumnTreeView1.Nodes.Remove(nodeObj.SheetN)

        Next

        ''''''ADD AS PER CHECKBOXES
        If showChildren = True Then

            For Each nodeObj In nodeList

                ''''''ADD SHEET NODE TO TREEVIEW
                MultiColumnTreeView1.Nodes.Add(nodeObj.SheetN)

                ''''''ADD THE CHILD NODES UNDER THE SHEET NODE
                For Each subNode In nodeObj.ChildNodes

                    nodeObj.SheetN.Nodes.Add(subNode)

                Next

            Next

        Else

            For Each nodeObj In nodeList

                ''''''ADD THE CHILD NODES TO THE TREEVIEW
                For Each subNode In nodeObj.ChildNodes
                    MultiColumnTreeView1.Nodes.Add(subNode)
                Next

            Next

        End If

    End Sub

    ''' <summary>
    ''' Hints and tag COM objects are released before RequestClose is raised, so the host may close
    ''' or dispose the pane right after.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click

        ''''CLEAR TOOLTIPS
        DisposeAllToolTips(controlTooltips)

        ''''''PROCESS TREE VIEW FOR DISPOSAL
        Closing_ProcessTreeNodes(MultiColumnTreeView1)

        ''''''CLEAN UP COM STUFF
        ReleaseComStuff()

        ''''''RAISE CLOSED EVENT
        RaiseEvent RequestClose(Me, EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Releases the COM objects held in tags, children before parents. Only nodes currently
    ''' reachable from treeView.Nodes are visited, so which cached nodes are seen depends on the
    ''' grouping mode at that moment.
    ''' </summary>
    Public Sub Closing_ProcessTreeNodes(treeView As MultiColumnTreeView)

        ' Iterate through the nodes in the TreeView
        For Each node As TreeNodeAdv In treeView.Nodes
            ProcessNode(node)
        Next

    End Sub

    Public Sub ProcessNode(node As TreeNodeAdv)

        ' Recursively process child nodes
        For Each childNode As TreeNodeAdv In node.Nodes
            ProcessNode(childNode)
        Next

        ' Clean up COM object in the "Tag" property
        Dim comObject As NodeTagData = node.Tag
        If comObject IsNot Nothing Then

            ''''''Set Com Object based on type
            Select Case comObject.Type

                ' Each type releases only the members that its Populate method filled in for that
                ' tag.
                Case NodeTagData.NodeType.WorkSheetOnly

                    ReleaseComObjects(comObject.WorkSheet)

                Case NodeTagData.NodeType.WorkSheetAndPivot

                    ReleaseComObjects(comObject.WorkSheet)
                    ReleaseComObjects(comObject.PivotTable)

                Case NodeTagData.NodeType.WorkSheetAndShape

                    ReleaseComObjects(comObject.WorkSheet)
                    ReleaseComObjects(comObject.Shape)

                Case NodeTagData.NodeType.Chart

                    ReleaseComObjects(comObject.WorkSheet)
                    ReleaseComObjects(comObject.Chart)

                Case NodeTagData.NodeType.ChartSeries

                    ReleaseComObjects(comObject.Series)

                Case NodeTagData.NodeType.Table

                    ReleaseComObjects(comObject.Table)

                Case NodeTagData.NodeType.Comment
                    ReleaseComObjects(comObject.WorkSheet)

                Case NodeTagData.NodeType.Hyperlink
                    ReleaseComObjects(comObject.WorkSheet)
                    ReleaseComObjects(comObject.Hyperlink)

                Case NodeTagData.NodeType.ErrorCell
                    ReleaseComObjects(comObject.WorkSheet)

                Case NodeTagData.NodeType.FilteredRange
                    ReleaseComObjects(comObject.WorkSheet)

                Case NodeTagData.NodeType.ConditionalFormatting
                    ReleaseComObjects(comObject.WorkSheet)

                Case NodeTagData.NodeType.DataValidation
                    ReleaseComObjects(comObject.WorkSheet)

            End Select

        End If

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean


        ' A bare G is consumed here as the grouping toggle and returns True, so the focused
        ' control does not receive it.
        If keyData = Keys.G Then

            btnToggleWorksheetNodes.Checked = Not btnToggleWorksheetNodes.Checked
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.V) Then

            RefreshButton.PerformClick()
            Return True

        ElseIf keyData = (Keys.Shift Or Keys.D) AndAlso Not ComboBox1.DroppedDown Then

            ComboBox1.Focus()
            ComboBox1.DroppedDown = True
            Return True

        ElseIf keyData = (Keys.Shift Or Keys.D) AndAlso ComboBox1.DroppedDown Then

            ComboBox1.Focus()
            ComboBox1.DroppedDown = False
            Return True

        ElseIf keyData = Keys.Escape AndAlso Not ComboBox1.DroppedDown Then

            ' When the list is dropped down, Escape falls through to the base handler, which
            ' closes the list instead of the pane.
            CloseButton.PerformClick()
            Return True

        ElseIf keyData = (Keys.Shift Or Keys.G) Then

            GoToWSButton.PerformClick()
            Return True

        ElseIf keyData = (Keys.Shift Or Keys.H) Then

            ExplainButton.PerformClick()
            Return True


        ElseIf keyData = (Keys.Shift Or Keys.X) Then

            ShowShortcutsButton.PerformClick()
            Return True

        ElseIf keyData = Keys.Tab AndAlso CloseButton.Focused Then

            ''''''SET FOCUS TO NEXT CONTROL TO PREVENT FOCUS LOOP
            Me.SelectNextControl(CloseButton, True, True, True, True)
            ' Returning True stops the default Tab handling after focus has moved on with
            ' wrap-around.
            Return True

        End If

        ''''''PERFORM BASE CMDKEY
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles RefreshButton.Click

        ''''''REFRESH TREEVIEW
        PopulateTreeView()

        ''''''SET FOCUS TO TREEVIEW
        MultiColumnTreeView1.Focus()

    End Sub

    Private Sub GoToWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click

        ''''''CHANGE FOCUS TO WORKSHEET
        ChangeFocusToWS()

    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click

        ' Receives disposeTimer so the hints it shows can be removed automatically.
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)

    End Sub

    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick

        ''''''DISPOSE ALL TOOLTIPS
        DisposeAllToolTips(controlTooltips)

        ''''''UPDATE VISIBLE
        tooltipsVisible = False

        disposeTimer.Stop()

    End Sub

    Private Sub InitializeTooltips()

        ''''''ADD HINT CONTROLS TO DISPOSAL LIST
        AddTooltip(btnToggleWorksheetNodes, "G", controlTooltipsText)
        ' These hint labels must match the key bindings in ProcessCmdKey.
        AddTooltip(RefreshButton, "Shift+V", controlTooltipsText)
        AddTooltip(ComboBox1, "Shift+D", controlTooltipsText)
        AddTooltip(CloseButton, "ESC", controlTooltipsText)

        ''''''SET TOOLTIP TEXT
        toolTip.SetToolTip(ComboBox1, InsertLineBreakAtNearestWord("Choose object type for search.", 60))
        toolTip.SetToolTip(RefreshButton, InsertLineBreakAtNearestWord("Refresh overview.", 60))
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ''''''CONFIGURE SETTINGS
        ConfigureTooltips(toolTip)

    End Sub

    ''' <summary>
    ''' Keeps the shortcut hints over their controls while the pane moves or resizes.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles MyBase.Move

        ''''''REPOSITION SHORTCUT HINTS IF THEY ARE SHOWING
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)

    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize

        ''''''REPOSITION SHORTCUT HINTS IF THEY ARE SHOWING
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)


    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click

        ''''''VISIT WEBSITE FOR EXPLANATION
        WebsiteObjects()

    End Sub

End Class
