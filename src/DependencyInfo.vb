''' <summary>
''' Plain data record attached to tree node Tags to describe each found dependency.
''' </summary>
Public Class DependencyInfo
    Public Property Type As String
    Public Property SheetName As String
    Public Property WorkbookName As String
    Public Property ObjectName As String
    Public Property CellAddress As String
End Class
