' Defines the designer half of an Excel ribbon class: it declares the ribbon's tabs, groups and
' separators, and keeps thirteen pairs of a control and its custom task pane as public fields. The
' parameterless constructor hands the add-in's ribbon factory to RibbonBase, then sets every
' control, task pane and the stored range to Nothing, then calls InitializeComponent. The
' constructor that takes a container runs that full setup first and then registers the ribbon with
' the container. Dispose releases the designer's component list and always finishes with the base
' class cleanup.
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.ComponentModel
Imports Project_Sloth.Ribbon

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each element is declared WithEvents, so other parts of this partial class can attach
    ''' handlers with Handles clauses. The separator numbers have gaps and are out of order, so the
    ''' numbers say nothing about where a separator sits on the ribbon.
    ''' </summary>
    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents Tab2 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents Group3 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group4 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group5 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group6 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group8 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group9 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Group10 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Separator8 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator2 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator15 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator16 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator18 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator19 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator26 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator27 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator25 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator28 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator29 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator30 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator12 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator22 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator32 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator34 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator33 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator1 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator36 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator35 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator38 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator31 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator7 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Group1 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Separator41 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator42 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator43 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator44 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator45 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator4 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator48 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator47 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator37 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator49 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator39 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator50 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator53 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator52 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator46 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator40 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents Separator51 As Microsoft.Office.Tools.Ribbon.RibbonSeparator

    ''' <summary>
    ''' Controls and task panes pair up by name prefix, as in worksheetsCTRL with
    ''' worksheetsTaskpane, thirteen pairs in all. They are Public, so code outside the ribbon can
    ''' reach a pane and its control through this instance.
    ''' </summary>
    Public worksheetsCTRL As Worksheets
    Public modifySelectCTRL As ModifySelection
    Public superSelectCTRL As SuperSelect
    Public objectsCTRL As ObjectBrowser
    Public copyPasteCTRL As CopyPaste
    Public sheetLinksCTRL As SheetLinks
    Public convertPivotCTRL As ConvertPivot
    Public AddSimilarItemsCTRL As AddSimilarItems
    Public CompareColsCTRL As CompareCols
    Public SortRowsCTRL As SortRows
    Public SortColumnsCTRL As SortCols
    Public sheetDependentsCTRL As SheetD
    Public sheetPrecedentsCTRL As SheetP
    Public worksheetsTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public modifySelectTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public superSelectTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public objectsTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public copyPasteTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public sheetLinksTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public convertPivotTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public AddSimilarItemsTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public CompareColsTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public SortRowsTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public SortColumnsTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public sheetDependentsTaskpane As Microsoft.Office.Tools.CustomTaskPane
    Public sheetPrecedentsTaskpane As Microsoft.Office.Tools.CustomTaskPane

    ''' <summary>
    ''' Dim at class level makes these fields Private. Their values carry over between calls on the
    ''' same ribbon instance, so one event handler can leave a value for a later one.
    ''' </summary>
    Dim lastAction As Action
    Dim tempRng As Excel.Range

    ''' <summary>
    ''' Entry point for designer composition: the ribbon is built and then added to the container,
    ''' so the container can dispose it with its other components.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Chains to this class's own parameterless constructor, so the container path gets the
        ' same factory setup, field resets and InitializeComponent call before registering.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    ''' <summary>
    ''' Base construction must finish before any field here is assigned or any ribbon element is
    ''' created.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' RibbonBase is built from the ribbon factory exposed through Globals.Factory, so this
        ' constructor depends on that factory already being available.
        MyBase.New(Globals.Factory.GetRibbonFactory())

        ' Every control and task-pane pair, plus tempRng, is explicitly set to Nothing before
        ' InitializeComponent runs, so the ribbon starts with no task panes and no stored range.
        worksheetsTaskpane = Nothing
        worksheetsCTRL = Nothing
        modifySelectTaskpane = Nothing
        modifySelectCTRL = Nothing
        superSelectTaskpane = Nothing
        superSelectCTRL = Nothing
        objectsTaskpane = Nothing
        objectsCTRL = Nothing
        copyPasteTaskpane = Nothing
        copyPasteCTRL = Nothing
        sheetLinksTaskpane = Nothing
        sheetLinksCTRL = Nothing
        convertPivotCTRL = Nothing
        convertPivotTaskpane = Nothing
        AddSimilarItemsCTRL = Nothing
        AddSimilarItemsTaskpane = Nothing
        CompareColsCTRL = Nothing
        CompareColsTaskpane = Nothing
        SortRowsCTRL = Nothing
        SortRowsTaskpane = Nothing
        SortColumnsCTRL = Nothing
        SortColumnsTaskpane = Nothing
        sheetDependentsCTRL = Nothing
        sheetDependentsTaskpane = Nothing
        sheetPrecedentsCTRL = Nothing
        sheetPrecedentsTaskpane = Nothing
        tempRng = Nothing

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component list throws
        ' an exception.
        Try
            ' When disposing is False, the component list is left alone and only the base class
            ' cleanup runs. The list is also skipped when it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
