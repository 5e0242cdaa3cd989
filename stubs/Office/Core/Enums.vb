' Stand-in for Office core (Microsoft.Office.Core): the enumerations and the few shared objects
' the add-in uses, with Office's own numeric values.
Namespace Microsoft.Office.Core
    Public Enum RibbonControlSize
        RibbonControlSizeRegular = 0
        RibbonControlSizeLarge = 1
    End Enum
    Public Enum MsoCTPDockPosition
        msoCTPDockPositionLeft = 0
        msoCTPDockPositionRight = 2
    End Enum
    ''' <summary>
    ''' Office's MsoTriState also has msoCTrue, msoTriStateMixed and msoTriStateToggle, which this
    ''' stub leaves out.
    ''' </summary>
    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
    End Enum
    Public Enum MsoShapeType
        msoChart = 3
        msoComment = 4
        msoSlicer = 25
    End Enum
    Public Enum MsoChartFieldType
        msoChartFieldRange = 7
    End Enum
    Public Enum MsoLineDashStyle
        msoLineSolid = 1
        msoLineSquareDot = 2
        msoLineRoundDot = 3
        msoLineDash = 4
        msoLineDashDot = 5
        msoLineLongDash = 7
        msoLineLongDashDot = 8
        msoLineLongDashDotDot = 9
        msoLineSysDash = 10
        msoLineSysDot = 11
        msoLineSysDashDot = 12
    End Enum
    Public Enum MsoTextUnderlineType
        msoNoUnderline = 0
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
    ''' <summary>
    ''' Office also has msoThemeFollowedHyperlink (12), which this stub leaves out; ThemeColor takes
    ''' every unlisted index as that slot.
    ''' </summary>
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
    End Enum
End Namespace
