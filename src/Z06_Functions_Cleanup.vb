Imports System.Reflection
Imports System.Runtime.InteropServices

''' <summary>
''' Release of Excel COM objects after an operation. Only real COM objects are released, so
''' Nothing and managed objects pass through untouched, and a second call on the same object does
''' no harm.
''' </summary>
Module Z06_Functions_Cleanup

    ''' <summary>
    ''' Drops one reference of the object's runtime callable wrapper.
    ''' </summary>
    Public Sub ReleaseComObjects(obj As Object)
        Try
            If obj IsNot Nothing AndAlso Marshal.IsComObject(obj) Then Marshal.ReleaseComObject(obj)
        Catch ex As Exception
            ' Already released wrappers are ignored.
        End Try
    End Sub

    ''' <summary>
    ''' Releases the wrapper completely, whatever its reference count, for objects that must not
    ''' live on after the call, such as hyperlinks and test ranges.
    ''' </summary>
    Public Sub ManualComRelease(obj As Object)
        Try
            If obj IsNot Nothing AndAlso Marshal.IsComObject(obj) Then Marshal.FinalReleaseComObject(obj)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Releases every range of the list and empties it.
    ''' </summary>
    Public Sub ReleaseRangeList(rangeList As List(Of Excel.Range))
        If rangeList Is Nothing Then Exit Sub
        For Each rng As Excel.Range In rangeList
            ReleaseComObjects(rng)
        Next
        rangeList.Clear()
    End Sub

    ''' <summary>
    ''' Collects the wrappers that are no longer referenced after an operation. Running it twice
    ''' also clears the wrappers freed by the first round of finalizers.
    ''' </summary>
    Public Sub ReleaseComStuff()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>
    ''' Called from every form's FormClosing: the shortcut tooltips are disposed, the form's timers
    ''' (the disposeTimer of the shortcut tooltips) are stopped and disposed so none ticks after the
    ''' form has gone, and the COM objects the form held are collected.
    ''' </summary>
    Public Sub CommonClosingProceduresWF(form As Form, controlTooltips As Dictionary(Of Control, ToolTip))
        DisposeAllToolTips(controlTooltips)
        For Each field As FieldInfo In form.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            Dim formTimer As Timer = TryCast(field.GetValue(form), Timer)
            If formTimer IsNot Nothing Then
                formTimer.Stop()
                formTimer.Dispose()
            End If
        Next
        ReleaseComStuff()
    End Sub

End Module
