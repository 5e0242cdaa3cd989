' The start (stub): the one window Excel would show. The ribbon's tabs, groups, buttons and
' menus (a click raises the control's Click; Enabled and Label follow the control), the task
' panes docked at the side, and the active sheet as a grid: type a value or an =formula, the
' cells selected become Application.Selection, Ctrl+V pastes clipboard text, sheet tabs switch
' the active sheet.
Imports Microsoft.Office.Tools.Ribbon
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Shows the host's ribbons, task panes and active worksheet in one form and keeps them in step
''' with the Application object in both directions. A ribbon click, an edit, a paste or a sheet tab
''' writes to the workbook and then calls RefreshAll, which rebuilds the sheet tabs and the fixed 60
''' by 20 grid from cell text and then marks the Application's selection. Application events start
''' the same refresh, queued to the UI thread once the handle exists. The _syncing flag is raised
''' around every programmatic change of grid selection or tabs, so the grid and tab handlers do not
''' write those changes back as if a user had made them.
''' </summary>
Public Class MainWindow
    Inherits Form

    Private ReadOnly _host As AddInHost
    Private ReadOnly _ribbon As New TabControl() With {.Dock = DockStyle.Top, .Height = 175}
    Private ReadOnly _grid As New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
        .SelectionMode = DataGridViewSelectionMode.CellSelect, .RowHeadersWidth = 60}
    Private ReadOnly _sheetTabs As New TabControl() With {.Dock = DockStyle.Bottom, .Height = 24, .Alignment = TabAlignment.Bottom}
    Private ReadOnly _panes As New Panel() With {.Dock = DockStyle.Left, .Width = 0}
    Private ReadOnly _excelWindow As New Control()
    Private _syncing As Boolean
    Private Const GridRows As Integer = 60, GridCols As Integer = 20

    Public Sub New(host As AddInHost)
        _host = host
        Text = "Excel stand-in"
        Size = New Size(1280, 800)
        Controls.Add(_grid)
        Controls.Add(_panes)
        Controls.Add(_sheetTabs)
        Controls.Add(_ribbon)
        For Each rb In host.Ribbons
            For Each ribbonTab In rb.Tabs
                If ribbonTab.Groups.Count > 0 Then _ribbon.TabPages.Add(BuildTab(ribbonTab))
            Next
        Next
        _grid.ColumnCount = GridCols
        For c = 1 To GridCols
            _grid.Columns(c - 1).HeaderText = Excel.RangeAddress.ColumnLetter(c)
            _grid.Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        _grid.RowCount = GridRows
        For r = 1 To GridRows
            _grid.Rows(r - 1).HeaderCell.Value = r.ToString()
        Next
        AddHandler _grid.CellEndEdit, AddressOf Grid_CellEndEdit
        AddHandler _grid.CellBeginEdit, AddressOf Grid_CellBeginEdit
        AddHandler _grid.SelectionChanged, AddressOf Grid_SelectionChanged
        AddHandler _sheetTabs.SelectedIndexChanged, AddressOf SheetTabs_SelectedIndexChanged
        AddHandler host.Application.SheetActivate, Sub(sh) BeginInvokeIfReady(AddressOf RefreshAll)
        AddHandler host.Application.SheetSelectionChange, Sub(sh, t) BeginInvokeIfReady(AddressOf ShowSelection)
        AddHandler host.Application.WindowActivate, Sub(wb, wn) BeginInvokeIfReady(AddressOf RefreshAll)
        ' Docking a pane rebinds the grid, which moves its current cell: that is no selection by the user.
        If host.Factory.TaskPanes IsNot Nothing Then AddHandler host.Factory.TaskPanes.Changed, Sub(s, e)
                                                                                                  _syncing = True
                                                                                                  Try
                                                                                                      DockPanes()
                                                                                                  Finally
                                                                                                      _syncing = False
                                                                                                  End Try
                                                                                              End Sub
        ' Application.Hwnd stands for Excel's own window, which is no managed form: a form the add-in
        ' shows with it as owner gets no managed Owner, as under Excel.
        host.Application.Hwnd = CInt(_excelWindow.Handle)
        RefreshAll()
    End Sub

    ''' <summary>
    ''' Excel's window is no form of the add-in's: once shown it is taken out of Application.OpenForms,
    ''' which the add-in walks to close or re-own its own forms.
    ''' </summary>
    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        MyBase.OnVisibleChanged(e)
        BeginInvoke(New Action(Sub() GetType(FormCollection).GetMethod("Remove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.Invoke(Application.OpenForms, {Me})))
    End Sub

    Private Sub BeginInvokeIfReady(a As Action)
        If IsHandleCreated Then BeginInvoke(a) Else a()
    End Sub

    ' ---- ribbon --------------------------------------------------------------------------------

    Private Function BuildTab(tab As RibbonTab) As TabPage
        Dim page As New TabPage(tab.Label.Replace("&", ""))
        Dim flow As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoScroll = True, .WrapContents = False}
        For Each g In tab.Groups
            Dim box As New GroupBox() With {.Text = g.Label, .AutoSize = True}
            Dim inner As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .AutoSize = True, .FlowDirection = FlowDirection.TopDown,
                .WrapContents = True, .MaximumSize = New Size(0, 115)}
            For Each item In g.Items
                Dim b = BuildControl(item)
                If b IsNot Nothing Then inner.Controls.Add(b)
            Next
            box.Controls.Add(inner)
            flow.Controls.Add(box)
        Next
        page.Controls.Add(flow)
        Return page
    End Function

    Private Function BuildControl(item As RibbonControl) As Control
        Dim rb = TryCast(item, RibbonButton)
        If rb IsNot Nothing Then
            Dim b As New Button() With {.AutoSize = True, .Text = rb.Label, .Enabled = rb.Enabled, .Tag = rb}
            AddHandler b.Click, Sub(s, e) ClickRibbon(rb)
            AddHandler rb.PropertyChanged, Sub(s, e)
                                               b.Text = rb.Label
                                               b.Enabled = rb.Enabled
                                           End Sub
            Return b
        End If
        Dim menu = TryCast(item, RibbonMenu)
        If menu IsNot Nothing Then
            Dim b As New Button() With {.AutoSize = True, .Text = menu.Label & " ▾", .Tag = menu}
            Dim strip As New ContextMenuStrip()
            FillMenu(strip.Items, menu)
            AddHandler b.Click, Sub(s, e) strip.Show(b, New Point(0, b.Height))
            Return b
        End If
        Return Nothing
    End Function

    Private Sub FillMenu(items As ToolStripItemCollection, menu As RibbonMenu)
        For Each sub_ In menu.Items
            If TypeOf sub_ Is RibbonSeparator Then
                Dim sep = DirectCast(sub_, RibbonSeparator)
                If String.IsNullOrEmpty(sep.Title) Then items.Add(New ToolStripSeparator()) Else items.Add(New ToolStripLabel(sep.Title) With {.Font = New Font(Font, FontStyle.Bold)})
            ElseIf TypeOf sub_ Is RibbonMenu Then
                Dim m = DirectCast(sub_, RibbonMenu)
                Dim mi As New ToolStripMenuItem(m.Label)
                FillMenu(mi.DropDownItems, m)
                items.Add(mi)
            ElseIf TypeOf sub_ Is RibbonButton Then
                Dim rb = DirectCast(sub_, RibbonButton)
                Dim mi As New ToolStripMenuItem(rb.Label) With {.Enabled = rb.Enabled, .Tag = rb}
                AddHandler mi.Click, Sub(s, e) ClickRibbon(rb)
                AddHandler rb.PropertyChanged, Sub(s, e)
                                                   mi.Text = rb.Label
                                                   mi.Enabled = rb.Enabled
                                               End Sub
                items.Add(mi)
            End If
        Next
    End Sub

    Private Sub ClickRibbon(rb As RibbonButton)
        rb.PerformClick()
        RefreshAll()
    End Sub

    ' ---- task panes ----------------------------------------------------------------------------

    Private Sub DockPanes()
        Dim panes = _host.Factory.TaskPanes
        _panes.Controls.Clear()
        ' The side panel takes its width before the panes go in, so a pane is sized before it
        ' loads, as Excel sizes a task pane before showing it.
        _panes.Width = panes.Where(Function(p) p.Visible).Select(Function(p) Math.Min(p.Width, 450)).DefaultIfEmpty(0).Max()
        For Each p In panes
            If Not p.Visible Then Continue For
            p.Control.Size = _panes.ClientSize
            p.Control.Dock = DockStyle.Fill
            _panes.Controls.Add(p.Control)
        Next
    End Sub

    ' ---- grid ----------------------------------------------------------------------------------

    Private ReadOnly Property Sheet As Excel.Worksheet
        Get
            Return TryCast(_host.Application.ActiveSheet, Excel.Worksheet)
        End Get
    End Property

    Public Sub RefreshAll()
        If Sheet Is Nothing Then Return
        _syncing = True
        Try
            _sheetTabs.TabPages.Clear()
            For Each ws As Excel.Worksheet In _host.Application.ActiveWorkbook.Worksheets
                _sheetTabs.TabPages.Add(New TabPage(ws.Name) With {.Tag = ws})
                If ws Is Sheet Then _sheetTabs.SelectedIndex = _sheetTabs.TabPages.Count - 1
            Next
            Text = _host.Application.ActiveWorkbook.Name & " - Excel stand-in"
            ' The cells the stand-in resolves are resolved once for the whole grid, not once a cell.
            Excel.FormulaText.WithResolvedCells(Sheet.Parent, Function()
                                                                  For r = 1 To GridRows
                                                                      For c = 1 To GridCols
                                                                          _grid.Rows(r - 1).Cells(c - 1).Value = Sheet.Cells(r, c).Text
                                                                      Next
                                                                  Next
                                                                  Return True
                                                              End Function)
        Finally
            _syncing = False
        End Try
        ShowSelection()
    End Sub

    ''' <summary>
    ''' Excel's window is no form an add-in can close: only the window's own close command (its
    ''' close box, Alt+F4) closes it, not code that closes the open forms.
    ''' </summary>
    Private _closeCommand As Boolean
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H112 AndAlso (m.WParam.ToInt64() And &HFFF0) = &HF060 Then _closeCommand = True
        MyBase.WndProc(m)
    End Sub
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        If e.CloseReason = CloseReason.UserClosing AndAlso Not _closeCommand Then e.Cancel = True
        _closeCommand = False
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub ShowSelection()
        Dim sel = TryCast(_host.Application.Selection, Excel.Range)
        If sel Is Nothing OrElse sel.Worksheet IsNot Sheet Then Return
        _syncing = True
        Try
            _grid.ClearSelection()
            For Each area As Excel.Range In sel.Areas
                ' Only the first 60 rows and 20 columns are shown, so any part of a selection
                ' beyond them is not marked here, unlike Excel, whose sheet scrolls to any cell.
                For r = area.Row To Math.Min(area.Row + area.Rows.Count - 1, GridRows)
                    For c = area.Column To Math.Min(area.Column + area.Columns.Count - 1, GridCols)
                        _grid.Rows(r - 1).Cells(c - 1).Selected = True
                    Next
                Next
            Next
        Finally
            _syncing = False
        End Try
    End Sub

    Private Sub Grid_SelectionChanged(sender As Object, e As EventArgs)
        If _syncing OrElse Sheet Is Nothing OrElse _grid.SelectedCells.Count = 0 Then Return
        Dim addresses = _grid.SelectedCells.Cast(Of DataGridViewCell).
            Select(Function(c) Excel.RangeAddress.ColumnLetter(c.ColumnIndex + 1) & (c.RowIndex + 1)).ToList()
        addresses.Reverse()
        ' More than 200 selected cells are sent as the one rectangle that bounds them, so a
        ' scattered selection that large becomes a bigger solid block here, whereas Excel keeps
        ' exactly the cells selected.
        If addresses.Count > 200 Then
            Dim rows = _grid.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex + 1).ToList()
            Dim cols = _grid.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.ColumnIndex + 1).ToList()
            addresses = New List(Of String) From {Excel.RangeAddress.ColumnLetter(cols.Min()) & rows.Min() & ":" & Excel.RangeAddress.ColumnLetter(cols.Max()) & rows.Max()}
        End If
        _syncing = True
        Try
            Sheet.Range(String.Join(",", addresses)).Select()
        Finally
            _syncing = False
        End Try
    End Sub

    Private Sub Grid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
        _grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Formula
    End Sub

    Private Sub Grid_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs)
        Dim typed = CStr(If(_grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, ""))
        Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Value = typed
        RefreshAll()
    End Sub

    ''' <summary>Ctrl+V anywhere in the window pastes clipboard text into the active cell, as Excel does.</summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = (Keys.Control Or Keys.V) AndAlso Not _grid.IsCurrentCellInEditMode AndAlso Clipboard.ContainsText() Then
            Dim cell = _host.Application.ActiveCell
            ' The whole clipboard text goes into the active cell as one value, whereas Excel
            ' spreads tab- and line-separated text across several cells.
            If cell IsNot Nothing Then cell.Value = Clipboard.GetText()
            RefreshAll()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub SheetTabs_SelectedIndexChanged(sender As Object, e As EventArgs)
        If _syncing OrElse _sheetTabs.SelectedTab Is Nothing Then Return
        DirectCast(_sheetTabs.SelectedTab.Tag, Excel.Worksheet).Activate()
        RefreshAll()
    End Sub
End Class
