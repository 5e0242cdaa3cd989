' Reshapes a PivotTable into a compact, fully expanded layout, applies the active profile's
' formats to ranges, and builds the level arrays used when outline groups are added. It also runs
' the task pane where the user picks subtotal levels. The vertical side (verticalCB and ListView1)
' and the horizontal side (horizontalCB and ListView2) keep each other in step through shared
' fields: vSubtotalLevel, hSubtotalLevel, IDColumn, colGrandTotal and horizontalHierarchy.
' Horizontal combo indexes are turned into levels only through indexToSubtotalLevel, so that
' dictionary must be rebuilt whenever the combo items change and before any code reads it.
' Handlers often change a selection, which raises further handlers, and ChangeFormatAsColumnText
' or UpdateOutlineLevelText then redraws the "Format as" column.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ConvertPivot
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable

    ''' <summary>
    ''' Each phase reports to UpdateProgressBar, and a true result (the user cancelled) aborts the
    ''' whole rearrangement by throwing OperationCanceledException.
    ''' </summary>
    Public Sub CompactOutline(pt As PivotTable)
        pt.RowAxisLayout(XlLayoutRowType.xlCompactRow)
        pt.PreserveFormatting = False
        pt.RepeatAllLabels(XlPivotFieldRepeatLabels.xlRepeatLabels)
        pt.NullString = "0"

        Dim rowFieldCt As Integer = 0
        If RowFieldList IsNot Nothing Then
            ' Count - 1 makes the loop below expand every row field except the last one, for
            ' example fields 0 and 1 of three. When RowFieldList is Nothing the count stays 0 and
            ' no field is expanded.
            rowFieldCt = RowFieldList.Count - 1
        End If

        Dim process As String = "Rearranging PivotTable..."
        If IsOlap Then
            ' OLAP fields are expanded through DrilledDown on every row field, while other fields
            ' use ShowDetail, reached in their original order through OriginalRowIndexList.
            For Each cf As PivotField In pt.RowFields()
                cf.DrilledDown = True
                If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, process) Then
                    Throw New OperationCanceledException()
                End If
            Next
        Else
            For i As Integer = 0 To rowFieldCt - 1
                pt.RowFields(OriginalRowIndexList.Item(i)).ShowDetail = True
                If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, process) Then
                    Throw New OperationCanceledException()
                End If
            Next
        End If

        ' loopCt is reset to a fixed value at the start of each phase before it goes back to
        ' UpdateProgressBar.
        loopCt = 10
        For Each cf As PivotField In pt.RowFields()
            ' Index 1 of the Subtotals array is the Automatic subtotal in Excel's twelve-entry
            ' subtotal array.
            cf.Subtotals(1) = True
            cf.LayoutBlankLine = False
            If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, process) Then
                Throw New OperationCanceledException()
            End If
        Next


        'Pivot Columns only - Hide Repeat Labels
        Dim RepeatLabels(0 To 11) As Boolean
        If horizontalHierarchy = 0 Then
            RepeatLabels = {False, False, False, False, False, False, False, False, False, False, False, False}
        Else
            RepeatLabels = {True, True, True, True, True, True, True, True, True, True, True, True}
        End If

        ' As with the row fields, Count - 1 leaves the last column field out of the loop, and a
        ' single column field makes colFieldCt 0, which skips the loop.
        colFieldCt = ColFieldList.Count - 1

        loopCt = 20
        If colFieldCt > 0 Then
            For i As Integer = 0 To colFieldCt - 1
                Dim rf As PivotField = pt.ColumnFields(OriginalColumnIndexList.Item(i))
                ' Errors while setting subtotals or expanding a column field are swallowed, so
                ' that one field that refuses the setting does not stop the others.
                Try
                    rf.Subtotals = RepeatLabels
                    rf.LayoutBlankLine = False
                Catch ex As Exception
                End Try
                Try
                    If IsOlap Then
                        rf.DrilledDown = True
                    Else
                        rf.ShowDetail = True
                    End If
                Catch ex As Exception

                End Try
                If UpdateProgressBar(progressForm, stopwatch, loopCt, totalNumber, process) Then
                    Throw New OperationCanceledException()
                End If
            Next
        End If

        pt.SubtotalLocation(XlSubtototalLocationType.xlAtBottom)

        ' The row grand total is shown only when a horizontal hierarchy is on and the grand-total
        ' level was chosen. Column grand totals are always kept.
        pt.RowGrand = If(horizontalHierarchy = 1 AndAlso colGrandTotal = 1, True, False)
        pt.ColumnGrand = True
    End Sub

    ''' <summary>
    ''' The Format helpers skip a Nothing range and pass it to ApplyCustomFormat with a fixed slot
    ''' of activeProfileCustomFormats: 8 for headers, 5 for subtotals, 0 for numbers and 4 for grand
    ''' totals.
    ''' </summary>
    Public Sub FormatHeader(rng As Excel.Range)
        If rng IsNot Nothing Then
            ApplyCustomFormat(Globals.ThisAddIn.activeProfileCustomFormats(8), rng)
        End If
    End Sub
    Public Sub FormatSubTotal(RngToFormat As Excel.Range)
        If RngToFormat IsNot Nothing Then
            ApplyCustomFormat(Globals.ThisAddIn.activeProfileCustomFormats(5), RngToFormat)
        End If
    End Sub
    Public Sub FormatNormal(RngToFormat As Excel.Range)
        If RngToFormat IsNot Nothing Then
            RngToFormat.IndentLevel = 0
        End If
    End Sub
    Public Sub FormatLowHierarchy(RngToFormat As Excel.Range, OLevel As Integer, Ilevel As Integer)
        If RngToFormat IsNot Nothing Then
            ' The indent is applied only to the first column of the range, while the outline level
            ' is set on whole rows.
            RngToFormat.Resize(RngToFormat.Rows.Count, 1).IndentLevel = Ilevel
            ' Excel allows at most eight outline levels, so deeper levels are clamped to 8.
            If OLevel > 8 Then
                OLevel = 8
            End If
            RngToFormat.EntireRow.OutlineLevel = OLevel
        End If
    End Sub
    Public Sub FormatNumber(rng As Excel.Range)
        If rng IsNot Nothing Then
            ApplyCustomFormat(Globals.ThisAddIn.activeProfileCustomFormats(0), rng)
        End If
    End Sub
    Public Sub FormatGrandTotal(rng As Excel.Range)
        If rng IsNot Nothing Then
            ApplyCustomFormat(Globals.ThisAddIn.activeProfileCustomFormats(4), rng)
        End If
    End Sub

    ' Resize Listviews 
    Private Sub UserControl1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If IsLoaded Then

            listViewResizer.ResizeColumns()
            listViewResizer2.ResizeColumns()

        End If
    End Sub

    Private Sub ListView1_ColumnWidthchanged(sender As Object, e As ColumnWidthChangedEventArgs) Handles ListView1.ColumnWidthChanged
        If IsLoaded Then
            ' The handler is detached while the columns are resized, because ResizeColumns changes
            ' widths and would otherwise raise this event again, calling itself over and over.
            RemoveHandler ListView1.ColumnWidthChanged, AddressOf ListView1_ColumnWidthchanged
            listViewResizer.UpdateRatios()
            listViewResizer.ResizeColumns()
            AddHandler ListView1.ColumnWidthChanged, AddressOf ListView1_ColumnWidthchanged

        End If
    End Sub

    Private Sub ListView2_ColumnWidthchanged(sender As Object, e As ColumnWidthChangedEventArgs) Handles ListView2.ColumnWidthChanged
        If IsLoaded Then
            RemoveHandler ListView2.ColumnWidthChanged, AddressOf ListView2_ColumnWidthchanged
            listViewResizer2.UpdateRatios()
            listViewResizer2.ResizeColumns()
            AddHandler ListView2.ColumnWidthChanged, AddressOf ListView2_ColumnWidthchanged
        End If
    End Sub

    'Combobox event handler on vSubtotalLevel.
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles verticalCB.SelectedIndexChanged
        ' Index 0 of verticalCB means no subtotal level and clears the selection. Index n selects
        ' ListView1 item n-1, so "Level 2" highlights the second field.
        ListView1.SelectedIndices.Clear()
        vSubtotalLevel = verticalCB.SelectedIndex

        If vSubtotalLevel = 0 Then
            For Each itm As ListViewItem In ListView1.Items
                itm.Selected = False
            Next
        Else
            ListView1.Items(vSubtotalLevel - 1).Selected = True
        End If
        ChangeFormatAsColumnText()
    End Sub
    'Declares the ID column, if there is one.
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles idChk.CheckedChanged
        If idChk.Checked = True Then
            IDColumn = 1
            ' With an ID column the last level is removed from the combo and the last two fields
            ' are greyed out. vSubtotalLevel is then pulled back by one if it now points past the
            ' last remaining entry.
            verticalCB.Items.RemoveAt(verticalCB.Items.Count - 1)
            ListView1.Items(ListView1.Items.Count - 2).ForeColor = Color.FromArgb(128, 128, 128)
            ListView1.Items(ListView1.Items.Count - 1).ForeColor = Color.FromArgb(128, 128, 128)

            If vSubtotalLevel > verticalCB.Items.Count - 1 AndAlso vSubtotalLevel > 0 Then
                vSubtotalLevel -= 1
            End If
            verticalCB.SelectedIndex = vSubtotalLevel
        Else
            IDColumn = 0
            ' Unchecking adds the level back, with a label taken from the current item count. For
            ' example, three items give "Level 3".
            verticalCB.Items.Add("Level " & verticalCB.Items.Count)
            verticalCB.SelectedIndex = vSubtotalLevel
            ListView1.Items(ListView1.Items.Count - 2).ForeColor = Color.FromArgb(0, 0, 0)
            ListView1.Items(ListView1.Items.Count - 1).ForeColor = Color.FromArgb(128, 128, 128)
        End If
    End Sub

    ''' <summary>
    ''' This handler also runs on idChk changes. VListCount is the number of fields that can take a
    ''' subtotal. With 5 items and no ID column, items 0 to 3 are selectable and item 4 is
    ''' deselected at once; with an ID column, only items 0 to 2 are selectable.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged, idChk.CheckedChanged
        Dim SubtotalCount As Integer = ListView1.SelectedIndices.Count
        Dim VListCount As Integer = ListView1.Items.Count - IDColumn - 1
        If SubtotalCount > 0 Then
            Dim lvSub As Integer = ListView1.SelectedIndices.Item(0)
            If ListView1.SelectedIndices.Item(0) < VListCount Then
                verticalCB.SelectedIndex = lvSub + 1
                vSubtotalLevel = lvSub + 1
            Else
                ListView1.Items(lvSub).Selected = False
                ListView1.Items(lvSub).Focused = False
            End If
        End If

        ChangeFormatAsColumnText()

    End Sub

    ''' <summary>
    ''' Items before vSubtotalLevel become subtotal rows, the item at vSubtotalLevel is Default, and
    ''' the rest are Detail. The ElseIf order means Default wins over the last-item branch. For
    ''' example, level 2 with 5 items gives Subtotal, Subtotal, Default, Detail, and then Detail or
    ''' ID column.
    ''' </summary>
    Private Sub ChangeFormatAsColumnText()

        For i As Integer = 0 To ListView1.Items.Count - 1
            If i <= (vSubtotalLevel - 1) Then
                ListView1.Items(i).SubItems(2).Text = "Subtotal Row"
                ListView1.Items(i).ForeColor = Color.FromArgb(0, 0, 0)
            ElseIf i = vSubtotalLevel Then
                ListView1.Items(i).SubItems(2).Text = "Default"
            ElseIf i = ListView1.Items.Count - 1 Then
                If IDColumn = 1 Then
                    ListView1.Items(i).SubItems(2).Text = "ID column"
                    ListView1.Items(i).ForeColor = Color.FromArgb(128, 128, 128)
                Else
                    ListView1.Items(i).SubItems(2).Text = "Detail"
                    ListView1.Items(i).ForeColor = Color.FromArgb(128, 128, 128)
                End If
            Else
                ListView1.Items(i).SubItems(2).Text = "Detail"
            End If
        Next

    End Sub


    Private Sub Sum_Check_CheckedChanged(sender As Object, e As EventArgs) Handles sumChk.CheckedChanged
        ' A checked sum box stores 0 in subtotalFormulas and an unchecked one stores 1.
        If sumChk.Checked Then
            subtotalFormulas = 0
        Else
            subtotalFormulas = 1
        End If
    End Sub

    'Selects PivotTable.
    Private Sub SelectPivotTable()
        Try
            ' The sheet is activated first because a range can only be selected on the active
            ' sheet. Any failure closes the tool and shows a warning.
            CType(orgPt.Parent, Worksheet).Activate()
            orgPt.TableRange2.Select()
            pt = orgPt
        Catch ex As Exception
            Dim warnString As String = "The PivotTable" & Globals.ThisAddIn.RangeCannotBeAccessedText & " Please restart the tool."
            CloseButton.PerformClick()
            ShowWarningBox(warnString, "Convert Pivot", Nothing)
        End Try
    End Sub

    'Activates Outline Hierarchy textboxes.
    Private Sub Columns_Check_CheckedChanged(sender As Object, e As EventArgs) Handles colChk.CheckedChanged
        If colChk.Checked Then
            horizontalHierarchy = 1
            Panel2.Visible = True
        Else
            horizontalHierarchy = 0
            Panel2.Visible = False
        End If

        ' Tooltips are repositioned because showing or hiding Panel2 moves the controls below it.
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)

    End Sub

    Private Sub UpdateOutlineLevelText()
        ' Determine the outline level setting for the selected index
        Dim outlineLevel As Integer = -1
        If horizontalCB.SelectedIndex >= 0 AndAlso indexToSubtotalLevel.ContainsKey(horizontalCB.SelectedIndex) Then
            outlineLevel = indexToSubtotalLevel(horizontalCB.SelectedIndex)
        End If

        ' Update the ListView2 items to reflect the unified outline grouping setup
        For i As Integer = 0 To ListView2.Items.Count - 1
            ' A level of 0 or less, or no valid selection, marks every column field as having no
            ' outline group. Otherwise, fields from index outlineLevel-1 onward get one. For
            ' example, level 2 marks items 1 and up.
            If outlineLevel <= 0 Then
                ' No outline groups
                ListView2.Items(i).SubItems(2).Text = "No outline groups"
            ElseIf i >= outlineLevel - 1 Then
                ' This item has an outline group
                ListView2.Items(i).SubItems(2).Text = "Add outline"
            Else
                ' No outline group for this level
                ListView2.Items(i).SubItems(2).Text = "No outline groups"
            End If
        Next
    End Sub

    Private Sub InitializeIndexToSubtotalMapping()
        ' Mapping between index in horizontalCB and outline level
        ' Initialize mapping based on whether grand total is included
        indexToSubtotalLevel.Clear()
        ' With the grand total included, a combo index is its own level. Without it, index i maps
        ' to level i+1 to match the labels that start at "Level 2", and index 0 is forced back to
        ' 0. For example: 0→0, 1→2, 2→3.
        If hGrandTotalChk.Checked Then
            For i As Integer = 0 To horizontalCB.Items.Count - 1
                indexToSubtotalLevel.Add(i, i) ' Direct mapping when grand total is included
            Next
        Else
            ' When grand total is not included, shift the levels down
            For i As Integer = 0 To horizontalCB.Items.Count - 1
                indexToSubtotalLevel.Add(i, i + 1)
            Next
            ' Handle the case where index 0 (no outline) is selected, mapping to 0
            indexToSubtotalLevel(0) = 0
        End If
    End Sub


    'Populates horizontal hierarchy levels via GrandTotalCheckbox.
    Private Sub GrandTotal_Check_CheckedChanged(sender As Object, e As EventArgs) Handles hGrandTotalChk.CheckedChanged
        HorizontalHierarchyPopulateFrontEnd()
    End Sub
    ''' <summary>
    ''' The combo labels must match the mapping built right after them. Without the grand total,
    ''' "Level 1" is left out of the list.
    ''' </summary>
    Private Sub HorizontalHierarchyPopulateFrontEnd()
        horizontalCB.Items.Clear()
        If hGrandTotalChk.Checked Then
            horizontalCB.Items.Add("No outline")
            For i As Integer = 1 To ColFieldList.Count Step 1
                horizontalCB.Items.Add("Level " & i)
            Next
        Else
            horizontalCB.Items.Add("No outline")
            For i As Integer = 2 To ColFieldList.Count Step 1
                horizontalCB.Items.Add("Level " & i)
            Next
        End If

        ' Update the mapping dictionary based on the Grand Total setting
        InitializeIndexToSubtotalMapping()

        If hGrandTotalChk.Checked = True AndAlso colChk.Checked = True Then
            colGrandTotal = 1
        Else
            colGrandTotal = 0
        End If

        ' The text update runs after the mapping is rebuilt so that it reads the new dictionary.
        UpdateOutlineLevelText()

        ' The stored level is turned back into a combo index by undoing the i+1 shift. For
        ' example, level 3 becomes index 2. Setting SelectedIndex raises horizontalCB's handler,
        ' which stores the mapped level again.
        If hGrandTotalChk.Checked = False AndAlso hSubtotalLevel > 0 Then
            horizontalCB.SelectedIndex = hSubtotalLevel - 1
        Else
            horizontalCB.SelectedIndex = hSubtotalLevel
        End If

        CheckForMeasuresInPivot()

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles horizontalCB.SelectedIndexChanged
        ' The SelectedIndex >= 0 check skips the empty state of a combo whose items were just
        ' cleared. IsLoaded keeps setup changes from overwriting hSubtotalLevel.
        If IsLoaded AndAlso horizontalCB.SelectedIndex >= 0 AndAlso indexToSubtotalLevel.ContainsKey(horizontalCB.SelectedIndex) Then
            hSubtotalLevel = indexToSubtotalLevel(horizontalCB.SelectedIndex)
            UpdateOutlineLevelText()
        End If

        AdjustListView2Item0()

    End Sub

    Private Sub Mapping_Check_CheckedChanged(sender As Object, e As EventArgs) Handles mappingChk.CheckedChanged
        If mappingChk.Checked = True Then
            fullMappingBool = True
        Else
            fullMappingBool = False
        End If
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles refreshButton.Click

        ' Resetting the checkboxes raises their handlers first, which resets the matching fields.
        ' The pivot table is re-read only when the selection is still a PivotTable; otherwise
        ' orgPt stays as it was.
        hGrandTotalChk.Checked = False
        sumChk.Checked = False
        hierarchyChk.Checked = False
        mappingChk.Checked = False
        idChk.Checked = False
        Try
            aApp = Globals.ThisAddIn.Application
            If IsSelectionPivotTable(aApp) Then
                pt = ActivePivotTable()
                orgPt = pt
                hSubtotalLevel = 0
                idChk.Enabled = True
                IDColumn = 0
            End If

            ' Both lists and combos are emptied before InitializePivotTable fills them again for
            ' the current pivot. Any failure closes the tool and warns the user.
            For Each itm As ListViewItem In ListView1.Items
                itm.Remove()
            Next

            For Each itm As ListViewItem In ListView2.Items
                itm.Remove()
            Next

            verticalCB.Items.Clear()
            horizontalCB.Items.Clear()

            InitializePivotTable()

            PopulateRangeAddressBox()

        Catch ex As Exception
            Dim WarnString = "The PivotTable" & Globals.ThisAddIn.RangeCannotBeAccessedText & " Please restart the tool."
            CloseButton.PerformClick()
            ShowWarningBox(WarnString, "Refresh Not Possible", Nothing)
        End Try

    End Sub

    Private Sub PopulateRangeAddressBox()
        ' Address(0, 0) gives a relative address such as A1:D20, and the sheet name is quoted so
        ' that names with spaces still work.
        CopRngTextBox.Text = "'" & orgPt.Parent.name & "'!" & orgPt.TableRange2.Address(0, 0)
    End Sub

    Private Sub ListView2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView2.SelectedIndexChanged
        If ListView2.SelectedItems.Count > 0 Then
            Dim selectedIndex As Integer = ListView2.SelectedItems(0).Index
            Dim corresponding As Integer = -1 ' Initialize to an invalid index

            ' Use the reverse mapping to find the key that maps to the value selectedIndex+1
            For Each entry In indexToSubtotalLevel
                If entry.Value = selectedIndex + 1 Then
                    corresponding = entry.Key
                    Exit For
                End If
            Next

            ' Ensure the corresponding index is valid for horizontalCB
            If corresponding <> -1 AndAlso corresponding < horizontalCB.Items.Count Then
                horizontalCB.SelectedIndex = corresponding
            End If
        End If

        AdjustListView2Item0()

    End Sub

    Private Sub AdjustListView2Item0()

        ' Without the grand total, the first column field cannot be picked, so it is greyed and
        ' deselected after each selection change.
        If hGrandTotalChk.Checked = False AndAlso ListView2.Items.Count > 0 Then
            ListView2.Items(0).ForeColor = Color.FromArgb(128, 128, 128)
            ListView2.Items(0).Selected = False
        ElseIf ListView2.Items.Count > 0 Then
            ListView2.Items(0).ForeColor = Color.FromArgb(0, 0, 0)
        End If

    End Sub

    Public Function GetCubeConnectionNameFromFormula(rng As Excel.Range) As String
        Dim cel As Excel.Range
        Dim firstAddress As String
        ' The wildcard search finds cells whose formula contains =CUBE. The Do loop walks through
        ' the matches with FindNext until it wraps back to the first address or runs out.
        cel = rng.Find(
           What:="=CUBE*",
           LookIn:=XlFindLookIn.xlFormulas,
           LookAt:=XlLookAt.xlPart,
           SearchOrder:=XlSearchOrder.xlByRows,
           SearchDirection:=XlSearchDirection.xlNext)

        If cel IsNot Nothing Then
            firstAddress = cel.Address

            Do
                Dim formula As String = CStr(cel.Formula)

                If formula.StartsWith("=CUBE") = True Then
                    ' The connection name is read as the text between the first two double quotes,
                    ' so =CUBEVALUE("Conn1",...) gives Conn1. An empty string is returned when no
                    ' formula starts with =CUBE.
                    Dim startIndex As Integer = formula.IndexOf("""") + 1
                    Dim endIndex As Integer = formula.IndexOf("""", startIndex)
                    Dim connName As String = formula.Substring(startIndex, endIndex - startIndex)

                    Return connName

                End If

                cel = rng.FindNext(cel)

                If cel Is Nothing Then
                    Exit Do
                End If

            Loop While cel.Address(, ) <> firstAddress
        End If
        Return String.Empty
    End Function

    Public Sub AddOutlineGroups(ColArrayStr As Integer(), colCriteriaRng As Excel.Range)
        'Creates Outline Subtotals
        For col As Integer = 0 To ColArrayStr.Length - 1
            ' Only columns at or below the chosen horizontal level are grouped, and they are
            ' shifted so that the shallowest one lands on outline level 2. For example, with
            ' hSubtotalLevel 1, level 1 becomes 2 and level 3 becomes 4.
            If ColArrayStr(col) >= hSubtotalLevel Then
                Dim groupRng As Excel.Range = colCriteriaRng.Columns(col + 1).EntireColumn
                groupRng.OutlineLevel = ColArrayStr(col) + 2 - hSubtotalLevel
                ReleaseComObjects(groupRng)
            End If
        Next
    End Sub

    Private Sub UpdateColArrayStr(ByRef ColArrayStr As Integer(), ByRef colFieldArray As Object(,), MaxColLevel As Integer)

        'Pivot Column Setup.
        'Codes an array of integers 1 - colFields as to what level the subtotal occurs.

        'Initializes the Column Hierarchy array and sets each value to the maximum hierarchy level
        For col As Integer = 0 To ColArrayStr.Length - 1 Step 1
            ' A column with no empty header cell keeps MaxColLevel.
            ColArrayStr(col) = MaxColLevel
        Next

        'Iterates through the columns and loops through the rows until finding the highest level in the hierarchy
        'Sets the Column's ColArrayStr to the corresponding integer impacting what subtotal is applied.
        For col As Integer = colFieldArray.GetLength(0) - 1 To 0 Step -1
            Dim rowCt As Integer = 0
            For row As Integer = 0 To colFieldArray.GetLength(1) - 1
                If String.IsNullOrEmpty(colFieldArray(col, row)) Then
                    ColArrayStr(rowCt) = col
                End If
                rowCt += 1
            Next
        Next

    End Sub
    ''' <summary>
    ''' Builds one row per account, with the name placed at its own level and each shallower level
    ''' filled from the nearest row below at that level. Levels deeper than the row's own stay
    ''' Nothing. An empty hierarchyLevels makes Max throw.
    ''' </summary>
    Public Function CreateHierarchicalArray(hierarchyLevels As Integer(), accountNames As Object(,)) As Object(,)

        Dim maxLevel As Integer = hierarchyLevels.Max()
        Dim hierarchicalAccounts(accountNames.GetLength(0) - 1, maxLevel) As Object
        Dim lastSeenAccountAtLevel(maxLevel) As Object

        ' Rows are walked from the bottom because parents follow their children, as with subtotals
        ' at the bottom. For example, levels 2,2,1,0 with names a,b,P,T give the rows [T,P,a],
        ' [T,P,b], [T,P] and [T].
        For i As Integer = accountNames.GetLength(0) - 1 To 0 Step -1

            Dim currentLevel As Integer = hierarchyLevels(i)
            hierarchicalAccounts(i, currentLevel) = accountNames(i, 0)

            For j As Integer = (currentLevel - 1) To 0 Step -1

                If hierarchicalAccounts(i, j) IsNot Nothing Then
                    Exit For
                Else
                    hierarchicalAccounts(i, j) = lastSeenAccountAtLevel(j)
                End If
            Next

            ' Only the row's own level is recorded, so rows above it inherit this account as their
            ' ancestor at that level.
            lastSeenAccountAtLevel(currentLevel) = hierarchicalAccounts(i, currentLevel)
        Next

        Return hierarchicalAccounts

    End Function

End Class
