' Part of the chart server stand-in: builds the download archives from the catalogue, in the
' formats the program installs (ModApplicationHandler.Install.vb and .IndexXml.vb) and reads (ModFileHandler.vb):
' - item archives (apt/<ICAO>.zip, enc/<code>.zip, vid/<code>.zip): the payload entries first,
'   stored without zip encryption because the install path and the reading path open them with
'   different keys (chart entries are <code>.ndac: IV and AES-256-CBC under SHA256 of the chart
'   key text, as ModSecurityHandler.Decrypt reads them); then aptinfo.xml/encinfo.xml/vidinfo.xml,
'   zip-encrypted with the install path's item key;
' - index archives (idx/aptidx.zip, idx/encidx.zip, idx/vididx.zip): the index XML with the
'   install path's index key, fileHash = upper-case hex MD5 of each item archive; encidx.zip also
'   holds one IDX.<REGION>.pdf overview per region under the reading path's fixed key.
' Zip encryption writes random header bytes, so each archive is built once and kept in the
' store's cache folder (delete it after changing the catalogue).
Imports System.Security.Cryptography
Imports System.Xml
Imports ICSharpCode.SharpZipLib.Zip

Friend Class Archives

    ' Keys of the code paths (InstallDownloadItem and ModFileHandler), as they stand there
    Private Const strItemSalt As String = "bFUjQkg4JhVmqtpv"
    Private Const strIndexKey As String = "kund2001"
    Private Const strChartKey As String = "CHART_KEY_PLACEHOLDER"

    Private ReadOnly dicFiles As New Dictionary(Of String, Byte())(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly dttDate As DateTime
    Private ReadOnly strBaseURL As String

    Public Sub New(ByVal objCatalogue As XmlDocument, ByVal strCacheFolder As String, ByVal strServerURL As String)
        Dim arItems() As XmlElement = objCatalogue.DocumentElement.ChildNodes.OfType(Of XmlElement)().ToArray
        Dim dicHash As New Dictionary(Of XmlElement, String)
        Dim strIndexFolder As String = Path.Combine(strCacheFolder, "idx-" & New Uri(strServerURL).Port)
        dttDate = DateTime.ParseExact(objCatalogue.DocumentElement.GetAttribute("date"), "yyyy-MM-dd", Nothing)
        strBaseURL = strServerURL

        For Each objItem As XmlElement In arItems
            Dim strName As String = ItemType(objItem).ToLower & "/" & ItemID(objItem) & ".zip"
            dicHash(objItem) = Md5(Cached(Path.Combine(strCacheFolder, strName), strName, Function() BuildItem(objItem)))
        Next
        Cached(Path.Combine(strIndexFolder, "aptidx.zip"), "idx/aptidx.zip", Function() BuildIndex("aptidx", "airport", arItems, dicHash, "APT", {"icaoCode", "countryCode", "countryName", "iataCode", "cityName", "airportName", "batchNumber", "longitude", "latitude", "longestRunway", "source"}))
        Cached(Path.Combine(strIndexFolder, "encidx.zip"), "idx/encidx.zip", Function() BuildIndex("encidx", "enroute", arItems, dicHash, "ENC", {"chartCode", "chartRegion", "chartName", "batchNumber"}))
        Cached(Path.Combine(strIndexFolder, "vididx.zip"), "idx/vididx.zip", Function() BuildIndex("vididx", "video", arItems, dicHash, "VID", VideoFields.Concat({"isStreaming"}).ToArray))
    End Sub

    Public Function GetArchive(ByVal strPath As String) As Byte()
        Dim bytFile() As Byte = Nothing
        dicFiles.TryGetValue(strPath, bytFile)
        Return bytFile
    End Function

    Public Shared Function ItemID(ByVal objItem As XmlElement) As String
        Select Case objItem.Name
            Case "airport" : Return objItem.GetAttribute("icaoCode")
            Case "enroute" : Return objItem.GetAttribute("chartCode")
            Case Else : Return objItem.GetAttribute("videoCode")
        End Select
    End Function

    Public Shared Function ItemType(ByVal objItem As XmlElement) As String
        Select Case objItem.Name
            Case "airport" : Return "APT"
            Case "enroute" : Return "ENC"
            Case Else : Return "VID"
        End Select
    End Function

    Private Shared ReadOnly VideoFields() As String = {"videoCode", "videoCategory", "videoName", "videoVersion", "videoSize", "videoLength", "videoDate", "videoComments", "videoAuthor", "videoDVDName", "videoDVDURL"}

    Private Function Cached(ByVal strFile As String, ByVal strName As String, ByVal objBuild As Func(Of Byte())) As Byte()
        If Not File.Exists(strFile) Then
            Directory.CreateDirectory(Path.GetDirectoryName(strFile))
            File.WriteAllBytes(strFile, objBuild())
        End If
        dicFiles(strName) = File.ReadAllBytes(strFile)
        Return dicFiles(strName)
    End Function

    Private Function BuildItem(ByVal objItem As XmlElement) As Byte()
        Dim lstEntries As New List(Of Tuple(Of String, Byte(), String))
        Dim strID As String = ItemID(objItem)
        Dim strInfoName As String = ItemType(objItem).ToLower & "info"

        If objItem.Name = "airport" Then
            Dim bytInfo() As Byte = WriteXml(strInfoName, Sub(w)
                                                               WriteFields(w, objItem, {"icaoCode", "countryCode", "countryName", "iataCode", "cityName", "airportName", "batchNumber", "source"})
                                                               For Each objChart As XmlElement In objItem.GetElementsByTagName("chart")
                                                                   Dim bytPdf() As Byte = Pdf(strID & "  " & objChart.GetAttribute("chartSlipInfo"), objItem.GetAttribute("airportName") & ", " & objItem.GetAttribute("countryName"))
                                                                   lstEntries.Add(Tuple.Create(objChart.GetAttribute("chartCode") & ".ndac", ChartEntry(bytPdf), CStr(Nothing)))
                                                                   w.WriteStartElement("tblChart")
                                                                   w.WriteElementString("chartCode", objChart.GetAttribute("chartCode"))
                                                                   w.WriteElementString("chartSize", bytPdf.Length.ToString)
                                                                   w.WriteElementString("chartSlipInfo", objChart.GetAttribute("chartSlipInfo"))
                                                                   w.WriteEndElement()
                                                               Next
                                                           End Sub)
            lstEntries.Add(Tuple.Create("aptinfo.xml", bytInfo, ItemKey(strID)))
        ElseIf objItem.Name = "enroute" Then
            lstEntries.Add(Tuple.Create(strID & ".pdf", Pdf(objItem.GetAttribute("chartName"), objItem.GetAttribute("chartRegion") & " enroute chart"), CStr(Nothing)))
            lstEntries.Add(Tuple.Create("encinfo.xml", WriteXml(strInfoName, Sub(w) WriteFields(w, objItem, {"chartCode", "chartRegion", "chartName", "batchNumber"})), ItemKey(strID)))
        Else
            objItem.SetAttribute("videoSize", VideoFile(strID).Length.ToString)
            lstEntries.Add(Tuple.Create(strID & ".wmv", VideoFile(strID), CStr(Nothing)))
            lstEntries.Add(Tuple.Create("vidinfo.xml", WriteXml(strInfoName, Sub(w) WriteFields(w, objItem, VideoFields.Concat({"isStreaming"}).ToArray)), ItemKey(strID)))
        End If
        Return Zip(lstEntries)
    End Function

    Private Function BuildIndex(ByVal strRoot As String, ByVal strElement As String, ByVal arItems() As XmlElement, ByVal dicHash As Dictionary(Of XmlElement, String), ByVal strType As String, ByVal arFields() As String) As Byte()
        Dim lstEntries As New List(Of Tuple(Of String, Byte(), String))
        Dim bytIndex() As Byte = WriteXml(strRoot, Sub(w)
                                                      For Each objItem As XmlElement In arItems.Where(Function(i) i.Name = strElement)
                                                          If strType = "VID" Then objItem.SetAttribute("videoSize", VideoFile(ItemID(objItem)).Length.ToString)
                                                          w.WriteStartElement(strElement)
                                                          WriteFields(w, objItem, arFields)
                                                          If strType = "APT" Then w.WriteElementString("numberOfCharts", objItem.GetElementsByTagName("chart").Count.ToString)
                                                          w.WriteElementString("fileName", ItemID(objItem) & ".zip")
                                                          w.WriteElementString("fileURLPath", strBaseURL & "/dl/" & strType.ToLower & "/")
                                                          w.WriteElementString("transactionOriginIDNew", "1")
                                                          w.WriteElementString("transactionOriginIDUpdate", "2")
                                                          w.WriteElementString("transactionOriginIDRestore", "3")
                                                          w.WriteElementString("fileHash", dicHash(objItem))
                                                          w.WriteEndElement()
                                                      Next
                                                  End Sub)
        lstEntries.Add(Tuple.Create(strRoot & ".xml", bytIndex, strIndexKey))
        If strType = "ENC" Then
            ' One overview per region, named after the region: the program stores each as an
            ' enroute chart whose code is the name's first 12 characters.
            For Each strRegion As String In arItems.Where(Function(i) i.Name = strElement).Select(Function(i) Left(i.GetAttribute("chartRegion").ToUpper, 12)).Distinct
                lstEntries.Add(Tuple.Create("IDX." & strRegion & ".pdf", Pdf(strRegion & " overview", "Enroute chart index"), strChartKey))
            Next
        End If
        Return Zip(lstEntries)
    End Function

    Private Shared Sub WriteFields(ByVal w As XmlWriter, ByVal objItem As XmlElement, ByVal arFields() As String)
        For Each strField As String In arFields
            w.WriteElementString(strField, objItem.GetAttribute(strField))
        Next
    End Sub

    Private Shared Function WriteXml(ByVal strRoot As String, ByVal objWrite As Action(Of XmlWriter)) As Byte()
        Dim objOutput As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(objOutput, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            w.WriteStartElement(strRoot)
            objWrite(w)
            w.WriteEndElement()
        End Using
        Return objOutput.ToArray
    End Function

    ''' <summary>A zip archive; each entry is zip-encrypted (ZipCrypto) with its password, or not when it is Nothing.</summary>
    Private Function Zip(ByVal lstEntries As List(Of Tuple(Of String, Byte(), String))) As Byte()
        Dim objOutput As New MemoryStream
        Using objZip As New ZipOutputStream(objOutput)
            For Each objEntry In lstEntries
                objZip.Password = objEntry.Item3
                ' With the CRC known up front an encrypted entry needs no data descriptor, so a
                ' reader holding another entry's key can still skip it unread.
                Dim objCrc As New ICSharpCode.SharpZipLib.Checksum.Crc32
                objCrc.Update(objEntry.Item2)
                objZip.PutNextEntry(New ZipEntry(objEntry.Item1) With {.DateTime = dttDate, .Size = objEntry.Item2.Length, .Crc = objCrc.Value})
                objZip.Write(objEntry.Item2, 0, objEntry.Item2.Length)
                objZip.CloseEntry()
            Next
        End Using
        Return objOutput.ToArray
    End Function

    ''' <summary>The install path's item password: Base64(SHA256(UTF8(lower-case ID) followed by UTF8(salt))), as SimpleHash.ComputeHash makes it.</summary>
    Private Shared Function ItemKey(ByVal strID As String) As String
        Dim bytText() As Byte = Encoding.UTF8.GetBytes(strID.ToLower & strItemSalt)
        Return Convert.ToBase64String(SHA256.Create().ComputeHash(bytText))
    End Function

    ''' <summary>A .ndac chart entry: a random IV, then AES-256-CBC (PKCS7) of the PDF under SHA256(UTF8(chart key)).</summary>
    Private Shared Function ChartEntry(ByVal bytPdf() As Byte) As Byte()
        Using objAES As Aes = Aes.Create()
            objAES.Key = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(strChartKey))
            objAES.GenerateIV()
            Dim bytCipher() As Byte = objAES.CreateEncryptor().TransformFinalBlock(bytPdf, 0, bytPdf.Length)
            Return objAES.IV.Concat(bytCipher).ToArray
        End Using
    End Function

    Private Shared Function Md5(ByVal bytFile() As Byte) As String
        Return BitConverter.ToString(Security.Cryptography.MD5.Create().ComputeHash(bytFile)).Replace("-", "")
    End Function

    ''' <summary>A one-page PDF (A5) with a frame and two lines of text.</summary>
    Private Shared Function Pdf(ByVal strTitle As String, ByVal strSubtitle As String) As Byte()
        Dim strContent As String = "1 w 30 30 360 535 re S BT /F1 20 Tf 50 520 Td (" & PdfText(strTitle) & ") Tj 0 -30 Td /F1 12 Tf (" & PdfText(strSubtitle) & ") Tj ET"
        Dim arObjects() As String = {
            "<< /Type /Catalog /Pages 2 0 R >>",
            "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 420 595] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
            "<< /Length " & strContent.Length & " >>" & vbLf & "stream" & vbLf & strContent & vbLf & "endstream",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica >>"}
        Dim objPdf As New StringBuilder("%PDF-1.4" & vbLf)
        Dim lstOffsets As New List(Of Integer)
        For i As Integer = 0 To arObjects.Length - 1
            lstOffsets.Add(objPdf.Length)
            objPdf.Append((i + 1) & " 0 obj" & vbLf & arObjects(i) & vbLf & "endobj" & vbLf)
        Next
        Dim intXref As Integer = objPdf.Length
        objPdf.Append("xref" & vbLf & "0 " & (arObjects.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each intOffset As Integer In lstOffsets
            objPdf.Append(intOffset.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        objPdf.Append("trailer" & vbLf & "<< /Size " & (arObjects.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & intXref & vbLf & "%%EOF" & vbLf)
        Return Encoding.ASCII.GetBytes(objPdf.ToString)
    End Function

    Private Shared Function PdfText(ByVal strText As String) As String
        Return New String(strText.Select(Function(c) If(AscW(c) < 128, c, "?"c)).ToArray).Replace("\", "\\").Replace("(", "\(").Replace(")", "\)")
    End Function

    ''' <summary>The video file: an ASF header object GUID and a fixed pattern (the player is a stand-in too).</summary>
    Private Shared Function VideoFile(ByVal strID As String) As Byte()
        Dim bytHeader() As Byte = {&H30, &H26, &HB2, &H75, &H8E, &H66, &HCF, &H11, &HA6, &HD9, &H0, &HAA, &H0, &H62, &HCE, &H6C}
        Return bytHeader.Concat(Enumerable.Range(0, 8192).Select(Function(i) CByte((i * 31 + strID.Length) Mod 256))).ToArray
    End Function

End Class
