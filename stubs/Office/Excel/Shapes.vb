' Part of the Excel stand-in: a sheet's Shapes (its charts, then its cell comments, which Excel
' also keeps as shapes), Workbook.DisplayDrawingObjects, and where a drawing object lies over
' the grid (points from A1, from the sheet's column widths and row heights).
Imports ClosedXML.Excel
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Worksheet
        Public ReadOnly Property Shapes As Shapes
            Get
                ' Each read builds a new list from the sheet's charts and cell comments only.
                ' Pictures, text boxes and the other drawing objects that Excel's Shapes holds
                ' never appear, and a shape added later is absent from a Shapes already fetched.
                Return New Shapes(Me)
            End Get
        End Property
    End Class

    Partial Public Class Workbook
        Public Property DisplayDrawingObjects As XlDisplayDrawingObjects = XlDisplayDrawingObjects.xlDisplayShapes
    End Class

    Public Class Shapes
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _list As New List(Of Shape)

        Friend Sub New(ws As Worksheet)
            _ws = ws
            For Each co In ws.ChartList
                _list.Add(New Shape(co, Nothing))
            Next
            Dim k = 0
            For Each c In ws.XL.CellsUsed(XLCellsUsedOptions.Comments).Where(Function(x) x.HasComment)
                k += 1
                _list.Add(New Shape(Nothing, New Range(ws, c.Address.RowNumber, c.Address.ColumnNumber, c.Address.RowNumber, c.Address.ColumnNumber)) With {.Name = "Comment " & k})
            Next
            For i = 0 To _list.Count - 1
                _list(i).ZOrderPosition = i + 1
            Next
        End Sub

        Public ReadOnly Property Parent As Worksheet
            Get
                Return _ws
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Shape
            Get
                Dim s = If(TypeOf Index Is String, _list.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(Index), StringComparison.OrdinalIgnoreCase)),
                           _list.ElementAtOrDefault(CInt(Index) - 1))
                If s Is Nothing Then Throw New System.Runtime.InteropServices.COMException("The item with the specified name wasn't found.", -2147024809)
                Return s
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ''' <summary>A chart's frame or a cell comment, seen as a shape.</summary>
    Public Class Shape
        Private ReadOnly _chart As ChartObject
        Private ReadOnly _cell As Range
        Public Property Name As String
        ''' <summary>
        ''' This property can be set in this stub, unlike Excel, where ZOrderPosition is read-only.
        ''' The numbers follow list order, with every chart ahead of every comment, rather than the
        ''' stacking order Excel keeps.
        ''' </summary>
        Public Property ZOrderPosition As Integer

        Friend Sub New(chart As ChartObject, commentCell As Range)
            _chart = chart
            _cell = commentCell
            If chart IsNot Nothing Then Name = chart.Name
        End Sub

        Public ReadOnly Property Type As MsoShapeType
            Get
                Return If(_chart IsNot Nothing, MsoShapeType.msoChart, MsoShapeType.msoComment)
            End Get
        End Property
        Public ReadOnly Property HasChart As MsoTriState
            Get
                Return If(_chart IsNot Nothing, MsoTriState.msoTrue, MsoTriState.msoFalse)
            End Get
        End Property
        Public ReadOnly Property Chart As Chart
            Get
                If _chart Is Nothing Then Throw New System.Runtime.InteropServices.COMException("This member can only be accessed for a chart object.", -2147024809)
                Return _chart.Chart
            End Get
        End Property
        Public ReadOnly Property Parent As Worksheet
            Get
                Return If(_chart IsNot Nothing, _chart.Parent, _cell.Worksheet)
            End Get
        End Property
        Public ReadOnly Property TopLeftCell As Range
            Get
                Return If(_chart IsNot Nothing, _chart.TopLeftCell, _cell)
            End Get
        End Property
        ''' <summary>
        ''' For a comment shape, Left is the left edge of the column after the cell and Top is the
        ''' top of the cell's row. Width and Height are fixed at 96 and 55 points, and every setter
        ''' below leaves the comment unchanged, whereas Excel moves and resizes the comment box.
        ''' </summary>
        Public Property Left As Double
            Get
                Return If(_chart IsNot Nothing, _chart.Left, DrawingLayout.ColumnLeft(_cell.Worksheet, _cell.Column + 1))
            End Get
            Set(value As Double)
                If _chart IsNot Nothing Then _chart.Left = value
            End Set
        End Property
        Public Property Top As Double
            Get
                Return If(_chart IsNot Nothing, _chart.Top, DrawingLayout.RowTop(_cell.Worksheet, _cell.Row))
            End Get
            Set(value As Double)
                If _chart IsNot Nothing Then _chart.Top = value
            End Set
        End Property
        Public Property Width As Double
            Get
                Return If(_chart IsNot Nothing, _chart.Width, 96)
            End Get
            Set(value As Double)
                If _chart IsNot Nothing Then _chart.Width = value
            End Set
        End Property
        Public Property Height As Double
            Get
                Return If(_chart IsNot Nothing, _chart.Height, 55)
            End Get
            Set(value As Double)
                If _chart IsNot Nothing Then _chart.Height = value
            End Set
        End Property
        Public Property LockAspectRatio As MsoTriState
            Get
                Return If(_chart IsNot Nothing, _chart.LockAspectRatio, MsoTriState.msoFalse)
            End Get
            Set(value As MsoTriState)
                If _chart IsNot Nothing Then _chart.LockAspectRatio = value
            End Set
        End Property
        Public Property Placement As XlPlacement
            Get
                Return If(_chart IsNot Nothing, _chart.Placement, XlPlacement.xlMoveAndSize)
            End Get
            Set(value As XlPlacement)
                If _chart IsNot Nothing Then _chart.Placement = value
            End Set
        End Property

        ''' <summary>A comment shape is shown or hidden with its comment.</summary>
        Public Property Visible As MsoTriState
            Get
                If _chart IsNot Nothing Then Return If(_chart.Visible, MsoTriState.msoTrue, MsoTriState.msoFalse)
                Return If(CommentXL().Visible, MsoTriState.msoTrue, MsoTriState.msoFalse)
            End Get
            Set(value As MsoTriState)
                If _chart IsNot Nothing Then _chart.Visible = value <> MsoTriState.msoFalse Else CommentXL().Visible = value <> MsoTriState.msoFalse
            End Set
        End Property

        Private Function CommentXL() As IXLComment
            Return _cell.XLCell(_cell.Row, _cell.Column).GetComment()
        End Function

        ''' <summary>A chart is selected as a chart; a comment's shape becomes the selection itself.</summary>
        Public Sub [Select](Optional Replace As Object = Nothing)
            If _chart IsNot Nothing Then
                _chart.Select()
            Else
                _cell.Worksheet.Activate()
                _cell.Worksheet.Parent.Windows(1).SetSelection(_cell.Worksheet, Me)
            End If
        End Sub

        Public Sub Delete()
            If _chart IsNot Nothing Then _chart.Delete() Else _cell.XLCell(_cell.Row, _cell.Column).Clear(XLClearOptions.Comments)
        End Sub
    End Class

    ''' <summary>Where drawing objects lie over the grid: columns and rows measured in points from A1.</summary>
    Friend Module DrawingLayout
        Function ColumnWidthPoints(ws As Worksheet, c As Integer) As Double
            Dim col = ws.XL.Column(c)
            If col.IsHidden Then Return 0
            Return If(col.Width <= 0, 0, Math.Round(col.Width * 7 + 5) * 0.75)
        End Function

        Function RowHeightPoints(ws As Worksheet, r As Integer) As Double
            Dim row = ws.XL.Row(r)
            Return If(row.IsHidden, 0, row.Height)
        End Function

        Function ColumnLeft(ws As Worksheet, c As Integer) As Double
            Dim x = 0.0
            For i = 1 To c - 1
                x += ColumnWidthPoints(ws, i)
            Next
            Return x
        End Function

        Function RowTop(ws As Worksheet, r As Integer) As Double
            Dim y = 0.0
            For i = 1 To r - 1
                y += RowHeightPoints(ws, i)
            Next
            Return y
        End Function

        ''' <summary>The cell under a point (left, top) of the sheet.</summary>
        Function CellAt(ws As Worksheet, left As Double, top As Double) As Range
            Dim c = 1, x = ColumnWidthPoints(ws, 1)
            Do While x <= left AndAlso c < RangeAddress.MaxColumns
                c += 1
                x += ColumnWidthPoints(ws, c)
            Loop
            Dim r = 1, y = RowHeightPoints(ws, 1)
            Do While y <= top AndAlso r < RangeAddress.MaxRows
                r += 1
                y += RowHeightPoints(ws, r)
            Loop
            Return New Range(ws, r, c, r, c)
        End Function
    End Module
End Namespace
