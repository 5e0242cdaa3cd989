' Part of the Excel stand-in: Excel's enumerations, with Excel's own numeric values.
Namespace Microsoft.Office.Interop.Excel
    Public Enum XlCalculation
        xlCalculationAutomatic = -4105
        xlCalculationManual = -4135
        xlCalculationSemiautomatic = 2
    End Enum
    Public Enum XlCalculationState
        xlCalculating = 1
        xlDone = 0
        xlPending = 2
    End Enum
    Public Enum XlMousePointer
        xlDefault = -4143
        xlWait = 2
        xlNorthwestArrow = 1
        xlIBeam = 3
    End Enum
    Public Enum XlSheetVisibility
        xlSheetHidden = 0
        xlSheetVeryHidden = 2
        xlSheetVisible = -1
    End Enum
    Public Enum XlWindowState
        xlMaximized = -4137
        xlMinimized = -4140
        xlNormal = -4143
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
        xlTop10Items = 3
        xlBottom10Items = 4
        xlTop10Percent = 5
        xlBottom10Percent = 6
        xlFilterValues = 7
        xlFilterCellColor = 8
        xlFilterFontColor = 9
        xlFilterIcon = 10
        xlFilterDynamic = 11
    End Enum
    Public Enum XlAxisGroup
        xlPrimary = 1
        xlSecondary = 2
    End Enum
    Public Enum XlAxisType
        xlCategory = 1
        xlValue = 2
        xlSeriesAxis = 3
    End Enum
    Public Enum XlBorderWeight
        xlHairline = 1
        xlThin = 2
        xlMedium = -4138
        xlThick = 4
    End Enum
    Public Enum XlBordersIndex
        xlDiagonalDown = 5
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
        xlCellTypeComments = -4144
        xlCellTypeAllFormatConditions = -4172
        xlCellTypeSameFormatConditions = -4173
        xlCellTypeAllValidation = -4174
        xlCellTypeSameValidation = -4175
    End Enum
    Public Enum XlSpecialCellsValue
        xlNumbers = 1
        xlTextValues = 2
        xlLogical = 4
        xlErrors = 16
    End Enum
    Public Enum XlChartType
        xlColumnClustered = 51
        xlColumnStacked = 52
        xlColumnStacked100 = 53
        xlBarClustered = 57
        xlBarStacked = 58
        xlLine = 4
        xlLineMarkers = 65
        xlLineStacked = 63
        xlPie = 5
        xlXYScatter = -4169
        xlArea = 1
        xlAreaStacked = 76
        xlDoughnut = -4120
        xlCombination = -4111
    End Enum
    Public Enum XlConnectionType
        xlConnectionTypeOLEDB = 1
        xlConnectionTypeODBC = 2
        xlConnectionTypeXMLMAP = 3
        xlConnectionTypeTEXT = 4
        xlConnectionTypeWEB = 5
        xlConnectionTypeDATAFEED = 6
        xlConnectionTypeMODEL = 7
        xlConnectionTypeWORKSHEET = 8
        xlConnectionTypeNOSOURCE = 9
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
        xlUnknown = 1000
        xlDistinctCount = 11
    End Enum
    Public Enum XlDataLabelPosition
        xlLabelPositionCenter = -4108
        xlLabelPositionAbove = 0
        xlLabelPositionBelow = 1
        xlLabelPositionLeft = -4131
        xlLabelPositionRight = -4152
        xlLabelPositionOutsideEnd = 2
        xlLabelPositionInsideEnd = 3
        xlLabelPositionInsideBase = 4
        xlLabelPositionBestFit = 5
    End Enum
    Public Enum XlDisplayDrawingObjects
        xlDisplayShapes = -4104
        xlHide = 3
        xlPlaceholders = 2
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
        xlColorScale = 3
        xlDatabar = 4
        xlTop10 = 5
        xlIconSets = 6
        xlUniqueValues = 8
        xlTextString = 9
        xlBlanksCondition = 10
        xlTimePeriod = 11
        xlAboveAverageCondition = 12
        xlNoBlanksCondition = 13
        xlErrorsCondition = 16
        xlNoErrorsCondition = 17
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
    Public Enum XlDeleteShiftDirection
        xlShiftToLeft = -4159
        xlShiftUp = -4162
    End Enum
    Public Enum XlInsertFormatOrigin
        xlFormatFromLeftOrAbove = 0
        xlFormatFromRightOrBelow = 1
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
        xlOLELinks = 2
        xlPublishers = 5
        xlSubscribers = 6
    End Enum
    Public Enum XlLinkType
        xlLinkTypeExcelLinks = 1
        xlLinkTypeOLELinks = 2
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
        xlPasteComments = -4144
        xlPasteValues = -4163
        xlPasteColumnWidths = 8
        xlPasteValidation = 6
        xlPasteFormulasAndNumberFormats = 11
        xlPasteValuesAndNumberFormats = 12
        xlPasteAllUsingSourceTheme = 13
        xlPasteAllMergingConditionalFormats = 14
    End Enum
    Public Enum XlPattern
        xlPatternAutomatic = -4105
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
        xlScenario = 4
        xlConsolidation = 3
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
        xlSortTextAsNumbers = 1
    End Enum
    Public Enum XlSortMethod
        xlPinYin = 1
        xlStroke = 2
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
    Public Enum XlSortOn
        xlSortOnValues = 0
        xlSortOnCellColor = 1
        xlSortOnFontColor = 2
        xlSortOnIcon = 3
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
    Public Enum XlSheetType
        xlChart = -4109
        xlDialogSheet = -4116
        xlExcel4IntlMacroSheet = 4
        xlExcel4MacroSheet = 3
        xlWorksheet = -4167
    End Enum
    Public Enum XlCutCopyMode
        xlCopy = 1
        xlCut = 2
    End Enum
End Namespace
