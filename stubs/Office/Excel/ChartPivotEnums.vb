' Part of the Excel stand-in: the chart and pivot enumerations Enums.vb lacks, with Excel's values.
Namespace Microsoft.Office.Interop.Excel
    Public Enum XlLegendPosition
        xlLegendPositionBottom = -4107
    End Enum
End Namespace
