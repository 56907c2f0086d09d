' Base for prompt requests that carry a prompt text plus Editable and PermitirNull flags, both
' True by default. Each Con setter returns the instance typed as the concrete request, so calls
' can be chained.
Imports System.Runtime.Serialization

<DataContract> Public MustInherit Class PeticionEditableV1(Of TPrompt As {PeticionEditableV1(Of TPrompt)})
    Inherits PeticionV1(Of TPrompt)
    Implements IPeticionEditable
    Implements IPeticionPrompt
    Implements IPeticionPermitirNull

    <DataMember> Public Property Prompt As String Implements IPeticionPrompt.Prompt
    <DataMember> Public Property Editable As Boolean = True Implements IPeticionEditable.Editable
    Public Function ConEditable(pEditable As Boolean) As TPrompt
        Editable = pEditable
        Return Me
    End Function

    <DataMember> Public Property PermitirNull As Boolean = True Implements IPeticionPermitirNull.PermitirNull
    Public Function ConPermitirNull(pPermitirNull As Boolean) As TPrompt
        PermitirNull = pPermitirNull
        Return Me
    End Function

    ''' <summary>
    ''' Adds the prompt so two requests of the same type in one form stay apart, e.g.
    ''' "PeticionFechaV1: Desde" and "PeticionFechaV1: Hasta".
    ''' </summary>
    Public Overrides ReadOnly Property Identificador As String
        Get
            Return $"{GetType(TPrompt).Name}: {Me.Prompt}"
        End Get
    End Property

    Protected Sub New(prompt As String)
        Me.Prompt = prompt
    End Sub
End Class
