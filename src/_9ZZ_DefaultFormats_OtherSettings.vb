''' <summary>
''' Builds the formats applied when setting up a new sheet, plus the default symbol list.
''' DefaultFormat_NewSheet_AllCells, named "Entire sheet", sets the base number format, black Arial
''' 10 text, middle vertical alignment, width 8.43 and row height 12.5.
''' DefaultFormat_NewSheet_FirstColumn narrows column A. DefaultFormat_PopulateSymbols returns a new
''' list of symbol strings.
''' </summary>
Module _9ZZ_DefaultFormats_OtherSettings

    Public Function DefaultFormat_NewSheet_AllCells() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "Entire sheet"
            }

        newFormat = i
        With newFormat
            ' Eight flags are raised, so each value below is applied. The number format is the
            ' same thousands-separated, bracketed-negative format as DefaultFormat_NumberFormat.
            .NumberFormatBool = True        ' Set to True to enable custom NumberFormat
            .AlignSettings.HorizontalBool = True
            .AlignSettings.VerticalBool = True
            .FontSettings.FontSizeBool = True
            .FontSettings.FontNameBool = True
            .FontSettings.FontColorBool = True
            .OtherSettings.colwidthBool = True
            .OtherSettings.rowHeightBool = True

            ' Settings to apply
            .NumberFormat = "#,##0_);(#,##0);"" - ""_);@_)"
            .AlignSettings.Horizontal = "General"
            .FontSettings.FontSize = 10
            .FontSettings.FontName = "Arial"

            .FontSettings.FontColor.R = 0
            .FontSettings.FontColor.G = 0
            .FontSettings.FontColor.B = 0

            .AlignSettings.Vertical = "Middle"

            .OtherSettings.colwidth = 8.43
            .OtherSettings.rowHeight = 12.5

        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_NewSheet_AllCells = newFormat

    End Function
    Public Function DefaultFormat_NewSheet_FirstColumn() As CustomFormat
        Dim newFormat As CustomFormat
        Dim i As New CustomFormat With {
            .customFormatName = "A:A"
            }

        newFormat = i
        With newFormat
            ' Only the width flag is raised here, so 1.3 is applied. The font and alignment values
            ' below are set without raising their flags in this function.
            .OtherSettings.colwidthBool = True

            ' Settings to apply
            .OtherSettings.colwidth = 1.3

            .FontSettings.FontSize = 10
            .FontSettings.FontName = "Arial"

            .FontSettings.FontColor.R = 0
            .FontSettings.FontColor.G = 0
            .FontSettings.FontColor.B = 0

            .AlignSettings.Vertical = "Middle"
        End With

        ZZ_ApplyCellFormats.topHierarchyFlags(newFormat)
        DefaultFormat_NewSheet_FirstColumn = newFormat

    End Function
    Public Function DefaultFormat_PopulateSymbols() As List(Of String)
        ' The order of the Add calls is the order of the returned list, and a new list is built on
        ' every call. The last entry equals the default ifErrorTerm in _9ZZ_CustomSettings.
        Dim listOfSymbols As New List(Of String)
        listOfSymbols.Add("Δ")
        listOfSymbols.Add("Ø")
        listOfSymbols.Add("#")
        listOfSymbols.Add("@")
        listOfSymbols.Add("Σ")
        listOfSymbols.Add("€")
        listOfSymbols.Add("$")
        listOfSymbols.Add("£")
        listOfSymbols.Add("CHF'000")
        listOfSymbols.Add("CHFm")
        listOfSymbols.Add("Source: Management information")
        listOfSymbols.Add("[Open]")
        listOfSymbols.Add("✓")
        listOfSymbols.Add("✗")
        listOfSymbols.Add("n.a.")

        DefaultFormat_PopulateSymbols = listOfSymbols

    End Function

End Module
