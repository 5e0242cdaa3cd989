''' <summary>
''' Links to the pages of the website and a manual check for updates.
''' </summary>
Public Class Guidance_WF

    ''' <summary>
    ''' The keyboard image is set on the shortcut button, then the hints are registered.
    ''' InitializeTooltips has to run before the button is first clicked, since the click hands
    ''' controlTooltipsText to ShortCutsToolTipsMain.
    ''' </summary>
    Private Sub Guidance_WF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()
    End Sub

    Private Sub HomeButton_Click(sender As Object, e As EventArgs) Handles HomeButton.Click
        WebsiteHome()
    End Sub

    Private Sub AllToolsButton_Click(sender As Object, e As EventArgs) Handles AllToolsButton.Click
        WebsiteAllTools()
    End Sub

    Private Sub PracticeFilesButton_Click(sender As Object, e As EventArgs) Handles PracticeFilesButton.Click
        WebsitePracticeFiles()
    End Sub

    Private Sub BlogButton_Click(sender As Object, e As EventArgs) Handles BlogButton.Click
        WebsiteBlog()
    End Sub

    Private Sub ContactButton_Click(sender As Object, e As EventArgs) Handles ContactButton.Click
        WebsiteContact()
    End Sub

    ''' <summary>
    ''' False: this is a check the user asked for, so "no update available" is reported too.
    ''' </summary>
    Private Sub UpdateButton_Click(sender As Object, e As EventArgs) Handles UpdateButton.Click
        Z01_Functions_Checks.checkForUpdate(False)
    End Sub

    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The hint dictionary is handed to the shared closing routine, so it receives the hints
        ' this form has shown.
        CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' ProcessCmdKey sees keys before the focused control, and returning True stops them there.
    ''' keyData holds the key plus its modifiers, so a plain 1 matches D1 while Shift+1 or Ctrl+1
    ''' does not. Row and keypad digits lead to the same button.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = Keys.D1 OrElse keyData = Keys.NumPad1 Then
            HomeButton.PerformClick()
            Return True
        ElseIf keyData = Keys.D2 OrElse keyData = Keys.NumPad2 Then
            AllToolsButton.PerformClick()
            Return True
        ElseIf keyData = Keys.D3 OrElse keyData = Keys.NumPad3 Then
            PracticeFilesButton.PerformClick()
            Return True
        ElseIf keyData = Keys.D4 OrElse keyData = Keys.NumPad4 Then
            BlogButton.PerformClick()
            Return True
        ElseIf keyData = Keys.D5 OrElse keyData = Keys.NumPad5 Then
            ContactButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.U) Then
            UpdateButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.Shift Or Keys.X) Then
            ShowShortcutsButton.PerformClick()
            Return True
        End If
        ' Keys not matched above, Escape among them, go to the base handling.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    'TOOLTIPS
    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    Private controlTooltipsText As New Dictionary(Of Control, String)
    ''' <summary>
    ''' This one flag is shared by the shortcut button, the timer and the move and resize handlers.
    ''' </summary>
    Private tooltipsVisible As Boolean = False
    Private toolTip As New ToolTip()

    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        ' The timer is passed along with the flag and both dictionaries, so the helper can start
        ' it when hints are shown.
        ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub

    ''' <summary>
    ''' Shortcut tooltips are removed 15 s after being shown.
    ''' </summary>
    Private WithEvents disposeTimer As New Timer With {.Interval = 15000}

    ''' <summary>
    ''' The timer takes down every hint and clears the flag, so the next click shows them again.
    ''' Stopping it here makes it fire once per show.
    ''' </summary>
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False
        disposeTimer.Stop()
    End Sub

    Private Sub InitializeTooltips()
        ' The key texts here must match the combinations handled in ProcessCmdKey.
        AddTooltip(HomeButton, "1", controlTooltipsText)
        AddTooltip(AllToolsButton, "2", controlTooltipsText)
        AddTooltip(PracticeFilesButton, "3", controlTooltipsText)
        AddTooltip(BlogButton, "4", controlTooltipsText)
        AddTooltip(ContactButton, "5", controlTooltipsText)
        AddTooltip(UpdateButton, "Shift+U", controlTooltipsText)
        AddTooltip(cancel_Button, "ESC", controlTooltipsText)

        ' The hover descriptions live on the single toolTip, separate from the key hints held in
        ' controlTooltipsText.
        toolTip.SetToolTip(HomeButton, InsertLineBreakAtNearestWord("Open the home page of our website.", 60))
        toolTip.SetToolTip(AllToolsButton, InsertLineBreakAtNearestWord("Open the overview of all tools.", 60))
        toolTip.SetToolTip(PracticeFilesButton, InsertLineBreakAtNearestWord("Open the page with the practice files.", 60))
        toolTip.SetToolTip(BlogButton, InsertLineBreakAtNearestWord("Open our blog.", 60))
        toolTip.SetToolTip(ContactButton, InsertLineBreakAtNearestWord("Open the contact page.", 60))
        toolTip.SetToolTip(UpdateButton, InsertLineBreakAtNearestWord("Check whether a newer version is available.", 60))
        toolTip.SetToolTip(ShowShortcutsButton, InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        toolTip.SetToolTip(cancel_Button, InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))
        ConfigureTooltips(toolTip)
    End Sub

    ''' <summary>
    ''' Visible hints are repositioned whenever the form moves or resizes.
    ''' </summary>
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub

End Class
