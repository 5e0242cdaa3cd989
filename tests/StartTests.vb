Imports Project_Sloth

''' <summary>Start-up and the licence gate, through the host's own start.</summary>
<Collection("AddIn")>
Public Class StartTests
    Private ReadOnly F As AddInFixture

    Public Sub New(fixture As AddInFixture)
        F = fixture
    End Sub

    <Fact>
    Public Sub StartupLoadsDefaultProfileLabelsTheRibbonRefusesTheLicenceAndJoinsEvents()
        F.OnUi(Sub()
                   Dim addIn = DirectCast(F.Host.AddIn, ThisAddIn)
                   Assert.Equal("Default", addIn.activeProfileName)
                   Assert.Same(addIn.UserProfiles("Default").CustomFormatData, addIn.activeProfileCustomFormats)
                   Assert.Equal(27, addIn.activeProfileCustomFormats.Count)
                   Assert.Equal(6, addIn.activeProfileChartFormats.Count)

                   Dim ribbon = DirectCast(F.Host.Ribbons.Single(), Ribbon1)
                   Dim symbols = addIn.activeProfileOtherSettings.symbols
                   Assert.Equal("&A: " & symbols(0), ribbon.Symbol1Button.Label)
                   Assert.Equal("&5: " & symbols(14), ribbon.Symbol17Button.Label)
                   Assert.Equal("&1: " & addIn.activeProfileCustomFormats("10").customFormatName, ribbon.CustomFormat1Button.Label)
                   Assert.Equal("&5: " & addIn.activeProfileChartFormats(4).chartFormatName, ribbon.CustomChartFormat5Button.Label)
                   Assert.False(String.IsNullOrEmpty(ribbon.CopyExactFormulaButton.SuperTip))

                   ' The licensing stand-in holds no licence: the check refuses and, failing before
                   ' EnableDisableControls, leaves the controls as they were.
                   Assert.False(addIn.validLicense)
                   Assert.True(ribbon.CopyExactFormulaButton.Enabled)

                   ' The update check ran against the update server (which holds no newer version):
                   ' a periodic check shows no box, and the date of the check was stored.
                   Assert.Empty(F.StartupDialogs)
                   Assert.True((Date.Now - Project_Sloth.My.MySettings.Default.LastCheckedDate).TotalHours < 1)

                   ' WorkbookBeforeClose is joined: closing a workbook closes the open forms.
                   Dim form As New Form()
                   form.Show()
                   F.App.Workbooks.Add().Close(False)
                   Assert.True(form.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub GatedButtonShowsTheLicenceError()
        Dim ribbon = DirectCast(F.Host.Ribbons.Single(), Ribbon1)
        Dim seen = F.WithDialogs(Sub(d) AddInFixture.ClickButton(d, "OK"), Sub() ribbon.CopyExactFormulaButton.PerformClick())
        Assert.Contains(seen, Function(t) t.Contains("Please enter a valid license key to use this tool."))
    End Sub
End Class
