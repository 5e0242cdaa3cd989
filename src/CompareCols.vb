Option Compare Text

Imports Microsoft.Office.Interop.Excel


''' <summary>
''' Panel that lists the items of column A missing in column B and those of column B missing in
''' column A. rngList and the ListView1 items are kept index-aligned: item i lists the cell
''' rngList(i). Selecting items selects their cells; Insert adds the selected items to the column
''' that lacks them.
''' </summary>
Public Class CompareCols : Implements Ribbon1.ICloseRequestable

    ' REQUIRED for making the usercontrol (macro) closeable
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose

    Public awb As Workbook = Nothing
    Dim rngA As Range = Nothing
    Dim rngB As Range = Nothing
    Dim rngList As New List(Of Range)

    Dim selectionTimer1 As New Timer

    '_____Tooltip Variables_____
    Dim controlTooltips As New Dictionary(Of Control, ToolTip)()
    Dim controlTooltipsText As New Dictionary(Of Control, String)()
    Dim tooltipsVisible As Boolean = False
    Dim toolTip As New ToolTip()
    '____________________________

    Public Sub New(range1 As Range, range2 As Range)

        ' This call is required by the designer.
        InitializeComponent()

        rngA = range1
        rngB = range2

    End Sub

    Private Sub CompareCols_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        awb = Globals.ThisAddIn.Application.ActiveWorkbook

        LoadItems()

        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()

        AddHandler selectionTimer1.Tick, AddressOf OnSelectionTimerTick1
        ' Debounce: only the last list selection change within 50 ms selects the Excel range.
        selectionTimer1.Interval = 50
    End Sub

    Private Function CellText(value As Object) As String
        Return If(value Is Nothing, "", value.ToString().Trim())
    End Function

    Private Sub LoadItems()
        Label1.Text = String.Format("Column A: '{0}'!{1}", rngA.Worksheet.Name, rngA.Address(0, 0)) & System.Environment.NewLine &
                      String.Format("Column B: '{0}'!{1}", rngB.Worksheet.Name, rngB.Address(0, 0))
        ListView1.Items.Clear()
        rngList.Clear()
        AddMissing(rngA, rngB, "Column B")
        AddMissing(rngB, rngA, "Column A")
    End Sub

    ''' <summary>
    ''' Lists every non-empty cell of src whose text (trimmed, case ignored) no cell of trg holds.
    ''' Both ranges are single columns; only their first column is read.
    ''' </summary>
    Private Sub AddMissing(src As Range, trg As Range, trgName As String)
        Dim trgItems As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim trgVals = GetValuesArrayFromArea(trg, False)
        For r As Integer = 0 To trgVals.GetLength(0) - 1
            trgItems.Add(CellText(trgVals(r, 0)))
        Next

        Dim srcVals = GetValuesArrayFromArea(src, False)
        For r As Integer = 0 To srcVals.GetLength(0) - 1
            Dim t As String = CellText(srcVals(r, 0))
            If t <> "" AndAlso Not trgItems.Contains(t) Then
                Dim cell As Range = src.Cells(r + 1, 1)
                Dim newitem As New ListViewItem With {.Text = t}
                newitem.SubItems.Add(cell.Address(0, 0))
                newitem.SubItems.Add(trgName)
                ListView1.Items.Add(newitem)
                rngList.Add(cell)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inserts the chosen rows of src (0-based offsets) into trg, each right below the last trg cell
    ''' holding the nearest item above it in src that trg has, or on top of trg when there is none.
    ''' Each goes in as a cell of trg's column, shifting the cells below it down. trg is returned
    ''' grown by the inserted cells, and the function returns the trg offsets the cells went in
    ''' before.
    ''' </summary>
    Private Function InsertMissing(src As Range, ByRef trg As Range, chosen As List(Of Integer)) As List(Of Integer)
        Dim ws As Worksheet = trg.Worksheet
        Dim startRow As Integer = trg.Row
        Dim col As Integer = trg.Column
        Dim rowCt As Integer = trg.Rows.Count
        Dim srcVals = GetValuesArrayFromArea(src, False)
        Dim trgVals = GetValuesArrayFromArea(trg, False)

        Dim inserts As New List(Of Tuple(Of Integer, Object))
        For Each r As Integer In chosen
            Dim pos As Integer = 0
            For k As Integer = r - 1 To 0 Step -1
                Dim hit As Integer = -1
                For t As Integer = trgVals.GetLength(0) - 1 To 0 Step -1
                    If CellText(trgVals(t, 0)) = CellText(srcVals(k, 0)) Then hit = t : Exit For
                Next
                If hit >= 0 AndAlso CellText(srcVals(k, 0)) <> "" Then pos = hit + 1 : Exit For
            Next
            inserts.Add(Tuple.Create(pos, src.Cells(r + 1, 1).Value2))
        Next

        ' Bottom-up, so the positions still to be used stay valid. Items sharing a position go in
        ' last first, which leaves them in src order.
        Dim ordered = inserts.OrderBy(Function(x) x.Item1).ToList()
        For n As Integer = ordered.Count - 1 To 0 Step -1
            ws.Cells(startRow + ordered(n).Item1, col).Insert(XlInsertShiftDirection.xlShiftDown)
            ws.Cells(startRow + ordered(n).Item1, col).Value2 = ordered(n).Item2
        Next

        trg = ws.Cells(startRow, col).Resize(rowCt + ordered.Count, trg.Columns.Count)
        Return ordered.Select(Function(x) x.Item1).ToList()
    End Function

    Private Sub InsertButton_Click(sender As Object, e As EventArgs) Handles InsertButton.Click

        If ListView1.SelectedItems.Count = 0 Then
            ShowWarningBox("Select at least one item.", "Invalid Selection")
            Exit Sub
        End If

        ' The chosen source rows are read before any insertion moves the cells.
        Dim chosenA As New List(Of Integer)
        Dim chosenB As New List(Of Integer)
        For Each idx As Integer In ListView1.SelectedIndices
            If ListView1.Items(idx).SubItems(2).Text = "Column B" Then
                chosenA.Add(rngList(idx).Row - rngA.Row)
            Else
                chosenB.Add(rngList(idx).Row - rngB.Row)
            End If
        Next

        Try
            OptimizedMode(True)
            Dim positions As List(Of Integer) = InsertMissing(rngA, rngB, chosenA)
            ' Rows inserted into column B at or above a chosen B item have moved it down.
            chosenB = chosenB.Select(Function(o) o + positions.Where(Function(p) p <= o).Count()).ToList()
            Dim insertedCt As Integer = positions.Count + InsertMissing(rngB, rngA, chosenB).Count
            OptimizedMode(False)

            LoadItems()
            ShowCompletedMessageBox("Completed! " & insertedCt & " item" & singularPluralFlag(insertedCt) &
                                    " " & haveHasFlag(insertedCt) & " been inserted.", "Completed")
        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
            Me.CloseButton.PerformClick()
        End Try

    End Sub

    Private Sub OnSelectionTimerTick1(sender As Object, e As EventArgs)
        selectionTimer1.Stop()
        SelectExcelRangeFromListView(ListView1, rngList, CloseButton)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        ' Stop followed by Start restarts the 50 ms countdown.
        selectionTimer1.Stop()
        selectionTimer1.Start()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As Keys) As Boolean

        If keyData = Keys.Enter Then
            Me.InsertButton.PerformClick()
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

        AddTooltip(InsertButton, "Enter", controlTooltipsText)
        AddTooltip(CloseButton, "ESC", controlTooltipsText)

        toolTip.SetToolTip(ListView1, InsertLineBreakAtNearestWord("Items of one column missing in the other. Select items to select their cells.", 60))
        toolTip.SetToolTip(InsertButton, InsertLineBreakAtNearestWord("Insert the selected items into the column that lacks them, each in a new row below the nearest item above it that both columns hold." & TwoLines() &
                                                                      "Note: The operation changes the worksheet and cannot be undone.", 60))

        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ConfigureTooltips(toolTip)

    End Sub

    Private Sub CompareCols_Move(sender As Object, e As EventArgs) Handles Me.Move, Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteCompare()
    End Sub

End Class
