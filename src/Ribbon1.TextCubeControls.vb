' Declares the ribbon's buttons as Friend WithEvents RibbonButton fields, so methods can bind to
' their events with Handles clauses and any code in the assembly can reach them.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1
    Inherits RibbonBase

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new RibbonButton detaches Handles-bound
    ''' handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents addSimilarItemsButton As RibbonButton
    Friend WithEvents YellowButton As RibbonButton
    Friend WithEvents GreenButton As RibbonButton
    Friend WithEvents Button2 As RibbonButton
    Friend WithEvents RemoveTrailingAndLeadingButton As RibbonButton
    Friend WithEvents TransformUpperCaseButton As RibbonButton
    Friend WithEvents TransformLowerCaseButton As RibbonButton
    Friend WithEvents TransformSentenceCaseButton As RibbonButton
    Friend WithEvents Symbol5Button As RibbonButton
    Friend WithEvents Button3 As RibbonButton
    Friend WithEvents Button1 As RibbonButton
    Friend WithEvents Button42 As RibbonButton
    Friend WithEvents HiddenSubtotalButton As RibbonButton
    Friend WithEvents CustomChartFormat5Button As RibbonButton
    Friend WithEvents sheetPrecedentsButton As RibbonButton
    Friend WithEvents sheetDependentsButton As RibbonButton
    Friend WithEvents RemoveDataModelButton As RibbonButton
    Friend WithEvents Symbol8Button As RibbonButton
    Friend WithEvents Button5 As RibbonButton
    Friend WithEvents Button6 As RibbonButton
    Friend WithEvents ReplaceCubeCritWithRef As RibbonButton
    Friend WithEvents ReplaceRefCubeWithCrit As RibbonButton
    ''' <summary>
    ''' Like every field here, this holds Nothing until a RibbonButton is assigned, so code reading
    ''' these fields must run after that assignment.
    ''' </summary>
    Friend WithEvents SplitNestedCube As RibbonButton
End Class
