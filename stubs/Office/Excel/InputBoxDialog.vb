' Part of the Excel stand-in: Application.InputBox as a small modal dialog. Type 8 returns the
' Range typed in it (the current selection is offered), Type 1 a Double, Cancel returns False.
Imports System.Windows.Forms

Namespace Microsoft.Office.Interop.Excel
    Public Class InputBoxDialog
        Inherits Form
        Public ReadOnly AnswerBox As New TextBox()
        Public ReadOnly OkButton As New Button()
        Public ReadOnly CancelBtn As New Button()

        Public Sub New(prompt As String, title As String, defaultText As String)
            Text = title
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            ClientSize = New Drawing.Size(360, 130)
            Dim label As New Label() With {.Text = prompt, .Left = 10, .Top = 10, .Width = 340, .Height = 40}
            AnswerBox.SetBounds(10, 55, 340, 22)
            AnswerBox.Text = defaultText
            OkButton.Text = "OK" : OkButton.SetBounds(190, 90, 75, 26) : OkButton.DialogResult = DialogResult.OK
            CancelBtn.Text = "Cancel" : CancelBtn.SetBounds(275, 90, 75, 26) : CancelBtn.DialogResult = DialogResult.Cancel
            Controls.AddRange(New Control() {label, AnswerBox, OkButton, CancelBtn})
            AcceptButton = OkButton
            CancelButton = CancelBtn
        End Sub

        ''' <summary>Shows the dialog until it yields an answer of the asked type, or Cancel (False).</summary>
        Public Shared Function Show(prompt As String, title As String, [default] As Object, type As Integer) As Object
            Dim app = Globals.Application
            Dim defaultText = ""
            If TypeOf [default] Is Range Then
                defaultText = DirectCast([default], Range).Address()
            ElseIf [default] IsNot Nothing Then
                defaultText = CStr([default])
            ElseIf type = 8 AndAlso TypeOf app?.Selection Is Range Then
                defaultText = DirectCast(app.Selection, Range).Address()
            End If
            Do
                Using dlg As New InputBoxDialog(prompt, title, defaultText)
                    If dlg.ShowDialog() <> DialogResult.OK Then Return False
                    Dim answer = app.ParseInputBoxAnswer(dlg.AnswerBox.Text, type)
                    If answer IsNot Nothing Then Return answer
                    defaultText = dlg.AnswerBox.Text
                End Using
            Loop
        End Function
    End Class

    ''' <summary>The one Excel Application of this process, set by the host.</summary>
    Public Module Globals
        Public Property Application As Application
    End Module
End Namespace
