' Part of the Excel stand-in: Application.FindFormat / ReplaceFormat (the format a Find matches).
Namespace Microsoft.Office.Interop.Excel
    Public Class CellFormat
        Public Sub Clear()
        End Sub
    End Class
End Namespace
