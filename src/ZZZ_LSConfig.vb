Imports LicenseSpring
Imports System.Reflection

Public Class ZZZ_LSConfig

    'Dispose of License Spring module, being recopied for each project
    Private Shared ReadOnly ApiKey As String = "YOUR_API_KEY"
    Private Shared ReadOnly SharedKey As String = "YOUR_SHARED_KEY"
    Private Shared ReadOnly ProductCode As String = "YOUR_PRODUCT_CODE"

    ''' <summary>
    ''' Returns a fresh Configuration on every call.
    ''' </summary>
    Public Shared Function CreateConfiguration() As Configuration
        ' Setting required parameters: apiKey, sharedKey, productCode, productName and productVersion
        ' productName and productVersion will be automatically taken from assembly info, so there is no need to set it explicitly
        ' Setting additional parameters: extendedOptions

        Dim extendedOptions As ExtendedOptions = CreateExtendedOptions()

        ' Name and version are read from the assembly holding this class, so a change to its
        ' assembly info changes what the licensing service receives.
        Return New Configuration(ApiKey, SharedKey, ProductCode, Assembly.GetExecutingAssembly().GetName().Name.ToString(), Assembly.GetExecutingAssembly().GetName().Version.ToString(), extendedOptions)
    End Function

    ''' <summary>
    ''' Network information collection is switched on for every configuration built here.
    ''' </summary>
    Private Shared Function CreateExtendedOptions() As ExtendedOptions
        'LicenseSpring will collect basic network information
        Return New ExtendedOptions() With {
                                                    .CollectNetworkInfo = True
                                                }
    End Function
End Class
