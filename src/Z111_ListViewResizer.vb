' Keeps the columns of a MultiColumnTreeView or ListView at fixed shares of the control's width.
' UpdateRatios, which the constructor runs, captures the shares, and ResizeColumns applies them to
' the current client width; any other T is ignored by both.
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools.MultiColumnTreeView
Public Class Z111_ListViewResizer(Of T)
    Private ReadOnly control As T
    Private ReadOnly columnRatios As New List(Of Double)

    Public Sub New(ctrl As T)
        control = ctrl
        UpdateRatios()
    End Sub

    ' This method calculates the relative width of each column as a portion of the original total width
    Public Sub UpdateRatios()

        ' Cleared first so a later call replaces the shares instead of appending to them.
        columnRatios.Clear()

        Dim mctv As MultiColumnTreeView = TryCast(control, MultiColumnTreeView)
        If mctv IsNot Nothing Then
            Dim totalwidth As Double = mctv.Columns.Cast(Of TreeColumnAdv)().Sum(Function(ch) ch.Width)
            For Each colheader As TreeColumnAdv In mctv.Columns
                ' Widths 100 and 300 give shares 0.249 and 0.749; the 0.001 taken off each keeps
                ' their sum below 1.
                columnRatios.Add(colheader.Width / totalwidth - 0.001)
            Next
            Exit Sub
        End If

        Dim lvw As ListView = TryCast(control, ListView)
        If lvw IsNot Nothing Then
            Dim totalwidth As Double = lvw.Columns.Cast(Of ColumnHeader)().Sum(Function(ch) ch.Width)
            For Each colheader As ColumnHeader In lvw.Columns
                columnRatios.Add(colheader.Width / totalwidth - 0.001)
            Next
        End If

    End Sub

    ' Call this function when you need to resize the columns (i.e. when the lvw dimensions have changed)
    Public Sub ResizeColumns()

        Dim mctv As MultiColumnTreeView = TryCast(control, MultiColumnTreeView)
        If mctv IsNot Nothing Then
            Dim availableWidth As Double = CType(mctv, ScrollControl).ClientSize.Width
            For i As Integer = 0 To mctv.Columns.Count - 1
                ' At client width 500 those shares give CInt(124.5)=124 and CInt(374.5)=374, since
                ' CInt rounds halves to even.
                mctv.Columns(i).Width = CInt(availableWidth * columnRatios(i))
            Next
            Exit Sub
        End If

        Dim lvw As ListView = TryCast(control, ListView)
        If lvw IsNot Nothing Then
            Dim availableWidth As Double = lvw.ClientSize.Width
            ' Shares are matched by column index, so UpdateRatios must run again after columns are
            ' added or removed.
            For i As Integer = 0 To lvw.Columns.Count - 1
                lvw.Columns(i).Width = CInt(availableWidth * columnRatios(i))
            Next
        End If

    End Sub

End Class
