' Part of the Excel stand-in: Application.FindFormat (the format a Find matches).
' It keeps the format properties set on it; a cell matches when it has all of them.
Namespace Microsoft.Office.Interop.Excel
    Public Class CellFormat
        Implements IStyleTarget
        Private ReadOnly _set As New Dictionary(Of String, Object)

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

        Public Property IndentLevel As Object
            Get
                Return GetStyleValue("IndentLevel")
            End Get
            Set(value As Object)
                SetStyleValue("IndentLevel", value)
            End Set
        End Property

        Public Sub Clear()
            _set.Clear()
        End Sub

        ''' <summary>True when the cell (r, c) of the sheet has every property set here.</summary>
        Friend Function Matches(ws As Worksheet, r As Integer, c As Integer) As Boolean
            Dim style = ws.XL.Cell(r, c).Style
            For Each p In _set
                Dim v = CellStyle.Read(style, p.Key, ws.Parent.XL)
                If TypeOf v Is String OrElse TypeOf p.Value Is String Then
                    If Not String.Equals(CStr(v), CStr(p.Value), StringComparison.OrdinalIgnoreCase) Then Return False
                ElseIf CDbl(v) <> CDbl(p.Value) Then
                    Return False
                End If
            Next
            Return True
        End Function

        Private Function GetStyleValue(key As String) As Object Implements IStyleTarget.GetStyleValue
            Dim v As Object = Nothing
            Return If(_set.TryGetValue(key, v), v, Nothing)
        End Function

        ''' <summary>Keeps a value as a cell would read it back (colours as OLE numbers).</summary>
        Private Sub SetStyleValue(key As String, value As Object) Implements IStyleTarget.SetStyleValue
            _set(key) = If(key.EndsWith("Color"), CDbl(CellStyle.OleValue(value)), value)
        End Sub
    End Class
End Namespace
