Option Compare Text

Imports Microsoft.Office.Interop

''' <summary>
''' Copies the colors of one series (fill, line and the fill of each point) and pastes them onto
''' the checked series. The copied colors are kept when another chart is taken up with
''' updateFromSelection, so they can be pasted onto other charts too.
''' </summary>
Public Class ChartColorPainter
    ''' <summary>
    ''' The chart whose series fill both lists; LoadChart replaces it, while the copied colors below
    ''' stay as they are.
    ''' </summary>
    Private aCht As Excel.Chart = Nothing
    ''' <summary>
    ''' RGB values read from ForeColor.RGB on Copy; each Copy overwrites them.
    ''' </summary>
    Private copiedFill As Integer
    Private copiedLine As Integer
    ''' <summary>
    ''' Fill color of each point of the copied series, first point first.
    ''' </summary>
    Private copiedPoints As New List(Of Integer)

    ''' <summary>
    ''' Any exception from loading the chart or setting up the buttons shows the error and closes
    ''' the form.
    ''' </summary>
    Private Sub ChartColorPainter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadChart()
            ExplainButtonImage(ExplainButton)
            WSButtonImage(GoToWSButton)
            KeyBoardButtonImage(ShowShortcutsButton)
            InitializeTooltips()
        Catch ex As Exception
            GeneralErrorBox(ex)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Lists the series of the active chart in both lists.
    ''' </summary>
    Private Sub LoadChart()
        ' Both lists are cleared and refilled in SeriesCollection order, so list index n is series
        ' n + 1 in aCht; Copy and Paste rely on this, and series with the same name stay apart by
        ' index.
        aCht = Globals.ThisAddIn.Application.ActiveChart
        ComboBox1.Items.Clear()
        CheckedListBox1.Items.Clear()
        For i As Integer = 1 To aCht.SeriesCollection.Count
            Dim ser As Excel.Series = aCht.SeriesCollection(i)
            ComboBox1.Items.Add(ser.Name)
            CheckedListBox1.Items.Add(ser.Name)
        Next
        ' The first series is preselected as the copy source.
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub updateFromSelection_Click(sender As Object, e As EventArgs) Handles updateFromSelection.Click
        Try
            ' Only a chart selection reloads; otherwise aCht and both lists stay as they were.
            If CheckSelectionType() = "ChartObject" Then
                LoadChart()
            Else
                ShowWarningBox("Select a chart.", "Invalid Selection", Nothing)
            End If
        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ' Focus returns to the form in every case, so the keys in ProcessCmdKey work again.
            Me.Focus()
        End Try
    End Sub

    Private Sub CopyButton_Click(sender As Object, e As EventArgs) Handles CopyButton.Click
        Try
            ' ComboBox1's 0-based index maps to the 1-based SeriesCollection.
            Dim ser As Excel.Series = aCht.SeriesCollection(ComboBox1.SelectedIndex + 1)
            copiedFill = ser.Format.Fill.ForeColor.RGB
            copiedLine = ser.Format.Line.ForeColor.RGB
            ' The list is cleared first, so copiedPoints holds exactly one color per point of the
            ' newest copied series.
            copiedPoints.Clear()
            For p As Integer = 1 To ser.Points.Count
                copiedPoints.Add(ser.Points(p).Format.Fill.ForeColor.RGB)
            Next
            ' Paste stays disabled until something has been copied.
            PasteButton.Enabled = True
        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try
    End Sub

    Private Sub PasteButton_Click(sender As Object, e As EventArgs) Handles PasteButton.Click
        Try
            Dim seriesCt As Integer = 0
            ' Checked indices are 0-based like the list, hence idx + 1; with nothing checked the
            ' loop does not run and the message reports 0 series.
            For Each idx As Integer In CheckedListBox1.CheckedIndices
                Dim ser As Excel.Series = aCht.SeriesCollection(idx + 1)
                ser.Format.Fill.ForeColor.RGB = copiedFill
                ser.Format.Line.ForeColor.RGB = copiedLine
                ' Points beyond the copied series' last point keep the series color.
                For p As Integer = 1 To Math.Min(ser.Points.Count, copiedPoints.Count)
                    ser.Points(p).Format.Fill.ForeColor.RGB = copiedPoints(p - 1)
                Next
                seriesCt += 1
            Next
            ' seriesCt counts the checked series that were painted.
            ShowCompletedMessageBox($"Completed! The colors of {seriesCt} series {haveHasFlag(seriesCt)} been pasted.", "Completed", Me.Handle)
        Catch ex As Exception
            GeneralErrorBox(ex)
        End Try
    End Sub

    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each handled combination returns True, so the key goes no further; any other key goes to the
    ''' base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = (Keys.Shift Or Keys.D1) OrElse keyData = (Keys.Shift Or Keys.NumPad1) Then
            ComboBox1.Focus()
            ' Opening the drop-down lets the series be picked with the arrow keys at once.
            ComboBox1.DroppedDown = True
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.D2) OrElse keyData = (Keys.Shift Or Keys.NumPad2) Then
            CheckedListBox1.Focus()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.C) Then
            CopyButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.V) Then
            ' Shift+V takes up the chart selected on the sheet.
            updateFromSelection.PerformClick()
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
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    'TOOLTIPS
    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    Private controlTooltipsText As New Dictionary(Of Control, String)
    Private tooltipsVisible As Boolean = False
    Private toolTip As New ToolTip()

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ' The timer is passed along so the shortcut tooltips can be timed out after being shown.
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' Shortcut tooltips are removed 15 s after being shown.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000}

    ''' <summary>
    ''' Disposing the tooltips and clearing the flag lets the next press show them again; stopping
    ''' the timer makes it fire once per showing.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

    Private Sub InitializeTooltips()
        ' The key texts here must match the combinations handled in ProcessCmdKey.
        AddTooltip(ComboBox1, "Shift+1", controlTooltipsText)
        AddTooltip(CheckedListBox1, "Shift+2", controlTooltipsText)
        AddTooltip(updateFromSelection, "Shift+V", controlTooltipsText)
        AddTooltip(CopyButton, "Shift+C", controlTooltipsText)
        AddTooltip(PasteButton, "Enter", controlTooltipsText)
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)

        ' Each text is wrapped at about 60 characters by InsertLineBreakAtNearestWord.
        toolTip.SetToolTip(ComboBox1, InsertLineBreakAtNearestWord("Series whose colors are copied.", 60))
        toolTip.SetToolTip(CheckedListBox1, InsertLineBreakAtNearestWord("Series the copied colors are pasted onto.", 60))
        toolTip.SetToolTip(updateFromSelection, InsertLineBreakAtNearestWord($"List the series of the selected chart.{TwoLines()}Tip: Copy first, then select another chart to paste the colors there.", 60))
        toolTip.SetToolTip(CopyButton, InsertLineBreakAtNearestWord("Copy the fill, line and point colors of the series.", 60))
        toolTip.SetToolTip(PasteButton, InsertLineBreakAtNearestWord("Paste the copied colors onto the checked series.", 60))
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))
        ConfigureTooltips(toolTip)
    End Sub

    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        ' Visible shortcut tooltips are placed again when the form moves, so they stay beside
        ' their controls.
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' The same repositioning runs on resize.
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocustoWS_WindowsForm()
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteCopyColors()
    End Sub

End Class
