' Lets the user reformat the single PivotTable under the current Excel selection from a Windows
' Forms dialog: report layout, repeated labels, grand totals, subtotals and their position, and
' how far row and column fields are expanded. StartButton_Click drives the work. It checks the
' selection, turns on OptimizedMode and applies each setting to the table returned by
' ActivePivotTable, reporting progress through a ProgressForm whose Cancel ends the run.
' createRowFieldList turns the sorted field order into 1-based collection indexes, so expansion
' levels follow that order. The pt field is shared state: it is set on load, set again on each
' Start, and must be set before createRowFieldList runs. Option Compare Text makes every string
' comparison here case-insensitive, including the Select Case on combo box text and the caption
' match in createRowFieldList.
Option Compare Text
Option Explicit On

Imports System.Diagnostics
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel

''' <summary>
''' Dialog whose load, click, key and timer handlers share the pt field and the tooltip state
''' declared below.
''' </summary>
Public Class FormatPivotTable
    ''' <summary>
    ''' The PivotTable being formatted. It is set by Form3_Load and again at the start of each run,
    ''' and createRowFieldList reads it, so that function only works after pt is assigned.
    ''' </summary>
    Dim pt As PivotTable = Nothing
    Dim repeatItems As Boolean = False
    ''' <summary>
    ''' Shortcut bubble shown for each control; passed to the shared shortcut helpers and disposed
    ''' on close or when disposeTimer fires.
    ''' </summary>
    Dim controlTooltips As New Dictionary(Of Control, ToolTip)
    ''' <summary>
    ''' Shortcut label for each control, filled by AddTooltip in InitializeTooltips and read
    ''' whenever the bubbles are shown or repositioned.
    ''' </summary>
    Dim controlTooltipsText As New Dictionary(Of Control, String)
    ''' <summary>
    ''' True while shortcut bubbles are on screen; disposeTimer_Tick clears it.
    ''' </summary>
    Dim tooltipsVisible As Boolean = False
    ''' <summary>
    ''' Hover-description tooltip, separate from the shortcut bubbles, configured once in
    ''' InitializeTooltips.
    ''' </summary>
    Dim toolTip As New ToolTip()

    ''' <summary>
    ''' Applies the options in a fixed order: layout and repeated labels, grand totals, subtotals
    ''' for each row and column field, subtotal position, then row and column expansion. Progress is
    ''' checked between steps and once per field, so Cancel takes effect at the next check rather
    ''' than immediately.
    ''' </summary>
    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        'Sub does not work when more than 1 selected/other workbooks are opened 

        If IsSelectionPivotTable(Globals.ThisAddIn.Application) = True Then

            ' The run needs exactly one PivotTable on the sheet. Both failure branches only show a
            ' warning and never touch OptimizedMode.
            If MultiplePivotTableOnSheet() = False Then

                'Set up Progress Form
                Dim frmProgress As New ProgressForm()
                ' Every exit from this block (success, cancel or any other exception) calls
                ' OptimizedMode(False) and disposes the progress form. Any new exit path must do
                ' the same, or Excel is left in optimized mode.
                Try  'Ends in the OperationCanceledException catch if the user presses Cancel.

                    'initialize Progressbar parameters
                    Dim counter As Integer = 0
                    Dim progressBarMaxValue As Integer = 100
                    Dim stopwatch As New Stopwatch()
                    stopwatch.Start()


                    'PERFORMANCE OPTIMIZATION
                    OptimizedMode(True)

                    'Definining the PivotTable
                    pt = ActivePivotTable()

                    'Determine the layout (compact, outline or tabular form)
                    Select Case ComboBox1.SelectedItem.ToString
                        ' Case labels must match the combo box item text. Under Option Compare
                        ' Text, differences in letter case still match, and an item matching no
                        ' case leaves the layout unchanged.
                        Case "Compact"
                            pt.RowAxisLayout(XlLayoutRowType.xlCompactRow)
                        Case "Outline"
                            pt.RowAxisLayout(XlLayoutRowType.xlOutlineRow)
                        Case "Tabular"
                            pt.RowAxisLayout(XlLayoutRowType.xlTabularRow)
                    End Select

                    'Set repeat labels (repeat items)
                    pt.RepeatAllLabels(If(chkRepeatItems.Checked = True, XlPivotFieldRepeatLabels.xlRepeatLabels, XlPivotFieldRepeatLabels.xlDontRepeatLabels))

                    ' A True return from UpdateProgressBar is turned into
                    ' OperationCanceledException, so a cancel always passes through the cleanup in
                    ' the matching Catch.
                    If UpdateProgressBar(frmProgress, stopwatch, counter, progressBarMaxValue, "Work in progress...") Then Throw New OperationCanceledException()

                    'Set grandtotals
                    If chkGrandTotals.Checked = True Then
                        ' RowGrand follows chkGrandTotals, while ColumnGrand below follows
                        ' chkVerticalGrandTotals.
                        pt.RowGrand = True
                    Else
                        pt.RowGrand = False
                    End If


                    If chkVerticalGrandTotals.Checked = True Then
                        pt.ColumnGrand = True
                    Else
                        pt.ColumnGrand = False
                    End If

                    'updates progressBar counter
                    counter = 20

                    If UpdateProgressBar(frmProgress, stopwatch, counter, progressBarMaxValue, "Work in progress...") Then Throw New OperationCanceledException()

                    'Row: Subtotals
                    ' Loop through each row field and call PfSub for the row fields
                    For Each pf As Microsoft.Office.Interop.Excel.PivotField In pt.RowFields
                        ' In Excel's PivotField.Subtotals, index 1 is Automatic and indexes 2 to
                        ' 12 are the specific functions such as Sum, Count and Average. Clearing 2
                        ' to 12 and then setting 1 leaves each field with only the automatic
                        ' subtotal. When the box is unchecked, all twelve are cleared and the
                        ' field shows no subtotal.
                        If SubRowChk.Checked Then
                            ' Turn off subtotals 2 to 12
                            For i = 2 To 12
                                ' PfSub swallows errors, so a field that rejects a subtotal index
                                ' is passed over and the loop continues.
                                PfSub(pf, i, False)
                            Next
                            ' Turn on subtotal 1
                            PfSub(pf, 1, True)

                        Else
                            ' Turn off all subtotals
                            For i = 1 To 12
                                PfSub(pf, i, False)
                            Next
                        End If

                        ' One progress check per field: a cancel stops the run before the
                        ' remaining fields are changed.
                        If UpdateProgressBar(frmProgress, stopwatch, counter, progressBarMaxValue, "Work in progress...") Then Throw New OperationCanceledException()
                    Next


                    'Column: Subtotals
                    ' Loop through each column field and call PfSub for the column fields
                    For Each cf As Microsoft.Office.Interop.Excel.PivotField In pt.ColumnFields
                        ' Same subtotal rule as the row loop, driven by SubColChk for the column
                        ' fields.
                        If SubColChk.Checked Then
                            ' Turn off subtotals 2 to 12
                            For i = 2 To 12
                                PfSub(cf, i, False)
                            Next
                            ' Turn on subtotal 1
                            PfSub(cf, 1, True)

                        Else
                            ' Turn off all subtotals
                            For i = 1 To 12
                                PfSub(cf, i, False)
                            Next
                        End If

                        If UpdateProgressBar(frmProgress, stopwatch, counter, progressBarMaxValue, "Work in progress...") Then Throw New OperationCanceledException()
                    Next

                    'Check whether PivotTable is OLAP
                    Dim isolap = pt.PivotCache.OLAP

                    ' The position is set only when at least one subtotal box is checked. Any item
                    ' text other than the two cases leaves the location as it was.
                    If SubRowChk.Checked = True Or SubColChk.Checked = True Then
                        'Determine position of summation formula
                        Dim position As String = cmbSubtotalPosition.SelectedItem.ToString
                        Select Case position
                            Case "Top of Group"
                                pt.SubtotalLocation(XlSubtototalLocationType.xlAtTop)
                            Case "Bottom of Group"
                                pt.SubtotalLocation(XlSubtototalLocationType.xlAtBottom)
                        End Select
                    End If


                    '*******************************
                    If ExpOrColRowsChk.Checked = False Then
                        '*******************************

                        'Set the expand / collapse of rows
                        'Determine above which level subtotals will be displayed:
                        Dim RowFieldLevel As Integer
                        ' RowFieldLevel is the number of leading fields, in sorted order, that get
                        ' BoolRowFields; the rest get the opposite value. The NumericUpDown
                        ' Decimal value is converted to text and parsed as an Integer.
                        If RadioButton1.Checked = True Then
                            RowFieldLevel = Integer.Parse(NumericUpDown1.Value)
                        Else
                            ' With the level equal to the field count, every position falls below
                            ' it, so all row fields get the same value.
                            RowFieldLevel = pt.RowFields.Count 'All expanded
                        End If

                        'drilldown: all levels get expanded (change values below if collapsing)
                        Dim BoolRowFields As Boolean
                        ' Worked case with three row fields: if RadioButton1 is checked and the
                        ' level is 2, BoolRowFields is True, so positions 0 and 1 are expanded and
                        ' position 2 is collapsed. If RadioButton3 is checked and RadioButton1 is
                        ' not, the level is 3 and all three get False, which collapses everything.
                        If RadioButton3.Checked = True Then
                            BoolRowFields = False
                        Else
                            BoolRowFields = True
                        End If

                        'list (references unique name)
                        Dim RowFieldList As List(Of Integer) = createRowFieldList(True)

                        'This codes sets for Ole and Olap

                        For s = 0 To RowFieldList.Count - 1

                            'Set Rowfield based on list with unique number
                            Dim ptRowField As Microsoft.Office.Interop.Excel.PivotField
                            ' RowFieldList holds 1-based indexes into pt.RowFields in sorted
                            ' order, so s walks the fields in sort order rather than in collection
                            ' order.
                            ptRowField = pt.RowFields(RowFieldList.Item(s))

                            'Cannot be done for header 'Values' (error). Therefore following try/catch statement.
                            Try
                                ' Positions 0 to RowFieldLevel-1 take BoolRowFields; positions
                                ' from RowFieldLevel onward take its inverse. A level of 0 makes
                                ' the test true for s = 0, so every field is inverted.
                                If s > (RowFieldLevel - 1) Then 'Zero-based indexing, hence "-1".
                                    ' OLAP caches are driven through DrilledDown and other caches
                                    ' through ShowDetail. isolap is read once from the pivot cache
                                    ' before both loops.
                                    If isolap = True Then
                                        ptRowField.DrilledDown = Not (BoolRowFields)
                                    Else
                                        ptRowField.ShowDetail = Not (BoolRowFields)
                                    End If
                                Else
                                    If isolap = True Then
                                        ptRowField.DrilledDown = BoolRowFields
                                    Else
                                        ptRowField.ShowDetail = BoolRowFields
                                    End If
                                End If
                            Catch ex As Exception
                            End Try

                            ' Checked after every field, including fields whose change raised an
                            ' error and was ignored.
                            If UpdateProgressBar(frmProgress, stopwatch, counter, progressBarMaxValue, "Work in progress...") Then Throw New OperationCanceledException()
                        Next

                        '*******************************
                    End If
                    '*******************************

                    '*******************************
                    If ExpOrColColsChk.Checked = False Then
                        '*******************************

                        'Set expand/collapse of columns
                        'Determine above which level subtotals will be displayed:
                        Dim ColFieldLevel As Integer
                        ' Same scheme as for rows: customCollapseColRadioButton with maxCollapseNB
                        ' sets how many leading column fields get BoolColFields; otherwise all
                        ' column fields count.
                        If customCollapseColRadioButton.Checked = True Then
                            ColFieldLevel = Integer.Parse(maxCollapseNB.Value)
                        Else
                            ColFieldLevel = pt.ColumnFields.Count 'All expanded
                        End If

                        'drilldown: all levels get expanded (change values below if collapsing)
                        Dim BoolColFields As Boolean
                        ' collapseRadioButton makes BoolColFields False. With the level at the
                        ' column count, every column field is then collapsed.
                        If collapseRadioButton.Checked = True Then
                            BoolColFields = False
                        Else
                            BoolColFields = True
                        End If

                        'Use method to get the correct dimensions for the column list in case sorting has been changed by the user.
                        Dim ColFieldList As List(Of Integer) = createRowFieldList(False)

                        'This codes sets for Ole and Olap

                        For s = 0 To ColFieldList.Count - 1

                            'Set Colfield based on list with unique number
                            Dim ptColField As Microsoft.Office.Interop.Excel.PivotField
                            ' These indexes point into pt.ColumnFields, because
                            ' createRowFieldList(False) searches the column collection.
                            ptColField = pt.ColumnFields(ColFieldList.Item(s))

                            'Cannot be done for header 'Values' (error). Therefore following try/catch statement.
                            Try
                                ' Column fields follow the same split as rows: positions below
                                ' ColFieldLevel take BoolColFields and later positions take its
                                ' inverse.
                                If s > (ColFieldLevel - 1) Then 'Zero-based indexing, hence "-1".
                                    If isolap = True Then
                                        ptColField.DrilledDown = Not (BoolColFields)
                                    Else
                                        ptColField.ShowDetail = Not (BoolColFields)
                                    End If
                                Else
                                    If isolap = True Then
                                        ptColField.DrilledDown = BoolColFields
                                    Else
                                        ptColField.ShowDetail = BoolColFields
                                    End If
                                End If
                            Catch ex As Exception
                            End Try


                            If UpdateProgressBar(frmProgress, stopwatch, counter, progressBarMaxValue, "Work in progress...") Then Throw New OperationCanceledException()
                        Next

                        '*******************************
                    End If
                    '*******************************

                    OptimizedMode(False)

                    'Close progressform
                    DisposeProgressform(frmProgress, Nothing)

                    ' Reached only on the success path, after OptimizedMode is switched off and
                    ' the progress form is disposed.
                    ShowCompletedMessageBox("Completed! The PivotTable's properties have been updated.", "Completed", Nothing)

                Catch ex As OperationCanceledException
                    ' Cancel path: the same cleanup as on success, then a cancel message instead
                    ' of the completion box.
                    OptimizedMode(False)

                    DisposeProgressform(frmProgress, Nothing)
                    OperationCancelledMsg(Nothing)
                Catch ex1 As Exception
                    ' Any other exception, including COM errors raised by PivotTable members, gets
                    ' the same cleanup before GeneralErrorBox reports it.
                    OptimizedMode(False)

                    DisposeProgressform(frmProgress, Nothing)
                    GeneralErrorBox(ex1)
                End Try
            Else
                ShowWarningBox("The tool does not work on sheets with more than 1 PivotTable.", "Invalid Selection.", Nothing)
                Exit Sub
            End If 'End MultiplePivotTableFun
        Else
            ' Reached when IsSelectionPivotTable does not accept the current selection.
            ShowWarningBox("Select a PivotTable.", "Invalid Selection", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Returns, for row fields (True) or column fields (False), the 1-based index in pt's
    ''' collection of each field in GetSortedFields order, matched by Caption. For example, if
    ''' RowFields is Region, Product, Month and the sorted order is Month, Region, Product, the
    ''' result is 3, 1, 2. Captions compare case-insensitively, and duplicate captions all resolve
    ''' to the first match.
    ''' </summary>
    Private Function createRowFieldList(rowBool As Boolean) As List(Of Integer)
        'Use method to get the correct dimensions for the row list in case sorting has been changed by the user.
        Dim pfsRowField As List(Of Microsoft.Office.Interop.Excel.PivotField)
        If rowBool = True Then
            pfsRowField = GetSortedFields(pt.RowFields)
        Else 'Columns
            pfsRowField = GetSortedFields(pt.ColumnFields)
        End If

        Dim rowFieldList As New List(Of Integer)
        For Each sortedPf In pfsRowField
            ' iLoop counts from 1 to match the 1-based Interop collection. If no caption matches,
            ' it ends at Count + 1.
            Dim iLoop As Integer = 1
            If rowBool = True Then
                For Each pfRowField As Microsoft.Office.Interop.Excel.PivotField In pt.RowFields
                    If pfRowField.Caption = sortedPf.Caption Then
                        Exit For
                    End If
                    iLoop = iLoop + 1
                Next pfRowField
            Else
                For Each pfRowField As Microsoft.Office.Interop.Excel.PivotField In pt.ColumnFields
                    If pfRowField.Caption = sortedPf.Caption Then
                        Exit For
                    End If
                    iLoop = iLoop + 1
                Next pfRowField
            End If
            ' Entries are added in pfsRowField order, not in collection order.
            rowFieldList.Add(iLoop)
        Next
        Return rowFieldList
    End Function


    ''' <summary>
    ''' Sets one subtotal slot on a field and ignores any error raised by that slot.
    ''' </summary>
    Private Sub PfSub(pf As Microsoft.Office.Interop.Excel.PivotField, i As Integer, b As Boolean)
        Try
            pf.Subtotals(i) = b
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PfShowDetail(pt As Microsoft.Office.Interop.Excel.PivotTable, type As String, b As Boolean, idx As Integer, isolap As Boolean)
        Try
            If type = "row" Then 'Works for OLAP and OLE
                If isolap = True Then 'OLAP Pivottable
                    pt.RowFields(idx).drilldown = b
                Else
                    pt.RowFields(idx).showdetail = b
                End If
            ElseIf type = "col" Then
                If isolap = True Then 'OLAP Pivottable
                    pt.ColumnFields(idx).drilldown = b
                Else
                    pt.ColumnFields(idx).showdetail = b
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first PivotTable on the active sheet whose TableRange2 overlaps the current
    ''' selection, or Nothing when none overlaps. TableRange2 includes the report filter area, so a
    ''' selected filter cell also finds the table.
    ''' </summary>
    Public Function ActivePivotTable() As Microsoft.Office.Interop.Excel.PivotTable
        For Each PT1 As Microsoft.Office.Interop.Excel.PivotTable In Globals.ThisAddIn.Application.ActiveSheet.PivotTables
            ' Intersect returns Nothing when the ranges do not overlap; the empty Then branch then
            ' moves on to the next table.
            If Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection,
                                               PT1.TableRange2) _
                                               Is Nothing Then
            Else
                Return PT1
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads the current table, sets the default combo selections and button images, then registers
    ''' the tooltips.
    ''' </summary>
    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' This pt reflects only the selection at load time; StartButton_Click reads the table
        ' again.
        pt = ActivePivotTable()
        'Initial selection combobox (Report layout: Outline, selected).
        ComboBox1.SelectedIndex = 1
        'Initial selection combobox (Subtotal location: Bottom of group, selected).
        cmbSubtotalPosition.SelectedIndex = 1

        'Add images to buttons
        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)

        'Initialize Tooltips
        InitializeTooltips()

        '-----------------
        '** Note: Tab order defined in Designer code 'Particularly at the form properties: TabStop and Tab Index.
        '-----------------

    End Sub

    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Hands the shortcut bubbles to CommonClosingProceduresWF when the form closes.
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs before the focused control sees the key. Returning True consumes the key, and any
    ''' unmatched key goes to the base implementation. keyData includes modifiers, so Keys.L matches
    ''' only a plain L and not Shift+L.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean

        'sets focus layout field
        If keyData = (Keys.Shift Or Keys.D) Then
            ' Opening the dropdown right after focusing lets the layout be chosen with the arrow
            ' keys at once.
            ComboBox1.Focus()
            ComboBox1.DroppedDown = True
            Return True

            ' sets focus subtotal position field
        ElseIf keyData = (Keys.Shift Or Keys.F) Then
            cmbSubtotalPosition.Focus()
            cmbSubtotalPosition.DroppedDown = True
            Return True

        ElseIf keyData = Keys.L Then
            ' The single-letter toggles are tested before the focus check below, so they act even
            ' while a numeric box has focus.
            chkRepeatItems.Checked = Not chkRepeatItems.Checked
            Return True
        ElseIf keyData = Keys.R Then
            SubRowChk.Checked = Not SubRowChk.Checked
            Return True
        ElseIf keyData = Keys.C Then
            SubColChk.Checked = Not SubColChk.Checked
            Return True
        ElseIf keyData = Keys.V Then
            chkVerticalGrandTotals.Checked = Not chkVerticalGrandTotals.Checked
            Return True
        ElseIf keyData = Keys.H Then
            chkGrandTotals.Checked = Not chkGrandTotals.Checked
            Return True
        Else
            ' Digit shortcuts are skipped while either numeric box has focus, so the digits reach
            ' that box as typed values.
            If Not NumericUpDown1.Focused AndAlso Not maxCollapseNB.Focused Then
                If keyData = Keys.D1 OrElse keyData = Keys.NumPad1 Then
                    ExpOrColRowsChk.Checked = Not ExpOrColRowsChk.Checked
                    Return True
                ElseIf keyData = Keys.D2 OrElse keyData = Keys.NumPad2 Then
                    RadioButton3.Checked = True
                    Return True
                ElseIf keyData = Keys.D3 OrElse keyData = Keys.NumPad3 Then
                    RadioButton2.Checked = True
                    Return True
                ElseIf keyData = Keys.D4 OrElse keyData = Keys.NumPad4 Then
                    ' Choosing the custom-level option also focuses NumericUpDown1, so the level
                    ' can be typed next.
                    RadioButton1.Checked = True
                    NumericUpDown1.Focus()
                    Return True

                ElseIf keyData = Keys.D5 OrElse keyData = Keys.NumPad5 Then
                    ExpOrColColsChk.Checked = Not ExpOrColColsChk.Checked
                    Return True
                ElseIf keyData = Keys.D6 OrElse keyData = Keys.NumPad6 Then
                    collapseRadioButton.Checked = True
                    Return True
                ElseIf keyData = Keys.D7 OrElse keyData = Keys.NumPad7 Then
                    RadioButton5.Checked = True
                    Return True
                ElseIf keyData = Keys.D8 OrElse keyData = Keys.NumPad8 Then
                    customCollapseColRadioButton.Checked = True
                    maxCollapseNB.Focus()
                    Return True
                End If
            End If

            ' Left and Right jump to the row and column level boxes respectively, whether or not a
            ' numeric box has focus.
            If keyData = Keys.Left Then
                NumericUpDown1.Focus()
                Return True
            ElseIf keyData = Keys.Right Then
                maxCollapseNB.Focus()
                Return True

                'Perform applying changes (or close active dropdown menu)
            ElseIf keyData = Keys.Enter AndAlso Not cmbSubtotalPosition.DroppedDown AndAlso Not ComboBox1.DroppedDown AndAlso Not NumericUpDown1.Focused AndAlso Not maxCollapseNB.Focused Then
                StartButton.PerformClick()
                Return True
            ElseIf keyData = Keys.Enter AndAlso Not cmbSubtotalPosition.DroppedDown AndAlso Not ComboBox1.DroppedDown AndAlso (NumericUpDown1.Focused Or maxCollapseNB.Focused) Then
                StartButton.Focus()
                Return True

                'Closes form (or closes active dropdown menu)
            ElseIf keyData = Keys.Escape AndAlso Not cmbSubtotalPosition.DroppedDown AndAlso Not ComboBox1.DroppedDown Then
                cancel_Button.PerformClick()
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
            Else
                Return MyBase.ProcessCmdKey(msg, keyData)
            End If
        End If
    End Function

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocustoWS_WindowsForm()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ' Passes the visibility flag, both dictionaries and disposeTimer, so the shared helper can
        ' show or hide the shortcut bubbles and use the timer.
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' 15000 ms is the span between the timer starting and the tick that removes the bubbles.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000} ' 15 seconds (time span tooltip appears)

    ''' <summary>
    ''' Removes all shortcut bubbles, clears the visible flag and stops the timer, so each start
    ''' produces a single tick.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub


    ''' <summary>
    ''' Sets up two kinds of tip. AddTooltip records each control's shortcut label in
    ''' controlTooltipsText for the bubbles, while toolTip.SetToolTip sets the hover description,
    ''' with every text passed through InsertLineBreakAtNearestWord with 60.
    ''' </summary>
    Private Sub InitializeTooltips()

        ' Add tooltips for each button
        AddTooltip(ComboBox1, "Shift+D", controlTooltipsText)
        AddTooltip(chkRepeatItems, "L", controlTooltipsText)
        AddTooltip(SubRowChk, "R", controlTooltipsText)
        AddTooltip(SubColChk, "C", controlTooltipsText)
        AddTooltip(cmbSubtotalPosition, "Shift+F", controlTooltipsText)
        AddTooltip(chkVerticalGrandTotals, "V", controlTooltipsText)
        AddTooltip(chkGrandTotals, "H", controlTooltipsText)
        AddTooltip(ExpOrColRowsChk, "Shift+R", controlTooltipsText)
        AddTooltip(RadioButton3, "1", controlTooltipsText)
        AddTooltip(RadioButton2, "2", controlTooltipsText)
        AddTooltip(RadioButton1, "3", controlTooltipsText)
        AddTooltip(NumericUpDown1, "Left", controlTooltipsText)
        AddTooltip(ExpOrColColsChk, "Shift+C", controlTooltipsText)
        AddTooltip(collapseRadioButton, "4", controlTooltipsText)
        AddTooltip(RadioButton5, "5", controlTooltipsText)
        AddTooltip(customCollapseColRadioButton, "6", controlTooltipsText)
        AddTooltip(maxCollapseNB, "Right", controlTooltipsText)
        AddTooltip(StartButton, "Enter", controlTooltipsText)
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)

        ' FORMAT: ----TOOLTIPTEXTS----
        'Set the properties for the tooltip
        toolTip.SetToolTip(ComboBox1, InsertLineBreakAtNearestWord("Set output layout." & TwoLines() & "FYI: The options represent Excel's Pivot Layout options ('Design' > 'Report Layout').", 60))
        ' TwoLines separates the short description from the FYI note in the hover text.
        toolTip.SetToolTip(chkRepeatItems, InsertLineBreakAtNearestWord("Repeat item labels." & TwoLines() & "FYI: The options represent Excel's Pivot Layout options ('Design' > 'Report Layout').", 60))
        toolTip.SetToolTip(SubRowChk, InsertLineBreakAtNearestWord("Apply summation formulas to row groups." & TwoLines() & "FYI: In Excel, this can be specified through the selection and 'Design' > 'Subtotals'.", 60))
        toolTip.SetToolTip(SubColChk, InsertLineBreakAtNearestWord("Apply summation formulas to column groups." & TwoLines() & "FYI: In Excel, this can be specified through the selection and 'Design' > 'Subtotals'.", 60))
        toolTip.SetToolTip(cmbSubtotalPosition, InsertLineBreakAtNearestWord("Determine the position of the summation formulas." & TwoLines() & "FYI: In Excel, this can be specified through 'Design' > 'Subtotals'.", 60))
        toolTip.SetToolTip(chkVerticalGrandTotals, InsertLineBreakAtNearestWord("Add grandtotals for rows." & TwoLines() & "FYI: In Excel, this can be specified through 'Design' > 'Grand Totals'.", 60))
        toolTip.SetToolTip(chkGrandTotals, InsertLineBreakAtNearestWord("Add grandtotals for columns." & TwoLines() & "FYI: In Excel, this can be specified through 'Design' > 'Grand Totals'.", 60))
        toolTip.SetToolTip(ExpOrColRowsChk, InsertLineBreakAtNearestWord("Enable expand/collapse options for rows." & TwoLines() & "FYI: In Excel, selected Pivot items can be expanded or collapsed by right-clicking the item > 'Expand/Collapse'.", 60))
        toolTip.SetToolTip(RadioButton3, InsertLineBreakAtNearestWord("Collapse all rows.", 60))
        toolTip.SetToolTip(RadioButton2, InsertLineBreakAtNearestWord("Expand all rows to the highest level.", 60))
        toolTip.SetToolTip(RadioButton1, InsertLineBreakAtNearestWord("Expand all rows to the specified level.", 60))
        toolTip.SetToolTip(NumericUpDown1, InsertLineBreakAtNearestWord("Set level until which rows will be expanded.", 60))
        toolTip.SetToolTip(ExpOrColColsChk, InsertLineBreakAtNearestWord("Enable expand/collapse options for columns." & TwoLines() & "FYI: In Excel, selected Pivot items can be expanded or collapsed by right-clicking the item > 'Expand/Collapse'.", 60))
        toolTip.SetToolTip(collapseRadioButton, InsertLineBreakAtNearestWord("Collapse all columns.", 60))
        toolTip.SetToolTip(RadioButton5, InsertLineBreakAtNearestWord("Expand all columns.", 60))
        toolTip.SetToolTip(customCollapseColRadioButton, InsertLineBreakAtNearestWord("Expand all columns to the specified level.", 60))
        toolTip.SetToolTip(maxCollapseNB, InsertLineBreakAtNearestWord("Set level until which columns will be expanded.", 60))
        toolTip.SetToolTip(StartButton, InsertLineBreakAtNearestWord("Apply properties to the selected PivotTable.", 60))
        ' These four texts come from shared strings on Globals.ThisAddIn rather than from this
        ' form.
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60)) 'AddinVariable.
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60)) 'AddinVariable.
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60)) 'AddinVariable.

        ' Called after all hover texts are assigned, so the configuration applies to the filled
        ' tooltip.
        ConfigureTooltips(toolTip)

    End Sub

    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ' Runs on every move, and on resize below, so that the shortcut bubbles follow their
        ' controls while tooltipsVisible is set.
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub TableLayoutPanel7_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel7.Paint

    End Sub

    Private Sub GroupBox5_Enter(sender As Object, e As EventArgs) Handles GroupBox5.Enter

    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        ' ExplainButton calls WebsitePivotDesign; its hover text comes from
        ' Globals.ThisAddIn.HelpText.
        WebsitePivotDesign()
    End Sub
End Class
