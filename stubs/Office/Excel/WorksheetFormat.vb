' Part of the Excel stand-in: a worksheet's hyperlinks and outline, and a workbook's colour palette,
' with the sheet-side helpers the Range format members use (styles of whole blocks, row and column sizes).
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Worksheet

        Public ReadOnly Property Hyperlinks As Hyperlinks
            Get
                Return New Hyperlinks(Me, Nothing)
            End Get
        End Property

        Public ReadOnly Property Outline As Outline
            Get
                Return New Outline(Me)
            End Get
        End Property

        ''' <summary>The ClosedXML style of a block of cells: the sheet's, whole rows' or columns' style for those, so no cell is made for each.</summary>
        Friend Function BlockStyle(a As RangeArea) As IXLStyle
            If a.IsWholeRows AndAlso a.IsWholeColumns Then Return XL.Style
            If a.IsWholeColumns Then Return XL.Columns(a.Col1, a.Col2).Style
            If a.IsWholeRows Then Return XL.Rows(a.Row1, a.Row2).Style
            Return XL.Range(a.Row1, a.Col1, a.Row2, a.Col2).Style
        End Function

        ''' <summary>Clears a block; cleared formats go back to the workbook's default style, also for whole rows, columns or the sheet.</summary>
        Friend Sub BlockClear(a As RangeArea, options As XLClearOptions)
            Dim formats = options.HasFlag(XLClearOptions.NormalFormats)
            If a.IsWholeRows AndAlso a.IsWholeColumns Then
                XL.Clear(options)
                If formats Then XL.Style = XL.Workbook.Style
            ElseIf a.IsWholeColumns Then
                XL.Columns(a.Col1, a.Col2).Clear(options)
                If formats Then XL.Columns(a.Col1, a.Col2).Style = XL.Workbook.Style
            ElseIf a.IsWholeRows Then
                XL.Rows(a.Row1, a.Row2).Clear(options)
                If formats Then XL.Rows(a.Row1, a.Row2).Style = XL.Workbook.Style
            Else
                XL.Range(a.Row1, a.Col1, a.Row2, a.Col2).Clear(options)
                If formats Then XL.Range(a.Row1, a.Col1, a.Row2, a.Col2).Style = XL.Workbook.Style
            End If
        End Sub

        ''' <summary>Rows from r1 to r2 that differ from the default (all rows for a short stretch), so long stretches make no row objects.</summary>
        ''' <summary>The Range objects made on this sheet still in use: inserting whole rows or columns moves them, as Excel moves a range a program holds.</summary>
        Private ReadOnly _held As New List(Of WeakReference(Of Range))

        Friend Sub Hold(r As Range)
            If _held.Count >= 4096 Then _held.RemoveAll(Function(w) Not w.TryGetTarget(Nothing))
            _held.Add(New WeakReference(Of Range)(r))
        End Sub

        ''' <summary>
        ''' After n rows (columns) went in before row (column) at, across columns (rows) lo to hi: each held area within
        ''' those that lies below (right of) it moves along, one across it grows.
        ''' </summary>
        Friend Sub MoveHeld(at As Integer, n As Integer, columns As Boolean, lo As Integer, hi As Integer)
            Dim seen As New HashSet(Of List(Of RangeArea))
            For Each w In _held
                Dim r As Range = Nothing
                If Not w.TryGetTarget(r) OrElse Not seen.Add(r.AreaList) Then Continue For
                For i = 0 To r.AreaList.Count - 1
                    Dim a = r.AreaList(i)
                    If If(columns, a.Row1 < lo OrElse a.Row2 > hi, a.Col1 < lo OrElse a.Col2 > hi) Then Continue For
                    If columns AndAlso Not a.IsWholeRows Then
                        If a.Col1 >= at Then r.AreaList(i) = New RangeArea(a.Row1, a.Col1 + n, a.Row2, Math.Min(a.Col2 + n, RangeAddress.MaxColumns))
                        If a.Col1 < at AndAlso a.Col2 >= at Then r.AreaList(i) = New RangeArea(a.Row1, a.Col1, a.Row2, Math.Min(a.Col2 + n, RangeAddress.MaxColumns))
                    ElseIf Not columns AndAlso Not a.IsWholeColumns Then
                        If a.Row1 >= at Then r.AreaList(i) = New RangeArea(a.Row1 + n, a.Col1, Math.Min(a.Row2 + n, RangeAddress.MaxRows), a.Col2)
                        If a.Row1 < at AndAlso a.Row2 >= at Then r.AreaList(i) = New RangeArea(a.Row1, a.Col1, Math.Min(a.Row2 + n, RangeAddress.MaxRows), a.Col2)
                    End If
                Next
            Next
        End Sub

        Friend Function RowsIn(r1 As Integer, r2 As Integer) As IEnumerable(Of IXLRow)
            If r2 - r1 < 10000 Then Return Enumerable.Range(r1, r2 - r1 + 1).Select(Function(r) XL.Row(r))
            Return XL.Rows().Where(Function(r) r.RowNumber() >= r1 AndAlso r.RowNumber() <= r2).ToList()
        End Function

        Friend Function ColumnsIn(c1 As Integer, c2 As Integer) As IEnumerable(Of IXLColumn)
            If c2 - c1 < 1000 Then Return Enumerable.Range(c1, c2 - c1 + 1).Select(Function(c) XL.Column(c))
            Return XL.Columns().Where(Function(c) c.ColumnNumber() >= c1 AndAlso c.ColumnNumber() <= c2).ToList()
        End Function

        ''' <summary>Height in points of rows r1 to r2 (hidden rows count 0), without making row objects.</summary>
        Friend Function RowsHeight(r1 As Integer, r2 As Integer) As Double
            If r2 < r1 Then Return 0
            Dim known = XL.Rows().Where(Function(r) r.RowNumber() >= r1 AndAlso r.RowNumber() <= r2).ToList()
            Return (r2 - r1 + 1 - known.Count) * XL.RowHeight + known.Sum(Function(r) If(r.IsHidden, 0, r.Height))
        End Function

        ''' <summary>Width in points of columns c1 to c2 (a width of w characters is Trunc(7w + 5) pixels of 0.75 pt).</summary>
        Friend Function ColumnsWidth(c1 As Integer, c2 As Integer) As Double
            If c2 < c1 Then Return 0
            Dim known = XL.Columns().Where(Function(c) c.ColumnNumber() >= c1 AndAlso c.ColumnNumber() <= c2).ToList()
            Dim pt = Function(w As Double) If(w <= 0, 0, If(w < 1, Math.Truncate(w * 12 + 0.5), Math.Truncate(w * 7 + 5)) * 0.75)
            Return (c2 - c1 + 1 - known.Count) * pt(XL.ColumnWidth) + known.Sum(Function(c) If(c.IsHidden, 0, pt(c.Width)))
        End Function
    End Class

    Partial Public Class Workbook
        Private _palette As Double()

        Private Function Palette() As Double()
            If _palette Is Nothing Then _palette = Enumerable.Range(8, 56).Select(Function(i) CellStyle.ToOle(XLColor.IndexedColors(i), XL, 0)).ToArray()
            Return _palette
        End Function

        ''' <summary>The 56-colour palette (OLE colours): Colors(i) one entry, Colors the whole 1-based array.</summary>
        Public Property Colors(Optional Index As Object = Nothing) As Object
            Get
                If Index IsNot Nothing Then Return Palette()(CInt(Index) - 1)
                Dim arr = Array.CreateInstance(GetType(Object), {56}, {1})
                For i = 1 To 56
                    arr.SetValue(Palette()(i - 1), i)
                Next
                Return arr
            End Get
            Set(value As Object)
                If Index IsNot Nothing Then
                    Palette()(CInt(Index) - 1) = CellStyle.OleValue(value)
                    Return
                End If
                Dim src = DirectCast(value, Array)
                For i = 0 To Math.Min(55, src.Length - 1)
                    Palette()(i) = CellStyle.OleValue(src.GetValue(src.GetLowerBound(0) + i))
                Next
            End Set
        End Property
    End Class
End Namespace
