' Ribbon handlers for the symbol, toolbox, text-case, insert, arithmetic, check-format and custom
' chart-format buttons, plus the routines that fill in their labels and tooltips from the active
' profile. Most click handlers follow one pattern: they store their worker Sub in the shared
' lastAction delegate and then run it, so that a repeat handler can replay the latest command.
' Workers usually check the license with ChkIfLicenseValid, and often check the selection with
' RangeCheck, before they touch the workbook. After a workbook operation they call ReleaseComStuff
' or ReleaseComObjects. Profile data is read from Globals.ThisAddIn, so LoadSymbols and
' LoadCustomFormatNames must run again whenever the active profile changes, or the buttons will
' show stale text.
Imports System.Drawing
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualStudio.Tools.Applications.Runtime
Imports Excel = Microsoft.Office.Interop.Excel
Imports Office = Microsoft.Office.Core
Imports System.Drawing.Text
Imports stdole
Imports Syncfusion.Shared
Imports Syncfusion.Windows.Forms.Tools
Imports LicenseSpring
Imports System.Xml.Serialization

Partial Public Class Ribbon1
	Inherits RibbonBase


	''' <summary>
	''' Copies the first fifteen entries of the profile's symbols list onto the fifteen symbol
	''' buttons, so symbols must hold at least indices 0 to 14 or the indexing throws. The ampersand
	''' in each label makes the following character the keyboard accelerator. The first five buttons
	''' use A to E, and the next two groups of five both use 1 to 5. For example, if symbols(0) is
	''' "x", Symbol1Button gets the label "&amp;A: x", the screen tip "Add x" and a super tip that
	''' quotes 'x'.
	''' </summary>
	Public Sub LoadSymbols()
		With Globals.ThisAddIn.activeProfileOtherSettings
			Dim temp1 As String = .symbols(0)
			Me.Symbol1Button.Label = $"&A: {temp1}"
			Me.Symbol1Button.ScreenTip = $"Add {temp1}"
			Me.Symbol1Button.SuperTip = $"Add a '{temp1}' to the current selection."
			Dim temp2 As String = .symbols(1)
			Me.Symbol2Button.Label = $"&B: {temp2}"
			Me.Symbol2Button.ScreenTip = $"Add {temp2}"
			Me.Symbol2Button.SuperTip = $"Add a '{temp2}' to the current selection."
			Dim temp3 As String = .symbols(2)
			Me.Symbol3Button.Label = $"&C: {temp3}"
			Me.Symbol3Button.ScreenTip = $"Add {temp3}"
			Me.Symbol3Button.SuperTip = $"Add a '{temp3}' to the current selection."
			Dim temp4 As String = .symbols(3)
			Me.Symbol4Button.Label = $"&D: {temp4}"
			Me.Symbol4Button.ScreenTip = $"Add {temp4}"
			Me.Symbol4Button.SuperTip = $"Add a '{temp4}' to the current selection."
			Dim temp5 As String = .symbols(4)
			Me.Symbol5Button.Label = $"&E: {temp5}"
			Me.Symbol5Button.ScreenTip = $"Add {temp5}"
			Me.Symbol5Button.SuperTip = $"Add a '{temp5}' to the current selection."
			' The sixth symbol, index 5, goes to Symbol8Button. From here on, button numbers run
			' two ahead of the symbol position.
			Dim temp6 As String = .symbols(5)
			Me.Symbol8Button.Label = $"&1: {temp6}"
			Me.Symbol8Button.ScreenTip = $"Add {temp6}"
			Me.Symbol8Button.SuperTip = $"Add a '{temp6}' to the current selection."
			Dim temp7 As String = .symbols(6)
			Me.Symbol9Button.Label = $"&2: {temp7}"
			Me.Symbol9Button.ScreenTip = $"Add {temp7}"
			Me.Symbol9Button.SuperTip = $"Add a '{temp7}' to the current selection."
			Dim temp8 As String = .symbols(7)
			Me.Symbol10Button.Label = $"&3: {temp8}"
			Me.Symbol10Button.ScreenTip = $"Add {temp8}"
			Me.Symbol10Button.SuperTip = $"Add a '{temp8}' to the current selection."
			Dim temp9 As String = .symbols(8)
			Me.Symbol11Button.Label = $"&4: {temp9}"
			Me.Symbol11Button.ScreenTip = $"Add {temp9}"
			Me.Symbol11Button.SuperTip = $"Add a '{temp9}' to the current selection."
			Dim temp10 As String = .symbols(9)
			Me.Symbol12Button.Label = $"&5: {temp10}"
			Me.Symbol12Button.ScreenTip = $"Add {temp10}"
			Me.Symbol12Button.SuperTip = $"Add a '{temp10}' to the current selection."
			Dim temp11 As String = .symbols(10)
			Me.Symbol13Button.Label = $"&1: {temp11}"
			Me.Symbol13Button.ScreenTip = $"Add {temp11}"
			Me.Symbol13Button.SuperTip = $"Add a '{temp11}' to the current selection."
			Dim temp12 As String = .symbols(11)
			Me.Symbol14Button.Label = $"&2: {temp12}"
			Me.Symbol14Button.ScreenTip = $"Add {temp12}"
			Me.Symbol14Button.SuperTip = $"Add a '{temp12}' to the current selection."
			Dim temp13 As String = .symbols(12)
			Me.Symbol15Button.Label = $"&3: {temp13}"
			Me.Symbol15Button.ScreenTip = $"Add {temp13}"
			Me.Symbol15Button.SuperTip = $"Add a '{temp13}' to the current selection."
			Dim temp14 As String = .symbols(13)
			Me.Symbol16Button.Label = $"&4: {temp14}"
			Me.Symbol16Button.ScreenTip = $"Add {temp14}"
			Me.Symbol16Button.SuperTip = $"Add a '{temp14}' to the current selection."
			Dim temp15 As String = .symbols(14)
			Me.Symbol17Button.Label = $"&5: {temp15}"
			Me.Symbol17Button.ScreenTip = $"Add {temp15}"
			Me.Symbol17Button.SuperTip = $"Add a '{temp15}' to the current selection."
		End With
	End Sub
	''' <summary>
	''' The button is taken as Object, so Label, ScreenTip and SuperTip are resolved by late binding
	''' at run time. Any ribbon button type works, but a misspelled property fails only when the
	''' call runs. For example, prefix "3" with the format name "Totals" gives the label "&amp;3:
	''' Totals" and the super tip "Apply 'Totals' format to the selection."
	''' </summary>
	Private Sub SetButtonProperties(button As Object, labelPrefix As String, formatName As String, itemType As String)
		button.Label = $"&{labelPrefix}: {formatName}"
		button.ScreenTip = formatName
		button.SuperTip = $"Apply '{formatName}' format to the {itemType}."
	End Sub
	''' <summary>
	''' Custom format entries 10 to 20 feed CustomFormat1Button through CustomFormat11Button, and
	''' chart format entries 0 to 4 feed the five chart buttons. The chart indices must stay aligned
	''' with the ones the CustomChartFormatNSub workers pass to ApplyChartFormat, or a button's
	''' caption will not match the format it applies.
	''' </summary>
	Public Sub LoadCustomFormatNames()
		SetButtonProperties(CustomFormat1Button, "1", Globals.ThisAddIn.activeProfileCustomFormats(10).customFormatName, "selection")
		SetButtonProperties(CustomFormat2Button, "2", Globals.ThisAddIn.activeProfileCustomFormats(11).customFormatName, "selection")
		SetButtonProperties(CustomFormat3Button, "3", Globals.ThisAddIn.activeProfileCustomFormats(12).customFormatName, "selection")
		SetButtonProperties(CustomFormat4Button, "4", Globals.ThisAddIn.activeProfileCustomFormats(13).customFormatName, "selection")
		SetButtonProperties(CustomFormat5Button, "5", Globals.ThisAddIn.activeProfileCustomFormats(14).customFormatName, "selection")
		' Accelerator numbering restarts at 1 for the second group of custom format buttons.
		SetButtonProperties(CustomFormat6Button, "1", Globals.ThisAddIn.activeProfileCustomFormats(15).customFormatName, "selection")
		SetButtonProperties(CustomFormat7Button, "2", Globals.ThisAddIn.activeProfileCustomFormats(16).customFormatName, "selection")
		SetButtonProperties(CustomFormat8Button, "3", Globals.ThisAddIn.activeProfileCustomFormats(17).customFormatName, "selection")
		SetButtonProperties(CustomFormat9Button, "4", Globals.ThisAddIn.activeProfileCustomFormats(18).customFormatName, "selection")
		SetButtonProperties(CustomFormat10Button, "5", Globals.ThisAddIn.activeProfileCustomFormats(19).customFormatName, "selection")
		SetButtonProperties(CustomFormat11Button, "6", Globals.ThisAddIn.activeProfileCustomFormats(20).customFormatName, "selection")
		SetButtonProperties(CustomChartFormat1Button, "1", Globals.ThisAddIn.activeProfileChartFormats(0).chartFormatName, "selected chart")
		SetButtonProperties(CustomChartFormat2Button, "2", Globals.ThisAddIn.activeProfileChartFormats(1).chartFormatName, "selected chart")
		SetButtonProperties(CustomChartFormat3Button, "3", Globals.ThisAddIn.activeProfileChartFormats(2).chartFormatName, "selected chart")
		SetButtonProperties(CustomChartFormat4Button, "4", Globals.ThisAddIn.activeProfileChartFormats(3).chartFormatName, "selected chart")
		SetButtonProperties(CustomChartFormat5Button, "5", Globals.ThisAddIn.activeProfileChartFormats(4).chartFormatName, "selected chart")
	End Sub
	''' <summary>
	''' Builds a hyperlink from the current selection. It runs only after both the license check and
	''' the range check pass, and it releases COM references afterwards.
	''' </summary>
	Private Sub HyperlinkSub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			CreateHyperlink(GetSelectedRange(Globals.ThisAddIn.Application))
			ReleaseComStuff()
		End If
	End Sub
	Private Sub Button2_Click_2(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Button2.Click
		' Storing the worker before running it means a later repeat reruns this command against
		' whatever is selected at that moment.
		lastAction = AddressOf HyperlinkSub
		HyperlinkSub()
	End Sub
	Private Sub BringFormulaForwardSub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			Dim selectedRange As Range = GetSelectedRange(Globals.ThisAddIn.Application)
			' The user picks the target range in a prompt. The range selected at the time of the
			' click is replaced by the prompt's result.
			selectedRange = uInputSelection("Select range to bring the formulas forward.", "Input Range", Globals.ThisAddIn.Application)
			' When the prompt yields Nothing, the command ends without calling CreateContent or
			' ReleaseComStuff.
			If selectedRange IsNot Nothing Then
				CreateContent(selectedRange)
				ReleaseComStuff()
			End If
		End If
	End Sub
	Private Sub Button5_Click_4(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Button5.Click
		lastAction = AddressOf BringFormulaForwardSub
		BringFormulaForwardSub()
	End Sub
	Private Sub SendFormulaBackwardSub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			Dim selectedRange As Range = GetSelectedRange(Globals.ThisAddIn.Application)
			' The prompt explains that each selected cell takes the content from the cell to its
			' right. Whatever the user picks is passed unchanged to SendFormulaBackward.
			selectedRange = uInputSelection("Select range to send the formulas backward." & TwoLines() & "Note: The content in the cell right to each selected cell will be send backward.", "Input Range", Globals.ThisAddIn.Application)
			If selectedRange IsNot Nothing Then
				SendFormulaBackward(selectedRange)
				ReleaseComStuff()
			End If
		End If
	End Sub
	Private Sub Button6_Click_2(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Button6.Click
		lastAction = AddressOf SendFormulaBackwardSub
		SendFormulaBackwardSub()
	End Sub


	''' <summary>
	''' Inserts text by pasting rather than writing to Value. It first tries to select the top-left
	''' cell of the selection, then puts the text on the Windows clipboard, then sends Ctrl+V to the
	''' active window. This replaces whatever the clipboard held before.
	''' </summary>
	Public Sub AddSymbol(ByVal symbolString As String)
		Try
			' Selecting the first cell narrows the paste to a single cell. Any failure, for
			' example when the selection is not a range, is swallowed so the paste is still
			' attempted on whatever is active.
			GetSelectedRange(Globals.ThisAddIn.Application).Cells(1, 1).select
		Catch ex As Exception

		End Try
		System.Windows.Forms.Clipboard.SetText(symbolString.ToString)
		' SendKeys.Send queues the keystroke for the window that has focus. The paste happens
		' after this method returns, not inside it.
		System.Windows.Forms.SendKeys.Send("^v")

	End Sub
	Private Sub AddSheetSub()
		' Only the license is checked, because adding a sheet does not depend on the current
		' selection.
		If ChkIfLicenseValid() Then
			AddNewSheet()
		End If
	End Sub
	Private Sub Button53_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles AddSheetButton.Click
		lastAction = AddressOf AddSheetSub
		AddSheetSub()
	End Sub
	''' <summary>
	''' The five text-case and trim workers each pass a different TextTransformOption to the same
	''' routine. Any license or range check is left to that routine.
	''' </summary>
	Private Sub TransformUpperCaseSub()
		TransformTextInSelectedRange(TextTransformOption.UpperCase)
	End Sub
	Private Sub Button4_Click_2(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles TransformUpperCaseButton.Click
		lastAction = AddressOf TransformUpperCaseSub
		TransformUpperCaseSub()
	End Sub
	Private Sub RemoveTrailingAndLeadingSub()
		TransformTextInSelectedRange(TextTransformOption.Trim)
	End Sub
	Private Sub Button3_Click_2(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles RemoveTrailingAndLeadingButton.Click
		lastAction = AddressOf RemoveTrailingAndLeadingSub
		RemoveTrailingAndLeadingSub()
	End Sub
	Private Sub TransformLowerCaseSub()
		TransformTextInSelectedRange(TextTransformOption.LowerCase)
	End Sub
	Private Sub Button5_Click_2(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles TransformLowerCaseButton.Click
		lastAction = AddressOf TransformLowerCaseSub
		TransformLowerCaseSub()
	End Sub
	Private Sub TransformSentenceCaseSub()
		TransformTextInSelectedRange(TextTransformOption.SentenceCase)
	End Sub
	Private Sub Button8_Click_2(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles TransformSentenceCaseButton.Click
		lastAction = AddressOf TransformSentenceCaseSub
		TransformSentenceCaseSub()
	End Sub
	''' <summary>
	''' Despite its name, this worker applies title case.
	''' </summary>
	Private Sub TransformTextInSelectedRangeSub()
		TransformTextInSelectedRange(TextTransformOption.TitleCase)
	End Sub
	Private Sub Button3_Click_3(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Button3.Click
		lastAction = AddressOf TransformTextInSelectedRangeSub
		TransformTextInSelectedRangeSub()
	End Sub
	''' <summary>
	''' HandleExcelOperation is driven by the literal "Column" or "Row". The two insert workers
	''' differ only in that string.
	''' </summary>
	Private Sub InsertColumnsSub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			HandleExcelOperation("Column")
			ReleaseComStuff()
		End If
	End Sub
	Private Sub InsertColumnsButton_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles InsertColumnsButton.Click
		lastAction = AddressOf InsertColumnsSub
		InsertColumnsSub()
	End Sub
	Private Sub InsertRowsSub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			HandleExcelOperation("Row")
			ReleaseComStuff()
		End If
	End Sub
	Private Sub InsertRowsButton_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles InsertRowsButton.Click
		lastAction = AddressOf InsertRowsSub
		InsertRowsSub()
	End Sub
	''' <summary>
	''' The mode is passed as the lowercase string "multiply" or "divide". MultiplyOrDivide picks
	''' its branch from that text.
	''' </summary>
	Private Sub MultiplySub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			MultiplyOrDivide("multiply")
			ReleaseComStuff()
		End If
	End Sub
	Private Sub MultiplyButton_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles MultiplyButton.Click
		lastAction = AddressOf MultiplySub
		MultiplySub()
	End Sub
	Private Sub DivideSub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			MultiplyOrDivide("divide")
			ReleaseComStuff()
		End If
	End Sub
	Private Sub DivideButton_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles DivideButton.Click
		lastAction = AddressOf DivideSub
		DivideSub()
	End Sub
	Private Sub FillWithZerosSub()
		' Only the selection is checked before the empty cells are filled with zeros.
		If RangeCheck() Then
			FillEmptyCellsWithZero()
			ReleaseComStuff()
		End If
	End Sub
	Private Sub FillWithZerosButton_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles FillWithZerosButton.Click
		lastAction = AddressOf FillWithZerosSub
		FillWithZerosSub()
	End Sub
	Private Sub AddPeriodNameLabelsSub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			' Opens the period-label form through the generic ShowForm helper. The labels are
			' applied from that form rather than here.
			Me.ShowForm(Of AddPeriodNameLabels)()
		End If
	End Sub
	Private Sub AddPeriodNamesButton_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles AddPeriodNamesButton.Click
		lastAction = AddressOf AddPeriodNameLabelsSub
		AddPeriodNameLabelsSub()
	End Sub
	Private Sub AddCAGRSub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			AddCAGR()
			ReleaseComStuff()
		End If
	End Sub
	Private Sub AddCAGRButton_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles AddCAGRButton.Click
		lastAction = AddressOf AddCAGRSub
		AddCAGRSub()
	End Sub
	''' <summary>
	''' Shows the license dialog modally. Because it is stored as lastAction, a repeat reopens the
	''' dialog.
	''' </summary>
	Private Sub LicenseSub()
		Dim testForm As New LicenseForm
		testForm.ShowDialog()
	End Sub
	Private Sub Button51_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles licenseButton.Click
		lastAction = AddressOf LicenseSub
		LicenseSub()
	End Sub

	''' <summary>
	''' Each chart format worker applies one chart format entry to the chart that ReturnChart finds.
	''' The entry index is one less than the button number, matching LoadCustomFormatNames. When no
	''' chart is found, the command does nothing. The chart reference is released right after
	''' formatting.
	''' </summary>
	Private Sub CustomChartFormat2Sub()
		If ChkIfLicenseValid() Then
			Dim currentChart As Chart = ReturnChart(Globals.ThisAddIn.Application)
			If Not currentChart Is Nothing Then
				ApplyChartFormat(Globals.ThisAddIn.activeProfileChartFormats(1), currentChart)
				ReleaseComObjects(currentChart)
			End If
		End If
	End Sub
	Private Sub Button33_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles CustomChartFormat2Button.Click
		lastAction = AddressOf CustomChartFormat2Sub
		CustomChartFormat2Sub()
	End Sub
	Private Sub CustomChartFormat3Sub()
		If ChkIfLicenseValid() Then
			Dim currentChart As Chart = ReturnChart(Globals.ThisAddIn.Application)
			If Not currentChart Is Nothing Then
				ApplyChartFormat(Globals.ThisAddIn.activeProfileChartFormats(2), currentChart)
				ReleaseComObjects(currentChart)
			End If
		End If
	End Sub
	Private Sub Button34_Click_1(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles CustomChartFormat3Button.Click
		lastAction = AddressOf CustomChartFormat3Sub
		CustomChartFormat3Sub()
	End Sub
	Private Sub CustomChartFormat4Sub()
		If ChkIfLicenseValid() Then
			Dim currentChart As Chart = ReturnChart(Globals.ThisAddIn.Application)
			If Not currentChart Is Nothing Then
				ApplyChartFormat(Globals.ThisAddIn.activeProfileChartFormats(3), currentChart)
				ReleaseComObjects(currentChart)
			End If
		End If
	End Sub
	Private Sub Button35_Click_1(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles CustomChartFormat4Button.Click
		lastAction = AddressOf CustomChartFormat4Sub
		CustomChartFormat4Sub()
	End Sub
	Private Sub CustomChartFormat5Sub()
		If ChkIfLicenseValid() Then
			Dim currentChart As Chart = ReturnChart(Globals.ThisAddIn.Application)
			If Not currentChart Is Nothing Then
				ApplyChartFormat(Globals.ThisAddIn.activeProfileChartFormats(4), currentChart)
				ReleaseComObjects(currentChart)
			End If
		End If
	End Sub
	Private Sub Button36_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles CustomChartFormat5Button.Click
		lastAction = AddressOf CustomChartFormat5Sub
		CustomChartFormat5Sub()
	End Sub
	''' <summary>
	''' Highlights formula cells according to whether their value lies within plus or minus a user
	''' threshold. The threshold is asked for first, then every format and conditional format on the
	''' whole selection is wiped. Only formula cells are restyled afterwards.
	''' </summary>
	Private Sub CheckFormatSub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			Dim selectedRange As Range = Nothing
			Dim formulaRange As Range = Nothing
			Try
				' Excel's InputBox with Type 1 accepts only numbers and offers 0 as the default.
				' Cancel returns the Boolean False, which the next line treats as an abort before
				' anything on the sheet changes.
				Dim threshold As Object = Globals.ThisAddIn.Application.InputBox("Specify check threshold.", "Input: Threshold", 0, Type:=1)
				If TypeOf threshold Is Boolean Then Exit Sub
				selectedRange = GetSelectedRange(Globals.ThisAddIn.Application)
				' Clearing all formats and deleting existing conditions on the whole selection
				' means constant cells also lose their formatting. Only formula cells are restyled
				' below.
				selectedRange.ClearFormats()
				selectedRange.FormatConditions.Delete()
				' A single cell is checked directly with HasFormula. A multi-cell or multi-area
				' selection goes through TryFormulaCells instead. When either path finds no
				' formulas, formulaRange stays Nothing and only the clearing takes effect.
				If selectedRange.Areas.Count = 1 AndAlso selectedRange.Cells.Count = 1 Then
					If Not selectedRange.HasFormula Then
						formulaRange = Nothing
					Else
						formulaRange = selectedRange
					End If
				Else
					formulaRange = TryFormulaCells(selectedRange)
				End If
				If Not formulaRange Is Nothing Then
					' Custom format entry 1 is applied first as the base style, and the three
					' conditional fills are layered on top of it.
					ApplyCustomFormat(Globals.ThisAddIn.activeProfileCustomFormats(1), formulaRange)
					' threshold is an Object, so negating it relies on late-bound arithmetic. For
					' a threshold of 0.5, values from -0.5 to 0.5 get the first fill, -0.7 matches
					' the less-than rule and 0.7 matches the greater-than rule. With the default
					' 0, only values exactly zero fall in the between rule.
					Dim formatConditionAdd As FormatCondition = formulaRange.FormatConditions.Add(XlFormatConditionType.xlCellValue, XlFormatConditionOperator.xlBetween, threshold * (-1), threshold)
					Dim formatConditionAdd2 As FormatCondition = formulaRange.FormatConditions.Add(XlFormatConditionType.xlCellValue, XlFormatConditionOperator.xlLess, threshold * (-1))
					Dim formatConditionAdd3 As FormatCondition = formulaRange.FormatConditions.Add(XlFormatConditionType.xlCellValue, XlFormatConditionOperator.xlGreater, threshold)
					formatConditionAdd.Interior.Color = 13561798
					' ColorTranslator.ToOle converts the RGB color into the OLE color integer that
					' Excel's Interior.Color expects. Both out-of-range conditions share the same
					' fill.
					formatConditionAdd2.Interior.Color = ColorTranslator.ToOle(Color.FromArgb(255, 199, 206))
					formatConditionAdd3.Interior.Color = ColorTranslator.ToOle(Color.FromArgb(255, 199, 206))
				End If
			Catch ex As Exception
				' Any COM or conversion error from the steps above is reported through
				' GeneralErrorBox rather than thrown back to the ribbon.
				GeneralErrorBox(ex)
			End Try
		End If
	End Sub
	Private Sub Button16_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Button16.Click
		lastAction = AddressOf CheckFormatSub
		CheckFormatSub()
	End Sub
	''' <summary>
	''' Replays the stored worker, which repeats its own license and selection checks against the
	''' current state. Before any command has been stored it does nothing.
	''' </summary>
	Private Sub Button4_Click_6(ByVal sender As Object, ByVal e As RibbonControlEventArgs)
		If Not lastAction Is Nothing Then
			lastAction.Invoke()
		End If
	End Sub
	Private Sub ConvertCubeFormulaToValuesSub()
		If ChkIfLicenseValid() AndAlso RangeCheck() Then
			ConvertCubeFormulaToValuesinSelection()
		End If
	End Sub
	Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Button1.Click
		lastAction = AddressOf ConvertCubeFormulaToValuesSub
		ConvertCubeFormulaToValuesSub()
	End Sub
	Private Sub RemoveDataModelSub()
		' ObjectsCheck is used here instead of RangeCheck, since the removal form acts on workbook
		' objects rather than on the selected cells.
		If ChkIfLicenseValid() AndAlso ObjectsCheck() Then
			Dim removeDataModelForm As New _8b_RemoveDatamodel_WF
			removeDataModelForm.ShowDialog()
		End If
	End Sub
	Private Sub Button5_Click_3(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles RemoveDataModelButton.Click
		lastAction = AddressOf RemoveDataModelSub
		RemoveDataModelSub()
	End Sub
	''' <summary>
	''' Each symbol worker reads its entry from the active profile at click time rather than from
	''' the button label. A profile change therefore takes effect even if the labels have not been
	''' reloaded.
	''' </summary>
	Private Sub Symbol1Sub()
		Dim symbolString As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(0)
		AddSymbol(symbolString)
	End Sub
	Private Sub Button26_Click_3(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Symbol1Button.Click
		lastAction = AddressOf Symbol1Sub
		Symbol1Sub()
	End Sub
	Private Sub Symbol2Sub()
		If ChkIfLicenseValid() Then
			Dim symbolString As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(1)
			AddSymbol(symbolString)
		End If
	End Sub
	Private Sub Symbol2Button_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Symbol2Button.Click
		lastAction = AddressOf Symbol2Sub
		Symbol2Sub()
	End Sub
	Private Sub Symbol3Sub()
		If ChkIfLicenseValid() Then
			Dim symbolString As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(2)
			AddSymbol(symbolString)
		End If
	End Sub
	Private Sub Symbol3Button_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Symbol3Button.Click
		lastAction = AddressOf Symbol3Sub
		Symbol3Sub()
	End Sub
	Private Sub Symbol4Sub()
		If ChkIfLicenseValid() Then
			Dim symbolString As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(3)
			AddSymbol(symbolString)
		End If
	End Sub
	Private Sub Symbol4Button_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Symbol4Button.Click
		lastAction = AddressOf Symbol4Sub
		Symbol4Sub()
	End Sub
	Private Sub Symbol5Sub()
		If ChkIfLicenseValid() Then
			Dim symbolString As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(4)
			AddSymbol(symbolString)
		End If
	End Sub
	Private Sub Symbol5Button_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs) Handles Symbol5Button.Click
		lastAction = AddressOf Symbol5Sub
		Symbol5Sub()
	End Sub
	''' <summary>
	''' This worker reads symbol index 5, the entry whose text LoadSymbols shows on Symbol8Button.
	''' </summary>
	Private Sub Symbol6Sub()
		If ChkIfLicenseValid() Then
			Dim symbolString As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(5)
			AddSymbol(symbolString)
		End If
	End Sub
	Private Sub Symbol6Button_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs)
		lastAction = AddressOf Symbol6Sub
		Symbol6Sub()
	End Sub
	Private Sub Symbol7Sub()
		If ChkIfLicenseValid() Then
			Dim symbolString As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(6)
			AddSymbol(symbolString)
		End If
	End Sub
	Private Sub Symbol7Button_Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs)
		lastAction = AddressOf Symbol7Sub
		Symbol7Sub()
	End Sub
	''' <summary>
	''' This worker also reads symbol index 5, the same entry as Symbol6Sub.
	''' </summary>
	Private Sub Symbol8Sub()
		If ChkIfLicenseValid() Then
			Dim symbolString As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(5)
			AddSymbol(symbolString)
		End If
	End Sub
End Class
