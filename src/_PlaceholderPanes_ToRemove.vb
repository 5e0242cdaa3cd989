' Temporary placeholders until the missing panes are written; removed then.
Public Class Worksheets
    Inherits UserControl
End Class
