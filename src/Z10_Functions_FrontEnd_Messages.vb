' Shows the program's standard message boxes (cancelled, completed, warning, info and error) and
' builds small pieces of text for them. Callers may pass an optional owner, which WindowWrapper
' turns into a window handle so the box is parented to that window; without an owner the box opens
' with no parent. ShowWarningBox clears TopMost on open forms while its box is showing and
' restores it afterwards. The count helpers choose plural endings and verbs for message text.
Option Compare Text

Module Z10_Functions_FrontEnd_Messages
    ' this module ends in Z so it is not called first which causes issues in some modules
    Public Sub OperationCancelledMsg(Optional owner As Object = Nothing)
        If owner Is Nothing Then
            MessageBox.Show("Operation has been cancelled!",
                            "Canceled Operation",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
        Else
            ' The owner is handed to the WindowWrapper constructor, which takes an IntPtr, so the
            ' value passed has to convert to a window handle.
            MessageBox.Show(New WindowWrapper(owner),
                            "Operation has been cancelled!",
                            "Canceled Operation",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
        End If
    End Sub

    Public Sub ShowCompletedMessageBox(ByVal message As String,
                                       Optional ByVal title As String = "Completed",
                                       Optional owner As Object = Nothing)
        If owner Is Nothing Then
            MessageBox.Show(message,
                            title,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        Else
            MessageBox.Show(New WindowWrapper(owner),
                            message,
                            title,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Adapts a raw window handle to IWin32Window, the owner type that MessageBox.Show accepts.
    ''' </summary>
    Public Class WindowWrapper
        Implements System.Windows.Forms.IWin32Window

        Private _hwnd As IntPtr

        Public Sub New(ByVal handle As IntPtr)
            _hwnd = handle
        End Sub

        Public ReadOnly Property Handle() As IntPtr _
               Implements System.Windows.Forms.IWin32Window.Handle
            Get
                Return _hwnd
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Any count other than exactly 1 gets the "s" ending, including 0.
    ''' </summary>
    Function singularPluralFlag(ct As Object) As String
        If ct = 1 Then
            singularPluralFlag = ""
        Else
            singularPluralFlag = "s"
        End If
    End Function

    Function haveHasFlag(ct As Object) As String
        If ct = 1 Then
            haveHasFlag = "has"
        Else
            haveHasFlag = "have"
        End If
    End Function

    ''' <summary>
    ''' Joins both helpers, so a count of 1 gives " has" and a count of 3 gives "s have", ready to
    ''' follow a noun in a sentence.
    ''' </summary>
    Function SHaveHas(ct As Object) As String
        SHaveHas = singularPluralFlag(ct) & " " & haveHasFlag(ct)
    End Function

    Public Sub GeneralErrorBox(ByVal ex As Exception)
        ' The box shows the exception message and its stack trace, with a blank line from TwoLines
        ' between each block.
        MessageBox.Show("Ooops.. Something went wrong!" &
                        TwoLines() & "Error details:" & TwoLines() & ex.Message & TwoLines() & ex.StackTrace,
                        "Accelerate Excel: Error",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Error)
        Exit Sub
    End Sub

    Public Function TwoLines() As String
        TwoLines = Environment.NewLine & Environment.NewLine
    End Function
    Public Sub InfoBox(ByVal text As String,
                               ByVal title As String)
        ' Uses a warning icon and no owner window.
        MessageBox.Show(text,
                        title,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Warning)
    End Sub
    Public Sub ShowWarningBox(ByVal message As String,
                          ByVal title As String,
                          Optional owner As Object = Nothing)

        ' Temporarily disable TopMost for all forms
        Dim topMostForms As New System.Collections.Generic.List(Of Form)
        ' Forms that are TopMost are lowered first so they cannot cover the message box, and the
        ' list records which ones to restore.
        For Each openForm As Form In Application.OpenForms
            If openForm.TopMost Then
                topMostForms.Add(openForm)
                openForm.TopMost = False
            End If
        Next

        If owner Is Nothing Then
            MessageBox.Show(message,
                        title,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Warning)
        Else
            MessageBox.Show(New WindowWrapper(owner),
                        message,
                        title,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Warning)
        End If

        ' Re-enable TopMost for the forms that had it
        For Each openForm As Form In topMostForms
            ' After the box closes, only the forms that were TopMost before become TopMost again.
            If Not openForm.IsDisposed Then
                ' Forms disposed while the box was open are skipped.
                openForm.TopMost = True
            End If
        Next
    End Sub

End Module
