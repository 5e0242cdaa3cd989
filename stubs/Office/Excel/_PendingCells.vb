' Placeholder types until the stand-in's cell parts are written.
Namespace Microsoft.Office.Interop.Excel
    Public Class ListObject
    End Class
    Public Class Hyperlink
    End Class
End Namespace
