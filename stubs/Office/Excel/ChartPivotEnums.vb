' Part of the Excel stand-in: the chart and pivot enumerations Enums.vb lacks, with Excel's values.
Namespace Microsoft.Office.Interop.Excel
    Public Enum XlLegendPosition
        xlLegendPositionBottom = -4107
        xlLegendPositionCorner = 2
        xlLegendPositionCustom = -4161
        xlLegendPositionLeft = -4131
        xlLegendPositionRight = -4152
        xlLegendPositionTop = -4160
    End Enum
    Public Enum XlPivotTableVersionList
        xlPivotTableVersion2000 = 0
        xlPivotTableVersion10 = 1
        xlPivotTableVersion11 = 2
        xlPivotTableVersion12 = 3
        xlPivotTableVersion14 = 4
        xlPivotTableVersion15 = 5
        xlPivotTableVersionCurrent = -1
    End Enum
End Namespace
