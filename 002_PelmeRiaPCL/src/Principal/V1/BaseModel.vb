' Abstract base for data-contract models, supplying the ID, creation and modification timestamps
' and record status shared by subclasses such as APIKey. DataMember orders fix the serialization
' order, while Display order -1 and the dd/MM/yyyy HH:mm:ss format govern how these fields are
' presented.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace Principal.V1

    <DataContract>
    Public MustInherit Class BaseModel
        Implements IID, IFHCreacion, IFHModificacion, IRStatus

        <DataMember(Order:=0)>
        <Display(Order:=-1)>
        Public Property ID As Integer Implements IID.ID
        <DataMember(Order:=1)>
        <Display(Order:=-1)>
        <DisplayFormat(DataFormatString:="dd/MM/yyyy HH:mm:ss", ApplyFormatInEditMode:=True)>
        Public Property FHCreacion As Date Implements IFHCreacion.FHCreacion
        <DataMember(Order:=2)>
        <Display(Order:=-1)>
        <DisplayFormat(DataFormatString:="dd/MM/yyyy HH:mm:ss", ApplyFormatInEditMode:=True)>
        Public Property FHModificacion As Date? Implements IFHModificacion.FHModificacion
        ''' <summary>
        ''' New instances default to 1, the status value that APIKey queries filter on.
        ''' </summary>
        <DataMember(Order:=3)>
        <Display(Order:=-1)>
        Public Property RStatus As Short = 1 Implements IRStatus.RStatus

        Public Overrides Function ToString() As String
            Return ID
        End Function

        Public Sub ValidarNoModificado(pObject2 As BaseModel)
            Me.VerificarNoModificado(pObject2)
        End Sub

    End Class

End Namespace
