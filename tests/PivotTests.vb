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

    Private Shared ReadOnly OpenPane As Reflection.MethodInfo = GetType(Ribbon1).GetMethod("OpenConvertPivotPane", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ''' <summary>
    ''' Opens the Convert PivotTable pane as the ribbon does after the licence check (the host's
    ''' window shown, so the pane loads), lets setup choose its options, clicks Convert and closes
    ''' the pane. Message boxes are answered with OK; their texts are returned.
    ''' </summary>
    Private Function Convert(setup As Action(Of ConvertPivot)) As List(Of String)
        F.OnUi(Sub() F.Window.Show())
        Try
            Return F.WithDialogs(Sub(d) AddInFixture.ClickButton(d, "OK"),
                                 Sub()
                                     OpenPane.Invoke(F.Ribbon, Nothing)
                                     Dim cp = F.Ribbon.convertPivotCTRL
                                     If cp Is Nothing Then Return
                                     Try
                                         setup(cp)
                                         cp.convertButton.PerformClick()
                                     Finally
                                         cp.CloseButton.PerformClick()
                                     End Try
                                 End Sub)
        Finally
            F.OnUi(Sub() F.Window.Hide())
        End Try
    End Function

    Private Shared ReadOnly ShowFormatForm As Reflection.MethodInfo = GetType(Ribbon1).GetMethod("ShowForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).MakeGenericMethod(GetType(FormatPivotTable))

    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    Public Sub ExploreFormat(opt As Integer)
        Dim pt As Excel.PivotTable = Nothing
        F.OnUi(Sub() pt = NewPivot(False, {"Region", "Product"}, {"Year"}))
        Dim seen = F.WithDialogs(Sub(d) AddInFixture.ClickButton(d, "OK"),
                                 Sub()
                                     ShowFormatForm.Invoke(F.Ribbon, Nothing)
                                     Dim fp = Application.OpenForms.OfType(Of FormatPivotTable)().Single()
                                     Try
                                         If opt = 1 Then
                                             fp.ComboBox1.SelectedIndex = 2
                                             fp.chkRepeatItems.Checked = False
                                             fp.cmbSubtotalPosition.SelectedIndex = 0
                                             fp.chkGrandTotals.Checked = True
                                             fp.RadioButton1.Checked = True
                                             fp.NumericUpDown1.Value = 1
                                         End If
                                         fp.StartButton.PerformClick()
                                     Finally
                                         fp.Close()
                                     End Try
                                 End Sub)
        Console.WriteLine("FMT " & opt & " " & String.Join(Environment.NewLine, seen))
        Console.WriteLine(F.OnUi(Function() Dump(pt.Parent)))
    End Sub

    <Fact>
    Public Sub ExploreExtract()
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "j9x" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim pt As Excel.PivotTable = Nothing
        F.OnUi(Sub()
                   pt = NewPivot(False, {"Region"}, {"Year"})
                   Dim ws = DirectCast(pt.Parent, Excel.Worksheet)
                   ws.Range("F1").Formula = "=INDIRECT(""B5"")"
                   ws.Range("F2").Formula = "=B5*2"
                   DirectCast(ws.Parent, Excel.Workbook).SaveAs(IO.Path.Combine(dir, "Src.xlsx"))
               End Sub)
        Dim seen = F.WithDialogs(Sub(d)
                                     Dim ex = TryCast(d, _8b_RemoveDatamodel_WF)
                                     If ex Is Nothing Then
                                         AddInFixture.ClickButton(d, "OK")
                                     Else
                                         ex.ListView1.Items(1).Checked = True
                                         Console.WriteLine("folder " & ex.folderpath_TB.Text & " name " & ex.fileName_TB.Text)
                                         ex.BeginInvoke(New Action(Sub() ex.StartButton.PerformClick()))
                                     End If
                                 End Sub,
                                 Sub() Call New _8b_RemoveDatamodel_WF().ShowDialog())
        Console.WriteLine("EXT " & String.Join(Environment.NewLine, seen))
        Console.WriteLine(String.Join(", ", IO.Directory.GetFiles(dir)))
        F.OnUi(Sub()
                   Dim wb = F.App.Workbooks.Open(IO.Path.Combine(dir, "Src_Extracted.xlsx"))
                   For Each ws As Excel.Worksheet In wb.Worksheets
                       Console.WriteLine(ws.Name & " pivots " & ws.PivotTables.Count)
                       Console.WriteLine(Dump(ws))
                   Next
                   wb.Close(False)
               End Sub)
    End Sub

    <Fact>
    Public Sub DebugExtract()
        F.OnUi(Sub()
                   Dim pt = NewPivot(False, {"Region"}, {"Year"})
                   Dim ws = DirectCast(pt.Parent, Excel.Worksheet)
                   ws.Range("F2").Formula = "=B5*2"
                   ws.Range("F1").Formula = "=INDIRECT(""B5"")"
                   Console.WriteLine("F1 " & ws.Range("F1").Value2 & " F2 " & ws.Range("F2").Value2 & " B5 " & ws.Range("B5").Value2)
                   Dim ok As Boolean
                   ws.Copy(After:=ws)
                   Dim c As Excel.Worksheet = F.App.ActiveSheet
                   Console.WriteLine("copy " & c.Name & " " & c.Range("A5").Value2 & " pv " & c.PivotTables.Count)
                   Z04_Functions_Specific.RemoveFiltersAndHardcode(c, False)
                   Console.WriteLine("after " & c.Name & " " & c.Range("A5").Value2 & " pv " & c.PivotTables.Count)
                   Dim nb2 = F.App.Workbooks.Add()
                   c.Move(Before:=nb2.Worksheets(1))
                   c = nb2.Worksheets(1)
                   Console.WriteLine("moved " & c.Name & " " & c.Range("A5").Value2 & " pv " & c.PivotTables.Count)
                   Dim nb = Z04_Functions_Specific.ExtractSheetsToNewWorkbook(ws.Parent, New List(Of Excel.Worksheet) From {ws}, ok)
                   Console.WriteLine("ok " & ok & " sheets " & nb.Worksheets.Count)
                   For Each s As Excel.Worksheet In nb.Worksheets
                       Console.WriteLine(s.Name)
                       Console.WriteLine(Dump(s))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub DebugInd()
        F.OnUi(Sub()
                   Dim ws = F.NewSheet({Nothing, 30}, {"=B1*2", "=INDIRECT(""B1"")"})
                   Console.WriteLine("IND A2 " & CStr(ws.Range("A2").Value2) & " B2 " & CStr(ws.Range("B2").Value2) & " ev " & CStr(F.App.Evaluate("INDIRECT(""B1"")").Value2))
               End Sub)
    End Sub

    <Fact>
    Public Sub ExploreCubeValues()
        F.OnUi(Sub()
                   Dim ws = F.NewSheet({"=CUBEMEMBER(""ThisWorkbookDataModel"",""[Range].[Region].&[East]"")", "=1+1"})
                   ws.Range("A1:B1").Select()
               End Sub)
        Dim seen = F.WithDialogs(Sub(d) AddInFixture.ClickButton(d, "OK"), Sub() Z09_Functions_New.ConvertCubeFormulaToValuesinSelection())
        Console.WriteLine("CUBE " & String.Join(Environment.NewLine, seen))
        Console.WriteLine(F.OnUi(Function() Dump(F.App.ActiveSheet)))
    End Sub
End Class
