' Shapes the JSON body of an operation request for System.Text.Json, giving each property a fixed
' JSON name and position, with id first and additionalInfo last. The constructor turns its typed
' inputs into the string forms the body holds and sets every property. ID, LocationCode and
' ReasonCode start as Nothing and AdditionalInfo as an empty dictionary, so they stay unset unless
' assigned after construction.
Imports System.Text.Json.Serialization
Imports PelmeRia.PCL.RalraLorEnums
Imports PelmeRia.PCL.RalraLorExtensions

Public Class RalraLorRequestOperationRequest

#Region "Propiedades"

    <JsonPropertyOrder(0)>
    <JsonPropertyName("id")>
    Public Property ID As String

    <JsonPropertyOrder(1)>
    <JsonPropertyName("aoid")>
    Public Property AOID As String

    <JsonPropertyOrder(2)>
    <JsonPropertyName("type")>
    Public Property Type As String

    <JsonPropertyOrder(3)>
    <JsonPropertyName("tstamp")>
    Public Property TStamp As String

    <JsonPropertyOrder(4)>
    <JsonPropertyName("beneficiary")>
    Public Property Beneficiary As RalraLorEntidad

    <JsonPropertyOrder(5)>
    <JsonPropertyName("creditAccount")>
    Public Property CreditAccount As RalraLorAccount

    <JsonPropertyOrder(6)>
    <JsonPropertyName("amount")>
    Public Property Amount As RalraLorAmount

    <JsonPropertyOrder(7)>
    <JsonPropertyName("senderLookupInfo")>
    Public Property SenderLookupInfo As RalraLorSenderLookupInfo

    <JsonPropertyOrder(8)>
    <JsonPropertyName("concept")>
    Public Property Concept As String

    <JsonPropertyOrder(9)>
    <JsonPropertyName("locationCode")>
    Public Property LocationCode As String

    <JsonPropertyOrder(10)>
    <JsonPropertyName("reasonCode")>
    Public Property ReasonCode As String

    <JsonPropertyOrder(11)>
    <JsonPropertyName("authorization")>
    Public Property Authorization As RalraLorAuthorization

    <JsonPropertyOrder(12)>
    <JsonPropertyName("additionalInfo")>
    Public Property AdditionalInfo As Dictionary(Of String, Object)

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Each parameter maps onto one property; only pType and pTStamp are converted, and the rest
    ''' are stored as given.
    ''' </summary>
    Public Sub New(pAOID As String, pType As OperationTypes, pTStamp As Date, pBeneficiary As RalraLorEntidad, pCreditAccount As RalraLorAccount, pAmount As RalraLorAmount, pSenderLookupInfo As RalraLorSenderLookupInfo, pConcept As String, pAuthorization As RalraLorAuthorization)
        Me.ID = Nothing
        Me.AOID = pAOID
        ' Type holds the description text returned for the enum, not the enum value itself.
        Me.Type = ObtenerOperationTypeDescripcion(pType)
        ' TStamp is kept as text already formatted by FormatearFechaHoraJsonRalraLor, so the
        ' serializer writes it as is rather than applying its own date format.
        Me.TStamp = FormatearFechaHoraJsonRalraLor(pTStamp)
        Me.Beneficiary = pBeneficiary
        Me.CreditAccount = pCreditAccount
        Me.Amount = pAmount
        Me.SenderLookupInfo = pSenderLookupInfo
        Me.Concept = pConcept
        Me.LocationCode = Nothing
        Me.ReasonCode = Nothing
        Me.Authorization = pAuthorization
        ' An empty dictionary rather than Nothing lets entries be added directly.
        Me.AdditionalInfo = New Dictionary(Of String, Object)
    End Sub

#End Region

End Class
