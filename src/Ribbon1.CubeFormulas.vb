' Ribbon click handlers for Excel. Three tools rewrite CUBEMEMBER formulas: one moves a criterion
' out into a cell reference, one puts the referenced value back, and one splits a multi-criterion
' member into one formula per criterion. A fourth wraps CUBEVALUE formulas in N(), and the rest
' apply numbered custom formats or insert profile symbols. Each worksheet tool follows the same
' path: a license check and RangeCheck, a prompt for the input range, a read of its cells into 2-D
' arrays, string edits on those arrays, and then bulk writes with OutputFromArrayToRng. Once
' OptimizedMode(True) has run, every later exit, the Catch included, turns it off again, and
' ReleaseComStuff runs in each Finally. SplitOutsideBrackets is the tokenizer for the split tool.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports Project_Sloth.Z01_Functions_Checks
Imports Project_Sloth.Z01_Functions_Select
Imports Project_Sloth.Z04_Functions_ArrayDictList
Imports Project_Sloth.Z04_Functions_Ranges
Imports Project_Sloth.Z06_Functions_Cleanup
Imports Project_Sloth.Z07_Functions_Conversions
Imports Project_Sloth.Z08_Functions_Other
Imports Project_Sloth.Z10_Functions_FrontEnd_Messages
Imports Project_Sloth.Z13_Functions_FrontEnd_Other
Imports Project_Sloth.Z9_LicenseAndActivation
Imports Project_Sloth.Z0_SmallTools
Imports Project_Sloth.Z4_EnumsModule

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Stores Symbol8Sub in lastAction and then runs it, so code that calls lastAction later
    ''' repeats the same action.
    ''' </summary>
    Private Sub Symbol8Button_Click(sender As Object, e As RibbonControlEventArgs) Handles Symbol8Button.Click
        lastAction = AddressOf Symbol8Sub
        Symbol8Sub()
    End Sub

    ''' <summary>
    ''' The guidance form is shown modally, so this handler returns only after it closes.
    ''' </summary>
    Private Sub guidanceButton_Click(sender As Object, e As RibbonControlEventArgs) Handles guidanceButton.Click
        Dim mainForm As New Guidance_WF()
        mainForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Moves the single criterion of each CUBEMEMBER formula into an output cell and puts a
    ''' reference to that cell in its place in the formula.
    ''' </summary>
    Private Sub Button7_Click_2(sender As Object, e As RibbonControlEventArgs) Handles ReplaceCubeCritWithRef.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If
        If RangeCheck() = False Then
            Exit Sub
        End If

        Try
            Dim title As String = "Replace Criteria in CUBEMEMBER with Cell Reference"

            Dim myRange As Excel.Range
            myRange = GetSelectedRange(Globals.ThisAddIn.Application)

            ' A multi-area selection stops the tool before any prompt appears.
            If myRange.Areas.Count > 1 Then
                ShowWarningBox("Non-contiguous ranges are not allowed for this operation.", "Invalid Selection", Nothing)
                Exit Sub
            End If

            myRange = uInputSelection("Select range with CUBEMEMBER formulas.", "Input Range", Globals.ThisAddIn.Application)
            If myRange Is Nothing Then
                Exit Sub
            End If


            ' The range returned by GetRangeWithValues with pattern "*" becomes the working range,
            ' and both arrays below are read from it, so index (i, j) means the same cell in each.
            myRange = GetRangeWithValues(myRange, "*")

            ' The True array is the text searched for CUBEMEMBER and later written back over the
            ' input. The False array receives the criteria for the output block, so both must keep
            ' one shape.
            Dim targetArray = GetValuesArrayFromArea(myRange, True)
            Dim outTargetArray = GetValuesArrayFromArea(myRange, False)

            Dim laEndCells As Excel.Range = Nothing
            ' Proposes a same-size output block. A tall input (rows >= columns) gets the block
            ' directly to its right, so B2:B10 proposes C2:C10. A wide input gets it below,
            ' leaving one blank row, so B2:F2 proposes B4:F4.
            If myRange.Rows.Count >= myRange.Columns.Count Then
                laEndCells = myRange.Offset(0, myRange.Columns.Count)
            Else
                laEndCells = myRange.Offset(myRange.Rows.Count + 1, 0)
            End If

            ' The proposed block becomes the selection just before the output prompt opens.
            laEndCells.Select()

            laEndCells = uInputSelection("Select range to output the criteria.", "Output Range", Globals.ThisAddIn.Application)
            If laEndCells Is Nothing Then
                Exit Sub
            End If
            ' The generated references carry no sheet name, such as E2, so the output block must
            ' sit on the formulas' own sheet.
            If SameWbSameWS(laEndCells, myRange) = False Then
                ShowWarningBox("The cells with the criteria must be on the same sheet as the CUBEMEMBER functions.", "Invalid Selection", Nothing)
                Exit Sub
            End If

            OptimizedMode(True)
            ' Only one coordinate of the pick is kept: the column for a tall input, the row for a
            ' wide one. The block stays aligned with the input, so input B2:B10 with a pick of E7
            ' gives E2:E10 and each criterion sits beside its formula.
            If myRange.Rows.Count >= myRange.Columns.Count Then
                laEndCells = myRange.Offset(0, laEndCells.Column - myRange.Column)
            Else
                laEndCells = myRange.Offset(laEndCells.Row - myRange.Row, 0)
            End If

            ' Top-left of the output block; input cell (i, j) is referenced as column myBaseColumn
            ' + j, row myBaseRow + i.
            Dim myBaseRow As Integer = laEndCells.Row
            Dim myBaseColumn As Integer = laEndCells.Column

            Dim hasNested As Boolean = False
            Dim hasCubemember As Boolean = False
            For i As Integer = 0 To targetArray.getlength(0) - 1
                For j As Integer = 0 To targetArray.getlength(1) - 1
                    ' Contains is case-sensitive. Exit For below leaves only the j loop, so this
                    ' hasNested test is what stops the later rows from being rewritten.
                    If hasNested = False AndAlso targetArray(i, j).Contains("CUBEMEMBER") Then
                        hasCubemember = True

                        Dim myString As String = targetArray(i, j)

                        ' Collects every start position of "&[", testing positions 0 to Length-3;
                        ' each occurrence marks one criterion.
                        Dim matches = Enumerable.Range(0, myString.Length - 2).
                            Where(Function(x) myString.Substring(x, 2) = "&[").
                            Select(Function(x) x)

                        ' With more than one criterion the whole run is abandoned later, before
                        ' anything is written.
                        If matches.Count > 1 Then
                            hasNested = True
                            Exit For
                        Else
                            ' The criterion is the text between the last "[" and the next "]". For
                            ' "[Product].[Category].&[Bikes]" it is Bikes, part 1 ends with "&["
                            ' and part 2 starts at "]". If no "]" follows, IndexOf gives -1,
                            ' Substring throws, and the outer Catch reports it.
                            Dim myStartPos = myString.LastIndexOf("[") + 1
                            Dim myEndPos = myString.IndexOf("]", myStartPos)
                            Dim myCriterium = myString.Substring(myStartPos, myEndPos - myStartPos)

                            Dim myNewFormulaPart1 As String
                            myNewFormulaPart1 = myString.Substring(0, myStartPos)
                            Dim myNewFormulaPart2 As String
                            myNewFormulaPart2 = myString.Substring(myEndPos)

                            ' Chr(34) is a quote and Chr(38) an ampersand. Because + binds tighter
                            ' than &, the row is the sum myBaseRow + i. With the block at E2, cell
                            ' (0, 0) turns &[Bikes] into &["&E2&"], a relative reference with no
                            ' sheet name.
                            Dim myNewFormula = myNewFormulaPart1 & Chr(34) & Chr(38) & colNumbToLet(myBaseColumn + j) & myBaseRow + i & Chr(38) & Chr(34) & myNewFormulaPart2

                            targetArray(i, j) = myNewFormula
                            ' The criterion goes to the matching cell of the output array, so E2
                            ' receives Bikes.
                            outTargetArray(i, j) = myCriterium
                        End If


                    Else
                        ' Cells without CUBEMEMBER keep their text in targetArray but get an empty
                        ' string in the output array.
                        outTargetArray(i, j) = String.Empty
                    End If
                Next
            Next

            If hasCubemember = False Then
                OptimizedMode(False)
                ShowWarningBox("No CUBEMEMBER functions found in the selection.", title, Nothing)
                Exit Sub
            End If

            ' Nothing has been written yet, so a nested formula anywhere leaves the sheet
            ' unchanged.
            If hasNested = True Then
                OptimizedMode(False)
                ShowWarningBox("Nested CUBEMEMBER functions are not supported. Make sure that your CUBEMEMBER functions include one criterion.", "Invalid Input", Nothing)
                Exit Sub
            End If

            ' Writes the rewritten text over the input with flag True, then the criteria with flag
            ' False into the output block resized to the array's shape.
            OutputFromArrayToRng(myRange, targetArray, True)

            OutputFromArrayToRng(laEndCells.Resize(outTargetArray.getlength(0), outTargetArray.getlength(1)), outTargetArray, False)

            myRange.Select()

            OptimizedMode(False)
            ShowCompletedMessageBox("Completed! The criteria in the CUBEMEMBER functions have been replaced with cell references. The criteria are now included in the referenced cells.", "Completed", Nothing)
        Catch ex As Exception
            ' Resets OptimizedMode even if the error came before it was switched on; the Finally
            ' runs ReleaseComStuff on every exit, the early Exit Sub paths included.
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComStuff()
        End Try
    End Sub

    ''' <summary>
    ''' Reverses the previous tool. Where a CUBEMEMBER's last bracketed criterion is a concatenated
    ''' cell reference, the referenced cell's current value is written in its place.
    ''' </summary>
    Private Sub Button8_Click_3(sender As Object, e As RibbonControlEventArgs) Handles ReplaceRefCubeWithCrit.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If
        If RangeCheck() = False Then
            Exit Sub
        End If

        Try
            Dim title As String = ReplaceRefCubeWithCrit.Label

            Dim myRange As Excel.Range
            myRange = GetSelectedRange(Globals.ThisAddIn.Application)

            If myRange.Areas.Count > 1 Then
                ShowWarningBox("Non-contiguous ranges are not allowed for this operation.", "Invalid Selection", Nothing)
                Exit Sub
            End If

            myRange = uInputSelection("Select range with CUBEMEMBER formulas.", "Input Range", Globals.ThisAddIn.Application)
            If myRange Is Nothing Then
                Exit Sub
            End If

            OptimizedMode(True)

            myRange = GetRangeWithValues(myRange, "*")

            Dim targetArray = GetValuesArrayFromArea(myRange, True)
            Dim outTargetArray = GetValuesArrayFromArea(myRange, False)

            Dim hasCubemember As Boolean = False
            Dim valid As Boolean = True

            For i As Integer = 0 To targetArray.getlength(0) - 1
                For j As Integer = 0 To targetArray.getlength(1) - 1
                    ' Once valid is False this test skips every later cell, since Exit For below
                    ' leaves only the j loop.
                    If valid AndAlso targetArray(i, j).Contains("CUBEMEMBER") Then
                        hasCubemember = True


                        Dim myString As String = targetArray(i, j)

                        ' Same criterion search as the other tool. For &["&E2&"] the last "[" is
                        ' the one after &, so myCriterium is "&E2&" with its quotes.
                        Dim myStartPos = myString.LastIndexOf("[") + 1
                        Dim myEndPos = myString.IndexOf("]", myStartPos)
                        Dim myCriterium = myString.Substring(myStartPos, myEndPos - myStartPos)

                        ' A criterion without "&" is treated as a literal, and its formula is
                        ' written back unchanged.
                        If myCriterium.Contains("&") Then
                            ' The address lies between the first and last "&". In "&E2&"
                            ' (positions 0 to 5), the last & at 4 gives erCellStart 3, the first &
                            ' at 1 gives erCellEnd 2, and Substring(2, 2) returns E2.
                            Dim erCellStart = myCriterium.LastIndexOf("&") - 1
                            Dim erCellEnd = myCriterium.IndexOf("&") + 1
                            Dim erCell = myCriterium.Substring(erCellEnd, erCellStart - erCellEnd + 1)
                            ' A "[" in the address means a bracketed workbook name, such as
                            ' [Book.xlsx]Sheet1!A1. This sets valid to False, and no array is
                            ' written.
                            If erCell.Contains("[") Then
                                valid = False
                                Exit For
                            End If
                            ' Application.Range resolves an address without a sheet name against
                            ' the active sheet. Value2 is converted to String, so a number 5
                            ' becomes "5".
                            Dim erValue As String = Globals.ThisAddIn.Application.Range(erCell).Value2

                            ' Replaces everything between the last "[" and its "]" with the value,
                            ' so &["&E2&"] becomes &[Bikes] when E2 holds Bikes.
                            Dim myNewFormula = myString.Substring(0, myStartPos) & erValue & myString.Substring(myEndPos)

                            targetArray(i, j) = myNewFormula

                            outTargetArray(i, j) = myCriterium
                        Else
                            outTargetArray(i, j) = String.Empty
                        End If
                    End If
                Next
            Next

            If valid = False Then
                OptimizedMode(False)
                ShowWarningBox("The cells with the criteria must be in the same workbook as the CUBEMEMBER functions.", "Invalid Input", Nothing)
                Exit Sub
            End If

            If hasCubemember = False Then
                OptimizedMode(False)
                ShowWarningBox("No CUBEMEMBER functions found in the selection.", "Completed", Nothing)
                Exit Sub
            End If


            ' Only the formulas are written back; the early exits above leave the sheet unchanged.
            OutputFromArrayToRng(myRange, targetArray, True)
            myRange.Select()

            OptimizedMode(False)
            ShowCompletedMessageBox("Completed! The cell references in the CUBEMEMBER functions have been replaced with referenced cells' values.", "Completed", Nothing)
        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComStuff()
        End Try
    End Sub


    ''' <summary>
    ''' Splits a CUBEMEMBER that lists several criteria into one CUBEMEMBER per criterion, with one
    ''' output row per input cell.
    ''' </summary>
    Private Sub Button9_Click_1(sender As Object, e As RibbonControlEventArgs) Handles SplitNestedCube.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If
        If RangeCheck() = False Then
            Exit Sub
        End If
        Try
            Dim title As String = ReplaceCubeCritWithRef.Label

            Dim myRange As Excel.Range

            myRange = GetSelectedRange(Globals.ThisAddIn.Application)

            If myRange.Areas.Count > 1 Then
                ShowWarningBox("Non-contiguous ranges are not allowed for this operation.", "Invalid Selection", Nothing)
                Exit Sub
            End If

            myRange = uInputSelection("Select range with CUBEMEMBER formulas.", "Input Range", Globals.ThisAddIn.Application)

            If myRange Is Nothing Then
                Exit Sub
            End If

            ' Accepts a single row, a single column or a single cell, which keeps i + j below a
            ' unique position in the input.
            If (myRange.Rows.Count > 1 AndAlso myRange.Columns.Count <> 1) OrElse
                (myRange.Columns.Count > 1 AndAlso myRange.Rows.Count <> 1) Then
                ShowWarningBox("The range must be a single row or a single column.", "Invalid Input", Nothing)
                Exit Sub
            End If

            myRange = GetRangeWithValues(myRange, "*")


            Dim targetArray = GetValuesArrayFromArea(myRange, True)


            Dim laEndCells As Excel.Range = Nothing

            OptimizedMode(True)
            ' One token list per input cell (the input is one row or one column). Cells without
            ' CUBEMEMBER keep an empty list and produce blank cells.
            Dim myList As New List(Of List(Of String))
            For i = 0 To myRange.Cells.Count - 1
                Dim myInternalList As New List(Of String)
                myList.Add(myInternalList)
            Next

            Dim max As Integer = 0

            Dim myPreString As String
            myPreString = String.Empty

            For i As Integer = 0 To targetArray.getlength(0) - 1
                For j As Integer = 0 To targetArray.getlength(1) - 1
                    If targetArray(i, j).Contains("CUBEMEMBER") Then
                        ' Removing braces turns a set such as {"[A].&[1]","[A].&[2]"} into a plain
                        ' comma list inside the call.
                        Dim myInput = CStr(targetArray(i, j)).Replace("}", "").Replace("{", "")
                        ' For =CUBEMEMBER("Conn","[A].&[1]","[A].&[2]"), the first "[" follows the
                        ' quote that opens the first criterion, and the first "," ends the
                        ' connection argument.
                        Dim myStarterPos As Integer = myInput.IndexOf("[")

                        Dim myEndPos As Integer = myInput.IndexOf(",")

                        ' myPreString, here =CUBEMEMBER("Conn", for the example, holds the prefix
                        ' of the most recent CUBEMEMBER cell, and the output loop applies that
                        ' single prefix to every row.
                        myPreString = myInput.Substring(0, myEndPos + 1)

                        Dim myEndPos2 As Integer = myInput.LastIndexOf("]")

                        ' Starts one character before the first "[" and ends one after the last
                        ' "]", so the outer quotes are kept. The length is myEndPos2 -
                        ' myStarterPos + 3, giving "[A].&[1]","[A].&[2]" for the example.
                        Dim myInputPart = myInput.Substring(myStarterPos - 1, myEndPos2 - myStarterPos + 3)
                        ' i + j is the cell's place in the input, as one of them is always 0.
                        myList(i + j) = SplitOutsideBrackets(myInputPart)

                        ' max is the largest token count and becomes the column count of the
                        ' result.
                        If max < myList(i + j).Count Then
                            max = myList(i + j).Count
                        End If
                    End If
                Next
            Next

            ' Row i holds input cell i's criteria, each built as myPreString & token & ")", such
            ' as =CUBEMEMBER("Conn","[A].&[1]"), and shorter rows are padded with empty strings.
            ' With no CUBEMEMBER cell, max stays 0, the second bound is -1, and the array is
            ' empty, which the Length test catches.
            Dim tsaReturn(myList.Count - 1, max - 1) As Object
            For i As Integer = 0 To myList.Count - 1
                For j = 0 To max - 1
                    If j <= myList(i).Count - 1 Then
                        tsaReturn(i, j) = myPreString & myList(i).Item(j) & ")"
                    Else
                        tsaReturn(i, j) = String.Empty
                    End If
                Next
            Next

            If tsaReturn.Length = 0 Then
                OptimizedMode(False)
                ShowWarningBox("No nested CUBEMEMBER formulas have been found.", "Invalid Input", Nothing)
                Exit Sub
            End If

            ' The proposed output block has the result's shape. It starts one column to the right
            ' of a column input or two rows below a row input.
            laEndCells = myRange.Resize(tsaReturn.GetLength(0), tsaReturn.GetLength(1))

            If myRange.Rows.Count >= myRange.Columns.Count Then
                laEndCells = laEndCells.Offset(0, myRange.Columns.Count)
            Else
                laEndCells = laEndCells.Offset(myRange.Rows.Count + 1, 0)
            End If

            ' OptimizedMode stays off from here on, so the exits after the prompt do not reset it.
            OptimizedMode(False)
            laEndCells.Select()
            laEndCells = uInputSelectionWithRng("Select range to output the criteria.", "Output Range", laEndCells)
            If laEndCells Is Nothing Then
                Exit Sub
            End If

            If SameWbSameWS(laEndCells, myRange) = False Then
                ShowWarningBox("The cells with the criteria must be on the same sheet as the CUBEMEMBER functions.", "Invalid Input", Nothing)
                Exit Sub
            End If

            ' Only the top-left cell of the pick matters, since the block is resized to rows ×
            ' max.
            laEndCells = laEndCells.Resize(tsaReturn.GetLength(0), tsaReturn.GetLength(1))

            OutputFromArrayToRng(laEndCells, tsaReturn, True)

            ' Assigning each cell's Formula back to itself makes Excel enter every text again as
            ' if typed.
            laEndCells.Formula = laEndCells.Formula
            laEndCells.Select()

            ShowCompletedMessageBox("Completed! The nested CUBEMEMBER functions have been split. Each criterion is now in a separate cell.", "Completed", Nothing)
        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComStuff()
        End Try
    End Sub

    ''' <summary>
    ''' Splits on commas that are outside square brackets, and the brackets, quotes and spaces stay
    ''' in the tokens. For example, "[A].&amp;[1,2]","[B]" gives "[A].&amp;[1,2]" and "[B]". The
    ''' flag is not a depth counter, so any "]" ends bracket mode. Two commas in a row give an empty
    ''' token, while an empty input or a trailing comma adds no final token.
    ''' </summary>
    Public Function SplitOutsideBrackets(input As String) As List(Of String)
        Dim result As New List(Of String)
        Dim currentToken As New Text.StringBuilder
        Dim insideBrackets As Boolean = False

        For Each c As Char In input
            If c = "["c Then
                insideBrackets = True
            ElseIf c = "]"c Then
                insideBrackets = False
            End If

            If c = ","c AndAlso insideBrackets = False Then
                result.Add(currentToken.ToString())
                currentToken.Clear()
            Else
                currentToken.Append(c)
            End If
        Next

        ' The last token has no comma after it, so it is added here unless it is empty.
        If currentToken.Length > 0 Then
            result.Add(currentToken.ToString())
        End If

        Return result
    End Function

    ''' <summary>
    ''' Wraps every formula that starts with "=" and contains CUBEVALUE in N(). Selections with
    ''' several areas are allowed and handled one area at a time.
    ''' </summary>
    Private Sub Button4_Click_4(sender As Object, e As RibbonControlEventArgs) Handles WrapCubeAroundN.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If
        If RangeCheck() = False Then
            Exit Sub
        End If

        Try
            Dim title As String = WrapCubeAroundN.Label

            Dim myRange As Excel.Range

            myRange = GetSelectedRange(Globals.ThisAddIn.Application)

            myRange = uInputSelection("Select range with CUBEVALUE formulas.", "Input Range", Globals.ThisAddIn.Application)
            If myRange Is Nothing Then
                Exit Sub
            End If

            Dim hasFunction As Boolean = False

            OptimizedMode(True)
            For Each loArea As Excel.Range In myRange.Areas
                ' A failing area is skipped without a message and the other areas still run.
                ' hasFunction records that a cell was wrapped.
                Try
                    Dim targetRange = GetRangeWithValues(loArea, "*")

                    Dim targetArray = GetValuesArrayFromArea(targetRange, True)

                    For i As Integer = 0 To targetArray.getlength(0) - 1
                        For j As Integer = 0 To targetArray.getlength(1) - 1
                            If targetArray(i, j).startswith("=") AndAlso targetArray(i, j).Contains("CUBEVALUE") Then
                                Dim myNewFormula As String = targetArray(i, j)
                                ' Drops the leading "=" and wraps the rest, so
                                ' =CUBEVALUE("Conn","[M]") becomes =N(CUBEVALUE("Conn","[M]")). A
                                ' formula already wrapped still matches and gets another N().
                                targetArray(i, j) = "=N(" & myNewFormula.Substring(1) & ")"
                                hasFunction = True
                            End If
                        Next
                    Next

                    ' Each area is written back on its own, so areas finished before a failing one
                    ' keep their changes.
                    OutputFromArrayToRng(targetRange, targetArray, True)
                Catch ex As Exception
                End Try
            Next
            OptimizedMode(False)
            If hasFunction = False Then
                ShowWarningBox("No CUBEVALUE functions found in the selection.", "Completed", Nothing)
                Exit Sub
            End If

            myRange.Select()

            ShowCompletedMessageBox("Completed! CUBEVALUE functions are now wrapped in N() functions.", "Completed", Nothing)
        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComStuff()
        End Try

    End Sub

    ''' <summary>
    ''' CustomFormat6Button to CustomFormat10Button and CustomFormat11Button map to
    ''' AdditionalCustomFormat1 to AdditionalCustomFormat6 in order, each after a license check.
    ''' </summary>
    Private Sub CustomFormat6Button_Click(sender As Object, e As RibbonControlEventArgs) Handles CustomFormat6Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If
        ApplyCustomFormatFromButtonClick(CustomFormatItem.AdditionalCustomFormat1)
    End Sub

    Private Sub CustomFormat7Button_Click(sender As Object, e As RibbonControlEventArgs) Handles CustomFormat7Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If
        ApplyCustomFormatFromButtonClick(CustomFormatItem.AdditionalCustomFormat2)
    End Sub

    Private Sub CustomFormat8Button_Click(sender As Object, e As RibbonControlEventArgs) Handles CustomFormat8Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If
        ApplyCustomFormatFromButtonClick(CustomFormatItem.AdditionalCustomFormat3)
    End Sub

    Private Sub CustomFormat9Button_Click(sender As Object, e As RibbonControlEventArgs) Handles CustomFormat9Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If
        ApplyCustomFormatFromButtonClick(CustomFormatItem.AdditionalCustomFormat4)
    End Sub

    Private Sub CustomFormat10Button_Click(sender As Object, e As RibbonControlEventArgs) Handles CustomFormat10Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If
        ApplyCustomFormatFromButtonClick(CustomFormatItem.AdditionalCustomFormat5)
    End Sub

    Private Sub Button12_Click_1(sender As Object, e As RibbonControlEventArgs) Handles CustomFormat11Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If
        ApplyCustomFormatFromButtonClick(CustomFormatItem.AdditionalCustomFormat6)
    End Sub

    ''' <summary>
    ''' Symbol9Button to Symbol14Button pass symbols(6) to symbols(11) of the active profile to
    ''' AddSymbol. Unlike the Symbol8 handler, they do not set lastAction.
    ''' </summary>
    Private Sub Symbol9Button_Click(sender As Object, e As RibbonControlEventArgs) Handles Symbol9Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If

        Dim mySymbol As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(6)
        AddSymbol(mySymbol)
    End Sub
    Private Sub Symbol10Button_Click(sender As Object, e As RibbonControlEventArgs) Handles Symbol10Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If

        Dim mySymbol As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(7)
        AddSymbol(mySymbol)
    End Sub

    Private Sub Symbol11Button_Click(sender As Object, e As RibbonControlEventArgs) Handles Symbol11Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If

        Dim mySymbol As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(8)
        AddSymbol(mySymbol)
    End Sub

    Private Sub Symbol12Button_Click(sender As Object, e As RibbonControlEventArgs) Handles Symbol12Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If

        Dim mySymbol As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(9)
        AddSymbol(mySymbol)
    End Sub

    Private Sub Symbol13Button_Click(sender As Object, e As RibbonControlEventArgs) Handles Symbol13Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If

        Dim mySymbol As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(10)
        AddSymbol(mySymbol)
    End Sub

    Private Sub Symbol14Button_Click(sender As Object, e As RibbonControlEventArgs) Handles Symbol14Button.Click
        If ChkIfLicenseValid() = False Then
            Exit Sub
        End If

        Dim mySymbol As String = Globals.ThisAddIn.activeProfileOtherSettings.symbols(11)
        AddSymbol(mySymbol)
    End Sub

End Class
