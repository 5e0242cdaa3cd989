' Stand-in for Excel's Workbooks, Workbook, Sheets and Window objects, over ClosedXML's
' XLWorkbook. Each Workbook has one Window, which holds the selection, zoom and gridlines.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly _app As Application
        Private ReadOnly _books As New List(Of Workbook)
        Private _counter As Integer

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _books.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                If TypeOf Index Is String Then
                    Dim wb = Find(CStr(Index))
                    If wb Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Subscript out of range", -2147352565)
                    Return wb
                End If
                ' A number outside 1 to Count throws ArgumentOutOfRangeException here, not the
                ' COMException that the name branch above and Excel raise.
                Return _books(CInt(Index) - 1)
            End Get
        End Property

        Friend Function Find(name As String) As Workbook
            Return _books.FirstOrDefault(Function(b) String.Equals(b.Name, name, StringComparison.OrdinalIgnoreCase) OrElse
                                             String.Equals(IO.Path.GetFileNameWithoutExtension(b.Name), name, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>A new workbook with one sheet, named Book1, Book2, …, made active.</summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            ' Template is ignored, and the new workbook always has exactly one sheet, Sheet1.
            ' Excel instead uses the template given and its SheetsInNewWorkbook setting.
            _counter += 1
            Dim xl As New XLWorkbook()
            xl.Worksheets.Add("Sheet1")
            Dim wb As New Workbook(_app, xl, "Book" & _counter, "")
            _books.Add(wb)
            _app.SetActiveWorkbook(wb)
            Return wb
        End Function

        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing,
                             Optional Format As Object = Nothing, Optional Password As Object = Nothing) As Workbook
            ' UpdateLinks, ReadOnly, Format and Password are ignored here, whereas Excel opens the
            ' file read-only or with the password when they are given.
            Dim full = IO.Path.GetFullPath(Filename)
            Dim xl As New XLWorkbook(full)
            Dim wb As New Workbook(_app, xl, IO.Path.GetFileName(full), IO.Path.GetDirectoryName(full))
            _books.Add(wb)
            _app.SetActiveWorkbook(wb)
            Return wb
        End Function

        Friend Sub Remove(wb As Workbook)
            _books.Remove(wb)
            If _app.ActiveWorkbook Is wb Then _app.SetActiveWorkbook(_books.LastOrDefault())
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _books.ToList().GetEnumerator()
        End Function
    End Class

    Public Delegate Sub WorkbookEvents_SheetSelectionChangeEventHandler(Sh As Object, Target As Range)
    Public Delegate Sub WorkbookEvents_SheetActivateEventHandler(Sh As Object)

    Partial Public Class Workbook
        Private ReadOnly _app As Application
        Public Event SheetSelectionChange As WorkbookEvents_SheetSelectionChangeEventHandler
        Public Event SheetActivate As WorkbookEvents_SheetActivateEventHandler
        Public ReadOnly Property XL As XLWorkbook
        Private _name As String
        Private _path As String
        Friend ReadOnly SheetList As New List(Of Worksheet)
        Private ReadOnly _window As Window
        Public ReadOnly Property Names As Names
        Public Property Saved As Boolean = True

        Friend Sub New(app As Application, xl As XLWorkbook, name As String, path As String)
            _app = app
            Me.XL = xl
            _name = name
            _path = path
            For Each s In xl.Worksheets
                SheetList.Add(New Worksheet(Me, s))
            Next
            Names = New Names(Me)
            _window = New Window(Me)
            If SheetList.Count > 0 Then _window.SetActiveSheet(SheetList(0))
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property
        Public ReadOnly Property Parent As Application
            Get
                Return _app
            End Get
        End Property
        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property
        Public ReadOnly Property Path As String
            Get
                Return _path
            End Get
        End Property
        Public ReadOnly Property FullName As String
            Get
                If _path = "" Then Return _name
                Return IO.Path.Combine(_path, _name)
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(Me, SheetList)
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets
            Get
                Return New Sheets(Me, SheetList)
            End Get
        End Property
        Public ReadOnly Property Windows As WindowList
            Get
                ' There is always exactly one window per workbook in this stub; Excel can hold
                ' more through NewWindow.
                Return New WindowList(New List(Of Window) From {_window})
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return _window.ActiveSheet
            End Get
        End Property

        Friend Function FindSheet(name As String) As Worksheet
            Return SheetList.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Sub Activate()
            _app.SetActiveWorkbook(Me)
        End Sub

        Public Sub Save()
            If _path = "" Then Throw New InvalidOperationException("The workbook has no file yet: use SaveAs.")
            XL.SaveAs(FullName)
            Saved = True
        End Sub

        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing,
                          Optional CreateBackup As Object = Nothing, Optional AccessMode As Object = Nothing,
                          Optional ConflictResolution As Object = Nothing, Optional AddToMru As Object = Nothing,
                          Optional TextCodepage As Object = Nothing, Optional TextVisualLayout As Object = Nothing, Optional Local As Object = Nothing)
            ' Every option except Filename is ignored, so FileFormat does not choose the saved
            ' format as it does in Excel. A name without an extension gets .xlsx added.
            Dim full = IO.Path.GetFullPath(CStr(Filename))
            If IO.Path.GetExtension(full) = "" Then full &= ".xlsx"
            XL.SaveAs(full)
            _name = IO.Path.GetFileName(full)
            _path = IO.Path.GetDirectoryName(full)
            Saved = True
        End Sub

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            If _app.OnWorkbookBeforeClose(Me) Then Return
            ' When SaveChanges is omitted, the workbook closes without saving here, whereas Excel
            ' asks the user when the workbook has unsaved changes.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then
                If Filename IsNot Nothing Then SaveAs(Filename) Else Save()
            End If
            _app.Workbooks.Remove(Me)
        End Sub

        Friend Sub OnSheetSelectionChange(sh As Worksheet, target As Range)
            RaiseEvent SheetSelectionChange(sh, target)
        End Sub
        Friend Sub OnSheetActivate(sh As Worksheet)
            RaiseEvent SheetActivate(sh)
        End Sub

        Friend Sub Recalculate()
            XL.RecalculateAllFormulas()
        End Sub
    End Class

    ''' <summary>Worksheets and Sheets of a workbook (this stand-in has no chart sheets).</summary>
    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly _wb As Workbook
        Private ReadOnly _list As List(Of Worksheet)

        Friend Sub New(wb As Workbook, list As List(Of Worksheet))
            _wb = wb
            _list = list
        End Sub

        Public ReadOnly Property Parent As Workbook
            Get
                Return _wb
            End Get
        End Property
        Public ReadOnly Property Application As Application
            Get
                Return _wb.Application
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        ''' <summary>One sheet by index or name, or a Sheets of several by an array of them.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                If TypeOf Index Is Array Then
                    Dim picked As New List(Of Worksheet)
                    For Each i In DirectCast(Index, Array)
                        picked.Add(DirectCast(Item(i), Worksheet))
                    Next
                    Return New Sheets(_wb, picked)
                End If
                If TypeOf Index Is String Then
                    Dim s = _wb.FindSheet(CStr(Index))
                    If s Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Subscript out of range", -2147352565)
                    Return s
                End If
                Dim n = CInt(Index)
                If n < 1 OrElse n > _list.Count Then Throw New System.Runtime.InteropServices.COMException("Subscript out of range", -2147352565)
                Return _list(n - 1)
            End Get
        End Property

        ''' <summary>A new sheet before or after the one given (else before the active one), made active.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing,
                            Optional Type As Object = Nothing) As Object
            ' Count and Type are ignored, so exactly one worksheet is added each time, whereas
            ' Excel adds Count sheets of the given type.
            Dim pos As Integer
            If After IsNot Nothing Then
                pos = DirectCast(After, Worksheet).Index + 1
            ElseIf Before IsNot Nothing Then
                pos = DirectCast(Before, Worksheet).Index
            Else
                pos = DirectCast(_wb.ActiveSheet, Worksheet).Index
            End If
            Dim n = 1
            Do While _wb.FindSheet("Sheet" & n) IsNot Nothing
                n += 1
            Loop
            Dim xs = _wb.XL.Worksheets.Add("Sheet" & n, pos)
            Dim ws As New Worksheet(_wb, xs)
            _wb.SheetList.Insert(pos - 1, ws)
            ws.Activate()
            Return ws
        End Function

        Public Sub [Select](Optional Replace As Object = Nothing)
            ' Replace is ignored, and the group always replaces the current selection; in Excel,
            ' Replace:=False adds these sheets to those already selected.
            If _list.Count = 0 Then Return
            _list(0).Activate()
            _wb.Windows(1).SetSelectedSheets(_list)
        End Sub

        Public Sub Delete()
            For Each s In _list.ToList()
                s.Delete()
            Next
        End Sub

        Public Sub Copy(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            Dim anchor = TryCast(After, Worksheet)
            For Each s In _list.ToList()
                If anchor IsNot Nothing Then
                    s.Copy(After:=anchor)
                    anchor = DirectCast(anchor.Parent.ActiveSheet, Worksheet)
                Else
                    s.Copy(Before, After)
                End If
            Next
        End Sub

        Public Sub Move(Optional Before As Object = Nothing, Optional After As Object = Nothing)
            For Each s In _list.ToList()
                s.Move(Before, After)
                If After IsNot Nothing Then After = s
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>Excel's Windows collection (named apart so it does not hide the System.Windows namespace).</summary>
    Public Class WindowList
        Implements IEnumerable
        Private ReadOnly _list As List(Of Window)
        Friend Sub New(list As List(Of Window))
            _list = list
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Window
            Get
                ' An index outside 1 to Count throws ArgumentOutOfRangeException here; Excel
                ' raises a COMException.
                Return _list(CInt(Index) - 1)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class

    ''' <summary>A workbook's window: active sheet, selection, selected sheets, zoom, gridlines.</summary>
    Public Class Window
        Private ReadOnly _wb As Workbook
        Private _activeSheet As Worksheet
        Private _selectedSheets As List(Of Worksheet)
        Private ReadOnly _selection As New Dictionary(Of Worksheet, Object)
        Private ReadOnly _activeCell As New Dictionary(Of Worksheet, Range)
        Private ReadOnly _zoom As New Dictionary(Of Worksheet, Object)
        Public Property Visible As Boolean = True

        Friend Sub New(wb As Workbook)
            _wb = wb
        End Sub

        Public ReadOnly Property Parent As Workbook
            Get
                Return _wb
            End Get
        End Property
        Public ReadOnly Property Caption As String
            Get
                ' Caption is read-only here and always equals the workbook's name; in Excel,
                ' Caption can be set and then differs from the name.
                Return _wb.Name
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return _activeSheet
            End Get
        End Property

        Friend Sub SetActiveSheet(ws As Worksheet)
            _activeSheet = ws
            If _selectedSheets Is Nothing OrElse Not _selectedSheets.Contains(ws) Then _selectedSheets = New List(Of Worksheet) From {ws}
        End Sub

        Friend Sub SetSelectedSheets(list As List(Of Worksheet))
            _selectedSheets = New List(Of Worksheet)(list)
        End Sub

        Public ReadOnly Property SelectedSheets As Sheets
            Get
                Dim live = _selectedSheets.Where(Function(s) _wb.SheetList.Contains(s)).ToList()
                If live.Count = 0 AndAlso _activeSheet IsNot Nothing Then live.Add(_activeSheet)
                Return New Sheets(_wb, live)
            End Get
        End Property

        ''' <summary>The active sheet's selection: a Range (A1 until something is selected) or a chart.</summary>
        Public ReadOnly Property Selection As Object
            Get
                If _activeSheet Is Nothing Then Return Nothing
                Dim sel As Object = Nothing
                If Not _selection.TryGetValue(_activeSheet, sel) Then sel = _activeSheet.Range("A1")
                Return sel
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                If _activeSheet Is Nothing Then Return Nothing
                Dim c As Range = Nothing
                If _activeCell.TryGetValue(_activeSheet, c) Then Return c
                Dim sel = TryCast(Selection, Range)
                If sel Is Nothing Then Return Nothing
                Return sel.Cells(1, 1)
            End Get
        End Property

        Friend Sub SetSelection(ws As Worksheet, sel As Object, Optional activeCell As Range = Nothing)
            _selection(ws) = sel
            If activeCell IsNot Nothing Then
                _activeCell(ws) = activeCell
            ElseIf TypeOf sel Is Range Then
                _activeCell(ws) = DirectCast(sel, Range).Cells(1, 1)
            Else
                _activeCell.Remove(ws)
            End If
        End Sub

        Public Property Zoom As Object
            Get
                Dim z As Object = Nothing
                If _activeSheet IsNot Nothing AndAlso _zoom.TryGetValue(_activeSheet, z) Then Return z
                Return 100
            End Get
            Set(value As Object)
                If _activeSheet IsNot Nothing Then _zoom(_activeSheet) = value
                ' Sheets selected together (grouped) all take the zoom, as in Excel.
                If _selectedSheets IsNot Nothing Then _selectedSheets.ForEach(Sub(s) _zoom(s) = value)
            End Set
        End Property

        Public Property DisplayGridlines As Boolean
            Get
                If _activeSheet Is Nothing Then Return True
                Return _activeSheet.XL.ShowGridLines
            End Get
            Set(value As Boolean)
                If _activeSheet IsNot Nothing Then _activeSheet.XL.ShowGridLines = value
            End Set
        End Property

        Public Sub Activate()
            _wb.Activate()
        End Sub
        Public Sub Close(Optional SaveChanges As Object = Nothing)
            _wb.Close(SaveChanges)
        End Sub
    End Class
End Namespace
