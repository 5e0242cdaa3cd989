' Counts the active workbook's defined names when the form loads and shows totals for external,
' internal and "#REF!" names; it then lets the user delete names by category (or all of them) or
' unhide every name. Each long pass follows the same pattern: fetch the workbook again, call
' OptimizedMode(True), walk Names with a ProgressForm, and treat a True return from
' UpdateProgressBar as a cancel that is thrown as OperationCanceledException. Every exit path
' turns OptimizedMode off and disposes the progress form. Digit and Shift-letter shortcuts drive
' the check boxes and buttons, and a separate tooltip overlay shows those shortcuts.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class NameRanges
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Both fields are reassigned from ActiveWorkbook at the start of each operation, so deleting
    ''' or unhiding acts on whichever workbook is active at that moment, which may not be the one
    ''' counted on load.
    ''' </summary>
    Private aApp As Excel.Application = Nothing
    Private aWB As Excel.Workbook = Nothing

    ''' <summary>
    ''' Counts the names once on load. The three totals are filled only if the loop finishes; a
    ''' cancel or error closes the form instead.
    ''' </summary>
    Private Sub NameRanges_Load(sender As Object, e As EventArgs) Handles Me.Load

        aApp = Globals.ThisAddIn.Application
        aWB = aApp.ActiveWorkbook

        Dim Names = aWB.Names
        Dim NameRangesCount As Integer = Names.Count
        Dim ExternalReferences As Integer
        Dim InternalReferences As Integer
        Dim ErrorReferences As Integer

        Dim myprogressform As New ProgressForm
        Dim CellCounter As Integer = 0 ' Teller 

        ' Used as the denominator for the progress bar; the count is read once before the loop, so
        ' the loop never rereads Names.Count.
        Dim CountUp As Integer = NameRangesCount

        ' Create a new instance of Stopwatch and Start it
        Dim stopwatch As New Stopwatch()
        stopwatch.Start()

        Try

            '   Optimize
            OptimizedMode(True)

            ' Iterate - Create the range addresses to check 
            For index = 1 To NameRangesCount
                Dim currentName = Names.Item(index)
                ' RefersTo is the name's formula text, e.g. "=Sheet1!$A$1", which is what the
                ' external/internal split examines.
                Dim nameRefers As String = CStr(currentName.RefersTo)
                Dim isWorkbookParameter = currentName.WorkbookParameter


                ' A name counts as external when SplitCellAddressNew returns a non-empty first
                ' item for its formula, and as internal otherwise, so these two counts always add
                ' up to the total. Option Compare Text makes this "=" comparison case-insensitive.
                If Not Z03_Functions_RangeAddresses.SplitCellAddressNew(nameRefers).Item1 = "" Then
                    ExternalReferences = ExternalReferences + 1
                Else
                    InternalReferences = InternalReferences + 1
                End If

                ' Broken names are counted separately and also fall into one of the two groups
                ' above, so the four boxes are not expected to sum. Example: 10 names, 2 external
                ' and 8 internal, with 3 broken, shows 10/2/8/3.
                If currentName.Value.ToString.Contains("#REF!") Then
                    ErrorReferences = ErrorReferences + 1
                End If

                CellCounter = CellCounter + 1 'Position
                Dim fields As String = CellCounter & " out of " & (NameRangesCount) & " have been examined..."  'statistic
                ' UpdateProgressBar returning True means the user asked to stop; throwing jumps
                ' straight to the cancel handler below, which skips filling the text boxes.
                If Z6_ProgessForm_Functions.UpdateProgressBar(myprogressform, stopwatch, CellCounter, CountUp, fields) Then
                    Throw New OperationCanceledException()
                End If

            Next

            OptimizedMode(False)

            ' Total shows the count captured before the loop, not a recount.
            TotalTB.Text = CStr(NameRangesCount)
            ExternalTB.Text = CStr(ExternalReferences)
            InternalLocalTB.Text = CStr(InternalReferences)
            BrokenText.Text = CStr(ErrorReferences)

            ' show keyboard shorcuts
            Z13_Functions_FrontEnd_Other.ExplainButtonImage(ExplainButton)
            Z13_Functions_FrontEnd_Other.KeyBoardButtonImage(ShowShortcutsButton)

            ' Tooltips
            InitializeTooltips()

            '_____ Finalize/Cleanup ______

            ' Dispose of progress form
            Z6_ProgessForm_Functions.DisposeProgressform(myprogressform, Nothing)

            '  PerformanceMode
            OptimizedMode(False)

        Catch ex As OperationCanceledException

            OptimizedMode(False)

            Z6_ProgessForm_Functions.DisposeProgressform(myprogressform, Nothing)

            ' MsgBox
            Z10_Functions_FrontEnd_Messages.OperationCancelledMsg(Nothing)

            ' The form is still inside its Load handler here, so Close is queued through
            ' BeginInvoke and runs after Load returns rather than from inside it.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))

        Catch ex As Exception
            '__________ Error Handling __________

            '  PerformanceMode
            OptimizedMode(False)

            ' Dispose of progress form
            Z6_ProgessForm_Functions.DisposeProgressform(myprogressform, Nothing)

            ' General Error Box
            Z10_Functions_FrontEnd_Messages.GeneralErrorBox(ex)

            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))

        End Try

    End Sub


    ''' <summary>
    ''' Deletes names that match the checked categories, or every name when the total box is
    ''' checked. The checkbox states are copied first, and the form is disabled until one of the
    ''' three exit paths turns it back on.
    ''' </summary>
    Private Sub DeleteSelectedRanges()

        Dim deleteCheckInternalLocal As Boolean = internalLocalChk.Checked
        Dim delteCheckError As Boolean = errorChk.Checked
        Dim deleteCheckExternal As Boolean = externalChk.Checked
        Dim deleteCheckTotal As Boolean = TotalChk.Checked

        Me.Enabled = False

        aApp = Globals.ThisAddIn.Application
        aWB = aApp.ActiveWorkbook

        Dim Names = aWB.Names
        Dim sumDeleted As Integer = 0
        Dim NameRangesCount As Integer = Names.Count

        Dim myprogressform As New ProgressForm
        Dim CellCounter As Integer = 0 ' Teller 
        Dim CountUp As Integer = NameRangesCount

        ' Create a new instance of Stopwatch and Start it
        Dim stopwatch As New Stopwatch()
        stopwatch.Start()

        Try

            '   Optimize
            OptimizedMode(True)

            ' Iterate - Create the range addresses to check 
            For index = NameRangesCount To 1 Step -1 ' Backward looop
                Dim currentName = Names.Item(index)

                ' In total mode, each name not starting with "_x" is tried for deletion and then
                ' jumps to NextName, so the progress count still advances. A failed delete leaves
                ' the name in place. Names starting with "_x" fall through to the category checks.
                If deleteCheckTotal Then
                    ' String.StartsWith is not affected by Option Compare Text; this is a
                    ' case-sensitive, culture-aware check, so a name beginning "_X" does not
                    ' match.
                    If Not currentName.Name.StartsWith("_x") Then
                        Try
                            ' Attempt to delete the name
                            currentName.Delete()
                            sumDeleted += 1
                            GoTo NextName
                        Catch ex As Exception
                            ' Skip names that cannot be deleted
                            GoTo NextName
                        End Try
                    End If
                End If

                Dim nameRefers As String = CStr(currentName.RefersTo)

                Dim deleteRange As Boolean = False
                Dim internalName As Boolean

                ' Uses the same split as the load count, so the categories here match the numbers
                ' shown on the form.
                If Z03_Functions_RangeAddresses.SplitCellAddressNew(nameRefers).Item1 <> "" Then
                    internalName = False
                Else
                    internalName = True
                End If

                ' The checks run in order: internal, external, broken. Once deleteRange is True,
                ' the later checks are skipped. As a result, Value is read for the "#REF!" test
                ' only when no earlier category matched.
                If deleteCheckInternalLocal = True Then
                    If internalName Then
                        deleteRange = True
                    End If
                End If

                If Not deleteRange = True Then
                    If deleteCheckExternal = True Then
                        If Not internalName Then
                            deleteRange = True
                        End If
                    End If
                End If

                If Not deleteRange = True Then
                    If delteCheckError = True Then
                        If currentName.Value.ToString.Contains("#REF!") Then
                            deleteRange = True
                        End If
                    End If
                End If

                If deleteRange Then
                    ' Even when a category matches, names starting with "_x" are never deleted, in
                    ' either mode.
                    If Not currentName.Name.StartsWith("_x") Then
                        Try
                            ' A failed delete is ignored; the name stays and is not counted,
                            ' because the total is recomputed after the loop.
                            currentName.Delete()
                            sumDeleted += 1
                        Catch ex As Exception
                        End Try
                    End If
                End If

' Shared landing point so total-mode deletions and category checks both reach the progress update.
NextName:
                'Progress Bar
                CellCounter = CellCounter + 1 'Position
                Dim fields As String = "Progress: " & CellCounter & " out of " & NameRangesCount & " names have been examined."
                If Z6_ProgessForm_Functions.UpdateProgressBar(myprogressform, stopwatch, CellCounter, CountUp, fields) Then
                    Throw New OperationCanceledException()
                End If
            Next

            ' Replaces the running tally with the real difference in name count. Example: 10 names
            ' before and 7 after gives 3, even if some Delete calls failed silently.
            sumDeleted = NameRangesCount - aWB.Names.Count

            If sumDeleted > 0 Then
                Z10_Functions_FrontEnd_Messages.ShowCompletedMessageBox("Completed! " & sumDeleted & " (deletable) name" & Z10_Functions_FrontEnd_Messages.SHaveHas(sumDeleted) & " been deleted.", "Completed", Nothing)
            Else
                Z10_Functions_FrontEnd_Messages.ShowWarningBox("No named ranges were deleted.", "No Named Ranges Deleted", Nothing)
            End If

            ' Dispose of progress form
            Z6_ProgessForm_Functions.DisposeProgressform(myprogressform, Nothing)

            '  PerformanceMode
            OptimizedMode(False)

            Me.Enabled = True

            ' Goes through cancel_Button_Click to close the form. The cancel and error paths below
            ' do the same, so the form closes after any deletion run.
            cancel_Button.PerformClick()

        Catch ex As OperationCanceledException
            '__________ Error Handling __________

            '  PerformanceMode
            OptimizedMode(False)

            Z6_ProgessForm_Functions.DisposeProgressform(myprogressform, Nothing)

            ' MsgBox
            Z10_Functions_FrontEnd_Messages.OperationCancelledMsg(Nothing)

            Me.Enabled = True

            cancel_Button.PerformClick()

        Catch ex As Exception
            '__________ Error Handling __________

            '  PerformanceMode
            OptimizedMode(False)

            ' Dispose of progress form
            Z6_ProgessForm_Functions.DisposeProgressform(myprogressform, Nothing)

            ' General Error Box
            Z10_Functions_FrontEnd_Messages.GeneralErrorBox(ex)

            Me.Enabled = True

            cancel_Button.PerformClick()

        End Try

    End Sub

    ''' <summary>
    ''' ReleaseComStuff runs after DeleteSelectedRanges returns, by which point the form has already
    ''' been asked to close.
    ''' </summary>
    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click

        DeleteSelectedRanges()

        Z06_Functions_Cleanup.ReleaseComStuff()

    End Sub

    ''' <summary>
    ''' Tooltip cleanup for the shortcut overlay is passed the same dictionary that
    ''' ShowShortcutButtonClick fills.
    ''' </summary>
    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        Z06_Functions_Cleanup.CommonClosingProceduresWF(Me, controlTooltips)

    End Sub


    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Disables the three category boxes while the total box is checked. Their Checked values
    ''' remain, but they cannot cause extra deletions: the total branch handles every name not
    ''' starting with "_x", and the category path never deletes "_x" names.
    ''' </summary>
    Private Sub TotalChk_CheckedChanged(sender As Object, e As EventArgs) Handles TotalChk.CheckedChanged

        Dim totaChecked As Boolean = TotalChk.Checked

        errorChk.Enabled = Not totaChecked
        externalChk.Enabled = Not totaChecked
        internalLocalChk.Enabled = Not totaChecked

    End Sub

    ''' <summary>
    ''' Sets Visible = True on every name and ignores any name that refuses. Unlike the delete pass,
    ''' it leaves the form open and re-enables it on every path.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Me.Enabled = False

        aApp = Globals.ThisAddIn.Application
        aWB = aApp.ActiveWorkbook

        Dim Names = aWB.Names
        Dim NameRangesCount As Integer = Names.Count

        Dim myprogressform As New ProgressForm
        Dim CellCounter As Integer = 0 ' Teller 

        Dim CountUp As Integer = NameRangesCount

        ' Create a new instance of Stopwatch and Start it
        Dim stopwatch As New Stopwatch()
        stopwatch.Start()

        Try

            ' PerformanceMode
            OptimizedMode(True)

            ' Iterate - Create the range addresses to check 
            For index = NameRangesCount To 1 Step -1
                Dim currentName = Names.Item(index)
                Try
                    currentName.Visible = True
                Catch ex As Exception
                End Try

                'Progress Bar
                CellCounter = CellCounter + 1 'Position
                Dim fields As String = "Progress: " & CellCounter & " out of " & NameRangesCount & " names have been examined."
                If Z6_ProgessForm_Functions.UpdateProgressBar(myprogressform, stopwatch, CellCounter, CountUp, fields) Then
                    Throw New OperationCanceledException()
                End If
            Next

            Z10_Functions_FrontEnd_Messages.ShowCompletedMessageBox("Completed! Hidden names have been made visible.", Me.Text, Nothing)

            ' Dispose of progress form
            Z6_ProgessForm_Functions.DisposeProgressform(myprogressform, Nothing)


            OptimizedMode(False)

            Me.Enabled = True

        Catch ex As OperationCanceledException

            OptimizedMode(False)
            Z6_ProgessForm_Functions.DisposeProgressform(myprogressform, Nothing)

            ' MsgBox
            Z10_Functions_FrontEnd_Messages.OperationCancelledMsg(Nothing)

            Me.Enabled = True

        Catch ex As Exception

            ' Performance
            OptimizedMode(False)

            ' Dispose of progress form
            Z6_ProgessForm_Functions.DisposeProgressform(myprogressform, Nothing)

            ' General Error Box
            Z10_Functions_FrontEnd_Messages.GeneralErrorBox(ex)

            Me.Enabled = True

        End Try

    End Sub


    ''' <summary>
    ''' Runs before the focused control sees the key, so these shortcuts work wherever focus is.
    ''' Keys 2–4 are handled only while the total box is unchecked, which mirrors their disabled
    ''' state; otherwise the key goes on to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean

        If keyData = Keys.D1 OrElse keyData = Keys.NumPad1 Then
            TotalChk.Checked = Not TotalChk.Checked
            Return True ' Indicate that the key event has been handled
        ElseIf keyData = Keys.D2 OrElse keyData = Keys.NumPad2 Then
            If TotalChk.Checked = False Then
                externalChk.Checked = Not externalChk.Checked
                Return True ' Indicate that the key event has been handled
            End If
        ElseIf keyData = Keys.D3 OrElse keyData = Keys.NumPad3 Then
            If TotalChk.Checked = False Then
                internalLocalChk.Checked = Not internalLocalChk.Checked
                Return True ' Indicate that the key event has been handled
            End If
        ElseIf keyData = Keys.D4 OrElse keyData = Keys.NumPad4 Then
            If TotalChk.Checked = False Then
                errorChk.Checked = Not errorChk.Checked
                Return True ' Indicate that the key event has been handled
            End If
        ElseIf keyData = (Keys.U Or Keys.Shift) Then
            Button1.PerformClick() ' Trigger the click event of Button1
            Return True ' Indicate that the key event has been handled
        ElseIf keyData = (Keys.H Or Keys.Shift) Then
            ExplainButton.PerformClick() ' Trigger the click event of ExplainButton
            Return True ' Indicate that the key event has been handled
        ElseIf keyData = (Keys.X Or Keys.Shift) Then
            ShowShortcutsButton.PerformClick() ' Trigger the click event of ShowShortcutsButton
            Return True ' Indicate that the key event has been handled
        End If

        Return MyBase.ProcessCmdKey(msg, keyData) ' Call base class method to handle other keys

    End Function


#Region "Tooltips"

    ''' <summary>
    ''' Tracks whether the shortcut overlay is showing. It is passed to the helper methods and reset
    ''' when the timer fires.
    ''' </summary>
    Private tooltipsVisible As Boolean = False ' Flag to track visibility state
    ''' <summary>
    ''' Holds the hover descriptions set in InitializeTooltips. It is separate from the per-control
    ''' overlay tooltips kept in controlTooltips.
    ''' </summary>
    Private toolTip As New ToolTip()  ' Create a ToolTip instance

    Private controlTooltips As New Dictionary(Of Control, ToolTip)()
    ''' <summary>
    ''' Shortcut labels per control, filled by AddTooltip and read when the overlay is shown or
    ''' repositioned.
    ''' </summary>
    Private controlTooltipsText As New Dictionary(Of Control, String)()
    ''' <summary>
    ''' After 15000 ms the Tick handler removes the shortcut overlay.
    ''' </summary>
    Private WithEvents disposeTimer As Timer = New Timer() With {.Interval = 15000}

    ''' <summary>
    ''' The helper receives the flag, both dictionaries and the timer, so it can show the overlay
    ''' and start the timer that hides it again.
    ''' </summary>
    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        Z12_Functions_FrontEnd_Tooltips.ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' Stops the timer after one tick, so the overlay is removed once per showing rather than on a
    ''' repeating schedule.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        Z12_Functions_FrontEnd_Tooltips.DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False ' Update visibility flag
        disposeTimer.Stop() ' Stop the timer
    End Sub

    ''' <summary>
    ''' Called only from a completed Load pass. It records the shortcut labels used by the overlay
    ''' and sets hover texts wrapped near 60 characters by InsertLineBreakAtNearestWord.
    ''' </summary>
    Private Sub InitializeTooltips()

        ' Adding tooltips 
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(TotalChk, "1", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(externalChk, "2", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(internalLocalChk, "3", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(errorChk, "4", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(Button1, "Shift+U", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(StartButton, "Enter", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(cancel_Button, "ESC", controlTooltipsText)

        ' Add tooltips
        toolTip.SetToolTip(StartButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
                           "Start deleting named ranges." &
                           Z10_Functions_FrontEnd_Messages.TwoLines() & "Note: The operation cannot be undone. " &
                           "Make sure that all named ranges to be deleted are not needed.", 60))

        ' Wrapping uses the same 60-character width for every control, so all tooltips share one
        ' line length.
        toolTip.SetToolTip(TotalChk, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
                           "Delete all named ranges in the workbook.", 60))

        toolTip.SetToolTip(externalChk, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
                           "External references relate to references outside this workbook.", 60))

        toolTip.SetToolTip(internalLocalChk, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
                           "Internal references relate to references inside this workbook.", 60))

        toolTip.SetToolTip(errorChk, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
                           "Broken named ranges are those that result in an error.", 60))

        toolTip.SetToolTip(Button1, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(
                           "Unhide all named ranges to evaluate them in Excel's 'Name Manager'." &
                           Z10_Functions_FrontEnd_Messages.TwoLines() &
                           "Tip: Perform before deleting named ranges to assess whether they are required.", 60))

        ' These three texts come from the add-in instance rather than literals, so they are shared
        ' with other forms.
        toolTip.SetToolTip(ExplainButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ' Configuring ToolTips
        Z12_Functions_FrontEnd_Tooltips.ConfigureTooltips(toolTip) ' style

    End Sub


    ''' <summary>
    ''' Keeps overlay tooltips next to their controls when the window moves; the flag passed in
    ''' tells the helper whether the overlay is showing.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        ' Reposition tooltips based on the new window position
        Z12_Functions_FrontEnd_Tooltips.ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    ''' <summary>
    ''' Same repositioning as on move, triggered by size changes.
    ''' </summary>
    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Reposition tooltips based on the new window size
        Z12_Functions_FrontEnd_Tooltips.ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

#End Region

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        Z14_WebsiteLinks.WebsiteRemoveNames()
    End Sub

End Class
