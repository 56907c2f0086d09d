' Builds WCF clients for two generated service proxies, and both share one binding rule. An
' address containing "https" gets transport security with no client credentials, and any other
' address gets plain HTTP. Both bindings accept messages up to 65,536,000 bytes. The same address
' string picks the binding and sets the endpoint.
Imports System.ServiceModel
Imports Horizon.Launcher.ArchivosV1ServiceReference

Public Class ClientWrapper
    Public Shared Function ObtenerBinding(pAddress As String) As BasicHttpBinding
        Dim binding As BasicHttpBinding
        If pAddress.Contains("https") Then
            binding = New BasicHttpBinding() With {.Security = New BasicHttpSecurity() With {.Mode = BasicHttpSecurityMode.Transport, .Transport = New HttpTransportSecurity() With {.ClientCredentialType = HttpClientCredentialType.None}}, .MaxReceivedMessageSize = 65536000}
        Else
            binding = New BasicHttpBinding() With {.MaxReceivedMessageSize = 65536000}
        End If
        Return binding
    End Function

    Public Shared Function ObtenerCliente(pAddress As String) As ArchivosServiceClient
        Return New ArchivosServiceClient(ObtenerBinding(pAddress), New EndpointAddress(pAddress))
    End Function

    Public Shared Function ObtenerClientePelmeRiaService(pAddress As String) As PelmeRiaServiceReference.PelmeRiaServiceClient
        Return New PelmeRiaServiceReference.PelmeRiaServiceClient(ObtenerBinding(pAddress), New EndpointAddress(pAddress))
    End Function

End Class
