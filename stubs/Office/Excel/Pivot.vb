' Part of the Excel stand-in: pivot tables built the way Excel's object model builds them
' (Workbook.PivotCaches().Create(…).CreatePivotTable(…), then PivotFields(name).Orientation …),
' laid out into the sheet's cells: page fields above, compact / outline / tabular rows,
' subtotals at top or bottom, grand totals, and values aggregated from the source rows.
' One routine (PivotTable.Layout) redraws the table whenever a field or layout setting changes.
' A cache made from an external source stands for the workbook's data model (OLAP): its data
' still comes from a range, and ConvertToFormulas writes CUBEMEMBER / CUBEVALUE text.
Imports ClosedXML.Excel
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Workbook
        Private _pivotCaches As PivotCaches
        Public Function PivotCaches() As PivotCaches
            If _pivotCaches Is Nothing Then _pivotCaches = New PivotCaches(Me)
            Return _pivotCaches
        End Function
    End Class

    Partial Public Class Worksheet
        Friend ReadOnly PivotList As New List(Of PivotTable)

        ''' <summary>PivotTables() gives the collection, PivotTables(name or number) one table.</summary>
        Public Function PivotTables(Optional Index As Object = Nothing) As Object
            Dim all As New PivotTables(Me)
            If Index Is Nothing Then Return all
            Return all(Index)
        End Function

        Private Sub CopyPivotsTo(target As Worksheet)
            For Each pt In PivotList
                pt.CopyTo(target)
            Next
        End Sub
    End Class

    Partial Public Class Range
        ''' <summary>The pivot table whose TableRange2 holds the range's first cell; else an error, as in Excel.</summary>
        Public ReadOnly Property PivotTable As PivotTable
            Get
                For Each pt In Worksheet.PivotList
                    Dim t2 = pt.Area2
                    If t2.HasValue AndAlso t2.Value.Contains(Row, Column) Then Return pt
                Next
                Throw New System.Runtime.InteropServices.COMException("Unable to get the PivotTable property of the Range class", -2146827284)
            End Get
        End Property
    End Class

    Public Class PivotCaches
        Implements IEnumerable
        Private ReadOnly _wb As Workbook
        Private ReadOnly _list As New List(Of PivotCache)
        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As PivotCache
            Get
                Return _list(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>A cache over a range (xlDatabase), or over the data model (xlExternal; its data a range too).</summary>
        Public Function Create(SourceType As XlPivotTableSourceType, Optional SourceData As Object = Nothing, Optional Version As Object = Nothing) As PivotCache
            Dim src = TryCast(SourceData, Range)
            If src Is Nothing AndAlso SourceData IsNot Nothing Then
                Dim text = CStr(SourceData)
                Dim ws = TryCast(_wb.ActiveSheet, Worksheet)
                src = _wb.Application.ResolveReference(text, ws)
                If src Is Nothing Then src = _wb.Application.ResolveReference(Regex.Replace(text, "R(\d+)C(\d+)", Function(m) "$" & RangeAddress.ColumnLetter(CInt(m.Groups(2).Value)) & "$" & m.Groups(1).Value), ws)
            End If
            If src Is Nothing Then Throw New System.Runtime.InteropServices.COMException("The PivotTable field name is not valid.", -2146827284)
            Dim pc As New PivotCache(_wb, SourceType, src)
            _list.Add(pc)
            Return pc
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class WorkbookConnection
        ''' <summary>
        ''' Name, Description and Type are fixed in this stub, and each read of
        ''' PivotCache.WorkbookConnection makes a new one, whereas Excel describes the connection
        ''' the cache actually uses.
        ''' </summary>
        Public Property Name As String = "ThisWorkbookDataModel"
        Public Property Description As String = ""
        Public ReadOnly Property Type As XlConnectionType = XlConnectionType.xlConnectionTypeMODEL
    End Class

    ''' <summary>The source rows of pivot tables: a header row and the records below it.</summary>
    Public Class PivotCache
        Private ReadOnly _wb As Workbook
        Friend ReadOnly Source As Range
        Friend Headers As New List(Of String)
        Friend Records As New List(Of Object())
        Public ReadOnly Property SourceType As XlPivotTableSourceType

        Friend Sub New(wb As Workbook, type As XlPivotTableSourceType, source As Range)
            _wb = wb
            SourceType = type
            Me.Source = source
            Read()
        End Sub

        Friend Sub Read()
            Dim a = Source.AreaList(0)
            Headers = Enumerable.Range(a.Col1, a.Cols).Select(Function(c) Source.XLCell(a.Row1, c).GetFormattedString()).ToList()
            Records = New List(Of Object())
            For r = a.Row1 + 1 To a.Row2
                Dim rec = Enumerable.Range(a.Col1, a.Cols).Select(Function(c) Range.ToObject(Source.XLCell(r, c).Value, True)).ToArray()
                If rec.Any(Function(v) v IsNot Nothing) Then Records.Add(rec)
            Next
        End Sub

        Public ReadOnly Property OLAP As Boolean
            Get
                Return SourceType = XlPivotTableSourceType.xlExternal
            End Get
        End Property
        Public ReadOnly Property WorkbookConnection As WorkbookConnection
            Get
                If Not OLAP Then Throw New System.Runtime.InteropServices.COMException("Application-defined or object-defined error", -2146827284)
                Return New WorkbookConnection()
            End Get
        End Property
        Public ReadOnly Property Connection As Object
            Get
                If Not OLAP Then Throw New System.Runtime.InteropServices.COMException("Application-defined or object-defined error", -2146827284)
                ' This stub builds a fixed string from the workbook name, whereas Excel returns
                ' the connection string stored with the cache.
                Return "OLEDB;Provider=MSOLAP.8;Persist Security Info=True;Data Source=$Embedded$;Location=" & _wb.Name
            End Get
        End Property
        ''' <summary>The source as Excel reports it: R1C1 with the sheet name.</summary>
        Public ReadOnly Property SourceData As Object
            Get
                If OLAP Then Throw New System.Runtime.InteropServices.COMException("Application-defined or object-defined error", -2146827284)
                Return RangeAddress.QuoteSheet(Source.Worksheet.Name) & "!" & Source.Address(ReferenceStyle:=XlReferenceStyle.xlR1C1)
            End Get
        End Property

        ''' <summary>
        ''' ReadData and DefaultVersion are ignored in this stub, whereas Excel uses DefaultVersion
        ''' for the version of the new table.
        ''' </summary>
        Public Function CreatePivotTable(TableDestination As Object, Optional TableName As Object = Nothing, Optional ReadData As Object = Nothing,
                                         Optional DefaultVersion As Object = Nothing) As PivotTable
            Dim dest = TryCast(TableDestination, Range)
            If dest Is Nothing Then dest = _wb.Application.Range(CStr(TableDestination))
            Dim ws = dest.Worksheet
            Dim name = If(TableName Is Nothing OrElse CStr(TableName) = "", Nothing, CStr(TableName))
            If name Is Nothing Then
                Dim n = 1
                Do While _wb.SheetList.Any(Function(s) s.PivotList.Any(Function(p) p.Name = "PivotTable" & n))
                    n += 1
                Loop
                name = "PivotTable" & n
            End If
            Dim pt As New PivotTable(ws, Me, name, dest.Row, dest.Column)
            ws.PivotList.Add(pt)
            pt.Layout()
            Return pt
        End Function

        Public Sub Refresh()
            Read()
            For Each ws In _wb.SheetList
                For Each pt In ws.PivotList.Where(Function(p) p.Cache Is Me).ToList()
                    pt.Layout()
                Next
            Next
        End Sub
    End Class

    Public Class PivotTables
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
                Return _ws.PivotList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As PivotTable
            Get
                Dim pt = If(TypeOf Index Is String, _ws.PivotList.FirstOrDefault(Function(p) String.Equals(p.Name, CStr(Index), StringComparison.OrdinalIgnoreCase)),
                            _ws.PivotList.ElementAtOrDefault(CInt(Index) - 1))
                If pt Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Unable to get the PivotTables property of the Worksheet class", -2146827284)
                Return pt
            End Get
        End Property
        Public Function Add(PivotCache As PivotCache, TableDestination As Object, Optional TableName As Object = Nothing) As PivotTable
            Return PivotCache.CreatePivotTable(TableDestination, TableName)
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _ws.PivotList.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>Fields of one area of a pivot table (all, rows, columns, pages or data).</summary>
    Public Class PivotFields
        Implements IEnumerable
        Private ReadOnly _pt As PivotTable
        Private ReadOnly _list As List(Of PivotField)
        Friend Sub New(pt As PivotTable, list As List(Of PivotField))
            _pt = pt
            _list = list
        End Sub
        Public ReadOnly Property Parent As PivotTable
            Get
                Return _pt
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As PivotField
            Get
                Dim f = If(TypeOf Index Is String, _list.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) OrElse
                                                                           String.Equals(x.Caption, CStr(Index), StringComparison.OrdinalIgnoreCase)),
                           _list.ElementAtOrDefault(CInt(Index) - 1))
                If f Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Unable to get the PivotFields property of the PivotTable class", -2146827284)
                Return f
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' A field of a pivot table: a source column, a data field (an aggregate of a source column),
    ''' or the Σ Values field that places the data fields on rows or columns.
    ''' </summary>
    Public Class PivotField
        Private ReadOnly _pt As PivotTable
        Friend ReadOnly SourceIndex As Integer
        Friend ReadOnly IsData As Boolean
        Private _caption As String
        Private _function As XlConsolidationFunction = XlConsolidationFunction.xlSum
        Private ReadOnly _subtotals(12) As Boolean
        Friend Expanded As Boolean = True
        Friend ReadOnly HiddenItems As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Private _blankLine As Boolean
        ''' <summary>
        ''' In this stub the value is only stored, and Layout never writes it to cells, whereas
        ''' Excel applies a data field's NumberFormat to that field's values in the body.
        ''' </summary>
        Public Property NumberFormat As String = "General"

        Friend Sub New(pt As PivotTable, sourceIndex As Integer, isData As Boolean, caption As String)
            _pt = pt
            Me.SourceIndex = sourceIndex
            Me.IsData = isData
            _caption = caption
            _subtotals(1) = True
        End Sub

        Friend ReadOnly Property IsValues As Boolean
            Get
                Return SourceIndex < 0
            End Get
        End Property
        Public ReadOnly Property Parent As PivotTable
            Get
                Return _pt
            End Get
        End Property
        Public ReadOnly Property SourceName As String
            Get
                If IsValues Then Return "Values"
                If IsData AndAlso _pt.Cache.OLAP Then Return "[Measures].[" & _caption & "]"
                Return _pt.Cache.Headers(SourceIndex)
            End Get
        End Property
        ''' <summary>OLAP fields are named by hierarchy ([Range].[Field].[Field]) and captioned by the column name.</summary>
        Public Property Name As String
            Get
                If IsData OrElse IsValues Then Return If(IsData AndAlso _pt.Cache.OLAP, SourceName, _caption)
                If _pt.Cache.OLAP Then Return "[Range].[" & _pt.Cache.Headers(SourceIndex) & "].[" & _pt.Cache.Headers(SourceIndex) & "]"
                Return _caption
            End Get
            Set(value As String)
                Caption = value
            End Set
        End Property
        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                _pt.Layout()
            End Set
        End Property
        Public ReadOnly Property Value As String
            Get
                Return Name
            End Get
        End Property

        Public Property [Function] As XlConsolidationFunction
            Get
                Return _function
            End Get
            Set(value As XlConsolidationFunction)
                If _caption = PivotTable.FunctionCaption(_function, SourceName) Then _caption = PivotTable.FunctionCaption(value, SourceName)
                _function = value
                _pt.Layout()
            End Set
        End Property
        Friend Sub InitFunction(f As XlConsolidationFunction)
            _function = f
        End Sub

        Public Property Orientation As XlPivotFieldOrientation
            Get
                Return _pt.OrientationOf(Me)
            End Get
            Set(value As XlPivotFieldOrientation)
                _pt.Move(Me, value, Nothing)
            End Set
        End Property
        Public Property Position As Object
            Get
                Dim p = _pt.PositionOf(Me)
                If p = 0 Then Throw New System.Runtime.InteropServices.COMException("Unable to get the Position property of the PivotField class", -2146827284)
                Return p
            End Get
            Set(value As Object)
                _pt.Move(Me, Orientation, CInt(value))
            End Set
        End Property

        ''' <summary>Subtotals(i) for i 1 (Automatic) to 12; Subtotals = a 12-Boolean array for all.</summary>
        Public Property Subtotals(Optional Index As Object = Nothing) As Object
            Get
                If Index IsNot Nothing Then Return _subtotals(CInt(Index))
                Dim arr = Array.CreateInstance(GetType(Boolean), {12}, {1})
                For i = 1 To 12
                    arr.SetValue(_subtotals(i), i)
                Next
                Return arr
            End Get
            Set(value As Object)
                If IsValues OrElse IsData Then Throw New System.Runtime.InteropServices.COMException("Unable to set the Subtotals property of the PivotField class", -2146827284)
                If Index IsNot Nothing Then
                    Dim i = CInt(Index)
                    _subtotals(i) = CBool(value)
                    If CBool(value) Then
                        If i = 1 Then Array.Clear(_subtotals, 2, 11) Else _subtotals(1) = False
                    End If
                Else
                    Dim arr = DirectCast(value, Array)
                    Dim lb = arr.GetLowerBound(0)
                    For i = 1 To 12
                        _subtotals(i) = CBool(arr.GetValue(lb + i - 1))
                    Next
                    If _subtotals(1) Then Array.Clear(_subtotals, 2, 11)
                End If
                _pt.Layout()
            End Set
        End Property
        Friend ReadOnly Property HasSubtotal As Boolean
            Get
                Return Not IsValues AndAlso _subtotals.Any(Function(b) b)
            End Get
        End Property

        ''' <summary>False collapses every item of the field (its inner fields are not shown).</summary>
        Public Property ShowDetail As Boolean
            Get
                Return Expanded
            End Get
            Set(value As Boolean)
                If IsValues OrElse IsData Then Throw New System.Runtime.InteropServices.COMException("Unable to set the ShowDetail property of the PivotField class", -2146827284)
                Expanded = value
                _pt.Layout()
            End Set
        End Property
        ''' <summary>ShowDetail of an OLAP (data model) field.</summary>
        Public Property DrilledDown As Boolean
            Get
                Return Expanded
            End Get
            Set(value As Boolean)
                If Not _pt.Cache.OLAP Then Throw New System.Runtime.InteropServices.COMException("Unable to set the DrilledDown property of the PivotField class", -2146827284)
                ShowDetail = value
            End Set
        End Property
        Public Property LayoutBlankLine As Boolean
            Get
                Return _blankLine
            End Get
            Set(value As Boolean)
                _blankLine = value
                _pt.Layout()
            End Set
        End Property

        Public ReadOnly Property DataType As XlPivotFieldDataType
            Get
                If IsValues Then Return XlPivotFieldDataType.xlText
                Dim vals = _pt.Cache.Records.Select(Function(r) r(SourceIndex)).Where(Function(v) v IsNot Nothing).ToList()
                If vals.Count > 0 AndAlso vals.All(Function(v) TypeOf v Is Date) Then Return XlPivotFieldDataType.xlDate
                If vals.Count > 0 AndAlso vals.All(Function(v) TypeOf v Is Double) Then Return XlPivotFieldDataType.xlNumber
                Return XlPivotFieldDataType.xlText
            End Get
        End Property

        Public Function PivotItems(Optional Index As Object = Nothing) As Object
            Dim items = _pt.ItemsOf(Me, _pt.Cache.Records).Select(Function(v) New PivotItem(Me, v)).ToList()
            If Index Is Nothing Then Return New PivotItems(Me, items)
            Return New PivotItems(Me, items).Item(Index)
        End Function

        ''' <summary>A page field's shown item: "(All)" or the one visible item.</summary>
        Public Property CurrentPage As Object
            Get
                Dim shown = _pt.ItemsOf(Me, _pt.Cache.Records).Where(Function(v) Not HiddenItems.Contains(PivotTable.ItemKey(v))).ToList()
                If HiddenItems.Count = 0 OrElse shown.Count <> 1 Then Return "(All)"
                Return New PivotItem(Me, shown(0))
            End Get
            Set(value As Object)
                HiddenItems.Clear()
                Dim name = If(TypeOf value Is PivotItem, DirectCast(value, PivotItem).Name, CStr(value))
                If name <> "(All)" Then
                    For Each v In _pt.ItemsOf(Me, _pt.Cache.Records)
                        If Not String.Equals(PivotTable.ItemKey(v), name, StringComparison.OrdinalIgnoreCase) Then HiddenItems.Add(PivotTable.ItemKey(v))
                    Next
                End If
                _pt.Layout()
            End Set
        End Property
    End Class

    Public Class PivotItems
        Implements IEnumerable
        Private ReadOnly _field As PivotField
        Private ReadOnly _list As List(Of PivotItem)
        Friend Sub New(field As PivotField, list As List(Of PivotItem))
            _field = field
            _list = list
        End Sub
        Public ReadOnly Property Parent As PivotField
            Get
                Return _field
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As PivotItem
            Get
                Dim it = If(TypeOf Index Is String, _list.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase)),
                            _list.ElementAtOrDefault(CInt(Index) - 1))
                If it Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Unable to get the PivotItems property of the PivotField class", -2146827284)
                Return it
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    Public Class PivotItem
        Private ReadOnly _field As PivotField
        Private ReadOnly _value As Object
        Friend Sub New(field As PivotField, value As Object)
            _field = field
            _value = value
        End Sub
        Public ReadOnly Property Parent As PivotField
            Get
                Return _field
            End Get
        End Property
        Public ReadOnly Property Name As String
            Get
                Return PivotTable.ItemKey(_value)
            End Get
        End Property
        Public ReadOnly Property Caption As String
            Get
                Return Name
            End Get
        End Property
        Public ReadOnly Property Value As String
            Get
                Return Name
            End Get
        End Property
        Public Property Visible As Boolean
            Get
                Return Not _field.HiddenItems.Contains(Name)
            End Get
            Set(v As Boolean)
                If v Then _field.HiddenItems.Remove(Name) Else _field.HiddenItems.Add(Name)
                _field.Parent.Layout()
            End Set
        End Property
    End Class

    ''' <summary>A pivot table on a sheet: its fields, layout settings and the cells it was laid out into.</summary>
    Public Class PivotTable
        Private ReadOnly _ws As Worksheet
        Friend ReadOnly Cache As PivotCache
        Private ReadOnly _anchorRow As Integer, _anchorCol As Integer
        Private ReadOnly _fields As New List(Of PivotField)
        Private ReadOnly _rows As New List(Of PivotField)
        Private ReadOnly _cols As New List(Of PivotField)
        Private ReadOnly _pages As New List(Of PivotField)
        Private ReadOnly _data As New List(Of PivotField)
        Private ReadOnly _values As PivotField
        Private _valuesOnRows As Boolean
        Private _rowLayout As XlLayoutRowType = XlLayoutRowType.xlCompactRow
        Private _repeat As Boolean
        Private _subtotalsAtTop As Boolean = True
        Private _rowGrand As Boolean = True, _colGrand As Boolean = True
        Private _nullString As String = ""
        ' the cells of the last layout: TableRange1, TableRange2, body, row labels, column labels, page fields
        Private _t1, _t2, _body, _rowRng, _colRng, _pageRng As RangeArea?
        Public Property Name As String
        ''' <summary>
        ''' This stub only stores it and copies it in CopyTo, and no layout step reads it, whereas
        ''' in Excel it decides whether cell formatting survives a refresh or layout change.
        ''' </summary>
        Public Property PreserveFormatting As Boolean = True
        Public Property CompactLayoutRowHeader As String = "Row Labels"
        Public Property CompactLayoutColumnHeader As String = "Column Labels"
        Public Property GrandTotalName As String = "Grand Total"

        Friend Sub New(ws As Worksheet, cache As PivotCache, name As String, anchorRow As Integer, anchorCol As Integer)
            _ws = ws
            Me.Cache = cache
            Me.Name = name
            _anchorRow = anchorRow
            _anchorCol = anchorCol
            For i = 0 To cache.Headers.Count - 1
                _fields.Add(New PivotField(Me, i, False, cache.Headers(i)))
            Next
            _values = New PivotField(Me, -1, False, "Values")
        End Sub

        Public ReadOnly Property Parent As Worksheet
            Get
                Return _ws
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return _ws.Application
            End Get
        End Property
        Public ReadOnly Property Value As String
            Get
                Return Name
            End Get
        End Property
        Public Function PivotCache() As PivotCache
            Return Cache
        End Function
        Public ReadOnly Property SourceData As Object
            Get
                Return Cache.SourceData
            End Get
        End Property

        ' ---- fields ---------------------------------------------------------------------------

        Public Function PivotFields(Optional Index As Object = Nothing) As Object
            Return Pick(_fields, Index)
        End Function
        Public Function RowFields(Optional Index As Object = Nothing) As Object
            Return Pick(_rows, Index)
        End Function
        Public Function ColumnFields(Optional Index As Object = Nothing) As Object
            Return Pick(_cols, Index)
        End Function
        Public Function PageFields(Optional Index As Object = Nothing) As Object
            Return Pick(_pages, Index)
        End Function
        Public Function DataFields(Optional Index As Object = Nothing) As Object
            Return Pick(_data, Index)
        End Function
        Public ReadOnly Property DataPivotField As PivotField
            Get
                Return _values
            End Get
        End Property
        Private Function Pick(list As List(Of PivotField), index As Object) As Object
            Dim all As New PivotFields(Me, list)
            If index Is Nothing Then Return all
            Return all(index)
        End Function

        Friend Function OrientationOf(f As PivotField) As XlPivotFieldOrientation
            If _data.Contains(f) Then Return XlPivotFieldOrientation.xlDataField
            If _rows.Contains(f) Then Return XlPivotFieldOrientation.xlRowField
            If _cols.Contains(f) Then Return XlPivotFieldOrientation.xlColumnField
            If _pages.Contains(f) Then Return XlPivotFieldOrientation.xlPageField
            Return XlPivotFieldOrientation.xlHidden
        End Function
        Friend Function PositionOf(f As PivotField) As Integer
            For Each l In {_data, _rows, _cols, _pages}
                If l.Contains(f) Then Return l.IndexOf(f) + 1
            Next
            Return 0
        End Function
        Private Function ListOf(o As XlPivotFieldOrientation) As List(Of PivotField)
            Select Case o
                Case XlPivotFieldOrientation.xlRowField : Return _rows
                Case XlPivotFieldOrientation.xlColumnField : Return _cols
                Case XlPivotFieldOrientation.xlPageField : Return _pages
                Case XlPivotFieldOrientation.xlDataField : Return _data
            End Select
            Return Nothing
        End Function

        ''' <summary>Puts a field on an area at a position (Nothing: at the end); a source field set to xlDataField adds a data field.</summary>
        Friend Sub Move(f As PivotField, o As XlPivotFieldOrientation, position As Integer?)
            If o = XlPivotFieldOrientation.xlDataField AndAlso Not f.IsData Then
                AddDataField(f)
                Return
            End If
            If f.IsValues Then
                If o = XlPivotFieldOrientation.xlRowField OrElse o = XlPivotFieldOrientation.xlColumnField Then _valuesOnRows = (o = XlPivotFieldOrientation.xlRowField)
                If _data.Count < 2 Then Layout() : Return
            End If
            If f.IsData AndAlso o <> XlPivotFieldOrientation.xlDataField AndAlso o <> XlPivotFieldOrientation.xlHidden Then Throw New System.Runtime.InteropServices.COMException("Unable to set the Orientation property of the PivotField class", -2146827284)
            For Each l In {_data, _rows, _cols, _pages}
                l.Remove(f)
            Next
            Dim target = ListOf(o)
            If target IsNot Nothing Then target.Insert(If(position.HasValue, Math.Max(0, Math.Min(position.Value - 1, target.Count)), target.Count), f)
            PlaceValues()
            Layout()
        End Sub

        ''' <summary>Σ Values stands on rows or columns while there are two data fields or more.</summary>
        Private Sub PlaceValues()
            Dim list = If(_valuesOnRows, _rows, _cols)
            If _data.Count >= 2 Then
                If Not list.Contains(_values) Then _rows.Remove(_values) : _cols.Remove(_values) : list.Add(_values)
            Else
                _rows.Remove(_values) : _cols.Remove(_values)
            End If
        End Sub

        Public Function AddDataField(Field As Object, Optional Caption As Object = Nothing, Optional [Function] As Object = Nothing) As PivotField
            Dim src = DirectCast(Field, PivotField)
            Dim fn = If([Function] IsNot Nothing, CType(CInt([Function]), XlConsolidationFunction),
                        If(src.DataType = XlPivotFieldDataType.xlNumber, XlConsolidationFunction.xlSum, XlConsolidationFunction.xlCount))
            Dim cap = If(Caption IsNot Nothing, CStr(Caption), FunctionCaption(fn, src.SourceName))
            Dim baseCap = cap, k = 1
            Do While _data.Any(Function(d) String.Equals(d.Caption, cap, StringComparison.OrdinalIgnoreCase))
                k += 1
                cap = baseCap & k
            Loop
            Dim df As New PivotField(Me, src.SourceIndex, True, cap)
            df.InitFunction(fn)
            _data.Add(df)
            PlaceValues()
            Layout()
            Return df
        End Function

        Friend Shared Function FunctionCaption(fn As XlConsolidationFunction, source As String) As String
            Dim word As String
            Select Case fn
                Case XlConsolidationFunction.xlCount, XlConsolidationFunction.xlCountNums : word = "Count"
                Case XlConsolidationFunction.xlAverage : word = "Average"
                Case XlConsolidationFunction.xlMax : word = "Max"
                Case XlConsolidationFunction.xlMin : word = "Min"
                Case XlConsolidationFunction.xlProduct : word = "Product"
                Case XlConsolidationFunction.xlStDev : word = "StdDev"
                Case XlConsolidationFunction.xlStDevP : word = "StdDevp"
                Case XlConsolidationFunction.xlVar : word = "Var"
                Case XlConsolidationFunction.xlVarP : word = "Varp"
                Case XlConsolidationFunction.xlDistinctCount : word = "Distinct Count"
                Case Else : word = "Sum"
            End Select
            Return word & " of " & source
        End Function

        ' ---- layout settings -------------------------------------------------------------------

        Public Sub RowAxisLayout(RowLayout As XlLayoutRowType)
            _rowLayout = RowLayout
            Layout()
        End Sub
        Public Sub RepeatAllLabels(Repeat As XlPivotFieldRepeatLabels)
            _repeat = (Repeat = XlPivotFieldRepeatLabels.xlRepeatLabels)
            Layout()
        End Sub
        Public Sub SubtotalLocation(Location As XlSubtototalLocationType)
            _subtotalsAtTop = (Location = XlSubtototalLocationType.xlAtTop)
            Layout()
        End Sub
        Public Property RowGrand As Boolean
            Get
                Return _rowGrand
            End Get
            Set(value As Boolean)
                _rowGrand = value
                Layout()
            End Set
        End Property
        Public Property ColumnGrand As Boolean
            Get
                Return _colGrand
            End Get
            Set(value As Boolean)
                _colGrand = value
                Layout()
            End Set
        End Property
        Public Property NullString As String
            Get
                Return _nullString
            End Get
            Set(value As String)
                _nullString = value
                Layout()
            End Set
        End Property

        Public Sub Update()
            Layout()
        End Sub

        ' ---- ranges of the last layout ------------------------------------------------------------

        Friend ReadOnly Property Area2 As RangeArea?
            Get
                Return _t2
            End Get
        End Property
        Private Function Cells(a As RangeArea?, member As String) As Range
            If Not a.HasValue Then Throw New System.Runtime.InteropServices.COMException("Unable to get the " & member & " property of the PivotTable class", -2146827284)
            Return New Range(_ws, New List(Of RangeArea) From {a.Value})
        End Function
        Public ReadOnly Property TableRange1 As Range
            Get
                Return Cells(_t1, "TableRange1")
            End Get
        End Property
        Public ReadOnly Property TableRange2 As Range
            Get
                Return Cells(_t2, "TableRange2")
            End Get
        End Property
        Public ReadOnly Property DataBodyRange As Range
            Get
                Return Cells(_body, "DataBodyRange")
            End Get
        End Property
        Public ReadOnly Property RowRange As Range
            Get
                Return Cells(_rowRng, "RowRange")
            End Get
        End Property
        Public ReadOnly Property PageRange As Range
            Get
                Return Cells(_pageRng, "PageRange")
            End Get
        End Property

        ' ---- items and values ---------------------------------------------------------------------

        Friend Shared Function ItemKey(v As Object) As String
            If v Is Nothing Then Return "(blank)"
            If TypeOf v Is Date Then Return CDate(v).ToString("d", Globalization.CultureInfo.CurrentCulture)
            Return Convert.ToString(v, Globalization.CultureInfo.CurrentCulture)
        End Function

        ''' <summary>The distinct items of a field in the given records, sorted as Excel sorts them (numbers, text, blank).</summary>
        Friend Function ItemsOf(f As PivotField, records As List(Of Object())) As List(Of Object)
            If f.IsValues Then Return Enumerable.Range(0, _data.Count).Cast(Of Object).ToList()
            Dim seen As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each rec In records
                Dim k = ItemKey(rec(f.SourceIndex))
                If Not seen.ContainsKey(k) Then seen(k) = rec(f.SourceIndex)
            Next
            Return seen.Values.OrderBy(Function(v) If(v Is Nothing, 3, If(TypeOf v Is Double OrElse TypeOf v Is Date, 0, If(TypeOf v Is String, 1, 2)))).
                ThenBy(Function(v) If(TypeOf v Is Double, CDbl(v), If(TypeOf v Is Date, CDate(v).ToOADate(), 0))).
                ThenBy(Function(v) ItemKey(v), StringComparer.OrdinalIgnoreCase).ToList()
        End Function

        Private Function Visible(rec As Object()) As Boolean
            Return _fields.All(Function(f) f.HiddenItems.Count = 0 OrElse Not f.HiddenItems.Contains(ItemKey(rec(f.SourceIndex))))
        End Function

        Private Function Aggregate(df As PivotField, recs As IEnumerable(Of Object())) As Object
            Dim vals = recs.Select(Function(r) r(df.SourceIndex)).Where(Function(v) v IsNot Nothing).ToList()
            Dim nums = vals.Where(Function(v) TypeOf v Is Double).Select(Function(v) CDbl(v)).ToList()
            Select Case df.Function
                Case XlConsolidationFunction.xlCount : Return CDbl(vals.Count)
                Case XlConsolidationFunction.xlCountNums : Return CDbl(nums.Count)
                ' This stub computes it for any cache, whereas Excel offers Distinct Count only
                ' for tables built on the data model.
                Case XlConsolidationFunction.xlDistinctCount : Return CDbl(vals.Select(Function(v) ItemKey(v)).Distinct().Count())
                ' An average with no numeric values, like a variance or standard deviation with
                ' too few values (below), gives Nothing, which is drawn as a blank or NullString
                ' cell, whereas Excel shows #DIV/0! in such a cell.
                Case XlConsolidationFunction.xlAverage : Return If(nums.Count = 0, CObj(Nothing), nums.Average())
                Case XlConsolidationFunction.xlMax : Return If(nums.Count = 0, 0.0, nums.Max())
                Case XlConsolidationFunction.xlMin : Return If(nums.Count = 0, 0.0, nums.Min())
                Case XlConsolidationFunction.xlProduct : Return nums.Aggregate(1.0, Function(a, b) a * b)
                Case XlConsolidationFunction.xlVar, XlConsolidationFunction.xlVarP, XlConsolidationFunction.xlStDev, XlConsolidationFunction.xlStDevP
                    Dim sample = df.Function = XlConsolidationFunction.xlVar OrElse df.Function = XlConsolidationFunction.xlStDev
                    Dim n = nums.Count - If(sample, 1, 0)
                    If n <= 0 Then Return Nothing
                    Dim m = nums.Average()
                    Dim var = nums.Sum(Function(x) (x - m) * (x - m)) / n
                    Return If(df.Function = XlConsolidationFunction.xlVar OrElse df.Function = XlConsolidationFunction.xlVarP, var, Math.Sqrt(var))
            End Select
            Return nums.Sum()
        End Function

        ''' <summary>GETPIVOTDATA: a data field's value (named by caption or source) for field / item pairs; Nothing when the table shows none.</summary>
        Friend Function GetData(dataName As String, pairs As List(Of KeyValuePair(Of String, Object))) As Object
            Dim df = _data.FirstOrDefault(Function(d) String.Equals(d.Caption, dataName, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(d.SourceName, dataName, StringComparison.OrdinalIgnoreCase))
            If df Is Nothing Then Return Nothing
            Dim recs = Cache.Records.Where(Function(r) Visible(r)).ToList()
            For Each p In pairs
                Dim f = _rows.Concat(_cols).Concat(_pages).FirstOrDefault(Function(x) Not x.IsValues AndAlso (String.Equals(x.Caption, p.Key, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(x.SourceName, p.Key, StringComparison.OrdinalIgnoreCase)))
                If f Is Nothing Then Return Nothing
                Dim key = ItemKey(p.Value)
                recs = recs.Where(Function(r) String.Equals(ItemKey(r(f.SourceIndex)), key, StringComparison.OrdinalIgnoreCase)).ToList()
            Next
            If recs.Count = 0 Then Return Nothing
            Return Aggregate(df, recs)
        End Function

        ''' <summary>One row (or column) of an axis: its kind, level, the items on its path and, when the axis holds Σ Values, its data field.</summary>
        Private Class Line
            Public Kind As LineKind
            Public Level As Integer
            Public Path As New List(Of Object)
            Public Data As Integer = -1
        End Class
        Private Enum LineKind
            Item
            Header
            TopTotal
            Subtotal
            Grand
            Blank
        End Enum

        Private Sub Walk(fields As List(Of PivotField), level As Integer, recs As List(Of Object()), path As List(Of Object), lines As List(Of Line), rowAxis As Boolean)
            Dim f = fields(level)
            Dim valuesBelow = fields.Skip(level + 1).Contains(_values)
            Dim subtotal = f.HasSubtotal AndAlso fields.Skip(level + 1).Any(Function(x) Not x.IsValues)
            For Each v In ItemsOf(f, recs)
                Dim subRecs = If(f.IsValues, recs, recs.Where(Function(r) String.Equals(ItemKey(r(f.SourceIndex)), ItemKey(v), StringComparison.OrdinalIgnoreCase)).ToList())
                Dim p As New List(Of Object)(path) From {v}
                If level = fields.Count - 1 OrElse Not f.Expanded Then
                    lines.Add(New Line With {.Kind = LineKind.Item, .Level = level, .Path = p})
                    Continue For
                End If
                Dim atTop = subtotal AndAlso rowAxis AndAlso _subtotalsAtTop AndAlso _rowLayout <> XlLayoutRowType.xlTabularRow AndAlso Not valuesBelow
                If rowAxis Then lines.Add(New Line With {.Kind = If(atTop, LineKind.TopTotal, LineKind.Header), .Level = level, .Path = p})
                Walk(fields, level + 1, subRecs, p, lines, rowAxis)
                If subtotal AndAlso Not atTop Then
                    For Each d In If(valuesBelow, Enumerable.Range(0, _data.Count), {-1})
                        lines.Add(New Line With {.Kind = LineKind.Subtotal, .Level = level, .Path = p, .Data = d})
                    Next
                End If
                If rowAxis AndAlso f.LayoutBlankLine Then lines.Add(New Line With {.Kind = LineKind.Blank, .Level = level})
            Next
        End Sub

        Private Function AxisLines(fields As List(Of PivotField), recs As List(Of Object()), rowAxis As Boolean, grand As Boolean) As List(Of Line)
            Dim lines As New List(Of Line)
            If fields.Count = 0 Then
                lines.Add(New Line With {.Kind = LineKind.Item, .Level = -1})
                Return lines
            End If
            Walk(fields, 0, recs, New List(Of Object), lines, rowAxis)
            If grand Then
                For Each d In If(fields.Contains(_values) AndAlso Not fields(0).IsValues, Enumerable.Range(0, _data.Count), {-1})
                    lines.Add(New Line With {.Kind = LineKind.Grand, .Data = d})
                Next
            End If
            For Each l In lines.Where(Function(x) x.Data < 0)
                Dim k = fields.IndexOf(_values)
                If k >= 0 AndAlso k < l.Path.Count Then l.Data = CInt(l.Path(k))
            Next
            Return lines
        End Function

        Private Function LineLabel(fields As List(Of PivotField), l As Line) As Object
            Select Case l.Kind
                Case LineKind.Grand
                    Return If(l.Data >= 0, "Total " & _data(l.Data).Caption, GrandTotalName)
                Case LineKind.Subtotal
                    Return ItemText(fields, l.Level, l.Path(l.Level)) & If(l.Data >= 0, " " & _data(l.Data).Caption, " Total")
                Case LineKind.Blank
                    Return Nothing
            End Select
            If l.Level < 0 Then Return If(_data.Count = 1, _data(0).Caption, Nothing)
            Return ItemValue(fields(l.Level), l.Path(l.Level))
        End Function
        Private Function ItemValue(f As PivotField, v As Object) As Object
            If f.IsValues Then Return _data(CInt(v)).Caption
            Return If(v, "(blank)")
        End Function
        Private Function ItemText(fields As List(Of PivotField), level As Integer, v As Object) As String
            Return ItemKey(ItemValue(fields(level), v))
        End Function

        ''' <summary>Records matching the items on a line's path (Σ Values on it filters nothing).</summary>
        Private Function Match(recs As List(Of Object()), fields As List(Of PivotField), l As Line) As IEnumerable(Of Object())
            Dim result As IEnumerable(Of Object()) = recs
            For k = 0 To l.Path.Count - 1
                Dim f = fields(k)
                If f.IsValues Then Continue For
                Dim key = ItemKey(l.Path(k))
                result = result.Where(Function(r) String.Equals(ItemKey(r(f.SourceIndex)), key, StringComparison.OrdinalIgnoreCase))
            Next
            Return result
        End Function

        ''' <summary>Draws the table into the sheet's cells (clearing what the last layout drew) and keeps its ranges.</summary>
        Friend Sub Layout()
            If Not _ws.PivotList.Contains(Me) Then Return
            Dim xl = _ws.XL
            If _t2.HasValue Then
                Dim o = _t2.Value
                Dim old = xl.Range(o.Row1, o.Col1, o.Row2, o.Col2)
                old.Clear(XLClearOptions.Contents)
                old.Style.Alignment.Indent = 0
            End If
            Dim recs = Cache.Records.Where(Function(r) Visible(r)).ToList()
            Dim rowLines = AxisLines(_rows, recs, True, _colGrand AndAlso _rows.Count > 0 AndAlso Not (_rows.Count = 1 AndAlso _rows(0).IsValues))
            Dim colLines = AxisLines(_cols, recs, False, _rowGrand AndAlso _cols.Any(Function(f) Not f.IsValues))
            If _rowLayout = XlLayoutRowType.xlTabularRow Then rowLines.RemoveAll(Function(l) l.Kind = LineKind.Header)
            Dim realCols = _cols.Any(Function(f) Not f.IsValues)
            Dim labelCols = If(_rowLayout = XlLayoutRowType.xlCompactRow, 1, Math.Max(1, _rows.Count))
            Dim headerRows = If(realCols, 1 + _cols.Count, 1)
            Dim top = _anchorRow, left = _anchorCol
            If _pages.Count > 0 AndAlso top - _pages.Count - 1 < 1 Then top = _pages.Count + 2
            Dim put = Sub(r As Integer, c As Integer, v As Object)
                          If v IsNot Nothing Then xl.Cell(r, c).Value = Range.ToCellValue(v)
                      End Sub

            ' page fields: caption and shown item, above the table with one blank row between
            Dim pageTop = top - _pages.Count - 1
            For i = 0 To _pages.Count - 1
                Dim pf = _pages(i)
                Dim shown = ItemsOf(pf, Cache.Records).Where(Function(v) Not pf.HiddenItems.Contains(ItemKey(v))).ToList()
                put(pageTop + i, left, pf.Caption)
                put(pageTop + i, left + 1, If(pf.HiddenItems.Count = 0, "(All)", If(shown.Count = 1, ItemValue(pf, shown(0)), "(Multiple Items)")))
            Next

            ' header rows: data caption and "Column Labels", the column items, then the row-label captions
            Dim compact = _rowLayout = XlLayoutRowType.xlCompactRow
            Dim firstCol = left + labelCols
            Dim labelRow = top + headerRows - 1
            If realCols Then
                If _data.Count = 1 AndAlso _rows.Count > 0 Then put(top, left, _data(0).Caption)
                put(top, firstCol, If(compact, CompactLayoutColumnHeader, _cols(0).Caption))
                For j = 0 To colLines.Count - 1
                    Dim l = colLines(j), prev = If(j > 0, colLines(j - 1), Nothing)
                    If l.Kind = LineKind.Item Then
                        For k = 0 To l.Path.Count - 1
                            If prev Is Nothing OrElse prev.Kind <> LineKind.Item OrElse prev.Path.Count <= k OrElse
                               Not Enumerable.Range(0, k + 1).All(Function(q) ItemKey(prev.Path(q)) = ItemKey(l.Path(q))) Then
                                put(top + 1 + k, firstCol + j, ItemValue(_cols(k), l.Path(k)))
                            End If
                        Next
                    Else
                        put(top + 1 + Math.Max(0, l.Level), firstCol + j, LineLabel(_cols, l))
                    End If
                Next
            Else
                For j = 0 To colLines.Count - 1
                    Dim d = If(colLines(j).Data >= 0, colLines(j).Data, If(_data.Count = 1, 0, -1))
                    If d >= 0 AndAlso Not (_valuesOnRows AndAlso _data.Count >= 2) Then put(labelRow, firstCol + j, _data(d).Caption)
                Next
            End If
            If _rows.Count > 0 Then
                If compact Then
                    put(labelRow, left, CompactLayoutRowHeader)
                Else
                    For k = 0 To _rows.Count - 1
                        put(labelRow, left + k, _rows(k).Caption)
                    Next
                End If
            End If

            ' row labels and body
            Dim bodyTop = top + headerRows
            Dim lastItem As Line = Nothing
            For i = 0 To rowLines.Count - 1
                Dim l = rowLines(i), r = bodyTop + i
                Dim col = If(compact OrElse l.Level < 0, left, left + If(l.Kind = LineKind.Grand, 0, l.Level))
                put(r, col, LineLabel(_rows, l))
                If compact AndAlso l.Level > 0 AndAlso l.Kind <> LineKind.Grand Then xl.Cell(r, col).Style.Alignment.Indent = l.Level
                If Not compact AndAlso (l.Kind = LineKind.Item OrElse l.Kind = LineKind.TopTotal OrElse l.Kind = LineKind.Header) Then
                    ' outline / tabular: parent labels on a first child row (tabular), or on every row when repeated
                    For k = 0 To l.Level - 1
                        Dim first = lastItem Is Nothing OrElse lastItem.Path.Count <= k OrElse Not Enumerable.Range(0, k + 1).All(Function(q) ItemKey(lastItem.Path(q)) = ItemKey(l.Path(q)))
                        If _repeat OrElse (first AndAlso _rowLayout = XlLayoutRowType.xlTabularRow) Then put(r, left + k, ItemValue(_rows(k), l.Path(k)))
                    Next
                    lastItem = l
                End If
                If l.Kind = LineKind.Header OrElse l.Kind = LineKind.Blank OrElse _data.Count = 0 Then Continue For
                Dim rowRecs = Match(recs, _rows, l).ToList()
                For j = 0 To colLines.Count - 1
                    Dim c = colLines(j)
                    Dim d = If(l.Data >= 0, l.Data, If(c.Data >= 0, c.Data, 0))
                    Dim cell = Match(rowRecs, _cols, c).ToList()
                    Dim v = If(cell.Count = 0, Nothing, Aggregate(_data(d), cell))
                    If v Is Nothing AndAlso _nullString <> "" Then v = If(IsNumeric(_nullString), CObj(CDbl(_nullString)), _nullString)
                    put(r, firstCol + j, v)
                Next
            Next

            Dim bottom = bodyTop + rowLines.Count - 1
            Dim right = If(_data.Count = 0 AndAlso Not realCols, left + labelCols - 1, firstCol + colLines.Count - 1)
            _t1 = New RangeArea(top, left, bottom, right)
            _t2 = If(_pages.Count > 0, New RangeArea(pageTop, left, bottom, Math.Max(right, left + 1)), _t1)
            _pageRng = If(_pages.Count > 0, New RangeArea(pageTop, left, pageTop + _pages.Count - 1, left + 1), CType(Nothing, RangeArea?))
            _body = If(right >= firstCol, New RangeArea(bodyTop, firstCol, bottom, right), CType(Nothing, RangeArea?))
            _rowRng = If(_rows.Count > 0 OrElse realCols, New RangeArea(labelRow, left, bottom, left + labelCols - 1), CType(Nothing, RangeArea?))
            _colRng = If(realCols AndAlso right >= firstCol, New RangeArea(top, firstCol, labelRow - 1, right), CType(Nothing, RangeArea?))
            _rowLinesDrawn = rowLines
            _colLinesDrawn = colLines
        End Sub
        Private _rowLinesDrawn, _colLinesDrawn As List(Of Line)

        ''' <summary>The same table on a copied sheet (same cells, same settings).</summary>
        Friend Sub CopyTo(target As Worksheet)
            Dim pt As New PivotTable(target, Cache, Name, _anchorRow, _anchorCol) With {
                ._rowLayout = _rowLayout, ._repeat = _repeat, ._subtotalsAtTop = _subtotalsAtTop, ._rowGrand = _rowGrand,
                ._colGrand = _colGrand, ._nullString = _nullString, ._valuesOnRows = _valuesOnRows, .PreserveFormatting = PreserveFormatting}
            Dim map = Function(f As PivotField) If(f.IsValues, pt._values, pt._fields(f.SourceIndex))
            For i = 0 To _fields.Count - 1
                Dim f = _fields(i), g = pt._fields(i)
                g.Expanded = f.Expanded
                g.Subtotals = f.Subtotals
                g.LayoutBlankLine = f.LayoutBlankLine
                g.HiddenItems.UnionWith(f.HiddenItems)
                If f.Caption <> g.Caption Then g.Caption = f.Caption
            Next
            pt._rows.AddRange(_rows.Select(map))
            pt._cols.AddRange(_cols.Select(map))
            pt._pages.AddRange(_pages.Select(map))
            For Each d In _data
                Dim nd As New PivotField(pt, d.SourceIndex, True, d.Caption)
                nd.InitFunction(d.Function)
                pt._data.Add(nd)
            Next
            target.PivotList.Add(pt)
            pt.Layout()
        End Sub

        ''' <summary>
        ''' Turns a data-model table into cube formulas: CUBEMEMBER for the measure, page, row and
        ''' column labels, CUBEVALUE for the body. The cells stay; the pivot table goes.
        ''' </summary>
        Public Sub ConvertToFormulas(Optional UseStandardFormula As Object = Nothing)
            If Not Cache.OLAP Then Throw New System.Runtime.InteropServices.COMException("ConvertToFormulas works only for OLAP PivotTables.", -2146827284)
            Dim conn = """ThisWorkbookDataModel"""
            Dim xl = _ws.XL
            Dim member = Function(fields As List(Of PivotField), path As List(Of Object), count As Integer) As String
                             Dim parts As New List(Of String)
                             For k = 0 To count - 1
                                 If fields(k).IsValues Then Continue For
                                 parts.Add("""[Range].[" & Cache.Headers(fields(k).SourceIndex) & "].&[" & ItemKey(path(k)) & "]""")
                             Next
                             If parts.Count = 0 Then Return Nothing
                             Return If(parts.Count = 1, parts(0), "{" & String.Join(",", parts) & "}")
                         End Function
            Dim measure = Function(d As Integer) """[Measures].[" & _data(Math.Max(0, d)).Caption & "]"""
            Dim write = Sub(r As Integer, c As Integer, m As String, caption As String)
                            If m IsNot Nothing Then xl.Cell(r, c).FormulaA1 = "CUBEMEMBER(" & conn & "," & m & If(caption Is Nothing, "", ",""" & caption & """") & ")"
                        End Sub
            Dim t1 = _t1.Value, body = _body.Value
            Dim labelCols = body.Col1 - t1.Col1
            Dim measureCell As String = Nothing
            If _data.Count = 1 Then
                measureCell = "$" & RangeAddress.ColumnLetter(t1.Col1) & "$" & t1.Row1
                write(t1.Row1, t1.Col1, measure(0), Nothing)
            End If
            Dim pageRefs = ""
            For i = 0 To _pages.Count - 1
                write(_pageRng.Value.Row1 + i, t1.Col1 + 1, """[Range].[" & Cache.Headers(_pages(i).SourceIndex) & "].[All]""", Nothing)
                pageRefs &= "$" & RangeAddress.ColumnLetter(t1.Col1 + 1) & "$" & (_pageRng.Value.Row1 + i) & ","
            Next
            ' the cell holding each column's member: its own deepest label row
            Dim colRefs As New List(Of String)
            For j = 0 To _colLinesDrawn.Count - 1
                Dim l = _colLinesDrawn(j), c = body.Col1 + j
                Dim r = If(_colRng.HasValue, _colRng.Value.Row1 + 1 + If(l.Kind = LineKind.Item, Math.Max(0, l.Path.Count - 1), Math.Max(0, l.Level)), t1.Row1)
                If l.Kind = LineKind.Grand Then
                    write(r, c, """[Range].[" & Cache.Headers(_cols.First(Function(f) Not f.IsValues).SourceIndex) & "].[All]""", GrandTotalName)
                ElseIf l.Level >= 0 Then
                    write(r, c, member(_cols, l.Path, If(l.Kind = LineKind.Item, l.Path.Count, l.Level + 1)), If(l.Kind = LineKind.Subtotal, LineLabel(_cols, l), Nothing))
                End If
                If l.Data >= 0 Then write(r, c, measure(l.Data), Nothing)
                colRefs.Add(RangeAddress.ColumnLetter(c) & "$" & r)
            Next
            For i = 0 To _rowLinesDrawn.Count - 1
                Dim l = _rowLinesDrawn(i), r = body.Row1 + i
                Dim c = If(labelCols = 1 OrElse l.Level < 0 OrElse l.Kind = LineKind.Grand, t1.Col1, t1.Col1 + l.Level)
                If l.Kind = LineKind.Blank Then Continue For
                If l.Kind = LineKind.Grand Then
                    write(r, c, """[Range].[" & Cache.Headers(_rows.First(Function(f) Not f.IsValues).SourceIndex) & "].[All]""", GrandTotalName)
                ElseIf l.Level >= 0 Then
                    write(r, c, member(_rows, l.Path, l.Level + 1), If(l.Kind = LineKind.Subtotal, LineLabel(_rows, l), Nothing))
                End If
                If l.Kind = LineKind.Header Then Continue For
                For j = 0 To _colLinesDrawn.Count - 1
                    Dim args = New List(Of String) From {conn}
                    If measureCell IsNot Nothing Then args.Add(measureCell)
                    If pageRefs <> "" Then args.Add(pageRefs.TrimEnd(","c))
                    args.Add("$" & RangeAddress.ColumnLetter(c) & r)
                    args.Add(colRefs(j))
                    xl.Cell(r, body.Col1 + j).FormulaA1 = "CUBEVALUE(" & String.Join(",", args) & ")"
                Next
            Next
            _ws.PivotList.Remove(Me)
        End Sub
    End Class
End Namespace
