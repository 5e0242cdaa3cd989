Imports Project_Sloth

''' <summary>
''' The selection, copy and paste, sort, group, compare and tidy panes and forms, each
''' opened as its ribbon handler opens it (behind the licence check), on a workbook the test builds;
''' then the rules they rest on.
''' </summary>
<Collection("AddIn")>
Public Class SelectionTests
    ''' <summary>
    ''' The shared fixture supplies the Excel application, the ribbon, the host window and the
    ''' helpers (OnUi, WithDialogs, NewSheet) that every test goes through; tests build their own
    ''' sheets, so none depends on another's cells.
    ''' </summary>
    Private ReadOnly F As AddInFixture
    ''' <summary>
    ''' NonPublic plus Instance lets reflection reach the ribbon's private handlers and the panes'
    ''' non-public fields; Ctl adds Public so a field is found whichever way it is declared.
    ''' </summary>
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>
    ''' xUnit hands in the one fixture of the "AddIn" collection, so each test in this class sees
    ''' the same application and ribbon instance.
    ''' </summary>
    Public Sub New(fixture As AddInFixture)
        F = fixture
    End Sub

    ''' <summary>
    ''' Address(0, 0) gives relative addresses without dollar signs, and Excel joins the areas with
    ''' commas, e.g. "A1:B2,D5", which is the form the expected strings use.
    ''' </summary>
    Private Function Sel() As String
        Return DirectCast(F.App.Selection, Excel.Range).Address(0, 0)
    End Function

    ''' <summary>The cells of the selection, row by row.</summary>
    Private Function SelCells() As String
        ' Flattens the selection to single cells and orders them by row, then column, so the
        ' result does not depend on area order: areas "C4,B2" and "B2,C4" both give "B2,C4".
        Return String.Join(",", DirectCast(F.App.Selection, Excel.Range).Cells.Cast(Of Excel.Range).OrderBy(Function(c) c.Row).ThenBy(Function(c) c.Column).Select(Function(c) c.Address(0, 0)))
    End Function

    ''' <summary>The ribbon's own handler of that name as an EventHandler.</summary>
    Private Function Handler(name As String) As EventHandler
        ' The method is looked up on Ribbon1 by name with the private flags; a wrong name returns
        ' Nothing and fails on the next line.
        Dim m = GetType(Ribbon1).GetMethod(name, Flags)
        ' A handler with no parameters is wrapped in a lambda that ignores sender and arguments
        ' and invokes it on the fixture's ribbon.
        If m.GetParameters().Length = 0 Then Return Sub(s, e) m.Invoke(F.Ribbon, Nothing)
        ' Otherwise the method must already match EventHandler's (Object, EventArgs) signature, or
        ' CreateDelegate throws; the delegate is bound to the fixture's ribbon.
        Return CType([Delegate].CreateDelegate(GetType(EventHandler), F.Ribbon, m), EventHandler)
    End Function

    ''' <summary>Runs a private routine of o (a ribbon routine, or a pane's handler).</summary>
    Private Shared Function CallPrivate(o As Object, name As String, ParamArray args As Object()) As Object
        ' Invoke returns Nothing for a Sub; an exception thrown inside the routine arrives wrapped
        ' in a TargetInvocationException.
        Return o.GetType().GetMethod(name, Flags).Invoke(o, args)
    End Function

    ''' <summary>A control of a pane or form by its field name.</summary>
    Private Shared Function Ctl(Of T)(o As Object, name As String) As T
        ' A missing field makes GetField return Nothing and GetValue throw; a field of another
        ' type makes the DirectCast throw.
        Return DirectCast(o.GetType().GetField(name, Flags Or Reflection.BindingFlags.Public).GetValue(o), T)
    End Function

    ''' <summary>
    ''' Panes load once shown: the host's window is shown while work runs (dialogs answered with
    ''' answer, by default OK), then hidden again. The texts of the dialogs seen are returned.
    ''' </summary>
    Private Function WithPane(work As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        ' The window is shown first because panes only load once their host is visible.
        F.OnUi(Sub() F.Window.Show())
        ' The count of forms already open is taken so the check in Finally looks only at forms
        ' this work opened.
        Dim before = F.OnUi(Function() Application.OpenForms.Count)
        Try
            ' With no answer given, every dialog is closed with its OK button; WithDialogs returns
            ' the texts of all dialogs it saw.
            Return F.WithDialogs(If(answer, Sub(d) AddInFixture.ClickButton(d, "OK")), work)
        Finally
            ' Runs even when work throws, so a failed test does not leave the host window visible
            ' for the next one.
            F.OnUi(Sub() F.Window.Hide())
            ' Any form opened during work that is still open is listed as "Type:IsDisposed"; the
            ' assertion needs that list to be empty, i.e. every pane or form closed itself.
            Assert.Equal("", F.OnUi(Function() String.Join(",", Application.OpenForms.Cast(Of Form).Skip(before).Select(Function(x) x.GetType().Name & ":" & x.IsDisposed))))
        End Try
    End Function

    Private Sub OpenSuperSelect()
        ' The ribbon's own control and task-pane fields, title and close and visibility handlers
        ' are passed, so the pane is built exactly as the ribbon button builds it.
        F.Ribbon.InitializeAndShowTaskPane(Of SuperSelect)(F.Ribbon.superSelectCTRL, F.Ribbon.superSelectTaskpane, "Super Select", Handler("SuperSelect_RequestClose"), Handler("SuperSelect_VisibleChanged"), True)
    End Sub

    ' ---- Super Select -------------------------------------------------------------------

    <Fact>
    Public Sub SuperSelectTextSearchSelectsMatchesOrTheOthers()
        Dim ws As Excel.Worksheet = Nothing
        Dim found As New List(Of String)
        Dim seen = WithPane(Sub()
                                ' The cells are A1 "apple", B1 1, A2 a formula showing "Apple1",
                                ' B2 "pear", A3 "pear", B3 "Apple".
                                ws = F.NewSheet({"apple", 1}, {"=""Apple""&1", "pear"}, {"pear", "Apple"})
                                ws.Range("A1:B3").Select()
                                OpenSuperSelect()
                                Dim p = F.Ribbon.superSelectCTRL
                                ' Lets the pane finish loading on the UI thread before its
                                ' controls are set.
                                Application.DoEvents()
                                p.searchValueTB.Text = "apple"
                                ' With the default options the search is case-blind and matches
                                ' part of a cell, so A1, A2 ("Apple1") and B3 match, giving
                                ' "A1:A2,B3".
                                p.SelectButton.PerformClick()
                                found.Add(Sel())
                                ' Matching case leaves only A1, the one cell with lowercase
                                ' "apple".
                                p.MatchCaseCheckBox.Checked = True
                                p.SelectButton.PerformClick()
                                found.Add(Sel())
                                p.MatchCaseCheckBox.Checked = False
                                ' With formulas off, exact match on and RadioButton2 chosen, A1
                                ' and B3 match exactly; the expected result is the other four
                                ' cells, A2:A3 and B1:B2.
                                p.FormulasCheckBox.Checked = False
                                p.ExactMatchCheckBox.Checked = True
                                p.RadioButton2.Checked = True
                                p.SelectButton.PerformClick()
                                found.Add(Sel())
                                ' Closing through the pane's own button must also clear the
                                ' ribbon's reference to it, checked after the run.
                                p.CloseButton.PerformClick()
                            End Sub)
        ' One entry per SelectButton click, in click order.
        Assert.Equal({"A1:A2,B3", "A1", "A2:A3,B1:B2"}, found)
        ' The first search is the one that finds three cells.
        Assert.Contains(seen, Function(t) t.Contains("3 cells have been found"))
        Assert.Null(F.Ribbon.superSelectCTRL)
    End Sub

    <Fact>
    Public Sub SuperSelectOtherSearchByEveryNthRowHeightOutlineAndColours()
        Dim found As New List(Of String)
        Dim seen = WithPane(Sub()
                     ' A 5×3 block whose cells differ in fill, font colour, indent, row height and
                     ' outline level, one property per test case.
                     Dim ws = F.NewSheet({1, 2, 3}, {4, 5, 6}, {7, 8, 9}, {10, 11, 12}, {13, 14, 15})
                     ws.Range("B2").Interior.Color = RGB(255, 0, 0)
                     ws.Range("C4").Interior.Color = RGB(255, 0, 0)
                     ws.Range("A3").Font.Color = RGB(0, 0, 255)
                     ws.Range("A5").IndentLevel = 2
                     ws.Rows(4).RowHeight = 30
                     ws.Rows("2:3").OutlineLevel = 2
                     ws.Range("A1:C5").Select()
                     OpenSuperSelect()
                     Dim p = F.Ribbon.superSelectCTRL
                     Application.DoEvents()
                     For Each b In {p.ExpandOptionsButton, p.everyNButton, p.MiscButton, p.sizeButton, p.outlineButton}
                         b.PerformClick()
                     Next
                     ' Every 2nd row from the top of A1:C5 gives rows 1, 3 and 5.
                     p.RowNChk.Checked = True
                     p.RowNNB.Value = 2
                     p.selectOtherButton.PerformClick()
                     found.Add(SelCells())
                     p.RowNChk.Checked = False
                     p.cellColorChk.Checked = True
                     ' The colour is read from the swatch's BackColor; FromArgb(255, 0, 0) is the
                     ' same red that RGB(255, 0, 0) gave B2 and C4.
                     p.cellColorCB.BackColor = Drawing.Color.FromArgb(255, 0, 0)
                     p.selectOtherButton.PerformClick()
                     found.Add(SelCells())
                     p.cellColorChk.Checked = False
                     p.FontColorChk.Checked = True
                     p.fontColorCB.BackColor = Drawing.Color.FromArgb(0, 0, 255)
                     p.selectOtherButton.PerformClick()
                     found.Add(SelCells())
                     p.FontColorChk.Checked = False
                     p.indentationChk.Checked = True
                     p.indentationNB.Value = 2
                     p.selectOtherButton.PerformClick()
                     found.Add(SelCells())
                     p.indentationChk.Checked = False
                     p.rowHeightChk.Checked = True
                     p.rowHeightNB.Value = 20
                     ' Rule ">" with 20: only row 4, set to 30, is taller.
                     p.rowHeightRuleCB.SelectedItem = ">"
                     p.selectOtherButton.PerformClick()
                     found.Add(SelCells())
                     p.rowHeightChk.Checked = False
                     p.RowOutlineChk.Checked = True
                     p.rowOutlineRuleCB.SelectedItem = "="
                     p.rowOutlineCB.SelectedItem = "2"
                     p.selectOtherButton.PerformClick()
                     found.Add(SelCells())
                     ' RowOutlineChk is still checked here, so RadioButton3 applies to the outline
                     ' rule and the expected result is the rows not at level 2: 1, 4 and 5.
                     p.RadioButton3.Checked = True
                     p.selectOtherButton.PerformClick()
                     found.Add(SelCells())
                     p.CloseButton.PerformClick()
                 End Sub)
        ' Each entry is SelCells after one click: every 2nd row, red fill, blue font, indent 2,
        ' height over 20, outline level 2, and that outline test inverted.
        Assert.Equal({"A1,B1,C1,A3,B3,C3,A5,B5,C5", "B2,C4", "A3", "A5", "A4,B4,C4", "A2,B2,C2,A3,B3,C3", "A1,B1,C1,A4,B4,C4,A5,B5,C5"}, found)
    End Sub
    ' ---- Modify Selection ----------------------------------------------------------------

    Private Sub OpenModifySelection()
        F.Ribbon.InitializeAndShowTaskPane(Of ModifySelection)(F.Ribbon.modifySelectCTRL, F.Ribbon.modifySelectTaskpane, "Modify Selection", Handler("ModifySelect_RequestClose"), Handler("ModifySelect_VisibleChanged"), True)
    End Sub

    ''' <summary>Answers Form1 (enter a number) with n() and OK, any other dialog with OK.</summary>
    Private Shared Function Number(n As Func(Of Integer)) As Action(Of Form)
        ' n is called only when a dialog appears, so the test can change the number between
        ' clicks.
        Return Sub(d)
                   ' The search covers nested controls; SingleOrDefault gives Nothing when the
                   ' dialog has no such box and throws if it has two.
                   Dim box = d.Controls.Find("NumericUpDown1", True).SingleOrDefault()
                   If box IsNot Nothing Then DirectCast(box, NumericUpDown).Value = n()
                   AddInFixture.ClickButton(d, "OK")
               End Sub
    End Function

    <Fact>
    Public Sub ModifySelectionMovesResizesAlignsTransposesAndFollowsTheSelection()
        Dim steps As New List(Of String)
        ' Captured by Number's lambda, so each later assignment changes what the next number
        ' dialog receives.
        Dim n = 2
        WithPane(Sub()
                     Dim ws = F.NewSheet({1})
                     ws.Range("A1:B2,D5").Select()
                     OpenModifySelection()
                     Dim p = F.Ribbon.modifySelectCTRL
                     Application.DoEvents()
                     ' Each area moves one row down: A1:B2,D5 becomes A2:B3,D6.
                     p.moveRowDownButton.PerformClick()
                     steps.Add(Sel())
                     p.resizeColAddButton.PerformClick()
                     steps.Add(Sel())
                     ' With n = 2, each area gains two rows: A2:C3 becomes A2:C5 and D6:E6 becomes
                     ' D6:E8.
                     p.resizeRowCustomButton.PerformClick()
                     steps.Add(Sel())
                     n = -1 ' A2:C5 would leave the sheet: it stays, D6:E8 moves
                     p.moveColCustomButton.PerformClick()
                     steps.Add(Sel())
                     p.resizeEntireRowButton.PerformClick()
                     steps.Add(Sel())
                     ' The user selects other cells: the pane goes on from them.
                     ws.Range("B2:C3,E7,A9").Select()
                     ' Each area keeps its rows and takes the columns and size of the first area:
                     ' E7 becomes B7:C8 and A9 becomes B9:C10.
                     p.keepRowRefsButton.PerformClick()
                     steps.Add(Sel())
                     ws.Range("B2:C3,E7").Select()
                     ' Each area keeps its column and takes the rows and size of the first area:
                     ' E7 becomes E2:F3.
                     p.keepColRefsButton.PerformClick()
                     steps.Add(Sel())
                     ws.Range("B2:C3,E7").Select()
                     ' Positions are mirrored about the first area's corner: E7 lies 5 rows and 3
                     ' columns from B2, so it goes to 3 rows and 5 columns from B2, G5; the square
                     ' B2:C3 stays.
                     p.transposeButton.PerformClick()
                     steps.Add(Sel())
                     ' Three columns left of, or three rows above, A1:B2: that area stays, others move.
                     ws.Range("A1:B2").Select()
                     n = -3
                     ' A single area three columns left of A1 would leave the sheet, so nothing
                     ' moves.
                     p.moveColCustomButton.PerformClick()
                     steps.Add(Sel())
                     ws.Range("A1:B2,D5:E6").Select()
                     ' n is still -3: A1:B2 cannot rise three rows and stays, while D5:E6 moves up
                     ' to D2:E3.
                     p.moveRowCustomButton.PerformClick()
                     steps.Add(Sel())
                     p.CloseButton.PerformClick()
                 End Sub, Number(Function() n))
        ' One entry per step, in the order of the clicks above.
        Assert.Equal({"A2:B3,D6", "A2:C3,D6:E6", "A2:C5,D6:E8", "A2:C5,C6:D8", "2:5,6:8", "B2:C3,B7:C8,B9:C10", "B2:C3,E2:F3", "B2:C3,G5", "A1:B2", "A1:B2,D2:E3"}, steps)
        Assert.Null(F.Ribbon.modifySelectCTRL)
    End Sub

    <Fact>
    Public Sub ModifySelectionKeepsVisibleHiddenBlankFilledValueOrFormulaCells()
        Dim steps As New List(Of String)
        Dim seen = WithPane(Sub()
                                ' A1 1, B1 blank; A2 the formula =A1, B2 2; A3 blank, B3 "x".
                                Dim ws = F.NewSheet({1, Nothing}, {"=A1", 2}, {Nothing, "x"})
                                ws.Rows(2).Hidden = True
                                ' This selection is what selInitialRNGButton returns to below.
                                ws.Range("A1:B3").Select()
                                OpenModifySelection()
                                Dim p = F.Ribbon.modifySelectCTRL
                                Application.DoEvents()
                                ' Each filter works on the current selection, not the first one:
                                ' blanks after visible-only gives B1 and A3, formulas-only after
                                ' non-blanks gives A2, and blanks after values-only finds none and
                                ' keeps A1, B2, B3.
                                For Each b In {p.visibleCellsOnlyButton, p.blanksButton, p.selInitialRNGButton, p.NonVisibleCellsOnlyButton, p.selInitialRNGButton, p.NonBlanksButton, p.FormulasOnlyButton, p.selInitialRNGButton, p.ValuesOnlyButton, p.blanksButton}
                                    b.PerformClick()
                                    steps.Add(SelCells())
                                Next
                                ' A single cell in a hidden column is non-visible too.
                                ws.Columns(4).Hidden = True
                                ' D1 is in the hidden column, A1 is not, so only D1 should remain.
                                ws.Range("A1,D1").Select()
                                p.NonVisibleCellsOnlyButton.PerformClick()
                                steps.Add(SelCells())
                                p.CloseButton.PerformClick()
                            End Sub)
        ' The entries follow the button order of the loop, then the hidden-column case.
        Assert.Equal({"A1,B1,A3,B3", "B1,A3", "A1,B1,A2,B2,A3,B3", "A2,B2", "A1,B1,A2,B2,A3,B3", "A1,A2,B2,B3", "A2", "A1,B1,A2,B2,A3,B3", "A1,B2,B3", "A1,B2,B3", "D1"}, steps)
        ' Blanks of cells that hold no blank: the selection stays and the user is told.
        Assert.Contains(seen, Function(t) t.Contains("No blank cells found"))
    End Sub
    ' ---- Copy & Paste ---------------------------------------------------------------------

    Private Sub OpenCopyPaste()
        F.Ribbon.InitializeAndShowTaskPane(Of CopyPaste)(F.Ribbon.copyPasteCTRL, F.Ribbon.copyPasteTaskpane, "Copy && Paste", Handler("copyPaste_RequestClose"), Handler("copyPaste_VisibleChanged"), True)
    End Sub

    ''' <summary>The formulas (or constants) of a block, rows by "|", cells by ",".</summary>
    Private Shared Function Formulas(r As Excel.Range) As String
        Return String.Join("|", r.Rows.Cast(Of Excel.Range).Select(Function(row) String.Join(",", row.Cells.Cast(Of Excel.Range).Select(Function(c) CStr(c.Formula)))))
    End Function

    <Fact>
    Public Sub CopyPasteTilesValuesWhenTheTargetIsAMultipleOfTheSource()
        Dim ws As Excel.Worksheet = Nothing
        Dim seen = WithPane(Sub()
                                ' A1 holds 1 and B1 =A1*2, whose value is 2.
                                ws = F.NewSheet({1, "=A1*2"})
                                ws.Range("A1:B1").Select()
                                OpenCopyPaste()
                                Dim p = F.Ribbon.copyPasteCTRL
                                Application.DoEvents()
                                ' Values only, so the tiled cells get 1 and 2 rather than
                                ' formulas.
                                p.valuesChk.Checked = True
                                ' The copy source is the selection the pane was opened on; the
                                ' target is chosen after opening.
                                ws.Range("D1:G2").Select()
                                ' D1:G2 is four columns by two rows, a multiple of the 1×2 source
                                ' both ways, so the block is tiled twice across and twice down.
                                p.PasteButton.PerformClick()
                                ' Three columns are no multiple of two: one block at the top left.
                                ws.Range("D4:F4").Select()
                                p.PasteButton.PerformClick()
                                p.CloseButton.PerformClick()
                            End Sub)
        ' Tiling gives 1,2 repeated across both rows.
        Assert.Equal("1,2,1,2|1,2,1,2", Formulas(ws.Range("D1:G2")))
        ' D4:E4 gets the block and F4 stays empty.
        Assert.Equal("1,2,", Formulas(ws.Range("D4:F4")))
        Assert.Equal("D4:F4", Sel())
        Assert.Contains(seen, Function(t) t.Contains("The contents have been pasted"))
        Assert.Null(F.Ribbon.copyPasteCTRL)
    End Sub

    <Fact>
    Public Sub CopyPastePastesFormulasTransposedLinksConstantFormulasAndCuts()
        Dim ws As Excel.Worksheet = Nothing
        WithPane(Sub()
                     ' A1:B2 holds 1, =A1*2 and 3, =A2*2.
                     ws = F.NewSheet({1, "=A1*2"}, {3, "=A2*2"})
                     ws.Range("A1:B2").Select()
                     OpenCopyPaste()
                     Dim p = F.Ribbon.copyPasteCTRL
                     Application.DoEvents()
                     ' Formulas (the default) move their references; transposed.
                     p.transposeChk.Checked = True
                     ws.Range("D1").Select()
                     p.PasteButton.PerformClick()
                     p.transposeChk.Checked = False
                     ' Links on, transpose off: each target cell refers to its source cell.
                     p.linksChk.Checked = True
                     ws.Range("D4").Select()
                     p.PasteButton.PerformClick()
                     ' Links stays checked; the expected formulas keep pointing at the source
                     ' cells instead of shifting with the paste.
                     p.formulasConstantChk.Checked = True
                     ws.Range("D7").Select()
                     p.PasteButton.PerformClick()
                     ' The cut is the last paste, so it moves cells the earlier links and formulas
                     ' refer to.
                     p.cutChk.Checked = True
                     ws.Range("G1").Select()
                     p.PasteButton.PerformClick()
                     p.CloseButton.PerformClick()
                 End Sub)
        ' Transposed, B1's =A1*2 lands in D2 and its relative reference moves to D1, the cell that
        ' now holds A1's value.
        Assert.Equal("1,3|=D1*2,=E1*2", Formulas(ws.Range("D1:E2")))
        ' The cut moved A1:B2 to G1:H2: the links and formulas that point there follow, as in Excel.
        Assert.Equal("=G1,=H1|=G2,=H2", Formulas(ws.Range("D4:E5")))
        Assert.Equal("1,=G1*2|3,=G2*2", Formulas(ws.Range("D7:E8")))
        ' The cut copy keeps its formulas relative to its own new place, so they point at G1 and
        ' G2.
        Assert.Equal("1,=G1*2|3,=G2*2", Formulas(ws.Range("G1:H2")))
        ' After the cut the source block is empty.
        Assert.Equal(",|,", Formulas(ws.Range("A1:B2")))
    End Sub
    ' ---- Sort rows, Sort columns -----------------------------------------------------

    ''' <summary>Answers each InputBox with the next address of the queue, any other dialog with OK.</summary>
    Private Shared Function Typing(ParamArray addresses As String()) As Action(Of Form)
        ' The queue is consumed in order, one address per InputBox; a further InputBox would make
        ' Dequeue throw.
        Dim queue As New Queue(Of String)(addresses)
        Return Sub(d)
                   Dim box = TryCast(d, Excel.InputBoxDialog)
                   ' Only InputBoxes take an address; every dialog, InputBox or not, is then
                   ' closed with OK.
                   If box IsNot Nothing Then box.AnswerBox.Text = queue.Dequeue()
                   AddInFixture.ClickButton(d, "OK")
               End Sub
    End Function

    <Fact>
    Public Sub SortRowsSortsEachSubrangeByOneColumnPlainOrAbsolute()
        Dim ws As Excel.Worksheet = Nothing
        Dim plain = "", absolute = ""
        Dim seen = WithPane(Sub()
                                ' The empty fourth row splits the data into two subranges, A1:B3
                                ' and A5:B6.
                                ws = F.NewSheet({1, 5}, {2, -9}, {3, "=3+4"}, {}, {4, 1}, {5, 2})
                                ws.Range("A1").Select()
                                ' The ribbon's private opener is called directly; it asks for the
                                ' range and then the key column, answered by the two addresses in
                                ' Typing.
                                CallPrivate(F.Ribbon, "OpenSortRowTaskpane")
                                Dim p = F.Ribbon.SortRowsCTRL
                                Application.DoEvents()
                                ' Each list row shows a subrange and its key column, read before
                                ' sorting.
                                plain = String.Join(";", p.ListView1.Items.Cast(Of ListViewItem).Select(Function(it) it.Text & "/" & it.SubItems(1).Text))
                                p.StartSortingButton.PerformClick()
                                plain &= " " & Formulas(ws.Range("A1:B6"))
                                ' A second sort reuses the listed subranges, so no more InputBoxes
                                ' are needed.
                                p.ComboBox1.SelectedIndex = 2
                                p.StartSortingButton.PerformClick()
                                absolute = Formulas(ws.Range("A1:B6"))
                                p.CloseButton.PerformClick()
                            End Sub, Typing("Sheet1!A1:B3,A5:B6", "Sheet1!B1"))
        ' With the combo as the pane first sets it, each subrange is ordered largest first by
        ' column B: 7, 5, -9 and then 2, 1; the formula =3+4 moves as a formula.
        Assert.Equal("A1:B3/Column B;A5:B6/Column B 3,=3+4|1,5|2,-9|,|5,2|4,1", plain)
        ' By size: -9 first; the cells are restored from their ABS wrappers.
        Assert.Equal("2,-9|3,=3+4|1,5|,|5,2|4,1", absolute)
        Assert.Contains(seen, Function(t) t.Contains("2 subranges have been sorted"))
        Assert.Null(F.Ribbon.SortRowsCTRL)
    End Sub

    <Fact>
    Public Sub SortColumnsSortsEachSubrangeByOneRow()
        Dim ws As Excel.Worksheet = Nothing
        WithPane(Sub()
                     ' The empty column D splits the data into A1:C2 and E1:F2.
                     ws = F.NewSheet({1, 2, 3, Nothing, 4, 5}, {5, -9, 7, Nothing, 1, 2})
                     ws.Range("A1").Select()
                     CallPrivate(F.Ribbon, "OpenSortColTaskpane")
                     Dim p = F.Ribbon.SortColumnsCTRL
                     Application.DoEvents()
                     ' With index 1 each subrange is ordered smallest first by row 2: -9, 5, 7 in
                     ' the first, while 1, 2 in the second are already in order.
                     p.ComboBox1.SelectedIndex = 1
                     p.StartSortingButton.PerformClick()
                     p.CloseButton.PerformClick()
                 End Sub, Typing("Sheet1!A1:C2,E1:F2", "Sheet1!A2"))
        ' Whole columns move: 2 with -9, 1 with 5, 3 with 7.
        Assert.Equal("2,1,3,,4,5|-9,5,7,,1,2", Formulas(ws.Range("A1:F2")))
        Assert.Null(F.Ribbon.SortColumnsCTRL)
    End Sub
    ' ---- Group similar data --------------------------------------------------------------

    <Fact>
    Public Sub GroupDataAddsSummarizingRowsAndOutlinesEachGroup()
        Dim ws As Excel.Worksheet = Nothing
        Dim seen = WithPane(Sub()
                                ' Four rows of three levels: two "Assets" rows under "Current",
                                ' one "Assets" under "Fixed", one "Liab" under "Current".
                                ws = F.NewSheet({"Assets", "Current", "Cash"}, {"Assets", "Current", "Bank"}, {"Assets", "Fixed", "PPE"}, {"Liab", "Current", "Loans"})
                                ws.Range("A1").Select()
                                ' Fewer than four cells: refused before a pane is built.
                                CallPrivate(F.Ribbon, "OpenToMappingPane")
                                Assert.Null(F.Ribbon.AddSimilarItemsCTRL)
                                ' The second call takes the next queued address, A1:C4.
                                CallPrivate(F.Ribbon, "OpenToMappingPane")
                                ' No CloseButton is pressed; the pane is expected to close itself
                                ' after Start.
                                F.Ribbon.AddSimilarItemsCTRL.StartButton.PerformClick()
                            End Sub, Typing("Sheet1!A1:A3", "Sheet1!A1:C4"))
        ' A summarizing row is inserted above each new value of column A, and above each new value
        ' of column B within it: Assets, Current, Fixed, Liab, Current, five rows.
        Assert.Equal("Assets,,|,Current,|Assets,Current,Cash|Assets,Current,Bank|,Fixed,|Assets,Fixed,PPE|Liab,,|,Current,|Liab,Current,Loans",
                     Formulas(ws.Range("A1:C9")))
        ' Summary rows for column A stay at level 1, those for column B at level 2, and the data
        ' rows at level 3.
        Assert.Equal({1, 2, 3, 3, 2, 3, 1, 2, 3}, Enumerable.Range(1, 9).Select(Function(r) CInt(ws.Rows(r).OutlineLevel)))
        Assert.Equal("A1:C9", Sel())
        Assert.Contains(seen, Function(t) t.Contains("at least 4 cells"))
        Assert.Contains(seen, Function(t) t.Contains("5 summarizing rows have been added"))
        Assert.Null(F.Ribbon.AddSimilarItemsCTRL)
    End Sub
    ' ---- Compare columns -----------------------------------------------------------------

    ''' <summary>Lets the UI thread run for a while (timers tick).</summary>
    Private Shared Sub Pump(ms As Integer)
        ' Wall-clock time, so the loop runs for at least ms whatever the UI work takes.
        Dim until = Date.Now.AddMilliseconds(ms)
        While Date.Now < until
            Application.DoEvents()
            ' The short sleep keeps the loop from spinning between message pumps.
            Threading.Thread.Sleep(10)
        End While
    End Sub

    <Fact>
    Public Sub CompareColumnsListsSelectsAndInsertsTheMissingItems()
        Dim ws As Excel.Worksheet = Nothing
        Dim listed = "", selected = "", after = ""
        Dim seen = WithPane(Sub()
                                ' Column A lists Rev, COGS, Opex, Tax; column C lists Rev, Opex,
                                ' Other; column B stays empty.
                                ws = F.NewSheet({"Rev", Nothing, "Rev"}, {"COGS", Nothing, "Opex"}, {"Opex", Nothing, "Other"}, {"Tax"})
                                ws.Range("A1").Select()
                                F.Ribbon.CompareColsButton.PerformClick()
                                Dim p = F.Ribbon.CompareColsCTRL
                                Application.DoEvents()
                                ' Lazily evaluated, so it reads the list as it is at each use.
                                Dim items = p.ListView1.Items.Cast(Of ListViewItem)
                                ' Each item shows its subitems joined by "/": the text, its cell,
                                ' and which list lacks it.
                                listed = String.Join(";", items.Select(Function(it) String.Join("/", it.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))))
                                For Each it In items
                                    it.Selected = True
                                Next
                                ' Selecting list items does not change the sheet at once; the UI
                                ' thread is run for 200 ms before the selection is read.
                                Pump(200)
                                selected = SelCells()
                                p.InsertButton.PerformClick()
                                ' A count of "0" means the inserted items have left the list.
                                after = CStr(p.ListView1.Items.Count)
                                p.CloseButton.PerformClick()
                            End Sub, Typing("Sheet1!A1:A4", "Sheet1!C1:C3"))
        ' COGS and Tax are missing from the second list, Other from the first.
        Assert.Equal("COGS/A2/Column B;Tax/A4/Column B;Other/C3/Column A", listed)
        ' The list's items are selected on the sheet, ordered by row: A2, C3, A4.
        Assert.Equal("A2,C3,A4", selected)
        ' Each goes into its own column below the nearest item above it that the other column
        ' holds, so the two lists line up.
        Assert.Equal("Rev,COGS,Opex,Tax,Other,", String.Join(",", ws.Range("A1:A6").Cells.Cast(Of Excel.Range).Select(Function(c) CStr(c.Value2))))
        Assert.Equal("Rev,COGS,Opex,Tax,Other,", String.Join(",", ws.Range("C1:C6").Cells.Cast(Of Excel.Range).Select(Function(c) CStr(c.Value2))))
        Assert.Equal("0", after)
        Assert.Contains(seen, Function(t) t.Contains("3 items have been inserted"))
        Assert.Null(F.Ribbon.CompareColsCTRL)

        ' Both lists in one column: Column B's range follows the cells inserted into Column A's list above it.
        Dim label = ""
        seen = WithPane(Sub()
                            ' Two lists in column A, x y z in A1:A3 and x w z in A6:A8, with two
                            ' blank rows between.
                            ws = F.NewSheet({"x"}, {"y"}, {"z"}, {Nothing}, {Nothing}, {"x"}, {"w"}, {"z"})
                            ' No cell is selected first; the two InputBoxes give the ranges.
                            F.Ribbon.CompareColsButton.PerformClick()
                            Dim p = F.Ribbon.CompareColsCTRL
                            Application.DoEvents()
                            For Each it As ListViewItem In p.ListView1.Items
                                it.Selected = True
                            Next
                            p.InsertButton.PerformClick()
                            after = CStr(p.ListView1.Items.Count)
                            ' The label shows the ranges the pane is working on after the insert.
                            label = p.Label1.Text
                            p.CloseButton.PerformClick()
                        End Sub, Typing("Sheet1!A1:A3", "Sheet1!A6:A8"))
        ' w goes into the first list and y into the second: the first becomes x y w z, which
        ' pushes the second down a row, and y then makes it x y w z as well.
        Assert.Equal("x,y,w,z,,,x,y,w,z", String.Join(",", ws.Range("A1:A10").Cells.Cast(Of Excel.Range).Select(Function(c) CStr(c.Value2))))
        Assert.Contains(seen, Function(t) t.Contains("2 items have been inserted"))
        Assert.Equal("0", after)
        ' The second list started at A6:A8, moved to A7:A9 when a cell was inserted above it, and
        ' grew to A7:A10 with y.
        Assert.EndsWith("Column B: 'Sheet1'!A7:A10", label)
    End Sub
    ' ---- Clean workbook, Add text to formula, Period labels ----------------------

    ''' <summary>Opens a form the way the ribbon's ShowForm does, after the licence check.</summary>
    Private Function ShowRibbonForm(Of T As Form)() As T
        ' The generic ShowForm is made for T and invoked with no arguments, so it runs the
        ' ribbon's licence check and opening code.
        GetType(Ribbon1).GetMethod("ShowForm", Flags).MakeGenericMethod(GetType(T)).Invoke(F.Ribbon, Nothing)
        ' Single needs exactly one open form of type T once ShowForm returns, and throws for none
        ' or several.
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    <Fact>
    Public Sub CleanWorkbookCollapsesGroupsSelectsA1AndZoomsEverySheet()
        Dim ws As Excel.Worksheet = Nothing, other As Excel.Worksheet = Nothing
        Dim selections As New List(Of String)
        Dim seen = WithPane(Sub()
                                ' Rows 1 to 4 on the first sheet; the second sheet is added after
                                ' it.
                                ws = F.NewSheet({1}, {2}, {3}, {4})
                                other = DirectCast(ws.Parent.Worksheets.Add(After:=ws), Excel.Worksheet)
                                For Each sh In {ws, other}
                                    ' A sheet must be active before a cell on it can be selected.
                                    sh.Activate()
                                    sh.Rows("2:3").OutlineLevel = 2
                                    sh.Range("C4").Select()
                                Next
                                ws.Activate()
                                ' Started from the first sheet; the expected results cover the
                                ' second too.
                                Dim form = ShowRibbonForm(Of CleanWB)()
                                form.RadioButton11.Checked = True
                                form.zoomLevelNB.Value = 150
                                form.StartButton.PerformClick()
                                form.Close()
                                ' Selection and zoom belong to the active window, so each sheet is
                                ' activated before they are read.
                                For Each sh In {other, ws}
                                    sh.Activate()
                                    selections.Add(Sel() & "/" & F.App.ActiveWindow.Zoom)
                                Next
                            End Sub)
        ' Both sheets end with A1 selected at zoom 150, whatever had been selected before.
        Assert.Equal({"A1/150", "A1/150"}, selections)
        ' Collapsing the level-2 group hides rows 2 and 3 on both sheets; row 4 is outside the
        ' group.
        Assert.True(CBool(ws.Rows(2).Hidden) AndAlso CBool(other.Rows(3).Hidden))
        Assert.False(CBool(ws.Rows(4).Hidden))
        Assert.Contains(seen, Function(t) t.Contains("applied to all sheets in the workbook"))
    End Sub

    <Fact>
    Public Sub AddTextToFormulaWrapsEveryCellOfTheSelection()
        Dim ws As Excel.Worksheet = Nothing
        ' WithDialogs is used directly because AddToFormula is opened here with ShowDialog, not
        ' through the ribbon.
        Dim seen = F.WithDialogs(Sub(d)
                                     Dim form = TryCast(d, AddToFormula)
                                     If form Is Nothing Then
                                         AddInFixture.ClickButton(d, "OK")
                                         Return
                                     End If
                                     ' Clicked once the form is up (the dialogs the clicks open get
                                     ' answered): first with no text (the form says so and stays
                                     ' open; it starts with an apostrophe), then with text before
                                     ' and after.
                                     Dim later As New Timer With {.Interval = 200}
                                     ' Stops itself first, so the clicks run only once.
                                     AddHandler later.Tick, Sub()
                                                                later.Stop()
                                                                form.TextBox1.Text = ""
                                                                form.Button1.PerformClick()
                                                                form.TextBox1.Text = "="
                                                                form.TextBox2.Text = "*$D$1"
                                                                form.Button1.PerformClick()
                                                            End Sub
                                     later.Start()
                                 End Sub,
                                 Sub()
                                     ' A1 holds =B1 and A2 the constant 5; both get the same text
                                     ' added.
                                     ws = F.NewSheet({"=B1", 2}, {5})
                                     ws.Range("A1:A2").Select()
                                     Dim dialog As New AddToFormula
                                     ' ShowDialog blocks until the form closes, so the test
                                     ' finishes only if the clicks above end it.
                                     dialog.ShowDialog()
                                 End Sub)
        ' A1's formula =B1 becomes =B1*$D$1, and the constant 5 becomes the formula =5*$D$1.
        Assert.Equal("=B1*$D$1|=5*$D$1", Formulas(ws.Range("A1:A2")))
        Assert.Contains(seen, Function(t) t.Contains("You must specify a text to proceed."))
        Assert.Contains(seen, Function(t) t.Contains("The text has been added."))
    End Sub

    ''' <summary>Fills the period form for the selection and clicks Add.</summary>
    Private Sub AddPeriods(year As String, month As String, day As String, asDate As Boolean)
        ' Opened through the ribbon, so the licence check runs as it does for a user.
        Dim form = ShowRibbonForm(Of AddPeriodNameLabels)()
        ' The strings must match the combo items' text, e.g. "2024", "11", "First Day".
        form.ComboBox1.SelectedItem = year
        form.ComboBox2.SelectedItem = month
        form.ComboBox3.SelectedItem = day
        ' asDate picks a long date format; otherwise Date_Format1 is chosen.
        If asDate Then
            form.Date_Format_Yes.Checked = True
            form.Date_Format_Long.Checked = True
        Else
            form.Date_Format1.Checked = True
        End If
        ' One label is added per selected cell, starting at the chosen year and month.
        form.Button1.PerformClick()
    End Sub

    <Fact>
    Public Sub PeriodLabelsAddMonthTextsOrMonthEndDates()
        Dim ws As Excel.Worksheet = Nothing
        Dim seen = WithPane(Sub()
                                ws = F.NewSheet({})
                                ws.Range("B1:D1").Select()
                                ' B1:D1 is three cells, so three months from November 2024 are
                                ' written as text.
                                AddPeriods("2024", "11", "First Day", False)
                                ' Month ends run through a leap February.
                                ws.Range("B3:B5").Select()
                                ' Three cells from January 2024 with "Last Day" give the month
                                ' ends Jan 31, Feb 29 and Mar 31.
                                AddPeriods("2024", "1", "Last Day", True)
                            End Sub)
        ' Month texts run across the year end: Nov-24, Dec-24, Jan-25.
        Assert.Equal("Nov-24,Dec-24,Jan-25", String.Join(",", ws.Range("B1:D1").Cells.Cast(Of Excel.Range).Select(Function(c) CStr(c.Value2))))
        ' The dates are stored as Excel serial numbers, compared here through ToOADate.
        Assert.Equal({#2024-01-31#.ToOADate(), #2024-02-29#.ToOADate(), #2024-03-31#.ToOADate()}, ws.Range("B3:B5").Cells.Cast(Of Excel.Range).Select(Function(c) CDbl(c.Value2)))
        ' The long date option is expected to give the number format dd/mm/yyyy.
        Assert.Equal("dd/mm/yyyy", CStr(ws.Range("B4").NumberFormat))
        Assert.Contains(seen, Function(t) t.Contains("3 period name labels have been added"))
        ' The form is expected to close itself after Add.
        Assert.Empty(Application.OpenForms.OfType(Of AddPeriodNameLabels)())
    End Sub

    <Fact>
    Public Sub CopyPastePairsOrSpacesMultiAreaCopies()
        Dim ws As Excel.Worksheet = Nothing
        WithPane(Sub()
                                ' A1 holds 1 and A3 holds 3, with A2 blank between them.
                                ws = F.NewSheet({1}, {Nothing}, {3})
                                ' A1 and A3 form a copy source of two areas.
                                ws.Range("A1,A3").Select()
                                OpenCopyPaste()
                                Dim p = F.Ribbon.copyPasteCTRL
                                Application.DoEvents()
                                p.valuesChk.Checked = True
                                ' Pairs: copy area i goes to paste area i.
                                ws.Range("C5,D7").Select()
                                ' Two paste areas for two copy areas: A1's value goes to C5 and
                                ' A3's to D7.
                                p.PasteButton.PerformClick()
                                ' Keeps the spacing of the copy areas from each paste cell.
                                p.consRowandColDistancesChk.Checked = True
                                ' From E1, the two-row gap between A1 and A3 is kept, so 3 lands
                                ' in E3.
                                ws.Range("E1").Select()
                                p.PasteButton.PerformClick()
                                ' A cut onto one cell, answered No: only the first area moves.
                                p.consRowandColDistancesChk.Checked = False
                                p.cutChk.Checked = True
                                ws.Range("C10").Select()
                                ' Every dialog in this test is answered No; for this cut onto one
                                ' cell, No means only the first area, A1, moves.
                                p.PasteButton.PerformClick()
                                p.CloseButton.PerformClick()
                            End Sub, Sub(d) AddInFixture.ClickButton(d, "No"))
        ' C5 and D7 are filled; every other cell of C5:E7 is empty.
        Assert.Equal("1,,|,,|,3,", Formulas(ws.Range("C5:E7")))
        ' E2 stays empty, matching the blank A2 between the copied areas.
        Assert.Equal("1||3", Formulas(ws.Range("E1:E3")))
        ' A1 was cut away and A3 kept its 3.
        Assert.Equal("||3", Formulas(ws.Range("A1:A3")))
        ' The cut area's value 1 arrived in C10.
        Assert.Equal("1", Formulas(ws.Range("C10")))
    End Sub
End Class
