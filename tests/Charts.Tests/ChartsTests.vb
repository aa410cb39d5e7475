Imports System.Text
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>
''' Airport access, the demo gate, chart history and deleting local content, through the routines
''' the tree, list and menu handlers of FormMain call. Each test installs its own airports (database
''' rows and a password-protected .apt archive as ReadAirportChart reads it) without a subscription.
''' </summary>
Public Class ChartsTests

    ''' <summary>
    ''' The code set up as the demo airport (ZJSY) opens, while LOWW, installed the same way, is
    ''' refused until the download history records a purchase of the right version.
    ''' </summary>
    <Fact>
    Public Sub DemoAirportOpensAndOthersNeedSubscriptionOrLegacyPurchase()
        TestApp.Start()
        Dim objDemo As Airport = InstallAirport("ZJSY", "CN", "ZJSY01dAOR01", "ZJSY02aAOR01")
        Dim objOther As Airport = InstallAirport("LOWW", "AT", "LOWW01dAOR01")

        ' ZJSY was installed with two charts, so the chart list shows one item per chart, and the
        ' opened airport becomes the current one.
        Assert.True(ModApplicationHandler.AccessAirport(objDemo))
        Assert.Equal(2, Init.Framework.ListViewAirportCharts.Items.Count)
        Assert.Same(objDemo, Init.Framework.objCurrentlyLoadedAirport)

        ' A refused airport empties the chart list. Child index 0 is the front of the group box's
        ' z-order, so the missing-airport panel covers the list.
        Assert.False(ModApplicationHandler.AccessAirport(objOther))
        Assert.Equal(0, Init.Framework.ListViewAirportCharts.Items.Count)
        Assert.Equal(0, Init.Framework.GroupBoxAirportCharts.Controls.GetChildIndex(Init.Framework.PanelAirportMissing))
        Assert.Equal("Subscription required", Init.Framework.LabelAirportMissingStatus.Text)
        Assert.False(Init.Framework.ButtonMissingAirportDownload.Enabled)

        ' An earlier purchase of this revision (download history from the server) unlocks it.
        Dim objHistory As New DataSet
        objHistory.Tables.Add("DownloadHistory")
        objHistory.Tables(0).Columns.Add("downloadType")
        objHistory.Tables(0).Columns.Add("externalID")
        ' downloadVersion is typed Integer so the stored version compares as a number. With only
        ' version 4 recorded, LOWW stays locked. Adding version 5, the number InstallAirport
        ' passes to the Airport constructor, opens it.
        objHistory.Tables(0).Columns.Add("downloadVersion", GetType(Integer))
        objHistory.Tables(0).Rows.Add("APT", "LOWW", 4)
        Init.Framework.dsDownloadHistory = objHistory
        Assert.False(ModApplicationHandler.AccessAirport(objOther))
        objHistory.Tables(0).Rows.Add("APT", "LOWW", 5)
        Assert.True(ModApplicationHandler.AccessAirport(objOther))
        ' Init.Framework outlives this test, so the history is removed to keep the purchase from
        ' unlocking LOWW elsewhere.
        Init.Framework.dsDownloadHistory = Nothing
    End Sub

    <Fact>
    Public Sub TwoChartsThenBackShowsTheFirstAndForwardMenuReturns()
        TestApp.Start()
        Dim objAirport As Airport = InstallAirport("LIRF", "IT", "LIRF01dAOR01", "LIRF02aAOR01")
        ' This fills ListViewAirportCharts with the airport's charts. The asserts below expect
        ' item 0 to be LIRF01dAOR01 and item 1 to be LIRF02aAOR01.
        ModDatabaseHandler.PrintChartsByAirport(objAirport)

        ' First chart through the chart list's right-click menu (item 0 = Open), second directly.
        ' The list keeps its selection only once it has a window.
        Assert.NotEqual(IntPtr.Zero, Init.Framework.ListViewAirportCharts.Handle)
        Init.Framework.ListViewAirportCharts.Items(0).Selected = True
        Init.Framework.ContextMenuListViewAirportCharts.MenuItems(0).PerformClick()
        Dim objFirst As AirportChart = Init.Framework.objCurrentlyLoadedAirportChart
        Assert.Equal("LIRF01dAOR01", objFirst.ChartCode)
        ' Clearing the back history after the first chart means exactly one back entry exists once
        ' the second chart opens.
        ModApplicationHandler.ClearAirportChartHistoryBack()
        ' The list item's Tag holds the AirportChart that OpenChart loads.
        ModAirportChartHandler.OpenChart(Init.Framework.ListViewAirportCharts.Items(1).Tag)
        Assert.Equal(1, Init.Framework.ContextMenuAirportChartHistoryBack.MenuItems.Count)
        Assert.True(Init.Framework.ToolBarButtonAirportChartBack.Enabled)

        ' GoBack(0) takes the only back entry. That empties the back history, which disables the
        ' button, and puts the second chart into the forward menu.
        ModAirportChartHandler.GoBack(0)
        Assert.Same(objFirst, Init.Framework.objCurrentlyLoadedAirportChart)
        Assert.True(Init.Framework.DocumentAirportChart.HasDocument)
        Assert.False(Init.Framework.ToolBarButtonAirportChartBack.Enabled)
        Assert.Equal(1, Init.Framework.ContextMenuAirportChartHistoryForward.MenuItems.Count)

        ' Going forward through the menu reloads the second chart and uses up the single forward
        ' entry.
        Init.Framework.ContextMenuAirportChartHistoryForward.MenuItems(0).PerformClick()
        Assert.Equal("LIRF02aAOR01", Init.Framework.objCurrentlyLoadedAirportChart.ChartCode)
        Assert.Equal(0, Init.Framework.ContextMenuAirportChartHistoryForward.MenuItems.Count)
    End Sub

    <Fact>
    Public Sub DeletingAnAirportRemovesItFromTreeAndDisk()
        TestApp.Start()
        Dim objAirport As Airport = InstallAirport("EDDF", "DE", "EDDF01dAOR01")
        ' Nodes.Find with searchAllChildren True looks the airport node up by its key, EDDF,
        ' anywhere in the country tree.
        ModDatabaseHandler.PrintAirportListByCountry(0)
        Dim objNode As TreeNode = Init.Framework.TreeViewCountries.Nodes.Find("EDDF", True)(0)

        ' What "Delete from local database" does after its confirmation.
        ModDatabaseHandler.DeleteAirport(objNode.Tag)
        ModFileHandler.DeleteAirport(objNode.Tag)
        ModApplicationHandler.UpdateTreeviewAfterDelete(Init.Framework, objNode.Tag)

        Assert.Empty(Init.Framework.TreeViewCountries.Nodes.Find("EDDF", True))
        ' The country node, whose text ends in "(DE)", must be gone too, so a country left without
        ' airports is removed from the tree.
        Assert.DoesNotContain(Init.Framework.TreeViewCountries.Nodes.Cast(Of TreeNode), Function(n) n.Text.EndsWith("(DE)"))
        ' The data path's backslashes become forward slashes, the same form WriteArchive used to
        ' create the file.
        Assert.False(File.Exists(Init.strDataPath.Replace("\", "/") & "apt/eddf.apt"))
        Assert.Null(ModDatabaseHandler.GetAirportByICAOCode("EDDF"))
    End Sub

    <Fact>
    Public Sub ExportedAirportDatabaseImportsAgainAfterTheAirportWasDeleted()
        TestApp.Start()
        ' An airport archive as the server sends it: aptinfo.xml under the item key.
        Dim strArchive As String = Path.GetTempFileName()
        Using objZip As New ZipOutputStream(File.Create(strArchive))
            ' The archive password is SimpleHash's SHA256 hash of the lower-case item key.
            objZip.Password = SimpleHash.ComputeHash("lfpo", "SHA256", Encoding.UTF8.GetBytes("bFLtLop0MjRkzdxe"))
            ' aptinfo.xml describes the airport, its country and one chart. Once this is installed
            ' and exported, the chart can only come back through the import.
            Dim bytInfo() As Byte = Encoding.UTF8.GetBytes("<aptinfo><icaoCode>LFPO</icaoCode><countryCode>FR</countryCode><countryName>France</countryName><batchNumber>5</batchNumber><tblChart><chartCode>LFPO01dAOR01</chartCode><chartSize>1</chartSize><chartSlipInfo>[1-1] Airport chart</chartSlipInfo></tblChart></aptinfo>")
            objZip.PutNextEntry(New ZipEntry("aptinfo.xml"))
            objZip.Write(bytInfo, 0, bytInfo.Length)
        End Using
        Assert.True(ModApplicationHandler.InstallDownloadItem(New Download With {.Type = "APT", .ExternalID = "LFPO", .Name = "LFPO"}, strArchive, True))
        Init.Framework.strUserName = "pilot"
        Dim strExport As String = Path.GetTempFileName()
        ModFileHandler.GenerateExportFileCharts4("apt", "Export Airport Chart Database", strExport)

        ' The database rows and the archive are both deleted, so the asserts below pass only if
        ' the import restores both of them.
        Dim objAirport As Airport = ModDatabaseHandler.GetAirportByICAOCode("LFPO")
        ModDatabaseHandler.DeleteAirport(objAirport)
        ModFileHandler.DeleteAirport(objAirport)
        ' Other tests' archives in the export are refused with a message.
        Using CloseDialogs(New List(Of String))
            ModFileHandler.ReadImportFileNDAC3(strExport, "APT", "Import Airport Chart Database")
        End Using

        Assert.NotNull(ModDatabaseHandler.GetChartByChartCode("LFPO01dAOR01"))
        Assert.True(File.Exists(Init.strDataPath.Replace("\", "/") & "apt/lfpo.apt"))
    End Sub

    <Fact>
    Public Sub DownloadFromTheTreeQueuesOnlyWhatTheDemoAllows()
        TestApp.Start()
        ' An empty queue and index, so nothing earlier keeps an airport from being queued.
        ModDatabaseHandler.BulkDeleteDownloadItems(1000)
        ModDatabaseHandler.DeleteAirportOnlineIndex()
        For Each strICAO As String In {"ENAT", "RJTT"}
            ' Both index entries are identical apart from the code, so which one gets queued
            ' depends only on the demo rule.
            ModDatabaseHandler.CreateAirportOnlineIndexItem(New AirportIndexItem(strICAO, "XX", "Country XX", "", "City", "Airport", 3, 0, strICAO & ".zip", "http://127.0.0.1:9/" & strICAO & ".zip", "", 1, 2, 3, 1, 0, 0, 0, "0cc175b9c0f1b6a831c399e269772661", ""))
        Next
        ' With the queue already running, DownloadSubscription only queues.
        Init.Framework.doPerformDownloads = True
        ModApplicationHandler.DownloadSubscription(New Airport("ENAT", "", "City", "Airport", Nothing, 3, 3, "", False))
        ModApplicationHandler.DownloadSubscription(New Airport("RJTT", "", "City", "Airport", Nothing, 3, 3, "", False))
        ' The flag is reset so later tests do not find a download run marked as active.
        Init.Framework.doPerformDownloads = False

        ' Only ENAT is queued, while RJTT, given the same index data, is left out.
        Assert.True(ModDatabaseHandler.DownloadQueueItemExists("APT", "ENAT"))
        Assert.False(ModDatabaseHandler.DownloadQueueItemExists("APT", "RJTT"))
        ' The queue was emptied above, so the next unprocessed APT item is ENAT. Deleting it
        ' leaves the queue empty for other tests.
        ModDatabaseHandler.DeleteDownloadItem(ModDatabaseHandler.GetNextUnprocessedDownloadItem("APT"))
    End Sub

    <Fact>
    Public Sub PrintingTheLogWithoutAPrinterSaysSoAndReturns()
        TestApp.Start()
        Dim lstTitles As New List(Of String)
        Using CloseDialogs(lstTitles)
            ModDownloadHandler.PrintDownloadLog()
        End Using
        ' With no printer available, PrintDownloadLog shows a dialog whose title ends in "Printing
        ' Error" instead of printing.
        Assert.Contains(lstTitles, Function(t) t.EndsWith("Printing Error"))
    End Sub

    <Fact>
    Public Sub DemoEnrouteChartOpensAndAnotherShowsTheSubscriptionOffer()
        TestApp.Start()
        Dim objDemo As New EnrouteChart("AU01H-S", "Australia", "AU 01H-S", 1, 1, True)
        Dim objOther As New EnrouteChart("EU01H", "Europe", "EU 01H", 1, 1, True)
        For Each objChart As EnrouteChart In {objDemo, objOther}
            ' The existence check keeps a repeat run against the same database from creating the
            ' enroute chart twice. The archive key is the chart code itself, and the one PDF is
            ' named after the chart.
            If Not ModDatabaseHandler.EnrouteChartExists(objChart.ChartCode) Then ModDatabaseHandler.CreateEnrouteChart(objChart)
            WriteArchive("enc/" & objChart.ChartCode & ".enc", objChart.ChartCode, objChart.ChartCode)
        Next

        Dim lstTitles As New List(Of String)
        Using CloseDialogs(lstTitles)
            ModApplicationHandler.AccessEnrouteChart(objOther)
        End Using
        ' CloseDialogs records each title once, so Single means exactly one distinct dialog, the
        ' offer, appeared, and EU01H was not loaded.
        Assert.Single(lstTitles)
        Assert.NotSame(objOther, Init.Framework.objCurrentlyLoadedEnrouteChart)

        ModApplicationHandler.AccessEnrouteChart(objDemo)
        Assert.Same(objDemo, Init.Framework.objCurrentlyLoadedEnrouteChart)
        Assert.True(Init.Framework.DocumentEnrouteChart.HasDocument)

        ' The region overviews of the free enroute index are open without a subscription.
        Assert.False(ModApplicationHandler.BlockedDemoAccess(New EnrouteChart("AUSTRALIA", "_IDX", "AUSTRALIA", 0, 0, True)))
    End Sub

    ''' <summary>
    ''' Writes the airport, its country and charts to the database and a one-page PDF per chart into
    ''' data\apt\&lt;icao&gt;.apt, encrypted with the key ReadAirportChart tries first.
    ''' </summary>
    Private Shared Function InstallAirport(ByVal strICAO As String, ByVal strCountry As String, ByVal ParamArray arCharts() As String) As Airport
        Dim objCountry As New Country(strCountry, "Country " & strCountry)
        Dim objAirport As New Airport(strICAO, "", "City " & strICAO, "Airport " & strICAO, objCountry, 5, 5, "", True)
        ' Several airports can share a country, so the country row is created only when it is not
        ' there yet.
        If Not ModDatabaseHandler.CountryExists(strCountry) Then ModDatabaseHandler.CreateCountry(objCountry)
        ModDatabaseHandler.CreateAirport(objAirport)

        For Each strChart As String In arCharts
            ModDatabaseHandler.CreateChart(strICAO, New AirportChart(strChart, 1, "Chart " & strChart, objAirport))
        Next
        ' The archive file name is the lower-case ICAO code, and WriteArchive lower-cases the ICAO
        ' code again to make the password.
        WriteArchive("apt/" & strICAO.ToLower & ".apt", strICAO, arCharts)
        Return objAirport
    End Function

    ''' <summary>
    ''' A data archive under data\ as the Read*Chart routines open it: one one-page PDF per chart,
    ''' encrypted with the key made from the lower-case airport or chart code.
    ''' </summary>
    Private Shared Sub WriteArchive(ByVal strFile As String, ByVal strKeyCode As String, ByVal ParamArray arCharts() As String)
        Dim strPath As String = Init.strDataPath.Replace("\", "/") & strFile
        ' This creates data/apt or data/enc when the folder is missing, since File.Create does not
        ' create folders.
        Directory.CreateDirectory(Path.GetDirectoryName(strPath))
        Using objZip As New ZipOutputStream(File.Create(strPath))
            objZip.Password = SimpleHash.ComputeHash(strKeyCode.ToLower, "SHA256", Encoding.UTF8.GetBytes("SALT_PLACEHOLDER"))
            ' Every chart gets an entry named after it with the same one-page PDF, so each chart
            ' code can be opened.
            For Each strChart As String In arCharts
                Dim bytPdf() As Byte = OnePagePdf()
                objZip.PutNextEntry(New ZipEntry(strChart & ".pdf"))
                objZip.Write(bytPdf, 0, bytPdf.Length)
            Next
        End Using
    End Sub

    ''' <summary>While alive, closes each message box and subscription offer and keeps its title.</summary>
    Friend Shared Function CloseDialogs(ByVal lstTitles As List(Of String)) As IDisposable
        ' A System.Threading.Timer first fires after 100 ms and then every 100 ms on a pool thread
        ' until the Using block disposes it. The forms belong to the UI thread, so Close is posted
        ' with BeginInvoke.
        Return New Threading.Timer(Sub()
                                       ' ToArray copies the open forms, so closing one cannot
                                       ' change the collection while it is being looped over.
                                       For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToArray
                                           ' Message boxes are matched by their type name.
                                           ' BeginInvoke needs a window handle, hence the
                                           ' IsHandleCreated check, and each distinct title is
                                           ' recorded once.
                                           If (objForm.GetType.Name = "MessageBoxForm" Or TypeOf objForm Is FormInfoSubscription) AndAlso objForm.IsHandleCreated AndAlso Not lstTitles.Contains(objForm.Text) Then
                                               lstTitles.Add(objForm.Text)
                                               objForm.BeginInvoke(New MethodInvoker(AddressOf objForm.Close))
                                           End If
                                       Next
                                   End Sub, Nothing, 100, 100)
    End Function

    Private Shared Function OnePagePdf() As Byte()
        ' These are the smallest valid PDF object tree: a catalog, a page tree and one page of 420
        ' by 595 points, which is A5.
        Dim arObjects() As String = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>", "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 420 595] >>"}
        Dim objPdf As New StringBuilder("%PDF-1.4" & vbLf)
        Dim strXref As String = "xref" & vbLf & "0 4" & vbLf & "0000000000 65535 f " & vbLf
        For intObject As Integer = 0 To 2
            ' Each xref entry is the byte offset of its object, that is, the builder's length just
            ' before the object is appended. The text is ASCII, so characters equal bytes. For
            ' example, "%PDF-1.4" plus LF is 9 characters, so object 1 is listed at 0000000009.
            strXref &= objPdf.Length.ToString("0000000000") & " 00000 n " & vbLf
            objPdf.Append((intObject + 1) & " 0 obj" & vbLf & arObjects(intObject) & vbLf & "endobj" & vbLf)
        Next
        ' The offset is taken before the xref table is appended, so startxref points at the word
        ' "xref". /Size 4 counts the free entry 0 and the three objects.
        Dim intXref As Integer = objPdf.Length
        objPdf.Append(strXref & "trailer" & vbLf & "<< /Size 4 /Root 1 0 R >>" & vbLf & "startxref" & vbLf & intXref & vbLf & "%%EOF")
        Return Encoding.ASCII.GetBytes(objPdf.ToString)
    End Function

End Class
