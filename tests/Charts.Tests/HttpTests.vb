Imports System.Runtime.InteropServices
Imports XPTable.Models

''' <summary>
''' Downloads through FormMain.AxHttp1, set up and called as ModDownloadHandler.GetFile does, with
''' the form's own Progress and Error handlers writing into the download queue row.
''' </summary>
Public Class HttpTests

    <Fact>
    Public Sub GetWritesTheBodyAndReportsProgress()
        TestApp.Start()
        ' Bounds in VB are inclusive, so bytBody(299999) is 300000 bytes. The fixed seed 4 makes
        ' the body the same on every run.
        Dim bytBody(299999) As Byte
        Call New Random(4).NextBytes(bytBody)
        ' QueueRow is set up before the download so the form's Progress handler has a row to write
        ' into.
        Dim objRow As Row = QueueRow()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".dat")

        Dim lstUserAgents As New List(Of String)
        Using objServer As LocalServer = Server(200, bytBody, lstUserAgents)
            Init.Framework.AxHttp1.Url = objServer.strDomain & "/file.zip"
            Init.Framework.AxHttp1.UserAgent = "Charts test"
            Init.Framework.AxHttp1.Get(strFile)
            ' Single also checks that exactly one request reached the server.
            Assert.Equal("Charts test", lstUserAgents.Single())
        End Using

        ' The file is read right after Get returns, so the test relies on Get having finished
        ' writing it by then.
        Assert.Equal(bytBody, File.ReadAllBytes(strFile))
        Assert.Equal("Downloading", objRow.Cells(3).Text)
        ' The Progress handler stores a percentage in the Data of cell 2, and cell 4 gets text of
        ' the form "x of y".
        Assert.InRange(CInt(objRow.Cells(2).Data), 1, 100)
        Assert.Contains(" of ", objRow.Cells(4).Text)
        ' DownloadQueueProcessRow is shared, so it is cleared for the next test.
        ModDownloadHandler.DownloadQueueProcessRow = Nothing
    End Sub

    <Fact>
    Public Sub NotFoundRaisesErrorAndThrows()
        TestApp.Start()
        Dim objRow As Row = QueueRow()
        Dim strFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".dat")

        Using objServer As LocalServer = Server(404, New Byte() {}, New List(Of String))
            Init.Framework.AxHttp1.Url = objServer.strDomain & "/file.zip"
            Init.Framework.AxHttp1.UserAgent = "Charts test"
            Dim ex As COMException = Assert.Throws(Of COMException)(Sub() Init.Framework.AxHttp1.Get(strFile))
            ' ErrorCode is a negative HRESULT, and the expression keeps its low 16 bits. For
            ' ErrorCode = -2146828276, adding 2^31 gives 655372, and Mod 65536 leaves 12.
            Assert.Equal(CInt(EvlaLio.ErrorConstants.httpInvalidServerRespons), CInt((2 ^ 31 + ex.ErrorCode) Mod 2 ^ 16))
        End Using

        Assert.Equal("Download error", objRow.Cells(3).Text)
        Assert.StartsWith("Error #", objRow.Cells(4).Text)
        ' The test does not clear DownloadQueueProcessRow itself, so the failed Get leaves it
        ' Nothing.
        Assert.Null(ModDownloadHandler.DownloadQueueProcessRow)
    End Sub

    ''' <summary>A queue row as UpdateDownloadProcessTable makes it, set as the row in progress.</summary>
    Private Shared Function QueueRow() As Row
        ' The five cells follow the table's columns. CObj(0) puts 0 in the cell's Data rather than
        ' its text, which is where the progress is read.
        Dim objRow As New Row(New Cell() {New Cell("Test item"), New Cell("1"), New Cell(CObj(0)), New Cell(""), New Cell("")})
        ' The Tag is a string key, as in the rows built from the queue.
        objRow.Tag = Guid.NewGuid.ToString
        ModDownloadHandler.DownloadQueueProcessRow = objRow
        Return objRow
    End Function

    ''' <summary>A local server that answers every GET with the given status and body.</summary>
    Private Shared Function Server(ByVal intStatus As Integer, ByVal bytBody As Byte(), ByVal lstUserAgents As List(Of String)) As LocalServer
        Return New LocalServer(Sub(objContext)
                                   ' The user agent is recorded before the response is written, so
                                   ' the caller can check what the client sent.
                                   lstUserAgents.Add(objContext.Request.UserAgent)
                                   objContext.Response.StatusCode = intStatus
                                   ' ContentLength64 is set before the body is written, giving the
                                   ' client a total for its progress. For 404 the body is empty
                                   ' and the length is 0.
                                   objContext.Response.ContentLength64 = bytBody.Length
                                   objContext.Response.OutputStream.Write(bytBody, 0, bytBody.Length)
                               End Sub)
    End Function

End Class
