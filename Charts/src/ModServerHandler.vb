''' <summary>
''' Calls of the publisher's SOAP web service (the DaltaRex proxy) at the server domain of the
''' settings plus strServerLocalPathWebService, each with the access token of the logged-in user.
''' The Boolean argument of each call says whether a failure is shown to the user as well as
''' logged; callers that show their own message pass False.
''' </summary>
Module ModServerHandler

    ''' <summary>
    ''' The value InsertChartsDownloadEntry returns when the server has recorded the download, and
    ''' the one it returns when the server refused it or could not be reached.
    ''' </summary>
    Public Const intDownloadEntryAccepted As Integer = -100
    Public Const intDownloadEntryRefused As Integer = -101

    ''' <summary>
    ''' A new proxy for each call, so a changed server domain takes effect at once.
    ''' </summary>
    Private Function GetWebService() As DaltaRex.DaltaRex
        Dim objWebService As New DaltaRex.DaltaRex
        objWebService.Url = Init.Framework.strServerDomain & FormMain.strServerLocalPathWebService
        Return objWebService
    End Function

    ''' <summary>
    ''' Table "ReturnTable" of the items the server offers besides charts (indexes, updates), or
    ''' Nothing when the call failed.
    ''' </summary>
    Public Function GetOtherDownloads(ByVal blShowError As Boolean) As DataSet
        Try
            Return GetWebService().GetOtherDownloads(Init.Framework.strAccessToken)
        Catch ex As Exception
            ServerCallFailed("GetOtherDownloads", ex, blShowError)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Table "DownloadHistory" of the user's earlier downloads, or Nothing when the call failed.
    ''' </summary>
    Public Function GetDownloadHistory(ByVal blShowError As Boolean) As DataSet
        Try
            Return GetWebService().GetDownloadHistoryWithAccessToken(Init.Framework.strAccessToken)
        Catch ex As Exception
            ServerCallFailed("GetDownloadHistory", ex, blShowError)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Records a finished download with the server, which refuses items the user may not have.
    ''' The service answers nothing on success and a SOAP fault on refusal, so the result is
    ''' intDownloadEntryAccepted (-100) or intDownloadEntryRefused. The service sees the caller's
    ''' address itself, so no address is sent.
    ''' </summary>
    Public Function InsertChartsDownloadEntry(ByVal strExternalID As String, ByVal intRevision As Integer, ByVal intTransactionOriginID As Integer, ByVal blShowError As Boolean) As Integer
        Try
            GetWebService().InsertChartsDownloadEntry(intTransactionOriginID, strExternalID, intRevision, "", Init.Framework.strAccessToken, DaltaRex.LoginSource.ChartsDesktop)
            Return intDownloadEntryAccepted
        Catch ex As Exception
            ServerCallFailed("InsertChartsDownloadEntry " & strExternalID, ex, blShowError)
            Return intDownloadEntryRefused
        End Try
    End Function

    Private Sub ServerCallFailed(ByVal strCall As String, ByVal ex As Exception, ByVal blShowError As Boolean)
        If blShowError Then
            DisplayUserDialog("An error occurred while contacting the server." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, strCall, True, "Server Handler: " & strCall & " failed: " & ex.Message, False)
        Else
            SetErrorLog("Server Handler: " & strCall & " failed: " & ex.Message)
        End If
    End Sub

End Module
