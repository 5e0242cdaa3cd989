Imports Microsoft.Office.Interop

Partial Class ModifySelection

    ''' <summary>
    ''' Follows the selection of the active sheet and of every sheet of aWB, so CurRng stays on the
    ''' latest selection.
    ''' </summary>
    Private Sub AttachEvents()
        myWorksheet = TryCast(Globals.ThisAddIn.Application.ActiveSheet, Excel.Worksheet)
        myWorkbook = aWB
        If myWorksheet IsNot Nothing Then AddHandler myWorksheet.SelectionChange, AddressOf myWorksheet_SelectionChange
        If myWorkbook IsNot Nothing Then AddHandler myWorkbook.SheetSelectionChange, AddressOf myWorkbook_SheetSelectionChange
    End Sub

    ''' <summary>
    ''' Releases both selection handlers and the objects they were joined to.
    ''' </summary>
    Private Sub DetachEvents()
        If myWorksheet IsNot Nothing Then RemoveHandler myWorksheet.SelectionChange, AddressOf myWorksheet_SelectionChange
        If myWorkbook IsNot Nothing Then RemoveHandler myWorkbook.SheetSelectionChange, AddressOf myWorkbook_SheetSelectionChange
        myWorksheet = Nothing
        myWorkbook = Nothing
    End Sub

End Class
