' Stand-in for the LicenseSpring licensing SDK, which is not served here. It always refuses:
' there is no licence on this machine (CurrentLicense is Nothing), no trial, no key is valid
' (ActivateLicense throws), and a licence's Check fails with its status never "Active".
Imports System

Namespace LicenseSpring

    Public Class LicenseSpringException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ExtendedOptions
        Public Property CollectNetworkInfo As Boolean
    End Class

    ''' <summary>The licensing settings; the stand-in reads none of them, as it refuses every licence.</summary>
    Public Class Configuration
        Public Sub New(apiKey As String, sharedKey As String, productCode As String, appName As String, appVersion As String, extendedOptions As ExtendedOptions)
        End Sub
    End Class

    Public Class ProductDetails
        Public ReadOnly Property IsTrialAllowed As Boolean = False
        Public ReadOnly Property TrialPeriod As Integer = 0
    End Class

    Public Enum LicenseStatus
        Inactive = 0
        Active = 1
        Disabled = 2
        Expired = 3
    End Enum

    Public Class Customer
        Public Property Email As String = ""
    End Class

    ''' <summary>A licence as the SDK describes one; this stand-in never makes one valid.</summary>
    Public Class License
        Public ReadOnly Property Key As String
        Public ReadOnly Property Owner As New Customer()
        Public ReadOnly Property IsTrial As Boolean = False
        Public ReadOnly Property Status As LicenseStatus = LicenseStatus.Inactive
        Public ReadOnly Property ValidityPeriod As DateTime = DateTime.MinValue
        Public ReadOnly Property DaysRemaining As Integer = 0
        Friend Sub New(key As String)
            Me.Key = key
        End Sub
        Public Sub Check(Optional options As Object = Nothing, Optional includeFloating As Boolean = False)
            Throw New LicenseSpringException("The licence could not be checked: this licensing stand-in refuses every licence.")
        End Sub
    End Class

    Public Class LicenseManager
        Private Shared ReadOnly _instance As New LicenseManager()
        Private _config As Configuration

        Public Shared Function GetInstance() As LicenseManager
            Return _instance
        End Function

        Public Sub Initialize(config As Configuration, Optional extra As Object = Nothing)
            _config = config
        End Sub

        Public Function GetProductDetails(includeLatestVersion As Boolean, includeCustomFields As Boolean) As ProductDetails
            If _config Is Nothing Then Throw New LicenseSpringException("The licence manager is not initialized.")
            Return New ProductDetails()
        End Function

        ''' <summary>No licence has ever been activated here.</summary>
        Public Function CurrentLicense() As License
            Return Nothing
        End Function

        Public Function ActivateLicense(key As String) As License
            Throw New LicenseSpringException("The license key """ & key & """ is not valid.")
        End Function
    End Class
End Namespace
