Option Compare Text

Imports System.Text.RegularExpressions

''' <summary>
''' Turning CUBE and INDIRECT formulas of a sheet into their values, used when sheets are
''' extracted without the data model and by the cube formula tools.
''' </summary>
Module Z09_Functions_New

    ''' <summary>
    ''' The addresses of every PivotTable on the sheet, page fields included (TableRange2).
    ''' </summary>
    Public Function GetPivotRanges(ws As Excel.Worksheet) As List(Of String)
        Dim pivotRanges As New List(Of String)
        For Each pt As Excel.PivotTable In ws.PivotTables
            Dim ptRange As Excel.Range = pt.TableRange2
            pivotRanges.Add(ptRange.Address(0, 0))
            ReleaseComObjects(ptRange)
            ReleaseComObjects(pt)
        Next
        Return pivotRanges
    End Function

    ''' <summary>
    ''' One list of the addresses and the pivot ranges, each address once, so the cube formulas
    ''' inside the pivot ranges are converted too.
    ''' </summary>
    Public Function PopulatMergedAddress(addresses As List(Of String), pivotRanges As List(Of String)) As List(Of String)
        Return addresses.Concat(pivotRanges).Distinct().ToList()
    End Function

    ''' <summary>
    ''' Every CUBE formula (CUBEMEMBER, CUBEVALUE, ...) in the addresses becomes its value. Other
    ''' formulas are kept.
    ''' </summary>
    Public Sub CubeToValueSheet(ws As Excel.Worksheet, addresses As List(Of String))
        For Each address As String In addresses
            FormulasToValues(ws.Range(address), "CUBE")
        Next
    End Sub

    ''' <summary>
    ''' Every formula with INDIRECT in the addresses becomes its value. Other formulas are kept.
    ''' </summary>
    Public Sub IndirectToValueSheet(ws As Excel.Worksheet, addresses As List(Of String))
        For Each address As String In addresses
            FormulasToValues(ws.Range(address), "INDIRECT")
        Next
    End Sub

    ''' <summary>
    ''' Converts the cube formulas of the selected cells to values and reports how many changed.
    ''' </summary>
    Public Sub ConvertCubeFormulaToValuesinSelection()
        Dim rng As Excel.Range = GetSelectedRange(Globals.ThisAddIn.Application)
        Try
            OptimizedMode(True)
            Dim converted As Integer = FormulasToValues(rng, "CUBE")
            OptimizedMode(False)
            If converted = 0 Then
                ShowWarningBox("No cube formulas have been found in the selected cells.", "No Cube Formulas")
            Else
                ShowCompletedMessageBox($"Completed! {converted} cube formula{SHaveHas(converted)} been converted to values.", "Completed")
            End If
        Catch ex As Exception
            OptimizedMode(False)
            GeneralErrorBox(ex)
        Finally
            ReleaseComObjects(rng)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the value over each formula cell of rng that calls a function starting with
    ''' functionName, e.g. "CUBE" finds CUBEVALUE( and CUBEMEMBER(. Returns the number of cells
    ''' changed.
    ''' </summary>
    Private Function FormulasToValues(rng As Excel.Range, functionName As String) As Integer
        Dim converted As Integer = 0
        ' SpecialCells on a single cell would search the whole sheet, so one cell is tested alone.
        Dim formulaCells As Excel.Range = If(rng.Cells.Count = 1, If(rng.HasFormula, rng, Nothing), TryFormulaCells(rng))
        If formulaCells Is Nothing Then Return 0
        For Each cell As Excel.Range In formulaCells.Cells
            If Regex.IsMatch(CStr(cell.Formula), functionName & "[A-Z]*\(", RegexOptions.IgnoreCase) Then
                cell.Value2 = cell.Value2
                converted += 1
            End If
            ReleaseComObjects(cell)
        Next
        ReleaseComObjects(formulaCells)
        Return converted
    End Function

End Module
