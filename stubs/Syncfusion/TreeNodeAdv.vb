' Stand-in for the node, sub-item and column classes of Syncfusion's MultiColumnTreeView
' (Syncfusion.Tools.Windows) and for Syncfusion.Drawing.BrushInfo (Syncfusion.Shared.Base).
' Every change reaches the tree that shows the item, so it is drawn again.
Imports System.Collections.ObjectModel

Namespace Syncfusion.Drawing
    ''' <summary>
    ''' A solid fill colour, as the sub-item background and the column header use it.
    ''' </summary>
    Public Class BrushInfo
        ''' <summary>
        ''' Holds a single solid colour only. Syncfusion's BrushInfo can also describe gradient and
        ''' pattern fills, which this stub cannot express, so the header and sub-item backgrounds
        ''' are always drawn flat.
        ''' </summary>
        Public ReadOnly Property BackColor As Color
        Public Sub New(color As Color)
            BackColor = color
        End Sub
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Tools.MultiColumnTreeView

    ''' <summary>
    ''' One row of the tree: Text fills the first column, SubItems(i) column i + 1.
    ''' </summary>
    Public Class TreeNodeAdv
        Private _text As String
        Friend Tree As MultiColumnTreeView
        Friend Expanded As Boolean
        Public Property Tag As Object
        Public ReadOnly Property Nodes As TreeNodeAdvCollection
        Public ReadOnly Property SubItems As TreeNodeAdvSubItemCollection
        ''' <summary>The node this one hangs under; Nothing at the top level.</summary>
        Public Property Parent As TreeNodeAdv
            Get
                Return _parent
            End Get
            Friend Set(value As TreeNodeAdv)
                _parent = value
            End Set
        End Property
        Private _parent As TreeNodeAdv

        Public Sub New()
            Me.New("")
        End Sub
        Public Sub New(text As String)
            _text = text
            Nodes = New TreeNodeAdvCollection(Me, Nothing)
            SubItems = New TreeNodeAdvSubItemCollection(Me)
        End Sub

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Changed()
            End Set
        End Property

        ''' <summary>The tree showing this node, or Nothing while it is detached.</summary>
        Friend ReadOnly Property TreeView As MultiColumnTreeView
            Get
                Return If(_parent IsNot Nothing, _parent.TreeView, Tree)
            End Get
        End Property

        Friend Sub Changed()
            TreeView?.ContentChanged()
        End Sub

        Public Sub Expand()
            Expanded = True
            Changed()
        End Sub

        Public Sub ExpandAll()
            SetExpanded(Me, True)
            Changed()
        End Sub

        Public Sub CollapseAll()
            SetExpanded(Me, False)
            Changed()
        End Sub

        Private Shared Sub SetExpanded(node As TreeNodeAdv, value As Boolean)
            node.Expanded = value
            For Each child In node.Nodes
                SetExpanded(child, value)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The child nodes of a node, or the top-level nodes of a tree.
    ''' </summary>
    Public Class TreeNodeAdvCollection
        Inherits Collection(Of TreeNodeAdv)
        Private ReadOnly ownerNode As TreeNodeAdv
        Private ReadOnly ownerTree As MultiColumnTreeView

        Friend Sub New(node As TreeNodeAdv, tree As MultiColumnTreeView)
            ownerNode = node
            ownerTree = tree
        End Sub

        Public Overloads Function Add(text As String) As TreeNodeAdv
            Dim node As New TreeNodeAdv(text)
            Add(node)
            Return node
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As TreeNodeAdv)
            MyBase.InsertItem(index, item)
            item.Parent = ownerNode
            item.Tree = ownerTree
            Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Detach(Me(index))
            MyBase.RemoveItem(index)
            Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each node In Me
                Detach(node)
            Next
            MyBase.ClearItems()
            Changed()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As TreeNodeAdv)
            Detach(Me(index))
            MyBase.SetItem(index, item)
            item.Parent = ownerNode
            item.Tree = ownerTree
            Changed()
        End Sub

        Private Sub Detach(node As TreeNodeAdv)
            node.Parent = Nothing
            node.Tree = Nothing
        End Sub

        Private Sub Changed()
            If ownerNode IsNot Nothing Then ownerNode.Changed() Else ownerTree.ContentChanged()
        End Sub
    End Class

    ''' <summary>
    ''' The text of a node in one of the further columns.
    ''' </summary>
    Public Class TreeNodeAdvSubItem
        Private _text As String
        Private _background As Syncfusion.Drawing.BrushInfo
        Private _textColor As Color = Color.Empty
        Friend Owner As TreeNodeAdv

        Public Sub New()
            Me.New("")
        End Sub
        Public Sub New(text As String)
            _text = text
        End Sub

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Owner?.Changed()
            End Set
        End Property

        ''' <summary>Cell fill; Nothing leaves the row's colour.</summary>
        Public Property Background As Syncfusion.Drawing.BrushInfo
            Get
                Return _background
            End Get
            Set(value As Syncfusion.Drawing.BrushInfo)
                _background = value
                Owner?.Changed()
            End Set
        End Property

        ''' <summary>Text colour; Color.Empty uses the tree's ForeColor.</summary>
        Public Property TextColor As Color
            Get
                Return _textColor
            End Get
            Set(value As Color)
                _textColor = value
                Owner?.Changed()
            End Set
        End Property
    End Class

    Public Class TreeNodeAdvSubItemCollection
        Inherits Collection(Of TreeNodeAdvSubItem)
        Private ReadOnly owner As TreeNodeAdv

        Friend Sub New(node As TreeNodeAdv)
            owner = node
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As TreeNodeAdvSubItem)
            MyBase.InsertItem(index, item)
            item.Owner = owner
            owner.Changed()
        End Sub
    End Class

    ''' <summary>
    ''' A column of the tree: header text, width and visibility. The other properties are the
    ''' designer's look settings and are kept only.
    ''' </summary>
    Public Class TreeColumnAdv
        Private _text As String = ""
        Private _width As Integer = 100
        Private _visible As Boolean = True
        Friend Owner As MultiColumnTreeView
        Public Property BorderSides As Border3DSide
        Public Property BorderColor As Color
        Public Property HighlightBorderColor As Color
        Public Property Font As Font
        Public Property Highlighted As Boolean
        Public Property TextColor As Color

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Owner?.ContentChanged()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = Math.Max(0, value)
                Owner?.ContentChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Owner?.ContentChanged()
            End Set
        End Property
    End Class

    Public Class TreeColumnAdvCollection
        Inherits Collection(Of TreeColumnAdv)
        Private ReadOnly owner As MultiColumnTreeView

        Friend Sub New(tree As MultiColumnTreeView)
            owner = tree
        End Sub

        Public Sub AddRange(columns As TreeColumnAdv())
            For Each column In columns
                Add(column)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As TreeColumnAdv)
            MyBase.InsertItem(index, item)
            item.Owner = owner
            owner.ContentChanged()
        End Sub
    End Class

    ''' <summary>
    ''' The selected nodes in the order they were selected.
    ''' </summary>
    Public Class SelectedNodesCollection
        Inherits List(Of TreeNodeAdv)
    End Class

    Public Class TreeViewColumnResizedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Column As TreeColumnAdv
        Public ReadOnly Property CurrentWidth As Integer
        Public ReadOnly Property PreviousWidth As Integer
        Public Sub New(column As TreeColumnAdv, currentWidth As Integer, previousWidth As Integer)
            Me.Column = column
            Me.CurrentWidth = currentWidth
            Me.PreviousWidth = previousWidth
        End Sub
    End Class

End Namespace
