Option Compare Text

Imports Microsoft.Office.Interop.Excel


''' <summary>
''' Panel that groups pre-sorted data such as an account mapping. In rows mode every column of the
''' input range but the last is a hierarchy level, the highest on the left, and every row an item;
''' columns mode is the same turned by ninety degrees. Where a level's value changes from the item
''' before, a summarizing row (or column) holding that value is inserted above (left of) the group,
''' and the group is outlined under it.
''' </summary>
Public Class AddSimilarItems : Implements Ribbon1.ICloseRequestable

    ' REQUIRED for making the usercontrol (macro) closeable
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose

    Public awb As Workbook = Nothing
    Dim inputRng As Range = Nothing

    '_____Tooltip Variables_____
    Dim controlTooltips As New Dictionary(Of Control, ToolTip)()
    Dim controlTooltipsText As New Dictionary(Of Control, String)()
    Dim tooltipsVisible As Boolean = False
    Dim toolTip As New ToolTip()
    '____________________________

    Public Sub New(ByVal RangeInput As Range)

        ' This call is required by the designer.
        InitializeComponent()

        ' Only the first area is used, as the ribbon checks only that one.
        inputRng = RangeInput.Areas(1)

    End Sub

    Private Sub AddSimilarItems_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        awb = Globals.ThisAddIn.Application.ActiveWorkbook

        TextBox1.Text = String.Format("'{0}'!{1}", inputRng.Worksheet.Name, inputRng.Address(0, 0))
        ' A range wider than tall lists its items left to right.
        ColumnsRadio.Checked = inputRng.Columns.Count > inputRng.Rows.Count

        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()
    End Sub

    ''' <summary>
    ''' Value of item i at hierarchy level L, both 1-based, from the input range's Value2 array.
    ''' </summary>
    Private Function LevelValue(data As Object(,), byRows As Boolean, i As Integer, L As Integer) As String
        Return CStr(If(byRows, data(i, L), data(L, i)))
    End Function

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click

        Dim byRows As Boolean = RowsRadio.Checked

        Try
            Dim ws As Worksheet = inputRng.Worksheet
            Dim data As Object(,) = inputRng.Value2
            Dim itemCt As Integer = If(byRows, inputRng.Rows.Count, inputRng.Columns.Count)
            Dim levelCt As Integer = If(byRows, inputRng.Columns.Count, inputRng.Rows.Count) - 1
            ' Sheet row (column) of the first item and sheet column (row) of level 1.
            Dim firstItem As Integer = If(byRows, inputRng.Row, inputRng.Column)
            Dim firstLevel As Integer = If(byRows, inputRng.Column, inputRng.Row)

            ' startLevel(i) is the highest level whose value changes at item i; a change at a
            ' level starts a new group at every deeper level too. levelCt + 1 means no change.
            Dim startLevel(itemCt) As Integer
            For i = 1 To itemCt
                startLevel(i) = levelCt + 1
                For L = 1 To levelCt
                    If i = 1 OrElse LevelValue(data, byRows, i, L) <> LevelValue(data, byRows, i - 1, L) Then
                        startLevel(i) = L
                        Exit For
                    End If
                Next
            Next

            OptimizedMode(True)

            ' Bottom-up, so an insertion never moves the items still to be handled. At each item
            ' the deepest summary goes in first and the highest ends up on top.
            Dim addedCt As Integer = 0
            For i = itemCt To 1 Step -1
                For L = levelCt To startLevel(i) Step -1
                    If byRows Then
                        ws.Cells(firstItem + i - 1, 1).EntireRow.Insert(XlInsertShiftDirection.xlShiftDown)
                        ws.Cells(firstItem + i - 1, firstLevel + L - 1).Value2 = data(i, L)
                    Else
                        ws.Cells(1, firstItem + i - 1).EntireColumn.Insert(XlInsertShiftDirection.xlShiftToRight)
                        ws.Cells(firstLevel + L - 1, firstItem + i - 1).Value2 = data(L, i)
                    End If
                    addedCt += 1
                Next
            Next

            ' The resulting lines, top to bottom: the level of each summary, 0 for an item.
            Dim layout As New List(Of Integer)
            For i = 1 To itemCt
                For L = startLevel(i) To levelCt
                    layout.Add(L)
                Next
                layout.Add(0)
            Next

            ' Each summary's group runs to the next summary of the same or a higher level.
            If byRows Then ws.Outline.SummaryRow = XlSummaryRow.xlSummaryAbove Else ws.Outline.SummaryColumn = XlSummaryColumn.xlSummaryOnLeft
            For p = 0 To layout.Count - 1
                If layout(p) > 0 Then
                    Dim q As Integer = p + 1
                    While q < layout.Count AndAlso (layout(q) = 0 OrElse layout(q) > layout(p))
                        q += 1
                    End While
                    If byRows Then
                        ws.Cells(firstItem + p + 1, 1).Resize(q - p - 1, 1).EntireRow.Group()
                    Else
                        ws.Cells(1, firstItem + p + 1).Resize(1, q - p - 1).EntireColumn.Group()
                    End If
                End If
            Next

            OptimizedMode(False)

            ' The grouped data starts where the input range started, before any insertion.
            SelectRange2(If(byRows, ws.Cells(firstItem, firstLevel).Resize(layout.Count, levelCt + 1),
                                    ws.Cells(firstLevel, firstItem).Resize(levelCt + 1, layout.Count)))
            ShowCompletedMessageBox("Completed! " & addedCt & " summarizing " & If(byRows, "row", "column") & singularPluralFlag(addedCt) &
                                    " " & haveHasFlag(addedCt) & " been added.", "Completed")

        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        End Try

        ' The input range has been turned into groups, so the panel closes.
        Me.CloseButton.PerformClick()

    End Sub

    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click
        SelectRange2(inputRng)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As Keys) As Boolean

        If keyData = Keys.D1 OrElse keyData = Keys.NumPad1 Then
            Me.RowsRadio.Checked = True
        ElseIf keyData = Keys.D2 OrElse keyData = Keys.NumPad2 Then
            Me.ColumnsRadio.Checked = True
        ElseIf keyData = Keys.Enter Then
            Me.StartButton.PerformClick()
        ElseIf keyData = Keys.Escape Then
            Me.CloseButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.G) Then
            Me.GoToWSButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.H) Then
            Me.ExplainButton.PerformClick()
        ElseIf keyData = (Keys.Shift Or Keys.X) Then
            Me.ShowShortcutsButton.PerformClick()
        ElseIf keyData = Keys.Tab AndAlso Me.CloseButton.Focused Then
            ' Tab from CloseButton wraps around to the first tab stop.
            Me.SelectNextControl(Me.CloseButton, True, True, True, True)
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
        Return True
    End Function

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Tooltips are disposed before raising RequestClose, so none outlive the panel.
        DisposeAllToolTips(controlTooltips)
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocusToWS()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' Visible shortcut tooltips are removed after 15 seconds.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer() With {.Interval = 15000}

    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

    Private Sub InitializeTooltips()

        AddTooltip(RowsRadio, "1", controlTooltipsText)
        AddTooltip(ColumnsRadio, "2", controlTooltipsText)
        AddTooltip(StartButton, "Enter", controlTooltipsText)
        AddTooltip(CloseButton, "ESC", controlTooltipsText)

        toolTip.SetToolTip(TextBox1, InsertLineBreakAtNearestWord("Click to select the input range.", 60))
        toolTip.SetToolTip(RowsRadio, InsertLineBreakAtNearestWord("Each row is an item and each column but the last a hierarchy level, the highest on the left. Summarizing rows are added above each group.", 60))
        toolTip.SetToolTip(ColumnsRadio, InsertLineBreakAtNearestWord("Each column is an item and each row but the last a hierarchy level, the highest on top. Summarizing columns are added left of each group.", 60))
        toolTip.SetToolTip(StartButton, InsertLineBreakAtNearestWord("Group the data." & TwoLines() &
                                                                     "Note: The operation changes the worksheet and cannot be undone.", 60))

        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ConfigureTooltips(toolTip)

    End Sub

    Private Sub AddSimilarItems_Move(sender As Object, e As EventArgs) Handles Me.Move, Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteGroupData()
    End Sub

End Class
