Module Z6_ProgessForm_Functions

    ''' <summary>
    ''' Pumps pending window messages so a Cancel click is seen, then throws to unwind to whichever
    ''' caller catches OperationCanceledException.
    ''' </summary>
    Public Sub CheckForCancellationLoop(ProgressForm As ProgressForm)

        System.Windows.Forms.Application.DoEvents()

        If ProgressForm.CancellationRequested Then
            Throw New OperationCanceledException() ' Throw an exception to immediately stop further operation
        End If

    End Sub

    Public Sub CheckForCancellationStageChange(ProgressForm As ProgressForm, Optional stage As String = "Work in Progress")

        System.Windows.Forms.Application.DoEvents()

        ' The new text repaints only at the next message pump, since DoEvents already ran.
        ProgressForm.Label1.Text = stage

        If ProgressForm.CancellationRequested Then
            Throw New OperationCanceledException() ' Throw an exception to immediately stop further operation
        End If

    End Sub


    ''' <summary>
    ''' ByRef so the caller's variables receive the new form and a running stopwatch. The form isn't
    ''' shown here.
    ''' </summary>
    Public Sub InitializeProgessform(ByRef pf As ProgressForm, ByRef sw As Stopwatch)

        pf = New ProgressForm
        sw = New Stopwatch
        sw.Restart()

    End Sub

    Public Sub DisposeProgressform(pf As ProgressForm, Optional sw As Stopwatch = Nothing)

        pf.Close()
        pf.Dispose()

    End Sub

    Public Function UpdateProgressBar(progressForm As ProgressForm, stopwatch As Stopwatch, loopCt As Integer, totalNumber As Integer, Optional labelText As String = "Work in progress...") As Boolean

        ' Redraws only after progressBarRefresh milliseconds, limiting UI work in tight loops.
        ' Otherwise it returns False without checking cancellation.
        If stopwatch.ElapsedMilliseconds >= Globals.ThisAddIn.progressBarRefresh Then

            ' Adding 1 keeps a zero total from dividing by zero, e.g. loopCt 50 of 99 gives 50/100
            ' = 50%.
            totalNumber += 1

            Dim percentComplete As Integer = CInt((loopCt / totalNumber) * 100)
            If percentComplete > 100 Then percentComplete = 100


            totalNumber -= 1

            ' Update the ProgressBar
            progressForm.ProgressBar1.Value = percentComplete

            ' Update the Label text
            progressForm.Label1.Text = labelText

            ' Update the UI to reflect the changes
            System.Windows.Forms.Application.DoEvents()

            If progressForm.Visible = False Then

                ' Shown on the first refresh, so work finishing within one interval never shows
                ' the dialog.
                progressForm.Show()
                System.Windows.Forms.Application.DoEvents()

            End If

            ' Reset the stopwatch to measure the next delay
            stopwatch.Restart()

            ' Check for cancellation
            If progressForm.CancellationRequested Then
                Return True ' Stop further operation
            End If

        End If

        Return False

    End Function

    Public Function ForcedUpdateProgessBar(progressForm As ProgressForm, stopwatch As Stopwatch, loopCt As Integer, totalNumber As Integer, Optional labelText As String = "Work in progress...") As Boolean


        ' Update the UI to reflect the changes
        System.Windows.Forms.Application.DoEvents()

        ' Calculate the percentage completion
        Dim percentComplete As Integer = If(totalNumber > 0, CInt(Math.Min(loopCt / totalNumber, 1.0) * 100), 0)

        ' Update the ProgressBar
        progressForm.ProgressBar1.Value = percentComplete

        ' Update the Label text
        progressForm.Label1.Text = labelText

        ' Update the UI to reflect the changes
        System.Windows.Forms.Application.DoEvents()

        ' Check for cancellation
        If progressForm.CancellationRequested Then
            Return True ' Stop further operation
        End If

        Return False
    End Function

End Module
