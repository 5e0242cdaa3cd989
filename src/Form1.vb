''' <summary>
''' Small input dialog around NumericUpDown1: Button1 converts its value through a string into an
''' Integer stored in UserInput, sets DialogResult OK and closes; Button2 closes with Cancel and
''' leaves UserInput untouched, so it stays 0 unless an earlier OK or other code set it.
''' </summary>
Public Class Form1

    Private _UserInput As Integer

    Property UserInput() As Integer
        Get
            Return Me._UserInput
        End Get
        Set(ByVal value As Integer)
            Me._UserInput = value
        End Set
    End Property

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        NumericUpDown1.Select(0, 1) '  makes whole value selected when form loads

    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        Me.UserInput = Integer.Parse(CStr(Me.NumericUpDown1.Value))
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
