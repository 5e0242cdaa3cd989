' Part of the Excel stand-in: the data members of Worksheet (AutoFilter, ListObjects, tracer
' arrows), of Workbook (FileFormat and the links to other workbooks in its formulas) and the
' Find settings Excel keeps in the Application.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Partial Public Class Worksheet
        ''' <summary>Tracer arrows shown: per cell (and direction) the arrows, each a list of the cells it links to.</summary>
        Friend ReadOnly Arrows As New Dictionary(Of (Integer, Integer, Boolean), List(Of List(Of Range)))

        Public Sub ClearArrows()
            Arrows.Clear()
        End Sub

        ''' <summary>Whether the sheet shows an AutoFilter; set False to remove it (rows show again), as Excel.</summary>
        Public Property AutoFilterMode As Boolean
            Get
                Return XL.AutoFilter.IsEnabled
            End Get
            Set(value As Boolean)
                If Not value AndAlso XL.AutoFilter.IsEnabled Then XL.AutoFilter.Clear()
            End Set
        End Property

        Public ReadOnly Property AutoFilter As AutoFilter
            Get
                If Not XL.AutoFilter.IsEnabled Then Return Nothing
                Return New AutoFilter(Me)
            End Get
        End Property

        Public ReadOnly Property ListObjects As ListObjects
            Get
                Return New ListObjects(Me)
            End Get
        End Property
    End Class

    Partial Public Class Workbook
        ''' <summary>The other books the formulas refer to ([path]name), as [n] in the text ClosedXML stores.</summary>
        Friend ReadOnly ExternalBooks As New List(Of String)

        ''' <summary>The XlFileFormat of the workbook's file type (a new book: the default, xlsx).</summary>
        Public ReadOnly Property FileFormat As XlFileFormat
            Get
                Select Case IO.Path.GetExtension(Name).ToLowerInvariant()
                    Case ".xlsm" : Return XlFileFormat.xlOpenXMLWorkbookMacroEnabled
                    Case ".xlsb" : Return XlFileFormat.xlExcel12
                    Case ".xls" : Return XlFileFormat.xlExcel8
                    Case ".csv" : Return XlFileFormat.xlCSV
                End Select
                Return XlFileFormat.xlWorkbookDefault
            End Get
        End Property

        ''' <summary>Every formula cell of the workbook with its A1 text.</summary>
        Private Function FormulaCells() As List(Of IXLCell)
            Return SheetList.SelectMany(Function(s) s.XL.CellsUsed(XLCellsUsedOptions.Contents).Where(Function(c) c.HasFormula)).ToList()
        End Function

        Private Shared Function IsBook(x As CellRef, name As String) As Boolean
            Return x.Book <> "" AndAlso String.Equals(x.Book, IO.Path.GetFileName(name), StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The other workbooks the formulas refer to (full names where known), 1-based; Nothing when none.</summary>
        Public Function LinkSources(Optional Type As Object = Nothing) As Object
            Dim found As New List(Of String)
            For Each cell In FormulaCells()
                For Each x In FormulaText.Refs(FormulaText.FromStored("=" & cell.FormulaA1, Me))
                    If x.Book = "" OrElse IsBook(x, Name) Then Continue For
                    Dim open = _app.Workbooks.Find(x.Book)
                    Dim full = If(open IsNot Nothing, open.FullName, x.BookPath & x.Book)
                    If Not found.Contains(full, StringComparer.OrdinalIgnoreCase) Then found.Add(full)
                Next
            Next
            If found.Count = 0 Then Return Nothing
            Dim arr = Array.CreateInstance(GetType(Object), {found.Count}, {1})
            For i = 0 To found.Count - 1
                arr.SetValue(found(i), i + 1)
            Next
            Return arr
        End Function

        ''' <summary>
        ''' Points the references to book Name at NewName instead, those whose sheet NewName has (all when
        ''' it is not open); to this workbook itself they become internal.
        ''' </summary>
        Public Sub ChangeLink(Name As String, NewName As String, Optional Type As Object = Nothing)
            Dim changed = False
            Dim toSelf = String.Equals(IO.Path.GetFileName(NewName), Me.Name, StringComparison.OrdinalIgnoreCase)
            Dim target = If(toSelf, Me, _app.Workbooks.Find(IO.Path.GetFileName(NewName)))
            For Each cell In FormulaCells()
                Dim f = FormulaText.FromStored("=" & cell.FormulaA1, Me)
                Dim g = FormulaText.MapRefs(f, False, 1, 1,
                    Function(x)
                        If Not IsBook(x, Name) OrElse (target IsNot Nothing AndAlso target.FindSheet(x.Sheet) Is Nothing) Then Return Nothing
                        changed = True
                        x.Book = If(toSelf, "", IO.Path.GetFileName(NewName))
                        x.BookPath = If(toSelf OrElse Not IO.Path.IsPathRooted(NewName), "", IO.Path.GetDirectoryName(NewName) & IO.Path.DirectorySeparatorChar)
                        Return FormulaText.WriteA1(x)
                    End Function)
                If g <> f Then cell.FormulaA1 = FormulaText.ToStored(g, Me).Substring(1)
            Next
            If Not changed Then Throw New System.Runtime.InteropServices.COMException("Method 'ChangeLink' of object '_Workbook' failed", -2146827284)
        End Sub

        ''' <summary>Formulas that refer to book Name are replaced by their values.</summary>
        Public Sub BreakLink(Name As String, Type As XlLinkType)
            For Each cell In FormulaCells()
                If Not FormulaText.Refs(FormulaText.FromStored("=" & cell.FormulaA1, Me)).Any(Function(x) IsBook(x, Name)) Then Continue For
                Dim v As XLCellValue
                Try
                    v = FormulaText.CellValue(SheetList.First(Function(s) s.XL Is cell.Worksheet), cell)
                Catch ex As Exception
                    v = cell.CachedValue
                End Try
                cell.FormulaA1 = ""
                cell.Value = v
            Next
        End Sub
    End Class

    Partial Public Class Application
        ''' <summary>The last Find's settings: FindNext reuses them, and a Find that leaves LookIn/LookAt/SearchOrder out too, as Excel.</summary>
        Friend FindWhat As String = ""
        Friend FindLookIn As Integer = XlFindLookIn.xlFormulas
        Friend FindLookAt As Integer = XlLookAt.xlPart
        Friend FindOrder As Integer = XlSearchOrder.xlByRows
        Friend FindMatchCase As Boolean
        Friend FindByFormat As Boolean
    End Class
End Namespace
