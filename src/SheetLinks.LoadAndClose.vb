Imports Microsoft.Office.Interop.Excel

Partial Class SheetLinks

    ''' <summary>
    ''' Sets up the three parallel lists, the column resizer and the sheet-activation refresh of the
    ''' workbook active when the pane opens. isloaded is set last, so resize and activation events
    ''' during setup are ignored.
    ''' </summary>
    Private Sub MemorizeRanges_Load(sender As Object, e As EventArgs)
        aApp = Globals.ThisAddIn.Application
        awb = aApp.ActiveWorkbook

        sheetList = New List(Of Worksheet)
        rangeAddresses = New List(Of String)
        listViewResizer = New Z111_ListViewResizer(Of ListView)(ListView1)

        MyWorkbook = awb
        AddHandler MyWorkbook.SheetActivate, AddressOf MyWorkbook_SheetActivate

        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()

        isloaded = True
    End Sub

    ''' <summary>
    ''' The hint tooltips and the workbook handler are released before the close is raised, so
    ''' nothing of the pane stays on screen or reacts to Excel afterwards.
    ''' </summary>
    Private Sub CloseButton_Click(sender As Object, e As EventArgs)
        DisposeAllToolTips(controlTooltips)
        If MyWorkbook IsNot Nothing Then RemoveHandler MyWorkbook.SheetActivate, AddressOf MyWorkbook_SheetActivate
        MyWorkbook = Nothing
        RaiseEvent RequestClose(Me, EventArgs.Empty)
    End Sub

End Class
