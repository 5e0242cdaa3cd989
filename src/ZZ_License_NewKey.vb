Imports LicenseSpring

''' <summary>
''' Takes a license key and asks the license manager to activate it. On success the owning
''' LicenseForm is refreshed; a refused key is reported with the manager's own message.
''' </summary>
Public Class ZZ_License_NewKey
    Dim LicenseManager As LicenseManager
    Dim ownerForm As LicenseForm

    Public Sub New(manager As LicenseManager, currentKey As String, owner As LicenseForm)
        ' This call is required by the designer.
        InitializeComponent()
        LicenseManager = manager
        ownerForm = owner
        textBoxKey.Text = currentKey
    End Sub

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        Try
            LicenseManager.ActivateLicense(textBoxKey.Text.Trim())
            ownerForm.UpdateLicenseInfos()
            ShowCompletedMessageBox("The license key has been activated.", "License Activated", Nothing)
            Me.Close()
        Catch ex As Exception
            ' The dialog stays open so another key can be entered.
            ShowWarningBox(ex.Message, "License Not Activated", Nothing)
        End Try
    End Sub

    Private Sub cancel_Button_Click(sender As Object, e As EventArgs) Handles cancel_Button.Click
        Me.Close()
    End Sub
End Class
