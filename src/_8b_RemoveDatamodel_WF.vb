' Shows a form that copies the user's chosen visible sheets of the active workbook into a new
' workbook and saves it in a chosen folder, using the source's file format and extension. Load
' fills the sheet list and suggests the source folder and the source name with "_Extracted"
' appended. The name box strips forbidden characters as the user types. Start checks the
' selection, runs the extraction behind a progress form, finds a free file path, saves, closes the
' form and reports. Shift+letter shortcuts and timed shortcut tooltips mirror the buttons.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.Office.Interop

Public Class _8b_RemoveDatamodel_WF


    ' Declare the ListViewResizer specifically with ListView
    Private listViewResizer As Z111_ListViewResizer(Of ListView)
    ''' <summary>
    ''' Resize can fire before Load has built listViewResizer, so this flag gates the resize
    ''' handler.
    ''' </summary>
    Private isLoaded As Boolean = False

    ''' <summary>
    ''' Shared by the progress helper calls in StartButton_Click; it is initialised and disposed
    ''' there in pairs.
    ''' </summary>
    Dim activeProgressForm As ProgressForm

    Dim cellRefsFount As Integer = 0
    Dim loopCt As Integer = 0
    Dim totalNumber As Integer

    Dim operationStopwatch As System.Diagnostics.Stopwatch
    ''' <summary>
    ''' Kept separately so the saved copy can reuse the source extension after the user edits the
    ''' bare name.
    ''' </summary>
    Private originalExtension As String ' Seperate the filename from its extension
    Private fileFormat As Excel.XlFileFormat
    Private folderpath As String


    ''' <summary>
    ''' Fills the sheet list and the default folder and name; isLoaded is set last so resizing waits
    ''' for the resizer.
    ''' </summary>
    Private Sub _8b_RemoveDatamodel_WF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Initialize the ListViewResizer with the ListView control
        listViewResizer = New Z111_ListViewResizer(Of ListView)(ListView1)

        ' Set explain/shortcuts button - not required on userform
        Z13_Functions_FrontEnd_Other.ExplainButtonImage(ExplainButton)

        Z13_Functions_FrontEnd_Other.KeyBoardButtonImage(ShowShortcutsButton)

        InitializeTooltips()

        ' List the visible sheets of the active workbook
        Dim objWorkbook As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook

        ' Hidden sheets are left out of the list, so they can never be extracted from this form.
        For Each ws As Excel.Worksheet In objWorkbook.Worksheets
            If ws.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                ListView1.Items.Add(ws.Name)
            End If
        Next


        ' Get file location of workbook to save to location
        folderpath = objWorkbook.FullName
        ' Cuts the name off the full path to get the folder, e.g. "C:\Data\Book.xlsx" minus
        ' "Book.xlsx" gives "C:\Data\" with its trailing separator.
        folderpath = folderpath.Replace(objWorkbook.Name, "")
        folderpath_TB.Text = folderpath

        ' Get fileformat to save
        fileFormat = objWorkbook.FileFormat
        ' Reused when saving so the extension matches the fileFormat passed to SaveAs.
        originalExtension = IO.Path.GetExtension(objWorkbook.FullName)

        fileName_TB.Text = objWorkbook.Name

        ' Drops the extension from the suggested name: "Book.xlsx" has length 9 and ".xlsx" length
        ' 5, leaving Substring(0, 4) = "Book". With no extension the name is unchanged.
        fileName_TB.Text = fileName_TB.Text.Substring(0, (fileName_TB.Text.Length - originalExtension.Length))

        fileName_TB.Text = fileName_TB.Text + "_Extracted"

        ' Sizes the single column to 95% of the list, e.g. 300 pixels gives 285, rounded to an
        ' Integer.
        ListView1.Columns(0).Width = ListView1.Width * 0.95

        isLoaded = True
    End Sub

    Private Sub UserControl1_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Code to adjust the controls on resize here
        If isLoaded Then
            listViewResizer.ResizeColumns()
        End If
    End Sub

    ''' <summary>
    ''' Items are typed as Object, so Checked is set through late binding on each ListViewItem.
    ''' </summary>
    Private Sub addRefButton_Click(sender As Object, e As EventArgs) Handles addRefButton.Click
        For Each ChkBox As Object In ListView1.Items
            ChkBox.Checked = True
        Next ChkBox
    End Sub
    Private Sub delRefButton_Click(sender As Object, e As EventArgs) Handles delRefButton.Click
        For Each ChkBox As Object In ListView1.Items
            ChkBox.Checked = False
        Next ChkBox
    End Sub

    ''' <summary>
    ''' An empty result from the folder picker leaves the current folder in place.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Opens folder location at charm directory, or this file location
        Dim temp As String = Z13_Functions_FrontEnd_Other.ChooseDirectory()
        ' Used as flag, if user presses cancel, keep using this folder location

        If String.IsNullOrEmpty(temp) = False Then
            ' Change folder location to the selected file
            folderpath = temp
            folderpath_TB.Text = temp
        End If
    End Sub
    ''' <summary>
    ''' Set while the handler rewrites the text itself, because that assignment raises TextChanged
    ''' again.
    ''' </summary>
    Private updatingText As Boolean = False
    ''' <summary>
    ''' Rebuilds the name without the listed characters, e.g. "a&lt;b" becomes "ab". The box is
    ''' rewritten and the warning shown only when something was removed.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles fileName_TB.TextChanged
        If updatingText Then Return

        Dim invalidChars As String = "<>?[]:|"
        Dim validChars As New StringBuilder(fileName_TB.Text.Length)
        Dim invalidCharsFound As Boolean = False

        ' Check for and build new string without invalid characters
        For Each currentChar As Char In fileName_TB.Text
            If Not invalidChars.Contains(currentChar) Then
                validChars.Append(currentChar)
            Else
                invalidCharsFound = True
            End If
        Next

        ' If invalid characters were found, update the textbox and notify the user
        If invalidCharsFound Then
            ' Set the flag before updating the text
            updatingText = True

            fileName_TB.Text = validChars.ToString()
            ' Setting Text resets the caret, so it is moved back to the end for continued typing.
            fileName_TB.SelectionStart = validChars.Length ' Move the cursor to the end

            ' Reset the flag after updating the text
            updatingText = False

            MessageBox.Show("Invalid characters removed. Characters such as <, >, ?, [, ], :, |, are not allowed.", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Runs the extraction. Optimized mode and the progress form are undone on success,
    ''' cancellation and error alike, and the sheet that was active at the start is reactivated in
    ''' Finally.
    ''' </summary>
    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        ' Check that at least 1 checkbox has been selected
        Dim OneCheckBox_ticked As Boolean
        For Each ChkBox As ListViewItem In ListView1.Items
            If ChkBox.Checked = True Then
                OneCheckBox_ticked = True
            End If
        Next ChkBox
        ' If user left all checkboxes empty, warn user and don't proceed
        If OneCheckBox_ticked = False Then
            Z10_Functions_FrontEnd_Messages.ShowWarningBox("Select at least one sheet.", "Invalid Selection", Nothing)
            Return
        End If

        ' From here on, carry on with the userform processing


        Dim objWorkbook As Excel.Workbook = Globals.ThisAddIn.Application.ActiveWorkbook
        Dim objWorksheet As Excel.Worksheet = Globals.ThisAddIn.Application.ActiveSheet
        ' Store original counts
        Dim totalNumberOfchecked_Sheets As Integer = 0

        Dim newSheets As Excel.Workbook = Nothing

        ' Started before the Try so every catch branch can dispose the progress form and turn
        ' optimized mode off again.
        Z6_ProgessForm_Functions.InitializeProgessform(activeProgressForm, operationStopwatch)
        Z08_Functions_Other.OptimizedMode(True)

        Try
            ' Collect the checked sheets
            Dim filteredSheets As New List(Of Excel.Worksheet)
            For Each chkbox As ListViewItem In ListView1.Items
                If chkbox.Checked = True Then
                    ' Looks the sheet up by the name shown in the list, so the list text must
                    ' still match a sheet name.
                    Dim ws As Excel.Worksheet = objWorkbook.Sheets(chkbox.Text)
                    filteredSheets.Add(ws)
                End If
            Next

            ' Limit the selection of sheets, not checking if the sheets will erase the datamodel
            Dim isDataModelKept = False
            ' The completion message below appears only if isDataModelKept is True when this call
            ' returns.
            newSheets = Z04_Functions_Specific.ExtractSheetsToNewWorkbook(objWorkbook, filteredSheets, isDataModelKept, activeProgressForm, operationStopwatch)
            totalNumberOfchecked_Sheets = filteredSheets.Count

            ' Progress UI and optimized mode end before saving, so any save prompt or message runs
            ' in normal mode.
            Z6_ProgessForm_Functions.DisposeProgressform(activeProgressForm, Nothing)
            Z08_Functions_Other.OptimizedMode(False)


            ' Nothing is saved or reported when the helper returns no workbook.
            If Not newSheets Is Nothing Then
                ' Save as new workbook
                Dim savepath As String = IO.Path.Combine(folderpath, fileName_TB.Text) + originalExtension
                Dim duplicateCounter As Integer = 1


                ' Appends a counter until the path is neither on disk nor open in Excel:
                ' "Book_Extracted.xlsx" taken gives "Book_Extracted(1).xlsx", then "(2)", and so
                ' on.
                While IO.File.Exists(savepath) Or Z08_Functions_Other.IsWorkbookOpen(IO.Path.GetFileName(savepath))
                    savepath = IO.Path.Combine(folderpath, fileName_TB.Text) + "(" + duplicateCounter.ToString + ")" + originalExtension
                    duplicateCounter += 1
                End While

                Try
                    ' Checks only the disk, builds the path with "\" and a space before the
                    ' counter, and continues from the counter the first loop reached.
                    While IO.File.Exists(savepath)
                        savepath = folderpath + "\" + fileName_TB.Text + " (" + duplicateCounter.ToString + ")" + originalExtension
                        duplicateCounter += 1
                    End While
                    newSheets.SaveAs(savepath, fileFormat)
                    ' False closes the new workbook without a save prompt, since it was just
                    ' saved.
                    newSheets.Close(False)

                    ' FINAL MESSAGE
                    Me.Close()

                    If isDataModelKept = True Then
                        Z10_Functions_FrontEnd_Messages.ShowCompletedMessageBox($"Completed! {totalNumberOfchecked_Sheets} sheet{Z10_Functions_FrontEnd_Messages.SHaveHas(totalNumberOfchecked_Sheets)} been extracted to a new workbook.", "Completed", Nothing)
                    End If
                    Z06_Functions_Cleanup.ReleaseComObjects(newSheets)

                Catch ex As Exception
                    ' Save failures land here. The new workbook is left open, so the message asks
                    ' the user to save it manually.
                    Me.Close()
                    Z10_Functions_FrontEnd_Messages.ShowWarningBox($"Completed! {totalNumberOfchecked_Sheets} sheet{Z10_Functions_FrontEnd_Messages.SHaveHas(totalNumberOfchecked_Sheets)} been extracted to a new workbook. However, the file could not be saved to the specified location.{Z10_Functions_FrontEnd_Messages.TwoLines()}Please save it manually.", "Completed", Nothing)
                    ' Handle other errors like read-only root folder or insufficient permissions

                End Try
            End If

        Catch ex As OperationCanceledException
            ' Cancellation thrown during extraction ends the run with a cancel notice instead of
            ' the general error box.
            Z6_ProgessForm_Functions.DisposeProgressform(activeProgressForm, Nothing)
            Me.Close()
            Z10_Functions_FrontEnd_Messages.OperationCancelledMsg(Nothing)
            Z08_Functions_Other.OptimizedMode(False)
        Catch ex As Exception ' Catch-all for other exceptions
            Z6_ProgessForm_Functions.DisposeProgressform(activeProgressForm, Nothing)
            Me.Close()
            Z08_Functions_Other.OptimizedMode(False)
            Z10_Functions_FrontEnd_Messages.GeneralErrorBox(ex)
        Finally
            ' Activate the first worksheet
            objWorksheet.Activate()
        End Try


    End Sub

    ''' <summary>
    ''' Each Shift+letter combination listed here is consumed with True, so it does not reach the
    ''' focused control, the name box included. Any other key goes to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Handle SHIFT+H
        If keyData = (Keys.H Or Keys.Shift) Then
            ExplainButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.X Or Keys.Shift) Then
            ShowShortcutsButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.A Or Keys.Shift) Then
            addRefButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.D Or Keys.Shift) Then
            delRefButton.PerformClick()
            Return True
        ElseIf keyData = (Keys.V Or Keys.Shift) Then
            Button1.PerformClick()
            Return True
        ElseIf keyData = (Keys.F Or Keys.Shift) Then
            fileName_TB.Focus()
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub YourFormName_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Z06_Functions_Cleanup.CommonClosingProceduresWF(Me, controlTooltips)
    End Sub

    Private Sub gotoWSButton_Click(sender As Object, e As EventArgs)
        Z13_Functions_FrontEnd_Other.ChangeFocustoWS_WindowsForm()
    End Sub

#Region "Tooltips & Shortcuts"
    ' Tooltips

    ' Button close pop up box
    Private Sub ShowShortcutButtonClick(sender As Object, e As EventArgs) Handles ShowShortcutsButton.Click
        Z12_Functions_FrontEnd_Tooltips.ShortCutsToolTipsMain(tooltipsVisible, controlTooltips, controlTooltipsText, disposeTimer)
    End Sub
    ' Initialize the disposal timer
    WithEvents disposeTimer As New Timer With {.Interval = 15000}
    Private Sub disposeTimer_Tick(sender As Object, e As EventArgs) Handles disposeTimer.Tick
        Z12_Functions_FrontEnd_Tooltips.DisposeAllToolTips(controlTooltips)
        tooltipsVisible = False

        disposeTimer.Stop()

    End Sub


    ''' <summary>
    ''' Holds the live shortcut tooltips per control, so they can be disposed on timer tick,
    ''' repositioned on move or resize, and cleaned up on closing.
    ''' </summary>
    Private controlTooltips As New Dictionary(Of Control, ToolTip)
    Private formToolTip As New ToolTip()
    Private tooltipsVisible As Boolean = False
    ''' <summary>
    ''' Shortcut text per control, filled by InitializeTooltips and read when the shortcut tips are
    ''' shown or moved.
    ''' </summary>
    Private controlTooltipsText As New Dictionary(Of Control, String)
    Private Sub InitializeTooltips()
        '*** Add Tooltips to the form
        ' ADD SHORTCUT TO USERFORM TOOLTIPS

        Z12_Functions_FrontEnd_Tooltips.AddTooltip(StartButton, "Enter", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(cancel_Button, "ESC", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(addRefButton, "Shift+A", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(delRefButton, "Shift+D", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(Button1, "Shift+V", controlTooltipsText)
        Z12_Functions_FrontEnd_Tooltips.AddTooltip(fileName_TB, "Shift+F", controlTooltipsText)

        ' Hover text is wrapped near 60 characters at a word boundary.
        formToolTip.SetToolTip(StartButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord("Extract selected sheets to a new workbook.", 60))
        formToolTip.SetToolTip(ExplainButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(Globals.ThisAddIn.HelpText, 60))
        formToolTip.SetToolTip(ShowShortcutsButton, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(Globals.ThisAddIn.ShortcutText, 60))
        formToolTip.SetToolTip(cancel_Button, Z12_Functions_FrontEnd_Tooltips.InsertLineBreakAtNearestWord(Globals.ThisAddIn.CloseText, 60))

        Z12_Functions_FrontEnd_Tooltips.ConfigureTooltips(formToolTip)

    End Sub

    ' Sub to delete the shortcut and tooltips if these events move
    Private Sub Worksheets_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        ' Moving the form runs the same helper as resizing, so shown shortcut tips follow the
        ' controls.
        Z12_Functions_FrontEnd_Tooltips.ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
    ' Call resize event, a consequence is that shortcutsvisible WILL always be false
    Private Sub Worksheets_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Z12_Functions_FrontEnd_Tooltips.ShortCutsToolTipsReposition(tooltipsVisible, controlTooltips, controlTooltipsText)
    End Sub
#End Region

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        Z14_WebsiteLinks.WebsiteRemoveDataModel()
    End Sub
End Class
