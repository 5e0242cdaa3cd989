' Part of the Excel stand-in: Names and Name, over ClosedXML's defined names.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel
    ''' <summary>
    ''' Names(number) out of range raises a .NET list error in this stub, whereas Excel raises a COM
    ''' error for a bad index.
    ''' </summary>
    Public Class Names
        Implements IEnumerable
        Private ReadOnly _wb As Workbook
        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub
        Private Function All() As List(Of Name)
            Dim list As New List(Of Name)
            For Each dn In _wb.XL.DefinedNames
                list.Add(New Name(_wb, dn, Nothing))
            Next
            For Each ws In _wb.SheetList
                For Each dn In ws.XL.DefinedNames
                    list.Add(New Name(_wb, dn, ws))
                Next
            Next
            Return list
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return All().Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object, Optional IndexLocal As Object = Nothing, Optional RefersTo As Object = Nothing) As Name
            Get
                If TypeOf Index Is String Then
                    Dim n = Find(CStr(Index), Nothing)
                    If n Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Name not found", -2147352565)
                    Return n
                End If
                Return All()(CInt(Index) - 1)
            End Get
        End Property
        Friend Function Find(text As String, scope As Worksheet) As Name
            Dim list = All()
            Dim hit = list.FirstOrDefault(Function(n) n.Scope Is scope AndAlso scope IsNot Nothing AndAlso String.Equals(n.ShortName, text, StringComparison.OrdinalIgnoreCase))
            If hit Is Nothing Then hit = list.FirstOrDefault(Function(n) String.Equals(n.Name, text, StringComparison.OrdinalIgnoreCase))
            If hit Is Nothing Then hit = list.FirstOrDefault(Function(n) n.Scope Is Nothing AndAlso String.Equals(n.ShortName, text, StringComparison.OrdinalIgnoreCase))
            Return hit
        End Function
        Public Function Add(Optional Name As Object = Nothing, Optional RefersTo As Object = Nothing, Optional Visible As Object = Nothing,
                            Optional MacroType As Object = Nothing, Optional ShortcutKey As Object = Nothing, Optional Category As Object = Nothing,
                            Optional NameLocal As Object = Nothing, Optional RefersToLocal As Object = Nothing, Optional CategoryLocal As Object = Nothing,
                            Optional RefersToR1C1 As Object = Nothing, Optional RefersToR1C1Local As Object = Nothing) As Name
            Dim text = CStr(Name)
            Dim refers As String
            If TypeOf RefersTo Is Range Then
                refers = DirectCast(RefersTo, Range).Address(External:=True)
                refers = refers.Substring(refers.IndexOf("]"c) + 1).TrimStart("'"c)
                refers = DirectCast(RefersTo, Range).Worksheet.XLQuotedName & "!" & DirectCast(RefersTo, Range).Address()
            Else
                ' RefersToR1C1 and RefersToR1C1Local are never read in this stub, so a name given
                ' only in R1C1 form gets no reference, unlike Excel's Names.Add, which accepts it.
                refers = CStr(If(RefersTo, RefersToLocal))
            End If
            If refers.StartsWith("=") Then refers = refers.Substring(1)
            Dim existing = _wb.XL.DefinedNames.FirstOrDefault(Function(d) String.Equals(d.Name, text, StringComparison.OrdinalIgnoreCase))
            If existing IsNot Nothing Then existing.Delete()
            Dim dn = _wb.XL.DefinedNames.Add(text, refers)
            If Visible IsNot Nothing Then dn.Visible = CBool(Visible)
            Return New Name(_wb, dn, Nothing)
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return All().GetEnumerator()
        End Function
    End Class

    Public Class Name
        Private ReadOnly _wb As Workbook
        Friend ReadOnly DN As IXLDefinedName
        Friend ReadOnly Scope As Worksheet
        Friend Sub New(wb As Workbook, dn As IXLDefinedName, scope As Worksheet)
            _wb = wb
            Me.DN = dn
            Me.Scope = scope
        End Sub
        Public ReadOnly Property Parent As Object
            Get
                Return If(CObj(Scope), _wb)
            End Get
        End Property
        Friend ReadOnly Property ShortName As String
            Get
                Return DN.Name
            End Get
        End Property
        Public Property Name As String
            Get
                If Scope IsNot Nothing Then Return Scope.XLQuotedName & "!" & DN.Name
                Return DN.Name
            End Get
            Set(value As String)
                DN.Name = value
            End Set
        End Property
        Public Property RefersTo As Object
            Get
                Return "=" & DN.RefersTo
            End Get
            Set(value As Object)
                Dim s = CStr(value)
                DN.RefersTo = If(s.StartsWith("="), s.Substring(1), s)
            End Set
        End Property
        Public Property Value As String
            Get
                Return CStr(RefersTo)
            End Get
            Set(value As String)
                RefersTo = value
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return DN.Visible
            End Get
            Set(value As Boolean)
                DN.Visible = value
            End Set
        End Property
        ''' <summary>
        ''' This stub always returns False, whereas Excel reports whether the name is marked as a
        ''' workbook parameter.
        ''' </summary>
        Public ReadOnly Property WorkbookParameter As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property RefersToRange As Range
            Get
                Dim r = _wb.Application.ResolveReference(DN.RefersTo, If(Scope, TryCast(_wb.ActiveSheet, Worksheet)))
                If r Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC", -2146827284)
                Return r
            End Get
        End Property
        Public Sub Delete()
            DN.Delete()
        End Sub
    End Class

    Partial Public Class Worksheet
        Friend ReadOnly Property XLQuotedName As String
            Get
                Return RangeAddress.QuoteSheet(Name)
            End Get
        End Property
        ''' <summary>
        ''' In this stub it gives the workbook's whole Names collection, global names included,
        ''' whereas Excel's Worksheet.Names holds only the names scoped to that sheet.
        ''' </summary>
        Public ReadOnly Property Names As Names
            Get
                Return _wb.Names
            End Get
        End Property
    End Class
End Namespace
