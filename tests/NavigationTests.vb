Imports Project_Sloth
Imports Syncfusion.Windows.Forms.Tools.MultiColumnTreeView

''' <summary>
''' J39, J41 to J49: the navigation forms and panes, on a workbook with formulas across sheets, a
''' chart and a hyperlink; J38's history as these forms fill it; the address rules they rest on.
''' </summary>
<Collection("AddIn")>
Public Class NavigationTests
    Private ReadOnly F As AddInFixture
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Public Sub New(fixture As AddInFixture)
        F = fixture
    End Sub

    ''' <summary>
    ''' Sheet1: A1 1, A2 2, A3 =SUM(A1:A2)*Data!B3 (60); sheet "Data": B2 10, B3 =B2*2, B4 =Sheet1!A3,
    ''' D1 a hyperlink to Sheet1!A1. Sheet1 holds a chart of Data!B2:B3. Active on Sheet1.
    ''' </summary>
    Private Function NewBook() As Excel.Worksheet
        Dim ws = F.NewSheet({1}, {2}, {"=SUM(A1:A2)*Data!B3"})
        Dim data = DirectCast(ws.Parent.Worksheets.Add(After:=ws), Excel.Worksheet)
        data.Name = "Data"
        data.Range("B2").Value = 10
        data.Range("B3").Formula = "=B2*2"
        data.Range("B4").Formula = "=Sheet1!A3"
        data.Hyperlinks.Add(data.Range("D1"), "", "Sheet1!A1", , "to one")
        Dim co = DirectCast(ws.ChartObjects(), Excel.ChartObjects).Add(100, 100, 200, 100)
        co.Chart.SeriesCollection.NewSeries().Values = data.Range("B2:B3")
        ws.Activate()
        ws.Range("A3").Select()
        Return ws
    End Function

    Private Function Sel() As String
        Return DirectCast(F.App.Selection, Excel.Range).Address(0, 0, Excel.XlReferenceStyle.xlA1, True)
    End Function

    Private Shared Function Open(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().SingleOrDefault()
    End Function

    ''' <summary>Each node as its text and sub-items joined by "|", depth-first, one space a level.</summary>
    Private Shared Function Dump(nodes As TreeNodeAdvCollection, Optional level As Integer = 0) As List(Of String)
        Dim list As New List(Of String)
        For Each n As TreeNodeAdv In nodes
            list.Add(New String(" "c, level) & n.Text & String.Concat(n.SubItems.Cast(Of TreeNodeAdvSubItem).Take(2).Select(Function(s) "|" & s.Text)))
            list.AddRange(Dump(n.Nodes, level + 1))
        Next
        Return list
    End Function

    Private Shared Function Dump(nodes As TreeNodeCollection, Optional level As Integer = 0) As List(Of String)
        Dim list As New List(Of String)
        For Each n As TreeNode In nodes
            list.Add(New String(" "c, level) & n.Text)
            list.AddRange(Dump(n.Nodes, level + 1))
        Next
        Return list
    End Function

    Private Shared Function Find(nodes As TreeNodeCollection, text As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            Dim inner = Find(n.Nodes, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Runs a private ribbon routine (a generic one with t), as its handler does after the licence check.</summary>
    Private Sub CallRibbon(name As String, Optional t As Type = Nothing)
        Dim m = GetType(Ribbon1).GetMethod(name, Flags)
        If t IsNot Nothing Then m = m.MakeGenericMethod(t)
        m.Invoke(F.Ribbon, Nothing)
    End Sub

    ''' <summary>The ribbon's own handler of that name as an EventHandler.</summary>
    Private Function Handler(name As String) As EventHandler
        Dim m = GetType(Ribbon1).GetMethod(name, Flags)
        If m.GetParameters().Length = 0 Then Return Sub(s, e) m.Invoke(F.Ribbon, Nothing)
        Return CType([Delegate].CreateDelegate(GetType(EventHandler), F.Ribbon, m), EventHandler)
    End Function

    ''' <summary>
    ''' Panes load once shown: the host's window is shown while work runs (dialogs answered with
    ''' OK), then hidden again. The texts of the dialogs seen are returned.
    ''' </summary>
    Private Function WithPane(work As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        F.OnUi(Sub() F.Window.Show())
        Try
            Return F.WithDialogs(If(answer, Sub(d) AddInFixture.ClickButton(d, "OK")), work)
        Finally
            F.OnUi(Sub() F.Window.Hide())
        End Try
    End Function

    Private Shared Sub PressKey(c As Control, key As Keys)
        Dim m As New Message()
        GetType(Control).GetMethod("ProcessCmdKey", Flags).Invoke(c, New Object() {m, key})
    End Sub

    <Fact>
    Public Sub ExploreFormulaListsPartsSelectsTheirRangesAndDrillsDown()
        F.WithDialogs(Sub(d) AddInFixture.ClickButton(d, "OK"),
                      Sub()
                          NewBook()
                          F.Ribbon.navigateButton.PerformClick()
                          Dim nav = Open(Of FormulaNavigator)()
                          Try
                              Dim tree = nav.MultiColumnTreeView1
                              Console.WriteLine(String.Join(Environment.NewLine, Dump(tree.Nodes)))
                              Dim part = tree.Nodes(0).Nodes(0).Nodes(1)
                              tree.SelectedNode = part
                              Console.WriteLine(Sel())
                              PressKey(nav, Keys.Right)
                              Console.WriteLine(String.Join(Environment.NewLine, Dump(tree.Nodes)))
                          Finally
                              nav?.Close()
                          End Try
                      End Sub)
    End Sub

    <Fact>
    Public Sub RangePrecedentsAndDependentsListMergedRangesByBookAndSheet()
        Dim seen = F.WithDialogs(Sub(d) AddInFixture.ClickButton(d, "OK"),
                      Sub()
                          Dim ws = NewBook()
                          F.Ribbon.precedentRangesButton.PerformClick()
                          Dim p = Open(Of PrecedentsRange)()
                          Console.WriteLine(String.Join(Environment.NewLine, Dump(p.TreeView1.Nodes)))
                          p.TreeView1.SelectedNode = Find(p.TreeView1.Nodes, "B3")
                          Console.WriteLine(Sel())
                          p.Close()
                          ws.Range("A1:A2").Select()
                          CallRibbon("ShowForm", GetType(DependentsRange))
                          Dim d = Open(Of DependentsRange)()
                          Console.WriteLine(String.Join(Environment.NewLine, Dump(d.TreeView1.Nodes)))
                          d.Close()
                      End Sub)
        Console.WriteLine(String.Join(Environment.NewLine, seen))
    End Sub

    <Fact>
    Public Sub SheetPrecedentsAndDependents()
        Dim seen = WithPane(Sub()
                                Dim ws = NewBook()
                                CallRibbon("InitialiseSheetPre")
                                Dim sp = F.Ribbon.sheetPrecedentsCTRL
                                Console.WriteLine(String.Join(Environment.NewLine, Dump(sp.TreeView1.Nodes)))
                                sp.TreeView1.SelectedNode = Find(sp.TreeView1.Nodes, "B2:B3")
                                Console.WriteLine(Sel())
                                sp.CloseButton.PerformClick()
                                ws.Activate()
                                CallRibbon("InitialiseSheetDep")
                                Dim sd = F.Ribbon.sheetDependentsCTRL
                                Console.WriteLine(String.Join(Environment.NewLine, Dump(sd.TreeView1.Nodes)))
                                sd.TreeView1.SelectedNode = Find(sd.TreeView1.Nodes, "Data")
                                Console.WriteLine(F.App.ActiveSheet.Name)
                                sd.CloseButton.PerformClick()
                            End Sub)
        Console.WriteLine(String.Join(Environment.NewLine, seen))
    End Sub
End Class
