' Part of the Excel stand-in: charts as plain objects (ChartObjects on a sheet, Chart, series).
Namespace Microsoft.Office.Interop.Excel
    Public Class Chart
    End Class

    Partial Public Class Worksheet
        Public Overrides Function ChartObjects(Optional Index As Object = Nothing) As Object
            Return Nothing
        End Function
    End Class
End Namespace
