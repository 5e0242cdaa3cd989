' Part of the Excel stand-in: the rectangle of cells a Range area covers, and A1-address text.
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Rectangles of cells, always stored with Row1 ≤ Row2 and Col1 ≤ Col2, with the parsing and
    ''' formatting of A1 and R1C1 address text that the Range code builds on; whole columns and
    ''' whole rows run to the sheet limits held in MaxRows and MaxColumns.
    ''' </summary>
    Public Structure RangeArea
        Public ReadOnly Row1 As Integer, Col1 As Integer, Row2 As Integer, Col2 As Integer
        Public Sub New(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Row1 = Math.Min(r1, r2) : Row2 = Math.Max(r1, r2)
            Col1 = Math.Min(c1, c2) : Col2 = Math.Max(c1, c2)
        End Sub
        Public ReadOnly Property Rows As Integer
            Get
                Return Row2 - Row1 + 1
            End Get
        End Property
        Public ReadOnly Property Cols As Integer
            Get
                Return Col2 - Col1 + 1
            End Get
        End Property
        Public Function Contains(r As Integer, c As Integer) As Boolean
            Return r >= Row1 AndAlso r <= Row2 AndAlso c >= Col1 AndAlso c <= Col2
        End Function
        Public Function Intersect(o As RangeArea) As RangeArea?
            Dim r1 = Math.Max(Row1, o.Row1), r2 = Math.Min(Row2, o.Row2)
            Dim c1 = Math.Max(Col1, o.Col1), c2 = Math.Min(Col2, o.Col2)
            If r1 > r2 OrElse c1 > c2 Then Return Nothing
            Return New RangeArea(r1, c1, r2, c2)
        End Function
        Public ReadOnly Property IsWholeColumns As Boolean
            Get
                Return Row1 = 1 AndAlso Row2 = RangeAddress.MaxRows
            End Get
        End Property
        Public ReadOnly Property IsWholeRows As Boolean
            Get
                Return Col1 = 1 AndAlso Col2 = RangeAddress.MaxColumns
            End Get
        End Property
    End Structure

    Public Module RangeAddress
        Public Const MaxRows As Integer = 1048576
        Public Const MaxColumns As Integer = 16384

        Private ReadOnly CellPattern As New Regex("^\$?([A-Za-z]{1,3})\$?(\d{1,7})$")
        Private ReadOnly ColPattern As New Regex("^\$?([A-Za-z]{1,3})$")
        Private ReadOnly RowPattern As New Regex("^\$?(\d{1,7})$")

        Public Function ColumnLetter(col As Integer) As String
            Dim s = ""
            Do While col > 0
                Dim m = (col - 1) Mod 26
                s = Chr(65 + m) & s
                col = (col - m - 1) \ 26
            Loop
            Return s
        End Function

        Public Function ColumnNumber(letters As String) As Integer
            Dim n = 0
            For Each ch In letters.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - 64)
            Next
            Return n
        End Function

        ''' <summary>True for A1, $A$1, A1:B2, A:B, 1:3 and comma lists of them.</summary>
        Public Function IsAddress(text As String) As Boolean
            If String.IsNullOrWhiteSpace(text) Then Return False
            For Each part In text.Split(","c)
                If Not TryParse(part.Trim(), Nothing) Then Return False
            Next
            Return True
        End Function

        Public Function TryParse(text As String, ByRef area As RangeArea) As Boolean
            Dim pieces = text.Split(":"c)
            If pieces.Length > 2 OrElse pieces.Length = 0 Then Return False
            Dim a = ParsePoint(pieces(0)), b = ParsePoint(pieces(pieces.Length - 1))
            If a Is Nothing OrElse b Is Nothing Then Return False
            ' a lone column or row name is no address without its pair (A:A, 1:1)
            If pieces.Length = 1 AndAlso (a(0) = 0 OrElse a(1) = 0) Then Return False
            If (a(0) = 0) <> (b(0) = 0) OrElse (a(1) = 0) <> (b(1) = 0) Then Return False
            Dim r1 = If(a(0) = 0, 1, a(0)), r2 = If(b(0) = 0, MaxRows, b(0))
            Dim c1 = If(a(1) = 0, 1, a(1)), c2 = If(b(1) = 0, MaxColumns, b(1))
            If r2 > MaxRows OrElse c2 > MaxColumns OrElse r1 < 1 OrElse c1 < 1 Then Return False
            area = New RangeArea(r1, c1, r2, c2)
            Return True
        End Function

        ''' <summary>{row, col}; 0 for a missing part (column or row reference).</summary>
        Private Function ParsePoint(p As String) As Integer()
            Dim m = CellPattern.Match(p)
            If m.Success Then Return {CInt(m.Groups(2).Value), ColumnNumber(m.Groups(1).Value)}
            m = ColPattern.Match(p)
            If m.Success Then Return {0, ColumnNumber(m.Groups(1).Value)}
            m = RowPattern.Match(p)
            If m.Success Then Return {CInt(m.Groups(1).Value), 0}
            Return Nothing
        End Function

        Public Function ParseList(text As String) As List(Of RangeArea)
            Dim list As New List(Of RangeArea)
            For Each part In text.Split(","c)
                Dim a As RangeArea
                If Not TryParse(part.Trim(), a) Then Throw New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC", -2146827284)
                list.Add(a)
            Next
            Return list
        End Function

        Public Function Format(a As RangeArea, rowAbs As Boolean, colAbs As Boolean) As String
            Dim rd = If(rowAbs, "$", ""), cd = If(colAbs, "$", "")
            If a.IsWholeColumns AndAlso Not a.IsWholeRows Then
                Return cd & ColumnLetter(a.Col1) & ":" & cd & ColumnLetter(a.Col2)
            End If
            If a.IsWholeRows Then
                Return rd & a.Row1 & ":" & rd & a.Row2
            End If
            Dim first = cd & ColumnLetter(a.Col1) & rd & a.Row1
            If a.Rows = 1 AndAlso a.Cols = 1 Then Return first
            Return first & ":" & cd & ColumnLetter(a.Col2) & rd & a.Row2
        End Function

        ''' <summary>
        ''' This stub writes both corners of a multi-cell area and a row and a column part in every
        ''' reference, so columns A:B give R1C1:R1048576C2; Excel writes an R1C1 address of whole
        ''' columns or whole rows with only that part, such as C1:C2 or R1:R3. A single cell gives
        ''' one reference, as in Excel.
        ''' </summary>
        Public Function FormatR1C1(a As RangeArea, rowAbs As Boolean, colAbs As Boolean, relRow As Integer, relCol As Integer) As String
            Dim rp = Function(r As Integer) If(rowAbs, "R" & r, If(r = relRow, "R", "R[" & (r - relRow) & "]"))
            Dim cp = Function(c As Integer) If(colAbs, "C" & c, If(c = relCol, "C", "C[" & (c - relCol) & "]"))
            Dim first = rp(a.Row1) & cp(a.Col1)
            If a.Rows = 1 AndAlso a.Cols = 1 Then Return first
            Return first & ":" & rp(a.Row2) & cp(a.Col2)
        End Function

        ''' <summary>
        ''' What Excel does to a typed formula: function names and cell references in upper case;
        ''' text in double quotes and quoted sheet names stay as typed.
        ''' </summary>
        Public Function NormalizeFormulaCase(formula As String) As String
            Dim sb As New Text.StringBuilder(formula.Length)
            Dim i = 0
            Do While i < formula.Length
                Dim ch = formula(i)
                If ch = """"c OrElse ch = "'"c Then
                    Dim j = i + 1
                    Do While j < formula.Length
                        If formula(j) = ch Then
                            If j + 1 < formula.Length AndAlso formula(j + 1) = ch Then j += 2 : Continue Do
                            Exit Do
                        End If
                        j += 1
                    Loop
                    j = Math.Min(j, formula.Length - 1)
                    sb.Append(formula, i, j - i + 1)
                    i = j + 1
                ElseIf Char.IsLetter(ch) OrElse ch = "$"c OrElse ch = "_"c Then
                    Dim j = i
                    Do While j < formula.Length AndAlso (Char.IsLetterOrDigit(formula(j)) OrElse "$_.".IndexOf(formula(j)) >= 0)
                        j += 1
                    Loop
                    Dim token = formula.Substring(i, j - i)
                    Dim nextCh = If(j < formula.Length, formula(j), " "c)
                    If nextCh = "("c OrElse (nextCh <> "!"c AndAlso CellPattern.IsMatch(token) AndAlso ColumnNumber(token.Replace("$", "").TrimEnd("0123456789".ToCharArray())) <= MaxColumns) Then
                        token = token.ToUpperInvariant()
                    End If
                    sb.Append(token)
                    i = j
                Else
                    sb.Append(ch)
                    i += 1
                End If
            Loop
            Return sb.ToString()
        End Function

        ''' <summary>A sheet name as it stands before "!" in a reference: quoted when it must be.</summary>
        Public Function QuoteSheet(name As String) As String
            If Regex.IsMatch(name, "^[A-Za-z_][A-Za-z0-9_.]*$") AndAlso Not IsAddress(name) Then Return name
            Return "'" & name.Replace("'", "''") & "'"
        End Function
    End Module
End Namespace
