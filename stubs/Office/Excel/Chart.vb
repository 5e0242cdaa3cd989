' Part of the Excel stand-in: charts as plain objects (ChartObjects on a sheet, ChartObject, Chart,
' SeriesCollection, Series). A series keeps the three arguments of its
' "=SERIES(name,categories,values,order)" formula; Name, XValues, Values and Formula read and
' write those same texts, so they stay in step. Parts and formats are in ChartParts.vb.
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Worksheet
        Friend ReadOnly ChartList As New List(Of ChartObject)
        Private _shapeIds As Integer

        ''' <summary>Shapes of a sheet are numbered in one run, as Excel names them ("Chart 1", "Chart 2").</summary>
        Friend Function NextShapeId() As Integer
            _shapeIds += 1
            Return _shapeIds
        End Function

        ''' <summary>ChartObjects() gives the collection, ChartObjects(name or number) one chart object.</summary>
        Public Overrides Function ChartObjects(Optional Index As Object = Nothing) As Object
            Dim all As New ChartObjects(Me)
            If Index Is Nothing Then Return all
            Return all(Index)
        End Function

        Private Sub CopyObjectsTo(target As Worksheet)
            For Each co In ChartList
                co.CopyTo(target, Name)
            Next
            CopyPivotsTo(target)
        End Sub
    End Class

    Public Class ChartObjects
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub
        Public ReadOnly Property Parent As Worksheet
            Get
                Return _ws
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _ws.ChartList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As ChartObject
            Get
                Dim co As ChartObject
                If TypeOf Index Is String Then
                    co = _ws.ChartList.FirstOrDefault(Function(c) String.Equals(c.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Else
                    Dim i = CInt(Index)
                    co = If(i >= 1 AndAlso i <= _ws.ChartList.Count, _ws.ChartList(i - 1), Nothing)
                End If
                If co Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Unable to get the ChartObjects property of the Worksheet class", -2146827284)
                Return co
            End Get
        End Property

        ''' <summary>A new empty chart at Left/Top (points from A1) of the given size.</summary>
        Public Function Add(Left As Double, Top As Double, Width As Double, Height As Double) As ChartObject
            Dim co As New ChartObject(_ws, "Chart " & _ws.NextShapeId(), Left, Top, Width, Height)
            _ws.ChartList.Add(co)
            Return co
        End Function

        Public Sub Delete()
            For Each co In _ws.ChartList.ToList()
                co.Delete()
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _ws.ChartList.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>The frame of an embedded chart on a sheet: name, place, size.</summary>
    Public Class ChartObject
        Private ReadOnly _ws As Worksheet
        Public Property Name As String
        Public ReadOnly Property Chart As Chart
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
        Public Property Placement As XlPlacement = XlPlacement.xlMoveAndSize
        Public Property Visible As Boolean = True
        Friend Property LockAspectRatio As Microsoft.Office.Core.MsoTriState = Microsoft.Office.Core.MsoTriState.msoFalse

        Friend Sub New(ws As Worksheet, name As String, left As Double, top As Double, width As Double, height As Double)
            _ws = ws
            Me.Name = name
            Me.Left = left : Me.Top = top : Me.Width = width : Me.Height = height
            Chart = New Chart(Me)
        End Sub

        Public ReadOnly Property Parent As Worksheet
            Get
                Return _ws
            End Get
        End Property
        ''' <summary>The chart's frame as a shape (Excel gives a ShapeRange of it).</summary>
        Public ReadOnly Property ShapeRange As Shape
            Get
                Return New Shape(Me, Nothing)
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return _ws.Application
            End Get
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return _ws.ChartList.IndexOf(Me) + 1
            End Get
        End Property
        Public ReadOnly Property TopLeftCell As Range
            Get
                Return DrawingLayout.CellAt(_ws, Left, Top)
            End Get
        End Property

        ''' <summary>
        ''' Replace is ignored: the chart always replaces the selection, where Excel with Replace
        ''' False adds it to what is selected. The Selection then becomes the Chart itself.
        ''' </summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            Chart.Select()
        End Sub
        Public Sub Activate()
            Chart.Select()
        End Sub

        Public Sub Delete()
            Dim win = _ws.Parent.Windows(1)
            If win.ActiveSheet Is _ws AndAlso win.Selection Is Chart Then win.SetSelection(_ws, TopLeftCell)
            _ws.ChartList.Remove(Me)
        End Sub

        ''' <summary>The same chart on a copied sheet; references to the copied sheet follow to the copy.</summary>
        Friend Sub CopyTo(target As Worksheet, fromSheet As String)
            ' Only the frame, the chart type, the legend and title switches, the title formula and
            ' each series' references, axis group and type carry over. Formats, axes, axis
            ' switches and data labels start fresh on the copy, where Excel copies the whole
            ' chart.
            Dim co As New ChartObject(target, Name, Left, Top, Width, Height) With {.Placement = Placement}
            target.ChartList.Add(co)
            target.NextShapeId()
            Dim pattern = "(^|[,(])" & Regex.Escape(RangeAddress.QuoteSheet(fromSheet) & "!")
            Dim follow = Function(t As String) Regex.Replace(t, pattern, "$1" & RangeAddress.QuoteSheet(target.Name).Replace("$", "$$") & "!")
            co.Chart.ChartType = Chart.ChartType
            co.Chart.HasLegend = Chart.HasLegend
            co.Chart.HasTitle = Chart.HasTitle
            If Chart.HasTitle Then co.Chart.ChartTitle.Formula = follow(Chart.ChartTitle.Formula)
            For Each s In Chart.SeriesList
                Dim n As New Series(co.Chart) With {.NameRef = follow(s.NameRef), .XRef = follow(s.XRef), .ValRef = follow(s.ValRef), .AxisGroup = s.AxisGroup}
                n.ChartType = s.ChartType
                co.Chart.SeriesList.Add(n)
            Next
        End Sub
    End Class

    ''' <summary>An embedded chart: its type, series and parts.</summary>
    Public Class Chart
        Private ReadOnly _obj As ChartObject
        Friend ReadOnly SeriesList As New List(Of Series)
        Private _title As ChartTitle
        Private _legend As Legend
        Private ReadOnly _axes As New Dictionary(Of String, Axis)
        Private ReadOnly _hasAxis As New Dictionary(Of String, Boolean)
        Private _type As XlChartType = XlChartType.xlColumnClustered
        Public ReadOnly Property ChartArea As ChartArea
        Public ReadOnly Property PlotArea As PlotArea
        Public Property PlotVisibleOnly As Boolean = True
        ''' <summary>Set when the chart plots a pivot table (SetSourceData on its cells): a pivot chart.</summary>
        Public ReadOnly Property PivotLayout As PivotLayout

        Friend Sub New(obj As ChartObject)
            _obj = obj
            ChartArea = New ChartArea(Me)
            PlotArea = New PlotArea(Me, obj.Width, obj.Height)
            _legend = New Legend(Me)
        End Sub

        Public ReadOnly Property Parent As ChartObject
            Get
                Return _obj
            End Get
        End Property
        Friend ReadOnly Property Sheet As Worksheet
            Get
                Return _obj.Parent
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return Sheet.Application
            End Get
        End Property
        Public ReadOnly Property Name As String
            Get
                Return Sheet.Name & " " & _obj.Name
            End Get
        End Property

        ''' <summary>The chart's type; setting it gives every series that type, as Excel does.</summary>
        Public Property ChartType As XlChartType
            Get
                Return _type
            End Get
            Set(value As XlChartType)
                _type = value
                For Each s In SeriesList
                    s.ChartType = value
                Next
            End Set
        End Property

        ''' <summary>SeriesCollection() gives the collection, SeriesCollection(number or name) one series.</summary>
        Public Function SeriesCollection(Optional Index As Object = Nothing) As Object
            Dim all As New SeriesCollection(Me)
            If Index Is Nothing Then Return all
            Return all(Index)
        End Function

        Public Property HasTitle As Boolean
            Get
                Return _title IsNot Nothing
            End Get
            Set(value As Boolean)
                If Not value Then
                    _title = Nothing
                ElseIf _title Is Nothing Then
                    _title = New ChartTitle(Me, If(SeriesList.Count = 1, SeriesList(0).Name, "Chart Title"))
                End If
            End Set
        End Property
        Public ReadOnly Property ChartTitle As ChartTitle
            Get
                If _title Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Unable to get the ChartTitle property of the Chart class", -2146827284)
                Return _title
            End Get
        End Property

        Public Property HasLegend As Boolean
            Get
                Return _legend IsNot Nothing
            End Get
            Set(value As Boolean)
                _legend = If(value, If(_legend, New Legend(Me)), Nothing)
            End Set
        End Property
        Public ReadOnly Property Legend As Legend
            Get
                If _legend Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Unable to get the Legend property of the Chart class", -2146827284)
                Return _legend
            End Get
        End Property

        ''' <summary>
        ''' Pie and doughnut charts have no axes; the primary axes exist, the secondary value axis
        ''' once a series is on the secondary group; HasAxis set by the add-in overrides these.
        ''' </summary>
        Public Property HasAxis(Optional Index1 As Object = Nothing, Optional Index2 As Object = Nothing) As Object
            Get
                Dim t = If(Index1 Is Nothing, XlAxisType.xlValue, CType(CInt(Index1), XlAxisType))
                Dim g = If(Index2 Is Nothing, XlAxisGroup.xlPrimary, CType(CInt(Index2), XlAxisGroup))
                If ChartType = XlChartType.xlPie OrElse ChartType = XlChartType.xlDoughnut Then Return False
                Dim stored As Boolean
                If _hasAxis.TryGetValue(t & "," & g, stored) Then Return stored
                If g = XlAxisGroup.xlPrimary Then Return True
                Return t = XlAxisType.xlValue AndAlso SeriesList.Any(Function(s) s.AxisGroup = XlAxisGroup.xlSecondary)
            End Get
            Set(value As Object)
                Dim t = If(Index1 Is Nothing, XlAxisType.xlValue, CType(CInt(Index1), XlAxisType))
                Dim g = If(Index2 Is Nothing, XlAxisGroup.xlPrimary, CType(CInt(Index2), XlAxisGroup))
                _hasAxis(t & "," & g) = CBool(value)
            End Set
        End Property

        Public Function Axes(Optional Type As Object = Nothing, Optional AxisGroup As Object = Nothing) As Object
            ' With no Type given this gives the primary value axis; Excel's Axes() with no
            ' arguments gives the whole Axes collection instead.
            Dim t = If(Type Is Nothing, XlAxisType.xlValue, CType(CInt(Type), XlAxisType))
            Dim g = If(AxisGroup Is Nothing, XlAxisGroup.xlPrimary, CType(CInt(AxisGroup), XlAxisGroup))
            If Not CBool(HasAxis(t, g)) Then Throw New System.Runtime.InteropServices.COMException("Unable to get the Axes property of the Chart class", -2146827284)
            Dim key = t & "," & g
            If Not _axes.ContainsKey(key) Then _axes(key) = New Axis(Me, t, g)
            Return _axes(key)
        End Function

        ''' <summary>
        ''' Plots a block by columns: its first row names the series, its first column gives the
        ''' categories. Cells of a pivot table plot the whole table without its grand total row
        ''' and make the chart a pivot chart.
        ''' </summary>
        Public Sub SetSourceData(Source As Range, Optional PlotBy As Object = Nothing)
            ' PlotBy is ignored: the block is always read by columns, with its first row as series
            ' names and first column as categories. Excel plots by rows for xlRows, and when
            ' PlotBy is omitted it chooses by the block's shape and contents.
            Dim pt As PivotTable = Nothing
            Try
                pt = Source.PivotTable
            Catch ex As System.Runtime.InteropServices.COMException
            End Try
            Dim rows = Source.Rows.Count
            If pt IsNot Nothing Then
                _PivotLayout = New PivotLayout(pt)
                Source = pt.TableRange1
                rows = Source.Rows.Count - If(pt.RowGrand, 1, 0)
            End If
            SeriesList.Clear()
            For c = 2 To Source.Columns.Count
                SeriesList.Add(New Series(Me) With {.NameRef = RefText(Source.Cells(1, c)), .XRef = RefText(Source.Cells(2, 1).Resize(rows - 1, 1)), .ValRef = RefText(Source.Cells(2, c).Resize(rows - 1, 1))})
            Next
        End Sub

        ''' <summary>Selecting a chart makes it the selection and so the ActiveChart.</summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            Sheet.Activate()
            Sheet.Parent.Windows(1).SetSelection(Sheet, Me)
        End Sub
        Public Sub Activate()
            [Select]()
        End Sub
        ''' <summary>
        ''' An empty body in this stub.
        ''' </summary>
        Public Sub Refresh()
        End Sub

        ''' <summary>A reference as a series or title keeps it: Sheet!$A$1 (with [Book] for another workbook), several areas in parentheses.</summary>
        Friend Function RefText(value As Object) As String
            Dim r = TryCast(value, Range)
            If r IsNot Nothing Then Return RangeRef(r)
            Dim text = CStr(value).Trim()
            If text.StartsWith("=") Then text = text.Substring(1).Trim()
            Dim parts = If(text.StartsWith("(") AndAlso text.EndsWith(")"), SplitArgs(text.Substring(1, text.Length - 2)), New List(Of String) From {text})
            Dim refs As New List(Of String)
            For Each p In parts
                Dim found = Application.ResolveReference(p, Sheet)
                If found Is Nothing Then Return Nothing
                refs.Add(RangeRef(found))
            Next
            Return If(refs.Count = 1, refs(0), "(" & String.Join(",", refs) & ")")
        End Function

        Private Function RangeRef(r As Range) As String
            Dim prefix = If(r.Worksheet.Parent Is Sheet.Parent, r.Worksheet.Name, "[" & r.Worksheet.Parent.Name & "]" & r.Worksheet.Name)
            Dim refs = r.Areas.Cast(Of Range).Select(Function(a) RangeAddress.QuoteSheet(prefix) & "!" & a.Address()).ToList()
            Return If(refs.Count = 1, refs(0), "(" & String.Join(",", refs) & ")")
        End Function

        ''' <summary>The range a kept reference stands for (all its areas), or Nothing.</summary>
        Friend Function Resolve(refText As String) As Range
            If String.IsNullOrEmpty(refText) Then Return Nothing
            Dim text = refText
            If text.StartsWith("(") AndAlso text.EndsWith(")") Then text = text.Substring(1, text.Length - 2)
            Dim result As Range = Nothing
            For Each p In SplitArgs(text)
                Dim r = Application.ResolveReference(p, Sheet)
                If r Is Nothing Then Return Nothing
                result = If(result Is Nothing, r, New Range(r.Worksheet, result.AreaList.Concat(r.AreaList).ToList()))
            Next
            Return result
        End Function

        ''' <summary>Splits at the commas that stand outside quotes, brackets, braces and parentheses.</summary>
        Friend Shared Function SplitArgs(text As String) As List(Of String)
            Dim list As New List(Of String)
            Dim depth = 0, inDouble = False, inSingle = False, start = 0
            For i = 0 To text.Length - 1
                Dim ch = text(i)
                If inDouble Then
                    If ch = """"c Then inDouble = False
                ElseIf inSingle Then
                    If ch = "'"c Then inSingle = False
                ElseIf ch = """"c Then
                    inDouble = True
                ElseIf ch = "'"c Then
                    inSingle = True
                ElseIf "([{".Contains(ch) Then
                    depth += 1
                ElseIf ")]}".Contains(ch) Then
                    depth -= 1
                ElseIf ch = ","c AndAlso depth = 0 Then
                    list.Add(text.Substring(start, i - start).Trim())
                    start = i + 1
                End If
            Next
            list.Add(text.Substring(start).Trim())
            Return list
        End Function
    End Class

    Public Class SeriesCollection
        Implements IEnumerable
        Private ReadOnly _chart As Chart
        Friend Sub New(chart As Chart)
            _chart = chart
        End Sub
        Public ReadOnly Property Parent As Chart
            Get
                Return _chart
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _chart.SeriesList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Series
            Get
                Dim s As Series
                If TypeOf Index Is String Then
                    s = _chart.SeriesList.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Else
                    Dim i = CInt(Index)
                    s = If(i >= 1 AndAlso i <= _chart.SeriesList.Count, _chart.SeriesList(i - 1), Nothing)
                End If
                If s Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Invalid Parameter", -2147024809)
                Return s
            End Get
        End Property

        Public Function NewSeries() As Series
            Dim s As New Series(_chart)
            _chart.SeriesList.Add(s)
            Return s
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _chart.SeriesList.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' A chart series. NameRef, XRef and ValRef are the formula's first three arguments as text:
    ''' empty, a quoted literal, an array constant or a sheet reference.
    ''' </summary>
    Public Class Series
        Private ReadOnly _chart As Chart
        Friend NameRef As String = ""
        Friend XRef As String = ""
        Friend ValRef As String = ""
        Private _type As XlChartType?
        Private _labels As DataLabels
        Private ReadOnly _points As New List(Of Point)
        Public Property AxisGroup As XlAxisGroup = XlAxisGroup.xlPrimary
        Public ReadOnly Property Format As New ChartFormat()

        Friend Sub New(chart As Chart)
            _chart = chart
        End Sub

        Public ReadOnly Property Parent As Chart
            Get
                Return _chart
            End Get
        End Property

        ''' <summary>
        ''' Plot order here runs over all series of the chart; Excel keeps a separate plot order
        ''' within each chart group.
        ''' </summary>
        Public Property PlotOrder As Integer
            Get
                Return _chart.SeriesList.IndexOf(Me) + 1
            End Get
            Set(value As Integer)
                _chart.SeriesList.Remove(Me)
                _chart.SeriesList.Insert(Math.Max(0, Math.Min(value - 1, _chart.SeriesList.Count)), Me)
            End Set
        End Property

        Public Property ChartType As XlChartType
            Get
                Return If(_type, _chart.ChartType)
            End Get
            Set(value As XlChartType)
                _type = value
            End Set
        End Property

        Public Property Formula As String
            Get
                Return "=SERIES(" & NameRef & "," & XRef & "," & ValRef & "," & PlotOrder & ")"
            End Get
            Set(value As String)
                Dim text = If(value, "").Trim()
                If Not text.StartsWith("=SERIES(", StringComparison.OrdinalIgnoreCase) OrElse Not text.EndsWith(")") Then Throw FormulaError()
                Dim args = Chart.SplitArgs(text.Substring(8, text.Length - 9))
                If args.Count < 3 Then Throw FormulaError()
                Dim n = ArgText(args(0)), x = ArgText(args(1)), v = ArgText(args(2))
                If n Is Nothing OrElse x Is Nothing OrElse v Is Nothing Then Throw FormulaError()
                NameRef = n : XRef = x : ValRef = v
                If args.Count > 3 AndAlso IsNumeric(args(3)) Then PlotOrder = CInt(args(3))
            End Set
        End Property
        ''' <summary>
        ''' FormulaLocal is the same text as Formula here; Excel gives it in the user's language and
        ''' with the local list separator.
        ''' </summary>
        Public Property FormulaLocal As String
            Get
                Return Formula
            End Get
            Set(value As String)
                Formula = value
            End Set
        End Property

        ''' <summary>An argument as the formula keeps it; Nothing when it is a reference that leads nowhere.</summary>
        Private Function ArgText(arg As String) As String
            If arg = "" OrElse arg.StartsWith("""") OrElse arg.StartsWith("{") OrElse IsNumeric(arg) Then Return arg
            Return _chart.RefText(arg)
        End Function

        Private Shared Function FormulaError() As Exception
            Return New System.Runtime.InteropServices.COMException("Unable to set the Formula property of the Series class", -2146827284)
        End Function

        ''' <summary>The series name shown: a literal, the text of the referenced cells, or "SeriesN".</summary>
        Public Property Name As String
            Get
                If NameRef = "" Then Return "Series" & PlotOrder
                If NameRef.StartsWith("""") Then Return NameRef.Substring(1, NameRef.Length - 2).Replace("""""", """")
                Dim r = _chart.Resolve(NameRef)
                If r Is Nothing Then Return NameRef
                Return String.Join(" ", r.CellPoints().Select(Function(p) r.XLCell(p.Row, p.Col).GetFormattedString()))
            End Get
            Set(value As String)
                If value IsNot Nothing AndAlso value.StartsWith("=") Then
                    Dim ref = ArgText(value.Substring(1).Trim())
                    If ref Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Unable to set the Name property of the Series class", -2146827284)
                    NameRef = ref
                Else
                    NameRef = """" & If(value, "").Replace("""", """""") & """"
                End If
            End Set
        End Property

        Public Property Values As Object
            Get
                Return ValuesOf(ValRef)
            End Get
            Set(value As Object)
                ValRef = SourceText(value)
            End Set
        End Property

        Public Property XValues As Object
            Get
                Return ValuesOf(XRef)
            End Get
            Set(value As Object)
                XRef = SourceText(value)
            End Set
        End Property

        ''' <summary>A Range or "=reference" becomes a reference, an array or "={…}" an array constant, "=" nothing.</summary>
        Private Function SourceText(value As Object) As String
            If value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value).Trim().TrimStart("="c) = "") Then Return ""
            If TypeOf value Is Array Then
                Return "{" & String.Join(",", DirectCast(value, Array).Cast(Of Object).Select(Function(o) If(TypeOf o Is String, """" & CStr(o) & """", Convert.ToString(o, Globalization.CultureInfo.InvariantCulture)))) & "}"
            End If
            Dim text = If(TypeOf value Is Range, Nothing, CStr(value).Trim())
            If text IsNot Nothing AndAlso text.TrimStart("="c).StartsWith("{") Then Return text.TrimStart("="c)
            Dim ref = _chart.RefText(value)
            If ref Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Unable to set the Values property of the Series class", -2146827284)
            Return ref
        End Function

        ''' <summary>The values a series argument gives, as a 1-based array (Excel hands back the same).</summary>
        Private Function ValuesOf(arg As String) As Object
            Dim list As New List(Of Object)
            If arg.StartsWith("{") Then
                For Each p In Chart.SplitArgs(arg.Trim("{"c, "}"c))
                    If p.StartsWith("""") Then list.Add(p.Trim(""""c)) Else list.Add(Val(p))
                Next
            Else
                Dim r = _chart.Resolve(arg)
                If r IsNot Nothing Then
                    For Each p In r.CellPoints()
                        list.Add(Range.ToObject(r.XLCell(p.Row, p.Col).Value, False))
                    Next
                End If
            End If
            Dim arr = Array.CreateInstance(GetType(Object), {list.Count}, {1})
            For i = 0 To list.Count - 1
                arr.SetValue(list(i), i + 1)
            Next
            Return arr
        End Function

        Public Property HasDataLabels As Boolean
            Get
                Return _labels IsNot Nothing
            End Get
            Set(value As Boolean)
                _labels = If(value, If(_labels, New DataLabels(_chart, Me)), Nothing)
            End Set
        End Property

        ''' <summary>The series' data labels (made on first use, as Excel shows them then).</summary>
        Public Function DataLabels(Optional Index As Object = Nothing) As Object
            HasDataLabels = True
            If Index Is Nothing Then Return _labels
            Return Points(Index)
        End Function

        Public Function Points(Optional Index As Object = Nothing) As Object
            Dim n = DirectCast(Values, Array).Length
            Do While _points.Count < n
                _points.Add(New Point(_chart))
            Loop
            Dim all As New Points(_points.Take(n).ToList())
            If Index Is Nothing Then Return all
            Return all(CInt(Index))
        End Function

        ''' <summary>Selecting a series selects its chart (which stays the ActiveChart).</summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            _chart.Select()
        End Sub

        Public Sub Delete()
            _chart.SeriesList.Remove(Me)
        End Sub
    End Class
End Namespace
