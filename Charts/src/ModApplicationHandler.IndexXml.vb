' Turns downloaded XML, held in a MemoryStream, into local database records for airport, en-route
' chart and video data. The three index readers clear their online index table first. Each then
' treats every child of the root element as one record, maps that record's child elements by name
' onto a fresh item and inserts it. While doing so it reports progress through the shared
' DownloadQueueProcessRow, and at the end it stores the downloaded version as Type-Ver. The two
' single-item readers make sure a placeholder row keyed by the download's ExternalID exists, fill
' it from the root's direct children and update it. Only XmlException is caught and shown to the
' user; other exceptions reach the caller.
Partial Module ModApplicationHandler


    ''' <summary>
    ''' Replaces the airport online index with the records in ms, then records which download it
    ''' came from. The expected shape is a root element whose children each hold text-only field
    ''' elements such as icaoCode, latitude or fileHash.
    ''' </summary>
    Public Sub ReadAirportIndexXML(ByVal dl As Download, ByVal ms As IO.MemoryStream)
        'parse the xml file
        Dim XMLDoc As New System.Xml.XmlDocument
        ' Reassigned for every record, so a field absent from one record keeps the item's default
        ' instead of carrying over the previous record's value.
        Dim newItem As AirportIndexItem
        ' Fixes the culture used by the CInt and CDec calls below, so coordinate text such as
        ' "51.4706" is read with a dot as the decimal separator whatever the user's regional
        ' settings are. The setting stays on the calling thread after this method returns, so
        ' later readers on the same thread parse with it too.
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-GB", False)
        ' Whitespace-only text between elements is dropped, so the child lists walked below do not
        ' contain indentation text nodes.
        XMLDoc.PreserveWhitespace = False
        ' With no resolver, Load does not fetch external DTDs or entities referenced by the
        ' document.
        XMLDoc.XmlResolver = Nothing
        Try
            'load the update xml, does not matter if it takes time as this is done async
            ms.Position = 0
            ' Load reads from the stream's current position, so the rewind just above lets it
            ' parse the whole buffer even if the stream was just written. The whole document is
            ' parsed here, so malformed XML raises XmlException before anything is deleted.
            XMLDoc.Load(ms)

            ' Runs only after a successful parse. From here on the table is rebuilt from scratch,
            ' so an airport missing from the new file disappears locally.
            ModDatabaseHandler.DeleteAirportOnlineIndex()

            Dim xmlnode As System.Xml.XmlNode
            Dim xt As System.Xml.XmlNode
            ' ChildNodes of the document can include the XML declaration and comments besides the
            ' root; the NodeType test picks out the root element.
            For Each xmlnode In XMLDoc.ChildNodes
                If xmlnode.NodeType = Xml.XmlNodeType.Element Then
                    ' Position within the root's child list, used only for the progress
                    ' percentage.
                    Dim count As Integer = 0
                    ' Every direct child node of the root is treated as one record and produces
                    ' one inserted row.
                    For Each xt In xmlnode.ChildNodes
                        newItem = New AirportIndexItem
                        For Each xtc As System.Xml.XmlNode In xt.ChildNodes
                            ' HasChildNodes guards empty elements such as <iataCode/>, whose
                            ' FirstChild is Nothing; those fields keep their defaults. Name
                            ' matching is case-sensitive, unknown names are ignored, and a
                            ' repeated element overwrites the earlier value.
                            If xtc.HasChildNodes And xtc.Name.Equals("icaoCode") Then
                                newItem.ICAOCode = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("countryCode") Then
                                newItem.CountryCode = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("countryName") Then
                                newItem.CountryName = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("iataCode") Then
                                newItem.IATACode = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("cityName") Then
                                newItem.CityName = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("airportName") Then
                                newItem.AirportName = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("batchNumber") Then
                                ' CInt converts the text using the thread culture and rounds
                                ' fractions to even, so "2.5" becomes 2. Non-numeric text throws
                                ' InvalidCastException, which this method does not catch.
                                newItem.BatchNumber = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("fileName") Then
                                newItem.FileName = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("fileURLPath") Then
                                newItem.FileURLPath = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("transactionOriginIDNew") Then
                                newItem.TransactionOriginIDNew = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("transactionOriginIDUpdate") Then
                                newItem.TransactionOriginIDUpdate = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("transactionOriginIDRestore") Then
                                newItem.TransactionOriginIDRestore = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("numberOfCharts") Then
                                newItem.NumberOfCharts = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("longitude") Then
                                ' CDec keeps the full decimal precision of the coordinate text,
                                ' parsed with the culture set at the top of the method.
                                newItem.Longitude = CDec(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("latitude") Then
                                newItem.Latitude = CDec(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("longestRunway") Then
                                newItem.LongestRunway = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("fileHash") Then
                                newItem.FileHash = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("source") Then
                                newItem.Source = xtc.FirstChild.Value.ToString
                            End If
                        Next
                        'insert into airportindex table
                        ModDatabaseHandler.CreateAirportOnlineIndexItem(newItem)
                        ' Shows the share of records handled before this one: count is raised only
                        ' after this line, so with 4 records the cell shows 0, 25, 50, then 75.
                        ' The / operator divides as Double, so the fraction survives until the
                        ' scaling.
                        DownloadQueueProcessRow.Cells(2).Data = CInt((count / (xmlnode.ChildNodes.Count)) * 100)
                        ' Processes pending window messages so the grid can repaint the new
                        ' percentage. Other UI event handlers can also run here, in the middle of
                        ' the import.
                        Application.DoEvents()
                        count += 1
                    Next
                End If
            Next
            'set the downloaded version
            ModDatabaseHandler.SetProductSetting("airportIndexVersion", dl.Type & "-" & dl.Ver.ToString)
        Catch ex As System.Xml.XmlException
            ' Reached for malformed XML. The version setting inside the Try is then skipped, so
            ' the stored index version does not change.
            MsgBox("exception: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Same import as the airport index but for en-route chart index records. It sets no culture of
    ''' its own, so CInt here parses with whatever culture the current thread has.
    ''' </summary>
    Public Sub ReadEnrouteChartIndexXML(ByVal dl As Download, ByVal ms As IO.MemoryStream)
        'parse the xml file
        Dim XMLDoc As New System.Xml.XmlDocument
        ' Reassigned per record so no field value leaks from one chart record to the next.
        Dim newItem As EnrouteChartIndexItem
        XMLDoc.PreserveWhitespace = False
        XMLDoc.XmlResolver = Nothing
        Try
            'load the update xml, does not matter if it takes time as this is done async
            ms.Position = 0
            XMLDoc.Load(ms)
            ' Runs only after Load succeeds, so a malformed file leaves the previous en-route
            ' index in place.
            ModDatabaseHandler.DeleteEnrouteOnlineIndex()
            Dim xmlnode As System.Xml.XmlNode
            Dim xt As System.Xml.XmlNode
            For Each xmlnode In XMLDoc.ChildNodes
                If xmlnode.NodeType = Xml.XmlNodeType.Element Then
                    Dim count As Integer = 0
                    ' Each direct child of the root becomes one inserted index row.
                    For Each xt In xmlnode.ChildNodes
                        newItem = New EnrouteChartIndexItem
                        For Each xtc As System.Xml.XmlNode In xt.ChildNodes
                            ' Same rules as the airport fields: empty elements are skipped, names
                            ' are case-sensitive and a repeated element overwrites the earlier
                            ' value.
                            If xtc.HasChildNodes And xtc.Name.Equals("chartCode") Then
                                newItem.ChartCode = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("chartRegion") Then
                                newItem.ChartRegion = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("chartName") Then
                                newItem.ChartName = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("batchNumber") Then
                                newItem.BatchNumber = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("fileName") Then
                                newItem.FileName = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("fileURLPath") Then
                                newItem.FileURLPath = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("transactionOriginIDNew") Then
                                newItem.TransactionOriginIDNew = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("transactionOriginIDUpdate") Then
                                newItem.TransactionOriginIDUpdate = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("transactionOriginIDRestore") Then
                                newItem.TransactionOriginIDRestore = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("fileHash") Then
                                newItem.FileHash = xtc.FirstChild.Value.ToString
                            End If
                        Next
                        'insert into enroute index table
                        ModDatabaseHandler.CreateEnrouteOnlineIndexItem(newItem)
                        ' Same progress calculation as the airport import; with 10 records the
                        ' last one shows 90.
                        DownloadQueueProcessRow.Cells(2).Data = CInt((count / (xmlnode.ChildNodes.Count)) * 100)
                        Application.DoEvents()
                        count += 1
                    Next

                End If
            Next
            'set the downloaded version
            ModDatabaseHandler.SetProductSetting("enrouteChartIndexVersion", dl.Type & "-" & dl.Ver.ToString)
        Catch ex As System.Xml.XmlException
            ' Malformed XML ends here, without the enrouteChartIndexVersion setting being written.
            MsgBox("exception: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills in one en-route chart, identified by dl.ExternalID, from a document whose root element
    ''' holds the chart fields directly, one level shallower than the index files. No version
    ''' setting or progress cell is touched.
    ''' </summary>
    Public Sub ReadEnrouteChartXML(ByVal dl As Download, ByVal ms As IO.MemoryStream)
        'parse the xml file
        Dim XMLDoc As New System.Xml.XmlDocument
        Dim newItem As EnrouteChart
        XMLDoc.PreserveWhitespace = False
        XMLDoc.XmlResolver = Nothing
        Try
            'load the update xml, does not matter if it takes time as this is done async
            ms.Position = 0
            XMLDoc.Load(ms)
            ' Placeholder built before any fields are read. Any value the XML does not supply
            ' keeps what this constructor set, because the same object is used for both the insert
            ' and the update.
            newItem = New EnrouteChart(dl.ExternalID, "", "", 0, 0, True)


            ' Creating the row only when it is missing means a repeated download of the same chart
            ' updates one row instead of adding duplicates, and the update below has a row to
            ' target.
            If Not ModDatabaseHandler.EnrouteChartExists(dl.ExternalID) Then
                ModDatabaseHandler.CreateEnrouteChart(newItem)
            End If
            Dim xmlnode As System.Xml.XmlNode
            For Each xmlnode In XMLDoc.ChildNodes
                ' An XmlDocument holds at most one root element, so the update below runs once per
                ' call.
                If xmlnode.NodeType = Xml.XmlNodeType.Element Then
                    For Each xt As System.Xml.XmlNode In xmlnode.ChildNodes
                        ' Only chartCode, chartRegion, chartName and batchNumber are read at this
                        ' level; any other child is ignored.
                        If xt.HasChildNodes And xt.Name.Equals("chartCode") Then
                            newItem.ChartCode = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("chartRegion") Then
                            newItem.ChartRegion = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("chartName") Then
                            newItem.ChartName = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("batchNumber") Then
                            newItem.BatchNumber = CInt(xt.FirstChild.Value)
                        End If
                    Next
                    'update the record
                    ModDatabaseHandler.UpdateEnrouteChart(dl.ExternalID, newItem)
                    ' Lets pending UI messages run after the database update.
                    Application.DoEvents()

                End If
            Next

        Catch ex As System.Xml.XmlException
            ' Because Load runs before the placeholder insert, malformed XML leaves no new chart
            ' row behind.
            MsgBox("exception: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the video online index. Each record's children are split across two objects:
    ''' descriptive fields go to a Video, while file location, transaction IDs, hash and streaming
    ''' flag go to the VideoIndexItem that carries it.
    ''' </summary>
    Public Sub ReadVideoIndexXML(ByVal dl As Download, ByVal ms As IO.MemoryStream)
        'parse the xml file
        Dim XMLDoc As New System.Xml.XmlDocument
        Dim vnewItem As Video
        Dim vlnewItem As VideoIndexItem
        XMLDoc.PreserveWhitespace = False
        XMLDoc.XmlResolver = Nothing
        Try
            'load the update xml, does not matter if it takes time as this is done async
            ms.Position = 0
            XMLDoc.Load(ms)

            ' Cleared only after a successful parse, so a malformed file keeps the previous video
            ' index.
            ModDatabaseHandler.DeleteVideoOnlineIndex()

            Dim xmlnode As System.Xml.XmlNode
            For Each xmlnode In XMLDoc.ChildNodes
                If xmlnode.NodeType = Xml.XmlNodeType.Element Then
                    Dim count As Integer = 0
                    For Each xt As System.Xml.XmlNode In xmlnode.ChildNodes
                        ' Both objects are created per record so nothing carries over between
                        ' videos.
                        vlnewItem = New VideoIndexItem
                        vnewItem = New Video
                        For Each xtc As System.Xml.XmlNode In xt.ChildNodes
                            If xtc.HasChildNodes And xtc.Name.Equals("videoCode") Then
                                vnewItem.Code = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("videoCategory") Then
                                vnewItem.Category = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("videoName") Then
                                vnewItem.Name = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("videoVersion") Then
                                vnewItem.Version = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("videoSize") Then
                                ' CLng allows sizes beyond the Int32 range that CInt would reject.
                                vnewItem.Size = CLng(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("videoLength") Then
                                vnewItem.Length = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("videoDate") Then
                                ' Stored as text with no date parsing, so the date format in the
                                ' file is kept as given.
                                vnewItem.VDate = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("videoComments") Then
                                vnewItem.Comments = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("videoAuthor") Then
                                vnewItem.Author = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("videoDVDName") Then
                                vnewItem.DVDName = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("videoDVDURL") Then
                                vnewItem.DVDURL = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("fileName") Then
                                vlnewItem.FileName = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("fileURLPath") Then
                                vlnewItem.FileURLPath = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("transactionOriginIDNew") Then
                                vlnewItem.TransactionOriginIDNew = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("transactionOriginIDUpdate") Then
                                vlnewItem.TransactionOriginIDUpdate = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("transactionOriginIDRestore") Then
                                vlnewItem.TransactionOriginIDRestore = CInt(xtc.FirstChild.Value)
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("fileHash") Then
                                vlnewItem.FileHash = xtc.FirstChild.Value.ToString
                            End If
                            If xtc.HasChildNodes And xtc.Name.Equals("isStreaming") Then
                                ' CBool on text accepts "True" or "False" in any case, and numeric
                                ' strings, where "0" gives False and any other number gives True.
                                ' Other text throws InvalidCastException.
                                vlnewItem.IsStreaming = CBool(xtc.FirstChild.Value)
                            End If
                        Next
                        'insert into video index table
                        vlnewItem.Video = vnewItem
                        ' The Video is attached before insertion, so this one call receives both
                        ' parts of the record.
                        ModDatabaseHandler.CreateVideoOnlineIndexItem(vlnewItem)
                        ' Same progress calculation as the other index imports.
                        DownloadQueueProcessRow.Cells(2).Data = CInt((count / (xmlnode.ChildNodes.Count)) * 100)
                        Application.DoEvents()
                        count += 1
                    Next
                End If
            Next
            'set the downloaded version
            ModDatabaseHandler.SetProductSetting("videoIndexVersion", dl.Type & "-" & dl.Ver.ToString)
        Catch ex As System.Xml.XmlException
            ' Malformed XML ends here, and the videoIndexVersion setting stays as it was.
            MsgBox("exception: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Single-video counterpart of ReadEnrouteChartXML: it ensures a row for dl.ExternalID exists,
    ''' then overwrites it with the fields found directly under the root element.
    ''' </summary>
    Public Sub ReadVideoXML(ByVal dl As Download, ByVal ms As IO.MemoryStream)
        'parse the xml file
        Dim XMLDoc As New System.Xml.XmlDocument
        Dim newItem As Video
        XMLDoc.PreserveWhitespace = False
        XMLDoc.XmlResolver = Nothing
        Try
            'load the update xml, does not matter if it takes time as this is done async
            ms.Position = 0
            XMLDoc.Load(ms)
            ' Placeholder whose constructor values remain for any field the XML omits, since this
            ' object feeds both CreateVideo and UpdateVideo.
            newItem = New Video(dl.ExternalID, "", "", 0, 0, 0, 0, "", "", "", "", "", 0, True, False)
            ' Creating only when missing keeps one row per ExternalID across repeated downloads.
            If Not ModDatabaseHandler.VideoExists(dl.ExternalID) Then
                ModDatabaseHandler.CreateVideo(newItem)
            End If
            Dim xmlnode As System.Xml.XmlNode
            For Each xmlnode In XMLDoc.ChildNodes
                If xmlnode.NodeType = Xml.XmlNodeType.Element Then
                    For Each xt As System.Xml.XmlNode In xmlnode.ChildNodes
                        ' This reader takes the descriptive fields and isStreaming but none of the
                        ' file, transaction or hash fields that the index reader handles.
                        If xt.HasChildNodes And xt.Name.Equals("videoCode") Then
                            newItem.Code = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("videoCategory") Then
                            newItem.Category = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("videoName") Then
                            newItem.Name = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("videoVersion") Then
                            newItem.Version = CInt(xt.FirstChild.Value)
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("videoSize") Then
                            newItem.Size = CLng(xt.FirstChild.Value)
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("videoLength") Then
                            newItem.Length = CInt(xt.FirstChild.Value)
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("videoDate") Then
                            newItem.VDate = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("videoComments") Then
                            newItem.Comments = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("videoAuthor") Then
                            newItem.Author = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("videoDVDName") Then
                            newItem.DVDName = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("videoDVDURL") Then
                            newItem.DVDURL = xt.FirstChild.Value.ToString
                        End If
                        If xt.HasChildNodes And xt.Name.Equals("isStreaming") Then
                            ' Same CBool conversion as in the index reader: "0" gives False and
                            ' any other number or "True" gives True.
                            newItem.IsStreaming = CBool(xt.FirstChild.Value)
                        End If
                    Next
                    'update the record
                    ModDatabaseHandler.UpdateVideo(dl.ExternalID, newItem)
                    ' Lets pending UI messages run after the database update.
                    Application.DoEvents()
                End If
            Next
        Catch ex As System.Xml.XmlException
            ' Load fails before the placeholder insert, so malformed XML creates no video row.
            MsgBox("exception: " & ex.Message)
        End Try
    End Sub
End Module
