' Part of the Excel stand-in: ListObjects / ListObject over ClosedXML's tables, and a sheet's
' AutoFilter object.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Class ListObjects
        Implements IEnumerable
        Private ReadOnly _ws As Worksheet
        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub
        Private Function All() As List(Of ListObject)
            Return _ws.XL.Tables.Select(Function(t) New ListObject(_ws, t)).ToList()
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return _ws.XL.Tables.Count()
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As ListObject
            Get
                If TypeOf Index Is String Then Return New ListObject(_ws, _ws.XL.Tables.Table(CStr(Index)))
                ' An index outside 1 to Count throws .NET's ArgumentOutOfRangeException here,
                ' where Excel raises a COMException.
                Return All()(CInt(Index) - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return All().GetEnumerator()
        End Function
    End Class

    ''' <summary>A table of a sheet.</summary>
    Public Class ListObject
        Private ReadOnly _ws As Worksheet
        Private ReadOnly _table As IXLTable
        Friend Sub New(ws As Worksheet, table As IXLTable)
            _ws = ws
            _table = table
        End Sub
        Public Property Name As String
            Get
                Return _table.Name
            End Get
            Set(value As String)
                _table.Name = value
            End Set
        End Property
        ''' <summary>The whole table, header row included.</summary>
        Public ReadOnly Property Range As Range
            Get
                Dim a = _table.RangeAddress
                Return New Range(_ws, a.FirstAddress.RowNumber, a.FirstAddress.ColumnNumber, a.LastAddress.RowNumber, a.LastAddress.ColumnNumber)
            End Get
        End Property
        ''' <summary>Turns the table into a plain range: the cells keep their contents.</summary>
        Public Sub Unlist()
            _ws.XL.Tables.Remove(_table.Name)
        End Sub
    End Class

    ''' <summary>The AutoFilter of a sheet (Worksheet.AutoFilter, Nothing when there is none).</summary>
    Public Class AutoFilter
        Private ReadOnly _ws As Worksheet
        Friend Sub New(ws As Worksheet)
            _ws = ws
        End Sub
        Public ReadOnly Property Range As Range
            Get
                Dim a = _ws.XL.AutoFilter.Range.RangeAddress
                Return New Range(_ws, a.FirstAddress.RowNumber, a.FirstAddress.ColumnNumber, a.LastAddress.RowNumber, a.LastAddress.ColumnNumber)
            End Get
        End Property
    End Class
End Namespace
