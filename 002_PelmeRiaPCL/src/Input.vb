''' <summary>
''' Base for form inputs. The constructor stores the identifier and adds the instance to its group's
''' Inputs. Subclasses supply Deserialize and evaluators that return a fault string, where null or
''' empty means no fault.
''' </summary>
Public MustInherit Class Input

    Friend Property InputGroup As InputGroup

    Friend Property Evaluators As New List(Of Func(Of Object, Object, Task(Of String)))

    Public Property Identifier As String

    Public Property Fault As String = ""

    Public MustOverride Function Deserialize(ByVal json As String) As Object

    Protected Sub New()
    End Sub

    Sub New(ByVal inputGroup As InputGroup, ByVal identifier As String)
        Me.Identifier = identifier
        Me.InputGroup = inputGroup
        inputGroup.Inputs.Add(Me)
    End Sub
End Class
