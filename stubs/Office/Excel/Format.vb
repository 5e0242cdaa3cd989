' Stand-in for Excel's cell format objects (Font, Interior, Borders/Border, FormatConditions/FormatCondition,
' Hyperlinks/Hyperlink, Outline), over ClosedXML styles, conditional formats and hyperlinks.
' Colours are OLE numbers (R + G*256 + B*65536) read back as Double, as Excel gives them.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>What a Font, Interior or format property reads and writes: a range's cells, a conditional format or a FindFormat.</summary>
    Friend Interface IStyleTarget
        Function GetStyleValue(key As String) As Object
        Sub SetStyleValue(key As String, value As Object)
    End Interface

    ''' <summary>Reads and writes one format property (by key) of a ClosedXML style in Excel's terms.</summary>
    Friend Module CellStyle

        Private ReadOnly Patterns As New Dictionary(Of Integer, XLFillPatternValues) From {
            {XlPattern.xlPatternNone, XLFillPatternValues.None}, {XlPattern.xlPatternSolid, XLFillPatternValues.Solid},
            {XlPattern.xlPatternGray50, XLFillPatternValues.MediumGray}, {XlPattern.xlPatternGray75, XLFillPatternValues.DarkGray},
            {XlPattern.xlPatternGray25, XLFillPatternValues.LightGray}, {XlPattern.xlPatternGray16, XLFillPatternValues.Gray125},
            {XlPattern.xlPatternGray8, XLFillPatternValues.Gray0625}, {XlPattern.xlPatternHorizontal, XLFillPatternValues.DarkHorizontal},
            {XlPattern.xlPatternVertical, XLFillPatternValues.DarkVertical}, {XlPattern.xlPatternDown, XLFillPatternValues.DarkDown},
            {XlPattern.xlPatternUp, XLFillPatternValues.DarkUp}, {XlPattern.xlPatternChecker, XLFillPatternValues.DarkGrid},
            {XlPattern.xlPatternSemiGray75, XLFillPatternValues.DarkTrellis}, {XlPattern.xlPatternLightHorizontal, XLFillPatternValues.LightHorizontal},
            {XlPattern.xlPatternLightVertical, XLFillPatternValues.LightVertical}, {XlPattern.xlPatternLightDown, XLFillPatternValues.LightDown},
            {XlPattern.xlPatternLightUp, XLFillPatternValues.LightUp}, {XlPattern.xlPatternGrid, XLFillPatternValues.LightGrid},
            {XlPattern.xlPatternCrissCross, XLFillPatternValues.LightTrellis}}

        Private ReadOnly Underlines As New Dictionary(Of Integer, XLFontUnderlineValues) From {
            {XlUnderlineStyle.xlUnderlineStyleNone, XLFontUnderlineValues.None}, {XlUnderlineStyle.xlUnderlineStyleSingle, XLFontUnderlineValues.Single},
            {XlUnderlineStyle.xlUnderlineStyleDouble, XLFontUnderlineValues.Double},
            {XlUnderlineStyle.xlUnderlineStyleSingleAccounting, XLFontUnderlineValues.SingleAccounting},
            {XlUnderlineStyle.xlUnderlineStyleDoubleAccounting, XLFontUnderlineValues.DoubleAccounting}}

        Private ReadOnly HAligns As New Dictionary(Of Integer, XLAlignmentHorizontalValues) From {
            {XlHAlign.xlHAlignGeneral, XLAlignmentHorizontalValues.General}, {XlHAlign.xlHAlignLeft, XLAlignmentHorizontalValues.Left},
            {XlHAlign.xlHAlignCenter, XLAlignmentHorizontalValues.Center}, {XlHAlign.xlHAlignRight, XLAlignmentHorizontalValues.Right},
            {XlHAlign.xlHAlignFill, XLAlignmentHorizontalValues.Fill}, {XlHAlign.xlHAlignJustify, XLAlignmentHorizontalValues.Justify},
            {XlHAlign.xlHAlignCenterAcrossSelection, XLAlignmentHorizontalValues.CenterContinuous},
            {XlHAlign.xlHAlignDistributed, XLAlignmentHorizontalValues.Distributed}}

        Private ReadOnly VAligns As New Dictionary(Of Integer, XLAlignmentVerticalValues) From {
            {XlVAlign.xlVAlignTop, XLAlignmentVerticalValues.Top}, {XlVAlign.xlVAlignCenter, XLAlignmentVerticalValues.Center},
            {XlVAlign.xlVAlignBottom, XLAlignmentVerticalValues.Bottom}, {XlVAlign.xlVAlignJustify, XLAlignmentVerticalValues.Justify},
            {XlVAlign.xlVAlignDistributed, XLAlignmentVerticalValues.Distributed}}

        ''' <summary>Excel's (LineStyle, Weight) for each ClosedXML border style.</summary>
        Friend ReadOnly BorderStyles As New Dictionary(Of XLBorderStyleValues, Tuple(Of Integer, Integer)) From {
            {XLBorderStyleValues.None, Tuple.Create(CInt(XlLineStyle.xlLineStyleNone), CInt(XlBorderWeight.xlThin))},
            {XLBorderStyleValues.Hair, Tuple.Create(CInt(XlLineStyle.xlContinuous), CInt(XlBorderWeight.xlHairline))},
            {XLBorderStyleValues.Thin, Tuple.Create(CInt(XlLineStyle.xlContinuous), CInt(XlBorderWeight.xlThin))},
            {XLBorderStyleValues.Medium, Tuple.Create(CInt(XlLineStyle.xlContinuous), CInt(XlBorderWeight.xlMedium))},
            {XLBorderStyleValues.Thick, Tuple.Create(CInt(XlLineStyle.xlContinuous), CInt(XlBorderWeight.xlThick))},
            {XLBorderStyleValues.Dashed, Tuple.Create(CInt(XlLineStyle.xlDash), CInt(XlBorderWeight.xlThin))},
            {XLBorderStyleValues.MediumDashed, Tuple.Create(CInt(XlLineStyle.xlDash), CInt(XlBorderWeight.xlMedium))},
            {XLBorderStyleValues.Dotted, Tuple.Create(CInt(XlLineStyle.xlDot), CInt(XlBorderWeight.xlThin))},
            {XLBorderStyleValues.DashDot, Tuple.Create(CInt(XlLineStyle.xlDashDot), CInt(XlBorderWeight.xlThin))},
            {XLBorderStyleValues.MediumDashDot, Tuple.Create(CInt(XlLineStyle.xlDashDot), CInt(XlBorderWeight.xlMedium))},
            {XLBorderStyleValues.DashDotDot, Tuple.Create(CInt(XlLineStyle.xlDashDotDot), CInt(XlBorderWeight.xlThin))},
            {XLBorderStyleValues.MediumDashDotDot, Tuple.Create(CInt(XlLineStyle.xlDashDotDot), CInt(XlBorderWeight.xlMedium))},
            {XLBorderStyleValues.Double, Tuple.Create(CInt(XlLineStyle.xlDouble), CInt(XlBorderWeight.xlThick))},
            {XLBorderStyleValues.SlantDashDot, Tuple.Create(CInt(XlLineStyle.xlSlantDashDot), CInt(XlBorderWeight.xlMedium))}}

        ''' <summary>The built-in number formats a file may name by id alone.</summary>
        Private ReadOnly BuiltInFormats As New Dictionary(Of Integer, String) From {
            {0, "General"}, {1, "0"}, {2, "0.00"}, {3, "#,##0"}, {4, "#,##0.00"}, {9, "0%"}, {10, "0.00%"}, {11, "0.00E+00"},
            {12, "# ?/?"}, {13, "# ??/??"}, {14, "m/d/yyyy"}, {15, "d-mmm-yy"}, {16, "d-mmm"}, {17, "mmm-yy"}, {18, "h:mm AM/PM"},
            {19, "h:mm:ss AM/PM"}, {20, "h:mm"}, {21, "h:mm:ss"}, {22, "m/d/yyyy h:mm"}, {37, "#,##0 ;(#,##0)"},
            {38, "#,##0 ;[Red](#,##0)"}, {39, "#,##0.00;(#,##0.00)"}, {40, "#,##0.00;[Red](#,##0.00)"}, {45, "mm:ss"},
            {46, "[h]:mm:ss"}, {47, "mmss.0"}, {48, "##0.0E+0"}, {49, "@"}}

        Private Function KeyOf(Of T)(map As Dictionary(Of Integer, T), v As T) As Integer
            Return map.First(Function(p) p.Value.Equals(v)).Key
        End Function

        ''' <summary>A colour value as COM hands it over: a System.Drawing.Color becomes its OLE colour.</summary>
        Friend Function OleValue(v As Object) As Integer
            If TypeOf v Is System.Drawing.Color Then Return System.Drawing.ColorTranslator.ToOle(DirectCast(v, System.Drawing.Color))
            Return CInt(CLng(v) And &HFFFFFF)
        End Function

        Friend Function FromOle(v As Object) As XLColor
            Dim ole = OleValue(v)
            Return XLColor.FromArgb(ole And &HFF, (ole >> 8) And &HFF, (ole >> 16) And &HFF)
        End Function

        ''' <summary>The OLE colour (as Double) a ClosedXML colour shows as; theme colours resolved with their tint.</summary>
        Friend Function ToOle(c As XLColor, wb As XLWorkbook, ifNone As Double) As Double
            If c Is Nothing OrElse Not c.HasValue Then Return ifNone
            Dim col As System.Drawing.Color
            If c.ColorType = XLColorType.Theme Then
                col = wb.Theme.ResolveThemeColor(c.ThemeColor).Color
                Dim t = c.ThemeTint
                ' The tint moves each RGB channel toward black (t < 0) or white (t > 0): channel
                ' 100 with tint 0.5 gives 100 + 155 * 0.5 = 177.5, which CInt rounds to 178. Excel
                ' applies the tint to the colour's HLS luminance instead, so a tinted theme colour
                ' may read back a slightly different number than Excel reports.
                Dim tint = Function(x As Integer) CInt(If(t < 0, x * (1 + t), x + (255 - x) * t))
                col = System.Drawing.Color.FromArgb(tint(col.R), tint(col.G), tint(col.B))
            ElseIf c.ColorType = XLColorType.Indexed AndAlso c.Indexed >= 64 Then
                Return If(c.Indexed = 64, 0, 16777215)
            Else
                col = c.Color
            End If
            Return col.R + col.G * 256.0 + col.B * 65536.0
        End Function

        Friend Function Read(s As IXLStyle, key As String, wb As XLWorkbook) As Object
            Select Case key
                Case "Font.Name" : Return s.Font.FontName
                Case "Font.Size" : Return s.Font.FontSize
                Case "Font.Bold" : Return s.Font.Bold
                Case "Font.Italic" : Return s.Font.Italic
                Case "Font.Strikethrough" : Return s.Font.Strikethrough
                Case "Font.Underline" : Return KeyOf(Underlines, s.Font.Underline)
                Case "Font.Color" : Return ToOle(s.Font.FontColor, wb, 0)
                Case "Interior.Color" : Return If(s.Fill.PatternType = XLFillPatternValues.None, 16777215.0, ToOle(s.Fill.BackgroundColor, wb, 16777215))
                Case "Interior.PatternColor" : Return ToOle(s.Fill.PatternColor, wb, 0)
                Case "Interior.Pattern" : Return KeyOf(Patterns, s.Fill.PatternType)
                Case "NumberFormat"
                    If Not String.IsNullOrEmpty(s.NumberFormat.Format) Then Return s.NumberFormat.Format
                    Dim f As String = Nothing
                    ' A number-format id missing from BuiltInFormats, such as the currency ids 5
                    ' to 8, reads as General here, whereas Excel returns the format that id stands
                    ' for.
                    Return If(BuiltInFormats.TryGetValue(s.NumberFormat.NumberFormatId, f), f, "General")
                Case "HorizontalAlignment" : Return KeyOf(HAligns, s.Alignment.Horizontal)
                Case "VerticalAlignment" : Return KeyOf(VAligns, s.Alignment.Vertical)
                Case "WrapText" : Return s.Alignment.WrapText
                Case "ShrinkToFit" : Return s.Alignment.ShrinkToFit
                Case "IndentLevel" : Return s.Alignment.Indent
                Case "Orientation"
                    Dim r = s.Alignment.TextRotation
                    Return If(r = 255, -4166, If(r > 90, 90 - r, r))
            End Select
            Throw New ArgumentException(key)
        End Function

        Friend Sub Write(s As IXLStyle, key As String, v As Object)
            Select Case key
                Case "Font.Name" : s.Font.FontName = CStr(v)
                Case "Font.Size" : s.Font.FontSize = CDbl(v)
                Case "Font.Bold" : s.Font.Bold = CBool(v)
                Case "Font.Italic" : s.Font.Italic = CBool(v)
                Case "Font.Strikethrough" : s.Font.Strikethrough = CBool(v)
                Case "Font.Underline"
                    If TypeOf v Is Boolean Then v = If(CBool(v), XlUnderlineStyle.xlUnderlineStyleSingle, XlUnderlineStyle.xlUnderlineStyleNone)
                    s.Font.Underline = Underlines(CInt(v))
                Case "Font.Color" : s.Font.FontColor = FromOle(v)
                Case "Interior.Color"
                    If s.Fill.PatternType = XLFillPatternValues.None Then s.Fill.PatternType = XLFillPatternValues.Solid
                    s.Fill.BackgroundColor = FromOle(v)
                Case "Interior.PatternColor" : s.Fill.PatternColor = FromOle(v)
                Case "Interior.Pattern"
                    Dim p = CInt(v)
                    s.Fill.PatternType = If(p = -4105, XLFillPatternValues.Solid, Patterns(p))
                Case "NumberFormat"
                    Dim f = CStr(v)
                    If String.Equals(f, "General", StringComparison.OrdinalIgnoreCase) Then s.NumberFormat.NumberFormatId = 0 Else s.NumberFormat.Format = f
                ' A number with no entry in HAligns or VAligns fails here with a
                ' KeyNotFoundException from the dictionary, while Excel refuses such a value with
                ' a COM error.
                Case "HorizontalAlignment" : s.Alignment.Horizontal = HAligns(CInt(v))
                Case "VerticalAlignment" : s.Alignment.Vertical = VAligns(CInt(v))
                Case "WrapText" : s.Alignment.WrapText = CBool(v)
                Case "ShrinkToFit" : s.Alignment.ShrinkToFit = CBool(v)
                Case "IndentLevel"
                    ' Excel moves a cell to left alignment when it gets an indent its alignment can't show
                    Dim h = s.Alignment.Horizontal
                    If CInt(v) > 0 AndAlso h <> XLAlignmentHorizontalValues.Left AndAlso h <> XLAlignmentHorizontalValues.Right AndAlso h <> XLAlignmentHorizontalValues.Distributed Then
                        s.Alignment.Horizontal = XLAlignmentHorizontalValues.Left
                    End If
                    s.Alignment.Indent = CInt(v)
                Case "Orientation"
                    Dim d = CInt(v)
                    s.Alignment.TextRotation = If(d = -4166, 255, If(d = -4171, 90, If(d = -4170, 180, If(d = -4128, 0, If(d < 0, 90 - d, d)))))
                Case Else : Throw New ArgumentException(key)
            End Select
        End Sub
    End Module

    ''' <summary>
    ''' This stub has only seven Font properties. Excel's Font also has ColorIndex, FontStyle,
    ''' Subscript, Superscript, ThemeColor, TintAndShade and more.
    ''' </summary>
    Public Class Font
        Private ReadOnly _t As IStyleTarget
        Friend Sub New(t As IStyleTarget)
            _t = t
        End Sub
        Public Property Name As Object
            Get
                Return _t.GetStyleValue("Font.Name")
            End Get
            Set(value As Object)
                _t.SetStyleValue("Font.Name", value)
            End Set
        End Property
        Public Property Size As Object
            Get
                Return _t.GetStyleValue("Font.Size")
            End Get
            Set(value As Object)
                _t.SetStyleValue("Font.Size", value)
            End Set
        End Property
        Public Property Bold As Object
            Get
                Return _t.GetStyleValue("Font.Bold")
            End Get
            Set(value As Object)
                _t.SetStyleValue("Font.Bold", value)
            End Set
        End Property
        Public Property Italic As Object
            Get
                Return _t.GetStyleValue("Font.Italic")
            End Get
            Set(value As Object)
                _t.SetStyleValue("Font.Italic", value)
            End Set
        End Property
        Public Property Underline As Object
            Get
                Return _t.GetStyleValue("Font.Underline")
            End Get
            Set(value As Object)
                _t.SetStyleValue("Font.Underline", value)
            End Set
        End Property
        Public Property Strikethrough As Object
            Get
                Return _t.GetStyleValue("Font.Strikethrough")
            End Get
            Set(value As Object)
                _t.SetStyleValue("Font.Strikethrough", value)
            End Set
        End Property
        Public Property Color As Object
            Get
                Return _t.GetStyleValue("Font.Color")
            End Get
            Set(value As Object)
                _t.SetStyleValue("Font.Color", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Excel's Interior also has ColorIndex, PatternColorIndex, ThemeColor and TintAndShade, which
    ''' this stub lacks.
    ''' </summary>
    Public Class Interior
        Private ReadOnly _t As IStyleTarget
        Friend Sub New(t As IStyleTarget)
            _t = t
        End Sub
        Public Property Color As Object
            Get
                Return _t.GetStyleValue("Interior.Color")
            End Get
            Set(value As Object)
                _t.SetStyleValue("Interior.Color", value)
            End Set
        End Property
        Public Property Pattern As Object
            Get
                Return _t.GetStyleValue("Interior.Pattern")
            End Get
            Set(value As Object)
                _t.SetStyleValue("Interior.Pattern", value)
            End Set
        End Property
        Public Property PatternColor As Object
            Get
                Return _t.GetStyleValue("Interior.PatternColor")
            End Get
            Set(value As Object)
                _t.SetStyleValue("Interior.PatternColor", value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Only the indexer exists here. Excel's Borders also has Count, Color, LineStyle and Weight,
    ''' which read or set all edges at once.
    ''' </summary>
    Public Class Borders
        Private ReadOnly _rng As Range
        Friend Sub New(rng As Range)
            _rng = rng
        End Sub
        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Return New Border(_rng, Index)
            End Get
        End Property
    End Class

    ''' <summary>One edge (or the inside lines, or a diagonal) of every area of a range.</summary>
    Public Class Border
        Private ReadOnly _rng As Range
        Private ReadOnly _index As XlBordersIndex
        Friend Sub New(rng As Range, index As XlBordersIndex)
            _rng = rng
            _index = index
        End Sub

        ''' <summary>The cell blocks this border lies on and the side of their cells it is (Top, Bottom, Left, Right, Diagonal).</summary>
        Private Iterator Function Parts() As IEnumerable(Of Tuple(Of RangeArea, String))
            For Each a In _rng.AreaList
                Select Case _index
                    Case XlBordersIndex.xlEdgeTop : Yield Tuple.Create(New RangeArea(a.Row1, a.Col1, a.Row1, a.Col2), "Top")
                    Case XlBordersIndex.xlEdgeBottom : Yield Tuple.Create(New RangeArea(a.Row2, a.Col1, a.Row2, a.Col2), "Bottom")
                    Case XlBordersIndex.xlEdgeLeft : Yield Tuple.Create(New RangeArea(a.Row1, a.Col1, a.Row2, a.Col1), "Left")
                    Case XlBordersIndex.xlEdgeRight : Yield Tuple.Create(New RangeArea(a.Row1, a.Col2, a.Row2, a.Col2), "Right")
                    Case XlBordersIndex.xlInsideHorizontal
                        If a.Row2 > a.Row1 Then
                            Yield Tuple.Create(New RangeArea(a.Row1, a.Col1, a.Row2 - 1, a.Col2), "Bottom")
                            Yield Tuple.Create(New RangeArea(a.Row1 + 1, a.Col1, a.Row2, a.Col2), "Top")
                        End If
                    Case XlBordersIndex.xlInsideVertical
                        If a.Col2 > a.Col1 Then
                            Yield Tuple.Create(New RangeArea(a.Row1, a.Col1, a.Row2, a.Col2 - 1), "Right")
                            Yield Tuple.Create(New RangeArea(a.Row1, a.Col1 + 1, a.Row2, a.Col2), "Left")
                        End If
                    Case Else : Yield Tuple.Create(a, "Diagonal")
                End Select
            Next
        End Function

        ''' <summary>The style and colour of the first cell on the border (an inside border of one row or column reads as none).</summary>
        Private Function ReadFirst() As Tuple(Of XLBorderStyleValues, XLColor)
            ' Only the first cell on the border is read, so a range whose cells carry different
            ' border styles reports that cell's style. Excel returns Null for a mixed border
            ' instead.
            Dim p = Parts().FirstOrDefault()
            If p Is Nothing Then Return Tuple.Create(XLBorderStyleValues.None, XLColor.Black)
            Dim b = _rng.XLCell(p.Item1.Row1, p.Item1.Col1).Style.Border
            Select Case p.Item2
                Case "Top" : Return Tuple.Create(b.TopBorder, b.TopBorderColor)
                Case "Bottom" : Return Tuple.Create(b.BottomBorder, b.BottomBorderColor)
                Case "Left" : Return Tuple.Create(b.LeftBorder, b.LeftBorderColor)
                Case "Right" : Return Tuple.Create(b.RightBorder, b.RightBorderColor)
            End Select
            Dim onIt = If(_index = XlBordersIndex.xlDiagonalUp, b.DiagonalUp, b.DiagonalDown)
            Return Tuple.Create(If(onIt, b.DiagonalBorder, XLBorderStyleValues.None), b.DiagonalBorderColor)
        End Function

        Private Sub WriteAll(style As XLBorderStyleValues, color As XLColor)
            For Each p In Parts().ToList()
                Dim b = _rng.Worksheet.BlockStyle(p.Item1).Border
                Select Case p.Item2
                    Case "Top" : b.TopBorder = style : If color IsNot Nothing Then b.TopBorderColor = color
                    Case "Bottom" : b.BottomBorder = style : If color IsNot Nothing Then b.BottomBorderColor = color
                    Case "Left" : b.LeftBorder = style : If color IsNot Nothing Then b.LeftBorderColor = color
                    Case "Right" : b.RightBorder = style : If color IsNot Nothing Then b.RightBorderColor = color
                    Case Else
                        If _index = XlBordersIndex.xlDiagonalUp Then b.DiagonalUp = style <> XLBorderStyleValues.None Else b.DiagonalDown = style <> XLBorderStyleValues.None
                        b.DiagonalBorder = style
                        If color IsNot Nothing Then b.DiagonalBorderColor = color
                End Select
            Next
        End Sub

        ''' <summary>Sets line style and weight; a missing one keeps the border's present value (continuous, thin for no border).</summary>
        Private Sub SetStyle(lineStyle As Integer?, weight As Integer?)
            Dim cur = CellStyle.BorderStyles(ReadFirst().Item1)
            Dim ls = If(lineStyle, If(cur.Item1 = XlLineStyle.xlLineStyleNone, CInt(XlLineStyle.xlContinuous), cur.Item1))
            Dim w = If(weight, cur.Item2)
            Dim match = CellStyle.BorderStyles.Where(Function(p) p.Value.Item1 = ls)
            Dim st = If(match.Any(Function(p) p.Value.Item2 = w), match.First(Function(p) p.Value.Item2 = w).Key, match.First().Key)
            WriteAll(st, Nothing)
        End Sub

        Public Property LineStyle As Object
            Get
                Return CellStyle.BorderStyles(ReadFirst().Item1).Item1
            End Get
            Set(value As Object)
                SetStyle(CInt(value), Nothing)
            End Set
        End Property

        Public Property Weight As Object
            Get
                Return CellStyle.BorderStyles(ReadFirst().Item1).Item2
            End Get
            Set(value As Object)
                SetStyle(Nothing, CInt(value))
            End Set
        End Property

        ''' <summary>Setting a colour on a missing border draws it (continuous, thin), as Excel does.</summary>
        Public Property Color As Object
            Get
                Return CellStyle.ToOle(ReadFirst().Item2, _rng.Worksheet.Parent.XL, 0)
            End Get
            Set(value As Object)
                Dim st = ReadFirst().Item1
                WriteAll(If(st = XLBorderStyleValues.None, XLBorderStyleValues.Thin, st), CellStyle.FromOle(value))
            End Set
        End Property
    End Class

    ''' <summary>The conditional formats that touch a range.</summary>
    Public Class FormatConditions
        Implements IEnumerable
        Private ReadOnly _rng As Range
        Friend Sub New(rng As Range)
            _rng = rng
        End Sub

        Private Function List() As List(Of IXLConditionalFormat)
            Return _rng.Worksheet.XL.ConditionalFormats.Where(
                Function(cf) cf.Ranges.Any(Function(r) _rng.AreaList.Any(Function(a) a.Row1 <= r.RangeAddress.LastAddress.RowNumber AndAlso
                    r.RangeAddress.FirstAddress.RowNumber <= a.Row2 AndAlso a.Col1 <= r.RangeAddress.LastAddress.ColumnNumber AndAlso
                    r.RangeAddress.FirstAddress.ColumnNumber <= a.Col2))).ToList()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As FormatCondition
            Get
                Return New FormatCondition(_rng.Worksheet, List()(CInt(Index) - 1))
            End Get
        End Property

        ''' <summary>A cell-value rule (Operator on Formula1[, Formula2]) or an expression rule (Formula1).</summary>
        Public Function Add(Type As XlFormatConditionType, Optional [Operator] As Object = Nothing, Optional Formula1 As Object = Nothing,
                            Optional Formula2 As Object = Nothing) As FormatCondition
            Dim xl = _rng.Worksheet.XL
            Dim a = _rng.First
            Dim cf = xl.Range(a.Row1, a.Col1, a.Row2, a.Col2).AddConditionalFormat()
            For Each other In _rng.AreaList.Skip(1)
                cf.Ranges.Add(xl.Range(other.Row1, other.Col1, other.Row2, other.Col2))
            Next
            Dim f1 = Operand(Formula1), f2 = Operand(Formula2)
            ' Any Type other than xlExpression is built as a cell-value rule here. An Operator
            ' outside the eight listed leaves the new rule without a condition. Excel's Add also
            ' takes further types, such as blanks, text and time-period conditions.
            If Type = XlFormatConditionType.xlExpression Then
                cf.WhenIsTrue(f1)
            Else
                Select Case CInt([Operator])
                    Case XlFormatConditionOperator.xlBetween : cf.WhenBetween(f1, f2)
                    Case XlFormatConditionOperator.xlNotBetween : cf.WhenNotBetween(f1, f2)
                    Case XlFormatConditionOperator.xlEqual : cf.WhenEquals(f1)
                    Case XlFormatConditionOperator.xlNotEqual : cf.WhenNotEquals(f1)
                    Case XlFormatConditionOperator.xlGreater : cf.WhenGreaterThan(f1)
                    Case XlFormatConditionOperator.xlLess : cf.WhenLessThan(f1)
                    Case XlFormatConditionOperator.xlGreaterEqual : cf.WhenEqualOrGreaterThan(f1)
                    Case XlFormatConditionOperator.xlLessEqual : cf.WhenEqualOrLessThan(f1)
                End Select
            End If
            Return New FormatCondition(_rng.Worksheet, cf)
        End Function

        ''' <summary>A rule operand as formula text: numbers as written, "=…" without its "=", other text quoted.</summary>
        Private Shared Function Operand(v As Object) As String
            If v Is Nothing Then Return ""
            If TypeOf v Is String Then
                Dim s = CStr(v)
                If s.StartsWith("=") Then Return s.Substring(1)
                Dim d As Double
                If Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return s
                Return """" & s.Replace("""", """""") & """"
            End If
            Return CDbl(v).ToString("R", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Removes conditional formatting from the range's cells (rules reaching outside keep the rest).</summary>
        Public Sub Delete()
            For Each a In _rng.AreaList
                _rng.Worksheet.XL.Range(a.Row1, a.Col1, a.Row2, a.Col2).Clear(XLClearOptions.ConditionalFormats)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().Select(Function(cf) New FormatCondition(_rng.Worksheet, cf)).ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Excel's FormatCondition also exposes Type, Operator, Formula1, Formula2, Borders,
    ''' NumberFormat, Priority and StopIfTrue. This stub offers only Font, Interior and Delete.
    ''' </summary>
    Public Class FormatCondition
        Implements IStyleTarget
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _cf As IXLConditionalFormat
        Friend Sub New(ws As Worksheet, cf As IXLConditionalFormat)
            _ws = ws
            _cf = cf
        End Sub
        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property
        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property
        Public Sub Delete()
            _ws.XL.ConditionalFormats.Remove(Function(x) x Is _cf)
        End Sub
        Private Function GetStyleValue(key As String) As Object Implements IStyleTarget.GetStyleValue
            Return CellStyle.Read(_cf.Style, key, _ws.Parent.XL)
        End Function
        Private Sub SetStyleValue(key As String, value As Object) Implements IStyleTarget.SetStyleValue
            CellStyle.Write(_cf.Style, key, value)
        End Sub
    End Class

    ''' <summary>The hyperlinks of a sheet, or of the cells of a range.</summary>
    Public Class Hyperlinks
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _rng As Range
        Friend Sub New(ws As Worksheet, rng As Range)
            _ws = ws
            _rng = rng
        End Sub

        Private Function List() As List(Of Hyperlink)
            Return _ws.XL.Hyperlinks.Select(Function(h) New Hyperlink(_ws, h)).
                Where(Function(h) _rng Is Nothing OrElse _rng.AreaList.Any(Function(a) a.Contains(h.Link.Cell.Address.RowNumber, h.Link.Cell.Address.ColumnNumber))).
                OrderBy(Function(h) h.Link.Cell.Address.RowNumber).ThenBy(Function(h) h.Link.Cell.Address.ColumnNumber).ToList()
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Hyperlink
            Get
                Return List()(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>
        ''' Links every cell of Anchor: Address "" (or "#place") links inside the workbook to SubAddress.
        ''' The cell shows TextToDisplay, or the address when it is empty.
        ''' </summary>
        Public Function Add(Anchor As Object, Address As String, Optional SubAddress As Object = Nothing, Optional ScreenTip As Object = Nothing,
                            Optional TextToDisplay As Object = Nothing) As Object
            ' Anchor must be a Range here. Excel's Add also accepts a Shape as the anchor, which
            ' this cast rejects with an InvalidCastException.
            Dim rng = DirectCast(Anchor, Range)
            Dim addr = If(Address, "")
            Dim subAddr = If(TypeOf SubAddress Is String, CStr(SubAddress), "")
            If addr.StartsWith("#") Then
                subAddr = addr.Substring(1)
                addr = ""
            End If
            Dim tip = If(TypeOf ScreenTip Is String, CStr(ScreenTip), Nothing)
            Dim last As Hyperlink = Nothing
            ' Each cell of a multi-cell Anchor gets its own link, and only the last one is
            ' returned, so Count grows by the number of cells. Excel adds one hyperlink that
            ' covers the whole anchor range.
            For Each p In rng.CellPoints().ToList()
                Dim cell = rng.XLCell(p.Row, p.Col)
                ' InternalAddress set as such: ClosedXML would read e.g. "C1:C2" as a URI.
                Dim link = If(addr = "", New XLHyperlink(subAddr, tip) With {.InternalAddress = subAddr},
                              New XLHyperlink(New Uri(addr & If(subAddr = "", "", "#" & subAddr), UriKind.RelativeOrAbsolute), tip))
                cell.SetHyperlink(link)
                If TypeOf TextToDisplay Is String Then
                    cell.Value = CStr(TextToDisplay)
                ElseIf cell.IsEmpty() Then
                    cell.Value = If(addr = "", subAddr, addr)
                End If
                last = New Hyperlink(rng.Worksheet, link)
            Next
            Return last
        End Function

        Public Sub Delete()
            For Each h In List()
                h.Delete()
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().GetEnumerator()
        End Function
    End Class

    Public Class Hyperlink
        Private ReadOnly _ws As Worksheet
        Friend ReadOnly Link As XLHyperlink
        Friend Sub New(ws As Worksheet, link As XLHyperlink)
            _ws = ws
            Me.Link = link
        End Sub

        ''' <summary>The file or web address; "" for a link inside the workbook.</summary>
        Public Property Address As String
            Get
                If Not Link.IsExternal Then Return ""
                Dim s = Link.ExternalAddress.OriginalString
                Dim i = s.IndexOf("#"c)
                Return If(i >= 0, s.Substring(0, i), s)
            End Get
            Set(value As String)
                Replace(value, SubAddress)
            End Set
        End Property

        ''' <summary>The place inside the file, e.g. "Sheet1!A1".</summary>
        Public Property SubAddress As String
            Get
                If Not Link.IsExternal Then Return If(Link.InternalAddress, "")
                Dim s = Link.ExternalAddress.OriginalString
                Dim i = s.IndexOf("#"c)
                Return If(i >= 0, s.Substring(i + 1), "")
            End Get
            Set(value As String)
                Replace(Address, value)
            End Set
        End Property

        Private Sub Replace(addr As String, subAddr As String)
            Dim cell = Link.Cell
            Dim tip = Link.Tooltip
            Link.Delete()
            cell.SetHyperlink(If(addr = "", New XLHyperlink(subAddr, tip) With {.InternalAddress = subAddr}, New XLHyperlink(New Uri(addr & If(subAddr = "", "", "#" & subAddr), UriKind.RelativeOrAbsolute), tip)))
        End Sub

        Public ReadOnly Property Range As Range
            Get
                Dim a = Link.Cell.Address
                Return New Range(_ws, a.RowNumber, a.ColumnNumber, a.RowNumber, a.ColumnNumber)
            End Get
        End Property

        Public Property TextToDisplay As String
            Get
                Return CStr(Range.Text)
            End Get
            Set(value As String)
                Link.Cell.Value = value
            End Set
        End Property

        Public ReadOnly Property Name As String
            Get
                Return TextToDisplay
            End Get
        End Property

        Public Property ScreenTip As String
            Get
                Return Link.Tooltip
            End Get
            Set(value As String)
                Link.Tooltip = value
            End Set
        End Property

        ''' <summary>Removes the link; the cell keeps its text.</summary>
        Public Sub Delete()
            Link.Delete()
        End Sub
    End Class

    ''' <summary>A sheet's row and column groups.</summary>
    Public Class Outline
        Private ReadOnly _ws As Worksheet
        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub

        ''' <summary>Shows the outline down to the given levels: grouped rows/columns of a deeper level are hidden, the others shown.</summary>
        Public Function ShowLevels(Optional RowLevels As Object = Nothing, Optional ColumnLevels As Object = Nothing) As Object
            If RowLevels IsNot Nothing AndAlso CInt(RowLevels) > 0 Then
                For Each row In _ws.XL.Rows().Where(Function(r) r.OutlineLevel > 0).ToList()
                    If row.OutlineLevel >= CInt(RowLevels) Then row.Hide() Else row.Unhide()
                Next
            End If
            If ColumnLevels IsNot Nothing AndAlso CInt(ColumnLevels) > 0 Then
                For Each col In _ws.XL.Columns().Where(Function(c) c.OutlineLevel > 0).ToList()
                    If col.OutlineLevel >= CInt(ColumnLevels) Then col.Hide() Else col.Unhide()
                Next
            End If
            Return True
        End Function

        Public Property SummaryRow As XlSummaryRow
            Get
                Return If(_ws.XL.Outline.SummaryVLocation = ClosedXML.Excel.XLOutlineSummaryVLocation.Top, XlSummaryRow.xlSummaryAbove, XlSummaryRow.xlSummaryBelow)
            End Get
            Set(value As XlSummaryRow)
                _ws.XL.Outline.SummaryVLocation = If(value = XlSummaryRow.xlSummaryAbove, ClosedXML.Excel.XLOutlineSummaryVLocation.Top, ClosedXML.Excel.XLOutlineSummaryVLocation.Bottom)
            End Set
        End Property

        Public Property SummaryColumn As XlSummaryColumn
            Get
                Return If(_ws.XL.Outline.SummaryHLocation = ClosedXML.Excel.XLOutlineSummaryHLocation.Left, XlSummaryColumn.xlSummaryOnLeft, XlSummaryColumn.xlSummaryOnRight)
            End Get
            Set(value As XlSummaryColumn)
                _ws.XL.Outline.SummaryHLocation = If(value = XlSummaryColumn.xlSummaryOnLeft, ClosedXML.Excel.XLOutlineSummaryHLocation.Left, ClosedXML.Excel.XLOutlineSummaryHLocation.Right)
            End Set
        End Property
    End Class

    Public Enum XlSummaryRow
        xlSummaryAbove = 0
        xlSummaryBelow = 1
    End Enum
    Public Enum XlSummaryColumn
        xlSummaryOnLeft = -4131
        xlSummaryOnRight = -4152
    End Enum
End Namespace
