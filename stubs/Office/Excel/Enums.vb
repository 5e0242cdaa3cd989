' Part of the Excel stand-in: Excel's enumerations, with Excel's own numeric values.
Namespace Microsoft.Office.Interop.Excel
    Public Enum XlCalculation
        xlCalculationAutomatic = -4105
        xlCalculationManual = -4135
    End Enum
    ''' <summary>
    ''' Excel's XlCalculationState also has xlCalculating (1) and xlPending (2). This stub defines
    ''' only xlDone, so the other two states can appear only as bare numbers.
    ''' </summary>
    Public Enum XlCalculationState
        xlDone = 0
    End Enum
    ''' <summary>
    ''' Excel's XlMousePointer also has xlNorthwestArrow (1), xlWait (2) and xlIBeam (3). This stub
    ''' defines only xlDefault.
    ''' </summary>
    Public Enum XlMousePointer
        xlDefault = -4143
    End Enum
    Public Enum XlSheetVisibility
        xlSheetHidden = 0
        xlSheetVeryHidden = 2
        xlSheetVisible = -1
    End Enum
    Public Enum XlReferenceStyle
        xlA1 = 1
        xlR1C1 = -4150
    End Enum
End Namespace
Namespace Microsoft.Office.Interop.Excel
    Public Enum XlAutoFilterOperator
        xlAnd = 1
        xlOr = 2
    End Enum
    Public Enum XlAxisGroup
        xlPrimary = 1
        xlSecondary = 2
    End Enum
    Public Enum XlAxisType
        xlCategory = 1
        xlValue = 2
    End Enum
    Public Enum XlBorderWeight
        xlHairline = 1
        xlThin = 2
        xlMedium = -4138
        xlThick = 4
    End Enum
    ''' <summary>
    ''' This stub leaves out Excel's xlDiagonalDown (5). Border treats any index it doesn't name as
    ''' the down diagonal, so 5 passed as a number still reaches that diagonal.
    ''' </summary>
    Public Enum XlBordersIndex
        xlDiagonalUp = 6
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum
    Public Enum XlCellType
        xlCellTypeConstants = 2
        xlCellTypeFormulas = -4123
        xlCellTypeBlanks = 4
        xlCellTypeLastCell = 11
        xlCellTypeVisible = 12
        xlCellTypeAllFormatConditions = -4172
        xlCellTypeAllValidation = -4174
    End Enum
    Public Enum XlSpecialCellsValue
        xlErrors = 16
    End Enum
    Public Enum XlChartType
        xlColumnClustered = 51
        xlColumnStacked = 52
        xlLine = 4
        xlPie = 5
        xlDoughnut = -4120
    End Enum
    Public Enum XlConnectionType
        xlConnectionTypeMODEL = 7
    End Enum
    Public Enum XlConsolidationFunction
        xlAverage = -4106
        xlCount = -4112
        xlCountNums = -4113
        xlMax = -4136
        xlMin = -4139
        xlProduct = -4149
        xlStDev = -4155
        xlStDevP = -4156
        xlSum = -4157
        xlVar = -4164
        xlVarP = -4165
        xlDistinctCount = 11
    End Enum
    Public Enum XlDataLabelPosition
        xlLabelPositionAbove = 0
        xlLabelPositionBelow = 1
        xlLabelPositionBestFit = 5
    End Enum
    Public Enum XlDisplayDrawingObjects
        xlDisplayShapes = -4104
        xlHide = 3
    End Enum
    Public Enum XlFileFormat
        xlOpenXMLWorkbook = 51
        xlOpenXMLWorkbookMacroEnabled = 52
        xlExcel12 = 50
        xlExcel8 = 56
        xlCSV = 6
        xlWorkbookDefault = 51
    End Enum
    Public Enum XlFindLookIn
        xlFormulas = -4123
        xlComments = -4144
        xlValues = -4163
    End Enum
    Public Enum XlFormatConditionOperator
        xlBetween = 1
        xlNotBetween = 2
        xlEqual = 3
        xlNotEqual = 4
        xlGreater = 5
        xlLess = 6
        xlGreaterEqual = 7
        xlLessEqual = 8
    End Enum
    Public Enum XlFormatConditionType
        xlCellValue = 1
        xlExpression = 2
    End Enum
    Public Enum XlHAlign
        xlHAlignCenter = -4108
        xlHAlignCenterAcrossSelection = 7
        xlHAlignDistributed = -4117
        xlHAlignFill = 5
        xlHAlignGeneral = 1
        xlHAlignJustify = -4130
        xlHAlignLeft = -4131
        xlHAlignRight = -4152
    End Enum
    Public Enum XlVAlign
        xlVAlignBottom = -4107
        xlVAlignCenter = -4108
        xlVAlignDistributed = -4117
        xlVAlignJustify = -4130
        xlVAlignTop = -4160
    End Enum
    Public Enum XlInsertShiftDirection
        xlShiftDown = -4121
        xlShiftToRight = -4161
    End Enum
    ''' <summary>
    ''' Excel's XlDeleteShiftDirection also has xlShiftUp (-4162), which this stub omits.
    ''' </summary>
    Public Enum XlDeleteShiftDirection
        xlShiftToLeft = -4159
    End Enum
    Public Enum XlLayoutRowType
        xlCompactRow = 0
        xlTabularRow = 1
        xlOutlineRow = 2
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
        xlDashDot = 4
        xlDashDotDot = 5
        xlDot = -4118
        xlDouble = -4119
        xlSlantDashDot = 13
        xlLineStyleNone = -4142
    End Enum
    Public Enum XlLink
        xlExcelLinks = 1
    End Enum
    Public Enum XlLinkType
        xlLinkTypeExcelLinks = 1
    End Enum
    Public Enum XlLookAt
        xlWhole = 1
        xlPart = 2
    End Enum
    Public Enum XlPasteSpecialOperation
        xlPasteSpecialOperationNone = -4142
        xlPasteSpecialOperationAdd = 2
        xlPasteSpecialOperationSubtract = 3
        xlPasteSpecialOperationMultiply = 4
        xlPasteSpecialOperationDivide = 5
    End Enum
    Public Enum XlPasteType
        xlPasteAll = -4104
        xlPasteAllExceptBorders = 7
        xlPasteFormats = -4122
        xlPasteFormulas = -4123
        xlPasteValues = -4163
    End Enum
    ''' <summary>
    ''' This stub omits Excel's xlPatternAutomatic (-4105). CellStyle.Write still accepts that
    ''' number and sets a solid fill for it.
    ''' </summary>
    Public Enum XlPattern
        xlPatternChecker = 9
        xlPatternCrissCross = 16
        xlPatternDown = -4121
        xlPatternGray16 = 17
        xlPatternGray25 = -4124
        xlPatternGray50 = -4125
        xlPatternGray75 = -4126
        xlPatternGray8 = 18
        xlPatternGrid = 15
        xlPatternHorizontal = -4128
        xlPatternLightDown = 13
        xlPatternLightHorizontal = 11
        xlPatternLightUp = 14
        xlPatternLightVertical = 12
        xlPatternNone = -4142
        xlPatternSemiGray75 = 10
        xlPatternSolid = 1
        xlPatternUp = -4162
        xlPatternVertical = -4166
    End Enum
    Public Enum XlPivotFieldDataType
        xlDate = 2
        xlNumber = -4145
        xlText = -4158
    End Enum
    Public Enum XlPivotFieldOrientation
        xlHidden = 0
        xlRowField = 1
        xlColumnField = 2
        xlPageField = 3
        xlDataField = 4
    End Enum
    Public Enum XlPivotFieldRepeatLabels
        xlDontRepeatLabels = 1
        xlRepeatLabels = 2
    End Enum
    Public Enum XlPivotTableSourceType
        xlDatabase = 1
        xlExternal = 2
        xlPivotTable = -4148
    End Enum
    Public Enum XlPlacement
        xlMoveAndSize = 1
        xlMove = 2
        xlFreeFloating = 3
    End Enum
    Public Enum XlSearchDirection
        xlNext = 1
        xlPrevious = 2
    End Enum
    Public Enum XlSearchOrder
        xlByRows = 1
        xlByColumns = 2
    End Enum
    Public Enum XlSortDataOption
        xlSortNormal = 0
    End Enum
    Public Enum XlSortMethod
        xlPinYin = 1
    End Enum
    Public Enum XlSortOrder
        xlAscending = 1
        xlDescending = 2
    End Enum
    Public Enum XlSortOrientation
        xlSortRows = 2
        xlSortColumns = 1
    End Enum
    Public Enum XlYesNoGuess
        xlGuess = 0
        xlYes = 1
        xlNo = 2
    End Enum
    Public Enum XlSubtototalLocationType
        xlAtTop = 1
        xlAtBottom = 2
    End Enum
    Public Enum XlTickLabelPosition
        xlTickLabelPositionHigh = -4127
        xlTickLabelPositionLow = -4134
        xlTickLabelPositionNextToAxis = 4
        xlTickLabelPositionNone = -4142
    End Enum
    Public Enum XlTickMark
        xlTickMarkCross = 4
        xlTickMarkInside = 2
        xlTickMarkNone = -4142
        xlTickMarkOutside = 3
    End Enum
    Public Enum XlUnderlineStyle
        xlUnderlineStyleDouble = -4119
        xlUnderlineStyleDoubleAccounting = 5
        xlUnderlineStyleNone = -4142
        xlUnderlineStyleSingle = 2
        xlUnderlineStyleSingleAccounting = 4
    End Enum
    Public Enum XlCutCopyMode
        xlCopy = 1
        xlCut = 2
    End Enum
End Namespace
