' Runs a command string on a late-bound client object through its Eval method and returns the
' result, or Nothing when the object is missing, the command is empty or Eval throws.
Imports Renlarex.Core.Logging

Friend Class LateBindingMethods
	Public Shared Function CallClientMethod(clientLink As Object, method As String) As Object
		Dim retVal = Nothing
		If clientLink Is Nothing Then
			Return retVal
		End If
		If String.IsNullOrEmpty(method) Then
			TraceLog.Logger.Error("Aufruf der Eval-Methode mit Leerstring als Parameter ist unzulässig.")
			Return retVal
		End If

		Try
			Dim command = method
			' Line breaks become spaces, so Eval always receives a single-line command.
			command = command.Replace(Environment.NewLine, " ")
			command = command.Replace(vbCr, " ")
			command = command.Replace(vbLf, " ")
			command = command.Replace(vbCrLf, " ")
			retVal = clientLink.Eval(command)
		Catch ex As Exception
			TraceLog.Logger.LogError("Beim Ausführen des Befehls '{0}' ist ein Fehler aufgetreten.", method)
			TraceLog.Logger.LogError(ex)
			retVal = Nothing
		End Try

		Return retVal
	End Function
End Class
