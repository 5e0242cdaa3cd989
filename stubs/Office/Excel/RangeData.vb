' Part of the Excel stand-in's Range: the work on cell data — Find/FindNext/Replace,
' SpecialCells, Copy/Cut/PasteSpecial (the Application's copy buffer), Sort, AutoFilter and the
' dependents' tracer arrows (ShowDependents/NavigateArrow), computed from the workbooks' formulas.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Range

        ' ---- Find / Replace ------------------------------------------------------------------

        ''' <summary>One cell: Find, Replace and SpecialCells then look at the whole sheet (its used range), as Excel.</summary>
        Private ReadOnly Property IsOneCell As Boolean
            Get
                ' These are the cell-data methods of Range, working on the ClosedXML sheet behind
                ' _ws. Find, FindNext and Replace keep their settings in Application, and Copy,
                ' Cut and PasteSpecial pass their source through Application's copy buffer. Where
                ' this stub does less than Excel's Range, the comment at that method says so.
                Return AreaList.Count = 1 AndAlso First.Rows = 1 AndAlso First.Cols = 1
            End Get
        End Property

        ''' <summary>The areas a Find or Replace looks at.</summary>
        Private Function SearchAreas() As List(Of RangeArea)
            If IsOneCell Then Return New List(Of RangeArea) From {New RangeArea(1, 1, RangeAddress.MaxRows, RangeAddress.MaxColumns)}
            Return AreaList
        End Function

        ''' <summary>Excel's find pattern (* any text, ? one character, ~ escapes) as a regular expression.</summary>
        Private Shared Function FindPattern(what As String, whole As Boolean, matchCase As Boolean) As Regex
            Dim sb As New Text.StringBuilder
            Dim i = 0
            While i < what.Length
                Dim ch = what(i)
                If ch = "~"c AndAlso i + 1 < what.Length AndAlso "*?~".Contains(what(i + 1)) Then
                    sb.Append(Regex.Escape(CStr(what(i + 1))))
                    i += 2
                    Continue While
                End If
                sb.Append(If(ch = "*"c, ".*", If(ch = "?"c, ".", Regex.Escape(CStr(ch)))))
                i += 1
            End While
            Dim text = If(whole, "^" & sb.ToString() & "$", sb.ToString())
            Return New Regex(text, If(matchCase, RegexOptions.Singleline, RegexOptions.Singleline Or RegexOptions.IgnoreCase))
        End Function

        ''' <summary>What a Find compares: the formula (or constant), the displayed value or the comment.</summary>
        Private Function LookText(r As Integer, c As Integer, lookIn As Integer) As String
            Select Case lookIn
                Case XlFindLookIn.xlValues
                    Try
                        Return XLCell(r, c).GetFormattedString()
                    Catch ex As Exception
                        Return CStr(If(ReadValue(r, c, False), ""))
                    End Try
                Case XlFindLookIn.xlComments
                    Return If(XLCell(r, c).HasComment, XLCell(r, c).GetComment().Text, "")
            End Select
            Return CellFormula(r, c)
        End Function

        ''' <summary>Whether cell (r, c) has the format set in Application.FindFormat; the format part of the stand-in implements it.</summary>
        Partial Private Sub MatchFindFormat(r As Integer, c As Integer, ByRef matches As Boolean)
        End Sub

        Public Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing, Optional LookAt As Object = Nothing,
                             Optional SearchOrder As Object = Nothing, Optional SearchDirection As Object = Nothing, Optional MatchCase As Object = Nothing,
                             Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing) As Range
            Dim app = Application
            If Not IsMissingArg(LookIn) Then app.FindLookIn = CInt(LookIn)
            If Not IsMissingArg(LookAt) Then app.FindLookAt = CInt(LookAt)
            If Not IsMissingArg(SearchOrder) Then app.FindOrder = CInt(SearchOrder)
            app.FindMatchCase = Not IsMissingArg(MatchCase) AndAlso CBool(MatchCase)
            app.FindByFormat = Not IsMissingArg(SearchFormat) AndAlso CBool(SearchFormat)
            app.FindWhat = If(IsMissingArg(What), "", CStr(What))
            Return FindFrom(TryCast(After, Range), Not IsMissingArg(SearchDirection) AndAlso CInt(SearchDirection) = XlSearchDirection.xlPrevious)
        End Function

        ''' <summary>Goes on with the last Find's settings after the cell given (wrapping round).</summary>
        Public Function FindNext(Optional After As Object = Nothing) As Range
            Return FindFrom(TryCast(After, Range), False)
        End Function

        ''' <summary>The first match after (or before) the cell After, wrapping round the range; Nothing when none.</summary>
        Private Function FindFrom(after As Range, previous As Boolean) As Range
            Dim app = Application
            Dim areas = SearchAreas()
            Dim byCols = app.FindOrder = XlSearchOrder.xlByColumns
            Dim key = Function(r As Integer, c As Integer) If(byCols, CLng(c) * (RangeAddress.MaxRows + 1L) + r, CLng(r) * (RangeAddress.MaxColumns + 1L) + c)
            Dim startR = If(after Is Nothing, areas(0).Row1, after.Row), startC = If(after Is Nothing, areas(0).Col1, after.Column)
            If app.FindWhat = "" AndAlso Not app.FindByFormat Then Return FindBlank(areas(0), startR, startC, previous, byCols)
            Dim rx = FindPattern(app.FindWhat, app.FindLookAt = XlLookAt.xlWhole, app.FindMatchCase)
            Dim hits As New List(Of (Key As Long, Row As Integer, Col As Integer))
            For Each a In areas
                Dim used = _ws.XL.Range(a.Row1, a.Col1, a.Row2, a.Col2).CellsUsed(If(app.FindByFormat, XLCellsUsedOptions.All, XLCellsUsedOptions.Contents))
                For Each cell In used
                    Dim r = cell.Address.RowNumber, c = cell.Address.ColumnNumber
                    If app.FindWhat <> "" AndAlso Not rx.IsMatch(LookText(r, c, app.FindLookIn)) Then Continue For
                    Dim ok = True
                    If app.FindByFormat Then MatchFindFormat(r, c, ok)
                    If ok Then hits.Add((key(r, c), r, c))
                Next
            Next
            If hits.Count = 0 Then Return Nothing
            hits.Sort(Function(x, y) x.Key.CompareTo(y.Key))
            Dim k0 = key(startR, startC)
            Dim hit = If(previous, hits.LastOrDefault(Function(h) h.Key < k0), hits.FirstOrDefault(Function(h) h.Key > k0))
            If hit.Row = 0 Then hit = If(previous, hits(hits.Count - 1), hits(0))
            Return New Range(_ws, hit.Row, hit.Col, hit.Row, hit.Col)
        End Function

        ''' <summary>Find(""): the next empty cell in search order after (row, col), wrapping round the area.</summary>
        Private Function FindBlank(a As RangeArea, row As Integer, col As Integer, previous As Boolean, byCols As Boolean) As Range
            Dim r = row, c = col, stepBy = If(previous, -1, 1)
            For n As Long = 1 To CLng(a.Rows) * a.Cols
                If byCols Then
                    r += stepBy
                    If r > a.Row2 Then r = a.Row1 : c += 1
                    If r < a.Row1 Then r = a.Row2 : c -= 1
                    If c > a.Col2 Then c = a.Col1
                    If c < a.Col1 Then c = a.Col2
                Else
                    c += stepBy
                    If c > a.Col2 Then c = a.Col1 : r += 1
                    If c < a.Col1 Then c = a.Col2 : r -= 1
                    If r > a.Row2 Then r = a.Row1
                    If r < a.Row1 Then r = a.Row2
                End If
                If XLCell(r, c).IsEmpty() Then Return New Range(_ws, r, c, r, c)
            Next
            Return Nothing
        End Function

        ''' <summary>Replaces text in the formulas and constants of the range (of the sheet for one cell).</summary>
        Public Function Replace(What As Object, Replacement As Object, Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing,
                                Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing,
                                Optional ReplaceFormat As Object = Nothing) As Boolean
            ' SearchFormat, ReplaceFormat and MatchByte are ignored here. In Excel, SearchFormat
            ' limits the matches to the cells with Application.FindFormat, and ReplaceFormat
            ' applies Application.ReplaceFormat to the cells that are changed.
            Dim app = Application
            If Not IsMissingArg(LookAt) Then app.FindLookAt = CInt(LookAt)
            If Not IsMissingArg(SearchOrder) Then app.FindOrder = CInt(SearchOrder)
            Dim rx = FindPattern(CStr(What), app.FindLookAt = XlLookAt.xlWhole, Not IsMissingArg(MatchCase) AndAlso CBool(MatchCase))
            Dim repl = CStr(If(Replacement, ""))
            For Each a In SearchAreas()
                For Each cell In _ws.XL.Range(a.Row1, a.Col1, a.Row2, a.Col2).CellsUsed(XLCellsUsedOptions.Contents).ToList()
                    Dim r = cell.Address.RowNumber, c = cell.Address.ColumnNumber
                    Dim text = CellFormula(r, c)
                    If rx.IsMatch(text) Then SetCellText(r, c, rx.Replace(text, Function(m) repl))
                Next
            Next
            Return True
        End Function

        ' ---- SpecialCells --------------------------------------------------------------------

        ''' <summary>
        ''' The cells of a kind within the range (within the used range for one cell, as Excel), as few
        ''' rectangles; throws "No cells were found." when there are none.
        ''' </summary>
        Public Function SpecialCells(Type As XlCellType, Optional Value As Object = Nothing) As Range
            Dim used = _ws.UsedRange.First
            If Type = XlCellType.xlCellTypeLastCell Then Return New Range(_ws, used.Row2, used.Col2, used.Row2, used.Col2)
            Dim areas = If(IsOneCell, New List(Of RangeArea) From {used}, AreaList)
            Dim found As New List(Of RangeArea)
            ' Types with no Case below, such as xlCellTypeComments, xlCellTypeSameValidation and
            ' xlCellTypeSameFormatConditions, leave found empty, so this stub throws "No cells
            ' were found." for them. Excel returns the cells of those kinds.
            Select Case Type
                Case XlCellType.xlCellTypeVisible
                    found = VisibleAreas(areas)
                Case XlCellType.xlCellTypeBlanks
                    Dim pts As New List(Of (Row As Integer, Col As Integer))
                    For Each a In areas
                        Dim i = a.Intersect(used)
                        If Not i.HasValue Then Continue For
                        For r = i.Value.Row1 To i.Value.Row2
                            For c = i.Value.Col1 To i.Value.Col2
                                If XLCell(r, c).IsEmpty() Then pts.Add((r, c))
                            Next
                        Next
                    Next
                    found = AreasOf(pts)
                Case XlCellType.xlCellTypeConstants, XlCellType.xlCellTypeFormulas
                    Dim want = If(IsMissingArg(Value), 23, CInt(Value))
                    Dim pts As New List(Of (Row As Integer, Col As Integer))
                    For Each a In areas
                        For Each cell In _ws.XL.Range(a.Row1, a.Col1, a.Row2, a.Col2).CellsUsed(XLCellsUsedOptions.Contents)
                            If cell.HasFormula <> (Type = XlCellType.xlCellTypeFormulas) Then Continue For
                            If (ValueKind(cell) And want) <> 0 Then pts.Add((cell.Address.RowNumber, cell.Address.ColumnNumber))
                        Next
                    Next
                    found = AreasOf(pts)
                Case XlCellType.xlCellTypeAllValidation
                    found = Overlaps(areas, _ws.XL.DataValidations.SelectMany(Function(dv) dv.Ranges))
                Case XlCellType.xlCellTypeAllFormatConditions
                    found = Overlaps(areas, _ws.XL.ConditionalFormats.Select(Function(cf) cf.Range))
            End Select
            If found.Count = 0 Then Throw New COMException("No cells were found.", -2146827284)
            Return New Range(_ws, found)
        End Function

        ''' <summary>XlSpecialCellsValue bit of a cell's value: numbers 1, text 2, logical 4, errors 16.</summary>
        Private Shared Function ValueKind(cell As IXLCell) As Integer
            Dim v As XLCellValue
            Try
                v = cell.Value
            Catch ex As Exception
                Return 16
            End Try
            Select Case v.Type
                Case XLDataType.Text : Return 2
                Case XLDataType.Boolean : Return 4
                Case XLDataType.Error : Return 16
                Case XLDataType.Blank : Return 2
            End Select
            Return 1
        End Function

        Private Function Overlaps(areas As List(Of RangeArea), ranges As IEnumerable(Of IXLRange)) As List(Of RangeArea)
            Dim list As New List(Of RangeArea)
            For Each x In ranges
                Dim b = New RangeArea(x.RangeAddress.FirstAddress.RowNumber, x.RangeAddress.FirstAddress.ColumnNumber,
                                      x.RangeAddress.LastAddress.RowNumber, x.RangeAddress.LastAddress.ColumnNumber)
                For Each a In areas
                    Dim i = a.Intersect(b)
                    If i.HasValue AndAlso Not list.Contains(i.Value) Then list.Add(i.Value)
                Next
            Next
            Return list
        End Function

        ''' <summary>The areas less their hidden rows and columns.</summary>
        Private Function VisibleAreas(areas As List(Of RangeArea)) As List(Of RangeArea)
            Dim hiddenRows = _ws.XL.Rows().Where(Function(x) x.IsHidden).Select(Function(x) x.RowNumber()).ToList()
            Dim hiddenCols = _ws.XL.Columns().Where(Function(x) x.IsHidden).Select(Function(x) x.ColumnNumber()).ToList()
            Dim list As New List(Of RangeArea)
            For Each a In areas
                For Each rr In Runs(a.Row1, a.Row2, hiddenRows)
                    For Each cc In Runs(a.Col1, a.Col2, hiddenCols)
                        list.Add(New RangeArea(rr.Item1, cc.Item1, rr.Item2, cc.Item2))
                    Next
                Next
            Next
            Return list
        End Function

        ''' <summary>The stretches of lo..hi not in the (hidden) list.</summary>
        Private Shared Function Runs(lo As Integer, hi As Integer, hidden As List(Of Integer)) As List(Of Tuple(Of Integer, Integer))
            Dim list As New List(Of Tuple(Of Integer, Integer))
            Dim start = lo
            For Each h In hidden.Where(Function(x) x >= lo AndAlso x <= hi).OrderBy(Function(x) x)
                If h > start Then list.Add(Tuple.Create(start, h - 1))
                start = h + 1
            Next
            If start <= hi Then list.Add(Tuple.Create(start, hi))
            Return list
        End Function

        ''' <summary>Cells gathered into rectangles: runs along each row, joined down while they line up.</summary>
        Private Shared Function AreasOf(points As List(Of (Row As Integer, Col As Integer))) As List(Of RangeArea)
            Dim open As New Dictionary(Of Tuple(Of Integer, Integer), Integer())
            Dim done As New List(Of RangeArea)
            For Each g In points.Distinct().GroupBy(Function(p) p.Row).OrderBy(Function(x) x.Key)
                Dim cols = g.Select(Function(p) p.Col).OrderBy(Function(x) x).ToList()
                Dim runsHere As New List(Of Tuple(Of Integer, Integer))
                Dim s = cols(0), e = cols(0)
                For Each c In cols.Skip(1)
                    If c = e + 1 Then
                        e = c
                    Else
                        runsHere.Add(Tuple.Create(s, e))
                        s = c : e = c
                    End If
                Next
                runsHere.Add(Tuple.Create(s, e))
                For Each k In open.Keys.ToList()
                    If Not runsHere.Contains(k) OrElse open(k)(1) <> g.Key - 1 Then
                        done.Add(New RangeArea(open(k)(0), k.Item1, open(k)(1), k.Item2))
                        open.Remove(k)
                    End If
                Next
                For Each run In runsHere
                    If open.ContainsKey(run) Then open(run)(1) = g.Key Else open(run) = {g.Key, g.Key}
                Next
            Next
            For Each k In open.Keys
                done.Add(New RangeArea(open(k)(0), k.Item1, open(k)(1), k.Item2))
            Next
            Return done.OrderBy(Function(a) a.Row1).ThenBy(Function(a) a.Col1).ToList()
        End Function

        ' ---- Copy / Cut / PasteSpecial -------------------------------------------------------

        ''' <summary>Into the copy buffer, or straight to Destination (everything, formulas adjusted).</summary>
        Public Function Copy(Optional Destination As Object = Nothing) As Object
            If IsMissingArg(Destination) Then
                Application.CopySource = Me
                Application.CopyIsCut = False
                Application.CutCopyMode = XlCutCopyMode.xlCopy
            Else
                DirectCast(Destination, Range).PasteFrom(Me, XlPasteType.xlPasteAll, XlPasteSpecialOperation.xlPasteSpecialOperationNone, False, False)
            End If
            Return True
        End Function

        ''' <summary>Into the copy buffer, or moved to Destination at once, with the references to it following, as Excel.</summary>
        Public Function Cut(Optional Destination As Object = Nothing) As Object
            If IsMissingArg(Destination) Then
                Application.CopySource = Me
                Application.CopyIsCut = True
                Application.CutCopyMode = XlCutCopyMode.xlCut
            Else
                MoveTo(DirectCast(Destination, Range))
            End If
            Return True
        End Function

        Public Function PasteSpecial(Optional Paste As Object = Nothing, Optional Operation As Object = Nothing, Optional SkipBlanks As Object = Nothing,
                                     Optional Transpose As Object = Nothing) As Object
            Dim src = Application.CopySource
            ' A source put in the buffer by Cut is pasted here like a copy: CopyIsCut is not read
            ' and the source cells stay. Excel does not allow PasteSpecial after Cut.
            If src Is Nothing Then Throw New COMException("PasteSpecial method of Range class failed", -2146827284)
            PasteFrom(src, If(IsMissingArg(Paste), XlPasteType.xlPasteAll, CInt(Paste)),
                      If(IsMissingArg(Operation), XlPasteSpecialOperation.xlPasteSpecialOperationNone, CInt(Operation)),
                      Not IsMissingArg(SkipBlanks) AndAlso CBool(SkipBlanks), Not IsMissingArg(Transpose) AndAlso CBool(Transpose))
            Return True
        End Function

        ''' <summary>A copy of an area's cells: formulas ("=…" or Nothing), values, and styles kept on a scratch sheet.</summary>
        Private Class Snapshot
            Public Row As Integer, Col As Integer, Rows As Integer, Cols As Integer
            Public Formulas As String(,), Values As XLCellValue(,)
            Public Styles As IXLWorksheet
        End Class

        ''' <summary>The area, cut down for whole rows / columns to the cells either sheet uses.</summary>
        Private Shared Function Extent(a As RangeArea, ParamArray sheets As Worksheet()) As RangeArea
            Dim r2 = a.Row2, c2 = a.Col2
            If a.IsWholeColumns Then r2 = Math.Max(a.Row1, sheets.Max(Function(s) s.UsedRange.First.Row2))
            If a.IsWholeRows Then c2 = Math.Max(a.Col1, sheets.Max(Function(s) s.UsedRange.First.Col2))
            Return New RangeArea(a.Row1, a.Col1, Math.Min(r2, a.Row2), Math.Min(c2, a.Col2))
        End Function

        Private Function TakeSnapshot(a As RangeArea, withStyles As Boolean) As Snapshot
            Dim s As New Snapshot With {.Row = a.Row1, .Col = a.Col1, .Rows = a.Rows, .Cols = a.Cols}
            ReDim s.Formulas(a.Rows - 1, a.Cols - 1)
            ReDim s.Values(a.Rows - 1, a.Cols - 1)
            If withStyles Then s.Styles = New XLWorkbook().AddWorksheet("Scratch")
            For i = 0 To a.Rows - 1
                For j = 0 To a.Cols - 1
                    Dim cell = XLCell(a.Row1 + i, a.Col1 + j)
                    If cell.HasFormula Then s.Formulas(i, j) = "=" & cell.FormulaA1
                    Try
                        s.Values(i, j) = cell.Value
                    Catch ex As Exception
                        s.Values(i, j) = XLError.NameNotRecognized
                    End Try
                    If withStyles Then s.Styles.Cell(i + 1, j + 1).Style = cell.Style
                Next
            Next
            Return s
        End Function

        ''' <summary>Writes a formula ("=…") or a value into a cell.</summary>
        Private Sub PutContent(r As Integer, c As Integer, content As Object)
            Dim cell = XLCell(r, c)
            If TypeOf content Is String Then
                cell.FormulaA1 = CStr(content).Substring(1)
                Return
            End If
            If cell.HasFormula Then cell.FormulaA1 = ""
            cell.Value = DirectCast(content, XLCellValue)
        End Sub

        ''' <summary>
        ''' PasteSpecial from src: values, formulas (relative references moved along), formats or all;
        ''' an operation combines with what the target holds; tiled when the target is a multiple of the source.
        ''' </summary>
        Friend Sub PasteFrom(src As Range, paste As Integer, op As Integer, skipBlanks As Boolean, transpose As Boolean)
            Dim s = Extent(src.First, src.Worksheet, _ws)
            Dim t = First
            Dim sr = If(transpose, s.Cols, s.Rows), sc = If(transpose, s.Rows, s.Cols)
            Dim tilesR = 1, tilesC = 1
            If t.Rows Mod sr = 0 AndAlso t.Cols Mod sc = 0 Then tilesR = t.Rows \ sr : tilesC = t.Cols \ sc
            If s.Rows < src.First.Rows Then tilesR = 1
            If s.Cols < src.First.Cols Then tilesC = 1
            Dim formats = paste = XlPasteType.xlPasteAll OrElse paste = XlPasteType.xlPasteFormats OrElse paste = XlPasteType.xlPasteAllExceptBorders
            ' Only xlPasteFormats leaves the contents out here. Every other type pastes formulas
            ' or values, and only xlPasteAll, xlPasteFormats and xlPasteAllExceptBorders also
            ' bring the styles. In Excel, xlPasteColumnWidths, xlPasteComments and
            ' xlPasteValidation paste only widths, comments or validation.
            ' xlPasteValuesAndNumberFormats and xlPasteFormulasAndNumberFormats also bring number
            ' formats there, and xlPasteAllExceptBorders leaves the borders out.
            Dim contents = paste <> XlPasteType.xlPasteFormats
            Dim snap = src.TakeSnapshot(s, formats)
            For ti = 0 To tilesR - 1
                For tj = 0 To tilesC - 1
                    For i = 0 To s.Rows - 1
                        For j = 0 To s.Cols - 1
                            Dim r = t.Row1 + ti * sr + If(transpose, j, i), c = t.Col1 + tj * sc + If(transpose, i, j)
                            Dim f = snap.Formulas(i, j), v = snap.Values(i, j)
                            If skipBlanks AndAlso f Is Nothing AndAlso v.IsBlank Then Continue For
                            If formats Then XLCell(r, c).Style = snap.Styles.Cell(i + 1, j + 1).Style
                            If Not contents Then Continue For
                            Dim content As Object = v
                            If f IsNot Nothing AndAlso paste <> XlPasteType.xlPasteValues Then content = If(transpose, FormulaText.TransposeShift(f, s.Row1 + i, s.Col1 + j, r, c), FormulaText.Shift(f, r - s.Row1 - i, c - s.Col1 - j))
                            If op <> XlPasteSpecialOperation.xlPasteSpecialOperationNone Then content = Combine(r, c, op, content)
                            If content IsNot Nothing Then PutContent(r, c, content)
                        Next
                    Next
                Next
            Next
            ' A pivot table pasted over as a whole is gone, its cells kept, as in Excel.
            If contents Then _ws.PivotList.RemoveAll(Function(p) p.Area2.HasValue AndAlso t.Contains(p.Area2.Value.Row1, p.Area2.Value.Col1) AndAlso t.Contains(p.Area2.Value.Row2, p.Area2.Value.Col2))
        End Sub

        ''' <summary>
        ''' A paste operation: the target's formula becomes =(formula)*operand, a number (or blank, as 0)
        ''' the result; text and other values stay (Nothing: leave the cell).
        ''' </summary>
        Private Function Combine(r As Integer, c As Integer, op As Integer, operand As Object) As Object
            Dim sym = Choose(op - 1, "+", "-", "*", "/").ToString()
            Dim opText As String
            If TypeOf operand Is String Then
                opText = "(" & CStr(operand).Substring(1) & ")"
            ElseIf DirectCast(operand, XLCellValue).IsBlank Then
                opText = "0"
            ElseIf DirectCast(operand, XLCellValue).IsNumber Then
                opText = DirectCast(operand, XLCellValue).GetNumber().ToString("R", Globalization.CultureInfo.InvariantCulture)
            Else
                Return operand
            End If
            Dim cell = XLCell(r, c)
            If cell.HasFormula Then Return "=(" & cell.FormulaA1 & ")" & sym & opText
            Dim tv = cell.Value
            If Not (tv.IsBlank OrElse tv.IsNumber) Then Return Nothing
            Dim x = If(tv.IsBlank, 0, tv.GetNumber())
            If TypeOf operand Is String Then Return "=" & x.ToString("R", Globalization.CultureInfo.InvariantCulture) & sym & opText
            Dim y = DirectCast(operand, XLCellValue).GetNumber()
            Select Case op
                Case XlPasteSpecialOperation.xlPasteSpecialOperationAdd : Return CType(x + y, XLCellValue)
                Case XlPasteSpecialOperation.xlPasteSpecialOperationSubtract : Return CType(x - y, XLCellValue)
                Case XlPasteSpecialOperation.xlPasteSpecialOperationMultiply : Return CType(x * y, XLCellValue)
            End Select
            If y = 0 Then Return CType(XLError.DivisionByZero, XLCellValue)
            Return CType(x / y, XLCellValue)
        End Function

        ''' <summary>
        ''' Cut to dest: the block's cells move with their formats; references into the block, in it and
        ''' across the workbook, follow it; references out of it keep pointing where they did.
        ''' </summary>
        Private Sub MoveTo(dest As Range)
            Dim s = Extent(First, _ws, dest.Worksheet)
            Dim toWs = dest.Worksheet
            Dim dr = dest.Row - s.Row1, dc = dest.Column - s.Col1
            Dim follow = Function(home As Worksheet, newHome As Worksheet) New Func(Of CellRef, String)(Function(x) FollowRef(x, home, newHome, s, dr, dc, toWs))
            ' formulas elsewhere in the workbook that point into the block
            For Each sh In _ws.Parent.SheetList
                For Each cell In sh.XL.CellsUsed(XLCellsUsedOptions.Contents).Where(Function(x) x.HasFormula).ToList()
                    If sh Is _ws AndAlso s.Contains(cell.Address.RowNumber, cell.Address.ColumnNumber) Then Continue For
                    Dim f = "=" & cell.FormulaA1
                    Dim g = FormulaText.MapRefs(f, False, 1, 1, follow(sh, sh))
                    If g <> f Then cell.FormulaA1 = g.Substring(1)
                Next
            Next
            Dim snap = TakeSnapshot(s, True)
            _ws.XL.Range(s.Row1, s.Col1, s.Row2, s.Col2).Clear()
            For i = 0 To s.Rows - 1
                For j = 0 To s.Cols - 1
                    Dim r = s.Row1 + dr + i, c = s.Col1 + dc + j
                    Dim cell = toWs.XL.Cell(r, c)
                    cell.Style = snap.Styles.Cell(i + 1, j + 1).Style
                    Dim f = snap.Formulas(i, j)
                    If f IsNot Nothing Then
                        cell.FormulaA1 = FormulaText.MapRefs(f, False, 1, 1, follow(_ws, toWs)).Substring(1)
                    Else
                        If cell.HasFormula Then cell.FormulaA1 = ""
                        cell.Value = snap.Values(i, j)
                    End If
                Next
            Next
            If Application.CopySource IsNot Nothing AndAlso Application.CopySource.Worksheet Is _ws Then Application.CutCopyMode = False
        End Sub

        ''' <summary>A reference of a formula on home (to stand on newHome) after the block s moved by (dr, dc) to toWs; Nothing: unchanged.</summary>
        Private Function FollowRef(x As CellRef, home As Worksheet, newHome As Worksheet, s As RangeArea, dr As Integer, dc As Integer, toWs As Worksheet) As String
            Dim target = FormulaText.RefSheet(x, home)
            If target Is Nothing Then Return Nothing
            Dim moved = target Is _ws AndAlso x.Kind = 0 AndAlso s.Contains(x.R1, x.C1) AndAlso s.Contains(x.R2, x.C2)
            If moved Then
                x.R1 += dr : x.R2 += dr : x.C1 += dc : x.C2 += dc
                target = toWs
            End If
            If Not moved AndAlso (x.Sheet <> "" OrElse target Is newHome) Then Return Nothing
            If x.Sheet <> "" OrElse target IsNot newHome Then
                x.Sheet = target.Name
                x.BookPath = ""
                x.Book = If(target.Parent Is newHome.Parent, "", target.Parent.Name)
            End If
            Return FormulaText.WriteA1(x)
        End Function

        ' ---- Sort ----------------------------------------------------------------------------

        ''' <summary>
        ''' Sorts the rows (or, with Orientation xlSortRows, the columns) by up to three keys; a header
        ''' (xlYes, or guessed: text above a number in the key) stays in place. Blanks go last, as Excel.
        ''' </summary>
        Public Function Sort(Optional Key1 As Object = Nothing, Optional Order1 As Object = Nothing, Optional Key2 As Object = Nothing,
                             Optional Type As Object = Nothing, Optional Order2 As Object = Nothing, Optional Key3 As Object = Nothing,
                             Optional Order3 As Object = Nothing, Optional Header As Object = Nothing, Optional OrderCustom As Object = Nothing,
                             Optional MatchCase As Object = Nothing, Optional Orientation As Object = Nothing, Optional SortMethod As Object = Nothing,
                             Optional DataOption1 As Object = Nothing, Optional DataOption2 As Object = Nothing, Optional DataOption3 As Object = Nothing) As Object
            ' Type, OrderCustom, SortMethod and DataOption1 to DataOption3 are ignored here. In
            ' Excel, OrderCustom sorts by a custom list and xlSortTextAsNumbers compares numeric
            ' text as numbers.
            Dim a = Extent(First, _ws)
            Dim byCols = Not IsMissingArg(Orientation) AndAlso CInt(Orientation) = XlSortOrientation.xlSortRows
            Dim keys As New List(Of Tuple(Of Integer, Boolean))
            For Each k In {Tuple.Create(Key1, Order1), Tuple.Create(Key2, Order2), Tuple.Create(Key3, Order3)}
                If IsMissingArg(k.Item1) Then Continue For
                Dim kr = If(TypeOf k.Item1 Is Range, DirectCast(k.Item1, Range), _ws.Range(k.Item1))
                keys.Add(Tuple.Create(If(byCols, kr.Row - a.Row1, kr.Column - a.Col1),
                                      Not IsMissingArg(k.Item2) AndAlso CInt(k.Item2) = XlSortOrder.xlDescending))
            Next
            If keys.Count = 0 Then Throw New COMException("The sort reference is not valid.", -2146827284)
            Dim n = If(byCols, a.Cols, a.Rows)
            Dim cellAt = Function(line As Integer, pos As Integer) If(byCols, XLCell(a.Row1 + pos, a.Col1 + line), XLCell(a.Row1 + line, a.Col1 + pos))
            Dim skip = 0
            Dim hdr = If(IsMissingArg(Header), XlYesNoGuess.xlNo, CInt(Header))
            If hdr = XlYesNoGuess.xlGuess AndAlso n > 1 Then
                Dim top = SafeValue(cellAt(0, keys(0).Item1)), nxt = SafeValue(cellAt(1, keys(0).Item1))
                If top.IsText AndAlso Not nxt.IsText AndAlso Not nxt.IsBlank Then skip = 1
            End If
            If hdr = XlYesNoGuess.xlYes Then skip = 1
            Dim caseSensitive = Not IsMissingArg(MatchCase) AndAlso CBool(MatchCase)
            Dim order = Enumerable.Range(skip, n - skip).ToList()
            Dim cmp = Function(x As Integer, y As Integer) As Integer
                          For Each k In keys
                              Dim d = CompareForSort(SafeValue(cellAt(x, k.Item1)), SafeValue(cellAt(y, k.Item1)), k.Item2, caseSensitive)
                              If d <> 0 Then Return d
                          Next
                          Return x.CompareTo(y)
                      End Function
            order.Sort(Function(x, y) cmp(x, y))
            Dim snap = TakeSnapshot(a, True)
            For k = skip To n - 1
                Dim old = order(k - skip)
                If old = k Then Continue For
                For p = 0 To If(byCols, a.Rows, a.Cols) - 1
                    Dim i = If(byCols, p, old), j = If(byCols, old, p)
                    Dim r = a.Row1 + If(byCols, p, k), c = a.Col1 + If(byCols, k, p)
                    XLCell(r, c).Style = snap.Styles.Cell(i + 1, j + 1).Style
                    Dim f = snap.Formulas(i, j)
                    PutContent(r, c, If(f Is Nothing, CObj(snap.Values(i, j)), FormulaText.Shift(f, r - a.Row1 - i, c - a.Col1 - j)))
                Next
            Next
            Return True
        End Function

        Private Shared Function SafeValue(cell As IXLCell) As XLCellValue
            Try
                Return cell.Value
            Catch ex As Exception
                Return XLError.NameNotRecognized
            End Try
        End Function

        ''' <summary>Excel's order: numbers, text, logicals, errors; blanks last either way.</summary>
        Private Shared Function CompareForSort(x As XLCellValue, y As XLCellValue, descending As Boolean, caseSensitive As Boolean) As Integer
            If x.IsBlank OrElse y.IsBlank Then Return If(x.IsBlank, 1, 0) - If(y.IsBlank, 1, 0)
            Dim rank = Function(v As XLCellValue) If(v.IsText, 1, If(v.IsBoolean, 2, If(v.IsError, 3, 0)))
            Dim d = rank(x).CompareTo(rank(y))
            If d = 0 Then
                Select Case rank(x)
                    Case 0 : d = x.GetUnifiedNumber().CompareTo(y.GetUnifiedNumber())
                    Case 1 : d = String.Compare(x.GetText(), y.GetText(), If(caseSensitive, StringComparison.CurrentCulture, StringComparison.CurrentCultureIgnoreCase))
                    Case 2 : d = x.GetBoolean().CompareTo(y.GetBoolean())
                End Select
            End If
            Return If(descending, -d, d)
        End Function

        ' ---- AutoFilter ----------------------------------------------------------------------

        ''' <summary>
        ''' Filters the range's rows by the Field-th column (criteria "x", "=x", "&lt;&gt;x", "&gt;x", …),
        ''' hiding those that don't match; without Field it switches the sheet's AutoFilter off or on.
        ''' </summary>
        Public Function AutoFilter(Optional Field As Object = Nothing, Optional Criteria1 As Object = Nothing, Optional [Operator] As Object = Nothing,
                                   Optional Criteria2 As Object = Nothing, Optional VisibleDropDown As Object = Nothing) As Object
            Dim a = First
            Dim af = _ws.XL.AutoFilter
            ' VisibleDropDown is ignored here, so the filter arrow is never hidden, as Excel does
            ' when it is False.
            If IsMissingArg(Field) AndAlso af.IsEnabled Then
                af.Clear()
                Return True
            End If
            Dim rng = _ws.XL.Range(a.Row1, a.Col1, a.Row2, a.Col2)
            If Not af.IsEnabled OrElse Not af.Range.RangeAddress.Equals(rng.RangeAddress) Then af = rng.SetAutoFilter()
            If IsMissingArg(Field) Then Return True
            Dim col = af.Column(CInt(Field))
            col.Clear(False)
            ' Any Operator other than xlOr is taken here as And between two plain criteria, and
            ' Criteria1 must convert to one string. Excel also applies xlTop10Items,
            ' xlBottom10Items, the percent variants, xlFilterValues with an array of values, and
            ' the colour and icon operators.
            Dim isOr = Not IsMissingArg([Operator]) AndAlso CInt([Operator]) = XlAutoFilterOperator.xlOr
            Dim connector = AddCriterion(col, Criteria1)
            If Not IsMissingArg(Criteria2) AndAlso connector IsNot Nothing Then
                AddCriterion(If(isOr, connector.Or, connector.And), Criteria2)
            End If
            af.Reapply()
            Return True
        End Function

        ''' <summary>One criterion ("=x", "&lt;&gt;x", "&gt;=x", "&lt;x"…; plain text means equal) on a filter column.</summary>
        Private Shared Function AddCriterion(col As IXLFilterColumn, criteria As Object) As IXLFilterConnector
            If IsMissingArg(criteria) Then Return Nothing
            Dim text = CStr(criteria)
            Dim m = Regex.Match(text, "^(<>|>=|<=|=|>|<)?(.*)$", RegexOptions.Singleline)
            Dim op = m.Groups(1).Value, rest = m.Groups(2).Value
            Dim d As Double
            Dim v As XLCellValue = If(Double.TryParse(rest, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d), CType(d, XLCellValue), CType(rest, XLCellValue))
            Select Case op
                Case "<>" : Return col.NotEqualTo(v, False)
                Case ">=" : Return col.EqualOrGreaterThan(v, False)
                Case "<=" : Return col.EqualOrLessThan(v, False)
                Case ">" : Return col.GreaterThan(v, False)
                Case "<" : Return col.LessThan(v, False)
            End Select
            Return col.EqualTo(v, False)
        End Function

        ' ---- tracer arrows -------------------------------------------------------------------

        ''' <summary>Draws the arrows to each cell's direct dependents: one per dependent on this sheet, one for those elsewhere.</summary>
        Public Function ShowDependents(Optional Remove As Object = Nothing) As Object
            ' Remove is ignored here, so each call adds arrows for every cell of the range. In
            ' Excel, Remove set to True takes the dependents' arrows away.
            Dim links = FormulaText.FormulaLinks(Application)
            For Each p In CellPoints().ToList()
                Dim deps = links.Where(Function(l) l.Item2.Any(Function(t) t.Worksheet Is _ws AndAlso t.AreaList.Any(Function(x) x.Contains(p.Row, p.Col)))).Select(Function(l) l.Item1).ToList()
                Dim arrows = deps.Where(Function(d) d.Worksheet Is _ws).OrderBy(Function(d) d.Row).ThenBy(Function(d) d.Column).Select(Function(d) New List(Of Range) From {d}).ToList()
                Dim away = deps.Where(Function(d) d.Worksheet IsNot _ws).ToList()
                If away.Count > 0 Then arrows.Add(away)
                _ws.Arrows((p.Row, p.Col, False)) = arrows
            Next
            Return True
        End Function

        ''' <summary>Selects and returns the cell at the end of an arrow's link; past the last arrow or link, the cell itself.</summary>
        Public Function NavigateArrow(Optional TowardPrecedent As Object = Nothing, Optional ArrowNumber As Object = Nothing, Optional LinkNumber As Object = Nothing) As Range
            Dim arrows As List(Of List(Of Range)) = Nothing
            Dim towards = Not IsMissingArg(TowardPrecedent) AndAlso CBool(TowardPrecedent)
            If Not _ws.Arrows.TryGetValue((Row, Column, towards), arrows) Then Throw New COMException("NavigateArrow method of Range class failed", -2146827284)
            Dim n = If(IsMissingArg(ArrowNumber), 1, CInt(ArrowNumber)), k = If(IsMissingArg(LinkNumber), 1, CInt(LinkNumber))
            Dim target = New Range(_ws, Row, Column, Row, Column)
            If n >= 1 AndAlso n <= arrows.Count AndAlso k >= 1 AndAlso k <= arrows(n - 1).Count Then target = arrows(n - 1)(k - 1)
            target.Select()
            Return target
        End Function
    End Class
End Namespace
