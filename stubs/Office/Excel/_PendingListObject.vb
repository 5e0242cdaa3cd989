' Placeholder type until the stand-in's table part is written.
Namespace Microsoft.Office.Interop.Excel
    Public Class ListObject
    End Class
End Namespace
