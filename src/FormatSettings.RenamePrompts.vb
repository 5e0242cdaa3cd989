' Renames saved cell-format and chart-format slots and changes symbols, prompting through Excel's
' InputBox. Each handler replaces the selected combo box item in place: it removes the item,
' inserts the new text at the same index and reselects it. The shared isloaded flag is false
' throughout that sequence. Selection-change handlers decide when the rename buttons are enabled.
Option Compare Text

Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop

Partial Public Class FormatSettings
    Inherits System.Windows.Forms.Form


#Region "Other buttons"
    Private Sub Button3_Click_3(sender As Object, e As EventArgs) Handles Button3.Click

        Dim New_name As String
        New_name = GetUserInput("Specify the name", 50)

        If New_name <> "" Then
            Dim positionToAdd As Integer = saveAsCB.SelectedIndex
            ' The remove, insert and reselect steps can raise SelectedIndexChanged. isloaded stays
            ' false until the new item is selected again.
            isloaded = False
            saveAsCB.Items.RemoveAt(positionToAdd)
            saveAsCB.Items.Insert(positionToAdd, New_name)
            saveAsCB.SelectedIndex = positionToAdd
            isloaded = True
            ShowCompletedMessageBox("Completed! The new name comes into effect after clicking 'Save' and restarting Excel.", "Rename", Me.Owner)
        End If

    End Sub

    ' Methods for user inputs
    Private Function GetUserInput(prompt As String, maxLength As Integer) As String
        ' Excel's InputBox returns Boolean False when the user cancels, so the result is typed
        ' Object rather than String.
        Dim userInput As Object = Globals.ThisAddIn.Application.InputBox(prompt, "Rename Custom Format", "")

        Dim empty As String = ""

        If TypeOf userInput Is Boolean Then
            ' Callers treat an empty string as "no change", so cancel and invalid input both leave
            ' the list untouched.
            Return empty
        ElseIf IsValidInput(CStr(userInput), maxLength) Then
            empty = CStr(userInput)
            Return empty
        Else
            ' Reached also when the user clicks OK on an empty box, because the "+" in the pattern
            ' rejects zero-length input.
            ShowWarningBox("The name must not contain any other characters other than A-Z letters, numbers and spaces. A maximum of 50 characters is alowed.", "Invalid Input", Me.Owner)
            Return empty
        End If
    End Function

    Private Function IsValidInput(input As String, maxLength As Integer) As Boolean
        ' Length is checked before the pattern. With maxLength 50, a 51-character name fails here
        ' even if every character is allowed.
        If input.Length > maxLength Then
            Return False
        End If
        Return Regex.IsMatch(input, "^[a-zA-Z0-9 ]+$")
    End Function


    Private Sub saveAsCB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles saveAsCB.SelectedIndexChanged
        Dim selectedIndex = saveAsCB.SelectedIndex
        ' Renaming is allowed only for indices 10 through 20 inclusive. Index 9 or 21 disables the
        ' button.
        If selectedIndex >= 10 AndAlso selectedIndex <= 20 Then
            Button3.Enabled = True
        Else
            Button3.Enabled = False
        End If
    End Sub

    Private Sub Button4_Click_3(sender As Object, e As EventArgs) Handles RenameCustomChartFormat.Click
        Dim New_name As String
        New_name = GetUserInput("Specify the name.", 50)

        If New_name <> "" Then

            Dim positionToAdd As Integer = saveChartsCB.SelectedIndex
            isloaded = False
            saveChartsCB.Items.RemoveAt(positionToAdd)
            saveChartsCB.Items.Insert(positionToAdd, New_name)
            saveChartsCB.SelectedIndex = positionToAdd
            isloaded = True
            ShowCompletedMessageBox("Completed! The new name comes into effect after clicking 'Save' and restarting Excel.", "Rename", Me.Owner)

        End If
    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles saveChartsCB.SelectedIndexChanged

        ' The last item cannot be renamed. With an empty list, SelectedIndex is -1 and Count - 1
        ' is also -1, so the button is disabled.
        If saveChartsCB.SelectedIndex = saveChartsCB.Items.Count - 1 Then
            RenameCustomChartFormat.Enabled = False
        Else
            RenameCustomChartFormat.Enabled = True
        End If

    End Sub

    Private Sub Button4_Click_4(sender As Object, e As EventArgs) Handles SymbolsSaveButton.Click

        ' Compared ordinal and case-insensitive, so "default" and "DEFAULT" are also blocked.
        If Globals.ThisAddIn.activeProfileName.Equals("Default", StringComparison.OrdinalIgnoreCase) Then
            ShowWarningBox("You cannot modify the properties of the 'Default' profile." & TwoLines() & "Please activate a different profile under 'User Profiles'.", "Default Profile", Me.Owner)
            Exit Sub
        End If

        Dim New_symbol As String
        New_symbol = ChangeSymbolUserinput("Specify symbol.", 150)

        If New_symbol <> "" Then

            Dim positionToAdd As Integer = SymbolsCB.SelectedIndex

            isloaded = False
            SymbolsCB.Items.RemoveAt(positionToAdd)
            SymbolsCB.Items.Insert(positionToAdd, New_symbol)
            SymbolsCB.SelectedIndex = positionToAdd
            ' Runs with the index of the replaced item, while isloaded is still false.
            ChangeSymbols(positionToAdd)
            isloaded = True
            ShowCompletedMessageBox("Completed! The changes come into effect after restarting Excel.", "Completed", Me.Owner)
        End If

    End Sub

#End Region

End Class
