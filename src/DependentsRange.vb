' Lists the direct dependents of every cell in the current Excel selection in a tree. mainFunc has
' Excel draw dependent arrows for each selected cell, follows every arrow and link with
' NavigateArrow, and groups the cells it reaches by workbook and worksheet before building
' TreeView1. Each cell node's tag names its workbook, sheet and address, which
' TreeView1_AfterSelect uses to select that range again. Load runs mainFunc before the buttons and
' tooltips are prepared. The shortcut tooltip fields are shared by the show-shortcuts click, the
' dispose timer and the move and resize handlers. Option Compare Text makes every string
' comparison with = or <> in this file case-insensitive, including the address and name checks in
' mainFunc.
Option Compare Text

#Region "Modules"
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Diagnostics
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

#End Region

Public Class DependentsRange

#Region "COMMON: SHORTCUT TOOLTIPS"

    ''' <summary>
    ''' Maps each control to the shortcut label tooltip shown beside it, so the helpers can
    ''' reposition and dispose those labels.
    ''' </summary>
    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    Private controlTooltipsText As New Dictionary(Of Control, String)
    ''' <summary>
    ''' Set back to False when the dispose timer fires.
    ''' </summary>
    Private tooltipsVisible As Boolean = False
    ''' <summary>
    ''' Hover tooltip holding the longer description of each button, set once in InitializeTooltips.
    ''' </summary>
    Private toolTip As New ToolTip

#End Region

#Region "MAIN: TEMPLATE"

    '--------------
    'MAIN PROCEDURE
    '--------------

    Private Sub mainFunc()

        'SETUP
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Globals.ThisAddIn.Application
        Dim myRange As Range = Nothing
        Dim myRangeCell As Range = Nothing
        Dim patternRange As Range = Nothing
        Dim nextRange As Range = Nothing
        Dim WorkBookCurrent As Workbook = Nothing
        ' Started before any work so UpdateProgressBar can base its display on elapsed time.
        Dim sw As New Stopwatch
        sw.Start()
        Dim ProgressForm As ProgressForm = New ProgressForm()
        ' Counts successful arrow navigations, so a cell reached from two selected cells is
        ' counted twice.
        Dim countCells As Integer = 0

        'SELECTION

        'Specify Source Range
        myRange = xlApp.Selection

        'Prepare Worksheet and Workbook for Origin
        Dim wsOrigin As Worksheet = myRange.Worksheet

        'MAIN TREE CONSTRUCTOR

        Try

            ' A worksheet's Parent is its workbook.
            Dim wbOrigin As Workbook = wsOrigin.Parent

            'Prepare Key Attributes for All Cells In Dictionary
            Dim WBNameOrigin As String = myRange.Address(0, 0, XlReferenceStyle.xlA1)
            ' These names decide which workbook and sheet are folded into the root node when the
            ' tree is built.
            Dim fromWB As String = wbOrigin.Name
            Dim fromWS As String = wsOrigin.Name
            ' Workbook name, then worksheet name, then the list of dependent addresses found on
            ' that sheet.
            Dim TreeDictionary = New Dictionary(Of String, Dictionary(Of String, List(Of String)))
            Dim rootNode As TreeNode = New TreeNode("Named Ranges")

            'Clear Excel Pointers
            wsOrigin.ClearArrows()

            'Optimized Mode On
            OptimizedMode(True)

            'PROGRESS BAR REPORTER
            Dim counterCountTotal As Integer = myRange.Cells.Count
            ' Number of source cells finished so far, reported against counterCountTotal.
            Dim counter As Integer = 0

            'Loop Through Source Range
            For Each myRangeCell In myRange

                'Iterators For Looping Through Arrows
                Dim iNext As Integer = 1
                ' i is the arrow number and iNext the link number along that arrow; isSrcCell
                ' stays True only while no link of the current arrow has been found.
                Dim i As Integer = 1
                Dim isSrcCell As Boolean = True

                'Point at Source Cell and Show Its Arrows
                patternRange = myRangeCell
                ' Draws arrows for direct dependents only, so the tree shows one level.
                myRangeCell.ShowDependents()

                'Loop Through Arrows Recursively
                While True

                    'Count
                    Dim BuildText As String = "Number of dependent cells found: " & countCells

                    'Update Progress Bar 
                    If UpdateProgressBar(ProgressForm, sw, counter, counterCountTotal, BuildText) = True Then
                        ' Cancelling from the progress form exits through the
                        ' OperationCanceledException handler below.
                        Throw New OperationCanceledException
                    End If

                    'Point At Dependents of Next Arrow
                    Try
                        'Local Variables For Cell Loop
                        Dim FromWBPass As String = ""
                        Dim FromWSPass As String = ""

                        'Logic Conditions
                        nextRange = patternRange.NavigateArrow(False, i, iNext)

                        'Conditions to break
                        If patternRange.Address(ReferenceStyle:=XlReferenceStyle.xlA1, External:=True) = nextRange.Address(ReferenceStyle:=XlReferenceStyle.xlA1, External:=True) Then Exit Try
                        ' Navigating past the last link returns the source cell itself. Example:
                        ' arrow 1 link 1 reaches B1 and iNext becomes 2. Link 2 returns the
                        ' source, so isSrcCell is False and i moves to 2. If arrow 2 link 1 also
                        ' returns the source, isSrcCell is still True and the loop ends. An
                        ' exception from NavigateArrow is swallowed and ends the arrow the same
                        ' way.
                        isSrcCell = False
                        Dim nextWS As Worksheet = nextRange.Worksheet
                        WorkBookCurrent = nextWS.Parent
                        FromWSPass = nextWS.Name
                        FromWBPass = WorkBookCurrent.Name

                        ' Stored without $ signs so the address strings can be merged and shown as
                        ' plain A1 text.
                        AddCell(TreeDictionary, FromWBPass, FromWSPass, nextRange.Address(0, 0, XlReferenceStyle.xlA1))

                        'Increment Counters
                        countCells += 1
                        iNext += 1

                        'Jump to Next While (Iteration) Loop
                        Continue While

                    Catch ex As Exception
                    End Try

                    'Increment Counter to Point Arrows
                    If isSrcCell = True Then Exit While
                    ' Reset for the next arrow, which is tried from its first link.
                    iNext = 1
                    isSrcCell = True
                    i += 1
                End While

                'Cleanup
                ReleaseComObjects(patternRange)
                ' Released each pass so COM references to every cell are not held until the loop
                ' ends.
                ReleaseComObjects(myRangeCell)

                'Progress Bar Counter Iterator
                counter += 1
                ReleaseComStuff()
            Next
            ReleaseComStuff()

            'TREE CONSTRUCTOR BUILD
            wsOrigin.ClearArrows()

            ' Root node labelled with the selection's relative address.
            Dim rootNodeToFeed As New TreeNode(WBNameOrigin)
            TreeView1.Nodes.Add(rootNodeToFeed)
            Dim wbDictKeys As List(Of String) = TreeDictionary.Keys.ToList
            ' Workbooks are listed in reverse of the dictionary's key order.
            wbDictKeys.Reverse()

            'UPPER TREE BUILD

            'TABLE ROW PROCESSING
            For Each wbDictKey In wbDictKeys
                'SET 1 - Worksheets Nodes in Dictionary
                Dim wbDictValues = TreeDictionary.Item(wbDictKey)

                'SET 2 - Worksheet Nodes List
                Dim wsDictKeys As List(Of String) = wbDictValues.Keys.ToList()

                Dim newWBNodeToFeed As TreeNode
                ' Dependents in the origin workbook hang directly under the root; every other
                ' workbook gets its own node.
                Select Case wbDictKey
                    Case Is <> fromWB
                        newWBNodeToFeed = New TreeNode(wbDictKey)
                        rootNodeToFeed.Nodes.Add(newWBNodeToFeed)

                    Case Else
                        newWBNodeToFeed = rootNodeToFeed
                End Select

                'Reorder Lists
                If wbDictValues.ContainsKey(fromWS) Then
                    ' Dictionary keys compare case-sensitively, unlike the Select Case tests.
                    ' Example: keys Sheet2, Sheet1, Sheet3 with origin Sheet1 become Sheet2,
                    ' Sheet3, then Sheet3, Sheet2, then Sheet1, Sheet3, Sheet2.
                    wsDictKeys.Remove(fromWS)
                    wsDictKeys.Reverse()
                    wsDictKeys.Insert(0, fromWS)

                Else
                    wsDictKeys.Reverse()
                End If

                'LOWER TREE BUILD
                For Each wsDictKey In wsDictKeys

                    'SET 2 Nodes
                    Dim newWSNodeToFeed As TreeNode
                    ' Only the origin sheet of the origin workbook attaches its cells directly to
                    ' the root. A sheet with the same name in another workbook still gets a node.
                    Select Case wsDictKey
                        Case Is <> fromWS
                            newWSNodeToFeed = New TreeNode(wsDictKey)
                            newWBNodeToFeed.Nodes.Add(newWSNodeToFeed)

                        Case Else
                            Select Case wbDictKey
                                Case Is <> fromWB
                                    newWSNodeToFeed = New TreeNode(wsDictKey)
                                    newWBNodeToFeed.Nodes.Add(newWSNodeToFeed)
                                Case Else
                                    newWSNodeToFeed = newWBNodeToFeed
                            End Select

                    End Select

                    'SET 3 Nodes

                    'Variables
                    Dim selectedWorksheetCellsAddresses As String() = TreeDictionary.Item(wbDictKey).Item(wsDictKey).ToArray

                    'Merge Contiguous Dependent Addresses
                    selectedWorksheetCellsAddresses = MergeContiguousAddresses(selectedWorksheetCellsAddresses)

                    'Merge Cell Addresses if in same Column
                    selectedWorksheetCellsAddresses = MergeContiguousColumns(selectedWorksheetCellsAddresses)

                    'Add Cell Nodes
                    For i As Integer = 0 To selectedWorksheetCellsAddresses.Length - 1
                        ' One node per merged address block, after both merge passes.
                        Dim cell2FeedNode As TreeNode = New TreeNode(selectedWorksheetCellsAddresses(i))
                        Dim tagINFO2 As Dictionary(Of String, String) = New Dictionary(Of String, String)
                        tagINFO2.Add("Workbook", wbDictKey)
                        tagINFO2.Add("Worksheet", wsDictKey)
                        tagINFO2.Add("CellAddress", selectedWorksheetCellsAddresses(i))
                        ' The tag carries everything TreeView1_AfterSelect needs to find the range
                        ' again.
                        cell2FeedNode.Tag = tagINFO2
                        newWSNodeToFeed.Nodes.Add(cell2FeedNode)
                    Next
                Next
            Next

            'ROOT NODE ADDITION AND TAGGING

            'Tagging
            Dim tagINFO As Dictionary(Of String, String) = New Dictionary(Of String, String)
            tagINFO.Add("Workbook", fromWB)
            tagINFO.Add("Worksheet", fromWS)
            tagINFO.Add("CellAddress", WBNameOrigin)
            ' Selecting the root node returns to the original selection.
            rootNodeToFeed.Tag = tagINFO

            'No Arrows To Point At
            If TreeDictionary.Count = 0 Then
                ' The dictionary is empty only when no navigation reached another cell.
                Dim noDependentsNode As TreeNode = New TreeNode("No direct dependents have been found.")
                rootNodeToFeed.Nodes.Add(noDependentsNode)
            End If

            'Pre-Expand Root Node
            TreeView1.Nodes(0).Expand()

            'Dispose Progress Bar
            DisposeProgressform(ProgressForm, Nothing)

            'Return Selection to Intended Sheet
            SelectRange2(myRange)

            'Optimzed Mode Off
            OptimizedMode(False)

            'ERROR HANDLING
            Exit Sub 'To avoid error message
        Catch ex As OperationCanceledException
            ' Wrapped so the remaining cleanup still runs if the arrows can no longer be cleared.
            Try
                wsOrigin.ClearArrows()
            Catch ex1 As Exception
            End Try
            SelectRange2(myRange)
            OptimizedMode(False)
            DisposeProgressform(ProgressForm, Nothing)
            ' Close is queued with BeginInvoke because this runs inside the Load handler.
            OperationCancelledMsg(Nothing)
            ' Closes the form once Load is over, as the Cancel button does.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        Catch ex As Exception
            Try
                wsOrigin.ClearArrows()
            Catch ex1 As Exception
            End Try
            SelectRange2(myRange)
            OptimizedMode(False)
            DisposeProgressform(ProgressForm, Nothing)
            ' Cleanup here matches the cancel path before the error is shown.
            GeneralErrorBox(ex)
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        Finally
            ' Also runs after the Exit Sub on success.
            ReleaseComStuff()
        End Try
    End Sub

#End Region

#Region "MAIN: LOAD UP PROGRAMME"

    ''' <summary>
    ''' The tree is filled before the button images and tooltips are set. When mainFunc fails, a
    ''' Close is already queued, but the rest of Load still runs first.
    ''' </summary>
    Private Sub DependentsRange_Load(sender As Object, e As EventArgs) Handles Me.Load
        mainFunc()
        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()
    End Sub

#End Region

#Region "MAIN: AFTER SELECT"

    ''' <summary>
    ''' Selecting a tagged node selects its range in Excel and then gives focus back to this form.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect

        'VARIABLES
        Dim node As TreeNode = e.Node
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Globals.ThisAddIn.Application
        Dim wb As Workbook = Nothing
        Dim ws As Worksheet = Nothing
        Dim rng As Range = Nothing

        Try
            ' Workbook and sheet header nodes and the no-dependents node have no tag and only
            ' refocus the form.
            If node.Tag Is Nothing Then
            Else
                If TypeOf (node.Tag) Is Dictionary(Of String, String) Then

                    'Track Cell
                    Dim tagInfo As Dictionary(Of String, String) = node.Tag
                    Dim wbKey As String = tagInfo("Workbook")
                    Dim wsKey As String = tagInfo("Worksheet")
                    Dim cellKey As String = tagInfo("CellAddress")

                    ' Lookups are by name, so a closed workbook, renamed sheet or invalid address
                    ' throws and reaches the warning below.
                    wb = xlApp.Workbooks(wbKey)
                    ws = wb.Worksheets(wsKey)
                    rng = ws.Range(cellKey)

                    'Return Selection to Intended Sheet
                    SelectRange2(rng)
                End If
            End If

            'Refocus Tree
            Me.Activate()

            'ERROR HANDLING
        Catch ex As Exception
            ' The form closes before the warning appears.
            cancel_Button.PerformClick()
            ShowWarningBox("The range" & Globals.ThisAddIn.RangeCannotBeAccessedText, "Invalid Range", Nothing)
        Finally
            ' Released from the innermost object outward.
            ReleaseComObjects(rng)
            ReleaseComObjects(ws)
            ReleaseComObjects(wb)

        End Try
    End Sub

#End Region

#Region "MAIN: DISPOSE PROGRAMME"

    ''' <summary>
    ''' Runs before the focused control sees the key. keyData must equal the letter plus Shift
    ''' exactly, so Ctrl+Shift+H does not match. Returning True stops further handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        'Shift + H - to open help screen
        If keyData = (Keys.H Or Keys.Shift) Then
            ExplainButton.PerformClick()
            Return True

            'Shift + G - to change focus to worksheet
        ElseIf keyData = (Keys.G Or Keys.Shift) Then
            GoToWSButton.PerformClick()
            Return True

            'Shift + X - to show short cut buttons
        ElseIf keyData = (Keys.X Or Keys.Shift) Then
            ShowShortcutsButton.PerformClick()
            Return True

        End If

        'Pass the message to the base class
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    ''' <summary>
    ''' Shared closing routine, given the shortcut tooltips so it can deal with them.
    ''' </summary>
    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    ''' <summary>
    ''' Also triggered from TreeView1_AfterSelect when a range cannot be opened.
    ''' </summary>
    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocustoWS_WindowsForm()
    End Sub

#End Region

#Region "MAIN: ROTATE BUTTON TO SHOW AND HIDE SHORTCUTS"

    '--------------------------------
    'MAIN PROCEDURE: SHOW SHORTCUTS
    '--------------------------------

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ' Toggles the shortcut labels and passes the timer so the helper can manage their
        ' dismissal.
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    '---------------------------------------------
    'SUBSIDIARY PROCEDURE: DISPOSE SHORTCUT TIMER
    '---------------------------------------------

    Private WithEvents disposeTimer As New System.Windows.Forms.Timer With {
       .Interval = 15000 'Dispose after 15 seconds
   }

    ''' <summary>
    ''' Fires 15000 ms after the timer starts and removes the labels. Stopping the timer keeps it
    ''' from firing again while the labels are hidden.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

#End Region

#Region "PRODUCE TOOLTIPS"

    Private Sub InitializeTooltips()

        ' Only the cancel button gets a shortcut label here, from its ESC key.
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)
        ' Descriptions are wrapped at about 60 characters so the hover tooltips stay narrow.
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ConfigureTooltips(toolTip)

    End Sub

#End Region

#Region "MOVE WORKSHEET AND RESIZE WORKSHEET"

    ''' <summary>
    ''' Keeps any visible shortcut labels aligned with their controls when the form moves or
    ''' resizes.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

#End Region

#Region "EXPLAIN BUTTON"

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        ' Opens the help for this tool; also reached through Shift+H.
        WebsiteTraceRangeDependents()
    End Sub

#End Region

End Class
