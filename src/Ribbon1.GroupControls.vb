Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1

    Inherits RibbonBase

    ''' <summary>
    ''' Each field is declared WithEvents, so a method in any part of this partial class can handle
    ''' its events with a Handles clause, and assigning a new control to the field moves those
    ''' handlers to it.
    ''' </summary>
    Friend WithEvents navigateButton As RibbonButton
    Friend WithEvents subtotalFormulaButton As RibbonButton
    Friend WithEvents formatSettingsButton As RibbonButton
    ''' <summary>
    ''' These RibbonMenu fields are dropdown entries that can hold their own items; their numbers
    ''' skip values, so they do not give a count.
    ''' </summary>
    Friend WithEvents Menu1 As RibbonMenu
    Friend WithEvents Menu2 As RibbonMenu
    Friend WithEvents Menu3 As RibbonMenu
    Friend WithEvents ObjectBrowserButton As RibbonButton
    Friend WithEvents WorksheetBrowserButton As RibbonButton
    Friend WithEvents TempSelectButton As RibbonButton
    Friend WithEvents SelectButton As RibbonButton
    Friend WithEvents ModifySelectButton As RibbonButton
    Friend WithEvents CopyAndPasteButton As RibbonButton
    Friend WithEvents sheetLinksButton As RibbonButton
    Friend WithEvents copySubtotalButton As RibbonButton
    Friend WithEvents Menu4 As RibbonMenu
    Friend WithEvents convertPivotButton As RibbonButton
    Friend WithEvents applyFormatsToPivotTableButton As RibbonButton
    Friend WithEvents chartNavigationButton As RibbonButton
    Friend WithEvents sortRowsButton As RibbonButton
    Friend WithEvents sortColumnsButton As RibbonButton
    ''' <summary>
    ''' Friend access makes these controls reachable from anywhere in the add-in assembly, not only
    ''' from this class.
    ''' </summary>
    Friend WithEvents Menu7 As RibbonMenu
    Friend WithEvents fillRightToLeftButton As RibbonButton
    Friend WithEvents fillLeftToRightButton As RibbonButton
    Friend WithEvents InsertColumnsButton As RibbonButton
    Friend WithEvents InsertRowsButton As RibbonButton
    Friend WithEvents CustomFormat1Button As RibbonButton
    Friend WithEvents AddTextToFormulaButton As RibbonButton
    Friend WithEvents SummarizeCellsButton As RibbonButton
    Friend WithEvents AddPeriodNamesButton As RibbonButton
    Friend WithEvents CreateSumFormulaButton As RibbonButton
    Friend WithEvents AddSubtotalLinesButton As RibbonButton
    Friend WithEvents SubtotalFormatButton As RibbonButton
    ''' <summary>
    ''' A field stays Nothing until a control is assigned, so its events fire only after that
    ''' assignment.
    ''' </summary>
    Friend WithEvents TotalFormatButton As RibbonButton
End Class
