' Shows the precedent tree prepared by the _4e_SheetP_Pre object given to the constructor, and
' lets the user jump in Excel to the sheet, chart or range behind each node. The constructor takes
' the tree's root node, Load attaches it to TreeView1 and only then sets isloaded, so BeforeSelect
' ignores selection events raised while the tree is built. Keyboard shortcuts are routed through
' the buttons' click handlers, and closing disposes the shortcut tooltips before raising
' RequestClose for the owner. Option Compare Text makes the string comparisons here, including the
' Select Case on node types, case-insensitive.
Option Compare Text


Public Class SheetP
    Implements Ribbon1.ICloseRequestable

    Public Event RequestClose As EventHandler Implements Ribbon1.ICloseRequestable.RequestClose
    ''' <summary>
    ''' Captured once at load; every node's sheet name is resolved against this workbook, not
    ''' whichever workbook is active later.
    ''' </summary>
    Public awb As Microsoft.Office.Interop.Excel.Workbook = Nothing

    Dim calcClass As _4e_SheetP_Pre
    Dim topParentNode As TreeNode
    ''' <summary>
    ''' Stays false until the tree is in place, and is reset to false after a navigation failure so
    ''' no further navigation is attempted while the form closes.
    ''' </summary>
    Dim isloaded As Boolean = False
    ''' <summary>
    ''' Limits the external-reference notice to one showing per form instance.
    ''' </summary>
    Dim notified As Boolean = False

    'tooltips
    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    Private controlTooltipsText As New Dictionary(Of Control, String)
    Private tooltipsVisible As Boolean = False
    Dim buttonToolTip As New ToolTip()

    Public Sub New(calcClass As _4e_SheetP_Pre)
        MyBase.New()

        Me.calcClass = calcClass
        topParentNode = calcClass.TopParentNode

        InitializeComponent()
    End Sub

    Private Sub SheetD_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        awb = Globals.ThisAddIn.Application.ActiveWorkbook

        PopulateLastCell()
        LoadNamesList(Globals.ThisAddIn.namesList)

        ' Any selection event raised while adding and expanding the first two levels is ignored,
        ' because isloaded is still false here.
        TreeView1.Nodes.Add(topParentNode)
        TreeView1.Nodes(0).Expand()
        If TreeView1.Nodes(0).Nodes.Count > 0 Then
            TreeView1.Nodes(0).Nodes(0).Expand()
        End If
        isloaded = True

        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)

        InitializeTooltips()

    End Sub

    ''' <summary>
    ''' Shift+H, Shift+G, Shift+X and Esc are caught here before the focused child control sees
    ''' them, and returning True marks them as consumed. Tab on CloseButton moves focus forward to
    ''' the next control in tab order instead of using the default handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = Keys.Escape Then
            CloseButton.PerformClick() 'Simulates a button click
            Return True
        ElseIf keyData = (Keys.H Or Keys.Shift) Then
            ExplainButton.PerformClick() 'Simulates a button click
            Return True
        ElseIf keyData = (Keys.G Or Keys.Shift) Then
            GoToWSButton.PerformClick() 'Simulates a button click
            Return True
        ElseIf keyData = (Keys.X Or Keys.Shift) Then
            ShowShortcutsButton.PerformClick() 'Simulates a button click
            Return True
        ElseIf keyData = Keys.Tab AndAlso CloseButton.Focused Then
            Me.SelectNextControl(CloseButton, True, True, True, True)
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Tooltips are disposed first so none are left on screen once the owner handles
        ' RequestClose.
        DisposeAllToolTips(controlTooltips)
        RaiseEvent RequestClose(Me, EventArgs.Empty) ' Raise the event 
    End Sub

    ''' <summary>
    ''' Navigation runs in BeforeSelect, so it happens for each node the user picks. Nodes whose Tag
    ''' is not a DependencyInfo are skipped.
    ''' </summary>
    Private Sub TreeView1_BeforeSelect(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView1.BeforeSelect

        If isloaded Then
            Try
                Dim node As TreeNode = e.Node
                Dim info As DependencyInfo = TryCast(node.Tag, DependencyInfo)

                If Not info Is Nothing Then  ' Ensure info is not Nothing
                    ' An empty WorkbookName marks a target inside awb. Any other value is an
                    ' external file, which is never navigated to.
                    If info.WorkbookName = "" Then

                        ' Activate Worksheet
                        Dim Worksheet As Microsoft.Office.Interop.Excel.Worksheet = awb.Worksheets(info.SheetName)
                        ' The workbook is activated before the sheet so that the sheet activation
                        ' happens in that workbook.
                        awb.Activate()
                        Worksheet.Activate()

                        ' Check if Object is Chart or else
                        Select Case info.Type
                            ' NormalRange, and any type not listed, only activate the sheet.
                            ' Hyperlink and Range both select CellAddress.
                            Case "NormalRange"
                            Case "Chart"
                                SelectChartObject(CType(Worksheet, Microsoft.Office.Interop.Excel._Worksheet).ChartObjects(info.ObjectName))
                            Case "Hyperlink"
                                CType(Worksheet, Microsoft.Office.Interop.Excel._Worksheet).Range(info.CellAddress).Select()
                            Case "Range"
                                CType(Worksheet, Microsoft.Office.Interop.Excel._Worksheet).Range(info.CellAddress).Select()
                        End Select

                    Else
                        ' External File
                        If notified = False Then
                            InfoBox("External references will not be selected. Note that external references are only evaluated for charts and not considered for hyperlinks or worksheets.", "Trace Sheet Precedents")
                            notified = True
                        End If
                    End If
                End If
                ' Focus is taken back after the Excel objects are activated, so ProcessCmdKey
                ' shortcuts keep reaching this form.
                Me.Focus()
            Catch ex As Exception
                isloaded = False
                CloseButton.PerformClick()
                ShowWarningBox("It seems that" & Globals.ThisAddIn.RangeCannotBeAccessedText & ". Please restart the tool.", "Trace Sheet Precedents", Nothing)
            End Try
        End If
    End Sub


#Region "Tooltips"

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs) Handles GoToWSButton.Click
        ChangeFocusToWS()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) _
    Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub
    Private WithEvents disposeTimer As New Timer() With {
        .Interval = 15000
    }
    ''' <summary>
    ''' Runs 15000 ms after the timer starts. It hides the shortcut tooltips, clears the visibility
    ''' flag and stops the timer, so each start produces a single tick.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub
    Private Sub InitializeTooltips()
        ' Only CloseButton gets a shortcut label here, through controlTooltipsText. The other
        ' buttons get hover text passed through InsertLineBreakAtNearestWord with a limit of 60.
        AddTooltip(CloseButton, "ESC", controlTooltipsText)
        buttonToolTip.SetToolTip(GoToWSButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.FocusText, 60))
        buttonToolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        buttonToolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        buttonToolTip.SetToolTip(CloseButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ' Call configuration function for the tooltips
        ConfigureTooltips(buttonToolTip)
    End Sub

    ''' <summary>
    ''' Visible shortcut tooltips are repositioned on each move and resize, so they follow their
    ''' controls.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
#End Region

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
    End Sub

    ''' <summary>
    ''' Shift+H also reaches this handler, through ProcessCmdKey.
    ''' </summary>
    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteTraceSheetPrecedents()
    End Sub
End Class
