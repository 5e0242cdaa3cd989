' Implements the format, size and outline filters of the SuperSelect control, plus the collapsible
' option panels and keyboard shortcuts that drive them. SearchCells and ProcessSizeOutline each
' narrow a caller-supplied Boolean grid whose indexes are offsets from the top-left cell of the
' search range, so the grid must cover that range before either runs. SearchCells loads Excel's
' application-wide FindFormat and walks the format-only Find results. ProcessSizeOutline walks
' whole rows or columns and passes each one to ProcessSizeSub or ProcessOutlineSub, which clear
' the matching grid line. Both report to the shared class-level progress form and stopwatch, and
' throw OperationCanceledException when UpdateProgressBar returns True. Option Compare Text makes
' every string comparison here case-insensitive, including the "Row" checks and the rule symbols.
Option Compare Text
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Tools.Ribbon
Imports System.Drawing
Imports Microsoft.Office.Interop
Imports System.IO.Compression
Imports System.Windows.Forms
Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports Microsoft.Office.Core
Imports System.Threading
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class SuperSelect
    Inherits UserControl

#Region "Iterate Search"

    ''' <summary>
    ''' Marks each cell of searchRng whose format matches the chosen colors and/or indent, then
    ''' merges that mask into boolArray in place. With RadioButton4 checked, only matched cells stay
    ''' True; otherwise matched cells are turned False. A cell that is already False never becomes
    ''' True here.
    ''' </summary>
    Private Sub SearchCells(searchRng As Excel.Range, rgbcolorFont As RGBColor, rgbcolorInterior As RGBColor, ByRef boolArray As Boolean(,), searchBy As SearchType)

        ' Scratch mask with the same shape as boolArray, because the upper bounds are reused as
        ' upper bounds. It starts all False, and only Find hits are set to True.
        Dim tempArray = New Boolean(boolArray.GetUpperBound(0), boolArray.GetUpperBound(1)) {}
        Dim sFormatString As String = "Searching "

        ' FindFormat is shared by the whole application and persists between searches, so it is
        ' cleared first. Otherwise criteria left from an earlier call, such as an old indent
        ' level, would be combined with this one.
        Globals.ThisAddIn.Application.FindFormat.Clear() 'Clear previous search parameters

        ' Each combination sets only the FindFormat properties it needs. A searchBy value with no
        ' matching Case leaves FindFormat cleared and the progress label at "Searching ".
        Select Case searchBy
            Case SearchType.FontColor
                Globals.ThisAddIn.Application.FindFormat.Font.Color = Color.FromArgb(rgbcolorFont.R, rgbcolorFont.G, rgbcolorFont.B) 'Prepare FindFormat
                sFormatString = "Searching font colors... "

            Case SearchType.CellColor
                Globals.ThisAddIn.Application.FindFormat.Interior.Color = Color.FromArgb(rgbcolorInterior.R, rgbcolorInterior.G, rgbcolorInterior.B) 'Prepare FindFormat
                sFormatString = "Searching cell colors... "

            Case SearchType.Indent
                ' The indent criterion is read directly from indentationNB rather than passed in,
                ' so that control must hold the wanted level before this runs.
                Globals.ThisAddIn.Application.FindFormat.IndentLevel = indentationNB.Value 'Prepare FindFormat
                sFormatString = "Searching indentation levels... "

            Case SearchType.FontColorCellColor
                Globals.ThisAddIn.Application.FindFormat.Font.Color = Color.FromArgb(rgbcolorFont.R, rgbcolorFont.G, rgbcolorFont.B) 'Prepare FindFormat
                Globals.ThisAddIn.Application.FindFormat.Interior.Color = Color.FromArgb(rgbcolorInterior.R, rgbcolorInterior.G, rgbcolorInterior.B) 'Prepare FindFormat
                sFormatString = "Searching font and cell colors... "

            Case SearchType.IndentFontColor
                Globals.ThisAddIn.Application.FindFormat.Font.Color = Color.FromArgb(rgbcolorFont.R, rgbcolorFont.G, rgbcolorFont.B) 'Prepare FindFormat
                Globals.ThisAddIn.Application.FindFormat.IndentLevel = indentationNB.Value 'Prepare FindFormat
                sFormatString = "Searching font colors and indentation levels... "

            Case SearchType.IndentCellColor
                Globals.ThisAddIn.Application.FindFormat.Interior.Color = Color.FromArgb(rgbcolorInterior.R, rgbcolorInterior.G, rgbcolorInterior.B) 'Prepare FindFormat
                Globals.ThisAddIn.Application.FindFormat.IndentLevel = indentationNB.Value 'Prepare FindFormat
                sFormatString = "Searching cell colors and indentation levels... "

            Case SearchType.FontColorCellColorIndent
                With Globals.ThisAddIn.Application.FindFormat
                    .Font.Color = Color.FromArgb(rgbcolorFont.R, rgbcolorFont.G, rgbcolorFont.B)
                    .Interior.Color = Color.FromArgb(rgbcolorInterior.R, rgbcolorInterior.G, rgbcolorInterior.B)
                    .IndentLevel = indentationNB.Value 'Prepare FindFormat
                End With
                sFormatString = "Searching font colors, cell colors, and indentation levels... "
        End Select

        ' An empty What together with the final SearchFormat argument set to True makes Find match
        ' on format alone, so any cell whose formatting fits FindFormat is returned, whether or
        ' not it is blank. Nothing means that no cell in the range matches.
        Dim rng_print = searchRng.Find("", Reflection.Missing.Value, Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False, Reflection.Missing.Value, True) 'Very important: this looks for cells with a format

        If rng_print IsNot Nothing Then
            ' After the last hit, Find wraps back to the first one, so the first address is kept
            ' to detect when the cycle is complete.
            Dim rng_firstFound = rng_print

            Do
                ' Find returns positions on the sheet, and subtracting the range's top-left row
                ' and column gives zero-based grid indexes. For example, a hit at row 7, column 4
                ' in a range starting at C5 (row 5, column 3) lands at (2, 1).
                tempArray(rng_print.Row - searchRng.Row, rng_print.Column - searchRng.Column) = True 'Found cells matching the format get assigned to TempArray

                ' Passing the previous hit as the After argument continues the row-by-row scan
                ' from that cell.
                rng_print = searchRng.Find("", rng_print, Excel.XlFindLookIn.xlFormulas, Excel.XlLookAt.xlPart, Excel.XlSearchOrder.xlByRows, Excel.XlSearchDirection.xlNext, False, Reflection.Missing.Value, True)

                ' Progress is reported with fixed 100/100 counts because the number of hits is not
                ' known in advance. A True return throws OperationCanceledException, which
                ' abandons the search before boolArray is touched.
                If UpdateProgressBar(progressFormClassLevel, stopwatchClassLevel, 100, 100, sFormatString) Then Throw New OperationCanceledException 'Update Progress BarS2
            Loop While rng_print IsNot Nothing And rng_print.Address <> rng_firstFound.Address 'Process to all found cells
        End If

        ' Intersect mode keeps a cell only if it was already selected and also matched the format.
        ' For example, True AndAlso False gives False.
        If RadioButton4.Checked Then
            For arrayCountR = 0 To boolArray.GetUpperBound(0) 'Updating outermost boolarray with contents of selectarray. If the cell on selectarray is true and the corresponding cell on the outermost boolean array is true, then that cell remains true on the outermost boolArray[arrayCountR, arrayCountC]
                For arrayCountC = 0 To boolArray.GetUpperBound(1)
                    boolArray(arrayCountR, arrayCountC) = boolArray(arrayCountR, arrayCountC) AndAlso tempArray(arrayCountR, arrayCountC)
                Next
            Next
        Else
            ' Exclude mode: = binds tighter than AndAlso, so this reads as boolArray AndAlso
            ' (tempArray = False). A matched cell is removed, and an unmatched cell keeps its old
            ' value.
            For arrayCountR = 0 To boolArray.GetUpperBound(0) 'Updating outermost boolarray with contents of selectarray. If the cell on selectarray is true, then that cell becomes false on the outermost boolArray[arrayCountR, arrayCountC]
                For arrayCountC = 0 To boolArray.GetUpperBound(1)
                    boolArray(arrayCountR, arrayCountC) = boolArray(arrayCountR, arrayCountC) AndAlso tempArray(arrayCountR, arrayCountC) = False
                Next
            Next
        End If
    End Sub

#End Region

#Region "Iterate Elements"

    ''' <summary>
    ''' Filters whole rows (typeString "Row") or otherwise whole columns of searchRng by size,
    ''' outline level or both, and clears the corresponding lines in boolArray. The thresholds and
    ''' rules are read from the row or column controls chosen by typeString, not from parameters.
    ''' </summary>
    Private Sub ProcessSizeOutline(typeString As String, searchRng As Excel.Range, ByRef boolArray As Boolean(,), sizeBool As Boolean, outlineBool As Boolean)

        Dim from As Double = 0
        Dim tempstring As String = ""
        Dim sFormatString = "Searching..." 'Progress formatstring

        If sizeBool = True Then
            'Prepare info for processing row/col heights/widths
            If typeString = "Row" Then
                ' The NumericUpDown's Decimal value is converted to Double. It is read only when
                ' sizeBool is set; otherwise from stays 0 and tempstring stays empty, and neither
                ' is used.
                from = CDbl(rowHeightNB.Value)
                tempstring = rowHeightRuleCB.Text
            Else
                from = CDbl(colWidthNB.Value)
                tempstring = colWidthRuleCB.Text
            End If
        End If

        Dim fromInt As Integer
        Dim tempstringInt As String
        If outlineBool = True Then
            'Prepare info for processing row/col outline levels
            If typeString = "Row" Then
                ' The combo box text is converted implicitly to Integer, so text that is not a
                ' whole number raises InvalidCastException here. When outlineBool is False,
                ' fromInt and tempstringInt stay unset and are not used.
                fromInt = rowOutlineCB.Text
                tempstringInt = rowOutlineRuleCB.Text
            Else
                fromInt = colOutlineCB.Text
                tempstringInt = colOutlineRuleCB.Text
            End If
        End If

        ' RadioButton3 decides which rows or columns the helpers clear; see the truth table in
        ' ProcessOutlineSub.
        Dim shouldbeselected As Boolean = RadioButton3.Checked 'Should the iterated rows/cols be selected?
        ' ict is the zero-based position of the current row or column within searchRng. It serves
        ' as the first index into boolArray for rows and the second index for columns.
        Dim ict = 0
        Dim searchitems As Excel.Range = If(typeString = "Row", searchRng.Rows, searchRng.Columns)

        If typeString = "Row" Then
            ' A hidden row or column reports a size of 0, so the lines of the range are unhidden
            ' on the sheet before their real sizes are compared.
            searchRng.EntireRow.Hidden = False 'Unhide cols/rows that may have been previously hidden
        Else
            searchRng.EntireColumn.Hidden = False
        End If


        ' searchRng.Rows and searchRng.Columns yield one Range per line in order, so ict stays
        ' aligned with boolArray.
        For Each item As Excel.Range In searchitems 'Iterate through specific rowsCols

            ' When both criteria are on, each helper can clear the line on its own, so a line
            ' survives only if neither helper clears it.
            If sizeBool = True Then ProcessSizeSub(item, boolArray, ict, shouldbeselected, typeString, tempstring, from)

            If outlineBool = True Then ProcessOutlineSub(item, boolArray, ict, shouldbeselected, typeString, tempstringInt, fromInt)

            If UpdateProgressBar(progressFormClassLevel, stopwatchClassLevel, 100, 100, sFormatString) Then Throw New OperationCanceledException 'Update Progress BarS2

            ict += 1
        Next

    End Sub

    ''' <summary>
    ''' Compares the item's outline level with the user's level and clears either row ict across all
    ''' columns or column ict down all rows of boolarray. Because boolarray is typed Object,
    ''' GetLength and indexing are late-bound and depend on it being a 2-D array.
    ''' </summary>
    Private Sub ProcessOutlineSub(item As Excel.Range, ByRef boolarray As Object, ByRef ict As Integer, shouldbeselected As Boolean, typestring As String, rule As String, userinputsize As Double)
        Dim processrcOutline As Double

        'get row/col height/width
        If typestring = "Row" Then
            ' Both branches read the same property, since a row Range and a column Range each
            ' report their own OutlineLevel.
            processrcOutline = CDbl(item.OutlineLevel)
        Else : processrcOutline = CDbl(item.OutlineLevel)
        End If

        'determine if rcheight meets the conditions set by user
        Dim shouldremainfalse As Boolean
        Select Case rule
            Case "="
                shouldremainfalse = processrcOutline = userinputsize
            Case ">"
                shouldremainfalse = processrcOutline > userinputsize
            Case "<"
                shouldremainfalse = processrcOutline < userinputsize
            ' An empty or unknown rule counts as not meeting the condition.
            Case Else : shouldremainfalse = False
        End Select

        'set bool false based on boolarray type
        If shouldremainfalse = Not shouldbeselected Then Exit Sub

        ' Reaching this point means that "meets the rule" equals shouldbeselected. With
        ' RadioButton3 checked, lines that meet the rule are cleared; with it unchecked, lines
        ' that fail the rule are cleared. Example: rule ">", level 1, an item at level 2 and
        ' RadioButton3 checked gives True versus Not True (False), so the line is cleared.
        If typestring = "Row" Then
            ' GetLength(1) is the column count, so the whole grid row for this item is set to
            ' False.
            For i = 0 To boolarray.GetLength(1) - 1
                boolarray(ict, i) = False
            Next
        Else
            ' GetLength(0) is the row count, so the whole grid column for this item is set to
            ' False.
            For i = 0 To boolarray.GetLength(0) - 1
                boolarray(i, ict) = False
            Next
        End If

    End Sub

    ''' <summary>
    ''' Follows the same flow as ProcessOutlineSub, but compares RowHeight (points) or ColumnWidth
    ''' (character units) with the user's value.
    ''' </summary>
    Private Sub ProcessSizeSub(item As Excel.Range, ByRef boolarray As Object, ByRef ict As Integer, shouldbeselected As Boolean, typestring As String, rule As String, userinputsize As Double)
        Dim processrcheight As Double

        'get row/col height/width
        If typestring = "Row" Then
            processrcheight = CDbl(item.RowHeight)
        Else : processrcheight = CDbl(item.ColumnWidth)
        End If

        'determine if rcheight meets the conditions set by user
        Dim shouldremainfalse As Boolean
        Select Case rule
            Case "="
                ' = is an exact Double comparison, so 15 matches 15.0 but not 15.05.
                shouldremainfalse = processrcheight = userinputsize
            Case ">"
                shouldremainfalse = processrcheight > userinputsize
            Case "<"
                shouldremainfalse = processrcheight < userinputsize
            Case Else : shouldremainfalse = False
        End Select

        'set bool false based on boolarray type
        If shouldremainfalse = Not shouldbeselected Then Exit Sub

        ' Example: rule "<" with 15 and RadioButton3 unchecked. A row 12.75 high gives True versus
        ' Not False (True), so Exit Sub keeps it; a row 20 high gives False versus True, so it is
        ' cleared.
        If typestring = "Row" Then
            For i = 0 To boolarray.GetLength(1) - 1
                boolarray(ict, i) = False
            Next
        Else
            For i = 0 To boolarray.GetLength(0) - 1
                boolarray(i, ict) = False
            Next
        End If
    End Sub

#End Region

#Region "Expanded Options Other"

    ''' <summary>
    ''' Flips a collapsible panel, swaps the button's arrow image to match the new state, and
    ''' repositions any shortcut tooltips after the layout change.
    ''' </summary>
    Private Sub TogglePanelVisibility(panel As Panel, button As Button)
        Dim isVisible As Boolean = Not panel.Visible
        panel.Visible = isVisible
        button.Image = GetArrowImage(isVisible)
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles sizeButton.Click
        TogglePanelVisibility(sizePanel, sizeButton)
    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles outlineButton.Click
        TogglePanelVisibility(outlinePanel, outlineButton)
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles everyNButton.Click
        TogglePanelVisibility(everyNPanel, everyNButton)
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles MiscButton.Click
        TogglePanelVisibility(miscPanel, MiscButton)
    End Sub

    Private Sub indentationFCButton_Click(sender As Object, e As EventArgs) Handles indentationFCButton.Click
        ' Each pick-from-cell button reads the top-left cell of the current Excel selection into
        ' its control, and does nothing when GetSelectedRange returns Nothing.
        Dim iRng = GetSelectedRange(aApp)

        If iRng IsNot Nothing Then
            ' A value outside indentationNB's Minimum/Maximum raises ArgumentOutOfRangeException.
            indentationNB.Value = iRng(1, 1).IndentLevel
            ReleaseComObjects(iRng)
        End If
    End Sub

    Private Sub cellColorFCButton_Click(sender As Object, e As EventArgs) Handles cellColorFCButton.Click
        Dim iRng = GetSelectedRange(aApp)

        If iRng IsNot Nothing Then
            cellColorCB.BackColor = ConvertFontColorToColor(iRng.Cells(1, 1).Interior.Color)
            ReleaseComObjects(iRng)
        End If
    End Sub

    Private Sub fontColorFCButton_Click(sender As Object, e As EventArgs) Handles fontColorFCButton.Click
        Dim iRng = GetSelectedRange(aApp)

        If iRng IsNot Nothing Then
            fontColorCB.BackColor = ConvertFontColorToColor(iRng.Cells(1, 1).Font.Color)
            ReleaseComObjects(iRng)
        End If
    End Sub

    Private Sub rowHeightFCButton_Click(sender As Object, e As EventArgs) Handles rowHeightFCButton.Click
        Dim iRng = GetSelectedRange(aApp)

        If iRng IsNot Nothing Then
            ' The rule combo is reset to its first entry before the height is filled in, which
            ' overrides any rule the user had chosen.
            rowHeightRuleCB.SelectedIndex = 0
            rowHeightNB.Value = iRng(1, 1).EntireRow.RowHeight
            ReleaseComObjects(iRng)
        End If
    End Sub

    Private Sub colWidthFCButton_Click(sender As Object, e As EventArgs) Handles colWidthFCButton.Click
        Dim iRng = GetSelectedRange(aApp)

        If iRng IsNot Nothing Then
            colWidthRuleCB.SelectedIndex = 0
            ' ColumnWidth is measured in character units, so it is copied as is into the same
            ' units that ProcessSizeSub compares.
            colWidthNB.Value = iRng(1, 1).EntireColumn.ColumnWidth
            ReleaseComObjects(iRng)
        End If
    End Sub

    Private Sub RowOutlineButton_Click(sender As Object, e As EventArgs) Handles RowOutlineButton.Click
        Dim iRng = GetSelectedRange(aApp)

        If iRng IsNot Nothing Then
            rowOutlineRuleCB.SelectedIndex = 0
            ' The outline level is written as text into the combo box and later parsed back to
            ' Integer by ProcessSizeOutline.
            rowOutlineCB.Text = iRng(1, 1).EntireRow.OutlineLevel
            ReleaseComObjects(iRng)
        End If
    End Sub

    Private Sub Button14_Click_2(sender As Object, e As EventArgs) Handles colOutlineButton.Click
        Dim iRng = GetSelectedRange(aApp)

        If iRng IsNot Nothing Then
            colOutlineRuleCB.SelectedIndex = 0
            colOutlineCB.Text = iRng(1, 1).EntireColumn.OutlineLevel
            ReleaseComObjects(iRng)
        End If
    End Sub

    Private Sub FontColorChk_CheckedChanged(sender As Object, e As EventArgs) Handles FontColorChk.CheckedChanged
        ' Each criterion checkbox shows or hides its own controls; ToggleControls also resets any
        ' combo it shows.
        ToggleControls(FontColorChk.Checked, fontColorTLP, fontColorFCButton)
    End Sub

    Private Sub CheckBox9_CheckedChanged(sender As Object, e As EventArgs) Handles cellColorChk.CheckedChanged
        ToggleControls(cellColorChk.Checked, cellColorTLP, cellColorFCButton)
    End Sub

    Private Sub indentationChk_CheckedChanged(sender As Object, e As EventArgs) Handles indentationChk.CheckedChanged
        ToggleControls(indentationChk.Checked, indentationTLP, indentationFCButton)
    End Sub

    Private Sub RowOutlineChk_CheckedChanged(sender As Object, e As EventArgs) Handles RowOutlineChk.CheckedChanged
        ToggleControls(RowOutlineChk.Checked, rowOutlineTLP, RowOutlineButton, rowOutlineRuleCB, rowOutlineCB)
    End Sub

    Private Sub ColNChk_CheckedChanged(sender As Object, e As EventArgs) Handles ColNChk.CheckedChanged
        ToggleControls(ColNChk.Checked, colNTLP)
    End Sub

    Private Sub rowHeightChk_CheckedChanged(sender As Object, e As EventArgs) Handles rowHeightChk.CheckedChanged
        ToggleControls(rowHeightChk.Checked, rowHeightTLP, rowHeightFCButton, rowHeightRuleCB)
    End Sub

    Private Sub ColWidthChk_CheckedChanged(sender As Object, e As EventArgs) Handles ColWidthChk.CheckedChanged
        ToggleControls(ColWidthChk.Checked, colWidthTLP, colWidthFCButton, colWidthRuleCB)
    End Sub

    Private Sub colOutlineChk_CheckedChanged(sender As Object, e As EventArgs) Handles colOutlineChk.CheckedChanged
        ToggleControls(colOutlineChk.Checked, colOutlineTLP, colOutlineButton, colOutlineRuleCB, colOutlineCB)
    End Sub

    Private Sub RowNChk_CheckedChanged(sender As Object, e As EventArgs) Handles RowNChk.CheckedChanged
        ToggleControls(RowNChk.Checked, rowNTLP)
    End Sub

    ''' <summary>
    ''' Shows or hides a criterion's controls together. Each ComboBox that becomes visible is reset
    ''' to its first item, so re-ticking a box discards the previous rule choice, while hidden
    ''' combos keep their index.
    ''' </summary>
    Private Sub ToggleControls(isChecked As Boolean, ParamArray controls As Control())
        For Each ctrl In controls
            ctrl.Visible = isChecked
            If TypeOf ctrl Is ComboBox AndAlso ctrl.Visible Then CType(ctrl, ComboBox).SelectedIndex = 0
        Next
    End Sub
    ''' <summary>
    ''' Disposes the shortcut tooltips and drops the Excel references held by the control, then asks
    ''' the host to close it through RequestClose.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click

        DisposeAllToolTips(controlTooltips)

        iRng = Nothing
        iRng = Nothing
        aApp = Nothing
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub

#End Region

#Region "Form Messy Tasks"

    ''' <summary>
    ''' Central keyboard handler: each branch returns True to mark the key as consumed, and
    ''' unhandled keys fall through to the base class. Branch order matters, because earlier checks
    ''' take priority over later ones for the same key.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean

        ' Escape goes through the Close button, so it follows the same cleanup path as a click.
        If keyData = Keys.Escape Then
            CloseButton.PerformClick()
            Return True

        ElseIf keyData = Keys.Enter AndAlso searchValueTB.Focused = False
            ' Enter outside the search box runs the other-options search while further options are
            ' shown, and the main search otherwise.
            If furtherOptions Then selectOtherButton.PerformClick() Else SelectButton.PerformClick()
            Return True
        ElseIf keyData = Keys.Enter AndAlso searchValueTB.Focused = True
            ' Enter inside the search box only moves focus to SelectButton, so a second Enter runs
            ' the search through the branch above.
            SelectButton.Focus()
            SelectButton.Select()
            Return True
        End If

        ' Shift+letter shortcuts are ignored while the search box has focus, so capital letters
        ' can be typed there. keyData combines the Shift flag with the key code, so Keys.Shift +
        ' Keys.S equals Shift+S exactly, and Ctrl+Shift+S does not match.
        If searchValueTB.Focused = False Then

            If keyData = Keys.Shift + Keys.S Then
                selectInitialRangeButton.PerformClick()
                Return True
            ElseIf keyData = Keys.Shift + Keys.A Then
                Button1.PerformClick()
                Return True
            ElseIf keyData = Keys.Shift + Keys.V Then
                updateFromSelectionButton.PerformClick()
                Return True
            ElseIf searchValueTB.Focused = False AndAlso keyData = Keys.Shift + Keys.C Then
                searchValueFCButton.PerformClick()
                Return True
            ElseIf keyData = Keys.Shift + Keys.E Then
                StringSearchButton.PerformClick()
                Return True
            ElseIf keyData = Keys.Shift + Keys.R Then
                ExpandOptionsButton.PerformClick()
                Return True
            End If
        End If


        ' Single-key toggles apply only in text-options mode and only outside the search box; the
        ' empty branch leaves the key for the text box.
        If textOptions Then

            If searchValueTB.Focused Then
                '<Do Nothing>
            ElseIf keyData = Keys.F Then
                ' A bare letter with no modifier flips the matching option; a letter with Shift
                ' has a different keyData and is not handled here.
                FormulasCheckBox.Checked = Not FormulasCheckBox.Checked
                Return True
            ElseIf keyData = Keys.V Then
                ValuesCheckBox.Checked = Not ValuesCheckBox.Checked
                Return True
            ElseIf keyData = Keys.M Then
                MatchCaseCheckBox.Checked = Not MatchCaseCheckBox.Checked
                Return True
            ElseIf keyData = Keys.E Then
                ExactMatchCheckBox.Checked = Not ExactMatchCheckBox.Checked
                Return True
            ElseIf keyData = Keys.D1 OrElse keyData = Keys.NumPad1 Then
                ' 1 or 2 on either the top row or the keypad selects RadioButton1 or RadioButton2.
                RadioButton1.Checked = True
                Return True
            ElseIf keyData = Keys.D2 OrElse keyData = Keys.NumPad2 Then
                RadioButton2.Checked = True
                Return True
            End If

        ElseIf furtherOptions Then

            ' In further-options mode, Shift+1 to Shift+4 open or close the four option panels
            ' through their toggle buttons.
            If keyData = Keys.Shift + Keys.D1 Then
                everyNButton.PerformClick()
                Return True
            ElseIf keyData = Keys.Shift + Keys.D2 Then
                sizeButton.PerformClick()
                Return True
            ElseIf keyData = Keys.Shift + Keys.D3 Then
                outlineButton.PerformClick()
                Return True
            ElseIf keyData = Keys.Shift + Keys.D4 Then
                MiscButton.PerformClick()
                Return True
            ElseIf keyData = Keys.Enter Then
                selectOtherButton.PerformClick()
                Return True
            End If

        End If

        ' These three shortcuts work in every mode, again only when the search box is not focused.
        If searchValueTB.Focused = False Then
            If keyData = Keys.Shift + Keys.G Then
                GoToWSButton.PerformClick()
                Return True
            ElseIf keyData = Keys.Shift + Keys.H Then
                ExplainButton.PerformClick()
                Return True
            ElseIf keyData = Keys.Shift + Keys.X Then
                ShowShortcutsButton.PerformClick()
                Return True
            End If
        End If
        ' Tab on CloseButton moves to the next tab stop with wrap-around enabled, so focus cycles
        ' back to the start of the control instead of leaving it.
        If keyData = Keys.Tab AndAlso CloseButton.Focused Then 'Disabled tab on last control in form
            SelectNextControl(CloseButton, True, True, True, True)
            Return True
        End If

        ' Any key not handled above gets the normal UserControl processing.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region

End Class
