' Saves and loads the active profile's custom cell formats between this form's controls and
' Globals.ThisAddIn.activeProfileCustomFormats, and keeps dependent panels and color buttons in
' step with user input. The field selInd names the entry in use: CB2DoStuff sets it from
' customFormatTypeCB and mirrors it into saveAsCB, and the Update button reads it again from
' saveAsCB before writing. Saving runs in a fixed order: the per-property checkbox flags are
' written, then PopCustomFormat copies the values, the list is assigned back to the profile, the
' entry is renamed and SaveJsonFormats is called. A chosen color lives only in its color button's
' BackColor until it is saved as R, G and B parts. Option Compare Text makes every string
' comparison made with = in this file case-insensitive, including the tests for "Solid", "None"
' and "From Cell".
Option Compare Text

Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class FormatSettings
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Flips Panel23 between shown and hidden, then asks GetArrowImage for the image matching the
    ''' new state, so the button arrow tracks the panel on every click.
    ''' </summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Outline_Bottom_Button.Click

        If Panel23.Visible = False Then
            Panel23.Visible = True
        Else
            Panel23.Visible = False

        End If

        Outline_Bottom_Button.Image = GetArrowImage(Panel23.Visible)

    End Sub
    Private Sub Fill_Pattern_Style_Combobox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FillPatternStyleCB.SelectedIndexChanged
        ' Pattern color is disabled for Solid and None in any letter case; any other style,
        ' including empty text, enables it.
        If FillPatternStyleCB.Text = "Solid" Or FillPatternStyleCB.Text = "None" Then
            FillPatternColorCB.Enabled = False
        Else
            FillPatternColorCB.Enabled = True
        End If

        ' Picking a style ticks the pattern-style flag, which the Update button stores as
        ' FillSettings.PatternStyleBool; this runs on every index change, including changes made
        ' from code.
        FillPatternStyleChk.Checked = True

    End Sub
    ''' <summary>
    ''' Shows the fill detail panel when either the change-if-exists or the has-item checkbox is
    ''' ticked; NoFill_Chk_CheckedChanged applies the same rule to the same event, so both leave the
    ''' same visibility.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles FillHasItemChk.CheckedChanged

        If FillChangeChk.Checked = True OrElse FillHasItemChk.Checked = True Then
            TableLayoutPanel6.Visible = True
        Else
            TableLayoutPanel6.Visible = False
        End If
    End Sub

    Private Sub ApplyToCell_Button_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles AlignWTChk.CheckedChanged

    End Sub
    ''' <summary>
    ''' Writes the form's flags and values into the custom format chosen in saveAsCB, stores the
    ''' list on the active profile and calls SaveJsonFormats.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles UpdateButton.Click

        ' The 'Default' profile is matched ignoring case, and the method exits before any entry is
        ' touched, so nothing is changed or saved for it.
        If Globals.ThisAddIn.activeProfileName.Equals("Default", StringComparison.OrdinalIgnoreCase) Then

            ShowWarningBox(String.Format("You cannot modify the properties of the 'Default' profile.{0}" &
                                         "Please activate a different profile under 'User Profiles'.",
                                         TwoLines()),
                           "Default Profile", Me.Owner)

            Exit Sub

        End If

        ' selInd is shared with PopCustomFormat, which writes into the same entry; the target is
        ' the saveAsCB entry, which can differ from the one shown in customFormatTypeCB if the
        ' user picked another save slot.
        selInd = saveAsCB.SelectedIndex

        With Globals.ThisAddIn.activeProfileCustomFormats(selInd)


            ' These flags record which properties the format carries; the matching values are
            ' copied afterwards by PopCustomFormat.
            .FillSettings.change = FillChk.Checked
            .BorderSettingsTop.change = OutlineTopChk.Checked
            .BorderSettingsBottom.change = OutlineBottomChk.Checked
            .BorderSettingsLeft.change = OutlineLeftChk.Checked
            .BorderSettingsRight.change = OutlineRightChk.Checked
            .NumberFormatBool = NumberFormatChk.Checked
            .AlignSettings.HorizontalBool = AlignHChk.Checked
            .AlignSettings.IndentBool = AlignIndChk.Checked
            .AlignSettings.VerticalBool = AlignVChk.Checked
            .AlignSettings.WrapTextBool = AlignWTChk.Checked
            .AlignSettings.ShrinkToFitBool = AlignShrinkToFitChk.Checked
            .AlignSettings.OrientationDegreesBool = AlignOrientationChk.Checked
            .AlignSettings.OrientationVerticalBool = AlignOrientVChk.Checked

            .FontSettings.FontNameBool = FontNameChk.Checked
            .FontSettings.FontBoldBool = fontBoldChk.Checked
            .FontSettings.FontItalicBool = FontItalicChk.Checked
            .FontSettings.FontUnderlineBool = FontUnderlineChk.Checked
            .FontSettings.FontSizeBool = FontSizeChk.Checked
            .FontSettings.FontColorBool = FontColorChk.Checked
            .FontSettings.FontEffectsBool = FontEffectsChk.Checked

            ' The changeIfExists and addItem checkboxes for each side are the same pair that
            ' toggles that side's detail panel in the NoBorder handlers below.
            .BorderSettingsTop.changeIfExists = OutlineTopChangeChk.Checked
            .BorderSettingsTop.addItem = OutlineTopHasItemChk.Checked
            .BorderSettingsTop.ColorBool = OutlineTopColorChk.Checked
            .BorderSettingsTop.StyleBool = OutlineTopStyleChk.Checked
            .BorderSettingsBottom.changeIfExists = OutlineBottomChangeChk.Checked
            .BorderSettingsBottom.addItem = OutlineBottomHasItemChk.Checked
            .BorderSettingsBottom.ColorBool = OutlineBottomColorChk.Checked
            .BorderSettingsBottom.StyleBool = OutlineBottomStyleChk.Checked
            .BorderSettingsLeft.changeIfExists = OutlineLeftChangeChk.Checked
            .BorderSettingsLeft.addItem = OutlineLeftHasItemChk.Checked
            .BorderSettingsLeft.ColorBool = OutlineLeftColorChk.Checked
            .BorderSettingsLeft.StyleBool = OutlineLeftStyleChk.Checked
            .BorderSettingsRight.changeIfExists = OutlineRightChangeChk.Checked
            .BorderSettingsRight.addItem = OutlineRightHasItemChk.Checked
            .BorderSettingsRight.ColorBool = OutlineRightColorChk.Checked
            .BorderSettingsRight.StyleBool = OutlineRightStyleChk.Checked

            ' FillChangeChk and FillHasItemChk are also the pair that decides whether
            ' TableLayoutPanel6 is visible.
            .FillSettings.changeIfExists = FillChangeChk.Checked
            .FillSettings.addItem = FillHasItemChk.Checked
            .FillSettings.ColorBool = FillColorChk.Checked
            .FillSettings.PatternColorBool = FillPatternColorChk.Checked
            .FillSettings.PatternStyleBool = FillPatternStyleChk.Checked

            .OtherSettings.rowHeightBool = rowHeightChk.Checked
            .OtherSettings.colwidthBool = colWidthChk.Checked
            .OtherSettings.rowoutlinelevelBool = OutlineGroupsRow_Chk.Checked
            .OtherSettings.colOutlineLevelBool = OutlineGroupsCol_Chk.Checked
            .OtherSettings.changeRowBool = changeRowChk.Checked
            .OtherSettings.changeColBool = changeColChk.Checked
            .OtherSettings.changeIndBool = changeIndChk.Checked

            ' topHierarchyFlags receives the entry after every flag has been written and before
            ' PopCustomFormat copies the values.
            topHierarchyFlags(Globals.ThisAddIn.activeProfileCustomFormats(selInd))

        End With

        ' Copies the control values into entry selInd, the index set from saveAsCB above.
        PopCustomFormat()
        ' Assigns the updated list to the active profile's CustomFormatData before the rename and
        ' the JSON save.
        Globals.ThisAddIn.UserProfiles(Globals.ThisAddIn.activeProfileName).CustomFormatData = Globals.ThisAddIn.activeProfileCustomFormats
        ' Renaming happens after the values are written, so the entry (without the "3: " list
        ' number) and both lists carry the saveAsCB text at save time.
        RenameCustomFormat(saveAsCB.SelectedIndex)
        SaveJsonFormats()
        ' The message quotes saveAsCB.Text as it stands, so a numbered name such as "3: Header"
        ' appears with its prefix.
        ShowCompletedMessageBox("Completed! The format properties have been applied to '" & saveAsCB.Text & "' within the active profile '" & Globals.ThisAddIn.activeProfileName & "'.", "Formats Saved", Me.Owner)

    End Sub
    ''' <summary>
    ''' Names entry selind from saveAsCB.Text and replaces the matching item in customFormatTypeCB,
    ''' leaving that item selected.
    ''' </summary>
    Public Sub RenameCustomFormat(selind As Integer)


        ' isloaded is cleared so the SelectedIndexChanged events raised by the remove, insert and
        ' reselect below stop at the guard in ComboBox2_SelectedIndexChanged instead of running
        ' DisableAllChk and UpdateFormat through CB2DoStuff.
        isloaded = False

        ' The pattern drops only a leading number followed by colon and space, e.g. "3: Header"
        ' becomes "Header", while "Header" or "3:Header" is kept unchanged.
        Globals.ThisAddIn.activeProfileCustomFormats(selind).customFormatName = System.Text.RegularExpressions.Regex.Replace(saveAsCB.Text, "^\d+: ", "")
        ' Removing and then inserting at selind changes the item's text while keeping its
        ' position; the list item keeps the full text, prefix included.
        customFormatTypeCB.Items.RemoveAt(selind)
        customFormatTypeCB.Items.Insert(selind, saveAsCB.Text)
        customFormatTypeCB.SelectedIndex = selind

        ' Restored only after the selection is back on selind, so later selection changes load
        ' entries again.
        isloaded = True

    End Sub
    ''' <summary>
    ''' Clears the number, alignment, font, border-style and other-settings flags; FillChk, the
    ''' per-side outline checkboxes, every color flag, the fill flags and the change/has-item pairs
    ''' are left as they are.
    ''' </summary>
    Private Sub UncheckAllCustomFormats()


        NumberFormatChk.Checked = False
        AlignHChk.Checked = False
        AlignIndChk.Checked = False
        AlignVChk.Checked = False
        AlignWTChk.Checked = False
        AlignShrinkToFitChk.Checked = False
        AlignOrientationChk.Checked = False
        AlignOrientVChk.Checked = False
        FontNameChk.Checked = False
        fontBoldChk.Checked = False
        FontItalicChk.Checked = False
        FontUnderlineChk.Checked = False
        FontSizeChk.Checked = False
        FontEffectsChk.Checked = False
        OutlineTopStyleChk.Checked = False
        OutlineBottomStyleChk.Checked = False
        OutlineLeftStyleChk.Checked = False
        OutlineRightStyleChk.Checked = False

        OutlineGroupsRow_Chk.Checked = False
        OutlineGroupsCol_Chk.Checked = False
        rowHeightChk.Checked = False
        colWidthChk.Checked = False
        changeRowChk.Checked = False
        changeColChk.Checked = False
        changeIndChk.Checked = False

    End Sub
    ''' <summary>
    ''' Runs on click, not on a selection change; the button's BackColor is the only place the
    ''' chosen font color is kept until PopCustomFormat reads it.
    ''' </summary>
    Private Sub Font_Color_Combobox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FontColorCB.Click

        ' Sets dialog box color to match the color button opening the dialog box 
        ColorDialog1.Color = FontColorCB.BackColor
        ' Cancelling leaves BackColor unchanged, so the previous color is the one that gets saved.
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            FontColorCB.BackColor = ColorDialog1.Color
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as the font color button; PopCustomFormat saves the top border color from this
    ''' BackColor.
    ''' </summary>
    Private Sub OutlineTop_Color_Combobox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles OutlineTopColorCB.Click

        ' Sets dialog box color to match the color button opening the dialog box 
        ColorDialog1.Color = OutlineTopColorCB.BackColor
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            OutlineTopColorCB.BackColor = ColorDialog1.Color
        End If


    End Sub
    Private Sub OutlineBottom_Color_Combobox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles OutlineBottomColorCB.Click

        ' Sets dialog box color to match the color button opening the dialog box 
        ColorDialog1.Color = OutlineBottomColorCB.BackColor
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            OutlineBottomColorCB.BackColor = ColorDialog1.Color
        End If

    End Sub
    Private Sub OutlineLeft_Color_Combobox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles OutlineLeftColorCB.Click

        ' Sets dialog box color to match the color button opening the dialog box 
        ColorDialog1.Color = OutlineLeftColorCB.BackColor
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            OutlineLeftColorCB.BackColor = ColorDialog1.Color
        End If

    End Sub
    Private Sub OutlineRight_Color_Combobox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles OutlineRightColorCB.Click

        ' Sets dialog box color to match the color button opening the dialog box 
        ColorDialog1.Color = OutlineRightColorCB.BackColor
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            OutlineRightColorCB.BackColor = ColorDialog1.Color
        End If

    End Sub
    ''' <summary>
    ''' The fill color saved by PopCustomFormat is read from this BackColor.
    ''' </summary>
    Private Sub Fill_Color_Combobox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FillColorCB.Click

        ' Sets dialog box color to match the color button opening the dialog box 
        ColorDialog1.Color = FillColorCB.BackColor
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            FillColorCB.BackColor = ColorDialog1.Color
        End If

    End Sub
    ''' <summary>
    ''' A disabled button raises no Click, so this dialog cannot open while the pattern style
    ''' handler has disabled the button for Solid or None.
    ''' </summary>
    Private Sub Fill_Pattern_Color_Combobox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FillPatternColorCB.Click

        ' Sets dialog box color to match the color button opening the dialog box 
        ColorDialog1.Color = FillPatternColorCB.BackColor
        If ColorDialog1.ShowDialog = DialogResult.OK Then
            FillPatternColorCB.BackColor = ColorDialog1.Color
        End If

    End Sub
    Private Sub FontUnderline_Chk_CheckedChanged(sender As Object, e As EventArgs) Handles FontUnderlineChk.CheckedChanged


    End Sub
    ''' <summary>
    ''' Copies the value controls into entry selInd, the counterpart of the flag block in the Update
    ''' handler; PopUserFormFromCustomFormatChange performs the reverse copy.
    ''' </summary>
    Private Sub PopCustomFormat()

        With Globals.ThisAddIn.activeProfileCustomFormats(selInd)
            .NumberFormat = customNumberFormatCB.Text
            .AlignSettings.Horizontal = AlignHCB.Text
            .AlignSettings.Vertical = AlignVCB.Text
            ' Each Yes option stores True when checked; No, or neither option checked, stores
            ' False.
            .AlignSettings.WrapText = AlignWTYes.Checked
            .AlignSettings.ShrinkToFit = Align_ShrinkToFit_Checkbox.Checked
            .AlignSettings.Indent = Align_Ind_Numeric.Value
            .AlignSettings.OrientationDegrees = Align_Orient_NumericBox.Value
            .AlignSettings.OrientationVertical = AlignOrientVerticalYes.Checked


            .FontSettings.FontName = fontNameCB.Text
            .FontSettings.FontSize = fontSizeCB.Text
            .FontSettings.FontBold = FontBoldYes.Checked
            .FontSettings.FontItalic = FontItalicYes.Checked
            .FontSettings.FontUnderline = Font_Underline_Combobox.Text
            ' Colors are saved as separate R, G and B parts, so the alpha of BackColor is not
            ' kept; loading rebuilds an opaque color.
            .FontSettings.FontColor.R = FontColorCB.BackColor.R
            .FontSettings.FontColor.G = FontColorCB.BackColor.G
            .FontSettings.FontColor.B = FontColorCB.BackColor.B
            .FontSettings.FontEffects = FontEffectsCB.Text


            .BorderSettingsTop.Color.R = OutlineTopColorCB.BackColor.R
            .BorderSettingsTop.Color.G = OutlineTopColorCB.BackColor.G
            .BorderSettingsTop.Color.B = OutlineTopColorCB.BackColor.B
            .BorderSettingsTop.Style = OutlineTopStyleCB.Text

            .BorderSettingsBottom.Color.R = OutlineBottomColorCB.BackColor.R
            .BorderSettingsBottom.Color.G = OutlineBottomColorCB.BackColor.G
            .BorderSettingsBottom.Color.B = OutlineBottomColorCB.BackColor.B
            .BorderSettingsBottom.Style = OutlineBottomStyleCB.Text

            .BorderSettingsLeft.Color.R = OutlineLeftColorCB.BackColor.R
            .BorderSettingsLeft.Color.G = OutlineLeftColorCB.BackColor.G
            .BorderSettingsLeft.Color.B = OutlineLeftColorCB.BackColor.B
            .BorderSettingsLeft.Style = OutlineLeftStyleCB.Text

            .BorderSettingsRight.Color.R = OutlineRightColorCB.BackColor.R
            .BorderSettingsRight.Color.G = OutlineRightColorCB.BackColor.G
            .BorderSettingsRight.Color.B = OutlineRightColorCB.BackColor.B
            .BorderSettingsRight.Style = OutlineRightStyleCB.Text

            .FillSettings.FillColor.R = FillColorCB.BackColor.R
            .FillSettings.FillColor.G = FillColorCB.BackColor.G
            .FillSettings.FillColor.B = FillColorCB.BackColor.B

            .FillSettings.FillPatternColor.R = FillPatternColorCB.BackColor.R
            .FillSettings.FillPatternColor.G = FillPatternColorCB.BackColor.G
            .FillSettings.FillPatternColor.B = FillPatternColorCB.BackColor.B

            .FillSettings.FillPattern = FillPatternStyleCB.Text

            .OtherSettings.rowoutlinelevel = OutGroupsRowNB.Value
            .OtherSettings.colOutlineLevel = OutGroupsColNB.Value
            .OtherSettings.rowHeight = RowHeightNB.Value
            .OtherSettings.colwidth = ColWidthNB.Value

            .OtherSettings.changeRow = changeRowNB.Value
            .OtherSettings.changeCol = changeColNB.Value
            .OtherSettings.changeInd = changeIndNB.Value

        End With

    End Sub
    ''' <summary>
    ''' Loads entry selInd into the value controls, field for field the reverse of PopCustomFormat;
    ''' the property flags are not set here.
    ''' </summary>
    Private Sub PopUserFormFromCustomFormatChange()


        customNumberFormatCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).NumberFormat
        AlignHCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).AlignSettings.Horizontal
        AlignVCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).AlignSettings.Vertical
        ' NumericUpDown.Value throws ArgumentOutOfRangeException when the stored number lies
        ' outside the control's Minimum to Maximum, so stored values must fit those ranges.
        Align_Ind_Numeric.Value = Globals.ThisAddIn.activeProfileCustomFormats(selInd).AlignSettings.Indent
        AlignWTYes.Checked = Globals.ThisAddIn.activeProfileCustomFormats(selInd).AlignSettings.WrapText
        Align_ShrinkToFit_Checkbox.Checked = Globals.ThisAddIn.activeProfileCustomFormats(selInd).AlignSettings.ShrinkToFit
        AlignOrientVerticalYes.Checked = Globals.ThisAddIn.activeProfileCustomFormats(selInd).AlignSettings.OrientationVertical
        Align_Orient_NumericBox.Value = Globals.ThisAddIn.activeProfileCustomFormats(selInd).AlignSettings.OrientationDegrees
        fontNameCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).FontSettings.FontName
        FontBoldYes.Checked = Globals.ThisAddIn.activeProfileCustomFormats(selInd).FontSettings.FontBold
        FontItalicYes.Checked = Globals.ThisAddIn.activeProfileCustomFormats(selInd).FontSettings.FontItalic
        Font_Underline_Combobox.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).FontSettings.FontUnderline.ToString
        fontSizeCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).FontSettings.FontSize.ToString

        ' Color.FromArgb with three parts gives an opaque color, e.g. stored (255, 0, 0) becomes
        ' solid red; a part outside 0 to 255 throws ArgumentException.
        FontColorCB.BackColor = Color.FromArgb(Globals.ThisAddIn.activeProfileCustomFormats(selInd).FontSettings.FontColor.R,
                                               Globals.ThisAddIn.activeProfileCustomFormats(selInd).FontSettings.FontColor.G,
                                               Globals.ThisAddIn.activeProfileCustomFormats(selInd).FontSettings.FontColor.B)
        FontEffectsCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).FontSettings.FontEffects

        OutlineTopColorCB.BackColor = Color.FromArgb(Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsTop.Color.R,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsTop.Color.G,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsTop.Color.B)

        OutlineTopStyleCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsTop.Style


        OutlineBottomColorCB.BackColor = Color.FromArgb(Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsBottom.Color.R,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsBottom.Color.G,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsBottom.Color.B)
        OutlineBottomStyleCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsBottom.Style

        OutlineLeftColorCB.BackColor = Color.FromArgb(Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsLeft.Color.R,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsLeft.Color.G,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsLeft.Color.B)
        OutlineLeftStyleCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsLeft.Style
        OutlineRightColorCB.BackColor = Color.FromArgb(Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsRight.Color.R,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsRight.Color.G,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsRight.Color.B)
        OutlineRightStyleCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).BorderSettingsRight.Style



        FillColorCB.BackColor = Color.FromArgb(Globals.ThisAddIn.activeProfileCustomFormats(selInd).FillSettings.FillColor.R,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).FillSettings.FillColor.G,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).FillSettings.FillColor.B)

        FillPatternColorCB.BackColor = Color.FromArgb(Globals.ThisAddIn.activeProfileCustomFormats(selInd).FillSettings.FillPatternColor.R,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).FillSettings.FillPatternColor.G,
                                                           Globals.ThisAddIn.activeProfileCustomFormats(selInd).FillSettings.FillPatternColor.B)
        ' Setting this text can change the selected style and raise the pattern style handler,
        ' which ticks FillPatternStyleChk and sets whether the pattern color button is enabled.
        FillPatternStyleCB.Text = Globals.ThisAddIn.activeProfileCustomFormats(selInd).FillSettings.FillPattern
        ' The outline-level, size and change numbers follow the same range rule as the alignment
        ' numbers above.
        OutGroupsRowNB.Value = Globals.ThisAddIn.activeProfileCustomFormats(selInd).OtherSettings.rowoutlinelevel
        OutGroupsColNB.Value = Globals.ThisAddIn.activeProfileCustomFormats(selInd).OtherSettings.colOutlineLevel
        RowHeightNB.Value = Globals.ThisAddIn.activeProfileCustomFormats(selInd).OtherSettings.rowHeight
        ColWidthNB.Value = Globals.ThisAddIn.activeProfileCustomFormats(selInd).OtherSettings.colwidth

        changeRowNB.Value = Globals.ThisAddIn.activeProfileCustomFormats(selInd).OtherSettings.changeRow
        changeColNB.Value = Globals.ThisAddIn.activeProfileCustomFormats(selInd).OtherSettings.changeCol
        changeIndNB.Value = Globals.ThisAddIn.activeProfileCustomFormats(selInd).OtherSettings.changeInd

    End Sub
    ''' <summary>
    ''' Shows the top border detail panel while either of its two checkboxes is ticked, e.g.
    ''' unticking one of two ticked boxes keeps it visible.
    ''' </summary>
    Private Sub OutlineTopNoBorder_Chk_CheckedChanged(sender As Object, e As EventArgs) Handles OutlineTopHasItemChk.CheckedChanged, OutlineTopChangeChk.CheckedChanged
        If OutlineTopChangeChk.Checked = True OrElse OutlineTopHasItemChk.Checked = True Then
            TableLayoutPanel19.Visible = True
        Else
            TableLayoutPanel19.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule for the bottom side, driving TableLayoutPanel22.
    ''' </summary>
    Private Sub OutlineBottomNoBorder_Chk_CheckedChanged(sender As Object, e As EventArgs) Handles OutlineBottomHasItemChk.CheckedChanged, OutlineBottomChangeChk.CheckedChanged
        If OutlineBottomChangeChk.Checked = True OrElse OutlineBottomHasItemChk.Checked = True Then
            TableLayoutPanel22.Visible = True
        Else
            TableLayoutPanel22.Visible = False
        End If
    End Sub
    Private Sub OutlineLeftNoBorder_Chk_CheckedChanged(sender As Object, e As EventArgs) Handles OutlineLeftHasItemChk.CheckedChanged, OutlineLeftChangeChk.CheckedChanged
        If OutlineLeftChangeChk.Checked = True OrElse OutlineLeftHasItemChk.Checked = True Then
            TableLayoutPanel13.Visible = True
        Else
            TableLayoutPanel13.Visible = False
        End If
    End Sub

    Private Sub OutlineRightNoBorder_Chk_CheckedChanged(sender As Object, e As EventArgs) Handles OutlineRightHasItemChk.CheckedChanged, OutlineRightChangeChk.CheckedChanged
        If OutlineRightChangeChk.Checked = True OrElse OutlineRightHasItemChk.Checked = True Then
            TableLayoutPanel16.Visible = True
        Else
            TableLayoutPanel16.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs alongside RadioButton1_CheckedChanged for FillHasItemChk and alone for FillChangeChk,
    ''' so the fill panel also follows the change checkbox.
    ''' </summary>
    Private Sub NoFill_Chk_CheckedChanged(sender As Object, e As EventArgs) Handles FillHasItemChk.CheckedChanged, FillChangeChk.CheckedChanged
        If FillChangeChk.Checked = True OrElse FillHasItemChk.Checked = True Then
            TableLayoutPanel6.Visible = True
        Else
            TableLayoutPanel6.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Loads the picked entry only once isloaded is True and the list is closed; while
    ''' RenameCustomFormat holds isloaded False, selection changes do nothing.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles customFormatTypeCB.SelectedIndexChanged

        If isloaded AndAlso Not customFormatTypeCB.DroppedDown Then CB2DoStuff()

    End Sub
    ''' <summary>
    ''' Resets the checkboxes, then, unless From Cell is chosen, makes the picked entry current in
    ''' both combos and loads it.
    ''' </summary>
    Private Sub CB2DoStuff()

        ' DisableAllChk runs before the From Cell test, so choosing From Cell still runs it while
        ' selInd, saveAsCB and prevIdx keep the previous entry.
        DisableAllChk()

        If customFormatTypeCB.Text = "From Cell" Then Exit Sub
        ' Used to set 'previous' index in case user doesn't want to save changes and mistakes a custom format type for fonts.

        selInd = customFormatTypeCB.SelectedIndex
        ' Mirroring the index into saveAsCB means a following Update writes back to the entry just
        ' loaded unless the user picks another save slot.
        saveAsCB.SelectedIndex = selInd
        UpdateFormat()
        ' prevIdx is set only after UpdateFormat returns, so it names the entry that was loaded
        ' last.
        prevIdx = selInd
        ToolStrip1.Focus()

    End Sub
    Private Sub CB2_KEydown(sender As Object, e As KeyEventArgs) Handles customFormatTypeCB.KeyDown

        ' KeyData includes modifier keys, so only a plain Enter qualifies; this path skips the
        ' isloaded and DroppedDown checks and loads the entry even while the list is open.
        If e.KeyData = Keys.Enter Then CB2DoStuff()

    End Sub

End Class
