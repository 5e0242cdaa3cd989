' Placeholder types until the stand-in's chart, shape and pivot parts are written.
Namespace Microsoft.Office.Interop.Excel
    Public Class PivotTable
    End Class
    Public Class PivotField
    End Class
    Public Class PivotFields
    End Class
    Public Class Series
    End Class
    Public Class ColorFormat
    End Class
    Public Class Shape
    End Class
    Public Class ChartObject
    End Class
End Namespace
