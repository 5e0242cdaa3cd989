Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices

Partial Public Class ConvertPivot
    Inherits System.Windows.Forms.UserControl
    Implements Ribbon1.ICloseRequestable

    Private Sub ConvertPivot_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        aWB = Globals.ThisAddIn.Application.ActiveWorkbook
        iWS = Globals.ThisAddIn.Application.ActiveSheet
        aApp = Globals.ThisAddIn.Application

        'Find active pivot table and then set as orgPt. OrgPt is important to set things back. The originally selected pivot table field
        'can change, which will change pt, but orgPt will ALWAYS be the orginally selected pivot table.
        pt = ActivePivotTable()
        ' Assigned before any field moves, so it still refers to the pivot table that was active
        ' on load.
        orgPt = pt

        'Called as soon as the user control is loaded up.
        InitializePivotTable()

        'This is for some formatting with resizing the column width that goes with the listview
        listViewResizer = New Z111_ListViewResizer(Of System.Windows.Forms.ListView)(ListView1)
        listViewResizer2 = New Z111_ListViewResizer(Of System.Windows.Forms.ListView)(ListView2)

        IsLoaded = True

        PopulateRangeAddressBox()

        'Images for explain button, show workbook button & Shortcuts button
        ExplainButtonImage(ExplainButton)
        WSButtonImage(GoToWSButton)
        KeyBoardButtonImage(ShowShortcutsButton)
        InitializeTooltips()

        'Select so the user can press 'Enter' if they want to convert without touching the mouse
        convertButton.Select()
        convertButton.Focus()
    End Sub

    ''' <summary>
    ''' Results are 9 for no row or column fields, 1 for no row fields, 2 for no column fields and 3
    ''' for both. Callers branch on these numbers.
    ''' </summary>
    Public Sub DeterminePivotCase()
        rowFieldCt = pt.RowFields.Count
        colFieldCt = pt.ColumnFields.count

        Select Case True
            ' The order of these cases matters because the first true case wins. With no fields at
            ' all, the two checks below would also match, so this check must come first.
            Case rowFieldCt = 0 And colFieldCt = 0 'No Row or Column fields
                pivotCase = 9
            ' Column fields may still exist here. Only the row side is empty.
            Case rowFieldCt = 0 'Just values given in the pivot table
                pivotCase = 1
            Case colFieldCt = 0 'No column fields are present
                pivotCase = 2 'No column fields present. This limits conversion.
            Case Else
                pivotCase = 3 'A nomral case in which the pivot table has both Column and Row Fields
        End Select
    End Sub

    Private Sub ConfigureControlsBasedOnPivotCase()
        'Columns aren't needed for pivotcase 1 as only values show without Columns, but Sum Check IS needed
        Select Case pivotCase
            Case 1 'No row fields are present
                GroupBox1.Enabled = False
                colChk.Enabled = True
                ' PopulateRowFields is skipped for case 1, so this placeholder is the only item
                ' ListView1 receives.
                ListView1.Items.Add("No items within row field.")
            Case 2 'There are no column fields present
                ' Unchecking before disabling stops a hidden checked state from carrying into the
                ' conversion.
                colChk.Checked = False
                colChk.Enabled = False
                GroupBox1.Enabled = True
            Case Else
                GroupBox1.Enabled = True
                colChk.Enabled = True
        End Select
    End Sub

    Private Sub InitializePivotTable()
        'Determine the case of the pivot table: either 1. No row fields, 2. No column fields, 3. Has both row and column fields.
        DeterminePivotCase()

        ' This reads pivotCase, so it has to run after DeterminePivotCase.
        ConfigureControlsBasedOnPivotCase()

        ' Only case 1 skips the row setup. Every other case, including 9, reads RowFields here.
        If pivotCase <> 1 Then
            PopulateRowFields(pt)

            'If the pivot table has column fields, then change to 'Column Text' mapping to be set false
            ChangeFormatAsColumnText()
        End If

        ' This runs in every case, even when there are no column fields.
        PopulateColumnFields(pt)

        'Add column fields to the front end listview
        HorizontalHierarchyPopulateFrontEnd()

        'If everything is successful thus far, the program is ready to begin.
        IsLoaded = True
    End Sub

    Private Sub PopulateRowFields(pt As PivotTable)
        verticalCB.Items.Add("No 'Subtotal' format")

        'Find out how many row fields there are
        Dim iCount As Integer = pt.RowFields.Count

        ' With a single row field there is no level to subtotal, so the identity option is turned
        ' off. Index 0 is the "No 'Subtotal' format" entry added above.
        If iCount = 1 Then
            vSubtotalLevel = 0
            idChk.Enabled = False
            idChk.Checked = False
            verticalCB.SelectedIndex = 0
        End If

        'Instantiate the List of Row Field names
        RowFieldList = New List(Of String)

        OriginalRowIndexList = New List(Of Integer)

        'Because we are moving fields in the pivot table around and rebuilding it, we have to establish an order that follows the 
        ' same order in which the fields are sorted. Since RowFields.index isn't aligned with Pivot, the below step is needed to 
        ' get the right order that corresponds to the order of the actual pivot table.
        Dim sortedFields As List(Of PivotField) = GetSortedFields(pt.RowFields)

        ' Iterate over the fields in sorted order, only get the original index based on the pivot table position.
        For Each sField As PivotField In sortedFields
            ' This is the 1-based position of the matching field in pt.RowFields. For captions
            ' A,B,C sorted as C,A,B, the list becomes [3,1,2]. If no caption matches, the value
            ' ends at Count+1.
            Dim originalRowIndex As Integer = 1
            For Each field As PivotField In pt.RowFields
                ' Option Compare Text makes this Caption match case-insensitive. If two captions
                ' differ only by case, both map to the first such field.
                If field.Caption = sField.Caption Then
                    Exit For
                End If
                originalRowIndex += 1
            Next
            OriginalRowIndexList.Add(originalRowIndex)

            ' The count right after the Add is this field's 1-based position in sorted order, so
            ' the listview order follows the pivot layout.
            AddRowFieldToListView(sField, OriginalRowIndexList.Count)
        Next

        sortedFields.Clear()

        ' Index 1 assumes verticalCB holds a second entry by this point. Only index 0 is added in
        ' this method.
        If iCount > 1 Then
            verticalCB.SelectedIndex = 1
        End If

    End Sub

End Class
