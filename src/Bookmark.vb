' Keeps a list of bookmarked Excel ranges in a dialog, lets the user add, remove and jump to them,
' and writes references to them into the current selection. Each bookmark lives in two parallel
' lists on Globals.ThisAddIn, BookmarksSheet and BookmarksAddress, where entry i of each describes
' the same bookmark, so every add, delete and cleanup changes both at the same index. ListView1
' treats item 0 as the selection that was active when the form opened and item i+1 as bookmark i,
' so list indexes sit one above bookmark indexes. The isLoaded flag keeps the selection and focus
' handlers quiet while items are rebuilt, and ExportLinks turns the option checkboxes into
' formulas per bookmark before handing them to ExportReferences.
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Drawing
Public Class Bookmark

    Dim aApp As Excel.Application = Nothing
    Dim aWB As Excel.Workbook = Nothing
    Dim aWS As Excel.Worksheet = Nothing
    Dim aSel As Excel.Range = Nothing
    ''' <summary>
    ''' Range selected when the form opened; list item 0 returns the user to it.
    ''' </summary>
    Dim initialSel As Excel.Range = Nothing
    ''' <summary>
    ''' Stays False until Load finishes and while UpdateListView rebuilds items, so item changes
    ''' made in code do not move the Excel selection or start a nested refresh.
    ''' </summary>
    Dim isLoaded As Boolean = False
    Dim lostFoc As Boolean
    Dim lostFoc2 As Boolean
    ' Create a dictionary to store ToolTips for each control
    Dim controlTooltips As New Dictionary(Of Control, ToolTip)
    ''' <summary>
    ''' Shortcut letters per control, filled by InitializeTooltips and shown on demand as separate
    ''' tooltips in controlTooltips.
    ''' </summary>
    Dim controlTooltipsText As New Dictionary(Of Control, String)
    Dim tooltipsVisible As Boolean = False
    ''' <summary>
    ''' Shared tooltip for the longer help texts, separate from the shortcut-letter tooltips.
    ''' </summary>
    Dim toolTip As New ToolTip  'ToolTip for help texts

    Private Sub Bookmark_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts with the options panel collapsed; OtherTools_Click expands it again.
        formHeight()
        OtherTools.Image = Z13_Functions_FrontEnd_Other.GetArrowImage(False)

        ' Captured before anything else so item 0 can restore this exact selection later.
        initialSel = Z01_Functions_Select.GetSelectedRange(Globals.ThisAddIn.Application)
        aWS = initialSel.Worksheet
        aWB = aWS.Parent

        ' Failed bookmarks are only collected here and removed after the loop, because removing
        ' while iterating forward would shift the indexes still to be read.
        Dim indexesToRemove As New List(Of Integer) ' List to hold indexes of deleted worksheets

        ' CreateAddressText reads the sheet and workbook names, which throws for a sheet that no
        ' longer exists, and also throws on an empty address list; either way the bookmark is
        ' marked for removal and gets no list item.
        For i As Integer = 0 To Globals.ThisAddIn.BookmarksSheet.Count - 1
            Try
                ' Attempt to access a property of the worksheet to test its existence
                ListView1.Items.Add(CreateAddressText(Globals.ThisAddIn.BookmarksSheet(i), Globals.ThisAddIn.BookmarksAddress(i)))
            Catch ex As Exception
                ' Worksheet no longer exists or we can't add a reference for it
                indexesToRemove.Add(i) ' Add index to list for removal
            End Try
        Next

        ' Remove worksheets and their addresses using stored indexes
        For i As Integer = indexesToRemove.Count - 1 To 0 Step -1
            ' Removal runs from the highest collected index down, so earlier indexes stay valid;
            ' the same order is used for the address list so both lists lose the same entries.
            Try
                Globals.ThisAddIn.BookmarksSheet.RemoveAt(indexesToRemove(i))
            Catch ex As Exception
            End Try
        Next

        For i As Integer = indexesToRemove.Count - 1 To 0 Step -1
            Try
                Globals.ThisAddIn.BookmarksAddress.RemoveAt(indexesToRemove(i))
            Catch ex As Exception
            End Try
        Next

        ' Each column gets an equal share of the list width minus 10; with two columns and a width
        ' of 310, each is 150 wide.
        Dim colWidth As Double = 1 / ListView1.Columns.Count
        For Each columnHeader As ColumnHeader In ListView1.Columns
            columnHeader.Width = (ListView1.Width - 10) * colWidth
        Next

        ' Focus and selection of item 0 happen before isLoaded is set, so neither the GotFocus
        ' refresh nor the selection handler runs during loading.
        ListView1.Focus()
        ListView1.Items(0).Selected = True
        isLoaded = True

        Z13_Functions_FrontEnd_Other.ExplainButtonImage(ExplainButton)
        Z13_Functions_FrontEnd_Other.WSButtonImage(GoToWSButton)
        Z13_Functions_FrontEnd_Other.KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()
    End Sub

    ''' <summary>
    ''' Rewrites list items 1 onward from the bookmark lists after CheckList has dropped dead
    ''' sheets, reusing existing items, adding missing ones and trimming extras.
    ''' </summary>
    Private Sub UpdateListView()
        If isLoaded = True Then
            ' Cleared during the rebuild so text changes and removals do not trigger the handlers
            ' that depend on isLoaded.
            isLoaded = False
            CheckList()
            For i As Integer = 0 To Globals.ThisAddIn.BookmarksSheet.Count - 1
                Dim newString As String = CreateAddressText(Globals.ThisAddIn.BookmarksSheet(i), Globals.ThisAddIn.BookmarksAddress(i))
                ' Item i+1 exists only while i is below Count-1; with 3 items (start + 2
                ' bookmarks) and 3 bookmarks, i=0 and 1 overwrite items 1 and 2, and i=2 adds a
                ' new item.
                If i < ListView1.Items.Count - 1 Then
                    ListView1.Items(i + 1).Text = newString
                Else
                    ListView1.Items.Add(newString)
                End If
            Next
            ' Remove any excess ListViewItems if the list has been shortened
            While ListView1.Items.Count > Globals.ThisAddIn.BookmarksSheet.Count + 1
                ListView1.Items.RemoveAt(ListView1.Items.Count - 1)
            End While
            ' After trimming, the list holds exactly one item more than there are bookmarks.
            isLoaded = True
        End If

    End Sub


    ''' <summary>
    ''' Refreshes the list whenever it regains focus, so sheets deleted or renamed while the user
    ''' worked in Excel disappear from it.
    ''' </summary>
    Private Sub ListView1_gotfocus(sender As Object, e As EventArgs) Handles ListView1.GotFocus
        If isLoaded = True Then
            UpdateListView()
        End If
    End Sub


    Private Sub ListView1_lostfocus(sender As Object, e As EventArgs) Handles ListView1.LostFocus
        lostFoc = True
    End Sub

    ''' <summary>
    ''' Drops every bookmark whose sheet can no longer be read, from both parallel lists, walking
    ''' backwards so RemoveAt does not shift indexes still to be checked.
    ''' </summary>
    Private Sub CheckList()
        Dim removedSheets As Integer = 0
        For i As Integer = Globals.ThisAddIn.BookmarksSheet.Count - 1 To 0 Step -1
            Try
                ' Reading Name is only a probe; it throws when the COM worksheet is gone.
                Dim testName As String = Globals.ThisAddIn.BookmarksSheet(i).Name
            Catch ex As Exception
                Dim aSheet As Excel.Worksheet = Globals.ThisAddIn.BookmarksSheet((i))
                Globals.ThisAddIn.BookmarksSheet.RemoveAt(i)
                Globals.ThisAddIn.BookmarksAddress.RemoveAt(i)
                ' The sheet reference is taken before removal so its COM object can still be
                ' released afterwards.
                ReleaseComObjects(aSheet)
                removedSheets += 1
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Adds the current selection as a new bookmark when RangeCheck passes and selects its new list
    ''' item.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles addRefButton.Click
        If RangeCheck() = True Then
            Dim aSelRngs As Excel.Range = GetSelectedRange(Globals.ThisAddIn.Application)
            AddToSelectionMemory(aSelRngs)
            ' The text is built from the last entry of BookmarksAddress, taking it as the address
            ' list just stored by AddToSelectionMemory for this selection.
            Dim newString As String = CreateAddressText(aSelRngs.Worksheet, Globals.ThisAddIn.BookmarksAddress(Globals.ThisAddIn.BookmarksAddress.Count - 1))
            ListView1.Items.Add(newString)
            ListView1.Items(ListView1.Items.Count - 1).Selected = True
            ListView1.Items(ListView1.Items.Count - 1).Focused = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the display text for a bookmark, prefixing the workbook name in brackets only when
    ''' the sheet belongs to a workbook other than the active one.
    ''' </summary>
    Private Function CreateAddressText(aSheet As Excel.Worksheet, rngAddressList As List(Of String)) As String
        ' Overwrites the form's aWB field with the active workbook on every call.
        aWB = Globals.ThisAddIn.Application.ActiveWorkbook

        ' Each address is added with a leading comma and Substring(1) then drops the first one; an
        ' empty list leaves the string empty, so Substring(1) throws.
        Dim fullAddress As String = ""
        For i As Integer = 0 To rngAddressList.Count - 1
            fullAddress = fullAddress & "," & rngAddressList(i)
        Next

        Dim thisSheetWb As Excel.Workbook = aSheet.Parent
        Dim addressText As String
        If thisSheetWb Is aWB Then
            ' For sheet Data in the active workbook with addresses $A$1 and $B$2:$C$3 this yields
            ' 'Data'!$A$1,$B$2:$C$3.
            addressText = "'" & aSheet.Name & "'!" & fullAddress.Substring(1)
        Else
            ' The same bookmark in workbook Book2.xlsx yields '[Book2.xlsx]Data'!$A$1,$B$2:$C$3.
            addressText = "'[" & thisSheetWb.Name & "]" & aSheet.Name & "'!" & fullAddress.Substring(1)
        End If

        Return addressText
    End Function

    ''' <summary>
    ''' Deletes the selected bookmark; item 0, the starting selection, can never be deleted.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles delRefButton.Click
        ListView1.Focus()
        If ListView1.SelectedItems.Count <> 0 Then
            Dim selectedIndex As Integer = ListView1.SelectedItems(0).Index
            If selectedIndex > 0 Then
                ListView1.Items.RemoveAt(selectedIndex)
                ' List index minus one is the bookmark index; both parallel lists lose the same
                ' entry.
                Globals.ThisAddIn.BookmarksAddress.RemoveAt(selectedIndex - 1)
                Globals.ThisAddIn.BookmarksSheet.RemoveAt(selectedIndex - 1)
                ' The previous item always exists because selectedIndex was above 0; selecting it
                ' also fires SelectedIndexChanged, which selects that range in Excel.
                ListView1.Items(selectedIndex - 1).Selected = True
                ListView1.Items(selectedIndex - 1).Focused = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Moves the Excel selection to match the chosen item: item 0 restores the starting selection,
    ''' any other item rebuilds the range from its bookmark's address list on its sheet.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        If isLoaded = True Then
            If ListView1.SelectedItems.Count > 0 Then
                Dim selectedIndex As Integer = ListView1.SelectedItems(0).Index
                If selectedIndex = 0 Then
                    Z01_Functions_Select.SelectRange2(initialSel)
                Else
                    Dim aSheet As Excel.Worksheet = Globals.ThisAddIn.BookmarksSheet(selectedIndex - 1)
                    Z01_Functions_Select.SelectRange2(FromRngAddressListToRange(Globals.ThisAddIn.BookmarksAddress(selectedIndex - 1), aSheet))
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Shrinks the form by the options panel height, matching the collapsed state.
    ''' </summary>
    Private Sub formHeight() 'Function to resize the form: From two line to one line (only small tools)
        Me.Height = Me.Height - Panel2.Height
    End Sub

    Private Sub Close_Button_Click(sender As Object, e As EventArgs)
        DisposeAllToolTips(controlTooltips)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the options panel and grows or shrinks the form by the panel height so the rest of
    ''' the layout keeps its size.
    ''' </summary>
    Private Sub OtherTools_Click(sender As Object, e As EventArgs) Handles OtherTools.Click
        If Panel2.Visible = False Then
            Panel2.Visible = True
            Me.Height = Me.Height + Panel2.Height
        Else
            Panel2.Visible = False
            Me.Height = Me.Height - Panel2.Height
        End If
        ' Shortcut tooltips are repositioned because controls move when the form height changes.
        OtherTools.Image = GetArrowImage(Panel2.Visible)
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles verticalExtractButton.Click
        If RangeCheck() = True Then ExportLinks(True)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles horizontalExtractButton.Click
        If RangeCheck() = True Then ExportLinks(False)
    End Sub

    ''' <summary>
    ''' Writes one or more references per bookmark into the current selection, going vertically or
    ''' horizontally; bookmarks that fail are reported one by one and the rest are still exported.
    ''' </summary>
    Public Sub ExportLinks(isVertical As Boolean)
        'Get Reference source 
        Dim aWB As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
        Dim aWBName As String = aWB.Name
        Dim aWS As Excel.Worksheet = aWB.ActiveSheet
        Dim aWSName As String = aWS.Name

        ' Locals here shadow the form fields of the same names; only these locals are released in
        ' Finally.
        Dim aSel As Excel.Range = Globals.ThisAddIn.Application.Selection
        Dim outputList As New List(Of String)

        Try
            If aSel IsNot Nothing Then
                ' The output starts from one place, so a selection of several areas is refused.
                If aSel.Areas.Count > 1 Then
                    ShowWarningBox("Select a single cell.", "Invalid Selection", Nothing)
                    ListView1.Focus()
                    Exit Sub
                End If

                ' Minus one means no bookmarks are stored and the export is skipped with a
                ' message.
                Dim numOfBookmarks As Integer = Globals.ThisAddIn.BookmarksSheet.Count - 1
                If numOfBookmarks > -1 Then
                    ' Declared without a value, so it starts as Nothing; it is reset to an empty
                    ' string per bookmark only when the all-in-one SUM option is off, otherwise it
                    ' stays shared across all bookmarks for CreateSumFormula.
                    Dim sumAllFirstInstance As String
                    For i As Integer = 0 To numOfBookmarks
                        If sumAllinOneChk.Checked = False Then sumAllFirstInstance = ""
                        Try
                            ' Loops for each range address, unless oneCellChk or sumAllinOneChk is checked (then a single pass).

                            For j As Integer = 0 To If((oneCellChk.Checked = True) Or (sumAllinOneChk.Checked = True), 0, Globals.ThisAddIn.BookmarksAddress(i).Count - 1)
                                Dim thisBookmarkWBName As String = Globals.ThisAddIn.BookmarksSheet(i).Parent.Name 'Note that this will throw an error if the workbook has been deleted or renamed
                                Dim thisBookmarkWSName As String = Globals.ThisAddIn.BookmarksSheet(i).Name 'Note that this will throw an error if the worksheet has been deleted or renamed
                                Dim refTarget As String = ""
                                'Determine whether the whole reference address list or only single addresses are handed over
                                If ((oneCellChk.Checked = True) AndAlso (sumChk.Checked = True)) Or (sumAllinOneChk.Checked = True) Or (textChk.Checked = True AndAlso oneCellChk.Checked = True) Then
                                    'Hand over full Address list
                                    For k As Integer = 0 To Globals.ThisAddIn.BookmarksAddress(i).Count - 1
                                        ' For a bookmark with A1:A3 and B2:V6, one-cell plus SUM
                                        ' gives one pass with A1:A3,B2:V6, while each-area plus
                                        ' SUM gives two passes with A1:A3 and then B2:V6.
                                        refTarget = refTarget & "," & Globals.ThisAddIn.BookmarksAddress(i).Item(k)
                                    Next
                                    ' Drops the leading comma added with the first address.
                                    refTarget = refTarget.Substring(1)
                                Else
                                    'Hand over single Addresses
                                    refTarget = Globals.ThisAddIn.BookmarksAddress(i).Item(j)
                                End If

                                ' Create references to outputList and sumAllFirstInstance (active over the loops)
                                CreateRefsForOutputList(
                                cellLinkChk.Checked,
                                sumChk.Checked,
                                textChk.Checked,
                                sumAllinOneChk.Checked,
                                refTarget,
                                thisBookmarkWBName,
                                thisBookmarkWSName,
                                aWBName,
                                aWSName,
                                sumAllFirstInstance,
                                outputList)

                            Next
                        Catch ex As Exception
                            ' Caught per bookmark, so one deleted or renamed sheet does not stop
                            ' the export of the others.
                            MessageBox.Show($"Error processing reference {i}: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Next

                    ' If "SUM all references combined" is checked, compute the sumAllFormula:
                    If sumAllinOneChk.Checked Then
                        ' Combine all collected addresses into a single SUM formula
                        Dim sumAllFormula As String = CreateSumFormula(sumAllFirstInstance)
                        ' The combined formula is added once, after every bookmark has contributed
                        ' to sumAllFirstInstance.
                        outputList.Add(sumAllFormula)
                    End If
                    ' Built from the final output count, so it reflects the combined SUM entry
                    ' when that option is on.
                    Dim statusMessage As String = CreateStatusMessage(cellLinkChk.Checked, sumChk.Checked, textChk.Checked, sumAllinOneChk.Checked, outputList.Count, isVertical)

                    ' Writes starting from the selection captured above, not from any range
                    ' selected during the loop.
                    ExportReferences(aSel, outputList, isVertical, statusMessage)

                Else
                    MessageBox.Show("No references to be exported. Add some references first, using the 'Add' button.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show($"General error: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit, including the early Exit Sub for a multi-area selection.
            ReleaseComObjects(aSel)
            ReleaseComObjects(aWS)
            ReleaseComObjects(aWB)
        End Try
    End Sub

    ''' <summary>
    ''' Maps plain letter and digit keys, without Ctrl or Alt, to the buttons and options; returning
    ''' True consumes the key so it goes no further.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' A and D move focus to the list first, so the selection and focus handlers act on it as
        ' they do after a mouse click.
        If keyData = Keys.A Then
            ListView1.Focus()
            addRefButton.PerformClick()
            Return True
        ElseIf keyData = Keys.D Then
            ListView1.Focus()
            delRefButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.E) Then
            OtherTools.PerformClick()
            Return True
        ElseIf keyData = Keys.C Then
            ' Checkbox shortcuts only ever check an option, they never clear it.
            cellLinkChk.Checked = True
            Return True
        ElseIf keyData = Keys.S Then
            sumChk.Checked = True
            Return True
        ElseIf keyData = Keys.O Then
            sumAllinOneChk.Checked = True
            Return True
        ElseIf keyData = Keys.T Then
            textChk.Checked = True
            Return True
        ElseIf keyData = Keys.D1 OrElse keyData = Keys.NumPad1 Then
            oneCellChk.Checked = True
            Return True
        ElseIf keyData = Keys.D2 OrElse keyData = Keys.NumPad2 Then
            eachAreaChk.Checked = True
            Return True
        ElseIf keyData = Keys.H Then
            horizontalExtractButton.PerformClick()
            Return True
        ElseIf keyData = Keys.V Then
            verticalExtractButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.G) Then
            GoToWSButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.H) Then
            ExplainButton.PerformClick()
            Return True
        Else
            ' Shift+X clicks its button but is still passed to the base handler, unlike the other
            ' shortcuts.
            If keyData = (Keys.Shift Or Keys.X) Then
                ShowShortcutsButton.PerformClick()
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)  ' Default handling for other keys
        End If
    End Function

    ' Add this handler in your form to ensure the ToolTip is properly disposed of when the form is closed
    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Shared closing routine; it receives controlTooltips so the shortcut tooltips are handled
        ' when the form goes away.
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Close()
    End Sub

    ''' <summary>
    ''' With all-in-one SUM on, ExportLinks makes a single pass per bookmark regardless of these two
    ''' options, so they are disabled to match.
    ''' </summary>
    Private Sub sumAllinOneChk_CheckedChanged(sender As Object, e As EventArgs) Handles sumAllinOneChk.CheckedChanged
        eachAreaChk.Enabled = Not sumAllinOneChk.Checked
        oneCellChk.Enabled = Not sumAllinOneChk.Checked
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocustoWS_WindowsForm()
    End Sub
    ''' <summary>
    ''' Shows or hides the shortcut-letter tooltips; disposeTimer is passed so they can be removed
    ''' automatically later.
    ''' </summary>
    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ' Declare the Timer at the class level
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000} ' Set interval to 15 seconds (15000 ms)

    ' Modify the disposeTimer_Tick subroutine
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        ' Fires after the 15000 ms interval and removes the shortcut tooltips.
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        ' Stopped so the timer fires once for each start instead of every 15 seconds.
        disposeTimer.Stop()
    End Sub

    ''' <summary>
    ''' Registers two kinds of tooltips: the shortcut letters, which match the keys handled in
    ''' ProcessCmdKey, and longer descriptions on the shared toolTip, wrapped near 60 characters.
    ''' </summary>
    Private Sub InitializeTooltips()
        ' Add tooltips with shortcut letters
        AddTooltip(addRefButton, "A", controlTooltipsText)                  ' Add Button
        AddTooltip(delRefButton, "D", controlTooltipsText)                  ' Remove Button
        AddTooltip(OtherTools, "Shift+E", controlTooltipsText)              ' Export Options
        AddTooltip(cellLinkChk, "C", controlTooltipsText)                   ' Cell-link option
        AddTooltip(sumChk, "S", controlTooltipsText)                        ' SUM function option
        AddTooltip(sumAllinOneChk, "O", controlTooltipsText)                ' SUM function all-in-one option
        AddTooltip(textChk, "T", controlTooltipsText)                       ' Text option
        AddTooltip(oneCellChk, "1", controlTooltipsText)                    ' One cell per bookmark option
        AddTooltip(eachAreaChk, "2", controlTooltipsText)                   ' One cell per range option
        AddTooltip(horizontalExtractButton, "H", controlTooltipsText)       ' Export horizontally button
        AddTooltip(verticalExtractButton, "V", controlTooltipsText)         ' Export vertically button

        ' Add tooltips with descriptions for each option and button
        toolTip.SetToolTip(addRefButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Add current selection as reference.", 60))
        ' Every description goes through the same wrapping at 60 characters before being set.
        toolTip.SetToolTip(delRefButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Remove selected reference from the list.", 60))
        toolTip.SetToolTip(verticalExtractButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Export all references in a single column, starting from the first cell in the current selection." & Z10_Functions_FrontEnd_Messages.TwoLines() &
            "Note: This action arranges the data vertically, top to bottom, and will overwrite any existing cell values.", 60))
        toolTip.SetToolTip(horizontalExtractButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Export all references in a single row, starting from the first cell in the current selection." & Z10_Functions_FrontEnd_Messages.TwoLines() &
            "Note: This action arranges the data horizontally, left to right, and will overwrite any existing cell values.", 60))
        toolTip.SetToolTip(OtherTools, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Show/hide export options.", 60))
        toolTip.SetToolTip(cellLinkChk, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Direct links to cells (e.g., =A1)." & Z10_Functions_FrontEnd_Messages.TwoLines() &
            "Note: In multi-cell selections, the first cell will be linked.", 60))
        toolTip.SetToolTip(sumChk, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Create a SUM function for each cell reference (e.g., =SUM(A1)).", 60))
        toolTip.SetToolTip(sumAllinOneChk, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Create a single SUM function combining all cell references (e.g., =SUM(A1, B1, C1)).", 60))
        toolTip.SetToolTip(textChk, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Export cell references as plain text.", 60))
        toolTip.SetToolTip(oneCellChk, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Each reference is exported to its own cell.", 60))
        toolTip.SetToolTip(eachAreaChk, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            "Each range in a reference is exported to its own cell." & Z10_Functions_FrontEnd_Messages.TwoLines() &
            "For example: If a reference comprises two ranges (A1:A3, B2:V6), the reference will be exported to two cells.", 60))
        toolTip.SetToolTip(GoToWSButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            Globals.ThisAddIn.FocusText, 60))  ' Go to Worksheet Button
        toolTip.SetToolTip(ExplainButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            Globals.ThisAddIn.HelpText, 60))  ' Explain Button
        toolTip.SetToolTip(ShowShortcutsButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            Globals.ThisAddIn.ShortcutText, 60))  ' Show Shortcuts Button
        toolTip.SetToolTip(cancel_Button, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
            Globals.ThisAddIn.CloseText, 60))  ' Cancel Button
        ' Applied after all texts are set, on the shared toolTip only.
        Z12_Functions_FrontEnd_Tooltips.ConfigureTooltips(toolTip)
    End Sub

    ' Sync the ToolTip position with the shortcut tooltip position when the form is moved
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ' Keeps visible shortcut tooltips next to their controls while the form moves.
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    ' Sync the ToolTip position with the shortcut tooltip position when the form is resized
    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ListView1_Resize(sender As Object, e As EventArgs) Handles ListView1.Resize
        ' Refits the list's columns or panes whenever its size changes.
        Z11_Functions_FrontEnd_Listviews.AdjustPaneSize(ListView1)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        ' Opens the help for this tool.
        WebsiteSelectionMemory()
    End Sub
End Class
