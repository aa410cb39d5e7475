''' <summary>
''' Shows message boxes and records runtime log entries. DisplayUserDialog titles the box from
''' Init.Framework when present, can log through SetErrorLog, and can end the process. SetErrorLog
''' asks AppendErrorLog to write the entry and reports any failure message it returns.
''' </summary>
Module ModErrorHandler
	Public Function DisplayUserDialog(ByVal Prompt As Object, ByVal Button As MsgBoxStyle, ByVal Title As Object, Optional ByVal blCreateLogEntry As Boolean = False, Optional ByVal strLogText As String = Nothing, Optional ByVal blCloseApplication As Boolean = False) As MsgBoxResult

		If Init.Framework Is Nothing Then
			DisplayUserDialog = MsgBox(Prompt, Button, "Dialog")
		Else
			DisplayUserDialog = MsgBox(Prompt, Button, Init.Framework.strApplicationOwnerName & " " & Init.Framework.strApplicationName & " - " & Title)
		End If

		If blCreateLogEntry = True Then
			' Comparing with Nothing using = also matches an empty string, so empty log text falls
			' back to the prompt.
			If strLogText = Nothing Then strLogText = Prompt.ToString
			SetErrorLog(strLogText)
		End If

		If blCloseApplication = True Then

			' Explorer opens the log folder where there is one, then End stops the process at once.
			Try
				System.Diagnostics.Process.Start("explorer.exe", Init.strLogPath)
			Catch
			End Try
			End

		End If

	End Function
	Public Sub SetErrorLog(ByVal strLogText As String)

		Dim strMsg As String
		strMsg = AppendErrorLog(strLogText)

		If Init.Framework Is Nothing Then
			MsgBox("Writing to runtime log failed. Framework did not start.")
		ElseIf Not strMsg = Nothing And Init.Framework.blSuppressLoggingErrors = False Then
			If MsgBox("Writing to runtime log failed." & vbNewLine & vbNewLine & strMsg & vbNewLine & vbNewLine & "Log file: " & Init.strLogPath & Init.Framework.strLogFileName & vbNewLine & vbNewLine & "Do you want to suppress future runtime logging error messages?", MsgBoxStyle.YesNo, "Runtime Logging Error") = MsgBoxResult.Yes Then
				Init.Framework.blSuppressLoggingErrors = True
			End If
		End If

	End Sub
End Module
