' Part of the chart server stand-in: its store of files (users, tokens, purchases, subscriptions,
' catalogue, download log) and the answers computed from it.
Imports System.Xml

Friend Class StoreUser
    Public ID As Integer
    Public UserName As String
    Public Password As String
    Public FirstName As String
    Public LastName As String
End Class

Friend Class StoreSubscription
    Public Product As String
    Public Types As List(Of String)
    Public DateActive As DateTime
    Public DateExpiry As DateTime
End Class

Friend Class Store

    Private ReadOnly strFolder As String
    Private ReadOnly strBaseURL As String
    Private ReadOnly objLock As New Object
    Private objArchives As Archives

    Public Sub New(ByVal strStoreFolder As String, ByVal strServerURL As String)
        strFolder = strStoreFolder
        strBaseURL = strServerURL
    End Sub

    ''' <summary>The rows of a tab-separated store file, without comment lines.</summary>
    Private Function Rows(ByVal strFile As String) As List(Of String())
        Dim lstRows As New List(Of String())
        Dim strPath As String = Path.Combine(strFolder, strFile)
        If Not File.Exists(strPath) Then Return lstRows
        For Each strLine As String In File.ReadAllLines(strPath)
            If strLine.Trim.Length > 0 And Not strLine.StartsWith("#") Then lstRows.Add(strLine.Split(ControlChars.Tab))
        Next
        Return lstRows
    End Function

    Private Function Users() As List(Of StoreUser)
        Return Rows("users.txt").Select(Function(r) New StoreUser With {.ID = CInt(r(0)), .UserName = r(1), .Password = r(2), .FirstName = r(3), .LastName = r(4)}).ToList
    End Function

    Public Function CheckLogin(ByVal strUserName As String, ByVal strPassword As String) As StoreUser
        Return Users.FirstOrDefault(Function(u) String.Equals(u.UserName, strUserName, StringComparison.OrdinalIgnoreCase) And u.Password = strPassword)
    End Function

    Public Function IssueToken(ByVal objUser As StoreUser, ByRef dttExpiry As DateTime) As String
        Dim strToken As String = Guid.NewGuid.ToString("N")
        dttExpiry = DateTime.UtcNow.AddDays(30)
        SyncLock objLock
            File.AppendAllText(Path.Combine(strFolder, "tokens.txt"), strToken & ControlChars.Tab & objUser.ID & ControlChars.Tab & dttExpiry.ToString("o") & vbLf)
        End SyncLock
        Return strToken
    End Function

    ''' <summary>The user a token was issued to while it has not expired, else Nothing.</summary>
    Public Function UserOfToken(ByVal strToken As String) As StoreUser
        If String.IsNullOrEmpty(strToken) Then Return Nothing
        Dim arToken() As String = Rows("tokens.txt").FirstOrDefault(Function(r) r(0) = strToken)
        If arToken Is Nothing OrElse DateTime.Parse(arToken(2), Nothing, Globalization.DateTimeStyles.RoundtripKind) < DateTime.UtcNow Then Return Nothing
        Return Users.FirstOrDefault(Function(u) u.ID = CInt(arToken(1)))
    End Function

    Public Function Subscriptions(ByVal intUserID As Integer) As List(Of StoreSubscription)
        Return Rows("subscriptions.txt").Where(Function(r) CInt(r(0)) = intUserID).Select(Function(r) New StoreSubscription With {
            .Product = r(1), .Types = r(2).Split(","c).Select(Function(t) t.Trim.ToUpper).ToList,
            .DateActive = DateTime.ParseExact(r(3), "yyyy-MM-dd", Nothing), .DateExpiry = DateTime.ParseExact(r(4), "yyyy-MM-dd", Nothing)}).ToList
    End Function

    Private Function Purchases(ByVal intUserID As Integer) As List(Of String())
        Return Rows("purchases.txt").Where(Function(r) CInt(r(0)) = intUserID).ToList
    End Function

    Private Function Catalogue() As XmlDocument
        Dim objDoc As New XmlDocument
        objDoc.Load(Path.Combine(strFolder, "catalogue.xml"))
        Return objDoc
    End Function

    ''' <summary>Table ReturnTable: the three indexes with their versions and download addresses.</summary>
    Public Function OtherDownloads() As Data.DataSet
        Dim strVersion As String = Catalogue.DocumentElement.GetAttribute("indexVersion")
        Dim dtTable As New Data.DataTable("ReturnTable")
        dtTable.Columns.Add("id", GetType(Integer))
        For Each strColumn As String In {"itemType", "itemName", "itemVersion", "itemDownloadPath", "itemComments"}
            dtTable.Columns.Add(strColumn, GetType(String))
        Next
        dtTable.Columns.Add("transactionOriginID", GetType(Integer))
        dtTable.Columns.Add("debugMode", GetType(Boolean))
        dtTable.Rows.Add(1, "AIX", "AIX-" & strVersion, strVersion, strBaseURL & "/dl/idx/aptidx.zip", "Airport index", 0, False)
        dtTable.Rows.Add(2, "EIX", "EIX-" & strVersion, strVersion, strBaseURL & "/dl/idx/encidx.zip", "Enroute chart index", 0, False)
        dtTable.Rows.Add(3, "VIX", "VIX-" & strVersion, strVersion, strBaseURL & "/dl/idx/vididx.zip", "Video index", 0, False)
        Dim dsResult As New Data.DataSet
        dsResult.Tables.Add(dtTable)
        Return dsResult
    End Function

    ''' <summary>Table DownloadHistory: the user's purchases, with the download path template of restores.</summary>
    Public Function DownloadHistory(ByVal intUserID As Integer) As Data.DataSet
        Dim dtTable As New Data.DataTable("DownloadHistory")
        dtTable.Columns.Add("downloadType", GetType(String))
        dtTable.Columns.Add("externalID", GetType(String))
        dtTable.Columns.Add("downloadVersion", GetType(Integer))
        dtTable.Columns.Add("downloadPath", GetType(String))
        For Each arPurchase As String() In Purchases(intUserID)
            dtTable.Rows.Add(arPurchase(1), arPurchase(2), CInt(arPurchase(3)), strBaseURL & "/dl/_T_/")
        Next
        Dim dsResult As New Data.DataSet
        dsResult.Tables.Add(dtTable)
        Return dsResult
    End Function

    ''' <summary>
    ''' Checks a finished download: indexes are free; airports, enroute charts and videos are
    ''' allowed when they are in the demo set, bought at this revision or later, or covered by an
    ''' active subscription. Returns "" and logs the download when allowed, else the refusal.
    ''' </summary>
    Public Function RecordDownload(ByVal objUser As StoreUser, ByVal strExternalID As String, ByVal intRevision As Integer) As String
        Dim objDoc As XmlDocument = Catalogue()
        Dim strVersion As String = objDoc.DocumentElement.GetAttribute("indexVersion")
        Dim strType As String = ""
        Dim blDemo As Boolean = False

        If {"AIX-", "EIX-", "VIX-"}.Any(Function(p) String.Equals(strExternalID, p & strVersion, StringComparison.OrdinalIgnoreCase)) Then
            strType = "IDX"
        Else
            For Each objItem As XmlElement In objDoc.DocumentElement.ChildNodes.OfType(Of XmlElement)()
                Dim strID As String = Archives.ItemID(objItem)
                If String.Equals(strID, strExternalID, StringComparison.OrdinalIgnoreCase) Then
                    strType = Archives.ItemType(objItem)
                    blDemo = objItem.GetAttribute("demo") = "true"
                End If
            Next
        End If

        If strType = "" Then Return "Unknown item " & strExternalID
        If strType <> "IDX" And Not blDemo Then
            Dim blBought As Boolean = Purchases(objUser.ID).Any(Function(r) r(1).ToUpper = strType And String.Equals(r(2), strExternalID, StringComparison.OrdinalIgnoreCase) And CInt(r(3)) >= intRevision)
            Dim blSubscribed As Boolean = Subscriptions(objUser.ID).Any(Function(s) s.Types.Contains(strType) And s.DateActive <= DateTime.Now And DateTime.Now <= s.DateExpiry)
            If Not blBought And Not blSubscribed Then Return "Not entitled to " & strExternalID
        End If

        SyncLock objLock
            File.AppendAllText(Path.Combine(strFolder, "downloads.txt"), DateTime.UtcNow.ToString("o") & ControlChars.Tab & objUser.ID & ControlChars.Tab & strExternalID & ControlChars.Tab & intRevision & vbLf)
        End SyncLock
        Return ""
    End Function

    ''' <summary>The archive at a path under /dl/ (e.g. apt/ENAT.zip, idx/aptidx.zip), or Nothing.</summary>
    Public Function GetArchive(ByVal strPath As String) As Byte()
        SyncLock objLock
            If objArchives Is Nothing Then objArchives = New Archives(Catalogue, Path.Combine(strFolder, "cache"), strBaseURL)
        End SyncLock
        Return objArchives.GetArchive(strPath)
    End Function

End Class
