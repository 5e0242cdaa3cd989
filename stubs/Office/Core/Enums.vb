' Stand-in for Office core (Microsoft.Office.Core): the enumerations and the few shared objects
' the add-in uses, with Office's own numeric values.
Namespace Microsoft.Office.Core
    Public Enum RibbonControlSize
        RibbonControlSizeRegular = 0
        RibbonControlSizeLarge = 1
    End Enum
    Public Enum MsoCTPDockPosition
        msoCTPDockPositionLeft = 0
        msoCTPDockPositionTop = 1
        msoCTPDockPositionRight = 2
        msoCTPDockPositionBottom = 3
        msoCTPDockPositionFloating = 4
    End Enum
    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
        msoCTrue = 1
        msoTriStateMixed = -2
        msoTriStateToggle = -3
    End Enum
    Public Enum MsoShapeType
        msoShapeTypeMixed = -2
        msoAutoShape = 1
        msoCallout = 2
        msoChart = 3
        msoComment = 4
        msoFreeform = 5
        msoGroup = 6
        msoEmbeddedOLEObject = 7
        msoFormControl = 8
        msoLine = 9
        msoLinkedOLEObject = 10
        msoLinkedPicture = 11
        msoOLEControlObject = 12
        msoPicture = 13
        msoPlaceholder = 14
        msoTextEffect = 15
        msoMedia = 16
        msoTextBox = 17
        msoScriptAnchor = 18
        msoTable = 19
        msoCanvas = 20
        msoDiagram = 21
        msoInk = 22
        msoInkComment = 23
        msoSmartArt = 24
        msoSlicer = 25
    End Enum
    Public Enum MsoChartFieldType
        msoChartFieldBubbleSize = 1
        msoChartFieldCategoryName = 2
        msoChartFieldPercentage = 3
        msoChartFieldSeriesName = 4
        msoChartFieldValue = 5
        msoChartFieldFormula = 6
        msoChartFieldRange = 7
    End Enum
    Public Enum MsoLineDashStyle
        msoLineDashStyleMixed = -2
        msoLineSolid = 1
        msoLineSquareDot = 2
        msoLineRoundDot = 3
        msoLineDash = 4
        msoLineDashDot = 5
        msoLineDashDotDot = 6
        msoLineLongDash = 7
        msoLineLongDashDot = 8
        msoLineLongDashDotDot = 9
        msoLineSysDash = 10
        msoLineSysDot = 11
        msoLineSysDashDot = 12
    End Enum
    Public Enum MsoTextUnderlineType
        msoUnderlineMixed = -2
        msoNoUnderline = 0
        msoUnderlineWords = 1
        msoUnderlineSingleLine = 2
        msoUnderlineDoubleLine = 3
        msoUnderlineHeavyLine = 4
        msoUnderlineDottedLine = 5
        msoUnderlineDottedHeavyLine = 6
        msoUnderlineDashLine = 7
        msoUnderlineDashHeavyLine = 8
        msoUnderlineDashLongLine = 9
        msoUnderlineDashLongHeavyLine = 10
        msoUnderlineDotDashLine = 11
        msoUnderlineDotDashHeavyLine = 12
        msoUnderlineDotDotDashLine = 13
        msoUnderlineDotDotDashHeavyLine = 14
        msoUnderlineWavyLine = 15
        msoUnderlineWavyHeavyLine = 16
        msoUnderlineWavyDoubleLine = 17
    End Enum
    Public Enum MsoThemeColorSchemeIndex
        msoThemeDark1 = 1
        msoThemeLight1 = 2
        msoThemeDark2 = 3
        msoThemeLight2 = 4
        msoThemeAccent1 = 5
        msoThemeAccent2 = 6
        msoThemeAccent3 = 7
        msoThemeAccent4 = 8
        msoThemeAccent5 = 9
        msoThemeAccent6 = 10
        msoThemeHyperlink = 11
        msoThemeFollowedHyperlink = 12
    End Enum
End Namespace
