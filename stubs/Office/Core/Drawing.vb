' Part of the Office core stand-in (Microsoft.Office.Core): the drawing formats that chart parts
' hand out through Format (fill, line, colour, text frame), as plain objects that keep what is set.
Namespace Microsoft.Office.Core

    ''' <summary>A colour of a fill or line: Excel's ColorFormat, which it is.</summary>
    Public Class ColorFormat
        Inherits Microsoft.Office.Interop.Excel.ColorFormat
    End Class

    Public Class FillFormat
        Public ReadOnly Property ForeColor As New ColorFormat()
        Public ReadOnly Property BackColor As New ColorFormat()
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property Transparency As Single

        Public Sub Solid()
            Visible = MsoTriState.msoTrue
        End Sub
    End Class

    Public Class LineFormat
        Public ReadOnly Property ForeColor As New ColorFormat()
        Public ReadOnly Property BackColor As New ColorFormat()
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property Transparency As Single
        Public Property Weight As Single = 0.75
        Public Property DashStyle As MsoLineDashStyle = MsoLineDashStyle.msoLineSolid
    End Class

    Public Class Font2
        Public Property Name As String = "Calibri"
        Public Property Size As Single = 10
        Public Property Bold As MsoTriState = MsoTriState.msoFalse
        Public Property Italic As MsoTriState = MsoTriState.msoFalse
        Public Property UnderlineStyle As MsoTextUnderlineType = MsoTextUnderlineType.msoNoUnderline
        Public Property Strike As Integer
        Public ReadOnly Property Fill As New FillFormat()
    End Class

    ''' <summary>The text of a chart part and its font.</summary>
    Public Class TextRange2
        Public Property Text As String = ""
        Public ReadOnly Property Font As Font2

        Friend Sub New(font As Font2)
            Me.Font = font
        End Sub

        Public Sub InsertChartField(ChartFieldType As MsoChartFieldType, Optional Formula As String = "", Optional Position As Integer = -1)
        End Sub
    End Class

    Public Class TextFrame2
        Public ReadOnly Property TextRange As TextRange2

        Friend Sub New(font As Font2)
            TextRange = New TextRange2(font)
        End Sub
    End Class
End Namespace
