' Fills in the hover help for the ribbon's controls. LoadLabels gives each menu and button a short
' ScreenTip title and, for most of them, a longer SuperTip body, in the same section order as the
' ribbon: formats, two toolboxes, clear and delete, PivotTable and chart menus, automation, and
' settings. Multi-paragraph SuperTips are built by joining literal text.
' Z10_Functions_FrontEnd_Messages.TwoLines goes between paragraphs and Environment.NewLine goes
' between lines inside a paragraph, so the shared separator sets paragraph spacing almost
' everywhere. The method reads only four controls' Label values, and every other step writes a
' constant string to a control of this partial class.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Tools.Excel
Imports Syncfusion.Tools.Windows
Imports System.Windows.Forms
Imports Newtonsoft.Json

Partial Public Class Ribbon1
    Inherits RibbonBase
#Region "Methods"

    ''' <summary>
    ''' Every tooltip is set in one straight run of property assignments with no branching, so each
    ''' call writes the same text and calling it twice changes nothing. Each line touches a
    ''' different control, so the order of lines only matters for the four controls that copy their
    ''' own Label. Those pick up whatever label is current when their line runs.
    ''' </summary>
    Private Sub LoadLabels()

        '1. Formats
        Menu1.ScreenTip = "Formats"
        ' Two paragraphs joined by the shared separator: what the menu is, then a Quick Access
        ' Toolbar tip. Menu2 and Menu3 use that same tip sentence as their whole SuperTip, so a
        ' wording change has to be made in all three places.
        Menu1.SuperTip = "A set of formatting shortcuts that you can customize under Settings > Formats." + Z10_Functions_FrontEnd_Messages.TwoLines + "Tip: For quicker access, consider adding this menu to Excel's Quick Access Toolbar."

        ' Each format button follows one template: the ScreenTip is the format's name, and the
        ' SuperTip is "Apply '<name>' format to the selection." The quoted name repeats the
        ' ScreenTip, so renaming a format means editing both strings of the pair.
        TotalFormatButton.ScreenTip = "Total Row"
        TotalFormatButton.SuperTip = "Apply 'Total Row' format to the selection."

        SubtotalFormatButton.ScreenTip = "Subtotal Row"
        SubtotalFormatButton.SuperTip = "Apply 'Subtotal Row' format to the selection."

        HiddenSubtotalButton.ScreenTip = "Subtotal Line"
        HiddenSubtotalButton.SuperTip = "Apply 'Subtotal Line' format to the selection."

        PercentNoDecFormatButton.ScreenTip = "Percentage w/o Decimals"
        PercentNoDecFormatButton.SuperTip = "Apply 'Percentage w/o Decimals' format to the selection."

        NumberNoDecFormatButton.ScreenTip = "Number w/o Decimals"
        NumberNoDecFormatButton.SuperTip = "Apply 'Number w/o Decimals' format to the selection."

        NumberFormatButton.ScreenTip = "Number"
        NumberFormatButton.SuperTip = "Apply 'Number' format to the selection."

        PercentageFormatButton.ScreenTip = "Percentage"
        PercentageFormatButton.SuperTip = "Apply 'Percentage' format to the selection."

        TableTitleButton.ScreenTip = "Table Title"
        TableTitleButton.SuperTip = "Apply 'Table Title' format to the selection."

        tableHeaderFormatButton.ScreenTip = "Table Header Row"
        tableHeaderFormatButton.SuperTip = "Apply 'Table Header Row' format to the selection."

        ' Button24 is the control that carries the 'KPI Header Row' tips. The generic control name
        ' gives no hint of this, so this pair of lines is where that control is tied to its help
        ' text.
        Button24.ScreenTip = "KPI Header Row"
        Button24.SuperTip = "Apply 'KPI Header Row' format to the selection."

        ' The five custom-format buttons get the fixed titles 'Format 1' to 'Format 5'. A second
        ' paragraph tells the user that the name and properties can be changed under Settings >
        ' Formats. This method writes only these literal titles and reads no custom name.
        CustomFormat1Button.ScreenTip = "Format 1"
        CustomFormat1Button.SuperTip = "Apply 'Format 1' format to the selection." + Z10_Functions_FrontEnd_Messages.TwoLines + "Change name and customize properties in Settings > Formats."

        CustomFormat2Button.ScreenTip = "Format 2"
        CustomFormat2Button.SuperTip = "Apply 'Format 2' format to the selection." + Z10_Functions_FrontEnd_Messages.TwoLines + "Change name and customize properties in Settings > Formats."

        CustomFormat3Button.ScreenTip = "Format 3"
        CustomFormat3Button.SuperTip = "Apply 'Format 3' format to the selection." + Z10_Functions_FrontEnd_Messages.TwoLines + "Change name and customize properties in Settings > Formats."

        CustomFormat4Button.ScreenTip = "Format 4"
        CustomFormat4Button.SuperTip = "Apply 'Format 4' format to the selection." + Z10_Functions_FrontEnd_Messages.TwoLines + "Change name and customize properties in Settings > Formats."

        CustomFormat5Button.ScreenTip = "Format 5"
        CustomFormat5Button.SuperTip = "Apply 'Format 5' format to the selection." + Z10_Functions_FrontEnd_Messages.TwoLines + "Change name and customize properties in Settings > Formats."

        HighlightButton.ScreenTip = "Highlight"
        HighlightButton.SuperTip = "Apply 'Highlight' format to the selection."

        ' The ScreenTip here is 'Fill', so the title users see differs from the control's name.
        ' The SuperTip quotes 'Fill' to match the title.
        Highlight2Button.ScreenTip = "Fill"
        Highlight2Button.SuperTip = "Apply 'Fill' format to the selection."

        YellowButton.ScreenTip = "Yellow"
        YellowButton.SuperTip = "Apply 'Yellow' format to the selection."

        GreenButton.ScreenTip = "Green"
        GreenButton.SuperTip = "Apply 'Green' format to the selection."

        ' Adding and removing a hierarchy level reuse the same "Apply '<name>' format" wording as
        ' the plain formats. This keeps them in line with the rest of the Formats menu that the
        ' SUM/SUBTOTAL tip below refers users to.
        AddHierarchyLevelButton.ScreenTip = "Add Hierarchy Level"
        AddHierarchyLevelButton.SuperTip = "Apply 'Add Hierarchy Level' format to the selection."

        RemoveHierarchyLevelButton.ScreenTip = "Remove Hierarchy Level"
        RemoveHierarchyLevelButton.SuperTip = "Apply 'Remove Hierarchy Level' format to the selection."

        ' Button16 holds the 'Check' format. Its second paragraph says the format cannot be
        ' customized, which sets it apart from the five custom formats above that point to
        ' Settings > Formats.
        Button16.ScreenTip = "Check"
        Button16.SuperTip = "Apply 'Check' format to the selection." + Z10_Functions_FrontEnd_Messages.TwoLines + "This format cannot be customized."

        '2. Toolbox 1
        Menu2.ScreenTip = "Toolbox 1"
        ' Unlike Menu1, this menu's SuperTip is only the Quick Access Toolbar tip, with no
        ' description paragraph before it.
        Menu2.SuperTip = "Tip: For quicker access, consider adding this menu to Excel's Quick Access Toolbar."

        AddCAGRButton.ScreenTip = "Add CAGR"
        ' The text is laid out as headed blocks. For example, the result reads: intro sentence,
        ' separator, "Two (non-contiguous) cells:", a newline, "First cell = start value", a
        ' newline, "Second cell = end value", separator, then the "Single range:" block with its
        ' two lines. Keep the NewLine inside a block and TwoLines between blocks so the two input
        ' options stay visually apart.
        AddCAGRButton.SuperTip = "Add a CAGR formula based on a two input options:" + Z10_Functions_FrontEnd_Messages.TwoLines +
                                 "Two (non-contiguous) cells:" + Environment.NewLine + "First cell = start value" + Environment.NewLine + "Second cell = end value" + Z10_Functions_FrontEnd_Messages.TwoLines +
                                 "Single range:" + Environment.NewLine + "First column = start values" + Environment.NewLine + "Last column = end values"

        AddDiffColumnsButton.ScreenTip = "Add Difference"
        ' Four paragraphs: the summary, the single-range case, the multiple-range case, and a note
        ' on direction. Each case heading is followed by Environment.NewLine so its explanation
        ' sits on the next line, not in a new paragraph.
        AddDiffColumnsButton.SuperTip = "Add a difference calculation by subtracting one range from another." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                        "Single range:" + Environment.NewLine + "Differences are calculated between each column in the selection." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                        "Multiple ranges:" + Environment.NewLine + "Differences are calculated between the selected ranges (e.g. first column of first range and first column of second range)." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                        "Note: For outputs above or below the input range, differences are calculated between rows - otherwise between columns."

        AddPercentTotalButton.ScreenTip = "Add Percentage Of Total"
        ' Two paragraphs: what the formula divides by, then a usage tip with concrete cases such
        ' as top-10 clients and revenue-based KPIs.
        AddPercentTotalButton.SuperTip = "Add percentage formulas by dividing a selected range of cells by a specified row." + Z10_Functions_FrontEnd_Messages.TwoLines + "Tip: Use to calculate the percentage distribution for a top 10 client or 'as a percentage of revenue KPIs'."

        MultiplyButton.ScreenTip = "Multiply by"
        ' Multiply and Divide have single-sentence SuperTips with no separator, because each has
        ' only one thing to say.
        MultiplyButton.SuperTip = "Multiply each selected cell by a specified value."

        DivideButton.ScreenTip = "Divide by"
        DivideButton.SuperTip = "Divide each selected cell by a specified value."

        AddIfErrorButton.ScreenTip = "Add IFERROR to Formula"
        ' The second paragraph points to Settings > Functional Settings for the error output.
        ' Menu14 further down points to the same settings page for symbols.
        AddIfErrorButton.SuperTip = "Wrap the formula in each selected cell with an IFERROR function." + Z10_Functions_FrontEnd_Messages.TwoLines + "Customize the error output via Settings > Functional Settings."

        removeIfErrorButton.ScreenTip = "Remove IFERROR from Formula"
        removeIfErrorButton.SuperTip = "Remove IFERROR function from the formula in each selected cell."

        ' Fix and Unfix form a mirrored pair. Each has a second paragraph explaining absolute or
        ' relative references, so the two texts should be kept parallel when edited.
        fixFormulasButton.ScreenTip = "Fix Formula References"
        fixFormulasButton.SuperTip = "Change the formula references of each selected cell to absolute." + Z10_Functions_FrontEnd_Messages.TwoLines + "Absolute references do not change when the formula is copied across cells."

        unfixFormulasButton.ScreenTip = "Unfix Formula References"
        unfixFormulasButton.SuperTip = "Change the formula references of each selected cell to relative." + Z10_Functions_FrontEnd_Messages.TwoLines + "Relative references change when the formula is copied across cells."

        CopyExactFormulaButton.ScreenTip = "Copy Exact Formula"
        ' The second paragraph explains why the copy exists: it lets the user paste the formula
        ' with its references unchanged.
        CopyExactFormulaButton.SuperTip = "Copy the exact formula of each selected cell to the clipboard." + Z10_Functions_FrontEnd_Messages.TwoLines + "You can then paste (Ctrl+V) the original formula without Excel altering the cell references."

        FillWithZerosButton.ScreenTip = "Fill Empty Cells with Zero"
        FillWithZerosButton.SuperTip = "Fill each selected empty or blank cell with zero."

        ' Menu7 is the AutoFill submenu, and the four fill buttons below describe each direction.
        ' Each control's name gives the side where filling starts, while its ScreenTip names the
        ' direction of movement. For example, fillBottomToTop is titled 'Fill Up'.
        Menu7.ScreenTip = "AutoFill Cells"
        Menu7.SuperTip = "Fill options to populate empty cells with non-empty cells from different directions."

        fillBottomToTop.ScreenTip = "Fill Up"
        fillBottomToTop.SuperTip = "Starting from the bottom and moving upwards, non-empty cells will be used to populate empty cells."

        fillTopToBottom.ScreenTip = "Fill Down"
        fillTopToBottom.SuperTip = "Starting from the top and moving downwards, non-empty cells will be used to populate empty cells."

        fillLeftToRightButton.ScreenTip = "Fill Right"
        fillLeftToRightButton.SuperTip = "Starting from the left and moving rightwards, non-empty cells will be used to populate empty cells."

        fillRightToLeftButton.ScreenTip = "Fill Left"
        fillRightToLeftButton.SuperTip = "Starting from the right and moving leftwards, non-empty cells will be used to populate empty cells."

        '3. Toolbox 2
        Menu3.ScreenTip = "Toolbox 2"
        ' Same tip-only SuperTip as Menu2.
        Menu3.SuperTip = "Tip: For quicker access, consider adding this menu to Excel's Quick Access Toolbar."

        InsertRowsButton.ScreenTip = "Insert Rows"
        ' Written as a single long expression: an intro, then numbered scenarios "1." and "2.",
        ' each with its heading on one line and its explanation on the next, then a closing tip.
        ' The columns text on the next pair of lines mirrors this one word for word except for
        ' rows versus columns, so edits should be made to both.
        InsertRowsButton.SuperTip = "Insert multiple rows based on two scenarios:" + Z10_Functions_FrontEnd_Messages.TwoLines + "1. Single range selection:" + Environment.NewLine + "Count the number of rows in the selection and insert this number after a specified cell." + Z10_Functions_FrontEnd_Messages.TwoLines + "2. Multi-range selection:" + Environment.NewLine + "Insert a specified number of rows after each selection." + Z10_Functions_FrontEnd_Messages.TwoLines + "Tip: You can also use option 1 to count rows and abort before inserting."

        InsertColumnsButton.ScreenTip = "Insert Columns"
        InsertColumnsButton.SuperTip = "Insert multiple columns based on two scenarios:" + Z10_Functions_FrontEnd_Messages.TwoLines + "1. Single range selection:" + Environment.NewLine + "Count the number of columns in the selection and insert this number after a specified cell." + Z10_Functions_FrontEnd_Messages.TwoLines + "2. Multi-range selection:" + Environment.NewLine + "Insert a specified number of columns after each selection." + Z10_Functions_FrontEnd_Messages.TwoLines + "Tip: You can also use option 1 to count columns and abort before inserting."

        HighlightDuplicatesButton.ScreenTip = "Highlight Duplicates"
        ' The SuperTip says this highlights without conditional formatting, which separates it
        ' from Excel's built-in duplicate highlighting.
        HighlightDuplicatesButton.SuperTip = "Check for and highlight duplicate values in the selected cells without applying conditional formatting."

        HighlightDifferencesButton.ScreenTip = "Highlight Differences"
        HighlightDifferencesButton.SuperTip = "Compare two ranges by highlighting items that exist in one but not the other range."

        ' The ScreenTip quotes 'Subtotal Lines' to match the 'Subtotal Line' format name given to
        ' HiddenSubtotalButton in the Formats section.
        AddSubtotalLinesButton.ScreenTip = "Add 'Subtotal Lines' to Row Groups/Outline"
        AddSubtotalLinesButton.SuperTip = "Apply 'Subtotal Line' format to row groups/outline (rows that can be expanded and collapsed)." + Z10_Functions_FrontEnd_Messages.TwoLines + "Tip: Use to create a visual separation between subtotal rows and their detailed rows, which can be hidden."

        RemoveSubtotalLinesButton.ScreenTip = "Remove 'Subtotal Lines' from Row Groups/Outline"
        RemoveSubtotalLinesButton.SuperTip = "Remove all lines/borders from row groups/outline (rows that can be expanded and collapsed)."

        ' This tool and the one below it are inverses. Each has three paragraphs and the same Note
        ' about the shape of the selection, followed by a different FYI telling the user where
        ' Excel sets indentation or row groups.
        OutlineGroupsBasedonIndentButton.ScreenTip = "Apply Row Groups/Outline Based on Indentation"
        OutlineGroupsBasedonIndentButton.SuperTip = "Apply row groups/outline based on each selected cell's indentation level." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                                    "Note: The selection should comprise a single column and multiple rows." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                                    "FYI: You can adjust the indent level in Excel via Home > Alignment."

        IndentBasedonGroupOutlineButton.ScreenTip = "Apply Indentation Based on Row Groups/Outline"
        IndentBasedonGroupOutlineButton.SuperTip = "Apply indent to each selected cell based on the row group/outline level." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                                    "Note: The selection should comprise a single column and multiple rows." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                                    "FYI: You can create row groups in Excel via Data > Outline > Group."

        ' The tip points to Formats > Add Hierarchy Level and Remove Hierarchy Level, which are
        ' the two buttons set up in the Formats section. Renaming those titles means updating this
        ' text too.
        IndentAndOutlineFromSumBUtton.ScreenTip = "Apply Rows Groups & Indent Based on SUM/SUBTOTAL"
        IndentAndOutlineFromSumBUtton.SuperTip = "Apply indentation and row groups/outline to a specified column based on the implied hierarchy structure of the SUM/SUBTOTAL functions within the current selection." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                                    "Tip: Leverage existing SUM or SUBTOTAL functions to automatically group details and graphically distinguish these details by adding indentation. For finetuning, use Formats > Add Hierarchy Level or Remove Hierarchy Level."

        CenterAcrossSelectionButton.ScreenTip = "Center Across Selection"
        ' The tip explains why the tool is useful: a label can span columns without merged cells.
        CenterAcrossSelectionButton.SuperTip = "Center text across selection." + Z10_Functions_FrontEnd_Messages.TwoLines + "Tip: Use to create a label that spans across multiple columns without merging cells - merging cells is best avoided when possible."

        RemoveTrailingAndLeadingButton.ScreenTip = "Trim Text / Remove Leading and Trailing Spaces"
        RemoveTrailingAndLeadingButton.SuperTip = "Remove unwanted spaces from the beginning and end of the text in each selected cell."

        ' Each case-conversion SuperTip ends with the same sample sentence written in the target
        ' case. Button3 below is the title-case entry in this series.
        TransformUpperCaseButton.ScreenTip = "Convert Text to Upper Case"
        TransformUpperCaseButton.SuperTip = "Convert text in each selected cell to upper case." + Z10_Functions_FrontEnd_Messages.TwoLines + "Example: THIS IS A SAMPLE SENTENCE."

        TransformLowerCaseButton.ScreenTip = "Convert Text to Lower Case"
        TransformLowerCaseButton.SuperTip = "Convert text in each selected cell to lower case." + Z10_Functions_FrontEnd_Messages.TwoLines + "Example: this is a sample sentence."

        TransformSentenceCaseButton.ScreenTip = "Convert Text to Sentence Case"
        TransformSentenceCaseButton.SuperTip = "Convert the first letter of the first word in each selected cell to upper case." + Z10_Functions_FrontEnd_Messages.TwoLines + "Example: This is a sample sentence."

        Button3.ScreenTip = "Convert Text to Title Case"
        Button3.SuperTip = "Convert the first letter of every word in each selected cell to upper case." + Z10_Functions_FrontEnd_Messages.TwoLines + "Example: This Is A Sample Sentence."

        SwapRangesButton.ScreenTip = "Swap Formulas Between Two Ranges"
        ' The second paragraph stresses that no temporary storage is needed, which is the point of
        ' the swap tool.
        SwapRangesButton.SuperTip = "Swap formulas between two cells or ranges. Formulas will not be changed." + Z10_Functions_FrontEnd_Messages.TwoLines + "Tip: Use to quickly switch contents between two cells without the need for temporary storage."

        AddTextToFormulaButton.ScreenTip = "Add Text to Formula or Value"
        ' Three paragraphs: the summary, then Tip 1 and Tip 2, each a worked use. Tip 2's example
        ' appends '*D2' so that each selected formula is multiplied by the FX rate held in D2.
        AddTextToFormulaButton.SuperTip = "Insert text at the beginning and/or end of the formula in each selected cell." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 1: Convert numeric values to text by inserting an apostrophe (') at the beginning of a formula. This disables Excel's automatic number conversion and is useful for cases such as account numbers starting with 0 or period name labels not supposed to be formatted as dates." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 2: Add a reference to a specific cell. For instance, if cell D2 contains an FX rate, append '*D2' to the formula so that all selected cells include a linked multiplication with the FX rate."

        AddPeriodNamesButton.ScreenTip = "Add Period Name Labels"
        ' The tip explains the preview: with 12 cells selected and a start of Jan24, the end date
        ' shown would be Dec24, because the count of selected cells sets the length of the series.
        AddPeriodNamesButton.SuperTip = "Add monthly period name labels such as 'Jan-24', 'Jan24', or '31/01/2024'." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip: Use to automatically create a series of data labels for dates, such as monthly labels from Jan24 through Dec24, simply select 12 cells and specify the start date as Jan24. You will be able to preview your end date (generated based on the number of selected cells)."

        Button2.ScreenTip = "Add Hyperlink to Cell Reference"
        ' Button2 holds the hyperlink tool. Three paragraphs: what it links to, a note limiting it
        ' to references inside the workbook, and a usage tip.
        Button2.SuperTip = "Add a hyperlink to each selected cell, linking to the first cell reference in the cell's formula." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Note: Only internal references (i.e. within the workbook) are considered." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip: Useful to quickly reference parts of the workbook."

        ' Button5 holds 'Bring Formula Forward'. Its note limits it to single-cell references.
        ' Button6 below describes the reverse operation.
        Button5.ScreenTip = "Bring Formula Forward"
        Button5.SuperTip = "Replace the first referenced cell with the formula of the first referenced cell, in each selected cell's formula." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Note: Only single cell references are considered."

        Button6.ScreenTip = "Send Formula Backward"
        ' The numbered steps are separated only by Environment.NewLine, so they appear on
        ' consecutive lines. TwoLines then sets off the example. As traced there: A1 holds =D5 and
        ' B1 holds 15, so D5's content is replaced by 15.
        Button6.SuperTip = "For each selected cell, this tool does the following:" + Environment.NewLine +
            "1. Moves one cell to the right of the selected cell and copies its formula or value." + Environment.NewLine +
            "2. Returns to the originally selected cell to extract the formula's first referenced cell." + Environment.NewLine +
            "3. Proceeds to this first referenced cell and pastes the formula or value that was copied earlier." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Example: Your selection comprises cell 'A1'. It's formula links to '=D5'. Cell 'B1' (i.e. one cell to the right of 'A1') contains the value 15. The tool will replace the formula of 'D5' with 15."

        WorksheetBrowserButton.ScreenTip = "Sheets"
        ' An intro and the separator, then five numbered options joined by single newlines so they
        ' read as one list.
        WorksheetBrowserButton.SuperTip = "A task pane to vertically navigate and rearrange sheets, with options to:" + Z10_Functions_FrontEnd_Messages.TwoLines +
            "1. Rename multiple sheets at once" + Environment.NewLine +
            "2. Extract or delete sheets without breaking formulas" + Environment.NewLine +
            "3. Efficiently convert formulas to values" + Environment.NewLine +
            "4. Save sheets as separate files" + Environment.NewLine +
            "5. Generate a list of sheet names."

        ObjectBrowserButton.ScreenTip = "Objects"
        ObjectBrowserButton.SuperTip = "A task pane to navigate through objects in the workbook such as charts, PivotTables, hyperlinks, conditional formatting, ranges with errors, and more." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 1: Use this as a final check for ranges with errors before sending out." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 2: Use to find broken internal hyperlinks."

        ' The navigation tools below each get a one- or two-paragraph text. The dependents tools
        ' add a note on cost or scope, and the precedents tools add an overview tip.
        jumpToLastCellButton.ScreenTip = "Go Back"
        jumpToLastCellButton.SuperTip = "Select the last active cell before a navigation tool was activated."

        navigateButton.ScreenTip = "Explore Formula"
        navigateButton.SuperTip = "Visually explore the components of a cell's formula in a tree view and navigate through its references to other cells."

        dependentRangesButton.ScreenTip = "Trace Range Dependents"
        dependentRangesButton.SuperTip = "Display and navigate the dependent cells of the selected range." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Note: It is recommended to use this tool on small selections, as operations can be time-consuming if the selection includes many dependents."

        precedentRangesButton.ScreenTip = "Trace Range Precedents"
        precedentRangesButton.SuperTip = "Display and navigate the precedent cells of the selected range." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip: Use this tool to get an overview of the ranges and worksheets referenced in the selection."

        sheetDependentsButton.ScreenTip = "Trace Sheet Dependents"
        ' The sheet-dependents and sheet-precedents texts share the same Note listing what is
        ' evaluated: normal ranges, charts and internal hyperlinks. That Note should stay
        ' identical in both.
        sheetDependentsButton.SuperTip = "Display and navigate sheets within the current workbook that are dependent on the current sheet." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Note: The tool evaluates normal ranges (no named ranges), charts and internal hyperlinks (those with references within the workbook)." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip: Before deleting a sheet, use this tool to assess whether the selected sheet is used as a source."

        sheetPrecedentsButton.ScreenTip = "Trace Sheet Precedents"
        sheetPrecedentsButton.SuperTip = "Display and navigate sheets within the current workbook that are precedents of the current sheet." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Note: The tool evaluates normal ranges (no named ranges), charts and internal hyperlinks (those with references within the workbook)." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip: Use this tool to get an overview of the source sheets."

        TempSelectButton.ScreenTip = "Selection Memory"
        ' Selection Memory, Modify Selection and Copy & Paste refer to each other by name in their
        ' tips. Renaming any of their titles means checking the other two SuperTips.
        TempSelectButton.SuperTip = "Temporarily add selections as bookmarks for navigation or export." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 1: Use to switch back and forth between different locations in Excel." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 2: Store a range to use with the 'Copy & Paste' tool."

        SelectButton.ScreenTip = "Super Select"
        SelectButton.SuperTip = "A task pane to select cells based on text, format, or advanced criteria such as nth logic, size, and groups/outlines." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 1: Select cells that do NOT match the criteria." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 2: Select cells with a specified row group/outline."

        ModifySelectButton.ScreenTip = "Modify Selection"
        ModifySelectButton.SuperTip = "A task pane to refine selections by moving, resizing, and selecting options like visible/non-visible or blank/non-blank cells only, and more." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 1: Use this tool to apply the same selection on another sheet." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 2: Pair with 'Copy & Paste' for efficient copy-paste operations."

        ' The ScreenTip doubles the ampersand, while the SuperTip texts in this method, such as
        ' 'Copy & Paste' and 'P&L', use a single one. Keep each form as it is when editing.
        CopyAndPasteButton.ScreenTip = "Copy && Paste"
        CopyAndPasteButton.SuperTip = "A task pane with versatile copy-paste options for streamlining repetitive tasks, duplicating tables, and pasting non-contiguous selections." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 1: Use to create an exact duplicate of a range." + Z10_Functions_FrontEnd_Messages.TwoLines +
            "Tip 2: Pair with 'Modify Select' to copy-paste multiple non-contiguous ranges."

        subtotalFormulaButton.ScreenTip = "Add SUBTOTAL"
        ' The first two sentences are separated by one newline, so they stay in the same
        ' paragraph. TwoLines then sets off each of the two tips.
        subtotalFormulaButton.SuperTip = "Add a SUBTOTAL function referencing the current selection." + Environment.NewLine +
                                        "The function will be added in the cell below the current selection." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                        "Tip 1: Select multiple ranges in order to add multiple SUBTOTAL functions at once." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                        "Tip 2: For quicker access, consider adding this tool to Excel's Quick Access Toolbar."

        CreateSumFormulaButton.ScreenTip = "Add SUM"
        CreateSumFormulaButton.SuperTip = "Add a SUM function referencing the current selection." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                          "Tip: Great for users who like to select the range to sum first before choosing where to place the SUM function."

        copySubtotalButton.ScreenTip = "Copy-Paste SUM/SUBTOTAL Functions"
        ' The gap before the Tip is made with two Environment.NewLine values instead of the shared
        ' TwoLines separator. Changing that separator will not change the spacing here.
        copySubtotalButton.SuperTip = "Easily copy and paste cells with SUM or SUBTOTAL functions without affecting other cells in your selection." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                      "How it works: Cells with SUM or SUBTOTAL functions in the first column of your selection will be copied across all selected columns on a row-by-row basis." + Environment.NewLine + Environment.NewLine +
                                      "Tip: You can also select multiple ranges, as long as the first column of the first selected range contains the SUM or SUBTOTAL functions."

        addSimilarItemsButton.ScreenTip = "Group Similar Data"
        ' The second paragraph states the precondition the tool expects: data that is already
        ' sorted, such as an account mapping.
        addSimilarItemsButton.SuperTip = "Group data by adding summarizing rows or columns." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                    "The starting point should be pre-sorted data such as an account mapping. We recommend reviewing the provided example in our case study or on our website before initial use."

        CreateSumIfsButton.ScreenTip = "Create SUMIFS Formula"
        ' SUMIFS and INDEX MATCH creation follow one template. Each tip highlights references that
        ' span multiple sheets.
        CreateSumIfsButton.SuperTip = "Create a SUMIFS formula based on input requests." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                        "Tip: Conveniently set up a SUMIFS formula, especially when references span multiple sheets."

        CreateIndexMatchButton.ScreenTip = "Create INDEX MATCH Formula"
        CreateIndexMatchButton.SuperTip = "Create an INDEX MATCH formula based on input requests." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                        "Tip: Conveniently set up an INDEX MATCH formula, especially when references span multiple sheets."

        ' Menu11, like Menu4 and Menu13 further down, gets only a ScreenTip, and this method sets
        ' no SuperTip for it.
        Menu11.ScreenTip = "More"

        TransformIndexMatchButton.ScreenTip = "Convert INDEX MATCH to Cell Reference"
        ' The two Convert buttons mirror the Create buttons above, each turning its formula type
        ' into direct cell references.
        TransformIndexMatchButton.SuperTip = "Convert all INDEX MATCH formulas in the selected cells to direct cell references."

        TransformSumIfsButton.ScreenTip = "Convert SUMIFS to Cell Reference(s)"
        TransformSumIfsButton.SuperTip = "Convert all SUMIFS formulas in the selected cells to direct cell references."

        CreateIndirectButton.ScreenTip = "Create Indirect Sheet Reference"
        ' The INDIRECT pair mirrors each other: one introduces INDIRECT for dynamic sheet names,
        ' and the other resolves INDIRECT back to results.
        CreateIndirectButton.SuperTip = "Replace the sheet reference in a formula with a link to a cell containing the sheet name by using the INDIRECT function." + Z10_Functions_FrontEnd_Messages.TwoLines +
           "Tip: Use this to set up dynamic sheet references."

        RemoveIndirectButton.ScreenTip = "Remove Indirect References"
        RemoveIndirectButton.SuperTip = "Remove all INDIRECT functions in the selected cells by converting them to their results." + Z10_Functions_FrontEnd_Messages.TwoLines +
           "Tip: Use this to simplify a formula by eliminating indirect references when they are no longer needed."

        ' SUBTOTAL-to-SUM and SUM-to-SUBTOTAL are inverse conversions with parallel
        ' single-sentence texts.
        ConvertSubToSumButton.ScreenTip = "Convert SUBTOTAL to SUM Functions"
        ConvertSubToSumButton.SuperTip = "Convert SUBTOTAL functions in the selected cells to SUM functions."

        ConvertSumtoSubButton.ScreenTip = "Convert SUM to SUBTOTAL Functions"
        ConvertSumtoSubButton.SuperTip = "Convert SUM functions in the selected cells to SUBTOTAL functions."

        sheetLinksButton.ScreenTip = "Sheet Links"
        ' The how-it-works paragraph gives the required order of steps: select the range,
        ' multi-select the sheets, then start the tool.
        sheetLinksButton.SuperTip = "A task pane to navigate through and quickly create links to the same range across multiple sheets." + Z10_Functions_FrontEnd_Messages.TwoLines +
                        "How it works: Select the relevant range, then multi-select the relevant sheets, activate this tool, and evaluate."

        CompareColsButton.ScreenTip = "Compare Columns and Insert Missing Items"
        ' The tip gives a finance example: spotting new accounts missing from a P&L and inserting
        ' them.
        CompareColsButton.SuperTip = "A task pane to navigate through items that are included in one column but not in the other (and vice versa), with options to automatically insert them." + Z10_Functions_FrontEnd_Messages.TwoLines +
                        "Tip: Use this to assess whether new accounts are missing in a P&L and quickly insert those accounts."

        sortRowsButton.ScreenTip = "Sort Rows"
        ' Row and column sorting share a template. Each tip gives a relevance-based example,
        ' absolute values for rows and an EBITDA row for columns.
        sortRowsButton.SuperTip = "A task pane to sort rows in multiple ranges simultaneously." + Z10_Functions_FrontEnd_Messages.TwoLines +
                        "Tip: Sort all financial statement line items at the lowest hierarchy by relevance (i.e., absolute values) on a per-range basis."

        sortColumnsButton.ScreenTip = "Sort Columns"
        sortColumnsButton.SuperTip = "A task pane to sort columns in a single or multi-range selection." + Z10_Functions_FrontEnd_Messages.TwoLines +
                        "Tip: Sort entities displayed in columns by relevance (e.g., EBITDA row)."

        SummarizeCellsButton.ScreenTip = "Summarize Cells Based on Text Content"
        ' The text names the output sheet, 'CellsSummary', so the string here should stay in step
        ' with whatever sheet name the tool actually creates.
        SummarizeCellsButton.SuperTip = "Search for specific text across all sheets in your workbook and generate a 'CellsSummary' sheet that lists every occurrence with a link for easy navigation." + Z10_Functions_FrontEnd_Messages.TwoLines +
                    "Tip: To reference specific sections of the workbook, such as when creating a list of questions, use a distinctive prefix like 'Question' next to the relevant cell. By summarizing 'Question,' you can quickly compile a list of references."


        '4. Clear and Delete
        AddSheetButton.ScreenTip = "Add New Sheet"
        ' The second paragraph points to Settings > New Sheet for the formats used.
        AddSheetButton.SuperTip = "Add a formatted new sheet to your workbook." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                  "Customize the formats under Settings > New Sheet."

        Menu14.ScreenTip = "Insert Symbols"
        Menu14.SuperTip = "Shortcuts to insert symbols." + Z10_Functions_FrontEnd_Messages.TwoLines +
                "Note: Customize symbols under Settings > Functional Settings."

        Menu4.ScreenTip = "More"

        cleanWBButton.ScreenTip = "Clean Workbook Settings"
        ' The tip explains the staggered collapse: lower-level outlines stay collapsed when a
        ' higher one is expanded.
        cleanWBButton.SuperTip = "Options to collapse or expand groups/outlines, reset selections to 'A1', and adjust zoom levels across selected sheets or the entire workbook." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                 "Tip: This tool collapses outlines in a staggered manner, ensuring that when you expand a higher-level outline, the lower-level outlines remain collapsed."

        Button42.ScreenTip = "Remove Named Ranges/Defined Names"
        ' Button42 holds the named-range tool. It has three paragraphs, labelled Tip and Tip 2.
        Button42.SuperTip = "Options to delete named ranges or unhide hidden named ranges." + Z10_Functions_FrontEnd_Messages.TwoLines +
                            "Tip: Use this feature to delete named ranges when Excel's native Name Manager is corrupted due to an excessive number of named ranges." + Z10_Functions_FrontEnd_Messages.TwoLines +
                            "Tip 2: Delete named ranges before copying sheets from another workbook to your current workbook to prevent unnecessary names from bloating your workbook."

        convertPivotButton.ScreenTip = "Convert PivotTable to Formatted Normal Cells"
        ' Four paragraphs: the summary, the conversion targets for standard PivotTables, the
        ' targets for Power Pivot tables, and a usage tip.
        convertPivotButton.SuperTip = "Convert a PivotTable or Power PivotTable into a formatted, normal range while preserving hierarchies and incorporating SUM or SUBTOTAL functions." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                      "Standard PivotTables can be converted to values, SUMIFS formulas, or GETPIVOTDATA formulas." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                      "PowerPivot tables can be converted to dynamic cube formulas, values, or GETPIVOTDATA formulas." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                      "Tip: Utilize the quick and flexible setup of PivotTables along with this automatic conversion to generate detailed breakdowns in seconds."

        'PivotTable Menu
        applyFormatsToPivotTableButton.ScreenTip = "Format PivotTable"
        ' The tip explains the collapse order, which starts from the lowest level so that lower
        ' levels stay collapsed on a later expand.
        applyFormatsToPivotTableButton.SuperTip = "Simultaneously apply standard PivotTable design properties, making it easy to apply the same settings quickly across multiple PivotTables." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                      "Tip: When using this tool to collapse rows or columns, it will begin collapsing from the lowest hierarchy level. This ensures that when you expand a group or hierarchy later, the lower levels remain collapsed."

        Menu13.ScreenTip = "More"

        ' Button1 holds the convert-cube-formulas-to-values tool.
        Button1.ScreenTip = "Convert Cube Formulas to Values"
        Button1.SuperTip = "Convert all cube formulas (such as CUBEMEMBER and CUBEVALUE) in the selected cells to values."

        ' This ScreenTip copies the control's Label as it stands when this line runs. A later
        ' change to the Label is not reflected unless this method runs again, and an unset Label
        ' gives an unset title. The same holds for the next three cube buttons.
        ReplaceCubeCritWithRef.ScreenTip = ReplaceCubeCritWithRef.Label
        ReplaceCubeCritWithRef.SuperTip = "Replace the criterion in each selected CUBEMEMBER formula with a cell reference that contains the criterion."

        ReplaceRefCubeWithCrit.ScreenTip = ReplaceRefCubeWithCrit.Label
        ReplaceRefCubeWithCrit.SuperTip = "Replace the cell reference in each selected CUBEMEMBER formula with the criterion contained in the cell reference."

        SplitNestedCube.ScreenTip = SplitNestedCube.Label
        SplitNestedCube.SuperTip = "Split each criterion in a nested CUBEMEMBER formula into a separate cell."

        WrapCubeAroundN.ScreenTip = WrapCubeAroundN.Label
        ' The text states that the N() wrapper is there to show empty cells as zeros.
        WrapCubeAroundN.SuperTip = "Wrap all CUBEVALUE formulas in the selected cells with an N() formula to display empty cells as zeros."

        RemoveDataModelButton.ScreenTip = "Extract Sheets Without Data Model"
        ' The FYI paragraph tells the user where Excel shows the Data Model this tool removes.
        RemoveDataModelButton.SuperTip = "Extract sheets without Excel's Data Model, converting all cube functions and PivotTables to values." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                         "FYI: Data Model relates to Power Pivot and can be found under Data > Data Tools > Data Model."

        'Chart Menu
        chartNavigationButton.ScreenTip = "Explore Chart"
        ' Chart navigation is the chart counterpart of 'Explore Formula'. Its single paragraph
        ' also mentions batch edits to series ranges.
        chartNavigationButton.SuperTip = "Visually explore the components of a chart in a tree view and navigate through its references to cells. Includes options to batch modify chart series range references."

        ' The five chart-format buttons follow the "Apply '<name>' format to the selected chart."
        ' template. Menu10 below points to Settings > Chart Formats, where they are customized.
        CustomChartFormat1Button.ScreenTip = "Custom Chart Format 1"
        CustomChartFormat1Button.SuperTip = "Apply 'Custom Chart Format 1' format to the selected chart."

        CustomChartFormat2Button.ScreenTip = "Custom Chart Format 2"
        CustomChartFormat2Button.SuperTip = "Apply 'Custom Chart Format 2' format to the selected chart."

        CustomChartFormat3Button.ScreenTip = "Custom Chart Format 3"
        CustomChartFormat3Button.SuperTip = "Apply 'Custom Chart Format 3' format to the selected chart."

        CustomChartFormat4Button.ScreenTip = "Custom Chart Format 4"
        CustomChartFormat4Button.SuperTip = "Apply 'Custom Chart Format 4' format to the selected chart."

        CustomChartFormat5Button.ScreenTip = "Custom Chart Format 5"
        CustomChartFormat5Button.SuperTip = "Apply 'Custom Chart Format 5' format to the selected chart."

        chartColorPainterButton.ScreenTip = "Copy Colors Charts"
        chartColorPainterButton.SuperTip = "Copy and paste colors between chart elements."

        Menu10.ScreenTip = "Chart Formats"
        Menu10.SuperTip = "A set of chart formatting shortcuts that you can customize under Settings > Chart Formats."


        '5. Automation
        createBridgeChartButton.ScreenTip = "Create Bridge/Waterfall Chart"
        ' The tip contrasts this tool with filling in an intermediate template.
        createBridgeChartButton.SuperTip = "Create a bridge/waterfall chart from dynamic selections." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                           "Tip: Use this feature to create a chart directly from a range (e.g., comprising a P&L) without needing to populate an intermediary template."

        '6. Settings & Support
        formatSettingsButton.ScreenTip = "Settings"
        ' Two paragraphs: what the profiles customize, and a tip on switching profiles between
        ' projects or teams.
        formatSettingsButton.SuperTip = "Create user profiles to customize formats and symbols according to your needs." + Z10_Functions_FrontEnd_Messages.TwoLines +
                                        "Tip: Use different profiles to easily adapt to changing format requirements across various projects or teams."

        guidanceButton.ScreenTip = "Guidance"
        guidanceButton.SuperTip = "Summary of links to our website and check for updates."

        ' licenseButton gets only a ScreenTip, and this method sets no SuperTip for it.
        licenseButton.ScreenTip = "License"

    End Sub


#End Region

End Class
