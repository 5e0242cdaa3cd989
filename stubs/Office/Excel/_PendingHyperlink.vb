' Placeholder type until the stand-in's hyperlink part is written.
Namespace Microsoft.Office.Interop.Excel
    Public Class Hyperlink
    End Class
End Namespace
