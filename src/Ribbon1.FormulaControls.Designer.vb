Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents CompareColsButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents HighlightDuplicatesButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents SwapRangesButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CustomFormat2Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents cleanWBButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CreateSumIfsButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CreateIndexMatchButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Menu11 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents guidanceButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents licenseButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator3 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents AddSheetButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents TransformIndexMatchButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents TransformSumIfsButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator5 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents CreateIndirectButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents RemoveIndirectButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents AddCAGRButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents AddDiffColumnsButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents AddPercentTotalButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator6 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents FillWithZerosButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents AddIfErrorButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Menu13 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Button16 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents NumberNoDecFormatButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents PercentNoDecFormatButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Menu14 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Separator9 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator10 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator11 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents AddHierarchyLevelButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CenterAcrossSelectionButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator13 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents ConvertSubToSumButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents ConvertSumtoSubButton As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CustomFormat3Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CustomFormat4Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents CustomFormat5Button As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents HighlightButton As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class
