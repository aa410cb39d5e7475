' Stand-in for the chart publisher's server, which cannot be had here. A small console program on
' HttpListener bound to 127.0.0.1 at the port given on its command line, answering from its own
' store of files (store\ beside it, or the folder given as second argument):
' - REST under /api/1/: POST token?grant_type=password, GET users/{id}?token=,
'   GET users/{id}/access/data?token= (the user's subscriptions; none by default, billing is not
'   served, only a test writes store\subscriptions.txt for its own run);
' - SOAP at /service.asmx: GetOtherDownloads, GetDownloadHistoryWithAccessToken and
'   InsertChartsDownloadEntry (namespace http://www.lorravo.com/), as ModServerHandler calls them;
' - downloads under /dl/: the index archives and the item archives built from store\catalogue.xml.
' Usage: mono ChartServer.exe PORT [STOREFOLDER]
Imports System.Net
Imports System.Threading
Imports System.Web.Script.Serialization
Imports System.Xml

Module Program

    Private Const strSoapNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const strServiceNamespace As String = "http://www.lorravo.com/"

    Friend strBaseURL As String
    Friend objStore As Store

    Sub Main(ByVal args() As String)
        If args.Length < 1 Then
            Console.Error.WriteLine("Usage: ChartServer PORT [STOREFOLDER]")
            Environment.Exit(2)
        End If
        Dim intPort As Integer = CInt(args(0))
        Dim strStore As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "store"))
        strBaseURL = "http://127.0.0.1:" & intPort
        objStore = New Store(strStore, strBaseURL)

        Dim objListener As New HttpListener
        objListener.Prefixes.Add(strBaseURL & "/")
        objListener.Start()
        Console.WriteLine("ChartServer listening on " & strBaseURL & " with store " & strStore)
        Do
            Dim objContext As HttpListenerContext = objListener.GetContext()
            ThreadPool.QueueUserWorkItem(Sub() Handle(objContext))
        Loop
    End Sub

    Private Sub Handle(ByVal objContext As HttpListenerContext)
        Dim strPath As String = objContext.Request.Url.AbsolutePath
        Try
            If strPath.StartsWith("/api/1/") Then
                HandleRest(objContext, strPath.Substring(7))
            ElseIf strPath.Equals("/service.asmx", StringComparison.OrdinalIgnoreCase) And objContext.Request.HttpMethod = "POST" Then
                HandleSoap(objContext)
            ElseIf strPath.StartsWith("/dl/") And objContext.Request.HttpMethod = "GET" Then
                Dim bytFile() As Byte = objStore.GetArchive(strPath.Substring(4))
                If bytFile Is Nothing Then
                    Send(objContext, 404, "text/plain", "Not found")
                Else
                    Send(objContext, 200, "application/zip", bytFile)
                End If
            Else
                Send(objContext, 404, "text/plain", "Not found")
            End If
            Console.WriteLine(objContext.Request.HttpMethod & " " & strPath & " " & objContext.Response.StatusCode)
        Catch ex As Exception
            Console.Error.WriteLine(strPath & ": " & ex.ToString)
            Try
                Send(objContext, 500, "text/plain", ex.Message)
            Catch
            End Try
        End Try
    End Sub

#Region "REST"

    Private Sub HandleRest(ByVal objContext As HttpListenerContext, ByVal strRoute As String)
        Dim objJson As New JavaScriptSerializer
        Dim arParts() As String = strRoute.Split("/"c)
        Dim strMethod As String = objContext.Request.HttpMethod

        If strMethod = "POST" And strRoute = "token" And objContext.Request.QueryString("grant_type") = "password" Then
            Dim strBody As String
            Using objReader As New StreamReader(objContext.Request.InputStream, Encoding.UTF8)
                strBody = objReader.ReadToEnd
            End Using
            Dim dicRequest As Dictionary(Of String, Object) = objJson.Deserialize(Of Dictionary(Of String, Object))(strBody)
            Dim objUser As StoreUser = objStore.CheckLogin(CStr(dicRequest("username")), CStr(dicRequest("user_password")))
            If objUser Is Nothing Then
                Send(objContext, 401, "application/json", "{""error"":""invalid_grant""}")
                Return
            End If
            Dim dttExpiry As DateTime
            Dim strToken As String = objStore.IssueToken(objUser, dttExpiry)
            Dim dicResponse As New Dictionary(Of String, Object)
            dicResponse("token") = strToken
            dicResponse("token_expiry") = dttExpiry
            dicResponse("scope") = New String() {"charts"}
            dicResponse("user") = UserObject(objUser)
            Send(objContext, 200, "application/json", objJson.Serialize(dicResponse))
            Return
        End If

        If strMethod = "GET" And arParts(0) = "users" And arParts.Length >= 2 Then
            Dim objUser As StoreUser = objStore.UserOfToken(objContext.Request.QueryString("token"))
            If objUser Is Nothing OrElse objUser.ID.ToString <> arParts(1) Then
                Send(objContext, 401, "application/json", "{""error"":""invalid_token""}")
            ElseIf arParts.Length = 2 Then
                Send(objContext, 200, "application/json", objJson.Serialize(UserObject(objUser)))
            ElseIf arParts.Length = 4 And arParts(2) = "access" And arParts(3) = "data" Then
                Dim lstAccess As New List(Of Dictionary(Of String, Object))
                For Each objSubscription As StoreSubscription In objStore.Subscriptions(objUser.ID)
                    Dim dicAccess As New Dictionary(Of String, Object)
                    dicAccess("date_active") = objSubscription.DateActive
                    dicAccess("date_expiry") = objSubscription.DateExpiry
                    dicAccess("type") = objSubscription.Types
                    dicAccess("product") = objSubscription.Product
                    lstAccess.Add(dicAccess)
                Next
                Send(objContext, 200, "application/json", objJson.Serialize(lstAccess))
            Else
                Send(objContext, 404, "application/json", "{""error"":""not_found""}")
            End If
            Return
        End If

        Send(objContext, 404, "application/json", "{""error"":""not_found""}")
    End Sub

    Private Function UserObject(ByVal objUser As StoreUser) As Dictionary(Of String, Object)
        Dim dicUser As New Dictionary(Of String, Object)
        dicUser("user_id") = objUser.ID
        dicUser("username") = objUser.UserName
        dicUser("first_name") = objUser.FirstName
        dicUser("last_name") = objUser.LastName
        Return dicUser
    End Function

#End Region

#Region "SOAP"

    Private Sub HandleSoap(ByVal objContext As HttpListenerContext)
        Dim objRequest As New XmlDocument
        objRequest.XmlResolver = Nothing
        objRequest.Load(objContext.Request.InputStream)
        Dim objBody As XmlNode = objRequest.GetElementsByTagName("Body", strSoapNamespace)(0)
        Dim objCall As XmlElement = objBody.ChildNodes.OfType(Of XmlElement)().First()
        Dim objUser As StoreUser

        Select Case objCall.LocalName
            Case "GetOtherDownloads"
                objUser = objStore.UserOfToken(Argument(objCall, "sessionToken"))
                If objUser Is Nothing Then
                    SendFault(objContext, "Invalid session")
                Else
                    SendDataSet(objContext, objCall.LocalName, objStore.OtherDownloads())
                End If
            Case "GetDownloadHistoryWithAccessToken"
                objUser = objStore.UserOfToken(Argument(objCall, "accessToken"))
                If objUser Is Nothing Then
                    SendFault(objContext, "Invalid session")
                Else
                    SendDataSet(objContext, objCall.LocalName, objStore.DownloadHistory(objUser.ID))
                End If
            Case "InsertChartsDownloadEntry"
                objUser = objStore.UserOfToken(Argument(objCall, "sessionToken"))
                Dim strRefusal As String
                If objUser Is Nothing Then
                    strRefusal = "Invalid session"
                Else
                    strRefusal = objStore.RecordDownload(objUser, Argument(objCall, "externalID"), CInt(Argument(objCall, "revision")))
                End If
                If strRefusal.Length > 0 Then
                    SendFault(objContext, strRefusal)
                Else
                    SendEnvelope(objContext, 200, Sub(w) w.WriteElementString("InsertChartsDownloadEntryResponse", strServiceNamespace, ""))
                End If
            Case Else
                SendFault(objContext, "Operation " & objCall.LocalName & " is not served")
        End Select
    End Sub

    Private Function Argument(ByVal objCall As XmlElement, ByVal strName As String) As String
        For Each objChild As XmlNode In objCall.ChildNodes
            If objChild.LocalName = strName Then Return objChild.InnerText
        Next
        Return ""
    End Function

    Private Sub SendDataSet(ByVal objContext As HttpListenerContext, ByVal strOperation As String, ByVal dsResult As Data.DataSet)
        SendEnvelope(objContext, 200, Sub(w)
                                          w.WriteStartElement(strOperation & "Response", strServiceNamespace)
                                          w.WriteStartElement(strOperation & "Result", strServiceNamespace)
                                          dsResult.WriteXmlSchema(w)
                                          dsResult.WriteXml(w, Data.XmlWriteMode.DiffGram)
                                          w.WriteEndElement()
                                          w.WriteEndElement()
                                      End Sub)
    End Sub

    Private Sub SendFault(ByVal objContext As HttpListenerContext, ByVal strMessage As String)
        SendEnvelope(objContext, 500, Sub(w)
                                          w.WriteStartElement("soap", "Fault", strSoapNamespace)
                                          w.WriteElementString("faultcode", "soap:Client")
                                          w.WriteElementString("faultstring", strMessage)
                                          w.WriteEndElement()
                                      End Sub)
    End Sub

    Private Sub SendEnvelope(ByVal objContext As HttpListenerContext, ByVal intStatus As Integer, ByVal objWriteBody As Action(Of XmlWriter))
        Dim objOutput As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(objOutput, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            w.WriteStartDocument()
            w.WriteStartElement("soap", "Envelope", strSoapNamespace)
            w.WriteStartElement("soap", "Body", strSoapNamespace)
            objWriteBody(w)
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
        End Using
        Send(objContext, intStatus, "text/xml; charset=utf-8", objOutput.ToArray)
    End Sub

#End Region

    Private Sub Send(ByVal objContext As HttpListenerContext, ByVal intStatus As Integer, ByVal strType As String, ByVal strText As String)
        Send(objContext, intStatus, strType & If(strType.Contains("charset"), "", "; charset=utf-8"), Encoding.UTF8.GetBytes(strText))
    End Sub

    Private Sub Send(ByVal objContext As HttpListenerContext, ByVal intStatus As Integer, ByVal strType As String, ByVal bytBody() As Byte)
        objContext.Response.StatusCode = intStatus
        objContext.Response.ContentType = strType
        objContext.Response.ContentLength64 = bytBody.Length
        objContext.Response.OutputStream.Write(bytBody, 0, bytBody.Length)
        objContext.Response.Close()
    End Sub

End Module
