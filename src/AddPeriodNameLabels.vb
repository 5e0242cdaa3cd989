' A form that fills the chosen worksheet range with one period label per cell, each cell a month
' later than the last, starting from a chosen year, month and first or last day. On load it fills
' the combo boxes, sets defaults and takes the first area of the current selection as the output
' range. It then previews the date that the last cell will get. Changing a combo box or updating
' the selection runs the preview again. Button1 runs AddItems, which builds a rows-by-columns
' array row by row, writes it to the range in one call and closes the form. The checked-changed
' handlers tie the Long format to date output, ProcessCmdKey maps keys to controls, and a timer
' hides the shortcut tooltips. userSelectedRange is the shared state that PreviewDate and AddItems
' both read, so it must be set before either runs.
Option Compare Text

Imports Microsoft.Office.Interop

Public Class AddPeriodNameLabels

    ''' <summary>
    ''' The output range that preview, select and write all use. It holds only the first area of a
    ''' selection and stays Nothing until a selection is read, which is why callers of PreviewDate
    ''' check it first.
    ''' </summary>
    Private userSelectedRange As Excel.Range = Nothing
    ''' <summary>
    ''' The selection captured at load, narrowed to its first area and then copied into
    ''' userSelectedRange.
    ''' </summary>
    Private initialRange As Excel.Range = Nothing

    ''' <summary>
    ''' The order matters. The combo boxes get their defaults before the range is read, so the
    ''' SelectedIndexChanged events raised by SetDefaultComboBoxValue find userSelectedRange still
    ''' Nothing and skip the preview. The one preview runs at the end, once a range exists.
    ''' </summary>
    Private Sub Periods_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeYearComboBox() ' Populate the combo box
        InitializeMonthComboBox()
        InitializeDayComboBox() ' Populate the combo box
        SetDefaultComboBoxValue() ' Set default year is this year
        Button1.Focus()
        Button1.Select()

        Call ExplainButtonImage(ExplainButton)
        Call WSButtonImage(GoToWSButton)
        Call KeyBoardButtonImage(ShowShortcutsButton)


        InitializeTooltips()

        initialRange = GetSelectedRange(Globals.ThisAddIn.Application)
        If initialRange IsNot Nothing Then
            ' Areas(1) keeps only the first block, so a selection such as A1:A3,C1:C3 becomes
            ' A1:A3. All the cell counts below use that block alone.
            initialRange = initialRange.Areas(1)
            userSelectedRange = initialRange
            TextBox1.Text = userSelectedRange.AddressLocal(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)
            Call PreviewDate()
        End If

    End Sub

    ''' <summary>
    ''' Shows in TextBox7, TextBox6 and TextBox5 the year, month and day that the last cell of the
    ''' output range will receive. It repeats the stepping of AddItems without writing to the sheet,
    ''' and needs userSelectedRange and all three combo selections to be set.
    ''' </summary>
    Private Sub PreviewDate()

        Dim dateDay As Integer
        ' Option Compare Text makes these comparisons case-insensitive. With any other selection
        ' dateDay stays 0, and the DateTime constructor below rejects day 0.
        If ComboBox3.SelectedItem.ToString() = "First Day" Then
            dateDay = 1 ' Start with the first day of the selected month
        ElseIf ComboBox3.SelectedItem.ToString() = "Last Day" Then
            dateDay = DateTime.DaysInMonth(ComboBox1.SelectedItem, ComboBox2.SelectedItem)
        End If

        Dim rowsCount As Integer = userSelectedRange.Rows.Count
        Dim columnsCount As Integer = userSelectedRange.Columns.Count

        Dim startingValue As New DateTime(ComboBox1.SelectedItem, ComboBox2.SelectedItem, dateDay)

        Dim i As Integer
        Dim j As Integer


        ' Last Day always gives 28 to 31, so this branch is the Long format with Last Day. Counter
        ' i gives the day before the first of (start month + i), which is the last day of month
        ' start+i-1. Example: start Dec 2021 with a 2 by 3 range; i reaches 6, 1 Dec 2021 plus 6
        ' months is 1 Jun 2022, and one day earlier is 31 May 2022.
        If Date_Format_Long.Checked AndAlso (dateDay = 31 Or dateDay = 30 Or dateDay = 29 Or dateDay = 28) Then
            i = 1


            For j = 0 To rowsCount - 1
                For w = 0 To columnsCount - 1
                    Dim nextMonth As New DateTime(ComboBox1.SelectedItem, ComboBox2.SelectedItem, 1)
                    nextMonth = nextMonth.AddMonths(i)

                    startingValue = nextMonth.AddDays(-1)

                    i = i + 1


                Next
            Next


            ' The day can be read straight from startingValue because it was built as an exact
            ' month end.
            TextBox5.Text = startingValue.Day.ToString()


        Else

            ' Adds one month for every cell except the last, so n cells advance n-1 months.
            ' AddMonths clamps the day: 31 Dec 2021 steps to 31 Jan, then 28 Feb, and stays 28
            ' through May. For that reason the day is set again below rather than read from
            ' startingValue.
            For j = 0 To rowsCount - 1
                For i = 0 To columnsCount - 1
                    If j <> rowsCount - 1 OrElse i <> columnsCount - 1 Then
                        startingValue = startingValue.AddMonths(1)
                    End If
                Next
            Next

            ' For Last Day, the day comes from DaysInMonth of the month reached, so the example
            ' above shows 31 for May 2022. First Day always shows 1.
            If ComboBox3.SelectedItem.ToString() = "First Day" Then
                TextBox5.Text = 1
            ElseIf ComboBox3.SelectedItem.ToString() = "Last Day" Then
                Dim daysInMonth As Integer = DateTime.DaysInMonth(startingValue.Year, startingValue.Month)
                TextBox5.Text = daysInMonth.ToString()
            End If

        End If

        TextBox7.Text = startingValue.Year.ToString()
        TextBox6.Text = startingValue.Month.ToString()

    End Sub

    ''' <summary>
    ''' Items are stored as strings so that SetDefaultComboBoxValue can select them by text.
    ''' AddItems turns them back into numbers with Convert.ToInt32.
    ''' </summary>
    Private Sub InitializeYearComboBox()
        ' Add the years 2000 to 2030 to the combo box
        Dim startYear As Integer = 2000
        Dim endYear As Integer = 2030
        For i As Integer = startYear To endYear
            ComboBox1.Items.Add(i.ToString())
        Next
    End Sub

    Private Sub InitializeMonthComboBox()
        ' Add months to the combo box
        Dim startMonth As Integer = 1
        Dim endMonth As Integer = 12
        For i As Integer = startMonth To endMonth
            ComboBox2.Items.Add(i.ToString())
        Next
    End Sub

    Private Sub InitializeDayComboBox()
        ComboBox3.Items.Add("First Day") ' Keep as "First Day"
        ComboBox3.Items.Add("Last Day")
    End Sub

    ''' <summary>
    ''' Each default is one of the strings added above, so the matching item gets selected.
    ''' </summary>
    Private Sub SetDefaultComboBoxValue()
        ComboBox1.SelectedItem = "2021"
        ComboBox2.SelectedItem = "12"
        ComboBox3.SelectedItem = "Last Day"
    End Sub

    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs)

        If Date_Format_Long.Checked Then
            Date_Format_Yes.Checked = True
            Date_Format_No.Checked = False
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged_1(sender As Object, e As EventArgs)
        If Date_Format_Long.Checked Then
            Date_Format_Yes.Checked = True
            Date_Format_No.Checked = False
        End If
    End Sub

    Private Sub RadioButton5_CheckedChanged(sender As Object, e As EventArgs)
        If Date_Format_Long.Checked Then
            Date_Format_Yes.Checked = True
        End If

        Date_Format_No.Enabled = Not Date_Format_Long.Checked
    End Sub

    ''' <summary>
    ''' The tooltip dictionary is passed along so the shortcut tooltips are cleaned up together with
    ''' the form.
    ''' </summary>
    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Call your method here
        CommonClosingProceduresWF(Me, controlTooltips)

    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Close()
    End Sub

    ''' <summary>
    ''' Checks access to the range, then fills a rowC by columnC array across each row and then
    ''' down, one month per cell from the chosen month. It writes the array in one call and closes
    ''' the form. Any exception closes the form first and then reports the error.
    ''' </summary>
    Private Sub AddItems()
        ' This is when data gets processed.

        ' Check range
        If CheckRangeAccess(New Excel.Range() {userSelectedRange}) = False Then
            ' Closing through the cancel button goes through Close and so through the FormClosing
            ' cleanup.
            cancel_Button.PerformClick()
            Exit Sub
        End If

        ' Step 1. Get setting from form
        Try
            Dim startYear As Integer = Convert.ToInt32(ComboBox1.SelectedItem)
            Dim startMonth As Integer = Convert.ToInt32(ComboBox2.SelectedItem)

            ' Implement logic based on selected day (First Day or Last Day)
            Dim rowC As Integer = userSelectedRange.Rows.Count
            Dim columnC As Integer = userSelectedRange.Columns.Count
            Dim itemsCount As Integer = rowC * columnC


            ' Zero-based bounds of rowC-1 and columnC-1 give one element per cell, so a 2 by 3
            ' range gives 6 elements.
            Dim valuesArray(rowC - 1, columnC - 1) As Object
            Dim dateDay As Integer

            If ComboBox3.SelectedItem.ToString() = "First Day" Then
                dateDay = 1 ' Start with the first day of the selected month
            ElseIf ComboBox3.SelectedItem.ToString() = "Last Day" Then
                dateDay = DateTime.DaysInMonth(startYear, startMonth)
            End If

            Dim startingValue As New DateTime(startYear, startMonth, dateDay)

            ' Step 2. Get range
            Dim rangeOutput As Excel.Range
            rangeOutput = userSelectedRange

            ' Step 3. Write data to output array
            Dim tempDate As New DateTime(startYear, startMonth, 1)
            Dim numberformat1Checked As Boolean = Date_Format1.Checked
            Dim numberformat2Checked As Boolean = Date_Format2.Checked
            Dim numberformatLongChecked As Boolean = Date_Format_Long.Checked
            Dim numberformatNoChecked As Boolean = Date_Format_No.Checked
            Dim numberformatYesChecked As Boolean = Date_Format_Yes.Checked

            ' Text output. The leading apostrophe makes Excel store the label as text. The month
            ' name comes from DateTime.ToString with the current culture, so Dec 2021 becomes
            ' 'Dec-21 or 'Dec21. No NumberFormat is set on this path.
            If numberformatNoChecked Then

                If numberformat1Checked Then
                    For r As Integer = 0 To rowC - 1
                        For c As Integer = 0 To columnC - 1
                            valuesArray(r, c) = "'" & tempDate.ToString("MMM-yy")
                            tempDate = tempDate.AddMonths(1)
                        Next
                    Next
                End If

                If numberformat2Checked Then
                    For r As Integer = 0 To rowC - 1
                        For c As Integer = 0 To columnC - 1
                            valuesArray(r, c) = "'" & tempDate.ToString("MMMyy")
                            tempDate = tempDate.AddMonths(1)
                        Next
                    Next
                End If

            End If

            ' Date output. Cells receive DateTime values, and what they show is decided by the
            ' NumberFormat set after the fill.
            If numberformatYesChecked Then

                ' From Sept. Oct. Nov. Dec...
                If numberformat1Checked Then
                    'From Sept. Oct. .....
                    For r As Integer = 0 To rowC - 1
                        For c As Integer = 0 To columnC - 1
                            valuesArray(r, c) = tempDate
                            tempDate = tempDate.AddMonths(1)
                        Next
                    Next
                End If

                If numberformat2Checked Then
                    'From Sept. Oct. .....
                    For r As Integer = 0 To rowC - 1
                        For c As Integer = 0 To columnC - 1
                            valuesArray(r, c) = tempDate
                            tempDate = tempDate.AddMonths(1)
                        Next
                    Next
                End If

                If numberformatLongChecked Then

                    If dateDay = 1 Then


                        For r As Integer = 0 To rowC - 1
                            For c As Integer = 0 To columnC - 1
                                valuesArray(r, c) = tempDate
                                tempDate = tempDate.AddMonths(1)
                            Next
                        Next

                    ElseIf dateDay = 31 Or dateDay = 30 Or dateDay = 29 Or dateDay = 28 Then

                        ' Month ends are computed as the first of the next month minus one day,
                        ' not with AddMonths on the previous value, because AddMonths would clamp
                        ' 31 Jan to 28 Feb and carry 28 forward. Starting Dec 2021: i=1 gives 31
                        ' Dec 2021, i=2 gives 31 Jan 2022 and i=3 gives 28 Feb 2022.
                        Dim i As Integer = 1


                        For r As Integer = 0 To rowC - 1
                            For c As Integer = 0 To columnC - 1

                                Dim nextMonth As New DateTime(startYear, startMonth, 1)
                                nextMonth = nextMonth.AddMonths(i)
                                Dim lastDateOfMonth As DateTime = nextMonth.AddDays(-1)

                                valuesArray(r, c) = lastDateOfMonth
                                i = i + 1

                            Next
                        Next

                    End If


                End If

                ' From Sep-2023 Oct-2023 Nov-2023 Dec...
                If numberformat1Checked Then
                    ' The format is set on the whole range before the values are written. The Else
                    ' branch covers Long, so those dates show as day/month/year.
                    rangeOutput.NumberFormat = "mmm-yy"

                ElseIf numberformat2Checked Then
                    rangeOutput.NumberFormat = "mmmyy"
                Else
                    rangeOutput.NumberFormat = "dd/mm/yyyy"
                End If

            End If

            ' Step 4 - Select Range
            SelectRange2(rangeOutput)

            ' Step 5 - Output Array To Range
            OutputFromArrayToRng(rangeOutput, valuesArray, False)

            ' Step 6 - Completed
            ShowCompletedMessageBox($"Completed! {itemsCount} period name label{SHaveHas(itemsCount)} been added.", "Completed", Nothing)

            ' On success the form closes only after the completion message.
            cancel_Button.PerformClick()

        Catch ex As Exception
            ' The form is closed before the error box appears.
            cancel_Button.PerformClick()
            GeneralErrorBox(ex)
        End Try

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        AddItems()
    End Sub

    ''' <summary>
    ''' The output range is replaced by the first area of the current selection only when RangeCheck
    ''' passes. The preview then runs again whenever a range exists, and Focus brings keyboard focus
    ''' back to the form.
    ''' </summary>
    Private Sub updateFromSelection_Click(sender As Object, e As EventArgs) Handles updateFromSelection.Click
        ' Step 1. Check Range
        If RangeCheck() Then

            ' Step 2. Update Range field
            userSelectedRange = GetSelectedRange(Globals.ThisAddIn.Application)
            userSelectedRange = userSelectedRange.Areas(1)
            TextBox1.Text = userSelectedRange.AddressLocal(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

            ' Step 3. Show completed
            ShowCompletedMessageBox("The output range has been updated.", "Output Range")

        End If

        If userSelectedRange IsNot Nothing Then
            PreviewDate()
        End If

        Me.Focus()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Select_Range.Click
        ' A failed access check closes the form. Exceptions from selecting are swallowed, so the
        ' form stays open.
        Try
            If CheckRangeAccess(New Excel.Range() {userSelectedRange}) Then

                SelectRng(userSelectedRange)

            Else

                cancel_Button.PerformClick()

            End If

        Catch ex As Exception
            ' Do nothing
        End Try
    End Sub

    ''' <summary>
    ''' While Long is checked, any change to Yes checks Yes again and clears No, so date output
    ''' stays selected alongside the Long format.
    ''' </summary>
    Private Sub Date_Format_Yes_CheckedChanged(sender As Object, e As EventArgs) Handles Date_Format_Yes.CheckedChanged
        If Date_Format_Long.Checked Then
            Date_Format_Yes.Checked = True
            Date_Format_No.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Checking Long forces date output and disables No, and unchecking Long enables No again. Yes
    ''' is left as it is in both cases.
    ''' </summary>
    Private Sub Date_Format_Long_CheckedChanged(sender As Object, e As EventArgs) Handles Date_Format_Long.CheckedChanged
        If Date_Format_Long.Checked Then
            Date_Format_Yes.Checked = True
        End If

        Date_Format_No.Enabled = Not Date_Format_Long.Checked
    End Sub

    ''' <summary>
    ''' The guard is needed because PreviewDate reads userSelectedRange, which is still Nothing when
    ''' load sets the defaults.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If userSelectedRange IsNot Nothing Then
            PreviewDate()
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If userSelectedRange IsNot Nothing Then
            PreviewDate()
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        If userSelectedRange IsNot Nothing Then
            PreviewDate()
        End If
    End Sub

    ' Define the tooltips and ToolTip component at the form level


    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    ''' <summary>
    ''' Maps each control to the shortcut label shown on demand. controlTooltips holds the tooltips
    ''' created for those labels, which are disposed on close or when the timer fires.
    ''' </summary>
    Private controlTooltipsText As New Dictionary(Of Control, String)
    ''' <summary>
    ''' The hover tooltip component, separate from the shortcut label tooltips.
    ''' </summary>
    Private toolTip As New ToolTip()

    ''' <summary>
    ''' Runs in order: focus goes back to the worksheet, the shortcut tooltips are disposed, the
    ''' form closes and is disposed, and then the COM objects are released.
    ''' </summary>
    Private Sub ClosingProcedures()
        ChangeFocustoWS_WindowsForm()
        DisposeAllToolTips(controlTooltips)
        Me.Close()
        Me.Dispose()
        ReleaseComStuff()
    End Sub

    ''' <summary>
    ''' This handler sees keys before the focused control does. Returning True uses up the key, and
    ''' anything not matched goes to the base handler. Shift with a digit, from the top row or the
    ''' numpad, opens the matching combo box.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = (Keys.Shift Or Keys.S) Then
            Me.Select_Range.PerformClick()
            Return True
        End If
        If keyData = (Keys.Shift Or Keys.V) Then
            Me.updateFromSelection.PerformClick()
            Return True
        End If
        If keyData = (Keys.Shift Or Keys.D1) OrElse keyData = (Keys.Shift Or Keys.NumPad1) Then
            Me.ComboBox1.Focus()
            ComboBox1.DroppedDown = True
            Return True
        End If
        If keyData = (Keys.Shift Or Keys.D2) OrElse keyData = (Keys.Shift Or Keys.NumPad2) Then
            Me.ComboBox2.Focus()
            ComboBox2.DroppedDown = True
            Return True
        End If
        If keyData = (Keys.Shift Or Keys.D3) OrElse keyData = (Keys.Shift Or Keys.NumPad3) Then
            Me.ComboBox3.Focus()
            ComboBox3.DroppedDown = True
            Return True
        End If

        ' A plain digit picks a format only when no combo box has focus; otherwise it falls
        ' through, so the digit still reaches the combo box. Key 1 picks Date_Format2 and key 2
        ' picks Date_Format1, matching the labels set in InitializeTooltips.
        If keyData = Keys.D1 OrElse keyData = Keys.NumPad1 Then
            ' Check if ComboBoxes are not focused
            If Not Me.ComboBox1.Focused AndAlso Not Me.ComboBox2.Focused AndAlso Not Me.ComboBox3.Focused Then
                ' Set Date_Format2 to checked and deselect others
                Me.Date_Format2.Checked = True
                Me.Date_Format1.Checked = False
                Me.Date_Format_Long.Checked = False
                Return True
            End If
        End If

        If keyData = Keys.D2 OrElse keyData = Keys.NumPad2 Then
            ' Check if ComboBoxes are not focused
            If Not Me.ComboBox1.Focused AndAlso Not Me.ComboBox2.Focused AndAlso Not Me.ComboBox3.Focused Then
                ' Set Date_Format1 to checked and deselect others
                Me.Date_Format1.Checked = True
                Me.Date_Format2.Checked = False
                Me.Date_Format_Long.Checked = False
                Return True
            End If
        End If

        If keyData = Keys.D3 OrElse keyData = Keys.NumPad3 Then
            ' Check if ComboBoxes are not focused
            If Not Me.ComboBox1.Focused AndAlso Not Me.ComboBox2.Focused AndAlso Not Me.ComboBox3.Focused Then
                ' Set Date_Format_Long to checked and deselect others
                Me.Date_Format_Long.Checked = True
                Me.Date_Format1.Checked = False
                Me.Date_Format2.Checked = False
                Return True
            End If
        End If

        ' T and D are used up whatever control has focus.
        If keyData = Keys.T Then
            Me.Date_Format_No.Checked = True
            Return True
        End If

        If keyData = Keys.D Then
            Me.Date_Format_Yes.Checked = True
            Return True
        End If


        If keyData = (Keys.Shift Or Keys.G) Then
            Me.GoToWSButton.PerformClick()
            Return True
        End If
        If keyData = (Keys.Shift Or Keys.H) Then
            Me.ExplainButton.PerformClick()
            Return True
        End If
        If keyData = (Keys.Shift Or Keys.X) Then
            Me.ShowShortcutsButton.PerformClick()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' A flag shared by ShortCutsToolTipsMain, the Move and Resize repositioning and the timer
    ''' reset.
    ''' </summary>
    Private tooltipsVisible As Boolean = False

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click

        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)

    End Sub

    ''' <summary>
    ''' The timer runs once: it stops itself after disposing the tooltips and clearing the flag.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        ' Dispose of all tooltips when the timer elapses
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop() ' Stop the timer after executing once
    End Sub

    ''' <summary>
    ''' Sets up two sets of text: shortcut labels in controlTooltipsText, shown on demand, and hover
    ''' text on toolTip, which InsertLineBreakAtNearestWord wraps at 60.
    ''' </summary>
    Private Sub InitializeTooltips()

        ' Populate the dictionary with controls and corresponding tooltip texts
        AddTooltip(Select_Range, "Shift+S", controlTooltipsText)
        AddTooltip(updateFromSelection, "Shift+V", controlTooltipsText)
        AddTooltip(ComboBox1, "Shift+1", controlTooltipsText)
        AddTooltip(ComboBox2, "Shift+2", controlTooltipsText)
        AddTooltip(ComboBox3, "C", controlTooltipsText)
        AddTooltip(Date_Format2, "1", controlTooltipsText)
        AddTooltip(Date_Format1, "2", controlTooltipsText)
        AddTooltip(Date_Format_Long, "3", controlTooltipsText)
        AddTooltip(Date_Format_No, "T", controlTooltipsText)
        AddTooltip(Date_Format_Yes, "D", controlTooltipsText)
        AddTooltip(Button1, "Enter", controlTooltipsText)
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)


        toolTip.SetToolTip(Select_Range, InsertLineBreakAtNearestWord("Select output range.", 60))
        toolTip.SetToolTip(updateFromSelection, InsertLineBreakAtNearestWord("Set current selection as output" & " range.", 60))
        toolTip.SetToolTip(ComboBox1, InsertLineBreakAtNearestWord("Set start year.", 60))
        toolTip.SetToolTip(ComboBox2, InsertLineBreakAtNearestWord("Set start month.", 60))
        toolTip.SetToolTip(ComboBox3, InsertLineBreakAtNearestWord("Set start day.", 60))
        toolTip.SetToolTip(Date_Format2, InsertLineBreakAtNearestWord("Format label as 'Dec23'", 60))
        toolTip.SetToolTip(Date_Format1, InsertLineBreakAtNearestWord("Format label as 'Dec-23'", 60))
        toolTip.SetToolTip(Date_Format_Long, InsertLineBreakAtNearestWord("Format label as '31/12/2023'", 60))
        toolTip.SetToolTip(Date_Format_No, InsertLineBreakAtNearestWord($"Output as text.{TwoLines()}Tip: Use to show consistent formattings across different language and region settings.", 60))
        toolTip.SetToolTip(Date_Format_Yes, InsertLineBreakAtNearestWord("Output as date format.", 60))

        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))
        toolTip.SetToolTip(Button1, InsertLineBreakAtNearestWord("Add labels to the output range.", 60))

        ConfigureTooltips(toolTip)

    End Sub

    ''' <summary>
    ''' Moving or resizing the form passes the visibility flag on, so the shortcut tooltips are
    ''' repositioned to follow their controls.
    ''' </summary>
    Private Sub Worksheets_Move(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    ''' <summary>
    ''' 15000 ms is 15 seconds, the time before the tick handler disposes the shortcut tooltips. The
    ''' timer is handed to ShortCutsToolTipsMain.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000}

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocustoWS_WindowsForm()
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteAddPeriods()
    End Sub

End Class
