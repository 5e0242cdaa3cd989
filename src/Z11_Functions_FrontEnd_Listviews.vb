Imports Syncfusion.Windows.Forms.Tools.MultiColumnTreeView

Module Z11_Functions_FrontEnd_Listviews

    ''' <summary>
    ''' Resets every item first, so at most one item stays highlighted. An out-of-range index just
    ''' clears the highlight.
    ''' </summary>
    Public Sub ChangeListViewItemColor(listView as System.Windows.Forms.ListView, itemIndex As Integer, color As Color)
        ' Set the background color of all items back to the default color
        For Each item As ListViewItem In listView.Items
            item.BackColor = SystemColors.Window
        Next

        ' Check if the provided item index is within bounds
        If itemIndex >= 0 AndAlso itemIndex < listView.Items.Count Then
            listView.Items(itemIndex).BackColor = color
        End If
    End Sub

    ''' <summary>
    ''' Shows the warning itself, so callers only need to stop when this returns False.
    ''' </summary>
    Public Function CheckIfItemSelectedListview(lv as System.Windows.Forms.ListView) as boolean
        If lv.SelectedItems.Count = 0 Then
            ShowWarningBox("At least one item in the list must be selected.", "Invalid Selection", Nothing)
            Return False
        End If

        Return true
    End Function

    Public sub AdjustPaneSize(listview1 as System.Windows.Forms.ListView)
        Dim scrollBarWidth As Integer = SystemInformation.VerticalScrollBarWidth
        Dim columnPercent As Double = 1 / listview1.Columns.Count

        ' Leaves room for the vertical scroll bar, both margins and 5 extra pixels. For example,
        ' width 400, scroll bar 17 and margins 3+3 with 3 columns gives 124 per column.
        Dim availableWidth As Integer = listview1.Width - scrollBarWidth - listview1.Margin.Left - listview1.Margin.Right - 5
        For Each column As ColumnHeader In listview1.Columns
            column.Width = Math.Round(availableWidth * columnPercent)
        Next
    End Sub

    Public Sub SetColumnWidths(listView As System.Windows.Forms.ListView)
        Dim columnCount As Integer = listView.Columns.Count

        ' Divide the ListView width by the number of columns
        Dim columnWidth As Double = 1 / columnCount

        ' Set the width of each column equally
        For Each column As ColumnHeader In listView.Columns
            ' Uses the full control width with no scroll bar allowance. For example, width 300
            ' with 4 columns gives 75 each.
            column.Width = Math.Round(listView.Width * columnWidth)
        Next
    End Sub

    ''' <summary>
    ''' Scales the other columns so the overall width stays roughly constant. If the others total
    ''' 300 and one column grows by 30, the factor is 0.9, so a 100 column becomes 90. Rounding can
    ''' drift by a pixel.
    ''' </summary>
    Public Sub ResizeTreeViewColumnsProportionally(lv As MultiColumnTreeView, e As TreeViewColumnResizedEventArgs)
        Dim widthChange As Integer = e.CurrentWidth - e.PreviousWidth

        ' Calculate the total width of all columns except the one being resized
        Dim totalWidth As Double = 0
        For Each column As TreeColumnAdv In lv.Columns
            If Not column.Equals(e.Column) Then
                totalWidth += column.Width
            End If
        Next

        ' Calculate the new width for each column proportionally
        Dim newTotalWidth As Double = (totalWidth - widthChange) / totalWidth

        For Each column As TreeColumnAdv In lv.Columns
            If Not column.Equals(e.Column) Then
                column.Width = Math.Round(column.Width * newTotalWidth)
            End If
        Next
    End Sub

    Public Sub ResizeListViewColumnsProportionally(lv As System.Windows.Forms.ListView, e As System.Windows.Forms.ColumnWidthChangingEventArgs)
        ' During ColumnWidthChanging the column still holds its old width, so this gives the size
        ' of the drag.
        Dim widthChange As Integer = e.NewWidth - GetColumnWidthBeforeResize(lv, e.ColumnIndex)

        ' Calculate the total width of all columns except the one being resized
        Dim totalWidth As Double = 0
        For Each column As System.Windows.Forms.ColumnHeader In lv.Columns
            If column.Index <> e.ColumnIndex Then
                totalWidth += column.Width
            End If
        Next

        ' Calculate the new width for each column proportionally
        Dim newTotalWidth As Double = (totalWidth - widthChange) / totalWidth

        For Each column As System.Windows.Forms.ColumnHeader In lv.Columns
            If column.Index <> e.ColumnIndex Then
                column.Width = Math.Round(column.Width * newTotalWidth)
            End If
        Next
    End Sub

    Private Function GetColumnWidthBeforeResize(lv As System.Windows.Forms.ListView, columnIndex As Integer) As Integer
        If columnIndex >= 0 AndAlso columnIndex < lv.Columns.Count Then
            Return lv.Columns(columnIndex).Width
        End If
        ' An out-of-range index returns 0, which makes the width change equal to NewWidth.
        Return 0
    End Function


    ''' <summary>
    ''' prevSize is written back, so the next call measures from the current form size. The caller
    ''' must seed it with the initial size. For example, a form going from 800x600 to 850x620 grows
    ''' the control by 50x20.
    ''' </summary>
    Public Sub ResizeControlToAbsorbChange(ByRef prevSize As Size, targetForm As System.Windows.Forms.Form, targetControl As Control)
        Dim widthChange As Integer = targetForm.Size.Width - prevSize.Width
        Dim heightChange As Integer = targetForm.Size.Height - prevSize.Height

        ' Adjust the width and height of targetControl based on the changes
        With targetControl
            .Width += widthChange
            .Height += heightChange
            prevSize = targetForm.Size
        End With
    End Sub

    Public Function GetTotalHeightOfListView(lv As System.Windows.Forms.ListView) As Integer
        ' Needs at least one item, because GetItemRect(0) throws on an empty list. One extra row
        ' height is added.
        Dim rowHeight As Integer = lv.GetItemRect(0).Height
        Dim totalHeight As Integer = rowHeight * (lv.Items.Count + 1)

        Dim headerHeight As Integer = 0
        If lv.View = System.Windows.Forms.View.Details AndAlso lv.HeaderStyle <> System.Windows.Forms.ColumnHeaderStyle.None Then
            ' If the view is set to Details and Header Style is not None
            ' Determine the header height based on whether there are columns or not
            Dim dummyColumn As System.Windows.Forms.ColumnHeader = Nothing

            If lv.Columns.Count = 0 Then
                ' If there are no columns, temporarily add a dummy column to get the header height
                dummyColumn = lv.Columns.Add("Temp")
            End If

            headerHeight = lv.TopItem.Bounds.Top

            If dummyColumn IsNot Nothing Then
                ' If a dummy column was added, remove it to restore the original state
                lv.Columns.Remove(dummyColumn)
            End If
        End If

        Return totalHeight + headerHeight
    End Function


    ''' <summary>
    ''' Content height is raised to at least 100, then capped at the UserControl height minus 500.
    ''' The cap wins, so a 550-high control yields 50.
    ''' </summary>
    Public Function CalculateListViewHeight(totalheight As Integer, uc As System.Windows.Forms.UserControl, lv As System.Windows.Forms.ListView) As Integer
        Dim minHeight As Integer = 100
        Dim maxHeight As Integer = GetTotalHeightOfListView(lv)
        maxHeight = Math.Max(maxHeight, minHeight)
        Dim availableHeight As Integer = uc.Height - 500
        Return Math.Min(availableHeight, maxHeight) ' Ensure the ListView is not taller than the UserControl
    End Function

End Module
