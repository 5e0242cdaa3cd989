' Adds user text before and after the content of every cell in the current Excel selection, and
' keeps formulas working when a formula is extended. Load sets focus, the help and shortcut
' buttons, and tooltips. Button1 runs MainFunc. MainFunc reads both text boxes, rewrites each area
' of the selection as an in-memory value array, writes the array back, and records the address of
' any area that fails. The progress form and optimized mode are opened before the loop and closed
' on each exit path, and then the form closes itself. Shortcut tooltips share their visibility
' flag and dictionaries with a timer that hides them. Option Compare Text makes the = and <>
' string operators case-insensitive.
Option Compare Text

Imports System.Text
Imports Excel = Microsoft.Office.Interop.Excel

Public Class AddToFormula

    Private Sub AddToFormula_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Set Focus
        TextBox1.Focus()
        TextBox1.Select()

        'Explain Button
        ExplainButtonImage(ExplainButton)

        'Shortcuts Button
        KeyBoardButtonImage(ShowShortcutsButton)

        'add tooltips
        InitializeTooltips()

    End Sub

    Private Sub MainFunc()

        'get settings
        Dim textFirst As String = TextBox1.Text   'String
        Dim textLast As String = TextBox2.Text    'String

        'validation
        If String.IsNullOrEmpty(textFirst) AndAlso String.IsNullOrEmpty(textLast) Then

            ' Only both boxes being empty is rejected; a prefix alone or a suffix alone is enough.
            ShowWarningBox("You must specify a text to proceed.", "Invalid Input", Nothing)           'at least one must have a value
            Return

        End If

        'progress forms
        Dim progForm As ProgressForm 'no initialization
        ' counter and max are handed to UpdateProgressBar once per area.
        Dim counter As Integer = 0
        Dim max As Integer = 100
        Dim progTimer As Stopwatch 'no initialization

        'Form "throbber"
        InitializeProgessform(progForm, progTimer)

        'optimize
        OptimizedMode(True)

        'get ranges
        Dim rng As Excel.Range = GetSelectedRange(Globals.ThisAddIn.Application)

        'errors list init
        Dim failedAreas As New List(Of String)

        ' Compared with failedAreas.Count after the loop to tell a total failure from a partial
        ' one.
        Dim areaTotal As Integer

        Try

            'area count
            areaTotal = rng.Areas.Count

            For Each area As Excel.Range In rng.Areas
                ' A per-area Try lets one failing area be recorded by address while the remaining
                ' areas are still processed.
                Try

                    'get values to array
                    Dim values As Object = GetValuesArrayFromArea(area, True)

                    ' The outer loop walks the second dimension and the inner loop walks the
                    ' first, so values(j, i) addresses every element once.
                    For i As Integer = 0 To values.GetLength(1) - 1
                        For j As Integer = 0 To values.GetLength(0) - 1
                            ' If an element is Nothing, ToString raises an exception, and the
                            ' area's Catch then records the whole area as failed.
                            Dim cellValue As String = values(j, i).ToString()
                            Dim newValue As New StringBuilder()

                            'add prefix
                            If cellValue.StartsWith("=") AndAlso textFirst <> "'" Then

                                ' For a formula, the prefix goes after the leading "=" and any "="
                                ' on the prefix itself is dropped. For example, "=SUM(A1:A3)" with
                                ' prefix "=ROUND(" and suffix ",2)" becomes
                                ' "=ROUND(SUM(A1:A3),2)".
                                newValue.Append(cellValue.Chars(0))
                                Dim remainingFormula As String = textFirst
                                If textFirst.StartsWith("=") Then
                                    remainingFormula = textFirst.Substring(1) 'Remove equals sign from the beginning of the new concatenated string
                                End If
                                newValue.Append(remainingFormula)
                                newValue.Append(cellValue.Substring(1))
                            Else
                                ' Plain values, and formulas whose prefix is exactly an
                                ' apostrophe, are simply concatenated. A prefix of "'" on "=A1"
                                ' gives "'=A1", which Excel stores as text, and on "0123" gives
                                ' "'0123".
                                newValue.Append(textFirst)
                                newValue.Append(cellValue)
                            End If

                            'add suffix
                            newValue.Append(textLast)

                            'update
                            values(j, i) = newValue.ToString()
                        Next
                    Next

                    'output
                    OutputFromArrayToRng(area, values, True)

                    'release
                    ReleaseComObjects(area)

                Catch ex As Exception

                    'save current address to list
                    failedAreas.Add(area.Address(0, 0))

                    'release
                    ReleaseComObjects(area)

                End Try

                'update progress form
                If UpdateProgressBar(progForm, progTimer, counter, max, "Work in progress...") Then

                    'fail
                    Throw New OperationCanceledException

                End If

            Next

            'close
            DisposeProgressform(progForm, Nothing)

            'optimize
            OptimizedMode(False)

            ' Areas that fail do not stop the run; the message chosen depends on whether every
            ' area failed or only some did.
            If failedAreas.Count > 0 Then
                If failedAreas.Count = areaTotal Then
                    ShowWarningBox("The inputs could not be applied.", "Completed", Me.Handle)
                Else
                    ShowWarningBox("Partially completed! The inputs could not be applied to some ranges.", "Completed", Me.Handle)
                End If
            Else
                ShowCompletedMessageBox("Completed! The text has been added.", "Completed", Nothing)
            End If

            ' The form closes after the result message has been shown.
            cancel_Button.PerformClick() 'escape ESC

        Catch ex As OperationCanceledException

            'close
            DisposeProgressform(progForm, Nothing)

            'optimize
            OptimizedMode(False)

            'escape
            cancel_Button.PerformClick()
            ' On cancel, the form is closed before the cancellation message appears.
            OperationCancelledMsg(Nothing)

        Catch ex As Exception

            'close
            DisposeProgressform(progForm, Nothing)

            'optimize
            OptimizedMode(False)

            'escape
            cancel_Button.PerformClick()
            GeneralErrorBox(ex)

        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MainFunc()
    End Sub

    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Shared closing cleanup receives the shortcut tooltip dictionary so that visible tooltips
        ' are handled when the form closes.
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    'SHORTHCUTS
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' ProcessCmdKey runs before the focused text box. While a text box has focus, keys are
        ' passed on so typed characters reach it.
        If TypeOf Me.ActiveControl Is TextBox Then
            ' Without this pass-through, Shift+1 or Shift+H typed into a text box would trigger a
            ' shortcut instead of inserting "!" or "H".
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
        ' Shift+1 and Shift+2 move focus to the two text boxes, and only work while focus is on a
        ' control that is not a text box.
        If keyData = (Keys.D1 Or Keys.Shift) Then

            TextBox1.Focus()

            Return True
        ElseIf keyData = (Keys.D2 Or Keys.Shift) Then

            TextBox2.Focus()

            Return True
        ElseIf keyData = (Keys.H Or Keys.Shift) Then
            ExplainButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.X Or Keys.Shift) Then
            ShowShortcutsButton.PerformClick()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    'TOOLTIPS
    Private controlTooltips As Dictionary(Of Control, ToolTip) = New Dictionary(Of Control, ToolTip)
    ''' <summary>
    ''' Holds the shortcut label for each control, such as "Shift+1", filled by InitializeTooltips
    ''' and shown by the shortcut tooltips.
    ''' </summary>
    Private controlTooltipsText As New Dictionary(Of Control, String)
    ''' <summary>
    ''' Passed to the shortcut helpers and reset to False by the timer tick.
    ''' </summary>
    Private tooltipsVisible As Boolean = False
    Private formToolTip As New ToolTip 'for custom formatting

    'SHORTCUTS
    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' 15000 ms, so shortcut tooltips are hidden automatically about 15 seconds after the timer
    ''' starts.
    ''' </summary>
    Private WithEvents disposeTimer As New System.Windows.Forms.Timer With {
        .Interval = 15000
    }

    ''' <summary>
    ''' Hides every shortcut tooltip, clears the flag, and stops the timer so the tick runs once for
    ''' each start.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

    Private Sub InitializeTooltips()
        AddTooltip(TextBox1, "Shift+1", controlTooltipsText)
        AddTooltip(TextBox2, "Shift+2", controlTooltipsText)
        AddTooltip(Button1, "Enter", controlTooltipsText)
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)

        ' Each tooltip text is wrapped at about 60 characters per line before it is assigned.
        formToolTip.SetToolTip(TextBox1, InsertLineBreakAtNearestWord($"Enter text to add before the existing cell content.{TwoLines()}Tip: Convert numeric values to text by inserting an apostrophe (') at the beginning of a formula. This disables Excel's automatic number conversion and is useful for cases such as account numbers starting with 0 or period name labels not supposed to be formatted as dates.", 60))
        formToolTip.SetToolTip(TextBox2, InsertLineBreakAtNearestWord($"Enter text to add after the existing cell content.{TwoLines()}Tip: Add a reference to a specific cell. For instance, if cell D2 contains an FX rate, append '*D2' to the formula so that all selected cells include a linked multiplication with the FX rate.", 60))
        formToolTip.SetToolTip(Button1, InsertLineBreakAtNearestWord("Apply changes to current selection.", 60))
        formToolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        formToolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        formToolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ConfigureTooltips(formToolTip)
    End Sub

    ''' <summary>
    ''' Moving or resizing the form repositions the visible shortcut tooltips so they stay on their
    ''' controls.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteAddText()
    End Sub

End Class
