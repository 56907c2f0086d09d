''' <summary>
''' Describes a party by document type, document number and name; the typed constructor turns the
''' enum into the string code that is written to JSON.
''' </summary>
Public Class RalraLorEntidad
    <System.Text.Json.Serialization.JsonPropertyOrder(0)>
    <System.Text.Json.Serialization.JsonPropertyName("documentType")>
    Public Property DocumentType As String

    <System.Text.Json.Serialization.JsonPropertyOrder(1)>
    <System.Text.Json.Serialization.JsonPropertyName("documentNumber")>
    Public Property DocumentNumber As String

    <System.Text.Json.Serialization.JsonPropertyOrder(2)>
    <System.Text.Json.Serialization.JsonPropertyName("name")>
    Public Property Name As String

    ''' <summary>
    ''' The empty constructor lets System.Text.Json create the object when it reads JSON.
    ''' </summary>
    Public Sub New()
    End Sub

    <System.Diagnostics.DebuggerStepThrough>
    Public Sub New(pDocumentType As RalraLorEnums.DocumentTypes, pDocumentNumber As String, pName As String)
        ' Only CI and RUC map to a code; any other enum value throws ArgumentException naming
        ' pDocumentType, before the number or name are set.
        Select Case pDocumentType
            Case RalraLorEnums.DocumentTypes.CI
                Me.DocumentType = "CI"
            Case RalraLorEnums.DocumentTypes.RUC
                Me.DocumentType = "RUC"
            Case Else
                Throw New ArgumentException("Valor no expectado", "pDocumentType")
        End Select
        Me.DocumentNumber = pDocumentNumber
        Me.Name = pName
    End Sub

End Class
