' Provides the pivot conversion panel's keyboard shortcuts, its shortcut and hover tooltips, its
' check for pivot layout changes and the handling of the conversion-approach choice. Shortcuts
' call PerformClick or flip Checked, so a key press runs the same handlers as a mouse click. The
' shortcut labels registered in controlTooltipsText are shown on request, moved when the panel
' moves or resizes, and disposed by the close button or disposeTimer. The approach handler resets
' SUMIFSBool, valuesBool and getPivotBool and sets them again from the selected index, with a
' separate mapping for OLAP and non-OLAP caches.
Imports System.ComponentModel
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class ConvertPivot
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable


    ''' <summary>
    ''' Returns True when the captions of pt's row or column fields, taken in Position order, differ
    ''' from the stored RowFieldList or ColFieldList. For example, stored rows {"Region","Product"}
    ''' against current {"Product","Region"} make SequenceEqual False, so the result is True.
    ''' </summary>
    Function CheckIfPivotChanged() As Boolean
        Dim newRowFieldList As List(Of String) = New List(Of String)
        Dim newColFieldList As List(Of String) = New List(Of String)

        Dim rowFields As List(Of Excel.PivotField) = New List(Of Excel.PivotField)
        If pt.RowFields() IsNot Nothing Then
            For Each rowField As Excel.PivotField In pt.RowFields()
                rowFields.Add(rowField)
            Next
        End If

        ' Sorting by Position makes the comparison follow layout order, so swapping two fields
        ' counts as a change even when the set of captions is the same.
        rowFields.Sort(Function(a, b) a.Position.CompareTo(b.Position))

        For Each rowField As Excel.PivotField In rowFields
            Dim rowFieldCaption As String = rowField.Caption.ToString
            newRowFieldList.Add(rowFieldCaption)
        Next


        Dim colFields As List(Of Excel.PivotField) = New List(Of Excel.PivotField)
        If pt.ColumnFields() IsNot Nothing Then
            For Each colField As Excel.PivotField In pt.ColumnFields()
                colFields.Add(colField)
            Next
        End If

        colFields.Sort(Function(a, b) a.Position.CompareTo(b.Position))

        For Each colField As Excel.PivotField In colFields
            Dim colFieldCaption As String = colField.Caption.ToString
            newColFieldList.Add(colFieldCaption)
        Next

        Dim rowFieldCheck, colFieldCheck As Boolean

        ' A Nothing list means no baseline was recorded, so the layout counts as changed only if
        ' the table now has fields on that axis.
        If RowFieldList Is Nothing Then
            rowFieldCheck = newRowFieldList.Count > 0
        Else
            rowFieldCheck = Not RowFieldList.SequenceEqual(newRowFieldList)
        End If

        If ColFieldList Is Nothing Then
            colFieldCheck = newColFieldList.Count > 0
        Else
            colFieldCheck = Not ColFieldList.SequenceEqual(newColFieldList)
        End If

        Return rowFieldCheck OrElse colFieldCheck

    End Function

    ''' <summary>
    ''' Returns the first pivot table on the active sheet whose TableRange2 intersects the current
    ''' selection. TableRange2 includes any page-field area.
    ''' </summary>
    Private Function ActivePivotTable() As Excel.PivotTable
        Dim pivName As Excel.PivotTable
        For Each pt2 As Excel.PivotTable In Globals.ThisAddIn.Application.ActiveSheet.PivotTables()
            If Globals.ThisAddIn.Application.Intersect(Globals.ThisAddIn.Application.Selection, pt2.TableRange2) IsNot Nothing Then
                pivName = pt2
                Return pivName
            End If
        Next
        ' Reached only when no table overlaps the selection, so pivName was never assigned and
        ' Nothing is returned.
        Return pivName
    End Function

    Private Sub Button1_Click_2(sender As Object, e As EventArgs) Handles Button1.Click
        SelectPivotTable()
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        DisposeAllToolTips(controlTooltips)

        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub


    ''' <summary>
    ''' Handles keys at panel level before the focused child control sees them, and returning True
    ''' marks a key as consumed. The comparisons are exact, so Shift+A opens horizontalCB while
    ''' plain A toggles hGrandTotalChk. Keys that match nothing go to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean

        If keyData = (Keys.S Or Keys.Shift) Then
            Button1.PerformClick()
            Return True
        ElseIf keyData = (Keys.V Or Keys.Shift) Then
            refreshButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.D Or Keys.Shift) Then
            verticalCB.Focus()
            verticalCB.DroppedDown = True
            Return True
        ElseIf keyData = (Keys.A Or Keys.Shift) Then
            horizontalCB.Focus()
            horizontalCB.DroppedDown = True
            Return True
        ElseIf keyData = Keys.C Then
            idChk.Checked = Not idChk.Checked
            Return True
        ElseIf keyData = Keys.I Then
            mappingChk.Checked = Not mappingChk.Checked
            Return True
        ElseIf keyData = Keys.U Then
            sumChk.Checked = Not sumChk.Checked
            Return True
        ElseIf keyData = Keys.E Then
            hierarchyChk.Checked = Not hierarchyChk.Checked
            Return True
        ElseIf keyData = Keys.H AndAlso colChk.Enabled Then
            colChk.Checked = Not colChk.Checked
            Return True
        ElseIf keyData = Keys.A AndAlso colChk.Enabled Then
            hGrandTotalChk.Checked = Not hGrandTotalChk.Checked
            Return True
        ElseIf keyData = Keys.Enter AndAlso Not horizontalCB.DroppedDown AndAlso Not verticalCB.DroppedDown Then
            convertButton.PerformClick()
            Return True
        ElseIf keyData = Keys.Escape AndAlso Not horizontalCB.DroppedDown AndAlso Not verticalCB.DroppedDown Then
            CloseButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.G Or Keys.Shift) Then
            GoToWSButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.H Or Keys.Shift) Then
            ExplainButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.X Or Keys.Shift) Then
            ShowShortcutsButton.PerformClick()
            Return True
        ElseIf keyData = Keys.Tab AndAlso CloseButton.Focused Then
            Me.SelectNextControl(CloseButton, True, True, True, True)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocusToWS()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub


    ''' <summary>
    ''' Hides the shortcut labels, clears the visible flag so the show button starts from the hidden
    ''' state, and stops the timer so it fires only once per start.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub


    ''' <summary>
    ''' Sets up two separate tooltip layers. AddTooltip stores the short key label for each control
    ''' in controlTooltipsText, which the show-shortcuts and reposition calls use.
    ''' toolTip.SetToolTip sets the longer hover text, wrapped near 60 characters.
    ''' </summary>
    Private Sub InitializeTooltips()

        AddTooltip(Button1, "Shift+S", controlTooltipsText)
        AddTooltip(refreshButton, "Shift+V", controlTooltipsText)
        AddTooltip(verticalCB, "Shift+D", controlTooltipsText)
        AddTooltip(idChk, "C", controlTooltipsText)
        AddTooltip(hierarchyChk, "E", controlTooltipsText)
        AddTooltip(mappingChk, "I", controlTooltipsText)
        AddTooltip(sumChk, "U", controlTooltipsText)
        AddTooltip(convertButton, "Enter", controlTooltipsText)
        AddTooltip(colChk, "H", controlTooltipsText)
        AddTooltip(horizontalCB, "Shift+A", controlTooltipsText)
        AddTooltip(hGrandTotalChk, "A", controlTooltipsText)
        AddTooltip(CloseButton, "ESC", controlTooltipsText)

        toolTip.SetToolTip(Button1, InsertLineBreakAtNearestWord("Select PivotTable.", 60))
        toolTip.SetToolTip(refreshButton, InsertLineBreakAtNearestWord("Update PivotTable from current selection or refresh the PivotTable's properties if no PivotTable is currently selected.", 60))
        toolTip.SetToolTip(verticalCB, InsertLineBreakAtNearestWord($"Set the last level to be formatted as 'Subtotal Row'.{TwoLines()}This is the format found under Formats > Subtotal Row. You can customize the format under Settings > Formats.", 60))
        toolTip.SetToolTip(idChk, InsertLineBreakAtNearestWord($"If the data comprises unique identifiers, creating an 'ID column' next to the descriptions might make later adjustments easier.{TwoLines()}Example: Account numbers (ID) and account names (description).", 60))
        toolTip.SetToolTip(hierarchyChk, InsertLineBreakAtNearestWord("Remove redundant/repetitive subtotal rows that could result from the PivotTable's symmetrical structure.", 60))
        toolTip.SetToolTip(mappingChk, InsertLineBreakAtNearestWord($"Add a column for each row field (hierarchy level).{TwoLines()}FYI: In Excel, you can display this information in a PivotTable by selecting a PivotTable > Design > Report Layout > Show in Tabular Form and select Repeat all Item Labels. ", 60))
        toolTip.SetToolTip(sumChk, InsertLineBreakAtNearestWord("You can use SUM or SUBTOTAL functions for vertical aggregation.", 60))
        toolTip.SetToolTip(convertButton, InsertLineBreakAtNearestWord($"Start conversion.{TwoLines()}Note: The PivotTable will be copied and converted on a new sheet.", 60))

        toolTip.SetToolTip(colChk, InsertLineBreakAtNearestWord("Add and format horizontal hierchary logic.", 60))
        toolTip.SetToolTip(horizontalCB, InsertLineBreakAtNearestWord("Set the first level to add column groups/outline.", 60))
        toolTip.SetToolTip(hGrandTotalChk, InsertLineBreakAtNearestWord("Add a 'Grand Total' column.", 60))
        ' conversionApproachCB, GoToWSButton, ExplainButton and ShowShortcutsButton get hover text
        ' only, with no entry in controlTooltipsText.
        toolTip.SetToolTip(conversionApproachCB, InsertLineBreakAtNearestWord("Choose approach to convert values / data fields.", 60))

        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ConfigureTooltips(toolTip)


    End Sub


    ''' <summary>
    ''' Keeps visible shortcut labels aligned with their controls whenever the panel moves. Resize
    ''' below does the same.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteConvertPivot()
    End Sub

    ''' <summary>
    ''' Each selection clears all three flags first, so a flag set by an earlier choice cannot carry
    ''' over. Non-OLAP: index 0 leaves all False, 1 sets SUMIFSBool and 2 sets getPivotBool. OLAP: 0
    ''' sets valuesBool, 1 leaves all False and 2 sets valuesBool and getPivotBool.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles conversionApproachCB.SelectedIndexChanged
        Try


            SUMIFSBool = False
            valuesBool = False
            getPivotBool = False

            ' Reading the pivot cache can throw. The Catch block below then closes the panel
            ' instead of leaving the flags partly set.
            IsOlap = orgPt.PivotCache().OLAP
            If IsOlap Then
                ' For OLAP, indexes above 1 force the mapping columns on and lock the checkbox.
                ' Lower indexes unlock it but keep its current value.
                If conversionApproachCB.SelectedIndex > 1 Then
                    mappingChk.Enabled = False
                    mappingChk.Checked = True
                Else
                    mappingChk.Enabled = True

                End If
                If conversionApproachCB.SelectedIndex = 0 Then
                    valuesBool = True
                End If
                If conversionApproachCB.SelectedIndex = 1 Then
                    valuesBool = False
                End If
                If conversionApproachCB.SelectedIndex = 2 Then
                    valuesBool = True
                    getPivotBool = True
                End If
            Else
                ' For non-OLAP, any index other than 0 forces mapping on. For example, choosing
                ' index 1 sets SUMIFSBool, checks mappingChk and disables it.
                If conversionApproachCB.SelectedIndex > 0 Then
                    mappingChk.Enabled = False
                    mappingChk.Checked = True
                Else
                    mappingChk.Enabled = True

                End If
                If conversionApproachCB.SelectedIndex = 1 Then
                    SUMIFSBool = True
                    getPivotBool = False
                End If
                If conversionApproachCB.SelectedIndex = 2 Then
                    SUMIFSBool = False
                    getPivotBool = True
                End If
            End If
        Catch ex As Exception
            ' Closes the panel through CloseButton, which also disposes the shortcut labels, and
            ' then shows the warning.
            CloseButton.PerformClick()
            ShowWarningBox("Problem with Pivot Cache. Please restart the tool.", "Pivot Cache", Nothing)
        End Try
    End Sub

End Class
