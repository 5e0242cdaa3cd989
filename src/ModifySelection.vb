' Offers a modeless panel that moves, resizes, aligns and filters the user's Excel selection. The
' working range is kept in CurRng, and the starting selection is kept in iRng and rangeAddressList
' so it can be restored later. CurRng is updated by the selection-change events once IsLoaded is
' set, and by every button action. The offset and resize text boxes work as one-shot deltas: a
' change to their text runs HandleOffsetOrResize, which converts CurRng and then puts the box back
' to "0". ProcessCmdKey maps the keyboard onto the buttons, with the keys 1 to 4 picking which
' group box (GB1 to GB4) takes the arrow and letter keys. Option Compare Text makes the "Entire
' Row" and "Entire Column" text checks case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class ModifySelection
    Implements Ribbon1.ICloseRequestable

    ''' <summary>
    ''' Raised only by CloseButton_Click, after tooltips, paint handlers and Excel events have been
    ''' released, so the host can close the panel.
    ''' </summary>
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose
    ''' <summary>
    ''' Set to the active workbook when the form loads; nothing in this class reads it afterwards.
    ''' </summary>
    Public aWB As Excel.Workbook = Nothing
    ''' <summary>
    ''' Address strings filled by PopList from the initial selection. The "select initial range"
    ''' action rebuilds iRng from these strings when the live iRng can no longer be reached.
    ''' </summary>
    Private rangeAddressList As New List(Of String)

    Private aApp As Excel.Application = Nothing
    ''' <summary>
    ''' The range every action works on and replaces with its result. It follows manual Excel
    ''' selections through the selection-change handlers once IsLoaded is true.
    ''' </summary>
    Dim CurRng As Excel.Range = Nothing
    ''' <summary>
    ''' Snapshot of the selection taken at load or by "update from selection". It is restored by
    ''' selInitialRNGButton.
    ''' </summary>
    Private iRng As Excel.Range = Nothing
    ''' <summary>
    ''' Guards the TextChanged, focus and paint handlers so they do nothing until LoadingStuff has
    ''' finished seeding the controls.
    ''' </summary>
    Private IsLoaded As Boolean = False
    ''' <summary>
    ''' GB1 to GB4 record which group box (move, resize, align, other) owns the context keys in
    ''' ProcessCmdKey and which one RefocusGB returns focus to.
    ''' </summary>
    Private GB1 As Boolean = False
    Private GB2 As Boolean = False
    Private GB3 As Boolean = False
    Private GB4 As Boolean = False

    ''' <summary>
    ''' Declared WithEvents so the SelectionChange handlers below can keep CurRng in step with what
    ''' the user selects directly in Excel.
    ''' </summary>
    Private WithEvents myWorksheet As Excel.Worksheet = Nothing
    Private WithEvents myWorkbook As Excel.Workbook = Nothing

    ''' <summary>
    ''' Created by InitializeProgessform and disposed by DisposeProgressform around each CvtRng call
    ''' in HandleOffsetOrResize.
    ''' </summary>
    Private progressDialog As ProgressForm
    Private cellRefsFount As Integer = 0
    Private loopCt As Integer = 0
    Private totalNumber As Integer
    Private operationStopwatch As Stopwatch

    ''' <summary>
    ''' Shortcut-label tooltips currently on screen, one per control. They are disposed on close and
    ''' when disposeTimer ticks.
    ''' </summary>
    Private controlTooltips As New Dictionary(Of Control, ToolTip)()
    ''' <summary>
    ''' Shortcut text for each control, filled by InitializeTooltips and used to build or reposition
    ''' the on-demand shortcut tooltips.
    ''' </summary>
    Private controlTooltipsText As New Dictionary(Of Control, String)()
    Private tooltipsVisible As Boolean = False
    ''' <summary>
    ''' Hover descriptions for the buttons, separate from the shortcut labels; the text is wrapped
    ''' at 60 characters in InitializeTooltips.
    ''' </summary>
    Private mainToolTip As New ToolTip()

    ' 15 seconds
    Private WithEvents disposeTimer As New Windows.Forms.Timer() With {.Interval = 15000}

    ''' <summary>
    ''' Only takes Target as the new working range after load, so events raised while the form is
    ''' still starting do not overwrite the range read in LoadingStuff.
    ''' </summary>
    Private Sub myWorksheet_SelectionChange(ByVal Target As Excel.Range)
        If IsLoaded Then
            CurRng = Target
        End If
    End Sub
    ''' <summary>
    ''' Workbook-level version of the worksheet handler: it catches selection changes on any sheet
    ''' of the workbook and stores them in CurRng the same way.
    ''' </summary>
    Private Sub myWorkbook_SheetSelectionChange(ByVal Sh As Object, ByVal Target As Microsoft.Office.Interop.Excel.Range)
        If IsLoaded Then
            CurRng = Target
        End If
    End Sub
    ''' <summary>
    ''' Order matters: LoadingStuff must run first so CurRng, iRng and IsLoaded are ready before the
    ''' images and tooltips are set up.
    ''' </summary>
    Private Sub ModifySelection_load(sender As Object, e As EventArgs) Handles MyBase.Load
        aWB = Globals.ThisAddIn.Application.ActiveWorkbook
        LoadingStuff()
        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()
    End Sub
    ''' <summary>
    ''' Takes the snapshot of the current selection that later actions start from, and enables the
    ''' event handlers.
    ''' </summary>
    Public Sub LoadingStuff()
        ' All four group boxes share one paint handler, which draws the focus border;
        ' CloseButton_Click removes these same handlers.
        AddHandler alignGB.Paint, AddressOf GroupBox_Paint
        AddHandler resizeGB.Paint, AddressOf GroupBox_Paint
        AddHandler moveGB.Paint, AddressOf GroupBox_Paint
        AddHandler otherGB.Paint, AddressOf GroupBox_Paint

        ' CurRng and iRng start as the same range object. selRNGTB shows its address with relative
        ' references (Address(0, 0), e.g. "B2:D5").
        aApp = Globals.ThisAddIn.Application
        CurRng = GetSelectedRange(aApp)
        PopList(CurRng, rangeAddressList, False)
        selRNGTB.Text = CurRng.Address(0, 0)
        iRng = CurRng
        ' The boxes are seeded before IsLoaded is set, so the TextChanged events these assignments
        ' raise are ignored and no offset is applied at load.
        rOffBox.Text = "0"
        cOffBox.Text = "0"
        ' From here on, selection changes and box edits act on CurRng. AttachEvents is called
        ' after the flag so the first event it lets through is handled.
        IsLoaded = True
        AttachEvents()
    End Sub
    ''' <summary>
    ''' Whenever the form is resized, keyboard focus moves to the address box.
    ''' </summary>
    Private Sub Listview1_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        selRNGTB.Focus()
    End Sub
    ''' <summary>
    ''' The box holds a row delta. For example, clicking "down" turns "0" into "1", so CurRng is
    ''' moved one row down and the box is set back to "0". That reset raises TextChanged again,
    ''' which calls HandleOffsetOrResize once more with all zeros. The text must convert with CInt.
    ''' </summary>
    Private Sub rOffBox_TextChanged(sender As Object, e As EventArgs) Handles rOffBox.TextChanged
        If IsLoaded Then
            HandleOffsetOrResize(CInt(rOffBox.Text), 0, 0, 0, False, False, False, False, rOffBox)
        End If
    End Sub
    ''' <summary>
    ''' Column twin of rOffBox_TextChanged: the text is a column delta, applied once and then reset
    ''' to "0".
    ''' </summary>
    Private Sub cOffBox_TextChanged(sender As Object, e As EventArgs) Handles cOffBox.TextChanged
        If IsLoaded Then
            Dim aSHT As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
            HandleOffsetOrResize(0, CInt(cOffBox.Text), 0, 0, False, False, False, False, cOffBox)
        End If
    End Sub
    ''' <summary>
    ''' "Entire Row" (matched case-insensitively under Option Compare Text) asks for whole rows; any
    ''' other text must be an integer count of rows to add or remove.
    ''' </summary>
    Private Sub rResBox_TextChanged(sender As Object, e As EventArgs) Handles rResBox.TextChanged
        If IsLoaded Then
            Dim aSHT As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
            If rResBox.Text = "Entire Row" Then
                HandleOffsetOrResize(0, 0, 0, 0, True, False, False, False, rResBox)
            Else
                HandleOffsetOrResize(0, 0, CInt(rResBox.Text), 0, False, False, False, False, rResBox)
            End If
        End If
    End Sub
    ''' <summary>
    ''' "Entire Column" asks for whole columns; any other text is an integer number of columns to
    ''' add (positive) or remove (negative).
    ''' </summary>
    Private Sub cResBox_TextChanged(sender As Object, e As EventArgs) Handles cResBox.TextChanged
        If IsLoaded Then
            Dim aSHT As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
            If cResBox.Text = "Entire Column" Then
                HandleOffsetOrResize(0, 0, 0, 0, False, True, False, False, cResBox)
            Else
                HandleOffsetOrResize(0, 0, 0, CInt(cResBox.Text), False, False, False, False, cResBox)
            End If
        End If
    End Sub
    ''' <summary>
    ''' If Excel finds no visible cell, SpecialCells throws, the warning is shown, and CurRng keeps
    ''' its old value. When CurRng is a single cell, Excel searches the sheet's used range instead.
    ''' </summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles visibleCellsOnlyButton.Click
        Dim VisRem As Excel.Range = Nothing
        Try
            VisRem = CurRng.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
            CurRng = VisRem
            CurRng.Select()
        Catch ex As Exception
            ShowWarningBox("No visible cells found in the selected/used range.", "No Cells Found", Nothing)
        Finally
            otherGB.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the visible-cells filter but with blank cells. A failed SpecialCells call
    ''' leaves CurRng unchanged.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles blanksButton.Click
        Dim VisRem As Excel.Range = Nothing
        Try
            VisRem = CurRng.SpecialCells(Excel.XlCellType.xlCellTypeBlanks)
            CurRng = VisRem
            CurRng.Select()
        Catch ex As Exception
            ShowWarningBox("No blank cells found in the selected/used range.", "No Cells Found", Nothing)
        Finally
            otherGB.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Writing the keyword into the box is what triggers the resize, through rResBox_TextChanged.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles resizeEntireRowButton.Click
        rResBox.Text = "Entire Row"
        resizeGB.Focus()
    End Sub
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles resizeEntireColButton.Click
        cResBox.Text = "Entire Column"
        resizeGB.Focus()
    End Sub
    ''' <summary>
    ''' Each click adds one to the box text. Because the box is reset to "0" after each move, every
    ''' click works as a separate one-row step.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles moveRowDownButton.Click
        rOffBox.Text = CInt(rOffBox.Text) + 1
        moveGB.Focus()
    End Sub
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles moveRowUpButton.Click
        rOffBox.Text = CInt(rOffBox.Text) - 1
        moveGB.Focus()
    End Sub
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles moveColRightButton.Click
        cOffBox.Text = CInt(cOffBox.Text) + 1
        moveGB.Focus()
    End Sub
    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles moveColLeftButton.Click
        cOffBox.Text = CInt(cOffBox.Text) - 1
        moveGB.Focus()
    End Sub
    ''' <summary>
    ''' Resize steps follow the same delta pattern as moves: "+1" in rResBox grows each range by one
    ''' row, and the box then returns to "0".
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles resizeRowAddButton.Click
        rResBox.Text = CInt(rResBox.Text) + 1
        resizeGB.Focus()
    End Sub
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles resizeRowRemoveButton.Click
        rResBox.Text = CInt(rResBox.Text) - 1
        resizeGB.Focus()
    End Sub
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles resizeColAddButton.Click
        cResBox.Text = CInt(cResBox.Text) + 1
        resizeGB.Focus()
    End Sub
    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles resizeColRemoveButton.Click
        cResBox.Text = CInt(cResBox.Text) - 1
        resizeGB.Focus()
    End Sub
    ''' <summary>
    ''' Shared engine behind the move, resize and align actions. It shows a progress form, lets
    ''' CvtRng build the new range from CurRng on the active sheet, resets the calling box to "0",
    ''' then selects the result. On cancel or any other error, CurRng keeps its old value and the
    ''' box is still reset. COM references are released in Finally on every path.
    ''' </summary>
    Private Sub HandleOffsetOrResize(ByVal rOffset As Integer, ByVal cOffset As Integer, ByVal rResize As Integer, ByVal cResize As Integer, ByVal entireR As Boolean, ByVal entireC As Boolean, ByVal keepRRef As Boolean, ByVal keepCRef As Boolean, Optional ByVal sourceBox As TextBox = Nothing)
        Try
            ' The progress form is created before conversion because CvtRng is given it and the
            ' stopwatch. Cancelling from it surfaces here as OperationCanceledException.
            InitializeProgessform(progressDialog, operationStopwatch)
            Dim aSHT As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
            CurRng = CvtRng(CurRng, aSHT, rOffset, cOffset, rResize, cResize, entireR, entireC, keepRRef, keepCRef, progressDialog, operationStopwatch)
            ' Resetting the box keeps the next button click relative to zero. If this reset were
            ' left out, a second "+1" click would write "2" and move by two.
            If sourceBox IsNot Nothing Then
                sourceBox.Text = "0"
            End If
            DisposeProgressform(progressDialog, Nothing)
            CurRng.Select()
        Catch ex As OperationCanceledException
            DisposeProgressform(progressDialog, Nothing)
            OperationCancelledMsg(Nothing)
            If sourceBox IsNot Nothing Then
                sourceBox.Text = "0"
            End If
        Catch ex As Exception
            DisposeProgressform(progressDialog, Nothing)
            ' Handle exceptions
            If sourceBox IsNot Nothing Then
                sourceBox.Text = "0"
            End If
        Finally
            ReleaseComStuff()
        End Try
    End Sub
    ''' <summary>
    ''' Only the keepCRef flag is set; all offsets and sizes are zero. How the ranges are aligned is
    ''' decided inside CvtRng.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles keepColRefsButton.Click
        HandleOffsetOrResize(0, 0, 0, 0, False, False, False, True)
        alignGB.Focus()
    End Sub
    ''' <summary>
    ''' Passes keepRRef instead of keepCRef; the other arguments stay at zero, so only alignment
    ''' takes place.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles keepRowRefsButton.Click
        HandleOffsetOrResize(0, 0, 0, 0, False, False, True, False)
        alignGB.Focus()
    End Sub
    ''' <summary>
    ''' The value from the dialog is written into cOffBox, and its TextChanged performs the move. If
    ''' the entered value equals the current text (for example 0 while the box shows "0"), no event
    ''' fires and nothing moves.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles moveColCustomButton.Click
        Dim inputForm As New Form1() With {.Text = "Move/Offset Columns"}
        Dim result As DialogResult = inputForm.ShowDialog()
        If result = DialogResult.OK Then
            Dim userInput As Integer = inputForm.UserInput
            ' Negative input moves left, because the value goes through HandleOffsetOrResize as a
            ' signed column offset.
            cOffBox.Text = CStr(userInput)
        End If
        moveGB.Focus()
    End Sub
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles moveRowCustomButton.Click
        Dim inputForm As New Form1() With {.Text = "Move/Offset Rows"}
        Dim result As DialogResult = inputForm.ShowDialog()
        If result = DialogResult.OK Then
            Dim userInput As Integer = inputForm.UserInput
            rOffBox.Text = CStr(userInput)
        End If
        moveGB.Focus()
    End Sub
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles resizeColCustomButton.Click
        Dim inputForm As New Form1() With {.Text = "Resize Column"}
        Dim result As DialogResult = inputForm.ShowDialog()
        If result = DialogResult.OK Then
            Dim userInput As Integer = inputForm.UserInput
            cResBox.Text = CStr(userInput)
        End If
        resizeGB.Focus()
    End Sub
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles resizeRowCustomButton.Click
        Dim inputForm As New Form1() With {.Text = "Resize Rows"}
        Dim result As DialogResult = inputForm.ShowDialog()
        If result = DialogResult.OK Then
            Dim userInput As Integer = inputForm.UserInput
            rResBox.Text = CStr(userInput)
        End If
        resizeGB.Focus()
    End Sub
    ''' <summary>
    ''' Replaces CurRng with the range TransposeSelectionAreas returns for the active sheet, then
    ''' selects it.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles transposeButton.Click
        Dim aApp As Excel.Application = Globals.ThisAddIn.Application
        Dim aSHT As Excel.Worksheet = aApp.ActiveSheet
        CurRng = TransposeSelectionAreas(aApp, aSHT, CurRng, Nothing, Nothing)
        CurRng.Select()
        otherGB.Focus()
    End Sub
    ''' <summary>
    ''' Restores the initial selection on whichever sheet is active now. If the stored iRng cannot
    ''' be reached, it is rebuilt from the saved address strings on the active sheet. If iRng lives
    ''' on another sheet, ChangeSheetinRange moves it to the active sheet before it is selected.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles selInitialRNGButton.Click
        Dim aApp As Excel.Application = Globals.ThisAddIn.Application
        Dim aSHT As Excel.Worksheet = aApp.ActiveSheet
        Dim iSHT As Excel.Worksheet = Nothing
        ' CheckRangeAccess decides whether the COM range is still usable. The addresses in
        ' rangeAddressList are then resolved against the active sheet, not the original one.
        If Not CheckRangeAccess(New Excel.Range() {iRng}) OrElse iRng Is Nothing Then
            iRng = Nothing
            Dim rangeList As New List(Of Excel.Range)
            For Each rangeAddresse As String In rangeAddressList
                Dim rng As Excel.Range = aSHT.Range(rangeAddresse)
                rangeList.Add(rng)
            Next
            iRng = CombineRanges(Globals.ThisAddIn.Application, rangeList, Nothing, Nothing)
            CurRng = iRng
        End If
        ' The sheet check compares object references: any sheet other than the active one sends
        ' the range through ChangeSheetinRange, and the result also replaces iRng.
        iSHT = iRng.Worksheet
        Dim iRNG2 As Excel.Range = Nothing
        If iRng IsNot Nothing Then
            If iSHT IsNot aSHT Then
                iRNG2 = ChangeSheetinRange(aApp, aSHT, iRng)
                iRng = iRNG2
                iRNG2.Select()
            Else
                iRng.Select()
            End If
        End If

        RefocusGB()
    End Sub
    ''' <summary>
    ''' Returns focus to the group box that was last active. The flags are tested in order, so GB1
    ''' wins if more than one is set.
    ''' </summary>
    Private Sub RefocusGB()
        If GB1 Then
            moveGB.Focus()
        ElseIf GB2 Then
            resizeGB.Focus()
        ElseIf GB3 Then
            alignGB.Focus()
        ElseIf GB4 Then
            otherGB.Focus()
        End If
    End Sub
    ''' <summary>
    ''' RangeCheck must pass before the snapshot is retaken. After that, CurRng, iRng, the address
    ''' list and the address box all describe the new selection.
    ''' </summary>
    Private Sub updateFromSelectionButton_Click(sender As Object, e As EventArgs) Handles updateFromSelectionButton.Click
        If RangeCheck() Then
            CurRng = GetSelectedRange(aApp)
            PopList(CurRng, rangeAddressList, False)
            selRNGTB.Text = CurRng.Address(0, 0)
            iRng = CurRng
            ShowCompletedMessageBox("The initial selection has been updated.", "Range Updated", Nothing)
            Me.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Stores the live Excel selection, not CurRng, in the selection memory; any failure is
    ''' reported through GeneralErrorBox.
    ''' </summary>
    Private Sub Button2_Click_2(sender As Object, e As EventArgs) Handles addToSelMemoryButton.Click
        Try
            Dim TempStore As Excel.Range = GetSelectedRange(Globals.ThisAddIn.Application)
            AddToSelectionMemory(TempStore)
            ShowCompletedMessageBox("The selection has been added to the 'Selection Memory'." & TwoLines() & "You can use the 'Selection Memory' to re-select the stored range.", "Selection Memory", Nothing)
        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try
        Me.Focus()
    End Sub
    ''' <summary>
    ''' Draws a 2-pixel blue frame only around the focused group box. Width - 1 and Height - 1 keep
    ''' the rectangle inside the control's bounds.
    ''' </summary>
    Private Sub GroupBox_Paint(sender As Object, e As PaintEventArgs)
        If IsLoaded Then
            Dim gb As GroupBox = TryCast(sender, GroupBox)
            If gb IsNot Nothing AndAlso gb.Focused Then
                Dim borderBrush As New SolidBrush(Color.Blue)
                Dim borderPen As New Pen(borderBrush, 2)
                e.Graphics.DrawRectangle(borderPen, 0, 0, gb.Width - 1, gb.Height - 1)
                borderPen.Dispose()
                borderBrush.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each focus change updates the group's flag and calls Invalidate, so GroupBox_Paint redraws
    ''' the border to match.
    ''' </summary>
    Private Sub Groupbox6_LostFocus(sender As Object, e As EventArgs) Handles moveGB.LostFocus
        If IsLoaded Then
            GB1 = False
            moveGB.Invalidate()
        End If
    End Sub
    Private Sub Groupbox6_GotFocus(sender As Object, e As EventArgs) Handles moveGB.GotFocus
        If IsLoaded Then
            GB1 = True
            moveGB.Invalidate()
        End If
    End Sub
    Private Sub Groupbox2_LostFocus(sender As Object, e As EventArgs) Handles resizeGB.LostFocus
        If IsLoaded Then
            GB2 = False
            resizeGB.Invalidate()
        End If
    End Sub
    Private Sub Groupbox2_GotFocus(sender As Object, e As EventArgs) Handles resizeGB.GotFocus
        If IsLoaded Then
            GB2 = True
            resizeGB.Invalidate()
        End If
    End Sub
    Private Sub Groupbox1_LostFocus(sender As Object, e As EventArgs) Handles alignGB.LostFocus
        If IsLoaded Then
            GB3 = False
            alignGB.Invalidate()
        End If
    End Sub
    Private Sub Groupbox1_GotFocus(sender As Object, e As EventArgs) Handles alignGB.GotFocus
        If IsLoaded Then
            GB3 = True
            alignGB.Invalidate()
        End If
    End Sub
    Private Sub Groupbox3_LostFocus(sender As Object, e As EventArgs) Handles alignGB.LostFocus, otherGB.LostFocus
        If IsLoaded Then
            GB4 = False
            otherGB.Invalidate()
        End If
    End Sub
    Private Sub Groupbox3_GotFocus(sender As Object, e As EventArgs) Handles alignGB.GotFocus, otherGB.GotFocus
        If IsLoaded Then
            GB4 = True
            otherGB.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Keys are matched in four tiers. Shift+S, Shift+V and Shift+A always work. The keys 1 to 4
    ''' pick a group. Plain arrows and letters act only inside the active group. Keys still
    ''' unhandled fall to the global shortcuts and then to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        Dim handled As Boolean

        ' keyData carries the modifiers, so Shift+S is a different value from a plain S. A plain S
        ' therefore reaches the GB4 branch instead.
        If keyData = (Keys.Shift Or Keys.S) Then
            selInitialRNGButton.PerformClick()
            handled = True
        ElseIf keyData = (Keys.Shift Or Keys.V) Then
            updateFromSelectionButton.PerformClick()
            handled = True
        ElseIf keyData = (Keys.Shift Or Keys.A) Then
            addToSelMemoryButton.PerformClick()
            handled = True
        ElseIf keyData = Keys.D1 OrElse keyData = Keys.NumPad1 Then
            GB1 = True
            moveGB.Focus()
            handled = True
            ' Pressing "2" or "NumPad2"
        ElseIf keyData = Keys.D2 OrElse keyData = Keys.NumPad2 Then
            GB2 = True
            GB1 = False
            GB3 = False
            GB4 = False
            resizeGB.Focus()
            handled = True
            ' Pressing "3" or "NumPad3"
        ElseIf keyData = Keys.D3 OrElse keyData = Keys.NumPad3 Then
            GB2 = False
            GB1 = False
            GB3 = True
            GB4 = False
            alignGB.Focus()
            handled = True
            ' Pressing "4" or "NumPad4"
        ElseIf keyData = Keys.D4 OrElse keyData = Keys.NumPad4 Then
            GB2 = False
            GB1 = False
            GB3 = False
            GB4 = True
            otherGB.Focus()
            handled = True
        Else
            ' Within the move group, arrows call the one-step buttons and R or C opens the
            ' custom-offset dialogs. For example, with GB1 set, Left writes "-1" into cOffBox.
            If GB1 Then
                If keyData = Keys.Up Then
                    moveRowUpButton.PerformClick()
                    handled = True
                    ' Pressing "Down Arrow" 
                ElseIf keyData = Keys.Down Then
                    moveRowDownButton.PerformClick()
                    handled = True
                    ' Pressing "Right Arrow" 
                ElseIf keyData = Keys.Right Then
                    moveColRightButton.PerformClick()
                    handled = True
                    ' Pressing "Left Arrow" 
                ElseIf keyData = Keys.Left Then
                    moveColLeftButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.R Then
                    moveRowCustomButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.C Then
                    moveColCustomButton.PerformClick()
                    handled = True
                End If

            ElseIf GB2 Then
                ' In the resize group, Up shrinks and Down grows the row count. Shift+R and
                ' Shift+C pick entire rows or columns; these are matched separately from plain R
                ' and C.
                If keyData = Keys.Up Then
                    resizeRowRemoveButton.PerformClick()
                    handled = True
                    ' Pressing "Down Arrow" 
                ElseIf keyData = Keys.Down Then
                    resizeRowAddButton.PerformClick()
                    handled = True
                    ' Pressing "Right Arrow" 
                ElseIf keyData = Keys.Right Then
                    resizeColAddButton.PerformClick()
                    handled = True
                    ' Pressing "Left Arrow" 
                ElseIf keyData = Keys.Left Then
                    resizeColRemoveButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.R Then
                    resizeRowCustomButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.C Then
                    resizeColCustomButton.PerformClick()
                    handled = True
                ElseIf keyData = (Keys.Shift Or Keys.R) Then
                    resizeEntireRowButton.PerformClick()
                    handled = True
                ElseIf keyData = (Keys.Shift Or Keys.C) Then
                    resizeEntireColButton.PerformClick()
                    handled = True
                End If

            ElseIf GB3 Then
                ' C is mapped to the button whose tooltip speaks of start and end columns, and R
                ' to the one about rows.
                If keyData = Keys.C Then
                    keepRowRefsButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.R Then
                    keepColRefsButton.PerformClick()
                    handled = True
                End If

            ElseIf GB4 Then
                ' Each letter clicks one filter button in the "other" group. Every filter replaces
                ' CurRng with its result.
                If keyData = Keys.T Then
                    transposeButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.V Then
                    visibleCellsOnlyButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.B Then
                    blanksButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.N Then
                    NonBlanksButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.S Then
                    ValuesOnlyButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.A Then
                    FormulasOnlyButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.I Then
                    NonVisibleCellsOnlyButton.PerformClick()
                    handled = True
                End If
            End If

            ' Only keys that no group claimed get here. Shortcuts such as Shift+G therefore also
            ' work while a group is active, unless that group maps the same key.
            If Not handled Then
                ' Escape clicks Close but leaves handled False, so the key then also goes to the
                ' base ProcessCmdKey below.
                If keyData = Keys.Escape Then
                    CloseButton.PerformClick()
                End If

                If keyData = (Keys.Shift Or Keys.G) Then
                    GoToWSButton.PerformClick()
                    handled = True
                ElseIf keyData = (Keys.Shift Or Keys.H) Then
                    ExplainButton.PerformClick()
                    handled = True
                ElseIf keyData = (Keys.Shift Or Keys.X) Then
                    ShowShortcutsButton.PerformClick()
                    handled = True
                ElseIf keyData = Keys.Tab AndAlso CloseButton.Focused Then
                    Me.SelectNextControl(CloseButton, True, True, True, True)
                    handled = True
                Else
                    ' Any other key gets the default form processing, such as Tab navigation and
                    ' button mnemonics.
                    handled = MyBase.ProcessCmdKey(msg, keyData)
                End If
            End If

        End If
        Return handled
    End Function
    ''' <summary>
    ''' Adds 5 pixels to the form height every time this button's size changes.
    ''' </summary>
    Private Sub addToSelMemoryButton_SizeChanged(sender As Object, e As EventArgs) Handles addToSelMemoryButton.SizeChanged
        Me.Height += 5
    End Sub
    ''' <summary>
    ''' Releases everything the form set up: tooltips, range references, the paint handlers added in
    ''' LoadingStuff, and the Excel events. RequestClose is raised last, so the host closes the
    ''' panel only after cleanup.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DisposeAllToolTips(controlTooltips)
        aApp = Nothing
        CurRng = Nothing
        iRng = Nothing
        RemoveHandler alignGB.Paint, AddressOf GroupBox_Paint
        RemoveHandler resizeGB.Paint, AddressOf GroupBox_Paint
        RemoveHandler moveGB.Paint, AddressOf GroupBox_Paint
        RemoveHandler otherGB.Paint, AddressOf GroupBox_Paint
        DetachEvents()
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' Builds the non-blank selection by joining constant cells and formula cells. Address strings
    ''' from both sets are sorted with CompareCellAddresses, then turned back into one range on the
    ''' active sheet. If neither set has any cells, a warning is shown and the old CurRng is
    ''' selected again.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles NonBlanksButton.Click
        Dim RangeToModify As Excel.Range = CurRng
        Dim UsableRng As Excel.Range = Nothing
        Dim RangeString As New List(Of String)
        Dim CR1 As Excel.Range = Nothing
        Dim CR2 As Excel.Range = Nothing
        Try
            ' Either helper may return Nothing when its kind of cell is missing; each result is
            ' checked before use.
            CR1 = TryConstantCells(RangeToModify)
            CR2 = TryFormulaCells(RangeToModify)
            If CR1 IsNot Nothing Then
                PopList(CR1, RangeString, False)
            End If
            If CR2 IsNot Nothing Then
                For Each cell As Object In CR2.Areas
                    RangeString.Add(cell.address(0, 0))
                Next
            End If
            ' Sorting puts the constant and formula areas in a single address order before the
            ' range is built, since they were collected separately.
            RangeString.Sort(Function(a As String, b As String) CompareCellAddresses(a, b))

            If RangeString.Any Then
                CurRng = FromRngAddressListToRange(RangeString, Globals.ThisAddIn.Application.ActiveSheet)
            Else
                ShowWarningBox("No non-blank cells found.", "No Cells Found", Nothing)
            End If
            ' Runs on both paths: it selects the new range, or the unchanged CurRng after the
            ' warning.
            CurRng.Select()
        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(UsableRng)
            ReleaseComObjects(CR1)
            ReleaseComObjects(CR2)
            ' Leaves the "other" group focused and active regardless of the outcome, so its letter
            ' shortcuts keep working.
            otherGB.Focus()
            GB1 = False
            GB2 = False
            GB3 = False
            GB4 = True
        End Try
    End Sub
    ''' <summary>
    ''' ChangeFocusToWS does the work; the button is also reached through Shift+G.
    ''' </summary>
    Private Sub GoToWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocusToWS()
    End Sub
    ''' <summary>
    ''' Toggles the shortcut labels. disposeTimer is passed along so the labels can be removed
    ''' automatically.
    ''' </summary>
    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub
    ''' <summary>
    ''' Fires once per start: it removes the shortcut labels, clears the visible flag so the next
    ''' Shift+X shows them again, and stops itself.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub
    ''' <summary>
    ''' Sets up two separate layers. controlTooltipsText holds the short key labels shown on demand.
    ''' mainToolTip holds hover descriptions, with each text broken at a word boundary near 60
    ''' characters.
    ''' </summary>
    Private Sub InitializeTooltips()
        AddTooltip(selInitialRNGButton, "Shift+S", controlTooltipsText)
        AddTooltip(updateFromSelectionButton, "Shift+V", controlTooltipsText)
        AddTooltip(addToSelMemoryButton, "Shift+A", controlTooltipsText)

        AddTooltip(moveGB, "1 - Activate shortcuts within the box.", controlTooltipsText)
        AddTooltip(resizeGB, "2 - Activate shortcuts within the box.", controlTooltipsText)
        AddTooltip(alignGB, "3 - Activate shortcuts within the box.", controlTooltipsText)
        AddTooltip(otherGB, "4 - Activate shortcuts within the box.", controlTooltipsText)

        AddTooltip(moveRowUpButton, "Up", controlTooltipsText)
        AddTooltip(moveRowDownButton, "Down", controlTooltipsText)
        AddTooltip(moveColRightButton, "Right", controlTooltipsText)
        AddTooltip(moveColLeftButton, "Left", controlTooltipsText)
        AddTooltip(moveRowCustomButton, "R", controlTooltipsText)
        AddTooltip(moveColCustomButton, "C", controlTooltipsText)

        AddTooltip(resizeRowRemoveButton, "Up", controlTooltipsText)
        AddTooltip(resizeRowAddButton, "Down", controlTooltipsText)
        AddTooltip(resizeColAddButton, "Right", controlTooltipsText)
        AddTooltip(resizeColRemoveButton, "Left", controlTooltipsText)
        AddTooltip(resizeRowCustomButton, "R", controlTooltipsText)
        AddTooltip(resizeColCustomButton, "C", controlTooltipsText)
        AddTooltip(resizeEntireRowButton, "Shift+R", controlTooltipsText)
        AddTooltip(resizeEntireColButton, "Shift+C", controlTooltipsText)

        AddTooltip(keepRowRefsButton, "C", controlTooltipsText)
        AddTooltip(keepColRefsButton, "R", controlTooltipsText)

        AddTooltip(transposeButton, "T", controlTooltipsText)
        AddTooltip(visibleCellsOnlyButton, "V", controlTooltipsText)
        AddTooltip(NonVisibleCellsOnlyButton, "I", controlTooltipsText)
        AddTooltip(FormulasOnlyButton, "A", controlTooltipsText)
        AddTooltip(ValuesOnlyButton, "S", controlTooltipsText)
        AddTooltip(blanksButton, "B", controlTooltipsText)
        AddTooltip(NonBlanksButton, "N", controlTooltipsText)

        AddTooltip(CloseButton, "ESC", controlTooltipsText)

        ' The descriptions match the key handling in ProcessCmdKey. For example,
        ' resizeRowRemoveButton is labelled "Up" and shrinks the selection.
        mainToolTip.SetToolTip(selInitialRNGButton, InsertLineBreakAtNearestWord("Select initial range.", 60))
        mainToolTip.SetToolTip(updateFromSelectionButton, InsertLineBreakAtNearestWord("Set current selection as initial range.", 60))
        mainToolTip.SetToolTip(addToSelMemoryButton, InsertLineBreakAtNearestWord("Add current selection as reference to 'Selection Memory'.", 60))

        mainToolTip.SetToolTip(moveRowUpButton, InsertLineBreakAtNearestWord("Move selection up by one row.", 60))
        mainToolTip.SetToolTip(moveRowDownButton, InsertLineBreakAtNearestWord("Move selection down by one row.", 60))
        mainToolTip.SetToolTip(moveRowCustomButton, InsertLineBreakAtNearestWord($"Move selection up or down by a custom number of rows.{TwoLines()}Note: Use a negative number to move selection up.", 60))
        mainToolTip.SetToolTip(moveColLeftButton, InsertLineBreakAtNearestWord("Move selection left by one column.", 60))
        mainToolTip.SetToolTip(moveColRightButton, InsertLineBreakAtNearestWord("Move selection right by one column.", 60))
        mainToolTip.SetToolTip(moveColCustomButton, InsertLineBreakAtNearestWord($"Move selection right or left by a custom number of columns.{TwoLines()}Note: Use a negative number to move selection left.", 60))

        mainToolTip.SetToolTip(resizeRowRemoveButton, InsertLineBreakAtNearestWord("Reduce selection by one row.", 60))
        mainToolTip.SetToolTip(resizeRowAddButton, InsertLineBreakAtNearestWord("Extend selection by one row.", 60))
        mainToolTip.SetToolTip(resizeRowCustomButton, InsertLineBreakAtNearestWord($"Extend or reduce selection by a custom number of rows.{TwoLines()}Note: Use a negative number to reduce selection.", 60))
        mainToolTip.SetToolTip(resizeEntireRowButton, InsertLineBreakAtNearestWord("Select entire row for each range.", 60))
        mainToolTip.SetToolTip(resizeColRemoveButton, InsertLineBreakAtNearestWord("Reduce selection by one column.", 60))
        mainToolTip.SetToolTip(resizeColAddButton, InsertLineBreakAtNearestWord("Extend selection by one column.", 60))
        mainToolTip.SetToolTip(resizeColCustomButton, InsertLineBreakAtNearestWord($"Extend or reduce selection by a custom number of columns.{TwoLines()}Note: Use a negative number to decrease selection.", 60))
        mainToolTip.SetToolTip(resizeEntireColButton, InsertLineBreakAtNearestWord("Select entire column for each range.", 60))

        mainToolTip.SetToolTip(keepRowRefsButton, InsertLineBreakAtNearestWord($"Apply start and end column from the first range in the selection to all selected ranges.{TwoLines()}Tip: When formating 'Subtotal' rows in a financial schedule, select the exact range only for the first 'Subtotal' row. Then hold the 'Ctrl' key and add the other 'Subtotal' rows by selecting one cell within each row.", 60))
        mainToolTip.SetToolTip(keepColRefsButton, InsertLineBreakAtNearestWord($"Apply start and end row from the first range in the selection to all selected ranges.{TwoLines()}Tip: When highlighting 'Total' columns in a financial schedule, select the exact range only for the first 'Total' column. Then hold the 'Ctrl' key and add the other 'Total' columns by selecting one cell within each column.", 60))

        mainToolTip.SetToolTip(transposeButton, InsertLineBreakAtNearestWord("Flip rows and columns of each range in the selection.", 60))
        mainToolTip.SetToolTip(visibleCellsOnlyButton, InsertLineBreakAtNearestWord("Select only visible cells.", 60))
        mainToolTip.SetToolTip(NonVisibleCellsOnlyButton, InsertLineBreakAtNearestWord("Select only currently not visible cells.", 60))
        mainToolTip.SetToolTip(FormulasOnlyButton, InsertLineBreakAtNearestWord("Select only cells with formulas.", 60))
        mainToolTip.SetToolTip(ValuesOnlyButton, InsertLineBreakAtNearestWord("Select only cells with values/constants.", 60))
        mainToolTip.SetToolTip(NonBlanksButton, InsertLineBreakAtNearestWord("Select only non-blank cells.", 60))
        mainToolTip.SetToolTip(blanksButton, InsertLineBreakAtNearestWord("Select only blank cells.", 60))

        ' These four texts come from shared add-in properties, so they read the same on other
        ' forms.
        mainToolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        mainToolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        mainToolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        mainToolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ConfigureTooltips(mainToolTip)
    End Sub
    ''' <summary>
    ''' Shortcut labels are placed in screen terms, so they are moved whenever the form moves or is
    ''' resized.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteModifySelect()
    End Sub
    ''' <summary>
    ''' Collects the hidden cells of every area in CurRng and selects them together. Areas where
    ''' every cell is hidden go into CellList whole. For mixed areas, only the cells outside the
    ''' visible sub-areas go to AddToRangeList.
    ''' </summary>
    Private Sub Button1_Click_2(sender As Object, e As EventArgs) Handles NonVisibleCellsOnlyButton.Click
        Try
            Dim ws As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
            Dim CellList As New List(Of Excel.Range)
            ' Each area is handled on its own, so a multi-area selection yields one combined list
            ' of hidden cells.
            For Each area As Excel.Range In CurRng.Areas
                Dim rng As Excel.Range = area
                Dim VisSub As Excel.Range = Nothing

                ' A single cell is judged by row height and column width: a value of 0 means its
                ' row or column is hidden. SpecialCells is not used for it.
                If rng.Cells.Count = 1 Then
                    ' A zero row height or column width means the cell is hidden. Either way
                    ' VisSub stays Nothing, so the array step below is skipped for single cells.
                    If rng.RowHeight = 0 OrElse rng.ColumnWidth = 0 Then
                        CellList.Add(rng)
                    Else
                        VisSub = Nothing
                    End If
                Else
                    ' Use SpecialCells if there are multiple cells in the area
                    Try
                        ' SpecialCells throws when an area has no visible cells. The catch then
                        ' adds the whole area, because all of it is hidden.
                        VisSub = rng.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
                    Catch ex As Exception
                        VisSub = Nothing
                        CellList.Add(rng)
                    End Try
                End If

                ' The array is indexed from the area's top-left corner. For example, in area B2:D5
                ' (start row 2, column 2), a visible sub-area B4:D5 marks rows 2 to 3 and columns
                ' 0 to 2 of tempm.
                If VisSub IsNot Nothing Then
                    ' Create a 2D boolean array based on the range of the area
                    Dim tempm As Boolean(,) = CreateBooleanArray(rng)

                    ' Mark visible cells in the array as False
                    Dim areaIndex = 0
                    ' Absolute sheet positions are turned into array indices by subtracting these
                    ' starting values.
                    Dim startColumn = rng.Column
                    Dim startRow = rng.Row

                    ' Visible cells may come back as several areas, such as rows split by a hidden
                    ' row; each one is marked.
                    For Each VisArea As Excel.Range In VisSub.Areas
                        Dim startVRow = VisArea.Row - startRow
                        Dim startVColumn = VisArea.Column - startColumn
                        Dim endVRow = startVRow + VisArea.Rows.Count - 1
                        Dim endVColumn = startVColumn + VisArea.Columns.Count - 1
                        For r = startVRow To endVRow
                            For c = startVColumn To endVColumn
                                tempm(r, c) = False
                            Next
                        Next
                    Next
                    ' The flag True is passed together with the marked array, and the cells found
                    ' are added to CellList for the current area.
                    AddToRangeList(True, tempm, ws, rng, CellList, areaIndex)
                    ReleaseComObjects(rng)
                End If
            Next
            ' An empty list means every cell is visible. CurRng is then left unchanged and only a
            ' warning is shown.
            If CellList.Any Then
                Dim SelResults As Excel.Range = CombineRanges(Globals.ThisAddIn.Application, CellList, Nothing, Nothing)
                CurRng = SelResults
                SelectRange2(CurRng)
                ReleaseRangeList(CellList)
            Else
                ShowWarningBox("No non-visible cells found in the selected/used range.", "No Cells Found", Nothing)
            End If
        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the other SpecialCells filters, using cells that contain formulas. On
    ''' failure CurRng is left unchanged.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles FormulasOnlyButton.Click
        Dim VisRem As Excel.Range = Nothing
        Try
            VisRem = CurRng.SpecialCells(Excel.XlCellType.xlCellTypeFormulas)
            CurRng = VisRem
            CurRng.Select()
        Catch ex As Exception
            ShowWarningBox("No cells with formulas found in the selected/used range.", "No Cells Found", Nothing)
        Finally
            otherGB.Focus()
        End Try
    End Sub
    ''' <summary>
    ''' Keeps only constant cells (typed values). If none are found, SpecialCells throws and only
    ''' the warning is shown.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles ValuesOnlyButton.Click
        Dim VisRem As Excel.Range = Nothing
        Try
            VisRem = CurRng.SpecialCells(Excel.XlCellType.xlCellTypeConstants)
            CurRng = VisRem
            CurRng.Select()
        Catch ex As Exception
            ShowWarningBox("No cells with values found in the selected/used range.", "No Cells Found", Nothing)
        Finally
            otherGB.Focus()
        End Try
    End Sub
End Class
