' Backs the new-sheet, symbol and alignment parts of the settings form, working against the Excel
' host application. A symbol is read through the host InputBox and length-checked, then stored
' into the active profile and saved. Ranges for new sheets are kept as two parallel lists, the
' NewSheetCB items and newNS.sheetSettings.cf, so that combo index i always describes cf(i).
' Adding and removing ranges update both lists together. The alignment handlers keep the indent,
' wrap-text and shrink-to-fit controls mutually consistent.
Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class FormatSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "" when the user cancels or the text is too long, otherwise the typed text; for
    ''' example, with maxLength 3, "abcd" shows a warning and returns "".
    ''' </summary>
    Private Function ChangeSymbolUserinput(prompt As String, maxLength As Integer) As String
        Dim appInput = Globals.ThisAddIn.Application.InputBox(prompt, "Input: Symbol", "")
        Dim userInput As String = ""

        ' The host InputBox returns Boolean False on cancel, so this type check must come before
        ' reading a length.
        If TypeOf appInput Is Boolean Then
            ' Handle the case where the user canceled the input
            Return userInput
        ElseIf appInput.length <= maxLength Then
            userInput = CStr(appInput)
            Return userInput
        Else
            ShowWarningBox($"A maximum of {maxLength} characters is allowed.", "Invalid Input", Me.Owner)
            Return userInput
        End If
    End Function

    Public Sub ChangeSymbols(selind As Integer)
        isloaded = False
        ' selind indexes the profile's symbols; the combo box's current text is written there and
        ' then saved to JSON.
        Globals.ThisAddIn.activeProfileOtherSettings.symbols(selind) = SymbolsCB.Text
        isloaded = True
        SaveJsonFormats()
    End Sub

    Private Sub ExplainButton_Click(sender As Object, e As EventArgs) Handles ExplainButton.Click
        ' Tabs 0 to 4 each open their own help page; any other index does nothing.
        If TabControl1.SelectedIndex = 0 Then
            WebsiteSettingsUserProfiles()
        ElseIf TabControl1.SelectedIndex = 1 Then
            WebsiteSettingsCustomFormats()
        ElseIf TabControl1.SelectedIndex = 2 Then
            WebsiteSettingsFunctionalSettings()
        ElseIf TabControl1.SelectedIndex = 3 Then
            WebsiteSettingsNewSheet()
        ElseIf TabControl1.SelectedIndex = 4 Then
            WebsiteSettingsCustomChartFormats()
        End If
    End Sub

    ''' <summary>
    ''' Although named as a selection handler, it is wired to Click; the chosen color is held only
    ''' as the button's BackColor.
    ''' </summary>
    Private Sub FontColorNSCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FontColorNSCB.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            FontColorNSCB.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub ToolStripDropDownButton3_Click(sender As Object, e As EventArgs) Handles ToolStripDropDownButton3.Click

    End Sub

    Private Sub NewNSFormat()
        ' Starts a new-sheet settings object from the active profile's other settings; the range
        ' handlers below add to and remove from its cf list.
        newNS = New _9ZZ_CustomSettings(Globals.ThisAddIn.activeProfileOtherSettings)

    End Sub

    Private Sub Button5_Click_3(sender As Object, e As EventArgs) Handles Button5.Click
        Dim selectedRange As Excel.Range = Nothing

        Try
            selectedRange = uInputSelection("Select range.", "Add Range", Globals.ThisAddIn.Application)
            If selectedRange IsNot Nothing Then
                ' Address(0, 0) yields a relative address such as B2:D5, which becomes both the
                ' combo item and the format name.
                Dim rn = selectedRange.Address(0, 0)
                Dim ncf = New CustomFormat
                newNS.sheetSettings.cf.Add(ncf)
                NewSheetCB.Items.Add(rn)
                NewSheetCB.SelectedIndex = NewSheetCB.Items.Count - 1
                ' Re-reads the format at the newly selected last index, which is the one just
                ' appended while both lists stay in step.
                ncf = newNS.sheetSettings.cf(NewSheetCB.SelectedIndex) 'reflect new added custom format
                ncf.customFormatName = rn
                ' The form controls are filled only from the top-left cell of the selection.
                Dim firstNSTarget = selectedRange.Cells(1, 1)

                NumberFormatNSTB.Text = firstNSTarget.NumberFormat
                ' Reverse lookup from Excel alignment value to display key; with no match,
                ' FirstOrDefault yields a default pair whose Key is Nothing.
                HANSCB.Text = Z4_EnumsModule.horizontalStyles.FirstOrDefault(Function(x) x.Value = firstNSTarget.HorizontalAlignment).Key
                VANSCB.Text = Z4_EnumsModule.verticalStyles.FirstOrDefault(Function(x) x.Value = firstNSTarget.VerticalAlignment).Key

                FontNameNSCB.Text = firstNSTarget.Font.Name
                FontSizeNSCB.Text = firstNSTarget.Font.Size.ToString()
                FontBoldYesNS.Checked = firstNSTarget.Font.Bold
                FontItalicYesNS.Checked = firstNSTarget.Font.Italic
                ' Excel font colors are OLE (BGR) integers, so FromOle converts them to a .NET
                ' Color.
                FontColorNSCB.BackColor = ColorTranslator.FromOle(firstNSTarget.Font.Color)
                RowHeightNSNB.Value = firstNSTarget.entirerow.rowheight
                ColWidthNSNB.Value = firstNSTarget.entirecolumn.columnwidth

                ShowCompletedMessageBox($"Completed! A new range has been added and you can now customize the formats.{TwoLines()}Do not forget to click 'Save'.{TwoLines()}Note: Formats will be applied in the order of the ranges.", "Completed", Me.Owner)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button6_Click_3(sender As Object, e As EventArgs) Handles Button6.Click
        Try
            ' Index 0 is never removed, so at least one range always remains.
            If NewSheetCB.SelectedIndex <> 0 Then
                Dim rind = NewSheetCB.SelectedIndex
                Dim remind = newNS.sheetSettings.cf(rind)

                ' Selection moves one item up; for example, removing index 2 selects 1 and leaves
                ' the button enabled, while removing index 1 selects 0 and disables it.
                Dim newIndCol = Math.Max(rind - 1, 0)
                If newIndCol = 0 Then
                    Button6.Enabled = False
                Else
                    Button6.Enabled = True
                End If
                selIndxPriorNS = newIndCol
                NewSheetCB.SelectedIndex = newIndCol
                ' Removed once no longer selected: removing the selected item would raise the selection
                ' change (under Mono) with index -1.
                newNS.sheetSettings.cf.RemoveAt(rind)
                NewSheetCB.Items.RemoveAt(rind)
            End If
            ShowCompletedMessageBox($"Completed! The selected range has been removed.{TwoLines()}Do not forget to click 'Save'.", "Completed", Me.Owner)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub TableLayoutPanel28_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel28.Paint

    End Sub

    Private Sub OutlineTopChk_CheckedChanged(sender As Object, e As EventArgs) Handles OutlineTopChk.CheckedChanged

    End Sub

    Private Sub Align_Ind_Numeric_ValueChanged(sender As Object, e As EventArgs) Handles Align_Ind_Numeric.ValueChanged
        Dim haList = {"General", "Center", "Fill", "Justify", "Center Across Selection"}
        ' A positive indent does not fit these horizontal alignments, so the alignment falls back
        ' to Left.
        If Align_Ind_Numeric.Value > 0 AndAlso haList.Contains(AlignHCB.Text) Then
            AlignHCB.Text = "Left"
        End If
    End Sub

    Private Sub AlignHCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AlignHCB.SelectedIndexChanged
        Dim haList = {"General", "Center", "Fill", "Justify", "Center Across Selection"}
        ' The reverse rule: picking one of these alignments clears the indent, so a nonzero indent
        ' only ever sits with other alignments.
        If haList.Contains(AlignHCB.Text) Then
            Align_Ind_Numeric.Value = 0
        End If

        ' Under Option Compare Text this match ignores case; Distributed with horizontal alignment
        ' enabled forces wrap text on and locks both wrap controls.
        If AlignHCB.Text = "Distributed" And AlignHChk.Checked Then
            AlignWTYes.Checked = True
            AlignWTChk.Checked = True
            AlignWTYes.Enabled = False
            AlignWTChk.Enabled = False
        Else
            AlignWTYes.Enabled = True
            AlignWTChk.Enabled = True
        End If
    End Sub


    Private Sub AlignWTYes_CheckedChanged(sender As Object, e As EventArgs) Handles AlignWTYes.CheckedChanged

        ' While wrap text is on, the shrink-to-fit controls are disabled, keeping the two options
        ' exclusive.
        If AlignWTYes.Checked Then
            AlignShrinkToFitChk.Enabled = False
            Align_ShrinkToFit_Checkbox.Enabled = False
        Else
            AlignShrinkToFitChk.Enabled = True
            Align_ShrinkToFit_Checkbox.Enabled = True

        End If
    End Sub

    Private Sub TableLayoutPanel34_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel34.Paint

    End Sub

    ''' <summary>
    ''' The explicit values 0 to 13 fix each element's integer, with None as the last value.
    ''' </summary>
    Enum ChartElementType
        Title = 0
        ChartArea = 1
        PlotArea = 2
        Legend = 3
        VerticalPrimaryAxis = 4
        HorizontalPrimaryAxis = 5
        VerticalPrimaryAxisTitle = 6
        HorizontalPrimaryAxisTitle = 7
        VerticalSecondaryAxis = 8
        HorizontalSecondaryAxis = 9
        VerticalSecondaryAxisTitle = 10
        HorizontalSecondaryAxisTitle = 11
        Gridlines = 12
        None = 13
    End Enum
End Class
