Imports System.Runtime.CompilerServices

''' <summary>
''' Conversions between the RalraLor API's codes and RalraLorEnums.
''' </summary>
Public Module RalraLorExtensions

    ''' <summary>
    ''' Reverse of ObtenerCooperativaRalraLor for the named cooperatives: the enum name is the
    ''' affiliate ID, and NONE gives an empty string, which maps back to NONE.
    ''' </summary>
    Public Function ObtenerAffiliateID(pCooperativa As RalraLorEnums.CooperativaRalraLor) As String
        If pCooperativa = RalraLorEnums.CooperativaRalraLor.NONE Then Return ""
        Return pCooperativa.ToString
    End Function

    ''' <summary>
    ''' An affiliate ID that names no cooperative gives NONE.
    ''' </summary>
    <Extension>
    Public Function ObtenerCooperativaRalraLor(pAffiliateID As String) As RalraLorEnums.CooperativaRalraLor
        Dim cooperativa As RalraLorEnums.CooperativaRalraLor
        ' Case is ignored after trimming, so " heim " gives HEIM.
        If [Enum].TryParse(pAffiliateID.ConvertNullToEmpty.Trim, True, cooperativa) Then Return cooperativa
        Return RalraLorEnums.CooperativaRalraLor.NONE
    End Function

    Public Function ObtenerDocumentTypeRalraLor(pDocumentType As String) As RalraLorEnums.DocumentTypes
        ' Upper-casing with the invariant culture accepts "ruc" or "Ci". Text that is not trimmed,
        ' such as " RUC ", does not match, so it throws.
        Select Case pDocumentType.ConvertNullToEmpty.ToUpperInvariant
            Case "RUC"
                Return RalraLorEnums.DocumentTypes.RUC
            Case "CI"
                Return RalraLorEnums.DocumentTypes.CI
            Case Else
                Throw New ArgumentException("Valor no expectado", "pDocumentType")
        End Select
    End Function

    ''' <summary>
    ''' Gives "RUC" or "CI", the same text that ObtenerDocumentTypeRalraLor reads back.
    ''' </summary>
    Public Function ObtenerDocumentTypeDescripcion(pDocumentType As RalraLorEnums.DocumentTypes) As String
        Return pDocumentType.ToString
    End Function

    Public Function ObtenerOperationTypeDescripcion(pOperationType As RalraLorEnums.OperationTypes) As String
        ' Any value other than IntraCommerce, even one outside the enum, gives
        ' INTER_MEMBER_COMMERCE.
        Select Case pOperationType
            Case RalraLorEnums.OperationTypes.IntraCommerce
                Return "INTRA_COMMERCE"
            Case Else
                Return "INTER_MEMBER_COMMERCE"
        End Select
    End Function

    ''' <summary>
    ''' The app that serves a cooperative's members; accounts of one cooperative share it.
    ''' </summary>
    <Extension>
    Public Function ObtenerClientType(pCooperativa As RalraLorEnums.CooperativaRalraLor) As RalraLorEnums.ClientTypes
        ' NONE and any unlisted value fall back to RalraLorApp.
        Select Case pCooperativa
            Case RalraLorEnums.CooperativaRalraLor.CHOR
                Return RalraLorEnums.ClientTypes.ChortitzerApp
            Case RalraLorEnums.CooperativaRalraLor.HEIM
                Return RalraLorEnums.ClientTypes.FernheimApp
            Case RalraLorEnums.CooperativaRalraLor.NEUD
                Return RalraLorEnums.ClientTypes.NeulandApp
            Case RalraLorEnums.CooperativaRalraLor.LOMA
                Return RalraLorEnums.ClientTypes.LomaPlataApp
            Case Else
                Return RalraLorEnums.ClientTypes.RalraLorApp
        End Select
    End Function

    Public Function FormatearFechaHoraJsonRalraLor(pFechaHora As Date) As String
        ' The invariant culture keeps the separators fixed on every machine. No offset is written,
        ' so the Date's Kind is lost. A time of 14:05:09 plus 7 ms ends in T14:05:09.007.
        Return pFechaHora.ToString("yyyy-MM-dd'T'HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture)
    End Function

End Module
