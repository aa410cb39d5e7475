' Runs a login dialog that trades a username and password for an access token over a REST call,
' then stores the token and user details. On load it fills the instruction text and the support
' links from product settings. The login button cleans the username, validates both fields, posts
' the credentials, and on success stores the token and closes the form. Failures are split into
' network errors with no response, HTTP error responses, and all other errors, and each gets its
' own dialog.
Imports System.Web.Services
Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Net

Public Class FormRegisterProduct

	''' <summary>
	''' Lets CloseForm pass itself to the form's UI thread through Invoke.
	''' </summary>
	Private Delegate Sub CloseFormDelegate(ByVal form As Form)

	Private Sub FormRegisterProduct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim tempStr As String

		' Contains company name, remove if no such info exists
		tempStr = ""
		tempStr = tempStr & "To use " & Init.Framework.strApplicationOwnerName & " " & Init.Framework.strApplicationName & " you must connect it to your user account. Enter your login details below. To create a new account, go to our website lorravo.com and press Register." & vbNewLine & vbNewLine
		tempStr = tempStr & "Note: You must have a working Internet connection to login. For custom proxy settings, click the Connection Settings button below."

		LabelInstruction.Text = tempStr
		Me.Text = "Lorravo Login"

		LinkLabelWeb.Text = GetProductSetting("supportURL")
		LinkLabelEmail.Text = GetProductSetting("supportEmail")

		TextBoxUserName.Enabled = True
		TextBoxUserName.Visible = True
	End Sub

	''' <summary>
	''' The login success callback may run off the UI thread. In that case this re-invokes itself on
	''' the form's thread, where InvokeRequired is false and the Else branch closes the form.
	''' </summary>
	Private Sub CloseForm(ByVal form As Form)
		If form.InvokeRequired Then
			Dim d As New CloseFormDelegate(AddressOf CloseForm)
			form.Invoke(d, New Object() {form})
		Else
			form.Close()
		End If
	End Sub

	Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
		ModApplicationHandler.CloseApplication()
	End Sub

	Private Sub LinkLabelWeb_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelWeb.LinkClicked
		Try
			OpenLink(LinkLabelWeb.Text, sender)
		Catch ex As Exception
			DisplayUserDialog("Unable to open the link." & vbNewLine & vbNewLine & "Please go to " & LinkLabelWeb.Text & " using your web browser.", MsgBoxStyle.Exclamation, "Open Web Page", False, Nothing, False)
		End Try
	End Sub

	Private Sub LinkLabelEmail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelEmail.LinkClicked
		Try
			OpenLink("mailto:" & LinkLabelEmail.Text, sender)
		Catch ex As Exception
			DisplayUserDialog("Unable to open the link.", MsgBoxStyle.Exclamation, "Open Web Page", False, Nothing, False)
		End Try
	End Sub

	Public Sub OpenLink(ByVal strLink As String, ByVal sender As Object)
		' sender is late-bound as Object, so this relies on it being a LinkLabel at run time.
		' Exceptions from either line go to the calling handler's Catch block, which shows a
		' fallback dialog.
		sender.LinkVisited = True
		System.Diagnostics.Process.Start(strLink)
	End Sub

	Private Sub ButtonLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLogin.Click
		' Cleanup runs before validation, so a username made only of spaces, percent signs or
		' double quotes becomes empty and fails the required check.
		CleanupFields()

		Dim userName As String
		Dim password As String
		Dim passwordRaw As String
		Dim userID As String
		Dim encryptedPassword As String

		If ValidateInput() Then
			userName = TextBoxUserName.Text
			passwordRaw = TextBoxPassword.Text
			password = passwordRaw
			encryptedPassword = ""
			userID = ""
			passwordRaw = Mid(passwordRaw, 1, 2) & "***" & Mid(passwordRaw, 6)

			Dim data As IOAuthRequest = New OAuthObject
			data.username = userName
			data.user_password = password
			data.client_identifier = Init.Framework.ClientIdentifier

			Dim request As New RESTUtility(Init.Framework.BaseURI)
			' Posts the credentials to the token endpoint and takes a success callback and an
			' error callback. In the success path the token is set on the framework and through
			' SetAccessToken before RegisterProductSuccessful saves it. CloseForm comes last, so
			' the success dialog appears before the form closes.
			request.Post(Of IOAuthRequest, OAuthObject)("token?grant_type=password", data, _
				Sub(ByVal response As OAuthObject)
					Dim name As String = response.user.username
					Init.Framework.strUserName = name
					Dim uid As Integer = response.user.user_id
					Dim newToken As String = response.token
					Init.Framework.strAccessToken = newToken
					SetAccessToken(newToken)
					RegisterProductSuccessful(newToken, uid)
					CloseForm(Me)
				End Sub,
				Sub(ByVal err As Exception)
					If TypeOf err Is WebException Then
						Dim we As WebException = err
						' A WebException with no response means no HTTP reply arrived at all. That
						' is why this message points the user to the connection settings.
						If we.Response Is Nothing Then
							DisplayUserDialog("There was a problem contacting the server. Please try again shortly." & vbNewLine & vbNewLine & _
  "If the problem persists, please press Connection Settings button to specify e.g. proxy server.", MsgBoxStyle.Exclamation, "Connection problem", True, "Server sync error message: " & we.Message, False)
							Exit Sub
						End If
						' Any HTTP error status is treated as a credential or activation problem.
						' The status code goes only into the detail string.
						If TypeOf we.Response Is HttpWebResponse Then
							Dim resp As HttpWebResponse = we.Response
							DisplayUserDialog("Could not verify your login details. Please make sure you are entering the correct username and password." & vbNewLine & vbNewLine & _
"If you have just created your account, also make sure you have performed e-mail activation." & vbNewLine & vbNewLine & _
"Please visit our website to reset your password or request a new activation e-mail.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Couldn't verify account.", True, "Server sync error: " & resp.StatusCode.ToString() & ", msg: " & we.Message & ", force relogin", False)
							' Closes the error response so its connection is released.
							resp.Close()
						End If
					Else
						DisplayUserDialog("There was a problem logging in. Please try again shortly.", MsgBoxStyle.Exclamation, "Login problem", True, "Server sync error message: " & err.Message, False)
					End If
				End Sub)
		End If
	End Sub

	Public Sub CleanupFields()
		TextBoxUserName.Text = RemoveBadCharacters(TextBoxUserName.Text)
		TextBoxUserName.Text = TextBoxUserName.Text.Trim()
	End Sub

	Public Function RemoveBadCharacters(ByVal tempStr As String) As String
		tempStr = tempStr.Replace("%", "")
		' Apostrophes are swapped for an acute accent instead of being removed, so "o'neil"
		' becomes "o´neil". Percent signs and double quotes are dropped.
		tempStr = tempStr.Replace("'", "´")
		tempStr = tempStr.Replace(ControlChars.Quote, "")
		RemoveBadCharacters = tempStr
	End Function

	Public Function ValidateInput() As Boolean
		Dim returnValue As Boolean

		returnValue = True

		' The username is checked before the password, so each click shows at most one validation
		' message.
		If (TextBoxUserName.Text.Length = 0) Then
			DisplayUserDialog("Username is required", MsgBoxStyle.Exclamation, "Validation Error", False, Nothing, False)
			returnValue = False
		Else
			If (TextBoxPassword.Text.Length = 0) Then
				DisplayUserDialog("Password is required", MsgBoxStyle.Exclamation, "Validation Error", False, Nothing, False)
				returnValue = False
			End If
		End If

		Return returnValue
	End Function

	Public Sub RegisterProductSuccessful(ByVal accessToken As String, ByVal userID As Integer)
		SetProductSetting("accessToken", accessToken)
		SetProductSetting("userID", userID)
		' Stores a machine-specific string alongside the token and user ID.
		SetProductSetting("machineIdent", GetComputerSpecificString())
		DisplayUserDialog("Your have successfully logged in.", MsgBoxStyle.Information, "Login Successful", False, Nothing, False)
	End Sub

	Private Sub ButtonConnectionSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConnectionSettings.Click
		' Keeps the new settings form in Init.Settings and shows it modally, so the login form
		' waits until it closes.
		Init.Settings = New FormSettings(1)
		Init.Settings.ShowDialog()
	End Sub
End Class
