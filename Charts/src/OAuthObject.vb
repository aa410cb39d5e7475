Imports System.Collections.Generic

''' <summary>
''' Plain property holders for OAuth login data with no logic of their own. OAuthObject implements
''' both the request and the login-response interfaces, so one object carries the credentials and
''' client identifier as well as the returned token, expiry, scopes and user.
''' OAuthUserResponseObject is the user nested in that response. OAuthUserAccessObject describes one
''' access grant with its active and expiry dates.
''' </summary>
Public Class OAuthObject
    Implements IOAuthRequest, IOAuthLoginResponse

    Public Property username As String Implements IOAuthRequest.username
    Public Property user_password As String Implements IOAuthRequest.user_password
    Public Property client_identifier As String Implements IOAuthRequest.client_identifier
    Public Property token As String Implements IOAuthLoginResponse.token
    Public Property token_expiry As DateTime Implements IOAuthLoginResponse.token_expiry
    Public Property scope As List(Of String) Implements IOAuthLoginResponse.scope
    Public Property user As OAuthUserResponseObject Implements IOAuthLoginResponse.user

End Class

Public Class OAuthUserAccessObject
    Implements IOAuthUserAccessObject

    Public Property date_active As DateTime Implements IOAuthUserAccessObject.date_active
    Public Property date_expiry As DateTime Implements IOAuthUserAccessObject.date_expiry
    ''' <summary>
    ''' A list, so one access grant may carry several type strings.
    ''' </summary>
    Public Property type As List(Of String) Implements IOAuthUserAccessObject.type
    Public Property product As String Implements IOAuthUserAccessObject.product

End Class

Public Class OAuthUserResponseObject
    Implements IOAuthUserResponse

    Public Property user_id As Integer Implements IOAuthUserResponse.user_id
    Public Property username As String Implements IOAuthUserResponse.username
    Public Property first_name As String Implements IOAuthUserResponse.first_name
    Public Property last_name As String Implements IOAuthUserResponse.last_name

End Class
