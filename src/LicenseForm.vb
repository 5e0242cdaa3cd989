' Displays the license held by the LicenseSpring license manager in text boxes and opens a dialog
' for entering a new key. The constructor gets the manager instance and fills the boxes, and the
' key dialog receives that manager, the shown key and this form.
Imports LicenseSpring

Partial Public Class LicenseForm
    Dim LicenseManager As LicenseManager
    Dim currentLicense As License

    Public Sub New()
        ' Any exception from setup or the first refresh is caught and dropped, so the form still
        ' opens, possibly with boxes left unfilled.
        Try


            InitializeComponent()
            LicenseManager = LicenseSpring.LicenseManager.GetInstance()
            UpdateLicenseInfos()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub UpdateLicenseInfos()
        currentLicense = LicenseManager.CurrentLicense()

        textBoxKey.Text = currentLicense.Key

        Try
            ' A failure reading the owner email or the status leaves only that box unchanged, and
            ' the refresh carries on.
            textBoxUser.Text = currentLicense.Owner.Email
        Catch ex As Exception
        End Try

        If currentLicense.IsTrial Then
            textBoxIsTrial.Text = "Trial"
        Else
            textBoxIsTrial.Text = "Full License"
        End If

        Try
            textBoxStatus.Text = currentLicense.Status.ToString
        Catch ex As Exception
        End Try

        textBoxValidityPeriod.Text = currentLicense.ValidityPeriod.ToString("dd MMMM yyyy")

        ' A negative count, for example -3, is shown as 0.
        If currentLicense.DaysRemaining < 0 Then
            textBoxDays.Text = 0
        Else
            textBoxDays.Text = currentLicense.DaysRemaining.ToString

        End If

    End Sub

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        Dim excelForm As New ZZ_License_NewKey(LicenseManager, textBoxKey.Text, Me)
        excelForm.ShowDialog()

    End Sub

    Private Sub LicenseForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Z14_WebsiteLinks.WebsiteDownload()
    End Sub
End Class
