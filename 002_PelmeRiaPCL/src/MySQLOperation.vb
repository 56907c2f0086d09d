' Runs a derived operation's database work inside one MySQL transaction, committing when
' ProcessAsync finishes and rolling back on any exception. A fault that carries a list of
' PromptContainer objects is handled after the connection is disposed. Those prompts replace any
' earlier ones with the same Identifier and are run through the PromptHandlers chain. If every
' prompt gets past the chain, the request is resubmitted recursively with the answered list. A
' plain fault goes to errorHandler, and other exceptions are rethrown.
Imports System.ServiceModel
Imports System.Threading.Tasks
Imports MySql.Data.MySqlClient

Public MustInherit Class MySQLOperation(Of TRequest As PelmeRiaSolicitudV1, TResponse As PelmeRiaRespuestaV1)
	Inherits Operation(Of TRequest, TResponse)

	Public MustOverride Function ProcessAsync(sync As Boolean, cn As MySqlConnection) As Task

	Public Function Execute(connectionString As String, errorHandler As Action(Of String)) As TResponse
		' Blocks on the task and passes sync True so derived code can choose to run synchronously.
		Return ExecuteAsync(True, connectionString, errorHandler).GetAwaiter.GetResult()
	End Function

	Public Async Function ExecuteAsync(sync As Boolean, connectionString As String, errorHandler As Action(Of String)) As Task(Of TResponse)
		' Request is kept across recursive retries so answered prompts accumulate, while Response
		' is rebuilt on each attempt.
		If Request Is Nothing Then Request = Activator.CreateInstance(Of TRequest)()
		Response = Activator.CreateInstance(Of TResponse)()
		PromptContainers = New List(Of PromptContainer)
		Dim remotePromptContainers As List(Of PromptContainer) = Nothing

		Using cn As New MySqlConnection(connectionString)
			cn.Open()
			Using tx = cn.BeginTransaction()
				Try

					Await ProcessAsync(sync, cn)

					tx.Commit()

				Catch x As FaultException(Of List(Of PromptContainer))
					tx.Rollback()
					remotePromptContainers = x.Detail
				Catch x As FaultException
					tx.Rollback()
					errorHandler(x.Message)
					Return Response
				Catch ex As Exception
					tx.Rollback()
					Throw
				Finally
					cn.Close()
				End Try

			End Using
		End Using

		If remotePromptContainers IsNot Nothing Then
			For Each pCont In remotePromptContainers
				' A prompt with the same Identifier is sent again by the server, so the old answer
				' is dropped and the new one takes its place.
				Dim existing = Request.PromptContainers.Where(Function(x) Object.Equals(x.Identifier, pCont.Identifier)).FirstOrDefault
				If existing IsNot Nothing Then Request.PromptContainers.Remove(existing)
			Next

			'*** User Prompt Handler *****************************************************************

			Dim toHandleList = New List(Of PromptContainer)
			toHandleList.AddRange(Request.PromptContainers)
			toHandleList.AddRange(remotePromptContainers)

			' Index of the first remote prompt in toHandleList, because the request's remaining
			' prompts come first and are already answered.
			Dim i = Request.PromptContainers.Count
			'** Loop each PromptContainer *****************************************************
			Dim denyOperation As Boolean = False
			Dim jumpBack As Boolean = False
			While True
				Dim currentCont = toHandleList(i)
				Dim phr? As HandlePromptResponses = Nothing
				For Each handler In PromptHandlers
					phr = Await handler(currentCont, sync)
					If phr.HasValue Then Exit For
					'Run chain of PromptHandlers until one returns a value (not nothing) then jump out of loop.
				Next

				If Not phr.HasValue Then
					Throw New Exception(String.Format("Unimplemented prompt: {0}", currentCont.Identifier))
				End If

				Select Case phr.Value
					Case HandlePromptResponses.Unsuccessful
						'Cancel the whole operation (Exit both this loop and caller loop to get here)
						jumpBack = True
					Case HandlePromptResponses.UserAccepted
						'Keep going
						denyOperation = False
					Case HandlePromptResponses.Successful
						'Keep going
					Case HandlePromptResponses.UserCancelled
						'Remove Promps after current to the end
						For j = toHandleList.Count - 1 To i Step -1 : toHandleList.RemoveAt(j) : Next
						denyOperation = True
					Case Else
						Throw New NotImplementedException
				End Select

				If jumpBack Then Exit While
				If Not denyOperation Then
					i += 1
					If i < toHandleList.Count Then
						Continue While
					Else
						Request.PromptContainers = toHandleList
						' Every prompt passed, so the operation is retried with all answered
						' prompts attached.
						Return Await ExecuteAsync(sync, connectionString, errorHandler)
					End If
				Else
					i -= 1
					If i >= 0 Then
						Continue While
					Else
						Exit While
					End If
				End If
			End While

			Return Response
		End If

		Return Response
	End Function

End Class
