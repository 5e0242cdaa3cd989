''' <summary>
''' Builds the ready-made cell formats, one factory function per format, each returning a newly
''' created CustomFormat with a display name. Every function follows the same order: create the
''' object with its name, switch features on through their ...Bool, addItem or change flags, fill in
''' the values those flags govern, and only then pass the finished object to
''' ZZ_ApplyCellFormats.topHierarchyFlags before returning it. Fields a function does not touch keep
''' whatever CustomFormat's own constructor gives them. The short functions rely on those defaults,
''' while the Total and Subtotal functions write out every field. Because each call builds a new
''' object, a caller can change the result without affecting later calls.
''' </summary>
Module _9ZZ_DefaultFormats_Cells

    ' =====================================================================
    ' CUSTOM FORMAT CONFIGURATION
    ' Each FormatBool must be set to true for a format to apply changes.
    ' If a bool is false, the value stays unchanged.
    ' If true, the value is applied to the selected cell.
    ' FontColor, FillColor, and FillPatternColor are RGB.
    ' =====================================================================

    Public Function DefaultFormat_Total() As CustomFormat
        ' Total row: every flag and value is written out, so the result does not depend on
        ' CustomFormat's defaults. In effect only bold text and black top and bottom borders are
        ' switched on.
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Total Row"
            }

        newFormat = i
        With newFormat
            ' Flag block. Per the rule at the top of the module, only a True flag lets its value
            ' below reach the cell. In the font group only FontBoldBool is raised, so font name,
            ' size, colour, italic, underline and effects stay as they already are on the cell.
            .NumberFormatBool = False        ' Set to True to enable custom NumberFormat
            .AlignSettings.HorizontalBool = False
            .AlignSettings.IndentBool = False
            .AlignSettings.VerticalBool = False
            .AlignSettings.WrapTextBool = False
            .AlignSettings.ShrinkToFitBool = False
            .AlignSettings.OrientationDegreesBool = False
            .AlignSettings.OrientationVerticalBool = False
            .FontSettings.FontNameBool = False
            .FontSettings.FontBoldBool = True
            .FontSettings.FontItalicBool = False
            .FontSettings.FontUnderlineBool = False
            .FontSettings.FontSizeBool = False
            .FontSettings.FontColorBool = False
            .FontSettings.FontEffectsBool = False

            ' Top and bottom borders are both enabled with colour and style, and left and right
            ' are not. The result is a line above the row and a heavier line below it, framing the
            ' total.
            .BorderSettingsTop.changeIfExists = False
            .BorderSettingsTop.addItem = True   ' Set to True to enable border feature
            .BorderSettingsTop.change = True    ' Set to True to apply change
            .BorderSettingsTop.ColorBool = True
            .BorderSettingsTop.StyleBool = True
            .BorderSettingsBottom.change = True ' Set to True to apply change
            .BorderSettingsBottom.changeIfExists = False
            .BorderSettingsBottom.addItem = True ' Set to True to enable border feature
            .BorderSettingsBottom.ColorBool = True
            .BorderSettingsBottom.StyleBool = True
            .BorderSettingsLeft.changeIfExists = False
            .BorderSettingsLeft.addItem = False ' Set to True to enable border feature
            .BorderSettingsLeft.ColorBool = False
            .BorderSettingsLeft.StyleBool = False
            .BorderSettingsRight.changeIfExists = False
            .BorderSettingsRight.addItem = False ' Set to True to enable border feature
            .BorderSettingsRight.ColorBool = False
            .BorderSettingsRight.StyleBool = False

            ' All three fill value flags are False and addItem is False, so none of the fill
            ' colours or the pattern further down are applied by this format.
            .FillSettings.addItem = False
            .FillSettings.changeIfExists = True
            .FillSettings.ColorBool = False
            .FillSettings.PatternColorBool = False
            .FillSettings.PatternStyleBool = False

            ' None of the row, column, outline or step flags are raised. The row height of 10, the
            ' width of 8.43 and the zero steps further down are therefore stored but not applied.
            .OtherSettings.rowHeightBool = False
            .OtherSettings.colwidthBool = False
            .OtherSettings.rowoutlinelevelBool = False
            .OtherSettings.colOutlineLevelBool = False
            .OtherSettings.changeRowBool = False
            .OtherSettings.changeColBool = False
            .OtherSettings.changeIndBool = False

            ' Settings to apply
            .NumberFormat = "General"
            ' Values whose flags are False are still filled in and stored, but they are ignored
            ' when the format is applied. For example, Horizontal "General" has no effect because
            ' HorizontalBool is False. FontBold True is the one font value that takes effect.
            .AlignSettings.Horizontal = "General"
            .AlignSettings.Vertical = "Bottom"
            .AlignSettings.WrapText = False
            .AlignSettings.ShrinkToFit = False
            .AlignSettings.Indent = 0
            .AlignSettings.OrientationDegrees = 0
            .AlignSettings.OrientationVertical = False
            .FontSettings.FontName = "Arial"
            .FontSettings.FontSize = 10
            .FontSettings.FontBold = True
            .FontSettings.FontItalic = False
            .FontSettings.FontUnderline = "None"
            .FontSettings.FontColor.R = 0
            .FontSettings.FontColor.G = 0
            .FontSettings.FontColor.B = 0
            .FontSettings.FontEffects = "None"

            ' Worked case: the top border has ColorBool and StyleBool True, so black (0,0,0) in
            ' style Solid is drawn above the row. The bottom border below uses Medium in the same
            ' black, which makes it the thicker of the two lines.
            .BorderSettingsTop.Color.R = 0
            .BorderSettingsTop.Color.G = 0
            .BorderSettingsTop.Color.B = 0
            .BorderSettingsTop.Style = "Solid"

            .BorderSettingsBottom.Color.R = 0
            .BorderSettingsBottom.Color.G = 0
            .BorderSettingsBottom.Color.B = 0
            .BorderSettingsBottom.Style = "Medium"

            ' The side borders carry style None, but their addItem, ColorBool and StyleBool flags
            ' are False. Any borders already on the left or right are therefore left untouched
            ' rather than removed.
            .BorderSettingsLeft.Color.R = 0
            .BorderSettingsLeft.Color.G = 0
            .BorderSettingsLeft.Color.B = 0
            .BorderSettingsLeft.Style = "None"

            .BorderSettingsRight.Color.R = 0
            .BorderSettingsRight.Color.G = 0
            .BorderSettingsRight.Color.B = 0
            .BorderSettingsRight.Style = "None"

            .FillSettings.FillColor.R = 0
            .FillSettings.FillColor.G = 0
            .FillSettings.FillColor.B = 0

            .FillSettings.FillPatternColor.R = 0
            .FillSettings.FillPatternColor.G = 0
            .FillSettings.FillPatternColor.B = 0

            .FillSettings.FillPattern = "None"

            ' Outline levels of 1 and step values of 0 are neutral placeholders. Their flags are
            ' off, so applying a total row changes no grouping and no indent.
            .OtherSettings.rowoutlinelevel = 1
            .OtherSettings.colOutlineLevel = 1

            .OtherSettings.rowHeight = 10
            .OtherSettings.colwidth = 8.43

            .OtherSettings.changeRow = 0
            .OtherSettings.changeCol = 0
            .OtherSettings.changeInd = 0

        End With

        ' Called only after the With block so it sees the final flag values. The same call ends
        ' every factory in this module, so a new factory should keep this order.
        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_Total = newFormat

    End Function
    ''' <summary>
    ''' Same full layout as DefaultFormat_Total, except for the borders. Only the top border is
    ''' enabled, in grey, and the bottom border is off, so a subtotal row reads lighter than a total
    ''' row.
    ''' </summary>
    Public Function DefaultFormat_Subtotal() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Subtotal Row"
            }

        newFormat = i
        With newFormat
            .NumberFormatBool = False        ' Set to True to enable custom NumberFormat
            .AlignSettings.HorizontalBool = False
            .AlignSettings.IndentBool = False
            .AlignSettings.VerticalBool = False
            .AlignSettings.WrapTextBool = False
            .AlignSettings.ShrinkToFitBool = False
            .AlignSettings.OrientationDegreesBool = False
            .AlignSettings.OrientationVerticalBool = False
            .FontSettings.FontNameBool = False
            ' As in the total row, bold is the only font property this format applies.
            .FontSettings.FontBoldBool = True
            .FontSettings.FontItalicBool = False
            .FontSettings.FontUnderlineBool = False
            .FontSettings.FontSizeBool = False
            .FontSettings.FontColorBool = False
            .FontSettings.FontEffectsBool = False

            ' The top border is the only border switched on. The bottom border has addItem False
            ' here, unlike the total row, so whatever line sits under a subtotal stays as it is.
            .BorderSettingsTop.change = True ' Set to True to apply change
            .BorderSettingsTop.changeIfExists = False
            .BorderSettingsTop.addItem = True   ' Set to True to enable border feature
            .BorderSettingsTop.ColorBool = True
            .BorderSettingsTop.StyleBool = True
            .BorderSettingsBottom.changeIfExists = False
            .BorderSettingsBottom.addItem = False ' Set to True to enable border feature
            .BorderSettingsBottom.ColorBool = False
            .BorderSettingsBottom.StyleBool = False
            .BorderSettingsLeft.changeIfExists = False
            .BorderSettingsLeft.addItem = False ' Set to True to enable border feature
            .BorderSettingsLeft.ColorBool = False
            .BorderSettingsLeft.StyleBool = False
            .BorderSettingsRight.changeIfExists = False
            .BorderSettingsRight.addItem = False ' Set to True to enable border feature
            .BorderSettingsRight.ColorBool = False
            .BorderSettingsRight.StyleBool = False

            ' Fill is left alone for the same reason as in the total row: addItem and all three
            ' fill value flags are False.
            .FillSettings.addItem = False
            .FillSettings.changeIfExists = True
            .FillSettings.ColorBool = False
            .FillSettings.PatternColorBool = False
            .FillSettings.PatternStyleBool = False

            .OtherSettings.rowHeightBool = False
            .OtherSettings.colwidthBool = False
            .OtherSettings.rowoutlinelevelBool = False
            .OtherSettings.colOutlineLevelBool = False
            .OtherSettings.changeRowBool = False
            .OtherSettings.changeColBool = False
            .OtherSettings.changeIndBool = False

            ' Settings to apply
            .NumberFormat = "General"
            .AlignSettings.Horizontal = "General"
            .AlignSettings.Vertical = "Bottom"
            .AlignSettings.WrapText = False
            .AlignSettings.ShrinkToFit = False
            .AlignSettings.Indent = 0
            .AlignSettings.OrientationDegrees = 0
            .AlignSettings.OrientationVertical = False
            .FontSettings.FontName = "Arial"
            .FontSettings.FontSize = 10
            .FontSettings.FontBold = True
            .FontSettings.FontItalic = False
            .FontSettings.FontUnderline = "None"
            .FontSettings.FontColor.R = 0
            .FontSettings.FontColor.G = 0
            .FontSettings.FontColor.B = 0
            .FontSettings.FontEffects = "None"

            ' The top border colour is a mid grey with 150 on each RGB channel, compared with
            ' black for the total row. Style Solid matches the total row's top line.
            .BorderSettingsTop.Color.R = "150"
            .BorderSettingsTop.Color.G = "150"
            .BorderSettingsTop.Color.B = "150"
            .BorderSettingsTop.Style = "Solid"

            ' The bottom and side border values below are placeholders, because their flags above
            ' are off.
            .BorderSettingsBottom.Color.R = 0
            .BorderSettingsBottom.Color.G = 0
            .BorderSettingsBottom.Color.B = 0
            .BorderSettingsBottom.Style = "None"

            .BorderSettingsLeft.Color.R = 0
            .BorderSettingsLeft.Color.G = 0
            .BorderSettingsLeft.Color.B = 0
            .BorderSettingsLeft.Style = "None"

            .BorderSettingsRight.Color.R = 0
            .BorderSettingsRight.Color.G = 0
            .BorderSettingsRight.Color.B = 0
            .BorderSettingsRight.Style = "None"

            .FillSettings.FillColor.R = 0
            .FillSettings.FillColor.G = 0
            .FillSettings.FillColor.B = 0

            .FillSettings.FillPatternColor.R = 0
            .FillSettings.FillPatternColor.G = 0
            .FillSettings.FillPatternColor.B = 0

            .FillSettings.FillPattern = "None"

            .OtherSettings.rowoutlinelevel = 1
            .OtherSettings.colOutlineLevel = 1

            ' Row height and width repeat the total row's unapplied placeholders. Raising
            ' rowHeightBool or colwidthBool above would start applying them.
            .OtherSettings.rowHeight = 10
            .OtherSettings.colwidth = 8.43

            .OtherSettings.changeRow = 0
            .OtherSettings.changeCol = 0
            .OtherSettings.changeInd = 0

        End With

        ' Final flag pass on the completed object, in the same position as in every other factory.
        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_Subtotal = newFormat

    End Function
    ''' <summary>
    ''' Short form that relies on CustomFormat's defaults for everything except the bottom border.
    ''' The result is a solid grey (150,150,150) line under the cells, the same grey as the
    ''' subtotal's top border, while the name "Subtotal Lines" is what users see.
    ''' </summary>
    Public Function DefaultFormat_HiddenSubtotal() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Subtotal Lines"
            }

        newFormat = i
        With newFormat

            ' change, addItem, ColorBool and StyleBool are all raised, the same four border flags
            ' the total row uses for its borders, so both colour and style are written.
            .BorderSettingsBottom.change = True
            .BorderSettingsBottom.changeIfExists = False
            .BorderSettingsBottom.addItem = True
            .BorderSettingsBottom.ColorBool = True
            .BorderSettingsBottom.StyleBool = True

            .BorderSettingsBottom.Color.R = 150
            .BorderSettingsBottom.Color.G = 150
            .BorderSettingsBottom.Color.B = 150
            .BorderSettingsBottom.Style = "Solid"

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_HiddenSubtotal = newFormat

    End Function
    ''' <summary>
    ''' Changes the number format only. Every other property keeps CustomFormat's default.
    ''' </summary>
    Public Function DefaultFormat_NumberFormat() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Number Without Decimals"
            }

        newFormat = i
        With newFormat
            ' The value below is an Excel format with four sections (positive; negative; zero;
            ' text). 1234.5 shows as "1,235 " with a trailing pad the width of ")" so it lines up
            ' with negatives. -1234.5 shows as "(1,235)", 0 shows as " - ", and text is padded the
            ' same way.
            .NumberFormatBool = True        ' Set to True to enable custom NumberFormat

            ' Settings to apply
            .NumberFormat = "#,##0_);(#,##0);"" - ""_);@_)"

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_NumberFormat = newFormat

    End Function
    Public Function DefaultFormat_NumberFormatDecimals() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Number"
            }

        newFormat = i
        With newFormat
            ' The same four sections with one decimal place. 1234.56 shows as "1,234.6 ", -0.04
            ' shows as "(0.0)" because it is still negative, and an exact 0 shows as " - ".
            .NumberFormatBool = True        ' Set to True to enable custom NumberFormat

            ' Settings to apply
            .NumberFormat = "#,##0.0_);(#,##0.0);"" - ""_);@_)"

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_NumberFormatDecimals = newFormat

    End Function
    Public Function DefaultFormat_PercentageFormat() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Percentage Without Decimals"
            }

        newFormat = i
        With newFormat

            ' Three-section percentage format (positive; negative; zero). Excel multiplies by 100,
            ' so 0.125 shows as "13% " with a trailing space. -0.5 shows as "(50)%" with the
            ' percent sign after the bracket, and 0 shows as " - ".
            .NumberFormatBool = True        ' Set to True to enable custom NumberFormat

            ' Settings to apply
            .NumberFormat = "#,##0% ;(#,##0)%; - "

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_PercentageFormat = newFormat

    End Function
    Public Function DefaultFormat_PercentageFormatDecimals() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Percentage"
            }

        newFormat = i
        With newFormat

            ' One-decimal version of the percentage format. 0.125 shows as "12.5% ", -0.5 shows as
            ' "(50.0)%", and 0 shows as " - ".
            .NumberFormatBool = True        ' Set to True to enable custom NumberFormat

            ' Settings to apply
            .NumberFormat = "#,##0.0% ;(#,##0.0)%; - "

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_PercentageFormatDecimals = newFormat

    End Function
    Public Function DefaultFormat_Title() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Table Title"
            }

        newFormat = i
        With newFormat
            ' Four flags are raised: number format, horizontal alignment, bold and font size. The
            ' result is left-aligned, bold, 12-point text with the number format reset to General.
            .NumberFormatBool = True        ' Set to True to enable custom NumberFormat
            .NumberFormat = "General"
            .AlignSettings.HorizontalBool = True
            .FontSettings.FontBoldBool = True
            .FontSettings.FontSizeBool = True

            ' Row height has its own flag like any cell property. 15.5 is taller than the 12.5
            ' standard row height used for new sheets, which suits the larger 12-point font.
            .OtherSettings.rowHeight = 15.5
            .OtherSettings.rowHeightBool = True

            .AlignSettings.Horizontal = "Left"
            .FontSettings.FontSize = 12
            .FontSettings.FontBold = True

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_Title = newFormat

    End Function
    Public Function DefaultFormat_AddHierarchy() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Add Hierarchy Level"
            }

        newFormat = i
        With newFormat

            ' Both step values are +1 and both of their flags are raised. Nothing else is set, so
            ' this format changes only the step settings and no visible styling.
            .OtherSettings.changeInd = 1
            .OtherSettings.changeIndBool = True
            .OtherSettings.changeRowBool = True
            .OtherSettings.changeRow = 1  'move row also to the group above

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_AddHierarchy = newFormat

    End Function
    Public Function DefaultFormat_RemoveHierarchy() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Remove Hierarchy Level"
            }

        newFormat = i
        With newFormat

            ' Mirror of DefaultFormat_AddHierarchy: the same two flags are raised, and both steps
            ' are negated from +1 to -1.
            .OtherSettings.changeInd = -1
            .OtherSettings.changeIndBool = True
            .OtherSettings.changeRowBool = True
            .OtherSettings.changeRow = -1   'move row also to the group above

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_RemoveHierarchy = newFormat

    End Function
    ''' <summary>
    ''' The header and KPI header formats share their flags and alignment. They differ in two
    ''' places: this format writes its own NumberFormat value and a Solid bottom border, while the
    ''' KPI version uses General and a Dash border.
    ''' </summary>
    Public Function DefaultFormat_Header() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Header Row"
            }

        newFormat = i
        With newFormat
            .NumberFormatBool = True        ' Set to True to enable custom NumberFormat
            .AlignSettings.HorizontalBool = True
            .FontSettings.FontBoldBool = True

            ' Only the bottom border is enabled, in black and Solid, so the header row is
            ' underlined. The top and side borders keep CustomFormat's defaults.
            .BorderSettingsBottom.change = True
            .BorderSettingsBottom.changeIfExists = False
            .BorderSettingsBottom.addItem = True
            .BorderSettingsBottom.ColorBool = True
            .BorderSettingsBottom.StyleBool = True

            ' Settings to apply
            .NumberFormat = ""
            .AlignSettings.Horizontal = "General"
            .AlignSettings.Vertical = "Bottom"
            .FontSettings.FontBold = True

            .BorderSettingsBottom.Color.R = 0
            .BorderSettingsBottom.Color.G = 0
            .BorderSettingsBottom.Color.B = 0
            .BorderSettingsBottom.Style = "Solid"

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_Header = newFormat

    End Function
    Public Function DefaultFormat_KPIs() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "KPI Header Row"
            }

        newFormat = i
        With newFormat
            .NumberFormatBool = True        ' Set to True to enable custom NumberFormat
            .AlignSettings.HorizontalBool = True
            .FontSettings.FontBoldBool = True

            ' Same bottom-border flags as DefaultFormat_Header. Only the style value further down
            ' differs.
            .BorderSettingsBottom.change = True
            .BorderSettingsBottom.changeIfExists = False
            .BorderSettingsBottom.addItem = True
            .BorderSettingsBottom.ColorBool = True
            .BorderSettingsBottom.StyleBool = True

            ' Settings to apply
            .NumberFormat = "General"
            .AlignSettings.Horizontal = "General"
            .AlignSettings.Vertical = "Bottom"
            .FontSettings.FontBold = True

            .BorderSettingsBottom.Color.R = 0
            .BorderSettingsBottom.Color.G = 0
            .BorderSettingsBottom.Color.B = 0
            ' Dash makes a KPI header's underline distinct from the solid line of
            ' DefaultFormat_Header.
            .BorderSettingsBottom.Style = "Dash"

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_KPIs = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat1() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
                .customFormatName = "Standard Row Height"
        }

        newFormat = i
        With newFormat

            ' 12.5 is the same row height DefaultFormat_NewSheet_AllCells applies to a new sheet,
            ' so this format returns a row to that standard height.
            .OtherSettings.rowHeight = 12.5
            .OtherSettings.rowHeightBool = True

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat1 = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat3() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
                .customFormatName = "Align Right"
        }

        newFormat = i
        With newFormat
            ' Only the horizontal alignment flag and value are set. DefaultFormat_CustomFormat4 is
            ' identical except that it uses Left.
            .AlignSettings.HorizontalBool = True
            .AlignSettings.Horizontal = "Right"
        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat3 = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat4() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
                .customFormatName = "Align Left"
        }

        newFormat = i
        With newFormat
            .AlignSettings.HorizontalBool = True
            .AlignSettings.Horizontal = "Left"
        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat4 = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat5() As CustomFormat
        Dim newFormat As CustomFormat

        Dim i As New CustomFormat With {
                .customFormatName = "Fill for Helper Cells"
        }

        newFormat = i
        With newFormat

            ' Fill in RGB 192,230,245, with the change, addItem and ColorBool flags on. No pattern
            ' flags are set here, unlike DefaultFormat_Highlight, so the pattern keeps
            ' CustomFormat's default.
            .FillSettings.change = True
            .FillSettings.addItem = True
            .FillSettings.ColorBool = True
            .FillSettings.FillColor.R = 192
            .FillSettings.FillColor.G = 230
            .FillSettings.FillColor.B = 245

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat5 = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat6() As CustomFormat
        Dim newFormat As CustomFormat

        Dim i As New CustomFormat With {
                .customFormatName = "Additional Format 1"
        }

        newFormat = i
        With newFormat

            ' CustomFormat6 to CustomFormat11 are copies of the helper-cell fill that differ only
            ' in their display names. Each call returns a separate object, so restyling one does
            ' not change the others.
            .FillSettings.change = True
            .FillSettings.addItem = True
            .FillSettings.ColorBool = True
            .FillSettings.FillColor.R = 192
            .FillSettings.FillColor.G = 230
            .FillSettings.FillColor.B = 245

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat6 = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat7() As CustomFormat
        Dim newFormat As CustomFormat

        Dim i As New CustomFormat With {
                .customFormatName = "Additional Format 2"
        }

        newFormat = i
        With newFormat

            ' Same fill as the helper-cell format, under the name "Additional Format 2".
            .FillSettings.change = True
            .FillSettings.addItem = True
            .FillSettings.ColorBool = True
            .FillSettings.FillColor.R = 192
            .FillSettings.FillColor.G = 230
            .FillSettings.FillColor.B = 245

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat7 = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat8() As CustomFormat
        Dim newFormat As CustomFormat

        Dim i As New CustomFormat With {
                .customFormatName = "Additional Format 3"
        }

        newFormat = i
        With newFormat

            ' Same fill again, under "Additional Format 3".
            .FillSettings.change = True
            .FillSettings.addItem = True
            .FillSettings.ColorBool = True
            .FillSettings.FillColor.R = 192
            .FillSettings.FillColor.G = 230
            .FillSettings.FillColor.B = 245

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat8 = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat9() As CustomFormat
        Dim newFormat As CustomFormat

        Dim i As New CustomFormat With {
                .customFormatName = "Additional Format 4"
        }

        newFormat = i
        With newFormat

            ' Same fill again, under "Additional Format 4".
            .FillSettings.change = True
            .FillSettings.addItem = True
            .FillSettings.ColorBool = True
            .FillSettings.FillColor.R = 192
            .FillSettings.FillColor.G = 230
            .FillSettings.FillColor.B = 245

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat9 = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat10() As CustomFormat
        Dim newFormat As CustomFormat

        Dim i As New CustomFormat With {
                .customFormatName = "Additional Format 5"
        }

        newFormat = i
        With newFormat

            ' Same fill again, under "Additional Format 5".
            .FillSettings.change = True
            .FillSettings.addItem = True
            .FillSettings.ColorBool = True
            .FillSettings.FillColor.R = 192
            .FillSettings.FillColor.G = 230
            .FillSettings.FillColor.B = 245

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat10 = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat11() As CustomFormat
        Dim newFormat As CustomFormat

        Dim i As New CustomFormat With {
                .customFormatName = "Additional Format 6"
        }

        newFormat = i
        With newFormat

            ' Same fill again, under "Additional Format 6".
            .FillSettings.change = True
            .FillSettings.addItem = True
            .FillSettings.ColorBool = True
            .FillSettings.FillColor.R = 192
            .FillSettings.FillColor.G = 230
            .FillSettings.FillColor.B = 245

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat11 = newFormat

    End Function
    Public Function DefaultFormat_CustomFormat2() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
                .customFormatName = "Standard Column Width"
        }

        newFormat = i
        With newFormat
            ' Width 8.43 matches DefaultFormat_NewSheet_AllCells, so this format resets a column
            ' to the new-sheet standard width. Only the width flag is raised.
            .OtherSettings.colwidth = 8.43
            .OtherSettings.colwidthBool = True
        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_CustomFormat2 = newFormat

    End Function
    Public Function DefaultFormat_Highlight() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Highlight"
        }

        newFormat = i
        With newFormat
            ' Solid fill in RGB 217,217,217. The pattern style flag is on so the pattern becomes
            ' "Solid", and the pattern colour flag is off so any existing pattern colour is kept.
            .FillSettings.addItem = True
            .FillSettings.changeIfExists = False
            .FillSettings.change = True
            .FillSettings.ColorBool = True
            .FillSettings.PatternColorBool = False
            .FillSettings.PatternStyleBool = True

            .FillSettings.FillColor.R = 217
            .FillSettings.FillColor.G = 217
            .FillSettings.FillColor.B = 217

            .FillSettings.FillPattern = "Solid"
        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_Highlight = newFormat

    End Function
    Public Function DefaultFormat_Forecast() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Fill"
        }

        newFormat = i
        With newFormat
            ' Same fill layout as DefaultFormat_Highlight, with colour RGB 251,226,213. The
            ' display name shown to users is "Fill".
            .FillSettings.addItem = True
            .FillSettings.changeIfExists = False
            .FillSettings.change = True
            .FillSettings.ColorBool = True
            .FillSettings.PatternColorBool = False
            .FillSettings.PatternStyleBool = True

            .FillSettings.FillColor.R = 251
            .FillSettings.FillColor.G = 226
            .FillSettings.FillColor.B = 213

            .FillSettings.FillPattern = "Solid"
        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_Forecast = newFormat

    End Function
    Public Function DefaultFormat_Yellow() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Yellow"
        }


        newFormat = i
        With newFormat
            ' Same fill layout as DefaultFormat_Highlight, with pure yellow, RGB 255,255,0.
            .FillSettings.addItem = True
            .FillSettings.changeIfExists = False
            .FillSettings.change = True
            .FillSettings.ColorBool = True
            .FillSettings.PatternColorBool = False
            .FillSettings.PatternStyleBool = True

            .FillSettings.FillColor.R = 255
            .FillSettings.FillColor.G = 255
            .FillSettings.FillColor.B = 0

            .FillSettings.FillPattern = "Solid"
        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_Yellow = newFormat

    End Function
    Public Function DefaultFormat_Green() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Green"
        }

        newFormat = i
        With newFormat
            ' Same fill layout again, with RGB 0,176,80.
            .FillSettings.addItem = True
            .FillSettings.changeIfExists = False
            .FillSettings.change = True
            .FillSettings.ColorBool = True
            .FillSettings.PatternColorBool = False
            .FillSettings.PatternStyleBool = True

            .FillSettings.FillColor.R = 0
            .FillSettings.FillColor.G = 176
            .FillSettings.FillColor.B = 80

            .FillSettings.FillPattern = "Solid"
        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_Green = newFormat

    End Function


End Module
