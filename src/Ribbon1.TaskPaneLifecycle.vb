' Opens and closes the custom task panes that host the ribbon's tools. A tool opens through
' InitializeAndShowTaskPane, which creates the control only when none exists yet, hooks the
' control's RequestClose event and the pane's VisibleChanged event, and then shows the pane. A
' tool closes through its own RequestClose handler, which calls GenericRequestClose; that unhooks
' both events and then calls DisposeTaskPane. The control and pane references are passed ByRef, so
' the shared fields end up Nothing and the next open builds a new control.
Option Compare Text

Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    'Global Variables

    Friend WithEvents Menu5 As RibbonMenu
    Friend WithEvents Menu6 As RibbonMenu
    Friend WithEvents NumberFormatButton As RibbonButton
    Friend WithEvents PercentageFormatButton As RibbonButton
    Friend WithEvents Menu8 As RibbonMenu
    Friend WithEvents CustomFormat6Button As RibbonButton
    Friend WithEvents CustomFormat7Button As RibbonButton
    Friend WithEvents CustomFormat8Button As RibbonButton
    Friend WithEvents CustomFormat9Button As RibbonButton
    Friend WithEvents CustomFormat10Button As RibbonButton
    Friend WithEvents Menu9 As RibbonMenu
    Friend WithEvents Symbol10Button As RibbonButton
    Friend WithEvents Symbol11Button As RibbonButton
    Friend WithEvents Symbol12Button As RibbonButton
    Friend WithEvents Symbol9Button As RibbonButton
    Friend WithEvents Symbol13Button As RibbonButton
    Friend WithEvents Symbol14Button As RibbonButton
    Friend WithEvents Symbol15Button As RibbonButton
    Friend WithEvents Symbol16Button As RibbonButton
    Friend WithEvents Symbol17Button As RibbonButton
    Friend WithEvents WrapCubeAroundN As RibbonButton
    Friend WithEvents CustomFormat11Button As RibbonButton
    Friend WithEvents Menu12 As RibbonMenu


    Private Sub Ribbon1_Load(ByVal sender As System.Object, ByVal e As RibbonUIEventArgs) Handles MyBase.Load
        ' Makes this ribbon reachable through ThisAddIn before LoadLabels runs.
        ThisAddIn.MyRibbonInstance = Me
        LoadLabels()
    End Sub

    ''' <summary>
    ''' The hosted control is disposed before the pane is removed from the add-in's collection and
    ''' disposed. Any exception is swallowed, and the Finally block still clears both ByRef
    ''' arguments. Focus returns to the worksheet even when taskPane was already Nothing.
    ''' </summary>
    Private Sub DisposeTaskPane(ByRef taskPane As Microsoft.Office.Tools.CustomTaskPane, ByRef control As UserControl)
        If taskPane IsNot Nothing Then
            Try
                If control IsNot Nothing Then
                    control.Dispose()
                End If
                Globals.ThisAddIn.CustomTaskPanes.Remove(taskPane)
                taskPane.Dispose()
            Catch ex As Exception
            Finally
                control = Nothing
                taskPane = Nothing
            End Try
        End If
        ChangeFocusToWS()
    End Sub

    ''' <summary>
    ''' Events are unhooked before disposal, so a closing pane makes no further calls into this
    ''' class. The pane is disposed only when control is not Nothing. ReleaseComStuff runs in every
    ''' case.
    ''' </summary>
    Private Sub GenericRequestClose(ByRef taskPane As Microsoft.Office.Tools.CustomTaskPane, ByRef control As ICloseRequestable, visibleChangedHandler As EventHandler, requestCloseHandler As EventHandler)
        If taskPane IsNot Nothing Then
            RemoveHandler taskPane.VisibleChanged, visibleChangedHandler
        End If

        If control IsNot Nothing Then
            RemoveHandler control.RequestClose, requestCloseHandler
            DisposeTaskPane(taskPane, DirectCast(control, UserControl))
            control = Nothing
        End If

        ReleaseComStuff()
    End Sub

    Private Sub OpenConvertPivotPane()
        ' Both selection checks must pass. On failure, a warning is shown and no pane or control
        ' is created.
        If Not IsSelectionPivotTable(Globals.ThisAddIn.Application) Then
            ShowWarningBox("Select a PivotTable.", "Invalid Selection", Nothing)
            Exit Sub
        End If

        If MultiplePivotTableOnSheet() Then
            ShowWarningBox("Select a PivotTable on a sheet with not more than one PivotTable.", "Invalid Selection", Nothing)
            Exit Sub
        End If

        InitializeAndShowTaskPane(convertPivotCTRL, convertPivotTaskpane, "Convert PivotTable", Sub() convertPivot_RequestClose(), AddressOf convertPivot_VisibleChanged, False)
    End Sub

    ''' <summary>
    ''' The New constraint lets the method build the control. Editing mode blocks every tool except
    ''' the one titled "Sheet Links", and Option Compare Text makes that title match
    ''' case-insensitive. If ctrl already exists, nothing happens, so repeated clicks never stack
    ''' panes. RangeCheck is consulted only when rngChkBool is True, because OrElse short-circuits.
    ''' </summary>
    Public Sub InitializeAndShowTaskPane(Of T As {UserControl, ICloseRequestable, New})(ByRef ctrl As T, ByRef taskPane As Microsoft.Office.Tools.CustomTaskPane, title As String, requestCloseHandler As EventHandler, visibleChangedHandler As EventHandler, Optional rngChkBool As Boolean = False)
        If Not ChkIfEditMode() OrElse title = "Sheet Links" Then
            If ctrl Is Nothing AndAlso (Not rngChkBool OrElse RangeCheck()) Then
                ctrl = New T()
                AddHandler ctrl.RequestClose, requestCloseHandler
                ShowTaskPane(taskPane, ctrl, title)
                ' Hooked only after ShowTaskPane has been given the pane, so the handler is
                ' attached to the pane that is shown.
                AddHandler taskPane.VisibleChanged, visibleChangedHandler
                taskPane.Width = taskPane.Width
                ' Focus goes to the worksheet first and then to the pane's control, so the pane
                ' ends up holding the focus.
                ChangeFocusToWS()
                taskPane.Control.Focus()
            End If
        Else
            ShowWarningBox("The tool cannot be started while in editing mode.", "Invalid Selection", Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Each close handler passes its own address, so GenericRequestClose can detach it with
    ''' RemoveHandler.
    ''' </summary>
    Private Sub Worksheets_RequestClose()
        GenericRequestClose(worksheetsTaskpane, worksheetsCTRL, AddressOf Worksheets_VisibleChanged, AddressOf Worksheets_RequestClose)
    End Sub

    Private Sub ModifySelect_RequestClose()
        GenericRequestClose(modifySelectTaskpane, modifySelectCTRL, AddressOf ModifySelect_VisibleChanged, AddressOf ModifySelect_RequestClose)
    End Sub

    Private Sub Objects_RequestClose()
        GenericRequestClose(objectsTaskpane, objectsCTRL, AddressOf objects_VisibleChanged, AddressOf Objects_RequestClose)
    End Sub

    Private Sub copyPaste_RequestClose()
        GenericRequestClose(copyPasteTaskpane, copyPasteCTRL, AddressOf copyPaste_VisibleChanged, AddressOf copyPaste_RequestClose)
    End Sub

    Private Sub SheetLinks_RequestClose()
        GenericRequestClose(sheetLinksTaskpane, sheetLinksCTRL, AddressOf sheetLinks_VisibleChanged, AddressOf SheetLinks_RequestClose)
    End Sub
End Class
