''' <summary>
''' Codes of the RalraLor API: cooperatives (affiliates), document, operation and client types.
''' </summary>
Public Class RalraLorEnums

    Public Enum CooperativaRalraLor
        NONE
        CHOR
        HEIM
        NEUD
        LOMA
    End Enum

    Public Enum DocumentTypes
        RUC
        CI
    End Enum

    Public Enum OperationTypes
        IntraCommerce
        InterMemberCommerce
    End Enum

    Public Enum ClientTypes
        HorizonCommerceApp
        RalraLorApp
        ChortitzerApp
        FernheimApp
        NeulandApp
        LomaPlataApp
    End Enum

End Class
