''' <summary>
''' How the payer approves the operation, and which app asks for it.
''' </summary>
Public Class RalraLorAuthorization
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("approvalMethod")>
    Public Property ApprovalMethod As RalraLorOperationApprovalMethod

    ''' <summary>
    ''' Kept as text so the timestamp goes out exactly as FormatearFechaHoraJsonRalraLor writes it:
    ''' local time to the millisecond, with no zone offset.
    ''' </summary>
    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("tstamp")>
    Public Property TStamp As String

    <System.Text.Json.Serialization.JsonPropertyOrder(2)>
    <System.Text.Json.Serialization.JsonPropertyName("clientType")>
    Public Property ClientType As String

    <System.Text.Json.Serialization.JsonPropertyOrder(3)>
    <System.Text.Json.Serialization.JsonPropertyName("clientVersion")>
    Public Property ClientVersion As String

    <System.Text.Json.Serialization.JsonPropertyOrder(4)>
    <System.Text.Json.Serialization.JsonPropertyName("test")>
    Public Property Test As Boolean

    Public Sub New()
    End Sub

    Public Sub New(pType As String, pDelivery As String, pTStamp As Date, pClientType As RalraLorEnums.ClientTypes, pClientVersion As String, pTest As Boolean)
        ' The approval method gets an empty AdditionalInfo dictionary rather than Nothing, so it
        ' serializes as an empty object.
        Me.ApprovalMethod = New RalraLorOperationApprovalMethod With {.Type = pType, .Delivery = pDelivery, .AdditionalInfo = New Dictionary(Of String, Object)}
        Me.TStamp = RalraLorExtensions.FormatearFechaHoraJsonRalraLor(pTStamp)
        ' The enum name is sent as text; ClientTypes.ChortitzerApp becomes "ChortitzerApp".
        Me.ClientType = pClientType.ToString
        Me.ClientVersion = pClientVersion
        Me.Test = pTest
    End Sub
End Class
