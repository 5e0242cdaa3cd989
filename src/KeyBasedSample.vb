''' <summary>
''' An authorization method run against the licence server; CheckLicense uses the key-based one.
''' </summary>
Public MustInherit Class SampleBase
    Public MustOverride Sub RunOnline(manager As LicenseSpring.LicenseManager, includeFloating As Boolean)
End Class

''' <summary>
''' Checks the key-based licence stored on this machine online, so that a licence extended on
''' the server is picked up. Throws when there is no licence or the check fails.
''' </summary>
Public Class KeyBasedSample
    Inherits SampleBase

    Public Overrides Sub RunOnline(manager As LicenseSpring.LicenseManager, includeFloating As Boolean)
        Dim license As LicenseSpring.License = manager.CurrentLicense()
        If license Is Nothing Then Throw New LicenseSpring.LicenseSpringException("No license key found.")
        license.Check(Nothing, includeFloating)
    End Sub
End Class
