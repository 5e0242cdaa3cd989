' Shows the direct precedents of the current Excel selection as a tree. On load it scans each
' formula in the selection, splits out every reference, and keeps only those that point outside
' the selection's bounds or to another workbook or sheet. It groups these by workbook and sheet in
' a nested dictionary, merges adjacent addresses, and builds tree nodes whose tags carry the
' workbook, sheet and address. Selecting a node reads that tag back and selects the range in
' Excel. Option Compare Text makes every string comparison below case-insensitive, including the
' book and sheet checks and the "#REF" test.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class PrecedentsRange

    ''' <summary>
    ''' Shortcut-hint tooltips per control; they are shown and repositioned by the shared helpers,
    ''' removed by the timer tick, and passed to the closing routine.
    ''' </summary>
    Private controlTooltips As New Dictionary(Of Control, ToolTip)()
    Private controlTooltipsText As New Dictionary(Of Control, String)()
    Private tooltipsVisible As Boolean = False
    ''' <summary>
    ''' Hover tooltips for the buttons, separate from the shortcut hints kept in the dictionaries
    ''' above.
    ''' </summary>
    Private toolTip As New ToolTip()

    ''' <summary>
    ''' The tree is filled before the buttons and tooltips are set up; if filling fails or is
    ''' cancelled, the form closes after this handler returns.
    ''' </summary>
    Private Sub SheetPrecedents_Load(sender As Object, e As EventArgs) Handles Me.Load

        LoadStuff()
        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()

    End Sub

    Private Sub LoadStuff()
        Dim app As Excel.Application = Globals.ThisAddIn.Application

        ' Declared outside the Try so that the Finally block's COM cleanup runs on every path.
        Dim dirpreRange As Excel.Range = Nothing
        Dim globalStopwatch As Stopwatch = New Stopwatch()
        globalStopwatch.Start()
        Dim progressForm As New ProgressForm


        Try
            dirpreRange = CType(app.Selection, Excel.Range)
            dirpreRange = GetRangeWithValues(dirpreRange, "*")
            Dim sheet As Excel.Worksheet = dirpreRange.Worksheet
            Dim workbook As Excel.Workbook = CType(sheet.Parent, Excel.Workbook)

            Dim address As String = dirpreRange.Address(0, 0)
            Dim bookName As String = workbook.Name
            Dim sheetName As String = sheet.Name

            ' Workbook name, then sheet name, then the list of precedent addresses found on that
            ' sheet; AddCell fills it.
            Dim precedents = New Dictionary(Of String, Dictionary(Of String, List(Of String)))()

            Dim values = GetValuesArrayFromArea(dirpreRange, True)

            ' The loop counts each cell once, so the progress counter ends at this total of rows
            ' times columns.
            Dim arrayLength As Integer = values.length
            Dim globalCounter As Integer = 0
            For i As Integer = 0 To values.getlength(0) - 1
                For j As Integer = 0 To values.getlength(1) - 1

                    ' A True result from the progress helper is turned into a cancellation, which
                    ' the first Catch handles.
                    If UpdateProgressBar(progressForm, globalStopwatch, globalCounter, arrayLength, "Work in progress...") Then
                        Throw New OperationCanceledException()
                    End If

                    ' Only entries that begin with "=" are scanned; constants and empty cells
                    ' produce no precedents.
                    If Not String.IsNullOrEmpty(values(i, j)) AndAlso values(i, j).StartsWith("=") Then
                        'cell has a formula

                        Dim precedentAddresses As New List(Of String)
                        precedentAddresses = FindCellReferences(values(i, j), Nothing)

                        For k = 0 To precedentAddresses.Count - 1
                            Dim precedentBook As String = String.Empty
                            Dim precedentSheet As String = String.Empty
                            Dim precedentAddress As String = String.Empty
                            SplitCellAddress(precedentAddresses(k), precedentBook, precedentSheet, precedentAddress)

                            ' Removing "$" lets absolute and relative references compare alike,
                            ' for example "$A$1" becomes "A1".
                            precedentAddress = precedentAddress.Replace("$", "")

                            ' Because comparison is case-insensitive, "#ref" is skipped here as
                            ' well.
                            If precedentAddress = "#REF" Then
                                Continue For
                            End If

                            'check if address is outside of range

                            '#REF refers to an invalid range and needs to be skipped because it crashes the add in
                            'address is formatted A1:X1, now check if it's in the original range of dblclickrange

                            Dim rangeAddressParts As Tuple(Of String, String, String, String) = SplitCellReference(precedentAddress)

                            Dim rangeStartRow As Integer = 0
                            Dim rangeEndRow As Integer = 0
                            Dim rangeStartColumn As Integer = 0
                            Dim rangeEndColumn As Integer = 0

                            ' Parts that are missing stay 0; a single cell such as "C5" gives a
                            ' start row of 5, a start column of 3 and zeros for both ends.
                            If Not String.IsNullOrEmpty(rangeAddressParts.Item2) Then rangeStartRow = Integer.Parse(rangeAddressParts.Item2)
                            If Not String.IsNullOrEmpty(rangeAddressParts.Item4) Then rangeEndRow = Integer.Parse(rangeAddressParts.Item4)
                            If Not String.IsNullOrEmpty(rangeAddressParts.Item1) Then rangeStartColumn = Integer.Parse(CStr(ColumnToIndex(rangeAddressParts.Item1)))
                            If Not String.IsNullOrEmpty(rangeAddressParts.Item3) Then rangeEndColumn = Integer.Parse(CStr(ColumnToIndex(rangeAddressParts.Item3)))

                            ' Bounds of the selection, for example B2:D10 gives rows 2 to 10 and
                            ' columns 2 to 4.
                            Dim originalStartRow As Integer = dirpreRange.Row
                            Dim originalStartColumn As Integer = dirpreRange.Column
                            Dim originalEndRow As Integer = originalStartRow + dirpreRange.Rows.Count - 1
                            Dim originalEndColumn As Integer = originalStartColumn + dirpreRange.Columns.Count - 1

                            Dim precedentIsInRange As Boolean = False

                            ' A two-corner reference counts as inside only if both corners fall
                            ' within the selection; with B2:D10, C3:D4 is inside but A1:C3 is not,
                            ' because row 1 is less than 2.
                            If rangeStartRow > 0 _
                                AndAlso rangeEndRow > 0 _
                                AndAlso rangeStartColumn > 0 _
                                AndAlso rangeEndColumn > 0 _
                                AndAlso rangeStartRow >= originalStartRow _
                                AndAlso rangeEndRow <= originalEndRow _
                                AndAlso rangeStartColumn >= originalStartColumn _
                                AndAlso rangeEndColumn <= originalEndColumn Then

                                precedentIsInRange = True

                            End If

                            ' A single-cell reference has no end parts, so only its start is
                            ' checked; with B2:D10, C5 is inside and E5 is not.
                            If precedentIsInRange = False _
                                AndAlso rangeStartRow > 0 _
                                AndAlso rangeStartColumn > 0 _
                                AndAlso rangeEndRow = 0 _
                                AndAlso rangeEndColumn = 0 _
                                AndAlso rangeStartRow >= originalStartRow _
                                AndAlso rangeStartRow <= originalEndRow _
                                AndAlso rangeStartColumn >= originalStartColumn _
                                AndAlso rangeStartColumn <= originalEndColumn Then

                                precedentIsInRange = True

                            End If

                            'precedents that display ":#REF" or have missing elements like "Sheet1!#REF:B10" need to be skipped as they crash the addin

                            Dim precedentIsREF As Boolean = False

                            ' A reference with no row on either end, or no column on either end,
                            ' is flagged; the flag alone is enough to keep it in the result below.
                            If rangeStartRow = 0 AndAlso rangeEndRow = 0 Then
                                precedentIsREF = True
                            End If
                            If rangeStartColumn = 0 AndAlso rangeEndColumn = 0 Then
                                precedentIsREF = True
                            End If

                            ' A reference is kept unless it lies inside the selection on the same
                            ' sheet of the same book, so an address inside those bounds on another
                            ' sheet is still listed.
                            If precedentIsInRange = False _
                                OrElse precedentIsREF _
                                OrElse precedentBook <> bookName _
                                OrElse sheetName <> precedentSheet Then
                                AddCell(precedents, precedentBook, precedentSheet, precedentAddress)
                            End If
                        Next
                    End If
                    'Update global counter
                    globalCounter += 1
                Next
            Next

            ' The root node is labelled with the selection's address without "$" signs, and later
            ' gets the same kind of tag as the area nodes.
            Dim treeNode As TreeNode = New TreeNode(address)
            TreeView1.Nodes.Add(treeNode)

            Dim sortedPrecedentsBooks As List(Of String) = precedents.Keys.ToList()
            ' Workbooks are listed in reverse of the dictionary's key order.
            sortedPrecedentsBooks.Reverse()

            For Each bookmatch As String In sortedPrecedentsBooks
                Dim bookdict As Dictionary(Of String, List(Of String)) = precedents(bookmatch)

                Dim bookNode As TreeNode
                ' Precedents in the selection's own workbook hang directly under the root instead
                ' of under a workbook node.
                Select Case bookmatch
                    Case bookName
                        bookNode = treeNode
                    Case Else
                        'Add book to TreeNode
                        bookNode = New TreeNode(bookmatch)
                        treeNode.Nodes.Add(bookNode)
                End Select

                Dim sortedPrecedentsSheets As List(Of String) = bookdict.Keys.ToList()

                ' The selection's own sheet is moved to the front, and the other sheets follow in
                ' reverse key order.
                If bookdict.ContainsKey(sheetName) Then
                    sortedPrecedentsSheets.Remove(sheetName)
                    sortedPrecedentsSheets.Reverse()
                    sortedPrecedentsSheets.Insert(0, sheetName)
                Else
                    sortedPrecedentsSheets.Reverse()
                End If

                For Each sheetmatch As String In sortedPrecedentsSheets
                    Dim sheetNode As TreeNode
                    ' Only the selection's own sheet in its own workbook is flattened into the
                    ' parent node; a sheet of the same name in another workbook still gets its own
                    ' node.
                    If sheetmatch = sheetName AndAlso bookmatch = bookName Then
                        sheetNode = bookNode
                    Else
                        'Add sheet to TreeNode
                        sheetNode = New TreeNode(sheetmatch)
                        bookNode.Nodes.Add(sheetNode)
                    End If

                    ' Addresses are merged into larger blocks first, then by columns, before they
                    ' become nodes.
                    Dim tempArray As String() = bookdict(sheetmatch).ToArray()
                    tempArray = MergeContiguousAddresses(tempArray)
                    tempArray = MergeContiguousColumns(tempArray)

                    For i As Integer = 0 To tempArray.Length - 1
                        Dim areaNode As TreeNode = New TreeNode(tempArray(i))
                        ' AfterSelectTreeNode reads these three keys to find and select the range,
                        ' so their names must match there.
                        Dim tagDictionary As New Dictionary(Of String, String)
                        tagDictionary("Workbook") = bookmatch
                        tagDictionary("Worksheet") = sheetmatch
                        tagDictionary("CellAddress") = tempArray(i)
                        areaNode.Tag = tagDictionary

                        'Add area to TreeNode
                        sheetNode.Nodes.Add(areaNode)
                    Next
                Next
            Next

            'Define values needed for references
            Dim dictValues As New Dictionary(Of String, String)
            dictValues("Workbook") = bookName
            dictValues("Worksheet") = sheetName
            dictValues("CellAddress") = address
            treeNode.Tag = dictValues

            ' This message node has no tag, so selecting it selects nothing in Excel.
            If precedents.Count = 0 Then
                Dim areaNode As TreeNode = New TreeNode("No direct precedents have been found.")
                treeNode.Nodes.Add(areaNode)
            End If

            Me.TreeView1.Nodes(0).Expand()

            'Close progress form
            DisposeProgressform(progressForm, Nothing)

            'Close Optimizedmode
            OptimizedMode(False)

        Catch ex As OperationCanceledException
            ' Both Catch blocks clean up the same way; Close is queued with BeginInvoke rather
            ' than called while the form is still loading.
            DisposeProgressform(progressForm, Nothing)
            OptimizedMode(False)
            OperationCancelledMsg(Nothing)
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))

        Catch ex As System.Exception
            DisposeProgressform(progressForm, Nothing)
            OptimizedMode(False)
            GeneralErrorBox(ex)
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))

        Finally
            ReleaseComStuff()

        End Try

    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        AfterSelectTreeNode(e)
    End Sub

    Private Sub AfterSelectTreeNode(e As TreeViewEventArgs)
        'Get the node that has been clicked on
        Dim node As TreeNode = e.Node

        'Define Excel objects
        Dim app As Excel.Application = Globals.ThisAddIn.Application
        Dim book As Excel.Workbook = Nothing
        Dim sheet As Excel.Worksheet = Nothing
        Dim rng As Excel.Range = Nothing

        Try
            ' Nodes without a dictionary tag, such as workbook, sheet and message nodes, skip
            ' straight to reactivating the form.
            If node.Tag IsNot Nothing AndAlso TypeOf node.Tag Is Dictionary(Of String, String) Then
                Dim tagDictionary As Dictionary(Of String, String) = CType(node.Tag, Dictionary(Of String, String))
                Dim bookName As String = tagDictionary("Workbook")
                Dim sheetName As String = tagDictionary("Worksheet")
                Dim CellAddress As String = tagDictionary("CellAddress")

                'Assign Excel objects
                Try
                    ' If the workbook is no longer open, the method exits quietly; the Finally
                    ' block still runs.
                    book = app.Workbooks(bookName)
                Catch ex As Exception
                    Exit Sub
                End Try
                sheet = book.Worksheets(sheetName)
                rng = sheet.Range(CellAddress)

                'Select Range
                SelectRange2(rng)
            End If

            ' Focus returns to the form after the range is selected, so the tree stays usable from
            ' the keyboard.
            Me.Activate()

        Catch ex As Exception
            ' Any other failure, such as a missing sheet or an invalid address, closes the form
            ' and then shows the warning.
            Me.cancel_Button.PerformClick()
            ShowWarningBox("The range" & Globals.ThisAddIn.RangeCannotBeAccessedText, "Invalid Range", Nothing)

        Finally
            ReleaseComObjects(rng)
            ReleaseComObjects(sheet)
            ReleaseComObjects(book)

        End Try
    End Sub

    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shift+H, Shift+G and Shift+X press the matching buttons; returning True marks the key as
    ''' handled so no other control receives it.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = (Keys.Shift Or Keys.H) Then
            ExplainButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.G) Then
            GoToWSButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.X) Then
            ShowShortcutsButton.PerformClick()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocustoWS_WindowsForm()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' 15000 ms, so the shortcut hints stay visible for 15 seconds; the tick stops the timer, so it
    ''' fires once each time it is started.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer() With {.Interval = 15000}
    Private Sub disposeTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles disposeTimer.Tick
        'Dispose all tooltips if they are visible
        Z12_Functions_FrontEnd_Tooltips.DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

    Private Sub InitializeTooltips()
        'Initialize Tooltips
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)
        ' Each tooltip text is wrapped near 60 characters by breaking at a word.
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        'Configure Tooltips
        ConfigureTooltips(toolTip)

    End Sub

    ''' <summary>
    ''' The shortcut hints follow the form when it moves or is resized.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteTraceRangePrecedents()
    End Sub
End Class
