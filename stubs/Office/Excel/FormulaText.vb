' Part of the Excel stand-in: evaluation of expressions (Application/Worksheet.Evaluate) through
' ClosedXML, and the reference work on formula text: A1 <-> R1C1, ConvertFormula, the shift of
' relative references when formulas are pasted, and the references a formula makes.
Imports System.Text.RegularExpressions
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>One reference in formula text: its book/sheet prefix and its rectangle with $ flags.</summary>
    Friend Class CellRef
        Public Book As String = "", BookPath As String = "", Sheet As String = ""
        ''' <summary>0 cells, 1 whole rows, 2 whole columns.</summary>
        Public Kind As Integer
        Public R1 As Integer, C1 As Integer, R2 As Integer, C2 As Integer
        Public AbsR1 As Boolean, AbsC1 As Boolean, AbsR2 As Boolean, AbsC2 As Boolean
        Public IsPair As Boolean

        Public ReadOnly Property Area As RangeArea
            Get
                Select Case Kind
                    Case 1 : Return New RangeArea(R1, 1, R2, RangeAddress.MaxColumns)
                    Case 2 : Return New RangeArea(1, C1, RangeAddress.MaxRows, C2)
                End Select
                Return New RangeArea(R1, C1, R2, C2)
            End Get
        End Property

        ''' <summary>The prefix as it is written before a reference, with its "!" ("" for none).</summary>
        Public ReadOnly Property Prefix As String
            Get
                If Sheet = "" Then Return ""
                If Book = "" Then Return RangeAddress.QuoteSheet(Sheet) & "!"
                Dim inner = BookPath & "[" & Book & "]" & Sheet
                If BookPath = "" AndAlso Regex.IsMatch(inner, "^\[[\w.]+\][A-Za-z_][\w.]*$") Then Return inner & "!"
                Return "'" & inner.Replace("'", "''") & "'!"
            End Get
        End Property
    End Class

    Public Module FormulaText
        Private Const PrefixPattern As String = "(?<pre>(?:'(?:[^']|'')+'|(?:\[[^\]]+\])?[A-Za-z_][\w.]*)!)?"
        Private ReadOnly A1Pattern As New Regex("(?<str>""(?:[^""]|"""")*"")|(?<![\w.$\]#'!:\[])" & PrefixPattern &
            "(?:(?<c1>\$?[A-Za-z]{1,3})(?<r1>\$?\d{1,7})(?::(?<c2>\$?[A-Za-z]{1,3})(?<r2>\$?\d{1,7}))?" &
            "|(?<cc1>\$?[A-Za-z]{1,3}):(?<cc2>\$?[A-Za-z]{1,3})|(?<rr1>\$?\d{1,7}):(?<rr2>\$?\d{1,7}))(?![\w(!\[.:])")
        Private Const RPart As String = "R(?:\[-?\d+\]|\d+)?", CPart As String = "C(?:\[-?\d+\]|\d+)?"
        Private ReadOnly R1C1Pattern As New Regex("(?<str>""(?:[^""]|"""")*"")|(?<![\w.$\]#'!:\[])" & PrefixPattern &
            "(?:(?<r1>" & RPart & ")(?<c1>" & CPart & ")(?::(?<r2>" & RPart & ")(?<c2>" & CPart & "))?" &
            "|(?<rr1>" & RPart & ")(?::(?<rr2>" & RPart & "))?|(?<cc1>" & CPart & ")(?::(?<cc2>" & CPart & "))?)(?![\w(!\[.:])")
        Private ReadOnly NamePattern As New Regex("(?<str>""(?:[^""]|"""")*"")|(?<![\w.$\]#'!:\[])(?<name>[A-Za-z_\\][\w.]*)(?![\w(!\[.])")

        ''' <summary>Rewrites every reference of a formula (A1 or R1C1 text, relative to row/col) by f; Nothing keeps it.</summary>
        Friend Function MapRefs(formula As String, r1c1 As Boolean, row As Integer, col As Integer, f As Func(Of CellRef, String)) As String
            Dim rx = If(r1c1, R1C1Pattern, A1Pattern)
            Return rx.Replace(formula, Function(m)
                                           If m.Groups("str").Success Then Return m.Value
                                           Dim x = If(r1c1, ParseR1C1(m, row, col), ParseA1(m))
                                           If x Is Nothing Then Return m.Value
                                           Return If(f(x), m.Value)
                                       End Function)
        End Function

        ''' <summary>The references of an A1 formula.</summary>
        Friend Function Refs(formula As String) As List(Of CellRef)
            Dim list As New List(Of CellRef)
            MapRefs(formula, False, 1, 1, Function(x)
                                              list.Add(x)
                                              Return Nothing
                                          End Function)
            Return list
        End Function

        ''' <summary>The words of a formula that may be defined names (outside strings, not functions or references).</summary>
        Friend Function NameWords(formula As String) As List(Of String)
            Return NamePattern.Matches(formula).Cast(Of Match)().Where(Function(m) m.Groups("name").Success).Select(Function(m) m.Groups("name").Value).ToList()
        End Function

        Private Sub SetPrefix(x As CellRef, m As Match)
            Dim pre = m.Groups("pre").Value
            If pre = "" Then Return
            pre = pre.Substring(0, pre.Length - 1)
            If pre.StartsWith("'") Then pre = pre.Substring(1, pre.Length - 2).Replace("''", "'")
            Dim close = pre.LastIndexOf("]"c)
            If close >= 0 Then
                Dim open = pre.LastIndexOf("["c, close)
                x.BookPath = pre.Substring(0, open)
                x.Book = pre.Substring(open + 1, close - open - 1)
                pre = pre.Substring(close + 1)
            End If
            x.Sheet = pre
        End Sub

        Private Function ParseA1(m As Match) As CellRef
            Dim x As New CellRef
            SetPrefix(x, m)
            Dim g = Function(n As String) m.Groups(n).Value
            Dim num = Function(s As String) CInt(s.TrimStart("$"c))
            Dim colNum = Function(s As String) RangeAddress.ColumnNumber(s.TrimStart("$"c))
            If m.Groups("c1").Success Then
                x.C1 = colNum(g("c1")) : x.R1 = num(g("r1")) : x.AbsC1 = g("c1").StartsWith("$") : x.AbsR1 = g("r1").StartsWith("$")
                x.IsPair = m.Groups("c2").Success
                If x.IsPair Then
                    x.C2 = colNum(g("c2")) : x.R2 = num(g("r2")) : x.AbsC2 = g("c2").StartsWith("$") : x.AbsR2 = g("r2").StartsWith("$")
                Else
                    x.C2 = x.C1 : x.R2 = x.R1 : x.AbsC2 = x.AbsC1 : x.AbsR2 = x.AbsR1
                End If
                If x.C1 > RangeAddress.MaxColumns OrElse x.C2 > RangeAddress.MaxColumns OrElse x.R1 > RangeAddress.MaxRows OrElse x.R2 > RangeAddress.MaxRows OrElse x.R1 < 1 OrElse x.R2 < 1 Then Return Nothing
            ElseIf m.Groups("cc1").Success Then
                x.Kind = 2 : x.IsPair = True
                x.C1 = colNum(g("cc1")) : x.C2 = colNum(g("cc2")) : x.AbsC1 = g("cc1").StartsWith("$") : x.AbsC2 = g("cc2").StartsWith("$")
                If x.C1 > RangeAddress.MaxColumns OrElse x.C2 > RangeAddress.MaxColumns Then Return Nothing
            Else
                x.Kind = 1 : x.IsPair = True
                x.R1 = num(g("rr1")) : x.R2 = num(g("rr2")) : x.AbsR1 = g("rr1").StartsWith("$") : x.AbsR2 = g("rr2").StartsWith("$")
                If x.R1 < 1 OrElse x.R2 < 1 OrElse x.R1 > RangeAddress.MaxRows OrElse x.R2 > RangeAddress.MaxRows Then Return Nothing
            End If
            Return x
        End Function

        ''' <summary>R5 (absolute), R[-2] / R (relative to base); same for C.</summary>
        Private Sub ReadPart(s As String, base As Integer, ByRef n As Integer, ByRef abs As Boolean)
            Dim rest = s.Substring(1)
            abs = rest <> "" AndAlso Not rest.StartsWith("[")
            If rest = "" Then
                n = base
            ElseIf abs Then
                n = CInt(rest)
            Else
                n = base + CInt(rest.Trim("["c, "]"c))
            End If
        End Sub

        Private Function ParseR1C1(m As Match, row As Integer, col As Integer) As CellRef
            Dim x As New CellRef
            SetPrefix(x, m)
            Dim g = Function(n As String) m.Groups(n).Value
            If m.Groups("r1").Success Then
                ReadPart(g("r1"), row, x.R1, x.AbsR1) : ReadPart(g("c1"), col, x.C1, x.AbsC1)
                x.IsPair = m.Groups("r2").Success
                If x.IsPair Then
                    ReadPart(g("r2"), row, x.R2, x.AbsR2) : ReadPart(g("c2"), col, x.C2, x.AbsC2)
                Else
                    x.R2 = x.R1 : x.C2 = x.C1 : x.AbsR2 = x.AbsR1 : x.AbsC2 = x.AbsC1
                End If
            ElseIf m.Groups("rr1").Success Then
                x.Kind = 1
                ReadPart(g("rr1"), row, x.R1, x.AbsR1)
                If m.Groups("rr2").Success Then ReadPart(g("rr2"), row, x.R2, x.AbsR2) Else x.R2 = x.R1 : x.AbsR2 = x.AbsR1
            Else
                x.Kind = 2
                ReadPart(g("cc1"), col, x.C1, x.AbsC1)
                If m.Groups("cc2").Success Then ReadPart(g("cc2"), col, x.C2, x.AbsC2) Else x.C2 = x.C1 : x.AbsC2 = x.AbsC1
            End If
            Return x
        End Function

        ''' <summary>A1 formula text as ClosedXML stores it: another book's [path]name becomes its [n] in wb.ExternalBooks, wb's own is dropped.</summary>
        Friend Function ToStored(formula As String, wb As Workbook) As String
            If Not formula.Contains("[") Then Return formula
            Return MapRefs(formula, False, 1, 1, Function(x)
                                                    If x.Book = "" Then Return Nothing
                                                    Dim key = x.BookPath & x.Book
                                                    ' A reference to the workbook itself is an internal one.
                                                    If String.Equals(key, wb.Name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(key, wb.FullName, StringComparison.OrdinalIgnoreCase) Then x.Book = "" : x.BookPath = "" : Return WriteA1(x)
                                                    Dim n = wb.ExternalBooks.FindIndex(Function(b) String.Equals(b, key, StringComparison.OrdinalIgnoreCase))
                                                    If n < 0 Then wb.ExternalBooks.Add(key) : n = wb.ExternalBooks.Count - 1
                                                    x.BookPath = ""
                                                    x.Book = CStr(n + 1)
                                                    Return WriteA1(x)
                                                End Function)
        End Function

        ''' <summary>Stored formula text as Excel shows it: [n] becomes the book's [path]name again.</summary>
        Friend Function FromStored(formula As String, wb As Workbook) As String
            If Not formula.Contains("[") Then Return formula
            Return MapRefs(formula, False, 1, 1, Function(x)
                                                    Dim n As Integer
                                                    If Not Integer.TryParse(x.Book, n) OrElse n < 1 OrElse n > wb.ExternalBooks.Count Then Return Nothing
                                                    Dim key = wb.ExternalBooks(n - 1)
                                                    x.Book = IO.Path.GetFileName(key)
                                                    x.BookPath = key.Substring(0, key.Length - x.Book.Length)
                                                    Return WriteA1(x)
                                                End Function)
        End Function

        Friend Function WriteA1(x As CellRef) As String
            Dim d = Function(a As Boolean) If(a, "$", "")
            Dim cell = Function(r As Integer, ar As Boolean, c As Integer, ac As Boolean) d(ac) & RangeAddress.ColumnLetter(c) & d(ar) & r
            Select Case x.Kind
                Case 1 : Return x.Prefix & d(x.AbsR1) & x.R1 & ":" & d(x.AbsR2) & x.R2
                Case 2 : Return x.Prefix & d(x.AbsC1) & RangeAddress.ColumnLetter(x.C1) & ":" & d(x.AbsC2) & RangeAddress.ColumnLetter(x.C2)
            End Select
            Dim text = x.Prefix & cell(x.R1, x.AbsR1, x.C1, x.AbsC1)
            If x.IsPair Then text &= ":" & cell(x.R2, x.AbsR2, x.C2, x.AbsC2)
            Return text
        End Function

        Friend Function WriteR1C1(x As CellRef, row As Integer, col As Integer) As String
            Dim part = Function(letter As String, n As Integer, abs As Boolean, base As Integer) As String
                           If abs Then Return letter & n
                           If n = base Then Return letter
                           Return letter & "[" & (n - base) & "]"
                       End Function
            Select Case x.Kind
                Case 1
                    Dim a = part("R", x.R1, x.AbsR1, row), b = part("R", x.R2, x.AbsR2, row)
                    Return x.Prefix & If(a = b, a, a & ":" & b)
                Case 2
                    Dim a = part("C", x.C1, x.AbsC1, col), b = part("C", x.C2, x.AbsC2, col)
                    Return x.Prefix & If(a = b, a, a & ":" & b)
            End Select
            Dim text = x.Prefix & part("R", x.R1, x.AbsR1, row) & part("C", x.C1, x.AbsC1, col)
            If x.IsPair Then text &= ":" & part("R", x.R2, x.AbsR2, row) & part("C", x.C2, x.AbsC2, col)
            Return text
        End Function

        ''' <summary>Application.ConvertFormula: style A1/R1C1, optionally making references absolute/relative (XlReferenceType 1-4).</summary>
        Public Function ConvertFormula(formula As String, fromStyle As XlReferenceStyle, toStyle As Object, toAbsolute As Object, relativeTo As Range) As String
            Dim row = If(relativeTo Is Nothing, 1, relativeTo.Row), col = If(relativeTo Is Nothing, 1, relativeTo.Column)
            Dim target = If(IsMissingArg(toStyle), fromStyle, CType(CInt(toStyle), XlReferenceStyle))
            Return MapRefs(formula, fromStyle = XlReferenceStyle.xlR1C1, row, col,
                           Function(x)
                               If Not IsMissingArg(toAbsolute) Then
                                   Dim t = CInt(toAbsolute)
                                   x.AbsR1 = (t = 1 OrElse t = 2) : x.AbsR2 = x.AbsR1
                                   x.AbsC1 = (t = 1 OrElse t = 3) : x.AbsC2 = x.AbsC1
                               End If
                               Return If(target = XlReferenceStyle.xlR1C1, WriteR1C1(x, row, col), WriteA1(x))
                           End Function)
        End Function

        ''' <summary>A formula copied by (dr, dc): its relative references move along; off the sheet they become #REF!.</summary>
        Friend Function Shift(formula As String, dr As Integer, dc As Integer) As String
            If (dr = 0 AndAlso dc = 0) OrElse Not formula.StartsWith("=") Then Return formula
            Return MapRefs(formula, False, 1, 1, Function(x) ShiftRef(x, dr, dc))
        End Function

        ''' <summary>One reference of a formula moved by (dr, dc): its relative parts move along.</summary>
        Private Function ShiftRef(x As CellRef, dr As Integer, dc As Integer) As String
            If x.Kind <> 2 Then
                If Not x.AbsR1 Then x.R1 += dr
                If Not x.AbsR2 Then x.R2 += dr
            End If
            If x.Kind <> 1 Then
                If Not x.AbsC1 Then x.C1 += dc
                If Not x.AbsC2 Then x.C2 += dc
            End If
            If (x.Kind <> 2 AndAlso (Math.Min(x.R1, x.R2) < 1 OrElse Math.Max(x.R1, x.R2) > RangeAddress.MaxRows)) OrElse
               (x.Kind <> 1 AndAlso (Math.Min(x.C1, x.C2) < 1 OrElse Math.Max(x.C1, x.C2) > RangeAddress.MaxColumns)) Then
                Return x.Prefix & "#REF!"
            End If
            Return WriteA1(x)
        End Function

        ''' <summary>
        ''' A formula carried from cell (rs, cs) to (rt, ct) by a transposing paste: a wholly relative
        ''' cell reference points to the transposed cell (its row and column offsets swap), as in
        ''' Excel; other references move as in Shift.
        ''' </summary>
        Friend Function TransposeShift(formula As String, rs As Integer, cs As Integer, rt As Integer, ct As Integer) As String
            If Not formula.StartsWith("=") Then Return formula
            Return MapRefs(formula, False, 1, 1,
                           Function(x)
                               If x.Kind <> 0 OrElse x.AbsR1 OrElse x.AbsR2 OrElse x.AbsC1 OrElse x.AbsC2 Then Return ShiftRef(x, rt - rs, ct - cs)
                               Dim r1 = x.R1, r2 = x.R2
                               x.R1 = rt + x.C1 - cs : x.R2 = rt + x.C2 - cs
                               x.C1 = ct + r1 - rs : x.C2 = ct + r2 - rs
                               Return ShiftRef(x, 0, 0)
                           End Function)
        End Function

        ''' <summary>The sheet a reference points to, seen from a formula on home (Nothing: a book or sheet not open).</summary>
        Friend Function RefSheet(x As CellRef, home As Worksheet) As Worksheet
            If x.Sheet = "" Then Return home
            Dim book = If(x.Book = "", home.Parent, home.Application.Workbooks.Find(x.Book))
            Return book?.FindSheet(x.Sheet)
        End Function

        ''' <summary>Every formula cell of the open workbooks with the ranges its references and names point to.</summary>
        Friend Function FormulaLinks(app As Application) As List(Of Tuple(Of Range, List(Of Range)))
            Dim list As New List(Of Tuple(Of Range, List(Of Range)))
            For Each wb As Workbook In app.Workbooks
                For Each sh In wb.SheetList
                    For Each cell In sh.XL.CellsUsed(XLCellsUsedOptions.Contents).Where(Function(x) x.HasFormula)
                        Dim f = "=" & cell.FormulaA1
                        Dim targets As New List(Of Range)
                        For Each x In Refs(f)
                            Dim target = RefSheet(x, sh)
                            If target IsNot Nothing Then targets.Add(New Range(target, New List(Of RangeArea) From {x.Area}))
                        Next
                        For Each word In NameWords(f)
                            Dim nm = wb.Names.Find(word, sh)
                            If nm Is Nothing Then Continue For
                            Try
                                targets.Add(nm.RefersToRange)
                            Catch ex As Exception
                            End Try
                        Next
                        Dim r = cell.Address.RowNumber, c = cell.Address.ColumnNumber
                        list.Add(Tuple.Create(New Range(sh, r, c, r, c), targets))
                    Next
                Next
            Next
            Return list
        End Function

        ''' <summary>True for an optional argument left out (Nothing, Type.Missing).</summary>
        Friend Function IsMissingArg(v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is System.Reflection.Missing
        End Function

        ' ---- evaluation ----------------------------------------------------------------------

        ''' <summary>A reference gives a Range, anything else its value, as Excel's Evaluate does.</summary>
        Public Function Evaluate(ws As Worksheet, expr As String) As Object
            Dim text = expr.Trim()
            If text.StartsWith("=") Then text = text.Substring(1).Trim()
            Dim r = ReferenceOf(ws, text)
            If r IsNot Nothing Then Return r
            Dim nm = ws.Parent.Names.Find(text, ws)
            If nm IsNot Nothing Then Return Evaluate(ws, CStr(nm.RefersTo))
            Try
                ' An expression that ClosedXML's engine throws on, including a call to any Excel
                ' function that ClosedXML does not implement, gives #NAME? here, whereas Excel's
                ' Evaluate would compute that function's value.
                Return Range.ToObject(WithResolvedCells(ws.Parent, Function() ws.XL.Evaluate(Resolve(ws, text))), True)
            Catch ex As Exception
                Return Range.ErrorCode(XLError.NameNotRecognized)
            End Try
        End Function

        Private ReadOnly CallPattern As New Regex("^(?<fn>INDIRECT|INDEX)\s*\((?<args>.*)\)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        ''' <summary>The Range an expression refers to: an address, a name, INDIRECT(text) or INDEX(ref, row, col); else Nothing.</summary>
        Private Function ReferenceOf(ws As Worksheet, text As String) As Range
            Try
                Dim r = ws.Application.ResolveReference(text, ws)
                If r IsNot Nothing Then Return r
            Catch ex As Exception
                Return Nothing
            End Try
            Dim m = CallPattern.Match(text)
            If Not m.Success Then Return Nothing
            Dim args = SplitArgs(m.Groups("args").Value)
            If args Is Nothing Then Return Nothing
            If m.Groups("fn").Value.ToUpperInvariant() = "INDIRECT" Then
                Dim target = TryCast(Evaluate(ws, args(0)), String)
                If target Is Nothing Then Return Nothing
                Try
                    Return ws.Application.ResolveReference(target, ws)
                Catch ex As Exception
                    Return Nothing
                End Try
            End If
            Dim area = ReferenceOf(ws, args(0))
            If area Is Nothing OrElse args.Count < 2 Then Return Nothing
            Dim i = CInt(Evaluate(ws, args(1))), j = If(args.Count > 2, CInt(Evaluate(ws, args(2))), 1)
            If area.First.Rows = 1 AndAlso args.Count = 2 Then j = i : i = 1
            Dim a = area.First
            If i < 0 OrElse j < 0 OrElse i > a.Rows OrElse j > a.Cols Then Return Nothing
            Return New Range(area.Worksheet, If(i = 0, a.Row1, a.Row1 + i - 1), If(j = 0, a.Col1, a.Col1 + j - 1),
                             If(i = 0, a.Row2, a.Row1 + i - 1), If(j = 0, a.Col2, a.Col1 + j - 1))
        End Function

        ''' <summary>The top-level arguments of a call's argument text (Nothing when the parentheses don't close there).</summary>
        Private Function SplitArgs(text As String) As List(Of String)
            Dim list As New List(Of String)
            Dim depth = 0, start = 0, inStr = False
            For i = 0 To text.Length - 1
                Dim ch = text(i)
                If ch = """"c Then inStr = Not inStr
                If inStr Then Continue For
                If ch = "("c Then depth += 1
                If ch = ")"c Then depth -= 1
                If depth < 0 Then Return Nothing
                If ch = ","c AndAlso depth = 0 Then list.Add(text.Substring(start, i - start).Trim()) : start = i + 1
            Next
            list.Add(text.Substring(start).Trim())
            Return list
        End Function

        ''' <summary>
        ''' Replaces what ClosedXML can't evaluate: CELL("address" or "filename", ref) by its text,
        ''' INDIRECT(text) by the reference, GETPIVOTDATA by the pivot table's value (#REF! when it
        ''' shows none), a reference to another open book by its values.
        ''' </summary>
        Private Function Resolve(ws As Worksheet, text As String) As String
            For Each fn In {"CELL", "INDIRECT", "GETPIVOTDATA"}
                Dim pos = 0
                Do
                    Dim m = Regex.Match(text.Substring(pos), "(?<![\w.])" & fn & "\s*\(", RegexOptions.IgnoreCase)
                    If Not m.Success Then Exit Do
                    Dim start = pos + m.Index, open = start + m.Length - 1
                    Dim close = ClosingParen(text, open)
                    If close < 0 Then Exit Do
                    Dim args = SplitArgs(text.Substring(open + 1, close - open - 1))
                    Dim repl As String = Nothing
                    If fn = "CELL" AndAlso args.Count = 2 Then
                        Dim info = TryCast(Evaluate(ws, args(0)), String)
                        Dim r = ReferenceOf(ws, args(1))
                        If r IsNot Nothing AndAlso String.Equals(info, "address", StringComparison.OrdinalIgnoreCase) Then repl = """" & CellAddress(ws, r) & """"
                        If r IsNot Nothing AndAlso String.Equals(info, "filename", StringComparison.OrdinalIgnoreCase) Then repl = """" & FileName(r).Replace("""", """""") & """"
                    ElseIf fn = "INDIRECT" Then
                        Dim r = ReferenceOf(ws, text.Substring(start, close - start + 1))
                        If r IsNot Nothing Then repl = If(r.Worksheet Is ws, "", r.Worksheet.XLQuotedName & "!") & r.Address()
                    ElseIf fn = "GETPIVOTDATA" Then
                        Dim v = PivotData(ws, args)
                        repl = If(TypeOf v Is Double, CDbl(v).ToString("R", Globalization.CultureInfo.InvariantCulture), "#REF!")
                    End If
                    If repl Is Nothing Then
                        pos = close + 1
                    Else
                        text = text.Substring(0, start) & repl & text.Substring(close + 1)
                        pos = start + repl.Length
                    End If
                Loop
            Next
            Return MapRefs(text, False, 1, 1, Function(x) If(x.Book = "" OrElse x.Kind <> 0, Nothing, Values(RefSheet(x, ws), x.Area)))
        End Function

        ''' <summary>A rectangle of another book's values as formula text: one value or an array constant (Nothing for a book not open).</summary>
        Private Function Values(sh As Worksheet, a As RangeArea) As String
            If sh Is Nothing Then Return Nothing
            Dim one = Function(v As XLCellValue) As String
                          Select Case v.Type
                              Case XLDataType.Blank : Return "0"
                              Case XLDataType.Boolean : Return If(v.GetBoolean(), "TRUE", "FALSE")
                              Case XLDataType.Text : Return """" & v.GetText().Replace("""", """""") & """"
                              Case XLDataType.Error : Return v.ToString()
                          End Select
                          Return v.GetUnifiedNumber().ToString("R", Globalization.CultureInfo.InvariantCulture)
                      End Function
            Dim rows = Enumerable.Range(a.Row1, a.Rows).Select(Function(r) String.Join(",", Enumerable.Range(a.Col1, a.Cols).Select(Function(c) one(CellValue(sh, sh.XL.Cell(r, c))))))
            If a.Rows = 1 AndAlso a.Cols = 1 Then Return rows.First()
            Return "{" & String.Join(";", rows) & "}"
        End Function

        Private ReadOnly ResolvePattern As New Regex("(?<![\w.])(?:INDIRECT|CELL|GETPIVOTDATA)\s*\(|\[\d+\]", RegexOptions.IgnoreCase)
        Private ReadOnly Resolving As New HashSet(Of Workbook)

        ''' <summary>A cell's value as Excel shows it, also where its formula or one it depends on needs the stand-in (WithResolvedCells).</summary>
        Friend Function CellValue(ws As Worksheet, cell As IXLCell) As XLCellValue
            If Not cell.HasFormula Then Return cell.Value
            Return WithResolvedCells(ws.Parent, Function() cell.Value)
        End Function

        ''' <summary>
        ''' Runs read while the formula cells of wb that ClosedXML can't compute (INDIRECT, CELL,
        ''' GETPIVOTDATA, other books) hold the values Resolve gives them, so that ClosedXML's formulas
        ''' over them see those; their formulas are put back after. They are computed in sheet order.
        ''' </summary>
        Public Function WithResolvedCells(Of T)(wb As Workbook, read As Func(Of T)) As T
            If Resolving.Contains(wb) Then Return read()
            Dim cells = (From s In wb.SheetList From c In s.XL.CellsUsed(XLCellsUsedOptions.Contents)
                         Where c.HasFormula AndAlso ResolvePattern.IsMatch(c.FormulaA1) Select s, c, f = c.FormulaA1).ToList()
            If cells.Count = 0 Then Return read()
            Resolving.Add(wb)
            Try
                ' Blank first: ClosedXML fails every read of a book while one formula refers to another book.
                cells.ForEach(Sub(x) x.c.Value = Blank.Value)
                For Each x In cells
                    Try
                        x.c.Value = x.s.XL.Evaluate(Resolve(x.s, FromStored("=" & x.f, wb).Substring(1)), x.c.Address.ToStringRelative())
                    Catch ex As Exception
                        x.c.Value = XLError.NameNotRecognized
                    End Try
                Next
                Return read()
            Finally
                cells.ForEach(Sub(x) x.c.FormulaA1 = x.f)
                Resolving.Remove(wb)
            End Try
        End Function

        ''' <summary>GETPIVOTDATA(data field, a cell of the table, field, item, …) from the stand-in's pivot table.</summary>
        Private Function PivotData(ws As Worksheet, args As List(Of String)) As Object
            Dim arg = Function(i As Integer) As Object
                          Dim v = Evaluate(ws, args(i))
                          Return If(TypeOf v Is Range, DirectCast(v, Range).Cells(1, 1).Value2, v)
                      End Function
            Try
                Dim pt = ReferenceOf(ws, args(1)).PivotTable
                Dim pairs As New List(Of KeyValuePair(Of String, Object))
                For k = 2 To args.Count - 2 Step 2
                    pairs.Add(New KeyValuePair(Of String, Object)(CStr(arg(k)), arg(k + 1)))
                Next
                Return pt.GetData(CStr(arg(0)), pairs)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Private Function ClosingParen(text As String, open As Integer) As Integer
            Dim depth = 0, inStr = False
            For i = open To text.Length - 1
                If text(i) = """"c Then inStr = Not inStr
                If inStr Then Continue For
                If text(i) = "("c Then depth += 1
                If text(i) = ")"c Then depth -= 1
                If depth = 0 Then Return i
            Next
            Return -1
        End Function

        ''' <summary>CELL("filename"): folder, [book] and sheet of the reference; "" while its book is unsaved, as in Excel.</summary>
        Private Function FileName(r As Range) As String
            Dim wb = r.Worksheet.Parent
            If wb.Path = "" Then Return ""
            Return wb.Path & IO.Path.DirectorySeparatorChar & "[" & wb.Name & "]" & r.Worksheet.Name
        End Function

        ''' <summary>CELL("address"): $C$2 on the same sheet, [Book]Sheet!$C$2 elsewhere.</summary>
        Private Function CellAddress(ws As Worksheet, r As Range) As String
            Dim cell = New Range(r.Worksheet, r.Row, r.Column, r.Row, r.Column)
            If r.Worksheet Is ws Then Return cell.Address()
            Return cell.Address(External:=True).Replace("""", """""")
        End Function
    End Module
End Namespace
