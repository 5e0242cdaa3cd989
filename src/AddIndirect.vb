Option Compare Text

Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop

''' <summary>
''' Replaces the references to the chosen sheets in the source formulas with INDIRECT through a
''' cell holding the sheet name. A destination beside the source gives every row its own name
''' cell, one above or below gives every column its own; a second chosen sheet goes one column
''' (or row) further out.
''' </summary>
Public Class AddIndirect
    ''' <summary>
    ''' Key is a sheet name found in the first source cell, value the index of its first
    ''' reference there; the keys are listed in that order.
    ''' </summary>
    Private sheetRefs As Dictionary(Of String, Integer)
    Private sourceRng As Excel.Range
    Private destinationRng As Excel.Range

    Public Sub New(sheetReferences As Dictionary(Of String, Integer), sourceRange As Excel.Range, destinationRange As Excel.Range)
        ' This call is required by the designer.
        InitializeComponent()
        sheetRefs = sheetReferences
        sourceRng = sourceRange
        destinationRng = destinationRange
    End Sub

    Private Sub AddIndirect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each sheetName As String In sheetRefs.Keys
            CheckedListBox1.Items.Add(sheetName, True)
        Next
        TextBox1.Text = destinationRng.Address(0, 0)

        StartButton.Focus()
        StartButton.Select()
        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()
    End Sub

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        If CheckRangeAccess(New Excel.Range() {sourceRng, destinationRng}) = False Then
            ShowWarningBox("The ranges cannot be accessed, possibily they have been moved or deleted. Please restart the tool.", Me.Text, Nothing)
            cancel_Button.PerformClick()
            Exit Sub
        End If

        Try
            OptimizedMode(True)
            Dim ws As Excel.Worksheet = sourceRng.Worksheet
            ' Case1 and Case2: the destination is a column beside the source.
            Dim direction As String = DetermineCase(destinationRng, sourceRng)
            Dim sideways As Boolean = direction = "Case1" OrElse direction = "Case2"
            Dim formulas As Object(,) = GetValuesArrayFromArea(sourceRng, True)
            Dim replacedCt As Integer = 0

            For k As Integer = 0 To CheckedListBox1.CheckedItems.Count - 1
                Dim sheetName As String = CheckedListBox1.CheckedItems(k).ToString()
                ' The sheet quoted ('My Sheet'!) or bare (Jan!), not the end of a longer name,
                ' followed by a cell, a range, whole columns or whole rows.
                Dim pattern As String = "(?<![\w.\]'])(?:'" & Regex.Escape(sheetName.Replace("'", "''")) & "'|" & Regex.Escape(sheetName) & ")!" &
                    "(\$?[A-Z]{1,3}\$?\d+(?::\$?[A-Z]{1,3}\$?\d+)?|\$?[A-Z]{1,3}:\$?[A-Z]{1,3}|\$?\d+:\$?\d+)"

                For i As Integer = 0 To formulas.GetLength(0) - 1
                    For j As Integer = 0 To formulas.GetLength(1) - 1
                        Dim formulaStr As String = CStr(formulas(i, j))
                        If Not formulaStr.StartsWith("=") OrElse Not Regex.IsMatch(formulaStr, pattern, RegexOptions.IgnoreCase) Then Continue For

                        Dim nameCell As Excel.Range
                        If sideways Then
                            nameCell = ws.Cells(sourceRng.Row + i, destinationRng.Column + k)
                        Else
                            nameCell = ws.Cells(destinationRng.Row + k, sourceRng.Column + j)
                        End If
                        ' The apostrophe keeps names such as 2024 or Mar-24 as text.
                        nameCell.Value2 = "'" & sheetName
                        ' Fixed on the name column (or row), so the formulas can be copied along it.
                        Dim nameRef As String = nameCell.Address(RowAbsolute:=Not sideways, ColumnAbsolute:=sideways)
                        ' A quote in the name must be doubled inside the quoted reference: Bob's -> 'Bob''s'!
                        If sheetName.Contains("'") Then nameRef = $"SUBSTITUTE({nameRef},""'"",""''"")"

                        formulas(i, j) = Regex.Replace(formulaStr, pattern,
                            Function(m As Match)
                                replacedCt += 1
                                Return $"INDIRECT(""'""&{nameRef}&""'!{m.Groups(1).Value}"")"
                            End Function, RegexOptions.IgnoreCase)
                    Next
                Next
            Next

            OutputFromArrayToRng(sourceRng, formulas, True)
            OptimizedMode(False)
            SelectRange2(sourceRng)
            cancel_Button.PerformClick()
            ShowCompletedMessageBox($"Completed! {replacedCt} sheet reference{SHaveHas(replacedCt)} been replaced.", "Completed", Nothing)

        Catch ex As Exception
            OptimizedMode(False)
            cancel_Button.PerformClick()
            GeneralErrorBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the output field selects the output range on the sheet.
    ''' </summary>
    Private Sub TextBox1_Click(sender As Object, e As EventArgs) Handles TextBox1.Click
        Try
            If CheckRangeAccess(New Excel.Range() {destinationRng}) = True Then
                SelectRange2(destinationRng)
            Else
                ShowWarningBox("The output range cannot be accessed, possibily it has been moved or deleted. Please restart the tool.", Me.Text, Nothing)
                cancel_Button.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = (Keys.Shift Or Keys.D1) OrElse keyData = (Keys.Shift Or Keys.NumPad1) Then
            CheckedListBox1.Focus()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.S) Then
            TextBox1_Click(TextBox1, EventArgs.Empty)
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
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' Shortcut tooltips are removed 15 s after being shown.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000}

    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

    Private Sub InitializeTooltips()
        ' The key texts here must match the combinations handled in ProcessCmdKey.
        AddTooltip(CheckedListBox1, "Shift+1", controlTooltipsText)
        AddTooltip(TextBox1, "Shift+S", controlTooltipsText)
        AddTooltip(StartButton, "Enter", controlTooltipsText)
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)

        toolTip.SetToolTip(CheckedListBox1, InsertLineBreakAtNearestWord("Sheets whose references are replaced by INDIRECT. Each checked sheet gets its own column (or row) of names in the output range.", 60))
        toolTip.SetToolTip(TextBox1, InsertLineBreakAtNearestWord($"Select output range.{TwoLines()}Note: Existing values in the name cells will be overwritten.", 60))
        toolTip.SetToolTip(StartButton, InsertLineBreakAtNearestWord("Write the sheet names and replace the references.", 60))
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))
        ConfigureTooltips(toolTip)
    End Sub

    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocustoWS_WindowsForm()
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteCreateIndirect()
    End Sub

End Class
