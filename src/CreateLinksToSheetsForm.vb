' A dialog that writes one cell per sheet name into an Excel output range. Each cell is either a
' formula that reads the sheet's current name or a hyperlink to that sheet's A1. The constructor
' stores the name list, the starting range and the workbook. Load then sizes the range to the list
' length and shows its address, and the orientation option and the selection button repeat that
' sizing. Start writes into cells offset from the range's first cell and closes the form, while
' keyboard shortcuts mirror the buttons and options.
Imports Microsoft.Office.Interop

Public Class CreateLinksToSheetsForm
    ''' <summary>
    ''' Sheet names in output order; its Count sets both the size of the output range and how many
    ''' cells are written.
    ''' </summary>
    Dim locallist() As String
    Dim aApp As Excel.Application = Globals.ThisAddIn.Application
    ''' <summary>
    ''' Current output range, replaced by SetOutputRng each time it is resized.
    ''' </summary>
    Dim oRng As Excel.Range
    Dim aWB As Excel.Workbook
    ''' <summary>
    ''' Stays False until Load has sized the range, so a CheckedChanged event raised before then
    ''' does not resize or select anything.
    ''' </summary>
    Dim isLoaded As Boolean = False

    Public Sub New(listFromUserControl() As String, outputRng As Excel.Range, activeWorkbook As Excel.Workbook)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        locallist = listFromUserControl
        oRng = outputRng
        aWB = activeWorkbook
    End Sub
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetOutputRng()
        isLoaded = True
        StartButton.Focus()
        StartButton.Select()
        ExplainButtonImage(ExplainButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()
    End Sub
    Private Sub SetOutputRng()
        Dim newOutputRng As Excel.Range = Nothing
        If VerticalCheck.Checked = True Then
            ' Vertical passes the list count as rows and 1 as columns, and horizontal does the
            ' reverse, so five names give a range five rows tall or five columns wide.
            newOutputRng = ResizeOffsetRange(oRng, 0, 0, locallist.Count, 1)
        Else
            newOutputRng = ResizeOffsetRange(oRng, 0, 0, 1, locallist.Count)
        End If
        ' The resized range is built from oRng first, so the old COM reference can only be
        ' released after that.
        ReleaseComObjects(oRng)
        oRng = newOutputRng
        ' Address(0, 0) gives a relative address without dollar signs, and the sheet name is
        ' wrapped in single quotes so names with spaces still read as one reference.
        TextBox1.Text = String.Format("'{0}'!{1}", oRng.Worksheet.Name, oRng.Address(0, 0))
        StartButton.Focus()
        StartButton.Select()
    End Sub

    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs) Handles VerticalCheck.CheckedChanged
        If isLoaded = True Then
            SetOutputRng()
            ' Selects the resized range in Excel so the new orientation is visible straight away.
            SelectRange2(oRng)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles updateFromSelection.Click
        Try
            ' A Nothing result means the user cancelled the selection, and the current range is
            ' kept.
            Dim newRng As Excel.Range = uInputSelection("Select a range to add the list of sheet names.", "Output Range", Globals.ThisAddIn.Application)
            If newRng Is Nothing Then Exit Sub
            ' The links refer to sheets by name only, and Excel resolves such references inside
            ' the workbook that holds the cell, so output in another workbook would point at the
            ' wrong sheets.
            If aWB IsNot newRng.Worksheet.Parent Then
                ShowWarningBox("The range has to be in the same workbook as the sheets.", "Invalid Selection", Nothing)
                cancel_Button.PerformClick()
            End If
            oRng = newRng
            SetOutputRng()

        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ' Returns focus to the form after the user has worked in the Excel selection prompt.
            Focus()
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        ' Every target cell is an offset from this first cell, so the loop does not rely on oRng
        ' already having the list's size.
        Dim newOutputRng As Excel.Range = oRng.Cells(1, 1)
        Try
            OptimizedMode(True)
            Dim completedCount As Integer = 0
            For i As Integer = 0 To locallist.Count - 1
                Dim TheSheetName As String = locallist(i)
                ' Quoted sheet references need an embedded apostrophe doubled, so Bob's becomes
                ' 'Bob''s'!.
                If TheSheetName.Contains("'"c) Then TheSheetName = TheSheetName.Replace("'", "''")
                Dim lookupInWB = $"'{TheSheetName}'!"
                Dim targetCell As Excel.Range = Nothing
                If VerticalCheck.Checked = True Then
                    targetCell = newOutputRng.Offset(i, 0)
                Else
                    targetCell = newOutputRng.Offset(0, i)
                End If

                ' A cell formatted as Text would store the formula as literal text, so the format
                ' is reset to General before writing.
                targetCell.NumberFormat = "General"
                If DynamicLinkCheck.Checked = True Then
                    ' CELL("filename", ref) returns the path, the bracketed book name and then the
                    ' sheet name. MID starts one past the "]" and takes up to 255 characters, so
                    ' for a result ending in "[Book1.xlsx]Data" the cell shows Data and follows
                    ' later renames.
                    WriteToFormulaOrFormula2("=MID(CELL(""filename""," & lookupInWB & "$A$1),FIND(""]"",CELL(""filename""," & lookupInWB & "$A$1))+1,255)", targetCell)
                Else
                    ' An empty Address with a SubAddress makes a link within the same workbook,
                    ' and the display text uses the unescaped name from the list.
                    targetCell.Hyperlinks.Add(Anchor:=targetCell, Address:="", SubAddress:=$"{lookupInWB}A1",
                           TextToDisplay:=locallist(i))
                End If
                ' Each target cell is released inside the loop so COM references do not pile up
                ' across many sheets.
                ReleaseComObjects(targetCell)
                completedCount += 1
            Next

            OptimizedMode(False)
            SelectRange2(oRng)
            ' The form closes before the completion message, and the count covers only cells
            ' actually written.
            cancel_Button.PerformClick()
            ShowCompletedMessageBox($"Completed! {completedCount} link{SHaveHas(completedCount)} been created.", "Completed", Nothing)
        Catch ex As Exception
            ' Optimized mode is switched off on the error path too, and any cells written before
            ' the failure are left in place.
            OptimizedMode(False)
            ReleaseComObjects(newOutputRng)
            cancel_Button.PerformClick()
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Wired to the address box's Click event rather than TextChanged. It reselects the output
    ''' range, and any exception is swallowed.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.Click
        Try
            If CheckRangeAccess(New Excel.Range() {oRng}) = True Then
                SelectRange2(oRng)
            Else
                ShowWarningBox("The copy range cannot be accessed, possibily it has been moved or deleted. Please restart the tool.", Me.Text, Nothing)
                cancel_Button.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing cleans up the shortcut tooltips and returns focus to the Sheets task pane.
        CommonClosingProceduresWF(Me, controlTooltips)
        RefocusCustomTaskPane("Sheets")
    End Sub
    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            If CheckRangeAccess(New Excel.Range() {oRng}) = True Then
                SelectRange2(oRng)
            Else
                ShowWarningBox("The copy range cannot be accessed, possibily it has been moved or deleted. Please restart the tool.", Me.Text, Nothing)
                cancel_Button.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keys are caught here before the focused control sees them, and returning True consumes them.
    ''' The paired option buttons are both set explicitly for keys 1 to 4.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = (Keys.Shift Or Keys.S) Then
            Button1.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.V) Then
            updateFromSelection.PerformClick()
            Return True
        ElseIf keyData = Keys.D1 OrElse keyData = Keys.NumPad1 Then
            DynamicLinkCheck.Checked = True
            RadioButton2.Checked = False
            Return True
        ElseIf keyData = Keys.D2 OrElse keyData = Keys.NumPad2 Then
            DynamicLinkCheck.Checked = False
            RadioButton2.Checked = True
            Return True
        ElseIf keyData = Keys.D3 OrElse keyData = Keys.NumPad3 Then
            VerticalCheck.Checked = True
            RadioButton6.Checked = False
            Return True
        ElseIf keyData = Keys.D4 OrElse keyData = Keys.NumPad4 Then
            VerticalCheck.Checked = False
            RadioButton6.Checked = True
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.H) Then
            ExplainButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.X) Then ' Use Shift+X for Form shortcuts
            ShowShortcutsButton.PerformClick()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs)
        ChangeFocustoWS_WindowsForm()
    End Sub
    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub
    ''' <summary>
    ''' Shortcut tooltips currently on screen, keyed by control, which the timer disposes.
    ''' </summary>
    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    ''' <summary>
    ''' Shortcut labels registered by InitializeTooltips and shown on demand.
    ''' </summary>
    Private controlTooltipsText As New Dictionary(Of Control, String)
    Private tooltipsVisible As Boolean = False
    Private toolTip As New ToolTip()
    ''' <summary>
    ''' Interval is 15000 ms, which is how long the shortcut tooltips stay visible once shown.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000}
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        ' This code runs 15 seconds after the shortcut tooltips are shown
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub
    ''' <summary>
    ''' Sets up two kinds of tooltip: shortcut labels kept in controlTooltipsText for the Shift+X
    ''' overlay, and hover help on toolTip wrapped near 60 characters.
    ''' </summary>
    Private Sub InitializeTooltips() ' Adds tooltips
        AddTooltip(Button1, "Shift+S", controlTooltipsText)
        AddTooltip(updateFromSelection, "Shift+V", controlTooltipsText)
        AddTooltip(DynamicLinkCheck, "1", controlTooltipsText)
        AddTooltip(RadioButton2, "2", controlTooltipsText)
        AddTooltip(VerticalCheck, "3", controlTooltipsText)
        AddTooltip(RadioButton6, "4", controlTooltipsText)

        toolTip.SetToolTip(Button1, InsertLineBreakAtNearestWord("Select output range.", 60))
        toolTip.SetToolTip(updateFromSelection, InsertLineBreakAtNearestWord("Set current worksheet selection as output range.", 60))
        toolTip.SetToolTip(DynamicLinkCheck, InsertLineBreakAtNearestWord($"Create a dynamic formula linking to first cell of a worksheet.{TwoLines()}Tip: Use if you expect worksheet names to change.", 60))
        toolTip.SetToolTip(RadioButton2, InsertLineBreakAtNearestWord("Create a hyperlink to a worksheet's first cell.", 60))
        toolTip.SetToolTip(VerticalCheck, InsertLineBreakAtNearestWord($"Export links in a single column, starting from the first cell in the output range.{TwoLines()}Note: This action arranges the data vertically, top to bottom, and will overwrite any existing cell values.", 60))
        toolTip.SetToolTip(RadioButton6, InsertLineBreakAtNearestWord($"Export links in a single row, starting from the first cell in the output range.{TwoLines()}Note: This action arranges the data horizontally, left to right, and will overwrite any existing cell values.", 60))
        toolTip.SetToolTip(StartButton, InsertLineBreakAtNearestWord("Create the links.", 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))
        ConfigureTooltips(toolTip)
    End Sub
    ''' <summary>
    ''' Shortcut tooltips are placed relative to the form, so they are repositioned whenever it
    ''' moves or is resized.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteSheetsOther()
    End Sub
End Class
