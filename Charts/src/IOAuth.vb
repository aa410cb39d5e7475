Imports System.Collections.Generic

''' <summary>
''' Login request sent to the REST token endpoint (RESTUtility.Post in FormRegisterProduct).
''' </summary>
Public Interface IOAuthRequest
    Property username As String
    Property user_password As String
    Property client_identifier As String
End Interface

''' <summary>
''' Reply of the REST token endpoint: the access token and the user it belongs to.
''' </summary>
Public Interface IOAuthLoginResponse
    Property token As String
    Property token_expiry As DateTime
    Property scope As List(Of String)
    Property user As OAuthUserResponseObject
End Interface

''' <summary>
''' One entry of users/{id}/access/data: a product the user may use between two dates.
''' </summary>
Public Interface IOAuthUserAccessObject
    Property date_active As DateTime
    Property date_expiry As DateTime
    Property type As List(Of String)
    Property product As String
End Interface

''' <summary>
''' Reply of users/{id}: the account behind the access token.
''' </summary>
Public Interface IOAuthUserResponse
    Property user_id As Integer
    Property username As String
    Property first_name As String
    Property last_name As String
End Interface

''' <summary>
''' Client identity sent as a header by RESTUtility.Delete.
''' </summary>
Public Interface IOAuthClientCredential
    Property client_identifier As String
End Interface
