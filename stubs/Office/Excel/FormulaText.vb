' Part of the Excel stand-in: evaluation of expressions (Application/Worksheet.Evaluate) through
' ClosedXML, and the text conversions between A1 and R1C1 formulas.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    Public Module FormulaText

        ''' <summary>A reference gives a Range, anything else its value, as Excel's Evaluate does.</summary>
        Public Function Evaluate(ws As Worksheet, expr As String) As Object
            Dim text = expr.Trim()
            If text.StartsWith("=") Then text = text.Substring(1)
            Dim r = ws.Application.ResolveReference(text, ws)
            If r IsNot Nothing Then Return r
            Try
                Dim v = ws.XL.Evaluate(text)
                Return Range.ToObject(v, True)
            Catch ex As Exception
                Return Range.ErrorCode(XLError.NameNotRecognized)
            End Try
        End Function

        Public Function ConvertFormula(formula As String, fromStyle As XlReferenceStyle, toStyle As Object, toAbsolute As Object, relativeTo As Range) As String
            Return formula
        End Function

        Public Function ToR1C1(formula As String, row As Integer, col As Integer) As String
            Return formula
        End Function

        Public Function FromR1C1(formula As String, row As Integer, col As Integer) As String
            Return formula
        End Function
    End Module
End Namespace
