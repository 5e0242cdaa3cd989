' Holds the add-in's start-up and shared state for Excel: at start it builds the built-in
' "Default" formatting profile, merges saved profiles from the JSON in settings and points the
' active-profile fields at one of them. It also checks the licence and, at most every two days,
' runs an update check. It hooks two Excel events so the open forms follow the active window and
' close with a workbook. Other code reads the public fields and text strings here, and
' ImportProfile adds profiles read from JSON files. Option Compare Text makes every String "=" and
' "<>" in this file case-insensitive, including the licence status and "Default" checks.
Option Compare Text

Imports System
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class ThisAddIn
    Public Shared MyRibbonInstance As Ribbon1


    ''' <summary>
    ''' Kept in a field so Shutdown can remove the same two handlers that Startup added.
    ''' </summary>
    Dim WithEvents aApp As Excel.Application = Nothing
    Public namesList As New List(Of String)
    Public validLicense As Boolean = False
    Private Sub LoadSymbolsAndCustomNames()
        Globals.Ribbons.GetRibbon(Of Ribbon1).LoadSymbols()
        Globals.Ribbons.GetRibbon(Of Ribbon1).LoadCustomFormatNames()
    End Sub

    ''' <summary>
    ''' Runs the start-up pieces in order: profiles first, since the ribbon labels read the
    ''' active profile; then the licence and update checks; then the Excel events.
    ''' </summary>
    Private Sub ThisAddIn_Startup(sender As Object, e As EventArgs)
        UserProfileStuff()
        LoadSymbolsAndCustomNames()
        CheckLicense()
        CheckForUpdateIfNeeded()
        ' The field is set before AddHandler, since the handlers attach to this reference and
        ' Shutdown detaches them through it.
        aApp = Application
        AddHandler aApp.WindowActivate, AddressOf myWindow_SheetActivate
        AddHandler aApp.WorkbookBeforeClose, AddressOf mywb_WorkbookClose
    End Sub

    Private Sub ThisAddIn_Shutdown(sender As Object, e As EventArgs)
        RemoveHandler aApp.WindowActivate, AddressOf myWindow_SheetActivate
        RemoveHandler aApp.WorkbookBeforeClose, AddressOf mywb_WorkbookClose
    End Sub

    ''' <summary>
    ''' Keyed by profile name. "Default" is added first and is never replaced by saved or imported
    ''' data under that key.
    ''' </summary>
    Public UserProfiles As New Dictionary(Of String, UserProfileFormat)
    Public activeProfileName As String = "Default"
    ''' <summary>
    ''' These three fields are references into the chosen UserProfileFormat, not copies, so changing
    ''' them changes the profile held in UserProfiles.
    ''' </summary>
    Public activeProfileCustomFormats As Dictionary(Of String, CustomFormat)
    Public activeProfileChartFormats As List(Of CustomChartFormat)
    Public activeProfileOtherSettings As _9ZZ_CustomSettings

    Public lWs As Excel.Worksheet = Nothing
    Public lRngAddress As New List(Of String)
    Public lCounter As Integer = 0
    Public BookmarksSheet As New List(Of Excel.Worksheet)
    Public BookmarksAddress As New List(Of List(Of String))
    Public customTaskPaneWidth As Integer = 600

    Public maxChars As Integer = 252
    Public progressBarRefresh As Integer = 1000 'progress bar for this number of percentages
    Public evalNamesBool As Boolean = True
    ''' <summary>
    ''' Field initialisers run when the instance is created, so these texts exist before Startup
    ''' runs.
    ''' </summary>
    Public ShortcutText As String = "Shift+X" & TwoLines() & "Show keyboard shortcuts."
    Public FocusText As String = "Shift+G" & TwoLines() & "Focus sheet."
    Public CloseText As String = "Close."
    Public HelpText As String = "Shift+H" & TwoLines() & "Watch a video tutorial and access additional explanations."
    Public msgboxText As String = "Select a cell range."
    Public RangeCannotBeAccessedText As String = " cannot be accessed, possibly the range or sheet has been renamed, moved or deleted."
    Public MultipleRanges As String = "Tip: After the first range, you can select a single cell for each series. The pattern from the first range will be applied."

    ''' <summary>
    ''' Shape stored in settings and in exported or imported JSON files. The collections start
    ''' empty, so a new instance can be filled by code or by JsonConvert.
    ''' </summary>
    Public Class UserProfileFormat
        Public profileName As String
        Public CustomFormatData As New Dictionary(Of String, CustomFormat)
        Public ChartStyles As New List(Of CustomChartFormat)
        Public CustomOtherSetting As New _9ZZ_CustomSettings
    End Class

    ''' <summary>
    ''' ActivateProfile throws if the saved active name is not a key in UserProfiles, for example
    ''' after that profile was deleted. The catch then falls back to "Default", which
    ''' InitialiseDefaultUserProfile has already added.
    ''' </summary>
    Private Sub UserProfileStuff()
        InitialiseDefaultUserProfile()
        Try
            InitialiseCustomUserProfiles()
            ActivateProfile()
        Catch ex As Exception
            'reset to default
            activeProfileName = "Default"
            ActivateProfile()
        End Try
    End Sub

    ''' <summary>
    ''' Runs on each window activation. Each open form is hidden and then shown again with Excel's
    ''' main window as owner, so the forms stay attached to Excel.
    ''' </summary>
    Private Sub myWindow_SheetActivate(wb As Excel.Workbook, wn As Excel.Window)
        If wb IsNot Nothing Then
            For Each form As Form In System.Windows.Forms.Application.OpenForms
                form.Visible = False
                form.Show(New WindowWrapper(Globals.ThisAddIn.Application.Hwnd))
            Next
        End If
    End Sub

    Private Sub mywb_WorkbookClose(Wb As Microsoft.Office.Interop.Excel.Workbook, ByRef cancel As Boolean)
        Try
            ' Copied to a separate list first because closing a form removes it from OpenForms,
            ' and changing that collection during the loop over it would fail.
            Dim formsToClose As New List(Of Form)
            For Each openForm As Form In System.Windows.Forms.Application.OpenForms
                formsToClose.Add(openForm)
            Next
            For Each form As Form In formsToClose
                form.Close()
            Next
        Catch ex As Exception
            'no objects to close
        End Try
    End Sub

    ''' <summary>
    ''' Only a failure in CreateConfiguration reaches the outer catch and its message box. Any
    ''' failure after that is swallowed by the inner catches, which leave validLicense False and
    ''' skip EnableDisableControls.
    ''' </summary>
    Private Sub CheckLicense()
        Try
            Dim config As LicenseSpring.Configuration = ZZZ_LSConfig.CreateConfiguration()
            Try
                Dim manager As LicenseSpring.LicenseManager = LicenseSpring.LicenseManager.GetInstance()
                manager.Initialize(config, Nothing)
                Dim productDetails As LicenseSpring.ProductDetails = manager.GetProductDetails(False, False)
                If (productDetails.IsTrialAllowed And (productDetails.TrialPeriod > 0)) Then
                    Dim message As String = "Trial period:         " & productDetails.TrialPeriod.ToString & " day"
                    If productDetails.TrialPeriod > 1 Then
                        message = message + "s"
                    End If
                End If
                Dim sample As SampleBase = Nothing
                Dim x = "Authorization method: " & "Key-based"
                sample = New KeyBasedSample()
                Try
                    ' A missing or rejected key is ignored here. The result comes from checking
                    ' CurrentLicense below.
                    sample.RunOnline(manager, False)
                Catch ex As Exception
                    'key not found - it's just used to extend the license anyway
                End Try

                Dim lic As LicenseSpring.License = manager.CurrentLicense
                Try
                    lic.Check(Nothing, False)
                    validLicense = True
                Catch ex As Exception
                    validLicense = False
                End Try
                ' A check that passes still counts as invalid unless the status text is "Active".
                ' Because of Option Compare Text, "active" would also match.
                If lic.Status.ToString <> "Active" Then
                    validLicense = False
                End If
                EnableDisableControls(validLicense)
            Catch ex As LicenseSpring.LicenseSpringException
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MessageBox.Show("An error occurred initializing the licensing system: " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Example: last checked three days ago gives TotalDays 3, which is at least 2, so the check
    ''' runs. If checkForUpdate throws, the date is not saved, so the check runs again at the next
    ''' start-up.
    ''' </summary>
    Private Sub CheckForUpdateIfNeeded()
        Try
            Dim lastChecked As Date = My.Settings.LastCheckedDate
            Dim currentDate As Date = Date.Now
            Dim daysSinceLastCheck As Double = (currentDate - lastChecked).TotalDays
            If daysSinceLastCheck >= 2 Then
                checkForUpdate(True)
                My.Settings.LastCheckedDate = Date.Now
                My.Settings.Save()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Profiles loaded here never replace an existing key, so a "Default" entry in the saved JSON
    ''' is ignored and the built-in one stays. The saved active name is taken even if no such
    ''' profile exists; ActivateProfile then throws and UserProfileStuff recovers.
    ''' </summary>
    Private Sub InitialiseCustomUserProfiles()
        If Not String.IsNullOrEmpty(My.Settings.activeProfilName) Then
            activeProfileName = My.Settings.activeProfilName
        End If
        If Not String.IsNullOrEmpty(My.Settings.CustomFormatsUserprofilesJSON) Then
            Dim loadedProfiles As Dictionary(Of String, UserProfileFormat) = JsonConvert.DeserializeObject(Of Dictionary(Of String, UserProfileFormat))(My.Settings.CustomFormatsUserprofilesJSON)
            For Each userProfileName As String In loadedProfiles.Keys
                If Not UserProfiles.ContainsKey(userProfileName) Then
                    UserProfiles.Add(userProfileName, loadedProfiles(userProfileName))
                End If
            Next
        End If
    End Sub

    Private Sub InitialiseDefaultUserProfile()
        Dim defaultUserProfile As New UserProfileFormat
        ' The dictionary has String keys, so these integer keys become the text "0" through "26".
        ' Code that looks up a format must use those strings, for example "4" for the total
        ' format.
        defaultUserProfile.CustomFormatData.Add(0, DefaultFormat_NumberFormat())
        defaultUserProfile.CustomFormatData.Add(1, DefaultFormat_NumberFormatDecimals())
        defaultUserProfile.CustomFormatData.Add(2, DefaultFormat_PercentageFormat())
        defaultUserProfile.CustomFormatData.Add(3, DefaultFormat_PercentageFormatDecimals())
        defaultUserProfile.CustomFormatData.Add(4, DefaultFormat_Total())
        defaultUserProfile.CustomFormatData.Add(5, DefaultFormat_Subtotal())
        defaultUserProfile.CustomFormatData.Add(6, DefaultFormat_HiddenSubtotal())
        defaultUserProfile.CustomFormatData.Add(7, DefaultFormat_Title())
        defaultUserProfile.CustomFormatData.Add(8, DefaultFormat_Header())
        defaultUserProfile.CustomFormatData.Add(9, DefaultFormat_KPIs())
        defaultUserProfile.CustomFormatData.Add(10, DefaultFormat_CustomFormat1())
        defaultUserProfile.CustomFormatData.Add(11, DefaultFormat_CustomFormat2())
        defaultUserProfile.CustomFormatData.Add(12, DefaultFormat_CustomFormat3())
        defaultUserProfile.CustomFormatData.Add(13, DefaultFormat_CustomFormat4())
        defaultUserProfile.CustomFormatData.Add(14, DefaultFormat_CustomFormat5())
        defaultUserProfile.CustomFormatData.Add(15, DefaultFormat_CustomFormat6())
        defaultUserProfile.CustomFormatData.Add(16, DefaultFormat_CustomFormat7())
        defaultUserProfile.CustomFormatData.Add(17, DefaultFormat_CustomFormat8())
        defaultUserProfile.CustomFormatData.Add(18, DefaultFormat_CustomFormat9())
        defaultUserProfile.CustomFormatData.Add(19, DefaultFormat_CustomFormat10())
        defaultUserProfile.CustomFormatData.Add(20, DefaultFormat_CustomFormat11())
        defaultUserProfile.CustomFormatData.Add(21, DefaultFormat_Highlight())
        defaultUserProfile.CustomFormatData.Add(22, DefaultFormat_Forecast())
        defaultUserProfile.CustomFormatData.Add(23, DefaultFormat_Yellow())
        defaultUserProfile.CustomFormatData.Add(24, DefaultFormat_Green())
        defaultUserProfile.CustomFormatData.Add(25, DefaultFormat_AddHierarchy())
        defaultUserProfile.CustomFormatData.Add(26, DefaultFormat_RemoveHierarchy())

        defaultUserProfile.ChartStyles.Add(DefaultChartFormat_1())
        defaultUserProfile.ChartStyles.Add(DefaultChartFormat_2())
        defaultUserProfile.ChartStyles.Add(DefaultChartFormat_3())
        defaultUserProfile.ChartStyles.Add(DefaultChartFormat_4())
        defaultUserProfile.ChartStyles.Add(DefaultChartFormat_5())
        ' Chart styles are kept in list order, so the bridge chart is at index 5.
        defaultUserProfile.ChartStyles.Add(DefaultChartFormat_BridgeChart())

        defaultUserProfile.CustomOtherSetting.sheetSettings.cf.Add(DefaultFormat_NewSheet_AllCells())
        defaultUserProfile.CustomOtherSetting.sheetSettings.cf.Add(DefaultFormat_NewSheet_FirstColumn())
        defaultUserProfile.CustomOtherSetting.sheetSettings.gridLines = False
        defaultUserProfile.CustomOtherSetting.symbols = DefaultFormat_PopulateSymbols()
        defaultUserProfile.profileName = "Default"

        UserProfiles.Add("Default", defaultUserProfile)
    End Sub

    ''' <summary>
    ''' Uses Item, which throws KeyNotFoundException for an unknown activeProfileName. Callers
    ''' depend on that to detect a missing profile.
    ''' </summary>
    Private Sub ActivateProfile()
        'put in function so also accessible from options settings
        activeProfileCustomFormats = UserProfiles.Item(activeProfileName).CustomFormatData
        activeProfileChartFormats = UserProfiles.Item(activeProfileName).ChartStyles
        activeProfileOtherSettings = UserProfiles.Item(activeProfileName).CustomOtherSetting
    End Sub

    ''' <summary>
    ''' The file name without extension becomes the profile key, so "Sales.json" is stored as
    ''' "Sales". The profile is only added to UserProfiles; it is not activated or saved to settings
    ''' here.
    ''' </summary>
    Public Sub ImportProfile()
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.Filter = "JSON Files (*.json)|*.json|All Files (*.*)|*.*"
        openFileDialog.Title = "Select a Profile File"

        If openFileDialog.ShowDialog() = DialogResult.OK Then
            Dim filePath As String = openFileDialog.FileName
            Dim importedData As String = System.IO.File.ReadAllText(filePath)

            ' Deserialize the JSON data into a UserProfile object
            Dim importedProfile As UserProfileFormat = JsonConvert.DeserializeObject(Of UserProfileFormat)(importedData)

            ' Get the file name (without extension) to use as the profile key
            Dim profileKey As String = System.IO.Path.GetFileNameWithoutExtension(filePath)

            ' Check if the profile key already exists
            If UserProfiles.ContainsKey(profileKey) Then
                ' Importing a file named Default when Default exists shows an error and discards
                ' the imported data.
                If profileKey = "Default" Then
                    MessageBox.Show("The 'Default' profile cannot be overwritten.", "Profile Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim result = MessageBox.Show($"A profile named '{profileKey}' already exists. Do you want to overwrite it?", "Profile Conflict", MessageBoxButtons.YesNoCancel)
                    Select Case result
                        ' Cancel leaves UserProfiles unchanged.
                        Case DialogResult.Cancel
                        Case DialogResult.Yes
                            'Overwrite
                            UserProfiles(profileKey) = importedProfile
                        Case DialogResult.No
                            'Rename
                            Dim newProfileKey As String = profileKey & " (imported)"
                            ' The suffix is repeated until the key is free. Example: with "Sales"
                            ' and "Sales (imported)" both taken, the new key is "Sales (imported)
                            ' (imported)".
                            While UserProfiles.ContainsKey(newProfileKey)
                                newProfileKey = newProfileKey & " (imported)"
                            End While
                            ' Add the profile to the dictionary with the new key
                            UserProfiles.Add(newProfileKey, importedProfile)
                    End Select
                End If
                'Add the new file
            Else
                UserProfiles.Add(profileKey, importedProfile)

            End If
        End If
    End Sub
    ''' <summary>
    ''' Worked example at 96 DPI: the scaling factor is 1, the aspect ratio is 360 / 202.5 ≈ 1.778,
    ''' and 360 × 1.778 × (1 / 1.5) ≈ 426.7, which becomes 427 on return as Integer. At 144 DPI the
    ''' factor is 1.5, which cancels the 1.5 divisor and gives 640.
    ''' </summary>
    Public Function CalculateAdjustedWidth() As Integer
        Dim dpi As Single
        ' A Graphics for the zero handle, meaning the screen, is used only to read the horizontal
        ' DPI and is disposed straight away.
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            dpi = g.DpiX
        End Using
        Dim scalingFactor = dpi / 96.0F ' 96 DPI is typically considered as 100% scaling.
        Dim extraAdjustment = 1.5
        Dim originalWidth = 360
        Dim originalHeight = 202.5
        Dim aspectRatio = originalWidth / originalHeight
        Dim adjustedWidth = originalWidth * aspectRatio * (scalingFactor / extraAdjustment)
        Return adjustedWidth
    End Function


End Class
