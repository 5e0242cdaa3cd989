' Holds the shared option types for the add-in: enums that choose search modes, symbols, scopes,
' comparisons and format presets, and public dictionaries that map the text shown to users onto
' Excel and Office interop constants. A caller can look up a dictionary entry by a chosen label
' and apply the value straight to a range, border, font, axis or chart shape. The dictionaries are
' module-level fields built when the module first initializes. Their keys use the default
' case-sensitive string comparer, so a lookup must match the label exactly.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing

Module Z4_EnumsModule
    ''' <summary>
    ''' Combined members name every pairing of font color, cell color and indent as its own value,
    ''' so callers switch on one value and do not combine flags.
    ''' </summary>
    Public Enum SearchType
        FontColor
        CellColor
        Indent
        FontColorCellColorIndent
        FontColorCellColor
        IndentFontColor
        IndentCellColor
    End Enum


    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, as in every enum here except
    ''' ReferenceCase.
    ''' </summary>
    Public Enum Symbols
        Delta
        Average
        NotAvailable
        Eur
        Dollar
        Hashtag
    End Enum


    ''' <summary>
    ''' Chooses which edge, the first or last column or row, a bound calculation should return.
    ''' </summary>
    Public Enum MinMaxCase
        MinColumn
        MaxColumn
        MinRow
        MaxRow
    End Enum


    ''' <summary>
    ''' Widens from the active sheet to the selected sheets to the whole workbook.
    ''' </summary>
    Public Enum Scope
        ActiveSheet
        SelectedSheets
        EntireWorkbook
    End Enum


    ''' <summary>
    ''' Numbered from 1, so a default-initialized variable of this type is 0 and matches no member.
    ''' Callers can compare workbook and worksheet names to pick one of the three cases.
    ''' </summary>
    Public Enum ReferenceCase
        SameWorkbookSameWorksheet = 1
        SameWorkbookDiffWorksheet = 2
        DiffWorkbook = 3
    End Enum


    ''' <summary>
    ''' The comparison operators a condition can use. Members are referenced by the exact spelling
    ''' written here.
    ''' </summary>
    Public Enum EvaluationCase
        EqualTo
        GreaterThan
        LessThan
        NotEqualTo
        LessThanOrEqualTo
        GreatherThanorEqualTo
    End Enum


    ''' <summary>
    ''' Covers the case changes plus Trim, which removes surrounding whitespace and leaves the
    ''' letter case alone.
    ''' </summary>
    Public Enum TextTransformOption
        LowerCase
        UpperCase
        Trim
        SentenceCase
        TitleCase
    End Enum

    'CUSTOM FORMATS
    Public Enum CustomFormatItem
        ''' <summary>
        ''' Values follow declaration order, so inserting a member in the middle shifts the numeric
        ''' value of every member after it. Anything that stores or compares these as integers would
        ''' then read a different item.
        ''' </summary>
        NumberFormatNoDecimal
        NumberFormat
        PercentFormatNoDecimal
        PercentFormat
        TotalRow
        SubtotalRow
        SubtotalLine
        TableTitle
        TableHeaderRow
        KPIsHeaderRow
        CustomFormat1
        CustomFormat2
        CustomFormat3
        CustomFormat4
        CustomFormat5
        AdditionalCustomFormat1
        AdditionalCustomFormat2
        AdditionalCustomFormat3
        AdditionalCustomFormat4
        AdditionalCustomFormat5
        AdditionalCustomFormat6
        Highlight
        Fill
        Yellow
        Green
        AddHierarchy
        RemoveHierarchy
        FromCell
    End Enum

    '*CUSTOM CHART FORMATS
    Public Enum CustomChartFormatItem
        ''' <summary>
        ''' Five numbered chart presets plus a dedicated bridge chart entry.
        ''' </summary>
        CustomChartFormat1
        CustomChartFormat2
        CustomChartFormat3
        CustomChartFormat4
        CustomChartFormat5
        BridgeChart
    End Enum

    'Horizontal alignments
    Public horizontalStyles As New Dictionary(Of String, XlHAlign) From {
    {"General", XlHAlign.xlHAlignGeneral},
    {"Left", XlHAlign.xlHAlignLeft},
    {"Center", XlHAlign.xlHAlignCenter},
    {"Right", XlHAlign.xlHAlignRight},
    {"Fill", XlHAlign.xlHAlignFill},
    {"Justify", XlHAlign.xlHAlignJustify},
    {"Center Across Selection", XlHAlign.xlHAlignCenterAcrossSelection},
    {"Distributed", XlHAlign.xlHAlignDistributed}
    }

    'Vertical alignments
    Public verticalStyles As New Dictionary(Of String, XlVAlign) From {
    {"Top", XlVAlign.xlVAlignTop},
    {"Middle", XlVAlign.xlVAlignCenter},
    {"Bottom", XlVAlign.xlVAlignBottom},
    {"Justify", XlVAlign.xlVAlignJustify},
    {"Distributed", XlVAlign.xlVAlignDistributed}
    }

    'Label Position
    Public axisLabelPositions As New Dictionary(Of String, XlTickLabelPosition) From {
        {"Low", XlTickLabelPosition.xlTickLabelPositionLow},
        {"High", XlTickLabelPosition.xlTickLabelPositionHigh},
        {"Next To Axis", XlTickLabelPosition.xlTickLabelPositionNextToAxis},
        {"None", XlTickLabelPosition.xlTickLabelPositionNone}
    }

    'Axis Style
    Public TickMarks As New Dictionary(Of String, XlTickMark) From {
    {"Cross", XlTickMark.xlTickMarkCross},
    {"Inside", XlTickMark.xlTickMarkInside},
    {"None", XlTickMark.xlTickMarkNone},
    {"Outside", XlTickMark.xlTickMarkOutside}}

    ' Chart text underline styles
    Public ChartunderlineStyles As New Dictionary(Of String, MsoTextUnderlineType) From {
        {"None", MsoTextUnderlineType.msoNoUnderline},
        {"Single Line", MsoTextUnderlineType.msoUnderlineSingleLine},
        {"Double Line", MsoTextUnderlineType.msoUnderlineDoubleLine},
        {"Heavy Line", MsoTextUnderlineType.msoUnderlineHeavyLine},
        {"Dotted Line", MsoTextUnderlineType.msoUnderlineDottedLine},
        {"Dotted Heavy Line", MsoTextUnderlineType.msoUnderlineDottedHeavyLine},
        {"Dash Line", MsoTextUnderlineType.msoUnderlineDashLine},
        {"Dash Heavy Line", MsoTextUnderlineType.msoUnderlineDashHeavyLine},
        {"Dash Long Line", MsoTextUnderlineType.msoUnderlineDashLongLine},
        {"Dash Long Heavy Line", MsoTextUnderlineType.msoUnderlineDashLongHeavyLine},
        {"Dot Dash Line", MsoTextUnderlineType.msoUnderlineDotDashLine},
        {"Dot Dash Heavy Line", MsoTextUnderlineType.msoUnderlineDotDashHeavyLine},
        {"Dot Dot Dash Line", MsoTextUnderlineType.msoUnderlineDotDotDashLine},
        {"Dot Dot Dash Heavy Line", MsoTextUnderlineType.msoUnderlineDotDotDashHeavyLine},
        {"Wavy Line", MsoTextUnderlineType.msoUnderlineWavyLine},
        {"Wavy Heavy Line", MsoTextUnderlineType.msoUnderlineWavyHeavyLine},
        {"Wavy Double Line", MsoTextUnderlineType.msoUnderlineWavyDoubleLine}
    }


    'Chart Border Type
    Public dashLineStyles As New Dictionary(Of String, MsoLineDashStyle) From {
        {"Solid", MsoLineDashStyle.msoLineSolid},
        {"Square Dot", MsoLineDashStyle.msoLineSquareDot},
        {"Round Dot", MsoLineDashStyle.msoLineRoundDot},
        {"Dash", MsoLineDashStyle.msoLineDash},
        {"Dash Dot", MsoLineDashStyle.msoLineDashDot},
        {"Long Dash", MsoLineDashStyle.msoLineLongDash},
        {"Long Dash Dot", MsoLineDashStyle.msoLineLongDashDot},
        {"Long Dash Dot Dot", MsoLineDashStyle.msoLineLongDashDotDot},
        {"System Dash", MsoLineDashStyle.msoLineSysDash},
        {"System Dot", MsoLineDashStyle.msoLineSysDot},
        {"System Dash Dot", MsoLineDashStyle.msoLineSysDashDot}
    }

    ''' <summary>
    ''' Each label maps to a pair of line style and border weight, so applying one sets both
    ''' properties of a border. Several labels share a style and differ only in weight: "Solid",
    ''' "Medium" and "Thick" are all continuous at thin, medium and thick weight. "Double" carries
    ''' the thick weight. A duplicate key in any of these initializers would throw when the module
    ''' initializes.
    ''' </summary>
    Public lineStyles As New Dictionary(Of String, (XlLineStyle, XlBorderWeight)) From {
    {"None", (XlLineStyle.xlLineStyleNone, XlBorderWeight.xlThin)},
    {"Solid", (XlLineStyle.xlContinuous, XlBorderWeight.xlThin)},
    {"Dash", (XlLineStyle.xlDash, XlBorderWeight.xlThin)},
    {"Dot", (XlLineStyle.xlDot, XlBorderWeight.xlThin)},
    {"Dash Dot", (XlLineStyle.xlDashDot, XlBorderWeight.xlThin)},
    {"Dash Dot Dot Thin", (XlLineStyle.xlDashDotDot, XlBorderWeight.xlThin)},
    {"Dash Dot Dot Medium", (XlLineStyle.xlDashDotDot, XlBorderWeight.xlMedium)},
    {"Double", (XlLineStyle.xlDouble, XlBorderWeight.xlThick)},
    {"Slant Dash Dot", (XlLineStyle.xlSlantDashDot, XlBorderWeight.xlMedium)},
    {"Hair", (XlLineStyle.xlContinuous, XlBorderWeight.xlHairline)},
    {"Medium", (XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)},
    {"Medium Dash", (XlLineStyle.xlDash, XlBorderWeight.xlMedium)},
    {"Medium Dash Dot", (XlLineStyle.xlDashDot, XlBorderWeight.xlMedium)},
    {"Thick", (XlLineStyle.xlContinuous, XlBorderWeight.xlThick)}
}



    'Chart Placement
    Public placementStyles As New Dictionary(Of String, XlPlacement) From {
        {"Move", XlPlacement.xlMove},
        {"Move and Size", XlPlacement.xlMoveAndSize},
        {"Free Floating", XlPlacement.xlFreeFloating}
    }


    'Underline styles
    Public fontUnderlineStyles As New Dictionary(Of String, XlUnderlineStyle) From {
    {"None", XlUnderlineStyle.xlUnderlineStyleNone},
    {"Single", XlUnderlineStyle.xlUnderlineStyleSingle},
    {"Double", XlUnderlineStyle.xlUnderlineStyleDouble},
    {"Single Accounting", XlUnderlineStyle.xlUnderlineStyleSingleAccounting},
    {"Double Accounting", XlUnderlineStyle.xlUnderlineStyleDoubleAccounting}
}

    ''' <summary>
    ''' Labels describe how the pattern looks, not the constant's name. For example, "Diagonal
    ''' Crosshatch" applies xlPatternChecker and "Reverse Diagonal Stripe" applies xlPatternDown, so
    ''' new entries should be checked against the pattern they actually draw.
    ''' </summary>
    Public patternStyles As New Dictionary(Of String, XlPattern) From {
    {"None", XlPattern.xlPatternNone},
    {"Solid", XlPattern.xlPatternSolid},
    {"Diagonal Crosshatch", XlPattern.xlPatternChecker},
    {"Thin Horizontal Crosshatch", XlPattern.xlPatternGrid},
    {"Thin Diagonal Crosshatch", XlPattern.xlPatternCrissCross},
    {"Reverse Diagonal Stripe", XlPattern.xlPatternDown},
    {"Horizontal Stripe", XlPattern.xlPatternHorizontal},
    {"Diagonal Stripe", XlPattern.xlPatternUp},
    {"Vertical Stripe", XlPattern.xlPatternVertical},
    {"Thin Reverse Diagonal Stripe", XlPattern.xlPatternLightDown},
    {"Thin Horizontal Stripe", XlPattern.xlPatternLightHorizontal},
    {"Thin Diagonal Stripe", XlPattern.xlPatternLightUp},
    {"Thin Vertical Stripe", XlPattern.xlPatternLightVertical},
    {"Gray50", XlPattern.xlPatternGray50},
    {"Gray75", XlPattern.xlPatternGray75},
    {"Gray25", XlPattern.xlPatternGray25},
    {"Gray8", XlPattern.xlPatternGray8},
    {"Gray16", XlPattern.xlPatternGray16}
}

End Module
