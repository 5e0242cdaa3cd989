Namespace Syncfusion.Windows.Forms.Tools.MultiColumnTreeView
    Public Class MultiColumnTreeView
        Inherits Control
        Public Event ColumnResized As EventHandler(Of TreeViewColumnResizedEventArgs)
        Public Event AfterSelect As EventHandler
        Public Shadows Event Click As EventHandler
    End Class
    Public Class TreeViewColumnResizedEventArgs
        Inherits EventArgs
    End Class
    Public Class TreeNodeAdv
    End Class
    Public Class TreeNodeAdvSubItem
    End Class
End Namespace
