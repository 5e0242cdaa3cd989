' Stand-in for Excel's Application object (Microsoft.Office.Interop.Excel.Application): the
' workbooks, what is active and selected, the switches the add-in sets, the events it joins,
' Evaluate and InputBox. ClosedXML holds the cells; this object holds what Excel keeps outside
' the grid. There is no COM here: these are plain managed objects.
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

    Public Delegate Sub AppEvents_SheetSelectionChangeEventHandler(Sh As Object, Target As Range)
    Public Delegate Sub AppEvents_SheetActivateEventHandler(Sh As Object)
    Public Delegate Sub AppEvents_WindowActivateEventHandler(Wb As Workbook, Wn As Window)
    Public Delegate Sub AppEvents_WorkbookBeforeCloseEventHandler(Wb As Workbook, ByRef Cancel As Boolean)

    Partial Public Class Application
        Public ReadOnly Property Workbooks As Workbooks
        Private _activeWorkbook As Workbook

        Public Event SheetSelectionChange As AppEvents_SheetSelectionChangeEventHandler
        Public Event SheetActivate As AppEvents_SheetActivateEventHandler
        Public Event WindowActivate As AppEvents_WindowActivateEventHandler
        Public Event WorkbookBeforeClose As AppEvents_WorkbookBeforeCloseEventHandler

        Public Property ScreenUpdating As Boolean = True
        Public Property EnableEvents As Boolean = True
        Public Property DisplayAlerts As Boolean = True
        Public Property AskToUpdateLinks As Boolean = True
        Public Property Interactive As Boolean = True
        Public Property Calculation As XlCalculation = XlCalculation.xlCalculationAutomatic
        ''' <summary>
        ''' This is fixed at xlDone here, whereas Excel reports xlCalculating or xlPending while a
        ''' recalculation is under way.
        ''' </summary>
        Public ReadOnly Property CalculationState As XlCalculationState = XlCalculationState.xlDone
        Public Property CutCopyMode As Object = False
        Public Property Cursor As XlMousePointer = XlMousePointer.xlDefault
        ''' <summary>
        ''' Name and Version are fixed in this stub; Excel's Version reports the installed build.
        ''' </summary>
        Public ReadOnly Property Name As String = "Microsoft Excel"
        Public ReadOnly Property Version As String = "16.0"
        Public ReadOnly Property FindFormat As New CellFormat()
        ''' <summary>The handle of the host's window; the host sets it once its window exists.</summary>
        Public Property Hwnd As Integer

        ''' <summary>The copy buffer of Range.Copy / Range.Cut, read by PasteSpecial.</summary>
        Friend Property CopySource As Range
        Friend Property CopyIsCut As Boolean

        Public Sub New()
            Workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return _activeWorkbook
            End Get
        End Property

        ''' <summary>
        ''' Unlike Excel, where ThisWorkbook is the workbook that holds the running code (for an
        ''' add-in, the add-in's own workbook), this stub gives the active workbook.
        ''' </summary>
        Public ReadOnly Property ThisWorkbook As Workbook
            Get
                Return _activeWorkbook
            End Get
        End Property

        Friend Sub SetActiveWorkbook(wb As Workbook)
            If wb Is _activeWorkbook Then Return
            _activeWorkbook = wb
            If wb IsNot Nothing Then RaiseEvent WindowActivate(wb, wb.Windows(1))
        End Sub

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return _activeWorkbook?.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                If _activeWorkbook Is Nothing Then Return Nothing
                Return _activeWorkbook.Windows(1)
            End Get
        End Property

        Public ReadOnly Property Windows As WindowList
            Get
                ' Each workbook contributes only its first window, as the stub keeps one window
                ' per workbook; Excel lists every window, including extra windows opened on one
                ' workbook.
                Return New WindowList(Workbooks.Cast(Of Workbook).Select(Function(w) w.Windows(1)).ToList())
            End Get
        End Property

        Public ReadOnly Property Selection As Object
            Get
                Return ActiveWindow?.Selection
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                Return ActiveWindow?.ActiveCell
            End Get
        End Property

        Public ReadOnly Property ActiveChart As Chart
            Get
                Return TryCast(ActiveWindow?.Selection, Chart)
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _activeWorkbook?.Worksheets
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return _activeWorkbook?.Sheets
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return DirectCast(ActiveSheet, Worksheet).Cells
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return DirectCast(ActiveSheet, Worksheet).Rows
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return DirectCast(ActiveSheet, Worksheet).Columns
            End Get
        End Property

        ''' <summary>Application.Range: an address, optionally with book and sheet, or a name.</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                If TypeOf Cell1 Is Range AndAlso Cell2 Is Nothing Then Return DirectCast(Cell1, Range)
                If TypeOf Cell1 Is String Then
                    Dim r = ResolveReference(CStr(Cell1), DirectCast(ActiveSheet, Worksheet))
                    If r Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC", -2146827284)
                    If Cell2 Is Nothing Then Return r
                    Return r.Worksheet.Range(r, Cell2)
                End If
                Return DirectCast(ActiveSheet, Worksheet).Range(Cell1, Cell2)
            End Get
        End Property

        ''' <summary>Finds a reference such as [Book.xlsx]'Sheet 1'!A1:B2, Sheet!A1 or a defined name.</summary>
        Friend Function ResolveReference(text As String, defaultSheet As Worksheet) As Range
            text = text.Trim()
            If text.StartsWith("=") Then text = text.Substring(1)
            Dim book As Workbook = If(defaultSheet IsNot Nothing, defaultSheet.Parent, _activeWorkbook)
            Dim sheet As Worksheet = defaultSheet
            Dim addr As String = text
            Dim bang = text.LastIndexOf("!"c)
            If bang > 0 Then
                Dim prefix = text.Substring(0, bang)
                addr = text.Substring(bang + 1)
                If prefix.StartsWith("'") AndAlso prefix.EndsWith("'") Then prefix = prefix.Substring(1, prefix.Length - 2).Replace("''", "'")
                If prefix.StartsWith("[") Then
                    Dim close = prefix.IndexOf("]"c)
                    Dim bookName = prefix.Substring(1, close - 1)
                    book = Workbooks.Find(bookName)
                    If book Is Nothing Then Return Nothing
                    prefix = prefix.Substring(close + 1)
                End If
                sheet = book.FindSheet(prefix)
                If sheet Is Nothing Then Return Nothing
            ElseIf book IsNot Nothing AndAlso Not RangeAddress.IsAddress(addr) Then
                Dim nm = book.Names.Find(addr, sheet)
                If nm IsNot Nothing Then Return nm.RefersToRange
                Return Nothing
            End If
            If sheet Is Nothing Then Return Nothing
            If Not RangeAddress.IsAddress(addr) Then
                Dim nm = book.Names.Find(addr, sheet)
                If nm IsNot Nothing Then Return nm.RefersToRange
                Return Nothing
            End If
            Return New Range(sheet, RangeAddress.ParseList(addr))
        End Function

        Public Function Union(Arg1 As Range, Arg2 As Range, Optional Arg3 As Object = Nothing, Optional Arg4 As Object = Nothing,
                              Optional Arg5 As Object = Nothing, Optional Arg6 As Object = Nothing, Optional Arg7 As Object = Nothing,
                              Optional Arg8 As Object = Nothing) As Range
            Dim areas As New List(Of RangeArea)(Arg1.AreaList)
            For Each a In New Object() {Arg2, Arg3, Arg4, Arg5, Arg6, Arg7, Arg8}
                Dim r = TryCast(a, Range)
                If r Is Nothing Then Continue For
                If r.Worksheet IsNot Arg1.Worksheet Then Throw New System.Runtime.InteropServices.COMException("Union of ranges on different sheets", -2146827284)
                areas.AddRange(r.AreaList)
            Next
            Return New Range(Arg1.Worksheet, areas)
        End Function

        Public Function Intersect(Arg1 As Range, Arg2 As Range, Optional Arg3 As Object = Nothing, Optional Arg4 As Object = Nothing) As Range
            Dim result As Range = Arg1
            For Each a In New Object() {Arg2, Arg3, Arg4}
                Dim r = TryCast(a, Range)
                If r Is Nothing Then Continue For
                If result Is Nothing OrElse r.Worksheet IsNot result.Worksheet Then Return Nothing
                Dim areas As New List(Of RangeArea)
                For Each x In result.AreaList
                    For Each y In r.AreaList
                        Dim i = x.Intersect(y)
                        If i.HasValue Then areas.Add(i.Value)
                    Next
                Next
                If areas.Count = 0 Then Return Nothing
                result = New Range(result.Worksheet, areas)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Scroll is ignored here, while Excel with Scroll True scrolls so the range sits at the
        ''' top left. With no Reference this returns, where Excel goes back to the previous Goto
        ''' place.
        ''' </summary>
        Public Sub [Goto](Optional Reference As Object = Nothing, Optional Scroll As Object = Nothing)
            Dim r As Range = TryCast(Reference, Range)
            If r Is Nothing AndAlso TypeOf Reference Is String Then r = Range(Reference)
            If r Is Nothing Then Return
            r.Worksheet.Parent.Activate()
            r.Worksheet.Activate()
            r.Select()
        End Sub

        ''' <summary>Evaluates an expression as Excel does: a reference gives a Range, else a value.</summary>
        Public Function Evaluate(Name As Object) As Object
            Dim ws = TryCast(ActiveSheet, Worksheet)
            If ws Is Nothing Then Return Nothing
            Return ws.Evaluate(Name)
        End Function

        Public Function ConvertFormula(Formula As Object, FromReferenceStyle As XlReferenceStyle, Optional ToReferenceStyle As Object = Nothing,
                                       Optional ToAbsolute As Object = Nothing, Optional RelativeTo As Object = Nothing) As Object
            Return FormulaText.ConvertFormula(CStr(Formula), FromReferenceStyle, ToReferenceStyle, ToAbsolute, TryCast(RelativeTo, Range))
        End Function

        ''' <summary>
        ''' Left, Top, HelpFile and HelpContextID are accepted but never used by this stub.
        ''' </summary>
        Public Function InputBox(Prompt As String, Optional Title As Object = Nothing, Optional [Default] As Object = Nothing,
                                 Optional Left As Object = Nothing, Optional Top As Object = Nothing, Optional HelpFile As Object = Nothing,
                                 Optional HelpContextID As Object = Nothing, Optional Type As Object = Nothing) As Object
            Dim t As Integer = If(Type Is Nothing, 2, CInt(Type))
            Return InputBoxDialog.Show(Prompt, If(Title Is Nothing, "Input", CStr(Title)), [Default], t)
        End Function

        ''' <summary>Turns the text a user typed in an InputBox into what Excel returns for its Type.</summary>
        Public Function ParseInputBoxAnswer(text As String, type As Integer) As Object
            ' Only the exact values 8 and 1 are converted; any other Type, including sums such as
            ' 9 that Excel accepts, gives the typed text back. A number that fails to parse gives
            ' Nothing, where Excel asks again.
            If type = 8 Then
                Return ResolveReference(text, TryCast(ActiveSheet, Worksheet))
            ElseIf type = 1 Then
                Dim d As Double
                If Double.TryParse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Return d
                Return Nothing
            End If
            Return text
        End Function

        ''' <summary>
        ''' An empty body: with no queries here there is nothing to wait for.
        ''' </summary>
        Public Sub CalculateUntilAsyncQueriesDone()
        End Sub
        Public Sub Calculate()
            For Each wb As Workbook In Workbooks
                wb.Recalculate()
            Next
        End Sub
        ''' <summary>
        ''' Wait is ignored: this always uses SendWait, so it blocks until the keys are processed,
        ''' whereas Excel does not wait by default.
        ''' </summary>
        Public Sub SendKeys(Keys As Object, Optional Wait As Object = Nothing)
            System.Windows.Forms.SendKeys.SendWait(CStr(Keys))
        End Sub

        Friend Sub OnSheetSelectionChange(sh As Worksheet, target As Range)
            If Not EnableEvents Then Return
            sh.Parent.OnSheetSelectionChange(sh, target)
            RaiseEvent SheetSelectionChange(sh, target)
        End Sub
        Friend Sub OnSheetActivate(sh As Worksheet)
            If Not EnableEvents Then Return
            sh.Parent.OnSheetActivate(sh)
            RaiseEvent SheetActivate(sh)
        End Sub
        Friend Function OnWorkbookBeforeClose(wb As Workbook) As Boolean
            Dim cancel As Boolean = False
            If EnableEvents Then RaiseEvent WorkbookBeforeClose(wb, cancel)
            Return cancel
        End Function
    End Class
End Namespace
