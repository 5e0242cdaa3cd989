Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents Highlight2Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator14 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents MultiplyButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents DivideButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents HighlightDifferencesButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents RemoveSubtotalLinesButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator17 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents dependentRangesButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents precedentRangesButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents RemoveHierarchyLevelButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CopyExactFormulaButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents jumpToLastCellButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator20 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents OutlineGroupsBasedonIndentButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents IndentBasedonGroupOutlineButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents TableTitleButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator21 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Button24 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents tableHeaderFormatButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents fillTopToBottom As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents fillBottomToTop As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents fixFormulasButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents unfixFormulasButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents IndentAndOutlineFromSumBUtton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents removeIfErrorButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator23 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Symbol1Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Symbol2Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Symbol3Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Symbol4Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator24 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Menu10 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Menu15 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents CustomChartFormat1Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CustomChartFormat2Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CustomChartFormat4Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CustomChartFormat3Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents chartColorPainterButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents createBridgeChartButton As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class
