' Lets the user store one range address per worksheet and then write references to those ranges
' into the current selection. sheetList, rangeAddresses and the rows of ListView1 are kept
' parallel by index: adding, deleting and pruning change all three together, and the index-based
' lookups depend on that alignment. Adding copies the selection's address onto each selected
' sheet, and picking a row selects that range again. The vertical and horizontal export buttons
' pass the stored pairs to helper routines that write the result starting at the selected cell.
' Keyboard shortcuts and shortcut tooltips mirror the buttons.
Imports System.Globalization
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports stdole

''' <summary>
''' Implementing ICloseRequestable exposes RequestClose, the event this control raises to ask its
''' owner to close it.
''' </summary>
Public Class SheetLinks
    Implements Ribbon1.ICloseRequestable

    'Fields used by the class itself
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose

    Public awb As Excel.Workbook = Nothing
    Private [checked] As Boolean = False
    Private listViewResizer As Z111_ListViewResizer(Of ListView)

    ''' <summary>
    ''' Address strings in relative A1 style, such as "A1:B2" or "A1,C3", one for each worksheet in
    ''' sheetList at the same index.
    ''' </summary>
    Private rangeAddresses As List(Of String)
    Private wsNames As List(Of String)
    ''' <summary>
    ''' Worksheet COM objects the user added; entry i pairs with rangeAddresses(i) and with
    ''' ListView1 row i.
    ''' </summary>
    Private sheetList As List(Of Worksheet)
    Private aApp As Excel.Application = Nothing
    Private arrayList As List(Of Boolean)
    ''' <summary>
    ''' Gates resizing, column ratio updates and the refresh on sheet activation; while it is False
    ''' those handlers do nothing.
    ''' </summary>
    Private isloaded As Boolean = False

    'Variable used to track if the current sheet has changed
    Private WithEvents MyWorkbook As Workbook = Nothing

    ''' <summary>
    ''' Load and the close button are wired here with AddHandler rather than by a Handles clause.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf MemorizeRanges_Load
        AddHandler CloseButton.Click, AddressOf CloseButton_Click
    End Sub

    'Only refresh if it's the only worksheet selected
    Private Sub MyWorkbook_SheetActivate(Sh As Object)
        If Globals.ThisAddIn.Application.ActiveWindow.SelectedSheets.Count <= 1 Then
            If Sh IsNot Nothing Then
                If isloaded = True Then
                    If lostFoc = True Then
                        UpdateListView()
                        FocusInd = FocusInd
                    End If

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Prunes entries whose worksheet can no longer be read, for example a sheet deleted in Excel,
    ''' so that the three parallel collections stay aligned.
    ''' </summary>
    Private Sub CheckList()

        Dim removeList As New List(Of Worksheet)
        ' Walks backwards so RemoveAt(i) only shifts entries that have already been checked.
        For i As Integer = sheetList.Count - 1 To 0 Step -1
            Try
                ' Reading Name is only a probe: a worksheet that no longer exists throws here and
                ' lands in the Catch.
                Dim dummy_name = sheetList.Item(i).Name
            Catch ex As Exception
                removeList.Add(sheetList.Item(i))
                sheetList.RemoveAt(i)
                rangeAddresses.RemoveAt(i)
                ' The ListView may be shorter than sheetList, so the row is removed only when it
                ' exists.
                If i < ListView1.Items.Count Then ListView1.Items.RemoveAt(i)
            End Try
        Next

        ' The COM objects are released only after the loop, once they are out of every list.
        For Each obj As Object In removeList
            ReleaseComObjects(obj)
            Dim removeWS = DirectCast(obj, Worksheet)
        Next
        removeList.Clear()

    End Sub
    ''' <summary>
    ''' Drops dead sheets, then syncs the row texts with the current sheet names so renamed sheets
    ''' show correctly. Only column 0 is rewritten; a row added here gets no range subitem.
    ''' </summary>
    Private Sub UpdateListView()

        CheckList()


        For i As Integer = 0 To sheetList.Count - 1
            ' Check if the item exists in the ListView to avoid errors
            If i < ListView1.Items.Count Then
                ' Update an existing item with new data
                ListView1.Items(i).Text = sheetList(i).Name  ' Assuming sheetList(i) provides new data
            Else
                ' Optionally add new items if the ListView has fewer items than the list
                ListView1.Items.Add(sheetList(i).Name)  ' Adding new item based on data
            End If
        Next

        ' Optionally remove extra items if the ListView has more items than the list
        While ListView1.Items.Count > sheetList.Count
            ListView1.Items.RemoveAt(ListView1.Items.Count - 1)  ' Remove last item if it's no longer needed
        End While

    End Sub

    ''' <summary>
    ''' True while ListView1 is not focused; the sheet activation handler refreshes only in that
    ''' state.
    ''' </summary>
    Private lostFoc As Boolean = False
    Private Sub ListView1_gotfocus(sender As Object, e As EventArgs) Handles ListView1.GotFocus
        lostFoc = False
        'force update

        UpdateListView()
    End Sub
    Private Sub ListView1_lostfocus(sender As Object, e As EventArgs) Handles ListView1.LostFocus
        lostFoc = True
    End Sub

    Private Sub UserControl1_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        resizeListview()

    End Sub

    Private resizingInProgress As Boolean = False

    ''' <summary>
    ''' Fits the list's height to the control and then asks the resizer to rescale the columns.
    ''' </summary>
    Private Sub resizeListview()
        If isloaded = True Then

            ListView1.Height = CalculateListViewHeight(Me.Height, Me, ListView1)
            listViewResizer.ResizeColumns()
        End If
    End Sub
    ''' <summary>
    ''' Recomputes the column ratios after the user drags a column.
    ''' </summary>
    Private Sub ListView1_ColumnWidthchanged(sender As Object, e As ColumnWidthChangedEventArgs) Handles ListView1.ColumnWidthChanged
        If isloaded = True Then
            ' Update ratios to match new column widths
            RemoveHandler ListView1.ColumnWidthChanged, AddressOf ListView1_ColumnWidthchanged

            listViewResizer.UpdateRatios()

            ' Resize or adjust other columns as necessary
            listViewResizer.ResizeColumns()
            AddHandler ListView1.ColumnWidthChanged, AddressOf ListView1_ColumnWidthchanged

        End If


    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles addRefButton.Click
        If RangeCheck() Then UReference()
    End Sub

    ''' <summary>
    ''' Stores the current selection's address for every selected sheet. When several sheets are
    ''' grouped, each one gets the same address.
    ''' </summary>
    Private Sub UReference()

        Dim WB As Window = Globals.ThisAddIn.Application.ActiveWindow
        Dim WS As Worksheet = CType(Globals.ThisAddIn.Application.ActiveSheet, Worksheet)

        Dim RNG As Excel.Range = CType(Globals.ThisAddIn.Application.Selection, Excel.Range)

        ' Address(0, 0) drops the dollar signs; a selection of $A$1:$B$2 plus $D$4 is stored as
        ' "A1:B2,D4".
        Dim sheetrange As String = RNG.Address(0, 0, XlReferenceStyle.xlA1)

        For Each sheet As Worksheet In WB.SelectedSheets
            ' Check if the sheet already exists in the sheetList
            Dim exists = False

            ' Matches on COM object identity with Is; an entry that is found gets its row text and
            ' range replaced instead of a duplicate row being added.
            For I As Integer = 0 To sheetList.Count - 1
                ' Any error while comparing or updating a row is swallowed and the scan moves to
                ' the next index.
                Try
                    If sheetList(I) Is sheet Then
                        ' If the sheet exists, update its range and select the corresponding ListViewItem
                        ListView1.Items(I).SubItems(0).Text = sheet.Name
                        ListView1.Items(I).SubItems(1).Text = sheetrange
                        rangeAddresses(I) = sheetrange

                        exists = True
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next

            ' New sheets are appended to ListView1, sheetList and rangeAddresses in the same
            ' order, which keeps the index pairing.
            If Not exists Then
                Dim newitem As New ListViewItem(sheet.Name)
                newitem.SubItems.Add(sheetrange)
                ListView1.Items.Add(newitem)
                sheetList.Add(sheet)
                rangeAddresses.Add(sheetrange)
            End If
        Next

        ' The sheets that went into sheetList are not released here; only the temporary range,
        ' sheet and window references are.
        ReleaseComObjects(RNG)
        ReleaseComObjects(WS)
        ReleaseComObjects(WB)

        resizeListview()

        ListView1.Focus()
    End Sub

    ''' <summary>
    ''' Selecting a row rebuilds the stored range on its worksheet and selects it in Excel. Any
    ''' failure is shown in a message box.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedIndices.Count > 0 Then
            Dim selectedIndex As Integer = ListView1.SelectedIndices(0)

            Dim currentWS As Excel.Worksheet = Nothing
            Dim currentRange As Excel.Range = Nothing
            Dim List_separator As String = CultureInfo.CurrentCulture.TextInfo.ListSeparator

            Try
                currentWS = sheetList(selectedIndex)


                ' Correct for culture-specific separators before working on ranges
                Dim currentRangeString As String = rangeAddresses(selectedIndex)
                ' Commas in the stored address are swapped for the culture's list separator; with
                ' ";" as the separator, "A1,C3" becomes "A1;C3".
                currentRangeString = currentRangeString.Replace(",", List_separator)

                currentRange = currentWS.Range(currentRangeString)
                ' The sheet name is read again from the range's parent, so a sheet renamed since
                ' it was added shows its new name.
                ListView1.Items(selectedIndex).SubItems(0).Text = currentRange.Parent.name

                SelectRange2(currentRange)

            Catch ex As Exception
                MessageBox.Show(String.Format("Error selecting range: {0}", ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ReleaseComObjects(currentRange)
                currentWS = Nothing


            End Try

        End If
    End Sub

    ''' <summary>
    ''' Builds one list of reference strings for each stored sheet and exports them from the
    ''' selected cell, downward when isVertical is True and across otherwise.
    ''' </summary>
    Public Sub ExportLinks(ByVal isVertical As Boolean)
        Dim app As Excel.Application = Globals.ThisAddIn.Application

        Dim wb As Excel.Workbook = app.ActiveWorkbook
        Dim activeWorkbookName As String = wb.Name

        Dim ws As Excel.Worksheet = CType(wb.ActiveSheet, Excel.Worksheet)
        Dim activeWorksheetName As String = ws.Name
        Dim rng As Excel.Range = GetSelectedRange(app)

        ' When RadioButton1 is not checked, each comma-separated area of an address is handled as
        ' its own reference; otherwise the whole address string is passed as one reference.
        Dim isEachCellOrArea As Boolean = Not RadioButton1.Checked

        Try
            If rng IsNot Nothing Then
                ' The target must be a single area; a selection with several areas only shows a
                ' warning and nothing is written.
                If rng.Areas.Count > 1 Then
                    ShowWarningBox("Select a single cell.", "Invalid Selection", Nothing)
                    ListView1.Focus()
                Else
                    ' Prepare output list
                    Dim outputList As New List(Of List(Of String))
                    ' Passed to CreateRefsForOutputList on every call and later fed to
                    ' CreateSumFormula when the single-cell option is on.
                    Dim aggregatedSum As String = String.Empty

                    ' Iterate over each sheet and its references
                    For i = 0 To sheetList.Count - 1
                        Try
                            Dim sheetNameToRefer As String = sheetList(i).Name
                            Dim refsList As New List(Of String)

                            If isEachCellOrArea Then
                                ' Splits the references and processes them
                                For Each r In rangeAddresses(i).Split(","c)
                                    CreateRefsForOutputList(
                                            cellLinkChk.Checked, sumChk.Checked, textChk.Checked, oneCellChk.Checked, r,
                                            activeWorkbookName, sheetNameToRefer,
                                            activeWorkbookName, activeWorksheetName, aggregatedSum, refsList)
                                Next
                            Else
                                ' Processes a single reference for the sheet
                                Dim refAddress As String = rangeAddresses(i)
                                CreateRefsForOutputList(
                                        cellLinkChk.Checked, sumChk.Checked, textChk.Checked, oneCellChk.Checked, refAddress,
                                        activeWorkbookName, sheetNameToRefer,
                                        activeWorkbookName, activeWorksheetName, aggregatedSum, refsList)

                            End If

                            ' A sheet that throws is reported with its 1-based position and left
                            ' out, so with three sheets and one failure outputList holds two
                            ' lists.
                            outputList.Add(refsList)
                        Catch ex As Exception
                            ' Handle exceptions that occur while processing a specific sheet
                            MessageBox.Show(String.Format("Error processing sheet {0}: {1}",
                                i + 1, ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Next

                    ' Create a single sum formula if required
                    If oneCellChk.Checked Then
                        ' In single-cell mode the per-sheet lists are thrown away and replaced by
                        ' one list holding the combined SUM formula, so outputList.Count becomes
                        ' 1.
                        outputList.Clear()
                        Dim singleSumList As List(Of String) = New List(Of String)() From {CreateSumFormula(aggregatedSum)}
                        outputList.Add(singleSumList)
                    End If

                    ' The count passed here is the number of sheet lists, or 1 in single-cell
                    ' mode.
                    Dim statusMessage As String = CreateStatusMessage(cellLinkChk.Checked, sumChk.Checked, textChk.Checked, oneCellChk.Checked, outputList.Count, isVertical)

                    ' Export the references to the workbook
                    ExportReferencesMultiRange(rng, outputList, isVertical, statusMessage)

                End If
            End If
        Catch ex As Exception
            ' Handle any unforeseen general exceptions
            MessageBox.Show(String.Format("General error: {0}", ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Release Excel COM objects to avoid memory leaks
            ReleaseComObjects(rng)
            ReleaseComObjects(ws)
            ReleaseComObjects(wb)

        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected entry from all three parallel collections at the same index. With
    ''' nothing selected, nothing happens.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles delRefButton.Click
        If ListView1.SelectedIndices.Count = 0 Then



        Else
            Dim removeIndex = ListView1.SelectedItems.Item(0).Index
            Dim removews = sheetList.Item(removeIndex)
            sheetList.RemoveAt(removeIndex)

            ListView1.Items.RemoveAt(removeIndex)

            rangeAddresses.RemoveAt(removeIndex)


            ' The sheet is released only after it has left sheetList, so no list entry points to a
            ' released object.
            ReleaseComObjects(removews)
            Dim cleanupws = DirectCast(removews, Worksheet)


            ' Selecting the previous row also raises SelectedIndexChanged, which selects that
            ' row's range in Excel. Removing row 0 leaves nothing selected.
            If removeIndex > 0 Then
                ' Set the previous index to true
                ListView1.Items(removeIndex - 1).Selected = True
            End If

            ListView1.Focus()
        End If

    End Sub

    Private Sub ExtractSelected_Click(sender As Object, e As EventArgs) Handles verticalExtractButton.Click
        If ListView1.Items.Count > 0 Then
            If RangeCheck() Then ExportLinks(True)
        End If
    End Sub
    Private Sub RemoveSelected_Click(sender As Object, e As EventArgs) Handles horizontalExtractButton.Click
        If ListView1.Items.Count > 0 Then
            If RangeCheck() Then ExportLinks(False)
        End If
    End Sub

    ''' <summary>
    ''' Plain letter keys with no modifier act as shortcuts while this control has focus, so typing
    ''' V, H, C, S, O or T here never reaches the base handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.V Then
            verticalExtractButton.PerformClick()
            Return True ' Indicate the key was handled
        ElseIf keyData = Keys.H Then
            horizontalExtractButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.A) Then
            addRefButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.D) Then
            delRefButton.PerformClick()
            Return True
        ElseIf keyData = Keys.C Then
            ' The shortcut keys only set Checked to True; pressing them again does not clear the
            ' box.
            cellLinkChk.Checked = True
            Return True
        ElseIf keyData = Keys.S Then
            sumChk.Checked = True
            Return True
        ElseIf keyData = Keys.O Then
            oneCellChk.Checked = True
            Return True
        ElseIf keyData = Keys.T Then
            textChk.Checked = True
            Return True

        End If
        ' Escape clicks Close but does not return True, so the key still goes on to the base
        ' handler.
        If keyData = System.Windows.Forms.Keys.Escape Then
            CloseButton.PerformClick()
        End If
        If keyData = (Keys.Shift Or Keys.G) Then
            GoToWSButton.PerformClick()
            Return True ' Indicate the key was handled
        End If
        If keyData = (Keys.Shift Or Keys.H) Then
            ExplainButton.PerformClick()
            Return True ' Indicate the key was handled
        End If
        If keyData = (Keys.Shift Or Keys.X) Then
            ShowShortcutsButton.PerformClick()
            Return True ' Indicate the key was handled
        End If
        ' Tab from the close button wraps focus forward to the next tab stop, nested controls
        ' included.
        If keyData = System.Windows.Forms.Keys.Tab Then
            If CloseButton.Focused Then
                SelectNextControl(CloseButton, True, True, True, True)
                Return True
            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData) ' Pass the event further if not handled
    End Function

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocusToWS()

    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)


    End Sub
    ''' <summary>
    ''' Shortcut tooltips are hidden again 15,000 ms (15 seconds) after the timer starts.
    ''' </summary>
    Private WithEvents disposeTimer As Timer = New Timer() With {.Interval = 15000}

    ''' <summary>
    ''' Clears the visible flag and stops the timer, so the tooltips stay hidden until the shortcuts
    ''' button is pressed again.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        ' Call method to hide tooltips and properly dispose
        DisposeAllToolTips(controlTooltips)
        ' Stop the timer
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub


    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    Private controlTooltipsText As New Dictionary(Of Control, String)

    Private tooltipsVisible As Boolean = False

    Private toolTip As New ToolTip()
    ''' <summary>
    ''' AddTooltip records the shortcut label shown for each control, and SetToolTip adds the longer
    ''' hover help, wrapped near 60 characters.
    ''' </summary>
    Private Sub InitializeTooltips()
        AddTooltip(CloseButton, "ESC", controlTooltipsText)
        AddTooltip(addRefButton, "Shift+A", controlTooltipsText)
        AddTooltip(delRefButton, "Shift+D", controlTooltipsText)
        AddTooltip(cellLinkChk, "C", controlTooltipsText)
        AddTooltip(sumChk, "S", controlTooltipsText)
        AddTooltip(oneCellChk, "O", controlTooltipsText)
        AddTooltip(textChk, "T", controlTooltipsText)
        AddTooltip(oneCellChk, "O", controlTooltipsText)
        AddTooltip(verticalExtractButton, "V", controlTooltipsText)
        AddTooltip(horizontalExtractButton, "H", controlTooltipsText)
        toolTip.SetToolTip(addRefButton, InsertLineBreakAtNearestWord($"Add current selection as new reference. For sheets already in the list, references will replaced.{TwoLines()}FYI: In Excel, you can select all sheets by right clicking on any sheet > Select All Sheets.", 60))
        toolTip.SetToolTip(delRefButton, InsertLineBreakAtNearestWord("Remove selected reference from the list.", 60))
        toolTip.SetToolTip(cellLinkChk, InsertLineBreakAtNearestWord($"Direct links to cells (e.g., =A1).{TwoLines()}Note: For multi-cell references, the first cell will be linked.", 60))
        toolTip.SetToolTip(sumChk, InsertLineBreakAtNearestWord("Create a SUM function for each cell reference (e.g., =SUM(A1)).", 60))
        toolTip.SetToolTip(oneCellChk, InsertLineBreakAtNearestWord("Create a single SUM function combining all cell references (e.g., =SUM(A1, B1, C1)).", 60))
        toolTip.SetToolTip(textChk, InsertLineBreakAtNearestWord("Export cell references as plain text.", 60))
        toolTip.SetToolTip(horizontalExtractButton, InsertLineBreakAtNearestWord($"Export all references horizontally, starting from the first cell in the current selection.{TwoLines()}Note: This action arranges the data horizontally, left to right, and will overwrite any existing cell values.", 60))
        toolTip.SetToolTip(verticalExtractButton, InsertLineBreakAtNearestWord($"Export all references vertically, starting from the first cell in the current selection.{TwoLines()}Note: This action arranges the data vertically, top to bottom, and will overwrite any existing cell values.", 60))
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))
        ConfigureTooltips(toolTip)


    End Sub

    ''' <summary>
    ''' Repositions the shortcut tooltips when the control moves, passing the visible flag to the
    ''' helper.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
    ''' <summary>
    ''' Same repositioning as on Move, here when the control is resized.
    ''' </summary>
    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
    Private FocusInd As Integer = 0
    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click

        WebsiteSheetLinks()
    End Sub

End Class
