' Stand-in for Excel's Range: one or more rectangular areas of a worksheet, whose cells live in
' ClosedXML. This file holds the core (areas, cells, rows, columns, addresses, values and
' formulas, selection); the other Range*.vb files add the rest of what the add-in calls.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Friend Enum RangeMode
        Cells
        Rows
        Columns
    End Enum

    Partial Public Class Range
        Implements IEnumerable

        Private ReadOnly _ws As Worksheet
        Friend ReadOnly AreaList As List(Of RangeArea)
        Friend ReadOnly Mode As RangeMode

        Friend Sub New(ws As Worksheet, areas As List(Of RangeArea), Optional mode As RangeMode = RangeMode.Cells)
            _ws = ws
            AreaList = areas
            Me.Mode = mode
            ws?.Hold(Me)
        End Sub

        Friend Sub New(ws As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, Optional mode As RangeMode = RangeMode.Cells)
            Me.New(ws, New List(Of RangeArea) From {New RangeArea(r1, c1, r2, c2)}, mode)
        End Sub

        Friend ReadOnly Property First As RangeArea
            Get
                Return AreaList(0)
            End Get
        End Property

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return _ws
            End Get
        End Property
        Public ReadOnly Property Parent As Object
            Get
                Return _ws
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return _ws.Application
            End Get
        End Property

        Friend Function XLCell(r As Integer, c As Integer) As IXLCell
            Return _ws.XL.Cell(r, c)
        End Function

        ''' <summary>Every (row, col) of every area, row by row.</summary>
        Friend Iterator Function CellPoints() As IEnumerable(Of (Row As Integer, Col As Integer))
            For Each a In AreaList
                For r = a.Row1 To a.Row2
                    For c = a.Col1 To a.Col2
                        Yield (r, c)
                    Next
                Next
            Next
        End Function

        Public ReadOnly Property Areas As Areas
            Get
                Return New Areas(Me)
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return First.Row1
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Return First.Col1
            End Get
        End Property

        ''' <summary>Cells of all areas; rows / columns for a Rows / Columns collection of the first area only, as Excel counts.</summary>
        Public ReadOnly Property Count As Integer
            Get
                Return CInt(Math.Min(Integer.MaxValue, CountLarge))
            End Get
        End Property
        Public ReadOnly Property CountLarge As Long
            Get
                Select Case Mode
                    Case RangeMode.Rows : Return First.Rows
                    Case RangeMode.Columns : Return First.Cols
                End Select
                Return AreaList.Sum(Function(a) CLng(a.Rows) * a.Cols)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(_ws, AreaList, RangeMode.Cells)
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(_ws, AreaList, RangeMode.Rows)
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(_ws, AreaList, RangeMode.Columns)
            End Get
        End Property
        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(_ws, AreaList.Select(Function(a) New RangeArea(a.Row1, 1, a.Row2, RangeAddress.MaxColumns)).ToList(), RangeMode.Rows)
            End Get
        End Property
        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(_ws, AreaList.Select(Function(a) New RangeArea(1, a.Col1, RangeAddress.MaxRows, a.Col2)).ToList(), RangeMode.Columns)
            End Get
        End Property

        ''' <summary>
        ''' rng(r, c): the cell at (r, c) relative to the first area's corner (may lie outside it);
        ''' rng(i): the i-th cell (row by row), or the i-th row / column of a Rows / Columns collection.
        ''' </summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Dim a = First
                If TypeOf RowIndex Is String AndAlso ColumnIndex Is Nothing Then
                    ' rng("A1") is relative to the range's corner, as in Excel
                    Dim rel = RangeAddress.ParseList(CStr(RowIndex))(0)
                    Return New Range(_ws, a.Row1 + rel.Row1 - 1, a.Col1 + rel.Col1 - 1, a.Row1 + rel.Row2 - 1, a.Col1 + rel.Col2 - 1)
                End If
                Dim i = CInt(RowIndex)
                If ColumnIndex IsNot Nothing Then
                    Dim c As Integer
                    If TypeOf ColumnIndex Is String Then c = RangeAddress.ColumnNumber(CStr(ColumnIndex)) Else c = CInt(ColumnIndex)
                    ' A cell off the sheet (row or column 0) is an error in Excel.
                    If a.Row1 + i - 1 < 1 OrElse a.Col1 + c - 1 < 1 Then Throw New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC", -2146827284)
                    Return New Range(_ws, a.Row1 + i - 1, a.Col1 + c - 1, a.Row1 + i - 1, a.Col1 + c - 1)
                End If
                Select Case Mode
                    Case RangeMode.Rows
                        Dim ar = AreaAt(i, Function(x) x.Rows)
                        Return New Range(_ws, ar.Item1.Row1 + ar.Item2 - 1, ar.Item1.Col1, ar.Item1.Row1 + ar.Item2 - 1, ar.Item1.Col2, RangeMode.Rows)
                    Case RangeMode.Columns
                        Dim ac = AreaAt(i, Function(x) x.Cols)
                        Return New Range(_ws, ac.Item1.Row1, ac.Item1.Col1 + ac.Item2 - 1, ac.Item1.Row2, ac.Item1.Col1 + ac.Item2 - 1, RangeMode.Columns)
                End Select
                Dim r0 = (i - 1) \ a.Cols, c0 = (i - 1) Mod a.Cols
                Return New Range(_ws, a.Row1 + r0, a.Col1 + c0, a.Row1 + r0, a.Col1 + c0)
            End Get
        End Property

        ''' <summary>The area holding the i-th row/column over all areas and the index inside it (past the end: the first area, as Excel).</summary>
        Private Function AreaAt(i As Integer, size As Func(Of RangeArea, Integer)) As Tuple(Of RangeArea, Integer)
            Dim k = i
            For Each a In AreaList
                If k <= size(a) Then Return Tuple.Create(a, k)
                k -= size(a)
            Next
            Return Tuple.Create(First, i)
        End Function

        Public Function Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As Range
            Dim dr = If(RowOffset Is Nothing, 0, CInt(RowOffset)), dc = If(ColumnOffset Is Nothing, 0, CInt(ColumnOffset))
            Dim list = AreaList.Select(Function(a) New RangeArea(a.Row1 + dr, a.Col1 + dc, a.Row2 + dr, a.Col2 + dc)).ToList()
            If list.Any(Function(a) a.Row1 < 1 OrElse a.Col1 < 1 OrElse a.Row2 > RangeAddress.MaxRows OrElse a.Col2 > RangeAddress.MaxColumns) Then
                Throw New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC", -2146827284)
            End If
            Return New Range(_ws, list, Mode)
        End Function

        Public Function Resize(Optional RowSize As Object = Nothing, Optional ColumnSize As Object = Nothing) As Range
            Dim a = First
            Dim rs = If(RowSize Is Nothing, a.Rows, CInt(RowSize)), cs = If(ColumnSize Is Nothing, a.Cols, CInt(ColumnSize))
            If rs < 1 OrElse cs < 1 Then Throw New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC", -2146827284)
            Return New Range(_ws, a.Row1, a.Col1, a.Row1 + rs - 1, a.Col1 + cs - 1)
        End Function

        Public ReadOnly Property Address(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing,
                                         Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1, Optional External As Object = Nothing,
                                         Optional RelativeTo As Object = Nothing) As String
            Get
                Dim ra = If(IsMissingArg(RowAbsolute), True, CBool(RowAbsolute))
                Dim ca = If(IsMissingArg(ColumnAbsolute), True, CBool(ColumnAbsolute))
                Dim rel = TryCast(RelativeTo, Range)
                Dim rr = If(rel Is Nothing, 1, rel.Row), rc = If(rel Is Nothing, 1, rel.Column)
                Dim parts = AreaList.Select(Function(a) If(ReferenceStyle = XlReferenceStyle.xlR1C1,
                                                           RangeAddress.FormatR1C1(a, ra, ca, rr, rc),
                                                           RangeAddress.Format(a, ra, ca)))
                Dim text = String.Join(",", parts)
                If Not IsMissingArg(External) AndAlso CBool(External) Then
                    Return RangeAddress.QuoteSheet("[" & _ws.Parent.Name & "]" & _ws.Name).Replace("'[", "'[") & "!" & text
                End If
                Return text
            End Get
        End Property

        ''' <summary>
        ''' AddressLocal returns exactly what Address returns in this stub, whereas Excel's
        ''' AddressLocal gives the reference in the user's language.
        ''' </summary>
        Public ReadOnly Property AddressLocal(Optional RowAbsolute As Object = Nothing, Optional ColumnAbsolute As Object = Nothing,
                                              Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1, Optional External As Object = Nothing,
                                              Optional RelativeTo As Object = Nothing) As String
            Get
                Return Address(RowAbsolute, ColumnAbsolute, ReferenceStyle, External, RelativeTo)
            End Get
        End Property

        ' ---- values and formulas -------------------------------------------------------------

        Friend Shared Function ToObject(v As XLCellValue, asDate As Boolean) As Object
            Select Case v.Type
                Case XLDataType.Blank : Return Nothing
                Case XLDataType.Boolean : Return v.GetBoolean()
                Case XLDataType.Number : Return v.GetNumber()
                Case XLDataType.Text : Return v.GetText()
                Case XLDataType.Error : Return ErrorCode(v.GetError())
                Case XLDataType.DateTime : If asDate Then Return v.GetDateTime() Else Return v.GetDateTime().ToOADate()
                Case XLDataType.TimeSpan : Return v.GetTimeSpan().TotalDays
            End Select
            Return Nothing
        End Function

        ''' <summary>The Integer Excel hands back for an error value (CVErr numbers).</summary>
        Friend Shared Function ErrorCode(e As XLError) As Integer
            Select Case e
                Case XLError.NullValue : Return -2146826288
                Case XLError.DivisionByZero : Return -2146826281
                Case XLError.IncompatibleValue : Return -2146826273
                Case XLError.CellReference : Return -2146826265
                Case XLError.NameNotRecognized : Return -2146826259
                Case XLError.NumberInvalid : Return -2146826252
                Case Else : Return -2146826246
            End Select
        End Function

        Friend Shared Function ToCellValue(v As Object) As XLCellValue
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Blank.Value
            Select Case True
                Case TypeOf v Is Boolean : Return CBool(v)
                Case TypeOf v Is Date : Return CDate(v)
                Case TypeOf v Is String : Return CStr(v)
                Case TypeOf v Is Byte, TypeOf v Is Short, TypeOf v Is Integer, TypeOf v Is Long, TypeOf v Is Single, TypeOf v Is Double, TypeOf v Is Decimal
                    Return CDbl(v)
            End Select
            Return v.ToString()
        End Function

        ''' <summary>What typing text into a cell gives: a formula, a number, a boolean or text.</summary>
        Friend Sub SetCellText(r As Integer, c As Integer, v As Object, Optional formulaAllowed As Boolean = True)
            Dim cell = XLCell(r, c)
            If TypeOf v Is String Then
                Dim s = CStr(v)
                If formulaAllowed AndAlso s.Length > 1 AndAlso s.StartsWith("=") Then
                    cell.FormulaA1 = FormulaText.ToStored("=" & RangeAddress.NormalizeFormulaCase(s.Substring(1)), _ws.Parent).Substring(1)
                    Return
                End If
                Dim d As Double
                If s.Length > 0 AndAlso Not s.StartsWith("'") AndAlso Double.TryParse(s, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.InvariantCulture, d) Then
                    cell.Value = d
                    Return
                End If
                If s.StartsWith("'") Then s = s.Substring(1)
                If String.Equals(s, "TRUE", StringComparison.OrdinalIgnoreCase) AndAlso Not CStr(v).StartsWith("'") Then cell.Value = True : Return
                If String.Equals(s, "FALSE", StringComparison.OrdinalIgnoreCase) AndAlso Not CStr(v).StartsWith("'") Then cell.Value = False : Return
                cell.Value = If(s = "", Blank.Value, CType(s, XLCellValue))
                Return
            End If
            If cell.HasFormula Then cell.FormulaA1 = ""
            cell.Value = ToCellValue(v)
        End Sub

        Private Function ReadGrid(read As Func(Of Integer, Integer, Object)) As Object
            Dim a = First
            If a.Rows = 1 AndAlso a.Cols = 1 Then Return read(a.Row1, a.Col1)
            Dim arr = Array.CreateInstance(GetType(Object), {a.Rows, a.Cols}, {1, 1})
            For r = 1 To a.Rows
                For c = 1 To a.Cols
                    arr.SetValue(read(a.Row1 + r - 1, a.Col1 + c - 1), r, c)
                Next
            Next
            Return arr
        End Function

        ''' <summary>A scalar fills every cell; an array fills from its corner (its extra cells give #N/A as in Excel).</summary>
        Private Sub WriteGrid(value As Object, write As Action(Of Integer, Integer, Object))
            For Each a In AreaList
                If TypeOf value Is Array AndAlso DirectCast(value, Array).Rank = 2 Then
                    Dim arr = DirectCast(value, Array)
                    Dim lb0 = arr.GetLowerBound(0), lb1 = arr.GetLowerBound(1)
                    Dim n0 = arr.GetLength(0), n1 = arr.GetLength(1)
                    For r = 0 To a.Rows - 1
                        For c = 0 To a.Cols - 1
                            If r < n0 AndAlso c < n1 Then
                                write(a.Row1 + r, a.Col1 + c, arr.GetValue(lb0 + r, lb1 + c))
                            Else
                                XLCell(a.Row1 + r, a.Col1 + c).Value = XLError.NoValueAvailable
                            End If
                        Next
                    Next
                ElseIf TypeOf value Is Array Then
                    Dim arr = DirectCast(value, Array)
                    Dim lb = arr.GetLowerBound(0)
                    For r = 0 To a.Rows - 1
                        For c = 0 To a.Cols - 1
                            ' Where a one-dimensional array is shorter than the row, this stub
                            ' writes Nothing and so leaves the extra cells blank. Excel fills
                            ' those cells with #N/A, as the two-dimensional branch above does.
                            write(a.Row1 + r, a.Col1 + c, If(c < arr.Length, arr.GetValue(lb + c), Nothing))
                        Next
                    Next
                Else
                    For r = a.Row1 To a.Row2
                        For c = a.Col1 To a.Col2
                            write(r, c, value)
                        Next
                    Next
                End If
            Next
        End Sub

        Private Function ReadValue(r As Integer, c As Integer, asDate As Boolean) As Object
            Dim cell = _ws.XL.Cell(r, c)
            Try
                Return ToObject(FormulaText.CellValue(_ws, cell), asDate)
            Catch ex As Exception
                Return ErrorCode(XLError.NameNotRecognized)
            End Try
        End Function

        ''' <summary>Value/Value2: the cells the stand-in resolves are resolved once for the whole range, not once a cell.</summary>
        Private Function ReadValues(asDate As Boolean) As Object
            Dim a = First
            If a.Rows = 1 AndAlso a.Cols = 1 Then Return ReadValue(a.Row1, a.Col1, asDate)
            Return FormulaText.WithResolvedCells(_ws.Parent, Function() ReadGrid(Function(r, c) ReadValue(r, c, asDate)))
        End Function

        ''' <summary>
        ''' RangeValueDataType is ignored here. Excel returns other formats, such as XML spreadsheet
        ''' data, when this argument is given.
        ''' </summary>
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                Return ReadValues(True)
            End Get
            Set(v As Object)
                WriteGrid(v, Sub(r, c, x) SetCellText(r, c, x))
            End Set
        End Property

        Public Property Value2 As Object
            Get
                Return ReadValues(False)
            End Get
            Set(v As Object)
                WriteGrid(v, Sub(r, c, x) SetCellText(r, c, x))
            End Set
        End Property

        Friend Function CellFormula(r As Integer, c As Integer) As String
            Dim cell = XLCell(r, c)
            If cell.HasFormula Then Return FormulaText.FromStored("=" & cell.FormulaA1, _ws.Parent)
            Dim v = ReadValue(r, c, False)
            If v Is Nothing Then Return ""
            If TypeOf v Is Double Then Return CDbl(v).ToString("R", Globalization.CultureInfo.InvariantCulture)
            If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
            If TypeOf v Is Integer Then Return cell.Value.ToString()
            Return CStr(v)
        End Function

        Public Property Formula As Object
            Get
                Return ReadGrid(Function(r, c) CellFormula(r, c))
            End Get
            Set(v As Object)
                WriteGrid(v, Sub(r, c, x) SetCellText(r, c, If(x Is Nothing, "", x)))
            End Set
        End Property

        ''' <summary>
        ''' Formula2 reads and writes the same text as Formula in this stub. Excel keeps them apart:
        ''' Formula2 uses dynamic-array evaluation, and Formula uses implicit intersection.
        ''' </summary>
        Public Property Formula2 As Object
            Get
                Return Formula
            End Get
            Set(v As Object)
                Formula = v
            End Set
        End Property

        ''' <summary>
        ''' FormulaLocal is the same as Formula here, whereas Excel reads and writes it in the
        ''' user's language and regional settings.
        ''' </summary>
        Public Property FormulaLocal As Object
            Get
                Return Formula
            End Get
            Set(v As Object)
                Formula = v
            End Set
        End Property

        ''' <summary>True when every cell has a formula, False when none, Nothing (Null) when mixed.</summary>
        Public ReadOnly Property HasFormula As Object
            Get
                Dim anyF = False, anyC = False
                For Each p In CellPoints()
                    If XLCell(p.Row, p.Col).HasFormula Then anyF = True Else anyC = True
                    If anyF AndAlso anyC Then Return DBNull.Value
                Next
                Return anyF
            End Get
        End Property

        ''' <summary>The first cell's value as displayed with its number format.</summary>
        Public ReadOnly Property Text As Object
            Get
                ' Only the first cell is read here, even for a range of several cells. Excel's
                ' Text returns Null when the cells of a multi-cell range show different text.
                Try
                    Dim cell = XLCell(Row, Column)
                    Return If(cell.HasFormula, FormulaText.WithResolvedCells(_ws.Parent, Function() cell.GetFormattedString()), cell.GetFormattedString())
                Catch ex As Exception
                    Return CStr(If(ReadValue(Row, Column, False), ""))
                End Try
            End Get
        End Property

        ' ---- selection -----------------------------------------------------------------------

        Public Function [Select]() As Object
            _ws.Activate()
            _ws.Parent.Windows(1).SetSelection(_ws, New Range(_ws, AreaList))
            _ws.OnSelectionChange(New Range(_ws, AreaList))
            Return True
        End Function

        ''' <summary>Activates the cell within the selection, or selects the range when it lies outside it.</summary>
        Public Function Activate() As Object
            _ws.Activate()
            Dim sel = TryCast(_ws.Parent.Windows(1).Selection, Range)
            Dim inside = sel IsNot Nothing AndAlso sel.AreaList.Any(Function(a) a.Contains(Row, Column))
            If inside Then
                _ws.Parent.Windows(1).SetSelection(_ws, sel, New Range(_ws, Row, Column, Row, Column))
            Else
                [Select]()
            End If
            Return True
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerate().GetEnumerator()
        End Function

        Private Iterator Function Enumerate() As IEnumerable(Of Range)
            Select Case Mode
                Case RangeMode.Rows
                    For Each a In AreaList.ToList()
                        For r = a.Row1 To a.Row2
                            Yield New Range(_ws, r, a.Col1, r, a.Col2, RangeMode.Rows)
                        Next
                    Next
                Case RangeMode.Columns
                    For Each a In AreaList.ToList()
                        For c = a.Col1 To a.Col2
                            Yield New Range(_ws, a.Row1, c, a.Row2, c, RangeMode.Columns)
                        Next
                    Next
                Case Else
                    For Each p In CellPoints().ToList()
                        Yield New Range(_ws, p.Row, p.Col, p.Row, p.Col)
                    Next
            End Select
        End Function

        Public Overrides Function ToString() As String
            Return Address(External:=True)
        End Function
    End Class

    Public Class Areas
        Implements IEnumerable
        Private ReadOnly _rng As Range
        Friend Sub New(rng As Range)
            _rng = rng
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _rng.AreaList.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Range
            Get
                Return New Range(_rng.Worksheet, New List(Of RangeArea) From {_rng.AreaList(Index - 1)})
            End Get
        End Property
        Public ReadOnly Property Parent As Range
            Get
                Return _rng
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Enumerable.Range(1, Count).Select(Function(i) Item(i)).ToList().GetEnumerator()
        End Function
    End Class
End Namespace
