Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Module Z01_Functions_Select

    'Select Chart.
    Sub SelectChart(acht As Excel.Chart)

        ' The chart's parent object gives the top-left cell, whose sheet selection also unhides
        ' and activates.
        Dim achtobj As ChartObject = acht.Parent

        Dim myCell As Excel.Range
        myCell = achtobj.TopLeftCell
        ' Building the range again from the address turns a cell of the chart's sheet into a plain
        ' range, so SelectRange2 unhides and activates that sheet before the chart itself is
        ' selected.
        SelectRange2(myCell.Worksheet.Range(myCell.Address))

        ' The chart object is selected only when the selection is not already one, so an existing
        ' chart selection is left alone.
        If CheckSelectionType() <> "ChartObject" Then
            achtobj.Select()
        End If
    End Sub


    'Select Chart Object.
    Sub SelectChartObject(acht As Excel.ChartObject)

        Dim myCell As Excel.Range
        myCell = acht.TopLeftCell
        SelectRange2(myCell.Worksheet.Range(myCell.Address))

        ' As in SelectChart, the object is selected only when the selection is not already a chart
        ' object.
        If CheckSelectionType() <> "ChartObject" Then
            acht.Select()
        End If
    End Sub


    'Select a certain range.
    Sub SelectRng(rng As Excel.Range)
        Dim mySheet As Worksheet
        Dim currSheet As Worksheet
        Dim areSame As Boolean


        mySheet = rng.Worksheet
        currSheet = Globals.ThisAddIn.Application.ActiveSheet
        areSame = (mySheet Is currSheet)

        ' Excel only selects a range on the active sheet, so another sheet is activated first.
        If areSame = True Then
            rng.Select()

        Else
            mySheet.Activate()
            rng.Select()
        End If

    End Sub


    'SelectRange2 selects a range. It makes sure that the sheet of the range is visible
    'and active and that the rows and columns of the range are displayed before it selects it.
    'Afterwards it releases the sheet reference.
    Sub SelectRange2(rng As Excel.Range)

        If rng IsNot Nothing Then
            Dim mySheet As Excel.Worksheet

            mySheet = rng.Worksheet

            Try
                ' Sheet visibility is restored before activation, because a hidden sheet cannot be
                ' activated or selected.
                If Not mySheet.Visible Then mySheet.Visible = Excel.XlSheetVisibility.xlSheetVisible
            Catch ex As Exception
                'Nothing, if the sheet went rogue.
            End Try

            If Globals.ThisAddIn.Application.ActiveSheet IsNot mySheet Then mySheet.Activate()


            Try
                ' Rows and columns are unhidden separately, so a failure on one still lets the
                ' other run and the selection go ahead.
                rng.EntireRow.Hidden = False
            Catch ex As Exception
                'Can be the case in large ranges, no problem, just keep going.
            End Try

            Try
                rng.EntireColumn.Hidden = False
            Catch ex As Exception
                'Can be the case in large ranges, no problem, just keep going.
            End Try

            rng.Select()

            ReleaseComObjects(mySheet)
        End If

    End Sub


    'SelectExcelRangeFromListView function selects the ranges corresponding to the selected items in a
    'ListView. It combines up to 20 selected ranges into one range and then selects it.
    Sub SelectExcelRangeFromListView(ByRef selListview As ListView, range1 As List(Of Excel.Range), cButton As System.Windows.Forms.Button)
        Dim combinedRng As Excel.Range = Nothing
        Dim rangeList As List(Of Excel.Range) = Nothing

        If selListview.SelectedItems.Count <> 0 Then
            combinedRng = Nothing
            rangeList = New List(Of Excel.Range)
            Try
                Dim counter As Integer = 0
                For Each t1 As ListViewItem In selListview.SelectedItems
                    ' At most the first 20 selected items are combined; later ones are ignored.
                    If counter >= 20 Then Exit For
                    ' range1 is indexed by the item's position in the ListView, so its order must
                    ' match the ListView's items.
                    rangeList.Add(range1(t1.Index))
                    counter += 1
                Next
                combinedRng = CombineRanges(Globals.ThisAddIn.Application, rangeList, Nothing, Nothing)

                SelectRange2(combinedRng)
            Catch ex As Exception
                ' On any failure the user is told to restart, and the given button is clicked.
                ShowWarningBox($"The range{Globals.ThisAddIn.RangeCannotBeAccessedText} Please restart the tool.", "Compare Columns", Nothing)
                cButton.PerformClick()
            Finally
                ReleaseComObjects(combinedRng)
                ReleaseRangeList(rangeList)
                rangeList = Nothing
            End Try
        End If
    End Sub

    'The GetSelectedRange function attempts to get the selected range in Excel. It
    'returns the selection if it is a range, otherwise Nothing.
    Function GetSelectedRange(aApp As Excel.Application) As Excel.Range
        Dim curRng As Excel.Range = Nothing
        Try
            'Only if a range is selected.
            If TypeOf Globals.ThisAddIn.Application.Selection Is Excel.Range Then
                curRng = CType(Globals.ThisAddIn.Application.Selection, Excel.Range)
            End If
        Catch ex As Exception
            'Nothing, for not having a range selected.
        End Try
        Return curRng
    End Function

    'The CheckAndUnhideSheet function checks a specified sheet within a given workbook. If the sheet is hidden,
    'it prompts the user to determine whether to unhide it. The function handles potential errors during the
    'process of accessing the sheet.
    Function CheckAndUnhideSheet(workbook As Excel.Workbook, sheetName As String) As Boolean
        Dim sheet As Excel.Worksheet = Nothing

        Try
            ' Try to access the specified sheet
            sheet = CType(workbook.Sheets(sheetName), Excel.Worksheet)
        Catch ex As Exception
            ' If the sheet does not exist, show an error message and return
            MessageBox.Show($"Sheet {sheetName} does not exist in this workbook.")
            Return False
        End Try

        ' Check if the sheet is hidden
        If sheet.Visible = Excel.XlSheetVisibility.xlSheetHidden OrElse
           sheet.Visible = Excel.XlSheetVisibility.xlSheetVeryHidden Then
            ' If the sheet is hidden, ask the user if they want to unhide it
            Dim userResponse = MessageBox.Show($"The sheet '{sheetName}' is currently hidden. Do you want to unhide it?",
                                                "Hidden Sheet", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Depending on the user's response, unhide the sheet or leave it hidden
            If userResponse = DialogResult.Yes Then
                ' Both hidden and very hidden sheets are made fully visible once the user agrees.
                sheet.Visible = Excel.XlSheetVisibility.xlSheetVisible
                sheetSel(sheet)
                Return True
            Else
                Return False
            End If
        Else
            ' Sheet is already visible
            sheetSel(sheet)
            Return True
        End If

    End Function

    'The ReturnChart function validates if the active chart is present. It returns the chart if found,
    'otherwise it shows a warning and returns Nothing.
    Function ReturnChart(aApp As Excel.Application) As Excel.Chart
        If aApp.ActiveChart IsNot Nothing Then
            Return aApp.ActiveChart
        Else
            ShowWarningBox("Select a chart.", "Invalid Selection", Nothing)
            Return Nothing
        End If

    End Function

    'The sheetSel function attempts to select the provided worksheet.
    'It handles any exception that might occur during the selection process.
    Sub sheetSel(sheet As Excel.Worksheet)
        Try
            ' A failed select sends Enter to the application and retries once; a second failure
            ' goes to the caller.
            sheet.Select()
        Catch ex As Exception
            Globals.ThisAddIn.Application.SendKeys("{ENTER}")
            sheet.Select()
        End Try

    End Sub

End Module
