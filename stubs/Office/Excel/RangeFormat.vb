' Part of the Excel stand-in's Range: cell formats (number format, alignment, font, fill, borders,
' conditional formats, hyperlinks), row and column sizes, hiding and outline levels, position in
' points, and inserting, deleting and clearing cells. A format reads from the first cell, as Excel
' does for a uniform range; it writes to every area.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Range
        Implements IStyleTarget

        Private Function GetStyleValue(key As String) As Object Implements IStyleTarget.GetStyleValue
            Return CellStyle.Read(XLCell(Row, Column).Style, key, _ws.Parent.XL)
        End Function

        Private Sub SetStyleValue(key As String, value As Object) Implements IStyleTarget.SetStyleValue
            For Each a In AreaList
                CellStyle.Write(_ws.BlockStyle(a), key, value)
            Next
        End Sub

        ''' <summary>Implements the Find's format test: cell (r, c) has every property set in Application.FindFormat.</summary>
        Private Sub MatchFindFormat(r As Integer, c As Integer, ByRef matches As Boolean)
            matches = Application.FindFormat.Matches(_ws, r, c)
        End Sub

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        Public ReadOnly Property FormatConditions As FormatConditions
            Get
                Return New FormatConditions(Me)
            End Get
        End Property

        Public ReadOnly Property Hyperlinks As Hyperlinks
            Get
                Return New Hyperlinks(_ws, Me)
            End Get
        End Property

        Public Property NumberFormat As Object
            Get
                Return GetStyleValue("NumberFormat")
            End Get
            Set(value As Object)
                SetStyleValue("NumberFormat", value)
            End Set
        End Property

        Public Property HorizontalAlignment As Object
            Get
                Return GetStyleValue("HorizontalAlignment")
            End Get
            Set(value As Object)
                SetStyleValue("HorizontalAlignment", value)
            End Set
        End Property

        Public Property VerticalAlignment As Object
            Get
                Return GetStyleValue("VerticalAlignment")
            End Get
            Set(value As Object)
                SetStyleValue("VerticalAlignment", value)
            End Set
        End Property

        Public Property WrapText As Object
            Get
                Return GetStyleValue("WrapText")
            End Get
            Set(value As Object)
                SetStyleValue("WrapText", value)
            End Set
        End Property

        Public Property ShrinkToFit As Object
            Get
                Return GetStyleValue("ShrinkToFit")
            End Get
            Set(value As Object)
                SetStyleValue("ShrinkToFit", value)
            End Set
        End Property

        ''' <summary>Degrees (-90 to 90) or xlVertical (-4166) for stacked text.</summary>
        Public Property Orientation As Object
            Get
                Return GetStyleValue("Orientation")
            End Get
            Set(value As Object)
                SetStyleValue("Orientation", value)
            End Set
        End Property

        Public Property IndentLevel As Object
            Get
                Return GetStyleValue("IndentLevel")
            End Get
            Set(value As Object)
                SetStyleValue("IndentLevel", value)
            End Set
        End Property

        ' ---- rows and columns ----------------------------------------------------------------

        ''' <summary>Whether Hidden / OutlineLevel / AutoFit act on columns (a Columns collection or whole columns) rather than rows.</summary>
        Private ReadOnly Property ColumnWise As Boolean
            Get
                Return Mode = RangeMode.Columns OrElse (Mode = RangeMode.Cells AndAlso First.IsWholeColumns AndAlso Not First.IsWholeRows)
            End Get
        End Property

        ''' <summary>Points; a hidden row reads 0. Setting it on whole columns sets the sheet's default row height too.</summary>
        Public Property RowHeight As Object
            Get
                Dim r = _ws.XL.Row(Row)
                Return If(r.IsHidden, 0.0, r.Height)
            End Get
            Set(value As Object)
                For Each a In AreaList
                    If a.IsWholeColumns Then _ws.XL.RowHeight = CDbl(value)
                    For Each r In _ws.RowsIn(a.Row1, a.Row2)
                        r.Height = CDbl(value)
                    Next
                Next
            End Set
        End Property

        ''' <summary>Characters of the standard font; a hidden column reads 0. Setting it on whole rows sets the sheet's default width too.</summary>
        Public Property ColumnWidth As Object
            Get
                Dim c = _ws.XL.Column(Column)
                Return If(c.IsHidden, 0.0, c.Width)
            End Get
            Set(value As Object)
                For Each a In AreaList
                    If a.IsWholeRows Then _ws.XL.ColumnWidth = CDbl(value)
                    For Each c In _ws.ColumnsIn(a.Col1, a.Col2)
                        c.Width = CDbl(value)
                    Next
                Next
            End Set
        End Property

        Public Property Hidden As Object
            Get
                Return If(ColumnWise, _ws.XL.Column(Column).IsHidden, _ws.XL.Row(Row).IsHidden)
            End Get
            Set(value As Object)
                For Each a In AreaList
                    If ColumnWise Then
                        For Each c In _ws.ColumnsIn(a.Col1, a.Col2)
                            If CBool(value) Then c.Hide() Else c.Unhide()
                        Next
                    Else
                        For Each r In _ws.RowsIn(a.Row1, a.Row2)
                            If CBool(value) Then r.Hide() Else r.Unhide()
                        Next
                    End If
                Next
            End Set
        End Property

        ''' <summary>Excel's outline level of the rows (or columns): 1 for none, up to 8.</summary>
        Public Property OutlineLevel As Object
            Get
                Return If(ColumnWise, _ws.XL.Column(Column).OutlineLevel, _ws.XL.Row(Row).OutlineLevel) + 1
            End Get
            Set(value As Object)
                Dim level = Math.Max(0, CInt(value) - 1)
                For Each a In AreaList
                    If ColumnWise Then
                        For Each c In _ws.ColumnsIn(a.Col1, a.Col2)
                            c.OutlineLevel = level
                        Next
                    Else
                        For Each r In _ws.RowsIn(a.Row1, a.Row2)
                            r.OutlineLevel = level
                        Next
                    End If
                Next
            End Set
        End Property

        ''' <summary>Groups whole rows or columns: each goes one outline level deeper (at most eight), as Excel.</summary>
        Public Function Group() As Object
            For Each a In AreaList
                If ColumnWise Then
                    For Each c In _ws.ColumnsIn(a.Col1, a.Col2)
                        c.OutlineLevel = Math.Min(c.OutlineLevel + 1, 7)
                    Next
                Else
                    For Each r In _ws.RowsIn(a.Row1, a.Row2)
                        r.OutlineLevel = Math.Min(r.OutlineLevel + 1, 7)
                    Next
                End If
            Next
            Return True
        End Function

        ''' <summary>Fits rows (a Rows collection or whole rows) to their content, else columns to the content of the range's rows.</summary>
        Public Function AutoFit() As Object
            For Each a In AreaList
                If Mode = RangeMode.Rows OrElse (a.IsWholeRows AndAlso Not a.IsWholeColumns) Then
                    For Each r In _ws.RowsIn(a.Row1, a.Row2)
                        r.AdjustToContents()
                    Next
                ElseIf a.IsWholeColumns Then
                    _ws.XL.Columns(a.Col1, a.Col2).AdjustToContents()
                Else
                    For Each c In _ws.ColumnsIn(a.Col1, a.Col2)
                        c.AdjustToContents(a.Row1, a.Row2)
                    Next
                End If
            Next
            Return True
        End Function

        ' ---- position in points --------------------------------------------------------------

        Public ReadOnly Property Left As Object
            Get
                Return _ws.ColumnsWidth(1, First.Col1 - 1)
            End Get
        End Property
        Public ReadOnly Property Top As Object
            Get
                Return _ws.RowsHeight(1, First.Row1 - 1)
            End Get
        End Property
        Public ReadOnly Property Width As Object
            Get
                Return _ws.ColumnsWidth(First.Col1, First.Col2)
            End Get
        End Property
        Public ReadOnly Property Height As Object
            Get
                Return _ws.RowsHeight(First.Row1, First.Row2)
            End Get
        End Property

        ' ---- inserting, deleting, clearing ---------------------------------------------------

        ''' <summary>
        ''' Inserts blank cells the size of each area, shifting the rest down (whole rows, or by default) or right
        ''' (whole columns, or xlShiftToRight). Formulas follow the moved cells, and every range held on the sheet moves
        ''' with its cells (or grows across them), as in Excel.
        ''' </summary>
        Public Function Insert(Optional Shift As Object = Nothing, Optional CopyOrigin As Object = Nothing) As Object
            Dim xl = _ws.XL
            For i = AreaList.Count - 1 To 0 Step -1
                Dim a = AreaList(i)
                Dim right = (a.IsWholeColumns AndAlso Not a.IsWholeRows) OrElse
                            (Not a.IsWholeRows AndAlso Shift IsNot Nothing AndAlso CInt(Shift) = XlInsertShiftDirection.xlShiftToRight)
                If right Then
                    If a.IsWholeColumns Then xl.Column(a.Col1).InsertColumnsBefore(a.Cols) Else xl.Range(a.Row1, a.Col1, a.Row2, a.Col2).InsertColumnsBefore(a.Cols)
                    _ws.MoveHeld(a.Col1, a.Cols, True, a.Row1, a.Row2)
                Else
                    If a.IsWholeRows Then xl.Row(a.Row1).InsertRowsAbove(a.Rows) Else xl.Range(a.Row1, a.Col1, a.Row2, a.Col2).InsertRowsAbove(a.Rows)
                    _ws.MoveHeld(a.Row1, a.Rows, False, a.Col1, a.Col2)
                End If
            Next
            Return True
        End Function

        ''' <summary>Deletes the cells (whole rows / columns when the areas are such), shifting the rest up (default) or left.</summary>
        Public Function Delete(Optional Shift As Object = Nothing) As Object
            Dim xl = _ws.XL
            If AreaList.All(Function(a) a.IsWholeRows) Then
                For Each run In Runs(AreaList.SelectMany(Function(a) Enumerable.Range(a.Row1, a.Rows)))
                    xl.Rows(run.Item1, run.Item2).Delete()
                Next
            ElseIf AreaList.All(Function(a) a.IsWholeColumns) Then
                For Each run In Runs(AreaList.SelectMany(Function(a) Enumerable.Range(a.Col1, a.Cols)))
                    xl.Columns(run.Item1, run.Item2).Delete()
                Next
            Else
                Dim how = If(Shift IsNot Nothing AndAlso CInt(Shift) = XlDeleteShiftDirection.xlShiftToLeft, XLShiftDeletedCells.ShiftCellsLeft, XLShiftDeletedCells.ShiftCellsUp)
                For Each a In AreaList.OrderByDescending(Function(x) x.Row1).ThenByDescending(Function(x) x.Col1).ToList()
                    xl.Range(a.Row1, a.Col1, a.Row2, a.Col2).Delete(how)
                Next
            End If
            Return True
        End Function

        ''' <summary>Distinct numbers grouped into consecutive (first, last) runs, the highest run first.</summary>
        Private Shared Function Runs(numbers As IEnumerable(Of Integer)) As List(Of Tuple(Of Integer, Integer))
            Dim list As New List(Of Tuple(Of Integer, Integer))
            For Each n In numbers.Distinct().OrderByDescending(Function(x) x)
                If list.Count > 0 AndAlso list(list.Count - 1).Item1 = n + 1 Then
                    list(list.Count - 1) = Tuple.Create(n, list(list.Count - 1).Item2)
                Else
                    list.Add(Tuple.Create(n, n))
                End If
            Next
            Return list
        End Function

        Public Function Clear() As Object
            For Each a In AreaList
                _ws.BlockClear(a, XLClearOptions.All)
            Next
            Return True
        End Function

        Public Function ClearContents() As Object
            For Each a In AreaList
                _ws.BlockClear(a, XLClearOptions.Contents)
            Next
            Return True
        End Function

        Public Function ClearFormats() As Object
            For Each a In AreaList
                _ws.BlockClear(a, XLClearOptions.AllFormats)
            Next
            Return True
        End Function
    End Class
End Namespace
