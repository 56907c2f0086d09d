''' <summary>
''' What a prompt handler answers for one prompt container (see ServiceOperation.ExecuteAsync).
''' </summary>
Public Enum HandlePromptResponses
     Successful
     Unsuccessful
     UserAccepted
     UserCancelled
End Enum
