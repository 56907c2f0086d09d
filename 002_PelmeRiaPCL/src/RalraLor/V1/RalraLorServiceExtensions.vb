' Extension methods for talking to the RalraLor service. Two of them build WCF channels for an
' address and timeout. The rest map cooperatives, account numbers and document types between
' PrincipalEnums service values and RalraLorEnums values. The string-based lookups delegate to
' RalraLorExtensions. Every Select Case falls through to a FaultException, so an unmapped or
' undefined enum value never turns into a default.
Imports PelmeRia.PCL.Principal.V1
Imports System.Runtime.CompilerServices
Imports System.ServiceModel

Namespace RalraLor.V1

    ''' <summary>
    ''' Conversions between the service enums and the RalraLor enums. Unknown values raise a
    ''' FaultException, so a WCF caller receives a fault rather than a default value.
    ''' </summary>
    Public Module RalraLorServiceExtensions

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerChannel(pDireccion As String, pSegundosTimeout As Decimal?) As IRalraLorService
            ' Each call creates a new ChannelFactory. Its binding comes from ObtenerBinding on the
            ' address with the given timeout, which may be Nothing.
            Return New ChannelFactory(Of IRalraLorService)(pDireccion.ObtenerBinding(pSegundosTimeout), New EndpointAddress(pDireccion)).CrearCanal
        End Function

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerAsyncChannel(pDireccion As String, pSegundosTimeout As Decimal?) As IRalraLorServiceAsync
            ' This is the same construction for the awaitable contract IRalraLorServiceAsync.
            Return New ChannelFactory(Of IRalraLorServiceAsync)(pDireccion.ObtenerBinding(pSegundosTimeout), New EndpointAddress(pDireccion)).CrearCanal
        End Function

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerAffiliateID(pCooperativa As RalraLorEnums.CooperativaRalraLor) As String

            ' Delegates to RalraLorExtensions.
            Return RalraLorExtensions.ObtenerAffiliateID(pCooperativa)

        End Function

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerCooperativaRalraLor(pAffiliateID As String) As RalraLorEnums.CooperativaRalraLor

            ' This overload is chosen when the argument is a string. The enum overload below maps
            ' service values instead.
            Return RalraLorExtensions.ObtenerCooperativaRalraLor(pAffiliateID)

        End Function

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerCooperativaRalraLor(pCooperativa As PrincipalEnums.RalraLorServiceCooperativas) As RalraLorEnums.CooperativaRalraLor

            ' There are exactly four mappings, for example Fernheim to HEIM. Any other value,
            ' including a cast integer with no named member, raises a fault with a null code and
            ' an empty action.
            Select Case pCooperativa
                Case PrincipalEnums.RalraLorServiceCooperativas.Chortitzer
                    Return RalraLorEnums.CooperativaRalraLor.CHOR
                Case PrincipalEnums.RalraLorServiceCooperativas.Fernheim
                    Return RalraLorEnums.CooperativaRalraLor.HEIM
                Case PrincipalEnums.RalraLorServiceCooperativas.Neuland
                    Return RalraLorEnums.CooperativaRalraLor.NEUD
                Case PrincipalEnums.RalraLorServiceCooperativas.LomaPlata
                    Return RalraLorEnums.CooperativaRalraLor.LOMA
                Case Else
                    Throw New FaultException(New FaultReason("Cooperativa transferencia online no esperada"), Nothing, "")
            End Select

        End Function

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerNumeroCuenta(pCooperativa As PrincipalEnums.RalraLorServiceCooperativas, pNumeroCuenta As String) As String
            ' All four known cooperatives return the account number unchanged, so the call only
            ' checks that the cooperative is supported. A Nothing number comes back as an empty
            ' string from the interpolation.
            Select Case pCooperativa
                Case PrincipalEnums.RalraLorServiceCooperativas.Chortitzer
                    Return $"{pNumeroCuenta}"

                Case PrincipalEnums.RalraLorServiceCooperativas.Fernheim
                    Return $"{pNumeroCuenta}"

                Case PrincipalEnums.RalraLorServiceCooperativas.Neuland
                    Return $"{pNumeroCuenta}"

                Case PrincipalEnums.RalraLorServiceCooperativas.LomaPlata
                    Return $"{pNumeroCuenta}"

                Case Else
                    Throw New FaultException(New FaultReason("Cooperativa transferencia online no esperada"), Nothing, "")
            End Select
        End Function

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerCooperativaServicio(pCooperativa As RalraLorEnums.CooperativaRalraLor) As Principal.V1.PrincipalEnums.RalraLorServiceCooperativas

            ' Inverse of the mapping in ObtenerCooperativaRalraLor.
            Select Case pCooperativa
                ' Round trips hold for the four cooperatives, for example LomaPlata to LOMA and
                ' back to LomaPlata.
                Case RalraLorEnums.CooperativaRalraLor.CHOR
                    Return PrincipalEnums.RalraLorServiceCooperativas.Chortitzer
                Case RalraLorEnums.CooperativaRalraLor.HEIM
                    Return PrincipalEnums.RalraLorServiceCooperativas.Fernheim
                Case RalraLorEnums.CooperativaRalraLor.NEUD
                    Return PrincipalEnums.RalraLorServiceCooperativas.Neuland
                Case RalraLorEnums.CooperativaRalraLor.LOMA
                    Return PrincipalEnums.RalraLorServiceCooperativas.LomaPlata
                Case Else
                    Throw New FaultException(New FaultReason("Cooperativa RalraLor no expectada"), Nothing, "")
            End Select

        End Function

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerDocumentTypeRalraLor(pDocumentType As String) As RalraLorEnums.DocumentTypes

            ' This string overload is resolved separately from the enum overload below and defers
            ' to RalraLorExtensions.
            Return RalraLorExtensions.ObtenerDocumentTypeRalraLor(pDocumentType)

        End Function

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerDocumentTypeDescripcion(pDocumentType As RalraLorEnums.DocumentTypes) As String

            Return RalraLorExtensions.ObtenerDocumentTypeDescripcion(pDocumentType)

        End Function

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerDocumentTypeRalraLor(pTipoDocumento As PrincipalEnums.RalraLorServiceTipoDocumento) As RalraLorEnums.DocumentTypes

            ' Only RUC and CI have counterparts. Any other service document type faults rather
            ' than being mapped.
            Select Case pTipoDocumento
                Case PrincipalEnums.RalraLorServiceTipoDocumento.RUC
                    Return RalraLorEnums.DocumentTypes.RUC
                Case PrincipalEnums.RalraLorServiceTipoDocumento.CI
                    Return RalraLorEnums.DocumentTypes.CI
                Case Else
                    Throw New FaultException(New FaultReason("Tipo documento RalraLorService no expectado"), Nothing, "")
            End Select

        End Function

        <DebuggerStepThrough>
        <Extension()>
        Public Function ObtenerTipoDocumentoServicio(pDocumentType As RalraLorEnums.DocumentTypes) As PrincipalEnums.RalraLorServiceTipoDocumento

            ' Inverse of ObtenerDocumentTypeRalraLor for the two supported types.
            Select Case pDocumentType
                ' The order of the cases has no effect because each value matches exactly one
                ' case.
                Case RalraLorEnums.DocumentTypes.CI

                    Return PrincipalEnums.RalraLorServiceTipoDocumento.CI

                Case RalraLorEnums.DocumentTypes.RUC

                    Return PrincipalEnums.RalraLorServiceTipoDocumento.RUC

                Case Else
                    Throw New FaultException(New FaultReason("Tipo documento RalraLor no expectado"), Nothing, "")
            End Select

        End Function

    End Module

End Namespace
