' Opens the add-in's tool task panes and forms from ribbon buttons, and handles those panes being
' closed or hidden. Each button click stores its opener in lastAction and then calls it. Most pane
' openers check the license and then take one of three paths: if the pane is visible but its
' control is tied to a different workbook, hide the pane and build a fresh one; if it is tied to
' the active workbook, just focus it; otherwise build it. RequestClose handlers pass each tool's
' pane, control and handler pair to GenericRequestClose, and VisibleChanged handlers click the
' control's own close button when the pane is hidden. Option Compare Text makes string comparisons
' here case-insensitive, including the CheckSelectionType() = "ChartObject" tests and the Select
' Case labels.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Vbe.Interop
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.VisualBasic.FileIO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports System.Web
Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel
Imports Syncfusion.Tools.Windows

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "Variables"
#End Region

#Region "Generic Taskpane Close handling"
    'Handler for clicking X on the Taskpane
    Private Sub convertPivot_RequestClose()
        ' Passes the pane, its control and both of this tool's handler delegates to
        ' GenericRequestClose, so one shared routine handles closing every tool; each RequestClose
        ' below follows the same pattern with its own pane and control.
        GenericRequestClose(convertPivotTaskpane, convertPivotCTRL, AddressOf convertPivot_VisibleChanged, AddressOf convertPivot_RequestClose)
    End Sub

    Private Sub AddSimilarItems_RequestClose()
        GenericRequestClose(AddSimilarItemsTaskpane, AddSimilarItemsCTRL, AddressOf AddSimilarItems_VisibleChanged, AddressOf AddSimilarItems_RequestClose)
    End Sub

    Private Sub sortColumns_RequestClose()
        GenericRequestClose(SortColumnsTaskpane, SortColumnsCTRL, AddressOf SortColumns_VisibleChanged, AddressOf sortColumns_RequestClose)
    End Sub

    Private Sub sortRows_RequestClose()
        GenericRequestClose(SortRowsTaskpane, SortRowsCTRL, AddressOf SortRows_VisibleChanged, AddressOf sortRows_RequestClose)
    End Sub

    Private Sub SheetDependents_RequestClose()
        GenericRequestClose(sheetDependentsTaskpane, sheetDependentsCTRL, AddressOf SheetDependents_VisibleChanged, AddressOf SheetDependents_RequestClose)
    End Sub

    Private Sub SheetPrecedents_RequestClose()
        GenericRequestClose(sheetPrecedentsTaskpane, sheetPrecedentsCTRL, AddressOf SheetPrecedents_VisibleChanged, AddressOf SheetPrecedents_RequestClose)
    End Sub

    Private Sub SuperSelect_RequestClose()
        GenericRequestClose(superSelectTaskpane, superSelectCTRL, AddressOf SuperSelect_VisibleChanged, AddressOf SuperSelect_RequestClose)
    End Sub

    'Compare Columns
    '-------------------------------------------------------------------------------------------------------------

    'Handler for clicking X on the Taskpane
    Private Sub CompareCols_RequestClose()
        ' Runs when the Compare Columns control raises its close request, handing that tool's
        ' pane, control and handlers to the shared close routine.
        GenericRequestClose(CompareColsTaskpane, CompareColsCTRL, AddressOf CompareCols_VisibleChanged, AddressOf CompareCols_RequestClose)
    End Sub


#End Region

#Region "Generic Taskpane Visible Changed handling"
    ''' <summary>
    ''' Unlike the other VisibleChanged handlers, this one also reacts to the pane becoming visible
    ''' by giving keyboard focus to its control.
    ''' </summary>
    Private Sub CompareCols_VisibleChanged(sender As Object, e As System.EventArgs)
        If CompareColsTaskpane.Visible = True Then
            CompareColsCTRL.Focus()
        Else
            ' PerformClick runs the control's close button Click handler as if the user had
            ' clicked it, so hiding the pane by any route ends in the control's own close logic.
            CompareColsCTRL.CloseButton.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Same two-way handling as Compare Columns: focus on show, the control's close button on hide.
    ''' </summary>
    Private Sub SuperSelect_VisibleChanged(sender As Object, e As EventArgs)
        If superSelectTaskpane.Visible = True Then
            superSelectCTRL.Focus()
        Else
            superSelectCTRL.CloseButton.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Reacts only when the pane becomes hidden; becoming visible is left to the opener, which sets
    ''' focus itself.
    ''' </summary>
    Private Sub Worksheets_VisibleChanged(sender As Object, e As EventArgs)
        If worksheetsTaskpane.Visible = False Then worksheetsCTRL.CloseButton.PerformClick()
    End Sub

    Private Sub ModifySelect_VisibleChanged(sender As Object, e As EventArgs)
        If modifySelectTaskpane.Visible = False Then modifySelectCTRL.CloseButton.PerformClick()
    End Sub

    Private Sub objects_VisibleChanged(sender As Object, e As EventArgs)
        If objectsTaskpane.Visible = False Then objectsCTRL.CloseButton.PerformClick()
    End Sub

    Private Sub copyPaste_VisibleChanged(sender As Object, e As EventArgs)
        If copyPasteTaskpane.Visible = False Then copyPasteCTRL.CloseButton.PerformClick()
    End Sub

    Private Sub sheetLinks_VisibleChanged(sender As Object, e As EventArgs)
        If sheetLinksTaskpane.Visible = False Then sheetLinksCTRL.CloseButton.PerformClick()
    End Sub

    Private Sub convertPivot_VisibleChanged(sender As Object, e As EventArgs)
        If convertPivotTaskpane.Visible = False Then convertPivotCTRL.CloseButton.PerformClick()
    End Sub

    Private Sub AddSimilarItems_VisibleChanged(sender As Object, e As EventArgs)
        If AddSimilarItemsTaskpane.Visible = False Then AddSimilarItemsCTRL.CloseButton.PerformClick()
    End Sub


    Private Sub SortColumns_VisibleChanged(sender As Object, e As EventArgs)
        If SortColumnsTaskpane.Visible = False Then SortColumnsCTRL.CloseButton.PerformClick()
    End Sub

    Private Sub SortRows_VisibleChanged(sender As Object, e As EventArgs)
        If SortRowsTaskpane.Visible = False Then SortRowsCTRL.CloseButton.PerformClick()
    End Sub


    Private Sub SheetDependents_VisibleChanged(sender As Object, e As EventArgs)
        If sheetDependentsTaskpane.Visible = False Then sheetDependentsCTRL.CloseButton.PerformClick()
    End Sub

    Private Sub SheetPrecedents_VisibleChanged(sender As Object, e As EventArgs)
        If sheetPrecedentsTaskpane.Visible = False Then sheetPrecedentsCTRL.CloseButton.PerformClick()
    End Sub
#End Region

#Region "Buttons"
#Region "Modify  Selection"
    ''' <summary>
    ''' lastAction holds the opener delegate. Every button handler in this file sets it before
    ''' calling the opener, so it always refers to the most recently clicked tool.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As RibbonControlEventArgs) Handles ModifySelectButton.Click
        lastAction = AddressOf OpenModifySelect
        OpenModifySelect()
    End Sub

    ''' <summary>
    ''' Rebuilds the pane when the active workbook has changed, focuses it when it is already
    ''' showing for the active workbook, and creates it when it is absent or hidden.
    ''' </summary>
    Private Sub OpenModifySelect()
        If Not ChkIfLicenseValid() Then Return

        ' AndAlso short-circuits, so Visible is never read while the pane is still Nothing.
        If Not modifySelectTaskpane Is Nothing AndAlso modifySelectTaskpane.Visible Then
            ' aWB is the workbook the control was built for; IsNot compares references, so any
            ' other open workbook being active counts as a change.
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot modifySelectCTRL.aWB Then

                ' Hiding the pane raises VisibleChanged. With ModifySelect_VisibleChanged
                ' attached, that clicks the old control's close button before a new pane is built
                ' for the active workbook.
                modifySelectTaskpane.Visible = False

                ' Both paths pass the same title and handlers. The last argument is True for this
                ' tool, while Sheets and Objects pass False.
                InitializeAndShowTaskPane(Of ModifySelection)(modifySelectCTRL,
                                                        modifySelectTaskpane,
                                                        "Modify Selection",
                                                        AddressOf ModifySelect_RequestClose,
                                                        AddressOf ModifySelect_VisibleChanged,
                                                        True)
            Else
                modifySelectCTRL.Focus()
            End If

        Else
            InitializeAndShowTaskPane(Of ModifySelection)(modifySelectCTRL,
                                                        modifySelectTaskpane,
                                                        "Modify Selection",
                                                        AddressOf ModifySelect_RequestClose,
                                                        AddressOf ModifySelect_VisibleChanged,
                                                        True)

            ' Sends focus to moveGB only on a fresh open. The Nothing check keeps the call from
            ' throwing if no control was assigned.
            If modifySelectCTRL IsNot Nothing Then modifySelectCTRL.moveGB.Focus()
        End If
    End Sub
#End Region

#Region "Sheet Manager"
    Private Sub Button5_Click(sender As Object, e As RibbonControlEventArgs) Handles WorksheetBrowserButton.Click
        lastAction = AddressOf OpenWorksheet
        OpenWorksheet()
    End Sub

    ''' <summary>
    ''' Public, unlike the other openers, so code outside this class can open the Sheets pane
    ''' directly.
    ''' </summary>
    Public Sub OpenWorksheet()
        If Not ChkIfLicenseValid() Then Return

        If Not worksheetsTaskpane Is Nothing AndAlso worksheetsTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot worksheetsCTRL.aWb Then

                worksheetsTaskpane.Visible = False

                InitializeAndShowTaskPane(Of Worksheets)(worksheetsCTRL,
                                                        worksheetsTaskpane,
                                                        "Sheets",
                                                        AddressOf Worksheets_RequestClose,
                                                        AddressOf Worksheets_VisibleChanged,
                                                        False)
            Else
                worksheetsCTRL.Focus()
                ' Focusing ListView1 after the control puts keyboard focus straight on the sheet
                ' list.
                worksheetsCTRL.ListView1.Focus()
            End If
        Else
            InitializeAndShowTaskPane(Of Worksheets)(worksheetsCTRL,
                                                        worksheetsTaskpane,
                                                        "Sheets",
                                                        AddressOf Worksheets_RequestClose,
                                                        AddressOf Worksheets_VisibleChanged,
                                                        False)


        End If
    End Sub
#End Region

#Region "Objects"
    Private Sub OpenObjects()
        If Not ChkIfLicenseValid() Then Return
        ' Besides the license, ObjectsCheck must also pass before anything is opened or focused.
        If Not ObjectsCheck() Then Return
        If Not objectsTaskpane Is Nothing AndAlso objectsTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot objectsCTRL.aWB Then

                objectsTaskpane.Visible = False

                InitializeAndShowTaskPane(Of ObjectBrowser)(objectsCTRL,
                                                        objectsTaskpane,
                                                        "Objects",
                                                        AddressOf Objects_RequestClose,
                                                        AddressOf objects_VisibleChanged,
                                                        False)
            Else
                objectsCTRL.Focus()
                ' Focus goes to the tree view inside the control, so the keyboard works on the
                ' object list right away.
                objectsCTRL.MultiColumnTreeView1.Focus()

            End If

        Else
            InitializeAndShowTaskPane(Of ObjectBrowser)(objectsCTRL,
                                                        objectsTaskpane,
                                                        "Objects",
                                                        AddressOf Objects_RequestClose,
                                                        AddressOf objects_VisibleChanged,
                                                        False)


        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As RibbonControlEventArgs) Handles ObjectBrowserButton.Click
        lastAction = AddressOf OpenObjects
        OpenObjects()
    End Sub
#End Region

#Region "Super Select"
    Private Sub OpenSelect()
        If Not ChkIfLicenseValid() Then Return


        ' This guard tests the control rather than the pane, so the pane is expected to exist
        ' whenever superSelectCTRL is set.
        If Not superSelectCTRL Is Nothing AndAlso superSelectTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot superSelectCTRL.aWB Then

                superSelectTaskpane.Visible = False

                InitializeAndShowTaskPane(Of SuperSelect)(superSelectCTRL,
                                                        superSelectTaskpane,
                                                        "Super Select",
                                                        AddressOf SuperSelect_RequestClose,
                                                        AddressOf SuperSelect_VisibleChanged,
                                                        True)
            Else
                superSelectCTRL.Focus()
            End If

        Else
            InitializeAndShowTaskPane(Of SuperSelect)(superSelectCTRL,
                                                        superSelectTaskpane,
                                                        "Super Select",
                                                        AddressOf SuperSelect_RequestClose,
                                                        AddressOf SuperSelect_VisibleChanged,
                                                        True)
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As RibbonControlEventArgs) Handles SelectButton.Click
        lastAction = AddressOf OpenSelect
        OpenSelect()
    End Sub
#End Region

#Region "Group Data"
    ''' <summary>
    ''' Same three-way choice as the other openers, but building is delegated to OpenToMappingPane,
    ''' which first asks the user for a range.
    ''' </summary>
    Private Sub OpenToMapping()
        If Not ChkIfLicenseValid() Then Return

        If Not AddSimilarItemsTaskpane Is Nothing AndAlso AddSimilarItemsTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot AddSimilarItemsCTRL.awb Then
                AddSimilarItemsTaskpane.Visible = False

                OpenToMappingPane()
            Else
                AddSimilarItemsCTRL.Focus()
            End If
        Else
            OpenToMappingPane()
        End If
    End Sub


    Private Sub Button12_Click(sender As Object, e As RibbonControlEventArgs) Handles addSimilarItemsButton.Click
        lastAction = AddressOf OpenToMapping
        OpenToMapping()
    End Sub

    ''' <summary>
    ''' Builds the Group Data pane from a range the user picks.
    ''' </summary>
    Private Sub OpenToMappingPane()
        If Not RangeCheck() Then Return
        ' Does nothing while AddSimilarItemsCTRL is still set, so a new pane is built only after
        ' the previous control has been cleared.
        If AddSimilarItemsCTRL IsNot Nothing Then Return

        Dim inputRange As Excel.Range = Nothing

        ' Prompts the user for the mapping range. A cancelled prompt gives Nothing, which ends the
        ' method at the next check.
        inputRange = uInputSelection("Select range with the hierarchy/mapping information.",
                                     "Input Range",
                                     Globals.ThisAddIn.Application)

        If inputRange Is Nothing Then Return

        ' Only the first area is counted. For example, a selection of A1:A3,C1:C5 has 3 cells in
        ' area 1 and is rejected although it holds 8 in total, while A1:B2 gives exactly 4 and
        ' passes.
        If inputRange.Areas(1).Cells.Count < 4 Then
            ShowWarningBox("The selection should contain a single range, with at least 4 cells.", "Invalid Selection", Nothing)
            Return
        End If

        ' The control receives the chosen range at construction, so the range is fixed for the
        ' life of this pane.
        AddSimilarItemsCTRL = New AddSimilarItems(inputRange)


        ' The close request handler is attached before the pane is shown. VisibleChanged is
        ' subscribed only after ShowTaskPane, on the pane variable as it stands once that call
        ' returns.
        AddHandler AddSimilarItemsCTRL.RequestClose, AddressOf AddSimilarItems_RequestClose
        ShowTaskPane(AddSimilarItemsTaskpane, AddSimilarItemsCTRL, "Group Data")
        AddHandler AddSimilarItemsTaskpane.VisibleChanged, AddressOf AddSimilarItems_VisibleChanged
        AddSimilarItemsTaskpane.Width = AddSimilarItemsTaskpane.Width
        AddSimilarItemsTaskpane.Control.Focus()
    End Sub
#End Region

#Region "Convert Pivot"
    Private Sub Button14_Click(sender As Object, e As RibbonControlEventArgs) Handles convertPivotButton.Click
        lastAction = AddressOf OpenConvertPivot
        OpenConvertPivot()
    End Sub

    ''' <summary>
    ''' Same flow as OpenToMapping, delegating creation to OpenConvertPivotPane for both the rebuild
    ''' and the first-open case.
    ''' </summary>
    Private Sub OpenConvertPivot()
        If Not ChkIfLicenseValid() Then Return

        If Not convertPivotTaskpane Is Nothing AndAlso convertPivotTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot convertPivotCTRL.aWB Then
                convertPivotTaskpane.Visible = False

                OpenConvertPivotPane()
            Else
                convertPivotCTRL.Focus()
            End If
        Else
            OpenConvertPivotPane()
        End If
    End Sub
#End Region

#Region "CopyAndPaste"
    Private Sub Button9_Click(sender As Object, e As RibbonControlEventArgs) Handles CopyAndPasteButton.Click
        lastAction = AddressOf OpenCopyAndPaste
        OpenCopyAndPaste()
    End Sub

    ''' <summary>
    ''' Follows the standard rebuild, focus or create choice for the Copy and Paste pane.
    ''' </summary>
    Private Sub OpenCopyAndPaste()
        If Not ChkIfLicenseValid() Then Return

        If Not copyPasteTaskpane Is Nothing AndAlso copyPasteTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot copyPasteCTRL.awb Then

                copyPasteTaskpane.Visible = False

                InitializeAndShowTaskPane(Of CopyPaste)(copyPasteCTRL,
                                                        copyPasteTaskpane,
                                                        "Copy && Paste",
                                                        AddressOf copyPaste_RequestClose,
                                                        AddressOf copyPaste_VisibleChanged,
                                                        True)

            Else
                copyPasteCTRL.Focus()
            End If
        Else
            InitializeAndShowTaskPane(Of CopyPaste)(copyPasteCTRL,
                                                        copyPasteTaskpane,
                                                        "Copy && Paste",
                                                        AddressOf copyPaste_RequestClose,
                                                        AddressOf copyPaste_VisibleChanged,
                                                        True)
        End If
    End Sub
#End Region

#Region "SheetLinks"
    Private Sub Button10_Click(sender As Object, e As RibbonControlEventArgs) Handles sheetLinksButton.Click
        lastAction = AddressOf OpenSheetLinks
        OpenSheetLinks()
    End Sub

    ''' <summary>
    ''' Standard rebuild, focus or create choice for the Sheet Links pane.
    ''' </summary>
    Private Sub OpenSheetLinks()
        If Not ChkIfLicenseValid() Then Return

        If Not sheetLinksTaskpane Is Nothing AndAlso sheetLinksTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot sheetLinksCTRL.awb Then

                sheetLinksTaskpane.Visible = False

                InitializeAndShowTaskPane(Of SheetLinks)(sheetLinksCTRL,
                                                        sheetLinksTaskpane,
                                                        "Sheet Links",
                                                        AddressOf SheetLinks_RequestClose,
                                                        AddressOf sheetLinks_VisibleChanged,
                                                        True)
            Else
                sheetLinksCTRL.Focus()
            End If
        Else
            InitializeAndShowTaskPane(Of SheetLinks)(sheetLinksCTRL,
                                                        sheetLinksTaskpane,
                                                        "Sheet Links",
                                                        AddressOf SheetLinks_RequestClose,
                                                        AddressOf sheetLinks_VisibleChanged,
                                                        True)
        End If
    End Sub
#End Region

#Region "Sheet dependents and Precedents"
    Private Sub Button28_Click(sender As Object, e As RibbonControlEventArgs) Handles sheetDependentsButton.Click
        lastAction = AddressOf OpenSheetDependents
        OpenSheetDependents()
    End Sub

    ''' <summary>
    ''' Dependents and precedents share one shape. The opener chooses between rebuild, focus and
    ''' create, and the InitialiseSheet routine does the building.
    ''' </summary>
    Private Sub OpenSheetDependents()
        If Not ChkIfLicenseValid() Then Return

        If Not sheetDependentsTaskpane Is Nothing AndAlso sheetDependentsTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot sheetDependentsCTRL.awb Then

                sheetDependentsTaskpane.Visible = False

                InitialiseSheetDep()
            Else
                sheetDependentsCTRL.Focus()
            End If
        Else
            InitialiseSheetDep()
        End If

    End Sub


    ''' <summary>
    ''' Prepares the data first. If Initialize returns False, no control or pane is created.
    ''' </summary>
    Private Sub InitialiseSheetDep()
        Dim n As New _4_SheetD_Pre

        If Not n.Initialize() Then Return

        ' A pane is only created when no control exists. If one already does, the freshly
        ' initialised object n is simply dropped.
        If sheetDependentsCTRL Is Nothing Then
            ' The control is built around the already initialised object, so its data is ready
            ' before the pane appears.
            sheetDependentsCTRL = New SheetD(n)
            AddHandler sheetDependentsCTRL.RequestClose, AddressOf SheetDependents_RequestClose
            ShowTaskPane(sheetDependentsTaskpane, sheetDependentsCTRL, "Trace Sheet Dependents")
            AddHandler sheetDependentsTaskpane.VisibleChanged, AddressOf SheetDependents_VisibleChanged
            sheetDependentsTaskpane.Width = sheetDependentsTaskpane.Width
            sheetDependentsTaskpane.Control.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Mirror of InitialiseSheetDep for precedents: a failed Initialize stops everything, and an
    ''' existing control blocks a new pane.
    ''' </summary>
    Private Sub InitialiseSheetPre()
        Dim n As New _4e_SheetP_Pre

        If Not n.Initialize() Then Return

        If sheetPrecedentsCTRL Is Nothing Then
            sheetPrecedentsCTRL = New SheetP(n)
            AddHandler sheetPrecedentsCTRL.RequestClose, AddressOf SheetPrecedents_RequestClose
            ShowTaskPane(sheetPrecedentsTaskpane, sheetPrecedentsCTRL, "Trace Sheet Precedents")
            AddHandler sheetPrecedentsTaskpane.VisibleChanged, AddressOf SheetPrecedents_VisibleChanged
            sheetPrecedentsTaskpane.Width = sheetPrecedentsTaskpane.Width
            sheetPrecedentsTaskpane.Control.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the precedents pane when another workbook is active, focuses it when the same one
    ''' is active, and otherwise initialises it.
    ''' </summary>
    Private Sub OpenSheetPrecedents()
        If Not ChkIfLicenseValid() Then Return

        If Not sheetPrecedentsTaskpane Is Nothing AndAlso sheetPrecedentsTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot sheetPrecedentsCTRL.awb Then

                sheetPrecedentsTaskpane.Visible = False

                InitialiseSheetPre()

            Else
                sheetPrecedentsCTRL.Focus()
            End If
        Else
            InitialiseSheetPre()
        End If


    End Sub


    Private Sub Button5_Click_1(sender As Object, e As RibbonControlEventArgs) Handles sheetPrecedentsButton.Click
        lastAction = AddressOf OpenSheetPrecedents
        OpenSheetPrecedents()
    End Sub
#End Region
#End Region

#Region "Sort"
    Private Sub Button21_Click(sender As Object, e As RibbonControlEventArgs) Handles sortColumnsButton.Click
        lastAction = AddressOf OpenSortCol
        OpenSortCol()
    End Sub

    ''' <summary>
    ''' Standard three-way choice, with creation delegated to OpenSortColTaskpane so the user is
    ''' asked for a range.
    ''' </summary>
    Private Sub OpenSortCol()
        If Not ChkIfLicenseValid() Then Return

        If Not SortColumnsTaskpane Is Nothing AndAlso SortColumnsTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot SortColumnsCTRL.awb Then
                SortColumnsTaskpane.Visible = False

                OpenSortColTaskpane()
            Else
                SortColumnsCTRL.Focus()
            End If
        Else
            OpenSortColTaskpane()
        End If
    End Sub

    ''' <summary>
    ''' Unlike OpenToMappingPane, there is no check for an existing control. Each successful call
    ''' replaces SortColumnsCTRL with a new control for the chosen range.
    ''' </summary>
    Private Sub OpenSortColTaskpane()
        If Not RangeCheck() Then Return

        Dim inputRange As Excel.Range = Nothing

        inputRange = uInputSelection("Select range with the columns you want to sort.",
                                      "Input Range",
                                      Globals.ThisAddIn.Application)

        ' A cancelled range prompt returns Nothing and leaves the current control and pane
        ' untouched.
        If inputRange Is Nothing Then Return

        SortColumnsCTRL = New SortCols(inputRange)

        AddHandler SortColumnsCTRL.RequestClose, AddressOf sortColumns_RequestClose
        ShowTaskPane(SortColumnsTaskpane, SortColumnsCTRL, "Sort Columns")
        AddHandler SortColumnsTaskpane.VisibleChanged, AddressOf SortColumns_VisibleChanged
        SortColumnsTaskpane.Width = SortColumnsTaskpane.Width
        SortColumnsTaskpane.Control.Focus()
    End Sub


    ''' <summary>
    ''' Row sorting mirrors column sorting: rebuild for another workbook, focus for the same one,
    ''' otherwise prompt and create.
    ''' </summary>
    Private Sub OpenSortRow()
        If Not ChkIfLicenseValid() Then Return

        If Not SortRowsTaskpane Is Nothing AndAlso SortRowsTaskpane.Visible Then
            If Globals.ThisAddIn.Application.ActiveWorkbook IsNot SortRowsCTRL.awb Then
                SortRowsTaskpane.Visible = False

                OpenSortRowTaskpane()
            Else
                SortRowsCTRL.Focus()
            End If
        Else
            OpenSortRowTaskpane()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as OpenSortColTaskpane: range check, prompt, build the control from the range,
    ''' then show the pane and wire up its handlers.
    ''' </summary>
    Private Sub OpenSortRowTaskpane()
        If Not RangeCheck() Then Return

        Dim inputRange As Excel.Range = Nothing

        inputRange = uInputSelection("Select range with the rows you want to sort.",
                                      "Input Range",
                                      Globals.ThisAddIn.Application)

        If inputRange Is Nothing Then Return

        ' Each call replaces SortRowsCTRL with a control bound to the newly chosen range.
        SortRowsCTRL = New SortRows(inputRange)

        AddHandler SortRowsCTRL.RequestClose, AddressOf sortRows_RequestClose
        ShowTaskPane(SortRowsTaskpane, SortRowsCTRL, "Sort Rows")
        AddHandler SortRowsTaskpane.VisibleChanged, AddressOf SortRows_VisibleChanged
        SortRowsTaskpane.Width = SortRowsTaskpane.Width
        SortRowsTaskpane.Control.Focus()
    End Sub

    Private Sub sortRowsButton_Click(sender As Object, e As RibbonControlEventArgs) Handles sortRowsButton.Click
        lastAction = AddressOf OpenSortRow
        OpenSortRow()
    End Sub

#End Region

#Region "ChartColorPainter"
    ''' <summary>
    ''' If a ChartColorPainter form is already open, TryFocusForm focuses it and the method stops.
    ''' Otherwise the form opens only when a chart is selected.
    ''' </summary>
    Private Sub chartColorPainterSub()
        If Not ChkIfLicenseValid() Then Return
        If TryFocusForm(Of ChartColorPainter)() Then Return

        Dim sel As Object
        ' sel is read only so the Finally block can release it. The chart test itself comes from
        ' CheckSelectionType.
        sel = Globals.ThisAddIn.Application.Selection

        Try
            ' With Option Compare Text, this matches "ChartObject" in any letter case.
            If CheckSelectionType() = "ChartObject" Then
                ShowForm(Of ChartColorPainter)()
            Else
                ShowWarningBox("Select a chart.", "Invalid Selection", Nothing)
            End If

        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ' Finally runs on success, on the warning path and after an exception alike, so the
            ' selection reference is released on every path past this point.
            ReleaseComObjects(sel)
        End Try
    End Sub

    Private Sub Button37_Click_1(sender As Object, e As RibbonControlEventArgs) Handles chartColorPainterButton.Click
        lastAction = AddressOf chartColorPainterSub
        chartColorPainterSub()
    End Sub
#End Region

#Region "Navigate"
    ''' <summary>
    ''' Focuses an already open navigator if there is one. Otherwise it opens the chart navigator
    ''' for a chart or the formula navigator for a formula cell, and does nothing for any other
    ''' selection type.
    ''' </summary>
    Private Sub NavigateSub()
        Dim sel As Object = Nothing

        Try
            ' A Return here still runs Finally, with sel still Nothing.
            If TryFocusForm(Of FormulaNavigator)() Then Return
            If TryFocusForm(Of ChartNavigation)() Then Return

            sel = Globals.ThisAddIn.Application.Selection

            Select Case CheckSelectionType()
                Case "ChartObject"
                    ShowForm(Of ChartNavigation)()

                Case "Excel Range"
                    TryFocusForm(Of FormulaNavigator)()
                    ' Late-bound calls on the Object selection. Only the top-left cell is
                    ' examined, so for B2:D5 with a formula in C3 but none in B2, the user gets
                    ' the warning.
                    If sel.cells(1, 1).hasformula Then
                        ' Strict less-than: a formula of 2083 characters opens the navigator,
                        ' while one of 2084 or more gets the warning.
                        If sel.cells(1, 1).formula.length < 2084 Then
                            ShowForm(Of FormulaNavigator)()
                        Else
                            ShowWarningBox("The formula is too long to be evaluated.", "Invalid Selection", Nothing)
                        End If
                    Else
                        ShowWarningBox("Select a cell with a formula.", "Invalid Selection", Nothing)
                    End If
            End Select
        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(sel)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As RibbonControlEventArgs) Handles navigateButton.Click
        lastAction = AddressOf NavigateSub
        NavigateSub()
    End Sub
#End Region

#Region "Add Text to Formula"
    ''' <summary>
    ''' Opens AddToFormula modally after the license and range checks. ShowDialog blocks until the
    ''' form closes, and only then does ReleaseComStuff run.
    ''' </summary>
    Private Sub AddTexttoFormulaSub()
        If Not ChkIfLicenseValid() Then Return
        If Not RangeCheck() Then Return

        Dim f As New AddToFormula
        f.Focus()
        f.ShowDialog()
        ' Runs only after the dialog has closed, because ShowDialog does not return until then.
        ReleaseComStuff()
    End Sub

    Private Sub Button30_Click(sender As Object, e As RibbonControlEventArgs) Handles AddTextToFormulaButton.Click
        lastAction = AddressOf AddTexttoFormulaSub
        AddTexttoFormulaSub()
    End Sub
#End Region

#Region "ChartNavigation"
    ''' <summary>
    ''' Same shape as chartColorPainterSub: focus an open ChartNavigation form, otherwise open one
    ''' only when a chart is selected.
    ''' </summary>
    Private Sub chartNavigationSub()
        If Not ChkIfLicenseValid() Then Return
        If TryFocusForm(Of ChartNavigation)() Then Return

        Dim sel As Object
        sel = Globals.ThisAddIn.Application.Selection

        Try
            If CheckSelectionType() = "ChartObject" Then
                ShowForm(Of ChartNavigation)()
            Else
                ShowWarningBox("Select a chart.", "Invalid Selection", Nothing)
            End If

        Catch ex As Exception
            GeneralErrorBox(ex)
        Finally
            ' Releases the selection on every path through the Try, including after an error has
            ' been reported.
            ReleaseComObjects(sel)
        End Try
    End Sub

    Private Sub chartNavigation_Click(sender As Object, e As RibbonControlEventArgs) Handles chartNavigationButton.Click
        lastAction = AddressOf chartNavigationSub
        chartNavigationSub()
    End Sub
#End Region

#Region "Pivot Table Formatting"

    ''' <summary>
    ''' Needs only a valid license, with no selection check before the form is shown.
    ''' </summary>
    Private Sub applyFormatsToPivotTableSub()
        If Not ChkIfLicenseValid() Then Return

        ShowForm(Of FormatPivotTable)()
    End Sub

    Private Sub Button15_Click(sender As Object, e As RibbonControlEventArgs) Handles applyFormatsToPivotTableButton.Click
        lastAction = AddressOf applyFormatsToPivotTableSub
        applyFormatsToPivotTableSub()
    End Sub
#End Region

#Region "Cell formatting"
    ''' <summary>
    ''' Opens the formatting settings form once the license check passes, with no selection
    ''' requirement.
    ''' </summary>
    Private Sub formatSettingsSub()
        If Not ChkIfLicenseValid() Then Return

        ShowForm(Of FormatSettings)()
    End Sub

    Private Sub Button3_Click(sender As Object, e As RibbonControlEventArgs) Handles formatSettingsButton.Click
        lastAction = AddressOf formatSettingsSub
        formatSettingsSub()
    End Sub
#End Region

#Region "Clean Wbs"
    ''' <summary>
    ''' Needs only the license check before the form is shown.
    ''' </summary>
    Private Sub cleanWBSub()
        If Not ChkIfLicenseValid() Then Return

        ShowForm(Of CleanWB)()
    End Sub

    Private Sub Button43_Click(sender As Object, e As RibbonControlEventArgs) Handles cleanWBButton.Click
        lastAction = AddressOf cleanWBSub
        cleanWBSub()
    End Sub
#End Region

#Region "Bookmark"
    ''' <summary>
    ''' Unlike the format and clean forms, the Bookmark form also requires RangeCheck to pass before
    ''' it is shown.
    ''' </summary>
    Private Sub TempSelectSub()
        If Not ChkIfLicenseValid() Then Return
        If Not RangeCheck() Then Return

        ShowForm(Of Bookmark)()
    End Sub

    Private Sub Button6_Click(sender As Object, e As RibbonControlEventArgs) Handles TempSelectButton.Click
        lastAction = AddressOf TempSelectSub
        TempSelectSub()
    End Sub
#End Region

End Class
