' Converts between Excel column letters and 1-based column numbers, unpacks Excel's packed RGB
' integers into System.Drawing colors, and maps Excel's numeric cell error codes, passed as
' strings, to their display text. The functions share no state.
Option Compare Text
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing
Module Z07_Functions_Conversions


    Public Function colNumbToLet(ByVal column As Integer) As String
        Dim colLetter As String = String.Empty
        Dim modulo As Integer
        While column > 0
            ' For 28: modulo 1 gives "B" and column becomes 1, then modulo 0 gives "A", so "AB";
            ' subtracting modulo first lets 26 give "Z" alone. Zero or negative input returns an
            ' empty string.
            modulo = (column - 1) Mod 26
            colLetter = Convert.ToChar(65 + modulo).ToString() & colLetter
            column = (column - modulo) \ 26
        End While
        Return colLetter
    End Function
    Function ExcelColumnLetterToNumber(ByVal columnLetter As String) As Integer
        columnLetter = columnLetter.ToUpper()
        Dim sum As Integer = 0
        Dim power As Integer = 0
        For i As Integer = columnLetter.Length - 1 To 0 Step -1
            ' Each letter counts A=1 to Z=26, weighted by 26 to the power of its place from the
            ' right, so "AB" is 1*26+2 = 28.
            Dim value As Integer = Convert.ToInt32(columnLetter(i)) - Convert.ToInt32("A"c) + 1
            sum += value * CInt(Math.Pow(26, power))
            power += 1
        Next
        Return sum
    End Function

    Function ConvertChartColorToSystemColor(ByVal chartColor As Microsoft.Office.Interop.Excel.ColorFormat) As System.Drawing.Color
        Dim color As System.Drawing.Color
        Dim colorValue As Integer = chartColor.RGB
        ' Red sits in the lowest byte and blue in the third, so 65535 gives red 255, green 255,
        ' blue 0.
        Dim red As Integer = colorValue Mod 256
        Dim green As Integer = (colorValue \ 256) Mod 256
        Dim blue As Integer = (colorValue \ 65536) Mod 256
        color = System.Drawing.Color.FromArgb(red, green, blue)

        Return color
    End Function
    Function ConvertFontColorToColor(ByVal fontColor As Long) As System.Drawing.Color
        ' Same byte layout as the chart color conversion, read from a Long.
        Dim red As Integer = CInt(fontColor Mod 256)
        Dim green As Integer = CInt((fontColor \ 256) Mod 256)
        Dim blue As Integer = CInt((fontColor \ 65536) Mod 256)
        Return System.Drawing.Color.FromArgb(red, green, blue)
    End Function
    Function GetErrorDescription(ByVal ErrorCode As String) As String
        ' Codes must match exactly as strings; anything else returns "Unknown Error".
        Select Case ErrorCode
            Case "-2146826288"
                Return "#NULL!"
            Case "-2146826281"
                Return "#DIV/0!"
            Case "-2146826273"
                Return "#VALUE!"
            Case "-2146826265"
                Return "#REF!"
            Case "-2146826259"
                Return "#NAME?"
            Case "-2146826252"
                Return "#NUM!"
            Case "-2146826246"
                Return "#N/A"
            Case Else
                Return "Unknown Error"
        End Select
    End Function

End Module
