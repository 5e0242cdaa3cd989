' Stand-in for Syncfusion's MultiColumnTreeView control (Syncfusion.Tools.Windows) and its base
' ScrollControl: a tree drawn row by row under column headers. A click on the +/- box expands or
' collapses, a click on a row selects it (Ctrl/Shift add to the selection in MultiSelectAll mode),
' the arrow keys move and expand, and dragging a header's right edge resizes that column.
' The style, theme, filter and tip settings the designers set are kept only.
Imports System.ComponentModel

Namespace Syncfusion.Windows.Forms
    ''' <summary>
    ''' A control whose content scrolls; the tree's client area excludes its scroll bars.
    ''' </summary>
    Public Class ScrollControl
        Inherits ScrollableControl
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Tools.MultiColumnTreeView

    Public Enum TreeSelectionMode
        [Single]
        MultiSelectAll
    End Enum

    Public Enum FilterLevel
        [Default]
        Node
    End Enum

    Public Class TreeNodeAdvStyleInfo
        Public Property CheckBoxTickThickness As Integer
        Public Property CheckColor As Color
        Public Property DisabledCheckColor As Color
        Public Property DisabledOptionButtonColor As Color
        Public Property HoverCheckColor As Color
        Public Property HoverOptionButtonColor As Color
        Public Property IntermediateCheckColor As Color
        Public Property IntermediateDisabledCheckColor As Color
        Public Property IntermediateHoverCheckColor As Color
        Public Property OptionButtonColor As Color
        Public Property SelectedOptionButtonColor As Color
    End Class

    Public Class TreeNodeAdvSubItemStyleInfo
        Public Property Font As Font
    End Class

    Public Class TreeColumnAdvStyleInfo
        Public Property Font As Font
        Public Property BorderSingle As ButtonBorderStyle
    End Class

    Public Class StyleNamePair
        Public ReadOnly Property Name As String
        Public ReadOnly Property Style As Object
        Public Sub New(name As String, style As Object)
            Me.Name = name
            Me.Style = style
        End Sub
    End Class

    Public Class ThemeStyleInfo
        Public ReadOnly Property TreeNodeAdvStyle As New TreeNodeAdvStyleInfo
    End Class

    ''' <summary>
    ''' The help text and tool tip boxes the designers configure.
    ''' </summary>
    Public Class TipLabel
        Inherits Label
        Public Property BaseThemeName As String
    End Class

    ''' <summary>
    ''' Tree with columns: Nodes at the top level, each node's Text in Columns(0) and its SubItems
    ''' in the further columns.
    ''' </summary>
    Public Class MultiColumnTreeView
        Inherits Syncfusion.Windows.Forms.ScrollControl
        Implements ISupportInitialize

        Private Const Indent As Integer = 16
        Private rowCache As List(Of TreeNodeAdv)
        Private anchorNode As TreeNodeAdv
        Private dragColumn As TreeColumnAdv
        Private dragStartX, dragStartWidth As Integer

        Public Event AfterSelect As EventHandler
        Public Event ColumnResized As EventHandler(Of TreeViewColumnResizedEventArgs)

        Public ReadOnly Property Nodes As TreeNodeAdvCollection
        Public ReadOnly Property Columns As TreeColumnAdvCollection
        Public ReadOnly Property SelectedNodes As New SelectedNodesCollection
        Public Property SelectionMode As TreeSelectionMode
        Public Property ColumnsHeaderBackground As Syncfusion.Drawing.BrushInfo
        Public ReadOnly Property BaseStylePairs As New List(Of StyleNamePair)
        Public ReadOnly Property ThemeStyle As New ThemeStyleInfo
        Public ReadOnly Property HelpTextControl As New TipLabel
        Public ReadOnly Property ToolTipControl As New TipLabel
        Public Property AutoAdjustMultiLineHeight As Boolean
        Public Property AutoGenerateColumns As Boolean
        Public Property BeforeTouchSize As Size
        Public Property Border3DStyle As Border3DStyle
        Public Property Filter As Object
        Public Property FilterLevel As FilterLevel
        ''' <summary>
        ''' Stored only. OnPaint fills the whole client width behind every selected row whatever
        ''' this is set to, whereas Syncfusion highlights just the node's text when FullRowSelect is
        ''' off.
        ''' </summary>
        Public Property FullRowSelect As Boolean
        Public Property KeepDottedSelection As Boolean

        Public Sub New()
            Nodes = New TreeNodeAdvCollection(Nothing, Me)
            Columns = New TreeColumnAdvCollection(Me)
            AutoScroll = True
            BackColor = SystemColors.Window
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' The node selected last; setting it selects that node alone.
        ''' </summary>
        Public Property SelectedNode As TreeNodeAdv
            Get
                Return If(SelectedNodes.Count > 0, SelectedNodes(SelectedNodes.Count - 1), Nothing)
            End Get
            Set(value As TreeNodeAdv)
                SelectNode(value, Keys.None)
            End Set
        End Property

        Private ReadOnly Property RowHeight As Integer
            Get
                Return Font.Height + 4
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return Font.Height + 6
            End Get
        End Property

        ''' <summary>
        ''' Called on every change of a node, sub-item or column the tree shows.
        ''' </summary>
        Friend Sub ContentChanged()
            rowCache = Nothing
            SelectedNodes.RemoveAll(Function(n) n.TreeView IsNot Me)
            Invalidate()
        End Sub

        ''' <summary>
        ''' The nodes shown, top to bottom: every node whose ancestors are all expanded.
        ''' </summary>
        Private Function Rows() As List(Of TreeNodeAdv)
            If rowCache Is Nothing Then
                rowCache = New List(Of TreeNodeAdv)
                AddRows(Nodes)
                AutoScrollMinSize = New Size(Columns.Where(Function(c) c.Visible).Sum(Function(c) c.Width),
                                             HeaderHeight + rowCache.Count * RowHeight)
            End If
            Return rowCache
        End Function

        Private Sub AddRows(list As TreeNodeAdvCollection)
            For Each node In list
                rowCache.Add(node)
                If node.Expanded Then AddRows(node.Nodes)
            Next
        End Sub

        Private Shared Function Level(node As TreeNodeAdv) As Integer
            Return If(node.Parent Is Nothing, 0, Level(node.Parent) + 1)
        End Function

        ''' <summary>
        ''' Selects node with the modifier keys of the click: Ctrl toggles it and Shift extends
        ''' the selection from the anchor in MultiSelectAll mode; otherwise it is selected alone.
        ''' </summary>
        Private Sub SelectNode(node As TreeNodeAdv, modifiers As Keys)
            If SelectionMode <> TreeSelectionMode.MultiSelectAll Then modifiers = Keys.None
            If modifiers = Keys.Control AndAlso node IsNot Nothing Then
                If Not SelectedNodes.Remove(node) Then SelectedNodes.Add(node)
                anchorNode = node
            ElseIf modifiers = Keys.Shift AndAlso node IsNot Nothing AndAlso anchorNode IsNot Nothing AndAlso Rows.Contains(anchorNode) Then
                Dim a As Integer = Rows.IndexOf(anchorNode), b As Integer = Rows.IndexOf(node)
                SelectedNodes.Clear()
                SelectedNodes.AddRange(Rows.GetRange(Math.Min(a, b), Math.Abs(a - b) + 1))
                SelectedNodes.Remove(node)
                SelectedNodes.Add(node)
            Else
                If SelectedNodes.Count = 1 AndAlso SelectedNodes(0) Is node Then Exit Sub
                SelectedNodes.Clear()
                If node IsNot Nothing Then SelectedNodes.Add(node)
                anchorNode = node
            End If
            EnsureVisible(node)
            Invalidate()
            RaiseEvent AfterSelect(Me, EventArgs.Empty)
        End Sub

        Private Sub EnsureVisible(node As TreeNodeAdv)
            Dim i As Integer = Rows.IndexOf(node)
            If i < 0 Then Exit Sub
            Dim top As Integer = -AutoScrollPosition.Y, visibleRows As Integer = (ClientSize.Height - HeaderHeight) \ RowHeight
            If i < top \ RowHeight Then
                AutoScrollPosition = New Point(-AutoScrollPosition.X, i * RowHeight)
            ElseIf i >= top \ RowHeight + visibleRows Then
                AutoScrollPosition = New Point(-AutoScrollPosition.X, (i - visibleRows + 1) * RowHeight)
            End If
        End Sub

        ''' <summary>The visible column whose right edge is within 3 pixels of x, if any.</summary>
        Private Function ColumnEdgeAt(x As Integer) As TreeColumnAdv
            Dim right As Integer = AutoScrollPosition.X
            For Each column In Columns.Where(Function(c) c.Visible)
                right += column.Width
                If Math.Abs(x - right) <= 3 Then Return column
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim rowList = Rows()
            Dim flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
            g.Clear(BackColor)
            For i As Integer = 0 To rowList.Count - 1
                Dim node = rowList(i)
                Dim y As Integer = HeaderHeight + i * RowHeight + AutoScrollPosition.Y
                If y + RowHeight < HeaderHeight OrElse y > ClientSize.Height Then Continue For
                Dim selected As Boolean = SelectedNodes.Contains(node)
                If selected Then g.FillRectangle(SystemBrushes.Highlight, 0, y, ClientSize.Width, RowHeight)
                Dim x As Integer = AutoScrollPosition.X
                For c As Integer = 0 To Columns.Count - 1
                    Dim column = Columns(c)
                    If Not column.Visible Then Continue For
                    If c = 0 Then
                        Dim indentX As Integer = x + Level(node) * Indent
                        If node.Nodes.Count > 0 Then
                            Dim box As New Rectangle(indentX + 4, y + (RowHeight - 9) \ 2, 8, 8)
                            g.DrawRectangle(SystemPens.ControlDark, box)
                            g.DrawLine(SystemPens.ControlText, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
                            If Not node.Expanded Then g.DrawLine(SystemPens.ControlText, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
                        End If
                        TextRenderer.DrawText(g, node.Text, Font, New Rectangle(indentX + Indent, y, x + column.Width - indentX - Indent, RowHeight),
                                              If(selected, SystemColors.HighlightText, ForeColor), flags)
                    ElseIf c - 1 < node.SubItems.Count Then
                        Dim subItem = node.SubItems(c - 1)
                        Dim cell As New Rectangle(x, y, column.Width, RowHeight)
                        If subItem.Background IsNot Nothing AndAlso Not selected Then
                            Using brush As New SolidBrush(subItem.Background.BackColor)
                                g.FillRectangle(brush, cell)
                            End Using
                        End If
                        TextRenderer.DrawText(g, subItem.Text, Font, cell,
                                              If(selected, SystemColors.HighlightText, If(subItem.TextColor.IsEmpty, ForeColor, subItem.TextColor)), flags)
                    End If
                    x += column.Width
                Next
            Next
            ' The header stays at the top and scrolls sideways with the rows.
            Dim headerColor As Color = If(ColumnsHeaderBackground IsNot Nothing, ColumnsHeaderBackground.BackColor, SystemColors.Control)
            Using brush As New SolidBrush(headerColor)
                g.FillRectangle(brush, 0, 0, ClientSize.Width, HeaderHeight)
            End Using
            Dim headerX As Integer = AutoScrollPosition.X
            For Each column In Columns.Where(Function(c) c.Visible)
                TextRenderer.DrawText(g, column.Text, Font, New Rectangle(headerX + 4, 0, column.Width - 4, HeaderHeight), ForeColor, flags)
                headerX += column.Width
                g.DrawLine(SystemPens.ControlDark, headerX - 1, 0, headerX - 1, HeaderHeight - 1)
            Next
            g.DrawLine(SystemPens.ControlDark, 0, HeaderHeight - 1, ClientSize.Width, HeaderHeight - 1)
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            If e.Y < HeaderHeight Then
                dragColumn = ColumnEdgeAt(e.X)
                If dragColumn IsNot Nothing Then
                    dragStartX = e.X
                    dragStartWidth = dragColumn.Width
                End If
            Else
                Dim i As Integer = (e.Y - HeaderHeight - AutoScrollPosition.Y) \ RowHeight
                If i < Rows.Count Then
                    Dim node = Rows(i)
                    Dim boxX As Integer = AutoScrollPosition.X + Level(node) * Indent
                    If node.Nodes.Count > 0 AndAlso e.X >= boxX AndAlso e.X < boxX + Indent Then
                        node.Expanded = Not node.Expanded
                        ContentChanged()
                    Else
                        SelectNode(node, ModifierKeys And (Keys.Control Or Keys.Shift))
                    End If
                End If
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If dragColumn IsNot Nothing Then
                dragColumn.Width = Math.Max(10, dragStartWidth + e.X - dragStartX)
            Else
                Cursor = If(e.Y < HeaderHeight AndAlso ColumnEdgeAt(e.X) IsNot Nothing, Cursors.VSplit, Cursors.Default)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If dragColumn IsNot Nothing Then
                Dim column = dragColumn
                dragColumn = Nothing
                If column.Width <> dragStartWidth Then RaiseEvent ColumnResized(Me, New TreeViewColumnResizedEventArgs(column, column.Width, dragStartWidth))
            End If
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>
        ''' Up/Down move the selection; Right expands or goes to the first child; Left collapses
        ''' or goes to the parent.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            Dim node = SelectedNode
            Dim i As Integer = Rows.IndexOf(node)
            Select Case e.KeyCode
                Case Keys.Up
                    If i > 0 Then SelectNode(Rows(i - 1), Keys.None)
                Case Keys.Down
                    If i < Rows.Count - 1 Then SelectNode(Rows(i + 1), Keys.None)
                Case Keys.Right
                    If node IsNot Nothing AndAlso node.Nodes.Count > 0 Then
                        If node.Expanded Then SelectNode(node.Nodes(0), Keys.None) Else node.Expand()
                    End If
                Case Keys.Left
                    If node IsNot Nothing AndAlso node.Expanded AndAlso node.Nodes.Count > 0 Then
                        node.Expanded = False
                        ContentChanged()
                    ElseIf node IsNot Nothing AndAlso node.Parent IsNot Nothing Then
                        SelectNode(node.Parent, Keys.None)
                    End If
            End Select
            MyBase.OnKeyDown(e)
        End Sub
    End Class

End Namespace
