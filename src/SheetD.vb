' Shows a prebuilt dependency tree for the active workbook in a Windows Forms control and moves
' Excel to whichever node the user picks. The constructor takes the tree root from the calculation
' object, and Load records the active workbook, attaches the root, expands the first two levels
' and sets up button images and tooltips. Selecting a node activates the recorded workbook and the
' target sheet, then selects a range or activates a chart according to the node's tag. Keyboard
' shortcuts press the buttons, and closing clears the shortcut tooltips before RequestClose is
' raised.
Option Compare Text
Option Strict On

Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports System.Windows.Forms

Public Class SheetD
    Implements Ribbon1.ICloseRequestable
    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose
    ''' <summary>
    ''' Set once in Load, and every later sheet lookup goes through it, so navigation stays on this
    ''' workbook even after another one becomes active.
    ''' </summary>
    Public awb As Microsoft.Office.Interop.Excel.Workbook = Nothing
    Private calcClass As _4_SheetD_Pre
    Dim topParentNode As TreeNode
    ''' <summary>
    ''' Holds the tooltips currently shown for shortcuts, keyed by control; the shared helpers
    ''' create and dispose them, and the text dictionary below supplies their labels.
    ''' </summary>
    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    Private controlTooltipsText As New Dictionary(Of Control, String)
    Private tooltipsVisible As Boolean = False
    Private toolTip As New ToolTip()
    ''' <summary>
    ''' 15000 ms means shortcut tooltips disappear after 15 seconds; the Tick handler stops the
    ''' timer, so each start gives one tick.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000}
    Public Sub New(calcClass As _4_SheetD_Pre)
        Me.calcClass = calcClass
        Me.topParentNode = calcClass.TopParentNode
        InitializeComponent()
    End Sub

    Private Sub SheetD_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Set the current active workbook to awb
        awb = Globals.ThisAddIn.Application.ActiveWorkbook

        'Populate the last cell range in Options worksheet
        PopulateLastCell()


        Me.TreeView1.Nodes.Add(topParentNode)
        ' Two levels are opened: the root and its first child. The count check avoids an index
        ' error when the root has no dependents.
        Me.TreeView1.Nodes(0).Expand() 'Expand the first node to show dependents of the root
        'Check if there are child nodes and expand the first child node
        If Me.TreeView1.Nodes(0).Nodes.Count > 0 Then
            Me.TreeView1.Nodes(0).Nodes(0).Expand()
        End If

        'Set the button images
        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)

        InitializeTooltips()
    End Sub

    ''' <summary>
    ''' Handling BeforeSelect means navigation happens as the click lands, before the tree changes
    ''' its selection.
    ''' </summary>
    Private Sub TreeView1_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView1.BeforeSelect

        Dim selectedNode As TreeNode = e.Node
        ' Tagged nodes carry the sheet and target; untagged nodes are treated as plain sheet names
        ' in the Else branch.
        Dim info As DependencyInfo = TryCast(selectedNode.Tag, DependencyInfo)

        If info IsNot Nothing Then
            Dim wb As Microsoft.Office.Interop.Excel.Worksheet
            ' The sheet is looked up in awb, the workbook the panel was opened for.
            wb = CType(awb.Worksheets(info.SheetName), Microsoft.Office.Interop.Excel.Worksheet)
            ' Workbook first, then sheet, because Excel's Range.Select fails unless the range's
            ' sheet is the active one.
            awb.Activate()
            wb.Activate()

            Select Case info.Type
                ' For example, a NormalRange tag with sheet "Data" and address "B4" activates Data
                ' and selects B4; an unlisted type only activates the sheet.
                Case "NormalRange", "InvestigateAddress", "D_conditional", "DV_conditional"
                    wb.Range(info.CellAddress).Select()
                Case "Chart"
                    CType(wb.ChartObjects(info.ObjectName), Microsoft.Office.Interop.Excel.ChartObject).Activate()
                Case "Hyperlink"
                    wb.Range(info.CellAddress).Select()
                Case Else
                    ' Handle other types if necessary
            End Select
        Else
            Dim name As String = selectedNode.Text

            ' Check if the name corresponds to a worksheet
            Try
                Dim wb As Microsoft.Office.Interop.Excel.Worksheet
                ' A node text that is not a sheet name makes this lookup throw; the empty Catch
                ' ignores it, so the click does nothing.
                wb = CType(awb.Worksheets(name), Microsoft.Office.Interop.Excel.Worksheet)
                awb.Activate()
                wb.Activate()
                Return

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returning True marks the key as handled so it never reaches the focused control; Esc,
    ''' Shift+H, Shift+G and Shift+X act as the four buttons.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = Keys.Escape Then
            CloseButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.H) Then
            ExplainButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.G) Then
            GoToWSButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.X) Then
            ShowShortcutsButton.PerformClick()
            Return True
        ElseIf keyData = Keys.Tab Then
            ' Tab from the close button wraps to the next control; Tab elsewhere falls through to
            ' default handling.
            If CloseButton.Focused Then
                Me.SelectNextControl(CloseButton, True, True, True, True)
                Return True
            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Tooltips are disposed before the event so none stay on screen once a listener removes
        ' the control.
        DisposeAllToolTips(controlTooltips)

        ' Raise the RequestClose event
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub
    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocusToWS()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

    Private Sub InitializeTooltips()
        AddTooltip(CloseButton, "ESC", controlTooltipsText)
        ' Each help text is wrapped at about 60 characters per line before being assigned.
        toolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))
        ConfigureTooltips(toolTip)
    End Sub

    ''' <summary>
    ''' Shortcut tooltips follow the control when it is moved or resized.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        'UserControl is moved
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        'Usercontrol is resized
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteTraceSheetDependents()
    End Sub

End Class
