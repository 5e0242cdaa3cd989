Imports Project_Sloth
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' J60-J63, the PivotTable and data model tools: each from the pane, form or worker the ribbon
''' handler opens or calls after the licence check, on a pivot table built here over its own data.
''' </summary>
<Collection("AddIn")>
Public Class PivotTests
    Private ReadOnly F As AddInFixture

    Public Sub New(fixture As AddInFixture)
        F = fixture
    End Sub

    ''' <summary>Source data on the first sheet (Region, Product, Year, Amount), the pivot on a second sheet at A3.</summary>
    Private Function NewPivot(olap As Boolean, rows As String(), cols As String(), Optional pages As String() = Nothing) As Excel.PivotTable
        Dim src = F.NewSheet({"Region", "Product", "Year", "Amount"},
                             {"East", "Apple", "Y1", 10}, {"East", "Pear", "Y1", 20}, {"East", "Apple", "Y2", 30},
                             {"West", "Apple", "Y1", 40}, {"West", "Pear", "Y2", 50}, {"West", "Plum", "Y2", 60})
        Dim wb = DirectCast(src.Parent, Excel.Workbook)
        Dim ws = DirectCast(wb.Worksheets.Add(After:=src), Excel.Worksheet)
        ws.Name = "Pivot"
        Dim pc = wb.PivotCaches().Create(If(olap, Excel.XlPivotTableSourceType.xlExternal, Excel.XlPivotTableSourceType.xlDatabase), src.Range("A1:D7"))
        Dim pt = pc.CreatePivotTable(ws.Range("A3"))
        For Each n In rows
            pt.PivotFields(n).Orientation = Excel.XlPivotFieldOrientation.xlRowField
        Next
        For Each n In cols
            pt.PivotFields(n).Orientation = Excel.XlPivotFieldOrientation.xlColumnField
        Next
        For Each n In If(pages, {})
            pt.PivotFields(n).Orientation = Excel.XlPivotFieldOrientation.xlPageField
        Next
        pt.AddDataField(pt.PivotFields("Amount"))
        ws.Activate()
        pt.TableRange1.Cells(2, 1).Select()
        Return pt
    End Function

    Private Shared Function Dump(ws As Excel.Worksheet) As String
        Dim sb As New Text.StringBuilder
        For r = 1 To 16
            For c = 1 To 8
                Dim cell = DirectCast(ws.Cells(r, c), Excel.Range)
                sb.Append(If(cell.HasFormula, CStr(cell.Formula) & "~" & CStr(cell.Value2), CStr(cell.Value2))).Append(" | ")
            Next
            sb.AppendLine()
        Next
        Return sb.ToString()
    End Function

    <Theory>
    <InlineData(False, 1, False)>
    <InlineData(False, 2, False)>
    <InlineData(True, 1, False)>
    <InlineData(True, 0, False)>
    <InlineData(False, 1, True)>
    Public Sub Explore(olap As Boolean, mode As Integer, page As Boolean)
        Dim seen As New List(Of String)
        Dim pt As Excel.PivotTable = Nothing
        F.OnUi(Sub() F.Window.Show())
        F.OnUi(Sub() pt = NewPivot(olap, {"Region", "Product"}, {"Year"}, If(page, {"Product"}, Nothing)))
        F.OnUi(Sub() AddHandler F.App.SheetSelectionChange, Sub(a, b) Console.WriteLine("SEL " & b.Address & Environment.StackTrace))
        Console.WriteLine(F.OnUi(Function() Dump(pt.Parent)))
        seen = F.WithDialogs(Sub(d) AddInFixture.ClickButton(d, "OK"), Sub()
                                                                          GetType(Ribbon1).GetMethod("OpenConvertPivotPane", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(F.Ribbon, Nothing)
                                                                          Dim cp = F.Ribbon.convertPivotCTRL
                                                                          If cp Is Nothing Then Return
                                                                          Console.WriteLine("ctrl " & (cp Is Nothing).ToString() & " items " & cp.ListView1.Items.Count & " combo " & cp.conversionApproachCB.Text & " vis " & cp.Visible & " en " & cp.convertButton.Enabled)
                                                                          cp.conversionApproachCB.SelectedIndex = mode
                                                                          cp.convertButton.PerformClick()
                                                                      End Sub)
        Console.WriteLine(String.Join(Environment.NewLine, seen))
        Console.WriteLine(F.OnUi(Function() Dump(F.App.ActiveSheet)))
        F.OnUi(Sub() F.Ribbon.convertPivotCTRL.CloseButton.PerformClick())
        F.OnUi(Sub() F.Window.Hide())
    End Sub
End Class
