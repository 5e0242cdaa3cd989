Option Compare Text

Imports System.Text.RegularExpressions

''' <summary>
''' Reading, splitting, merging and building A1 addresses and the references in formula text.
''' References keep their book and sheet prefix exactly as written, e.g. "'[Book1.xlsx]My
''' Sheet'!$A$1:$B$5", "Sheet2!C:C" or "3:5".
''' </summary>
Module Z03_Functions_RangeAddresses

    ''' <summary>
    ''' An optional prefix ('quoted sheet'!, [Book]Sheet! or Sheet!) followed by a cell, an area,
    ''' whole columns or whole rows. The reference must not be part of a longer name and must not
    ''' be followed by "(" (a function such as LOG10).
    ''' </summary>
    Private ReadOnly CellRefPattern As New Regex(
        "(?<![\w.$])(?<prefix>(?:'(?:[^']|'')+'|(?:\[[^\]]+\])?[\w.]+(?::[\w.]+)?)!)?" &
        "(?<ref>\$?[A-Z]{1,3}\$?\d{1,7}(?::\$?[A-Z]{1,3}\$?\d{1,7})?|\$?[A-Z]{1,3}:\$?[A-Z]{1,3}|\$?\d{1,7}:\$?\d{1,7})(?![\w.(\[!])",
        RegexOptions.IgnoreCase)

    ''' <summary>
    ''' A name with an optional prefix, used to find defined names in formula text.
    ''' </summary>
    Private ReadOnly NamePattern As New Regex(
        "(?<![\w.$])(?:(?:'(?:[^']|'')+'|(?:\[[^\]]+\])?[\w.]+)!)?(?<name>[A-Z_\\][\w.]*)(?![\w.(\[!])",
        RegexOptions.IgnoreCase)

    ''' <summary>
    ''' Every cell or range reference in the formula, in the order of the text, as written there.
    ''' Text inside double quotes is skipped. When names is given, defined names found in the text
    ''' are returned too, in their place in the order.
    ''' </summary>
    Public Function FindCellReferences(formula As String, Optional names As List(Of String) = Nothing) As List(Of String)
        Dim found As New SortedDictionary(Of Integer, String)
        If String.IsNullOrEmpty(formula) Then Return New List(Of String)
        Dim blanked As String = BlankStringLiterals(formula)

        For Each m As Match In CellRefPattern.Matches(blanked)
            If IsValidReference(m.Groups("ref").Value) Then found(m.Index) = formula.Substring(m.Index, m.Length)
        Next

        If names IsNot Nothing AndAlso names.Count > 0 Then
            Dim nameSet As New HashSet(Of String)(names, StringComparer.OrdinalIgnoreCase)
            For Each m As Match In NamePattern.Matches(blanked)
                If Not found.ContainsKey(m.Index) AndAlso (nameSet.Contains(m.Value) OrElse nameSet.Contains(m.Groups("name").Value)) Then
                    found(m.Index) = formula.Substring(m.Index, m.Length)
                End If
            Next
        End If

        Return found.Values.ToList()
    End Function

    ''' <summary>
    ''' Replaces every "..." string literal by spaces of the same length, so positions still match
    ''' the original text.
    ''' </summary>
    Public Function BlankStringLiterals(formula As String) As String
        Return Regex.Replace(formula, """[^""]*""", Function(m) New String(" "c, m.Length))
    End Function

    ''' <summary>
    ''' Columns must lie within A to XFD and rows within 1 to 1048576, so names such as "XYZ1" are
    ''' not taken for cells.
    ''' </summary>
    Private Function IsValidReference(reference As String) As Boolean
        For Each part As String In reference.Replace("$", "").Split(":"c)
            Dim m As Match = Regex.Match(part, "^([A-Z]*)(\d*)$", RegexOptions.IgnoreCase)
            If m.Groups(1).Value <> "" AndAlso ColumnToIndex(m.Groups(1).Value) > 16384 Then Return False
            If m.Groups(2).Value <> "" AndAlso (CLng(m.Groups(2).Value) < 1 OrElse CLng(m.Groups(2).Value) > 1048576) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Pieces of the text outside double quotes, keyed by the index where each piece starts.
    ''' "=A1&""x""&B2" gives {0: "=A1&", 7: "&B2"}.
    ''' </summary>
    Public Function SplitQuotedString(inputString As String) As Dictionary(Of Integer, String)
        Dim pieces As New Dictionary(Of Integer, String)
        Dim start As Integer = 0
        Dim inQuotes As Boolean = False
        For i As Integer = 0 To inputString.Length
            If i = inputString.Length OrElse inputString(i) = """"c Then
                If Not inQuotes AndAlso i > start Then pieces.Add(start, inputString.Substring(start, i - start))
                inQuotes = Not inQuotes
                start = i + 1
            End If
        Next
        Return pieces
    End Function

    ''' <summary>
    ''' Splits "[Book]Sheet!A1" into book, sheet and address. A missing book or sheet is taken from
    ''' the active workbook and sheet, so the parts can always be looked up.
    ''' </summary>
    Public Sub SplitCellAddress(reference As String, ByRef book As String, ByRef sheet As String, ByRef address As String)
        Dim parts As Tuple(Of String, String, String) = SplitCellAddressNew(reference)
        book = If(parts.Item1 = "", Globals.ThisAddIn.Application.ActiveWorkbook.Name, parts.Item1)
        sheet = If(parts.Item2 = "", Globals.ThisAddIn.Application.ActiveSheet.Name, parts.Item2)
        address = parts.Item3
    End Sub

    ''' <summary>
    ''' (book, sheet, address) of a reference, "" for a part that is not written. Quotes around the
    ''' prefix are removed and doubled apostrophes undone. An open book comes without brackets,
    ''' "Book1.xlsx"; a closed one keeps its path, "C:\Files\[Book1.xlsx".
    ''' </summary>
    Public Function SplitCellAddressNew(reference As String) As Tuple(Of String, String, String)
        Dim m As Match = Regex.Match(reference, "^=?(?:'(?<q>(?:[^']|'')+)'|(?<p>[^'!]+))!(?<a>.*)$", RegexOptions.Singleline)
        If Not m.Success Then Return Tuple.Create("", "", reference)

        Dim prefix As String = If(m.Groups("q").Success, m.Groups("q").Value.Replace("''", "'"), m.Groups("p").Value)
        Dim book As String = ""
        Dim sheet As String = prefix
        Dim bracket As Integer = prefix.LastIndexOf("]"c)
        If bracket >= 0 Then
            book = prefix.Substring(0, bracket)
            If book.StartsWith("[") Then book = book.Substring(1)
            sheet = prefix.Substring(bracket + 1)
        End If
        Return Tuple.Create(book, sheet, m.Groups("a").Value)
    End Function

    ''' <summary>
    ''' (start column, start row, end column, end row) of an address, without "$". A part that is
    ''' not written is Nothing: "B7" gives ("B", "7", Nothing, Nothing), "B:D" has no rows and
    ''' "3:5" no columns.
    ''' </summary>
    Public Function SplitCellReference(address As String) As Tuple(Of String, String, String, String)
        Dim cells As String() = address.Substring(address.LastIndexOf("!"c) + 1).Replace("$", "").Split(":"c)
        Dim first As Match = Regex.Match(cells(0), "^([A-Z]*)(\d*)$", RegexOptions.IgnoreCase)
        Dim last As Match = Regex.Match(If(cells.Length > 1, cells(1), ""), "^([A-Z]*)(\d*)$", RegexOptions.IgnoreCase)
        Return Tuple.Create(NothingIfEmpty(first.Groups(1).Value), NothingIfEmpty(first.Groups(2).Value),
                            NothingIfEmpty(last.Groups(1).Value), NothingIfEmpty(last.Groups(2).Value))
    End Function

    Private Function NothingIfEmpty(text As String) As String
        Return If(text = "", Nothing, text)
    End Function

    ''' <summary>
    ''' Column letters to the column number: "A" gives 1, "AB" gives 28.
    ''' </summary>
    Public Function ColumnToIndex(columnLetters As String) As Integer
        Return ExcelColumnLetterToNumber(columnLetters)
    End Function

    ''' <summary>
    ''' Adds the address under its book and sheet, creating both keys when they are missing.
    ''' </summary>
    Public Sub AddCell(workbooks As Dictionary(Of String, Dictionary(Of String, List(Of String))), book As String, sheet As String, address As String)
        If Not workbooks.ContainsKey(book) Then workbooks.Add(book, New Dictionary(Of String, List(Of String)))
        If Not workbooks(book).ContainsKey(sheet) Then workbooks(book).Add(sheet, New List(Of String))
        workbooks(book)(sheet).Add(address)
    End Sub

    ''' <summary>
    ''' Areas with the same columns whose rows touch or overlap become one area: {"B4", "B5",
    ''' "B7"} gives {"B4:B5", "B7"} and {"B5:F5", "B6:F6"} gives {"B5:F6"}. The result is ordered by
    ''' column, then row.
    ''' </summary>
    Public Function MergeContiguousAddresses(addresses As String()) As String()
        Return MergeAreas(addresses, True)
    End Function

    ''' <summary>
    ''' Areas with the same rows whose columns touch become one area: {"B4:B5", "C4:C5"} gives
    ''' {"B4:C5"}.
    ''' </summary>
    Public Function MergeContiguousColumns(addresses As String()) As String()
        Return MergeAreas(addresses, False)
    End Function

    ''' <summary>
    ''' Cells next to each other in one row become one area: {"C5", "D5", "E5"} gives {"C5:E5"}.
    ''' </summary>
    Public Function MergeContiguousAddressesByColumn(addresses As String()) As String()
        Return MergeAreas(addresses, False)
    End Function

    ''' <summary>
    ''' Merges along rows (vertical) or along columns. Addresses that are not whole cell areas,
    ''' such as "A:A", are passed on unchanged at the end.
    ''' </summary>
    Private Function MergeAreas(addresses As String(), vertical As Boolean) As String()
        Dim areas As New List(Of Integer())
        Dim others As New List(Of String)
        For Each address As String In addresses.SelectMany(Function(s) s.Split(","c))
            Dim area As Integer() = ParseArea(address)
            If area Is Nothing Then others.Add(address) Else areas.Add(area)
        Next

        ' area = {first column, first row, last column, last row}; a = the merging direction.
        Dim a As Integer = If(vertical, 1, 0)
        Dim b As Integer = 1 - a
        areas = areas.OrderBy(Function(x) x(b)).ThenBy(Function(x) x(b + 2)).ThenBy(Function(x) x(a)).ToList()

        Dim merged As New List(Of Integer())
        For Each area As Integer() In areas
            Dim current As Integer() = If(merged.Count > 0, merged(merged.Count - 1), Nothing)
            If current IsNot Nothing AndAlso current(b) = area(b) AndAlso current(b + 2) = area(b + 2) AndAlso area(a) <= current(a + 2) + 1 Then
                current(a + 2) = Math.Max(current(a + 2), area(a + 2))
            Else
                merged.Add(CType(area.Clone(), Integer()))
            End If
        Next

        Return merged.Select(Function(x) colNumbToLet(x(0)) & x(1) & If(x(0) = x(2) AndAlso x(1) = x(3), "", ":" & colNumbToLet(x(2)) & x(3))).Concat(others).ToArray()
    End Function

    ''' <summary>
    ''' {first column, first row, last column, last row} of "B4" or "B4:C9", or Nothing when the
    ''' address lacks a column or a row.
    ''' </summary>
    Private Function ParseArea(address As String) As Integer()
        Dim parts As Tuple(Of String, String, String, String) = SplitCellReference(address.Trim())
        If parts.Item1 Is Nothing OrElse parts.Item2 Is Nothing Then Return Nothing
        Dim c1 As Integer = ColumnToIndex(parts.Item1), r1 As Integer = CInt(parts.Item2)
        Dim c2 As Integer = If(parts.Item3 Is Nothing, c1, ColumnToIndex(parts.Item3))
        Dim r2 As Integer = If(parts.Item4 Is Nothing, r1, CInt(parts.Item4))
        Return {Math.Min(c1, c2), Math.Min(r1, r2), Math.Max(c1, c2), Math.Max(r1, r2)}
    End Function

    ''' <summary>
    ''' Joins the addresses with "," into pieces of at most 255 characters, the longest address
    ''' Worksheet.Range accepts.
    ''' </summary>
    Public Function SplitAddressIntoChunks(addresses As String()) As String()
        Dim chunks As New List(Of String)
        Dim chunk As String = ""
        For Each address As String In addresses
            If chunk = "" Then
                chunk = address
            ElseIf chunk.Length + 1 + address.Length <= 255 Then
                chunk &= "," & address
            Else
                chunks.Add(chunk)
                chunk = address
            End If
        Next
        If chunk <> "" Then chunks.Add(chunk)
        Return chunks.ToArray()
    End Function

    ''' <summary>
    ''' Sort order of addresses: by the row of their first cell, then by its column.
    ''' </summary>
    Public Function CompareCellAddresses(address1 As String, address2 As String) As Integer
        Dim area1 As Integer() = ParseArea(address1.Split(","c)(0))
        Dim area2 As Integer() = ParseArea(address2.Split(","c)(0))
        If area1 Is Nothing OrElse area2 Is Nothing Then Return String.Compare(address1, address2)
        If area1(1) <> area2(1) Then Return area1(1).CompareTo(area2(1))
        Return area1(0).CompareTo(area2(0))
    End Function

    ''' <summary>
    ''' How a formula written in outWb/outWs must refer to a cell in inWb/inWs.
    ''' </summary>
    Public Function DetermineReferenceCase(outWb As String, outWs As String, inWb As String, inWs As String) As ReferenceCase
        If outWb <> inWb Then Return ReferenceCase.DiffWorkbook
        If outWs <> inWs Then Return ReferenceCase.SameWorkbookDiffWorksheet
        Return ReferenceCase.SameWorkbookSameWorksheet
    End Function

    ''' <summary>
    ''' "A1", "'Sheet'!A1" or "'[Book]Sheet'!A1" according to the case, on every
    ''' area of a list such as "A1,B3". Apostrophes in the sheet name are doubled.
    ''' </summary>
    Public Function CreateCellReferenceByCase(refCase As ReferenceCase, wbName As String, wsName As String, cellAddress As String) As String
        Dim sheet As String = wsName
        AdjustSheetName(sheet)
        Select Case refCase
            Case ReferenceCase.SameWorkbookSameWorksheet
                Return cellAddress
            Case ReferenceCase.SameWorkbookDiffWorksheet
                Return "'" & sheet & "'!" & cellAddress.Replace(",", ",'" & sheet & "'!")
            Case Else
                Return "'[" & wbName & "]" & sheet & "'!" & cellAddress.Replace(",", ",'[" & wbName & "]" & sheet & "'!")
        End Select
    End Function

    ''' <summary>
    ''' Doubles the apostrophes of a sheet name so it can stand between quotes in a formula.
    ''' </summary>
    Public Sub AdjustSheetName(ByRef sheetName As String)
        sheetName = sheetName.Replace("'", "''")
    End Sub

    ''' <summary>
    ''' Makes every reference of a formula absolute ($A$1) or, with makeAbsolute False, relative
    ''' (A1). Item1 is the new formula, or the value itself when it is no formula; Item2 tells
    ''' whether anything changed.
    ''' </summary>
    Public Function AllRefsAbsolute(cellValue As Object, makeAbsolute As Boolean) As Tuple(Of Object, Boolean)
        If cellValue Is Nothing OrElse Not cellValue.ToString().StartsWith("=") Then Return Tuple.Create(Of Object, Boolean)(cellValue, False)

        Dim formula As String = cellValue.ToString()
        Dim dollar As String = If(makeAbsolute, "$", "")
        ' Replaced from the end, so the positions of earlier matches stay valid.
        For Each m As Match In CellRefPattern.Matches(BlankStringLiterals(formula)).Cast(Of Match)().Reverse()
            Dim ref As Group = m.Groups("ref")
            If Not IsValidReference(ref.Value) Then Continue For
            Dim newRef As String = String.Join(":", ref.Value.Replace("$", "").Split(":"c).Select(
                Function(part) Regex.Replace(part, "^([A-Z]*)(\d*)$", Function(p) If(p.Groups(1).Value = "", "", dollar & p.Groups(1).Value) & If(p.Groups(2).Value = "", "", dollar & p.Groups(2).Value), RegexOptions.IgnoreCase)))
            formula = formula.Substring(0, ref.Index) & newRef & formula.Substring(ref.Index + ref.Length)
        Next

        Return Tuple.Create(Of Object, Boolean)(formula, formula <> cellValue.ToString())
    End Function

    ''' <summary>
    ''' Sorts the rows of a hierarchy into lists of row addresses from startCol to endCol; row i of
    ''' levels is sheet row firstRow + i. Levels up to subtotalLevel go to subtotalList, the next
    ''' level to defaultList, and deeper levels to byLevel under the key level - subtotalLevel, so
    ''' the first level below the default one has key 2.
    ''' </summary>
    Public Sub OrganizeAddresses(levels As Integer(), subtotalLevel As Integer, startCol As String, endCol As String, firstRow As Integer,
                                 subtotalList As List(Of String), defaultList As List(Of String), byLevel As Dictionary(Of Integer, List(Of String)))
        For i As Integer = 0 To levels.Length - 1
            Dim address As String = startCol & (firstRow + i) & ":" & endCol & (firstRow + i)
            If levels(i) <= subtotalLevel Then
                subtotalList.Add(address)
            ElseIf levels(i) = subtotalLevel + 1 Then
                defaultList.Add(address)
            Else
                Dim key As Integer = levels(i) - subtotalLevel
                If Not byLevel.ContainsKey(key) Then byLevel.Add(key, New List(Of String))
                byLevel(key).Add(address)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The address of a range of one or more areas without "$", e.g. "A1:B3,D5".
    ''' </summary>
    Public Function RngAddress(rng As Excel.Range) As String
        Return rng.Address(False, False)
    End Function

    ''' <summary>
    ''' The first cell of an address: "B3:D5" gives "B3".
    ''' </summary>
    Public Function AddressIntoFirstCellAddress(address As String) As String
        Return address.Split(","c)(0).Split(":"c)(0)
    End Function

End Module
