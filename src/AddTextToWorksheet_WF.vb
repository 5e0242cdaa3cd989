''' <summary>
''' A dialog that collects a left text (TextBox1) and a right text (TextBox2) and exposes them
''' through public fields, closing with DialogResult.OK when at least one text is filled in. When
''' focus is not in a text box, Shift key shortcuts move focus or press the help and shortcut
''' buttons. Shortcut-label tooltips are shown through ShowShortcutsButton, follow the form when it
''' moves or resizes, and are disposed by a 15-second timer. Closing the form, by any route, runs
''' shared cleanup and refocuses the "Sheets" task pane.
''' </summary>
Public Class AddTextToWorksheet_WF
    ''' <summary>
    ''' Public so the texts stay readable after the dialog closes; they are filled in the Button1
    ''' handler, before validation.
    ''' </summary>
    Public addRight As String
    Public addLeft As String

    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    Private controlTooltipsText As New Dictionary(Of Control, String)
    ''' <summary>
    ''' Shared visibility flag handed to the shortcut-tooltip helpers; the timer resets it to False
    ''' after disposing them.
    ''' </summary>
    Private tooltipsVisible As Boolean = False
    Private toolTip As New ToolTip()

    Public Sub New(formName As String, label1Name As String, label2Name As String)
        InitializeComponent()

        Me.Text = formName
        Me.Label1.Text = label1Name
        Me.Label2.Text = label2Name

        ' TextBox1 starts focused, so the Shift shortcuts are passed through as typed text until
        ' focus leaves the text boxes.
        TextBox1.Select()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        addRight = TextBox2.Text
        addLeft = TextBox1.Text

        ' Only both texts empty is refused; for example, left "A" with an empty right text passes.
        If String.IsNullOrEmpty(addRight) AndAlso String.IsNullOrEmpty(addLeft) Then
            ShowWarningBox("Please specify a text to proceed.", "Add Text To Formula", Nothing)
            ' Setting a DialogResult other than None on a modal form closes it, so the dialog ends
            ' with No after the warning.
            Me.DialogResult = DialogResult.No
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' ProcessCmdKey runs before the focused text box sees the key, and returning True consumes
        ' it. While a text box has focus, keys are passed on so typed characters reach it.
        If TypeOf Me.ActiveControl Is TextBox Then
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If

        ' The comparison is against the exact key combination, so Ctrl+Shift+1 matches none of
        ' these branches.
        If keyData = (Keys.Shift Or Keys.D1) Then
            TextBox1.Focus()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.D2) Then
            TextBox2.Focus()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.H) Then
            ' Trigger the Click event of ExplainButton
            ExplainButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.X) Then
            ' Trigger the Click event of ShowShortcutsButton
            ShowShortcutsButton.PerformClick()
            Return True
        End If

        ' Call the base class implementation for other keys
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Runs for every close, including Cancel and the close caused by setting DialogResult.
    ''' </summary>
    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' DESCRIPTION: If the user closes the form with a task pane open, then refresh the task pane
        CommonClosingProceduresWF(Me, controlTooltips)
        RefocusCustomTaskPane("Sheets")
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub AddText_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ExplainButtonImage(ExplainButton)
        KeyBoardButtonImage(ShowShortcutsButton)

        InitializeTooltips()
    End Sub

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' The interval is in milliseconds, so 15000 gives the 15 seconds that the Tick handler relies
    ''' on.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000}
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        ' Dispose of the tooltips after 15 seconds. Resolves issue with tooltips not fully disposing
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        ' Stopping the timer makes the disposal run once for each start rather than repeating
        ' every 15 seconds.
        disposeTimer.Stop()
    End Sub

    Private Sub InitializeTooltips()
        ' These entries hold shortcut labels in controlTooltipsText for the shortcut display; they
        ' are separate from the hover ToolTip set below.
        AddTooltip(TextBox1, "Shift+1", controlTooltipsText)
        AddTooltip(TextBox2, "Shift+2", controlTooltipsText)

        AddTooltip(Button1, "Enter", controlTooltipsText)
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)

        ' Each hover text goes through InsertLineBreakAtNearestWord with the same width argument
        ' of 60.
        toolTip.SetToolTip(Button1, InsertLineBreakAtNearestWord("Apply changes.", 60))
        toolTip.SetToolTip(TextBox1, InsertLineBreakAtNearestWord("Enter text.", 60))
        toolTip.SetToolTip(TextBox2, InsertLineBreakAtNearestWord("Enter text.", 60))
        toolTip.SetToolTip(ExplainButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        ConfigureTooltips(toolTip)
    End Sub

    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles Me.Move
        ' Move and Resize both reposition, so visible shortcut tooltips stay aligned with their
        ' controls.
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        WebsiteSheetsRename()
    End Sub
End Class
