' Small JSON-over-HTTP client. Each verb builds an HttpWebRequest for BaseUri followed by the path
' and waits for the response asynchronously. The response body is deserialized with
' JavaScriptSerializer into OUT and passed to the callback. Any exception in sending, receiving or
' deserializing goes to the error delegate instead. The callbacks run from the asynchronous
' completion rather than on the caller's thread, so UI code must marshal back to the UI thread.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.Script.Serialization

Public Class RESTUtility

    ''' <summary>
    ''' Joined to the path with no separator: a base ending in /api plus the path /items gives
    ''' /api/items.
    ''' </summary>
    Public Property BaseUri As String


    Public Sub New(_baseUri As String)
        Me.BaseUri = _baseUri
    End Sub

    ''' <summary>
    ''' Post is the only verb that sends a body; it writes the body synchronously, then waits for
    ''' the response asynchronously.
    ''' </summary>
    Public Sub Post(Of [IN], OUT)(path As String, content As [IN], callback As Action(Of OUT), [error] As Action(Of Exception))
        Dim uri As String = BaseUri & path
        Dim request = DirectCast(WebRequest.Create(uri), HttpWebRequest)

        request.Method = "POST"
        request.UserAgent = "lorravo-charts-desktop"

        request.ContentType = "application/json; charset=utf-8"
        Dim encoding = New UTF8Encoding()
        ' ContentLength counts bytes, not characters: "é" serializes to 2 UTF-8 bytes.
        Dim data = encoding.GetBytes(Serialize(Of [IN])(content))
        request.ContentLength = data.Length

        ' If sending fails, error runs and the method returns before any response is awaited, so
        ' callback never runs.
        Try
            Using newStream = request.GetRequestStream()
                newStream.Write(data, 0, data.Length)
            End Using
        Catch e As Exception
            [error].Invoke(e)
            Return
        End Try

        ' The lambda captures request so it can call EndGetResponse; no state object is passed.
        request.BeginGetResponse(
            Sub(result)
                Try
                    Using response = CType(request.EndGetResponse(result), HttpWebResponse)
                        ' With no callback, the body is never read, but the response is still
                        ' disposed.
                        If callback IsNot Nothing Then
                            Dim content1 As String
                            Using reader = New StreamReader(response.GetResponseStream())
                                content1 = reader.ReadToEnd()
                                ' Malformed JSON throws here and is routed to the error delegate
                                ' below.
                                Dim obj As OUT = Deserialize(Of OUT)(content1)
                                callback.Invoke(obj)
                            End Using
                        End If
                    End Using
                Catch e As Exception
                    [error].Invoke(e)
                End Try

            End Sub, Nothing)
    End Sub

    ''' <summary>
    ''' Get sends no body; the JSON content type is set regardless.
    ''' </summary>
    Public Sub [Get](Of OUT)(path As String, callback As Action(Of OUT), [error] As Action(Of Exception))
        Dim uri As String = BaseUri & path
        Dim request = DirectCast(WebRequest.Create(uri), HttpWebRequest)

        request.Method = "GET"

        request.ContentType = "application/json; charset=utf-8"
        request.UserAgent = "lorravo-charts-desktop"
        request.Referer = ""
        ' KeepAlive lets later requests reuse the connection.
        request.KeepAlive = True

        request.BeginGetResponse(
            Sub(result)
                Try
                    Using response = CType(request.EndGetResponse(result), HttpWebResponse)
                        If callback IsNot Nothing Then
                            Dim content As String
                            Using reader = New StreamReader(response.GetResponseStream())
                                content = reader.ReadToEnd()
                                Dim obj As OUT = Deserialize(Of OUT)(content)
                                callback.Invoke(obj)
                            End Using
                        End If
                    End Using
                Catch e As Exception
                    [error].Invoke(e)
                End Try

            End Sub, Nothing)

    End Sub


    ''' <summary>
    ''' clientCredential must be non-null, because its identifier is read before the request is
    ''' sent.
    ''' </summary>
    Public Sub Delete(Of OUT)(path As String, clientCredential As IOAuthClientCredential, callback As Action(Of OUT), [error] As Action(Of Exception))
        Dim uri As String = BaseUri & path
        Dim request = DirectCast(WebRequest.Create(uri), HttpWebRequest)

        request.Method = "DELETE"

        request.ContentType = "application/json; charset=utf-8"
        request.UserAgent = "lorravo-charts-desktop"
        request.Referer = ""
        request.KeepAlive = True
        ' The client identifier travels as a custom request header, not in the body.
        request.[Headers].Add("client_identifier", clientCredential.client_identifier)

        request.BeginGetResponse(
            Sub(result)
                Try
                    Using response = CType(request.EndGetResponse(result), HttpWebResponse)
                        If callback IsNot Nothing Then

                            Dim content As String
                            Using reader = New StreamReader(response.GetResponseStream())
                                content = reader.ReadToEnd()
                                Dim obj As OUT = Deserialize(Of OUT)(content)
                                callback.Invoke(obj)
                            End Using

                        End If
                    End Using
                Catch e As Exception
                    [error].Invoke(e)
                End Try

            End Sub, Nothing)

    End Sub

    ''' <summary>
    ''' Public, so callers can produce the same JSON that Post sends.
    ''' </summary>
    Public Function Serialize(Of T)(input As T) As String
        Dim serializer = New JavaScriptSerializer()
        Return serializer.Serialize(input)
    End Function

    Private Function Deserialize(Of T)(content As String) As T
        Dim deserializer = New JavaScriptSerializer()
        Return deserializer.Deserialize(Of T)(content)
    End Function

End Class
