Imports System.Data
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Net
Imports System.Threading
Imports System.Xml
Imports XPTable.Models

''' <summary>
''' The server jobs through ModServerHandler and the download queue pump, against a small SOAP
''' responder on 127.0.0.1 that the program reaches through its own setting strServerDomain.
''' </summary>
Public Class ServerTests

    <Fact>
    Public Sub OtherDownloadsReachTheList()
        ' Creating SoapServer points strServerDomain at the local listener and sets the access
        ' token to tok-a.
        Using objServer As New SoapServer
            ' All three rows reach arOdi, but only the first is expected in the list. Row 2
            ' differs from it in debugMode (True), and row 3 in transactionOriginID (0).
            objServer.dsOther = Table("ReturnTable", "id,itemType,itemName,itemVersion,itemDownloadPath,itemComments,transactionOriginID:Int32,debugMode:Boolean",
                {"1", "AIX", "Airport Index", "2.1", "", "", 7, False}, {"2", "VIX", "Video Index Test", "1.0", "", "", 7, True}, {"3", "NNC", "Charts", "9.0", "", "", 0, False})
            ModApplicationHandler.GetOtherDownloads()
            ModApplicationHandler.UpdateOtherDownloadTable()
            ' The log keeps only non-empty parameters, so this shows one GetOtherDownloads call
            ' whose only non-empty argument is the token tok-a.
            Assert.Equal({"GetOtherDownloads tok-a"}, objServer.lstCalls)
        End Using
        ' arOdi holds every row returned; the narrowing to one row happens only in the list view.
        Assert.Equal(3, Init.Framework.arOdi.Count)
        Assert.Equal({"Airport Index"}, Init.Framework.XpListViewDownloadOther.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub RefusedVerificationLeavesVerificationError()
        Using objServer As New SoapServer
            ' With Refuse set, the InsertChartsDownloadEntry call for external ID REFUSED gets
            ' HTTP 500 and a SOAP fault.
            objServer.Refuse = "REFUSED"
            Dim objRow As Row = RunQueue(objServer, "Refused")(0)
            ' The archive is fetched before the entry is registered. The logged arguments are the
            ' 5 given to OtherDownloadItem, the name upper-cased (Refused becomes REFUSED), 1, the
            ' token and ChartsDesktop.
            Assert.Equal({"GET /dl/Refused.zip", "InsertChartsDownloadEntry 5 REFUSED 1 tok-a ChartsDesktop"}, objServer.lstCalls)
            Assert.Equal("Verification error", objRow.Cells(3).Text)
            Assert.Equal("Unknown download failure (-301)", objRow.Cells(4).Text)
            ' The row's Tag holds the download item's ID, and a refused item is stored with status
            ' 2.
            Assert.Equal(2, ModDatabaseHandler.GetDownloadItem(objRow.Tag.ToString).Status)
            ' No Refused.txt in the application folder means the fetched archive was not unpacked
            ' after the refusal.
            Assert.False(File.Exists(Init.strAppPath & "Refused.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub PumpTakesTwoQueuedRowsInTurn()
        Using objServer As New SoapServer
            RunQueue(objServer, "One", "Two")
            ' The calls alternate GET then register for each row. This shows the pump finishes one
            ' row before it fetches the next.
            Assert.Equal({"GET /dl/One.zip", "InsertChartsDownloadEntry 5 ONE 1 tok-a ChartsDesktop", "GET /dl/Two.zip", "InsertChartsDownloadEntry 5 TWO 1 tok-a ChartsDesktop"}, objServer.lstCalls)
        End Using
        Assert.True(File.Exists(Init.strAppPath & "One.txt") AndAlso File.Exists(Init.strAppPath & "Two.txt"))
        ' Successful rows leave the progress table, so none remain once both are done.
        Assert.Equal(0, Init.Framework.TableModelDownloadProgress.Rows.Count)
    End Sub

    <Fact>
    Public Sub RestoreListHoldsTheUsersPurchasesOnly()
        Using objServer As New SoapServer
            ' History is answered per token. tok-a owns one enroute chart; tok-b owns another
            ' chart plus an airport, and none of tok-b's items may show up for this user.
            objServer.dicHistory("tok-a") = Table("DownloadHistory", "downloadType,externalID,downloadVersion:Int32,downloadPath", {"ENC", "AU01H", 3, objServer.strDomain & "/dl/_T_/"})
            objServer.dicHistory("tok-b") = Table("DownloadHistory", "downloadType,externalID,downloadVersion:Int32,downloadPath", {"ENC", "AU02H", 1, objServer.strDomain & "/dl/_T_/"}, {"APT", "KSAN", 1, objServer.strDomain & "/dl/_T_/"})
            ModApplicationHandler.PopulateDownloadHistory()
            Using objForm As New FormRestore
                objForm.Show()
                Assert.StartsWith("You have 1 previously purchased enroute chart(s).", objForm.LabelEnrouteCharts.Text)
                Assert.Equal("You have no previously purchased airports.", objForm.LabelAirportCharts.Text)
            End Using
            ' The expected path replaces the _T_ folder of the history entry with enc and appends
            ' externalID.zip. For example, AU01H gives /dl/enc/AU01H.zip.
            ModApplicationHandler.RestoreMissing("ENC")
            Dim objItem As Download = ModDatabaseHandler.GetDownloadItem(ModDatabaseHandler.GetNextUnprocessedDownloadItem("ENC"))
            Assert.Equal(objServer.strDomain & "/dl/enc/AU01H.zip", objItem.Path)
            ' The queued item is removed so it does not linger in the shared database for later
            ' tests.
            ModDatabaseHandler.DeleteDownloadItem(objItem.ID)
        End Using
    End Sub

    ''' <summary>
    ''' Queues one DAC archive per name as other downloads, presses Start Download and pumps the
    ''' form's messages until the queue has stopped; returns the queue table rows the pump took.
    ''' </summary>
    Private Shared Function RunQueue(ByVal objServer As SoapServer, ParamArray arNames() As String) As Row()
        ' The current row is cleared, and items of every status from -2 to 4 are deleted, so rows
        ' left by earlier tests in the shared database cannot join this queue.
        ModDownloadHandler.DownloadQueueProcessRow = Nothing
        For intStatus As Integer = -2 To 4 : ModDatabaseHandler.BulkDeleteDownloadItems(intStatus) : Next
        ' Reading Handle creates the main window's handle if it is missing, so the form exists as
        ' a window before the pump starts.
        Dim objHandle As IntPtr = Init.Framework.Handle
        ' Each name becomes one DAC item whose URL is /dl/NAME.zip on the local server. The 5
        ' reappears as the first logged argument of InsertChartsDownloadEntry.
        ModDownloadHandler.AddItemToDownloadQueue(arNames.Select(Function(n) CObj(New OtherDownloadItem(n, "DAC", n, New Version(1, 0), objServer.strDomain & "/dl/" & n & ".zip", "", 5, False))).ToArray)
        ' Clicking the toolbar button follows the same path as a user pressing Start Download.
        Init.Framework.ToolStripButtonQueueProcess.PerformClick()
        ' The rows are captured right after the click, before successful rows leave the table.
        ' Index x is the x-th queued name.
        Dim arRows() As Row = Enumerable.Range(0, arNames.Length).Select(Function(x) Init.Framework.TableModelDownloadProgress.Rows(x)).ToArray
        ' The 30-second limit makes a stuck queue fail the assertion below instead of hanging the
        ' run.
        Dim dtEnd As Date = Date.Now.AddSeconds(30)
        Do While Init.Framework.doPerformDownloads AndAlso Date.Now < dtEnd
            ' DoEvents runs the queued UI work of the pump while the test holds the UI thread;
            ' Sleep keeps the loop from spinning.
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.False(Init.Framework.doPerformDownloads)
        Return arRows
    End Function

    ''' <summary>
    ''' Builds a one-table DataSet named NewDataSet. Each comma-separated column is NAME or
    ''' NAME:Type, with String as the default type. For example, "downloadVersion:Int32" adds a
    ''' System.Int32 column, and each ParamArray row fills the columns in order.
    ''' </summary>
    Private Shared Function Table(ByVal strName As String, ByVal strColumns As String, ParamArray arRows()() As Object) As DataSet
        Dim objTable As New DataTable(strName)
        For Each strColumn As String In strColumns.Split(","c)
            Dim arPart() As String = strColumn.Split(":"c)
            objTable.Columns.Add(arPart(0), Type.GetType("System." & If(arPart.Length > 1, arPart(1), "String")))
        Next
        For Each arRow() As Object In arRows
            objTable.Rows.Add(arRow)
        Next
        Dim dsSet As New DataSet("NewDataSet")
        dsSet.Tables.Add(objTable)
        Return dsSet
    End Function

    ''' <summary>
    ''' Answers the SOAP calls of ModServerHandler for the user of token tok-a (GetOtherDownloads,
    ''' GetDownloadHistoryWithAccessToken per token, InsertChartsDownloadEntry with a fault for
    ''' the refused external ID) and GET /dl/NAME.zip with a zip holding NAME.txt. Each call is
    ''' logged. Points Framework.strServerDomain at itself.
    ''' </summary>
    Private Class SoapServer
        Implements IDisposable

        ''' <summary>
        ''' Base URL of the listener with no trailing slash, used to build download and history
        ''' paths.
        ''' </summary>
        Public strDomain As String
        ''' <summary>
        ''' One entry per request: "GET path" for downloads, or the SOAP method name followed by its
        ''' non-empty parameter values.
        ''' </summary>
        Public lstCalls As New List(Of String)
        Public dsOther As DataSet
        Public dicHistory As New Dictionary(Of String, DataSet)
        Public Refuse As String = ""
        Private objServer As LocalServer

        Public Sub New()
            TestApp.Start()
            ' Answer runs on the listener's background thread, so lstCalls is filled from that
            ' thread.
            objServer = New LocalServer(AddressOf Answer)
            strDomain = objServer.strDomain
            Init.Framework.strServerDomain = strDomain
            Init.Framework.strAccessToken = "tok-a"
            ' AppVersion is taken from the assembly that defines Init when no earlier step has set
            ' it.
            If Init.AppVersion Is Nothing Then Init.AppVersion = GetType(Init).Assembly.GetName.Version
        End Sub

        Private Sub Answer(ByVal objContext As HttpListenerContext)
            Dim objResponse As HttpListenerResponse = objContext.Response
            Dim bytBody() As Byte
            If objContext.Request.HttpMethod = "GET" Then
                Dim strPath As String = objContext.Request.Url.AbsolutePath
                lstCalls.Add("GET " & strPath)
                ' The zip body holds one entry, NAME.txt, whose content is its own file name.
                bytBody = Zip(Path.GetFileNameWithoutExtension(strPath) & ".txt")
            Else
                Dim objRequest As New XmlDocument
                objRequest.Load(objContext.Request.InputStream)
                ' The first child of the SOAP Body is the call element. Its local name is the
                ' method, and its children are the parameters in order.
                Dim objCall As XmlElement = objRequest.GetElementsByTagName("Body", "http://schemas.xmlsoap.org/soap/envelope/")(0).FirstChild
                Dim strCall As String = objCall.LocalName
                ' Unlike the log line, arValues keeps empty parameters, so the positions used
                ' below count every parameter.
                Dim arValues = objCall.ChildNodes.Cast(Of XmlNode).Select(Function(n) n.InnerText)
                lstCalls.Add(strCall & " " & String.Join(" ", arValues.Where(Function(v) v.Length > 0)))
                Dim dsResult As DataSet = Nothing
                If strCall = "GetOtherDownloads" Then dsResult = dsOther
                If strCall = "GetDownloadHistoryWithAccessToken" Then dsResult = dicHistory(arValues(0))
                ' The 500 status is set first, and the same status check then makes Envelope write
                ' a fault instead of a response.
                If strCall = "InsertChartsDownloadEntry" AndAlso arValues(1) = Refuse Then objResponse.StatusCode = 500
                bytBody = Envelope(strCall, dsResult, objResponse.StatusCode = 500)
                objResponse.ContentType = "text/xml; charset=utf-8"
            End If
            ' Setting ContentLength64 before writing makes HttpListener send a fixed-length body
            ' instead of a chunked one.
            objResponse.ContentLength64 = bytBody.Length
            objResponse.OutputStream.Write(bytBody, 0, bytBody.Length)
        End Sub

        Private Shared Function Envelope(ByVal strCall As String, ByVal dsResult As DataSet, ByVal blFault As Boolean) As Byte()
            Dim objStream As New MemoryStream
            Using objWriter As XmlWriter = XmlWriter.Create(objStream)
                objWriter.WriteStartElement("soap", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/")
                objWriter.WriteStartElement("soap", "Body", "http://schemas.xmlsoap.org/soap/envelope/")
                If blFault Then
                    objWriter.WriteStartElement("soap", "Fault", "http://schemas.xmlsoap.org/soap/envelope/")
                    objWriter.WriteElementString("faultcode", "soap:Server")
                    objWriter.WriteElementString("faultstring", "not entitled")
                Else
                    ' The schema followed by a DiffGram inside the Result element is the layout a
                    ' DataSet-returning SOAP method uses, so the client can rebuild the DataSet.
                    objWriter.WriteStartElement(strCall & "Response", "http://www.lorravo.com/")
                    If dsResult IsNot Nothing Then
                        objWriter.WriteStartElement(strCall & "Result", "http://www.lorravo.com/")
                        dsResult.WriteXmlSchema(objWriter)
                        dsResult.WriteXml(objWriter, XmlWriteMode.DiffGram)
                        objWriter.WriteEndElement()
                    End If
                End If
            End Using
            ' Disposing the writer closes the open Response or Fault, Body and Envelope elements
            ' and flushes them into objStream before ToArray.
            Return objStream.ToArray
        End Function

        Private Shared Function Zip(ByVal strEntry As String) As Byte()
            Dim objStream As New MemoryStream
            Dim bytText() As Byte = Text.Encoding.UTF8.GetBytes(strEntry)
            ' Disposing ZipOutputStream writes the zip's central directory. ToArray still works on
            ' the MemoryStream after it is closed.
            Using objZip As New ZipOutputStream(objStream)
                objZip.PutNextEntry(New ZipEntry(strEntry))
                objZip.Write(bytText, 0, bytText.Length)
            End Using
            Return objStream.ToArray
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Closing the listener makes GetContext fail with IsListening false, which ends the
            ' Serve loop.
            objServer.Dispose()
        End Sub
    End Class

End Class
